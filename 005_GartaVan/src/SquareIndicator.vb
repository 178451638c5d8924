''' <summary>
''' A label that paints itself as a square indicator: a border rectangle, a filled inner square
''' while Checked is set, and the label text centred on top. Checked starts True and its setter
''' repaints at once. The colour and size properties are only read while painting, so changes to
''' them appear on the next repaint.
''' </summary>
Public Class SquareIndicator
    Inherits Label

    Private _BorderColor As Pen = Pens.Black
    Private _BorderSize As Integer = 1
    Private _FillColor As Color = Color.Lime
    Private _TextBackColor As Color = Color.Black
    Private _checked As Boolean = True

    Public Property BorderColor() As Pen
        Get
            Return _BorderColor
        End Get
        Set(ByVal value As Pen)
            _BorderColor = value
        End Set
    End Property

    ''' <summary>
    ''' Used only as an inset for the outline and the fill; the line width comes from the
    ''' BorderColor pen.
    ''' </summary>
    Public Property BorderSize() As Integer
        Get
            Return _BorderSize
        End Get
        Set(ByVal value As Integer)
            _BorderSize = value
        End Set
    End Property

    Public Property FillColor() As Color
        Get
            Return _FillColor
        End Get
        Set(ByVal value As Color)
            _FillColor = value
        End Set
    End Property

    Public Property TextBackColor() As Color
        Get
            Return _TextBackColor
        End Get
        Set(ByVal value As Color)
            _TextBackColor = value
        End Set
    End Property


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
        ' Each side moves in by BorderSize, so a 20x20 client area with BorderSize 1 gives r at
        ' (1,1), sized 18x18.
        Dim r As Rectangle = Rectangle.Inflate(MyBase.ClientRectangle, -BorderSize, -BorderSize)

        e.Graphics.DrawRectangle(BorderColor, r)

        If _checked Then
            Dim b As Brush = New SolidBrush(FillColor)
            ' The fill is offset 2*BorderSize from r and shrunk by 3*BorderSize, so r at (1,1)
            ' sized 18x18 with BorderSize 1 gives a fill at (3,3), sized 15x15, leaving a gap
            ' inside the outline.
            Dim r2 As New Rectangle(r.Location + New Size(2 * BorderSize, 2 * BorderSize), r.Size - New Size(3 * BorderSize, 3 * BorderSize))
            e.Graphics.FillRectangle(b, r2)
            b.Dispose()
        End If

        ' The text is drawn last, so it sits on top of the shapes, centred over the whole client
        ' area.
        If Text <> "" Then
            TextRenderer.DrawText(e.Graphics, Text, Font, ClientRectangle, ForeColor, TextBackColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.HorizontalCenter)
        End If
    End Sub
End Class
