''' <summary>
''' `dictionary.exe silent` (My/MyApplication.vb): Startup hides the form, and the next start
''' (StartupNextInstance) shows it and closes the splash that it opens.
''' </summary>
Public Class SilentStartTests
    Inherits DictionaryFormTest

    Public Sub New(home As TempHome)
        MyBase.New(home)
    End Sub

    <Fact>
    Public Sub SilentStartLoadsHiddenAndTheNextStartShowsTheWords()
        ' Startup with "silent", then the framework shows the main form.
        form = New Global.dictionary.dictionary()
        form.ShowInTaskbar = False
        form.Hide()
        form.TopLevel = False
        form.VisibleStartup = False
        form.Show()
        Application.DoEvents()

        Assert.Equal(1, Member(Of Integer)("loadStatus"))
        Assert.False(form.Visible)

        ' StartupNextInstance
        Run("runLoad")
        form.ShowInTaskbar = True
        form.TopLevel = True
        form.WindowState = FormWindowState.Normal
        form.VisibleStartup = True
        Run("runLoad2")
        Application.DoEvents()

        Assert.True(form.Visible)
        Assert.Equal(76, Texts(List("rtbAllWords")).Length)
        Assert.Equal(form.ClientSize.Width, Member(Of Control)("TableLayoutPanel3").Width)

        ' The splash that this start opened gets its window after runLoad2's ready message; the
        ' form's next one closes it. Its own timers are stopped: only its window is needed.
        Dim splash As New SplashScreen.start()
        For Each timer As String In {"timMain", "timMain2"}
            CType(GetType(SplashScreen.start).GetProperty(timer, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(splash), Timer).Stop()
        Next
        Dim splashClosed As Boolean
        AddHandler splash.FormClosed, Sub() splashClosed = True
        WithDialogs(Sub(f) Assert.Same(splash, f), Sub()
                                                       splash.Show()
                                                       WaitFor(Function() splashClosed)
                                                   End Sub)
        Assert.True(splashClosed)
    End Sub

End Class
