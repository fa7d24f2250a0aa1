<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRestartComputer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.lblText = New System.Windows.Forms.Label()
    Me.btnYes = New System.Windows.Forms.Button()
    Me.btnNo = New System.Windows.Forms.Button()
    Me.lnkInstallMerlin = New System.Windows.Forms.LinkLabel()
    Me.lblText2 = New System.Windows.Forms.Label()
    Me.SuspendLayout()
    '
    'lblText
    '
    Me.lblText.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblText.Location = New System.Drawing.Point(12, 9)
    Me.lblText.Name = "lblText"
    Me.lblText.Size = New System.Drawing.Size(501, 76)
    Me.lblText.TabIndex = 0
    Me.lblText.TextAlign = System.Drawing.ContentAlignment.TopCenter
    '
    'btnYes
    '
    Me.btnYes.Location = New System.Drawing.Point(164, 88)
    Me.btnYes.Name = "btnYes"
    Me.btnYes.Size = New System.Drawing.Size(79, 23)
    Me.btnYes.TabIndex = 1
    Me.btnYes.Text = "Yes"
    Me.btnYes.UseVisualStyleBackColor = True
    '
    'btnNo
    '
    Me.btnNo.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnNo.Location = New System.Drawing.Point(282, 88)
    Me.btnNo.Name = "btnNo"
    Me.btnNo.Size = New System.Drawing.Size(79, 23)
    Me.btnNo.TabIndex = 2
    Me.btnNo.Text = "No"
    Me.btnNo.UseVisualStyleBackColor = True
    '
    'lnkInstallMerlin
    '
    Me.lnkInstallMerlin.Location = New System.Drawing.Point(12, 124)
    Me.lnkInstallMerlin.Name = "lnkInstallMerlin"
    Me.lnkInstallMerlin.Size = New System.Drawing.Size(501, 23)
    Me.lnkInstallMerlin.TabIndex = 3
    Me.lnkInstallMerlin.TextAlign = System.Drawing.ContentAlignment.TopCenter
    '
    'lblText2
    '
    Me.lblText2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
    Me.lblText2.Location = New System.Drawing.Point(12, 141)
    Me.lblText2.Name = "lblText2"
    Me.lblText2.Size = New System.Drawing.Size(501, 21)
    Me.lblText2.TabIndex = 4
    Me.lblText2.TextAlign = System.Drawing.ContentAlignment.TopCenter
    '
    'frmRestartComputer
    '
    Me.AcceptButton = Me.btnYes
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.CancelButton = Me.btnNo
    Me.ClientSize = New System.Drawing.Size(525, 161)
    Me.Controls.Add(Me.lblText2)
    Me.Controls.Add(Me.lnkInstallMerlin)
    Me.Controls.Add(Me.btnNo)
    Me.Controls.Add(Me.btnYes)
    Me.Controls.Add(Me.lblText)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmRestartComputer"
    Me.ShowIcon = False
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents lblText As System.Windows.Forms.Label
  Friend WithEvents btnYes As System.Windows.Forms.Button
  Friend WithEvents btnNo As System.Windows.Forms.Button
  Friend WithEvents lnkInstallMerlin As System.Windows.Forms.LinkLabel
  Friend WithEvents lblText2 As System.Windows.Forms.Label
End Class
