Imports Rtf

''' <summary>
''' The jobs of the My TalleVo tab: new / edit (btnEditMyTalleVo, ctxMyTalleVoNew,
''' ctxMyTalleVoEdit -> OpenEditDialog), delete (ctxMyTalleVoDelete), recalculate
''' (ctxMyTalleVoRecalc), the refresh after a data update (runLoad2) and the editor's own parts.
''' </summary>
Public Class MyTalleVoJobTests
    Inherits MyTalleVoTest

    Private Shared ReadOnly Giraffe As String() = {"Giraffe", "ยีราฟ", "yiiraaf"}
    Private Shared ReadOnly Tapir As String() = {"Tapir", "สมเสร็จ", "somset"}
    Private Shared ReadOnly Zebra As String() = {"Zebra", "ม้าลาย", "maa laai"}

    <Fact>
    Public Sub NewWordGoesIntoBothListsAndFilesAndComesBackAtTheNextStart()
        Start()
        AddWords(Giraffe)

        Dim expected As String() = {"Giraffe|yiiraaf|de", "*yiiraaf|Giraffe|tt", "ยีราฟ|yiiraaf|th"}
        Assert.Equal(expected, Entries(Own))
        Assert.Equal("ยีราฟ", Find(Own, "Giraffe").getTranslation(0).TextOnly)
        Assert.Equal(3, Mtv.WordCount)
        Assert.NotNull(Find(AllWords, "Giraffe"))
        Assert.NotNull(Find(AllWords, "*yiiraaf"))
        Assert.True(File.Exists(Path.Combine(Mtv.StorageLocation, "dataM.ser")))
        ' the saved files' dates are stored as done
        Assert.Equal(MyTalleVoSettings.StatusEnum.DONE, Mtv.Settings.de_th_Status)
        Assert.Equal(File.GetLastWriteTime(DataBin), Mtv.Settings.de_th_databinDate)
        Assert.Equal(File.GetLastWriteTime(Path.Combine(Mtv.StorageLocation, "dataM.bin")), Mtv.Settings.de_th_myTalleVoDatabinDate)

        Assert.Equal(MyTalleVoSettings.StatusEnum.DONE, CType(Start(), MyTalleVoSettings.StatusEnum))
        Assert.Equal(expected, Entries(Own))
        Assert.NotNull(Find(AllWords, "Giraffe"))
    End Sub

    <Fact>
    Public Sub EditorOpensOnTheSelectedWordAndItsChangeReplacesTheOldOne()
        Start()
        AddWords(Giraffe, Zebra)
        ' openMyTalleVoEditDialog(True): the selected word's index in the own list
        Own.SelectRow(Own.Data.WordListSorted.IndexOf(Find(Own, "Zebra")))
        Dim idx As Integer = Own.Data.WordListSorted.IndexOf(Mtv.getSelectedWord())
        Dim openedOn As String = Nothing

        WithDialogs(Sub() Mtv.OpenEditDialog(idx),
                    Sub(ed)
                        Dim row As DataRowView = DirectCast(Binding(ed).Current, DataRowView)
                        openedOn = CStr(row("g"))
                        Enter(ed, "Zebra", "ม้าลาย", "maa lai")
                        Click(ed, "btnSave")
                    End Sub)

        Assert.Equal("Zebra", openedOn)
        Assert.Equal("maa lai", Find(Own, "Zebra").Comments)
        Assert.Null(Find(Own, "*maa laai"))
        Assert.NotNull(Find(Own, "*maa lai"))
        Assert.Equal("maa lai", Find(AllWords, "Zebra").Comments)
        Assert.Null(Find(AllWords, "*maa laai"))
        Assert.NotNull(Find(Own, "Giraffe"))
    End Sub

    <Fact>
    Public Sub PastedRowsAreAddedButNotDuplicatesOrRowsWithoutGerman()
        Start()
        AddWords(Giraffe)
        ' a spreadsheet's copy: German, Thai, phonetic per line
        Dim rows As String = String.Join(vbCrLf, {"Zebra" & vbTab & "ม้าลาย" & vbTab & "maa laai",
                                                  "Giraffe" & vbTab & "ยีราฟ" & vbTab & "yiiraaf",
                                                  vbTab & "นก" & vbTab & "nok",
                                                  "a" & vbTab & "b" & vbTab & "c" & vbTab & "d"}) & vbCrLf
        Dim copied As New DataObject()
        copied.SetData(DataFormats.UnicodeText, rows)
        copied.SetData(DataFormats.CommaSeparatedValue, rows.Replace(vbTab, ","))
        Clipboard.SetDataObject(copied, False)

        WithDialogs(Sub() Mtv.OpenEditDialog(-1),
                    Sub(ed)
                        Click(ed, "btnPaste")
                        Click(ed, "btnSave")
                    End Sub)

        Assert.Equal({String.Format(Res.GetString("errExcelImportWords"), "1", "3", "4")}, Messages)
        Assert.NotNull(Find(Own, "Zebra"))
        Assert.NotNull(Find(AllWords, "*maa laai"))
        Assert.Null(Find(Own, "นก"))
        Assert.Single(Own.Data.WordListSorted.Where(Function(w) w.TextOnly = "Giraffe"))
    End Sub

    <Fact>
    Public Sub DeletedWordLeavesBothLists()
        Start()
        AddWords(Giraffe, Zebra)
        ' the phonetic entry stands for its German word
        Own.SelectRow(Own.Data.WordListSorted.IndexOf(Find(Own, "*yiiraaf")))
        Dim w As TortaBex.Word = Mtv.getSelectedWord()
        Assert.Equal("Giraffe", w.TextOnly)

        ' ctxMyTalleVoDelete after Yes, German-Thai: with the phonetic entry
        Assert.True(Mtv.DeleteWord(w, Own, True))
        Assert.True(Mtv.DeleteWord(w, AllWords, True))

        For Each list As WordList In {Own, AllWords}
            Assert.Null(Find(list, "Giraffe"))
            Assert.Null(Find(list, "*yiiraaf"))
            Assert.NotNull(Find(list, "Zebra"))
        Next
    End Sub

    <Fact>
    Public Sub RecalcSavesTheOwnListAsItIsNow()
        Start()
        AddWords(Giraffe, Zebra)
        Mtv.DeleteWord(Find(Own, "Giraffe"), Own, True)

        Mtv.RecalcFromData(False)

        Start()
        Assert.Null(Find(Own, "Giraffe"))
        Assert.NotNull(Find(Own, "Zebra"))
    End Sub

    <Fact>
    Public Sub MainListSavedOutsideAnEditIsWritten()
        Start()
        File.Delete(DataBin)
        ' before any edit has run the worker, and after one has
        Assert.True(Mtv.Save(True, AllWords))
        Assert.True(File.Exists(DataBin))
        AddWords(Giraffe)
        Assert.True(Mtv.Save(True, AllWords))

        Start()
        Assert.NotNull(Find(AllWords, "Giraffe"))
    End Sub

    <Fact>
    Public Sub UpdatedDataGetsTheOwnWordsBackAtTheNextStart()
        Start()
        AddWords(Giraffe)
        ' an update brings a newer data.bin without the own words
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data.bin"), DataBin, True)
        File.SetLastWriteTime(DataBin, Date.Now.AddMinutes(1))

        Assert.Equal(MyTalleVoSettings.StatusEnum.NOTDONE, CType(Start(), MyTalleVoSettings.StatusEnum))
        Assert.Null(Find(AllWords, "Giraffe"))
        WithDialogs(Sub() Mtv.RefreshAfterUpdate(), Nothing)

        Assert.NotNull(Find(AllWords, "Giraffe"))
        Assert.NotNull(Find(AllWords, "*yiiraaf"))
        Assert.Equal(MyTalleVoSettings.StatusEnum.DONE, Mtv.Settings.de_th_Status)
        Assert.Empty(Messages)
        Assert.Equal(MyTalleVoSettings.StatusEnum.DONE, CType(Start(), MyTalleVoSettings.StatusEnum))
        Assert.NotNull(Find(AllWords, "Giraffe"))
    End Sub

    <Fact>
    Public Sub EditorShowsTheWordListAndMovesThroughItsRows()
        Start()
        AddWords(Giraffe, Tapir, Zebra)
        Dim seen As New List(Of String)

        WithDialogs(Sub() Mtv.OpenEditDialog(0),
                    Sub(ed)
                        ' Load removes the one-word tab: the grid tab stays
                        Dim tabs As TabControl = DirectCast(Member(ed, "tabCollection"), TabControl)
                        seen.Add(tabs.TabPages.Count & " " & tabs.TabPages(0).Name)
                        Dim position As ToolStripItem = DirectCast(Member(ed, "tsslblPosition"), ToolStripItem)
                        For Each button As String In {"btnLast", "btnPrev", "btnFirst", "btnNext"}
                            Click(ed, button)
                            seen.Add(position.Text & " " & CStr(DirectCast(Binding(ed).Current, DataRowView)("g")))
                        Next
                        Click(ed, "btnNew")
                        seen.Add(position.Text & " " & DirectCast(Binding(ed).Current, DataRowView).IsNew)
                        Click(ed, "btnCancel")
                    End Sub)

        Assert.Equal({"1 tabList", "Record 3 of 3 Zebra", "Record 2 of 3 Tapir", "Record 1 of 3 Giraffe", "Record 2 of 3 Tapir", "New True"}, seen)
        Assert.Empty(Messages)
        Assert.Equal(9, Mtv.WordCount)
    End Sub

    <Fact>
    Public Sub RowDeletedInTheEditorLeavesBothLists()
        Start()
        AddWords(Giraffe, Zebra)

        WithDialogs(Sub() Mtv.OpenEditDialog(0),
                    Sub(ed)
                        Click(ed, "btnDelete")
                        Click(ed, "btnSave")
                    End Sub, "Yes")

        Assert.Single(Messages)
        Assert.Contains("Giraffe (yiiraaf)", Messages(0))
        For Each list As WordList In {Own, AllWords}
            Assert.Null(Find(list, "Giraffe"))
            Assert.Null(Find(list, "*yiiraaf"))
            Assert.Null(Find(list, "ยีราฟ"))
            Assert.NotNull(Find(list, "Zebra"))
        Next
    End Sub

End Class
