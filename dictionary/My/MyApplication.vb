' Runs the dictionary form either hidden in the background or visibly with a splash screen, based
' on the launch arguments. A launch with "silent" keeps the form hidden. A later launch arrives as
' StartupNextInstance and reveals the hidden form once, guarded by isShowing. On shutdown, when
' the form requests restart and auto-update is enabled, the executable relaunches itself with
' "silent" and comes back hidden.
Option Compare Text
Imports System.IO

Namespace My
    Partial Friend Class MyApplication
        ''' <summary>
        ''' Set once the form has been shown, so further instance launches skip the splash and load
        ''' steps.
        ''' </summary>
        Private isShowing As Boolean = False

        Private Sub MyApplication_Shutdown(sender As Object, e As EventArgs) Handles Me.Shutdown
            Try
                If My.Forms.dictionary IsNot Nothing AndAlso My.Forms.dictionary.DoRestartAutomatically Then
                    If DirectoryServerConnector.Config.SettingBoolean(DirectoryServerConnector.Config.settingStrings.key_doAutoUpdate) Then
                        Dim process As New Process()
                        process.StartInfo.FileName = Path.Combine(My.Application.Info.DirectoryPath, My.Application.Info.AssemblyName & ".exe")
                        ' Passing "silent" sends the relaunched process down the hidden branch of
                        ' Startup.
                        process.StartInfo.Arguments = "silent"
                        process.Start()
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show("MyApplication_Shutdown: " & ex.Message)
            End Try
        End Sub

        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            Try
                ' Only the first argument is checked; Option Compare Text makes "SILENT" match
                ' too.
                If e.CommandLine.Count > 0 AndAlso e.CommandLine(0) = "silent" Then
                    My.Forms.dictionary.ShowInTaskbar = False
                    My.Forms.dictionary.Hide()
                    My.Forms.dictionary.TopLevel = False
                    My.Forms.dictionary.VisibleStartup = False
                Else
                    isShowing = True
                    StartupFormShow()
                    My.Forms.dictionary.Text = "..."
                    My.Forms.dictionary.TopLevel = True
                    My.Forms.dictionary.VisibleStartup = True
                End If
                ' Set on both paths, so any later shutdown of this process may trigger a relaunch.
                My.Forms.dictionary.DoRestartAutomatically = True
            Catch ex As Exception
                MessageBox.Show("MyApplication_Startup: " & ex.Message)
            End Try

        End Sub

        Private Sub MyApplication_StartupNextInstance(sender As Object, e As ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            Try
                If My.Forms.dictionary.VisibleStartup = False And isShowing = False Then
                    isShowing = True
                    StartupFormShow()
                    ' runLoad runs before the form is made visible and normal, runLoad2
                    ' afterwards.
                    My.Forms.dictionary.runLoad()
                    My.Forms.dictionary.ShowInTaskbar = True
                    My.Forms.dictionary.TopLevel = True
                    My.Forms.dictionary.WindowState = FormWindowState.Normal
                    My.Forms.dictionary.VisibleStartup = True
                    e.BringToForeground = True

                    My.Forms.dictionary.runLoad2()
                End If

                ' Runs on every further launch, so an already visible window is brought to the
                ' front.
                e.BringToForeground = True
            Catch ex As Exception
                MessageBox.Show("MyApplication_StartupNextInstance: " & ex.Message)
            End Try
        End Sub

        Private Sub MyApplication_UnhandledException(sender As Object, e As ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            ' ObjectDisposedException is ignored; any other exception is shown, and
            ' ExitApplication = False keeps the application running.
            If TypeOf e.Exception Is ObjectDisposedException Then

            Else
                Try
                    MessageBox.Show(e.Exception.Message)
                    e.ExitApplication = False
                Catch ex As Exception

                End Try

            End If
        End Sub
        Public Sub StartupFormRefresh()
        End Sub
        Public Sub StartupFormShow()

            Try
                Dim splash As Process = New Process
                splash.StartInfo.FileName = Path.Combine(My.Application.Info.DirectoryPath, "SplashScreen.exe")
                ' A title My Dict at version 2.5 gives "My Dict" 2 5; the quotes keep a spaced
                ' title as one argument. Failures to start are swallowed.
                splash.StartInfo.Arguments = """" & My.Application.Info.Title & """ " & My.Application.Info.Version.Major & " " & My.Application.Info.Version.Minor
                splash.Start()
            Catch ex As Exception

            End Try
        End Sub

    End Class
End Namespace
