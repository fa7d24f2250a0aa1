Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
    Inherits Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents chkTopMost As System.Windows.Forms.CheckBox

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkTopMost = New System.Windows.Forms.CheckBox()
        Me.chkAutomaticResize = New System.Windows.Forms.CheckBox()
        Me.chkAutomaticToTopRight = New System.Windows.Forms.CheckBox()
        Me.grpTranslate = New System.Windows.Forms.GroupBox()
        Me.radTranslateAsSet = New System.Windows.Forms.RadioButton()
        Me.radTranslateWordForWord = New System.Windows.Forms.RadioButton()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.hpOptions = New System.Windows.Forms.HelpProvider()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblFontThai = New System.Windows.Forms.Label()
        Me.ddFontThai = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkPreload = New System.Windows.Forms.CheckBox()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.grpTranslate.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.AccessibleDescription = Nothing
        Me.GroupBox1.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.BackgroundImage = Nothing
        Me.GroupBox1.Controls.Add(Me.chkTopMost)
        Me.GroupBox1.Controls.Add(Me.chkAutomaticResize)
        Me.GroupBox1.Controls.Add(Me.chkAutomaticToTopRight)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Font = Nothing
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.Highlight
        Me.hpOptions.SetHelpKeyword(Me.GroupBox1, Nothing)
        Me.hpOptions.SetHelpNavigator(Me.GroupBox1, CType(resources.GetObject("GroupBox1.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.hpOptions.SetHelpString(Me.GroupBox1, Nothing)
        Me.GroupBox1.Name = "GroupBox1"
        Me.hpOptions.SetShowHelp(Me.GroupBox1, CType(resources.GetObject("GroupBox1.ShowHelp"), Boolean))
        Me.GroupBox1.TabStop = False
        '
        'chkTopMost
        '
        Me.chkTopMost.AccessibleDescription = Nothing
        Me.chkTopMost.AccessibleName = Nothing
        resources.ApplyResources(Me.chkTopMost, "chkTopMost")
        Me.chkTopMost.BackgroundImage = Nothing
        Me.chkTopMost.Font = Nothing
        Me.chkTopMost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.hpOptions.SetHelpKeyword(Me.chkTopMost, Nothing)
        Me.hpOptions.SetHelpNavigator(Me.chkTopMost, CType(resources.GetObject("chkTopMost.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.hpOptions.SetHelpString(Me.chkTopMost, resources.GetString("chkTopMost.HelpString"))
        Me.chkTopMost.Name = "chkTopMost"
        Me.hpOptions.SetShowHelp(Me.chkTopMost, CType(resources.GetObject("chkTopMost.ShowHelp"), Boolean))
        '
        'chkAutomaticResize
        '
        Me.chkAutomaticResize.AccessibleDescription = Nothing
        Me.chkAutomaticResize.AccessibleName = Nothing
        resources.ApplyResources(Me.chkAutomaticResize, "chkAutomaticResize")
        Me.chkAutomaticResize.BackgroundImage = Nothing
        Me.chkAutomaticResize.Font = Nothing
        Me.chkAutomaticResize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.hpOptions.SetHelpKeyword(Me.chkAutomaticResize, Nothing)
        Me.hpOptions.SetHelpNavigator(Me.chkAutomaticResize, CType(resources.GetObject("chkAutomaticResize.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.hpOptions.SetHelpString(Me.chkAutomaticResize, resources.GetString("chkAutomaticResize.HelpString"))
        Me.chkAutomaticResize.Name = "chkAutomaticResize"
        Me.hpOptions.SetShowHelp(Me.chkAutomaticResize, CType(resources.GetObject("chkAutomaticResize.ShowHelp"), Boolean))
        '
        'chkAutomaticToTopRight
        '
        Me.chkAutomaticToTopRight.AccessibleDescription = Nothing
        Me.chkAutomaticToTopRight.AccessibleName = Nothing
        resources.ApplyResources(Me.chkAutomaticToTopRight, "chkAutomaticToTopRight")
        Me.chkAutomaticToTopRight.BackgroundImage = Nothing
        Me.chkAutomaticToTopRight.Font = Nothing
        Me.chkAutomaticToTopRight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.hpOptions.SetHelpKeyword(Me.chkAutomaticToTopRight, Nothing)
        Me.hpOptions.SetHelpNavigator(Me.chkAutomaticToTopRight, CType(resources.GetObject("chkAutomaticToTopRight.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.hpOptions.SetHelpString(Me.chkAutomaticToTopRight, resources.GetString("chkAutomaticToTopRight.HelpString"))
        Me.chkAutomaticToTopRight.Name = "chkAutomaticToTopRight"
        Me.hpOptions.SetShowHelp(Me.chkAutomaticToTopRight, CType(resources.GetObject("chkAutomaticToTopRight.ShowHelp"), Boolean))
        '
        'grpTranslate
        '
        Me.grpTranslate.AccessibleDescription = Nothing
        Me.grpTranslate.AccessibleName = Nothing
        resources.ApplyResources(Me.grpTranslate, "grpTranslate")
        Me.grpTranslate.BackColor = System.Drawing.SystemColors.Control
        Me.grpTranslate.BackgroundImage = Nothing
        Me.grpTranslate.Controls.Add(Me.radTranslateAsSet)
        Me.grpTranslate.Controls.Add(Me.radTranslateWordForWord)
        Me.grpTranslate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpTranslate.Font = Nothing
        Me.grpTranslate.ForeColor = System.Drawing.SystemColors.Highlight
        Me.hpOptions.SetHelpKeyword(Me.grpTranslate, Nothing)
        Me.hpOptions.SetHelpNavigator(Me.grpTranslate, CType(resources.GetObject("grpTranslate.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.hpOptions.SetHelpString(Me.grpTranslate, resources.GetString("grpTranslate.HelpString"))
        Me.grpTranslate.Name = "grpTranslate"
        Me.hpOptions.SetShowHelp(Me.grpTranslate, CType(resources.GetObject("grpTranslate.ShowHelp"), Boolean))
        Me.grpTranslate.TabStop = False
        '
        'radTranslateAsSet
        '
        Me.radTranslateAsSet.AccessibleDescription = Nothing
        Me.radTranslateAsSet.AccessibleName = Nothing
        resources.ApplyResources(Me.radTranslateAsSet, "radTranslateAsSet")
        Me.radTranslateAsSet.BackgroundImage = Nothing
        Me.radTranslateAsSet.Checked = True
        Me.radTranslateAsSet.Font = Nothing
        Me.radTranslateAsSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.hpOptions.SetHelpKeyword(Me.radTranslateAsSet, Nothing)
        Me.hpOptions.SetHelpNavigator(Me.radTranslateAsSet, CType(resources.GetObject("radTranslateAsSet.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.hpOptions.SetHelpString(Me.radTranslateAsSet, Nothing)
        Me.radTranslateAsSet.Name = "radTranslateAsSet"
        Me.hpOptions.SetShowHelp(Me.radTranslateAsSet, CType(resources.GetObject("radTranslateAsSet.ShowHelp"), Boolean))
        Me.radTranslateAsSet.TabStop = True
        '
        'radTranslateWordForWord
        '
        Me.radTranslateWordForWord.AccessibleDescription = Nothing
        Me.radTranslateWordForWord.AccessibleName = Nothing
        resources.ApplyResources(Me.radTranslateWordForWord, "radTranslateWordForWord")
        Me.radTranslateWordForWord.BackgroundImage = Nothing
        Me.radTranslateWordForWord.Font = Nothing
        Me.radTranslateWordForWord.ForeColor = System.Drawing.SystemColors.ControlText
        Me.hpOptions.SetHelpKeyword(Me.radTranslateWordForWord, Nothing)
        Me.hpOptions.SetHelpNavigator(Me.radTranslateWordForWord, CType(resources.GetObject("radTranslateWordForWord.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.hpOptions.SetHelpString(Me.radTranslateWordForWord, Nothing)
        Me.radTranslateWordForWord.Name = "radTranslateWordForWord"
        Me.hpOptions.SetShowHelp(Me.radTranslateWordForWord, CType(resources.GetObject("radTranslateWordForWord.ShowHelp"), Boolean))
        '
        'btnOK
        '
        Me.btnOK.AccessibleDescription = Nothing
        Me.btnOK.AccessibleName = Nothing
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.BackgroundImage = Nothing
        Me.btnOK.Font = Nothing
        Me.hpOptions.SetHelpKeyword(Me.btnOK, Nothing)
        Me.hpOptions.SetHelpNavigator(Me.btnOK, CType(resources.GetObject("btnOK.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.hpOptions.SetHelpString(Me.btnOK, resources.GetString("btnOK.HelpString"))
        Me.btnOK.Name = "btnOK"
        Me.hpOptions.SetShowHelp(Me.btnOK, CType(resources.GetObject("btnOK.ShowHelp"), Boolean))
        Me.hpOptions.HelpNamespace = Nothing
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleDescription = Nothing
        Me.btnCancel.AccessibleName = Nothing
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.BackgroundImage = Nothing
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = Nothing
        Me.hpOptions.SetHelpKeyword(Me.btnCancel, Nothing)
        Me.hpOptions.SetHelpNavigator(Me.btnCancel, CType(resources.GetObject("btnCancel.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.hpOptions.SetHelpString(Me.btnCancel, resources.GetString("btnCancel.HelpString"))
        Me.btnCancel.Name = "btnCancel"
        Me.hpOptions.SetShowHelp(Me.btnCancel, CType(resources.GetObject("btnCancel.ShowHelp"), Boolean))
        '
        'GroupBox2
        '
        Me.GroupBox2.AccessibleDescription = Nothing
        Me.GroupBox2.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.BackgroundImage = Nothing
        Me.GroupBox2.Controls.Add(Me.lblFontThai)
        Me.GroupBox2.Controls.Add(Me.ddFontThai)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Font = Nothing
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.Highlight
        Me.hpOptions.SetHelpKeyword(Me.GroupBox2, Nothing)
        Me.hpOptions.SetHelpNavigator(Me.GroupBox2, CType(resources.GetObject("GroupBox2.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.hpOptions.SetHelpString(Me.GroupBox2, resources.GetString("GroupBox2.HelpString"))
        Me.GroupBox2.Name = "GroupBox2"
        Me.hpOptions.SetShowHelp(Me.GroupBox2, CType(resources.GetObject("GroupBox2.ShowHelp"), Boolean))
        Me.GroupBox2.TabStop = False
        '
        'lblFontThai
        '
        Me.lblFontThai.AccessibleDescription = Nothing
        Me.lblFontThai.AccessibleName = Nothing
        resources.ApplyResources(Me.lblFontThai, "lblFontThai")
        Me.lblFontThai.Font = Nothing
        Me.lblFontThai.ForeColor = System.Drawing.SystemColors.ControlText
        Me.hpOptions.SetHelpKeyword(Me.lblFontThai, Nothing)
        Me.hpOptions.SetHelpNavigator(Me.lblFontThai, CType(resources.GetObject("lblFontThai.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.hpOptions.SetHelpString(Me.lblFontThai, Nothing)
        Me.lblFontThai.Name = "lblFontThai"
        Me.hpOptions.SetShowHelp(Me.lblFontThai, CType(resources.GetObject("lblFontThai.ShowHelp"), Boolean))
        '
        'ddFontThai
        '
        Me.ddFontThai.AccessibleDescription = Nothing
        Me.ddFontThai.AccessibleName = Nothing
        resources.ApplyResources(Me.ddFontThai, "ddFontThai")
        Me.ddFontThai.BackgroundImage = Nothing
        Me.ddFontThai.Font = Nothing
        Me.hpOptions.SetHelpKeyword(Me.ddFontThai, resources.GetString("ddFontThai.HelpKeyword"))
        Me.hpOptions.SetHelpNavigator(Me.ddFontThai, CType(resources.GetObject("ddFontThai.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.hpOptions.SetHelpString(Me.ddFontThai, resources.GetString("ddFontThai.HelpString"))
        Me.ddFontThai.Items.AddRange(New Object() {resources.GetString("ddFontThai.Items"), resources.GetString("ddFontThai.Items1"), resources.GetString("ddFontThai.Items2"), resources.GetString("ddFontThai.Items3"), resources.GetString("ddFontThai.Items4"), resources.GetString("ddFontThai.Items5")})
        Me.ddFontThai.Name = "ddFontThai"
        Me.hpOptions.SetShowHelp(Me.ddFontThai, CType(resources.GetObject("ddFontThai.ShowHelp"), Boolean))
        '
        'GroupBox3
        '
        Me.GroupBox3.AccessibleDescription = Nothing
        Me.GroupBox3.AccessibleName = Nothing
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox3.BackgroundImage = Nothing
        Me.GroupBox3.Controls.Add(Me.chkPreload)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Font = Nothing
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.Highlight
        Me.hpOptions.SetHelpKeyword(Me.GroupBox3, Nothing)
        Me.hpOptions.SetHelpNavigator(Me.GroupBox3, CType(resources.GetObject("GroupBox3.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.hpOptions.SetHelpString(Me.GroupBox3, resources.GetString("GroupBox3.HelpString"))
        Me.GroupBox3.Name = "GroupBox3"
        Me.hpOptions.SetShowHelp(Me.GroupBox3, CType(resources.GetObject("GroupBox3.ShowHelp"), Boolean))
        Me.GroupBox3.TabStop = False
        '
        'chkPreload
        '
        Me.chkPreload.AccessibleDescription = Nothing
        Me.chkPreload.AccessibleName = Nothing
        resources.ApplyResources(Me.chkPreload, "chkPreload")
        Me.chkPreload.BackgroundImage = Nothing
        Me.chkPreload.Font = Nothing
        Me.chkPreload.ForeColor = System.Drawing.SystemColors.ControlText
        Me.hpOptions.SetHelpKeyword(Me.chkPreload, Nothing)
        Me.hpOptions.SetHelpNavigator(Me.chkPreload, CType(resources.GetObject("chkPreload.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.hpOptions.SetHelpString(Me.chkPreload, resources.GetString("chkPreload.HelpString"))
        Me.chkPreload.Name = "chkPreload"
        Me.hpOptions.SetShowHelp(Me.chkPreload, CType(resources.GetObject("chkPreload.ShowHelp"), Boolean))
        '
        'btnReset
        '
        Me.btnReset.AccessibleDescription = Nothing
        Me.btnReset.AccessibleName = Nothing
        resources.ApplyResources(Me.btnReset, "btnReset")
        Me.btnReset.BackgroundImage = Nothing
        Me.btnReset.Font = Nothing
        Me.hpOptions.SetHelpKeyword(Me.btnReset, Nothing)
        Me.hpOptions.SetHelpNavigator(Me.btnReset, CType(resources.GetObject("btnReset.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.hpOptions.SetHelpString(Me.btnReset, resources.GetString("btnReset.HelpString"))
        Me.btnReset.Name = "btnReset"
        Me.hpOptions.SetShowHelp(Me.btnReset, CType(resources.GetObject("btnReset.ShowHelp"), Boolean))
        '
        'frmOptions
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.BackgroundImage = Nothing
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpTranslate)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox3)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.hpOptions.SetHelpKeyword(Me, Nothing)
        Me.hpOptions.SetHelpNavigator(Me, CType(resources.GetObject("$this.HelpNavigator"), System.Windows.Forms.HelpNavigator))
        Me.hpOptions.SetHelpString(Me, Nothing)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.hpOptions.SetShowHelp(Me, CType(resources.GetObject("$this.ShowHelp"), Boolean))
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.grpTranslate.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAutomaticToTopRight As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutomaticResize As System.Windows.Forms.CheckBox
    Friend WithEvents grpTranslate As System.Windows.Forms.GroupBox
    Friend WithEvents radTranslateWordForWord As System.Windows.Forms.RadioButton
    Friend WithEvents radTranslateAsSet As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents hpOptions As System.Windows.Forms.HelpProvider
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ddFontThai As System.Windows.Forms.ComboBox
    Friend WithEvents lblFontThai As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkPreload As System.Windows.Forms.CheckBox
    Friend WithEvents btnReset As System.Windows.Forms.Button
End Class
