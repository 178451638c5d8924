Option Strict Off
Option Explicit On
Imports PreampBaseNET

Friend Class frmProbeCard
	
	Private Const ErrModID As String = "frmProbeCard: "
	
	Enum MUXCOMBO As Short
		TSTREF = 1
		TSTREFpGND = 241
		TSTREFnGND = 240
		rd2pt = 247
		rdup = 50
		rddown = 84
		DFH2PT = 252
		DFH4PT = 153
		ELGA2PT = 253
		ELGA4PT = 186
		ELGB2PT = 254
		ELGb4PT = 219
		iso = 248
		GND = 255
	End Enum
	''' <summary>
	''' The check state goes to FrontEndPowerON as its number. Measurement type and bias can be
	''' edited only while power is off.
	''' </summary>
	Private Sub chkQSTReadBias_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkQSTReadBias.CheckedChanged
		objMotion.FrontEndPowerON(chkQSTReadBias.CheckState)
		If chkQSTReadBias.CheckState = 0 Then
			cmbMeasType.Enabled = True
			txtBias.Enabled = True
		Else
			cmbMeasType.Enabled = False
			txtBias.Enabled = False
		End If
	End Sub
	
	Private Sub cmbMeasType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbMeasType.SelectedIndexChanged
		'**********************************************************************************
		'Purpose : Sets whether it is a two-point or a four point measurement
		'**********************************************************************************
		objTester.MeasType = cmbMeasType.SelectedIndex
	End Sub
	
	Private Sub cmdAlignmentMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAlignmentMenu.Click
		If gfMain Is Nothing OrElse gfMain.IsDisposed Then
			gfMain = New frmMain
		End If
		gfMain.Show()
		gfMain.BringToFront()
	End Sub
	
	''' <summary>
	''' The second bump offset needs a bump on the Bottom edge or later. CLR comes from the encoder
	''' when CorrectYPosition is set, otherwise from the current position.
	''' </summary>
	Private Sub cmdCalc2ndBumpOffset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCalc2ndBumpOffset.Click
		Dim CLR As Single
		If objTester.CorrectYPosition Then
			CLR = objCont.EncoderDistance(2, 32000) 'returns the encoder value for the requested axis - only for vel > 1mm/s, else 0
		Else
			CLR = objCont.CurrentPos(2)
		End If
		
		Dim ax As Short
		ax = 0
		
		' 1. Default to Bottom Moving Slider as reference to CorrectYPositions
		If objMotion.LastBumpedEdge < EdgeE.Bottom Then
			Call gUserMSGBox("2nd bump offset should be calculated after bumping the 2nd edge.", MsgBoxStyle.OKOnly, "Barcont")
			Exit Sub
		End If
		
		' 2. Then use the left slider
		If (objMotion.CurrentState And clsMotion.MOTIONSTATE.Stress) = 0 Then
			'   To correct for tilt and present yaw error when doing 2nd bump
			'   CurrentEdofferror =[ CLR -Distance of left slider from YPositionOffset] - NthOffset of the Left slider
			'   Same like for top bump
			objMotion.CurrentEDOffset = CLR + objBar.HeadOffset(objMotion.BarType, objMotion.BarLength) - (OffsetDueToNthSlider(ax, True) + objMotion.YTestPositionOffset)
		Else
			objMotion.CurrentEDOffset = CLR + objBar.HeadOffset(objMotion.BarType, objMotion.BarLength) - OffsetDueToNthSlider(-1, False)
		End If
		'Store results to EEPROM registers
		' We use a 4byte parameter now, so only be concerned with the bump offsets
		objTester.DBYProbeOffset = objMotion.CurrentEDOffset
		txt2ndBumpYOffset.Text = CStr(objTester.DBYProbeOffset)
	End Sub
	
    ''' <summary>
    ''' Tilt is the Z error per unit of Y travel, scaled by 10^6 and rounded to 2 places. The
    ''' current Y must differ from ProbeHeightY.
    ''' </summary>
    Private Sub cmdCalcArmTilt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCalcArmTilt.Click

        Try

            'Calculates the probe card arms tilt with respect to the Z Plane

            objTester.ArmTilt = Math.Round(CDbl(((objCont.CurrentPos(3) - objBar.BarHeight - objMotion.ZTestProbesPosition()) * 1000000) / (objCont.CurrentPos(2) - objTester.ProbeHeightY)), 2)

            txtArmTilt.Text = CStr(objTester.ArmTilt)


        Catch excp As Exception

            ExceptionHandler("cmdCalcArmTilt_Click", excp, ErrModID)

        End Try

    End Sub
	
    ''' <summary>
    ''' The probe position is kept relative to the bar: Z 12.5 with a bar height of 2.0 stores 10.5.
    ''' The holding-height check also runs when the user cancels.
    ''' </summary>
    Private Sub cmdCalculateProbeHeight_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCalculateProbeHeight.Click

        Dim Msg As String
        Dim Style As MsgBoxStyle
        Dim Button As MsgBoxResult
        Dim sTitle As String

        Try

            'Purpose: User moves the bar up in Z until first contact occurs. Then this function is called.

            Msg = "Currently the bar must be at the position of first contact with the probe card and the bar height should have been defined." & vbCrLf & "Press OK to Continue, or CANCEL to keep the current Z Probe Position"

            Style = MsgBoxStyle.Question Or MsgBoxStyle.OkCancel
            Button = gUserMSGBox(Msg, Style, "Barcont")

            If Button = MsgBoxResult.Ok Then

                objMotion.ZTestProbesPosition = CSng(objCont.CurrentPos(3) - objBar.BarHeight)

                objTester.ProbeHeightY = CSng(objCont.CurrentPos(2))

                txtProbesHeight.Text = CStr(objMotion.ZTestProbesPosition())
                txtProbeHeightY.Text = CStr(objTester.ProbeHeightY)

            End If

            'Issue a warning when the Z holding height is lower than the sum of zprobeposition, bar height and 0 pt offset
            'The holding height in BarCont is the negative of that used in the distance board.
            'Therefore to comply with the original comment the sign of the holding height in BarCont has changed.
            If objMotion.ZTestProbesPosition() + objBar.BarHeight + objTester.ZeroPointOffset > objCont.HoldingHeight Then
                sTitle = "Your holding height is higher than Probe Position + 0 point Offset. Please change Z Holding Height in Motion Dist Board EEPROM to " & CStr(objBar.BarHeight + objMotion.ZTestProbesPosition() + objTester.ZeroPointOffset) & " or lower."
                Style = Microsoft.VisualBasic.MsgBoxStyle.Exclamation
                Msg = "Barcont"
                Call gUserMSGBox(sTitle, Style, Msg)
            End If

        Catch excp As Exception

            ExceptionHandler("cmdCalculateProbeHEight_Click", excp, ErrModID)

        End Try

    End Sub
	
    ''' <summary>
    ''' SetProbeYPosition is run with the bar_in_UTA bit cleared, so it computes as if the bar were
    ''' not in the UTA. The saved state is then put back.
    ''' </summary>
    Private Sub cmdCalcYProbePos_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCalcYProbePos.Click
        ' The purpose is so that the measurement of the cards position match the location that its probe arms were
        ' originally aligned.
        Try

            Dim temp As Short
            temp = objMotion.CurrentState
            objMotion.CurrentState = objMotion.CurrentState And Not clsMotion.MOTIONSTATE.Stress
            objMotion.SetProbeYPosition(False)
            objMotion.CurrentState = temp
            txtProbeCardYLocation.Text = CStr(objMotion.YTestPositionOffset)

        Catch excp As Exception

            ExceptionHandler("cmdCalcYProbePos_Click", excp, ErrModID)

        End Try

    End Sub

	Private Sub cmdCloseForm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCloseForm.Click
		Me.Close()
	End Sub
	
	''' <summary>
	''' This is allowed only before the second bump. After the second bump the offset goes through
	''' the 2nd bump calculation instead.
	''' </summary>
	Private Sub cmdCorrectProbePos_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCorrectProbePos.Click
		' Modify stored Probe Y location to correct for pad variation.
		' only apply if next bump will be top or bottom.  Right AFTER the 2nd bump, we do this
		' automatically.  6/12/2002
		Dim YTPOTemp As Single
		If objMotion.LastBumpedEdge < EdgeE.Bottom Then
			YTPOTemp = objMotion.YTestPositionOffset
			' Val reads only the leading number and gives 0 for text that is not numeric, so such
			' input changes nothing. Example: an offset of 100 and a result of 0.5 give 100.5.
			objMotion.YTestPositionOffset = objMotion.YTestPositionOffset + Val(txtResult.Text)
			' A nonzero OPAdY is moved by the opposite of the change, so OPAdY plus the Y offset
			' stays the same. Example: OPAdY 20 becomes 19.5.
			If objTester.OPAdY <> 0 Then objTester.OPAdY = objTester.OPAdY - (objMotion.YTestPositionOffset - YTPOTemp)
			' copy to textbox in case 2nd bump follows
			txtProbeCardYLocation.Text = CStr(objMotion.YTestPositionOffset)
			' The result is reset so that a second click does not add the same offset again.
			txtResult.Text = CStr(0)
		Else
			Call gUserMSGBox("To apply pad seek offset after the 2nd bump, click 'Calculate 2nd bump Y offset' instead.", MsgBoxStyle.OKOnly, "Barcont")
		End If
	End Sub
	
    ''' <summary>
    ''' When QST exists, power must be on first. Without QST the search runs anyway.
    ''' </summary>
    Private Sub cmdFindFirstContact_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFindFirstContact.Click


        Try

            If Not QST Is Nothing Then
                If Not QST.QuasiParameters.ReadBias Then
                    Call gUserMSGBox("Turn enable power on checkBox first.", MsgBoxStyle.OKOnly, "Barcont")
                    Exit Sub
                End If
            End If

            cmdFindFirstContact.Enabled = False

            ' objMotion is given the result labels for live readings. The Finally block clears
            ' them, so objMotion keeps no reference to this form's labels.
            objMotion.CH0lbl = _lblRes_0
            objMotion.CH1lbl = _lblRes_1

            lbl0.Text = "CH 0"
            lbl1.Text = "CH 1"

            If objMotion.FindFirstContact() Then
                'no error and contact found
                MsgBox("Contact Detected", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal)
                ' contact_detected is set only when FindFirstContact returns True.
                objMotion.CurrentState = objMotion.CurrentState Or clsMotion.MOTIONSTATE.probing
            End If

            cmdFindFirstContact.Enabled = True

            Me.Activate()

        Catch excp As Exception

            ExceptionHandler("cmdFindFirstContact_Click", excp, ErrModID)

        Finally

            objMotion.CH0lbl = Nothing
            objMotion.CH1lbl = Nothing

        End Try

    End Sub
	
    ''' <summary>
    ''' The bar first goes to the absolute Z of probe position plus bar height plus align offset. It
    ''' then moves sliders times pitch along Y.
    ''' </summary>
    Private Sub cmdMoveNSliders_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMoveNSliders.Click

        Dim sliders As Short

        Try

            ' Cancel returns empty text, and Short.Parse then throws into the handler below. Zero
            ' moves nothing.
            sliders = Short.Parse(InputBox("Enter Number of Sliders To Move", "", "0"))

            If sliders <> 0 Then

                objCont.MoveDown(objMotion.ZTestProbesPosition + objBar.BarHeight + objTester.ZOffsetForProbeAlign - objCont.CurrentPos(3))

                ' The direction is negated when ReverseMotion is set. Example: 3 sliders at a
                ' pitch of 2.0 move 6.0 or -6.0.
                objCont.MoveIn((sliders * objBar.SliderPitch) * ((-1) ^ objBar.ReverseMotion))

            End If

        Catch excp As Exception

            ExceptionHandler("cmdMoveNSliders_Click", excp, ErrModID)

        End Try

    End Sub

    Private Sub cmdReadResistance_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReadResistance.Click

        Dim s() As String

        Try

            If Not QST Is Nothing Then
                If Not QST.QuasiParameters.ReadBias Then
                    Call gUserMSGBox("Turn enable power on checkBox first.", MsgBoxStyle.OKOnly, "Barcont")
                    Exit Sub
                End If
            End If


            ' The flag is set only for the duration of the GetResistance call.
            ProbeAlignResistanceMeasure = True


            ' The returned array needs at least 4 entries. Entry 0 is shown as CH 0 and entry 3 as
            ' CH 1.
            s = objMotion.GetResistance()

            _lblRes_0.Text = s(0)
            _lblRes_1.Text = s(3)

            ProbeAlignResistanceMeasure = False

        Catch excp As Exception

            ExceptionHandler("cmdReadResistance_Click", excp, ErrModID)

        End Try

    End Sub
	
    ''' <summary>
    ''' The setup file is written before the controller memory. PBarSave is shared through
    ''' UpdateProgressBar while the save runs.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Try
            cmdSave.Enabled = False
            PBarSave.Visible = True
            UpdateProgressBar = PBarSave

            objTester.WriteToSetupFile()

            ' And to the controller (0 = Disc, 1 = RAM and 2 = Disc (0) and RAM (1))
            objCont.CopyFieldsToEEprom(0)
            ' EESend sends the copied fields to the main EEPROM.
            objCont.BkBoard.mainEEPROM.EESend()
        Catch excp As Exception
            ExceptionHandler("cmdSave_Click", excp, ErrModID)
        Finally
            UpdateProgressBar = Nothing
            PBarSave.Visible = False
            cmdSave.Enabled = True
        End Try
    End Sub

    Private Sub frmProbeCard_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        Try
            ' This runs on every activation, so the Y-location controls follow ManualMode whenever
            ' the form comes to the front.
            cmdCalcYProbePos.Enabled = Not objMotion.ManualMode
            cmdCalc2ndBumpOffset.Enabled = Not objMotion.ManualMode
            txt2ndBumpYOffset.Enabled = Not objMotion.ManualMode
            txtProbeCardYLocation.Enabled = Not objMotion.ManualMode

        Catch excp As Exception
            ExceptionHandler("formActivate", excp, ErrModID)
        End Try
    End Sub

    Public Sub DefaultProcessAccel(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown


        ' KeyPreview is on, so every key pressed on the form passes through ProcessAccelerator.
        ProcessAccelerator(Me, eventArgs.KeyCode, My.Computer.Keyboard.ShiftKeyDown)

    End Sub

    Private Sub GenericTextLeave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)


        With CType(eventSender, TextBox)
            ' The text is handed over as a string, and any conversion happens in the property's
            ' setter.
            CallByName(objTester, CStr(.Tag), CallType.Let, .Text)
        End With

    End Sub
    ''' <summary>
    ''' Tag holds the exact name of an objTester property, and the property is read and written
    ''' late-bound by that name. The getter must not return Nothing, since ToString is called on the
    ''' result.
    ''' </summary>
    Private Sub BindTextBox(ByRef t As TextBox, ByVal fld As String)

        t.Tag = fld
        t.Text = CallByName(objTester, CStr(t.Tag), CallType.Get).ToString
        ' One Leave handler is added per call, and Load calls this once per box.
        AddHandler t.Leave, AddressOf GenericTextLeave

    End Sub
	
	Private Sub frmProbeCard_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            With Me
                ' Items must exist before SelectedIndex is set below. Setting it raises
                ' SelectedIndexChanged, which writes the same value back.
                cmbMeasType.Items.Clear()
                cmbMeasType.Items.Add("Reader 2-pt")
                cmbMeasType.Items.Add("Reader 4-pt")
                cmbMeasType.Items.Add("Writer 2-pt")
                cmbMeasType.Items.Add("AUX 2-pt")
                cmbMeasType.Items.Add("ELGA 2-pt")
                cmbMeasType.Items.Add("ELGB 2-pt")

                ' Index 0 is "Never".
                cmbTrigger.SelectedIndex = 0
                BindTextBox(txtResMin, "ResMin")
                BindTextBox(txtResMax, "ResMax")
                BindTextBox(txtMaximumdistance, "Find1ContactMaxDistance")
                BindTextBox(txtStepSize, "Find1ContactStepSize")
                BindTextBox(txtBias, "Bias")
                BindTextBox(txtVariation, "MaxResistanceVariation")
                BindTextBox(txtStep, "PadSeekYStep")
                BindTextBox(txtMaximumOffset, "PadSeekMaxOffs")
                BindTextBox(txtSkipDistance, "PadSeekSkipdistance")


                cmbMeasType.SelectedIndex = CInt(objTester.MeasType)
                txtZeroPointOffset.Text = CStr(objTester.ZeroPointOffset)
                txtZOffsetForBarAdjust.Text = CStr(objTester.ZOffsetForProbeAlign)
                txtArmTilt.Text = CStr(objTester.ArmTilt)
                txtProbeHeightY.Text = CStr(objTester.ProbeHeightY)
                txt2ndBumpYOffset.Text = CStr(objTester.DBYProbeOffset)
                txtProbesHeight.Text = CStr(objMotion.ZTestProbesPosition)
                txtProbeCardYLocation.Text = CStr(objMotion.YTestPositionOffset)

                'Added Zholdingheight to maintenence
                txtZHeight.Text = CStr(objCont.ZHeight)

                ' The resistance and first-contact buttons start disabled and are enabled only
                ' when QST exists.
                If Not (QST Is Nothing) Then
                    cmdReadResistance.Enabled = True
                    cmdFindFirstContact.Enabled = True
                End If


            End With


        Catch excp As Exception

            ExceptionHandler("Form_Load ", excp, ErrModID)

        End Try

    End Sub
	
	Private Sub frmProbeCard_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Dim Cancel As Boolean = eventArgs.Cancel
		Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        Try


            objMotion.BarType = objMotion.BarType

            'Enable channels
            If Not QST Is Nothing Then
                ' Bit 0 of ProbesAvailable enables CH 0 and bit 1 enables CH 1. Example: 2 enables
                ' only CH 1, and 3 enables both.
                FrontEndBoard.ChannelEnabled(0) = CBool(objTester.ProbesAvailable And 1)
                FrontEndBoard.ChannelEnabled(1) = CBool(objTester.ProbesAvailable And 2)
            End If


        Catch excp As Exception

            ExceptionHandler("QueryUnload", excp, ErrModID)

        Finally

            ' Cancel is written back unchanged, so this handler never stops the form from closing.
            eventArgs.Cancel = Cancel


        End Try

    End Sub
	
	Private Sub cmdSeekNow_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSeekNow.Click
		Dim ypos As Single
		' Purpose: Seek probe location (04/25/2002)
		If gUserMSGBox("Barcont will use saved Z Probe Height position. Do not proceed if Z probe Position was not detected yet on this probe card yet." & vbCrLf & "Barcont will now move in both directions from this Y position to find the contours of the pad. Do you wish to continue.", MsgBoxStyle.YesNo, "Barcont") = MsgBoxResult.Yes Then
			' SeekPads searches both ways from the current Y at the saved Z probe height. On
			' failure the result is 0, so Apply Offset then does nothing.
			If objMotion.SeekPads(ypos, lstSeekOutput) Then
				txtResult.Text = CStr(FormatPos(ypos))
			Else
				txtResult.Text = CStr(0)
			End If
		End If
	End Sub
	
	
	Private Sub txtBias_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBias.Leave
		' Purpose: update variable from textbox and send to disc
		
        Try

            If Not QST Is Nothing Then
                ' QST Only -- Constant Current Drive Test Level
                QST.QSTHardware.SetBias(2, CSng(objTester.Bias))
            End If

        Catch excp As Exception

            ExceptionHandler("ProbeCard: txtBias_LostFocus", excp, ErrModID)

        End Try

	End Sub
	
	
	Private Sub txtProbeCardYLocation_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtProbeCardYLocation.Leave
		' Purpose: update variable from textbox and send to disc
		
        Try

            Dim yoffs As Single
            yoffs = objMotion.YTestPositionOffset
            ' As in Apply Offset, a nonzero OPAdY absorbs the change. Text that is not numeric
            ' throws into the handler below.
            objMotion.YTestPositionOffset = CSng(txtProbeCardYLocation.Text)
            If objTester.OPAdY <> 0 Then
                objTester.OPAdY = objTester.OPAdY - (objMotion.YTestPositionOffset - yoffs)  ' I dont like this, but for now...
            End If

        Catch excp As Exception

            ExceptionHandler("txtProbeCardYLocation_LostFocus", excp, ErrModID)

        End Try

	End Sub
	
	
	Private Sub txtProbesHeight_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtProbesHeight.Leave
		' Purpose: update variable from textbox and send to disc
        Dim Msg As String
        Dim Style As MsgBoxStyle
        Dim Title As String


        Try

            ' This applies the same holding-height check as the probe height calculation.
            objMotion.ZTestProbesPosition = CSng(txtProbesHeight.Text)

            'Issue a warning when the Z holding height is lower than the sum of zprobeposition, bar height and 0 pt offset
            'The holding height in BarCont is the negative of that used in the distance board.
            'Therefore to comply with the original comment the sign of the holding height in BarCont has changed.
            If objMotion.ZTestProbesPosition() + objBar.BarHeight + objTester.ZeroPointOffset > objCont.HoldingHeight Then
                Msg = "Your holding height is higher than Probe Position + 0 point Offset. Please change Z Holding Height in Motion Dist Board EEPROM to " & CStr(objBar.BarHeight + objMotion.ZTestProbesPosition() + objTester.ZeroPointOffset) & " or lower."
                Style = Microsoft.VisualBasic.MsgBoxStyle.Exclamation
                Title = "Barcont"
                Call gUserMSGBox(Msg, Style, Title)
            End If

        Catch excp As Exception

            ExceptionHandler("txtProbeSHiehgt_LostFocus", excp, ErrModID)

        End Try

	End Sub
	
	Private Sub txtZHeight_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZHeight.Leave
		' Purpose: update variable from textbox and send to disc
        Try

            ' ZHeight is set on the controller by field name and reaches the EEPROM only on Save.
            Call objCont.Field("ZHeight", CSng(txtZHeight.Text))

        Catch excp As Exception

            ExceptionHandler("txtZHEight_LostFocus", excp, ErrModID)

        End Try

	End Sub
	
    Private Sub txtZeroPointOffset_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZeroPointOffset.Leave
        ' Purpose: update variable from textbox and send to disc
        Try
            objTester.ZeroPointOffset = CSng(txtZeroPointOffset.Text)
        Catch excp As Exception
            ExceptionHandler("txtZeroPointOffset_LostFocus", excp, ErrModID)
        End Try
    End Sub

    Private Sub txtZOffsetForBarAdjust_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZOffsetForBarAdjust.Leave
        ' Purpose: update variable from textbox and send to disc
        Try
            objTester.ZOffsetForProbeAlign = Single.Parse(txtZOffsetForBarAdjust.Text)
        Catch excp As Exception
            ExceptionHandler("txtZOffsetForBarAdjust_LostFocus", excp, ErrModID)
        End Try
    End Sub

    Private Sub txtArmTilt_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtArmTilt.Leave
        ' Purpose: update variable from textbox
        objTester.ArmTilt = Val(txtArmTilt.Text)
    End Sub

    Private Sub txtProbeHeightY_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtProbeHeightY.Leave
        ' Purpose: update variable from textbox and send to disc
        Try
            objTester.ProbeHeightY = Single.Parse(txtProbeHeightY.Text)
        Catch excp As Exception
            ExceptionHandler("txtProbeHeightY_LostFocus", excp, ErrModID)
        End Try
    End Sub

    Private Sub txt2ndBumpYOffset_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txt2ndBumpYOffset.Leave
        ' Purpose: update variable from textbox to run time structure
        Try
            objTester.DBYProbeOffset = Single.Parse(txt2ndBumpYOffset.Text)
        Catch excp As Exception
            ExceptionHandler("txt2ndBumpYOffset_LostFocus", excp, ErrModID)
        End Try
    End Sub
End Class
