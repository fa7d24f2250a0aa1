''' <summary>
''' The rules reading rests on: only a selected Thai word is read (oneThaiWordIsSelected,
''' checkSoundOnOff), a failed read offers one retry (readWord), and a reader program that is
''' missing reads nothing and leaves no start pending (loadReadApplication).
''' </summary>
Public Class ReadingRuleTests
    Inherits ReaderTest

    Public Sub New(home As ReaderHome)
        MyBase.New(home)
    End Sub

    ''' <summary>A folder with copies of the reader programs named, as readApplicationSubFolder may name it.</summary>
    Private Shared Function ReaderWith(ParamArray programs() As String) As String
        Dim folder As String = Path.Combine(ReaderHome.Dir, "reader-" & String.Join("-", programs))
        Directory.CreateDirectory(folder)
        For Each program As String In programs
            File.Copy(Path.Combine(Reader, program), Path.Combine(folder, program), True)
        Next
        Return folder
    End Function

    <Fact>
    Public Sub OnlyASelectedThaiWordIsRead()
        TakeKatze()
        Dim words As TortaBex.WordList = List("rtbSelectedWords")
        Dim thai As Integer = words.getRowIndex()
        words.SelectRow(words.Data.WordListSorted.FindIndex(Function(w) w.TextOnly = "Katze"))

        Assert.Empty(WithDialogs(Function(f) DialogResult.OK, AddressOf DoubleClickSelectedWords))
        SoundOn()
        DoubleClickSelectedWords()
        Run("checkSoundOnOff")

        Assert.False(File.Exists(InputFile))
        AssertNothingRead()
        Assert.False(Member(Of Button)("btnRead").Enabled)
        Assert.False(Member(Of ToolStripMenuItem)("ctxRead").Enabled)
        words.SelectRow(thai)
        Run("checkSoundOnOff")
        Assert.True(Member(Of Button)("btnRead").Enabled)
        Assert.True(Member(Of ToolStripMenuItem)("ctxRead").Enabled)
    End Sub

    <Fact>
    Public Sub AFailedReadOffersOneRetry()
        SoundOn()
        TakeKatze()
        EndReaderFromOutside()

        ' Yes: the reader is started again and the word read
        Dim dialogs = WithDialogs(Function(f) DialogResult.Yes, Sub() Member(Of Button)("btnRead").PerformClick())
        Assert.Contains("Try again?", Assert.Single(dialogs))
        AssertReadAndPlayed("แมว")
        Assert.Single(ReaderRuns())

        ' the retry fails too (salika.exe missing): only a warning follows, and sound is off
        EndReaderFromOutside()
        SetMember("readApplicationSubFolder", ReaderWith("process.exe", "exitsalika.exe"))
        dialogs = WithDialogs(Function(f) DialogResult.Yes, Sub() Member(Of Button)("btnRead").PerformClick())
        Assert.Equal(2, dialogs.Count)
        Assert.Contains("Try again?", dialogs(0))
        Assert.Contains("The reading program could not be started.", dialogs(1))
        Assert.DoesNotContain("Try again?", dialogs(1))
        AssertNothingRead()
        Assert.False(Member(Of ToolStripMenuItem)("menuToolsSound").Checked)
    End Sub

    <Fact>
    Public Sub MissingReaderProgramsReadNothingAndLeaveNoStartPending()
        ' no reader at all: asked first, then nothing read
        TakeKatze()
        SetMember("readApplicationSubFolder", ReaderWith())
        WithDialogs(Function(f) DialogResult.OK, AddressOf DoubleClickSelectedWords)
        AssertNothingRead()
        Assert.False(Member(Of Boolean)("isLoadingReadApplication"))
        Assert.False(Member(Of Boolean)("FRC_autoresizeStopped"))

        ' process.exe missing: switching sound on starts salika.exe, which does not answer
        SetMember("readApplicationSubFolder", ReaderWith("salika.exe", "exitsalika.exe"))
        Member(Of ToolStripMenuItem)("menuToolsSound").PerformClick()
        ' the start from the menu, then the one of UpdateUI after it
        WaitFor(Function() ReaderRuns().Length = 2 AndAlso Not Member(Of Boolean)("isLoadingReadApplication"))
        Assert.Equal(2, ReaderRuns().Length)
        Assert.False(Member(Of Boolean)("isLoadingReadApplication"))
        Assert.False(Member(Of Boolean)("readApplIsRunning"))
        Assert.False(Member(Of Button)("btnRead").Enabled)
    End Sub

    <Fact>
    Public Sub AReaderWhoseTestSoundStaysTooShortIsGivenUpAfterTwoMinutes()
        ' the test text is empty: each probe of the reader makes a WAV of a few hundred bytes
        Dim testText As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "test.txt")
        Dim text As Byte() = File.ReadAllBytes(testText)
        File.WriteAllText(testText, "")
        Dim answered As Boolean
        Dim dialogs As List(Of String)
        Try
            ' the text is back when the message is answered, for the start that follows it
            dialogs = WithDialogs(Function(f)
                                      File.WriteAllBytes(testText, text)
                                      answered = True
                                      Return DialogResult.OK
                                  End Function,
                                  Sub()
                                      Member(Of ToolStripMenuItem)("menuToolsSound").PerformClick()
                                      WaitFor(Function() answered, 180000)
                                  End Sub)
        Finally
            File.WriteAllBytes(testText, text)
        End Try

        Assert.Contains("The reading program could not be started.", Assert.Single(dialogs))
        WaitFor(Function() Member(Of Boolean)("readApplIsRunning"))
        Assert.True(Member(Of Boolean)("readApplIsRunning"))
    End Sub

End Class
