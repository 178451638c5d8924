' Diagnostic form that maps the designer's controls into indexed arrays on load, then uses those
' arrays to drive motion tests, limit and home indicators, EEPROM editing, driver register access
' and USB I/O loopback checks. The option-button handlers find the chosen entry with
' Array.IndexOf, so every array must be filled in Load before any of its handlers run. Timer1
' polls the motion board and the USB I/O register and shows their bits on the Shape arrays. Tests
' share the TestInProgress and AbortTest flags, and results go to CSV files under DocPath or to
' the list box on the form.
Option Explicit On

Imports Quasi97
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Globalization
Imports System.Threading

Partial Friend Class frmDiagnostic
    Inherits System.Windows.Forms.Form

    Private Sub frmDiagnostic_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' Each array is sized to its highest index so the designer controls can be placed at
            ' fixed positions; the handlers below read these positions as axis and test numbers.
            ReDim Axis2(0)
            ReDim Label1(0)
            ReDim Label23(15)
            ReDim cmdStopAnyMotion(3)
            ReDim optPos(3)
            ReDim optTestSelect(9)
            ReDim Shape1(11)
            ReDim Shape16(15)
            ReDim shpSoftLim(10)
            Axis2(0) = _Axis2_1
            Label1(0) = _Label1_1
            Label23(0) = _Label23_0
            Label23(1) = _Label23_1
            Label23(2) = _Label23_2
            Label23(3) = _Label23_3
            Label23(4) = _Label23_4
            Label23(5) = _Label23_5
            Label23(6) = _Label23_6
            Label23(7) = _Label23_7
            Label23(8) = _Label23_8
            Label23(9) = _Label23_9
            Label23(10) = _Label23_10
            Label23(11) = _Label23_11
            Label23(12) = _Label23_12
            Label23(13) = _Label23_13
            Label23(14) = _Label23_14
            Label23(15) = _Label23_15
            cmdStopAnyMotion(0) = _cmdStopAnyMotion_1
            cmdStopAnyMotion(1) = _cmdStopAnyMotion_2
            cmdStopAnyMotion(2) = _cmdStopAnyMotion_3
            cmdStopAnyMotion(3) = _cmdStopAnyMotion_4
            ' Order X, Y, Z, W matters: optPos index + 1 is used as the axis number by the reset
            ' and positioning code, and as an offset from EEPROM entry 2.
            optPos(0) = _optPosX
            optPos(1) = _optPosY
            optPos(2) = _optPosZ
            optPos(3) = _optPosW
            ' This order must match the MotionTests values, because optTestSelect_CheckedChanged
            ' casts the array index straight to MotionTests.
            optTestSelect(0) = _optTestPos
            optTestSelect(1) = _optTestFinePos
            optTestSelect(2) = _optSampleEnc
            optTestSelect(3) = _optOneRevTest
            optTestSelect(4) = _optInterfCal
            optTestSelect(5) = _optFindHome
            optTestSelect(6) = _optFindIndex
            optTestSelect(7) = _optFindIndexOffs
            optTestSelect(8) = _optFindSoftLim
            optTestSelect(9) = _optTestposExtEnc
            Shape1(0) = _Shape1_0
            Shape1(1) = _Shape1_1
            Shape1(2) = _Shape1_2
            Shape1(3) = _Shape1_3
            Shape1(4) = _Shape1_4
            Shape1(5) = _Shape1_5
            Shape1(6) = _Shape1_6
            Shape1(7) = _Shape1_7
            Shape1(8) = _Shape1_8
            Shape1(9) = _Shape1_9
            Shape1(10) = _Shape1_10
            Shape1(11) = _Shape1_11
            Shape16(0) = _Shape16_0
            Shape16(1) = _Shape16_1
            Shape16(2) = _Shape16_2
            Shape16(3) = _Shape16_3
            Shape16(4) = _Shape16_4
            Shape16(5) = _Shape16_5
            Shape16(6) = _Shape16_6
            Shape16(7) = _Shape16_7
            Shape16(8) = _Shape16_8
            Shape16(9) = _Shape16_9
            Shape16(10) = _Shape16_10
            Shape16(11) = _Shape16_11
            Shape16(12) = _Shape16_12
            Shape16(13) = _Shape16_13
            Shape16(14) = _Shape16_14
            Shape16(15) = _Shape16_15
            shpSoftLim(0) = _shpSoftLim_0
            shpSoftLim(1) = _shpSoftLim_1
            'shpSoftLim_2 no exist 
            shpSoftLim(3) = _shpSoftLim_3
            shpSoftLim(4) = _shpSoftLim_4
            'shpSoftLim_5 no exist 
            shpSoftLim(6) = _shpSoftLim_6
            shpSoftLim(7) = _shpSoftLim_7
            'shpSoftLim_8 no exist 
            shpSoftLim(9) = _shpSoftLim_9
            shpSoftLim(10) = _shpSoftLim_10
            ' The window title is prefixed with the current user name taken from DigIO.
            Me.Text = Motion.DigIO.CurrentUser & " CalveLor " & Me.Text
            Me._optTestPos.Checked = True
            grdUSBIO.AutoGenerateColumns = False
            DoubleBufferedDGV(grdUSBIO, True)
            grdEEProm.AutoGenerateColumns = False
            DoubleBufferedDGV(grdEEProm, True)
            enhGrid = New clsGridCopyPaste(grdEEProm)
            ' Insert and Delete are disabled in the grid's context menu so EEPROM rows can be
            ' edited but not added or removed.
            For Each m As ToolStripMenuItem In enhGrid.CM.Items
                If m.Text.ToUpper = "INSERT" Then
                    m.Enabled = False
                End If
                If m.Text.ToUpper = "DELETE" Then
                    m.Enabled = False
                End If
            Next
            cmbCorrectionType.SelectedIndex = 2
            ' MuxList gets one row per bit, 0 to 15, each with an ON flag defaulting to False, and
            ' is then bound to grdUSBIO.
            With MuxList.Columns
                .Add("Bit", GetType(System.String))
                .Add("ON", GetType(System.Boolean))
            End With
            For i As Integer = 0 To 15
                Call MuxList.Rows.Add(i.ToString, False)
            Next i
            cmbChipAddr.Items.Clear()
            cmbChipAddr.Items.Insert(0, "WR0")
            cmbChipAddr.Items.Insert(1, "WR1")
            cmbChipAddr.Items.Insert(2, "WR2")
            cmbChipAddr.Items.Insert(3, "WR3")
            cmbChipAddr.Items.Insert(4, "WR4")
            cmbChipAddr.Items.Insert(5, "WR5")
            cmbChipAddr.Items.Insert(6, "RD0")
            cmbChipAddr.Items.Insert(7, "RD1")
            cmbChipAddr.Items.Insert(8, "RD2")
            cmbChipAddr.Items.Insert(9, "RD3")
            cmbChipAddr.Items.Insert(10, "RD4")
            cmbChipAddr.Items.Insert(11, "IntrCNTSwitches")
            grdUSBIO.DataSource = MuxList
            cmbChipAddr.SelectedIndex = 0
            ' The handler is called directly so that the setup for the first chip address also
            ' runs during load.
            cmbChipAddr_SelectedIndexChanged(cmbChipAddr, New System.EventArgs())

            For i As Integer = 0 To Motion.EEList.Count - 1
                cmbEEPROM.Items.Add(Motion.EEList(i).ID)
            Next
            ' If EEList is empty, setting index 0 throws; the rest of Load is then skipped and the
            ' error goes to ExceptionHandler.
            cmbEEPROM.SelectedIndex = 0

            ' The tab pages, the feature menu and grid editing are unlocked only when this marker
            ' file exists; otherwise they stay locked until the password double-click in
            ' vaTabPro1_DblClick.
            Dim blHide As Boolean = System.IO.File.Exists("c:\BlazerDg.txt")

            For Each t As TabPage In {tbBlazerControls, tbDigitalIO, tbDigitalIOTests, tbMotiontests}
                t.Enabled = blHide
            Next
            grdEEProm.ReadOnly = Not blHide
            mnuFeatures.Enabled = blHide
            cmbIntrcnctDACCh.SelectedIndex = 0
            cmbSliderCLDAC.SelectedIndex = 0
        Catch excep As Exception
            Call ExceptionHandler("Load", excep, ErrModID)
        End Try
    End Sub

    Private Sub frmDiagnostic_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Drops the form's reference to the external encoder object when the window closes.
        ExtEncPtr = Nothing
    End Sub

    Private Sub grdEEProm_DblClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Me.DoubleClick

        ' Routes a double-click on the form to the same password prompt used by the tab control.
        vaTabPro1_DblClick(vaTabPro1, New System.EventArgs())

    End Sub

    Private Sub grdEEProm_CurrentCellChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdEEProm.CurrentCellChanged

    End Sub

    Private Sub grdEEProm_EditingControlShowing(ByVal sender As Object, _
                                                  ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) _
                                                  Handles grdEEProm.EditingControlShowing
        ' set tag to indicate EE is getting upated - property cannot get applied until
        ' it loses focus on leave event
        grdEEProm.Tag = "updating"
    End Sub
    Private Sub grdEEProm_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdEEProm.GotFocus
        ' clear the tag at start of editing
        grdEEProm.Tag = Nothing
    End Sub
    Private Sub grdEEProm_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles grdEEProm.Leave
        ' apply properties only when tag is nothing (when no changes or edited property value when tag has been cleared
        If grdEEProm.Tag Is Nothing Then
            ' Applies the grid values to the EEPROM entry selected in cmbEEPROM, then raises
            ' EEPROMUpdated so listeners can pick up the new data.
            Call Motion.ApplyEESettings(cmbEEPROM.SelectedIndex)
            RaiseEvent EEPROMUpdated()
        End If
        ' We have a new property data available so raise the event.

    End Sub
    Sub mnuFeatures_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuFeatures.Click

        ' The dialog works directly on the backplane's main EEPROM object; the reference is
        ' cleared after the modal dialog returns, and the grid is rebound so it shows any values
        ' the dialog changed.
        Dim frm As New frmFeatures
        frm.mainEEPROM = Motion.BkBoard.mainEEPROM
        frm.ShowDialog()
        frm.mainEEPROM = Nothing
        frm.Close()
        DGVRebind(grdEEProm)

    End Sub
    Private Sub optPos_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optPosX.CheckedChanged, _optPosY.CheckedChanged, _optPosZ.CheckedChanged, _optPosW.CheckedChanged
        Dim rb As RadioButton = CType(eventSender, RadioButton)
        ' Unchecking also raises CheckedChanged; only the button that became checked is handled.
        If Not rb.Checked Then Return
        Dim idx As Integer = System.Array.IndexOf(optPos, rb)
        Dim lIdx As Integer = cmbEEPROM.SelectedIndex
        ' EEPROM entries 2 to 5 follow the axis order X to W, so if one of them is already shown,
        ' the entry for the newly chosen axis is selected instead. For example, choosing Z (idx 2)
        ' while entry 3 is shown selects entry 4; other entries are left alone.
        If lIdx >= 2 And lIdx <= 5 Then
            cmbEEPROM.SelectedIndex = 2 + idx
        End If
    End Sub
    Private Sub optTestSelect_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optTestPos.CheckedChanged, _optTestFinePos.CheckedChanged, _optSampleEnc.CheckedChanged, _optOneRevTest.CheckedChanged, _optInterfCal.CheckedChanged, _optFindHome.CheckedChanged, _optFindIndex.CheckedChanged, _optFindIndexOffs.CheckedChanged, _optFindSoftLim.CheckedChanged, _optTestposExtEnc.CheckedChanged
        Dim rb As RadioButton = CType(eventSender, RadioButton)
        If Not rb.Checked Then Return
        ' The array index is cast to MotionTests, so each command button is enabled only for its
        ' own test, and each parameter box only for the tests that read it.
        Dim idx As MotionTests = System.Array.IndexOf(optTestSelect, rb)
        cmdTestPositioning.Enabled = idx = MotionTests.Positioning
        cmdTestFinePos.Enabled = idx = MotionTests.FinePositioning
        cmdCheckEncoder.Enabled = idx = MotionTests.SampleEncoder
        cmdOneRevTest.Enabled = idx = MotionTests.OneRev
        cmdInterferometerCal.Enabled = idx = MotionTests.Interferom
        cmdFindHome.Enabled = idx = MotionTests.eFindHome
        cmdFindIndex.Enabled = idx = MotionTests.eFindIndex
        cmdFindIndexOffset.Enabled = idx = MotionTests.FindIndexOffs
        FindSoftLimit.Enabled = idx = MotionTests.FindSoftLim
        cmdTestPosExtEnc.Enabled = idx = MotionTests.TestPosExtEnc
        txtRange1.Enabled = idx = MotionTests.Positioning Or idx = MotionTests.FinePositioning Or _
           idx = MotionTests.SampleEncoder Or idx = MotionTests.TestPosExtEnc
        lblAbsPosRange.Enabled = idx = MotionTests.Positioning Or idx = MotionTests.FinePositioning Or _
          idx = MotionTests.SampleEncoder Or idx = MotionTests.TestPosExtEnc
        txtRange2.Enabled = idx = MotionTests.Positioning Or idx = MotionTests.FinePositioning Or _
          idx = MotionTests.SampleEncoder Or idx = MotionTests.TestPosExtEnc
        lblCycles.Enabled = idx = MotionTests.Positioning Or idx = MotionTests.TestPosExtEnc
        txtLoop.Enabled = idx = MotionTests.Positioning Or idx = MotionTests.TestPosExtEnc
        chkRandomPosition.Enabled = idx = MotionTests.Positioning Or idx = MotionTests.FinePositioning Or _
          idx = MotionTests.TestPosExtEnc
        lblDelayms.Enabled = idx = MotionTests.Positioning Or idx = MotionTests.FinePositioning Or _
                idx = MotionTests.SampleEncoder Or idx = MotionTests.TestPosExtEnc Or _
                idx = MotionTests.Interferom
        txtPositionTestDelayMS.Enabled = idx = MotionTests.Positioning Or idx = MotionTests.FinePositioning Or _
                idx = MotionTests.SampleEncoder Or idx = MotionTests.TestPosExtEnc Or _
                idx = MotionTests.Interferom

        lblSteps.Enabled = idx = MotionTests.FinePositioning
        txtPositioningSteps.Enabled = idx = MotionTests.FinePositioning
        lblMoveSettleDelay.Enabled = idx = MotionTests.FinePositioning Or idx = MotionTests.TestPosExtEnc Or _
          idx = MotionTests.Interferom
        txtMoveSettleDelay.Enabled = idx = MotionTests.FinePositioning Or idx = MotionTests.TestPosExtEnc Or _
          idx = MotionTests.Interferom
        chkExternalFeedback.Enabled = idx = MotionTests.FinePositioning Or idx = MotionTests.Interferom Or _
          idx = MotionTests.TestPosExtEnc
        chkLogForDiag.Enabled = idx = MotionTests.FinePositioning
        chkMoveToYPrecise.Enabled = idx = MotionTests.FinePositioning
        cmbCorrectionType.Enabled = idx = MotionTests.Interferom

        lblTimeMs.Enabled = idx = MotionTests.SampleEncoder
        txtMeasureEnc.Enabled = idx = MotionTests.SampleEncoder
        lblStepSize.Enabled = idx = MotionTests.OneRev
        txtStepSize.Enabled = idx = MotionTests.OneRev
        chkVerifyRun.Enabled = idx = MotionTests.Interferom
        chkResetPos.Enabled = idx = MotionTests.eFindHome Or idx = MotionTests.eFindIndex
        txtIndexOffset.Enabled = idx = MotionTests.FindIndexOffs
    End Sub
    Public Sub PrintEE_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PrintEE.Click
        ' Prints the selected EEPROM entry directly; the preview handler below passes True to
        ' preview it instead.
        PrintEEPROM(Motion, Motion.EEList, False, cmbEEPROM.SelectedIndex)
    End Sub
    Public Sub PrintPreview_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PrintPreview.Click
        PrintEEPROM(Motion, Motion.EEList, True, cmbEEPROM.SelectedIndex)
    End Sub
    Private Sub Reset_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Reset_Renamed.Click
        ' The reset is skipped when another test is already running.
        If CheckTestInProgress() Then Exit Sub
        'Code to reset the position of the selected axis to zero.
        Dim Idx As Integer = SelectedOptionIdx(optPos) + 1
        ' A negative result from SelectedOptionIdx resets X, Y and Z (axes 1 to 3); W is reset
        ' only after the user confirms it.
        If Idx < 1 Then
            Call Motion.ResetPosition(1)
            Call Motion.ResetPosition(2)
            Call Motion.ResetPosition(3)
            If MsgBox("Reset position on axis W?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Call Motion.ResetPosition(4)
            End If
        Else
            Call Motion.ResetPosition(Idx)
        End If

        ' TestInProgress is cleared once the reset calls have returned.
        TestInProgress = False
    End Sub
    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        Dim iptLimSx, iptLimDx, iptLimDxW, iptLimSxW As Short
        ' Selector 0 fills iptLimSx and iptLimDx, which drive Shape1. Selector 1 fills the second
        ' pair, which drives shpSoftLim, and its output arguments are given in the reverse (Dx,
        ' Sx) order.
        FLEXMOTN.flex_read_limit_status_rtn(Motion.BoardID, 0, iptLimSx, iptLimDx)
        FLEXMOTN.flex_read_limit_status_rtn(Motion.BoardID, 1, iptLimDxW, iptLimSxW)
        Dim iptHome As Short
        FLEXMOTN.flex_read_home_status_rtn(Motion.BoardID, 0, iptHome)

        ' Bits 1 to 4 (masks 2, 4, 8, 16) stand for axes 1 to 4. Each axis has three Shape1
        ' indicators: the Sx limit, the Dx limit and home. For example, iptHome = 8 lights only
        ' Shape1(8).
        Shape1(0).Checked = (iptLimSx And 2) <> 0
        Shape1(1).Checked = (iptLimDx And 2) <> 0
        Shape1(2).Checked = (iptHome And 2) <> 0
        Shape1(3).Checked = (iptLimSx And 4) <> 0
        Shape1(4).Checked = (iptLimDx And 4) <> 0
        Shape1(5).Checked = (iptHome And 4) <> 0
        Shape1(6).Checked = (iptLimSx And 8) <> 0
        Shape1(7).Checked = (iptLimDx And 8) <> 0
        Shape1(8).Checked = (iptHome And 8) <> 0
        Shape1(9).Checked = (iptLimSx And 16) <> 0
        Shape1(10).Checked = (iptLimDx And 16) <> 0
        Shape1(11).Checked = (iptHome And 16) <> 0

        ' shpSoftLim uses the same bit layout, but each axis has three slots and only two are
        ' filled, which is why indexes 2, 5 and 8 are skipped.
        shpSoftLim(0).Checked = (iptLimDxW And 2) <> 0 'X
        shpSoftLim(1).Checked = (iptLimSxW And 2) <> 0 'X
        'Y is off
        shpSoftLim(3).Checked = (iptLimDxW And 4) <> 0 'Z
        shpSoftLim(4).Checked = (iptLimSxW And 4) <> 0 'Z
        shpSoftLim(6).Checked = (iptLimDxW And 8) <> 0 'W
        shpSoftLim(7).Checked = (iptLimSxW And 8) <> 0 'W
        shpSoftLim(9).Checked = (iptLimDxW And 16) <> 0 'QS MICRO
        shpSoftLim(10).Checked = (iptLimSxW And 16) <> 0 'QS MICRO

        ' The USB register is read only when a USB I/O device is present; otherwise Shape16 keeps
        ' its last state.
        If Not Motion.DigIO.UsbIO Is Nothing Then
            Dim RegVal As Integer
            RegVal = Motion.DigIO.UsbIO.GetRegister(1)
            For idx As Short = 0 To 15
                ' Indicators are active-low: a bit that reads 0 shows as checked. For example,
                ' RegVal = &HFFFE checks only Shape16(0).
                Shape16(idx).Checked = (RegVal And (1 << idx)) = 0
            Next idx
        End If
    End Sub
    Private Sub cmdTestPositioning_ClickEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTestPositioning.Click

        Dim Value As Double
        Dim Address As Single
        Dim Loop_Renamed As Double
        Dim PositionTestDelay As Single
        Dim RandPos As Boolean
        Dim MoveTo As clsController.dMoveTo
        Dim sw As New CStopWatchMM
        Dim i As Integer
        If CheckTestInProgress() Then Exit Sub
        Try
            ' AbortTest is reset here and checked after each cycle, so any handler that sets it
            ' stops the loop after the current row is written.
            AbortTest = False
            sBar_Panel1.Text = "Test Positioning is in progress"
            RandPos = chkRandomPosition.Checked
            ' Encoder.csv is overwritten on each run; the Using block closes it even on the early
            ' Exit Sub paths, and the Finally block still clears TestInProgress.
            Using sWriter As New StreamWriter(DocPath & "\Encoder.csv", False)
                PositionTestDelay = Single.Parse(txtPositionTestDelayMS.Text)
                ' SuspendAll is cleared before the loop; a nonzero value set elsewhere during the
                ' run stops the loop.
                Motion.DigIO.SuspendAll = 0
                myWriteline(sWriter, "StartPosition", "EncoderDist1", "EndPosition", "EncoderDistance", "ExternalFeedback")
                Loop_Renamed = CDbl(txtLoop.Text)
                Value = 0
                sw.Reset()
                'Code to move the selected axis to a position and return it to zero.
                MoveTo = Nothing
                i = SelectedOptionIdx(optPos) + 1
                ' With no axis chosen, the test ends before any move and before the duration is
                ' shown.
                If i < 1 Then
                    MsgBox("Please select axis first")
                    Exit Sub
                End If
                ' The axis number selects which Motion.MoveTo method the delegate wraps, so the
                ' loop below runs the same way on every axis.
                Select Case CType(i, clsController.axis)
                    Case clsController.axis.X
                        MoveTo = New clsController.dMoveTo(AddressOf Motion.MoveToX)
                    Case clsController.axis.Y
                        MoveTo = New clsController.dMoveTo(AddressOf Motion.MoveToY)
                    Case clsController.axis.Z
                        MoveTo = New clsController.dMoveTo(AddressOf Motion.MoveToZ)
                    Case clsController.axis.w
                        MoveTo = New clsController.dMoveTo(AddressOf Motion.MoveToW)
                End Select
                Dim StartPosition, EndPosition, PosRange As Single
                StartPosition = Single.Parse(txtRange1.Text)
                EndPosition = Single.Parse(txtRange2.Text)
                ' A cycle count of zero or less runs no cycles. Otherwise Value counts cycles up
                ' to the count given in txtLoop.
                Do While Loop_Renamed > 0 And Value < Loop_Renamed And Motion.DigIO.SuspendAll = 0
                    ' In random mode both ends are drawn fresh each cycle within the range. For
                    ' example, with a range of 10 to 30 and Rnd = 0.25, the position is 10 + 20 *
                    ' 0.25 = 15.
                    If RandPos Then
                        PosRange = Single.Parse(txtRange2.Text) - Single.Parse(txtRange1.Text)
                        StartPosition = CSng(Single.Parse(txtRange1.Text) + PosRange * Rnd(Now.ToOADate))
                        EndPosition = CSng(Single.Parse(txtRange1.Text) + PosRange * Rnd(Now.ToOADate))
                    End If
                    If Loop_Renamed > 0 Then Value = Value + 1
                    ' This handler already runs on the UI thread, so Invoke runs the move
                    ' synchronously before the encoder is read.
                    Me.Invoke(MoveTo, StartPosition)
                    Address = Motion.EncoderDistance(i)
                    ' In random mode only the start position is moved to; the end position is
                    ' still written to the CSV row, paired with a second encoder reading.
                    If Not RandPos Then
                        GTimer.Wait(PositionTestDelay)
                        Me.Invoke(MoveTo, EndPosition)
                    End If
                    Call myWriteline(sWriter, StartPosition, CStr(Address), EndPosition, CStr(Motion.EncoderDistance(i)))
                    ' The same delay value is used for the settle wait between the two moves and
                    ' for the pause after each row.
                    Thread.Sleep(CInt(PositionTestDelay))
                    sBar_PanelProgress.Text = CStr(Value)
                    ' DoEvents keeps the form responsive so an abort request can be seen between
                    ' cycles.
                    System.Windows.Forms.Application.DoEvents()
                    If AbortTest Then Exit Sub
                Loop
            End Using
            ' The duration is shown only when the loop runs to its end; an abort or an exception
            ' leaves the previous value.
            txtTestDuration.Text = CStr(System.Math.Round(sw.ElapsedTimems / 1000.0!, 3))
        Catch excep As Exception

            ExceptionHandler("Testing", excep, ErrModID)
        Finally

            sBar_Panel1.Text = "Test Positioning has finished"
            TestInProgress = False
        End Try

    End Sub
    Private Sub txtLogTemperature_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtLogTemperature.Leave
        Try
            Dim i As Integer = Int32.Parse(txtLogTemperature.Text)
            ' The value is the timer interval in milliseconds; zero or less stops logging. Text
            ' that doesn't parse goes to ExceptionHandler and leaves the timer as it was.
            If i <= 0 Then
                tmrLogTemperature.Enabled = False
            Else
                tmrLogTemperature.Interval = CInt(i)
                tmrLogTemperature.Enabled = True
            End If
        Catch excep As Exception
            ExceptionHandler("txtLogTemperature", excep, ErrModID)
        End Try
    End Sub
    Private Sub tmrLogTemperature_Tick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles tmrLogTemperature.Tick
        Try
            ' The file is opened in append mode on each tick, so every tick adds one timestamp and
            ' temperature row and the log survives restarts.
            Using sw As New StreamWriter(DocPath & "\TempOutput.csv", True)
                myWriteline(sw, Now(), Motion.BkBoard.ReadTemperatureC(False))
            End Using
        Catch excep As Exception
            ExceptionHandler("tmrLogTemperature_Timer", excep, ErrModID)
        End Try

    End Sub
    Private Sub vaTabPro1_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tbGeneral.DoubleClick, vaTabPro1.DoubleClick
        Try

            Dim Password As String = InputBox("Enter the password")
            If Password = "Quasi97" Then
                ' A correct password unlocks the same tabs, menu and grid editing that the marker
                ' file enables in Load.
                For Each t As TabPage In {tbBlazerControls, tbDigitalIO, tbDigitalIOTests, tbMotiontests}
                    t.Enabled = True
                Next
                mnuFeatures.Enabled = True
                grdEEProm.ReadOnly = False
            End If
        Catch excep As Exception
            ExceptionHandler("vaTabPro1_DblClick", excep, ErrModID)
        End Try

    End Sub
    Private Sub cmdGetSerRegister_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGetSerRegister.Click
        ' The address is read as hex, so "1A" means register 26; the register word is also shown
        ' in hex.
        Dim Addr As Integer = Int32.Parse(txtRegAddr.Text, NumberStyles.HexNumber)
        txtGetReg.Text = Motion.DigIO.Driver4xAlteraGetRegWord(Addr).ToString("X")
    End Sub
    Private Sub cmdListClear_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdListClear.Click
        lstHistory.Items.Clear()
    End Sub
    Private Sub cmdSetCurrent_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetCurrent.Click
        Dim I As Short = Int16.Parse(txtDriverCurrent.Text, NumberStyles.HexNumber)
        Dim DriverAxis As Short = cmbAxis.SelectedIndex
        If DriverAxis < 0 Then DriverAxis = 0
        ' Each axis owns one 4-bit current field in register 9, at bit offset axis * 4. For
        ' example, axis 2 gives the mask &HF00, and input "A" writes &HA00 without changing the
        ' other axes' fields.
        Motion.DigIO.Driver4xAlteraSetRegBits(9, &HF << (DriverAxis << 2), CInt(I) << (DriverAxis << 2))
    End Sub
    Private Sub cmdSetSerRegister_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetSerRegister.Click
        Dim Addr As Integer = Int32.Parse(txtRegAddr.Text, NumberStyles.HexNumber)
        ' Both the address and the value are parsed as hex before the whole register word is
        ' written.
        Dim RegVal As Integer = Int32.Parse(txtSetReg.Text, NumberStyles.HexNumber)
        Motion.DigIO.Driver4xAlteraSetRegWord(Addr, RegVal)
    End Sub
    Private Sub cmdStartMotionDistTestPCBA_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStartMotionDistTestPCBA.Click

        Dim Mask1, tmpRead1 As Integer
        Dim sValue1, sValue2 As Integer
        Dim FailCount As Integer
        Mask1 = &HFFFF
        sValue1 = &H5555 '0101 0101 0101 0101
        sValue2 = &HAAAA  '1010 1010 1010 1010
        FailCount = 0

        ' The first press swaps this button for the individual loopback test buttons and the
        ' result list.
        cmdStartMotionDistTestPCBA.Visible = False
        picTestMotionDistPCBA.Visible = True
        cmdWalkingZerosTest.Visible = True
        cmdWalkingOnesTest.Visible = True
        cmdCloseLoopbackTest.Visible = True
        cmdAltOnesZerosTest.Visible = True
        cmdConfigureLoopTest.Visible = True
        txtBoxConfigureLoopTest.Visible = False

        picTestMotionDistPCBA.Items.Clear()
        picTestMotionDistPCBA.Items.Add("This is the Test Motion Distribution Valve Output and Sense Input routine.")
        picTestMotionDistPCBA.Items.Add("Rev X3, 07-06-04")

        ' Without a USB I/O device the buttons are still shown but no pattern is sent.
        If Motion.DigIO.UsbIO Is Nothing Then Exit Sub
        ' Each pattern is written to register 0 and read back from register 1, and the read is
        ' expected to be its bitwise inverse within 16 bits. For example, sending &H5555 passes
        ' when &HAAAA comes back, since Not &HAAAA And &HFFFF = &H5555.
        Call Motion.DigIO.UsbIO.SetRegBits(0, Mask1, sValue1)
        tmpRead1 = Motion.DigIO.UsbIO.GetRegister(1) And Mask1
        picTestMotionDistPCBA.Items.Add("Sent = " & sValue1.ToString("X4") & ", Returned = " & tmpRead1.ToString("X4"))
        If sValue1 = ((Not tmpRead1) And Mask1) Then
            ' The Returned value in the pass messages is the expected inverse written as text, not
            ' the value read.
            picTestMotionDistPCBA.Items.Add("Pass flipped bits test; Sent: " & sValue1.ToString("X4") & ", Returned: &HAAAA")
        Else
            picTestMotionDistPCBA.Items.Add("Fails flipped bits test; Sent: " & sValue1.ToString("X4") & ", Returned: " & tmpRead1.ToString("X4"))
            '''different failcount is returned in every case for the purpose of testing, as a replacement on the 
            '''led on the program, we are going to store the failcount for every case
            FailCount = FailCount + 1
        End If

        Call Motion.DigIO.UsbIO.SetRegBits(0, Mask1, sValue2)
        tmpRead1 = Motion.DigIO.UsbIO.GetRegister(1) And Mask1
        picTestMotionDistPCBA.Items.Add("Sent = " & sValue2.ToString("X4") & ", Returned = " & tmpRead1.ToString("X4"))
        If sValue2 = ((Not tmpRead1) And Mask1) Then
            picTestMotionDistPCBA.Items.Add("Pass flipped bits test; Sent: " & sValue2.ToString("X4") & ", Returned: &H5555")
        Else
            picTestMotionDistPCBA.Items.Add("Fails flipped bits test; Sent: " & sValue2.ToString("X4") & ", Returned: " & tmpRead1.ToString("X4"))
            '''different failcount is returned in every case for the purpose of testing, as a replacement on the 
            '''led on the program, we are going to store the failcount for every case
            FailCount = FailCount + 1
        End If

        '''beginning the the same process for different values from 0 to 65535

        sValue1 = &H0
        sValue2 = &HFFFF

        ' The all-zeros and all-ones patterns check that every line can be driven both low and
        ' high, alongside the alternating patterns above.
        Call Motion.DigIO.UsbIO.SetRegBits(0, Mask1, sValue1)
        tmpRead1 = Motion.DigIO.UsbIO.GetRegister(1) And Mask1
        picTestMotionDistPCBA.Items.Add("Sent = " & sValue1.ToString("X4") & ", Returned = " & tmpRead1.ToString("X4"))
        If sValue1 = ((Not tmpRead1) And Mask1) Then            '''check bits
            picTestMotionDistPCBA.Items.Add("Pass flipped bits test; Sent: " & sValue1.ToString("X4") & ", Returned: &HFFFF")
        Else
            picTestMotionDistPCBA.Items.Add("Fails flipped bits test; Sent: " & sValue1.ToString("X4") & ", Returned: " & tmpRead1.ToString("X4"))
            FailCount = FailCount + 1
        End If

        Call Motion.DigIO.UsbIO.SetRegBits(0, Mask1, sValue2)
        tmpRead1 = Motion.DigIO.UsbIO.GetRegister(1) And Mask1
        picTestMotionDistPCBA.Items.Add("Sent = " & sValue2.ToString("X4") & ", Returned = " & tmpRead1.ToString("X4"))
        If sValue2 = ((Not tmpRead1) And Mask1) Then
            picTestMotionDistPCBA.Items.Add("Pass flipped bits test; Sent: " & sValue2.ToString("X4") & ", Returned: &H0000")
            Exit Sub
        Else
            picTestMotionDistPCBA.Items.Add("Fails flipped bits test; Sent: " & sValue2.ToString("X4") & ", Returned: " & tmpRead1.ToString("X4"))
            FailCount = FailCount + 1
        End If
    End Sub
    Private Sub cmdAltOnesZerosTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAltOnesZerosTest.Click
        Dim Mask1, tmpRead1, LoopCnt, Loops As Integer
        Dim sValue1, sValue2 As Integer

        Mask1 = &HFFFF
        sValue1 = &H5555 '0101 0101 0101 0101
        sValue2 = &HAAAA '1010 1010 1010 1010

        Dim FailCount As Integer = 0

        txtBoxConfigureLoopTest.Visible = False
        picTestMotionDistPCBA.Visible = True
        picTestMotionDistPCBA.Items.Clear()
        picTestMotionDistPCBA.Items.Add("This is the Alternate bits Motion Distribution Valve Output and Sense Input routine.")

        ' 1500 loops of two patterns give 3000 checks; only failures are listed, and the closing
        ' line shows their total.
        Loops = 1500
        FailCount = 0
        picTestMotionDistPCBA.Items.Add("Perform the flipped bits test " & Loops & " times.  Displays only error messages.")
        picTestMotionDistPCBA.Items.Add("Please wait.")
        ' DoEvents lets the wait message show before the loop, which blocks the UI until all
        ' iterations are done.
        System.Windows.Forms.Application.DoEvents()
        If Motion.DigIO.UsbIO Is Nothing Then Exit Sub
        For LoopCnt = 1 To Loops
            Call Motion.DigIO.UsbIO.SetRegBits(0, Mask1, sValue1)
            tmpRead1 = Motion.DigIO.UsbIO.GetRegister(1) And Mask1
            ' The same inverse rule applies as in the single test: the read from register 1,
            ' masked to 16 bits and inverted, must equal the value sent.
            If sValue1 <> ((Not tmpRead1) And Mask1) Then
                picTestMotionDistPCBA.Items.Add("Fails flipped bits test; Sent: &H5555, Returned: " & tmpRead1.ToString("X4"))
                ''different failcount is returned in every case for the purpose of testing, as a replacement on the 
                ''led on the program, we are going to store the failcount for every case
                FailCount = FailCount + 1
            End If
            Call Motion.DigIO.UsbIO.SetRegBits(0, Mask1, sValue2)
            tmpRead1 = Motion.DigIO.UsbIO.GetRegister(1) And Mask1
            If sValue2 <> ((Not tmpRead1) And Mask1) Then
                picTestMotionDistPCBA.Items.Add("Fails flipped bits test; Sent: &HAAAA, Returned: " & tmpRead1.ToString("X4"))
                FailCount = FailCount + 1
            End If
        Next LoopCnt
        picTestMotionDistPCBA.Items.Add("The number of failures was " & FailCount & " The number of iterations was " & Loops)
    End Sub
End Class
