Partial Class RichTextBoxMSExt

    ''' <summary>
    ''' The format of the current selection (or of the text typed next at the caret), as Word.writeText sets it.
    ''' </summary>
    Public ReadOnly Property Selection() As RichTextBoxSelection
        Get
            Return New RichTextBoxSelection(Me)
        End Get
    End Property

End Class

''' <summary>
''' Sets colour, italic and size (in points) of a RichTextBox's selection.
''' </summary>
Public Class RichTextBoxSelection

    Private ReadOnly rtb As RichTextBox

    Public Sub New(ByVal rtb As RichTextBox)
        Me.rtb = rtb
    End Sub

    Public Property ForeColor() As Color
        Get
            Return rtb.SelectionColor
        End Get
        Set(ByVal value As Color)
            rtb.SelectionColor = value
        End Set
    End Property

    Public Property Italic() As Boolean
        Get
            Return rtb.SelectionFont.Italic
        End Get
        Set(ByVal value As Boolean)
            Dim f As Font = rtb.SelectionFont
            rtb.SelectionFont = New Font(f, If(value, f.Style Or FontStyle.Italic, f.Style And Not FontStyle.Italic))
        End Set
    End Property

    Public Property FontSize() As Single
        Get
            Return rtb.SelectionFont.Size
        End Get
        Set(ByVal value As Single)
            Dim f As Font = rtb.SelectionFont
            rtb.SelectionFont = New Font(f.FontFamily, value, f.Style)
        End Set
    End Property

End Class
