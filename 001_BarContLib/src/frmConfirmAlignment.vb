Option Strict Off
Option Explicit On

Friend Class frmConfirmAlignment
	Inherits System.Windows.Forms.Form
	
	Dim StartingEDOffset As Single
	
	Dim ProbeAlignStepSize As Single
	
	
	'True when Probe alignment sliders are moving
	Dim VelocityMoveRunning As Short
	Dim StartYPosition As Single
	Dim StartY As Single
	
	
	Private Sub chkKeepOffset_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkKeepOffset.CheckedChanged
		' Load sets Checked from this same flag, so that write leaves it unchanged.
		objMotion.DoNotResetBarOffsetError = chkKeepOffset.Checked
	End Sub
	
	
    Private Sub cmdAbortTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbortTest.Click
        'Restore the original offset
        objMotion.CurrentEDOffset = StartingEDOffset
        gfrConfirmAlignUR = 1
        Me.Close() 'Return confirm alignment to the NextBar function of clsMotion
    End Sub
	
    Private Sub cmdProbeMoveOut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProbeMoveOut.Click
        objMotion.MoveOut(Math.Abs(ProbeAlignStepSize))
        RefreshTotalOffset()
    End Sub
	Private Sub cmdProbeMoveIn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProbeMoveIn.Click
        objMotion.MoveIn(Math.Abs(ProbeAlignStepSize))
        RefreshTotalOffset()
	End Sub
	
    Private Sub cmdProceed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProceed.Click
        objMotion.CurrentEDOffset = StartingEDOffset
        gfrConfirmAlignUR = 2
        Me.Close() 'Return confirm alignment to the NextBar function of clsMotion
    End Sub
	
    ''' <summary>
    ''' Retest keeps the moved offset, unlike Abort and Ignore.
    ''' </summary>
    Private Sub cmdReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReset.Click
        gfrConfirmAlignUR = 3
        Me.Close() 'Return confirm alignment to the NextBar function of clsMotion
    End Sub
	
    Private Sub frmConfirmAlignment_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing the window without pressing a button counts as Abort. A code already set by a
        ' button is kept.
        If gfrConfirmAlignUR = 0 Then
            gfrConfirmAlignUR = 1
        End If
        ' Stops the ticks from reading the motion state after the form is gone.
        Timer1.Enabled = False
    End Sub
	
	Private Sub frmConfirmAlignment_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Timer1.Enabled = True
        sdrYStep.Value = 3
		' Captured before any move. Abort and Ignore restore it, and every bound check is measured
		' from it.
		StartingEDOffset = objMotion.CurrentEDOffset
        chkKeepOffset.Checked = objMotion.DoNotResetBarOffsetError
        lblTotalError.Text = CStr(objMotion.CurrentEDOffset)
		
		' Setting Value in code does not raise Scroll, so the handler is called here to set the
		' first step size and the move button states.
		sdrYStep_Scroll(sdrYStep, New System.EventArgs())
		
		ToolTip1.SetToolTip(cmdReset, "The tester allows maximum correction of " & CStr(objTester.MaxBarShift))
	End Sub
	
    'Repositions the Quasi97/probe based on current offset, and enables/disables control buttons accordingly 
    Public Sub RefreshTotalOffset()
        'If the bar is loaded and total error can fit on the screen
        With objMotion
            If .CurrentSlider Is Nothing = False Then
                Dim CurrentColumn As Integer = .CurrentSlider.RC.Y
                Dim LastSliderInColumn As Short = objTester.StepNSliders \ 2
                Dim CurrentYPos As Single
                'Get the current Y position, with or without position correction
                If objTester.CorrectYPosition Then
                    CurrentYPos = objCont.EncoderDistance(2)
                Else
                    CurrentYPos = objCont.CurrentPos(2)
                End If
                ' In manual mode the stored offset is shown unchanged instead of being recomputed
                ' from the Y position.
                If .ManualMode = False Then
                    'Treat column position offset as the total error for the rightmost column on the bar. Add error accumulated by each
                    'column that needs to be traversed
                    .CurrentEDOffset = CurrentYPos - objMotion.YTestPositionOffset - objBar.HeadOffset(.BarType, .BarLength) - OffsetDueToNthSlider(CShort(CurrentColumn), True)
                End If
                'Show the current total offset
                lblTotalError.Text = CStr(.CurrentEDOffset)
                'Enable "Move out" button if the move does not go out of bounds
                cmdProbeMoveOut.Enabled = (objMotion.CurrentEDOffset - StartingEDOffset - ProbeAlignStepSize) > (-objTester.MaxBarShift)
                'Enable "Move in" button if the move does not go out of bounds
                cmdProbeMoveIn.Enabled = (objMotion.CurrentEDOffset - StartingEDOffset + ProbeAlignStepSize) < objTester.MaxBarShift
            End If
        End With
    End Sub
	
    Public Sub ShowMessage(ByRef newMsg As String)
        lblReasonForMenu.Text = newMsg
    End Sub
	
    Private Sub fmeYPos_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _fmeYPos_0.MouseDown
        If e.Button = System.Windows.Forms.MouseButtons.None Or My.Computer.Keyboard.ShiftKeyDown Or VelocityMoveRunning <> 0 Then Exit Sub
        'Starts velocity move, uses timer1 to update value
        StartY = e.Y
        ' The tick shows the jog distance from this position in the step label.
        StartYPosition = objCont.CurrentPos(2)
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.SizeNS  'Change cursor to change Y pos
            objCont.SetVelocityMode(2, True) 'Change the Y axis to velocity mode
            ' Any nonzero value marks a jog in progress for MouseMove, the tick and a repeated
            ' MouseDown.
            VelocityMoveRunning = 2 'Start the velocity move
            sdrYStep.Visible = False 'Hide the scaledown control in velocity mode
        End If
    End Sub
	
    Private Sub fmeYPos_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _fmeYPos_0.MouseMove
        Dim VelocityCmd As Double
        If e.Button <> System.Windows.Forms.MouseButtons.Left Or VelocityMoveRunning = 0 Then Exit Sub
        'As the cursor moves, update velocity with the change
        CalcExpDelta(CShort(e.Y - StartY), VelocityCmd)
        'Set the velocity and keep the axis moving
        objCont.LoadVelocity(2, (VelocityCmd))
    End Sub
	
    Private Sub fmeYPos_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _fmeYPos_0.MouseUp
        If e.Button = System.Windows.Forms.MouseButtons.None Then Exit Sub
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default 'Return cursor to normal
        VelocityMoveRunning = 0 'Stop all velocity moves
        sdrYStep.Visible = True 'Show the ScaleDown control in Position mode
        objCont.SetVelocityMode(2, False) 'Return the Y axis to position mode
        ' Rewrites the step label, which held the jog distance during the move, and rechecks the
        ' button bounds.
        sdrYStep_Scroll(sdrYStep, New System.EventArgs)
    End Sub
	
    Private Sub sdrYStep_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles sdrYStep.Scroll
        Dim YPitch As Double
        ' Step = ((SliderPitch / 2) ^ 0.2) ^ (5 - slider value). SliderPitch 64 gives a base of 2,
        ' so value 0 moves 32, value 3 moves 4, value 5 moves 1, and value 7 moves 0.25. A zero
        ' pitch leaves the base at 0, so the step is 0 except at value 5.
        If Math.Abs(objBar.SliderPitch) > 0 Then YPitch = (objBar.SliderPitch / 2) ^ 0.2
        ProbeAlignStepSize = YPitch ^ (5 - sdrYStep.Value)
        _lblYStepSize_0.Text = CStr(ProbeAlignStepSize)
        'Enable "Move out" button if the move does not go out of bounds
        cmdProbeMoveOut.Enabled = (objMotion.CurrentEDOffset - StartingEDOffset - ProbeAlignStepSize) > (-objTester.MaxBarShift)
        'Enable "Move in" button if the move does not go out of bounds
        cmdProbeMoveIn.Enabled = (objMotion.CurrentEDOffset - StartingEDOffset + ProbeAlignStepSize) < objTester.MaxBarShift
    End Sub
	
    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        If VelocityMoveRunning <> 0 Then
            RefreshTotalOffset()
            _lblYStepSize_0.Text = CStr(objCont.CurrentPos(2) - StartYPosition)
        End If
        'Retest only active while the offset stays within the tester's correction range
        cmdReset.Enabled = ((objMotion.CurrentEDOffset - StartingEDOffset) > -objTester.MaxBarShift) And ((objMotion.CurrentEDOffset - StartingEDOffset) < objTester.MaxBarShift)
    End Sub
End Class
