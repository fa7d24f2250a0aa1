' Declares Win32 interop for registering a named window message and broadcasting a message
' system-wide, along with the flag values those calls take. It also defines a Panel subclass that
' paints a diagonal blue gradient instead of a solid background.
Imports System.Runtime.InteropServices


Public Class APICallsClass

    'these are constants used in the broadcast calls
    Public Enum Constants
        ''' <summary>
        ''' BSM_ values are recipient flags and BSF_ values are dwFlags, kept in one enum; some
        ''' numbers repeat across the two groups (4 is both BSM_INSTALLABLEDRIVERS and
        ''' BSF_FLUSHDISK).
        ''' </summary>
        BSM_ALLCOMPONENTS = 0
        BSM_APPLICATIONS = 8
        BSM_ALLDESKTOPS = 16
        BSM_INSTALLABLEDRIVERS = 4
        BSM_NETDRIVER = 2
        BSM_VXDS = 1
        BSF_FLUSHDISK = 4
        BSF_FORCEIFHUNG = 32
        BSF_IGNORECURRENTTASK = 2
        BSF_NOHANG = 8
        BSF_NOTIMEOUTIFNOTHUNG = 64
        BSF_POSTMESSAGE = 16
        BSF_QUERY = 1
        BSF_MSGSRV32ISOK_BIT = 31
        BSF_MSGSRV32ISOK = &H80000000
    End Enum

    'another constant enumeration for the locking function
    Public Enum LockCode
        LSFW_LOCK = 1
        LSFW_UNLOCK = 2
    End Enum

    ''' <summary>
    ''' The same string returns the same message id in every process, so senders and receivers can
    ''' agree on it.
    ''' </summary>
    Public Declare Function RegisterWindowMessage Lib "user32.dll" Alias "RegisterWindowMessageA" (ByVal lpString As String) As Integer

    Public Declare Unicode Function BroadcastSystemMessage Lib "USER32.DLL" Alias "BroadcastSystemMessageA" (ByVal dwFlags As Integer, ByRef pdwRecipients As Integer, ByVal uiMessage As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

End Class

Public Class BgPanel

    Inherits Panel

    Protected Overrides Sub OnPaint(ByVal pe As System.Windows.Forms.PaintEventArgs)
        Dim gr As Graphics = pe.Graphics
        ' Covers the whole control, not just the clip area, so every repaint draws the full
        ' gradient.
        Dim rect As New Rectangle(0, 0, Width, Height)
        Using gBrush As New Drawing2D.LinearGradientBrush(rect, Color.Blue, Color.AliceBlue, Drawing2D.LinearGradientMode.BackwardDiagonal)
            gr.FillRectangle(gBrush, rect)
        End Using
    End Sub

End Class
