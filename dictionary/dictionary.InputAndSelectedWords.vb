' Handles the dictionary form's input box, its word lists and the reader for spoken words. Typed
' text is matched by prefix against the active word list, and the matched part of the entry is
' selected there. Text of the right length is handed to the search engine for the search tab.
' takeWord moves a chosen word, with its translations, into rtbSelectedWords, copies it to the
' clipboard and can have it read aloud: an external process writes a WAV file, which is then
' played. The rest loads and saves window and language settings, switches the keyboard layout per
' dictionary direction, saves the selected words through a hidden rich text box and reads the
' assembly version.
Option Compare Text
Imports System.IO
Imports System.Media
Imports System.IO.Path
Imports System.Drawing.Printing
Imports Utilities.UnicodeStrings
Imports DirectoryServerConnector
Imports DirectoryServerConnector.SearchEngine
Imports Rtf
Imports TortaBex
Imports System.Text
Imports System.Runtime.InteropServices


Partial Public Class dictionary
    Inherits Forms.FormTest

    'Check user input with Search Engine and select, found words in the word lists.
    Private Sub checkInput(ByVal rtbe As IWordList)
        ' With no list nothing happens. While a search runs, checkInputRunning is True, and every
        ' exit that comes after the work has started sets it back to False.
        If rtbe IsNot Nothing Then
            'If the Control is in GermanThaiGerman mode, the input is used to search within this very field.
            'So don't call checkInput() recursively here, since this would cause a
            'stack overflow error when typing fast in the Search field (with "searchGermanThaiGerman" mode).
            If searchGermanThaiGerman AndAlso rtbe Is rtbSearchResult Then Exit Sub

            ' A leading space is removed and this call ends without searching.
            If ddInput.Text IsNot Nothing AndAlso ddInput.Text.StartsWith(" ") Then
                ddInput.Text = ddInput.Text.Remove(0, 1)
                checkInputRunning = False
                Exit Sub
            End If

            ' Only the space after the asterisk is removed, so "* haus" becomes "*haus". Here too
            ' the call ends without searching.
            If ddInput.Text IsNot Nothing AndAlso ddInput.Text.StartsWith("* ") Then
                ddInput.Text = ddInput.Text.Remove(1, 1)
                checkInputRunning = False
                Exit Sub
            End If

            ' Identical input for the same list is not searched again. A list never searched
            ' counts as "", so empty input exits at once. String.Equals compares ordinally, so a
            ' change of case alone still searches.
            If (If(rtbe.LastSearchedText, "")).Equals(ddInput.Text) Then
                Exit Sub
            End If

            checkInputRunning = True
            Dim inputText As String = ddInput.Text
            ' setInputLanguage only acts while this value is above -1, so typing re-arms it.
            setInputLanguageSleep = setInputLanguageSleep_DEFAULT
            ' Selection events are muted while the code moves the selection, and they are turned
            ' back on below.
            rtbe.CheckSelectionChanged = False


            Dim resultsIgnoringSpaces As New List(Of TortaBex.Word)
            Dim w As TortaBex.Word
            Dim idx As Integer = -1

            Dim prefixFound As Boolean = False

            Dim startIdx As Integer
            ' If the input differs from the last baseline by one character added, removed or
            ' replaced at the end, only the full input is searched. Otherwise every prefix from
            ' length 1 is searched and the found prefix is reset. Under Option Compare Text these
            ' = comparisons ignore case. For example, old "haus" and new "hause" give startIdx 5
            ' and one search. Old "ha" and new "kat" give searches for "k", "ka" and "kat".
            If inputText.Length > 1 AndAlso
                ((ddInputOldText.Length + 1 = inputText.Length AndAlso inputText.Substring(0, inputText.Length - 1) = ddInputOldText) Or
            (ddInputOldText.Length - 1 = inputText.Length AndAlso ddInputOldText.Substring(0, ddInputOldText.Length - 1) = inputText) Or
            (ddInputOldText.Length = inputText.Length AndAlso ddInputOldText.Substring(0, ddInputOldText.Length - 1) = inputText.Substring(0, inputText.Length - 1))) Then
                startIdx = inputText.Length
            Else
                startIdx = 1
                ddInputNewTextFound = Nothing
            End If
            ' For empty input the loop is skipped, and only the word type is updated.
            If inputText.Length = 0 Then startIdx = 0
            If inputText.Length > 0 Then
                ' Each matching prefix overwrites ddInputNewTextFound, so after the loop it holds
                ' the longest matching prefix. prefixFound reflects only the last prefix
                ' tried, and idx the last prefix that matched.
                For prefixLength As Integer = startIdx To inputText.Length
                    Dim searchText As String = inputText.Substring(0, prefixLength)

                    ' The first pass keeps spaces in the match. The pass that ignores spaces runs
                    ' only when this one finds nothing for the prefix.
                    Dim results As List(Of TortaBex.Word) = getWords(rtbe, searchText, False)
                    prefixFound = False
                    For Each w In results
                        ' The first result whose text starts with the prefix, ignoring case, wins.
                        ' idx becomes its position in the sorted list, which is what
                        ' SelectWordPart needs.
                        If w.TextOnly.ToUpper.Substring(0, searchText.Length).Equals(searchText.ToUpper) Then
                            idx = rtbe.Data.WordListSorted.IndexOf(w)
                            prefixFound = True
                            Exit For
                        End If
                    Next
                    If Not prefixFound Then
                        resultsIgnoringSpaces = getWords(rtbe, searchText, True)
                        For Each w In resultsIgnoringSpaces
                            '"Zusamme@n@mia" will also be matches, if input is "zusammenmia"
                            If w.TextOnly.ToUpper.Replace(" ", "").Substring(0, searchText.Replace(" ", "").Length).Equals(searchText.ToUpper.Replace(" ", "")) Then
                                idx = rtbe.Data.WordListSorted.IndexOf(w)
                                prefixFound = True
                                Exit For
                            End If
                        Next
                    End If
                    If prefixFound Then
                        ' In the incremental case the found prefix was not reset. A failed full
                        ' match therefore keeps the longest prefix found by earlier keystrokes.
                        ddInputNewTextFound = searchText
                    End If
                Next

                'If the search text was already found, reset ddInputOldText and don't search for 
                'searchHighlight(), since this is only used for selecting parts in ddInput.
                If prefixFound Then
                    ' The whole input matched, so it becomes the baseline that the next keystroke
                    ' is compared with.
                    ddInputOldText = inputText
                Else
                    'Select text in ddInput
                    Dim startText = 0
                    If ddInputNewTextFound IsNot Nothing Then
                        ' The position of the marker "2_2" in the string that searchHighlight
                        ' returns for the longest found prefix becomes the start of the selection.
                        ' With no found prefix the selection starts at 0, so the whole input is
                        ' selected.
                        startText = DirectoryServerConnector.SearchEngine.searchHighlight({ddInputNewTextFound}, ddInputNewTextFound, SEARCH_IGNORE_STRING, "", "2_2").IndexOf("2_2")
                    Else
                        startText = 0
                    End If
                    ' If the marker is absent (-1), nothing is selected and the baseline stays
                    ' unchanged.
                    If startText > -1 Then
                        ' Clamping keeps the selection length from going negative.
                        If startText > inputText.Length Then startText = inputText.Length
                        ddInput.SelectText(startText, inputText.Length - startText)
                        If startText > 0 Then
                            ' The baseline becomes the text before the selected tail. If "hausx"
                            ' gives startText 4, then "x" is selected and the baseline is "haus",
                            ' so the next keystroke that replaces the selection takes the
                            ' one-search path.
                            ddInputOldText = inputText.Substring(0, startText)
                        Else
                            ddInputOldText = ""
                        End If
                    End If
                End If


                ' idx belongs to the last prefix that matched. Its word is selected up to the
                ' longest found prefix. Without any match in this call, a prefix kept from earlier
                ' only scrolls the list.
                If idx > -1 Then
                    rtbe.SelectWordPart(idx, ddInputNewTextFound)
                    rtbe.ScrollToCaret()
                Else
                    If Not String.IsNullOrEmpty(ddInputNewTextFound) Then
                        rtbe.ScrollToCaret()
                    End If
                End If
            Else
                UpdateActiveWordType(rtbe)
            End If

            rtbe.LastSearchedText = inputText

            rtbe.CheckSelectionChanged = True
            ' The selection now counts as made by the program, not by the user.
            rtbe.LastSelectionMadeByUser = False

            checkInputRunning = False
            Cursor = Cursors.Default
        End If
    End Sub

    'Returns true, if new text was set in rtbSearchResult, false otherwise.
    Private Function checkInputSearch() As Boolean
        ' The search engine is built over the all-words list the first time it is needed, and it
        ' is reused after that.
        Dim rtbe As IWordList = rtbAllWords
        ' The "* " prefix is normalised here just as in checkInput.
        If ddInput.Text IsNot Nothing AndAlso ddInput.Text.StartsWith("* ") Then
            ddInput.Text = ddInput.Text.Remove(1, 1)
        End If
        If rtbSearchResult Is Nothing Then Return False

        If sEngine Is Nothing Then sEngine = New DirectoryServerConnector.SearchEngine(rtbe, rtbSearchResult, _myTalleVo)

        Dim searchTerm As String = ddInput.Text.Trim
        Dim minLength As Integer = 3

        ' In GermanThaiGerman mode a single character is enough to search.
        If searchGermanThaiGerman Then minLength = 1


        ' String.Equals is ordinal, so a change of case alone counts as a new term. The function
        ' returns True whenever the term changed, whether it started a search or showed the hint.
        If Not searchResultTermOld.Equals(searchTerm) Then
            ' A plain term needs minLength characters. A term starting with "*" needs more than
            ' minLength characters once spaces are removed, with the asterisk counted. With
            ' minLength 3, "ab" and "*ab" show the hint, while "abc" and "*abc" search.
            If (searchTerm.Length >= minLength AndAlso Not searchTerm.StartsWith("*")) Or
               (searchTerm.StartsWith("*") AndAlso Not searchTerm.Replace(" ", "").Length < minLength + 1) Then
                ' The search runs asynchronously, and the search tab icon is switched at once.
                sEngine.AddSearchAsync(searchTerm)

                tbPageSearch.ImageIndex = 8
            Else
                If rtbSearchResult IsNot Nothing Then
                    ' The hint is a two-row table, and the second row names the minimum length.
                    rtbSearchResult.clear()
                    Dim rtfDoc As New RtfDocument(False)
                    rtfDoc.OpenTable()
                    rtfDoc.StartTableRow()
                    rtfDoc.AddText(res.GetString("Search_EnterSearchTerm1"))
                    rtfDoc.EndTableRow()
                    rtfDoc.StartTableRow()
                    rtfDoc.AddText(String.Format(res.GetString("Search_EnterSearchTerm2"), {CStr(minLength)}))
                    rtfDoc.EndTableRow()
                    rtfDoc.CloseTable()

                    checkFontSize(rtbSearchResult, 100)
                    rtbSearchResult.Enabled = False
                    rtbSearchResult.Refresh()

                    ' Clearing the old term makes the next non-empty term count as changed.
                    searchResultTermOld = ""
                End If

                ' The tab caption goes back to the text kept in its Tag.
                tbPageSearch.Text = tbPageSearch.Tag

            End If

            Return True
        End If

        Return False
    End Function

    'Calculates the start and end index of the words, which should be sent to the TalleVo Search Server.
    Private Sub setWordSearchStartEndIndex()
        Connection.arrayStartIndex = rtbAllWords.getRowIndex()
        ' The window starts at the current row of the all-words list and reaches 100 rows further.
        ' Row 250 gives indices 250 to 350.
        Connection.arrayEndIndex = Connection.arrayStartIndex + 100
    End Sub

    Private Sub takeWord(ByVal rtbObject As IWordList, Optional ByRef w As TortaBex.Word = Nothing)

        Cursor.Current = Cursors.WaitCursor
        takeWordDone = True
        rtbObject.IsDragging = False

        ' Without a passed word, the word selected in rtbObject is used after its index is
        ' recalculated.
        If w Is Nothing Then
            rtbObject.calculateWordIndex()
            w = rtbObject.getSelectedWord()
        End If
        If w Is Nothing Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        Try
            'If fastReadWord=true, it means that the last word was taken to selected words list and not overwritten. Word still exists, as well as translation.
            If fastReadWord AndAlso wTakenOld IsNot Nothing AndAlso w.Equals(wTakenOld) AndAlso rtbSelectedWords.Data.WordListSorted.Contains(w) Then
                ' With the reader already running or sound enabled, the word is read directly.
                ' Otherwise readWordWithCheck asks the user first.
                If readApplIsRunning Or sound Then
                    readWord()
                Else
                    readWordWithCheck()
                End If
                Cursor.Current = Cursors.Default
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        fastReadWord = True

        ' The status is shown in red only for the first translation load, because the flag is
        ' cleared right after.
        setStatus(res.GetString("loadingTranslation"), loadingFirstTranslation)
        loadingFirstTranslation = False
        rtbSelectedWords.CheckSelectionChanged = False
        If translationType = Config.TranslationTypes.Single Then
            ' In Single mode the selected list is emptied, so it holds only the new word.
            rtbSelectedWords.clear(False)
        End If

        'Check selected word with backup word list and add it, if translation exists in backup word list.
        Try
            ' Words from the directory server are translated over the connection, inside the row
            ' window that is set just before. Words already translated are skipped. Each
            ' translation is marked and attached to the word. Words from other sources are
            ' replaced by the translated copy from _myTalleVo.
            If w.SourceType = TortaBex.Word.SOURCE_TYPES.DirectoryServer Then
                setWordSearchStartEndIndex()
                If Not w.IsTranslated Then
                    Dim translations() As TortaBex.Word = Connection.getGermanToThai(dict, w)
                    If translations IsNot Nothing Then
                        For t = 0 To translations.Length - 1
                            w.showType = False
                            w.IsTranslated = True
                            translations(t).IsTranslation = True
                            w.addTranslation(translations(t))
                        Next
                        w.ShowTextWithTranslation = True
                    End If
                End If
            Else
                w = _myTalleVo.getTranslation(w)
            End If
        Catch ex As NotConnectedException
            ' Only connection errors are caught here. The word is still added below, without the
            ' missing translations.
            MessageBox.Show("Error (takeWord): " & ex.Message)
        End Try

        ' The word and its translations are added, and the returned row is selected.
        Dim r = rtbSelectedWords.Data.addWordInclTranslations(w)
        rtbSelectedWords.SelectRow(r)
        rtbSelectedWords.ScrollToCaret()
        rtbSelectedWords.Refresh()  'necessary to avoid errors with ScrollToCaret
        rtbSelectedWords.ScrollToCaret()
        rtbSelectedWords.Refresh()  'necessary to avoid errors with ScrollToCaret
        rtbSelectedWords.CheckSelectionChanged = True

        ActiveControl = rtbSelectedWords
        checkTranslations()
        setStatus("")
        ' copy() chooses its source by ActiveControl, so rtbSelectedWords must be it before
        ' this call.
        copy()

        checkSoundOnOff()
        ' Remembering the word enables the read-only fast path when the same word is taken again.
        wTakenOld = w

        ' The input is fully selected, so the next keystroke replaces it.
        ddInput.selectAll()
        ddInput.Focus()
        Cursor.Current = Cursors.Default


    End Sub

    Private Function oneThaiWordIsSelected() As Boolean
        Dim ok As Boolean = False
        ' The result is True only when the main entry or a single translation is selected in
        ' rtbSelectedWords and its text is Thai.
        If rtbSelectedWords.SingleTranslationIsSelected Or rtbSelectedWords.MainIsSelected Then
            ok = isThaiWord(rtbSelectedWords.getSelectedWord().TextOnly)
        End If
        Return ok
    End Function

    'checks, if "Salika" is started and calls readWord()
    Private Sub readWordWithCheck()
        Dim ok As Boolean = False

        ' With sound enabled, no dialog is shown.
        If sound Then ok = True
        If Not ok Then
            ' Auto-resize is paused while the modal dialogs are open.
            FRC_autoresizeStopped = True
            Dim startDlg As New frmSalikaStart
            If startDlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                ' On first use, confirming shows a second dialog and turns sound on for good, both
                ' in the settings and in the menu.
                If Config.SalikaStatus = TalleVoSettings.StatusEnum.once Then
                    Dim startDlg2 As New frmSalikaStartFirst
                    startDlg2.ShowDialog(Me)
                    Config.SalikaStatus = TalleVoSettings.StatusEnum.on
                    menuToolsSound.Checked = True
                    checkSoundOnOff(True, menuToolsSound, False)
                End If
                ok = True
            End If
            FRC_autoresizeStopped = False
        End If
        If ok Then

            readWord()
        End If
        ' The sound state is re-applied even when the user declined.
        checkSoundOnOff()
    End Sub

    'reads out the selected word
    Private Sub readWord()
        Try
            Dim textToRead As String
            Dim testIdentify = False
            Dim ok As Boolean = False

            If testIdentify Then
                readApplIsRunning = True
            Else
                ' The reader is loaded once. The flag then keeps it from being loaded again until
                ' closeReadApplication clears it.
                If readApplIsRunning = False Then
                    If loadReadApplication() Then
                        readApplIsRunning = True
                    End If
                End If
            End If

            textToRead = Nothing
            If rtbSelectedWords.getSelectedWord() IsNot Nothing Then
                textToRead = rtbSelectedWords.getSelectedWord().TextOnly
            End If

            ' Because testIdentify is False, this requires selected text and a running reader.
            If textToRead IsNot Nothing AndAlso (testIdentify Or readApplIsRunning) AndAlso Not testIdentify Then
                ' The text goes to a fixed temp file in UTF-8, which is overwritten on every read.
                Dim fileStreamInp As New FileStream(Config.TempPath & "\read_input.txt", FileMode.Create)
                Dim StreamWriterRead As New StreamWriter(fileStreamInp, System.Text.Encoding.UTF8)
                StreamWriterRead.Write(textToRead)
                StreamWriterRead.Close()
                fileStreamInp.Close()

                Dim i As Integer = 0
                Dim fileWav As String = Config.TempPath & "\read_output.wav"
                Dim path As String = Config.SalikaPath(readApplicationSubFolder)
                ' The loop makes at most two attempts. After the first failure the user may retry,
                ' which reloads the reader; declining sets i to 2, which ends the loop. After a
                ' second failure only a warning is shown.
                Do
                    ' Shell waits for process.exe to exit, so the WAV file can be checked right
                    ' afterwards. A WAV of an earlier read is removed first.
                    Try
                        File.Delete(fileWav)
                    Catch ex As Exception
                    End Try
                    Shell(path & "\process.exe """ & Config.TempPath & "\read_input.txt"" """ & fileWav & """", AppWinStyle.Hide, True)
                    If File.Exists(fileWav) Then
                        ok = True
                    Else
                        If i + 1 < 2 Then
                            If MessageBox.Show(res.GetString("loadingReadApplicationFailed") & Environment.NewLine & Environment.NewLine &
                                               res.GetString("tryAgain"), "",
                                               MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then

                                loadReadApplication()
                            Else
                                i = 2
                            End If
                        Else
                            MessageBox.Show(res.GetString("loadingReadApplicationFailed"), "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If
                    End If
                    i += 1
                Loop While Not ok And i < 2
                If ok Then
                    ' Playback runs in the background, so the form does not wait for the audio.
                    My.Computer.Audio.Play(fileWav,
                    AudioPlayMode.Background)
                Else
                    ' If no WAV was produced, sound is switched off in the menu and in the
                    ' settings.
                    menuToolsSound.Checked = False
                    checkSoundOnOff(False, menuToolsSound, True)
                End If


            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Runs exitsalika.exe hidden and waits for it. The form is then re-activated, and the reader
    ''' is marked as stopped even if the call failed.
    ''' </summary>
    Friend Sub closeReadApplication()
        FRC_autoresizeStopped = True
        Dim path As String = Config.SalikaPath(readApplicationSubFolder)
        Try
            Shell(path & "\exitsalika.exe", AppWinStyle.Hide,
        True)
        Catch ex As Exception
            MessageBox.Show("Error (closeReadApplication): " & ex.Message)
        End Try

        Activate()
        FRC_autoresizeStopped = False
        readApplIsRunning = False
    End Sub

    Private Sub copy()
        Dim w As TortaBex.Word = Nothing
        Dim copyWithTranslation As Boolean
        ' The source list follows the focused control. Any other control leaves w as Nothing, and
        ' nothing is copied.
        If ActiveControl Is rtbSelectedWords Then
            copyWithTranslation = rtbSelectedWords.Data.ShowTranslations
            w = rtbSelectedWords.getSelectedWord
        ElseIf ActiveControl Is rtbMyTalleVo Then
            copyWithTranslation = rtbMyTalleVo.Data.ShowTranslations
            w = rtbMyTalleVo.getSelectedWord
        ElseIf ActiveControl Is rtbAllWords Then
            copyWithTranslation = rtbAllWords.Data.ShowTranslations
            w = rtbAllWords.getSelectedWord
        End If
        Try
            If w IsNot Nothing Then
                ' ShowTextWithTranslation is switched off for the copy when the main entry is
                ' selected in rtbSelectedWords or when the source list hides translations. The
                ' previous value is restored right after.
                Dim oldShowTextWithTranslation As Boolean = w.ShowTextWithTranslation
                If rtbSelectedWords.MainIsSelected Or Not copyWithTranslation Then
                    w.ShowTextWithTranslation = False
                End If
                ' Passing True keeps the clipboard data after the application exits.
                Clipboard.SetDataObject(w.TextOnly, True)
                w.ShowTextWithTranslation = oldShowTextWithTranslation
            End If
        Catch ex As Exception
            setStatus(ex.Message)
            MessageBox.Show("test: " & ex.Message)
        End Try
    End Sub

    'Called in takeWord().
    'Shows or hides the "translate all" in rtbSelectedWords.
    Private Sub checkTranslations()
        If rtbSelectedWords.Data.allWordsTranslated Then
            btnTranslate.Visible = False
        Else
            btnTranslate.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Only a selected main entry is removed, and the visibility of the translate button is then
    ''' updated.
    ''' </summary>
    Private Sub selectedWordsRemoveSelectedWord()
        If rtbSelectedWords.MainIsSelected Then
            rtbSelectedWords.removeSelectedWord()
            checkTranslations()
            rtbSelectedWords.Refresh()
        End If


    End Sub

    Private Function getCurrentRtbe() As IWordList
        ' Tab order: 0 all words, 1 MyTalleVo, 2 search results. Other tabs have no word list.
        Select Case tabAllWords.SelectedIndex
            Case TAB_INDEX_MAIN
                Return rtbAllWords
            Case TAB_INDEX_MyTALLEVO
                Return rtbMyTalleVo
            Case TAB_INDEX_SEARCH
                Return rtbSearchResult
            Case Else
                Return Nothing
        End Select

    End Function

    Private Sub setProperties(ByVal rtb As TortaBex.WordList)
        ' Word lists get Tahoma 10, a single border and the arrow cursor.
        rtb.Font = New Drawing.Font("Tahoma", 10, FontStyle.Regular)
        rtb.BorderStyle = BorderStyle.FixedSingle
        rtb.Cursor = Cursors.Arrow

    End Sub

    Private Sub setStartupFocus()
        Application.DoEvents() 'necessary to avoid a mixture of loadTranslation and normal text in the same line (so during runtime in Form_Load).
        btnSelect.Enabled = True
        btnTranslate.Enabled = True
        btnSave.Enabled = True
        btnPrint.Enabled = True
        ddInput.Enabled = True
        rtbAllWords.Enabled = True
        rtbSelectedWords.Enabled = True

        ' The keyboard layout and the input focus are set only for a normal-sized window that is
        ' not in small mode.
        If WindowState = FormWindowState.Normal And Not isSmall Then
            setInputLanguage()
            ddInput.Focus()
        End If
        Activate()
        Application.DoEvents() 'necessary to avoid a mixture of loadTranslation and normal text in the same line (so during runtime in Form_Load).


    End Sub

    Private Sub setStartupReadApplication()
        ' Marks the reader as running without starting it, so readWord does not call
        ' loadReadApplication.
        readApplIsRunning = True
    End Sub

    Private Sub readSettings()
        Config.readSettings()
        ' Settings are applied only before loading has finished.
        If Not loadedAfterAll Then
            ' A missing language setting defaults to Thai–German.
            If (Config.SettingText(Config.settingStrings.inputLanguage) Is Nothing OrElse
                Config.SettingText(Config.settingStrings.inputLanguage).Equals("th-de")) Then
                menuFileDictionary_TH_DE.Checked = True
            Else
                menuFileDictionary_DE_TH.Checked = True
            End If

            ' A stored width or height of 0 is replaced by the defaults and written back.
            If Config.SettingInteger(Config.settingStrings.width) = 0 Then
                Config.SettingInteger(Config.settingStrings.width) = W_DEFAULT
            End If
            If Config.SettingInteger(Config.settingStrings.height) = 0 Then
                Config.SettingInteger(Config.settingStrings.height) = H_DEFAULT
            End If

            w = Config.SettingInteger(Config.settingStrings.width)
            h = Config.SettingInteger(Config.settingStrings.height)
            ' The height is clamped so the window plus SPACE_TOP fits the primary working area.
            ' With a working area of 1000, h becomes 1000 - SPACE_TOP, and that value is saved.
            If h + SPACE_TOP > Screen.PrimaryScreen.WorkingArea.Height Then
                h = Screen.PrimaryScreen.WorkingArea.Height - SPACE_TOP
                Config.SettingInteger(Config.settingStrings.height) = h
            End If

            Width = w
            Height = h
            FRC_autoResize = Config.SettingBoolean(Config.settingStrings.FRC_autoResize)
            FRC_autoPlace = Config.SettingBoolean(Config.settingStrings.FRC_autoPlace)

            ' The raw integer is then mapped by checkTranslationType: 1 gives Single and any other
            ' value gives All.
            translationType = Config.SettingInteger(Config.settingStrings.translationType)
            wordType = Config.SettingText(Config.settingStrings.wordType)
            ' An empty word type falls back to "de".
            If String.IsNullOrEmpty(wordType) Then wordType = "de"
            Location = New Drawing.Point(Config.SettingInteger(Config.settingStrings.posX), Config.SettingInteger(Config.settingStrings.posY))
            sound = Config.SettingBoolean(Config.settingStrings.sound)
            menuToolsSound.Checked = sound
            checkTranslationType()

        End If
    End Sub

    Protected Overrides Sub saveSettings()
        ' Nothing is saved after a configuration reset.
        If Not Config.WasReset Then

            Config.SettingInteger(Config.settingStrings.posX) = Location.X
            Config.SettingInteger(Config.settingStrings.posY) = Location.Y
            Config.SettingBoolean(Config.settingStrings.SelectedWordsOnTop) = SelectedWordOnTop

            Config.SettingBoolean(Config.settingStrings.FRC_autoPlace) = FRC_autoPlace
            Config.SettingBoolean(Config.settingStrings.FRC_autoResize) = FRC_autoResize
            Config.SettingInteger(Config.settingStrings.width) = w
            ' The same height clamp as in readSettings is applied before saving.
            If h + SPACE_TOP > Screen.PrimaryScreen.WorkingArea.Height Then
                h = Screen.PrimaryScreen.WorkingArea.Height - SPACE_TOP
            End If
            Config.SettingInteger(Config.settingStrings.height) = h
            Config.SettingInteger(Config.settingStrings.TranslationType) = translationType
            Config.SettingText(Config.settingStrings.wordtype) = wordType

            ' The checked dictionary menu decides the stored direction, "th-de" or "de-th".
            If menuFileDictionary_TH_DE.Checked Then
                Config.SettingText(Config.settingStrings.inputLanguage) = "th-de"
            Else
                Config.SettingText(Config.settingStrings.inputLanguage) = "de-th"
            End If

            Try
                Config.saveSettings()
            Catch ex As Exception
                MessageBox.Show("Error saving then settings: " & ex.Message)
            End Try
        End If
    End Sub

    Public Sub setStatus()
        setStatus("")
    End Sub
    ''' <summary>
    ''' An empty message is replaced by the default status, which shows the word count of the
    ''' dictionary.
    ''' </summary>
    Public Sub setStatus(ByVal msg As String, Optional ByVal showWaiting As Boolean = False)
        If msg.Equals("") Then
            msg = String.Format(res.GetString("defaultStatus"), Connection.getWordsCount(dict, allWordsGenerator))
        End If
        stp2.Text = msg
        ' Waiting messages are red. Otherwise the colour of the first status panel is used.
        If showWaiting Then
            stp2.ForeColor = Color.Red
        Else
            stp2.ForeColor = stp1.ForeColor
        End If
        ' The status bar is repainted at once, so the text shows during the long work that
        ' follows.
        stbMain.Refresh()
    End Sub

    Private Sub checkTranslationType()
        If Config.SettingInteger(Config.settingStrings.translationType) = 1 Then
            translationType = Config.TranslationTypes.Single
        Else
            translationType = Config.TranslationTypes.All
        End If
    End Sub

    Private Function getConfigInputLanguage()
        ' The setting holds two values: index 0 is used for German–Thai, 1 for Thai–German. DBNull
        ' means not set. The values are those that setConfigInputLanguage stores.
        Utilities.Config.Settings("InputLanguage") = Config.Setting(Config.settingStrings.inputLanguageLCID)
        ' The result is DBNull.Value when nothing is stored for the current direction.
        Return Utilities.Config.getSplittedValue("InputLanguage", IIf(is_DE_TH, 0, 1), DBNull.Value)
    End Function

    ''' <summary>
    ''' The stored "deTh;thDe" pair is read, only the half for the current direction is replaced,
    ''' and the pair is written back. Stored "1;2" with lcid 5 in Thai–German mode becomes "1;5".
    ''' With nothing stored, the other half stays empty.
    ''' </summary>
    Private Sub setConfigInputLanguage(ByVal lcid As Integer)
        Dim val As Object = Config.Setting(Config.settingStrings.inputLanguageLCID)
        Dim lcidDeTh As String = ""
        Dim lcidThDe As String = ""

        If val IsNot Nothing Then
            Dim lcidDeThThDe As String() = val.ToString.Split(";")
            lcidDeTh = lcidDeThThDe(0)
            If lcidDeThThDe.Length > 1 Then lcidThDe = lcidDeThThDe(1)
        End If
        If is_DE_TH() Then
            lcidDeTh = lcid
        Else
            lcidThDe = lcid
        End If
        Config.SettingText(Config.settingStrings.inputLanguageLCID) = lcidDeTh & ";" & lcidThDe

    End Sub

    Private Sub setInputLanguage()
        ' The method does nothing while setInputLanguageSleep is -1 or less.
        If setInputLanguageSleep > -1 Then
            Dim useThai As Boolean

            ' With no stored layout, German–Thai tries the system default, and Thai–German goes
            ' straight to Thai. If a stored layout cannot be set or throws, the system default is
            ' tried. Whenever setInputLanguageFromLCID returns False, Thai is used instead.
            If getConfigInputLanguage() Is DBNull.Value Then
                If is_DE_TH() Then
                    useThai = Not Utilities.InputLanguageManager.setInputLanguageFromLCID(Windows.Forms.InputLanguage.DefaultInputLanguage.Culture.LCID)
                Else
                    useThai = True
                End If
            Else
                Try
                    useThai = Not Utilities.InputLanguageManager.setInputLanguageFromLCID(getConfigInputLanguage())
                Catch
                    useThai = Not Utilities.InputLanguageManager.setInputLanguageFromLCID(Windows.Forms.InputLanguage.DefaultInputLanguage.Culture.LCID)
                End Try
            End If

            ' TopMost is turned off and auto-resize paused while the layout changes, and both are
            ' restored afterwards.
            Dim onTop As Boolean = TopMost
            TopMost = False
            FRC_autoresizeStopped = True
            If useThai Then
                Utilities.InputLanguageManager.setInputLanguageThai()
            End If

            FRC_autoresizeStopped = False
            TopMost = onTop
        End If
    End Sub

    Private Sub saveTranslatedWords()
        ' An empty list is refused. Auto-resize is paused while the message is
        ' shown.
        If rtbSelectedWords.Data.WordListSorted.Count = 0 Then
            FRC_autoresizeStopped = True
            MessageBox.Show(res.GetString("emptyListNotSavedText"), res.GetString("listNotSavedCaption"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
            FRC_autoresizeStopped = False
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()
        sfdSelectedWords.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        Dim filters() As String = New String() {"Rich Text Format (*.rtf)", "Text (*.txt)"}
        Dim patterns() As String = New String() {"*.rtf", "*.txt"}
        ' This array is in the same order as the filters. FilterIndex is 1-based, hence the -1
        ' when saving.
        Dim filterList = {System.Windows.Forms.RichTextBoxStreamType.RichText, System.Windows.Forms.RichTextBoxStreamType.UnicodePlainText}

        Dim filter As String = ""
        For i = 0 To filters.Length - 1
            filter = filter & filters(i) & "|" & patterns(i) & "|"
        Next
        filter = filter.Substring(0, filter.Length - 1)
        sfdSelectedWords.Filter = filter
        FRC_autoresizeStopped = True
        If sfdSelectedWords.ShowDialog(Me) = DialogResult.OK Then
            Dim fileName As String = sfdSelectedWords.FileName
            Dim filterIndex = sfdSelectedWords.FilterIndex

            ' The hidden box is rebuilt from the selected words and added to the form only for the
            ' SaveFile call. Layout stays suspended meanwhile.
            syncSelectedWordsForPrintingSaving()
            SuspendLayout()
            Controls.Add(rtbSelectedWordsNotVisible)
            rtbSelectedWordsNotVisible.SaveFile(sfdSelectedWords.FileName, filterList(filterIndex - 1))
            Controls.Remove(rtbSelectedWordsNotVisible)
            ResumeLayout()
        End If
        FRC_autoresizeStopped = False
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub syncSelectedWordsForPrintingSaving()
        ' The hidden list is cleared first, so it always mirrors the current selection.
        rtbSelectedWordsNotVisible.clear()
        If rtbSelectedWords.Data.WordListSorted IsNot Nothing Then
            For Each w As TortaBex.Word In rtbSelectedWords.Data.WordListSorted
                ' Only language, text, comments, type and source are carried over. The remaining
                ' text fields are empty.
                Dim editWord As New Rtf.Word(w.lang, w.TextOnly, w.Comments, w.type, "", "", "", "", w.SourceType, -1)
                rtbSelectedWordsNotVisible.data.addWord(editWord, True, False)
                rtbSelectedWordsNotVisible.Refresh() 'necessary for recheck, if columns must be wrapped to a new page
            Next
        End If
    End Sub

    ''' <summary>
    ''' Takes the text between "Version=" and the last "." of the assembly full name. "App,
    ''' Version=a.b.c.d, Culture=neutral, PublicKeyToken=null" gives "a.b.c".
    ''' </summary>
    Public Shared Function getVersionString() As String
        Dim version As String = System.Reflection.Assembly.GetExecutingAssembly().FullName
        Dim versionIdx As Integer = version.IndexOf("Version=")
        version = version.Substring(versionIdx + "Version=".Length, version.LastIndexOf(".") - (versionIdx + "Version=".Length))
        Return version
    End Function


End Class
