''' <summary>
''' Paints the label as a circle: a black outline one pixel inside the client area, filled with
''' ForeColor only while Checked is true; setting Checked stores the value and calls Refresh so the
''' circle repaints at once.
''' </summary>
Public Class LEDIndicator : Inherits Label

    Private _checked As Boolean = True

    Public Property Checked() As Boolean
        Get
            Return _checked
        End Get
        Set(ByVal value As Boolean)
            _checked = value
            Refresh()
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim r As Rectangle = Rectangle.Inflate(ClientRectangle, -1, -1)
        ' The ellipse keeps its centre, shrunk 2 pixels so the outline fits.
        e.Graphics.DrawEllipse(Pens.Black, r)
        If _checked Then
            Dim sb As Brush = New SolidBrush(Me.ForeColor)
            e.Graphics.FillEllipse(sb, Rectangle.Inflate(r, -1, -1))
            sb.Dispose()
        End If
    End Sub

End Class
