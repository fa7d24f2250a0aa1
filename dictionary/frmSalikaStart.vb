''' <summary>
''' Asks, while sound is off, whether the word shall be read aloud; OK switches reading on.
''' </summary>
Public Class frmSalikaStart
    Inherits Form

    Public Sub New()
        Dim lblText As New Label With {.Text = "Sound is off. Read the word aloud?", .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}
        Dim pnlButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
        Dim btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
        Dim btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
        pnlButtons.Controls.AddRange(New Control() {btnCancel, btnOK})
        Controls.Add(lblText)
        Controls.Add(pnlButtons)
        AcceptButton = btnOK
        CancelButton = btnCancel
        Text = My.Application.Info.Title
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(320, 110)
    End Sub
End Class
