''' <summary>
''' Base form of start: changeSize resizes the form in small steps, keeping its centre, and calls
''' OnChangeSizeDone when it has reached the new size.
''' </summary>
Public Class ExtForm
    Inherits Form

    Private WithEvents timChangeSize As New Timer With {.Interval = 20}
    Private stepX As Integer
    Private stepY As Integer
    Private newWidth As Integer
    Private newHeight As Integer

    ''' <summary>
    ''' Changes the size by x pixels in width and y pixels in height a step until it is w by h.
    ''' </summary>
    Public Sub changeSize(ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
        stepX = x
        stepY = y
        newWidth = w
        newHeight = h
        timChangeSize.Start()
    End Sub

    Private Sub timChangeSize_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timChangeSize.Tick
        Dim width As Integer = StepTo(Me.Width, newWidth, stepX)
        Dim height As Integer = StepTo(Me.Height, newHeight, stepY)
        SetBounds(Left - (width - Me.Width) \ 2, Top - (height - Me.Height) \ 2, width, height)
        If width = newWidth And height = newHeight Then
            timChangeSize.Stop()
            OnChangeSizeDone()
        End If
    End Sub

    Private Shared Function StepTo(ByVal value As Integer, ByVal target As Integer, ByVal stepSize As Integer) As Integer
        If value < target Then Return Math.Min(value + stepSize, target)
        Return Math.Max(value - stepSize, target)
    End Function

    ''' <summary>
    ''' Called once the size set by changeSize is reached.
    ''' </summary>
    Protected Overridable Sub OnChangeSizeDone()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then timChangeSize.Dispose()
        MyBase.Dispose(disposing)
    End Sub
End Class
