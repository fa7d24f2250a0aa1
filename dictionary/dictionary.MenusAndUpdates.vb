Option Compare Text

Imports System.IO
Imports TortaBex
Imports ET_Learning
Imports DirectoryServerConnector

Partial Public Class dictionary
    Inherits Forms.FormTest

    Friend Const H_DEFAULT As Integer = 650
    Private isDragging As Boolean
    Private isSmall As Boolean      'klein, unterhalb des Beschriftung->nicht anzeigen
    Private isFormClosed As Boolean 'solange dictionary geschlossen, darf nichts mehr nachladen, resizen etc. ausgeführt werden
    Private toUpdateDebug As ArrayList
    Private WithEvents upgAuto As devX.AutoUpgrade
    Private WithEvents menuForm As Forms.frmMenu

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private WithEvents sEngine As DirectoryServerConnector.SearchEngine

#Region "Mein TalleVo neu berechnen"
    Private Sub ctxMyTalleVoRecalc_Click(sender As Object, e As EventArgs) Handles ctxMyTalleVoRecalc.Click
        If MessageBox.Show("Wollen Sie MyTalleVo neu berechnen?", "MyTalleVo neu berechnen?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            _myTalleVo.RecalcFromData(False)
        End If
    End Sub
#End Region

    Private Sub _myTalleVo_UpdateDone() Handles _myTalleVo.UpdateDone
        loadedAfterAll = True 'die Callback-Funktion kann ja eventuell vorm Form_Activated kommen->hier brauchen wir den Status einfach nur um später Input-Language-Changed nicht abzuhandeln
        rtbMyTalleVo.Refresh()
        'end painting and load thread
        setStartupFocus()

        'form finished loading
        Utilities.ApiCalls.BringWindowToTop(MyBase.Handle)
        Activate()

        'Mal an dieser Stelle machen, weil so vielleicht der Fehler in 1.12.3 (Window in Form nicht so groß wie gewollt) behoben wird
        loadStatus = 3
        FRC_autoresizeStopped = False
        FRC_autoResize = myTalleVoFRC_autoresize
        tbPageMyTalleVo.Text = tbPageMyTalleVo.Tag & " (" & _myTalleVo.WordCount & ")"
    End Sub

    Private Sub stbMain_DoubleClick(sender As Object, e As EventArgs) Handles stbMain.DoubleClick
        ' Detailierte Infos zum letzten ET-Update, aber nur, wenn man es nichtversehentlich macht
        Dim fileInfo As String = ""

        'Mögliche Debug-Info (Kommentar):
        If Not toUpdateDebug Is Nothing Then
            For Each toUpdate As devX.Dates In toUpdateDebug
                fileInfo = fileInfo & Environment.NewLine & toUpdate.fileName & ": " & CStr(toUpdate.datLocalFileDate) & " (manifest: " & CStr(toUpdate.datManifestFileDate) & ")"
            Next
            ' Ende der Update-Info
            MessageBox.Show(File.GetLastWriteTime(dataBinPath) & fileInfo)
        End If
    End Sub


#Region "Form Focus, Active"
    Private Sub UpdateUI()
        loadedAfterAll = True
        checkSoundOnOff(True, menuToolsSound, False)
        setStartupFocus()
    End Sub

    Protected Overrides Sub OnActivated(e As EventArgs) 'wird übernommen, nur hier für Hilfe Anzeigen restausführen: HELP->Fokus wieder einsetzen
        isActivated = True
        'Ok, aktivieren und fokusieren, egal was vorher passiert ist, ob hilfe, ein anderes tab, etc.
        If loadStatus > 1 Then 'nicht bei ganz klein, Kommentar nur bei großer Form
            rtbAllWords.ScrollToCaret()

            ddInput.Focus()

            'Context-Help Semaphoren wieder freigeben
            If helpControls_HelpRequested_Raised Then
                helpControls_HelpRequested_Raised = False
                FRC_autoresizeStopped = False 'Kontexthilfe kann Resizen aktivieren/deaktivieren
            End If

            FRC_autoresizeStopped = False
            FRC_autoplaceStopped = False
            isDragging = False
            MyBase.OnActivated(e)
        End If
    End Sub

    Protected Overrides Sub OnDeactivate(ByVal e As EventArgs)
        isActivated = False
        If isDragging Then
            FRC_autoresizeStopped = True
        End If
        MyBase.OnDeactivate(e)
    End Sub

    Private Sub rtbSelectedWords_QueryContinueDrag(sender As Object, e As QueryContinueDragEventArgs) Handles rtbSelectedWords.QueryContinueDrag
        isDragging = True
    End Sub
#End Region

#Region "Help Function"
    Private Sub menuHelpAbout_Click(sender As Object, e As EventArgs) Handles menuHelpAbout.Click
        Dim dlgAbout As New frmAbout()
        FRC_autoresizeStopped = True
        dlgAbout.ShowDialog(Me)
        FRC_autoresizeStopped = False
    End Sub

    Private Sub menuHelpContextHelp_Click(sender As Object, e As EventArgs) Handles menuHelpContextHelp.Click
        menuHelpContextHelp.Checked = Not menuHelpContextHelp.Checked
        checkHelpContextHelp()
    End Sub

    Private Sub helpControls_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles rtbAllWords.HelpRequested, rtbSelectedWords.HelpRequested, rtbMyTalleVo.HelpRequested, rtbSearchResult.HelpRequested, ddInput.HelpRequested2, btnSelect.HelpRequested, btnTranslate.HelpRequested, btnRead.HelpRequested, btnSave.HelpRequested, btnPrint.HelpRequested
        If Not isSmall Then
            helpControls_HelpRequested_Raised = True
            FRC_autoresizeStopped = True
        End If
    End Sub

    Private Sub menuToolsOptions_Click(sender As Object, e As EventArgs) Handles menuToolsOptions.Click
        Dim dlgOptions As New frmOptions()
        FRC_autoresizeStopped = True
        dlgOptions.ShowDialog(Me)
        FRC_autoresizeStopped = False
        If DirectoryServerConnector.Config.WasReset Then
            MyBase.Size = New Size(W_DEFAULT, H_DEFAULT)
            menuToolsSound.Checked = False
            checkSoundOnOff(False, menuToolsSound, True) 'Sound deaktivieren
        End If
        checkAutoPlace(False, False)
        checkAutoresize(False, False)
        checkTranslationType()
        checkFontSize(Nothing, -1) 'neu anordnen, falls Schriftgröße in Optionen geändert wurde
        MyBase.TopMost = DirectoryServerConnector.Config.SettingBoolean(DirectoryServerConnector.Config.settingStrings.FormTopMost)
        DirectoryServerConnector.Config.WasReset = False
    End Sub

    Private Sub menuToolsSound_Click(sender As Object, e As EventArgs) Handles menuToolsSound.Click
        Dim menuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        menuItem.Checked = Not menuItem.Checked
        checkSoundOnOff(False, menuItem, True)
    End Sub

    Private Sub menuHelpHelp_Click(sender As Object, e As EventArgs) Handles menuHelpHelp.Click
        Dim sCultureName As String = UICulture.TwoLetterISOLanguageName
        Dim fileChm As String = Application.StartupPath & "\" & My.Application.Info.Title & "." & sCultureName & ".chm"
        If Not File.Exists(fileChm) Then
            fileChm = Application.StartupPath & "\" & My.Application.Info.Title & ".chm"
        End If
        Help.ShowHelp(Me, fileChm)
    End Sub
#End Region

#Region "MenuBar Paint - Menu wird gerade geöffnet"
    Private Sub menMain_Paint(sender As Object, e As PaintEventArgs) Handles menMain.Paint
        Dim selectedWordListIsActive As Boolean
        If ActiveControl Is rtbSelectedWords Then
            selectedWordListIsActive = True
        Else
            selectedWordListIsActive = False
        End If
        menuFileSaveAs.Enabled = selectedWordListIsActive 'Datei->Markierte Wörter->Speichern unter
        menuFilePrint.Enabled = selectedWordListIsActive 'Datei->Markierte Wörter->Drucken
        menuEditDelete.Enabled = selectedWordListIsActive 'Bearbeiten->Löschen

        If ActiveControl Is ddInput Then 'Bearbeiten->Funktionen, die immer aktiv sind, wenn ddInput aktiv scheint
            menuEditPaste.Enabled = True
            menuEditSelectAll.Enabled = True
            menuEditCut.Enabled = True
            menuEditDelete.Enabled = True
        Else 'Bearbeiten->Funktionen, die nur aktiviert sind, wenn irgendwas markiert ist, die Auswahl sorgt schon dafür, dass nur erlaubte Funktionen aktiv sind, sofern Elemente markiert sind
            menuEditPaste.Enabled = False
            menuEditSelectAll.Enabled = False
            menuEditCut.Enabled = False
        End If
    End Sub

    Private Sub rtbSelectedWordsContextMenu_Paint(sender As Object, e As PaintEventArgs) Handles rtbSelectedWordsContextMenu.Paint
        If ActiveControl Is rtbSelectedWords Then
            ctxCopy.Enabled = (Not (rtbSelectedWords.getSelectedWord() Is Nothing)) 'kopieren
            ctxRead.Enabled = ctxCopy.Enabled AndAlso oneThaiWordIsSelected()
            ctxDelete.Enabled = ctxCopy.Enabled AndAlso rtbSelectedWords.MainIsSelected 'löschen: markiert wenn etwas (click in UpdateSelectedRichTextBox oder SelectionChanged wenn markiert) und Thai an erster Stelle ist (MainIsSelected); delete löscht den ersten markierten!
            ctxSaveAs.Enabled = (rtbSelectedWords.Data.WordListSorted.Count > 0) 'alles anwählbar, wenn Liste nicht leer ist
            ctxPrint.Enabled = ctxSaveAs.Enabled
            ctxDeleteAll.Enabled = ctxSaveAs.Enabled
        Else
            ctxDelete.Enabled = False
        End If
    End Sub
#End Region

#Region "Load Dictionary"
    Private Sub timDiv_Tick(sender As Object, e As EventArgs) Handles timDiv.Tick
        If isLoadingDictionary Then
            timDiv.Enabled = False
            btnNotSelectedDictionary.Enabled = True
            MyBase.Update()
            isLoadingDictionary = False
            ' Sent again 2 s after a load: the splash of a start after a silent one was started
            ' just before runLoad2 sent it, and had no window yet.
            CloseStartForm()
        End If
    End Sub
#End Region

    Private Sub bgWorkerStatus_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        setStatus()
    End Sub

    Private Sub bgWorkerStatus_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
    End Sub

#Region "Event, wenn die Sprache umgestellt wurde"
    Private Sub dictionary_InputLanguageChanged(sender As Object, e As InputLanguageChangedEventArgs) Handles Me.InputLanguageChanged
        If loadedAfterAll And Not IgnoreInputLanguageChanged Then
            setConfigInputLanguage(e.InputLanguage.Culture.LCID) 'für config setzen
            takeWordDone = True
            saveSettings()
        End If
    End Sub
#End Region

    Private Sub dictionary_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        isFormClosed = True
        Try
            saveSettings()
        Catch ex As Exception

        End Try
        closeReadApplication()
        Visible = False 'sobald geschlossen, für Benutzer schon mal verschwinden, bevor er aufwartet, bis sich das Fenster zu schließen versucht
    End Sub

    Private Sub upgAuto_ResponseGot(autoUpgr As devX.AutoUpgrade) Handles upgAuto.ResponseGot
        Me.upgAuto = autoUpgr
        If Not upgAuto Is Nothing Then
            Dim toUpdate As ArrayList = New ArrayList
            If upgAuto.IsUpgradeAvailable(DirectoryServerConnector.Config.BinsPath, False, toUpdate) Then
                toUpdateDebug = toUpdate 'Kommentar: nur für Debug
                NotifyIcon.ShowBalloonTip(30000)
                NotifyIcon.ContextMenuStrip = NotifyIconUpdateContextMenuStrip
                NotifyIconContextMenu_Update.Visible = True
            Else
                toUpdateDebug = Nothing 'nur Debug
            End If
        End If
    End Sub

    Private Sub checkUpdates(asynchronous As Boolean)
        FRC_autoresizeStopped = False
        'load updates normal
        Dim folder As String = GetUpdateFolder()
        Dim strURL As String = "http://updates.example/dotNETupgrade/" & folder & "/manifest.xml"
        If Not asynchronous Then
            upgAuto = devX.AutoUpgrade.Create(strURL)
        Else
            upgAuto = New devX.AutoUpgrade
            devX.AutoUpgrade.Create(upgAuto, strURL)
        End If
        checkUpdatesDone = True
    End Sub

    Private Function GetUpdateFolder() As String
        Return My.Application.Info.ProductName & _
                My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor
    End Function

    Private Sub runUpdate(upgAuto As devX.AutoUpgrade, showConfirmation As Boolean, Optional folder As String = "")
        'Updateordner wichtig, wenn neue Form Folgeversion installieren will!
        Me.Refresh()
        Me.Cursor = Cursors.WaitCursor
        If upgAuto Is Nothing Or (Not folder Is Nothing AndAlso Not folder.Equals("")) Then
            If folder = "" Then
                folder = GetUpdateFolder()
            End If
            upgAuto = devX.AutoUpgrade.Create("http://updates.example/dotNETupgrade/" & folder & "/manifest.xml")
            If upgAuto Is Nothing Then
                FRC_autoresizeStopped = True
                System.Threading.Thread.CurrentThread.CurrentUICulture = Me.UICulture
                MessageBox.Show(res.GetString("noInternetConnectionText"), res.GetString("noInternetConnectionCaption"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                FRC_autoresizeStopped = False
                Me.Cursor = Cursors.Default
                Exit Sub
            End If
        End If

        upgAuto.ApplicationName = My.Application.Info.Title
        If upgAuto.IsUpgradeAvailable(DirectoryServerConnector.Config.BinsPath, False, Nothing) Then
            Me.Cursor = Cursors.Default
            FRC_autoresizeStopped = True
            If Not showConfirmation OrElse MessageBox.Show(String.Format(res.GetString("updateDownloadQuestion"), My.Application.Info.Title), res.GetString("updateCaption"), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                AddHandler upgAuto.UpdateStarted, AddressOf upgAuto_UpdateStarted
                System.Threading.Thread.CurrentThread.CurrentUICulture = Me.UICulture
                setStatus(res.GetString("updateStatusText"), True)
                upgAuto.RunUpgradeBegin(DirectoryServerConnector.Config.BinsPath)
                DoRestartAutomatically = False
            Else
                FRC_autoresizeStopped = False
            End If
        Else
            FRC_autoresizeStopped = True
            System.Threading.Thread.CurrentThread.CurrentUICulture = Me.UICulture
            MessageBox.Show(res.GetString("updateNoNewFilesText"), res.GetString("updateCaption"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            FRC_autoresizeStopped = False
        End If
        System.Threading.Thread.CurrentThread.CurrentUICulture = Me.UICulture
        upgAuto = Nothing
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub upgAuto_UpdateStarted()
        Me.Close()
    End Sub

    Private Sub menuHelpUpgrade_Click(sender As Object, e As EventArgs) Handles menuHelpUpgrade.Click
        runUpdate(upgAuto, True, "")
    End Sub

    Private Sub NotifyIconUpdate_BalloonTipClicked(sender As Object, e As EventArgs) Handles NotifyIcon.BalloonTipClicked
        runUpdate(upgAuto, False, "")
    End Sub

    Private Sub NotifyIconContextMenu_Update_Click(sender As Object, e As EventArgs) Handles NotifyIconContextMenu_Update.Click
        runUpdate(upgAuto, True, "")
    End Sub

    Private Sub NotifyIconUpdate_BalloonTipClosed(sender As Object, e As EventArgs) Handles NotifyIcon.BalloonTipClosed
        FRC_autoresizeStopped = False
    End Sub

    Private Sub NotifyIconUpdate_BalloonTipShown(sender As Object, e As EventArgs) Handles NotifyIcon.BalloonTipShown
        'AutoDownload-bubble und FRC angleichen
        FRC_autoresizeStopped = True
    End Sub

    Private Sub btnMenu_Click(sender As Object, e As EventArgs) Handles btnMenu.Click
        showMenu()
    End Sub

    Private Sub showMenu()
        menuForm = New Forms.frmMenu()
        Dim MIN_WIDTH As Integer = 250  'px
        Dim MIN_HEIGHT As Integer = 300 'px
        Dim BUTTON_LOCATION_X As Integer = btnMenu.Location.X
        Dim BUTTON_LOCATION_Y As Integer = btnMenu.Location.Y + btnMenu.Height
        Dim MENU_HEIGHT As Integer = MIN_HEIGHT
        Dim objProcessing_X As Integer
        Dim objProcessing_Y As Integer

        'positionate form
        Dim objCurrentControl As Control = btnMenu.Parent 'move Form on Parents-Location
        Do Until IsNothing(objCurrentControl) = True
            objProcessing_X = objCurrentControl.Location.X + objCurrentControl.Margin.Left
            objProcessing_Y = objCurrentControl.Location.Y + objCurrentControl.Margin.Top

            objProcessing_X += objCurrentControl.Padding.Left
            objProcessing_Y += objCurrentControl.Padding.Top

            BUTTON_LOCATION_X += objProcessing_X
            BUTTON_LOCATION_Y += objProcessing_Y

            objCurrentControl = objCurrentControl.Parent
        Loop

        'ensure menuForm is visible on Screen
        If BUTTON_LOCATION_Y + MENU_HEIGHT > Screen.PrimaryScreen.WorkingArea.Height Then
            MENU_HEIGHT = Screen.PrimaryScreen.WorkingArea.Height - BUTTON_LOCATION_Y
        End If

        'set location for form
        menuForm.StartPosition = FormStartPosition.Manual
        menuForm.SetBounds(BUTTON_LOCATION_X, BUTTON_LOCATION_Y - 1, MIN_WIDTH, MENU_HEIGHT)
        menuForm.Size = New Size(MIN_WIDTH, MENU_HEIGHT)

        'show menuForm
        Focus()
        Dim objButton As Control = btnMenu
        Dim objButtonLocation As Point = objButton.PointToScreen(New Drawing.Point(0, 0))
        Dim objMenuLocation As Point = New Point(objButtonLocation.X, objButtonLocation.Y + objButton.Height - 2)

        FRC_autoresizeStopped = True
        FRC_autoplaceStopped = True
        menuForm.Show(objMenuLocation)
        FRC_autoresizeStopped = False
        FRC_autoplaceStopped = False
    End Sub

    Private Sub menuForm_ReturnValue(ByVal value As Integer, ByVal dialogResult As DialogResult) Handles menuForm.ReturnValue
        If dialogResult = System.Windows.Forms.DialogResult.OK Then
            Dim lang As String = If(value = 1, "th-de", "de-th")
            If value = 1 Then
                SetCurrentWordType("th")
            Else
                SetCurrentWordType("de")
            End If

            If Not lang.Equals(dict) Then
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                loadDictionary(lang)
                Me.Cursor = System.Windows.Forms.Cursors.Default
            End If
        End If
    End Sub

    Private Sub menuFileDictionary_TH_DE_Click(sender As Object, e As EventArgs) Handles menuFileDictionary_TH_DE.Click
        loadDictionary("th-de")
    End Sub

    Private Sub menuFileDictionary_DE_TH_Click(sender As Object, e As EventArgs) Handles menuFileDictionary_DE_TH.Click
        loadDictionary("de-th")
    End Sub

    Private Sub rbLanguages_CheckedChanged(sender As Object, e As EventArgs) Handles rbLanguagesTh.CheckedChanged, rbLanguagesLs.CheckedChanged, rbLanguagesDe.CheckedChanged
        If rbLanguagesDe.Checked Then
            SetCurrentWordType("de")
        End If
        If rbLanguagesTh.Checked Then
            SetCurrentWordType("th")
        End If
        If rbLanguagesLs.Checked Then
            SetCurrentWordType("ls")
        End If
        ddInput.Focus()
    End Sub

    Private Sub btnNotSelectedDictionary_Click(sender As Object, e As EventArgs) Handles btnNotSelectedDictionary.Click
        'Evtl. Problem: Evtl. wird das Selected-Words-Array durch die Sprachänderung so umsortiert, das keine Einträge mehr übereinstimmen
        If Not sEngine Is Nothing Then
            sEngine.Dispose()
            sEngine = Nothing
        End If
        If Not _myTalleVo Is Nothing Then
            _myTalleVo.Dispose()
            _myTalleVo = Nothing
        End If

        If is_DE_TH() Then
            loadDictionary("th-de")
        Else
            loadDictionary("de-th")
        End If
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
