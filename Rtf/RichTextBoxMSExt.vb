''' <summary>
''' An RTF control to display html tables as rtf code. And handles that text as separate objects of class 'Word' depending on its position.
''' </summary>
Public Class RichTextBoxMSExt


    ''' <summary>
    ''' fires if the row is changed by right klick, selection or by pressing arrow keys or space
    ''' </summary>
    ''' <remarks></remarks>
    Public Event RowSelectionChanged()
    ''' <summary>
    ''' fires if a new data object is set
    ''' </summary>
    ''' <remarks></remarks>
    Public Event DataIsSet()

    Private isMouseDown As Boolean = False


    Public Sub New()
        MyBase.New()

        ' The data setter runs here, before InitializeComponent, so dat is never Nothing for clear
        ' and the SelectionChanged handler; DataIsSet is already raised during construction.
        data = New RichTextBoxExtData

        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' initalizes the data object with an empty text
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub setData()
        ' Any exception from creating or assigning the data object is shown in a message box and
        ' not rethrown.
        Try
            data = New RichTextBoxExtData
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' initalizes the data object with an empty text
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub setData(ByVal loadRtf As Boolean)
        setData()
    End Sub

    ''' <summary>
    ''' how to save/load a text to a file will be set at data
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property data() As RichTextBoxExtData
        Get
            Return dat
        End Get
        Set(ByVal value As RichTextBoxExtData)
            ' dat is assigned and linked back to this control before the text is replaced, because
            ' the SelectionChanged handler reads dat and must find the new object.
            dat = value
            dat.RTBMSExt = Me
            Me.Rtf = dat.Rtf
            ' Raised only after the new text is loaded, so subscribers see the new content.
            RaiseEvent DataIsSet()
        End Set
    End Property
    Private dat As RichTextBoxExtData

    ''' <summary>
    ''' clear the control
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub clear()
        ' Same name as TextBoxBase.Clear, so this hides it: a call through a RichTextBox reference
        ' runs only the base method and leaves dat unchanged. dat must not be Nothing here.
        MyBase.Clear()
        dat.clear(True)
    End Sub

    ''' <summary>
    ''' sets/returns rtf code to/from control
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property rtf2() As String
        Get
            Return MyBase.Rtf
        End Get
        Set(ByVal Value As String)
            MyBase.Rtf = Value
        End Set
    End Property


    ''' <summary>
    ''' adds rtf text to the control
    ''' </summary>
    ''' <param name="s"></param>
    ''' <remarks></remarks>
    Public Shadows Sub appendText(ByVal s As String)
        ' Nothing and empty strings leave the control untouched. Being Shadows, calls through a
        ' base reference skip this check.
        If s Is Nothing OrElse s.Equals("") Then
            Exit Sub
        End If
        MyBase.AppendText(s)

    End Sub


    Private Function MakeDWord(ByVal loword As Integer, ByVal hiword As Integer) As Long
        ' loword 5 and hiword 2 give 2 * 65536 Or 5 = 131077; a negative loword is masked, so -1
        ' becomes 65535.
        Return CLng(hiword) * CLng(65536&) Or (CLng(loword) And CLng(65535&))
    End Function

    Public Const WORD_CELL As Integer = 1

    ''' <summary>
    ''' scrolls to the very left 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub scrollLeft()
        Utilities.ApiCalls.SendMessage(Me.Handle, Utilities.ApiCalls.Messages.WM_HSCROLL, Utilities.ApiCalls.ScrollBarCommands.SB_LEFT)
    End Sub


    ''' <summary>
    ''' scrolls up for the set number of rows
    ''' </summary>
    ''' <param name="rows"></param>
    ''' <remarks></remarks>
    Public Sub scrollUp(ByVal rows As Integer)
        For i As Integer = 1 To rows
            Utilities.ApiCalls.SendMessage(Me.Handle, Utilities.ApiCalls.Messages.WM_VSCROLL, Utilities.ApiCalls.ScrollBarCommands.SB_LINEUP)
        Next
    End Sub

    ''' <summary>
    ''' scrolls to the bottom of the text
    ''' </summary>
    ''' <param name="tryToCalculateMaxLength">determines the overall scroll height and scrolls to it less the height of the control 
    ''' instead of using a arbitrary big value</param>
    ''' <remarks></remarks>
    Public Sub scrollToEnd(ByVal tryToCalculateMaxLength As Boolean)

        Dim P As New Utilities.ApiCalls.POINT
        Dim maxLength As Integer
        If tryToCalculateMaxLength Then ' calculates the max number of lines an adds that to the height of the display
            Dim si As New Utilities.SCROLLINFO
            si.cbSize = CUInt(Runtime.InteropServices.Marshal.SizeOf(si))
            si.fMask = 1
            Dim sucess As Boolean = Utilities.ApiCalls.GetScrollInfo(Me.Handle, 1, si)
            ' If GetScrollInfo fails, maxLength stays 0 and the target y becomes -Height.
            If sucess Then
                maxLength = si.nMax
            End If
        End If
        With P
            .x = 0 ' scroll to the very left
            If tryToCalculateMaxLength Then
                ' nMax 5000 and Height 300 give y = 4700.
                .y = maxLength - Me.Height ' scroll by the overall text height less the height of the control
            Else
                ' A position beyond any expected text height.
                .y = 1000000 ' scroll to a very high position
            End If
        End With
        Utilities.ApiCalls.SendMessage(Me.Handle, Utilities.ApiCalls.Messages.EM_SETSCROLLPOS, 0, P)
    End Sub

    ''' <summary>
    ''' scrolls to the top
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub scrollToTop()
        Dim P As New Utilities.ApiCalls.POINT
        With P
            .x = 0 ' scroll to the very left
            .y = 0 ' scroll to the very top
        End With
        Utilities.ApiCalls.SendMessage(Me.Handle, Utilities.ApiCalls.Messages.EM_SETSCROLLPOS, 0, P)
    End Sub

    ''' <summary>
    ''' fires if the row is changed by right klick, selection or by pressing arrow keys or space. 
    ''' checks if the new selection is a row and if it is and differs from last selection fires a event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub RichTextBoxExt_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SelectionChanged
        ' RowSelectionChanged is raised only when dat reports a changed row, and only after
        ' selectCurrentRow has run.
        If dat.checkSelectionChanged Then
            dat.selectCurrentRow(False, False)
            RaiseEvent RowSelectionChanged()
        End If
    End Sub


    Private _writeWordBold As Boolean
    Public Property writeWordBold() As Boolean
        Get
            Return _writeWordBold
        End Get
        Set(ByVal value As Boolean)
            _writeWordBold = value
        End Set
    End Property

    Public Sub checkEndOfPage()

    End Sub


    Public Const TABLE_MIN_IDX As Integer = 10
    Public Const TABLE_MAX_ROWS_INIT As Integer = 20000

    Public Shadows Sub Print()
        '  For page-by-page print using a printDocument .
        ControlsRichTextBoxExtensions.PrintRichTextBox.Print(Me, True, "", "")
    End Sub
End Class
