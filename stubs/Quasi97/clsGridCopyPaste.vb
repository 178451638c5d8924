' Stand-in for the Quasi97 host program's clsGridCopyPaste: a context menu CM on a DataGridView with Copy,
' Paste, Insert and Delete, copying and pasting cells as tab-separated text through the clipboard.
Public Class clsGridCopyPaste
    Public CM As New ContextMenuStrip
    Private WithEvents Grid As DataGridView

    Public Sub New(ByVal dgv As DataGridView)
        Grid = dgv
        CM.Items.Add(New ToolStripMenuItem("Copy", Nothing, AddressOf CopyCells))
        CM.Items.Add(New ToolStripMenuItem("Paste", Nothing, AddressOf PasteCells))
        CM.Items.Add(New ToolStripMenuItem("Insert", Nothing, AddressOf InsertRow))
        CM.Items.Add(New ToolStripMenuItem("Delete", Nothing, AddressOf DeleteRows))
        Grid.ContextMenuStrip = CM
    End Sub

    Private Sub CopyCells(ByVal sender As Object, ByVal e As EventArgs)
        Dim content As DataObject = Grid.GetClipboardContent()
        If content IsNot Nothing Then Clipboard.SetDataObject(content)
    End Sub

    ''' <summary>Pastes tab-separated rows from the clipboard starting at the current cell; read-only cells are skipped.</summary>
    Private Sub PasteCells(ByVal sender As Object, ByVal e As EventArgs)
        If Grid.ReadOnly OrElse Grid.CurrentCell Is Nothing OrElse Not Clipboard.ContainsText() Then Exit Sub
        Dim r0 As Integer = Grid.CurrentCell.RowIndex, c0 As Integer = Grid.CurrentCell.ColumnIndex
        Dim lines() As String = Clipboard.GetText().TrimEnd(ControlChars.Cr, ControlChars.Lf).Split(ControlChars.Lf)
        For i As Integer = 0 To lines.Length - 1
            If r0 + i >= Grid.RowCount Then Exit For
            Dim cells() As String = lines(i).TrimEnd(ControlChars.Cr).Split(ControlChars.Tab)
            For j As Integer = 0 To cells.Length - 1
                If c0 + j >= Grid.ColumnCount Then Exit For
                Dim cell As DataGridViewCell = Grid(c0 + j, r0 + i)
                If Not cell.ReadOnly Then cell.Value = cells(j)
            Next
        Next
    End Sub

    Private Sub InsertRow(ByVal sender As Object, ByVal e As EventArgs)
        If Grid.ReadOnly OrElse Grid.CurrentCell Is Nothing Then Exit Sub
        Dim tbl As DataTable = TryCast(Grid.DataSource, DataTable)
        If tbl IsNot Nothing Then
            tbl.Rows.InsertAt(tbl.NewRow(), Grid.CurrentCell.RowIndex)
        Else
            Grid.Rows.Insert(Grid.CurrentCell.RowIndex, 1)
        End If
    End Sub

    Private Sub DeleteRows(ByVal sender As Object, ByVal e As EventArgs)
        If Grid.ReadOnly Then Exit Sub
        For Each row As DataGridViewRow In Grid.SelectedRows
            If Not row.IsNewRow Then Grid.Rows.Remove(row)
        Next
    End Sub
End Class
