''' <summary>
''' An X display of the test's own (Xvfb) for a program that the test starts, and key presses sent to
''' that program's windows on it, as a user answers a message box.
''' </summary>
Public Class OwnDisplay
    Implements IDisposable

    Private Declare Function XOpenDisplay Lib "libX11.so.6" (ByVal name As String) As IntPtr
    Private Declare Function XDefaultRootWindow Lib "libX11.so.6" (ByVal display As IntPtr) As IntPtr
    Private Declare Function XQueryTree Lib "libX11.so.6" (ByVal display As IntPtr, ByVal w As IntPtr, ByRef root As IntPtr, ByRef parent As IntPtr, ByRef children As IntPtr, ByRef count As Integer) As Integer
    Private Declare Function XFetchName Lib "libX11.so.6" (ByVal display As IntPtr, ByVal w As IntPtr, ByRef name As IntPtr) As Integer
    Private Declare Function XFree Lib "libX11.so.6" (ByVal data As IntPtr) As Integer
    Private Declare Function XStringToKeysym Lib "libX11.so.6" (ByVal name As String) As IntPtr
    Private Declare Function XKeysymToKeycode Lib "libX11.so.6" (ByVal display As IntPtr, ByVal keysym As IntPtr) As Byte
    Private Declare Function XSendEvent Lib "libX11.so.6" (ByVal display As IntPtr, ByVal w As IntPtr, ByVal propagate As Integer, ByVal mask As IntPtr, ByVal ev As Long()) As Integer
    Private Declare Function XCloseDisplay Lib "libX11.so.6" (ByVal display As IntPtr) As Integer

    Private ReadOnly server As Process
    Public ReadOnly Name As String

    Public Sub New()
        Dim psi As New ProcessStartInfo("Xvfb", "-displayfd 1 -screen 0 800x600x24 -nolisten tcp -noreset")
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        server = Process.Start(psi)
        Name = ":" & server.StandardOutput.ReadLine()
    End Sub

    ''' <summary>
    ''' Starts ThaiInstaller.exe with args on this display, in the test's working directory and with its
    ''' environment (the user's folders).
    ''' </summary>
    Public Function StartInstaller(ParamArray args As String()) As Process
        Dim psi As New ProcessStartInfo("mono", String.Join(" ", {Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ThaiInstaller.exe")}.Concat(args).Select(Function(a) """" & a & """")))
        psi.UseShellExecute = False
        psi.EnvironmentVariables("DISPLAY") = Name
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Return Process.Start(psi)
    End Function

    ''' <summary>
    ''' Waits up to 15 s for a window named windowName (a form's caption, a button's text) and presses
    ''' key there; Mono hands the key to the focused control of that window's form. False if none came.
    ''' </summary>
    Public Function PressKey(ByVal windowName As String, ByVal key As String) As Boolean
        Dim d As IntPtr = XOpenDisplay(Name)
        Try
            For tries As Integer = 1 To 150
                Dim w As IntPtr = Find(d, XDefaultRootWindow(d), windowName)
                If w <> IntPtr.Zero Then
                    ' XKeyEvent in 8-byte slots: type, serial, send_event, display, window, root,
                    ' subwindow, time, x|y, x_root|y_root, state|keycode, same_screen.
                    Dim ev(23) As Long
                    ev(3) = d.ToInt64()
                    ev(4) = w.ToInt64()
                    ev(5) = XDefaultRootWindow(d).ToInt64()
                    ev(10) = CLng(XKeysymToKeycode(d, XStringToKeysym(key))) << 32
                    ev(11) = 1
                    For Each type As Long In {2, 3}
                        ev(0) = type
                        XSendEvent(d, w, 1, IntPtr.Zero, ev)
                    Next
                    XCloseDisplay(d)
                    d = IntPtr.Zero
                    Return True
                End If
                Threading.Thread.Sleep(100)
            Next
            Return False
        Finally
            If d <> IntPtr.Zero Then XCloseDisplay(d)
        End Try
    End Function

    Private Shared Function Find(ByVal d As IntPtr, ByVal w As IntPtr, ByVal windowName As String) As IntPtr
        Dim namePtr As IntPtr
        If XFetchName(d, w, namePtr) <> 0 Then
            Dim found As Boolean = Runtime.InteropServices.Marshal.PtrToStringAnsi(namePtr) = windowName
            XFree(namePtr)
            If found Then Return w
        End If
        Dim root, parent, children As IntPtr
        Dim count As Integer
        If XQueryTree(d, w, root, parent, children, count) = 0 Then Return IntPtr.Zero
        Dim result As IntPtr = IntPtr.Zero
        For i As Integer = 0 To count - 1
            result = Find(d, Runtime.InteropServices.Marshal.ReadIntPtr(children, i * IntPtr.Size), windowName)
            If result <> IntPtr.Zero Then Exit For
        Next
        If children <> IntPtr.Zero Then XFree(children)
        Return result
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Kill()
        server.WaitForExit()
        server.Dispose()
    End Sub

End Class
