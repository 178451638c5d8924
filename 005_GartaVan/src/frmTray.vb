' Lets an operator edit and calibrate tray types. Each tray type is a clsTray held in TrayTypes,
' and TrayPTR points at the one being edited. Control events write straight into TrayPTR, while
' Bind copies its values back to the controls when the form is activated or another tray type is
' chosen. Calibration buttons derive pitches, heights and offsets from the current motion
' positions, and edits to tray count, rows, columns, pitch, alignment mode or the tray grid reset
' the slider map and post a warning in lblTraySetup. A second set of views edits the shared
' PurposeDefinition list, and Save writes every entry of TrayTypes, not only the selected one.
Imports VB = Microsoft.VisualBasic
Imports System.IO

Friend Class frmTray
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index 0 wraps grdTrays and index 1 wraps grdPurpose; both are created in frmTray_Load after
    ''' the grids' columns are set up.
    ''' </summary>
    Private enhGrid(1) As Quasi97.clsGridCopyPaste
    ''' <summary>
    ''' The tray type currently being edited. Every control handler reads or writes through it, so
    ''' it must be set before any handler runs; cmbTrayType changes replace it, and cmdSave_Click
    ''' reuses it as a loop variable and then restores it.
    ''' </summary>
    Dim TrayPTR As clsTray

    ''' <summary>
    ''' Passed to ExceptionHandler as the module name so errors from this form can be told apart.
    ''' </summary>
    Const ErrModID As String = "frmTray"

    Private Sub chkBumpForOppositeCH1st_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBumpForOppositeCH1st.CheckedChanged
        TrayPTR.BumpforOppositeCH1st = (chkBumpForOppositeCH1st.Checked)
    End Sub

    ''' <summary>
    ''' The opposite-channel option only applies with in-tray adjustment, so its check box is
    ''' enabled only while this one is checked.
    ''' </summary>
    Private Sub chkInTrayAdjustment_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkInTrayAdjustment.CheckedChanged
        TrayPTR.InTrayBumpOption = (chkInTrayAdjustment.Checked)
        chkBumpForOppositeCH1st.Enabled = chkInTrayAdjustment.Checked
    End Sub

    ''' <summary>
    ''' Fills the outcome check list in the order GetSliderPurposeList returns. lbPurpose_ItemCheck
    ''' and grdPurpose_CurrentCellChanged cast an item's position to PurposeEnum, so that order has
    ''' to match the enum values.
    ''' </summary>
    Private Sub FillPurposeList()
        Try

            lbPurpose.Items.Clear()
            Dim vPurposeLst As New List(Of KeyValuePair(Of clsTray.PurposeEnum, String))
            GetSliderPurposeList(vPurposeLst)
            For i As Integer = 0 To vPurposeLst.Count - 1
                lbPurpose.Items.Add(vPurposeLst(i).Value)
            Next
            lbPurpose.CheckBoxes = True
            lbPurpose.View = View.List

        Catch ex As Exception
            ExceptionHandler("FillPurposeList", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the choices for the tray grid's purpose column. Each row pairs a purpose's position
    ''' in PurposeDefinition (V) with its label (D), so a tray row stores an index into that list.
    ''' For example, labels "Good" and "Bad" give the rows (0, "Good") and (1, "Bad").
    ''' </summary>
    Private Sub FillUserPurposeList()
        Try

            Dim tbl As New DataTable
            With tbl.Columns
                .Clear()
                .Add("V", GetType(Short))
                .Add("D", GetType(String))
            End With

            With colTrPurpose
                For i As Integer = 0 To PurposeDefinition.Count - 1
                    tbl.Rows.Add(i, PurposeDefinition(i).Label)
                Next
                ' ValueMember and DisplayMember are set before DataSource so the combo column
                ' binds with the right columns from the start.
                .ValueMember = "V"
                .DisplayMember = "D"
                .DataSource = tbl
            End With
        Catch ex As Exception
            ExceptionHandler("FillOutTrayList", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' True from CellBeginEdit until CellEndEdit on grdTrays; grdTrays_LostFocus uses it to tell
    ''' whether the tray list may have been edited.
    ''' </summary>
    Private _editing As Boolean = False

    ''' <summary>
    ''' Paints the colour column of the purpose grid with that purpose's colour. The row bound check
    ''' skips the new-row line and any row beyond the list.
    ''' </summary>
    Private Sub dv_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) _
                                                                        Handles grdPurpose.CellFormatting
        If sender Is grdPurpose And e.ColumnIndex = colPurpColor.Index Then
            If e.RowIndex >= 0 And e.RowIndex < PurposeDefinition.Count Then
                Dim pmf As clsTray.UserTrayPurpose = PurposeDefinition(e.RowIndex)
                e.CellStyle.BackColor = pmf.Col
            End If
        End If
    End Sub

    Private Sub grdTrays_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles grdTrays.CellBeginEdit
        _editing = True
    End Sub

    ''' <summary>
    ''' Paints each tray row's colour cell with the colour of the purpose assigned to that tray.
    ''' </summary>
    Private Sub dv2_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles grdTrays.CellFormatting
        If sender Is grdTrays And e.ColumnIndex = colTrColor.Index Then
            If e.RowIndex >= 0 And e.RowIndex < TrayPTR.TrayList.Count Then
                Dim pmf As clsTray.UserTrayPurpose = TrayPTR.TrayList(e.RowIndex).TrayPurpose
                e.CellStyle.BackColor = pmf.Col
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens a colour picker when the change-colour button cell of a purpose row is clicked, and
    ''' stores the result in PurposeDefinition.
    ''' </summary>
    Private Sub grdModules_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
                Handles grdPurpose.CellContentClick
        Try
            Dim pmf As clsTray.UserTrayPurpose = grdPurpose.CurrentRow.DataBoundItem
            If e.ColumnIndex = colChangeColor.Index Then
                Dim rIdx As Integer
                rIdx = grdPurpose.CurrentCell.RowIndex
                Using dlg As New ColorDialog
                With dlg
                    ' The dialog starts on the current colour. If the user cancels, Color keeps
                    ' that value, so the write back leaves the purpose unchanged.
                    .Color = PurposeDefinition(rIdx).Col
                    .ShowDialog()
                    PurposeDefinition(rIdx).Col = .Color
                    ' Repainting the row makes dv_CellFormatting apply the new colour at once.
                    grdPurpose.InvalidateRow(rIdx)
                End With
                End Using
            End If
        Catch ex As Exception
            ExceptionHandler("ChoosePurposeColor", ex, ErrModID)
        End Try
    End Sub

    Private Sub chkLocateX_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkLocateX.CheckedChanged
        TrayPTR.LocateX = (chkLocateX.Checked)
    End Sub

    Private Sub chkLocateY_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkLocateY.CheckedChanged
        TrayPTR.LocateY = (chkLocateY.Checked)
    End Sub

    Private Sub chkScratchOfftheSlider_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkScratchOfftheSlider.CheckedChanged
        TrayPTR.ScratchSliderOffOption = (chkScratchOfftheSlider.Checked)
    End Sub

    ''' <summary>
    ''' The combo's position is stored directly as the enum value; Bind sets SelectedIndex from the
    ''' same property, so combo order and enum values must match.
    ''' </summary>
    Private Sub cmbPickupSeq_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbPickupSeq.SelectedIndexChanged
        TrayPTR.TestSeqMSB = CType(CShort(cmbPickupSeq.SelectedIndex), clsTray.ePickLSB)
    End Sub

    ''' <summary>
    ''' Switches editing to another tray type: the tray grid is rebound to that type's list and
    ''' every field is refreshed from it.
    ''' </summary>
    Private Sub cmbTrayType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTrayType.SelectedIndexChanged
        TrayPTR = TrayTypes(cmbTrayType.SelectedIndex)
        TrayListEBindingSource.DataSource = TrayPTR.TrayList
        Bind()
    End Sub

    ''' <summary>
    ''' Derives the X slider pitch from where the nozzle camera now sits over a known slider. The
    ''' distance from the tray's X origin is divided by the number of gaps before that slider and
    ''' rounded to two places. Example: current X 100, camera offset 2, tray X 12 and slider 10 give
    ''' (100 + 2 - 12) / 9 = 10.00.
    ''' </summary>
    Private Sub cmdCalcSliderPitchX_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCalcSliderPitchX.Click
        Dim SlidNum As Short
        Dim trNum As Short

        ' Val turns a cancelled or non-numeric answer into 0, and Abs drops a minus sign. The
        ' default of 0 for the slider number means a cancel changes nothing.
        SlidNum = System.Math.Abs(VB.Val(InputBox("Please enter the slider number in the X Row (1-based)", "", 0)))
        trNum = System.Math.Abs(VB.Val(InputBox("Please enter the Tray Number(1-based)", "", 1)))

        ' A slider number of 1 or less is ignored. This also keeps the divisor SlidNum - 1 above
        ' zero.
        If System.Math.Abs(SlidNum) > 1 Then
            TrayPTR.XSliderPitch = System.Math.Round((objCont.CurrentPos(1) + objTester.NozzleCameraOffsetX - TrayPTR.TrayList(trNum - 1).XPosition) / (SlidNum - 1), 2)
            txtXSliderPitch.Text = CStr(TrayPTR.XSliderPitch)
        End If
    End Sub

    ''' <summary>
    ''' Same calculation as cmdCalcSliderPitchX_Click, but for the Y axis, using motion axis 2 and
    ''' the nozzle camera's Y offset.
    ''' </summary>
    Private Sub cmdCalcSliderYPitch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCalcSliderYPitch.Click
        Dim SlidNum As Short
        Dim trNum As Short

        SlidNum = System.Math.Abs(VB.Val(InputBox("Please enter the slider number in the Y Row (1-based)", "", 0)))
        trNum = System.Math.Abs(VB.Val(InputBox("Please enter the Tray Number(1-based) in the tray list", "", 1)))
        If SlidNum > 1 Then
            TrayPTR.YSliderPitch = System.Math.Round((objCont.CurrentPos(2) + objTester.NozzleCameraOffsetY - TrayPTR.TrayList(trNum - 1).yPosition) / (SlidNum - 1), 2)
            txtYSliderPitch.Text = CStr(TrayPTR.YSliderPitch)
        End If
    End Sub

    ''' <summary>
    ''' Derives the tray surface height from the current Z position below the tray table Z position.
    ''' If the nozzle is resting on a slider, that slider's thickness is also taken off.
    ''' </summary>
    Private Sub cmdCalcTrayHeight_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCalcTrayHeight.Click
        Dim msg As String
        Dim HSlidOn As Integer

        msg = "If there is a slider below the nozzle press YES." & vbCrLf & "If the nozzle is directly on the tray surface then click NO."

        HSlidOn = gUserMSGBox(msg, MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "AlveTec")
        If HSlidOn = MsgBoxResult.Yes Then
            TrayPTR.ZtrayHeight = objMotion.TrayTableZPosition - objSliderType.SliderSizeZ - objCont.CurrentPos(3)
        ElseIf HSlidOn = MsgBoxResult.No Then
            TrayPTR.ZtrayHeight = objMotion.TrayTableZPosition - objCont.CurrentPos(3)
        End If
        txtZTrayHeight.Text = CStr(TrayPTR.ZtrayHeight)
    End Sub

    ''' <summary>
    ''' Derives the blow-off offset as the distance left below the tray table Z position after
    ''' taking off the tray height, the slider thickness and the current Z. It uses the stored
    ''' ZtrayHeight, so the tray height must be calibrated first.
    ''' </summary>
    Private Sub cmdCalcZBlowOff_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCalcZBlowOff.Click
        Dim msg As String
        msg = "The nozzle must be at the position where you want to blow off the slider"

        If gUserMSGBox(msg, MsgBoxStyle.OkCancel, "AlveTec") = MsgBoxResult.Ok Then
            TrayPTR.Blowoffoffset = objMotion.TrayTableZPosition - TrayPTR.ZtrayHeight - objSliderType.SliderSizeZ - objCont.CurrentPos(3)
            txtBlowOffOffset.Text = CStr(TrayPTR.Blowoffoffset)
        End If
    End Sub

    Private Sub cmdCloseForm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCloseForm.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Both buttons are disabled so the loop cannot be re-entered or the form closed while the tray
    ''' types are being saved one by one.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        cmdSave.Enabled = False
        cmdCloseForm.Enabled = False
        For i As Short = 0 To TrayTypes.Count - 1
            TrayPTR = TrayTypes(i)
            TrayPTR.Save("")
        Next
        ' The loop left TrayPTR on the last tray type, so it is pointed back at the type shown in
        ' the combo before any further edits.
        TrayPTR = TrayTypes(cmbTrayType.SelectedIndex)
        cmdSave.Enabled = True
        cmdCloseForm.Enabled = True
    End Sub

    ''' <summary>
    ''' Reads each tray's alignment corners through GetTrayCorner. It stores the first corner as the
    ''' tray's position and sets the X and Y slider pitch to the average, over all trays, of corner
    ''' span divided by the gaps between columns or rows. A summary of the positions is then shown.
    ''' </summary>
    Private Sub cmdSaveCorners_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSaveCorners.Click
        Dim TrNum As Short
        Dim TrCorner As System.Drawing.PointF
        Dim nRows As Short = 2
        Dim TotalPitchX As Single
        Dim TotalPitchY As Single
        Dim EndCorner As PointF

        Dim msg As String = ""

        Try
            msg = "Total Trays = " & TrayPTR.TotalTrays & vbCrLf
            For TrNum = 0 To TrayPTR.TotalTrays - 1
                ' The end corner is requested with index 2 when four-point alignment is in use and
                ' index 4 otherwise.
                If TrayPTR.use4PointsForTrayAlignment Then
                    nRows = 2
                Else
                    nRows = 4
                End If

                TrayPTR.GetTrayCorner(TrNum, 0, TrCorner)
                TrayPTR.TrayList(TrNum).XPosition = TrCorner.X
                TrayPTR.TrayList(TrNum).yPosition = TrCorner.Y
                TrayPTR.GetTrayCorner(TrNum, nRows, EndCorner)
                TotalPitchX += (EndCorner.X - TrCorner.X) / (TrayPTR.Columns - 1)
                TotalPitchY += (EndCorner.Y - TrCorner.Y) / (TrayPTR.Rows - 1)
                msg &= "Tray " & TrNum & " --  X=" & CStr(TrCorner.X) & ",  Y=" & CStr(TrCorner.Y) & vbCrLf
            Next
            TrayPTR.XSliderPitch = TotalPitchX / TrayPTR.TotalTrays
            TrayPTR.YSliderPitch = TotalPitchY / TrayPTR.TotalTrays
            ' The positions were written directly into TrayList objects, so the binding is reset
            ' to make the grid show them.
            TrayListEBindingSource.ResetBindings(True)
            MessageBox.Show(msg, "Tray Information", MessageBoxButtons.OK, MessageBoxIcon.Information)

            If LogTrayAllignResults = True Then
                LogAllignResultsForDebug(TimeOfDay.ToString & "-- Exported Tray Allignment Results" & vbCrLf)
            End If

        Catch ex As Exception
            ExceptionHandler("cmdSaveCorners", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Runs each time the form gains focus, so the fields always reflect TrayPTR even after other
    ''' forms change it.
    ''' </summary>
    Private Sub frmTray_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        Me.Text = "Tray Setup - " & objTester.TraySetup
        chkInTrayAdjustment.Checked = TrayPTR.InTrayBumpOption
        chkBumpForOppositeCH1st.Enabled = TrayPTR.InTrayBumpOption

        Bind()

    End Sub

    Private Sub frmTray_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ProcessAccelerator(Me, eventArgs.KeyCode)
    End Sub

    ''' <summary>
    ''' Sets up the tray type list and the grids. TrayPTR is assigned before SelectedIndex is set to
    ''' 0, because that change raises cmbTrayType_SelectedIndexChanged, which rebinds to the
    ''' selected type.
    ''' </summary>
    Private Sub frmTray_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load


        grdPurpose.AutoGenerateColumns = False
        grdTrays.AutoGenerateColumns = False
        TrayPTR = TrayTypes(0)
        cmbTrayType.Items.Clear()
        cmbTrayType.Items.Add("Default")
        ' The first type is listed as "Default" and the rest by their one-based number. For
        ' example, three types give Default, 2 and 3.
        For i As Short = 1 To TrayTypes(0).TotalTrayTypes - 1
            cmbTrayType.Items.Add((i + 1).ToString)
        Next
        cmbTrayType.SelectedIndex = 0
        FillPurposeList()
        FillUserPurposeList()

        TrayListEBindingSource.DataSource = TrayPTR.TrayList
        enhGrid(0) = New Quasi97.clsGridCopyPaste(grdTrays)
        enhGrid(1) = New Quasi97.clsGridCopyPaste(grdPurpose)

        PurposeBindingSource.DataSource = PurposeDefinition

    End Sub

    ''' <summary>
    ''' Copies every field of TrayPTR into the controls. Setting the check boxes and combos raises
    ''' their change handlers, which write the same values back. cmdAlignment_SelectedIndexChanged
    ''' compares before it changes anything, so binding does not clear the slider map.
    ''' </summary>
    Private Sub Bind()
        Dim tTray As clsTray
        Try

            tTray = TrayPTR

            txtNTrays.Text = CStr(tTray.TotalTrays)
            txtXSliderPitch.Text = CStr(tTray.XSliderPitch)
            txtYSliderPitch.Text = CStr(tTray.YSliderPitch)
            txtColumns.Text = CStr(tTray.Columns)
            txtRows.Text = CStr(tTray.Rows)
            txtEvenSliderXOffset.Text = CStr(tTray.EvenSliderXOffset)
            txtEvenSliderYOffset.Text = CStr(tTray.EvenSliderYOffset)
            chkInTrayAdjustment.Checked = tTray.InTrayBumpOption
            chkBumpForOppositeCH1st.Checked = tTray.BumpforOppositeCH1st
            txtZTrayHeight.Text = CStr(tTray.ZtrayHeight)
            txtBlowOffOffset.Text = CStr(tTray.Blowoffoffset)
            txtTrayPocketSizeX.Text = CStr(tTray.PocketSizeX)
            txtTrayPocketSizeY.Text = CStr(tTray.PocketSizeY)
            txtTrayOverdrive.Text = CStr(tTray.TrayOverDrive)
            chkScratchOfftheSlider.Checked = tTray.ScratchSliderOffOption
            TxtScratchOffSlider.Text = CStr(tTray.YDistanceForSliderScratchOff)
            TxtScratchOffSliderX.Text = CStr(tTray.ScrapeOffX)
            txtOperatorDescription.Text = tTray.OperatorDescription
            cmbPickupSeq.SelectedIndex = tTray.TestSeqMSB
            chkLocateX.Checked = tTray.LocateX
            chkLocateY.Checked = tTray.LocateY
            txtCoverDetectOffset.Text = CStr(tTray.CoverDetectOffset)
            ' Alignment combo index 0 means four-point alignment and index 1 means the other mode;
            ' cmdAlignment_SelectedIndexChanged reads the combo the same way.
            If tTray.use4PointsForTrayAlignment Then
                cmbAlignment.SelectedIndex = 0
            Else
                cmbAlignment.SelectedIndex = 1
            End If

            If LogTrayAllignResults = True Then
                LogAllignResultsForDebug(TimeOfDay.ToString & "-- Bound to Current Tray Pointer" & vbCrLf)
            End If

            tTray = Nothing

        Catch ex As Exception
            ExceptionHandler("Bind", ex, ErrModID)
        End Try
    End Sub

    Private Sub txtBlowOffOffset_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBlowOffOffset.Leave
        ' The text is parsed in the current culture. Text it cannot parse is ignored. The same
        ' applies to the other Leave handlers below.
        Dim Value As Single
        If Single.TryParse(txtBlowOffOffset.Text, Value) Then TrayPTR.Blowoffoffset = Value
    End Sub

    Private Sub txtCoverDetectOffset_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCoverDetectOffset.Leave
        Dim Value As Single
        If Single.TryParse(txtCoverDetectOffset.Text, Value) Then TrayPTR.CoverDetectOffset = Value
    End Sub

    Private Sub txtEvenSliderXOffset_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEvenSliderXOffset.Leave
        Dim Value As Single
        If Single.TryParse(txtEvenSliderXOffset.Text, Value) Then TrayPTR.EvenSliderXOffset = Value
    End Sub

    Private Sub txtEvenSliderYOffset_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEvenSliderYOffset.Leave
        Dim Value As Single
        If Single.TryParse(txtEvenSliderYOffset.Text, Value) Then TrayPTR.EvenSliderYOffset = Value
    End Sub

    ''' <summary>
    ''' A changed tray count makes the existing alignment and map invalid. The new count is stored,
    ''' the warning is shown, the slider map is reread and the tray grid is refreshed. Entering the
    ''' same count only logs the entry.
    ''' </summary>
    Private Sub txtNTrays_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNTrays.Leave
        Dim Value As Short
        If Not Short.TryParse(txtNTrays.Text, Value) Then Exit Sub
        If TrayPTR.TotalTrays <> Value Then
            TrayPTR.TotalTrays = Value
            lblTraySetup.Text = "Tray Alignment and Mapping is lost. Please verify tray alignment and map before starting production test."
            TrayPTR.ReadSliderMap(True, True)
            TrayListEBindingSource.ResetBindings(True)
            If LogTrayAllignResults = True Then
                LogAllignResultsForDebug(TimeOfDay.ToString & "--Number of Trays Changed to " & TrayPTR.TotalTrays & vbCrLf)
            End If
        Else
            If LogTrayAllignResults = True Then
                LogAllignResultsForDebug(TimeOfDay.ToString & "--Number of Trays Entered " & txtNTrays.Text & vbCrLf)
            End If
        End If
    End Sub

    Private Sub txtOperatorDescription_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOperatorDescription.Leave
        TrayPTR.OperatorDescription = txtOperatorDescription.Text
    End Sub

    Private Sub TxtScratchOffSlider_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TxtScratchOffSlider.Leave
        Dim Value As Single
        If Single.TryParse(TxtScratchOffSlider.Text, Value) Then TrayPTR.YDistanceForSliderScratchOff = Value
    End Sub

    Private Sub TxtScratchOffSliderX_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TxtScratchOffSliderX.Leave
        Dim Value As Single
        If Single.TryParse(TxtScratchOffSliderX.Text, Value) Then TrayPTR.ScrapeOffX = Value
    End Sub

    ''' <summary>
    ''' Handles the column count text box the same way as txtNTrays_Leave, but without refreshing
    ''' the tray grid.
    ''' </summary>
    Private Sub txtSlidersPerXRow_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtColumns.Leave
        Dim Value As Short
        If Not Short.TryParse(txtColumns.Text, Value) Then Exit Sub
        If TrayPTR.Columns <> Value Then
            TrayPTR.Columns = Value
            lblTraySetup.Text = "Tray Alignment and Mapping is lost. Please verify tray alignment and map before starting production test."
            TrayPTR.ReadSliderMap(True, True)
            If LogTrayAllignResults = True Then
                LogAllignResultsForDebug(TimeOfDay.ToString & "--SlidersPerXRow Changed to " & TrayPTR.Columns & vbCrLf)
            End If
        Else
            If LogTrayAllignResults = True Then
                LogAllignResultsForDebug(TimeOfDay.ToString & "--SlidersPerXRow Entered " & txtColumns.Text & vbCrLf)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles the row count text box the same way as the column count.
    ''' </summary>
    Private Sub txtSlidersPerYRow_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtRows.Leave
        Dim Value As Short
        If Not Short.TryParse(txtRows.Text, Value) Then Exit Sub
        If TrayPTR.Rows <> Value Then
            TrayPTR.Rows = Value
            lblTraySetup.Text = "Tray Alignment and Mapping is lost. Please verify tray alignment and map before starting production test."
            TrayPTR.ReadSliderMap(True, True)
            If LogTrayAllignResults = True Then
                LogAllignResultsForDebug(TimeOfDay.ToString & "--SlidersPerYRow Changed to " & TrayPTR.Rows & vbCrLf)
            End If
        Else
            If LogTrayAllignResults = True Then
                LogAllignResultsForDebug(TimeOfDay.ToString & "--SlidersPerYRow Entered " & txtRows.Text & vbCrLf)
            End If
        End If
    End Sub

    Private Sub txtTrayOverdrive_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTrayOverdrive.Leave
        Dim Value As Single
        If Single.TryParse(txtTrayOverdrive.Text, Value) Then TrayPTR.TrayOverDrive = Value
    End Sub

    Private Sub txtTrayPocketSizeX_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTrayPocketSizeX.Leave
        Dim Value As Single
        If Single.TryParse(txtTrayPocketSizeX.Text, Value) Then TrayPTR.PocketSizeX = Value
    End Sub

    Private Sub txtTrayPocketSizeY_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTrayPocketSizeY.Leave
        Dim Value As Single
        If Single.TryParse(txtTrayPocketSizeY.Text, Value) Then TrayPTR.PocketSizeY = Value
    End Sub

    ''' <summary>
    ''' Changing the X pitch invalidates the map just as a change of tray geometry does. Because of
    ''' the equality check, leaving the box without changing it only logs the entry.
    ''' </summary>
    Private Sub txtXSliderPitch_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtXSliderPitch.Leave
        Dim Value As Single
        If Not Single.TryParse(txtXSliderPitch.Text, Value) Then Exit Sub
        If TrayPTR.XSliderPitch <> Value Then
            TrayPTR.XSliderPitch = Value
            lblTraySetup.Text = "Tray Alignment and Mapping is lost. Please verify tray alignment and map before starting production test."
            TrayPTR.ReadSliderMap(True, True)
            If LogTrayAllignResults = True Then
                LogAllignResultsForDebug(TimeOfDay.ToString & "--XSlidersPitch Changed to " & TrayPTR.XSliderPitch & vbCrLf)
            End If
        Else
            If LogTrayAllignResults = True Then
                LogAllignResultsForDebug(TimeOfDay.ToString & "--XSlidersPitch Entered " & txtXSliderPitch.Text & vbCrLf)
            End If
        End If
    End Sub

    Private Sub txtYSliderPitch_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtYSliderPitch.Leave
        Dim Value As Single
        If Not Single.TryParse(txtYSliderPitch.Text, Value) Then Exit Sub
        If TrayPTR.YSliderPitch <> Value Then
            TrayPTR.YSliderPitch = Value
            lblTraySetup.Text = "Tray Alignment and Mapping is lost. Please verify tray alignment and map before starting production test."
            TrayPTR.ReadSliderMap(True, True)
            If LogTrayAllignResults = True Then
                LogAllignResultsForDebug(TimeOfDay.ToString & "--YSlidersPitch Changed to " & TrayPTR.YSliderPitch & vbCrLf)
            End If
        Else
            If LogTrayAllignResults = True Then
                LogAllignResultsForDebug(TimeOfDay.ToString & "--YSlidersPitch Entered " & txtYSliderPitch.Text & vbCrLf)
            End If
        End If
    End Sub

    Private Sub txtZTrayHeight_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZTrayHeight.Leave
        Dim Value As Single
        If Single.TryParse(txtZTrayHeight.Text, Value) Then TrayPTR.ZtrayHeight = Value
    End Sub

    ''' <summary>
    ''' Index 0 means four-point alignment; any other index, including -1 with nothing selected,
    ''' means the other mode. Only a real change of mode resets the map, and it calls ReadSliderMap
    ''' with False as its second argument, unlike the other geometry edits.
    ''' </summary>
    Private Sub cmdAlignment_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbAlignment.SelectedIndexChanged
        Dim idx As Short = cmbAlignment.SelectedIndex

        If TrayPTR.use4PointsForTrayAlignment = IIf(idx = 0, True, False) Then
            If LogTrayAllignResults = True Then
                LogAllignResultsForDebug(TimeOfDay.ToString & "--AllignmentIndex Entered  " & cmbAlignment.SelectedIndex & vbCrLf)
            End If
        Else
            TrayPTR.use4PointsForTrayAlignment = IIf(idx = 0, True, False)
            lblTraySetup.Text = "Tray Alignment and Mapping is lost. Please verify tray alignment and map before starting production test."
            TrayPTR.ReadSliderMap(True, False)
            If LogTrayAllignResults = True Then
                LogAllignResultsForDebug(TimeOfDay.ToString & "--AllignmentIndex Changed to " & cmbAlignment.SelectedIndex & vbCrLf)
            End If
        End If
    End Sub

    Private Sub grdTrays_CurrentCellChanged(sender As Object, e As System.EventArgs) Handles grdTrays.CurrentCellChanged
        Dim x As Object = grdTrays.CurrentCell
    End Sub

    ''' <summary>
    ''' Handling the event stops the grid's own error dialog for values that cannot be stored, such
    ''' as text in a numeric column. Setting Cancel leaves the failing change undone.
    ''' </summary>
    Private Sub grdTrays_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles grdTrays.DataError, grdPurpose.DataError

        e.Cancel = True

    End Sub

    ''' <summary>
    ''' When focus leaves the tray grid after an edit, a pending row edit is committed first so the
    ''' tray list holds the new values. The map is then reread and the warning shown.
    ''' </summary>
    Private Sub grdTrays_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdTrays.LostFocus

        If _editing Or grdTrays.IsCurrentRowDirty Then
            If grdTrays.IsCurrentRowDirty Then grdTrays.CommitEdit(DataGridViewDataErrorContexts.Commit)
            lblTraySetup.Text = "Tray Alignment and Mapping is lost. Please verify tray alignment and map before starting production test."
            TrayPTR.ReadSliderMap(True, True)
            If LogTrayAllignResults = True Then
                LogAllignResultsForDebug(TimeOfDay.ToString & "--Trays Input Focus Changed" & vbCrLf)
            End If
        End If

    End Sub

    Private Sub grdTrays_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdTrays.CellEndEdit
        _editing = False
    End Sub

    ''' <summary>
    ''' Rebuilds the purpose choices each time the tray list tab is opened, so label changes made on
    ''' the purpose grid appear in the tray grid's combo.
    ''' </summary>
    Private Sub TabMoreFeatures_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles TabMoreFeatures.SelectedIndexChanged
        If TabMoreFeatures.SelectedTab Is tbTrayList Then
            FillUserPurposeList()
        End If
    End Sub

    ''' <summary>
    ''' Shows the outcomes of the newly selected purpose by clearing every check and then checking
    ''' each item whose position is listed in OutcomeList. The Tag marker tells lbPurpose_ItemCheck
    ''' that these checks come from code and must not be written back.
    ''' </summary>
    Private Sub grdPurpose_CurrentCellChanged(sender As Object, e As System.EventArgs) Handles grdPurpose.CurrentCellChanged
        If grdPurpose.CurrentCell IsNot Nothing Then
            Dim rIdx As Integer = grdPurpose.CurrentCell.RowIndex
            lbPurpose.SuspendLayout()
            lbPurpose.Tag = "updating"
            For i As Integer = 0 To lbPurpose.Items.Count - 1
                lbPurpose.Items(i).Checked = False
            Next
            With PurposeDefinition(rIdx).OutcomeList
                For i As Integer = 0 To .Count - 1
                    lbPurpose.Items(CShort(.Item(i))).Checked = True
                Next
            End With
            lbPurpose.ResumeLayout()
            lbPurpose.Tag = Nothing
        End If
    End Sub

    ''' <summary>
    ''' At least one tray type must remain. The selected type is removed, the count is lowered and
    ''' its combo entry is dropped; the minus button is disabled once one type is left.
    ''' </summary>
    Private Sub cmdTrayTypeMinus_Click(sender As System.Object, e As System.EventArgs) Handles cmdTrayTypeMinus.Click
        If TrayTypes(0).TotalTrayTypes > 1 Then
            RemoveTrayType()
            TrayTypes(0).TotalTrayTypes -= 1
            cmbTrayType.Items.RemoveAt(cmbTrayType.SelectedIndex)
        End If
        cmdTrayTypeMinus.Enabled = TrayTypes(0).TotalTrayTypes > 1
    End Sub

    ''' <summary>
    ''' The count is raised before AddTrayType is called, and the new combo entry is inserted at the
    ''' position AddTrayType returns, labelled with the new count.
    ''' </summary>
    Private Sub cmdTrayTypePlus_Click(sender As System.Object, e As System.EventArgs) Handles cmdTrayTypePlus.Click
        Dim x As Integer
        TrayTypes(0).TotalTrayTypes += 1
        x = AddTrayType()
        cmbTrayType.Items.Insert(x, TrayTypes(0).TotalTrayTypes)
        cmdTrayTypeMinus.Enabled = TrayTypes(0).TotalTrayTypes > 1
    End Sub

    ''' <summary>
    ''' A change of purpose in a tray row changes that row's colour, so the colour cell is
    ''' repainted.
    ''' </summary>
    Private Sub grdTrays_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdTrays.CellValueChanged
        If grdTrays.CurrentRow IsNot Nothing Then
            If e.ColumnIndex = colTrPurpose.Index Then
                grdTrays.InvalidateCell(grdTrays.Rows(e.RowIndex).Cells(colTrColor.Index))
            End If
        End If
    End Sub

    Private Sub grdPurpose_ControlRemoved(sender As Object, e As System.Windows.Forms.ControlEventArgs) Handles grdPurpose.ControlRemoved

    End Sub

    ''' <summary>
    ''' Keeps the selected purpose's OutcomeList in step with the user's checks. NewValue is the
    ''' state about to be applied, and the item's position is used as the PurposeEnum value.
    ''' Contains checks keep the list free of duplicates, and checks made in
    ''' grdPurpose_CurrentCellChanged are skipped because the Tag is set.
    ''' </summary>
    Private Sub lbPurpose_ItemCheck(sender As Object, e As System.Windows.Forms.ItemCheckEventArgs) Handles lbPurpose.ItemCheck
        If grdPurpose.CurrentCell IsNot Nothing Then
            Dim rIdx As Integer
            rIdx = grdPurpose.CurrentCell.RowIndex
            If lbPurpose.Tag Is Nothing Then
                With PurposeDefinition(rIdx).OutcomeList
                    If e.NewValue = CheckState.Checked Then
                        If Not .Contains(CType(e.Index, clsTray.PurposeEnum)) Then .Add(CType(e.Index, clsTray.PurposeEnum))
                    Else
                        If .Contains(CType(e.Index, clsTray.PurposeEnum)) Then .Remove(CType(e.Index, clsTray.PurposeEnum))
                    End If
                End With
                ' Repaints that purpose's SetString cell so it can show the changed outcome list.
                grdPurpose.InvalidateCell(grdPurpose.Rows(rIdx).Cells(SetStringDataGridViewTextBoxColumn.Index))
            End If
        End If
    End Sub

    Private Sub lbPurpose_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles lbPurpose.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Turns on or off the global flag that controls all the LogAllignResultsForDebug calls on this
    ''' form, and writes a status message on the lblTraySetup label of the form held by gfTray.
    ''' </summary>
    Private Sub ChkBxSaveResultsOfTrayAllign_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ChkBxSaveResultsOfTrayAllign.CheckedChanged
        LogTrayAllignResults = ChkBxSaveResultsOfTrayAllign.Checked
        Dim x As Boolean = System.IO.Directory.Exists("")
        gfTray.lblTraySetup.Text = "Starting Tray Allignmnet"
    End Sub
End Class
