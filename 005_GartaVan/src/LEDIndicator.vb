Public Class LEDIndicator
    Inherits Label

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

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Inflate by -1 shrinks each side, keeping the centre, so a 20x20 client area gives an
        ' 18x18 circle.
        Dim r As Rectangle = Rectangle.Inflate(MyBase.ClientRectangle, -1, -1)

        e.Graphics.DrawEllipse(Pens.Black, r)

        If _checked Then
            Using b As Brush = New SolidBrush(MyBase.ForeColor)
                ' The fill is inset one more pixel so the black outline stays visible.
                e.Graphics.FillEllipse(b, Rectangle.Inflate(r, -1, -1))
            End Using

        End If

    End Sub

End Class
