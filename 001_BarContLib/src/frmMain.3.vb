' Drives the main form's bar-handling and jog buttons and its position readout. Each motion
' handler first checks the shared fMainFinished and fOpFinished flags and sets fMainFinished to
' False to mark work in progress. It then reads the tray, bar and slider choices from the combo
' boxes and passes them to objMotion. After a move, the handler calls cmdPos_Click so the four
' axis labels show the new position in the unit chosen in cmbPosition. frmMain_Load builds the
' control arrays the other handlers index into and then runs frmMain_Activated, which rebuilds the
' combo lists from TraysList and objBar.
Option Strict Off
Option Explicit On

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Steps the bar selection one forward within the current tray, clamped to the last bar. It
	''' moves the hardware only when the bar's row is enabled.
	''' </summary>
	Private Sub cmdNextBar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNextBar.Click
        ' Holds the target as Tray plus RC, where RC.X is the bar index and RC.Y the slider index;
        ' only Tray and RC.X are filled here.
        Dim tmpSliderDescription As New clsSliderDescription
        Try

            ' The busy guard: the handler returns unless both flags are True. It then sets
            ' fMainFinished to False so other guarded handlers return while this one runs.
            If Not fMainFinished Or Not fOpFinished Then Exit Sub
            fMainFinished = False

            tmpSliderDescription.Tray = cmbTrayNum.SelectedIndex
            tmpSliderDescription.RC.X = cmbBarNum.SelectedIndex

            ' Clamps at the last bar. For example, with BarsPerTray = 10 and bar 9 selected, 9 < 9
            ' is false, so the index stays 9.
            If tmpSliderDescription.RC.X < TraysList.Item(tmpSliderDescription.Tray).BarsPerTray - 1 Then tmpSliderDescription.RC.X = tmpSliderDescription.RC.X + 1

            ' check if bar is not disabled....

            cmbBarNum.SelectedIndex = tmpSliderDescription.RC.X ' this function will automatically check and not to increment the bar position if disabled
            ' Writing both combo indexes back keeps the combo boxes and their change handlers in
            ' step with the target that MoveToBar receives.
            cmbTrayNum.SelectedIndex = tmpSliderDescription.Tray

            ' Column 1 of the tray's BarList row is the bar's enabled flag; a disabled bar is
            ' selected but not moved to.
            If CBool(TraysList.Item(tmpSliderDescription.Tray).BarList.Rows(tmpSliderDescription.RC.X).Item(1)) Then
                objMotion.MoveToBar(tmpSliderDescription, True, False)
            End If

            ' update position
            cmdPos_Click(cmdPos, New System.EventArgs())

        Catch ex As Exception

            ExceptionHandler("frmMain:  cmdNextBar_Click", ex, ErrModID)

        End Try

    End Sub

    ''' <summary>
    ''' Advances to the next slider on the current bar that GetCurRowSlider returns, then moves to
    ''' it.
    ''' </summary>
    Private Sub cmdNextSlider_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNextSlider.Click


        Try

            If Not fMainFinished Or Not fOpFinished Then Exit Sub
            fMainFinished = False

            ' CurrentSlider is only set once a bar has been loaded by cmdStart_Click, so without
            ' it there is no row to step along.
            If objMotion.CurrentSlider Is Nothing Then

                ' we have not picked up any bars yet.

                gUserMSGBox("Please Pick Up the Bar First", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal + MsgBoxStyle.Question, "Barcont")
                Exit Sub

            End If

            Dim tmpSlider As clsSliderDescription
            ' Scans upward from the slider after the current one. For example, at RC.Y = 2 with
            ' slider 3 returning Nothing and slider 4 present, slider 4 becomes current. If no
            ' later slider is found, CurrentSlider is left unchanged.
            For i As Short = objMotion.CurrentSlider.RC.Y + 1 To CShort(objMotion.TotalSliders - 1)
                tmpSlider = objMotion.GetCurRowSlider(i)
                If Not tmpSlider Is Nothing Then
                    objMotion.CurrentSlider = tmpSlider
                    ' Keeps the slider combo in step with the slider that was actually chosen,
                    ' which may be several places on.
                    cmbSliderSelect.SelectedIndex = tmpSlider.RC.Y
                    Exit For
                End If
            Next

            ' Clears the QST start flag before any move, if QST exists; the probe and unprobe
            ' handlers repeat the same step.
            If Not (QST Is Nothing) Then
                If QST.QuasiParameters.Start Then
                    QST.QuasiParameters.Start = False
                End If
            End If

            ' Runs even if the scan found nothing, in which case it moves to the unchanged
            ' CurrentSlider.
            objMotion.MoveToSlider()

            ' update position
            cmdPos_Click(cmdPos, New System.EventArgs())

        Catch ex As System.Exception

            ExceptionHandler("frmMain:  cmdNextSlider_Click", ex, ErrModID)

        End Try


    End Sub

    ''' <summary>
    ''' Passes 0 to ReadSequenceSNs and then refreshes the readout. No busy flag or Try block wraps
    ''' this call.
    ''' </summary>
    Private Sub cmdOCR_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOCR.Click

        objMotion.ReadSequenceSNs(0)

        ' update position
        cmdPos_Click(cmdPos, New System.EventArgs())

    End Sub

    ''' <summary>
    ''' Calls OpticalPadAlign on the motion object and then refreshes the position labels.
    ''' </summary>
    Private Sub cmdOPA_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOPA.Click

        objMotion.OpticalPadAlign()

        ' update position
        cmdPos_Click(cmdPos, New System.EventArgs())

    End Sub

    ''' <summary>
    ''' Fills lblPos(1) to lblPos(4) for the four axes in the unit chosen in cmbPosition. The other
    ''' handlers call it after each move to refresh the display. Numeric cases use the "F0" format,
    ''' which rounds to a whole number, so 1234.6 shows as "1235".
    ''' </summary>
    Private Sub cmdPos_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPos.Click

        Dim format_Renamed As String = "F0"
        ' Without a controller object there is nothing to read, so the labels keep their old text.
        If objCont Is Nothing Then Exit Sub

        Try

            Select Case cmbPosition.SelectedIndex

                Case 2 'encoder counts

                    lblPos(1).Text = CStr(objCont.encoderCounts(1))
                    lblPos(2).Text = CStr(objCont.encoderCounts(2))
                    lblPos(3).Text = CStr(objCont.encoderCounts(3))
                    lblPos(4).Text = CStr(objCont.encoderCounts(4))

                Case 1 'position

                    lblPos(1).Text = objCont.CurrentPos(1).ToString(format_Renamed)
                    lblPos(2).Text = objCont.CurrentPos(2).ToString(format_Renamed)
                    lblPos(3).Text = objCont.CurrentPos(3).ToString(format_Renamed)
                    lblPos(4).Text = objCont.CurrentPos(4).ToString(format_Renamed)

                Case 0 'relative to HOME/PARK positions

                    ' Shows axes 1 and 2 relative to the park point. Axis 2 also subtracts the
                    ' current edge-detect offset. For example, CurrentPos(2) = 5000, YPark = 1000
                    ' and offset 200 show 3800. Axes 3 and 4 stay absolute.
                    lblPos(1).Text = (objCont.CurrentPos(1) - objCont.XPark).ToString(format_Renamed)
                    lblPos(2).Text = (objCont.CurrentPos(2) - objCont.YPark - objMotion.CurrentEDOffset).ToString(format_Renamed)
                    lblPos(3).Text = objCont.CurrentPos(3).ToString(format_Renamed)
                    lblPos(4).Text = objCont.CurrentPos(4).ToString(format_Renamed)

                Case 3 'distance


                    ' The same 32000 argument is passed to EncoderDistance for every axis here and
                    ' in case 6.
                    lblPos(1).Text = objCont.EncoderDistance(1, 32000).ToString(format_Renamed)
                    lblPos(2).Text = objCont.EncoderDistance(2, 32000).ToString(format_Renamed)
                    lblPos(3).Text = objCont.EncoderDistance(3, 32000).ToString(format_Renamed)
                    lblPos(4).Text = objCont.EncoderDistance(4, 32000).ToString(format_Renamed)

                Case 4 'Steps

                    ' Step values are shown in hexadecimal through the VB Hex function, so 255
                    ' reads "FF".
                    lblPos(1).Text = Hex(objCont.CurrentStep(1))
                    lblPos(2).Text = Hex(objCont.CurrentStep(2))
                    lblPos(3).Text = Hex(objCont.CurrentStep(3))
                    lblPos(4).Text = Hex(objCont.CurrentStep(4))

                Case 5 'encoder edge position from the final edge.

                    lblPos(1).Text = "-"
                    ' Only axis 2 has a value here. The numeric difference is converted to text
                    ' implicitly, which Option Strict Off allows.
                    lblPos(2).Text = objCont.CurrentPos(2) - (objTester.EDYPosition + objMotion.CurrentEDOffset)
                    lblPos(3).Text = "-"
                    lblPos(4).Text = "-"

                Case 6 ' distance from current position to the home position (prder to movement thet can cause over travel).


                    ' Shows each axis position minus that axis's EncoderDistance value.
                    lblPos(1).Text = (objCont.CurrentPos(1) - objCont.EncoderDistance(1, 32000)).ToString(format_Renamed)
                    lblPos(2).Text = (objCont.CurrentPos(2) - objCont.EncoderDistance(2, 32000)).ToString(format_Renamed)
                    lblPos(3).Text = (objCont.CurrentPos(3) - objCont.EncoderDistance(3, 32000)).ToString(format_Renamed)
                    lblPos(4).Text = (objCont.CurrentPos(4) - objCont.EncoderDistance(4, 32000)).ToString(format_Renamed)

            End Select

        Catch ex As Exception

            ExceptionHandler("frmMain:  cmdPos_Click", ex, ErrModID)

        End Try
    End Sub

    ''' <summary>
    ''' The mirror of cmdNextBar_Click: steps the bar selection one back, stopping at bar 0.
    ''' </summary>
    Private Sub cmdPrevBar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrevBar.Click

        Dim tmpSliderDescription As New clsSliderDescription
        Try

            If Not fMainFinished Or Not fOpFinished Then Exit Sub
            fMainFinished = False

            tmpSliderDescription.Tray = cmbTrayNum.SelectedIndex
            tmpSliderDescription.RC.X = cmbBarNum.SelectedIndex


            ' At bar 0 the index stays 0, so the same bar is reselected and moved to again if
            ' enabled.
            If tmpSliderDescription.RC.X > 0 Then tmpSliderDescription.RC.X = tmpSliderDescription.RC.X - 1

            ' check if bar is not disabled....

            cmbBarNum.SelectedIndex = tmpSliderDescription.RC.X ' this function will automatically check and not to increment the bar position if disabled
            cmbTrayNum.SelectedIndex = tmpSliderDescription.Tray

            ' Uses the same enabled-flag check as the forward step before any motion is issued.
            If CBool(TraysList.Item(tmpSliderDescription.Tray).BarList.Rows(tmpSliderDescription.RC.X).Item(1)) Then
                objMotion.MoveToBar(tmpSliderDescription, True, False)
            End If
            ' update position

            cmdPos_Click(cmdPos, New System.EventArgs())

        Catch ex As Exception

            ExceptionHandler("frmMain:  cmdPrevBar_Click", ex, ErrModID)

        End Try

    End Sub

    ''' <summary>
    ''' Steps to the nearest earlier slider that GetCurRowSlider returns, scanning down towards
    ''' slider 0, then moves to it.
    ''' </summary>
    Private Sub cmdPrevSlider_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrevSlider.Click

        Try

            If Not fMainFinished Or Not fOpFinished Then Exit Sub
            fMainFinished = False

            If objMotion.CurrentSlider Is Nothing Then

                ' we have not picked up any bars yet.

                gUserMSGBox("Please Pick Up the Bar First", MsgBoxStyle.Critical + MsgBoxStyle.SystemModal + MsgBoxStyle.Question, "Barcont")
                Exit Sub

            End If


            Dim tmpSlider As clsSliderDescription
            ' With the current slider at 0, the range runs from -1 down to 0, so the loop body
            ' never runs and MoveToSlider repeats the current slider.
            For i As Short = objMotion.CurrentSlider.RC.Y - 1 To 0 Step -1
                tmpSlider = objMotion.GetCurRowSlider(i)
                If Not tmpSlider Is Nothing Then
                    objMotion.CurrentSlider = tmpSlider
                    cmbSliderSelect.SelectedIndex = tmpSlider.RC.Y
                    Exit For
                End If
            Next

            If Not (QST Is Nothing) Then
                If QST.QuasiParameters.Start Then
                    QST.QuasiParameters.Start = False
                End If
            End If

            objMotion.MoveToSlider()


            ' update position
            cmdPos_Click(cmdPos, New System.EventArgs())

        Catch ex As System.Exception

            ExceptionHandler("frmMain:  cmdPrevSlider_Click", ex, ErrModID)

        End Try


    End Sub

    ''' <summary>
    ''' Runs the probe, then checks the motion state word and warns if the bit with value 4 is clear
    ''' afterwards.
    ''' </summary>
    Private Sub cmdProbe_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProbe.Click

        Try

            If Not fMainFinished Or Not fOpFinished Then Exit Sub
            fMainFinished = False

            If Not (QST Is Nothing) Then
                If QST.QuasiParameters.Start Then
                    QST.QuasiParameters.Start = False
                End If
            End If


            objMotion.Probe()

            ' Only the bit with value 4 is tested; the other bits of CurrentState do not affect
            ' this message.
            If (objMotion.CurrentState And 4) = 0 Then

                gUserMSGBox("Can not probe here, because it may damage the test probe card", MsgBoxStyle.OkOnly, "Barcont")


            End If

            cmdPos_Click(cmdPos, New System.EventArgs())

        Catch ex As Exception

            ExceptionHandler("frmMain:  cmbProbe_Click", ex, ErrModID)

        End Try

    End Sub

    ''' <summary>
    ''' Loads the selected bar after several checks that can each end the handler early. The bar
    ''' must be enabled, and on an IO tray no slider may remain on the bar before it. An already-set
    ''' load bit needs user confirmation. A slider to start from must then be resolved, building the
    ''' bar's slider map if none is found.
    ''' </summary>
    Private Sub cmdStart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStart.Click
        Dim tmpSliderDescription As clsSliderDescription
        Dim tmp2Slider As clsSliderDescription

        Try

            If Not fMainFinished Or Not fOpFinished Then Exit Sub
            fMainFinished = False

            ' setup txt local variable.
            Dim tmpTrayNum As Short = cmbTrayNum.SelectedIndex
            ' Index -1 would follow if no bar were selected, and the BarList lookup below would
            ' then throw into the Catch.
            Dim tmpBarNum As Short = cmbBarNum.SelectedIndex

            ' if bar is disabled exit here.

            If CBool(TraysList.Item(tmpTrayNum).BarList.Rows(cmbBarNum.SelectedIndex).Item(1)) = False Then

                ' Same column-1 enabled flag as the bar-step handlers; a disabled bar is never
                ' loaded.
                gUserMSGBox("The selected bar is disabled in the Tray Setup. Can not proceed.", MsgBoxStyle.OkOnly, "Barcont")
                Exit Sub

            End If

            ' ok, bar is not disabled now lets continue...

            If TraysList.Item(tmpTrayNum).IOTraySelection = frmTray.IOTRAYSEL.IO And tmpBarNum > 0 Then

                ' we need to do some checking here to make sure the one behind has not been loaded.

                tmp2Slider = objMotion.GetFirstAvailSlider(cmbTrayNum.SelectedIndex, tmpBarNum - 1)
                ' An available slider on bar N-1 means that bar is still present, so loading bar N
                ' is refused. Bar 0 skips this check.
                If Not tmp2Slider Is Nothing Then

                    ' this is to stop the loading if there is a bar in the back.

                    gUserMSGBox("Can not load, danger to break the bar to the left of it. Please update the tray map and tray again or change bar selection.", MsgBoxStyle.SystemModal, "Barcont")
                    Exit Sub

                End If
            End If

            ' Check if the bar has already been loaded into the test tool
            If (objMotion.CurrentState And 1) <> 0 Then

                ' Bit value 1 of CurrentState marks a bar as loaded. On Yes the whole state word
                ' is set to 0, clearing every bit, not just this one.
                If gUserMSGBox("Warning! The bar is aleady loaded. Click Yes to proceed anyway.", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Barcont") = MsgBoxResult.No Then
                    Exit Sub
                End If

                'should be careful when resetting bar state to "clear".
                objMotion.CurrentState = 0

            End If

            ' The Point is built as (bar, slider), matching RC.X = bar and RC.Y = slider used
            ' elsewhere.
            objMotion.CurrentSlider = objMotion.GetSlider(cmbTrayNum.SelectedIndex, New System.Drawing.Point(cmbBarNum.SelectedIndex, cmbSliderSelect.SelectedIndex))

            ' do check for disable sliders here. Slider to be loaded should be within the valid slider selction

            If objMotion.CurrentSlider Is Nothing Then

                ' we will load the first enabled 'bar, so that will work out which slider is the first enabled...
                objMotion.CurrentSlider = objMotion.GetFirstAvailSlider(cmbTrayNum.SelectedIndex, cmbBarNum.SelectedIndex)

                ' No slider is available on this bar yet, so the loop below writes an entry for
                ' every slider position of the current bar length and then tries again.
                If objMotion.CurrentSlider Is Nothing Then

                    ' now we will disable all sliders on this bar.
                    For i2 As Short = 0 To objMotion.TotalSliders - 1
                        ' A new description is made for each slider so each stored entry is its
                        ' own object.
                        tmpSliderDescription = New clsSliderDescription
                        tmpSliderDescription.Tray = cmbTrayNum.SelectedIndex
                        Dim StartPoint As New System.Drawing.Point(tmpBarNum, i2)
                        tmpSliderDescription.RC = StartPoint
                        ' Each enabled slider is stored with TestOutComeNumeric set to 1.
                        tmpSliderDescription.TestOutComeNumeric = 1
                        ' Sliders whose HdEnable is off are stored as Nothing, which is what
                        ' GetSlider and GetFirstAvailSlider pass over.
                        If objBar.BarLength.Item(objMotion.BarLength).sliderids.Item(i2).HdEnable Then
                            objMotion.SetSlider(tmpSliderDescription.Tray, StartPoint, tmpSliderDescription)
                        Else
                            objMotion.SetSlider(tmpSliderDescription.Tray, StartPoint, Nothing)
                        End If
                        tmpSliderDescription = Nothing
                    Next

                    ' If every slider is disabled, this can still leave CurrentSlider as Nothing
                    ' before LoadBar runs.
                    objMotion.CurrentSlider = objMotion.GetFirstAvailSlider(CShort(cmbTrayNum.SelectedIndex), CShort(cmbBarNum.SelectedIndex))

                End If

            End If ' Else .currentslider is assigned already

            ' The bypass is on when the pickup-bump box is unchecked. The flag is cleared below
            ' whether LoadBar returns or throws.
            objMotion.TempByPassAdjustEdge = chkBumpDuringPickup.CheckState = System.Windows.Forms.CheckState.Unchecked ' do not bump while picking up 

            ' The Finally block resets the bypass flag whether LoadBar returns or throws, so it
            ' never stays set for later motion.
            Try
                objMotion.LoadBar()
            Finally
                objMotion.TempByPassAdjustEdge = False
            End Try

            ' update tray
            UpdateTrayImage()

            ' update position
            cmdPos_Click(cmdPos, New System.EventArgs())

        Catch ex As Exception

            ExceptionHandler("frmMain: cmdStart_Click ", ex, ErrModID)


        End Try
    End Sub

    ''' <summary>
    ''' Clears the QST start flag and calls UnProbe with argument 0; cmdUnprobeAlign_Click differs
    ''' only by passing 1.
    ''' </summary>
    Private Sub cmdUnprobe_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUnprobe.Click
        Try

            If Not fMainFinished Or Not fOpFinished Then Exit Sub
            fMainFinished = False

            If Not (QST Is Nothing) Then
                If QST.QuasiParameters.Start Then
                    QST.QuasiParameters.Start = False
                End If
            End If

            objMotion.UnProbe(0)

            cmdPos_Click(cmdPos, New System.EventArgs())

        Catch ex As Exception

            ExceptionHandler("frmMain:  cmdUnprobe_Click", ex, ErrModID)

        End Try
    End Sub

    ''' <summary>
    ''' Same as cmdUnprobe_Click but passes 1 to UnProbe.
    ''' </summary>
    Private Sub cmdUnprobeAlign_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUnprobeAlign.Click
        Try

            If Not fMainFinished Or Not fOpFinished Then Exit Sub
            fMainFinished = False

            If Not (QST Is Nothing) Then
                If QST.QuasiParameters.Start Then
                    QST.QuasiParameters.Start = False
                End If
            End If


            objMotion.UnProbe(1)

            cmdPos_Click(cmdPos, New System.EventArgs())

        Catch ex As Exception

            ExceptionHandler("frmMain: cmdUnprobeAlign_click ", ex, ErrModID)

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the tray and slider combo lists and enables controls by tester features. It runs on
    ''' each activation and once directly from frmMain_Load.
    ''' </summary>
    Private Sub frmMain_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        ' The static flag persists across calls. It starts False and is set True only in the
        ' Catch, so after a failure the next activation returns at once and clears the flag.
        Static firstTime As Boolean = False

        If firstTime Then
            firstTime = False
            Exit Sub
        End If


        ' setup all the traylist etc.

        Try
            cmdPos_Click(cmdPos, New System.EventArgs())

            ' Both stress controls follow whether a stress probe card is present.
            cmbTestStress.Enabled = objTester.StressProbeCardPresent
            mnuStressProbe.Enabled = objTester.StressProbeCardPresent

            'Initalise the flash for the edge detect to be DISABLED
            tmrFlash.Enabled = True
            tmrRefreshForm.Enabled = True

            ' The previous selection is saved before Clear so it can be restored if it still
            ' exists.
            Dim tmpInt As Short = cmbTrayNum.SelectedIndex
            cmbTrayNum.Items.Clear()

            For i As Short = 0 To TraysList.Count - 1

                ' Trays with a nonzero TrayOFFSET get an "S" prefix; numbers are 1-based, so tray
                ' index 2 shows as "3" or "S3".
                If TraysList.Item(i).TrayOFFSET = 0 Then
                    cmbTrayNum.Items.Add(CStr(i + 1))
                Else
                    cmbTrayNum.Items.Add("S" & CStr(i + 1))
                End If
            Next i

            ' Restores the old index when it is still in range; otherwise picks the first tray, or
            ' leaves the combo empty if TraysList is empty.
            If tmpInt >= 0 And tmpInt <= cmbTrayNum.Items.Count - 1 Then
                cmbTrayNum.SelectedIndex = tmpInt
            ElseIf cmbTrayNum.Items.Count > 0 Then
                cmbTrayNum.SelectedIndex = 0
            End If

            ' The slider list comes from the slider ids of the current bar length, so it changes
            ' whenever objMotion.BarLength does.
            Dim tmpSlider As Short = cmbSliderSelect.SelectedIndex
            cmbSliderSelect.Items.Clear()

            With objBar.BarLength.Item(objMotion.BarLength).sliderids

                For i As Short = 0 To .Count - 1
                    cmbSliderSelect.Items.Add(.Item(i).HdLabel)
                Next i

            End With

            If tmpSlider >= 0 And tmpSlider <= cmbSliderSelect.Items.Count - 1 Then

                cmbSliderSelect.SelectedIndex = tmpSlider

            ElseIf cmbSliderSelect.Items.Count > 0 Then

                cmbSliderSelect.SelectedIndex = 0

            End If


            ' Both bump buttons are enabled only in the DoubleERCond edge-detect mode.
            cmdBump1stEdge.Enabled = objTester.EdgeDetectSelection = clsTester.EdgeDetectSE.DoubleERCond
            cmdBump2ndEdge.Enabled = objTester.EdgeDetectSelection = clsTester.EdgeDetectSE.DoubleERCond
            cmdOCR.Enabled = objTester.OCREnable
            cmdOPA.Enabled = objTester.OPAEnable

            ' Axis 4 controls follow whether the L axis is present, so lblPos(4) and txtStep(4)
            ' must already exist, which frmMain_Load ensures.
            Dim tmpBool As Boolean = LAxisPresent()
            btnLenseDown.Enabled = tmpBool
            btnLenseUp.Enabled = tmpBool
            lblPos(4).Enabled = tmpBool
            txtStep(4).Enabled = tmpBool

            lblLastEdge.Text = "-"

            If Not objCont Is Nothing Then
                ' The checked-changed handler is also called directly so alignment-mode setup runs
                ' even when the box was already checked.
                If objCont.AlignmentMode Then
                    chkAlignMode.Checked = True
                    chkAlignMode_checkedchanged(chkAlignMode, New System.EventArgs())
                End If
            End If

            UpdateTrayImage()

        Catch ex As Exception

            ExceptionHandler("frmMain: Activate", ex, ErrModID)
            firstTime = True

        End Try

        ' setup tray list here in case of change.


    End Sub


    ''' <summary>
    ''' Stops the flash timer when the form closes.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' stop flash timer.
        tmrFlash.Enabled = False

    End Sub

    ''' <summary>
    ''' Forwards every key press on the form to ProcessAccelerator. The Boolean Shift state becomes
    ''' a Short, True as -1 and False as 0.
    ''' </summary>
    Sub DefaultProcessAccel(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Dim ShiftDown As Short = My.Computer.Keyboard.ShiftKeyDown

        ProcessAccelerator(Me, eventArgs.KeyCode, ShiftDown)

    End Sub


    ''' <summary>
    ''' Builds the control arrays the other handlers index, centers the form, wires the slot images
    ''' and sets combo defaults, then runs frmMain_Activated.
    ''' </summary>
    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            ' make an array for arrow buttons...

            ReDim lblMoveStart(4)
            ' The ReDim(4) arrays are used from index 1 to 4 to match axis numbers; index 0 stays
            ' Nothing.
            lblMoveStart(1) = _lblMoveStart_1
            lblMoveStart(2) = _lblMoveStart_2
            lblMoveStart(3) = _lblMoveStart_3
            lblMoveStart(4) = _lblMoveStart_4

            ReDim lblPos(4)
            lblPos(1) = _lblPos_1
            lblPos(2) = _lblPos_2
            lblPos(3) = _lblPos_3
            lblPos(4) = _lblPos_4

            ReDim chkStatus(8)
            ' chkStatus uses only indexes 1, 2, 4 and 8; slots 0, 3, 5, 6 and 7 stay Nothing.
            chkStatus(1) = _chkStatus_1
            chkStatus(2) = _chkStatus_2
            chkStatus(4) = _chkStatus_4
            chkStatus(8) = _chkStatus_8

            ReDim imgSlot(12)
            ' All 13 slots, 0 to 12, are filled because the AddHandler loop below touches every
            ' element.
            imgSlot(0) = _imgSlot_0
            imgSlot(1) = _imgSlot_1
            imgSlot(2) = _imgSlot_2
            imgSlot(3) = _imgSlot_3
            imgSlot(4) = _imgSlot_4
            imgSlot(5) = _imgSlot_5
            imgSlot(6) = _imgSlot_6
            imgSlot(7) = _imgSlot_7
            imgSlot(8) = _imgSlot_8
            imgSlot(9) = _imgSlot_9
            imgSlot(10) = _imgSlot_10
            imgSlot(11) = _imgSlot_11
            imgSlot(12) = _imgSlot_12

            ReDim mnuBarSave(1)
            mnuBarSave(0) = _mnuBarSave_0
            mnuBarSave(1) = _mnuBarSave_1

            ReDim mnuTraySave(1)
            mnuTraySave(0) = _mnuTraySave_0
            mnuTraySave(1) = _mnuTraySave_1

            ReDim txtStep(4)
            txtStep(1) = _txtStep_1
            txtStep(2) = _txtStep_2
            txtStep(3) = _txtStep_3
            txtStep(4) = _txtStep_4

            ' little bit of adjustment in screen position..

            Me.Location = Point.Subtract(Centerscreen(), New Size(Me.Size.Width \ 2, Me.Size.Height \ 2))

            'Initalise the flash for the edge detect to be DISABLED
            tmrFlash.Enabled = True

            ' Slot images get their Click handler at run time, unlike lblMoveStart, whose handler
            ' is bound with Handles.
            For Item As Integer = 0 To imgSlot.Length - 1

                AddHandler imgSlot(Item).Click, AddressOf imgSlot_Click

            Next


            ' Sets the flash timer to tick every 500 ms.
            tmrFlash.Interval = 500

            ' setup combo boxes
            cmbPosition.SelectedIndex = 0  'set default as the interim... absolute posisiton.

            'setup value for global accessiblity...
            cmbTestStress.SelectedIndex = 0

            If Not objCont Is Nothing Then

                ' Alignment mode can be switched only when the bit with value 2 of Features is
                ' clear.
                chkAlignMode.Enabled = (CInt(objCont.Features And 2) = 0)

                'set default to be not on the bar holder... PHOOOOOOOOOOOOEY if we are using lease holder command or already reset

                'WARNING!
                '  <<< These values must not be changed otherwise we break bar access to bar holder >>>>

                shpBarOnHolder.Checked = False
                ' The hardware-missing indicator is checked when the controller reports it is not
                ' present.
                shpHardwarePresent.Checked = Not objCont.Present
                shpAlignModeCancel.Checked = objCont.AlignmentModeCancelAll

            End If


            ' Called directly so the combo lists are filled during Load, before the form is first
            ' shown.
            frmMain_Activated(Me, New System.EventArgs())

        Catch ex As Exception

            ExceptionHandler("frmMain: Load", ex, ErrModID)

        End Try
    End Sub

    ''' <summary>
    ''' The 13 slot images act as a strip around the selected bar. Slot 6 is the current bar, and
    ''' the others are offsets from -6 to +6.
    ''' </summary>
    Private Sub imgSlot_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        ' Finds which slot was clicked by its position in imgSlot.
        Dim Item As Short = Array.IndexOf(imgSlot, eventSender)
        Dim tmpNum As Short

        Try
            ' no accelerator for this.
            tmpNum = Item - 6

            ' Moves only when the target exists. For example, with bar 3 selected and slot 8
            ' clicked, the offset is 2 and bar 5 is selected if the list has more than 5 items.
            ' Slot 0 from bar 3 would give -3 and is ignored.
            If tmpNum + cmbBarNum.SelectedIndex < cmbBarNum.Items.Count And tmpNum + cmbBarNum.SelectedIndex >= 0 Then
                cmbBarNum.SelectedIndex = cmbBarNum.SelectedIndex + tmpNum
            End If

        Catch ex As Exception

            ExceptionHandler("frmMain: imgSlot_Click", ex, ErrModID)

        End Try

    End Sub

    Private Sub lblHDWNOTPRESENT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblHDWNOTPRESENT.Click

        Try
            ' Opens the hardware log in Notepad from gWinPath. The log path is wrapped in quotes
            ' so spaces in AppDataPath stay inside a single argument.
            Shell((gWinPath & "notepad.exe """ & AppDataPath & "\hardwarelog.txt"""), AppWinStyle.NormalFocus)

        Catch

            ' Any failure to start Notepad lands here and shows the log path instead.
            gUserMSGBox("Could not find Notepad.exe. Please open " & AppDataPath & "\hardwarelog.txt for more information.", MsgBoxStyle.OkOnly, "Barcont")

        End Try


    End Sub

    ''' <summary>
    ''' Shared by the four move-start labels. The clicked index is found but not used; the handler
    ''' only refreshes the position readout.
    ''' </summary>
    Private Sub lblMoveStart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _lblMoveStart_1.Click,
                                                                                                           _lblMoveStart_2.Click,
                                                                                                           _lblMoveStart_3.Click,
                                                                                                           _lblMoveStart_4.Click

        Dim Item As Short = Array.IndexOf(lblMoveStart, eventSender)

        ' doesnt do anything at moment for arrow buttons.
        ' refresh for position change (encoder OR actual).

        cmdPos_Click(cmdPos, New System.EventArgs())

    End Sub

End Class
