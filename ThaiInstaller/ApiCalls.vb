Imports System.Runtime.InteropServices

Module ApiCalls
    Private Const GW_HWNDNEXT As Long = 2
    Private Const TH32CS_SNAPPROCESS As Long = 2
    Private Const MAX_PATH As Long = 260

    Private Declare Function TerminateProcess Lib "Kernel32" (ByVal hProcess As Long, ByVal uExitCode As Long) As Long
    Private Declare Function GetWindowThreadProcessId Lib "user32" (ByVal hwnd As Long, ByRef lpdwProcessId As Long) As Long
    Private Declare Function OpenProcess Lib "Kernel32" (ByVal dwDesiredAccess As Long, ByVal bInheritHandle As Long, ByVal dwProcessId As Long) As Long
    Private Declare Function CloseHandle Lib "Kernel32" (ByVal hObject As Long) As Long
    Private Declare Function GetWindow Lib "user32" (ByVal hwnd As Long, ByVal wCmd As Long) As Long
    Private Declare Function FindWindow Lib "user32" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Long
    Private Declare Function GetParent Lib "user32" (ByVal hwnd As Long) As Long
    Private Declare Function CreateToolhelpSnapshot Lib "Kernel32" Alias "CreateToolhelp32Snapshot" (ByVal lFlgas As Long, ByVal lProcessID As Long) As Long
    Private Declare Function ProcessFirst Lib "Kernel32" Alias "Process32First" (ByVal hSnapshot As Long, ByRef uProcess As PROCESSENTRY32) As Long
    Private Declare Function ProcessNext Lib "Kernel32" Alias "Process32Next" (ByVal hSnapshot As Long, ByRef uProcess As PROCESSENTRY32) As Long

    ''' <summary>
    ''' Checks whether a program with the given file name is running
    ''' </summary>
    ''' <param name="sFilename">file name of the program without extension</param>
    ''' <param name="myProcessId">process id that is ignored</param>
    ''' <param name="iReturn">return the window handle or the process id</param>
    ''' <returns>window handle or process id, 0 if not running</returns>
    Public Function IsEXERunning(ByVal sFilename As String, Optional ByVal myProcessId As Long = 0, Optional ByVal iReturn As procReturnValue = procReturnValue.ProcessID) As Long
        Dim result As Long
        Dim hSnapshot As Long
        Dim uProcess As PROCESSENTRY32

        hSnapshot = CreateToolhelpSnapshot(TH32CS_SNAPPROCESS, 0)
        If hSnapshot <> 0 Then
            ' Process32First requires dwSize to hold the structure size before the first call.
            uProcess.dwSize = Marshal.SizeOf(uProcess)
            Dim r As Long = ProcessFirst(hSnapshot, uProcess)
            Do While r <> 0
                ' The executable name must start with sFilename followed by a dot, compared
                ' without case, so "setup" matches "Setup.exe" but not "setupx.exe" or
                ' "mysetup.exe".
                If InStr(LCase(uProcess.szexeFile), LCase(sFilename) & ".") = 1 Then
                    If iReturn = procReturnValue.Handle Then
                        ' Our own process id is skipped, so a second copy is found while we
                        ' ourselves are running.
                        If uProcess.th32ProcessID <> myProcessId Then
                            result = ProcID2hWnd(uProcess.th32ProcessID)
                        End If
                    ElseIf uProcess.th32ProcessID <> myProcessId Then
                        result = uProcess.th32ProcessID
                    End If
                    ' With no own id given, the first match wins. Otherwise scanning goes on, and
                    ' result holds the last matching entry that is not our own.
                    If myProcessId = 0 Then
                        Exit Do
                    End If
                End If
                r = ProcessNext(hSnapshot, uProcess)
            Loop
            ' The snapshot handle is released only after the whole walk, and only when it was
            ' opened.
            CloseHandle(hSnapshot)
        End If
        ' 0 means no match, a failed snapshot, or (for Handle) a match without a top-level window.
        Return result
    End Function

    ''' <summary>
    ''' Finds the top level window of a process
    ''' </summary>
    ''' <param name="ProcID">process id</param>
    ''' <returns>window handle, 0 if not found</returns>
    Public Function ProcID2hWnd(ByVal ProcID As Long) As Long
        Dim result As Long
        Dim hWnd As Long
        Dim idProc As Long
        ' Passing no class and no title returns the first top-level window; the loop then follows
        ' Z-order with GW_HWNDNEXT.
        hWnd = FindWindow(vbNullString, vbNullString)
        Do While hWnd <> 0
            ' Only parentless windows count, and the first one owned by ProcID in Z-order is
            ' returned.
            If GetParent(hWnd) = 0 Then
                GetWindowThreadProcessId(hWnd, idProc)
                If idProc = ProcID Then
                    result = hWnd
                    Exit Do
                End If
            End If
            hWnd = GetWindow(hWnd, GW_HWNDNEXT)
        Loop
        Return result
    End Function

    ''' <summary>
    ''' Terminates the process that owns the window
    ''' </summary>
    ''' <param name="ihWnd">window handle</param>
    Public Sub KillWindow(ByVal ihWnd As Long)
        Dim hWnd As Long = ihWnd
        ihWnd = GetWindow(hWnd, GW_HWNDNEXT)
        Dim idProc As Long
        GetWindowThreadProcessId(hWnd, idProc)
        ' Access 1 is PROCESS_TERMINATE, the only right TerminateProcess needs; a nonzero inherit
        ' flag marks the handle inheritable.
        Dim hProcess As Long = OpenProcess(1, -1, idProc)
        ' The ended process reports exit code 99.
        TerminateProcess(hProcess, 99)
        CloseHandle(hProcess)
    End Sub

    Private Structure PROCESSENTRY32
        Public dwSize As Integer
        Public cntUsage As Integer
        Public th32ProcessID As Integer
        Public th32DefaultHeapID As IntPtr
        Public th32ModuleID As Integer
        Public cntThreads As Integer
        Public th32ParentProcessID As Integer
        Public pcPriClassBase As Integer
        Public dwflags As Integer
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=MAX_PATH)> Public szexeFile As String
    End Structure

    ''' <summary>
    ''' Selects what IsEXERunning returns: the top-level window handle or the process id.
    ''' </summary>
    Public Enum procReturnValue As Integer
        Handle = 0
        ProcessID = 1
    End Enum
End Module

Public Class ApiCallsClass
    ''' <summary>
    ''' Speicialer Broadcasting-Message registrieren
    ''' </summary>
    ''' <param name="lpString">Nachrichtenname</param>
    ''' <returns>Nachrichten-ID</returns>
    <System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint:="RegisterWindowMessageA", ExactSpelling:=True, CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True)> _
    Public Shared Function RegisterWindowMessage(<MarshalAs(UnmanagedType.VBByRefStr)> ByRef lpString As String) As Integer
    End Function

    ''' <summary>
    ''' Message an Prozesse senden
    ''' </summary>
    ''' <param name="dwFlags">Flags für BroadcastSystemMessage</param>
    ''' <param name="pdwRecipients">Empfänger</param>
    ''' <param name="uiMessage">Nachrichten-ID</param>
    ''' <param name="wParam">word (64Bit-System:quad) - zusätzliche auf das aktuelle Benutzersystem angepaßte spezifische Übertragungsinformation.</param>
    ''' <param name="lParam">Long (32 bit value) or pointer (32 or 64 bit value, depending on the system). Additional implementation- and user-specific transmission information.</param>
    ''' <returns>positive Zahl - Objekt aufgefordert, InStall neu zu starten.</returns>
    <DllImport("USER32.DLL", EntryPoint:="BroadcastSystemMessageA", ExactSpelling:=True, SetLastError:=True, CallingConvention:=CallingConvention.StdCall, CharSet:=CharSet.Unicode)> _
    Public Shared Function BroadcastSystemMessage(ByVal dwFlags As Integer, ByRef pdwRecipients As Integer, ByVal uiMessage As Long, _
                                                  ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    End Function

    ''' <summary>
    ''' Terminates a running program
    ''' </summary>
    ''' <param name="ProcessName">file name of the program without extension</param>
    ''' <returns>True if the program was running</returns>
    Public Function KillProcess(ByVal ProcessName As String) As Boolean
        Dim killed As Boolean
        Dim hWnd As Long
        ' Own id 0 means the first matching process is taken, and its window is looked up.
        hWnd = IsEXERunning(ProcessName, 0, procReturnValue.Handle)
        ' A running program without a top-level window yields 0 here, so False is returned
        ' although it runs.
        If hWnd <> 0 Then
            ' True means a window was found; the result of the termination is not checked.
            killed = True
            KillWindow(hWnd)
        Else
            killed = False
        End If
        Return killed
    End Function

    ''' <summary>
    ''' Terminates the own process if the application already runs
    ''' </summary>
    ''' <param name="ProcessName">file name of the program without extension</param>
    ''' <param name="myProcessId">own process id</param>
    ''' <param name="msg">message shown to the user</param>
    ''' <returns>True if the application already runs</returns>
    Public Function KillMeIfApplicationAlreadyRuns(ByVal ProcessName As String, ByVal myProcessId As Long, ByVal msg As String) As Boolean
        Dim alreadyRuns As Boolean
        ' Our own id is excluded, so only another copy counts.
        If IsEXERunning(ProcessName, myProcessId, procReturnValue.Handle) <> 0 Then
            alreadyRuns = True
            ' The companion launcher is ended too: for "Setup" this is "StartSetup".
            KillProcess("Start" & ProcessName)
            ' MsgBox blocks until OK, so the user reads the message before our own process ends.
            MsgBox(msg, MsgBoxStyle.OkOnly, ProcessName)
            ' Ended by its id, as its main window may not exist yet.
            Process.GetProcessById(CInt(myProcessId)).Kill()
        Else
            alreadyRuns = False
        End If
        Return alreadyRuns
    End Function

    ''' <summary>
    ''' Flags for BroadcastSystemMessage Specifies how the function should process the message, and one or more of the following values. 
    ''' </summary>
    ''' <remarks>These values can be combined using the bitwise OR operator (|). If BSF_QUERY is not set, pdwRecipients should be set to one or more of the following values to specify which components or objects should receive the message. </remarks>
    Public Enum Constants As Integer
        ''' <summary>
        ''' BSM_ values go into pdwRecipients and BSF_ values into dwFlags; being separate
        ''' parameters, they may share values, e.g. &amp;H4 is both BSM_INSTALLABLEDRIVERS and
        ''' BSF_FLUSHDISK.
        ''' </summary>
        BSM_ALLCOMPONENTS = &H0
        BSM_APPLICATIONS = &H8
        BSM_ALLDESKTOPS = &H10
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

        BSF_MSGSRV32ISOK_BIT = &H1F '// bit that is or'd with result of callbackfilter so we get back a BOOL
        BSF_MSGSRV32ISOK = &H80000000
    End Enum
    ''' <summary>
    ''' Enumeration used in LockSetForegroundWindow which controls the force foreground process on or off
    ''' </summary>
    Public Enum LockCode As Integer
        LSFW_LOCK = 1
        LSFW_UNLOCK = 2
    End Enum
End Class
