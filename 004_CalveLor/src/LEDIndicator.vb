Imports System.Drawing.Drawing2D

Public Class LEDIndicator
    Inherits Label
    Dim _checked As Boolean = True

    ' Summary:
    '     Gets or sets a value indicating whether the control is checked.
    ' 
    ' Returns:
    '     True if the control is checked; otherwise, false. The default is true.
    Public Property Checked() As Boolean
        Get
            Return _checked
        End Get
        Set(ByVal value As Boolean)
            _checked = value
            Me.Refresh()
        End Set
    End Property

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim r As Rectangle = Rectangle.Inflate(Me.ClientRectangle, -1, -1)
        ' Inflate shrinks the rectangle by 2 and shifts it by 1, which keeps a
        ' 20x20 label's 18x18 circle centred and unclipped.
        e.Graphics.DrawEllipse(Pens.Black, r)
        If _checked Then
            Using brush As New SolidBrush(Me.ForeColor)
                ' Inset by one so the fill leaves the black outline visible.
                e.Graphics.FillEllipse(brush, Rectangle.Inflate(r, -1, -1))
            End Using
        End If
    End Sub

End Class
