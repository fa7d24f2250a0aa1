Public Class frmSalikaStartFirst

	Private Sub btnYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYes.Click
		DialogResult = DialogResult.OK
		Me.Close()
	End Sub

	Private Sub frmSalikaStartFirst_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
		' Only btnYes sets OK, so any other way of closing is refused.
		If DialogResult <> Windows.Forms.DialogResult.OK Then e.Cancel = True
	End Sub
End Class
