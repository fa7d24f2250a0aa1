''' <summary>
''' "/u=GUID" asks before it runs msiexec /x, and then ends the program with End; so these tests run
''' ThaiInstaller.exe itself on a display of their own and answer its question with a key.
''' msiexec is not to be had here: started, it fails, and main goes on to its "Error:" box.
''' </summary>
Public Class UninstallQuestionTests
    Implements IDisposable

    Private Const ProductCode As String = "{5B3F1A2C-1234-4D5E-8F90-ABCDEF012345}"
    Private ReadOnly display As New OwnDisplay()
    Private ReadOnly question As String = String.Format(New Resources.ResourceManager("ThaiInstaller.text", GetType(frmStart).Assembly).GetString("reallyUninstall"), "TalleVo")

    <Fact>
    Public Sub AnsweredNoRunsNothingAndEnds()
        Using installer As Process = display.StartInstaller("/u=" & ProductCode)
            Try
                Assert.True(display.PressKey(question, "n"), "no question")
                Assert.True(installer.WaitForExit(10000), "no end: msiexec was started")
            Finally
                If Not installer.HasExited Then installer.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub OnYesOnlyAProductCodeInBFormStartsMsiexec()
        Using installer As Process = display.StartInstaller("/u=" & ProductCode.Trim("{"c, "}"c))
            Try
                Assert.True(display.PressKey(question, "y"), "no question")
                Assert.True(installer.WaitForExit(10000), "no end: msiexec was started")
            Finally
                If Not installer.HasExited Then installer.Kill()
            End Try
        End Using
        Using installer As Process = display.StartInstaller("/u=" & ProductCode)
            Try
                Assert.True(display.PressKey(question, "y"), "no question")
                Assert.True(display.PressKey("OK", "Return"), "no Error box: msiexec was not started")
                Assert.True(installer.WaitForExit(10000))
            Finally
                If Not installer.HasExited Then installer.Kill()
            End Try
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        display.Dispose()
    End Sub

End Class
