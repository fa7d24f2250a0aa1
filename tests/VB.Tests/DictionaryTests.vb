Imports System.Windows.Forms

''' <summary>
''' The shipped data files (copied beside the tests) through GeneratorCustom, Connection and
''' Translater, joined as dictionary.vb (runLoad, runLoad2) and dictionary.InputAndSelectedWords.vb (setStatus, takeWord) join them.
''' </summary>
Public Class DictionaryTests
    Inherits TempFolderTest

    Private Shared Function Load(dict As String, Optional dir As String = Nothing) As WordList
        Dim g As New Rtf.GeneratorCustom(If(dir, DataDir))
        Dim list As New WordList()
        g.deserializeData(dict, list, False)
        Connection.reset()
        Connection.isConnected = True
        Connection.getWordsCount(dict, g)
        Return list
    End Function

    Private Shared Function Find(list As WordList, text As String, Optional comment As String = Nothing) As Word
        Return list.Data.WordListSorted.First(Function(w) w.TextOnly = text AndAlso (comment Is Nothing OrElse w.Comments = comment))
    End Function

    <Fact>
    Public Sub GermanWordGetsItsThaiAndThaiWordItsGerman()
        Dim de As WordList = Load("de-th")
        Assert.Equal({"หมา", "สุนัข"}, Texts(Connection.getGermanToThai("de-th", Find(de, "Hund"))))
        Assert.Equal({"ม้านั่ง"}, Texts(Connection.getGermanToThai("de-th", Find(de, "Bank", "die, Sitzmöbel"))))

        Dim th As WordList = Load("th-de")
        Assert.Equal({"Hund"}, Texts(Connection.getGermanToThai("th-de", Find(th, "สุนัข"))))
    End Sub

    <Fact>
    Public Sub SearchFindsTheGermanWordsThatShareTheThaiOfTheTerm()
        Load("de-th")
        Assert.Equal({"Hallo", "Guten Morgen"}, Texts(Connection.getSearchResultsGermanThaiGerman("hallo", EmptyMyTalleVo())))
    End Sub

    <Fact>
    Public Sub SerializedListIsDeserializedTheSame()
        Dim list As New WordList()
        list.InitData()
        list.Data.insertWord(New Word(Word.LANGUAGE.THAI, "บ้าน", "baan", "th", "", "", "", "", Word.SOURCE_TYPES.Undefined), False, False)
        list.Data.insertWord(New Word(Word.LANGUAGE.GERMAN, "*baan", "บ้าน", "tt", "", "", "", "", Word.SOURCE_TYPES.Undefined), False, False)
        Dim before = list.Data.WordListSorted.Select(Function(w) w.TextOnly & "|" & w.Comments & "|" & w.type).ToArray()
        Dim g As New Rtf.GeneratorCustom(TempDir)
        g.serializeData("th-de", list, False)

        Dim back As New WordList()
        Assert.False(g.deserializeData("th-de", back, False))
        Assert.Equal(before, back.Data.WordListSorted.Select(Function(w) w.TextOnly & "|" & w.Comments & "|" & w.type))
        Assert.Equal(0, back.Data.getFirstWordIdx("*ba"))
    End Sub

    <Fact>
    Public Sub UnknownWordGetsNoTranslation()
        Load("de-th")
        Assert.Empty(Connection.getGermanToThai("de-th", New Word(Word.LANGUAGE.DE, "Xylophon", "", "de", "", "", "", "", Word.SOURCE_TYPES.DirectoryServer)))
    End Sub

    <Fact>
    Public Sub NotConnectedGivesNotConnectedException()
        Dim de As WordList = Load("de-th")
        Connection.isConnected = False
        Assert.Throws(Of NotConnectedException)(Function() Connection.getGermanToThai("de-th", Find(de, "Haus")))
        Assert.Throws(Of NotConnectedException)(Function() Connection.getSearchResultsGermanThaiGerman("Haus", Nothing))
    End Sub

    <Fact>
    Public Sub MissingDataSerIsReportedAndTranslationFails()
        File.Copy(Path.Combine(DataDir, "data.bin"), Path.Combine(TempDir, "data.bin"))
        Dim shown As New List(Of Form)
        ' closes the message box that GeneratorCustom.desDS shows
        Using closer As New Timer With {.Interval = 200}
            AddHandler closer.Tick, Sub()
                                        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                            shown.Add(f)
                                            f.Close()
                                        Next
                                    End Sub
            closer.Start()
            Dim de As WordList = Load("de-th", TempDir)
            Assert.Throws(Of NotConnectedException)(Function() Connection.getGermanToThai("de-th", Find(de, "Haus")))
        End Using
        Assert.Single(shown)
    End Sub

    <Fact>
    Public Sub CombinedDictionaryReadsTheDataSerThatSerDSWrites()
        ' serDS writes "all" to data.ser, as "de-th"
        Dim g As New Rtf.GeneratorCustom(DataDir)
        Assert.Equal(g.getDS("de-th").GetXml(), g.getDS("all").GetXml())
    End Sub

    <Fact>
    Public Sub SavedRtfDocumentHasOneHeaderAndIsClosed()
        Dim doc As New Rtf.RtfDocument(False)
        doc.AddText("Haus")
        doc.Save(Path.Combine(TempDir, "words.rtf"))
        Dim rtf As String = File.ReadAllText(Path.Combine(TempDir, "words.rtf"))
        Assert.Equal(2, rtf.Split({"{\rtf1"}, StringSplitOptions.None).Length)
        Assert.Equal(rtf.Count(Function(c) c = "{"c), rtf.Count(Function(c) c = "}"c))
    End Sub

    Private Shared Function ThreeWords() As Rtf.RichTextBoxExtData
        Dim hund As New Rtf.Word(Rtf.Word.LANGUAGE.GERMAN, "Hund", "der", "n", "", "", "", "", Rtf.Word.SOURCE_TYPES.NOT_FROM_DB)
        hund.addTranslation(New Rtf.Word(Rtf.Word.LANGUAGE.THAI, "หมา", "", "", "", "", "", "", Rtf.Word.SOURCE_TYPES.NOT_FROM_DB))
        Dim laufen As New Rtf.Word(Rtf.Word.LANGUAGE.GERMAN, "laufen", "", "v", "", "", "", "", Rtf.Word.SOURCE_TYPES.NOT_FROM_DB)
        Dim katze As New Rtf.Word(Rtf.Word.LANGUAGE.GERMAN, "Katze", "die", "n", "", "", "", "", Rtf.Word.SOURCE_TYPES.NOT_FROM_DB)
        katze.addTranslation(New Rtf.Word(Rtf.Word.LANGUAGE.THAI, "แมว", "", "", "", "", "", "", Rtf.Word.SOURCE_TYPES.NOT_FROM_DB))
        Dim data As New Rtf.RichTextBoxExtData()
        data.addWord(hund, False)
        data.addWord(laufen, False)
        data.addWord(katze, False)
        Return data
    End Function

    <Fact>
    Public Sub WordListDataSetRowsKeepToTheirOwnWord()
        Dim data As Rtf.RichTextBoxExtData = ThreeWords()
        Assert.Equal({"หมา", "", "แมว"}, data.makeWordListDataSet(True).a.Select(Function(r) r.t))
        Assert.Equal({"หมา", "", "แมว"}, data.makeWordListDataSetMyThai("de-th", True).a.Select(Function(r) r.t))
        Assert.Equal({"der n", " v", "die n"}, data.makeWordListDataSetMyThai("th-de", True).a.Select(Function(r) r.c & " " & r.y))
    End Sub

    <Fact>
    Public Sub WordsSetFromADataSetStartAfterTheWordsBefore()
        Using box As New Rtf.RichTextBoxMSExt()
            box.Text = New String("x"c, 50)
            ' the text of the second word, which starts where the first one ends
            box.Select(ThreeWords().getWord(0).textLength(False), 2)
            box.data.setDataSet(ThreeWords().makeWordListDataSet(), False)
            box.data.selectRow_old(1)
            Assert.Equal("laufen", box.data.getSelectedWord()?.textOnly)
        End Using
    End Sub

End Class
