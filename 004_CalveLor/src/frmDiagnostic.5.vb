' Gives the diagnostic form its key handling and its test and setup buttons, all acting on the
' shared Motion controller and its board through the flex_ calls, GTimer waits and lstHistory or
' CSV output. Escape closes the form, and every other key is passed on through ProcessAccelerator.
' The long tests start with CheckTestInProgress and clear TestInProgress in a Finally block. The
' positioning tests clear Motion.DigIO.SuspendAll before they loop and stop when it turns nonzero
' or AbortTest is set, and they let those flags change by pumping messages. cmdTestPosExtEnc runs
' cmdTestPositioning_ClickEvent inside its own loop, and Activated refreshes the EEPROM grid and
' version label.
Option Strict Off
Option Explicit On
Imports System.IO
Imports System.Text.RegularExpressions

Partial Friend Class frmDiagnostic
    Inherits System.Windows.Forms.Form


    'keyboard accelerators

#Region "Motion Objects"
#End Region

#Region "keyboard accelerator handler"

    ''' <summary>
    ''' handler for keyboard accelerators
    ''' </summary>
    Private Sub frmDiagnostic_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' The key is read once. Escape is handled here and returns early, so the accelerator event
        ' is never raised for a form that is closing.
        Dim KeyCode As System.Windows.Forms.Keys = eventArgs.KeyCode

        If KeyCode = System.Windows.Forms.Keys.Escape Then
            'capture keydown for keyboard accelerator Escape - Exiting
            Me.Close()
            Return
        End If
        ' Any other key, with its Shift state, goes to the subscribers of ProcessAccelerator,
        ' which decide whether it means anything.
        RaiseEvent ProcessAccelerator(eventArgs.KeyCode, eventArgs.Shift)
    End Sub
#End Region


    ''' <summary>
    ''' Loads velocity, acceleration and S-curve time for target 17 or 18, chosen by the combo
    ''' index. Any other index, including -1 when nothing is selected, loads nothing.
    ''' </summary>
    Private Sub cmdSetVC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetVC.Click
        Try
        ' Val gives 0 for text that is not numeric and never throws. Short.Parse does throw, but
        ' only after the three loads above have already run, so a bad S-curve entry still leaves
        ' the new velocity and acceleration in place.
        If cmbSetVC.SelectedIndex = 0 Then 'set velocity/ accel for collet rotation
            flex_load_rpm(Motion.BoardID, 17, Val(txtVel.Text), 255)
            ' The same acceleration value is loaded twice, with 1 and then 2 as the third
            ' argument, so both of those settings always match.
            flex_load_rpsps(Motion.BoardID, 17, 1, Val(txtAccel.Text), 255)
            flex_load_rpsps(Motion.BoardID, 17, 2, Val(txtAccel.Text), 255)
            flex_load_scurve_time(Motion.BoardID, 17, Short.Parse(txtSCurve.Text), 255)
        ElseIf cmbSetVC.SelectedIndex = 1 Then 'set velocity/ accel for collet rotation
            flex_load_rpm(Motion.BoardID, 18, Val(txtVel.Text), 255)
            flex_load_rpsps(Motion.BoardID, 18, 1, Val(txtAccel.Text), 255)
            flex_load_rpsps(Motion.BoardID, 18, 2, Val(txtAccel.Text), 255)
            flex_load_scurve_time(Motion.BoardID, 18, Short.Parse(txtSCurve.Text), 255)
        End If
        Catch ex As Exception
            ' A parse failure or board error ends up here, not at the caller.
            ExceptionHandler("cmdSetVC_Click", ex, ErrModID)
        End Try
    End Sub

    Private Sub cmdStopAnyMotion_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cmdStopAnyMotion_1.Click, _cmdStopAnyMotion_2.Click, _cmdStopAnyMotion_3.Click, _cmdStopAnyMotion_4.Click
        ' The button's position in the cmdStopAnyMotion array picks the axis. Array slot 0 stops
        ' axis 1, and slot 3 stops axis 4.
        Dim Index As Short = System.Array.IndexOf(cmdStopAnyMotion, eventSender)
        Motion.KillAxis(1 + Index)
    End Sub

    Private Sub cmdTempSensorRead_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTempSensorRead.Click
        ' The temperature returned by the board is put into the text box through implicit
        ' conversion, which Option Strict Off allows.
        txtTempReadout.Text = Motion.BkBoard.ReadTemperatureC(False)
    End Sub

    ''' <summary>
    ''' Steps the selected axis from Range1 to Range2 in txtPositioningSteps equal moves and writes
    ''' one CSV row per move to Encoder.csv. For example, Range1 = 0, Range2 = 10 and 5 steps give
    ''' RangeStep = 2. Start is pulled back to -2, so the first target is 0 itself. Rows are then
    ''' logged for targets 0, 2, 4, 6, 8 and 10, and the loop stops once the target reaches 10.
    ''' </summary>
    Private Sub cmdTestFinePos_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTestFinePos.Click
        Dim ExtFineY As Single
        Dim NotUsed As Single
        Dim j As Double
        Dim EncVal As Single
        Dim RangeStep As Single
        Dim DonotFine As Boolean

        Dim SlaveX As String = ""

        ' Returns at once when another test holds the slot, so two tests never drive the axes
        ' together.
        If CheckTestInProgress() Then Exit Sub

        AbortTest = False
        Try

            sBar_Panel1.Text = "Test Find Positioning is in progress"

            DonotFine = chkRandomPosition.Checked

            ' The file is overwritten on each run. Using closes it on every exit path, including
            ' the Exit Sub inside the loop.
            Using TESTFILE As New StreamWriter(DocPath & "\Encoder.csv", False)
                ' EncVal holds the delay in ms waited after each move before the encoder is read,
                ' not an encoder value.
                EncVal = Single.Parse(txtPositionTestDelayMS.Text)
                ' Cleared first so the loop only ends on a fresh suspend request, on reaching the
                ' range end, or on abort.
                Motion.DigIO.SuspendAll = 0

                myWriteline(TESTFILE, "StartPosition", "EndPosition", "EncoderDistance", "ExternalFeedback", "unrounded encoder Ave", "LaserMicrometer", "Secondary (X) encoder")
                j = 0.0#
                Dim dStartPosition As Single = Single.Parse(txtRange1.Text)
                Dim dEndPosition As Single = Single.Parse(txtRange2.Text)
                ' If Range1 equals Range2, RangeStep is 0, neither range-end test in the loop
                ' condition can ever be true, and only SuspendAll or AbortTest ends the loop.
                RangeStep = (dEndPosition - dStartPosition) / Single.Parse(txtPositioningSteps.Text)
                dStartPosition = dStartPosition - RangeStep

                ' A negative option index gives an Axis below 1, which takes the message branch.
                Dim Axis As Integer = 1 + SelectedOptionIdx(optPos)
                Dim _UseClosedLoop As Boolean = False

                Dim fnMoveAx As CalveLor.clsController.dMoveTo = Nothing

                If Axis < 1 Then
                    MsgBox("Select axis for TestPosExt")
                    Exit Sub
                Else
                    Dim user As clsAxis = Motion(CType(Axis, CalveLor.clsController.axis))

                    Select Case CType(Axis, CalveLor.clsController.axis)
                        Case CalveLor.clsController.axis.X
                            fnMoveAx = AddressOf Motion.MoveToX
                        Case CalveLor.clsController.axis.Y
                            fnMoveAx = AddressOf Motion.MoveToY
                            ' Closed-loop correction is chosen only for the Y axis, and only when
                            ' CorrectYPosition is set. Every other axis is plain open-loop
                            ' positioning.
                            _UseClosedLoop = CorrectYPosition
                        Case CalveLor.clsController.axis.Z
                            fnMoveAx = AddressOf Motion.MoveToZ
                        Case CalveLor.clsController.axis.w
                            fnMoveAx = AddressOf Motion.MoveToW
                    End Select
                End If

                Do
                    dEndPosition = dStartPosition + RangeStep
                    If _UseClosedLoop Then
                        ' Control.Invoke runs the move delegate on the UI thread and waits for it
                        ' to finish before the settle wait starts.
                        Invoke(fnMoveAx, dEndPosition)
                        GTimer.WaitDoEvents(Single.Parse(txtMoveSettleDelay.Text))
                        ' NotUsed is handed to CloseLoop and later written in the "unrounded
                        ' encoder Ave" column. In open-loop runs it keeps its starting value of 0.
                        Motion.CloseLoop(Axis, dEndPosition, NotUsed, LogFineYPositions, Single.Parse(txtMoveSettleDelay.Text))
                    Else
                        Invoke(fnMoveAx, dEndPosition)
                    End If
                    ' The settle delay comes before the encoder read so the value logged is the
                    ' rested position.
                    GTimer.WaitDoEvents(EncVal)
                    ExtFineY = Motion.EncoderDistance(Axis, 32000)
                    ' There are seven fields to match the seven header columns. LaserMicrometer
                    ' and the secondary encoder column are written empty.
                    myWriteline(TESTFILE, dStartPosition, dEndPosition, ExtFineY, ExtEncMeasure(0, 0), NotUsed, "", SlaveX)
                    ' Each row's start is the previous target, so the first row shows the
                    ' pulled-back start, such as -2 in the example above.
                    dStartPosition = dEndPosition
                    j = j + 1
                    sBar_PanelProgress.Text = CStr(j)
                    ' DoEvents lets an abort click or a suspend request be processed between
                    ' moves.
                    System.Windows.Forms.Application.DoEvents()
                    ' Exiting here still runs Finally, which resets the status text and releases
                    ' TestInProgress.
                    If AbortTest = True Then Exit Sub
                Loop Until Motion.DigIO.SuspendAll <> 0 Or (RangeStep > 0 And dEndPosition >= Val(txtRange2.Text)) Or (RangeStep < 0 And dEndPosition <= Val(txtRange2.Text))
            End Using 'using close file

        Catch ex As Exception
            ExceptionHandler("Testing", ex, ErrModID)
        Finally
            sBar_Panel1.Text = "Test Find Positioning has finished"
            TestInProgress = False

        End Try
    End Sub

    ''' <summary>
    ''' Checks the ground-splitter wiring, picked by cmbGNDSplitTest. An index below 1 gives a
    ''' pass/fail for each signal of each axis, index 1 tests master shutdown, and higher indexes
    ''' compare readings. The board is initialized first. Each check drives an output, waits 10 ms
    ''' for it to settle, and reads a status bitmap in which axis N is bit 1 &lt;&lt; N. This
    ''' handler does not take the test slot.
    ''' </summary>
    Private Sub cmdTestGNDSplitter_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTestGNDSplitter.Click
        Dim Axis As Short
        Dim Limit, Home, Trigger As Short
        Dim CurPosition As Integer
        Dim Done As Short
        Dim PLX_Handle As Short
        Try
            PLX_Handle = Motion.BoardID
            lstHistory.Items.Clear()
            lstHistory.Items.Add("Initializing...")
            Application.DoEvents()
            Motion.Present = True
            Motion.BoardInitialize()

            If cmbGNDSplitTest.SelectedIndex < 1 Then 'limit and home test
                ' The list labels each axis as Axis - 1, so hardware axis 1 shows as "Axis 0".
                For Axis = 1 To 4

                    lstHistory.Items.Add("----------------")
                    lstHistory.Items.Add("Axis " & (Axis - 1))
                    lstHistory.Items.Add("----------------")

                    'Test Step low limit
                    flex_config_step_mode_pol(PLX_Handle, Axis, 5)
                    GTimer.WaitDoEvents(10)
                    ' The step checks read the fourth argument of flex_read_limit_status_rtn into
                    ' Limit. The direction checks later read the third argument into Home.
                    flex_read_limit_status_rtn(PLX_Handle, 0, 0, Limit)
                    ' Only this axis's bit counts. For axis 3 the mask is 1 << 3 = 8, so Limit =
                    ' &H8 passes and Limit = &H4 fails.
                    If CBool(Limit And (1 << Axis)) Then
                        lstHistory.Items.Add("Step High              -   OK")
                    Else
                        lstHistory.Items.Add("Step High              - FAIL")
                    End If

                    'Test Step high limit
                    flex_config_step_mode_pol(PLX_Handle, Axis, 1)
                    GTimer.WaitDoEvents(10)
                    flex_read_limit_status_rtn(PLX_Handle, 0, 0, Limit)
                    If Not CBool(Limit And (1 << Axis)) Then
                        lstHistory.Items.Add("Step Low              -   OK")
                    Else
                        lstHistory.Items.Add("Step Low              - FAIL")
                    End If

                    ' The direction moves are ±1000 counts from the current position, so after
                    ' both moves the axis is back near where it started.
                    flex_read_pos_rtn(PLX_Handle, Axis, CurPosition)
                    'Test Direction High Limit
                    flex_load_target_pos(PLX_Handle, Axis, CurPosition + 1000, 255)
                    flex_start(PLX_Handle, Axis, 0)
                    GTimer.WaitDoEvents(10)
                    flex_wait_for_move_complete(PLX_Handle, 0, Axis, 1000, 1, Done)
                    flex_read_limit_status_rtn(PLX_Handle, 0, Home, 0)
                    If CBool(Home And (1 << Axis)) Then
                        lstHistory.Items.Add("Direction High         -   OK")
                    Else
                        lstHistory.Items.Add("Direction High         - FAIL")
                    End If

                    'Test Direction Low Limit
                    flex_load_target_pos(PLX_Handle, Axis, CurPosition - 1000, 255)
                    flex_start(PLX_Handle, Axis, 0)
                    GTimer.WaitDoEvents(10)
                    flex_wait_for_move_complete(PLX_Handle, 0, Axis, 1000, 1, Done)
                    flex_read_limit_status_rtn(PLX_Handle, 0, Home, 0)
                    If Not CBool(Home And (1 << Axis)) Then
                        lstHistory.Items.Add("Direction Low          -   OK")
                    Else
                        lstHistory.Items.Add("Direction Low          - FAIL")
                    End If

                    'Test Shutdown High 
                    flex_set_inhibit_momo(PLX_Handle, 1 << (Axis And 15), 0)
                    GTimer.WaitDoEvents(10)
                    flex_read_home_status_rtn(PLX_Handle, 0, Trigger)
                    If CBool(Trigger And (1 << Axis)) Then
                        lstHistory.Items.Add("ShutDown High          -   OK")
                    Else
                        lstHistory.Items.Add("ShutDown High          - FAIL")
                    End If

                    'Test shutdown Low
                    flex_set_inhibit_momo(PLX_Handle, 0, 1 << (Axis And 15))
                    GTimer.WaitDoEvents(10)
                    flex_read_home_status_rtn(PLX_Handle, 0, Trigger)
                    If Not CBool(Trigger And (1 << Axis)) Then
                        lstHistory.Items.Add("ShutDown Low          -   OK")
                    Else
                        lstHistory.Items.Add("ShutDown Low          - FAIL")
                    End If

                    'Test Trigger High (Breakpoint)
                    flex_set_bp_momo(PLX_Handle, 0, 0, 1 << (Axis And 15))
                    flex_configure_hs_capture(PLX_Handle, Axis, 0, 0)
                    flex_enable_hs_capture(PLX_Handle, Axis, 1)
                    GTimer.WaitDoEvents(10)
                    flex_read_hs_cap_status_rtn(PLX_Handle, 0, Trigger)

                    If CBool(Trigger And (1 << Axis)) Then
                        lstHistory.Items.Add("Trigger High Prep       - FAIL")
                    Else
                        lstHistory.Items.Add("Trigger High Prep       - OK")
                    End If

                    flex_set_bp_momo(PLX_Handle, 0, (1 << (Axis And 15)), 0)
                    GTimer.WaitDoEvents(10)
                    flex_read_hs_cap_status_rtn(PLX_Handle, 0, Trigger)

                    If CBool(Trigger And (1 << Axis)) Then
                        lstHistory.Items.Add("Trigger High           - OK")
                    Else
                        lstHistory.Items.Add("Trigger High           - FAIL")
                    End If
                    ' Capture is re-armed with polarity 1 for the low-trigger check. Prep expects
                    ' the bit clear again, and the next toggle must set it.
                    flex_configure_hs_capture(PLX_Handle, Axis, 1, 0)
                    flex_enable_hs_capture(PLX_Handle, Axis, 1)
                    GTimer.WaitDoEvents(10)
                    flex_read_hs_cap_status_rtn(PLX_Handle, 0, Trigger)

                    'Test Trigger low (breakpoint)

                    If CBool(Trigger And (1 << Axis)) Then
                        lstHistory.Items.Add("Trigger Low Prep       - FAIL")
                    Else
                        lstHistory.Items.Add("Trigger Low Prep       - OK")
                    End If
                    flex_set_bp_momo(PLX_Handle, 0, 0, 1 << (Axis And 15))
                    GTimer.WaitDoEvents(10)
                    flex_read_hs_cap_status_rtn(PLX_Handle, 0, Trigger)

                    If CBool(Trigger And (1 << Axis)) Then
                        lstHistory.Items.Add("Trigger Low            - OK")
                    Else
                        lstHistory.Items.Add("Trigger Low            - FAIL")
                    End If
                Next

            ElseIf cmbGNDSplitTest.SelectedIndex = 1 Then 'Master Shutdown test
                ' The list is cleared again, so only the master shutdown results remain on show.
                lstHistory.Items.Clear()

                lstHistory.Items.Add("Master ShutDown Test")
                flex_enable_shutdown(PLX_Handle)
                ' The return code of the status read is the result here. 0 counts as shutdown low.
                If flex_read_axis_status_rtn(PLX_Handle, 1, Done) = 0 Then
                    lstHistory.Items.Add("Master Shutdown Low - OK")
                Else
                    lstHistory.Items.Add("Master Shutdown Low - FAIL")
                End If

                ' The reply to the message box is ignored. OK and Cancel both go on to the
                ' shutdown-high check, which expects one specific nonzero return code.
                MsgBox("Toggle Shutdown Switch, then click OK.", MsgBoxStyle.OkCancel)
                If flex_read_axis_status_rtn(PLX_Handle, 1, Done) = -70072 Then
                    lstHistory.Items.Add("Master Shutdown High - OK")
                Else
                    lstHistory.Items.Add("Master Shutdown High - FAIL")
                End If

                ' GTimer.Reset starts a 1 s limit, so draining the board's error messages stops
                ' even if Done never reports 0.
                GTimer.Reset()

                Do
                    flex_read_err_msg_rtn(PLX_Handle, 0, 0, Done)
                Loop Until Done = 0 Or GTimer.ElapsedTimems > 1000

                flex_flush_rdb(PLX_Handle)
                flex_clear_pu_status(PLX_Handle)
            Else

                ' Comparison mode has no per-axis masking. Each check passes when two whole status
                ' words read under opposite conditions are equal, so bits of other axes count as
                ' well.
                For Axis = 1 To 4
                    lstHistory.Items.Add("oooooooooooooooo")
                    lstHistory.Items.Add("Axis " & (Axis - 1))
                    lstHistory.Items.Add("oooooooooooooooo")

                    'Test Step low limit
                    flex_config_step_mode_pol(PLX_Handle, Axis, 5)
                    GTimer.WaitDoEvents(10)
                    ' Limit keeps the fourth status output after the first step setting. Home is
                    ' then overwritten with the same output after the second setting, and the pair
                    ' is compared.
                    flex_read_limit_status_rtn(PLX_Handle, 0, Home, Limit)
                    'Test Step high limit
                    flex_config_step_mode_pol(PLX_Handle, Axis, 1)
                    GTimer.WaitDoEvents(10)
                    flex_read_limit_status_rtn(PLX_Handle, 0, 0, Home)
                    If Home = Limit Then
                        lstHistory.Items.Add("Step - RLimit   - OK")
                    Else
                        lstHistory.Items.Add("Step - RLimit   - FAIL")
                    End If

                    flex_read_pos_rtn(PLX_Handle, Axis, CurPosition)
                    'Test Direction High Limit
                    flex_load_target_pos(PLX_Handle, Axis, CurPosition + 1000, 255)
                    flex_start(PLX_Handle, Axis, 0)
                    GTimer.WaitDoEvents(10)
                    flex_wait_for_move_complete(PLX_Handle, 0, Axis, 1000, 1, Done)
                    ' Home is read after the + move and Limit after the - move, both from the
                    ' third argument of the limit-status read.
                    flex_read_limit_status_rtn(PLX_Handle, 0, Home, 0)

                    'Test Direction Low Limit
                    flex_load_target_pos(PLX_Handle, Axis, CurPosition - 1000, 255)
                    flex_start(PLX_Handle, Axis, 0)
                    GTimer.WaitDoEvents(10)
                    flex_wait_for_move_complete(PLX_Handle, 0, Axis, 1000, 1, Done)
                    flex_read_limit_status_rtn(PLX_Handle, 0, Limit, 0)
                    If Home = Limit Then
                        lstHistory.Items.Add("Direction - FLimit     -   OK")
                    Else
                        lstHistory.Items.Add("Direction - FLimit     - FAIL")
                    End If

                    'Test Shutdown High 
                    flex_set_inhibit_momo(PLX_Handle, 1 << (Axis And 15), 0)
                    GTimer.WaitDoEvents(10)
                    ' Limit is read with inhibit set and Home with it cleared. Equal words pass.
                    flex_read_home_status_rtn(PLX_Handle, 0, Limit)
                    flex_set_inhibit_momo(PLX_Handle, 0, 1 << (Axis And 15))
                    'Test shutdown Low
                    GTimer.WaitDoEvents(10)
                    flex_read_home_status_rtn(PLX_Handle, 0, Home)
                    If Limit = Home Then
                        lstHistory.Items.Add("ShutDown - Home       -   OK")
                    Else
                        lstHistory.Items.Add("ShutDown - Home       - FAIL")
                    End If

                    'Test Trigger High (Breakpoint)
                    flex_set_bp_momo(PLX_Handle, 0, 0, 1 << (Axis And 15))
                    flex_configure_hs_capture(PLX_Handle, Axis, 0, 0)
                    flex_enable_hs_capture(PLX_Handle, Axis, 1)
                    GTimer.WaitDoEvents(10)
                    ' Home is read before the breakpoint toggle and Limit after it.
                    flex_read_hs_cap_status_rtn(PLX_Handle, 0, Home)
                    flex_set_bp_momo(PLX_Handle, 0, (1 << (Axis And 15)), 0)
                    GTimer.WaitDoEvents(10)
                    flex_read_hs_cap_status_rtn(PLX_Handle, 0, Limit)

                    If Limit = Home Then
                        lstHistory.Items.Add("Trigger - Breakpoint - OK")
                    Else
                        lstHistory.Items.Add("Trigger - Breakpoint - FAIL")
                    End If
                Next
            End If

        Catch ex As Exception
            CalveLor.ExceptionHandler("cmdTestGNDSplitter", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected axis to Range1 up to txtRepeats + 1 times and logs the external encoder
    ''' reading with a timestamp and cycle number to ExtEnc.csv. It runs the positioning test after
    ''' each logged cycle up to the repeat count. With repeats = 0, one row is logged, no
    ''' positioning test runs, and the loop ends when cycle becomes 2.
    ''' </summary>
    Private Sub cmdTestPosExtEnc_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTestPosExtEnc.Click

        'Test positioning using position registers, and external encoder read
        Dim EncVal As Single
        Dim RangeStep As Single
        Dim NewPosition As Single
        Dim cycle As Short


        If CheckTestInProgress() Then Exit Sub

        Try

            sBar_Panel1.Text = "Test Positioning ExtEnc is in progress"


            Dim DonotFine As Boolean = chkRandomPosition.Checked

            ' ExtEnc.csv is overwritten each run and closed by Using on every exit.
            Using TESTFILE As New StreamWriter(DocPath & "\ExtEnc.csv", False)
                ' The settle delay in ms from txtMoveSettleDelay is waited after every move,
                ' before the encoder read.
                EncVal = Single.Parse(txtMoveSettleDelay.Text)
                Motion.DigIO.SuspendAll = 0
                'write file header

                myWriteline(TESTFILE, "Date", "Time", "Cycle", "ExternalFeedback")
                Dim dStartPosition As Single = Single.Parse(txtRange1.Text)
                Dim dEndPosition As Single = Single.Parse(txtRange2.Text)
                RangeStep = (dEndPosition - dStartPosition) / Single.Parse(txtPositioningSteps.Text)

                Dim Axis As Integer = 1 + SelectedOptionIdx(optPos)
                Dim _UseClosedLoop As Boolean = False

                Dim fnMoveAx As CalveLor.clsController.dMoveTo = Nothing

                If Axis < 1 Then
                    MsgBox("Select axis for TestPosExt")
                    Exit Sub
                Else
                    Dim user As clsAxis = Motion(CType(Axis, CalveLor.clsController.axis))

                    Select Case CType(Axis, CalveLor.clsController.axis)
                        Case CalveLor.clsController.axis.X
                            fnMoveAx = AddressOf Motion.MoveToX
                        Case CalveLor.clsController.axis.Y
                            fnMoveAx = AddressOf Motion.MoveToY
                            _UseClosedLoop = CorrectYPosition
                        Case CalveLor.clsController.axis.Z
                            fnMoveAx = AddressOf Motion.MoveToZ
                        Case CalveLor.clsController.axis.w
                            fnMoveAx = AddressOf Motion.MoveToW
                    End Select
                End If

                cycle = 1
                Do
                    If _UseClosedLoop Then
                        Invoke(fnMoveAx, dStartPosition)
                        GTimer.WaitDoEvents(Single.Parse(txtMoveSettleDelay.Text))
                        ' NewPosition receives CloseLoop's output but is not logged.
                        Motion.CloseLoop(2, dStartPosition, NewPosition, LogFineYPositions, Single.Parse(txtMoveSettleDelay.Text))
                    Else
                        Invoke(fnMoveAx, dStartPosition)
                    End If
                    GTimer.WaitDoEvents(EncVal)
                    ' Now goes in as one field, ahead of the cycle number and the external encoder
                    ' reading.
                    myWriteline(TESTFILE, Now, cycle, ExtEncMeasure(0, 0))
                    Application.DoEvents()

                    If AbortTest = True Then
                        Exit Sub
                    End If
                    ' While cycle is at most txtRepeats, each cycle also runs the positioning test
                    ' through its click handler with this button as sender. For example, 3 repeats
                    ' logs cycles 1, 2 and 3, and the loop exits once cycle reaches 4. The handler
                    ' claims the test slot itself, so it is handed over and taken back around it.
                    If cycle <= Val(txtRepeats.Text) Then
                        TestInProgress = False
                        Me.cmdTestPositioning_ClickEvent(cmdTestPosExtEnc, New System.EventArgs())
                        TestInProgress = True
                    End If
                    cycle = cycle + 1
                Loop Until Motion.DigIO.SuspendAll <> 0 Or cycle > Short.Parse(txtRepeats.Text)
            End Using

        Catch ex As Exception
            ExceptionHandler("cmdTestPosExtEnc_Click", ex, ErrModID)
        Finally
            sBar_Panel1.Text = "Test Positioning Ext Enc has finished"
            TestInProgress = False
        End Try
    End Sub


    ''' <summary>
    ''' A checked button means the timer is off. The caption and Timer1.Enabled are always set
    ''' together, so they stay in step.
    ''' </summary>
    Private Sub cmdTimerONOFF_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTimerONOFF.Click

        If cmdTimerONOFF.Checked Then
            cmdTimerONOFF.Text = "Timer is OFF"
            Timer1.Enabled = False
        Else
            cmdTimerONOFF.Text = "Timer is ON"
            Timer1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Finds a software limit on the selected axis, for each of the two directions in turn. For
    ''' each one it asks the user, homes the axis, widens the limit, and steps toward the hard limit
    ''' while recording the position before each step. It then backs off at three times the speed,
    ''' stores the recorded step as the new limit, and homes again.
    ''' </summary>
    Private Sub FindSoftLimit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FindSoftLimit.Click
        If CheckTestInProgress() Then Exit Sub

        Try

            sBar_Panel1.Text = "Find Software Limit is in progress"

            Dim Axis As Integer = 1 + SelectedOptionIdx(optPos)
            Dim user As CalveLor.clsAxis
            Dim _Speed As Single
            Dim mvMinus As clsController.dMoveTo = Nothing
            Dim mvPlus As clsController.dMoveTo = Nothing
            Dim i As Integer
            Dim currentstep As Integer

            If Axis < 1 Then
                MsgBox("Select axis on which to find software limit")
                Exit Sub
            Else
                user = Motion(CType(Axis, CalveLor.clsController.axis))

                Select Case CType(Axis, CalveLor.clsController.axis)
                    Case CalveLor.clsController.axis.X
                        mvMinus = AddressOf Motion.MoveLeft
                        mvPlus = AddressOf Motion.MoveRight
                        ' The step size is 1000 for X and Y and 100 for Z and w, so the back-off
                        ' moves are 3000 and 300.
                        _Speed = 1000.0!
                    Case CalveLor.clsController.axis.Y
                        mvMinus = AddressOf Motion.MoveOut
                        mvPlus = AddressOf Motion.MoveIn
                        _Speed = 1000.0!
                    Case CalveLor.clsController.axis.Z
                        mvMinus = AddressOf Motion.MoveDown
                        mvPlus = AddressOf Motion.MoveUp
                        _Speed = 100.0!
                    Case CalveLor.clsController.axis.w
                        mvMinus = AddressOf Motion.MoveWLeft
                        mvPlus = AddressOf Motion.MoveWRight
                        _Speed = 100.0!
                End Select
            End If


            Dim s() As String = {"forward", "reverse"}
            ' fn lines up with s: "forward" uses the minus mover, and "reverse" uses the plus
            ' mover.
            Dim fn() As CalveLor.clsController.dMoveTo = {mvMinus, mvPlus}

            For i = 0 To 1
                ' For axis 3, reverse is never searched. The user is told to set it by hand, and
                ' the loop goes on.
                If Axis = 3 And i = 1 Then MsgBox("Reverse software limit on " & user.UserName & " needs to be set manually.") : Continue For
                If MsgBox("Find " & s(i) & " software limit on " & user.UserName & "?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Continue For
                ' Cancel here ends the whole handler, and Finally still restores speeds and flags.
                If MsgBox(user.UserName & " will move now, make sure that nothing is in the way.", MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then Exit Sub
                If Motion.FindHome(Axis, True, False) Then
                    'axis is at home
                    If i = 0 Then
                        ' The limits are opened to ±1073741824 (2^30) so the old soft limit cannot
                        ' stop the search before the hard limit is reached.
                        user.ForwardSoftLimit = 1073741824
                    Else
                        user.ReverseSoftLimit = -1073741824
                    End If
                    Motion.CopyFieldsToEEprom(1 + Axis)
                    ' HardLimitHit is cleared and DontAskme set before the search. The Finally
                    ' block undoes both, along with the slow speeds set with argument 31.
                    Motion.HardLimitHit = False
                    Motion.DontAskme = True
                    Motion.SetSlowestSpeeds(31, True)
                    'find limit
                    Do Until Motion.HardLimitHit
                        ' The position is recorded before each step, so once the hard limit trips,
                        ' currentstep holds the last position reached before the step that hit it.
                        currentstep = Motion.CurrentStep(Axis)
                        Invoke(fn(i), _Speed)
                        If AbortTest Then Exit Sub
                    Loop

                    ' The back-off uses the opposite mover at three times the step size, moving
                    ' the axis away from the switch.
                    Invoke(fn(1 - i), 3.0F * _Speed)

                    'current step contains software limit
                    If i = 0 Then
                        user.ForwardSoftLimit = currentstep
                    Else
                        user.ReverseSoftLimit = currentstep
                    End If
                    Motion.CopyFieldsToEEprom(1 + Axis)


                    ' Homes again so the axis ends the search at a known position.
                    Motion.FindHome(Axis, True, False)


                    ' The limit is shown in hex. A step of 20000 shows as 4E20.
                    MsgBox(s(i) & "Software limit set, please verify and click Write EEPROM. Limit = " & Hex$(currentstep))
                Else
                    MsgBox("Can't find home on " & user.UserName & ", software limits are not set!", MsgBoxStyle.Exclamation)
                End If
            Next

        Catch ex As Exception
            ExceptionHandler("FindSoftwareLimit", ex, ErrModID)
        Finally
            Motion.DontAskme = False
            Motion.HardLimitHit = False
            Motion.SetSlowestSpeeds(31, False)
            ' The grid is rebound so the changed soft-limit fields are visible, even after a
            ' failure or cancel.
            DGVRebind(grdEEProm)
            sBar_Panel1.Text = "Find Software Limit has finished"
            TestInProgress = False

        End Try
    End Sub

    Private Sub frmDiagnostic_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        Try
            ' The Tag marks the grid as updating internally while DGVRebind runs. It is cleared
            ' straight afterwards, but an exception in the rebind skips the clearing and leaves
            ' the Tag set.
            Me.grdEEProm.Tag = "internalupdate"
            DGVRebind(grdEEProm)
            grdEEProm.Tag = Nothing

            Me.chkBigEEPROM.Checked = Motion.BkBoard.mainEEPROM.bigEEPROM
            ' TesterGeneration + 1 indexes the label array: -1 gives "unknown", 0 the second entry
            ' and 1 the third. Any other value throws, and the Catch below handles it.
            lblBlazerVer.Text = New String() {"unknown", "BlazerX5", "BlazerX6"}(Motion.TesterGeneration + 1)

        Catch ex As Exception
            ExceptionHandler("Activate", ex, ErrModID)
        End Try
    End Sub

End Class
