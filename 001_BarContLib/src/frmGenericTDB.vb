' Shows a table in a grid for viewing or editing and hands the edited data back to the caller
' through a callback. The caller calls SetGrid first, which stores the callback and its
' parameters, binds the table and applies per-column settings by position. Clicking OK then passes
' the grid's current DataSource and the stored parameters to the callback and closes the form.
' Cancel and Escape close it without calling the callback.
Partial Friend Class frmGenericTDB
    Inherits System.Windows.Forms.Form
    Const ErrModID As String = "frmGenericTDB: "

    Private BarIDX As Short
    Public CallBackSub As UpdateFunc = Nothing
    ''' <summary>
    ''' Set by SetGrid and passed unchanged as the second argument of the callback.
    ''' </summary>
    Private clBackParams() As Object


    Public Class ColAttributes
        Public ReadCol As Boolean
        Public Header As String = ""
        Public ColWidth As Integer

        Public Sub New(RC As Boolean, hdr As String, cw As Integer)
            ReadCol = RC
            Header = hdr
            ColWidth = cw
        End Sub
    End Class

    Public Delegate Sub UpdateFunc(dt As Object, p() As Object)

    Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
        Activate()
        ' If SetGrid was never given a callback, OK just closes the form.
        If Not CallBackSub Is Nothing Then CallBackSub(tdbHeadID.DataSource, clBackParams)
        Close()
    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub frmGenericTDB_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        If btnOK.Enabled Then
            btnOK.Focus()
        End If
    End Sub


    Private Sub frmGenericTDB_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Select Case eventArgs.KeyCode
            Case Windows.Forms.Keys.Escape
                Close()
        End Select
    End Sub

    Public Sub SetGrid(GridName As String, DTTable As Object, ColAttr() As ColAttributes, _
                       Optional clBackSub As UpdateFunc = Nothing, Optional clbackP() As Object = Nothing)

        Try

            CallBackSub = clBackSub
            Me.Text = GridName

            tdbHeadID.AutoGenerateColumns = True
            tdbHeadID.Columns.Clear()
            tdbHeadID.DataSource = DTTable
            Dim j As Integer
            DGVRebind(tdbHeadID)
            clBackParams = clbackP

            j = 0
            ' Settings are matched to columns by index and stop at whichever list is shorter, so
            ' columns past the end of ColAttr keep their generated defaults.
            Do While j < tdbHeadID.Columns.Count And j < ColAttr.Length
                Dim AdjColumn As DataGridViewColumn = tdbHeadID.Columns(j)
                ' A ColWidth of 0 hides the column and leaves its sizing alone; a negative value
                ' sizes it to fit all cells; a positive value such as 120 sets a fixed width of
                ' 120.
                AdjColumn.Visible = (ColAttr(j).ColWidth <> 0)
                If ColAttr(j).ColWidth < 0 Then
                    AdjColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                ElseIf ColAttr(j).ColWidth > 0 Then
                    AdjColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
                    AdjColumn.Width = ColAttr(j).ColWidth
                End If
                AdjColumn.ReadOnly = ColAttr(j).ReadCol
                AdjColumn.HeaderText = ColAttr(j).Header
                AdjColumn = Nothing
                j += 1
            Loop

        Catch ex As Exception
            ExceptionHandler("SetGrid", ex, ErrModID)
        End Try

    End Sub

End Class
