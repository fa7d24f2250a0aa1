Imports Rtf

''' <summary>
''' The rules the jobs rest on: the editor refuses duplicate rows and rows without the German
''' word, MyTalleVoSettings marks a direction NOTDONE once a data file's date moved, the status
''' window, and Rtf.Word, which draws the words that are printed or saved.
''' </summary>
Public Class MyTalleVoRuleTests
    Inherits MyTalleVoTest

    <Fact>
    Public Sub DuplicateRowIsRefusedAndNotSaved()
        Start()
        AddWords({"Giraffe", "ยีราฟ", "yiiraaf"})

        WithDialogs(Sub() Mtv.OpenEditDialog(-1),
                    Sub(ed)
                        Enter(ed, "Giraffe", "ยีราฟ", "yiiraaf")
                        Click(ed, "btnSave")
                    End Sub)

        Assert.Equal({Res.GetString("ErrWordAlreadyExists")}, Messages)
        Assert.Equal({"Giraffe|yiiraaf|de", "*yiiraaf|Giraffe|tt", "ยีราฟ|yiiraaf|th"}, Entries(Own))
    End Sub

    <Fact>
    Public Sub WordWithoutGermanIsMarkedAndBlocksSaving()
        Start()
        AddWords({"Giraffe", "ยีราฟ", "yiiraaf"})
        Dim rowError As String = Nothing

        WithDialogs(Sub() Mtv.OpenEditDialog(0),
                    Sub(ed)
                        Enter(ed, "", "ยีราฟ", "yiiraaf")
                        ' leaving the row commits it
                        DirectCast(Binding(ed).Current, DataRowView).EndEdit()
                        rowError = Table(ed)(0).RowError
                        Click(ed, "btnSave")
                        Click(ed, "btnCancel")
                    End Sub, "Yes")

        Assert.Equal(Res.GetString("ErrMissingWord"), rowError)
        ' Save refuses, Cancel asks before the change is dropped
        Assert.Equal({Res.GetString("NotSaved"), Res.GetString("UnsavedData")}, Messages)
        Assert.NotNull(Find(Own, "Giraffe"))
        Assert.NotNull(Find(AllWords, "Giraffe"))
    End Sub

    <Fact>
    Public Sub DirectionIsDoneWhileBothFilesKeepTheirStoredDates()
        Dim dataDate As New Date(2024, 3, 1, 12, 0, 0)
        Dim ownDate As New Date(2024, 3, 2, 8, 30, 0)
        Dim stored As New MyTalleVoSettings("de-th", dataDate, ownDate)
        stored.de_th_databinDate = dataDate
        stored.de_th_myTalleVoDatabinDate = ownDate
        stored.th_de_Status = MyTalleVoSettings.StatusEnum.DONE
        stored.Save()

        ' up to two seconds apart counts as the same file
        Assert.Equal(MyTalleVoSettings.StatusEnum.DONE, New MyTalleVoSettings("de-th", dataDate.AddSeconds(2), ownDate.AddSeconds(-2)).de_th_Status)
        Assert.Equal(MyTalleVoSettings.StatusEnum.NOTDONE, New MyTalleVoSettings("de-th", dataDate.AddSeconds(3), ownDate).de_th_Status)
        Assert.Equal(MyTalleVoSettings.StatusEnum.NOTDONE, New MyTalleVoSettings("de-th", dataDate, ownDate.AddSeconds(-3)).de_th_Status)
        ' each direction keeps its own status
        Assert.Equal(MyTalleVoSettings.StatusEnum.DONE, New MyTalleVoSettings("de-th", dataDate, ownDate).th_de_Status)
    End Sub

    <Fact>
    Public Sub ClosingTheStatusWindowCancelsCancellableWork()
        Dim cancelled As Boolean = False
        Using bw As New ComponentModel.BackgroundWorker With {.WorkerSupportsCancellation = True}
            AddHandler bw.DoWork, Sub()
                                      Dim timeout As Date = Date.Now.AddSeconds(5)
                                      Do Until bw.CancellationPending OrElse Date.Now > timeout : Threading.Thread.Sleep(10) : Loop
                                      cancelled = bw.CancellationPending
                                  End Sub
            bw.RunWorkerAsync()
            Using f As New Rtf.frmStatus("Status", "", bw)
                f.Show()
                f.Close()
            End Using
            Do While bw.IsBusy : Application.DoEvents() : Threading.Thread.Sleep(10) : Loop
        End Using
        Assert.True(cancelled)
    End Sub

    Private Shared Function RtfWord(lang As Rtf.Word.LANGUAGE, text As String, comment As String, type As String, Optional reference As String = "", Optional referenceThai As String = "") As Rtf.Word
        Return New Rtf.Word(lang, text, comment, type, "", reference, referenceThai, reference, Rtf.Word.SOURCE_TYPES.FROM_DB)
    End Function

    <Fact>
    Public Sub DrawnWordFollowsItsChangedValues()
        Dim w As Rtf.Word = RtfWord(Rtf.Word.LANGUAGE.GERMAN, "Haus", "m", "n")
        Assert.Equal("Haus (m) [n]", w.textLengthString(False))
        ' the comment removed, then the type hidden
        w.setNewValues(Rtf.Word.LANGUAGE.GERMAN, "Haus", "", "n", "", "", "", "", Rtf.Word.SOURCE_TYPES.FROM_DB)
        Assert.Equal("Haus [n]", w.textLengthString(False))
        w.showType = False
        Assert.Equal("Haus", w.textLengthString(False))
        Assert.Equal(5, w.textLength(False))
        ' translations shown, then removed
        w.addTranslation(RtfWord(Rtf.Word.LANGUAGE.THAI, "บ้าน", "", "th"))
        w.showTextWithTranslation = True
        w.removeTransations()
        Assert.Equal("Haus", w.text)
        Assert.Equal(5, w.textLength(True))
    End Sub

    <Fact>
    Public Sub ThaiWordWithAReferenceButNoThaiTextCountsItsOwnText()
        For Each referenceThai As String In {Nothing, ""}
            Dim w As Rtf.Word = RtfWord(Rtf.Word.LANGUAGE.THAI, "บ้าน", "", "th", "Haus", referenceThai)
            Assert.Equal("บ้าน", w.text)
            Assert.Equal("บ้าน [th]".Length + 1, w.textLength(False))
        Next
    End Sub

    <Fact>
    Public Sub WordWithoutTypeIsWrittenAndExportedWithoutItsBracket()
        Dim box As Object = New Rtf.RichTextBoxMSExt()
        Dim w As Rtf.Word = RtfWord(Rtf.Word.LANGUAGE.GERMAN, "Haus", "m", "")
        Dim written As Integer = w.writeText(box)
        Assert.Equal("Haus (m)", CStr(box.Text))
        Assert.Equal(8, written)
        Assert.Contains("Haus", w.getRtf("", ""))
    End Sub

End Class
