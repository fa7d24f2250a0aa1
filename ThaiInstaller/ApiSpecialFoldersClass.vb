' Looks up the file-system path of a Windows special folder identified by a CSIDL number.
' fGetSpecialFolderLocation first asks the shell for an item ID list for that folder, then
' converts the list into a path string in a fixed buffer, and finally frees the list. The CSIDL
' constants are the folder numbers callers pass in, and NOERROR is the success code the first call
' is checked against. An empty string comes back whenever the lookup or the conversion fails.
#Region "Imports"
Imports System.Runtime.InteropServices
#End Region

''' <summary>
''' get the correct path of a special folder
''' </summary>
Public Class ApiSpecialFoldersClass
    #Region "CSIDL const"
    ''' <summary>
    ''' A flag bit rather than a folder: it is meant to be ORed with one of the folder numbers
    ''' below, not passed alone.
    ''' </summary>
    Public Const CSIDL_FLAG_CREATE             As Long = &H8000
    Public Const CSIDL_ADMINTOOLS              As Long = &H30
    Public Const CSIDL_ALTSTARTUP              As Long = &H1D
    Public Const CSIDL_APPDATA                 As Long = &H1A
    Public Const CSIDL_BITBUCKET               As Long = &HA
    Public Const CSIDL_COMMON_ADMINTOOLS       As Long = &H2F
    Public Const CSIDL_COMMON_ALTSTARTUP       As Long = &H1E
    Public Const CSIDL_COMMON_APPDATA          As Long = &H23
    Public Const CSIDL_COMMON_DESKTOPDIRECTORY As Long = &H19
    Public Const CSIDL_COMMON_DOCUMENTS        As Long = &H2E
    Public Const CSIDL_COMMON_FAVORITES        As Long = &H1F
    Public Const CSIDL_COMMON_PROGRAMS         As Long = &H17
    Public Const CSIDL_COMMON_STARTMENU        As Long = &H16
    Public Const CSIDL_COMMON_STARTUP          As Long = &H18
    Public Const CSIDL_COMMON_TEMPLATES        As Long = &H2D
    Public Const CSIDL_CONTROLS                As Long = &H3
    Public Const CSIDL_COOKIES                 As Long = &H21
    Public Const CSIDL_DESKTOP                 As Long = &H0
    Public Const CSIDL_DESKTOPDIRECTORY        As Long = &H10
    Public Const CSIDL_DRIVES                  As Long = &H11
    Public Const CSIDL_FAVORITES               As Long = &H6
    Public Const CSIDL_FONTS                   As Long = &H14
    Public Const CSIDL_HISTORY                 As Long = &H22
    Public Const CSIDL_INTERNET                As Long = &H1
    Public Const CSIDL_INTERNET_CACHE          As Long = &H20
    Public Const CSIDL_LOCAL_APPDATA           As Long = &H1C
    Public Const CSIDL_MYPICTURES              As Long = &H27
    Public Const CSIDL_NETHOOD                 As Long = &H13
    Public Const CSIDL_NETWORK                 As Long = &H12
    Public Const CSIDL_PERSONAL                As Long = &H5
    Public Const CSIDL_PRINTERS                As Long = &H4
    Public Const CSIDL_PRINTHOOD               As Long = &H1B
    Public Const CSIDL_PROFILE                 As Long = &H28
    Public Const CSIDL_PROGRAM_FILES           As Long = &H26
    Public Const CSIDL_PROGRAM_FILES_COMMON    As Long = &H2B
    Public Const CSIDL_PROGRAM_FILES_COMMONX86 As Long = &H2C
    Public Const CSIDL_PROGRAM_FILESX86        As Long = &H2A
    Public Const CSIDL_PROGRAMS                As Long = &H2
    Public Const CSIDL_RECENT                  As Long = &H8
    Public Const CSIDL_SENDTO                  As Long = &H9
    Public Const CSIDL_STARTMENU               As Long = &HB
    Public Const CSIDL_STARTUP                 As Long = &H7
    Public Const CSIDL_SYSTEM                  As Long = &H25
    Public Const CSIDL_SYSTEMX86               As Long = &H29
    Public Const CSIDL_TEMPLATES               As Long = &H15
    Public Const CSIDL_WINDOWS                 As Long = &H24

    ''' <summary>
    ''' A zero result from SHGetSpecialFolderLocation means success; any other value skips the
    ''' conversion and leaves the path empty.
    ''' </summary>
    Public Const NOERROR                       As Long = 0
    #End Region

    ''' <summary>
    ''' Size of the text buffer that SHGetPathFromIDList writes the path into.
    ''' </summary>
    Private Const MAX_PATH As Integer = 260

    <DllImport("shell32", EntryPoint:="SHGetSpecialFolderLocation", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Private Shared Function apiSHGetSpecialFolderLocation(ByVal hwndOwner As Long, ByVal nFolder As Long, ByRef ppidl As Long) As Long
    End Function

    <DllImport("shell32", EntryPoint:="SHGetPathFromIDList", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Private Shared Function apiSHGetPathFromIDList(ByVal pidl As Long, <MarshalAs(UnmanagedType.VBByRefStr)> ByRef pszPath As String) As Long
    End Function

    <DllImport("ole32", EntryPoint:="CoTaskMemFree", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)> _
    Private Shared Sub sapiCoTaskMemFree(ByVal pv As Long)
    End Sub

    ''' <summary>
    ''' The window handle is only passed on as the owner window of the shell call. The result is ""
    ''' if either API call reports failure.
    ''' </summary>
    Public Function fGetSpecialFolderLocation(ByVal hWndAccessApp As Long, ByVal lngCSIDL As Long) As String
        ' returns a special folder's name...
        ' usage: fGetSpecialFolderLocation(Application.hWndAccessApp, CSIDL_DESKTOP)
        Dim ID As Long, ret As Long
        Dim IDPath As String
        Dim specialFolderPath As String = ""

        ' On success ID receives a pointer to a shell-allocated item ID list, which must be
        ' released with CoTaskMemFree once converted.
        ret = apiSHGetSpecialFolderLocation(hWndAccessApp, lngCSIDL, ID)
        If ret = NOERROR Then   'get the specific folder's location id
            ' The API writes into the string in place, so it must already hold MAX_PATH
            ' characters; VBByRefStr lets it fill this buffer.
            IDPath = Space(MAX_PATH)
            ret = apiSHGetPathFromIDList(ID, IDPath)    'convert id to path
            ' The path comes back null-terminated inside the padded buffer, so it is cut before
            ' the first Chr(0): for "C:\Data" the null sits at position 8 and Left keeps 7
            ' characters.
            If ret Then specialFolderPath = Left$(IDPath, InStr(IDPath, Chr(0)) - 1)
            ' Freed only inside the success branch, the only case in which the shell allocated a
            ' list.
            sapiCoTaskMemFree(ID)   'free memory
        End If
        Return specialFolderPath
    End Function

End Class
