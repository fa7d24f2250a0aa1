''' <summary>
''' `dictionary.exe silent` (My/MyApplication.vb): Startup hides the form, and the next start
''' (StartupNextInstance) shows it.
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
    End Sub

End Class
