Imports System.IO
Imports System.Configuration
Imports System.Windows.Forms

''' <summary>
''' Paths of the program and its one settings store: the single row of the Settings dataset, kept
''' as settings.xml in SettingsPath. All members are Shared.
''' </summary>
Public Class Config

    Private Const PRODUCT_FOLDER As String = "GermanThaiDictionary"

    ''' <summary>
    ''' Names of the settings: each value is the name of its column in the Settings dataset, so
    ''' keys that name the same setting share a value.
    ''' </summary>
    Public Class settingStrings
        Public Const width As String = "w"
        Public Const height As String = "h"
        Public Const posX As String = "x"
        Public Const posY As String = "y"
        Public Const FRC_autoResize As String = "autoresize"
        Public Const FRC_autoPlace As String = "autoplace"
        Public Const translationType As String = "translationType"
        Public Const wordType As String = "wordType"
        Public Const sound As String = "sound"
        Public Const inputLanguage As String = "dictionary"
        Public Const inputLanguageLCID As String = "InstalledInputLanguageLCID"
        Public Const SelectedWordsOnTop As String = "SelectedWordOnTop"
        Public Const alwaysOnTop As String = "topMost"
        Public Const FormTopMost As String = "topMost"
        Public Const key_doAutoUpdate As String = "doAutoUpdate"
        Public Const 新単語入力 As String = "translationType"
        Public Const 単語を自動的に右上の角に表示する As String = "autoplace"
        Public Const ウィンドウを自動的にリサイズする As String = "autoresize"
        Public Const 最前面にする As String = "topMost"
        Public Const タイ語用フォント As String = "fontSizeThai"
        Public Const プリロードする As String = "preload"
        Public Const 再読み込み As String = "dictionary"
    End Class

    Public Const CF_SOUND As String = settingStrings.sound
    Public Const CI_FONTSIZE As String = settingStrings.タイ語用フォント
    Public Const CB_AUTOPLACE As String = settingStrings.FRC_autoPlace
    Public Const CB_AUTORESIZE As String = settingStrings.FRC_autoResize
    Public Const CO_OUTPUT_TRANSLATION As String = settingStrings.translationType

    Public Enum TranslationTypes
        All = 0
        [Single] = 1
        typeExamples
    End Enum

    Public Enum OSVersions
        Other
        XP
        Vista
    End Enum

    Private Shared store As Settings
    Private Shared storeBeforeReset As Settings

    ''' <summary>
    ''' True from resetSettings until resetResetSettings; the dictionary clears it once it has
    ''' applied the defaults.
    ''' </summary>
    Public Shared WasReset As Boolean = False

    Public Shared ReadOnly Property SettingsPath() As String
        Get
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), PRODUCT_FOLDER)
        End Get
    End Property

    ''' <summary>
    ''' Full path of data.bin; datat.bin and the .ser files lie beside it.
    ''' </summary>
    Public Shared Function getDataBinPath() As String
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), PRODUCT_FOLDER, "data.bin")
    End Function

    Public Shared ReadOnly Property BinsPath() As String
        Get
            Return Path.GetDirectoryName(getDataBinPath())
        End Get
    End Property

    Public Shared ReadOnly Property TempPath() As String
        Get
            Return Path.GetTempPath().TrimEnd(Path.DirectorySeparatorChar)
        End Get
    End Property

    ''' <summary>
    ''' Folder of the reader programs (salika.exe, process.exe, exitsalika.exe) below the program
    ''' folder, e.g. "read\interface".
    ''' </summary>
    Public Shared Function SalikaPath(ByVal subFolder As String) As String
        Return Path.Combine(Application.StartupPath, subFolder)
    End Function

    ''' <summary>
    ''' Copies the shipped file name, and its th-de twin (data.bin -> datat.bin), from the program
    ''' folder into the folder of dataBinPath, which is made when missing. A failed copy throws.
    ''' </summary>
    Public Shared Sub copyBinFile(ByVal dataBinPath As String, ByVal name As String)
        Dim folder As String = Path.GetDirectoryName(dataBinPath)
        Directory.CreateDirectory(folder)
        File.Copy(Path.Combine(Application.StartupPath, name), Path.Combine(folder, name), True)
        Dim nameThDe As String = name.Replace(".", "t.")
        File.Copy(Path.Combine(Application.StartupPath, nameThDe), Path.Combine(folder, nameThDe), True)
    End Sub

    Public Shared ReadOnly Property OSVersion() As OSVersions
        Get
            Dim v As Version = Environment.OSVersion.Version
            If Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso v.Major = 5 Then Return OSVersions.XP
            If Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso v.Major = 6 AndAlso v.Minor = 0 Then Return OSVersions.Vista
            Return OSVersions.Other
        End Get
    End Property

    ''' <summary>
    ''' Adds or removes thaish.lnk to/from the Startup folder, depends on <paramref name="enabled"/>.
    ''' </summary>
    ''' <returns><value>True</value>, if successful, <value>False</value> otherwise.</returns>
    Public Shared Function addPreload(enabled As Boolean) As Boolean
        Dim startupFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.Startup)

        If enabled Then
            Try
                File.Copy(Application.StartupPath & "\thaish.lnk", startupFolder & "\thaish.lnk", True)
            Catch ex As Exception
                Return False
            End Try
        Else
            Try
                File.Delete(startupFolder & "\thaish.lnk")
            Catch ex As Exception
                Return False
            End Try
        End If
        Return True

    End Function

    Public Shared Property SalikaStatus() As TalleVoSettings.StatusEnum
        Get
            Return New TalleVoSettings().SalikaStatus
        End Get
        Set(ByVal value As TalleVoSettings.StatusEnum)
            Dim s As New TalleVoSettings()
            s.SalikaStatus = value
            s.Save()
        End Set
    End Property

    ''' <summary>
    ''' A new store holding the default row. wordType and doAutoUpdate have no column in the
    ''' dataset, so they are added here; left empty they are not written to settings.xml.
    ''' </summary>
    Private Shared Function defaultSettings() As Settings
        Dim s As New Settings()
        s._Settings.Columns.Add(settingStrings.wordType, GetType(String))
        s._Settings.Columns.Add(settingStrings.key_doAutoUpdate, GetType(Boolean))
        s._Settings.AddSettingsRow(True, False, False, 340, 650, 0, 0, TranslationTypes.All, Nothing, False, 14, False, "th-de", False)
        Return s
    End Function

    Public Shared Sub readSettings()
        Dim settingsFile As String = Path.Combine(SettingsPath, "settings.xml")
        store = defaultSettings()
        If File.Exists(settingsFile) Then
            store.Clear()
            store.ReadXml(settingsFile)
        End If
    End Sub

    Public Shared Sub saveSettings()
        Directory.CreateDirectory(SettingsPath)
        store.WriteXml(Path.Combine(SettingsPath, "settings.xml"))
    End Sub

    ''' <summary>
    ''' Puts the defaults in place of the settings, in memory only; resetResetSettings takes the
    ''' reset back.
    ''' </summary>
    Public Shared Sub resetSettings()
        If Not WasReset Then storeBeforeReset = store
        store = defaultSettings()
        WasReset = True
    End Sub

    Public Shared Sub resetResetSettings()
        If WasReset Then store = storeBeforeReset
        WasReset = False
    End Sub

    ''' <summary>
    ''' The value of the setting key, Nothing where it is empty. Read on first use.
    ''' </summary>
    Public Shared Property Setting(ByVal key As String) As Object
        Get
            If store Is Nothing Then readSettings()
            If store._Settings(0).IsNull(key) Then Return Nothing
            Return store._Settings(0)(key)
        End Get
        Set(ByVal value As Object)
            If store Is Nothing Then readSettings()
            If value Is Nothing Then value = DBNull.Value
            store._Settings(0)(key) = value
        End Set
    End Property

    Public Shared Property SettingBoolean(ByVal key As String) As Boolean
        Get
            Return Setting(key)
        End Get
        Set(ByVal value As Boolean)
            Setting(key) = value
        End Set
    End Property

    Public Shared Property SettingInteger(ByVal key As String) As Integer
        Get
            Return Setting(key)
        End Get
        Set(ByVal value As Integer)
            Setting(key) = value
        End Set
    End Property

    Public Shared Property SettingText(ByVal key As String) As String
        Get
            Return Setting(key)
        End Get
        Set(ByVal value As String)
            Setting(key) = value
        End Set
    End Property

End Class

''' <summary>
''' User settings of the reader: whether its first-use dialog is still to come (once) or done (on).
''' </summary>
Public Class TalleVoSettings
    Inherits ApplicationSettingsBase

    Public Enum StatusEnum
        once
        [on]
    End Enum

    <UserScopedSetting(), DefaultSettingValue("once"), SettingsProvider(GetType(LocalFileSettingsProvider))> _
    Public Property SalikaStatus() As StatusEnum
        Get
            Return CType(Me("SalikaStatus"), StatusEnum)
        End Get
        Set(ByVal value As StatusEnum)
            Me("SalikaStatus") = value
        End Set
    End Property

End Class
