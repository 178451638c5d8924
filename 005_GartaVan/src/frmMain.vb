' Main window that lets an operator drive a four-axis motion controller (objCont) and a
' slider-handling sequencer (objMotion) by hand: stepping each axis, moving between sliders in a
' tray, picking up and putting down, switching vacuum valves and reading positions back in several
' forms. Almost every action handler first passes a shared gate (gfMainFinished and gfOpFinished)
' and then closes it through ResetgfMainFinished, which starts tmrFrmMainDone; its tick reopens
' the gate, so clicks that arrive before then are dropped. frmMain_Load must run first, because it
' fills the control arrays that the handlers index with Array.IndexOf and it hooks objMotion's
' events through MtnEvents. Almost every action ends with cmdPos_Click, so the X, Y, Z and W
' labels show the result of the move. Motion-state and pneumatics events from objMotion redraw the
' buttons and check boxes, but only while the form is visible.
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.math
Imports CalveLor

Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Control arrays stand in for designer control groups; each one is filled from its numbered
    ''' designer controls in frmMain_Load, and it stays Nothing until then.
    ''' </summary>
    Public btnStart() As Button
    Public chkStatus() As CheckBox
    Public chkVacuum() As CheckBox
    Public mnuBarSave() As ToolStripMenuItem
    Public mnuOpenBar() As ToolStripMenuItem
    Public mnuTrayOpen() As ToolStripMenuItem
    Public mnuTraySave() As ToolStripMenuItem
    Public optNozleCam() As RadioButton
    Public optPickUp() As RadioButton

    ''' <summary>
    ''' Prefix passed to ExceptionHandler so that errors caught in this form can be told apart from
    ''' other modules.
    ''' </summary>
    Private Const ErrModID As String = "gfMain: "

    ''' <summary>
    ''' Positions in cmbPosition's list; cmdPos_Click compares SelectedIndex against these values to
    ''' pick which readout fills the four position labels.
    ''' </summary>
    Private Enum GP
        absolute = 0
        Encoders = 1
        EncoderDist = 2
        Steps = 3
        NozzleCamera = 4
        EncError = 5
    End Enum
    Private Enum STATBAR As Short
        strstatus = 1
        SN = 4
        Tray = 6
        MOTSYSTEM = 8
    End Enum
    ''' <summary>
    ''' Declared WithEvents so that, once frmMain_Load assigns objMotion to it, MotionStateChanged
    ''' and PneumaticsChanged from the sequencer reach the handlers below.
    ''' </summary>
    Private WithEvents MtnEvents As clsMotion

    ''' <summary>
    ''' True only while tmrVelMove's tick handler runs; chkStatus and chkGlobalAbort changes are
    ''' ignored during that time.
    ''' </summary>
    Private TimerUpdateIsOn As Boolean
    ''' <summary>
    ''' Pixel coordinate on the label where a Shift-drag began: X for a left-button drag, Y for a
    ''' right-button drag; the mouse-move handler measures the drag against it.
    ''' </summary>
    Private StartPOS As Single
    ''' <summary>
    ''' Button that started a Shift-drag on a position label, or None when no velocity move is
    ''' running; the timer refreshes positions only while it is not None.
    ''' </summary>
    Private VelocityMoveRunning As MouseButtons
    ''' <summary>
    ''' Jog handlers share one pattern: leave if the gate is closed, close it, move one axis by the
    ''' amount in its step box, then refresh the readout. Single.Parse throws on text that is not a
    ''' number, which is why txtStep_Leave turns such text into "0".
    ''' </summary>
    Private Sub btnMoveDown_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnMoveDown.Click


        If Not gfMainFinished Or Not gfOpFinished Then Exit Sub
        ResetgfMainFinished()

        objCont.MoveDown(Single.Parse(txtStepZ.Text))
        cmdPos_Click()

    End Sub
    Private Sub btnMoveIn_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnMoveIn.Click

        If Not gfMainFinished Or Not gfOpFinished Then Exit Sub
        ResetgfMainFinished()

        objCont.MoveIn(Single.Parse(txtStepY.Text))
        cmdPos_Click()

    End Sub
    Private Sub btnMoveLeft_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnMoveLeft.Click

        If Not gfMainFinished Or Not gfOpFinished Then Exit Sub
        ResetgfMainFinished()

        objCont.MoveLeft(Single.Parse(txtStepX.Text))
        cmdPos_Click()

    End Sub
    Private Sub btnMoveOut_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnMoveOut.Click

        If Not gfMainFinished Or Not gfOpFinished Then Exit Sub
        ResetgfMainFinished()

        objCont.MoveOut(Single.Parse(txtStepY.Text))
        cmdPos_Click()

    End Sub
    Private Sub btnMoveRight_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnMoveRight.Click

        If Not gfMainFinished Or Not gfOpFinished Then Exit Sub
        ResetgfMainFinished()

        objCont.MoveRight(Single.Parse(txtStepX.Text))
        cmdPos_Click()

    End Sub
    Private Sub btnMoveUp_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnMoveUp.Click

        If Not gfMainFinished Or Not gfOpFinished Then Exit Sub
        ResetgfMainFinished()

        objCont.MoveUp(Single.Parse(txtStepZ.Text))
        cmdPos_Click()

    End Sub
    Private Sub btnNextSlider_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnnextSlider.Click

        If Not gfMainFinished Or Not gfOpFinished Then Exit Sub
        ResetgfMainFinished()

        ' The slider boxes count from 1 for the user, but the description counts from 0: "3"
        ' becomes index 2. Math.Abs turns "-3" into 2 as well, while text that VB.Val reads as 0
        ' gives -1.
        Dim rowcollLabeloffset As New clsSliderDescription
        rowcollLabeloffset.Tray = CShort(cmbTrayNum.SelectedIndex)
        rowcollLabeloffset.RC.X = CShort(Math.Abs(VB.Val(txtSliderX.Text)) - 1)
        rowcollLabeloffset.RC.Y = CShort(Math.Abs(VB.Val(txtSliderY.Text)) - 1)

        ' MoveToNextSlider may change RC on the description it receives, and the lines after it
        ' read RC back, so the boxes show where the arm ended up, shifted back to 1-based
        ' numbering.
        objMotion.MoveToNextSlider(rowcollLabeloffset)

        txtSliderX.Text = CStr(rowcollLabeloffset.RC.X + 1)
        txtSliderY.Text = CStr(rowcollLabeloffset.RC.Y + 1)

        cmdPos_Click()


    End Sub
    Private Sub btnPreviousSlider_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnPreviousSlider.Click


        If Not gfMainFinished Or Not gfOpFinished Then Exit Sub
        ResetgfMainFinished()

        ' Same conversion as the next-slider handler: 1-based text becomes a 0-based row and
        ' column, and the result is written back after the move.
        Dim rowcollLabeloffset As New clsSliderDescription
        rowcollLabeloffset.Tray = CShort(cmbTrayNum.SelectedIndex)
        rowcollLabeloffset.RC.X = CShort(Math.Abs(VB.Val(txtSliderX.Text)) - 1)
        rowcollLabeloffset.RC.Y = CShort(Math.Abs(VB.Val(txtSliderY.Text)) - 1)

        objMotion.MoveToPreviousSlider(rowcollLabeloffset)

        txtSliderX.Text = CStr(rowcollLabeloffset.RC.X + 1)
        txtSliderY.Text = CStr(rowcollLabeloffset.RC.Y + 1)

        cmdPos_Click()

    End Sub
    Private Sub btnProbesUp_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnProbesUp.Click

        If Not gfMainFinished Or Not gfOpFinished Then Exit Sub
        ResetgfMainFinished()

        objMotion.Probe(False)
        cmdPos_Click()

    End Sub
    Private Sub btnStart_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles _btnStart_0.Click, _btnStart_1.Click

        ' Array.IndexOf maps the clicked button back to its channel (0 or 1); it gives -1 if the
        ' sender is not in btnStart, and that case falls to the channel 1 branch.
        Dim Index As Short = CShort(Array.IndexOf(btnStart, eventSender))

        If Not gfMainFinished Or Not gfOpFinished Then Exit Sub
        ResetgfMainFinished()

        ' When the LOADED bit is set in CurrentState, the channel's slider is loaded; otherwise it
        ' is unloaded. RefreshCurrentState gives the button the matching "Load" or "Unload"
        ' caption for the same bit.
        If Index = 0 Then
            If objMotion.CurrentState And clsMotion.MOTIONSTATE.LOADED Then
                objMotion.LoadSlider(0)
            Else
                objMotion.UnloadSlider(0, False)
            End If

        Else
            If objMotion.CurrentState And clsMotion.MOTIONSTATE.LOADED Then
                objMotion.LoadSlider(1)
            Else
                objMotion.UnloadSlider(1, False)
            End If

        End If

        cmdPos_Click()

        ShowVacuumSenseTimes()
    End Sub
    ''' <summary>
    ''' Shows the last nozzle and pocket sensor times in the status bar, rounded to whole
    ''' milliseconds; 12.6 is shown as "13ms".
    ''' </summary>
    Sub ShowVacuumSenseTimes()
        _sbStatusBar_Panel1.Text = "Nozzle: " & Math.Round(objMotion.LastNozzleSensorTime, 0) _
            & "ms | Pocket:" & Math.Round(objMotion.LastPocketSensorTime, 0) & "ms"
    End Sub
    Private Sub btnVideo_checkedchanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnVideo.CheckedChanged


        objVideo.Screen = btnVideo.Checked

    End Sub
    ''' <summary>
    ''' Switches the form in or out of alignment mode. When bit value 2 of objCont.Features is
    ''' clear, the user is told about speed changes, but only when the mode really changes. In
    ''' either case every velocity move is stopped and the manual controls are enabled or disabled
    ''' to match.
    ''' </summary>
    Private Sub chkAlignMode_checkedchanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkAlignMode.CheckedChanged
        Dim tempAlign As Boolean

        tempAlign = chkAlignMode.Checked
        If Not (objCont Is Nothing) Then
            ' The confirmation messages appear only when Features has bit value 2 clear;
            ' frmMain_Load uses the same bit to decide whether the check box is enabled at all.
            If ((objCont.Features And 2) = 0) Then
                If tempAlign = True Then
                    If objCont.AlignmentMode = False Then
                        gUserMSGBox("You are Entering Alignment Mode, all Axis speeds will be reduced", MsgBoxStyle.OkOnly, "AlveTec")
                    End If
                    objCont.AlignmentMode = True
                Else
                    If objCont.AlignmentMode = True Then
                        gUserMSGBox("You are Exiting Alignment Mode, all Axis speeds will be restored", MsgBoxStyle.OkOnly, "AlveTec")
                    End If
                    objCont.AlignmentMode = False
                End If
            End If
            ' Ending alignment must not leave a label drag running, so the drag marker is cleared
            ' and velocity mode is turned off on all four axes (1 to 4 are X, Y, Z, W) before any
            ' control is disabled.
            VelocityMoveRunning = System.Windows.Forms.MouseButtons.None
            sldZ.Visible = False
            objCont.SetVelocityMode(1, False)
            objCont.SetVelocityMode(2, False)
            objCont.SetVelocityMode(3, False)
            objCont.SetVelocityMode(4, False)

            frmXYAlignment.Enabled = tempAlign
            txtStepX.Enabled = tempAlign
            txtStepY.Enabled = tempAlign
            txtStepZ.Enabled = tempAlign
            txtStepW.Enabled = tempAlign
            ' AlignmentMode is set here whatever the Features bit is, so after this line it always
            ' matches the check box.
            objCont.AlignmentMode = tempAlign

            chkVacuum(0).Enabled = tempAlign
            chkVacuum(1).Enabled = tempAlign
            btnArmVacOn.Enabled = tempAlign
            btnArmPresON.Enabled = tempAlign
            btnArmVacPresOff.Enabled = tempAlign

            _lblStep_0.Enabled = tempAlign
            _lblStep_1.Enabled = tempAlign
            _lblStep_2.Enabled = tempAlign
            _lblStep_3.Enabled = tempAlign

            chkStatus(0).Enabled = tempAlign
            chkStatus(1).Enabled = tempAlign
            chkStatus(2).Enabled = tempAlign
            chkStatus(3).Enabled = tempAlign

            chkGlobalAbort.Enabled = tempAlign
        End If
    End Sub
    Private Sub chkGlobalAbort_checkedchanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkGlobalAbort.CheckedChanged

        ' The gate is closed before the TimerUpdateIsOn test, so a change that arrives during a
        ' timer tick still closes the gate even though GSuspendAll is left alone.
        If Not gfMainFinished Or Not gfOpFinished Then Exit Sub
        ResetgfMainFinished()

        If TimerUpdateIsOn Then Exit Sub
        GSuspendAll = chkGlobalAbort.Checked

    End Sub

    Private Sub chkStatus_checkedchanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles _chkStatus_8.CheckedChanged, _chkStatus_4.CheckedChanged, _chkStatus_2.CheckedChanged, _chkStatus_1.CheckedChanged

        ' The index is the array position, not the number in the control's name: _chkStatus_4 is
        ' at index 2, and its bit is 2 ^ 2 = 4.
        Dim Index As Integer = Array.IndexOf(chkStatus, eventSender)

        If Not gfMainFinished Or Not gfOpFinished Then Exit Sub
        ResetgfMainFinished()

        If TimerUpdateIsOn Then Exit Sub

        ' Sets or clears a single bit of CurrentState. Index 3 gives 2 ^ 3 = 8; Mod 16 keeps the
        ' exponent within the bits of a Short.
        If chkStatus(Index).CheckState Then
            objMotion.CurrentState = objMotion.CurrentState Or CShort(2 ^ (Index Mod 16))
        Else
            objMotion.CurrentState = objMotion.CurrentState And Not CShort(2 ^ (Index Mod 16))
        End If

    End Sub
    Private Sub chkVacuum_checkedchanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles _chkVacuum_0.CheckedChanged, _chkVacuum_1.CheckedChanged

        Dim Index As Integer = Array.IndexOf(chkVacuum, eventSender)

        If Not gfMainFinished Or Not gfOpFinished Then Exit Sub
        ResetgfMainFinished()

        If Index = 0 Then
            ' Index 0 drives the Pocket0 valve and index 1 the Pocket1 valve;
            ' MtnEvents_PneumaticsChanged later writes the valve state back into these boxes.
            objMotion.Valve(clsMotion.USBValveDef.Pocket0) = CLogic(chkVacuum(Index).CheckState)
        Else
            objMotion.Valve(clsMotion.USBValveDef.Pocket1) = CLogic(chkVacuum(Index).CheckState)
        End If

    End Sub

    Private Sub chkValveConfirm_checkedchanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles chkValveConfirm.CheckedChanged

        objCont.BkBoard.AlignMode = chkValveConfirm.Checked
    End Sub

    Private Sub cmbPosition_SelectedIndexChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmbPosition.SelectedIndexChanged
        cmdPos_Click()
    End Sub

    ''' <summary>
    ''' Lets the user type a tray name: the first item whose text matches, ignoring case, is
    ''' selected. If nothing matches, the selection goes back to the current slider's tray, or to
    ''' tray 0 when there is no current slider.
    ''' </summary>
    Private Sub cmbTrayNum_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmbTrayNum.Leave

        Dim CurNum As Short
        If Not objMotion.CurrentSlider Is Nothing Then
            CurNum = objMotion.CurrentSlider.Tray
        Else : CurNum = 0
        End If

        Dim i As Short
        For i = 0 To cmbTrayNum.Items.Count - 1
            If cmbTrayNum.Items(i).ToString.ToUpper = cmbTrayNum.Text.ToUpper Then
                cmbTrayNum.SelectedIndex = i
                Exit For
            End If
        Next i
        ' When no item matched, the For loop has run to its end and left i equal to Items.Count,
        ' which is how the no-match case is detected.
        If i > cmbTrayNum.Items.Count - 1 Then cmbTrayNum.SelectedIndex = CurNum

    End Sub
    ''' <summary>
    ''' Moves by the nozzle-camera offset in the opposite direction to cmdNozzleToCamera, so running
    ''' one after the other returns to the start. optNozleCam(0) applies the X offset on the X axis
    ''' and optNozleCam(1) applies it on the W axis; the Y offset is always applied. This handler
    ''' does not use the gate.
    ''' </summary>
    Private Sub cmdCameraToNozzle_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdCameraToNozzle.Click


        ' The arm goes to the hold height before any horizontal move.
        objMotion.MoveToVariableHoldHeight()

        If optNozleCam(0).Checked Then
            objCont.MoveRight(objTester.NozzleCameraOffsetX)
        End If
        objCont.MoveIn(objTester.NozzleCameraOffsetY)
        If optNozleCam(1).Checked Then
            objCont.MoveWRight(objTester.NozzleCameraOffsetX)
        End If

        cmdPos_Click()

    End Sub
    Private Sub cmdCloseForm_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdCloseForm.Click
        Close()
    End Sub
    Private Sub cmdHold_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdHold.Click

        If Not gfMainFinished Or Not gfOpFinished Then Exit Sub
        ResetgfMainFinished()

        ' The probing bit is set in CurrentState before UnProbe runs.
        objMotion.CurrentState = (objMotion.CurrentState Or clsMotion.MOTIONSTATE.probing)
        objMotion.UnProbe(True)
        cmdPos_Click()

    End Sub
    Private Sub cmdLocateSlider_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdLocateSlider.Click

        ' LocateSlider gets both slider text boxes, so it can read them and also write the located
        ' row and column back.
        LocateSlider(CShort(cmbTrayNum.SelectedIndex), txtSliderX, txtSliderY)

        cmdPos_Click()

    End Sub
    Private Sub cmdMoveToPocket_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdMoveToPocket.Click

        If Not gfMainFinished Or Not gfOpFinished Then Exit Sub
        ResetgfMainFinished()

        objMotion.PreparePockets(False)
        cmdPos_Click()

    End Sub
    Private Sub cmdMoveToSN_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdMoveToSN.Click

        If Not gfMainFinished Or Not gfOpFinished Then Exit Sub
        ResetgfMainFinished()

        objMotion.MoveToSN()
        cmdPos_Click()

    End Sub
    Private Sub cmdMoveWLeft_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnWLeft.Click
        If Not gfMainFinished Or Not gfOpFinished Then Exit Sub
        ResetgfMainFinished()

        objCont.MoveWLeft(Single.Parse(txtStepW.Text))
        cmdPos_Click()

    End Sub
    Private Sub cmdMoveWRight_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnWRight.Click
        If Not gfMainFinished Or Not gfOpFinished Then Exit Sub
        ResetgfMainFinished()

        objCont.MoveWRight(Single.Parse(txtStepW.Text))
        cmdPos_Click()

    End Sub
    ''' <summary>
    ''' Inverse of cmdCameraToNozzle: MoveLeft, MoveOut and MoveWLeft replace MoveRight, MoveIn and
    ''' MoveWRight, with the same offsets and the same choice between X and W.
    ''' </summary>
    Private Sub cmdNozzleToCamera_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdNozzleToCamera.Click

        objMotion.MoveToVariableHoldHeight()

        If optNozleCam(0).Checked Then
            objCont.MoveLeft(objTester.NozzleCameraOffsetX)
        End If
        objCont.MoveOut(objTester.NozzleCameraOffsetY)
        If optNozleCam(1).Checked Then
            objCont.MoveWLeft(objTester.NozzleCameraOffsetX)
        End If


        cmdPos_Click()

    End Sub
    Private Sub cmdPickUp_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdPickup.Click

        If Not gfMainFinished Or Not gfOpFinished Then Exit Sub
        ResetgfMainFinished()

        ' Text is read with Short.Parse here, unlike the slider move handlers, so text that is not
        ' a number throws instead of giving -1; the Leave handlers normally replace such text
        ' before this runs.
        Dim XOffset As Boolean = chkXOffset.Checked
        Dim rowcollLabeloffset As New clsSliderDescription
        Dim Tray As Short = CShort(cmbTrayNum.SelectedIndex)
        Dim RowColl As Point
        RowColl.X = CShort(Math.Abs(Short.Parse(txtSliderX.Text)) - 1)
        RowColl.Y = CShort(Math.Abs(Short.Parse(txtSliderY.Text)) - 1)

        ' A state already stored for this tray position is used when there is one, which keeps its
        ' destination. Otherwise a new description is built with its destination equal to its
        ' source.
        If Not Trays(Tray).GetSliderState(Tray, RowColl) Is Nothing Then
            rowcollLabeloffset = Trays(Tray).GetSliderState(Tray, RowColl)
        Else
            rowcollLabeloffset.Tray = Tray
            rowcollLabeloffset.DestTray = rowcollLabeloffset.Tray
            rowcollLabeloffset.RC = RowColl
            rowcollLabeloffset.DestRC = rowcollLabeloffset.RC
        End If

        objMotion.CurrentSlider = rowcollLabeloffset

        ' Select Case True runs the first option that is checked. Options 0, 1 and 2 pass -1, 0
        ' and 1 as PickUp's first argument, and with none checked PickUp is not called.
        Select Case True
            Case optPickUp(0).Checked
                objMotion.PickUp(-1, XOffset, True)
            Case optPickUp(1).Checked
                objMotion.PickUp(0, XOffset, True)
            Case optPickUp(2).Checked
                objMotion.PickUp(1, XOffset, True)
        End Select

        ShowVacuumSenseTimes()
        cmdPos_Click()

    End Sub
    ''' <summary>
    ''' Fills the four position labels with the readout chosen in cmbPosition. Axes are numbered 1
    ''' to 4 for X, Y, Z and W. Distances use format "F0" when GlobalMeasUnits is 0 and "F2"
    ''' otherwise, so 12.345 appears as "12" or as "12.35". Nothing is written while objCont is
    ''' Nothing.
    ''' </summary>
    Private Sub cmdPos_Click()


        'Write Status to each of the position windows.
        Dim Y As String
        If GlobalMeasUnits = 0 Then
            Y = "F0"
        Else
            Y = "F2"
        End If
        If Not objCont Is Nothing Then
            Select Case cmbPosition.SelectedIndex
                Case GP.absolute
                    lblPosX.Text = (objCont.CurrentPos(1)).ToString(Y)
                    lblPosY.Text = (objCont.CurrentPos(2)).ToString(Y)
                    lblPosZ.Text = (objCont.CurrentPos(3)).ToString(Y)
                    lblPosW.Text = (objCont.CurrentPos(4)).ToString(Y)
                Case GP.Encoders
                    lblPosX.Text = CStr(objCont.encoderCounts(1))
                    lblPosY.Text = CStr(objCont.encoderCounts(2))
                    lblPosZ.Text = CStr(objCont.encoderCounts(3))
                    lblPosW.Text = CStr(objCont.encoderCounts(4))
                Case GP.EncoderDist
                    lblPosX.Text = (objCont.EncoderDistance(1, 32000)).ToString(Y)
                    lblPosY.Text = (objCont.EncoderDistance(2, 32000)).ToString(Y)
                    lblPosZ.Text = (objCont.EncoderDistance(3, 32000)).ToString(Y)
                    lblPosW.Text = (objCont.EncoderDistance(4, 32000)).ToString(Y)
                ' Step counts are shown in hexadecimal with VB's Hex, so 255 appears as "FF".
                Case GP.Steps
                    lblPosX.Text = Hex(objCont.CurrentStep(1))
                    lblPosY.Text = Hex(objCont.CurrentStep(2))
                    lblPosZ.Text = Hex(objCont.CurrentStep(3))
                    lblPosW.Text = Hex(objCont.CurrentStep(4))
                ' Adds the nozzle-camera offsets to the commanded positions. Z has no offset and
                ' shows "-", and W is shifted by the X offset, the same pairing used by the camera
                ' move handlers.
                Case GP.NozzleCamera
                    lblPosX.Text = (objCont.CurrentPos(1) + objTester.NozzleCameraOffsetX).ToString(Y)
                    lblPosY.Text = (objCont.CurrentPos(2) + objTester.NozzleCameraOffsetY).ToString(Y)
                    lblPosZ.Text = "-"
                    lblPosW.Text = (objCont.CurrentPos(4) + objTester.NozzleCameraOffsetX).ToString(Y)
                ' Commanded position minus encoder distance for each axis. For example, 100.00
                ' commanded and 99.75 measured shows "0.25" in "F2" format.
                Case GP.EncError
                    lblPosX.Text = (objCont.CurrentPos(1) - objCont.EncoderDistance(1, 32000)).ToString(Y)
                    lblPosY.Text = (objCont.CurrentPos(2) - objCont.EncoderDistance(2, 32000)).ToString(Y)
                    lblPosZ.Text = (objCont.CurrentPos(3) - objCont.EncoderDistance(3, 32000)).ToString(Y)
                    lblPosW.Text = (objCont.CurrentPos(4) - objCont.EncoderDistance(4, 32000)).ToString(Y)
            End Select

        End If

    End Sub
    Private Sub cmdPutDown_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdPutDown.Click

        If Not gfMainFinished Or Not gfOpFinished Then Exit Sub
        ResetgfMainFinished()

        ' Description of the tray position in the text boxes; it becomes CurrentSlider only when
        ' the sequencer holds none.
        Dim thisslider As New clsSliderDescription

        thisslider.Tray = CShort(cmbTrayNum.SelectedIndex)
        thisslider.DestTray = thisslider.Tray
        thisslider.RC.X = CShort(VB.Val(txtSliderX.Text) - 1)
        thisslider.DestRC.X = thisslider.RC.X
        thisslider.RC.Y = CShort(VB.Val(txtSliderY.Text) - 1)
        thisslider.DestRC.Y = thisslider.RC.Y
        If objMotion.CurrentSlider Is Nothing Then
            objMotion.CurrentSlider = thisslider
        End If
        ' The destination of the current slider is always replaced with the position typed in, and
        ' its source is kept. If CurrentSlider was Nothing it was set just above, so this test
        ' passes either way.
        If Not objMotion.CurrentSlider Is Nothing Then
            objMotion.CurrentSlider.DestTray = CShort(cmbTrayNum.SelectedIndex)
            objMotion.CurrentSlider.DestRC.X = CShort(Math.Abs(VB.Val(txtSliderX.Text)) - 1)
            objMotion.CurrentSlider.DestRC.Y = CShort(Math.Abs(VB.Val(txtSliderY.Text)) - 1)
        End If

        objMotion.PutDown(False)
        cmdPos_Click()
        ShowVacuumSenseTimes()
    End Sub
    ''' <summary>
    ''' Updates the buttons from the motion state bits. When LOADED is set, each channel button says
    ''' "Load" and is enabled only while that channel's loaded bit is clear. Otherwise it says
    ''' "Unload" and is enabled only while its loaded bit is set. Put-down and pick-up are enabled
    ''' in turn.
    ''' </summary>
    Private Sub RefreshCurrentState(ByRef st As Short)
        Dim i As Short

        If st And clsMotion.MOTIONSTATE.LOADED Then
            btnStart(0).Text = "Load Ch0"
            btnStart(1).Text = "Load Ch1"
            btnStart(0).Enabled = ((st And clsMotion.MOTIONSTATE.ch0loaded) = 0)
            btnStart(1).Enabled = ((st And clsMotion.MOTIONSTATE.ch1loaded) = 0)
            cmdPickup.Enabled = False
            cmdPutDown.Enabled = True
        Else
            btnStart(0).Text = "Unload Ch0"
            btnStart(1).Text = "Unload Ch1"
            btnStart(0).Enabled = CBool(st And clsMotion.MOTIONSTATE.ch0loaded)
            btnStart(1).Enabled = CBool(st And clsMotion.MOTIONSTATE.ch1loaded)
            cmdPickup.Enabled = True
            cmdPutDown.Enabled = False
        End If

        ' Bits 1, 2, 4 and 8 of st are copied into chkStatus(0) to chkStatus(3). Each change
        ' raises chkStatus_checkedchanged, which goes through the same gate as a user click.
        For i = 0 To 3
            chkStatus(i).Checked = CBool(st And CShort(2 ^ i))
        Next i
    End Sub

    Private Sub cmdSlider_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdSlider.Click

        If Not gfMainFinished Or Not gfOpFinished Then Exit Sub
        ResetgfMainFinished()

        Dim Tray As Short = CShort(cmbTrayNum.SelectedIndex)
        ' Text becomes a 0-based point, so entering 2 and 5 moves to column index 1 and row index
        ' 4; Short.Parse throws on text that is not a number.
        objMotion.MoveToNthSlider(New Point(Short.Parse(txtSliderX.Text) - 1, Short.Parse(txtSliderY.Text) - 1), Tray, False)
        cmdPos_Click()

    End Sub
    ''' <summary>
    ''' One handler serves the three arm-pneumatics buttons. Each sets ArmVacuum to its own mode and
    ''' leaves only its own button checked, so the three act as one choice.
    ''' </summary>
    Private Sub cmdVacuumOn_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles btnArmVacOn.Click, btnArmPresON.Click, btnArmVacPresOff.Click

        If Not gfMainFinished Or Not gfOpFinished Then Exit Sub
        ResetgfMainFinished()

        If eventSender Is btnArmVacOn Then
            objMotion.ArmVacuum = clsMotion.ArmVacuumEnum.ontray
            btnArmVacOn.Checked = True
            btnArmPresON.Checked = False
            btnArmVacPresOff.Checked = False
        ElseIf eventSender Is btnArmPresON Then
            objMotion.ArmVacuum = clsMotion.ArmVacuumEnum.offtray
            btnArmVacOn.Checked = False
            btnArmPresON.Checked = True
            btnArmVacPresOff.Checked = False
        ElseIf eventSender Is btnArmVacPresOff Then
            objMotion.ArmVacuum = clsMotion.ArmVacuumEnum.stopblow
            btnArmVacOn.Checked = False
            btnArmPresON.Checked = False
            btnArmVacPresOff.Checked = True
        End If

    End Sub
    ''' <summary>
    ''' Runs each time the form comes to the front. The tray list is rebuilt because trays may have
    ''' changed in another window; the previous selection is kept when it still fits, otherwise tray
    ''' 0 is selected. Alignment mode, the video button and the valve and state controls are then
    ''' brought into line with the hardware objects.
    ''' </summary>
    Private Sub frmMain_Activated(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Activated
        Dim ctr As Short
        Dim x As Short = CShort(cmbTrayNum.SelectedIndex)
        cmbTrayNum.Items.Clear()
        For ctr = 0 To Trays.Count - 1
            cmbTrayNum.Items.Add(GetOneTray(ctr).name)
        Next ctr
        If x >= 0 And x <= cmbTrayNum.Items.Count - 1 Then
            cmbTrayNum.SelectedIndex = x
        Else
            cmbTrayNum.SelectedIndex = 0
        End If

        If Not objCont Is Nothing Then
            If objCont.AlignmentMode Then
                chkAlignMode.Checked = True
                ' Setting Checked may not raise CheckedChanged when the box is already checked, so
                ' the handler is called directly to apply the alignment layout in every case.
                chkAlignMode_checkedchanged(chkAlignMode, New System.EventArgs())
            End If
        End If

        If objVideo.Screen <> btnVideo.Checked() Then
            btnVideo.Checked = objVideo.Screen
        End If

        cmdPos_Click()

        ' Called directly because no motion event may have arrived while the form was hidden, and
        ' the event handlers do nothing while the form is not visible.
        MtnEvents_PneumaticsChanged()
        MtnEvents_MotionStateChanged(objMotion.CurrentState)

    End Sub

    Private Sub frmMain_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ProcessAccelerator(Me, eventArgs.KeyCode)
    End Sub

    ''' <summary>
    ''' Builds the control arrays, fills the tray and position lists, reads flags from objCont and
    ''' subscribes to objMotion's events. Any exception is passed to ExceptionHandler, so a failure
    ''' part way through leaves the later steps undone.
    ''' </summary>
    Private Sub frmMain_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load

        Try
            ReDim btnStart(1)
            btnStart(0) = _btnStart_0
            btnStart(1) = _btnStart_1

            ' chkStatus is filled in bit order: designer controls _1, _2, _4 and _8 go to indices
            ' 0 to 3, which chkStatus_checkedchanged and RefreshCurrentState turn into bit values
            ' 1, 2, 4 and 8.
            ReDim chkStatus(3)
            chkStatus(0) = _chkStatus_1
            chkStatus(1) = _chkStatus_2
            chkStatus(2) = _chkStatus_4
            chkStatus(3) = _chkStatus_8

            ReDim chkVacuum(1)
            chkVacuum(0) = _chkVacuum_0
            chkVacuum(1) = _chkVacuum_1

            ReDim mnuBarSave(1)
            mnuBarSave(0) = _mnuBarSave_0
            mnuBarSave(1) = _mnuBarSave_1

            ReDim mnuOpenBar(1)
            mnuOpenBar(0) = _mnuOpenBar_0
            mnuOpenBar(1) = _mnuOpenBar_1

            ReDim mnuTrayOpen(1)
            mnuTrayOpen(0) = _mnuTrayOpen_0
            mnuTrayOpen(1) = _mnuTrayOpen_1

            ReDim mnuTraySave(1)
            mnuTraySave(0) = _mnuTraySave_0
            mnuTraySave(1) = _mnuTraySave_1

            ReDim optNozleCam(1)
            optNozleCam(0) = _optNozleCam_0
            optNozleCam(1) = _optNozleCam_1

            ReDim optPickUp(2)
            optPickUp(0) = _optPickUp_0
            optPickUp(1) = _optPickUp_1
            optPickUp(2) = _optPickUp_2

            Dim ctr As Short

            cmbTrayNum.Items.Clear()
            For ctr = 0 To Trays.Count - 1
                cmbTrayNum.Items.Add(GetOneTray(ctr).name)
            Next ctr
            ' Setting SelectedIndex to 0 throws when Trays is empty; the Catch block below then
            ' handles it and the rest of the setup is skipped.
            cmbTrayNum.SelectedIndex = 0

            cmbPosition.SelectedIndex = 0

            If Not objCont Is Nothing Then
                ' Alignment mode is offered only when bit value 2 of Features is clear, the same
                ' test chkAlignMode_checkedchanged uses.
                chkAlignMode.Enabled = CBool((objCont.Features And 2) = 0)
                shpHardwareFail.Checked = Not (objCont.Present)
                shpAlignCancel.Checked = objCont.AlignmentModeCancelAll
            End If

            ' Assigning the WithEvents field connects the handlers; the two direct calls after it
            ' fill the controls from the current state before any event arrives.
            MtnEvents = objMotion
            MtnEvents_PneumaticsChanged()
            MtnEvents_MotionStateChanged(objMotion.CurrentState)

        Catch ex As Exception
            ExceptionHandler("Load", ex, ErrModID)

        End Try
    End Sub
    Private Sub lblHDWNOTPRESENT_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblHDWPresent.Click
        Try
            ' Opens the hardware log in Notepad from gWinPath; if Shell throws, the user gets the
            ' log path to open by hand instead.
            Shell(gWinPath & "notepad.exe " & AppDataPath & "\hardwarelog.txt", AppWinStyle.NormalFocus)
        Catch ex As Exception
            gUserMSGBox("Could not find Notepad.exe. Please open " & AppDataPath & "\hardwarelog.txt for more information.", MsgBoxStyle.OkOnly, "AlveTec")
        End Try
    End Sub
    Private Sub lblPos_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles lblPosX.Click, _
        lblPosY.Click, lblPosW.Click, lblPosZ.Click
        ' A plain click copies the label's text; a Shift-drag on the same label starts a velocity
        ' move in lblPos_MouseDown.
        My.Computer.Clipboard.Clear()
        My.Computer.Clipboard.SetText(DirectCast(eventSender, Label).Text)
        _sbStatusBar_Panel1.Text = "Position copied to clipboard."
    End Sub
    Public Sub mnuAbout_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAbout.Click
        Try
            GShowForm(Of frmAbout)(gfAbout)
        Catch ex As Exception
            ExceptionHandler("mnuAbout", ex, ErrModID)
        End Try
    End Sub
    Public Sub mnuAlignment_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAlignment.Click
        GShowForm(Of frmTrayAlignment)(gfTrayAlignment)
    End Sub
    Public Sub mnuBarContDiag_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuBarContDiag.Click
        gShowForm(Of frmDiagnostics)(gfDiagnostics)
    End Sub
    ''' <summary>
    ''' Index 0 calls Save with an empty name. Index 1 asks for a file and saves only when the user
    ''' chose one that differs from the current Filename; a cancelled dialog leaves FileName empty
    ''' and nothing is saved.
    ''' </summary>
    Public Sub mnuBarSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mnuBarSave_0.Click, _mnuBarSave_1.Click
        Dim Index As Integer = Array.IndexOf(mnuBarSave, eventSender)
        Select Case Index
            Case 0
                objSliderType.Save("")
            Case 1
                Dim FileName As String
                Dim dlg As SaveFileDialog
                dlg = New SaveFileDialog
                With dlg
                    .RestoreDirectory = False
                    .RestoreDirectory = False
                    .Title = "Save As"
                    .Filter = "Bar Type Files (*.stpx)|*.stpx"
                    .ShowDialog()
                End With
                If Not (Len(dlg.FileName) = 0 Or (dlg.FileName = objSliderType.Filename)) Then
                    FileName = dlg.FileName
                    dlg = Nothing
                    objSliderType.Save(FileName)
                End If
        End Select
    End Sub
    Public Sub mnuBarSetup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuBarSetup.Click
        GShowForm(Of frmSliderSetup)(gfSliderSetup)
    End Sub
    Public Sub mnuMap_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMap.Click
        ' ShowForSort is set after the form is shown, so the map opens in its normal mode rather
        ' than for sorting.
        gShowForm(Of frmTrayMap)(gfTrayMap)
        gfTrayMap.ShowForSort = False
    End Sub
    Public Sub mnuMtnCtrlDiag_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuMtnCtrlDiag.Click
        If Not llDriver Is Nothing Then
            llDriver.ShowDiagnostics()
        Else : gUserMSGBox("CalveLor was not found. Check hardware config table.", MsgBoxStyle.OkOnly, "AlveTec")
        End If
    End Sub
    Public Sub mnuNozzle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNozzle.Click
        GShowForm(Of frmNozzle)(gfNozzle)
    End Sub
    Public Sub mnuOpenBar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mnuOpenBar_0.Click, _mnuOpenBar_1.Click
        Dim Index As Integer = Array.IndexOf(mnuOpenBar, eventSender)
        Select Case Index
            Case 0
                ' Index 0 replaces the bar type with a new clsSlider and saves it with an empty
                ' name; index 1 goes to OpenBarSetup.
                objSliderType = Nothing
                objSliderType = New clsSlider
                objSliderType.Save("")
            Case 1
                OpenBarSetup("")
        End Select
    End Sub
    Public Sub mnuProbeCard_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuProbeCard.Click
        GShowForm(Of frmProbeCard)(gfProbeCard)

    End Sub
    Public Sub mnuSN_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSN.Click
        GShowForm(Of frmSNSetup)(gfSNSetup)
    End Sub
    Public Sub mnuTester_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTester.Click
        GShowForm(Of frmTester)(gfTester)
    End Sub
    Public Sub mnuTesterAlignment_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTesterAlignment.Click
        GShowForm(Of frmTesterAlignment)(gfTesterAlignment)
    End Sub
    Public Sub mnuTrayOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mnuTrayOpen_0.Click, _mnuTrayOpen_1.Click

        ' Index 0 clears all trays and tray types, puts one new tray type in their place, clears
        ' TraySetup, reads the slider map and resizes Trays. Index 1 opens a tray file through
        ' OpenTrayFile.
        Select Case CShort(Array.IndexOf(mnuTrayOpen, eventSender))
            Case 0
                Trays.Clear()
                objTray = Nothing
                TrayTypes.Clear()
                objTray = New clsTray
                TrayTypes.Add(objTray)
                objTester.TraySetup = String.Empty
                objTray.ReadSliderMap(True, True)
                RedimTrays()
            Case 1
                OpenTrayFile()
        End Select

    End Sub
    Public Sub mnuTraySave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _mnuTraySave_0.Click, _mnuTraySave_1.Click

        ' Index 0 saves each tray type with an empty name; index 1 asks for a file and saves every
        ' tray type to that one name, skipping a cancelled dialog or the name already in
        ' TraySetup.
        Dim short_Renamed As Short = CShort(Array.IndexOf(mnuTraySave, eventSender))
        Dim FileName As String
        Dim X As Short
        Select Case short_Renamed

            Case 0
                For X = 0 To TrayTypes.Count - 1
                    TrayTypes.Item(X).Save("")
                Next X
            Case 1
                Dim dlg As SaveFileDialog
                dlg = New SaveFileDialog
                With dlg
                    .RestoreDirectory = False
                    .RestoreDirectory = False
                    .Title = "Save As"
                    .Filter = "Tray Type Files (*.STRx)|*.STRx"
                    .ShowDialog()
                End With
                If Not (Len(dlg.FileName) = 0 Or (dlg.FileName = objTester.TraySetup)) Then
                    FileName = dlg.FileName
                    dlg = Nothing
                    For X = 0 To TrayTypes.Count - 1
                        TrayTypes.Item(X).Save(FileName)
                    Next X
                End If
        End Select
    End Sub
    Public Sub mnuTraySetup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTraySetup.Click
        GShowForm(Of frmTray)(gfTray)
    End Sub
    Public Sub mnuVision_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuVision.Click
        GShowForm(Of frmVision)(gfVision)
    End Sub
    ''' <summary>
    ''' Closes the action gate and starts the one-shot timer whose tick reopens it, so actions that
    ''' arrive before the tick are ignored.
    ''' </summary>
    Sub ResetgfMainFinished()
        tmrFrmMainDone.Enabled = True
        gfMainFinished = False
    End Sub
    Private Sub MtnEvents_MotionStateChanged(ByVal state As Short) Handles MtnEvents.MotionStateChanged
        If Me.Visible Then
            RefreshCurrentState(state)
        End If
    End Sub
    Private Sub MtnEvents_PneumaticsChanged() Handles MtnEvents.PneumaticsChanged
        If Me.Visible Then
            ' Arm state 1 checks the vacuum button, 0 checks the off button, and any other value
            ' checks the pressure button, so exactly one of the three is checked.
            Dim armState As Short = CShort(objMotion.ArmVacuum(False))
            btnArmVacOn.Checked = (armState = 1)
            btnArmPresON.Checked = Not (armState = 1) And armState <> 0
            btnArmVacPresOff.Checked = (armState = 0)
            ' The gate is closed before the pocket boxes are set, so chkVacuum_checkedchanged
            ' leaves on its gate test instead of writing the same value back to the valve.
            ResetgfMainFinished()
            chkVacuum(0).Checked = (objMotion.Valve(clsMotion.USBValveDef.Pocket0) <> 0)
            chkVacuum(1).Checked = (objMotion.Valve(clsMotion.USBValveDef.Pocket1) <> 0)
        End If
    End Sub
    ''' <summary>
    ''' Interval set in the designer.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles tmrFrmMainDone.Tick

        ' Event was triggered after some time delay,  That indicates the user has stopped 
        ' clicking and this might be an approriate time to update the gui.
        ' Turn off timer, since this is a one shot event.
        gfMainFinished = True
        tmrFrmMainDone.Enabled = False

    End Sub
    ''' <summary>
    ''' Positions are refreshed on each tick only while a drag is running, and the video button
    ''' follows objVideo.Screen if it was changed elsewhere. TimerUpdateIsOn marks the tick so
    ''' chkStatus and chkGlobalAbort ignore changes made in the meantime.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles tmrVelMove.Tick


        TimerUpdateIsOn = True
        If VelocityMoveRunning <> System.Windows.Forms.MouseButtons.None Then cmdPos_Click()

        If objVideo.Screen <> btnVideo.Checked() Then
            btnVideo.Checked = objVideo.Screen
        End If

        TimerUpdateIsOn = False
    End Sub
    ''' <summary>
    ''' Shows vacuum sensor bits: value 64 is pocket 0, 128 is pocket 1 and 256 is the arm. For
    ''' example, 320 (256 + 64) lights pocket 0 and the arm and leaves pocket 1 dark; all other bits
    ''' are masked off first.
    ''' </summary>
    Sub RefreshVacFeedback(ByVal vacSenses As Short)
        Dim BinPCKs As Short
        Dim BinArm As Short

        BinPCKs = CShort(vacSenses And 192)
        BinArm = CShort(vacSenses And 256)
        Select Case BinPCKs
            Case 0
                shpPock0.Checked = False
                shpPock1.Checked = False
            Case 64
                shpPock0.Checked = True
                shpPock1.Checked = False
            Case 128
                shpPock0.Checked = False
                shpPock1.Checked = True
            Case 192
                shpPock0.Checked = True
                shpPock1.Checked = True
        End Select
        shpArmVac.Checked = CBool(BinArm)

    End Sub
    ''' <summary>
    ''' Keeps the row box between 1 and the selected tray's Rows. Text that is not a Short, or that
    ''' is out of range, is replaced with the current slider's row plus one, or with 1 when there is
    ''' none. With 10 rows, entering "12" puts back the previous value.
    ''' </summary>
    Private Sub txtSliderX_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtSliderX.Leave
        Dim Origin As Short

        If Not objMotion.CurrentSlider Is Nothing Then
            Origin = CShort(objMotion.CurrentSlider.RC.X + 1)
        Else : Origin = 1
        End If

        ' Makes sure CurrentSlider exists, so later handlers that read its RC or destination find
        ' an object.
        If (objMotion.CurrentSlider Is Nothing) Then
            objMotion.CurrentSlider = New clsSliderDescription

        End If

        If Short.TryParse(txtSliderX.Text, Nothing) Then
            If VB.Val(txtSliderX.Text) <= 0 Or VB.Val(txtSliderX.Text) > Trays.Item(cmbTrayNum.SelectedIndex).Rows Then
                txtSliderX.Text = CStr(Origin)
            End If
        Else : txtSliderX.Text = CStr(Origin)
        End If


    End Sub
    ''' <summary>
    ''' Same check as txtSliderX_Leave, but the column box is checked against the tray's Columns and
    ''' falls back to the current slider's RC.Y plus one.
    ''' </summary>
    Private Sub txtSliderY_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles txtSliderY.Leave
        Dim Origin As Short

        If Not objMotion.CurrentSlider Is Nothing Then
            Origin = CShort(objMotion.CurrentSlider.RC.Y + 1)
        Else : Origin = 1
        End If

        If (objMotion.CurrentSlider Is Nothing) Then
            objMotion.CurrentSlider = New clsSliderDescription

        End If

        If Short.TryParse(txtSliderY.Text, Nothing) Then
            If VB.Val(txtSliderY.Text) <= 0 Or VB.Val(txtSliderY.Text) > Trays.Item(cmbTrayNum.SelectedIndex).Columns Then
                txtSliderY.Text = CStr(Origin)
            End If
        Else : txtSliderY.Text = CStr(Origin)
        End If

    End Sub

    ''' <summary>
    ''' Selects all the text when a step box gets focus, so typing replaces the old amount.
    ''' </summary>
    Private Sub txtStep_Enter(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles _
    txtStepX.Enter, _
    txtStepY.Enter, _
    txtStepZ.Enter, _
    txtStepW.Enter

        Dim myField As TextBox = DirectCast(eventSender, TextBox)
        myField.SelectionStart = 0
        myField.SelectionLength = Len(myField.Text)

    End Sub
    Private Sub txtStep_Leave(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles _
        txtStepX.Leave, _
        txtStepY.Leave, _
        txtStepZ.Leave, _
    txtStepW.Leave

        Dim myField As TextBox = DirectCast(eventSender, TextBox)

        ' An empty or non-numeric step box becomes "0" because the move handlers call Single.Parse
        ' on it, which throws on such text.
        If Not Single.TryParse(myField.Text, Nothing) Then myField.Text = "0"


    End Sub
    ''' <summary>
    ''' Loads tray types from sFile, or from a file the user picks when sFile is empty. Returns
    ''' False if the dialog is cancelled or the user declines to reopen the current file; otherwise
    ''' the chosen path is written back through the ByRef parameter and True is returned.
    ''' </summary>
    Public Function OpenTrayFile(Optional ByRef sFile As String = "") As Boolean
        Dim i As Short
        Dim Answer As MsgBoxResult

        If sFile = "" Then

            Dim dlg As OpenFileDialog
            dlg = New OpenFileDialog
            With dlg
                .RestoreDirectory = False
                .RestoreDirectory = False
                .Title = "Open"
                .Filter = "Tray Type Files (*.strx)|*.strx|Old Tray Type Files (*.str)|*.str"
                .ShowDialog()
            End With
            If Len(dlg.FileName) = 0 Then Return False

            If dlg.FileName = objTester.TraySetup Then
                Answer = gUserMSGBox("Would you like to reopen the same file?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "AlveTec")
                If Answer = MsgBoxResult.No Then Return False
            End If
            sFile = dlg.FileName
            dlg = Nothing
        End If

        ' if we get here then we have passed the openfile dialog with either a cancel or to stay with original
        '   tray files
        'checking to see if same file is used again this time will reload areas and recostruct
        '   positions as well, picks up some edits that were not activated in the slider areas (not X, Y,nor W)

        For i = 1 To TrayTypes.Count - 1 : TrayTypes.RemoveAt(1) : Next i : TrayTypes.RemoveAt(0)
        objTray = Nothing
        objTray = New clsTray
        TrayTypes.Add(objTray)

        objTray.OpenTray(sFile)
        objTester.TraySetup = sFile

        ' The file's first tray type uses the objTray just added; AddTrayType is called once for
        ' each further type the file declares, and Trays is then resized to match.
        For i = 2 To objTray.TotalTrayTypes
            AddTrayType()
        Next i
        RedimTrays()

        Return True

    End Function

    ''' <summary>
    ''' Lets other code switch alignment mode; the handler is called directly so the layout is
    ''' applied even when the check box already had that value.
    ''' </summary>
    Public Sub AlignModeControls(ByRef Servicemode As Boolean)
        If Servicemode Then
            chkAlignMode.Checked = True
            chkAlignMode_checkedchanged(chkAlignMode, New System.EventArgs())
        Else
            chkAlignMode.Checked = False
            chkAlignMode_checkedchanged(chkAlignMode, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' A velocity move starts only when a mouse button is pressed with Shift held. The label
    ''' clicked selects the axis and its drag cursor, StartPOS records the starting pixel, and the
    ''' slider becomes visible.
    ''' </summary>
    Private Sub lblPos_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblPosX.MouseDown, lblPosY.MouseDown, lblPosZ.MouseDown, lblPosW.MouseDown

        Dim eAxis As Short

        If Not (eventArgs.Button = System.Windows.Forms.MouseButtons.None Or Not My.Computer.Keyboard.ShiftKeyDown()) Then
            VelocityMoveRunning = eventArgs.Button
            If eventArgs.Button = System.Windows.Forms.MouseButtons.Right Then StartPOS = eventArgs.Y Else StartPOS = eventArgs.X
            sldZ.Visible = True


            If eventSender Is lblPosX Then
                Cursor.Current = System.Windows.Forms.Cursors.SizeWE
                eAxis = 1
                objCont.SetVelocityMode(eAxis, True)

            ElseIf eventSender Is lblPosY Then
                Cursor.Current = System.Windows.Forms.Cursors.SizeNESW
                eAxis = 2
                objCont.SetVelocityMode(eAxis, True)
            ElseIf eventSender Is lblPosZ Then
                Cursor.Current = System.Windows.Forms.Cursors.SizeNS
                eAxis = 3
                objCont.SetVelocityMode(eAxis, True)
            ElseIf eventSender Is lblPosW Then
                Cursor.Current = System.Windows.Forms.Cursors.SizeWE
                eAxis = 4
                objCont.SetVelocityMode(eAxis, True)
            End If

            cmdPos_Click()
        End If
    End Sub

    ''' <summary>
    ''' While a drag runs, the distance from StartPOS is turned into a slider value and a velocity
    ''' for the label's axis. For a left drag the distance is StartPOS minus X (start 50, now 80
    ''' gives -30); for a right drag it is Y minus StartPOS (start 20, now 35 gives 15).
    ''' </summary>
    Private Sub lblMoveStart_MouseMove(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblPosX.MouseMove, lblPosY.MouseMove, lblPosZ.MouseMove, lblPosW.MouseMove

        Dim eAxis As Short
        Dim Xpos As Single = eventArgs.X
        Dim YPOS As Single = eventArgs.Y
        Dim multivalue As Double

        If eventArgs.Button <> System.Windows.Forms.MouseButtons.None And VelocityMoveRunning <> System.Windows.Forms.MouseButtons.None Then

            Select Case eventArgs.Button
                Case System.Windows.Forms.MouseButtons.Left
                    ' multivalue is passed to CalcExpDelta and whatever value it holds afterward
                    ' is loaded as the axis velocity below.
                    sldZ.Value = CInt(-CalcExpDelta(CShort(StartPOS - Xpos), multivalue))
                Case System.Windows.Forms.MouseButtons.Right
                    sldZ.Value = CInt(-CalcExpDelta(CShort(YPOS - StartPOS), multivalue))
            End Select


            If eventSender Is lblPosX Then
                eAxis = 1
                objCont.LoadVelocity(eAxis, multivalue)

            ElseIf eventSender Is lblPosY Then
                eAxis = 2
                objCont.LoadVelocity(eAxis, multivalue)

            ElseIf eventSender Is lblPosZ Then
                eAxis = 3
                objCont.LoadVelocity(eAxis, multivalue)
            ElseIf eventSender Is lblPosW Then
                eAxis = 4
                objCont.LoadVelocity(eAxis, multivalue)
            End If


        End If


    End Sub

    ''' <summary>
    ''' Releasing a mouse button ends the drag: the cursor goes back to the default, the marker is
    ''' cleared, the slider is hidden and velocity mode is turned off for that label's axis before
    ''' the readout is refreshed.
    ''' </summary>
    Private Sub lblpos_MouseUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblPosX.MouseUp, lblPosY.MouseUp, lblPosZ.MouseUp, lblPosW.MouseUp
        Dim eAxis As Short
        Dim Xpos As Single = eventArgs.X
        Dim YPOS As Single = eventArgs.Y

        If eventArgs.Button <> System.Windows.Forms.MouseButtons.None Then


            Cursor.Current = System.Windows.Forms.Cursors.Default

            If eventArgs.Button <> System.Windows.Forms.MouseButtons.None Then
                VelocityMoveRunning = System.Windows.Forms.MouseButtons.None
                sldZ.Visible = False


                If eventSender Is lblPosX Then
                    eAxis = 1
                    objCont.SetVelocityMode(eAxis, False)

                ElseIf eventSender Is lblPosY Then
                    eAxis = 2
                    objCont.SetVelocityMode(eAxis, False)
                ElseIf eventSender Is lblPosZ Then
                    eAxis = 3
                    objCont.SetVelocityMode(eAxis, False)
                ElseIf eventSender Is lblPosW Then
                    eAxis = 4
                    objCont.SetVelocityMode(eAxis, False)
                End If

            End If
            cmdPos_Click()
        End If
    End Sub

    ''' <summary>
    ''' Clicking any step label only refreshes the position readout.
    ''' </summary>
    Private Sub _lblStep_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _lblStep_3.Click, _lblStep_2.Click, _lblStep_1.Click, _lblStep_0.Click
        cmdPos_Click()

    End Sub
End Class
