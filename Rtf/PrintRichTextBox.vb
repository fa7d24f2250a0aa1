Imports System.Drawing.Printing

Namespace Global.ControlsRichTextBoxExtensions

    ''' <summary>
    ''' Prints the text of a RichTextBox page by page through a PrintDocument. The lines are drawn in
    ''' the box's font (a RichTextBox cannot render itself to a printer under Mono), long lines wrap.
    ''' </summary>
    Public Class PrintRichTextBox

        ''' <summary>
        ''' showDialog: ask for the printer first (Cancel prints nothing). header / footer: a line on
        ''' top / at the bottom of every page, none when empty.
        ''' </summary>
        Public Shared Sub Print(ByVal rtb As RichTextBox, ByVal showDialog As Boolean, ByVal header As String, ByVal footer As String)
            ' Not rtb.Lines: under Mono it throws on the mixed line ends the word list writes.
            Dim lines() As String = rtb.Text.Split(New String() {vbCrLf, vbCr, vbLf}, StringSplitOptions.None)
            Dim lineIdx As Integer = 0
            ' Wrap at the width but clip nothing (Mono clips a scaled layout rectangle twice).
            Dim noClip As New StringFormat(StringFormatFlags.NoClip)
            Using doc As New PrintDocument()
                AddHandler doc.PrintPage,
                    Sub(sender As Object, e As PrintPageEventArgs)
                        Dim printFont As Font = rtb.Font
                        If Type.GetType("Mono.Runtime") IsNot Nothing Then
                            ' Mono's printer graphics count 1/72 inch where the page bounds and the
                            ' measures count 1/100 inch: scale down, and the font up to its size.
                            e.Graphics.ScaleTransform(0.72F, 0.72F)
                            printFont = New Font(printFont.FontFamily, printFont.SizeInPoints / 0.72F, printFont.Style)
                        End If
                        Dim area As Rectangle = e.MarginBounds
                        Dim lineHeight As Single = printFont.GetHeight(e.Graphics)
                        Dim y As Single = area.Top
                        Dim bottom As Single = area.Bottom
                        If header <> "" Then
                            e.Graphics.DrawString(header, printFont, Brushes.Black, area.Left, y)
                            y += lineHeight * 2
                        End If
                        If footer <> "" Then
                            bottom -= lineHeight * 2
                            e.Graphics.DrawString(footer, printFont, Brushes.Black, area.Left, bottom + lineHeight)
                        End If
                        Dim top As Single = y
                        While lineIdx < lines.Length
                            Dim h As Single = Math.Max(lineHeight, e.Graphics.MeasureString(lines(lineIdx), printFont, area.Width).Height)
                            ' A line taller than a whole page is still printed, so printing always ends.
                            If y + h > bottom AndAlso y > top Then Exit While
                            e.Graphics.DrawString(lines(lineIdx), printFont, Brushes.Black, New RectangleF(area.Left, y, area.Width, h), noClip)
                            y += h
                            lineIdx += 1
                        End While
                        e.HasMorePages = lineIdx < lines.Length
                    End Sub
                If showDialog Then
                    Using dlg As New PrintDialog()
                        dlg.Document = doc
                        If dlg.ShowDialog() <> DialogResult.OK Then Return
                    End Using
                End If
                doc.Print()
            End Using
        End Sub

    End Class

End Namespace
