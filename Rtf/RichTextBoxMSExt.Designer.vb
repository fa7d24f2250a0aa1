Partial Class RichTextBoxMSExt
    Inherits System.Windows.Forms.RichTextBox

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.printDocument = New System.Drawing.Printing.PrintDocument()
        Me.printDialog = New System.Windows.Forms.PrintDialog()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.SuspendLayout()
        '
        'printDialog
        '
        Me.printDialog.UseEXDialog = True
        '
        'RichTextBoxMSExt
        '
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents printDocument As System.Drawing.Printing.PrintDocument
    Friend WithEvents printDialog As System.Windows.Forms.PrintDialog
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
End Class
