' Stand-in for the camera/vision driver's live view window (part of the AlignVideo stand-in): a grey frame with the
' OCR region, the search region and the crosshair, captioned with the view mode, channel and mirrors.
Friend Class VideoWindow
    Inherits System.Windows.Forms.Form
    Public Mode As String = "Align"
    Public Channel As Short = 1
    Public HMirror As Boolean, VMirror As Boolean
    Public CrossHair As Boolean
    Public OCRRegion As New Drawing.Rectangle(0, 0, 640, 480)
    Public SearchRegion As Drawing.Rectangle

    Public Sub New()
        Text = "AlignVideo"
        ClientSize = New Drawing.Size(640, 480)
        DoubleBuffered = True
    End Sub

    Public Sub SetMode(ByVal m As String, ByVal ch As Short, ByVal h As Boolean, ByVal v As Boolean)
        Mode = m : Channel = ch : HMirror = h : VMirror = v
        Text = "AlignVideo - " & Mode & " channel " & Channel & If(HMirror, " H-mirror", "") & If(VMirror, " V-mirror", "")
        Invalidate()
    End Sub

    Public Sub DrawFrame(ByVal g As Drawing.Graphics, ByVal caption As String)
        g.Clear(Drawing.Color.DimGray)
        g.DrawRectangle(Drawing.Pens.Yellow, OCRRegion)
        If Not SearchRegion.IsEmpty Then g.DrawRectangle(Drawing.Pens.Cyan, SearchRegion)
        If CrossHair Then
            g.DrawLine(Drawing.Pens.Red, 320, 0, 320, 480)
            g.DrawLine(Drawing.Pens.Red, 0, 240, 640, 240)
        End If
        g.DrawString(caption, SystemFonts.DefaultFont, Drawing.Brushes.White, 4, 4)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        DrawFrame(e.Graphics, Text)
    End Sub

    ''' <summary>Closing only hides the view; the driver keeps it.</summary>
    Protected Overrides Sub OnFormClosing(ByVal e As System.Windows.Forms.FormClosingEventArgs)
        If e.CloseReason = System.Windows.Forms.CloseReason.UserClosing Then
            e.Cancel = True
            Hide()
        End If
        MyBase.OnFormClosing(e)
    End Sub
End Class
