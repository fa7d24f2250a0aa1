' Main dictionary window. The constructor stops early when another process with the same product
' name is already running; otherwise it sets up resources, culture and size limits. Load builds
' the word-list controls and copies data.bin and data.ser into the data path if they are absent
' there. It then either calls runLoad at once or, for an invisible start, hides and minimizes the
' form with loadStatus 1. runLoad chooses the translation direction and fills the full word list,
' and for a visible start hands on to runLoad2, which loads the personal list, records the data
' file date and starts the update check in the background.
#Region "Imports"
Imports System.Globalization
Imports System.Threading
Imports System.Resources
Imports System.IO
Imports System.IO.Path
Imports System.Drawing.Font
Imports System.Drawing.Printing
Imports System.Threading.Thread
Imports System.Reflection
Imports System.Configuration
Imports Rtf
Imports TortaBex
Imports Utilities
Imports System.Runtime
#End Region

Partial Public Class dictionary
	Inherits Forms.FormTest

#Region "Definitions"
	''' <summary>
	''' Passed to FRC_BORDER_TOP in the constructor, as H_MINIMIZED is passed to
	''' FRC_MINIMIZED_SIZE_HEIGHT, which also bounds the minimum width through
	''' FRC_MINIMIZED_SIZE_WIDTH.
	''' </summary>
	Private Const SPACE_TOP As Integer = 30
	Private Const H_MINIMIZED As Integer = 130

#Region "Fields"
	Private OpacityMin As Double = 0.8
	Private isActivated As Boolean = True
	Private isLoadingDictionary As Boolean = False
	Private colorDiff As Double = 10.0
	Private reOrig As Integer = -1 'Erster Index Suche: -1 oder x-1 sonst
	Private readApplicationSubFolder As String = "read\interface"
	Private isLoadingReadApplication As Boolean = False
	Private helpControls_HelpRequested_Raised As Boolean = False
	Private myTalleVoFRC_autoresize As Boolean = False
	''' <summary>
	''' allWordsGenerator fills rtbAllWords from the shared bins path. myTalleVoGenerator first
	''' reads the personal list from the MyTalleVo storage location and is swapped for a
	''' startup-folder generator at the end of runLoad2.
	''' </summary>
	Private allWordsGenerator, myTalleVoGenerator As GeneratorCustom
	Private registred As Boolean = False
	Private doCheckKey As Boolean = True
	Private IgnoreInputLanguageChanged As Boolean = False
	Private SelectedWordOnTop As Boolean = True
	Private readapplication As String = "salika.exe"
	Private hideStr As String = " hide "
	Private tallevoStr As String = "tallevo"
	Private releaseNr As String = "010704"
	Private takeWordDone As Boolean = False
	Private loadedAfterAll As Boolean = False
	Private InitializeComponentMeDone As Boolean = False
	''' <summary>
	''' resources is keyed to this form's type. User-facing texts come from res, which reads the
	''' "dictionary.text" resources of this assembly through GetString.
	''' </summary>
	Private resources As ResourceManager
	Private res As ResourceManager
	''' <summary>
	''' VB runs field initializers in declaration order, so readapplication, hideStr, tallevoStr
	''' and releaseNr must be declared above this line. The value is "salika.exe hide
	''' tallevo010704".
	''' </summary>
	Private readApplicationCommandLine As String = readapplication & hideStr & tallevoStr & releaseNr
	Private searchResultTermOld As String = ""

	Private loadingFirstTranslation As Boolean = True
	''' <summary>
	''' Holds "de-th" or "th-de". runLoad and runLoad2 each set it from is_DE_TH(), and it names the
	''' data set passed to both generators.
	''' </summary>
	Private dict As String
	Private wordType As String = "de"
	Private loadingLabel As Label = New Label
	Private oldRowStyle As RowStyle = New RowStyle
	Private Shared dataBinPath As String

	Private runLoad2Started As Boolean = False
	Private runLoadDone As Boolean = False
	Private searchGermanThaiGerman As Boolean = True
	''' <summary>
	''' Start stage: 1 after a hidden Load, 2 once runLoad has done its first-time setup, 3 once
	''' runLoad2 has done its. The "&lt; 2" and "&lt; 3" checks run control setup only once per
	''' stage.
	''' </summary>
	Private loadStatus As Integer
	Private readApplicationStartDone As AsyncCallback

	Private WithEvents bgWorkerStatus As New System.ComponentModel.BackgroundWorker

#End Region
#End Region

#Region "Controls"
	Private WithEvents rtbSelectedWordsNotVisible As RichTextBoxMSExt
	Private WithEvents rtbAllWords As WordList
	Private WithEvents rtbSelectedWords As WordList
	Private WithEvents rtbMyTalleVo As WordList
#End Region

	Public Sub New()
		ProfileOptimization.SetProfileRoot(DirectoryServerConnector.Config.SettingsPath)
		ProfileOptimization.StartProfile("Startup.Profile")
		bgWorkerStatus.WorkerReportsProgress = False
		bgWorkerStatus.WorkerSupportsCancellation = False
		AddHandler bgWorkerStatus.DoWork, AddressOf bgWorkerStatus_DoWork
		AddHandler bgWorkerStatus.RunWorkerCompleted, AddressOf bgWorkerStatus_RunWorkerCompleted
		' The running process is itself counted, so a length above 1 means another instance
		' exists. In that case InitializeComponent is never reached.
		If System.Diagnostics.Process.GetProcessesByName(My.Application.Info.ProductName).Length > 1 Then
			Try
				CloseStartForm()
				Me.Close()
			Catch ex As Exception

			End Try
		Else
			resources = New ResourceManager(GetType(dictionary))
			res = New ResourceManager("dictionary.text", Assembly.GetExecutingAssembly())
			readApplicationStartDone = New AsyncCallback(AddressOf ReadApplicationStartCallback)

			' Setting the thread's UI culture from the current culture makes res.GetString return
			' the texts localized for it.
			UICulture = CultureInfo.CurrentCulture
			CurrentThread.CurrentUICulture = UICulture
			FRC_BORDER_TOP = SPACE_TOP
			FRC_BORDER_RIGHT = SPACE_RIGHT

			FRC_MINIMIZED_SIZE_HEIGHT = H_MINIMIZED
			FRC_MINIMIZED_SIZE_WIDTH = W_MINIMIZED
			FRC_MINIMUM_SIZE_WIDTH = FRC_MINIMIZED_SIZE_WIDTH
			InitializeComponent()
		End If

	End Sub

#Region "Fields not handled by designer"
	Private WithEvents _myTalleVo As MyTalleVo

	''' <summary>
	''' Kept in the DefaultValue of a runtime settings property as the string "true" or "false"
	''' rather than as a stored setting value.
	''' </summary>
	Friend Shadows Property DoRestartAutomatically() As Boolean
		Get
			' A missing property reads as True. Otherwise only a DefaultValue equal to the string
			' "true" gives True.
			If My.Settings.Properties("doRestartAutomatically") Is Nothing Then
				Return True
			End If
			Return My.Settings.Properties("doRestartAutomatically").DefaultValue.Equals("true")
		End Get
		Set(value As Boolean)
			Dim prop As SettingsProperty
			If My.Settings.Properties("doRestartAutomatically") Is Nothing Then
				prop = New SettingsProperty("doRestartAutomatically")
				My.Settings.Properties.Add(prop)
			Else
				prop = My.Settings.Properties("doRestartAutomatically")
			End If
			' IIf yields an Object, so the string it stores is exactly what the getter compares
			' against "true".
			prop.DefaultValue = IIf(value, "true", "false")
		End Set
	End Property
	Private WithEvents rtbSearchResult As WordList
	Private UICulture As CultureInfo
	Private setInputLanguageSleep As Integer = setInputLanguageSleep_DEFAULT
	Private ddInputOldText As String = ""
	Private checkUpdatesDone As Boolean = False

#End Region

	Private Sub InitializeComponentMe()
		menuFileDictionary.Visible = False
		TableLayoutPanel3.RowStyles(ROW_IDX_DICT).Height = 0
		If Not InitializeComponentMeDone Then
			Try
				Me.Text = String.Format(res.GetString("dictionary.Text"), My.Application.Info.Title)
				stp1.Text = String.Format("{0}", My.Application.Info.Title)
				menuHelpAbout.Text = String.Format(menuHelpAbout.Text, My.Application.Info.Title)
			Catch ex As Exception
				Windows.Forms.MessageBox.Show("InitializeComponentMe: " & ex.Message)
			End Try
			InitializeComponentMeDone = True
			btnSelect.Enabled = False
			btnTranslate.Enabled = False
			btnSave.Enabled = False
			btnPrint.Enabled = False
			ddInput.Enabled = False
			rtbAllWords.Enabled = False
			btnRead.Enabled = False
			rtbSelectedWords.Enabled = False
			oldRowStyle.Height = TableLayoutPanel3.RowStyles(ROW_IDX_ALLWORDS).Height
			oldRowStyle.SizeType = TableLayoutPanel3.RowStyles(ROW_IDX_ALLWORDS).SizeType
			rtbAllWords.InitData()
			rtbAllWords.DragWordObject = True
			rtbSearchResult.DragWordObject = True
			rtbSelectedWords.InitData()
			rtbSelectedWords.AllowDrop = True
			setProperties(rtbAllWords)
			setProperties(rtbSelectedWords)
			setStatus(res.GetString("loadingData"), True)
			Me.Text = String.Format(res.GetString("dictionary.Text"), My.Application.Info.Title) & " V " & getVersionString()
			rtbAllWords.Dock = DockStyle.Fill
			rtbAllWords.AutoWordSelection = False
			rtbAllWords.ReadOnly2 = True
			rtbAllWords.Font = New Font("Tahoma", 10.0F, FontStyle.Regular)
			rtbAllWords.ContextMenuStrip = rtbAllWordsContextMenu
			rtbAllWords.BorderStyle = BorderStyle.FixedSingle
			rtbAllWords.Cursor = Cursors.Arrow
			rtbAllWords.WordWrap = False
			rtbAllWords.Name = "rtbAllWords"
			rtbAllWords.Margin = New Padding(3, 1, 3, 2)
			hpMain.SetHelpString(rtbAllWords, res.GetString("rtbAllWords.HelpString"))
			rtbSelectedWords.Dock = DockStyle.Fill
			rtbSelectedWords.AllowDrop = True
			rtbSelectedWords.AutoWordSelection = False
			rtbSelectedWords.ReadOnly2 = True
			rtbSelectedWords.Font = GeneratorCustom.fontNormal
			rtbSelectedWords.ContextMenuStrip = rtbSelectedWordsContextMenu
			rtbSelectedWords.WordWrap = False
			rtbSelectedWords.Name = "rtbSelectedWords"
			rtbSelectedWords.BorderStyle = BorderStyle.FixedSingle
			rtbSelectedWords.Cursor = Cursors.Arrow
			hpMain.SetHelpString(rtbSelectedWords, res.GetString("rtbSelectedWords.HelpString"))
			rtbSelectedWordsNotVisible.Font = GeneratorCustom.fontNormal
			rtbSelectedWordsNotVisible.BackColor = Color.White
			rtbSelectedWordsNotVisible.Size = New Size(1, 1)
			Me.SuspendLayout()
			Me.Controls.Add(rtbSelectedWordsNotVisible)
			Me.Controls.Remove(rtbSelectedWordsNotVisible)
			Me.ResumeLayout()
		End If
		toolTips.SetToolTip(btnSave, hpMain.GetHelpString(btnSave))
		toolTips.SetToolTip(btnRead, hpMain.GetHelpString(btnRead))
		toolTips.SetToolTip(btnPrint, hpMain.GetHelpString(btnPrint))
		toolTips.SetToolTip(btnSelect, hpMain.GetHelpString(btnSelect))
		toolTips.SetToolTip(btnTranslate, hpMain.GetHelpString(btnTranslate))
		toolTips.SetToolTip(btnEditMyTalleVo, hpMain.GetHelpString(btnEditMyTalleVo))
		Me.AcceptButton = btnSelect
		Me.Focus()
		If Not DirectoryServerConnector.Config.SettingBoolean(DirectoryServerConnector.Config.settingStrings.alwaysOnTop) Then
			Me.TopMost = False
		End If
	End Sub

	''' <summary>
	''' Load creates the three WordList controls itself, which is why InitializeComponentMe can only
	''' run after they exist.
	''' </summary>
	Private Sub dictionary_Load(sender As Object, e As EventArgs) Handles Me.Load
		Me.SuspendLayout()
		NotifyIcon.BalloonTipText = My.Application.Info.Title & ": " & NotifyIcon.BalloonTipText
		NotifyIconContextMenu_Update.Visible = False
		NotifyIcon.Text = My.Application.Info.Title
		FRC_autoresizeStopped = True
		tbPageSearch.Tag = res.GetString("tbPageSearch_Tag")
		tbPageMyTalleVo.Tag = res.GetString("tbPageMyTalleVo_Tag")
		tbPageAllWords.Text = res.GetString("tbPageAllWords_Text")
		tbPageSearch.Text = CStr(tbPageSearch.Tag)
		tbPageMyTalleVo.Text = CStr(tbPageMyTalleVo.Tag)
		readSettings()
		' A left edge of 0 is taken as no stored position, so the form is placed at the top right
		' instead.
		If Me.Left = 0 Then
			Me.FRC_placeFormTopRight(False)
		End If
		Try
			rtbSelectedWordsNotVisible = New RichTextBoxMSExt() With {.WordWrap = False}
		Catch ex As Exception
			Windows.Forms.MessageBox.Show(ex.Message)
		End Try
		rtbSelectedWords = New WordList(True)
		rtbAllWords = New WordList()
		rtbSearchResult = New WordList()
		Me.Controls.Add(rtbSearchResult)
		Me.Controls.Remove(rtbSearchResult)
		tbPageSearch.Controls.Add(rtbSearchResult)
		setProperties(rtbSearchResult)
		rtbSearchResult.Dock = DockStyle.Fill
		rtbSearchResult.ContextMenuStrip = rtbAllWordsContextMenu
		hpMain.SetHelpString(rtbSearchResult, res.GetString("rtbSearchResult.HelpString"))
		NotifyIcon.Text = My.Application.Info.Title
		rtbMyTalleVo = New WordList()
		dataBinPath = DirectoryServerConnector.Config.getDataBinPath()
		' The data files are copied only when dataBinPath itself is missing, and the parent
		' directory is created first so the copy has a target.
		If Not File.Exists(dataBinPath) Then
			Try
				If Not Directory.Exists(GetDirectoryName(dataBinPath)) Then
					Directory.CreateDirectory(GetDirectoryName(dataBinPath))
				End If
				DirectoryServerConnector.Config.copyBinFile(dataBinPath, "data.bin")
				DirectoryServerConnector.Config.copyBinFile(dataBinPath, "data.ser")
				' The creation time of each copied file is set to its last write time. A failure
				' here is only reported for data.bin and is ignored for data.ser.
				Try
					Dim binFile As String = Combine(GetDirectoryName(dataBinPath), "data.bin")
					File.SetCreationTime(binFile, File.GetLastWriteTime(binFile))
				Catch ex As Exception
					Windows.Forms.MessageBox.Show("Error: " & ex.Message)
				End Try
				Try
					Dim serFile As String = Combine(GetDirectoryName(dataBinPath), "data.ser")
					File.SetCreationTime(serFile, File.GetLastWriteTime(serFile))
				Catch ex As Exception
				End Try
			Catch ex As Exception
				Windows.Forms.MessageBox.Show(res.GetString("binFilesNotCopied") & Environment.NewLine & Environment.NewLine & ex.Message)
				' Automatic restart is switched off before exiting so that the failed copy does
				' not trigger a restart.
				DoRestartAutomatically = False
				' Application.Exit does not return early: the Return ends Load here.
				Application.Exit()
				Return
			End Try
		End If
		allWordsGenerator = New GeneratorCustom(DirectoryServerConnector.Config.BinsPath, Nothing)
		rtbAllWords.Size = New Size(2500, 2500)
		rtbSelectedWords.Size = New Size(2500, 2500)
		tbPageAllWords.Controls.Add(rtbAllWords)
		TableLayoutPanel3.Controls.Add(rtbSelectedWords, 0, ROW_IDX_SELECTEDWORDS)
		InitializeComponentMe()
		' For a visible start the loading continues at once. Otherwise the form stays hidden and
		' minimized with loadStatus 1 until runLoad is called from elsewhere.
		If Me.VisibleStartup Then
			Me.ResumeLayout()
			runLoad()
			Return
		End If
		loadStatus = 1
		FRC_autoresizeStopped = True
		Me.Hide()
		Me.WindowState = FormWindowState.Minimized
	End Sub

	''' <summary>
	''' Guarded by runLoadDone, so after the first call any further call returns at once.
	''' </summary>
	Friend Sub runLoad()
		Dim status As String = "start"
		Try
			If runLoadDone Then
				Return
			End If
			runLoadDone = True
			ddInput.Enabled = False
			TableLayoutTranslationDirection.Controls.Remove(btnNotSelectedDictionary)
			TableLayoutTranslationDirection.Controls.Remove(btnSelectedDictionary)
			TableLayoutPanel3.RowStyles(ROW_IDX_DICT).Height = 0
			TableLayoutPanel3.RowStyles(ROW_IDX_DICT).SizeType = SizeType.Absolute
			status = String.Format("Checking translation direction start ({0})", dataBinPath)
			Dim binPath As String
			' The th-de data file name comes from the de-th one by replacing ".bin", for example
			' "data.bin" becomes "datat.bin". Replace changes every ".bin" in the whole path, not
			' only the extension.
			If is_DE_TH() Then
				dict = "de-th"
				binPath = dataBinPath
				rtbSelectedWords.WriteWordBold = True
			Else
				dict = "th-de"
				binPath = dataBinPath.Replace(".bin", "t.bin")
				rtbSelectedWords.WriteWordBold = False
			End If
			status = "Loading " & dict
			_myTalleVo = New MyTalleVo(rtbMyTalleVo, rtbAllWords, binPath)
			status = "My TalleVo loaded"
			myTalleVoGenerator = New GeneratorCustom(_myTalleVo.StorageLocation, Nothing)
			' On the first pass the form is kept invisible while it takes its normal size and the
			' tray icon is shown. A later pass empties the input box and all four word lists.
			If loadStatus < 2 Then
				Me.Visible = False
				FRC_autoresizeStopped = True
				FRC_normalSize()
				FRC_autoresizeStopped = True
				Me.Opacity = 1
				NotifyIcon.Visible = True
				loadStatus = 2
				status = "Set Properties to text field start. empty=" & CStr(rtbAllWords Is Nothing)
				setProperties(rtbAllWords)
				status = "Set Properties to text field done."
				rtbAllWords.Text = stp2.Text
			Else
				status = "Text fields: empty=" & CStr(rtbAllWords Is Nothing) & CStr(rtbMyTalleVo Is Nothing) & CStr(rtbSelectedWords Is Nothing)
				ddInput.Text = ""
				ddInput.Update()
				status &= "."
				rtbAllWords.clear()
				rtbAllWords.Update()
				status &= "."
				rtbMyTalleVo.clear()
				rtbMyTalleVo.Update()
				status &= "."
				rtbSelectedWords.clear()
				status &= "."
				rtbSelectedWords.Update()
				status &= "."
				rtbSearchResult.clear()
				rtbSearchResult.Update()
				status &= "."
				checkInputSearch()
				status &= "."
			End If
			status = "checkFontSize1"
			checkFontSize(Nothing, -1)
			status = "checkFontSize2"
			status = "Loading data start"
			' Once loadStatus is 2 or more, the old generator is disposed and a fresh one is built
			' before the word list is loaded again.
			If loadStatus >= 2 Then
				allWordsGenerator.Dispose()
				allWordsGenerator = Nothing
				allWordsGenerator = New GeneratorCustom(DirectoryServerConnector.Config.BinsPath, Nothing)
			End If
			allWordsGenerator.deserializeData(dict, rtbAllWords, False)
			status = "Loading data end"
			status = "My Thai set data start."
			rtbMyTalleVo.InitData()
			status = "My Thai set data end."
			If loadStatus < 3 Then
				status = "My Thai set text field start."
				Me.Controls.Add(rtbMyTalleVo)
				Me.Controls.Remove(rtbMyTalleVo)
				tbPageMyTalleVo.Controls.Add(rtbMyTalleVo)
				status = "My Thai set text field end."
				setStatus(res.GetString("preparingData"), True)
				loadingLabel.Text = stp2.Text
				loadingLabel.Refresh()
				rtbAllWords.Controls.Remove(loadingLabel)
			End If
			If Me.VisibleStartup Then
				runLoad2()
			End If
		Catch ex As Exception
			' The message is prefixed with the last step reached, for example "Loading th-de: "
			' followed by the original message, so the failing step can be seen.
			Throw New Exception(status & ": " & ex.Message)
		End Try
		' Reached only when no exception was thrown, and, for a visible start, after runLoad2 has
		' finished.
		Me.setMinimumSize()
	End Sub

	''' <summary>
	''' The first-time setup in this method depends on runLoad having set dict and created
	''' _myTalleVo and myTalleVoGenerator.
	''' </summary>
	Friend Sub runLoad2()
		runLoad2Started = True
		setStatus(res.GetString("preparingData"), True)
		' On the first pass the window is shown and brought to the front. DoEvents lets it paint
		' before the personal data loads.
		If loadStatus < 3 Then
			Me.Visible = True
			ApiCalls.BringWindowToTop(Me.Handle)
			Me.Activate()
			Me.Refresh()
			Application.DoEvents()
			Me.Activate()
			Me.Refresh()
		End If
		rtbMyTalleVo.InitData()
		If loadStatus < 3 Then
			rtbMyTalleVo.Size = New Size(Me.Width, 2)
			Me.Controls.Add(rtbMyTalleVo)
			Me.Controls.Remove(rtbMyTalleVo)
			tbPageMyTalleVo.Controls.Add(rtbMyTalleVo)
			setProperties(rtbMyTalleVo)
			rtbMyTalleVo.DragWordObject = True
			rtbMyTalleVo.Dock = DockStyle.Fill
			rtbMyTalleVo.ContextMenuStrip = rtbMyTalleVoContextMenu
			hpMain.SetHelpString(rtbMyTalleVo, res.GetString("rtbMyTalleVoResult.HelpString"))
			CloseStartForm()
			DirectoryServerConnector.Connection.isConnected = True
		End If
		' A True result is treated as personal data older than version 3.0.0. The user is told,
		' the form closes, and the rest of the startup is skipped.
		If myTalleVoGenerator.deserializeData(dict, rtbMyTalleVo, True) Then
			Windows.Forms.MessageBox.Show("Upgrading an older Version than 3.0.0 is not possible.")
			Me.Close()
			Return
		End If
		setStatus()
		' The tab shows its tag plus the word count, for example "My TalleVo (12)".
		tbPageMyTalleVo.Text = tbPageMyTalleVo.Tag & " (" & _myTalleVo.WordCount & ")"
		Me.Refresh()
		checkSoundOnOff(True, menuToolsSound, False)
		Dim binPath As String
		If is_DE_TH() Then
			dict = "de-th"
			binPath = dataBinPath
		Else
			dict = "th-de"
			binPath = dataBinPath.Replace(".bin", "t.bin")
		End If
		' The write time of the current direction's data file is recorded. If the file is absent,
		' DateTime.MinValue is stored for that direction instead.
		If File.Exists(binPath) Then
			_myTalleVo.setDataBinDate(dict, File.GetLastWriteTime(binPath))
		Else
			If dict.Equals("de-th") Then
				_myTalleVo.Settings.de_th_databinDate = DateTime.MinValue
			Else
				_myTalleVo.Settings.th_de_databinDate = DateTime.MinValue
			End If
			_myTalleVo.Settings.Save()
		End If
		Dim updateStatus As Integer
		If dict.Equals("de-th") Then
			updateStatus = _myTalleVo.Settings.de_th_Status
		Else
			updateStatus = _myTalleVo.Settings.th_de_Status
		End If
		' A refresh of the personal list runs only when the data file exists, the direction's
		' update status is 2, and there are personal words in either the personal list or the full
		' word list.
		If File.Exists(binPath) AndAlso updateStatus = 2 Then
			If _myTalleVo.WordCount > 0 OrElse rtbAllWords.Data.gjaltaDexMyTalleVo().Count > 0 Then
				' The current auto-resize setting is kept in myTalleVoFRC_autoresize before
				' auto-resize is turned off for the refresh.
				myTalleVoFRC_autoresize = FRC_autoResize
				FRC_autoResize = False
				_myTalleVo.RefreshAfterUpdate()
			End If
		End If
		loadedAfterAll = True
		setStartupFocus()
		FRC_autoresizeStopped = False
		' The chosen direction is written back to the shared settings so that a later start can
		' read it.
		Utilities.Config.Settings("is_DE_TH") = is_DE_TH()
		If loadStatus < 3 Then
			ApiCalls.BringWindowToTop(Me.Handle)
			loadStatus = 3
		End If
		isLoadingDictionary = True
		' isLoadingDictionary is raised and timDiv is started with a 2000 ms interval.
		timDiv.Interval = 2000
		timDiv.Enabled = True
		rtbAllWords.Text = ""
		rtbAllWords.Refresh()
		UpdateActiveWordType(rtbAllWords)
		FRC_autoresizeStopped = True
		' BeginInvoke runs checkUpdates(True) on a thread-pool thread without a callback, so
		' startup does not wait for the update check. Only an error from starting the call is
		' shown.
		Dim checkUpdate As CheckUpdateDelegate = New CheckUpdateDelegate(AddressOf checkUpdates)
		Try
			checkUpdate.BeginInvoke(True, Nothing, Nothing)
		Catch ex As Exception
			Windows.Forms.MessageBox.Show(Me, ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1)
		End Try
		setInputLanguage()
		' myTalleVoGenerator is replaced by a generator for the startup folder only after the
		' personal data has been loaded through the old one.
		myTalleVoGenerator.Dispose()
		myTalleVoGenerator = New GeneratorCustom(Application.StartupPath, Nothing)
		FRC_autoresizeStopped = False
	End Sub

End Class
