<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWordEditor
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWordEditor))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tscMain = New System.Windows.Forms.ToolStripContainer()
        Me.tabCollection = New System.Windows.Forms.TabControl()
        Me.tabList = New System.Windows.Forms.TabPage()
        Me.dgvWordList = New System.Windows.Forms.DataGridView()
        Me.colGerman = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colThai = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colPhonetic = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFromDB = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tabSingleWord = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtGerman = New System.Windows.Forms.TextBox()
        Me.tsNavigator = New System.Windows.Forms.ToolStrip()
        Me.btnFirst = New System.Windows.Forms.ToolStripButton()
        Me.btnPrev = New System.Windows.Forms.ToolStripButton()
        Me.btnNext = New System.Windows.Forms.ToolStripButton()
        Me.btnLast = New System.Windows.Forms.ToolStripButton()
        Me.lblGerman = New System.Windows.Forms.Label()
        Me.txtPhonetic = New System.Windows.Forms.TextBox()
        Me.lblPhonetic = New System.Windows.Forms.Label()
        Me.txtThai = New System.Windows.Forms.TextBox()
        Me.lblThai = New System.Windows.Forms.Label()
        Me.tsModify = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.tsSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPaste = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.myToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.myStatusStrip = New System.Windows.Forms.StatusStrip()
        Me.tsslblPosition = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.tsMenuItemNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsMenuItemPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.panBottom = New System.Windows.Forms.Panel()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.panMain = New System.Windows.Forms.Panel()
        Me.myErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.myHelpProvider = New System.Windows.Forms.HelpProvider()
        Me.myBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.tscMain.ContentPanel.SuspendLayout()
        Me.tscMain.TopToolStripPanel.SuspendLayout()
        Me.tscMain.SuspendLayout()
        Me.tabCollection.SuspendLayout()
        Me.tabList.SuspendLayout()
        CType(Me.dgvWordList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabSingleWord.SuspendLayout()
        Me.tsNavigator.SuspendLayout()
        Me.tsModify.SuspendLayout()
        Me.myStatusStrip.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.panBottom.SuspendLayout()
        Me.panMain.SuspendLayout()
        CType(Me.myErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.myBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tscMain.BottomToolStripPanel
        '
        Me.myHelpProvider.SetShowHelp(Me.tscMain.BottomToolStripPanel, CType(resources.GetObject("tscMain.BottomToolStripPanel.ShowHelp"), Boolean))
        '
        'tscMain.ContentPanel
        '
        Me.tscMain.ContentPanel.Controls.Add(Me.tabCollection)
        Me.myHelpProvider.SetShowHelp(Me.tscMain.ContentPanel, CType(resources.GetObject("tscMain.ContentPanel.ShowHelp"), Boolean))
        resources.ApplyResources(Me.tscMain.ContentPanel, "tscMain.ContentPanel")
        resources.ApplyResources(Me.tscMain, "tscMain")
        '
        'tscMain.LeftToolStripPanel
        '
        Me.myHelpProvider.SetShowHelp(Me.tscMain.LeftToolStripPanel, CType(resources.GetObject("tscMain.LeftToolStripPanel.ShowHelp"), Boolean))
        Me.tscMain.Name = "tscMain"
        '
        'tscMain.RightToolStripPanel
        '
        Me.myHelpProvider.SetShowHelp(Me.tscMain.RightToolStripPanel, CType(resources.GetObject("tscMain.RightToolStripPanel.ShowHelp"), Boolean))
        Me.myHelpProvider.SetShowHelp(Me.tscMain, CType(resources.GetObject("tscMain.ShowHelp"), Boolean))
        '
        'tscMain.TopToolStripPanel
        '
        Me.tscMain.TopToolStripPanel.Controls.Add(Me.tsModify)
        Me.myHelpProvider.SetShowHelp(Me.tscMain.TopToolStripPanel, CType(resources.GetObject("tscMain.TopToolStripPanel.ShowHelp"), Boolean))
        '
        'tabCollection
        '
        Me.tabCollection.AllowDrop = True
        Me.tabCollection.Controls.Add(Me.tabList)
        Me.tabCollection.Controls.Add(Me.tabSingleWord)
        resources.ApplyResources(Me.tabCollection, "tabCollection")
        Me.tabCollection.HotTrack = True
        Me.tabCollection.Name = "tabCollection"
        Me.tabCollection.SelectedIndex = 0
        Me.myHelpProvider.SetShowHelp(Me.tabCollection, CType(resources.GetObject("tabCollection.ShowHelp"), Boolean))
        Me.tabCollection.TabStop = False
        '
        'tabList
        '
        Me.tabList.Controls.Add(Me.dgvWordList)
        resources.ApplyResources(Me.tabList, "tabList")
        Me.tabList.Name = "tabList"
        Me.myHelpProvider.SetShowHelp(Me.tabList, CType(resources.GetObject("tabList.ShowHelp"), Boolean))
        Me.tabList.UseVisualStyleBackColor = True
        '
        'dgvWordList
        '
        Me.dgvWordList.AllowDrop = True
        Me.dgvWordList.AllowUserToResizeRows = False
        Me.dgvWordList.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvWordList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvWordList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvWordList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colGerman, Me.colThai, Me.colPhonetic, Me.colType, Me.colFromDB})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvWordList.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.dgvWordList, "dgvWordList")
        Me.dgvWordList.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.dgvWordList.Name = "dgvWordList"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvWordList.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvWordList.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.myHelpProvider.SetShowHelp(Me.dgvWordList, CType(resources.GetObject("dgvWordList.ShowHelp"), Boolean))
        '
        'colGerman
        '
        resources.ApplyResources(Me.colGerman, "colGerman")
        Me.colGerman.MaxInputLength = 30
        Me.colGerman.Name = "colGerman"
        Me.colGerman.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colThai
        '
        resources.ApplyResources(Me.colThai, "colThai")
        Me.colThai.MaxInputLength = 30
        Me.colThai.Name = "colThai"
        Me.colThai.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colPhonetic
        '
        resources.ApplyResources(Me.colPhonetic, "colPhonetic")
        Me.colPhonetic.MaxInputLength = 30
        Me.colPhonetic.Name = "colPhonetic"
        Me.colPhonetic.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'colType
        '
        resources.ApplyResources(Me.colType, "colType")
        Me.colType.Name = "colType"
        '
        'colFromDB
        '
        resources.ApplyResources(Me.colFromDB, "colFromDB")
        Me.colFromDB.Name = "colFromDB"
        '
        'tabSingleWord
        '
        Me.tabSingleWord.Controls.Add(Me.Label1)
        Me.tabSingleWord.Controls.Add(Me.txtGerman)
        Me.tabSingleWord.Controls.Add(Me.tsNavigator)
        Me.tabSingleWord.Controls.Add(Me.lblGerman)
        Me.tabSingleWord.Controls.Add(Me.txtPhonetic)
        Me.tabSingleWord.Controls.Add(Me.lblPhonetic)
        Me.tabSingleWord.Controls.Add(Me.txtThai)
        Me.tabSingleWord.Controls.Add(Me.lblThai)
        resources.ApplyResources(Me.tabSingleWord, "tabSingleWord")
        Me.tabSingleWord.Name = "tabSingleWord"
        Me.myHelpProvider.SetShowHelp(Me.tabSingleWord, CType(resources.GetObject("tabSingleWord.ShowHelp"), Boolean))
        Me.tabSingleWord.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.SystemColors.GrayText
        Me.Label1.Name = "Label1"
        Me.myHelpProvider.SetShowHelp(Me.Label1, CType(resources.GetObject("Label1.ShowHelp"), Boolean))
        '
        'txtGerman
        '
        resources.ApplyResources(Me.txtGerman, "txtGerman")
        Me.txtGerman.Name = "txtGerman"
        Me.myHelpProvider.SetShowHelp(Me.txtGerman, CType(resources.GetObject("txtGerman.ShowHelp"), Boolean))
        '
        'tsNavigator
        '
        Me.tsNavigator.AllowMerge = False
        resources.ApplyResources(Me.tsNavigator, "tsNavigator")
        Me.tsNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnFirst, Me.btnPrev, Me.btnNext, Me.btnLast})
        Me.tsNavigator.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.tsNavigator.Name = "tsNavigator"
        Me.tsNavigator.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.myHelpProvider.SetShowHelp(Me.tsNavigator, CType(resources.GetObject("tsNavigator.ShowHelp"), Boolean))
        Me.tsNavigator.TabStop = True
        '
        'btnFirst
        '
        Me.btnFirst.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnFirst.Image = My.Resources.Resources.first
        resources.ApplyResources(Me.btnFirst, "btnFirst")
        Me.btnFirst.Name = "btnFirst"
        '
        'btnPrev
        '
        Me.btnPrev.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPrev.Image = My.Resources.Resources.prev
        resources.ApplyResources(Me.btnPrev, "btnPrev")
        Me.btnPrev.Name = "btnPrev"
        '
        'btnNext
        '
        Me.btnNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNext.Image = My.Resources.Resources.nextWord
        resources.ApplyResources(Me.btnNext, "btnNext")
        Me.btnNext.Name = "btnNext"
        '
        'btnLast
        '
        Me.btnLast.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnLast.Image = My.Resources.Resources.last
        resources.ApplyResources(Me.btnLast, "btnLast")
        Me.btnLast.Name = "btnLast"
        '
        'lblGerman
        '
        resources.ApplyResources(Me.lblGerman, "lblGerman")
        Me.lblGerman.Name = "lblGerman"
        Me.myHelpProvider.SetShowHelp(Me.lblGerman, CType(resources.GetObject("lblGerman.ShowHelp"), Boolean))
        '
        'txtPhonetic
        '
        resources.ApplyResources(Me.txtPhonetic, "txtPhonetic")
        Me.txtPhonetic.Name = "txtPhonetic"
        Me.myHelpProvider.SetShowHelp(Me.txtPhonetic, CType(resources.GetObject("txtPhonetic.ShowHelp"), Boolean))
        '
        'lblPhonetic
        '
        resources.ApplyResources(Me.lblPhonetic, "lblPhonetic")
        Me.lblPhonetic.Name = "lblPhonetic"
        Me.myHelpProvider.SetShowHelp(Me.lblPhonetic, CType(resources.GetObject("lblPhonetic.ShowHelp"), Boolean))
        '
        'txtThai
        '
        resources.ApplyResources(Me.txtThai, "txtThai")
        Me.txtThai.Name = "txtThai"
        Me.myHelpProvider.SetShowHelp(Me.txtThai, CType(resources.GetObject("txtThai.ShowHelp"), Boolean))
        '
        'lblThai
        '
        resources.ApplyResources(Me.lblThai, "lblThai")
        Me.lblThai.Name = "lblThai"
        Me.myHelpProvider.SetShowHelp(Me.lblThai, CType(resources.GetObject("lblThai.ShowHelp"), Boolean))
        '
        'tsModify
        '
        Me.tsModify.AllowMerge = False
        resources.ApplyResources(Me.tsModify, "tsModify")
        Me.myHelpProvider.SetHelpString(Me.tsModify, Global.Rtf.text.StatusPositionNewWord)
        Me.tsModify.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnDelete, Me.tsSeparator, Me.btnPaste, Me.ToolStripSeparator1, Me.btnHelp})
        Me.tsModify.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.tsModify.Name = "tsModify"
        Me.tsModify.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.myHelpProvider.SetShowHelp(Me.tsModify, CType(resources.GetObject("tsModify.ShowHelp"), Boolean))
        '
        'btnNew
        '
        Me.btnNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNew.Image = My.Resources.Resources.newWord
        resources.ApplyResources(Me.btnNew, "btnNew")
        Me.btnNew.Name = "btnNew"
        '
        'btnDelete
        '
        Me.btnDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDelete.Image = My.Resources.Resources.delete
        resources.ApplyResources(Me.btnDelete, "btnDelete")
        Me.btnDelete.Name = "btnDelete"
        '
        'tsSeparator
        '
        Me.tsSeparator.Name = "tsSeparator"
        resources.ApplyResources(Me.tsSeparator, "tsSeparator")
        '
        'btnPaste
        '
        Me.btnPaste.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPaste.Image = My.Resources.Resources.paste
        resources.ApplyResources(Me.btnPaste, "btnPaste")
        Me.btnPaste.Name = "btnPaste"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'btnHelp
        '
        Me.btnHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHelp.Image = My.Resources.Resources.Help
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        Me.btnHelp.Name = "btnHelp"
        '
        'myStatusStrip
        '
        Me.myStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslblPosition})
        resources.ApplyResources(Me.myStatusStrip, "myStatusStrip")
        Me.myStatusStrip.Name = "myStatusStrip"
        Me.myHelpProvider.SetShowHelp(Me.myStatusStrip, CType(resources.GetObject("myStatusStrip.ShowHelp"), Boolean))
        '
        'tsslblPosition
        '
        Me.tsslblPosition.Name = "tsslblPosition"
        resources.ApplyResources(Me.tsslblPosition, "tsslblPosition")
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsMenuItemNew, Me.tsMenuItemPaste})
        resources.ApplyResources(Me.MenuStrip1, "MenuStrip1")
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.myHelpProvider.SetShowHelp(Me.MenuStrip1, CType(resources.GetObject("MenuStrip1.ShowHelp"), Boolean))
        '
        'tsMenuItemNew
        '
        Me.tsMenuItemNew.Image = My.Resources.Resources.newWord
        Me.tsMenuItemNew.Name = "tsMenuItemNew"
        resources.ApplyResources(Me.tsMenuItemNew, "tsMenuItemNew")
        '
        'tsMenuItemPaste
        '
        Me.tsMenuItemPaste.Image = My.Resources.Resources.paste
        Me.tsMenuItemPaste.Name = "tsMenuItemPaste"
        resources.ApplyResources(Me.tsMenuItemPaste, "tsMenuItemPaste")
        '
        'panBottom
        '
        Me.panBottom.Controls.Add(Me.btnCancel)
        Me.panBottom.Controls.Add(Me.btnSave)
        Me.panBottom.Controls.Add(Me.myStatusStrip)
        resources.ApplyResources(Me.panBottom, "panBottom")
        Me.panBottom.Name = "panBottom"
        Me.myHelpProvider.SetShowHelp(Me.panBottom, CType(resources.GetObject("panBottom.ShowHelp"), Boolean))
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Image = My.Resources.Resources.cancel
        Me.btnCancel.Name = "btnCancel"
        Me.myHelpProvider.SetShowHelp(Me.btnCancel, CType(resources.GetObject("btnCancel.ShowHelp"), Boolean))
        '
        'btnSave
        '
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.Image = My.Resources.Resources.save
        Me.btnSave.Name = "btnSave"
        Me.myHelpProvider.SetShowHelp(Me.btnSave, CType(resources.GetObject("btnSave.ShowHelp"), Boolean))
        '
        'panMain
        '
        Me.panMain.Controls.Add(Me.tscMain)
        resources.ApplyResources(Me.panMain, "panMain")
        Me.panMain.Name = "panMain"
        Me.myHelpProvider.SetShowHelp(Me.panMain, CType(resources.GetObject("panMain.ShowHelp"), Boolean))
        '
        'myErrorProvider
        '
        Me.myErrorProvider.ContainerControl = Me
        '
        'myBindingSource
        '
        Me.myBindingSource.Filter = ""
        '
        'frmWordEditor
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.panMain)
        Me.Controls.Add(Me.panBottom)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = "frmWordEditor"
        Me.myHelpProvider.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.tscMain.ContentPanel.ResumeLayout(False)
        Me.tscMain.TopToolStripPanel.ResumeLayout(False)
        Me.tscMain.TopToolStripPanel.PerformLayout()
        Me.tscMain.ResumeLayout(False)
        Me.tscMain.PerformLayout()
        Me.tabCollection.ResumeLayout(False)
        Me.tabList.ResumeLayout(False)
        CType(Me.dgvWordList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabSingleWord.ResumeLayout(False)
        Me.tabSingleWord.PerformLayout()
        Me.tsNavigator.ResumeLayout(False)
        Me.tsNavigator.PerformLayout()
        Me.tsModify.ResumeLayout(False)
        Me.tsModify.PerformLayout()
        Me.myStatusStrip.ResumeLayout(False)
        Me.myStatusStrip.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.panBottom.ResumeLayout(False)
        Me.panBottom.PerformLayout()
        Me.panMain.ResumeLayout(False)
        CType(Me.myErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.myBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents myToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents myBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents myErrorProvider As System.Windows.Forms.ErrorProvider
    Friend WithEvents myStatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents tsslblPosition As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tabCollection As System.Windows.Forms.TabControl
    Friend WithEvents tabSingleWord As System.Windows.Forms.TabPage
    Friend WithEvents lblPhonetic As System.Windows.Forms.Label
    Friend WithEvents lblThai As System.Windows.Forms.Label
    Friend WithEvents lblGerman As System.Windows.Forms.Label
    Friend WithEvents txtPhonetic As System.Windows.Forms.TextBox
    Friend WithEvents txtThai As System.Windows.Forms.TextBox
    Friend WithEvents txtGerman As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents dgvWordList As System.Windows.Forms.DataGridView
    Friend WithEvents tabList As System.Windows.Forms.TabPage
    Friend WithEvents myHelpProvider As System.Windows.Forms.HelpProvider
    Friend WithEvents tsNavigator As System.Windows.Forms.ToolStrip
    Friend WithEvents btnFirst As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrev As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnLast As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsModify As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPaste As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents tsMenuItemNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsMenuItemPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tscMain As System.Windows.Forms.ToolStripContainer
    Friend WithEvents panBottom As System.Windows.Forms.Panel
    Friend WithEvents panMain As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents colGerman As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colThai As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPhonetic As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFromDB As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
