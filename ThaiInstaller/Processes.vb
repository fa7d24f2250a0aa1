Public Class Processes
    Private Structure PROCESSENTRY32
        Dim dwSize As Integer
        Dim cntUsage As Integer
        Dim th32ProcessID As Integer
        Dim th32DefaultHeapID As IntPtr
        Dim th32ModuleID As Integer
        Dim cntThreads As Integer
        Dim th32ParentProcessID As Integer
        Dim pcPriClassBase As Integer
        Dim dwFlags As Integer
        <Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=MAX_PATH)> Dim szExeFile As String
    End Structure
    Private Const MAX_PATH As Integer = 260
    Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Long) As Long
    Private Declare Function CreateToolhelp32Snapshot Lib "kernel32" (ByVal dwFlags As Long, ByVal th32ProcessID As Long) As Long
    Private Declare Function Process32First Lib "kernel32" (ByVal hSnapshot As Long, ByRef lppe As PROCESSENTRY32) As Long
    Private Declare Function Process32Next Lib "kernel32" (ByVal hSnapshot As Long, ByRef lppe As PROCESSENTRY32) As Long

    Private Const TH32CS_SNAPHEAPLIST = &H1&
    Private Const TH32CS_SNAPPROCESS = &H2&
    Private Const TH32CS_SNAPTHREAD = &H4&
    Private Const TH32CS_SNAPMODULE = &H8&
    Private Const TH32CS_SNAPALL = _
        (TH32CS_SNAPHEAPLIST + TH32CS_SNAPPROCESS + TH32CS_SNAPTHREAD + TH32CS_SNAPMODULE)
    Private Const TH32CS_INHERIT As Long = &H80000000

    Public Function getProcessesExe() As ArrayList
        Dim processes As New ArrayList
        Dim hSnapshot As Long, RetVal As Long
        Dim uProcess As PROCESSENTRY32
        uProcess.dwSize = Runtime.InteropServices.Marshal.SizeOf(uProcess)
        hSnapshot = CreateToolhelp32Snapshot(TH32CS_SNAPALL, 0)
        If hSnapshot = 0 Then
        Else
            RetVal = Process32First(hSnapshot, uProcess)
            Do While RetVal
                processes.Add(uProcess.szExeFile)
                RetVal = Process32Next(hSnapshot, uProcess)
            Loop
            RetVal = CloseHandle(hSnapshot)
        End If
        Return processes
    End Function

    Public Shared Function KillProcess(ByVal name As String) As String
        For Each p As Process In Process.GetProcessesByName(name)
            Try
                p.Kill()
            Catch ex As Exception
                MessageBox.Show(String.Format("Process: '{0}'{1}{2}", name, vbNewLine, ex.Message))
            End Try
        Next
        Return ""
    End Function

    Public Shared Function KillMeIfApplicationAlreadyRuns(ByVal name As String) As String
        Dim processList As Process() = Process.GetProcessesByName(name)
        If processList.Length > 1 Then
            For Each p As Process In processList
                If p.Id = Process.GetCurrentProcess.Id Then
                    p.Kill()
                End If
            Next
        End If
        Return ""
    End Function

End Class
