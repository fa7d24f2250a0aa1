Partial Class dictionary
    Inherits Forms.FormTest

    'HINWEIS: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dictionary))
        Me.stbMain = New System.Windows.Forms.StatusStrip()
        Me.stp1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stp2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.menMain = New System.Windows.Forms.MenuStrip()
        Me.menuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileDictionary = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileDictionary_DE_TH = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileDictionary_TH_DE = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFileSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuFilePrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuFileExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuEditCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuEditCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuEditPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuEditDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuEditSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuToolsOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuToolsSound = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelpHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelpContextHelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuHelpUpgrade = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuHelpAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnMenu = New ET_Learning.MenuButton()
        Me.pnlLanguages = New System.Windows.Forms.Panel()
        Me.rbLanguagesTh = New System.Windows.Forms.RadioButton()
        Me.rbLanguagesLs = New System.Windows.Forms.RadioButton()
        Me.rbLanguagesDe = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnEditMyTalleVo = New System.Windows.Forms.Button()
        Me.btnSelect = New System.Windows.Forms.Button()
        Me.imgList = New System.Windows.Forms.ImageList(Me.components)
        Me.btnTest = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnRead = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.btnTranslate = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.tabAllWords = New System.Windows.Forms.TabControl()
        Me.tbPageAllWords = New System.Windows.Forms.TabPage()
        Me.tbPageMyTalleVo = New System.Windows.Forms.TabPage()
        Me.tbPageSearch = New System.Windows.Forms.TabPage()
        Me.TableLayoutTranslationDirection = New System.Windows.Forms.TableLayoutPanel()
        Me.btnSelectedDictionary = New System.Windows.Forms.Button()
        Me.btnNotSelectedDictionary = New System.Windows.Forms.Button()
        Me.tblInputField = New System.Windows.Forms.TableLayoutPanel()
        Me.ddInput = New TextFieldExt.txtExt()
        Me.hpMain = New System.Windows.Forms.HelpProvider()
        Me.rtbAllWordsContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxTake = New System.Windows.Forms.ToolStripMenuItem()
        Me.rtbSelectedWordsContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxDeleteAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxRead = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotifyIconUpdateContextMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NotifyIconContextMenu_Update = New System.Windows.Forms.ToolStripMenuItem()
        Me.rtbMyTalleVoContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxMyTalleVoNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxMyTalleVoEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxMyTalleVoDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxMyTalleVoRecalc = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.sfdSelectedWords = New System.Windows.Forms.SaveFileDialog()
        Me.NotifyIcon = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.timDiv = New System.Windows.Forms.Timer(Me.components)
        Me.WordTypeChangedEventHandlerBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.WordTypeChangedDelegateBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.stbMain.SuspendLayout()
        Me.menMain.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.pnlLanguages.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.tabAllWords.SuspendLayout()
        Me.TableLayoutTranslationDirection.SuspendLayout()
        Me.tblInputField.SuspendLayout()
        Me.rtbAllWordsContextMenu.SuspendLayout()
        Me.rtbSelectedWordsContextMenu.SuspendLayout()
        Me.NotifyIconUpdateContextMenuStrip.SuspendLayout()
        Me.rtbMyTalleVoContextMenu.SuspendLayout()
        CType(Me.WordTypeChangedEventHandlerBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WordTypeChangedDelegateBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'stbMain
        '
        Me.stbMain.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.stbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stp1, Me.stp2})
        resources.ApplyResources(Me.stbMain, "stbMain")
        Me.stbMain.Name = "stbMain"
        Me.hpMain.SetShowHelp(Me.stbMain, CType(resources.GetObject("stbMain.ShowHelp"), Boolean))
        Me.stbMain.ShowItemToolTips = True
        '
        'stp1
        '
        Me.stp1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.stp1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.stp1.LinkColor = System.Drawing.Color.Blue
        Me.stp1.Name = "stp1"
        resources.ApplyResources(Me.stp1, "stp1")
        '
        'stp2
        '
        Me.stp2.Name = "stp2"
        resources.ApplyResources(Me.stp2, "stp2")
        Me.stp2.Spring = True
        '
        'menMain
        '
        Me.menMain.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.menMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuFile, Me.menuEdit, Me.menuTools, Me.menuHelp})
        resources.ApplyResources(Me.menMain, "menMain")
        Me.menMain.Name = "menMain"
        Me.hpMain.SetShowHelp(Me.menMain, CType(resources.GetObject("menMain.ShowHelp"), Boolean))
        '
        'menuFile
        '
        Me.menuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuFileDictionary, Me.menuFileSaveAs, Me.menuFilePrint, Me.ToolStripSeparator1, Me.menuFileExit})
        Me.menuFile.Name = "menuFile"
        resources.ApplyResources(Me.menuFile, "menuFile")
        '
        'menuFileDictionary
        '
        Me.menuFileDictionary.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuFileDictionary_DE_TH, Me.menuFileDictionary_TH_DE})
        Me.menuFileDictionary.Name = "menuFileDictionary"
        resources.ApplyResources(Me.menuFileDictionary, "menuFileDictionary")
        '
        'menuFileDictionary_DE_TH
        '
        Me.menuFileDictionary_DE_TH.Name = "menuFileDictionary_DE_TH"
        resources.ApplyResources(Me.menuFileDictionary_DE_TH, "menuFileDictionary_DE_TH")
        '
        'menuFileDictionary_TH_DE
        '
        Me.menuFileDictionary_TH_DE.Name = "menuFileDictionary_TH_DE"
        resources.ApplyResources(Me.menuFileDictionary_TH_DE, "menuFileDictionary_TH_DE")
        '
        'menuFileSaveAs
        '
        resources.ApplyResources(Me.menuFileSaveAs, "menuFileSaveAs")
        Me.menuFileSaveAs.Name = "menuFileSaveAs"
        '
        'menuFilePrint
        '
        resources.ApplyResources(Me.menuFilePrint, "menuFilePrint")
        Me.menuFilePrint.Name = "menuFilePrint"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'menuFileExit
        '
        Me.menuFileExit.Name = "menuFileExit"
        resources.ApplyResources(Me.menuFileExit, "menuFileExit")
        '
        'menuEdit
        '
        Me.menuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuEditCut, Me.menuEditCopy, Me.menuEditPaste, Me.menuEditDelete, Me.ToolStripSeparator2, Me.menuEditSelectAll})
        Me.menuEdit.Name = "menuEdit"
        resources.ApplyResources(Me.menuEdit, "menuEdit")
        '
        'menuEditCut
        '
        resources.ApplyResources(Me.menuEditCut, "menuEditCut")
        Me.menuEditCut.Name = "menuEditCut"
        '
        'menuEditCopy
        '
        resources.ApplyResources(Me.menuEditCopy, "menuEditCopy")
        Me.menuEditCopy.Name = "menuEditCopy"
        '
        'menuEditPaste
        '
        resources.ApplyResources(Me.menuEditPaste, "menuEditPaste")
        Me.menuEditPaste.Name = "menuEditPaste"
        '
        'menuEditDelete
        '
        resources.ApplyResources(Me.menuEditDelete, "menuEditDelete")
        Me.menuEditDelete.Name = "menuEditDelete"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'menuEditSelectAll
        '
        Me.menuEditSelectAll.Name = "menuEditSelectAll"
        resources.ApplyResources(Me.menuEditSelectAll, "menuEditSelectAll")
        '
        'menuTools
        '
        Me.menuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuToolsOptions, Me.menuToolsSound})
        Me.menuTools.Name = "menuTools"
        resources.ApplyResources(Me.menuTools, "menuTools")
        '
        'menuToolsOptions
        '
        Me.menuToolsOptions.Name = "menuToolsOptions"
        resources.ApplyResources(Me.menuToolsOptions, "menuToolsOptions")
        '
        'menuToolsSound
        '
        resources.ApplyResources(Me.menuToolsSound, "menuToolsSound")
        Me.menuToolsSound.Name = "menuToolsSound"
        '
        'menuHelp
        '
        Me.menuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuHelpHelp, Me.menuHelpContextHelp, Me.menuHelpUpgrade, Me.ToolStripMenuItem1, Me.menuHelpAbout})
        Me.menuHelp.Name = "menuHelp"
        resources.ApplyResources(Me.menuHelp, "menuHelp")
        '
        'menuHelpHelp
        '
        resources.ApplyResources(Me.menuHelpHelp, "menuHelpHelp")
        Me.menuHelpHelp.Name = "menuHelpHelp"
        '
        'menuHelpContextHelp
        '
        resources.ApplyResources(Me.menuHelpContextHelp, "menuHelpContextHelp")
        Me.menuHelpContextHelp.Name = "menuHelpContextHelp"
        '
        'menuHelpUpgrade
        '
        Me.menuHelpUpgrade.Image = My.Resources.Resources.Web
        Me.menuHelpUpgrade.Name = "menuHelpUpgrade"
        resources.ApplyResources(Me.menuHelpUpgrade, "menuHelpUpgrade")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'menuHelpAbout
        '
        Me.menuHelpAbout.Name = "menuHelpAbout"
        resources.ApplyResources(Me.menuHelpAbout, "menuHelpAbout")
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.btnMenu, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.pnlLanguages, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel1, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel2, 1, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel1, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.tabAllWords, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutTranslationDirection, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.tblInputField, 0, 1)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.hpMain.SetShowHelp(Me.TableLayoutPanel3, CType(resources.GetObject("TableLayoutPanel3.ShowHelp"), Boolean))
        '
        'btnMenu
        '
        Me.btnMenu.BackColor = System.Drawing.SystemColors.Menu
        Me.btnMenu.FlatAppearance.BorderColor = System.Drawing.SystemColors.MenuHighlight
        Me.btnMenu.FlatAppearance.BorderSize = 0
        Me.btnMenu.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.btnMenu.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.MenuHighlight
        resources.ApplyResources(Me.btnMenu, "btnMenu")
        Me.btnMenu.ForeColor = System.Drawing.SystemColors.MenuText
        Me.btnMenu.Name = "btnMenu"
        Me.hpMain.SetShowHelp(Me.btnMenu, CType(resources.GetObject("btnMenu.ShowHelp"), Boolean))
        Me.btnMenu.UseVisualStyleBackColor = False
        '
        'pnlLanguages
        '
        Me.pnlLanguages.Controls.Add(Me.rbLanguagesTh)
        Me.pnlLanguages.Controls.Add(Me.rbLanguagesLs)
        Me.pnlLanguages.Controls.Add(Me.rbLanguagesDe)
        resources.ApplyResources(Me.pnlLanguages, "pnlLanguages")
        Me.pnlLanguages.Name = "pnlLanguages"
        Me.hpMain.SetShowHelp(Me.pnlLanguages, CType(resources.GetObject("pnlLanguages.ShowHelp"), Boolean))
        '
        'rbLanguagesTh
        '
        resources.ApplyResources(Me.rbLanguagesTh, "rbLanguagesTh")
        Me.rbLanguagesTh.FlatAppearance.BorderSize = 0
        Me.rbLanguagesTh.FlatAppearance.CheckedBackColor = System.Drawing.SystemColors.ActiveCaption
        Me.rbLanguagesTh.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveCaption
        Me.rbLanguagesTh.Image = My.Resources.Resources.th_button
        Me.rbLanguagesTh.Name = "rbLanguagesTh"
        Me.hpMain.SetShowHelp(Me.rbLanguagesTh, CType(resources.GetObject("rbLanguagesTh.ShowHelp"), Boolean))
        Me.rbLanguagesTh.TabStop = True
        Me.toolTips.SetToolTip(Me.rbLanguagesTh, resources.GetString("rbLanguagesTh.ToolTip"))
        Me.rbLanguagesTh.UseVisualStyleBackColor = True
        '
        'rbLanguagesLs
        '
        resources.ApplyResources(Me.rbLanguagesLs, "rbLanguagesLs")
        Me.rbLanguagesLs.FlatAppearance.BorderSize = 0
        Me.rbLanguagesLs.FlatAppearance.CheckedBackColor = System.Drawing.SystemColors.ActiveCaption
        Me.rbLanguagesLs.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveCaption
        Me.rbLanguagesLs.Image = My.Resources.Resources.ls_button
        Me.rbLanguagesLs.Name = "rbLanguagesLs"
        Me.hpMain.SetShowHelp(Me.rbLanguagesLs, CType(resources.GetObject("rbLanguagesLs.ShowHelp"), Boolean))
        Me.rbLanguagesLs.TabStop = True
        Me.toolTips.SetToolTip(Me.rbLanguagesLs, resources.GetString("rbLanguagesLs.ToolTip"))
        Me.rbLanguagesLs.UseVisualStyleBackColor = True
        '
        'rbLanguagesDe
        '
        resources.ApplyResources(Me.rbLanguagesDe, "rbLanguagesDe")
        Me.rbLanguagesDe.BackColor = System.Drawing.SystemColors.Control
        Me.rbLanguagesDe.FlatAppearance.BorderSize = 0
        Me.rbLanguagesDe.FlatAppearance.CheckedBackColor = System.Drawing.SystemColors.ActiveCaption
        Me.rbLanguagesDe.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveCaption
        Me.rbLanguagesDe.Image = My.Resources.Resources.de_button
        Me.rbLanguagesDe.Name = "rbLanguagesDe"
        Me.hpMain.SetShowHelp(Me.rbLanguagesDe, CType(resources.GetObject("rbLanguagesDe.ShowHelp"), Boolean))
        Me.rbLanguagesDe.TabStop = True
        Me.toolTips.SetToolTip(Me.rbLanguagesDe, resources.GetString("rbLanguagesDe.ToolTip"))
        Me.rbLanguagesDe.UseVisualStyleBackColor = False
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.btnEditMyTalleVo, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSelect, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnTest, 0, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.hpMain.SetShowHelp(Me.TableLayoutPanel1, CType(resources.GetObject("TableLayoutPanel1.ShowHelp"), Boolean))
        '
        'btnEditMyTalleVo
        '
        resources.ApplyResources(Me.btnEditMyTalleVo, "btnEditMyTalleVo")
        Me.hpMain.SetHelpString(Me.btnEditMyTalleVo, resources.GetString("btnEditMyTalleVo.HelpString"))
        Me.btnEditMyTalleVo.Image = My.Resources.Resources.EditTableHS
        Me.btnEditMyTalleVo.Name = "btnEditMyTalleVo"
        Me.hpMain.SetShowHelp(Me.btnEditMyTalleVo, CType(resources.GetObject("btnEditMyTalleVo.ShowHelp"), Boolean))
        Me.btnEditMyTalleVo.UseVisualStyleBackColor = True
        '
        'btnSelect
        '
        resources.ApplyResources(Me.btnSelect, "btnSelect")
        Me.hpMain.SetHelpString(Me.btnSelect, resources.GetString("btnSelect.HelpString"))
        Me.btnSelect.ImageList = Me.imgList
        Me.btnSelect.Name = "btnSelect"
        Me.hpMain.SetShowHelp(Me.btnSelect, CType(resources.GetObject("btnSelect.ShowHelp"), Boolean))
        Me.btnSelect.UseVisualStyleBackColor = True
        '
        'imgList
        '
        Me.imgList.ImageStream = CType(resources.GetObject("imgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgList.TransparentColor = System.Drawing.SystemColors.Control
        Me.imgList.Images.SetKeyName(0, "")
        Me.imgList.Images.SetKeyName(1, "")
        Me.imgList.Images.SetKeyName(2, "")
        Me.imgList.Images.SetKeyName(3, "")
        Me.imgList.Images.SetKeyName(4, "")
        Me.imgList.Images.SetKeyName(5, "saveHS.png")
        Me.imgList.Images.SetKeyName(6, "PrintHS.png")
        Me.imgList.Images.SetKeyName(7, "fSEARCH_00.gif")
        Me.imgList.Images.SetKeyName(8, "hourglass.gif")
        '
        'btnTest
        '
        resources.ApplyResources(Me.btnTest, "btnTest")
        Me.btnTest.Name = "btnTest"
        Me.hpMain.SetShowHelp(Me.btnTest, CType(resources.GetObject("btnTest.ShowHelp"), Boolean))
        Me.btnTest.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.btnSave, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.btnRead, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.btnPrint, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.btnTranslate, 0, 1)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.hpMain.SetShowHelp(Me.TableLayoutPanel2, CType(resources.GetObject("TableLayoutPanel2.ShowHelp"), Boolean))
        '
        'btnSave
        '
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.hpMain.SetHelpString(Me.btnSave, resources.GetString("btnSave.HelpString"))
        Me.btnSave.Image = My.Resources.Resources.save
        Me.btnSave.Name = "btnSave"
        Me.hpMain.SetShowHelp(Me.btnSave, CType(resources.GetObject("btnSave.ShowHelp"), Boolean))
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnRead
        '
        resources.ApplyResources(Me.btnRead, "btnRead")
        Me.hpMain.SetHelpString(Me.btnRead, resources.GetString("btnRead.HelpString"))
        Me.btnRead.ImageList = Me.imgList
        Me.btnRead.Name = "btnRead"
        Me.hpMain.SetShowHelp(Me.btnRead, CType(resources.GetObject("btnRead.ShowHelp"), Boolean))
        Me.btnRead.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        resources.ApplyResources(Me.btnPrint, "btnPrint")
        Me.hpMain.SetHelpString(Me.btnPrint, resources.GetString("btnPrint.HelpString"))
        Me.btnPrint.Image = My.Resources.Resources.PrintHS
        Me.btnPrint.Name = "btnPrint"
        Me.hpMain.SetShowHelp(Me.btnPrint, CType(resources.GetObject("btnPrint.ShowHelp"), Boolean))
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'btnTranslate
        '
        resources.ApplyResources(Me.btnTranslate, "btnTranslate")
        Me.hpMain.SetHelpString(Me.btnTranslate, resources.GetString("btnTranslate.HelpString"))
        Me.btnTranslate.Image = My.Resources.Resources.RepeatHS
        Me.btnTranslate.Name = "btnTranslate"
        Me.hpMain.SetShowHelp(Me.btnTranslate, CType(resources.GetObject("btnTranslate.ShowHelp"), Boolean))
        Me.btnTranslate.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ControlDarkDark
        Me.TableLayoutPanel3.SetColumnSpan(Me.Panel1, 2)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        Me.hpMain.SetShowHelp(Me.Panel1, CType(resources.GetObject("Panel1.ShowHelp"), Boolean))
        '
        'tabAllWords
        '
        Me.tabAllWords.Controls.Add(Me.tbPageAllWords)
        Me.tabAllWords.Controls.Add(Me.tbPageMyTalleVo)
        Me.tabAllWords.Controls.Add(Me.tbPageSearch)
        resources.ApplyResources(Me.tabAllWords, "tabAllWords")
        Me.tabAllWords.ImageList = Me.imgList
        Me.tabAllWords.Name = "tabAllWords"
        Me.tabAllWords.SelectedIndex = 0
        Me.hpMain.SetShowHelp(Me.tabAllWords, CType(resources.GetObject("tabAllWords.ShowHelp"), Boolean))
        '
        'tbPageAllWords
        '
        resources.ApplyResources(Me.tbPageAllWords, "tbPageAllWords")
        Me.tbPageAllWords.Name = "tbPageAllWords"
        Me.hpMain.SetShowHelp(Me.tbPageAllWords, CType(resources.GetObject("tbPageAllWords.ShowHelp"), Boolean))
        Me.tbPageAllWords.UseVisualStyleBackColor = True
        '
        'tbPageMyTalleVo
        '
        resources.ApplyResources(Me.tbPageMyTalleVo, "tbPageMyTalleVo")
        Me.tbPageMyTalleVo.Name = "tbPageMyTalleVo"
        Me.hpMain.SetShowHelp(Me.tbPageMyTalleVo, CType(resources.GetObject("tbPageMyTalleVo.ShowHelp"), Boolean))
        Me.tbPageMyTalleVo.Tag = ""
        Me.tbPageMyTalleVo.UseVisualStyleBackColor = True
        '
        'tbPageSearch
        '
        resources.ApplyResources(Me.tbPageSearch, "tbPageSearch")
        Me.tbPageSearch.Name = "tbPageSearch"
        Me.hpMain.SetShowHelp(Me.tbPageSearch, CType(resources.GetObject("tbPageSearch.ShowHelp"), Boolean))
        Me.tbPageSearch.Tag = ""
        Me.tbPageSearch.UseVisualStyleBackColor = True
        '
        'TableLayoutTranslationDirection
        '
        resources.ApplyResources(Me.TableLayoutTranslationDirection, "TableLayoutTranslationDirection")
        Me.TableLayoutTranslationDirection.Controls.Add(Me.btnSelectedDictionary, 0, 0)
        Me.TableLayoutTranslationDirection.Controls.Add(Me.btnNotSelectedDictionary, 2, 0)
        Me.TableLayoutTranslationDirection.Name = "TableLayoutTranslationDirection"
        Me.hpMain.SetShowHelp(Me.TableLayoutTranslationDirection, CType(resources.GetObject("TableLayoutTranslationDirection.ShowHelp"), Boolean))
        '
        'btnSelectedDictionary
        '
        resources.ApplyResources(Me.btnSelectedDictionary, "btnSelectedDictionary")
        Me.btnSelectedDictionary.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnSelectedDictionary.BackgroundImage = My.Resources.Resources.german_small_op1
        Me.btnSelectedDictionary.FlatAppearance.BorderSize = 0
        Me.btnSelectedDictionary.FlatAppearance.MouseOverBackColor = System.Drawing.Color.White
        Me.btnSelectedDictionary.Name = "btnSelectedDictionary"
        Me.hpMain.SetShowHelp(Me.btnSelectedDictionary, CType(resources.GetObject("btnSelectedDictionary.ShowHelp"), Boolean))
        Me.btnSelectedDictionary.UseVisualStyleBackColor = False
        '
        'btnNotSelectedDictionary
        '
        resources.ApplyResources(Me.btnNotSelectedDictionary, "btnNotSelectedDictionary")
        Me.btnNotSelectedDictionary.BackgroundImage = My.Resources.Resources.thai_small_op1
        Me.btnNotSelectedDictionary.FlatAppearance.BorderSize = 0
        Me.btnNotSelectedDictionary.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.HotTrack
        Me.btnNotSelectedDictionary.Name = "btnNotSelectedDictionary"
        Me.hpMain.SetShowHelp(Me.btnNotSelectedDictionary, CType(resources.GetObject("btnNotSelectedDictionary.ShowHelp"), Boolean))
        Me.btnNotSelectedDictionary.UseVisualStyleBackColor = True
        '
        'tblInputField
        '
        resources.ApplyResources(Me.tblInputField, "tblInputField")
        Me.tblInputField.Controls.Add(Me.ddInput, 0, 0)
        Me.tblInputField.Name = "tblInputField"
        Me.hpMain.SetShowHelp(Me.tblInputField, CType(resources.GetObject("tblInputField.ShowHelp"), Boolean))
        '
        'ddInput
        '
        resources.ApplyResources(Me.ddInput, "ddInput")
        Me.ddInput.Name = "ddInput"
        Me.ddInput.SelectedText = ""
        Me.hpMain.SetShowHelp(Me.ddInput, CType(resources.GetObject("ddInput.ShowHelp"), Boolean))
        '
        'rtbAllWordsContextMenu
        '
        Me.rtbAllWordsContextMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.rtbAllWordsContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxTake})
        Me.rtbAllWordsContextMenu.Name = "rtbAllWordsContextMenu"
        Me.hpMain.SetShowHelp(Me.rtbAllWordsContextMenu, CType(resources.GetObject("rtbAllWordsContextMenu.ShowHelp"), Boolean))
        resources.ApplyResources(Me.rtbAllWordsContextMenu, "rtbAllWordsContextMenu")
        '
        'ctxTake
        '
        resources.ApplyResources(Me.ctxTake, "ctxTake")
        Me.ctxTake.Name = "ctxTake"
        '
        'rtbSelectedWordsContextMenu
        '
        Me.rtbSelectedWordsContextMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.rtbSelectedWordsContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxCopy, Me.ctxDelete, Me.ctxDeleteAll, Me.ToolStripSeparator3, Me.ctxRead, Me.ctxSaveAs, Me.ctxPrint})
        Me.rtbSelectedWordsContextMenu.Name = "rtbSelectedWordsContextMenu"
        Me.hpMain.SetShowHelp(Me.rtbSelectedWordsContextMenu, CType(resources.GetObject("rtbSelectedWordsContextMenu.ShowHelp"), Boolean))
        resources.ApplyResources(Me.rtbSelectedWordsContextMenu, "rtbSelectedWordsContextMenu")
        '
        'ctxCopy
        '
        resources.ApplyResources(Me.ctxCopy, "ctxCopy")
        Me.ctxCopy.Name = "ctxCopy"
        '
        'ctxDelete
        '
        resources.ApplyResources(Me.ctxDelete, "ctxDelete")
        Me.ctxDelete.Name = "ctxDelete"
        '
        'ctxDeleteAll
        '
        resources.ApplyResources(Me.ctxDeleteAll, "ctxDeleteAll")
        Me.ctxDeleteAll.Name = "ctxDeleteAll"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'ctxRead
        '
        resources.ApplyResources(Me.ctxRead, "ctxRead")
        Me.ctxRead.Name = "ctxRead"
        '
        'ctxSaveAs
        '
        resources.ApplyResources(Me.ctxSaveAs, "ctxSaveAs")
        Me.ctxSaveAs.Name = "ctxSaveAs"
        '
        'ctxPrint
        '
        resources.ApplyResources(Me.ctxPrint, "ctxPrint")
        Me.ctxPrint.Name = "ctxPrint"
        '
        'NotifyIconUpdateContextMenuStrip
        '
        Me.NotifyIconUpdateContextMenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.NotifyIconUpdateContextMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NotifyIconContextMenu_Update})
        Me.NotifyIconUpdateContextMenuStrip.Name = "NotifyIconUpdateContextMenuStrip"
        Me.hpMain.SetShowHelp(Me.NotifyIconUpdateContextMenuStrip, CType(resources.GetObject("NotifyIconUpdateContextMenuStrip.ShowHelp"), Boolean))
        resources.ApplyResources(Me.NotifyIconUpdateContextMenuStrip, "NotifyIconUpdateContextMenuStrip")
        '
        'NotifyIconContextMenu_Update
        '
        Me.NotifyIconContextMenu_Update.Image = My.Resources.Resources.Web
        Me.NotifyIconContextMenu_Update.Name = "NotifyIconContextMenu_Update"
        resources.ApplyResources(Me.NotifyIconContextMenu_Update, "NotifyIconContextMenu_Update")
        '
        'rtbMyTalleVoContextMenu
        '
        Me.rtbMyTalleVoContextMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.rtbMyTalleVoContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxMyTalleVoNew, Me.ctxMyTalleVoEdit, Me.ToolStripMenuItem2, Me.ctxMyTalleVoDelete, Me.ToolStripMenuItem3, Me.ctxMyTalleVoRecalc})
        Me.rtbMyTalleVoContextMenu.Name = "rtbMyTalleVoContextMenu"
        Me.hpMain.SetShowHelp(Me.rtbMyTalleVoContextMenu, CType(resources.GetObject("rtbMyTalleVoContextMenu.ShowHelp"), Boolean))
        resources.ApplyResources(Me.rtbMyTalleVoContextMenu, "rtbMyTalleVoContextMenu")
        '
        'ctxMyTalleVoNew
        '
        Me.ctxMyTalleVoNew.Image = My.Resources.Resources.NewDocumentHS
        Me.ctxMyTalleVoNew.Name = "ctxMyTalleVoNew"
        resources.ApplyResources(Me.ctxMyTalleVoNew, "ctxMyTalleVoNew")
        '
        'ctxMyTalleVoEdit
        '
        Me.ctxMyTalleVoEdit.Image = My.Resources.Resources.EditTableHS
        Me.ctxMyTalleVoEdit.Name = "ctxMyTalleVoEdit"
        resources.ApplyResources(Me.ctxMyTalleVoEdit, "ctxMyTalleVoEdit")
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'ctxMyTalleVoDelete
        '
        Me.ctxMyTalleVoDelete.Image = My.Resources.Resources.DeleteHS
        Me.ctxMyTalleVoDelete.Name = "ctxMyTalleVoDelete"
        resources.ApplyResources(Me.ctxMyTalleVoDelete, "ctxMyTalleVoDelete")
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        resources.ApplyResources(Me.ToolStripMenuItem3, "ToolStripMenuItem3")
        '
        'ctxMyTalleVoRecalc
        '
        Me.ctxMyTalleVoRecalc.Name = "ctxMyTalleVoRecalc"
        resources.ApplyResources(Me.ctxMyTalleVoRecalc, "ctxMyTalleVoRecalc")
        '
        'sfdSelectedWords
        '
        Me.sfdSelectedWords.DefaultExt = "ttr"
        resources.ApplyResources(Me.sfdSelectedWords, "sfdSelectedWords")
        '
        'NotifyIcon
        '
        Me.NotifyIcon.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        resources.ApplyResources(Me.NotifyIcon, "NotifyIcon")
        '
        'dictionary
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel3)
        Me.Controls.Add(Me.stbMain)
        Me.Controls.Add(Me.menMain)
        Me.HelpButton = True
        Me.MainMenuStrip = Me.menMain
        Me.Name = "dictionary"
        Me.Opacity = 0R
        Me.hpMain.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.stbMain.ResumeLayout(False)
        Me.stbMain.PerformLayout()
        Me.menMain.ResumeLayout(False)
        Me.menMain.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.pnlLanguages.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.tabAllWords.ResumeLayout(False)
        Me.TableLayoutTranslationDirection.ResumeLayout(False)
        Me.tblInputField.ResumeLayout(False)
        Me.rtbAllWordsContextMenu.ResumeLayout(False)
        Me.rtbSelectedWordsContextMenu.ResumeLayout(False)
        Me.NotifyIconUpdateContextMenuStrip.ResumeLayout(False)
        Me.rtbMyTalleVoContextMenu.ResumeLayout(False)
        CType(Me.WordTypeChangedEventHandlerBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WordTypeChangedDelegateBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
