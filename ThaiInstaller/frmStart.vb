Imports System.Windows.Forms.Application
Imports System.Threading
Imports System.IO
Imports System.Diagnostics.Process
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Globalization
Imports System.Management
Imports System.Security.Cryptography
Imports System.Security.Principal
Imports DirectoryServerConnector.Config

Public Class frmStart


    ''' <summary>
    ''' Path of .NET Framework
    ''' </summary>
    Private Shared dotNetPath As StringBuilder = New StringBuilder(1024)
    Private Shared settingsFile As String = "settings.xml"
    Private Shared dotNetPathSize As Integer = 0

    Private Const START_HELP_EXT As String = ".exe"

    Private Shared Function GetServicePack() As String
        Dim sp As String = ""
        Dim osQuery As New ObjectQuery("SELECT * FROM Win32_OperatingSystem")
        Dim osSearcher As New ManagementObjectSearcher(osQuery)
        Dim osMO As ManagementObject
        For Each osMo In osSearcher.Get
            sp = osMo("ServicePackMajorVersion").ToString & "." & osMo("ServicePackMinorVersion").ToString
        Next
        osSearcher = Nothing
        osQuery = Nothing
        Return sp
    End Function
    Private Shared Function Language() As String
        Dim objCI As CultureInfo = CultureInfo.CurrentCulture()
        Dim result As String = "en"
        Dim CurrentCulture As String = objCI.Name
        Try
            result = CurrentCulture.Substring(0, 2)
        Catch e As Exception

        End Try
        Return result
    End Function

    Public Shared Function isWinXP_SP2orHigher() As Boolean
        Dim result As Boolean = False
        If System.Environment.OSVersion.Version.Major >= 5 AndAlso System.Environment.OSVersion.Version.Minor >= 1 AndAlso Integer.Parse(GetServicePack().Split("."c)(0)) >= 2 Then
            result = True
        End If
        Return result
    End Function
    Private Shared Function IsRunAsAdmin() As Boolean
        Dim id As WindowsIdentity
        id = WindowsIdentity.GetCurrent
        Dim principal As New WindowsPrincipal(id)
        Return principal.IsInRole(WindowsBuiltInRole.Administrator)
    End Function


    <STAThread()> _
    Public Shared Sub main(ByVal args As String())
        If Not IsRunAsAdmin() Then
            Dim ps As New ProcessStartInfo
            ps.UseShellExecute = True
            ps.WorkingDirectory = Environment.CurrentDirectory
            ps.FileName = Application.ExecutablePath
            Dim argStr As String = ""
            For Each s As String In args
                If s.Contains(" ") Then
                    s = """" & s & """"
                End If
                argStr &= s & " "
            Next
            ps.Arguments = argStr
            ps.Verb = "runas"
            Try
                Start(ps)
            Catch ex As Exception
                Return
            End Try
            Application.Exit()
            Return
        End If
        Thread.CurrentThread.CurrentUICulture = CultureInfo.CurrentCulture()

        'ms-help://MS.VSCC.v90/MS.MSDNQTR.v90.en/dv_vbcon/html/9b9a8549-099d-47f5-9acf-ef173bd02a6e.htm
        Try

            For Each arg As String In args
                If arg.Split("="c)(0).ToLower = "/u" Then
                    Dim guid As String = arg.Split("="c)(1)
                    Dim msiexecpath As String = Environment.GetFolderPath(Environment.SpecialFolder.System)
                    Dim title As String = "TalleVo"
                    Dim uninstallMessage As String = String.Format(My.Resources.text.reallyUninstall, title)
                    Dim productCode As System.Guid
                    If MessageBox.Show(uninstallMessage, uninstallMessage, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                        If System.Guid.TryParseExact(guid, "B", productCode) Then
                            System.Diagnostics.Process.Start(New ProcessStartInfo(msiexecpath & "\msiexec.exe", "/passive /x " & guid))
                        End If
                    End If
                    Application.Exit()
                    End
                End If
            Next
        Catch ex As Exception
        End Try

        Try
            Dim action As String = args(0)
            Dim modelnumber As String = args(2)
            Dim programFolder As String = args(1)
            If modelnumber <> String.Empty And programFolder <> String.Empty Then
                If action = "install" Then
                    If Not File.Exists(SettingsPath & "\" & settingsFile) Then
                        Directory.CreateDirectory(SettingsPath)
                    End If
                    If Not File.Exists(SettingsPath & "\" & settingsFile) Then
                        File.Copy(Path.Combine(Application.StartupPath, settingsFile), SettingsPath & "\" & settingsFile, True)
                    End If
                    Dim dataBinPath As String = DirectoryServerConnector.Config.getDataBinPath()

                    copyBinFile(dataBinPath, "data.bin")
                    copyBinFile(dataBinPath, "data.ser")

                    Try
                        Dim filePath As String = Path.Combine(programFolder, "data.bin")
                        File.SetCreationTime(filePath, File.GetLastWriteTime(filePath))
                    Catch ex As Exception
                        MessageBox.Show("Error: " & ex.Message)
                    End Try

                    Try
                        Dim filePath As String = Path.Combine(programFolder, "data.ser")
                        File.SetCreationTime(filePath, File.GetLastWriteTime(filePath))
                    Catch ex As Exception
                    End Try

                    Try
                        If Utils.setFullControlForBuiltinUsers(Path.Combine(programFolder, "read")) = False Then
                            Throw New Exception("")
                        End If
                    Catch ex As Exception
                    End Try


                ElseIf action = "uninstall" Or action = "rollback" Then
                    'stop autorunning
                    Try
                        Processes.KillProcess("thaish")
                    Catch ex As Exception
                    End Try
                    Try
                        Processes.KillProcess("TalleVo")

                    Catch ex As Exception
                    End Try


                    Dim apiSpecialFoldersObj As New ApiSpecialFoldersClass

                    Try
                        File.Delete(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Startup), "thaish.lnk"))


                    Catch ex As Exception
                    End Try
                    Try
                        File.Delete(Path.Combine(apiSpecialFoldersObj.fGetSpecialFolderLocation(0, ApiSpecialFoldersClass.CSIDL_COMMON_STARTUP), "thaish.lnk"))
                    Catch ex As Exception
                    End Try

                    Try
                        Directory.Delete(programFolder & "upgrade-cache", True)
                    Catch ex As Exception
                    End Try
                ElseIf action = "commit" Then
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error: " & Environment.NewLine & Environment.NewLine & ex.Message)
        End Try


    End Sub


    ''' <summary>
    ''' Adds or removes thai_sh_start to/from Startup folder, depends on <paramref name="enabled"/>
    ''' </summary>
    ''' <param name="enabled">If <c>True</c>, add to Startup folder; If <c>False</c>, remove from Startup folder.</param>
    ''' <returns><value>True</value>, if successful, <value>False</value> otherwise.</returns>
    ''' <remarks>Used for AutoStart property</remarks>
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


    ''' <summary>
    ''' Invokes <c>ngen</c> for given <paramref name="assemblyPath"/>
    ''' </summary>
    ''' <param name="assemblyPath">Given assembly</param>
    ''' <remarks>If you install .NET Framework with any program, call this subroutine for TalleVo executable help</remarks>
    Private Shared Sub runNgen(ByVal assemblyPath As String)
        Dim psi As New ProcessStartInfo(dotNetPath.ToString() & "ngen.exe", " """ & assemblyPath & """")
        psi.WindowStyle = ProcessWindowStyle.Hidden
        Try
            Dim pr As Process = Start(psi)
            pr.WaitForExit()
        Catch ex As Exception
            MessageBox.Show(assemblyPath & ":::: " & ex.Message)
        End Try
    End Sub

    Private Shared Sub _notUsed_startThaiExe(ByVal path As String)

        Dim psi As New ProcessStartInfo(path & "TalleVo.exe")
        psi.Arguments = "silent"
        psi.WindowStyle = ProcessWindowStyle.Hidden

        Start(psi)
    End Sub

    Private Shared Sub _notUsed_installMSAgent(ByVal path As String)
        Dim psi As New ProcessStartInfo(path & "MSAgent\msa_spchapi.exe")
        psi.WindowStyle = ProcessWindowStyle.Normal

        Dim pr As Process = Start(psi)
        pr.WaitForExit()

        psi = New ProcessStartInfo(path & "MSAgent\msa_lhttsged.exe")
        psi.Arguments = "/Q"
        psi.WindowStyle = ProcessWindowStyle.Normal
        pr = Start(psi)
        pr.WaitForExit()

        psi = New ProcessStartInfo(path & "MSAgent\msa_AgtX0407.exe")
        psi.WindowStyle = ProcessWindowStyle.Normal
        pr = Start(psi)
        pr.WaitForExit()
    End Sub

    Private Shared Sub TellFormsToClose()
        Dim WinMessage As String = IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath).Replace("\", "_")
        Dim msg As Integer = ApiCallsClass.RegisterWindowMessage(WinMessage)
        'Advise other copies of this app.
        Dim recipients As Integer = ApiCallsClass.Constants.BSM_APPLICATIONS
        ApiCallsClass.BroadcastSystemMessage(ApiCallsClass.Constants.BSF_IGNORECURRENTTASK Or ApiCallsClass.Constants.BSF_POSTMESSAGE, recipients, msg, 0, 0)

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

End Class
