' Stores, per user through the local-file settings provider, a status and two reference dates for
' each of two dictionary directions, plus an Upgraded flag. The constructor picks one direction
' from its first argument and compares the two passed-in dates with that direction's stored dates.
' If either pair differs by more than two seconds, it sets that direction's status to NOTDONE,
' otherwise DONE. It then saves at once. The stored dates themselves are only read here, never
' written.
Option Explicit On

Imports System.Configuration

Public Class MyTalleVoSettings 
    Inherits ApplicationSettingsBase
    Sub New(ByVal dict As String, ByVal newDatabinDate As Date, ByVal newMyTalleVoNewDatabinDate As Date)

        Me.dict = dict

        ' Only the exact string "de-th" selects the de_th settings. Any other value selects the
        ' th_de branch, and a Nothing dict throws here.
        If dict.Equals("de-th") Then

            ' Ticks are 100-nanosecond units, so dividing by 10^7 gives seconds. For example, a
            ' gap of 3 s is 30,000,000 ticks, which gives 3 and marks NOTDONE, while a gap of 1.5
            ' s stays DONE. Or is not short-circuiting, so both differences are always computed.
            If Math.Abs(newDatabinDate.Subtract(Me.de_th_databinDate).Ticks / (10 ^ 7)) > 2 Or Math.Abs(newMyTalleVoNewDatabinDate.Subtract(Me.de_th_myTalleVoDatabinDate).Ticks / (10 ^ 7)) > 2 Then
                Me.de_th_Status = StatusEnum.NOTDONE
            Else
                Me.de_th_Status = StatusEnum.DONE
            End If

        Else

            If Math.Abs(newDatabinDate.Subtract(Me.th_de_databinDate).Ticks / (10 ^ 7)) > 2 Or Math.Abs(newMyTalleVoNewDatabinDate.Subtract(Me.th_de_myTalleVoDatabinDate).Ticks / (10 ^ 7)) > 2 Then
                Me.th_de_Status = StatusEnum.NOTDONE
            Else
                Me.th_de_Status = StatusEnum.DONE
            End If

        End If

        ' Without Save, the computed status would only live in memory and be lost at exit.
        Me.Save()

    End Sub

    ''' <summary>
    ''' These strings are the keys used with the settings indexer, so each must equal its property's
    ''' name exactly. Field initializers run before the constructor body, so the keys are set by the
    ''' time the constructor reads the date properties.
    ''' </summary>
    Private statusPropertyName As String = "de_th_Status"
    Private statusPropertyDatabinDate As String = "de_th_databinDate"
    Private statusPropertyMyTalleVoDatabinDate As String = "de_th_myTalleVoDatabinDate"

    Private statusPropertyName2 As String = "th_de_Status"
    Private statusPropertyDatabinDate2 As String = "th_de_databinDate"
    Private statusPropertyMyTalleVoDatabinDate2 As String = "th_de_myTalleVoDatabinDate"

    Private statusPropertyUpgraded As String = "Upgraded"
    Private dict As String


    ''' <summary>
    ''' The explicit values 1 and 2 are what get persisted for the status settings. The "NOTDONE"
    ''' default is converted to this enum by name.
    ''' </summary>
    Public Enum StatusEnum
        DONE = 1
        NOTDONE = 2
    End Enum

    <UserScopedSetting(), DefaultSettingValue("NOTDONE"), SettingsProvider(GetType(LocalFileSettingsProvider))> _
    Public Property de_th_Status() As MyTalleVoSettings.StatusEnum
        Get
            Return CType(Me(statusPropertyName), MyTalleVoSettings.StatusEnum)
        End Get
        Set(ByVal value As MyTalleVoSettings.StatusEnum)
            Me(statusPropertyName) = value
        End Set
    End Property

    <UserScopedSetting(), SettingsProvider(GetType(LocalFileSettingsProvider))> _
    Public Property de_th_databinDate() As Date
        Get
            Return CType(Me(statusPropertyDatabinDate), Date)
        End Get
        Set(ByVal value As Date)
            Me(statusPropertyDatabinDate) = value
        End Set
    End Property

    <UserScopedSetting(), SettingsProvider(GetType(LocalFileSettingsProvider))> _
    Public Property de_th_myTalleVoDatabinDate() As Date
        Get
            Return CType(Me(statusPropertyMyTalleVoDatabinDate), Date)
        End Get
        Set(ByVal value As Date)
            Me(statusPropertyMyTalleVoDatabinDate) = value
        End Set
    End Property

    <UserScopedSetting(), DefaultSettingValue("NOTDONE"), SettingsProvider(GetType(LocalFileSettingsProvider))> _
Public Property th_de_Status() As MyTalleVoSettings.StatusEnum
        Get
            Return CType(Me(statusPropertyName2), MyTalleVoSettings.StatusEnum)
        End Get
        Set(ByVal value As MyTalleVoSettings.StatusEnum)
            Me(statusPropertyName2) = value
        End Set
    End Property

    <UserScopedSetting(), SettingsProvider(GetType(LocalFileSettingsProvider))> _
    Public Property th_de_databinDate() As Date
        Get
            Return CType(Me(statusPropertyDatabinDate2), Date)
        End Get
        Set(ByVal value As Date)
            Me(statusPropertyDatabinDate2) = value
        End Set
    End Property

    <UserScopedSetting(), SettingsProvider(GetType(LocalFileSettingsProvider))> _
    Public Property th_de_myTalleVoDatabinDate() As Date
        Get
            Return CType(Me(statusPropertyMyTalleVoDatabinDate2), Date)
        End Get
        Set(ByVal value As Date)
            Me(statusPropertyMyTalleVoDatabinDate2) = value
        End Set
    End Property

    ''' <summary>
    ''' This flag defaults to false when no stored value exists.
    ''' </summary>
    <UserScopedSetting(), DefaultSettingValue("false"), SettingsProvider(GetType(LocalFileSettingsProvider))> _
    Public Property Upgraded() As Boolean
        Get
            Return CType(Me(statusPropertyUpgraded), Boolean)
        End Get
        Set(ByVal value As Boolean)
            Me(statusPropertyUpgraded) = value
        End Set
    End Property


    Private Sub MyTalleVoSettings_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Handles Me.PropertyChanged

    End Sub

End Class
