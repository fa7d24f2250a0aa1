Imports System.Resources

''' <summary>
''' The jobs of the dictionary window, each through the handlers its buttons, menus and input box
''' run (dictionary.InputAndSelectedWords.vb, dictionary.ReaderAndEvents.vb, dictionary.MenusAndUpdates.vb).
''' </summary>
Public Class JobTests
    Inherits DictionaryFormTest

    Private Shared ReadOnly res As New ResourceManager("dictionary.text", GetType(Global.dictionary.dictionary).Assembly)

    Public Sub New(home As TempHome)
        MyBase.New(home)
    End Sub

    Private Sub Take(word As String)
        Input = word
        form.AcceptButton.PerformClick()
    End Sub

    Private Shared Function Translations(w As TortaBex.Word) As String()
        Return Enumerable.Range(0, w.TranslationsCount).Select(Function(i) w.getTranslation(i).TextOnly).ToArray()
    End Function

    <Fact>
    Public Sub TypingMovesTheListToTheWord()
        Start()

        Input = "*ma"
        Assert.Equal("*maa", List("rtbAllWords").getSelectedWord().TextOnly)
        Input = "*mae"
        Assert.Equal("*mae", List("rtbAllWords").getSelectedWord().TextOnly)
    End Sub

    <Fact>
    Public Sub UnknownWordKeepsTheKnownPartAndEmptyInputAsksForATerm()
        Start()
        Dim search As TabPage = Member(Of TabPage)("tbPageSearch")

        Input = "*maex"
        Assert.Equal("*mae", List("rtbAllWords").getSelectedWord().TextOnly)
        Assert.Equal("x", Member(Of TextBox)("ddInput").SelectedText)
        WaitFor(Function() search.ImageIndex = -1 AndAlso search.Text <> CStr(search.Tag))
        Assert.Equal(search.Tag & " (0)", search.Text)
        Assert.Equal(res.GetString("Search_NoWordsFound"), List("rtbSearchResult").Text)

        Input = ""
        Assert.Equal(CStr(search.Tag), search.Text)
        Assert.False(List("rtbSearchResult").Enabled)
    End Sub

    <Fact>
    Public Sub WordTypeButtonsMoveTheListToTheFirstWordOfTheType()
        Start()

        Member(Of RadioButton)("rbLanguagesTh").Checked = True
        Assert.Equal("th", Member(Of String)("wordType"))
        Assert.True(List("rtbAllWords").AutoScrollPosition.Y < 0)

        Member(Of RadioButton)("rbLanguagesLs").Checked = True
        Assert.Equal("ls", Member(Of String)("wordType"))
        Assert.Equal(0, List("rtbAllWords").AutoScrollPosition.Y)
    End Sub

    <Fact>
    Public Sub EnterTakesTheWordWithItsThaiTranslations()
        SetDirection("de-th")
        Start()

        Clipboard.SetText("-")
        Take("Hund")

        ' the word, then its translations as rows of their own; the row the take selects, the
        ' first translation, is copied
        Assert.Equal({"Hund", "หมา", "สุนัข"}, Texts(List("rtbSelectedWords")))
        Assert.Equal("หมา", Clipboard.GetText())
        Assert.Equal({"หมา", "สุนัข"}, Translations(List("rtbSelectedWords").Data.WordListSorted(0)))
    End Sub

    <Fact>
    Public Sub SearchShowsTheWordsThatShareTheThaiOfTheTerm()
        SetDirection("de-th")
        Start()
        Dim search As TabPage = Member(Of TabPage)("tbPageSearch")
        Dim offThread As Boolean
        AddHandler search.TextChanged, Sub() offThread = offThread OrElse form.InvokeRequired

        ' typed letter by letter; the search runs in the background and may report in parts
        For Each typed As String In {"h", "ha", "hal", "hall", "hallo"}
            Input = typed
        Next
        WaitFor(Function() search.ImageIndex = -1 AndAlso List("rtbSearchResult").Data.WordListSorted.Count = 2)

        Assert.False(offThread)
        Assert.Equal(-1, search.ImageIndex)
        Assert.Equal(search.Tag & " (2)", search.Text)
        Assert.Equal({"Guten Morgen", "Hallo"}, Texts(List("rtbSearchResult")).OrderBy(Function(t) t))
    End Sub

    <Fact>
    Public Sub SelectedWordsAreCopiedDeletedAndDeletedAll()
        SetDirection("de-th")
        Start()
        Take("Hund")
        Take("Katze")
        Dim selected As TortaBex.WordList = List("rtbSelectedWords")
        form.ActiveControl = selected
        selected.SelectRow(Array.IndexOf(Texts(selected), "Hund"))

        Click("ctxCopy_Click")
        Assert.Equal("Hund", Clipboard.GetText())

        Click("ctxDelete_Click")
        Assert.Equal({"Katze", "แมว"}, Texts(selected))

        Click("ctxDeleteAll_Click")
        Assert.Empty(Texts(selected))
    End Sub

    <Fact>
    Public Sub SelectedWordsAreSavedAsRtfAndAsUnicodeText()
        SetDirection("de-th")
        Start()
        ' an empty list is refused with a message, before the file dialog
        Dim refused As List(Of Form) = WithDialogs(Sub(f) f.Close(), Sub() Click("btnSave_Click"))
        Assert.Equal(res.GetString("listNotSavedCaption"), refused.Single().Text)

        Take("Hund")
        Dim dialog As SaveFileDialog = Member(Of SaveFileDialog)("sfdSelectedWords")

        For Each kind As Integer In {1, 2}
            Dim file As String = Path.Combine(TempHome.Dir, "words" & kind & If(kind = 1, ".rtf", ".txt"))
            dialog.FileName = file
            dialog.FilterIndex = kind
            ' the file dialog is answered with its Save button, for the name set above
            WithDialogs(Sub(f) AllControls(f).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Save").PerformClick(),
                        Sub() Click("btnSave_Click"))
            ' RTF is ASCII; the text is UTF-16, as Unicode text is saved
            Dim text As String = IO.File.ReadAllText(file, If(kind = 1, System.Text.Encoding.ASCII, System.Text.Encoding.Unicode))
            Assert.Contains("Hund", text)
            If kind = 1 Then Assert.StartsWith("{\rtf", text) Else Assert.Contains("หมา", text)
        Next
    End Sub

    <Fact>
    Public Sub OptionsAreSavedOnOkResetAndKeptOnCancel()
        Start()
        Dim setControl = Sub(f As Form, name As String, value As Object)
                             Dim c As Control = AllControls(f).First(Function(x) x.Name = name)
                             If TypeOf c Is CheckBox Then CType(c, CheckBox).Checked = CBool(value) Else c.Text = CStr(value)
                         End Sub
        Dim press = Sub(f As Form, name As String) CType(AllControls(f).First(Function(x) x.Name = name), Button).PerformClick()

        WithDialogs(Sub(f)
                        setControl(f, "ddFontThai", "18")
                        setControl(f, "chkTopMost", True)
                        press(f, "btnOK")
                    End Sub, Sub() Click("menuToolsOptions_Click"))
        Assert.Contains("fontSizeThai=""18""", File.ReadAllText(SettingsFile))
        Assert.True(form.TopMost)

        WithDialogs(Sub(f)
                        press(f, "btnReset")
                        press(f, "btnCancel")
                    End Sub, Sub() Click("menuToolsOptions_Click"))
        Assert.Equal(18, Config.SettingInteger(Config.CI_FONTSIZE))

        WithDialogs(Sub(f)
                        press(f, "btnReset")
                        press(f, "btnOK")
                    End Sub, Sub() Click("menuToolsOptions_Click"))
        Assert.Contains("fontSizeThai=""14""", File.ReadAllText(SettingsFile))
        Assert.False(form.TopMost)
        Assert.False(Config.WasReset)
    End Sub

    <Fact>
    Public Sub AboutDialogOpensAndContextHelpAnswersAControl()
        Start()

        Dim shown As List(Of Form) = WithDialogs(Sub(f) f.Close(), Sub() Click("menuHelpAbout_Click"))
        Assert.IsType(Of Global.dictionary.frmAbout)(shown.Single())
        Assert.StartsWith("Version ", AllControls(shown(0)).First(Function(c) c.Name = "lblVersion").Text)

        Click("menuHelpContextHelp_Click")
        Assert.True(form.HelpButton)
        Assert.False(form.MaximizeBox)
        Dim save As Control = Member(Of Control)("btnSave")
        GetType(Control).GetMethod("OnHelpRequested", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(save, {New HelpEventArgs(save.PointToScreen(Drawing.Point.Empty))})
        Assert.True(Member(Of Boolean)("helpControls_HelpRequested_Raised"))
    End Sub

    ''' <summary>loadDictionary ignores a switch while the last load is settling (timDiv clears the flag after 2 s).</summary>
    Private Sub WaitUntilLoaded()
        WaitFor(Function() Not Member(Of Boolean)("isLoadingDictionary"))
    End Sub

    ''' <summary>Mono has one input language (LCID 127): the Thai-German pick goes in on the handler's path.</summary>
    <Fact>
    Public Sub PickedInputLanguageIsReadBackForItsDirectionAlsoAfterARestart()
        SetDirection("de-th")
        Start()
        Run("OnInputLanguageChanged", New InputLanguageChangedEventArgs(InputLanguage.CurrentInputLanguage, 0))
        Assert.Equal("127", Run("getConfigInputLanguage"))

        form.Dispose()
        Start()
        Assert.Equal("127", Run("getConfigInputLanguage"))

        ' frmMenu's Thai-German (1) and German-Thai (0) buttons
        WaitUntilLoaded()
        Run("menuForm_ReturnValue", 1, DialogResult.OK)
        Assert.Equal(DBNull.Value, Run("getConfigInputLanguage"))
        Run("setConfigInputLanguage", 1054)
        Assert.Equal("1054", Run("getConfigInputLanguage"))

        WaitUntilLoaded()
        Run("menuForm_ReturnValue", 0, DialogResult.OK)
        Assert.Equal("127", Run("getConfigInputLanguage"))
    End Sub

    <Fact>
    Public Sub SwitchingTheDirectionLoadsTheOtherWordList()
        Start()
        Assert.Equal("*baan", Texts(List("rtbAllWords"))(0))

        WaitUntilLoaded()
        Click("menuFileDictionary_DE_TH_Click")
        Assert.Equal("Auto", Texts(List("rtbAllWords"))(0))

        ' frmMenu's Thai-German (1) and German-Thai (0) buttons
        WaitUntilLoaded()
        Run("menuForm_ReturnValue", 1, DialogResult.OK)
        Assert.Equal("*baan", Texts(List("rtbAllWords"))(0))
        WaitUntilLoaded()
        Run("menuForm_ReturnValue", 0, DialogResult.OK)
        Assert.Equal("Auto", Texts(List("rtbAllWords"))(0))
        Assert.Equal(73, Texts(List("rtbAllWords")).Length)
    End Sub

    <Fact>
    Public Sub TheSmallTopRightLayoutIsUndoneToTheOldSizes()
        Start()
        Dim size As Drawing.Size = form.Size
        Dim minimum As Drawing.Size = form.MinimumSize

        Run("placeFormTopRightSmall")
        Assert.Equal(130, form.Height)
        Run("placeFormTopRightSmallUndo")

        Assert.Equal(size, form.Size)
        Assert.Equal(minimum, form.MinimumSize)
    End Sub

End Class
