' Stand-in for the FastReport report renderer: the preview control that shows the prepared report, one text
' page at a time (Next moves on), and keeps the page setup used for printing.
Imports System.Drawing.Printing

Namespace Preview
    Public Class PreviewControl
        Inherits UserControl

        Public Property PageOffset As Point = New Point(10, 10)
        Public Property UIStyle As Global.FastReport.Utils.UIStyle
        Public Property PageSettings As PageSettings
        Private Pages As New List(Of List(Of String))
        Private PageIndex As Integer
        Private Shared ReadOnly PageFont As New Font(FontFamily.GenericMonospace, 9.0!)
        Private Shared ReadOnly PageSize As New Size(794, 1123)

        Public Sub New()
            DoubleBuffered = True
            AutoScroll = True
            AutoScrollMinSize = New Size(PageSize.Width + 20, PageSize.Height + 40)
        End Sub

        Friend Sub SetPages(ByVal prepared As List(Of List(Of String)))
            Pages = prepared
            PageIndex = 0
            Invalidate()
        End Sub

        ''' <summary>The page shown now (0-based) and the number of pages.</summary>
        Public ReadOnly Property CurrentPage As Integer
            Get
                Return PageIndex
            End Get
        End Property
        Public ReadOnly Property PageCount As Integer
            Get
                Return Pages.Count
            End Get
        End Property

        Public Sub [Next]()
            If PageIndex < Pages.Count - 1 Then PageIndex += 1
            Invalidate()
        End Sub

        Public Sub PageSetup()
            If PageSettings Is Nothing Then PageSettings = New PageSettings()
            Using dlg As New PageSetupDialog With {.PageSettings = PageSettings}
                dlg.ShowDialog(Me)
            End Using
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.TranslateTransform(AutoScrollPosition.X, AutoScrollPosition.Y)
            Dim page As New Rectangle(PageOffset, PageSize)
            e.Graphics.FillRectangle(Brushes.White, page)
            e.Graphics.DrawRectangle(Pens.Gray, page)
            If Pages.Count = 0 Then Exit Sub
            DrawPage(e.Graphics, Pages(PageIndex), New Point(PageOffset.X + 40, PageOffset.Y + 40))
            e.Graphics.DrawString("Page " & (PageIndex + 1) & " of " & Pages.Count, PageFont, Brushes.Gray, PageOffset.X + 40, PageOffset.Y + PageSize.Height - 30)
        End Sub

        ''' <summary>
        ''' In this stub a page is only lines of text in one monospace font, stacked one line height
        ''' apart at a fixed 794 x 1123 pixel page, unlike FastReport, whose preview draws each
        ''' prepared page's report objects with their own fonts, positions and zoom.
        ''' </summary>
        Friend Shared Sub DrawPage(ByVal g As Graphics, ByVal lines As List(Of String), ByVal origin As Point)
            Dim y As Single = origin.Y
            For Each line As String In lines
                g.DrawString(line, PageFont, Brushes.Black, origin.X, y)
                y += PageFont.GetHeight(g)
            Next
        End Sub
    End Class
End Namespace
