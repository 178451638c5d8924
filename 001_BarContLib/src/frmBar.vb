' Edits the bar-type parameters held in the shared objBar object. Rebind copies objBar's values
' into the combo boxes, text boxes, check boxes and the bar-length grid whenever the form is
' activated. The controls' change and Leave handlers write their values straight back into objBar,
' so the form holds no copy of its own. Finished grid edits go through SortBarLength, which
' resizes each row's lists, re-sorts the rows, refreshes the binding and passes the result on to
' objMotion. RefreshImage fetches the model preview from objVideo through the clipboard, driven by
' the scroll bar.
Option Strict On
Option Explicit On
Friend Class frmBar
    Inherits System.Windows.Forms.Form
    Private Const ErrModID As String = "frmBar: "


    ''' <summary>
    ''' Opens a grid editor on the head ID list of the bar-length row that has the current cell, and
    ''' does nothing when no cell is selected. Only the first column attribute has its flag set
    ''' True.
    ''' </summary>
    Private Sub btnConfigBarLength_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnConfigBarLength.Click
        Dim iBar As Short
        If tdbBarLength.CurrentCell Is Nothing Then Exit Sub
        ' The grid row index is used directly as the BarLength index, so grid order must match
        ' list order; SortBarLength keeps this true by resetting the binding after it sorts.
        iBar = CShort(tdbBarLength.CurrentCell.RowIndex)
        Dim fCol As New frmGenericTDB

        fCol.SetGrid("Head IDs Setup", objBar.BarLength(iBar).sliderids, New frmGenericTDB.ColAttributes(3) {New frmGenericTDB.ColAttributes(True, "#", -1), New frmGenericTDB.ColAttributes(False, "ID", -1), New frmGenericTDB.ColAttributes(False, "Enable", -1), New frmGenericTDB.ColAttributes(False, "Has SN", -1)}, Nothing, Nothing)
        fCol.Show()
    End Sub

    Private Sub frmBar_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        ' bRetry persists between activations. After a failed refresh the very next Activated
        ' event is skipped and the flag cleared, so the refresh is retried only on the activation
        ' after that.
        Static bRetry As Boolean


        If bRetry Then bRetry = False : Exit Sub


        Try
            Me.Text = "Bar Type Parameters - " & objBar.Filename
            If Rebind() = False Then
                bRetry = True
            End If

            ' The highest value a user can reach on a scroll bar is Maximum - LargeChange + 1, so
            ' this makes TotalModels the last reachable model; e.g. 5 models with LargeChange 3
            ' gives Maximum 7, and 7 - 3 + 1 = 5.
            scrlModel.Maximum = objVideo.TotalModels + scrlModel.LargeChange - 1

            If objucOPAHeads.RefreshOPAPositions = False Then bRetry = True
        Catch ex As Exception

            ExceptionHandler("FormBar:Activate", ex, ErrModID)
            bRetry = True
        End Try
    End Sub

    Private Sub cmbDownBiasDir_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDownBiasDir.SelectedIndexChanged
        ' The selected index is stored as the parameter (0 = Normal, 1 = Invert, in the order
        ' added in Load), and Rebind maps it back the same way.
        objBar.DownHdBiasDir = CByte(cmbDownBiasDir.SelectedIndex)
    End Sub

    Private Sub cmbDownSlope_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDownSlope.SelectedIndexChanged
        objBar.DownSlope = CByte(cmbDownSlope.SelectedIndex)
    End Sub

    Private Sub cmbPinReverse_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbPinReverse.SelectedIndexChanged
        ' Index 0 is "1/0" and 1 is "Yes/No", following the item order added in Load.
        objBar.PinReverseType = CShort(cmbPinReverse.SelectedIndex)
    End Sub

    Private Sub cmbUpBiasDir_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbUpBiasDir.SelectedIndexChanged
        objBar.UpHdBiasDir = CByte(cmbUpBiasDir.SelectedIndex)
    End Sub

    Private Sub cmbUpSlope_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbUpSlope.SelectedIndexChanged
        objBar.UpSlope = CByte(cmbUpSlope.SelectedIndex)
    End Sub

    Private Sub cmdAlignmentMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAlignmentMenu.Click
        ' The main form is reused while it is open and rebuilt only after it has been closed and
        ' disposed.
        If gfMain Is Nothing OrElse gfMain.IsDisposed Then
            gfMain = New frmMain
        End If
        gfMain.Show()
        gfMain.BringToFront()
    End Sub

    Private Sub cmdCloseForm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCloseForm.Click
        Me.Close()
    End Sub

    Private Sub cmdOpenModelFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOpenModelFile.Click
        Dim openFile As OpenFileDialog
        Dim sPath As String = ""

        Try
            ' sPath was just set to empty, so the dialog is shown on every click.
            If sPath = "" Then
                openFile = New OpenFileDialog()

                openFile.RestoreDirectory = False
                openFile.Title = "Open Model File"
                openFile.Filter = "Matrox Model Files (*.mmf)|*.mmf| All Files (*.*)|*.*"

                'Show open
                Try
                    ' Any exception from the dialog is treated the same as Cancel.
                    If openFile.ShowDialog(Me) = DialogResult.OK Then sPath = openFile.FileName
                Catch ex As Exception
                    sPath = ""
                End Try

                openFile = Nothing
            End If

            If sPath = "" Then Exit Sub
            ' The model is loaded and the search region set from the tester's vision ROI before
            ' the path is stored, so a failed load leaves PadModel and the text box unchanged.
            objVideo.LoadModel(sPath)
            objVideo.FindShiftSearchRegion(objTester.VisionROIX1, objTester.VisionROIY1, objTester.VisionROIX2, objTester.VisionROIY2, 0, 0, 640)
            objBar.PadModel = sPath

            txtPadModel.Text = sPath

            RefreshImage()

        Catch ex As Exception

            ExceptionHandler("cmdOpenModelFile_click", ex, ErrModID)
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        ' The button stays disabled and the shared UpdateProgressBar points at this form's bar
        ' only while Save runs.
        cmdSave.Enabled = False
        PBarSave.Visible = True
        UpdateProgressBar = PBarSave
        objBar.Save("")
        UpdateProgressBar = Nothing
        PBarSave.Visible = False
        cmdSave.Enabled = True
    End Sub


    ''' <summary>
    ''' Same as the head ID setup, but for the selected row's OCR locations.
    ''' </summary>
    Private Sub cmdSetupOCR_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetupOCR.Click
        Dim iBar As Short
        If tdbBarLength.CurrentCell Is Nothing Then Exit Sub
        iBar = CShort(tdbBarLength.CurrentCell.RowIndex)
        Dim fCol As New frmGenericTDB

        fCol.SetGrid("OCR Location Setup", objBar.BarLength(iBar).OCRLocs, New frmGenericTDB.ColAttributes(3) {New frmGenericTDB.ColAttributes(False, "#", -1), New frmGenericTDB.ColAttributes(False, "SN Position", -1), New frmGenericTDB.ColAttributes(False, "Enable", -1), New frmGenericTDB.ColAttributes(False, "-", 0)}, Nothing, Nothing)
        fCol.Show()
    End Sub

    Public Sub DefaultProcessAccel(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As System.Windows.Forms.Keys = eventArgs.KeyCode
        ' CShort of True is -1 and of False is 0, so Shift is -1 or 0.
        Dim Shift As Short = CShort(My.Computer.Keyboard.ShiftKeyDown)
        ProcessAccelerator(Me, KeyCode, Shift)
    End Sub

    Private Sub frmBar_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            ' Item order fixes the meaning of each index stored in objBar, so adding or reordering
            ' items changes what existing values mean.
            cmbUpSlope.Items.Clear()
            cmbDownSlope.Items.Clear()
            cmbUpBiasDir.Items.Clear()
            cmbDownBiasDir.Items.Clear()

            cmbUpSlope.Items.Add("+")
            cmbUpSlope.Items.Add("-")
            cmbDownSlope.Items.Add("+")
            cmbDownSlope.Items.Add("-")
            cmbUpBiasDir.Items.Add("Normal")
            cmbUpBiasDir.Items.Add("Invert")
            cmbDownBiasDir.Items.Add("Normal")
            cmbDownBiasDir.Items.Add("Invert")
            cmbPinReverse.Items.Add("1/0")
            cmbPinReverse.Items.Add("Yes/No")

            RefreshImage()
            ' The result is ignored here; Activated, which runs after Load, refreshes again and
            ' checks it.
            objucOPAHeads.RefreshOPAPositions()

        Catch ex As Exception

            ExceptionHandler("load", ex, ErrModID)
        End Try

    End Sub

    ''' <summary>
    ''' Neither this nor the next method is wired by Handles; scrlModel_Scroll calls both.
    ''' </summary>
    Private Sub scrlModel_Change(ByVal newScrollValue As Integer)
        RefreshImage()
    End Sub
    Private Sub scrlModel_Scroll_Renamed(ByVal newScrollValue As Integer)
        RefreshImage()
    End Sub

    Private Sub tdbBarLength_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles tdbBarLength.CellEndEdit
        ' Each finished cell edit triggers a full resize, sort and motion-map update.
        SortBarLength()
    End Sub

    ''' <summary>
    ''' Returns True once all values are copied, or False after reporting an exception. Setting
    ''' SelectedIndex and CheckState fires the matching change handlers, which write the same values
    ''' back into objBar.
    ''' </summary>
    Private Function Rebind() As Boolean

        Try


            With objBar
                cmbUpSlope.SelectedIndex = .UpSlope
                cmbDownSlope.SelectedIndex = .DownSlope
                cmbUpBiasDir.SelectedIndex = .UpHdBiasDir
                cmbDownBiasDir.SelectedIndex = .DownHdBiasDir
                cmbPinReverse.SelectedIndex = .PinReverseType

                txtBarHEight.Text = CStr(.BarHeight)
                txtSliderPitch.Text = CStr(.SliderPitch)

                ' The stored Short maps to CheckState: 0 Unchecked, 1 Checked, 2 Indeterminate.
                chkPinReverse.CheckState = CType(.PinReverse, CheckState)
                chkReverseMotion.CheckState = CType(.ReverseMotion, CheckState)

                txtOperatorDescription.Text = .OperatorDescription
                txtUpLabel.Text = .UpLabel
                txtDownLabel.Text = .DownLabel
                txtEROffset.Text = CStr(.EROffset)
                txtPadModel.Text = .PadModel

                BarLenBindingSource.DataSource = .BarLength

            End With

            Rebind = True
        Catch ex As Exception

            ExceptionHandler("FormBar Bind", ex, ErrModID)
            Rebind = False
        End Try
    End Function


    Private Sub txtbarHeight_Leave() Handles txtBarHEight.Leave
        ' Non-numeric text is ignored and the previous value kept, while the box still shows the
        ' rejected text until the next Rebind.
        If IsNumeric(txtBarHEight.Text) Then objBar.BarHeight = CSng(txtBarHEight.Text)
    End Sub

    Private Sub txtSliderPitch_Leave() Handles txtSliderPitch.Leave
        If IsNumeric(txtSliderPitch.Text) Then objBar.SliderPitch = CSng(txtSliderPitch.Text)
    End Sub

    Private Sub chkPinReverse_Leave() Handles chkPinReverse.CheckedChanged
        ' Stores the CheckState as 0, 1 or 2, the same mapping Rebind reads back.
        objBar.PinReverse = CShort(chkPinReverse.CheckState)
    End Sub

    Private Sub chkReverseMotion_CheckedChanged() Handles chkReverseMotion.CheckedChanged
        objBar.ReverseMotion = CShort(chkReverseMotion.CheckState)
    End Sub

    Private Sub txtOperatorDescription_CheckedChanged() Handles txtOperatorDescription.Leave
        objBar.OperatorDescription = txtOperatorDescription.Text
    End Sub

    Private Sub txtUpLabel_Leave() Handles txtUpLabel.Leave
        objBar.UpLabel = txtUpLabel.Text
    End Sub

    Private Sub txtDownLabel_Leave() Handles txtDownLabel.Leave
        objBar.DownLabel = txtDownLabel.Text
    End Sub

    Private Sub txtEROffset_Leave() Handles txtEROffset.Leave
        If IsNumeric(txtEROffset.Text) Then objBar.EROffset = CSng(txtEROffset.Text)
    End Sub

    Private Sub txtPadModel_Leave() Handles txtPadModel.Leave
        objBar.PadModel = txtPadModel.Text
    End Sub

    ''' <summary>
    ''' Orders rows by BUTTONENABLE descending, then BarName ascending, then NSLIDERS ascending.
    ''' E.g. a = (0, "A", 4) and b = (1, "B", 2) gives 1.CompareTo(0) = 1, so b comes first despite
    ''' its later name.
    ''' </summary>
    Public Function BarLenComparer(a As clsBar.BarLen, b As clsBar.BarLen) As Integer
        If a.BUTTONENABLE <> b.BUTTONENABLE Then
            Return b.BUTTONENABLE.CompareTo(a.BUTTONENABLE)
        ElseIf a.BarName <> b.BarName Then
            Return a.BarName.CompareTo(b.BarName)
        Else
            Return a.NSLIDERS.CompareTo(b.NSLIDERS)
        End If
    End Function

    Public Sub SortBarLength()
        With objBar
            'resize sliderid col in barlength
            For i As Integer = 0 To .BarLength.Count - 1
                ' A row is re-dimensioned when its slider ID count differs from NSLIDERS or its
                ' OCR location count differs from SNVISIBLE. Both counts are always checked,
                ' because And does not short-circuit.
                If Not ((.BarLength(i).sliderids.Count = .BarLength(i).NSLIDERS) And (.BarLength(i).OCRLocs.Count = .BarLength(i).SNVISIBLE)) Then
                    objBar.RedimBarLength(CShort(i))
                End If
            Next

            ' List.Sort is not stable, so rows equal on all three keys may change places.
            .BarLength.Sort(AddressOf BarLenComparer)

        End With
        ' False means only the list contents changed, not the schema, so the grid just redraws
        ' rows in the new order.
        BarLenBindingSource.ResetBindings(False)

        objMotion.BarLength = objMotion.BarLength
        ' Runs after sorting so the slider map is rebuilt from the final row order.
        objMotion.UpdateSliderMap(False, True)
    End Sub

    Public Sub RefreshImage()
        Dim nModel As Short

        ' Clearing first means any failure below leaves the picture blank; the Catch swallows all
        ' exceptions.
        imgModel.Image = Nothing
        Try
            ' Clearing the clipboard makes ContainsImage true only if CopyImage put a fresh image
            ' there, so stale clipboard content is never shown.
            My.Computer.Clipboard.Clear()
            nModel = CShort(scrlModel.Value)
            Call objVideo.CopyImage(0S, nModel)
            If My.Computer.Clipboard.ContainsImage Then
                imgModel.Image = CType(My.Computer.Clipboard.GetData(System.Windows.Forms.DataFormats.Bitmap), System.Drawing.Image)
            End If
            imgModel.Refresh()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub scrlModel_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ScrollEventArgs) Handles scrlModel.Scroll
        ' ThumbTrack sets Value and refreshes on each drag step. EndScroll refreshes once more.
        ' Other scroll types have no branch here and rely on the EndScroll that ends them.
        Select Case eventArgs.Type

            Case System.Windows.Forms.ScrollEventType.ThumbTrack
                scrlModel.Value = eventArgs.NewValue
                scrlModel_Scroll_Renamed(eventArgs.NewValue)

            Case System.Windows.Forms.ScrollEventType.EndScroll
                scrlModel_Change(eventArgs.NewValue)

        End Select
    End Sub

    Private Sub Frame3_Enter(sender As Object, e As EventArgs) Handles Frame3.Enter

    End Sub

    Private Sub GroupBox2_Enter(sender As Object, e As EventArgs) Handles GroupBox2.Enter

    End Sub

    ''' <summary>
    ''' Empty; the offset is read only on Leave, by txtEROffset_Leave.
    ''' </summary>
    Private Sub txtEROffset_TextChanged(sender As Object, e As EventArgs) Handles txtEROffset.TextChanged

    End Sub
End Class
