' Stand-in for the FastReport report renderer: Report loads a report template (.frx, XML), takes the DataSet
' registered with RegisterData, prepares text pages from it and shows them in its PreviewControl or prints them.
' Template elements read: ReportTitleBand, PageHeaderBand and DataBand (DataSource = table name, nested
' DataBands iterate the child rows through the DataSet relation), each holding TextObjects whose Text may
' contain [Table.Column] expressions and whose Left (pixels) places the text on the line.
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions

Public Class Report
    Implements IDisposable

    Public Property Preview As Global.FastReport.Preview.PreviewControl
    Private Template As XElement
    Private Data As DataSet
    Private ReadOnly Pages As New List(Of List(Of String))
    Private Const LinesPerPage As Integer = 60
    Private Const PixelsPerChar As Integer = 8

    Public Sub Load(ByVal fileName As String)
        Using reader As New IO.StreamReader(fileName)
            Template = XDocument.Load(reader).Root
        End Using
        Pages.Clear()
    End Sub

    Public Sub RegisterData(ByVal dataSet As DataSet)
        Data = dataSet
    End Sub

    ''' <summary>Builds the pages from the template and the registered data.</summary>
    Public Function Prepare() As Boolean
        If Template Is Nothing Then Throw New InvalidOperationException("No report loaded")
        Pages.Clear()
        Dim title As New List(Of String)
        Dim lines As New List(Of String)
        Dim header As New List(Of String)
        Dim current As New Dictionary(Of String, DataRow)(StringComparer.OrdinalIgnoreCase)
        For Each page As XElement In Template.Elements("ReportPage")
            For Each band As XElement In page.Elements()
                Select Case band.Name.LocalName
                    Case "ReportTitleBand"
                        title.Add(BandLine(band, current))
                        title.Add("")
                    Case "PageHeaderBand"
                        header.Add(BandLine(band, current))
                    Case "DataBand"
                        RenderDataBand(band, Nothing, current, lines)
                End Select
            Next
        Next
        ' Pages of LinesPerPage lines, each starting with the page header; the first page starts with the title.
        Dim pg As New List(Of String)(title)
        pg.AddRange(header)
        For Each line As String In lines
            If pg.Count >= LinesPerPage Then
                Pages.Add(pg)
                pg = New List(Of String)(header)
            End If
            pg.Add(line)
        Next
        Pages.Add(pg)
        If Preview IsNot Nothing Then Preview.SetPages(Pages)
        Return True
    End Function

    Private Sub RenderDataBand(ByVal band As XElement, ByVal parent As DataRow, ByVal current As Dictionary(Of String, DataRow), ByVal lines As List(Of String))
        Dim table As DataTable = Data.Tables(CStr(band.Attribute("DataSource")))
        If table Is Nothing Then Exit Sub
        Dim rows As IEnumerable(Of DataRow) = table.Rows.Cast(Of DataRow)()
        If parent IsNot Nothing Then
            For Each rel As DataRelation In Data.Relations
                If rel.ParentTable Is parent.Table AndAlso rel.ChildTable Is table Then rows = parent.GetChildRows(rel) : Exit For
            Next
        End If
        For Each row As DataRow In rows
            current(table.TableName) = row
            lines.Add(BandLine(band, current))
            For Each child As XElement In band.Elements("DataBand")
                RenderDataBand(child, row, current, lines)
            Next
        Next
        current.Remove(table.TableName)
    End Sub

    ''' <summary>One line of text: the band's TextObjects placed at their Left positions.</summary>
    Private Function BandLine(ByVal band As XElement, ByVal current As Dictionary(Of String, DataRow)) As String
        Dim line As String = ""
        For Each txt As XElement In band.Elements("TextObject")
            Dim col As Integer = CInt(Val(CStr(txt.Attribute("Left")))) \ PixelsPerChar
            If line.Length > 0 AndAlso line.Length >= col Then line &= " "
            line = line.PadRight(col) & Expand(CStr(txt.Attribute("Text")), current)
        Next
        Return line
    End Function

    Private Function Expand(ByVal text As String, ByVal current As Dictionary(Of String, DataRow)) As String
        Return Regex.Replace(If(text, ""), "\[(\w+)\.(\w+)\]",
            Function(m As Match) As String
                Dim tname As String = m.Groups(1).Value
                Dim row As DataRow = Nothing
                If Not current.TryGetValue(tname, row) Then
                    Dim t As DataTable = Data.Tables(tname)
                    If t IsNot Nothing AndAlso t.Rows.Count > 0 Then row = t.Rows(0)
                End If
                If row Is Nothing OrElse Not row.Table.Columns.Contains(m.Groups(2).Value) Then Return ""
                Return Convert.ToString(row(m.Groups(2).Value))
            End Function)
    End Function

    ''' <summary>Shows the prepared pages in the attached preview control.</summary>
    Public Sub Show()
        If Pages.Count = 0 Then Prepare()
        Preview.SetPages(Pages)
        Preview.Refresh()
    End Sub

    ''' <summary>Prints the prepared pages on the default printer, with the preview's page setup.</summary>
    Public Sub Print()
        If Pages.Count = 0 Then Prepare()
        Using doc As New PrintDocument
            If Preview IsNot Nothing AndAlso Preview.PageSettings IsNot Nothing Then doc.DefaultPageSettings = Preview.PageSettings
            doc.DocumentName = CStr(Template.Attribute("ReportName"))
            Dim idx As Integer = 0
            AddHandler doc.PrintPage,
                Sub(sender As Object, e As PrintPageEventArgs)
                    Global.FastReport.Preview.PreviewControl.DrawPage(e.Graphics, Pages(idx), e.MarginBounds.Location)
                    idx += 1
                    e.HasMorePages = idx < Pages.Count
                End Sub
            doc.Print()
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Pages.Clear()
    End Sub
End Class
