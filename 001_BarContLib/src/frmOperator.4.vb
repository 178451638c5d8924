' Runs the operator window of the bar controller: it starts or retests runs, shows and hides
' itself, and keeps the tray display and status list up to date. The Load handler groups the
' designer controls into indexed arrays, and most other handlers look up their sender's position
' in those arrays. The two timers run only while the form is visible: one copies motion, bar and
' status data into the controls, and the other flashes the slot of the slider in progress.
' Dragging a move-start label runs axis 2 in velocity mode, with VelocityMoveRunning and StartY
' shared by the mouse handlers and the update timer. ToggleForm is the single place that shows the
' form and starts its timers.
Imports CalveLor
Imports System.Drawing
Imports System.Math
Imports System.Windows.Forms

Partial Friend Class frmOperator
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Confirms a start, either for a start the motion object already has in progress or for a new
    ''' start through QST. The first combo entry (TEST MODE) always uses head type 1, and RETEST
    ''' uses the outcome index minus one, so outcome entry 0 gives -1. fOpFinished is cleared here
    ''' and set again by the next update tick.
    ''' </summary>
    Private Sub btnClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnClose.Click
        Try
            fOpFinished = False
            If objMotion.StartInProgress Then
                StartConfirm = True
                objMotion.testtype = cmbStartType.SelectedIndex
                If objMotion.testtype > 0 Then
                    objMotion.TestHeadType = cmbTestOutcome.SelectedIndex - 1
                Else
                    objMotion.TestHeadType = 1
                End If
                ToggleForm(False)
            ElseIf Not (QST Is Nothing) Then
                ' frOpTestStartInProgress is raised only while the start request to QST is being
                ' made.
                frOpTestStartInProgress = True
                ' TEST MODE
                StartConfirm = True
                objMotion.testtype = cmbStartType.SelectedIndex
                If objMotion.testtype > 0 Then
                    objMotion.TestHeadType = cmbTestOutcome.SelectedIndex - 1
                Else
                    ' DEFAULT TO TEST HEADS
                    objMotion.TestHeadType = 1
                End If
                QST.QuasiParameters.Start = True     ' START THE DEVICE(S)
                frOpTestStartInProgress = False
                ' Start is read back after setting it, so the form toggles only when the start
                ' took effect.
                If QST.QuasiParameters.Start Then  ' Good Start
                    ' Both arguments are left at their defaults, so this is a plain toggle that
                    ' depends on FormHidden.
                    ToggleForm(,) ' Everybody follow me....
                End If
            End If
        Catch ex As Exception
            ExceptionHandler("btnClose_Click", ex, ErrModID)
        End Try
    End Sub

    Private Sub frmOperator_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            Dim lWindowLocation As Point

            'Set the starting location of the form
            lWindowLocation = New Point(objTester.tfopleft, objTester.tfoptop)
            ' A saved position outside the working area falls back to the top-left corner of the
            ' screen, so the window never opens where it can't be reached.
            If My.Computer.Screen.WorkingArea.Contains(lWindowLocation) = False Then
                'The form is most likely off screen, move to default location
                Me.Location = My.Computer.Screen.WorkingArea.Location
            Else
                'The form is on screen, move the form to saved location
                Me.Location = lWindowLocation
            End If

            ' These arrays pair each designer control with its index, and the shared handlers use
            ' Array.IndexOf on them. They must be built before any handler that indexes them runs,
            ' and the slot order must stay 0 to 12 because the tray drawing depends on it.
            cmbBarNum = New ComboBox() {_cmbBarNum_0, _cmbBarNum_1}
            cmbTrayNum = New ComboBox() {_cmbTrayNum_0, _cmbTrayNum_1, _cmbTrayNum_2}
            cmdProbeMoveIn = New Button() {cmdProbeMoveIn0, cmdProbeMoveIn1}
            cmdProbeMoveOut = New Button() {cmdProbeMoveOut0, cmdProbeMoveOut1}
            imgSlot = New PictureBox() {_imgSlot_0, _imgSlot_1, _imgSlot_2, _imgSlot_3, _imgSlot_4, _imgSlot_5, _imgSlot_6, _imgSlot_7, _imgSlot_8, _imgSlot_9, _imgSlot_10, _imgSlot_11, _imgSlot_12}
            lblCHRes = New Label() {_lblCHRes_0, _lblCHRes_1}
            lblCHSlider = New Label() {_lblCHSlider_0, _lblCHSlider_1}
            lblMoveStart = New Label() {_lblMoveStart_0, _lblMoveStart_1}
            lblYStepSize = New Label() {_lblYStepSize_0, _lblYStepSize_1}
            sdrYStep = New TrackBar() {sldProbeAlignStep, sldBBStep}


            Text = "Barcont " & RunningVersion() & " | Operator Menu"

            FormHidden = False
            StartConfirm = False

            cmbBarType.Items.Clear()
            cmbBarType.Items.Add(objBar.DownLabel)
            cmbBarType.Items.Add(objBar.UpLabel)

            ' LocalUpdate is raised while the start-type list is rebuilt and a selection is made,
            ' so handlers that check it can ignore this change.
            LocalUpdate = True

            cmbStartType.Items.Clear()
            cmbStartType.Items.Add("TEST MODE")
            cmbStartType.Items.Add("RETEST MODE")
            cmbStartType.SelectedIndex = 0

            LocalUpdate = False
            RefreshBarLengths()
            FillOutBarLabels()

            ' A stored SortProxy is used only if it is a valid index in the third tray list;
            ' otherwise the first tray is picked if any trays exist.
            If objMotion.SortProxy < cmbTrayNum(2).Items.Count Then
                cmbTrayNum(2).SelectedIndex = objMotion.SortProxy
            ElseIf _cmbTrayNum_2.Items.Count > 0 Then
                cmbTrayNum(2).SelectedIndex = 0
            End If

            RefreshBarLengths()

            cmbBarType.SelectedIndex = objMotion.BarType

            ' The combo index is the number of enabled entries that come before position
            ' BarLength. For example, if BarLength is 3 and two of entries 0 to 2 are enabled,
            ' index 2 is selected.
            cmbBarLengthType.SelectedIndex = objBar.BarLength.Take(objMotion.BarLength).Count(Function(b) b.BUTTONENABLE)

            txtTotalBArs.Text = 1

            If QST Is Nothing Then cmdLogFile.Enabled = False

            ' Both step sliders start at 3, which sets the step-size labels through
            ' sdrYStep_Change.
            sdrYStep(0).Value = 3
            sdrYStep(1).Value = 3

            UpdateTabs()

            ' The slot handler is attached by code because the slots are used as an array, and it
            ' finds the clicked slot by its position in that array.
            For temp As Int32 = 0 To imgSlot.Length - 1
                AddHandler imgSlot(temp).Click, AddressOf Me.imgSlot_Click
            Next

            shpProbeAlignCH0.Checked = False
            shpProbeAlignCH1.Checked = False
            shpBarOnHolder.Checked = False

            If Not (objCont Is Nothing) Then
                ' The hardware indicator is checked when the controller reports that hardware is
                ' not present.
                shpHardwarePresent.Checked = objCont.Present = False
                shpAlignModeCancel.Checked = objCont.AlignmentModeCancelAll
            End If

            ' The tab-change handler is called directly so that any state depending on the
            ' starting tab is set up without a user click.
            TabMoreFeatures_SelectedIndexChanged(TabMoreFeatures, New System.EventArgs())


        Catch ex As Exception
            ExceptionHandler("Load", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Slot 6 is the centre of the 13-slot window, so a click moves the bar selection by the slot's
    ''' offset from the centre. For example, clicking slot 9 with bar 10 selected selects bar 13,
    ''' but only if that index exists in the list; otherwise nothing changes.
    ''' </summary>
    Private Sub imgSlot_Click(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs)

        Dim Index As Short = Array.IndexOf(imgSlot, eventSender)

        Try
            Dim idx As Short = Index - 6
            If idx + cmbBarNum(0).SelectedIndex < cmbBarNum(0).Items.Count And idx + cmbBarNum(0).SelectedIndex >= 0 Then
                cmbBarNum(0).SelectedIndex = cmbBarNum(0).SelectedIndex + idx
            End If
        Catch ex As Exception
            ExceptionHandler("imgSlot_Click ", ex, ErrModID)
        End Try
    End Sub

    Private Sub lblHDWNOTPRESENT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles shpHardwarePresent.Click
        Try
            ' Opens the hardware log in Notepad. If the shell call fails, the user is shown the
            ' log path instead.
            Shell(gWinPath + "notepad.exe " + AppDataPath + "\hardwarelog.txt", AppWinStyle.NormalFocus)
        Catch ex As Exception
            gUserMSGBox("Could not find Notepad.exe. Please open " + AppDataPath + "\hardwarelog.txt for more information.", MsgBoxStyle.OkOnly, "Barcont")
        End Try
    End Sub

    Private Sub lblMoveStart_MouseDown(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _lblMoveStart_0.MouseDown, _lblMoveStart_1.MouseDown
        Dim Index As Short = Array.IndexOf(lblMoveStart, eventSender)
        Dim X As Single = e.X
        Dim Y As Single = e.Y

        ' The drag is ignored when no button is down, when Shift is held, or when a drag is
        ' already running, so only one velocity move is active at a time.
        If e.Button = System.Windows.Forms.MouseButtons.None Or My.Computer.Keyboard.ShiftKeyDown Or VelocityMoveRunning > 0 Then Exit Sub

        Try
            ' StartY and StartYPosition are the reference points for the drag: the move handler
            ' measures the pointer distance from StartY, and the update timer shows the axis
            ' travel from StartYPosition.
            StartY = Y
            StartYPosition = objCont.CurrentPos(2)
            If e.Button Then

                Cursor.Current = Cursors.SizeNS

                objCont.SetVelocityMode(2, True)
                ' The label index is stored plus one, so zero always means no drag is running.
                VelocityMoveRunning = Index + 1

                ' The step slider is hidden during the drag because its label is reused to show
                ' the distance travelled.
                sdrYStep(Index).Visible = False
            End If

        Catch ex As Exception
            ExceptionHandler("eYPos_MouseDown", ex, ErrModID)
        End Try
    End Sub

    Private Sub lblMoveStart_MouseMove(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _lblMoveStart_0.MouseMove, _lblMoveStart_1.MouseMove
        Dim Index As Short = Array.IndexOf(lblMoveStart, eventSender)

        Dim X As Single = e.X
        Dim Y As Single = e.Y

        Dim VelMove As Double

        Try
            ' The pointer distance from the drag start sets the velocity loaded for axis 2. Only
            ' the button matching the current direction stays enabled: In for a negative velocity,
            ' Out for a positive one.
            If e.Button And VelocityMoveRunning > 0 Then
                CalcExpDelta(Y - StartY, VelMove)
                objCont.LoadVelocity(2, (VelMove))
                cmdProbeMoveIn(Index).Enabled = VelMove < 0
                cmdProbeMoveOut(Index).Enabled = VelMove > 0
            End If
        Catch ex As Exception
            ExceptionHandler("yPos_MouseMove", ex, ErrModID)
        End Try
    End Sub

    Private Sub lblMoveStart_MouseUp(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _lblMoveStart_0.MouseUp, _lblMoveStart_1.MouseUp
        Dim Index As Short = Array.IndexOf(lblMoveStart, eventSender)

        Dim X As Single = e.X
        Dim Y As Single = e.Y

        Try
            ' A release with no button reported leaves the drag running and velocity mode on.
            If e.Button = 0 Then
                Exit Sub
            End If

            ' Ending the drag clears VelocityMoveRunning first, which stops the update timer from
            ' writing distances into the step label.
            Cursor.Current = Cursors.Default
            VelocityMoveRunning = 0
            sdrYStep(Index).Visible = True
            cmdProbeMoveIn(Index).Enabled = True
            cmdProbeMoveOut(Index).Enabled = True

            If e.Button Then
                objCont.SetVelocityMode(2, False)
                ' Calling the step-slider handler puts back the step-size text that the timer
                ' replaced with travel distance during the drag.
                sdrYStep_Change(sdrYStep(Index), New System.EventArgs())
            End If
        Catch ex As Exception
            ExceptionHandler("ypos_MouseUp", ex, ErrModID)
        End Try

    End Sub

    Private Sub lblTimeLeftS_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblTimeLeftS.Click
        Try
            ' Each click on the time-left label flips the motion object's flag that stops the user
            ' interaction timer.
            objMotion.StopUserInteractionTimer = Not objMotion.StopUserInteractionTimer
        Catch ex As Exception
            ExceptionHandler("lblTimeLefts_Click ", ex, ErrModID)
        End Try
    End Sub

    Private Sub lstStatus_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstStatus.DoubleClick
        Try
            lstStatus.Items.Clear()
            lstStatus.Items.Add("Status Window Cleared")
        Catch ex As Exception
            ExceptionHandler("lstStats_DblClick", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' The step is pitch ^ (0.2 × (5 − slider value)). With a SliderPitch of 100000 the base is 10,
    ''' so slider value 3 gives 100 and value 5 gives 1. With a pitch of zero the base stays 0, so
    ''' every value below 5 gives a step of 0.
    ''' </summary>
    Private Sub sdrYStep_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles sldBBStep.ValueChanged, sldProbeAlignStep.ValueChanged
        Dim Index As Short = Array.IndexOf(sdrYStep, eventSender)
        Dim StepSizes As Double


        Try

            If Abs(objBar.SliderPitch) > 0 Then
                StepSizes = objBar.SliderPitch ^ 0.2F
            End If

            ProbeAlignStepSize(Index) = StepSizes ^ (5.0 - sdrYStep(Index).Value)
            lblYStepSize(Index).Text = ProbeAlignStepSize(Index).ToString("F0")
        Catch ex As Exception
            ExceptionHandler("sdrYStep_Change", ex, ErrModID)
        End Try
    End Sub

    Private Sub tbPushPin_checkedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _tbPushPin_Button1.CheckedChanged
        Dim tButton As System.Windows.Forms.CheckBox

        ' The sender is cast directly, so this handler must only be wired to check boxes.
        tButton = CType(eventSender, System.Windows.Forms.CheckBox)
        Try
            KeepVisible = tButton.Checked
            If KeepVisible Then
                TopMost = True
            Else
                TopMost = False
            End If

            ' A form already marked hidden is hidden again, so releasing the pin doesn't leave a
            ' hidden form on screen.
            If FormHidden Then Hide()
        Catch ex As Exception
            ExceptionHandler("tbPushPin_ButtonClick", ex, ErrModID)
        End Try
    End Sub

    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrUpdateForm.Tick
        Dim i As Short
        Dim xSlider As clsSliderDescription
        Try

            ' Every tick sets fOpFinished, including ticks that exit early, which undoes the clear
            ' made when a start is confirmed.
            fOpFinished = True

            If Not Visible Then

                ' The timer turns itself off once the form is not visible, and ToggleForm turns it
                ' back on.
                tmrUpdateForm.Enabled = False
                Exit Sub
            End If

            If Not Visible Or SkipTimer Then Exit Sub

            If Not KeepVisible And FormHidden Then Exit Sub

            ' timerupdateinprogress marks the refresh, and the Finally block clears it even when
            ' an error ends the tick early.
            timerupdateinprogress = True

            If objVideo.Screen <> btnVideo.Checked Then
                btnVideo.Checked = objVideo.Screen
            End If

            sbTray.Text = TrayTypes(0).OperatorDescription

            sbBar.Text = objBar.OperatorDescription

            xSlider = objMotion.GetFirstAvailSlider(-1, -1)

            If Not (xSlider Is Nothing) Then
                lblSerialNumber.Text = xSlider.SliderSerialNumber
            Else
                lblSerialNumber.Text = "-"
            End If

            ' Tray loading is allowed only while bit 4 of CurrentState is clear.
            cmdLoadTrays.Enabled = (objMotion.CurrentState And 4) = 0

            lstStatus.SuspendLayout()
            ' Each queued status line is inserted at the top in turn, so later entries in
            ' StatusCol end up above earlier ones. The queue is then emptied so no line is shown
            ' twice.
            For i = 0 To StatusCol.Count - 1
                lstStatus.Items.Insert(0, StatusCol.Item(i))
            Next
            lstStatus.ResumeLayout()
            StatusCol.Clear()


            ' The special tab is refreshed only while it is the selected tab. Bit 1 of
            ' CurrentState enables manual start and switches the lifter button between unload and
            ' load text.
            If TabMoreFeatures.SelectedTab Is TbPNLSpecial Then
                cmdManualStart.Enabled = objMotion.CurrentState And 1
                If objMotion.CurrentState And 1 Then
                    If cmdLIFTEROUT.Text <> "PREPARE TO UNLOAD" Then cmdLIFTEROUT.Text = "PREPARE TO UNLOAD"
                Else
                    If cmdLIFTEROUT.Text <> "PREPARE TO LOAD" Then cmdLIFTEROUT.Text = "PREPARE TO LOAD"
                End If
            End If

            ' During a drag, the label of the dragged channel shows how far axis 2 has moved since
            ' the mouse went down.
            If VelocityMoveRunning Then
                lblYStepSize(VelocityMoveRunning - 1).Text = objCont.CurrentPos(2) - StartYPosition
            End If

        Catch ex As Exception
            ' Errors here are written to the tray status text rather than the shared handler, so a
            ' failing tick does not raise a dialog on every interval.
            sbTray.Text = "frmOperator: tmrRefreshForm " & Err.Number & " " & Err.Description
        Finally
            timerupdateinprogress = False
        End Try
    End Sub

    Private Sub tmrFlash_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrFlash.Tick
        Try
            If Not Visible Then
                tmrFlash.Enabled = False
                Exit Sub
            End If

            ' Note: This routine should query the motion class
            If (objMotion.CurrentState And 1) And Not (objMotion.CurrentSlider Is Nothing) Then
                If objMotion.CurrentSlider.Tray = cmbTrayNum(0).SelectedIndex Then
                    ImageFlash = True
                    Dim ReloadIndex As Short = cmbBarNum(0).SelectedIndex
                    Dim CurSliderIndex As Short = objMotion.CurrentSlider.RC.x
                    ' If inside our image window
                    If CurSliderIndex >= ReloadIndex - 6 And CurSliderIndex <= ReloadIndex + 6 Then
                        ' flag alternates between 0 and 1 on each tick, so the slot switches
                        ' between images 0 and 1 and appears to flash.
                        If flag = 0 Then
                            imgSlot(CurSliderIndex - ReloadIndex + 6).Image = ImageLst1.Images.Item(0)
                        Else
                            imgSlot(CurSliderIndex - ReloadIndex + 6).Image = ImageLst1.Images.Item(1)
                        End If
                    End If
                End If
            ElseIf ImageFlash Then
                Dim temp As Short = 0


                UpdateTrayImage(temp)
                ImageFlash = False
            End If
            flag = ((flag + 1) Mod 2)

        Catch ex As Exception
            sbOperator.Items(0).Text = "frmOperator: tmrFlash " & Err.Number & " " & Err.Description
        End Try
    End Sub

    Private Sub tmrForceInit_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrForceInit.Tick
        Try
            ' A missing or disposed notice form is recreated before use. The timer disables
            ' itself, so the message is shown once for each time ToggleForm arms it.
            If ProductionTestCompleteForm Is Nothing Then
                ProductionTestCompleteForm = New frmProductionComplete()

            ElseIf ProductionTestCompleteForm.IsDisposed = True Then
                ProductionTestCompleteForm = New frmProductionComplete()

            End If

            tmrForceInit.Enabled = False
            ProductionTestCompleteForm.Label1.Text = "Please Open a Setup File First"
            ProductionTestCompleteForm.Show()
            ProductionTestCompleteForm.BringToFront()
        Catch ex As Exception
            sbOperator.Items(0).Text = "tmrForceInit " & Err.Number & " " & Err.Description
        End Try
    End Sub


    Private Sub tmrPxAlign_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrPxAlign.Tick

        Dim pxResult As Double


        ' A nonzero return from ProbePxAlign is shown as N/A. Otherwise the target is shown
        ' rounded to one decimal place.
        If objMotion.ProbePxAlign() <> 0 Then
            lblPxAlignResult.Text = "N/A"
        Else
            ' Solved for target
            pxResult = objMotion.CurProbePxTarget
            lblPxAlignResult.Text = System.Math.Round(pxResult, 1)
        End If
    End Sub


    Private Sub txtEnd_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEnd.Leave
        Try
            ' VALIDATION code to ensure txtEnd produces a valid range of sliders to be tested
            If CShort(txtEnd.Text) <= objMotion.TotalSliders - 1 And CShort(txtEnd.Text) >= 0 Then
                objMotion.ManualEnd = Short.Parse(txtEnd.Text)
            Else
                gUserMSGBox(txtEnd.Text + " is outside the current bar length, please change your selection. ", vbInformation, "Barcont")
            End If
        Catch ex As Exception
            ExceptionHandler("txtEnd_lostfocus", ex, ErrModID)
        End Try
    End Sub

    Private Sub txtSliderNumber_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSliderNumber.Leave
        Try
            ' VALIDATION code to ensure txtSliderNumber produces a valid range of sliders to be tested
            If CShort(txtSliderNumber.Text) <= objMotion.TotalSliders - 1 And CShort(txtSliderNumber.Text) >= 0 Then
                objMotion.ManualStart = Short.Parse(txtSliderNumber.Text)
                SetManualoffset()
            Else
                gUserMSGBox(txtSliderNumber.Text + " is outside the current bar length, please change your selection. ", vbInformation, "Barcont")
            End If
        Catch ex As Exception
            ExceptionHandler("txtslidernumber_lostfocus", ex, ErrModID)
        End Try
    End Sub

    Public Sub FillOutBarLabels()
        Dim i As Short
        Dim iTray(3) As Short
        Dim itraytype(3) As Short

        Try
            ' CMBBarTypeUpdate marks the bar-type rebuild, so the change events it fires can be
            ' told apart from user choices.
            CMBBarTypeUpdate = True
            cmbBarType.Items.Clear()
            cmbBarType.Items.Add(objBar.DownLabel)
            cmbBarType.Items.Add(objBar.UpLabel)

            cmbBarType.SelectedIndex = objMotion.BarType
            CMBBarTypeUpdate = False

            LocalUpdate = True
            ' Each of the three tray lists is rebuilt from TraysList with one-based labels, and
            ' trays with a nonzero offset get an "S" prefix. For example, three trays where only
            ' the second has an offset give 1, S2, 3. The old selection is kept when it is still
            ' in range; otherwise the first entry is selected.
            For i = 0 To 2
                iTray(i) = cmbTrayNum(i).SelectedIndex
                cmbTrayNum(i).Items.Clear()
                For k As Short = 0 To TraysList.Count - 1
                    If TraysList(k).TrayOFFSET = 0 Then
                        cmbTrayNum(i).Items.Add(CStr(k + 1))
                    Else
                        cmbTrayNum(i).Items.Add("S" & CStr(k + 1))
                    End If
                Next

                If iTray(i) >= 0 And iTray(i) <= cmbTrayNum(i).Items.Count - 1 Then
                    cmbTrayNum(i).SelectedIndex = iTray(i)
                ElseIf cmbTrayNum(i).Items.Count > 0 Then
                    cmbTrayNum(i).SelectedIndex = 0
                End If
            Next
            LocalUpdate = False

        Catch ex As Exception
            ExceptionHandler("FillOutBarLabels", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' FormHidden is the visibility state this routine keeps. ForceShow marks the form as hidden
    ''' first, so the call always goes down the show branch.
    ''' </summary>
    Public Sub ToggleForm(Optional ByRef ForceShow As Boolean = False, Optional ByRef TabToDisplay As Short = 0)
        ' This routine turns this window On and Off
        Try
            If ForceShow Then
                FormHidden = True
            End If

            If FormHidden Then
                ' Without a front-end board the form is not shown. The one-shot timer is armed
                ' instead, and it asks the user to open a setup file.
                If FrontEndBoard Is Nothing Then
                    tmrForceInit.Enabled = True  ' set a timer to tell the user
                    Exit Sub
                End If
                Show()
                tmrFlash.Enabled = True
                tmrUpdateForm.Enabled = True
                FormHidden = False
            Else
                ' A pinned form stays on screen but is still marked hidden, and the update timer
                ' then skips its refresh.
                If Not KeepVisible Then Hide()
                FormHidden = True
            End If
        Catch ex As Exception
            ExceptionHandler("ToggleForm", ex, ErrModID)
        End Try
    End Sub

    Public Sub ShowTimeLeft_MS(ByRef timeLeftMS As Integer)
        Try
            ' The label changes only when the value in tenths of a second changes, which limits
            ' redraws. For example, 12340 ms becomes 123 tenths and shows as "12.3".
            If mTimeLeftMS <> timeLeftMS \ 100 Then
                lblTimeLeftS.Text = (timeLeftMS / 1000).ToString("F1")
                mTimeLeftMS = timeLeftMS \ 100
            End If
        Catch ex As Exception
            ExceptionHandler("ShowTimeLeft_MS", ex, ErrModID)
        End Try
    End Sub


    Public Sub UpdateTrayImage(ByRef Index As Short)

        Dim Bar As Short
        Dim curpicbox As Short
        Dim SliderIndex As Short
        Dim TrayIndex As Short


        Try
            ' The 13 slots cover the selected bar ±6, filled from slot 0 upward through curpicbox,
            ' which starts at 0. Positions below −1 or past BarsPerTray are hidden, while −1 and
            ' BarsPerTray show the front and back tray-end images. For example, with bar 0
            ' selected, slots 0 to 4 are hidden, slot 5 shows the front end and slot 6 shows
            ' slider 0.
            TrayIndex = cmbTrayNum(0).SelectedIndex
            Bar = cmbBarNum(0).SelectedIndex
            ' If tray is bad index or out not loaded - get out of here
            If TrayIndex < 0 Then Exit Sub
            ' Otherwise update the tray...
            For SliderIndex = Bar - 6 To Bar + 6
                ' Draw in nothing - this slider is outside the range of this tray
                If SliderIndex < -1 Or SliderIndex > TraysList.Item(TrayIndex).BarsPerTray Then
                    imgSlot(curpicbox).Visible = False
                ElseIf SliderIndex = -1 Then            'we are out of the first slider (front side)
                    imgSlot(curpicbox).Visible = True
                    imgSlot(curpicbox).Image = ImageLst1.Images.Item(3)
                ElseIf SliderIndex = TraysList.Item(TrayIndex).BarsPerTray Then   'we are out of the last slider (back side)
                    imgSlot(curpicbox).Visible = True
                    imgSlot(curpicbox).Image = ImageLst1.Images.Item(4)
                Else  ' Display for each slider
                    imgSlot(curpicbox).Visible = True

                    ' An occupied position shows image 1. On a tray with IOTraySelection 1 outside
                    ' manual mode, the position just before the selected bar shows image 2
                    ' instead, and empty positions show image 0.
                    If objMotion.GetFirstAvailSlider(cmbTrayNum(0).SelectedIndex, SliderIndex) IsNot Nothing Then
                        If TraysList.Item(TrayIndex).IOTraySelection = 1 And SliderIndex = Bar - 1 And Not objMotion.ManualMode Then
                            imgSlot(curpicbox).Image = ImageLst1.Images.Item(2)
                        Else
                            imgSlot(curpicbox).Image = ImageLst1.Images.Item(1)
                        End If
                    Else
                        imgSlot(curpicbox).Image = ImageLst1.Images.Item(0)
                    End If

                End If
                curpicbox = curpicbox + 1
            Next
        Catch ex As Exception
            ExceptionHandler("UpdateTrayImage", ex, ErrModID)
        End Try
    End Sub

    Public Sub UpdateTabs()
        Try
            ' With the technician password both tabs are enabled, and without QST only the
            ' engineering tab is enabled. Otherwise security level 0 disables both tabs, any other
            ' level enables only engineering, and the QST special forms and the listed setup forms
            ' are then closed.
            If PasswordEntered = objTester.TechPassword Then
                tbPNLEng.Enabled = True
                tbPNLService.Enabled = True
            ElseIf QST Is Nothing Then
                tbPNLEng.Enabled = True
                tbPNLService.Enabled = False
            Else
                If QST.QuasiParameters.SecurityLevel = 0 Then
                    tbPNLEng.Enabled = False
                    tbPNLService.Enabled = False
                Else
                    tbPNLEng.Enabled = True
                    tbPNLService.Enabled = False
                End If
                If Not (QST Is Nothing) Then

                    QST.QuasiParameters.ReadBias = False

                    QST.ShowSpecialForm("Technician", False)
                    QST.ShowSpecialForm("Calibration", False)

                    gfMain.Close()
                    gfProbeCard.Close()
                    gfDiagnostics.Close()
                    gfBar.Close()
                    gfTray.Close()
                    gfSNSetup.Close()
                    gfStressPositions.Close()
                    gfTester.Close()
                    gfTesterAlignment.Close()
                    gfTrayMap.Close()
                End If
            End If
        Catch ex As Exception
            ExceptionHandler("UpdateTabs", ex, ErrModID)
        End Try
    End Sub
End Class
