Partial Public Class frmStatus
    Public Shared ProgessStyle As ProgressBarStyle = ProgressBarStyle.Continuous
    ''' <summary>
    ''' Shared across all instances and shown only on the next ProgressChanged, so the initial text
    ''' stays hidden until the worker reports progress.
    ''' </summary>
    Public Shared StatusString As String
    Public Sub New(formTitle As String, initialText As String, worker As System.ComponentModel.BackgroundWorker)

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.Text = formTitle
        StatusString = initialText
        Me.bgWorker = worker
        btnCancel.Enabled = bgWorker.WorkerSupportsCancellation
    End Sub
    ''' <summary>
    ''' Under Mono the dialog's message loop can end before the worker is done (a quit message left
    ''' in the queue by a dialog closed just before); the work is then waited for, as the dialog does.
    ''' </summary>
    Public Shadows Function ShowDialog(Optional ByVal owner As IWin32Window = Nothing) As DialogResult
        Dim r As DialogResult = MyBase.ShowDialog(owner)
        Do While r <> Windows.Forms.DialogResult.OK AndAlso bgWorker.IsBusy
            Application.DoEvents()
            Threading.Thread.Sleep(10)
            r = Me.DialogResult
        Loop
        Return r
    End Function
    Private Sub bgWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgWorker.ProgressChanged
        Dim intPercent As Integer = e.ProgressPercentage
        ' Clamped because setting ProgressBar.Value outside its range throws.
        If intPercent < 0 Then intPercent = 0
        If intPercent > 100 Then intPercent = 100
        progressMain.Value = intPercent
        lblText.Text = StatusString
        progressMain.Style = ProgessStyle
        btnCancel.Enabled = bgWorker.WorkerSupportsCancellation
    End Sub
    Private Sub bgWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgWorker.RunWorkerCompleted
        '// Handle RunWorkerCompleted event. RunWorkerCompletedEventArgs contains
        '// any Result, Error and Cancelled Property variables.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click

    End Sub
    Private Sub frmStatus_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is refused until RunWorkerCompleted sets OK, unless the worker supports
        ' cancelling; then closing asks a running worker to cancel.
        If bgWorker.WorkerSupportsCancellation = False AndAlso Me.DialogResult <> Windows.Forms.DialogResult.OK Then e.Cancel = True
        If bgWorker.WorkerSupportsCancellation AndAlso bgWorker.IsBusy Then bgWorker.CancelAsync()
    End Sub

    Private Sub frmStatus_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
