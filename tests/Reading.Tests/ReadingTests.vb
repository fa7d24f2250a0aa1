Imports DirectoryServerConnector

''' <summary>
''' Reading the selected Thai word aloud (dictionary.InputAndSelectedWords.vb readWordWithCheck, readWord,
''' closeReadApplication; dictionary.ReaderAndEvents.vb loadReadApplication, checkSoundOnOff) with the reader
''' stand-ins of bin/read/interface.
''' </summary>
Public Class ReadingTests
    Inherits ReaderTest

    Public Sub New(home As ReaderHome)
        MyBase.New(home)
    End Sub

    <Fact>
    Public Sub SoundOnInTheToolsMenuStartsTheReader()
        TakeKatze()
        Dim btnRead As Button = Member(Of Button)("btnRead")
        Dim offThread As Boolean
        AddHandler btnRead.EnabledChanged, Sub() offThread = offThread OrElse form.InvokeRequired

        SoundOn()
        WaitFor(Function() btnRead.Enabled)

        Assert.Single(ReaderRuns())
        Assert.True(Member(Of ToolStripMenuItem)("menuToolsSound").Checked)
        Assert.True(Config.SettingBoolean(Config.CF_SOUND))
        ' the started reader enables the read button for the selected Thai word, on the window's thread
        Assert.True(btnRead.Enabled)
        Assert.False(offThread)
    End Sub

    <Fact>
    Public Sub ReadingWithSoundOffAsksFirstAndTheFirstTimeSwitchesSoundOn()
        Config.SalikaStatus = TalleVoSettings.StatusEnum.once
        TakeKatze()

        Dim dialogs = WithDialogs(Function(f) DialogResult.OK, AddressOf DoubleClickSelectedWords)

        Assert.Equal({"frmSalikaStart", "frmSalikaStartFirst"}, dialogs.Select(Function(d) d.Split(":"c)(0)))
        AssertReadAndPlayed("แมว")
        Assert.True(Member(Of ToolStripMenuItem)("menuToolsSound").Checked)
        Assert.Equal(TalleVoSettings.StatusEnum.on, Config.SalikaStatus)
    End Sub

    <Fact>
    Public Sub ReadButtonContextMenuDoubleClickAndTakingTheWordAgainReadTheSelectedThaiWord()
        SoundOn()
        TakeKatze()
        AssertNothingRead()

        Member(Of Button)("btnRead").PerformClick()
        AssertReadAndPlayed("แมว")
        Member(Of ToolStripMenuItem)("ctxRead").PerformClick()
        AssertReadAndPlayed("แมว")
        DoubleClickSelectedWords()
        AssertReadAndPlayed("แมว")
        TakeKatze()
        AssertReadAndPlayed("แมว")
    End Sub

    <Fact>
    Public Sub SoundOffInTheToolsMenuEndsTheReader()
        SoundOn()

        Member(Of ToolStripMenuItem)("menuToolsSound").PerformClick()

        Assert.Empty(ReaderRuns())
        Assert.False(Member(Of Boolean)("readApplIsRunning"))
        Assert.False(Config.SettingBoolean(Config.CF_SOUND))
    End Sub

    <Fact>
    Public Sub ReaderGoneGivesTheMessageAndRetryQuestionAndNoSwitchesSoundOff()
        SoundOn()
        TakeKatze()
        EndReaderFromOutside()

        Dim dialogs = WithDialogs(Function(f) DialogResult.No, Sub() Member(Of Button)("btnRead").PerformClick())

        Dim question As String = Assert.Single(dialogs)
        Assert.Contains("The reading program could not be started.", question)
        Assert.Contains("Try again?", question)
        AssertNothingRead()
        Assert.False(Member(Of ToolStripMenuItem)("menuToolsSound").Checked)
        Assert.False(Config.SettingBoolean(Config.CF_SOUND))
    End Sub

End Class
