''' <summary>
''' Asks the user whether to restart the computer: Yes hands off to
''' Utilities.ApiCalls.RebootComputer and No closes the dialog. The caller fills the texts and the
''' target URL through the properties before showing it, and clicking the link opens that URL.
''' </summary>
Public Class frmRestartComputer

  Private Sub btnYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYes.Click
    Utilities.ApiCalls.RebootComputer()
	End Sub

  Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click
    Me.Close()
  End Sub

  Public Property LabelText() As String
    Get
      Return Me.lblText.Text
    End Get
    Set(ByVal value As String)
      Me.lblText.Text = value
    End Set
  End Property

  Public Property LinkText() As String
    Get
      Return Me.lnkInstallMerlin.Text
    End Get
    Set(ByVal value As String)
      Me.lnkInstallMerlin.Text = value
    End Set
  End Property
  Public Property LinkTextAddon() As String
    Get
      Return Me.lblText2.Text
    End Get
    Set(ByVal value As String)
      Me.lblText2.Text = value
    End Set
  End Property

  ''' <summary>
  ''' Read only when the link is clicked, and Nothing until LinkURL is set.
  ''' </summary>
  Private _linkURL As String
  Public Property LinkURL() As String
    Get
      Return _linkURL
    End Get
    Set(ByVal value As String)
      _linkURL = value
    End Set
  End Property

  Private Sub lnkInstallMerlin_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkInstallMerlin.LinkClicked
    Process.Start(_linkURL)
  End Sub
End Class
