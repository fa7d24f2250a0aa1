Public Class frmSalikaStartFirst

	Private Sub btnYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYes.Click
		DialogResult = DialogResult.OK
		Me.Close()
	End Sub

	Private Sub frmSalikaStartFirst_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
		' Only btnYes sets OK, so the user's other ways of closing are refused; a shutdown or an
		' application exit still closes it.
		If DialogResult <> Windows.Forms.DialogResult.OK AndAlso e.CloseReason = CloseReason.UserClosing Then e.Cancel = True
	End Sub
End Class
