' Handles the dictionary window's commands and events: printing the selected words, starting and
' probing an external read-aloud program, font sizing, switching dictionary direction, the compact
' and normal layouts, drag and drop, clipboard menus and mouse handling in the word lists. Many
' steps raise FRC_autoresizeStopped before a message box or layout change and lower it afterwards.
' The read-aloud program is started through checkSoundOnOff, either directly or through a delegate
' on a pool thread, and ReadApplicationStartCallback posts the follow-up work back to the window's
' thread. isLoadingReadApplication lets only one load run at a time, and its result in
' readApplIsRunning decides whether the read controls are enabled. Option Compare Text makes "="
' string comparisons case-insensitive, but it does not change the String.Equals calls used here.
Option Compare Text

Imports System.IO
Imports System.Threading
Imports TortaBex
Imports DirectoryServerConnector
Imports DirectoryServerConnector.Config
Imports DirectoryServerConnector.Translation
Imports DirectoryServerConnector.Statistics
Imports DirectoryServerConnector.Word_List
Imports DirectoryServerConnector.Utilities
Imports Rtf.GeneratorCustom
Imports Utilities
Imports Forms

Partial Public Class dictionary
    Inherits FormTest

    ' --------------------------------------------------------------
    ' Prints a rich text box with the current translated words.
    ' --------------------------------------------------------------
    Private Sub printTranslatedWords()
        ' Raised for the whole print, including the warning box. The early-exit branch lowers it
        ' again itself before Exit Sub.
        FRC_autoresizeStopped = True
        ' -------------------------------------------------------
        ' avoid printing an empty list.
        ' -------------------------------------------------------
        If rtbSelectedWords.Data.WordListSorted.Count = 0 Then
            FRC_autoresizeStopped = True
            Windows.Forms.MessageBox.Show(res.GetString("emptyListNotPrintedText"), res.GetString("listNotPrintedCaption"),
                       MessageBoxButtons.OK, MessageBoxIcon.Warning)
            FRC_autoresizeStopped = False
            Exit Sub
        End If
        ' Runs before the hidden box is attached and printed, so whatever it prepares is in place
        ' when Print is called.
        syncSelectedWordsForPrintingSaving()

        Try
            SuspendLayout()
            ' The hidden box is attached to the form and made visible only for the print call,
            ' then removed again, also when printing fails. Layout is suspended so the form does
            ' not rearrange meanwhile.
            rtbSelectedWordsNotVisible.Visible = True
            Controls.Add(rtbSelectedWordsNotVisible)
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            rtbSelectedWordsNotVisible.Print()

        Catch ex As Exception
            ' A failed print only shows the exception text, and the Finally block still detaches
            ' the box and resumes layout.
            Windows.Forms.MessageBox.Show(ex.Message)
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
            Controls.Remove(rtbSelectedWordsNotVisible)
            ResumeLayout()
        End Try
        ' Lowered only after the Finally block, so this also happens after a print that threw.
        FRC_autoresizeStopped = False
    End Sub

    ''' <summary>
    ''' Windows Forms shows the title-bar help button only when both the maximize and minimize boxes
    ''' are off, so the three properties are switched together.
    ''' </summary>
    Private Sub checkHelpContextHelp()
        If menuHelpContextHelp.Checked Then
            MaximizeBox = False
            MinimizeBox = False
            HelpButton = True
        Else
            MaximizeBox = True
            MinimizeBox = True
            HelpButton = False

        End If
    End Sub

    ' -----------------------------------------------------------------
    ' load the read application,
    ' if loading was successful.
    ' -----------------------------------------------------------------
    Private Function loadReadApplication() As Boolean
        ' Stays False unless a probe finds a large enough WAV file.
        Dim success As Boolean
        ' Output file of each probe run. Its size is the only sign used to decide that the reader
        ' is working.
        Dim path As String = TempPath + "\test.wav"

        ' -------------------------------------------------------
        ' only one run of loadReadApplication
        ' is allowed at a time
        ' -------------------------------------------------------
        If isLoadingReadApplication Then
            ' A second caller does not start the program again. It polls once a second while
            ' pumping messages until the first load ends, then makes one probe run of its own and
            ' reports from that.
            While isLoadingReadApplication
                Thread.Sleep(1000)
                Application.DoEvents()
            End While
            Dim salikaPath As String = DirectoryServerConnector.Config.SalikaPath(readApplicationSubFolder)
            ' Wait is True, so this blocks until process.exe exits. Both paths are quoted so that
            ' spaces in the startup or temp folder do not split the arguments.
            Shell(salikaPath + "\process.exe """ + Application.StartupPath + "\test.txt"" """ + path + """", AppWinStyle.Hide, True)
            ' -------------------------------------------------------
            ' allow some time to read the file:
            ' -------------------------------------------------------
            Thread.Sleep(500)
            If File.Exists(path) Then
                Dim fi As System.IO.FileInfo = New System.IO.FileInfo(path)
                ' A WAV of more than 10000 bytes counts as success. A missing or smaller file
                ' leaves success False.
                If fi.Length > 10000 Then
                    success = True
                End If
            End If
            Return success
        End If

        ' Set before the program starts, so a concurrent call takes the waiting branch above. It
        ' is cleared on the FileNotFound exit and at the end of the method.
        isLoadingReadApplication = True
        FRC_autoresizeStopped = True
        ' This can run on a pool thread through BeginInvoke, so the form's UI culture is copied
        ' onto the current thread before res.GetString is used for status text.
        Thread.CurrentThread.CurrentUICulture = UICulture
        setStatus(res.GetString("loadingReadApplication"), True)

        Dim salPath As String = DirectoryServerConnector.Config.SalikaPath(readApplicationSubFolder)

        Try
            ' Wait is False, so the reader is started and the loop below polls for it. Only
            ' FileNotFoundException is handled here; any other exception goes to the caller, where
            ' checkSoundOnOff shows it in a message box.
            Shell(salPath + "\" + readApplicationCommandLine, AppWinStyle.Hide, False)
        Catch ex As System.IO.FileNotFoundException
            ' Gives up at once with False when the program is not found, clearing both flags
            ' first.
            isLoadingReadApplication = False : FRC_autoresizeStopped = False : Return False
        End Try
        ' Rounds start at 3000 ms and double after each round without a large enough WAV. The first
        ' round sleeps 1500 ms before the probe and 500 ms after it; the next sleeps 3000 and
        ' 1000, then 6000 and 2000.
        Dim timeOut As Integer = 500 * 6
        ' Counts failed rounds, and the number of dots shown after the status text follows it.
        Dim counter As Integer
        Try
            ' Removes a WAV left by an earlier run, so an old file cannot count as success. Errors
            ' such as a locked file are ignored.
            File.Delete(path)
        Catch ex As Exception
        End Try

        ' Start of the two-minute budget that is checked after each failed round.
        Dim beginNow As DateTime = Now
        Dim currentTime As DateTime = Now
        While (Not success)
            ' Integer "/" gives a Double here, which is converted back for Sleep. The values stay
            ' whole: 3000 / 2 = 1500 and 3000 / 6 = 500.
            Thread.Sleep(timeOut / 2)
            Try
            Shell(salPath + "\process.exe """ + Application.StartupPath + "\test.txt"" """ + path + """", AppWinStyle.Hide,
            True)
            Catch ex As System.IO.FileNotFoundException
                ' A missing process.exe ends the loop with success False and no message box.
                Exit While
            End Try
            ' -------------------------------------------------------
            ' allow some time to read the file:
            ' -------------------------------------------------------
            Thread.Sleep(timeOut / 6)

            Thread.CurrentThread.CurrentUICulture = UICulture
            If File.Exists(path) Then
                Dim fi As System.IO.FileInfo = New System.IO.FileInfo(path)
                If fi.Length > 10000 Then
                    success = True
                End If
            End If
            If Not success Then
                currentTime = Now
                ' 120000 ms is two minutes, measured from beginNow, checked after every round
                ' without a large enough WAV.
                If currentTime.Subtract(beginNow).TotalMilliseconds > 120000 Then
                    ' -------------------------------------------
                    ' after two minutes, abort and give
                    ' a message
                    ' -------------------------------------------
                    Windows.Forms.MessageBox.Show(res.GetString("loadingReadApplicationFailed"),
                           "", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit While
                Else
                    ' Not counting process.exe run time, the rounds end at about 2, 6, 14, 30, 62
                    ' and 126 seconds. The two-minute check therefore trips by the sixth failed
                    ' round, long before timeOut could overflow.
                    timeOut = timeOut * 2
                    counter = counter + 1
                    ' Builds a string of counter dots, for example "..." after the third failed
                    ' round.
                    Dim dots = New String(".", counter)
                    setStatus(res.GetString("loadingReadApplication") + dots, True)
                End If
            End If
        End While

        Thread.CurrentThread.CurrentUICulture = UICulture
        ' Called with no arguments once the load ends, in place of the progress text.
        setStatus()
        FRC_autoresizeStopped = False
        isLoadingReadApplication = False
        ' readApplIsRunning is set only here, and the parameterless checkSoundOnOff reads it to
        ' enable the read controls.
        readApplIsRunning = success
        Return success
    End Function

    ' -----------------------------------------------------------------
    ' set sound on or off
    ' -----------------------------------------------------------------
    Private Sub checkSoundOnOff()
        ' Read controls are enabled only when rtbSelectedWords has a selected word, exactly one
        ' Thai word is selected and the reader is running. ReadApplicationStartCallback posts this
        ' check after each load attempt.
        If (rtbSelectedWords.getSelectedWord() IsNot Nothing) AndAlso
               Me.oneThaiWordIsSelected() AndAlso readApplIsRunning Then
            btnRead.Enabled = True
            ctxRead.Enabled = True
        Else
            btnRead.Enabled = False
            ctxRead.Enabled = False
        End If

    End Sub

    ' -----------------------------------------------------------------
    '  start the read applicatioin
    '  if necessary
    ' ----------------------------------------------------------------- 
    Private Sub checkSoundOnOff(ByVal retry As Boolean, ByVal item As ToolStripMenuItem, Optional ByVal [async] As Boolean = True)
        ' -------------------------------------------------------
        '  if checked, start the read application
        '  if necessary
        ' -------------------------------------------------------       
        Dim checked As Boolean = item.Checked
        ' "And" is not short-circuit, so both flags are read. The reader is started only when it
        ' is neither running nor loading and the item is checked. Unchecking while it runs or
        ' loads closes it.
        If Not readApplIsRunning And Not isLoadingReadApplication Then
            If checked Then
                ' -------------------------------------------------------
                ' activate the readApplication
                ' -------------------------------------------------------                 
                If [async] Then
                    ' Kept in a field so that ReadApplicationStartCallback can call EndInvoke on
                    ' the same delegate instance.
                    readApplicationStart = New ReadApplicationStartDelegate(AddressOf loadReadApplication)
                    ' This will execute loadReadApplication asynchronously and allow us to perform a callback.
                    Try
                        ' readApplicationStartDone receives the Boolean result of loadReadApplication
                        ' once it finishes on a pool thread.
                        readApplicationStart.BeginInvoke(readApplicationStartDone, Nothing)
                    Catch ex As Exception
                        Windows.Forms.MessageBox.Show(Me, ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error,
                                MessageBoxDefaultButton.Button1)
                    End Try
                Else
                    Try
                        ' Runs the whole load on the window's thread, kept responsive only by the
                        ' DoEvents calls inside. The Boolean result is not used here, because
                        ' loadReadApplication sets readApplIsRunning itself.
                        loadReadApplication()
                    Catch ex As Exception
                        Windows.Forms.MessageBox.Show(Me, ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error,
                            MessageBoxDefaultButton.Button1)
                    End Try

                End If
            End If
        ElseIf Not checked Then
            closeReadApplication()
        End If
        ' The sound setting follows the menu check even when starting the reader failed, and it is
        ' stored in the configuration under CF_SOUND.
        sound = checked
        item.Checked = sound
        DirectoryServerConnector.Config.SettingBoolean(CF_SOUND) = sound
    End Sub

    ' -----------------------------------------------------------------
    ' set font size value in the rich text boxes
    ' -----------------------------------------------------------------  
    Private Sub checkFontSize(Optional rtbe As Object = Nothing,
                                          Optional percentage As Object = -1)
        ' Font sizes cannot be changed in place, so new Font objects are built that keep the
        ' family and style. The TX variant is 20 times the configured size, for example 12 gives
        ' 240, the same ratio as the Latin 10 and 200 below.
        fontNormalThai = New Font(fontNormalThai.FontFamily,
                                  DirectoryServerConnector.Config.SettingInteger(CI_FONTSIZE),
                                  fontNormalThai.Style)
        fontNormalTXThai = New Font(fontNormalTXThai.FontFamily,
                                    DirectoryServerConnector.Config.SettingInteger(CI_FONTSIZE) * 20,
                                    fontNormalTXThai.Style)
        rtbSelectedWords.FontThaiTahomaNormal = fontNormalThai
        ' percentage is an Object compared late-bound with -1. The only call in this file passes
        ' no percentage, so there the Latin fonts are reset whenever the dictionary is not DE-TH.
        If Not is_DE_TH() And percentage = -1 Then
            ' Parameter 10 in latin fonts, here it's 100%
            fontNormal = New Font(fontNormal.FontFamily, 10,
                                fontNormal.Style)
            fontNormalTX = New Font(fontNormalTX.FontFamily, 200,
                                       fontNormalTX.Style)

        End If
        ' With no box given, the selected-words box is reprinted. Otherwise the given object's
        ' ReprintText is called late-bound.
        If rtbe Is Nothing Then
            rtbSelectedWords.ReprintText()
        Else
            rtbe.ReprintText()
        End If

    End Sub

    ''' <summary>
    ''' The direction is read from the menu check state, which loadDictionary and SetCurrentWordType
    ''' set.
    ''' </summary>
    Private Function is_DE_TH() As Boolean
        Return menuFileDictionary_DE_TH.Checked
    End Function

    ' -----------------------------------------------------------------
    ' open edit dialog for MyTalleVo
    ' ----------------------------------------------------------------- 
    Private Sub openMyTalleVoEditDialog(ByVal selectedWord As Boolean)
        Dim selectedIdx As Integer
        Dim wSelected As Word = Nothing
        If selectedWord Then
            ' -------------------------------------------------------
            ' edit, and not create, a new word!
            ' -------------------------------------------------------
            wSelected = _myTalleVo.getSelectedWord()
        End If
        ' The current auto-resize value is kept in myTalleVoFRC_autoresize before auto-resize is
        ' switched off for the dialog.
        myTalleVoFRC_autoresize = FRC_autoResize
        FRC_autoResize = False
        IgnoreInputLanguageChanged = True
        ' TopMost is cleared so the edit dialog is not covered by this form, and the saved value
        ' is put back after OpenEditDialog returns.
        Dim tmpTopMost As Boolean = TopMost
        TopMost = False
        If wSelected IsNot Nothing Then
            ' The index is looked up in rtbMyTalleVo's sorted list. Passing -1, as the other
            ' branch does, opens the dialog for a new word.
            selectedIdx = rtbMyTalleVo.Data.WordListSorted.IndexOf(wSelected)
            _myTalleVo.OpenEditDialog(selectedIdx)
        Else
            _myTalleVo.OpenEditDialog(-1)
        End If
        TopMost = tmpTopMost

        IgnoreInputLanguageChanged = False
    End Sub

    ' -----------------------------------------------------------------
    ' change the current dictionary
    ' -----------------------------------------------------------------
    Private Sub loadDictionary(ByVal dict As String)
        ' Ignores clicks while a load is running, so runLoad is not started twice.
        If isLoadingDictionary Then
            Exit Sub
        End If
        ' -------------------------------------------------------
        ' don't allow another click
        ' -------------------------------------------------------
        btnNotSelectedDictionary.Enabled = False
        ' Update repaints at once, so the disabled button shows before the load work begins.
        btnNotSelectedDictionary.Update()
        isLoadingDictionary = True
        ' String.Equals is case-sensitive even under Option Compare Text. Any value other than
        ' exactly "de-th" selects TH-DE.
        Dim deTh As Boolean = dict.Equals("de-th")
        menuFileDictionary_DE_TH.Checked = deTh
        menuFileDictionary_TH_DE.Checked = Not deTh
        Connection.reset()
        setStatus(res.GetString("loadingData"), True)
        ' -------------------------------------------------------
        ' if we restart loadingData, we need
        ' to reset these to false
        ' -------------------------------------------------------
        runLoadDone = False
        loadedAfterAll = False
        runLoad()

    End Sub

    ' -----------------------------------------------------------------
    ' close start form
    ' ----------------------------------------------------------------- 
    Private Sub CloseStartForm()
        ' Close start form
        Dim messageName As String = System.IO.Path.GetDirectoryName(Application.ExecutablePath).Replace("\", "_")

        ' Map the message name to a unique windows message
        Dim readyMessage As Long = APICallsClass.RegisterWindowMessage(messageName)

        'Define variables to work with
        Dim recipients As Integer = APICallsClass.Constants.BSM_APPLICATIONS
        ' The message name is built from the executable's folder with backslashes turned into
        ' underscores, for example C:\App gives "C:_App". RegisterWindowMessage returns the same
        ' ID for the same string in every process, so a process that registers the same name can
        ' recognise the broadcast.
        Dim flags As Integer = 0

        ' Combined with the next line, flags becomes 18.
        flags = flags Or APICallsClass.Constants.BSF_IGNORECURRENTTASK
        flags = flags Or APICallsClass.Constants.BSF_POSTMESSAGE

        Try
            ' BSM_APPLICATIONS sends to applications, BSF_IGNORECURRENTTASK leaves out this
            ' process and BSF_POSTMESSAGE posts without waiting. Any failure is ignored.
            APICallsClass.BroadcastSystemMessage(
                 flags, recipients, readyMessage, 0, 0)

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' "th" unchecks DE-TH and any other type checks it. Clearing ddInput raises its TextChanged
    ''' handler, which runs checkInput and checkInputSearch before the explicit checkInputSearch
    ''' call. Then both lists lose their selection and the active list is updated.
    ''' </summary>
    Private Sub SetCurrentWordType(ByVal type As String)
        wordType = type
        ddInput.Text = ""
        checkInputSearch()
        If type.Equals("th") Then
            menuFileDictionary_DE_TH.Checked = False
        Else
            menuFileDictionary_DE_TH.Checked = True
        End If
        rtbAllWords.DeselectRow()
        rtbMyTalleVo.DeselectRow()
        UpdateActiveWordType(getCurrentRtbe())
    End Sub

    ''' <summary>
    ''' Maps wordType "th" and "ls" to their radio buttons, and any other value to the German one.
    ''' Only when the input is empty does it scroll the given list to the first word of that type.
    ''' </summary>
    Public Sub UpdateActiveWordType(rtbe As IWordList)
        If wordType.Equals("th") Then
            rbLanguagesTh.Checked = True
        ElseIf wordType.Equals("ls") Then
            rbLanguagesLs.Checked = True
        Else
            rbLanguagesDe.Checked = True
        End If
        If String.IsNullOrEmpty(ddInput.Text) Then
            ddInputOldText = ""
            Dim idx As Integer = 0
            idx = rtbe.Data.getFirstWordOfTypeIdx(wordType)
            rtbe.ScrollToWord(idx)
        End If
        setInputLanguage()
    End Sub

    ''' <summary>
    ''' With toggle True the stored setting is flipped. With False the stored value is only applied
    ''' again. FRC_autoPlace always ends up equal to the setting, which is saved only on request.
    ''' </summary>
    Private Sub checkAutoPlace(ByVal toggle As Boolean, ByVal doSaveSettings As Boolean)
        If toggle Then
            DirectoryServerConnector.Config.SettingBoolean(CB_AUTOPLACE) =
                 Not DirectoryServerConnector.Config.SettingBoolean(CB_AUTOPLACE)
        End If
        If DirectoryServerConnector.Config.SettingBoolean(CB_AUTOPLACE) Then
            FRC_autoPlace = True
        Else
            FRC_autoPlace = False
        End If

        If doSaveSettings Then
            Me.saveSettings()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as checkAutoPlace, for CB_AUTORESIZE and FRC_autoResize.
    ''' </summary>
    Private Sub checkAutoresize(ByVal toggle As Boolean, ByVal doSaveSettings As Boolean)
        If toggle Then
            DirectoryServerConnector.Config.SettingBoolean(CB_AUTORESIZE) =
                 Not DirectoryServerConnector.Config.SettingBoolean(CB_AUTORESIZE)
        End If
        If DirectoryServerConnector.Config.SettingBoolean(CB_AUTORESIZE) Then
            FRC_autoResize = True
        Else
            FRC_autoResize = False

        End If
        If doSaveSettings Then
            Me.saveSettings()
        End If

    End Sub
    ' -----------------------------------------------------------------
    ' set the form size to its normal size
    ' ----------------------------------------------------------------- 
    Protected Overrides Sub FRC_normalSize()
        ' Nothing happens while loadStatus is below 3.
        If loadStatus >= 3 Then
            ' --------------------------------------------------
            ' avoids gaps in the allWords rtb
            ' --------------------------------------------------
            FRC_autoresizeStopped = True
            rtbAllWords.Visible = False
            Refresh()

            MyBase.FRC_normalSize()
            ' --------------------------------------------------
            ' from designer
            ' --------------------------------------------------
            stbMain.Visible = True
            menMain.Visible = True
            Dim tbl As TableLayoutPanel = TableLayoutPanel3
            ' Restores the row height and size type that placeFormTopRightSmall saved in
            ' oldRowStyle.
            tbl.RowStyles(ROW_IDX_ALLWORDS).Height = oldRowStyle.Height
            tbl.RowStyles(ROW_IDX_ALLWORDS).SizeType = oldRowStyle.SizeType
            Refresh()
            rtbAllWords.Visible = True
            FRC_autoresizeStopped = False
            ' The normal layout is fully opaque, while the minimized one uses OpacityMin.
            Opacity = 1
        End If
    End Sub

    Protected Overrides Sub FRC_minimizedSize()
        If loadStatus >= 3 Then
            FRC_autoresizeStopped = True
            rtbAllWords.Visible = False
            Refresh()
            MyBase.FRC_minimizedSize()
            ' --------------------------------------------------
            ' size of the rich text box
            ' --------------------------------------------------
            Dim tbl As TableLayoutPanel = TableLayoutPanel3
            ' The size type is set to Absolute first, so the height that follows is taken as
            ' pixels.
            tbl.RowStyles(ROW_IDX_ALLWORDS).SizeType = SizeType.Absolute

            tbl.RowStyles(ROW_IDX_ALLWORDS).Height = H_MINIMIZED_ALLWORDS
            ' --------------------------------------------------
            ' from designer
            ' --------------------------------------------------
            stbMain.Visible = False
            menMain.Visible = False

            Refresh()
            rtbAllWords.Visible = True
            ' Keeps the caret's row in view after the row shrinks.
            rtbAllWords.ScrollToCaret()
            Refresh()


            FRC_autoresizeStopped = False
            Opacity = OpacityMin
        End If
    End Sub

    Private Sub placeFormTopRightSmall()

        ' Only the height changes, to H_MINIMIZED, and the width is kept.
        Dim fs As Size = New Size(Width, H_MINIMIZED)
        ' The row style and form sizes are saved for placeFormTopRightSmallUndo and
        ' FRC_normalSize. The minimum size to restore comes from the constants, not from the
        ' current MinimumSize.
        oldRowStyle.Height = TableLayoutPanel3.RowStyles(ROW_IDX_ALLWORDS).Height
        oldRowStyle.SizeType = TableLayoutPanel3.RowStyles(ROW_IDX_ALLWORDS).SizeType
        oldMinimumSize = New Size(FRC_MINIMUM_SIZE_WIDTH, FRC_MINIMUM_SIZE_HEIGHT)
        oldSize = Size
        ' MinimumSize is lowered before Size is set, because a size below the current minimum
        ' would be raised back to it.
        MinimumSize = fs
        Size = fs

        TableLayoutPanel3.RowStyles(ROW_IDX_ALLWORDS).SizeType = SizeType.Absolute

        TableLayoutPanel3.RowStyles(ROW_IDX_ALLWORDS).Height = 30

        stbMain.Visible = False

    End Sub

    ''' <summary>
    ''' Size is restored while the small minimum is still in force, and then the original minimum is
    ''' put back.
    ''' </summary>
    Private Sub placeFormTopRightSmallUndo()
        TableLayoutPanel3.RowStyles(ROW_IDX_ALLWORDS).Height = oldRowStyle.Height
        TableLayoutPanel3.RowStyles(ROW_IDX_ALLWORDS).SizeType = oldRowStyle.SizeType
        Size = oldSize
        MinimumSize = oldMinimumSize
        stbMain.Visible = True
    End Sub

    ''' <summary>
    ''' Only text can be dropped on the input, and only as a copy.
    ''' </summary>
    Private Sub ddInput_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles ddInput.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub ddInput_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles ddInput.DragDrop
        ' The drop is read as Unicode text after DragEnter accepted the Text format.
        Dim s As String = e.Data.GetData(DataFormats.UnicodeText).ToString
        ' Clearing first means that setting s always changes the text and fires TextChanged, even
        ' when the dropped text equals the current text.
        ddInput.Text = ""
        Activate()
        ddInput.Text = s
        ' In examples output mode, the selected-words box is emptied before the new input is
        ' searched.
        If DirectoryServerConnector.Config.Setting(CO_OUTPUT_TRANSLATION) = DirectoryServerConnector.Config.TranslationTypes.typeExamples Then
            rtbSelectedWords.clear(True)
            rtbSelectedWords.Select(0, 0)
            getCurrentRtbe().Focus()
        End If
        ' The input gets focus with everything selected, so typing replaces the dropped text.
        ddInput.Focus()
        ddInput.selectAll()
    End Sub

    Private Sub ddInput_TextChanged(sender As Object, e As System.EventArgs) Handles ddInput.TextChanged
        ' Every edit of the input searches the current list again and updates the search tab.
        checkInput(getCurrentRtbe())
        checkInputSearch()
    End Sub

    Private Sub sEngine_SearchResult(ByVal searchTerm As String, ByVal searchResult As System.Collections.ArrayList) Handles sEngine.SearchResult
        ' AddSearchAsync reports on a pool thread: the result is handed to the window's thread.
        If InvokeRequired Then
            BeginInvoke(New SearchEngine.SearchResultDelegate(AddressOf sEngine_SearchResult), searchTerm, searchResult)
            Return
        End If

        ' ArrayList.Sort orders the results by the Word items' own comparison.
        searchResult.Sort()
        ' The tab caption is built from its Tag plus the count, for example Tag "Search" and 7
        ' results give "Search (7)".
        tbPageSearch.Text = String.Format(tbPageSearch.Tag & " ({0})", searchResult.Count)
        searchResultTermOld = searchTerm
        If sEngine.SearchIsFinished Then
            ' The tab icon stays while partial results come in and is removed only when the engine
            ' reports the search finished.
            tbPageSearch.ImageIndex = -1
        End If

        If rtbSearchResult IsNot Nothing Then
            ' With no hits, the box shows a notice and is disabled, and nothing is added.
            If searchResult.Count = 0 Then
                rtbSearchResult.clear()
                rtbSearchResult.Text = res.GetString("Search_NoWordsFound")
                rtbSearchResult.Enabled = False
                rtbSearchResult.Refresh()
                Return
            End If
            rtbSearchResult.Text = ""
            rtbSearchResult.clear()

            For Each foundWord As Word In searchResult
                rtbSearchResult.Data.addWord(foundWord, True)
            Next
            rtbSearchResult.Enabled = True
            rtbSearchResult.Refresh()
            ' Reprints the search box with the current font settings.
            checkFontSize(rtbSearchResult)
        End If

    End Sub

    ''' <summary>
    ''' Runs on a pool thread when loadReadApplication ends. EndInvoke returns its Boolean and would
    ''' rethrow an exception it raised. Every UI step is posted with BeginInvoke, each in its own
    ''' Try, so that a failed post does not stop the later ones.
    ''' </summary>
    Private Sub ReadApplicationStartCallback(ByVal ar As IAsyncResult)
        Dim wasSuccessful As Boolean = readApplicationStart.EndInvoke(ar)

        If wasSuccessful Then
            Try
                Dim disp As New MethodInvoker(AddressOf setStartupReadApplication)
                BeginInvoke(disp)
            Catch
            End Try
        End If
        Try
            ' MethodInvoker takes no arguments, so AddressOf binds the parameterless
            ' checkSoundOnOff overload, which updates the read buttons.
            BeginInvoke(New MethodInvoker(AddressOf checkSoundOnOff))
        Catch
        End Try
        Dim updateInvoker As New MethodInvoker(AddressOf UpdateUI)
        ' UpdateUI is not posted once the form has closed.
        If isFormClosed Then Return
        Try
            BeginInvoke(updateInvoker)
        Catch
        End Try
    End Sub

    Private Sub rtbSearchResult_DragLeave(sender As Object, e As System.EventArgs) Handles rtbSearchResult.DragLeave
        isDragging = False
    End Sub

    Private Sub rtbAllWords_DragLeave(sender As Object, e As System.EventArgs) Handles rtbAllWords.DragLeave
        isDragging = False
    End Sub

    Private Sub dictionary_DragLeave(sender As Object, e As System.EventArgs) Handles Me.DragLeave
        isDragging = False
    End Sub

    Private Sub rtbSelectedWords_MouseLeave(sender As Object, e As System.EventArgs) Handles rtbSelectedWords.MouseLeave
        isDragging = False
    End Sub

    Private Sub rtbSelectedWords_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles rtbSelectedWords.MouseUp
        isDragging = False
    End Sub

    Private Sub rtbSelectedWords_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles rtbSelectedWords.DragEnter
        ' Only Word objects, as dragged from the word lists, can be dropped here.
        If e.Data.GetDataPresent(GetType(Word)) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub rtbSelectedWords_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles rtbSelectedWords.DragDrop
        ' The dropped word is taken through the currently shown list, just like the Select button.
        Dim w As Word = e.Data.GetData(GetType(Word))
        Dim rtbe As IWordList = getCurrentRtbe()
        takeWord(rtbe, w)
        e.Effect = DragDropEffects.None
        isDragging = False
    End Sub

    Private Sub rtbSelectedWords_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles rtbSelectedWords.KeyDown
        ' KeyData includes modifiers, so only a plain Delete removes the word. Handled stops the
        ' box's own Delete handling.
        If e.KeyData = Keys.Delete Then
            selectedWordsRemoveSelectedWord()
            e.Handled = True
        End If
    End Sub

    Private Sub rtbSelectedWords_DragLeave(sender As Object, e As System.EventArgs) Handles rtbSelectedWords.DragLeave
        isDragging = True

    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' setInputLanguageSleep is held at -1 only while takeWord runs, then set to 0.
        setInputLanguageSleep = -1
        Dim rtbe As IWordList = getCurrentRtbe()
        ' A mouse click arrives with MouseEventArgs and turns fastReadWord off. A click from the
        ' keyboard or PerformClick arrives with plain EventArgs and leaves it as it is.
        If TypeOf e Is System.Windows.Forms.MouseEventArgs Then
            fastReadWord = False
        End If

        takeWord(rtbe)
        setInputLanguageSleep = 0
        ddInput.Select()
    End Sub

    '
    ' ---------------------------------------------------------
    ' MENU
    ' ---------------------------------------------------------

    Private Sub menuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuFileExit.Click
        Close()
    End Sub

    Private Sub menuFilePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuFilePrint.Click
        printTranslatedWords()
    End Sub

    Private Sub menuFileSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuFileSaveAs.Click
        saveTranslatedWords()
    End Sub


    '
    ' ---------------------------------------------------------
    ' CONTEXT MENU
    ' ---------------------------------------------------------


    Private Sub ctxTake_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxTake.Click
        ' Takes the word from whichever control has focus, used as a word list.
        Dim rtbe As IWordList = CType(ActiveControl, IWordList)
        takeWord(rtbe)
    End Sub

    Private Sub ctxCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxCopy.Click
        copy()

    End Sub

    Private Sub ctxDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxDelete.Click
        If ActiveControl Is rtbSelectedWords Then
            selectedWordsRemoveSelectedWord()
        End If
    End Sub

    Private Sub ctxDeleteAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxDeleteAll.Click
        ' Empties the selected words and then refreshes the translations.
        rtbSelectedWords.clear(False)
        checkTranslations()
    End Sub

    Private Sub ctxRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxRead.Click
        readWord()
    End Sub

    Private Sub ctxSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxSaveAs.Click
        saveTranslatedWords()
    End Sub

    Private Sub ctxPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxPrint.Click
        printTranslatedWords()
    End Sub


    Private Sub menuEditCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuEditCut.Click
        If ActiveControl Is ddInput Then
            ' code from english wikipedia!
            Try
                ' The second argument keeps the text on the clipboard after the program exits.
                ' Clipboard errors are ignored.
                Clipboard.SetDataObject(ddInput.SelectedText, True)
            Catch ex As Exception
            End Try
            ddInput.SelectedText = ""
        ElseIf ActiveControl Is rtbAllWords Then
            ' In the word lists, Cut only copies, and no word is removed.
            rtbAllWords.Select()
            copy()
        ElseIf ActiveControl Is rtbMyTalleVo Then
            rtbMyTalleVo.Select()
            copy()
        End If
    End Sub

    Private Sub menuEditCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuEditCopy.Click
        If ActiveControl Is ddInput Then
            ' code from english wikipedia!
            Try
                Clipboard.SetDataObject(ddInput.SelectedText, True)
            Catch ex As Exception
            End Try
        Else
            copy()
        End If

    End Sub

    Private Sub menuEditPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuEditPaste.Click
        Try
            Dim iData As IDataObject = Clipboard.GetDataObject()
            ' Pasting works only into the input box. It checks for the Text format and inserts the
            ' Unicode text at the selection. Errors are ignored.
            If iData.GetDataPresent(DataFormats.Text) AndAlso ActiveControl Is ddInput Then
                ddInput.SelectedText = CStr(iData.GetData(DataFormats.UnicodeText))
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub menuEditDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuEditDelete.Click
        If ActiveControl Is ddInput Then
            ddInput.SelectedText = ""
        ElseIf ActiveControl Is rtbSelectedWords Then
            selectedWordsRemoveSelectedWord()
        End If
    End Sub

    Private Sub menuEditSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuEditSelectAll.Click
        If ActiveControl Is ddInput Then
            ddInput.selectAll()
        End If

    End Sub


    '
    ' ---------------------------------------------------------
    ' buttons and reaction on clicks etc.
    ' ---------------------------------------------------------
    '

    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click
        readWord()

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        printTranslatedWords()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        saveTranslatedWords()
    End Sub

    Private Sub tabAllWords_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabAllWords.SelectedIndexChanged

        ' Hidden first, then shown again only when the MyTalleVo tab is chosen.
        btnEditMyTalleVo.Visible = False

        Dim rtbe As WordList = getCurrentRtbe()

        If tabAllWords.SelectedIndex = TAB_INDEX_SEARCH Then
            ' The search list is scrolled to its caret only when checkInputSearch returns False.
            If (Not checkInputSearch()) Then
                Me.rtbSearchResult.ScrollToCaret()
                Me.rtbSearchResult.ScrollLeft()
            End If
        Else
            If tabAllWords.SelectedIndex = TAB_INDEX_MyTALLEVO Then
                btnEditMyTalleVo.Visible = True
            Else
                btnEditMyTalleVo.Visible = False

            End If
            ' A word the user selected in this list is kept and scrolled into view. Otherwise the
            ' list forgets its last search, is moved to the first word of the active type and is
            ' searched again with the current input.
            If rtbe.LastSelectionMadeByUser AndAlso
              Not IsNothing(rtbe.getSelectedWord) Then
                rtbe.ScrollToCaret()
                rtbe.ScrollLeft()

            Else
                rtbe.LastSearchedText = ""
                UpdateActiveWordType(rtbe)
                checkInput(rtbe)
            End If
        End If

        ' Focus always goes back to the input after a tab change.
        ddInput.Focus()
    End Sub


    Private Sub ctxMyTalleVoDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxMyTalleVoDelete.Click
        Dim w As Word = _myTalleVo.getSelectedWord()
        If w Is Nothing Then
            Return
        End If
        Dim txt As String = ""
        Dim comments As String = ""


        ' The question shows the word's text and either its comment marked with "*" or, without a
        ' comment, the text again. For example, comment "note" becomes "*note".
        txt = w.TextOnly
        comments = w.Comments
        If comments IsNot Nothing AndAlso Not comments.Equals("") Then
            comments = "*" + comments
        Else
            comments = txt
        End If
        FRC_autoresizeStopped = True
        ' No is the default button, so pressing Enter does not delete.
        If Windows.Forms.MessageBox.Show(String.Format(res.GetString("deleteWordQuestion"), txt, comments), res.GetString("deleteWordCaption"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            Cursor = Cursors.WaitCursor

            Dim del_DE_TH As Boolean
            If is_DE_TH() Then
                del_DE_TH = True
            Else
                del_DE_TH = False
            End If
            ' The word is removed from both the MyTalleVo list and the full list, for the current
            ' direction.
            _myTalleVo.DeleteWord(w, rtbMyTalleVo, del_DE_TH)
            _myTalleVo.DeleteWord(w, rtbAllWords, del_DE_TH)
            Cursor = Cursors.Default

        End If
        FRC_autoresizeStopped = False
    End Sub

    Private Sub ctxMyTalleVoEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxMyTalleVoEdit.Click
        openMyTalleVoEditDialog(True)

    End Sub

    Private Sub ctxMyTalleVoNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxMyTalleVoNew.Click
        openMyTalleVoEditDialog(False)
    End Sub

    Private Sub rtbMyTalleVo_DragLeave(sender As Object, e As System.EventArgs) Handles rtbMyTalleVo.DragLeave
        isDragging = False
    End Sub


    ' -----------------------------------------------------------------
    '  All WordLists
    ' -----------------------------------------------------------------  

    ' -----------------------------------------------------------------
    '   RowSelectionChanged allWords
    ' -----------------------------------------------------------------       

    Private Sub wordList_RowSelectionChanged(sender As IWordList, e As MouseEventArgs, w As Word) _
  Handles rtbAllWords.RowSelectionChanged, rtbMyTalleVo.RowSelectionChanged, rtbSearchResult.RowSelectionChanged
        ' Any row change turns fast reading off and resets ddInputOldText, unless the list has no
        ' data.
        fastReadWord = False
        If sender.Data Is Nothing Then
            Return
        End If
        ddInputOldText = ""
        If w IsNot Nothing Then
            sender.LastSelectionMadeByUser = True
            ' wOld remembers the last row chosen, so that a double-click in wordList_MouseDown
            ' takes a word only when it is the same object.
            wOld = w
        End If
    End Sub

    Private Sub wordList_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles rtbAllWords.MouseDown, rtbSelectedWords.MouseDown, rtbMyTalleVo.MouseDown, rtbSearchResult.MouseDown
        ' This flag is set on rtbAllWords for a mouse-down in any of the four lists.
        rtbAllWords.LastSelectionMadeByUser = True
        Dim rtbe As IWordList = sender
        If rtbe Is rtbSelectedWords Then
            ' A double-click in the selected words reads a single Thai word, through readWord when
            ' the reader is running or sound is on, and otherwise through readWordWithCheck.
            If e.Clicks = 2 Then
                If oneThaiWordIsSelected() Then
                    If readApplIsRunning Or sound Then
                        readWord()
                    Else
                        readWordWithCheck()
                    End If
                End If
            Else
                ' apply direct copey 
                Dim w As Word = rtbe.getSelectedWord()
                If w IsNot Nothing Then
                    ' When only the main part is selected, the word is copied without its
                    ' translation. The display flag is set back after the copy.
                    Dim oldShowTextWithTranslation As Boolean = w.ShowTextWithTranslation
                    If rtbSelectedWords.MainIsSelected Then
                        w.ShowTextWithTranslation = False

                    End If
                    isDragging = rtbSelectedWords.IsDragging
                    translationWorking = True
                    copy()
                    w.ShowTextWithTranslation = oldShowTextWithTranslation
                End If
            End If
        Else
            If e.Clicks = 2 Then
                Dim w As Word = rtbe.getSelectedWord()
                ' The word is taken only if the double-clicked word is the same object as the last
                ' row the user selected.
                If wOld Is w Then
                    takeWord(rtbe, w)
                End If
            End If
        End If
        ' Reset focus to the same control
        ActiveControl = rtbe

        ' wait until message loop is empty
        Application.DoEvents()
        ' Focus on control
        rtbe.Focus()

        ' wait until message loop is empty
        Application.DoEvents()
        ' Reset focus to the same control
        ActiveControl = rtbe

    End Sub


    ''' <summary>
    ''' With no word selected, openMyTalleVoEditDialog falls through to opening the dialog for a new
    ''' word.
    ''' </summary>
    Private Sub btnEditMyTalleVo_Click(sender As System.Object, e As System.EventArgs) Handles btnEditMyTalleVo.Click
        openMyTalleVoEditDialog(True)

    End Sub
End Class
