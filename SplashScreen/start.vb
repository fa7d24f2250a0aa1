' Runs a splash window while another application starts, showing its name and version from the
' command line and a hidden rich-text notice. A two-second one-shot timer reveals the notice and
' calls changeSize, and the OnChangeSizeDone override then starts a second timer that pulses the
' title's grey level and counts elapsed time. The window closes when a registered window message
' named after the executable's folder arrives and the close checkbox is ticked. It also closes on
' a click after that message has arrived or after 40 seconds of counted time.
Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Resources
Public NotInheritable Class start
    '
    'Description of a color in ARGB format.
    'Note: Because this is an explicitly laid out structured (LayoutKind.Explicit),
    'you can access the different color components by the Value or the specific ARGB component.
    <StructLayout(LayoutKind.Explicit)> Structure ARGBColor

        'Full value of color.
        <FieldOffset(0)> Public Value As Integer

        'Alpha value of color.
        <FieldOffset(3)> Public Alpha As Byte

        'Red color value.
        <FieldOffset(2)> Public Red As Byte

        'Green color value.
        <FieldOffset(1)> Public Green As Byte

        'Blue color value.
        <FieldOffset(0)> Public Blue As Byte
    End Structure
    ''' <summary>
    ''' Set by WndProc when the ready message arrives, which lets a click close the window.
    ''' </summary>
    Private MainFormMessageReceived As Boolean = False
    ''' <summary>
    ''' Advanced only by timMain2 ticks, so it stays zero until OnChangeSizeDone starts that timer.
    ''' </summary>
    Private millisecondsRunning As Long = 0

    Private Shared res As New ResourceManager("SplashScreen.text", Reflection.Assembly.GetExecutingAssembly())
    <STAThread()> Public Shared Sub main(args() As String)
        ' Resource lookups through res use the UI culture, so this makes the strings follow the
        ' user's regional culture.
        Threading.Thread.CurrentThread.CurrentUICulture = Globalization.CultureInfo.CurrentCulture
        Dim frmInstance As New start
        Dim applicationLoading As String = "..."
        ' A missing first argument throws IndexOutOfRangeException, which is swallowed so "..."
        ' stays as the name.
        Try
            applicationLoading = args(0)
        Catch ex As Exception
        End Try
        frmInstance.ApplicationTitle.Text = String.Format(res.GetString("applicationIsLoading"), applicationLoading)
        Dim version As String = ""
        Dim applicationType As String = ""
        ' Both reads share one Try, so with only two arguments the version is set and
        ' applicationType stays empty.
        Try
            version = args(1)
            applicationType = args(2)
        Catch ex As Exception
        End Try
        ' The label's designer text serves as the format template for the version and type.
        frmInstance.Version.Text = String.Format(frmInstance.Version.Text, version, applicationType)
        ' Showing and refreshing first paints the splash before Run starts the message loop, which
        ' lasts until the form closes.
        frmInstance.Show()
        frmInstance.Refresh()
        Application.Run(frmInstance)
    End Sub
    ''' <summary>
    ''' Flag values for the Win32 BroadcastSystemMessage call.
    ''' </summary>
    Public Enum Constants As Integer
        BSM_ALLCOMPONENTS = &H0
        BSM_ALLDESKTOPS = &H10
        BSM_APPLICATIONS = &H8
        BSM_INSTALLABLEDRIVERS = &H4
        BSM_NETDRIVER = &H2
        BSM_VXDS = &H1
        BSF_FLUSHDISK = &H4
        BSF_FORCEIFHUNG = &H20
        BSF_IGNORECURRENTTASK = &H2
        BSF_NOHANG = &H8
        BSF_NOTIMEOUTIFNOTHUNG = &H40
        BSF_POSTMESSAGE = &H10
        BSF_QUERY = &H1
        BSF_MSGSRV32ISOK_BIT = 31
        BSF_MSGSRV32ISOK = &H80000000
    End Enum
    ''' <summary>
    ''' Codes for the Win32 LockSetForegroundWindow call.
    ''' </summary>
    Public Enum LockCode As Integer
        LSFW_LOCK = 1
        LSFW_UNLOCK = 2
    End Enum

    Declare Function RegisterWindowMessage Lib "user32" Alias "RegisterWindowMessageA" (ByVal lpString As String) As Integer

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        timMain.Interval = 2000
        timMain.Enabled = True
        timMain.Start()

        ' Kept hidden until timMain's first tick.
        rtbText.Visible = False
        rtbText.Rtf = res.GetString("loadingInformationRtf")

    End Sub

    Private Sub timMain_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timMain.Tick
        Me.changeSize(40, 40, 480, 220)
        rtbText.Visible = True
        ' Stopping here makes timMain fire only once.
        timMain.Stop()

    End Sub
    Protected Overrides Sub OnChangeSizeDone()
        Me.TableLayoutPanel2.RowStyles(1).Height = 20
        Me.BgPanel1.Refresh()
        Me.timMain2.Enabled = True
        Me.timMain2.Start()
    End Sub


    Private Sub ApplicationTitle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplicationTitle.Click
        CloseMe()

    End Sub

    Private Sub BgPanel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BgPanel1.Click
        CloseMe()

    End Sub

    Private Sub Version_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Version.Click
        CloseMe()

    End Sub

    Private Sub rtbText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rtbText.Click
        CloseMe()

    End Sub

    Private Sub CloseMe()
        ' Before timMain2 starts, millisecondsRunning is zero, so a click closes the window only
        ' after the ready message.
        If MainFormMessageReceived Or millisecondsRunning > 40 * 1000 Then
            Me.Close()
            Return
        End If
        ' Otherwise, while the pulse runs, the first click adds a title-bar close box instead of
        ' closing.
        If Me.timMain2.Enabled AndAlso Not Me.ControlBox Then
            FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
            Me.ControlBox = True
        End If
    End Sub

    Private Sub start_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        rtbText.Refresh()

    End Sub

    Dim colorDiff As Double = 10
    Dim r As Integer
    Dim g As Integer
    Dim b As Integer
    Dim rOrig As Integer
    Private Sub timMain2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timMain2.Tick
        millisecondsRunning += timMain2.Interval
        ' Zero marks an uncaptured original, and the ARGBColor overlay reads the red byte out of
        ' the packed ToArgb value.
        If rOrig = 0 Then
            Dim argbColor As ARGBColor
            argbColor.Value = ApplicationTitle.ForeColor.ToArgb
            rOrig = argbColor.Red
            r = rOrig
        End If
        r = r + colorDiff
        ' Steps by 10 and reverses at either end, so the grey level swings over a range of 100
        ' above its start, up to white at most.
        r = Math.Min(r, 255)
        ' With rOrig at 60, r climbs from 70 to 160 and reverses there, then falls back to 60 and
        ' reverses again.
        If r <= rOrig Or r >= Math.Min(rOrig + 100, 255) Then
            colorDiff = -colorDiff
        End If
        ' Using r for all three channels gives a grey.
        ApplicationTitle.ForeColor = Color.FromArgb(r, r, r)
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' RegisterWindowMessage returns the same ID for the same string in every process, so a
        ' process that derives this name from the same folder can signal readiness.
        Dim messageName = Path.GetDirectoryName(Application.ExecutablePath).Replace("\", "_")
        Dim readyMessage As Integer = RegisterWindowMessage(messageName)
        If m.Msg = readyMessage Then
            MainFormMessageReceived = True
            ' If the box is unticked, the checkbox is hidden and the window waits for a click,
            ' which CloseMe now honours.
            If chkCloseIfFinished.Checked Then
                Me.Close()
            Else
                Me.chkCloseIfFinished.Visible = False
            End If
        End If
        ' Every message, including the ready one, still goes on to the base handler.
        MyBase.WndProc(m)
    End Sub

    Private Sub start_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove, rtbText.MouseMove
    End Sub

    Private Sub start_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
    End Sub
End Class
