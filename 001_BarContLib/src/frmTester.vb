' Provides the settings form for a global tester object, objTester. On load, it copies that
' object's values into the controls, and each control writes its value back when it changes or
' loses focus. Some text and check boxes are linked by property name through CallByName, using the
' name stored in Tag; the rest have their own handlers. LED controls share offsets from
' clsTester.LEDReg.AlignCAM, and the SWRefreshing flag stops intensity updates from feeding back
' into each other. When a protected-menu password is set, a group of controls starts disabled
' until the user double-clicks the form and enters that password.
Option Strict Off
Option Explicit On
Imports PreampBaseNET.clsTester

Friend Class frmTester
	Inherits System.Windows.Forms.Form
	'---Indicate that we are already refreshing the LED stuff and do not change the Values (keep as global)
	Dim SWRefreshing As Boolean
	'---Error Module name for reporting
	Const ErrModID As String = "frmTester: "
	'---Hotkeys to specify quick access to video and barcont formwindow
	Public cmdHotKey() As System.Windows.Forms.Button
    ''' <summary>
    ''' Shortcut labels, parallel to cmdHotKey by index: label i shows the key assigned through
    ''' button i.
    ''' </summary>
    Public lblSCut() As System.Windows.Forms.Label
    ''' <summary>
    ''' Holds cmbLED0 and cmbLED1, which select objTester.LED1 and LED2 respectively.
    ''' </summary>
    Public cmbLEDON() As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Stays False while the load handler fills the combos, so the LED handlers that check it
    ''' neither read nor power LEDs on those programmatic changes.
    ''' </summary>
    Dim _formLoaded As Boolean = False
	'-------------------------------------------------------

	Private Sub chkMoveToYPrecise_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkMoveToYPrecise.CheckedChanged
        objTester.CorrectYPosition = chkMoveToYPrecise.Checked
		
	End Sub
	
	Private Sub chkOCR_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkOCR.CheckedChanged
		objTester.OCREnable = chkOCR.Checked
		cmbOCRChannel.Enabled = objTester.OCREnable
	End Sub
	
	''' <summary>
	''' Each pocket check box owns one bit of ProbesAvailable: chkPocket0 is bit 0 (value 1) and
	''' chkPocket1 is bit 1 (value 2).
	''' </summary>
	Private Sub CHKPocket_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPocket1.CheckedChanged, chkPocket0.CheckedChanged
		
		Dim chk As CheckBox = eventSender
		Dim index As Integer = Array.IndexOf(New CheckBox() {chkPocket0, chkPocket1}, chk)
		' The bit is cleared first and then set again only if checked. For example,
		' ProbesAvailable 3 with chkPocket1 unchecked gives 3 And Not 2 = 1.
		objTester.ProbesAvailable = objTester.ProbesAvailable And Not (1 << index)
		If chk.Checked Then objTester.ProbesAvailable = objTester.ProbesAvailable Or (1 << index)
		
		' With no bits left, the channels are left as they were and only the message is shown.
		If objTester.ProbesAvailable = 0 Then
			gUserMSGBox("Both channels are disabled, please replace the probe card",  , "Barcont")
		Else
			If FrontEndBoard IsNot Nothing Then
				FrontEndBoard.ChannelEnabled(0) = ((objTester.ProbesAvailable And 1) <> 0)
				FrontEndBoard.ChannelEnabled(1) = ((objTester.ProbesAvailable And 2) <> 0)
			End If
		    ' Assigning the property to itself runs the BarLength setter again with its current
		    ' value, so whatever that setter derives is recomputed after the channel change.
		    objMotion.BarLength = objMotion.BarLength
		End If
	End Sub
	
	Private Sub chkStressProbes_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkStressProbes.CheckedChanged
		objTester.StressProbeCardPresent = chkStressProbes.Checked
	End Sub
	
	Private Sub cmbOCRLED_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbOCRLED.SelectedIndexChanged
		objTester.OCRLED = cmbOCRLED.SelectedIndex
	End Sub
	
	Private Sub cmbRepeatabilityReprobe_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbRepeatabilityReprobe.SelectedIndexChanged
		objTester.RepeatabilityReprobeOption = cmbRepeatabilityReprobe.SelectedIndex
	End Sub
	
	Private Sub cmbRestoreTrayMap_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbRestoreTrayMap.SelectedIndexChanged
		objTester.RestoreTrayMapOption = cmbRestoreTrayMap.SelectedIndex
	End Sub
	
	''' <summary>
	''' Maps combo position to slider count: 0 to 2, 1 to 4, 2 to 8, 3 to 1. The load handler
	''' applies the reverse mapping, so both must change together.
	''' </summary>
	Private Sub cmbStepNSliders_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbStepNSliders.SelectedIndexChanged
		Select Case cmbStepNSliders.SelectedIndex
			Case 0
				objTester.StepNSliders = 2
			Case 1 
				objTester.StepNSliders = 4
			Case 2
				objTester.StepNSliders = 8
			Case 3
				objTester.StepNSliders = 1
		End Select
	End Sub
    
	Private Sub cmdAlignmentMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAlignmentMenu.Click
        ' A closed form is disposed and cannot be shown again, so a new instance is created in
        ' that case.
        If gfMain Is Nothing OrElse gfMain.IsDisposed Then gfMain = New frmMain
		
		gfMain.Show()
		gfMain.BringToFront()
		
	End Sub
	
	Private Sub cmdCategoryNames_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCategoryNames.Click
		Dim Dialog As New frmGenericTDB
		' Opens a non-modal grid editor over objTester.TestOutcomes with four column definitions;
		' this form does not wait for it to close.
		Dialog.SetGrid("Test Outcomes", objTester.TestOutcomes, New frmGenericTDB.ColAttributes() {New frmGenericTDB.ColAttributes(True, "Original", -1), New frmGenericTDB.ColAttributes(False, "Custom", -1), New frmGenericTDB.ColAttributes(False, "Auto", -1), New frmGenericTDB.ColAttributes(True, "-", 0)}, Nothing, Nothing)
		Dialog.Show()
	End Sub
	
	Private Sub cmdCloseForm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCloseForm.Click
		Me.Close()
	End Sub
	
	Private Sub cmdHotKey_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cmdHotKey_2.Click, _cmdHotKey_1.Click, _cmdHotKey_0.Click
		
		' The button's position in cmdHotKey picks which shortcut is set and which lblSCut label
		' shows it.
		Dim index As Short = System.Array.IndexOf(cmdHotKey, eventSender)
		
		Dim key As Keys = ReadKeyPress
		' Escape or no key cancels, leaving the current shortcut and label unchanged.
		If (key = Keys.Escape) Or (key = Keys.None) Then Exit Sub
		
		Select Case index
			Case 0
				objTester.VideoShortcutOn = key
			Case 1
				objTester.VideoShortCutOff = key
			Case 2
				objTester.fMainSCut = key
		End Select
        lblSCut(index).Text = ASCIItoSTR(CShort(key))
	End Sub
	
	''' <summary>
	''' The result of each dialog is read from PasswordEntered after the dialog closes. When no
	''' password exists yet, it is set to empty so the old-password check passes without asking.
	''' </summary>
	Private Sub cmdProtectedMenuPassword_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProtectedMenuPassword.Click
		Dim pdlg As New frmPassword
        Dim foundpassword As String
        If objTester.ProtectMenuPassword = "" Then
            PasswordEntered = ""
        Else
            pdlg.Text = "Confirm Old Password"
            pdlg.ShowDialog(Me)
        End If

        If PasswordEntered = objTester.ProtectMenuPassword Then
            pdlg = New frmPassword
            pdlg.Text = "Enter New Password for Protected Menus"
            pdlg.ShowDialog(Me)
            ' The first entry is saved before the confirm dialog runs, because that dialog
            ' replaces PasswordEntered.
            foundpassword = PasswordEntered
            pdlg = New frmPassword
            pdlg.Text = "Confirm New Password for Protected Menus"
            pdlg.ShowDialog(Me)
            If foundpassword = PasswordEntered Then
                ' An empty new password clears the protection, and the button image then switches
                ' back to unchecked.
                objTester.ProtectMenuPassword = PasswordEntered
                cmdProtectedMenuPassword.Image = IIf(objTester.ProtectMenuPassword <> "", My.Resources.checked, My.Resources.unchecked)
            Else
                gUserMSGBox("The two passwords did not match. Please try again.", MsgBoxStyle.Exclamation, "Barcont")
            End If
        Else
            gUserMSGBox("Old Password is incorrect", MsgBoxStyle.Exclamation, "Barcont")
        End If
	End Sub
	
	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        ' The button stays disabled while the setup file is written so it cannot be clicked again
        ' mid-write. Finally re-enables it and clears UpdateProgressBar even when the write
        ' throws.
        cmdSave.Enabled = False
		Try
			objTester.WriteToSetupFile()
		Catch ex As Exception
			ExceptionHandler("cmdSave_" & "Click", ex, ErrModID)
		Finally
			UpdateProgressBar = Nothing
			cmdSave.Enabled = True
		End Try
	End Sub
	
	''' <summary>
	''' Follows the same old, new and confirm sequence as the protected-menu password, but for
	''' objTester.TechPassword.
	''' </summary>
	Private Sub cmdTechnicianPassword_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTechnicianPassword.Click
        Dim foundpassword As String

        If objTester.TechPassword = "" Then
            PasswordEntered = ""
        Else
            Dim passwordchk As New frmPassword
            passwordchk.Text = "Confirm Old Password"
            passwordchk.ShowDialog(Me)
        End If

        If PasswordEntered = objTester.TechPassword Then

            Dim pdlg As New frmPassword
            pdlg.Text = "Enter New Password for Technician"
            pdlg.ShowDialog(Me)

            Dim pdlg2 As New frmPassword
            foundpassword = PasswordEntered 'Cannot touch this password until we know if it was clicked
            pdlg2.Text = "Confirm New Password for Technician"
            pdlg2.ShowDialog(Me)

            ' Pumps messages until fPasswordDone becomes true before comparing the two entries.
            Do While Not fPasswordDone
                Application.DoEvents()
            Loop
            If foundpassword = PasswordEntered Then
                objTester.TechPassword = PasswordEntered
                cmdTechnicianPassword.Image = IIf(objTester.TechPassword <> "", My.Resources.checked, My.Resources.unchecked)
            Else
                gUserMSGBox("The two passwords did not match. Please try again.", MsgBoxStyle.Exclamation, "Barcont")
            End If
        Else
            gUserMSGBox("Old Password is incorrect", MsgBoxStyle.Exclamation, "Barcont")
        End If
	End Sub
	
    Private Sub frmTester_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DoubleClick
        ' Does nothing when no protected-menu password is set, since the controls were never
        ' locked.
        If objTester.ProtectMenuPassword <> "" Then
            If InputBox("Please enter protected menu password to unlock controls") = objTester.ProtectMenuPassword Then
                EnableProtectedMenu()
            End If
        End If
    End Sub

    Public Sub DefaultProcessAccel(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Call ProcessAccelerator(Me, eventArgs.KeyCode, My.Computer.Keyboard.ShiftKeyDown)
    End Sub

    ''' <summary>
    ''' Called with False on load to lock the protected controls and with the default True to unlock
    ''' them. txtCredence is enabled only when unlocking and chkRetestSlider is checked.
    ''' </summary>
    Private Sub EnableProtectedMenu(Optional ByVal doenable As Boolean = True)
        cmbStepNSliders.Enabled = doenable
        chkPocket0.Enabled = doenable
        chkPocket1.Enabled = doenable
        chkStressProbes.Enabled = doenable
        cmdHotKey(0).Enabled = doenable
        cmdHotKey(1).Enabled = doenable
        cmdHotKey(2).Enabled = doenable
        txtOperWindowTimeOut.Enabled = doenable
        chkUseBarcontCustomLogging.Enabled = doenable
        chkIncludeQuote.Enabled = doenable
        chkLogNAForUntestedHeads.Enabled = doenable
        chkRetestSlider.Enabled = doenable
        chkEnableMiscontactSkip.Enabled = doenable
        txtContactMax.Enabled = doenable
        txtContactMin.Enabled = doenable
        txtCredence.Enabled = doenable And chkRetestSlider.CheckState
        cmbRepeatabilityReprobe.Enabled = doenable
    End Sub

    Private Sub frmTester_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The control arrays are built first because every later step and handler indexes
        ' cmdHotKey, lblSCut and cmbLEDON.
        Try

            'Initialization
            cmdHotKey = New System.Windows.Forms.Button() {_cmdHotKey_0, _cmdHotKey_1, _cmdHotKey_2}
            lblSCut = New System.Windows.Forms.Label() {_lblSCut_0, _lblSCut_1, _lblSCut_2}
            cmbLEDON = New System.Windows.Forms.ComboBox() {cmbLED0, cmbLED1}

            'Other combo populations
            cmbOCRChannel.Items.Clear()
            cmbOCRChannel.Items.Insert(0, "Ch 0")
            cmbOCRChannel.Items.Insert(1, "Ch 1")
            cmbOCRChannel.Items.Insert(2, "Ch 2")
            cmbOCRChannel.Items.Insert(3, "Ch 3")
            cmbOCRChannel.Items.Insert(4, "Ch 4")
            cmbOCRChannel.Items.Insert(5, "Ch 5")
            cmbOCRChannel.Items.Insert(6, "Ch 6")
            cmbOCRChannel.Items.Insert(7, "Ch 7")

            cmbHoldSensor.Items.Clear()
            cmbHoldSensor.Items.Insert(0, "OFF")
            cmbHoldSensor.Items.Insert(1, "USE TO SKIP BARS")
            cmbHoldSensor.Items.Insert(2, "USE TO STOP TEST")

            cmbRestoreTrayMap.Items.Clear()
            cmbRestoreTrayMap.Items.Insert(0, "ASK")
            cmbRestoreTrayMap.Items.Insert(1, "LOAD")
            cmbRestoreTrayMap.Items.Insert(2, "RESET")

            cmbRepeatabilityReprobe.Items.Clear()
            cmbRepeatabilityReprobe.Items.Add("REPROBE SLIDER")
            cmbRepeatabilityReprobe.Items.Add("RELOAD BAR")

            Dim index As Short
            Dim capstring As String
            Dim lednameindex As Short

            ' LED captions are written into existing items at matching positions. cmbLEDSelection
            ' uses position index, while both LED-on combos and cmbOCRLED use index + 1, so their
            ' item 0 is not touched here.
            For index = 0 To cmbLEDSelection.Items.Count - 1
                ' Name index 0 maps to clsTester.LEDReg.AlignCAM. Item 0 reads "1 - " followed by that
                ' name.
                lednameindex = index + clsTester.LEDReg.AlignCAM
                capstring = objTester.getledname(lednameindex)
                capstring = index + 1 & " - " & capstring
                ' Example: index 2 reads the name at AlignCAM + 2, builds "3 - name", and writes
                ' it to position 3 here and position 2 in cmbLEDSelection.
                cmbLEDON(0).Items.Item(index + 1) = capstring
                cmbLEDON(1).Items.Item(index + 1) = capstring
                cmbOCRLED.Items.Item(index + 1) = capstring
                cmbLEDSelection.Items.Item(index) = capstring
            Next
            txtVacuumWait.Text = CStr(objTester.VacuumWait)
            cmbHoldSensor.SelectedIndex = CInt(objTester.HoldSensor)
            cmbOCRChannel.SelectedIndex = CInt(objTester.OCRChannel)
            txtOCRDelay.Text = CStr(objTester.OCRDelay)
            chkStressProbes.Checked = objTester.StressProbeCardPresent
            chkMoveToYPrecise.Checked = objTester.CorrectYPosition

            ' From here on, each Bind call stores the objTester property name in Tag, loads its
            ' current value, and wires a Leave handler that writes it back.
            BindTextBox(txtSetupFolder, "SetupPath")
            BindTextBox(txtOperWindowTimeOut, "OperatorWindowTimeOut")
            lblTrayFileValue.Text = objTester.TraySetup

            BindCheckBox(chkLogNAForUntestedHeads, "LogNAForUntestedHeads")
            BindCheckBox(chkHoldingHeightforER, "MoveToHoldingHeightForER")
            BindCheckBox(chkShowMainMenu, "ShowAlignMenuonStartup")
            BindCheckBox(chkRefocusOnFail, "RefocusOCR")

            BindCheckBox(chkEnableMiscontactSkip, "SkipHeadOnMiscontact")
            BindCheckBox(chkRetestSlider, "ReprobeSliderIfFailed")
            cmbRestoreTrayMap.SelectedIndex = objTester.RestoreTrayMapOption

            BindTextBox(txtXbarpickupoffset, "XBarPickupOffset")

            BindTextBox(txtContactMin, "ContactResMin")
            BindTextBox(txtContactMax, "ContactResMax")
            cmbRepeatabilityReprobe.SelectedIndex = objTester.RepeatabilityReprobeOption

            BindTextBox(txtCredence, "VerifyCredence")

            BindTextBox(txtRefocusAmplitude, "RefocusAmplitude")
            BindTextBox(txtRefocusStep, "RefocusStep")
            BindTextBox(txtOCRLedIntensity, "OCRLEDIntensity")
            ' Setting Checked can raise CheckedChanged, which rewrites the same bit into
            ' ProbesAvailable and refreshes the front-end channels.
            chkPocket0.Checked = (objTester.ProbesAvailable And 1) <> 0
            chkPocket1.Checked = (objTester.ProbesAvailable And 2) <> 0
            chkOCR.Checked = objTester.OCREnable
            lblSCut(0).Text = ASCIItoSTR(CShort(objTester.VideoShortcutOn))
            lblSCut(1).Text = ASCIItoSTR(CShort(objTester.VideoShortCutOff))
            lblSCut(2).Text = ASCIItoSTR(CShort(objTester.fMainSCut))

            ' Reverse of the mapping in cmbStepNSliders_SelectedIndexChanged. A count other than
            ' 1, 2, 4 or 8 leaves the combo unchanged.
            index = objTester.StepNSliders
            Select Case index
                Case 2
                    cmbStepNSliders.SelectedIndex = 0
                Case 4
                    cmbStepNSliders.SelectedIndex = 1
                Case 8
                    cmbStepNSliders.SelectedIndex = 2
                Case 1
                    cmbStepNSliders.SelectedIndex = 3
            End Select

            ' OCR can be switched on only when the video license includes the vSoftOCR9 bit.
            chkOCR.Enabled = CBool(objVideo.VideoLicenses And clsVideo.vLicenseBits.vSoftOCR9)
            cmbOCRLED.SelectedIndex = CInt(objTester.OCRLED)
            cmbOCRChannel.Enabled = CBool(objTester.OCREnable)
            ' Reverse of cmbLEDON_SelectedIndexChanged: LED1 = AlignCAM + 2 selects position 3.
            ' These changes are ignored by the handler because _formLoaded is still False.
            cmbLEDON(0).SelectedIndex = (objTester.LED1 - clsTester.LEDReg.AlignCAM) + 1
            cmbLEDON(1).SelectedIndex = (objTester.LED2 - clsTester.LEDReg.AlignCAM) + 1

            ' Set before choosing entry 0 so cmbLEDSelection_SelectedIndexChanged runs and fills
            ' the intensity and name controls.
            _formLoaded = True
            cmbLEDSelection.SelectedIndex = 0
            If objTester.TechPassword <> "" Then
                cmdTechnicianPassword.Image = My.Resources.checked
            End If
            If objTester.ProtectMenuPassword <> "" Then
                cmdProtectedMenuPassword.Image = My.Resources.checked
            End If

            ' Controls load enabled, so they are locked here whenever a protected-menu password
            ' exists.
            If objTester.ProtectMenuPassword <> "" Then
                EnableProtectedMenu(False)
            End If

        Catch ex As Exception

            ExceptionHandler("From_" & "load", ex, ErrModID)

        Finally
            ' Also set on failure, so the LED handlers work even if loading stopped partway.
            _formLoaded = True
        End Try
    End Sub
	
	''' <summary>
	''' Shared Leave handler for bound text boxes. It assigns the raw text to the property named in
	''' Tag, and conversion errors are reported rather than raised.
	''' </summary>
	Private Sub GenericTextLeave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim ToAssign As TextBox = eventSender
		Try
			CallByName(objTester, CStr(ToAssign.Tag), CallType.Let, ToAssign.Text)
		Catch ex As Exception
			ExceptionHandler("GenericText_" & "Leave", ex, ErrModID)
		End Try
	End Sub
	
	Private Sub BindTextBox(ByRef t As TextBox, ByVal fld As String)
		t.Tag = fld
		t.Text = CallByName(objTester, CStr(t.Tag), CallType.Get).ToString
		AddHandler t.Leave, AddressOf GenericTextLeave
	End Sub
	
	''' <summary>
	''' Unlike the text boxes, the value is written back on Leave rather than on CheckedChanged, so
	''' a change is stored only once focus leaves the box.
	''' </summary>
	Private Sub BindCheckBox(ByRef t As CheckBox, ByVal fld As String)
		t.Tag = fld
		t.Checked = CBool(CallByName(objTester, CStr(t.Tag), CallType.Get))
		AddHandler t.Leave, AddressOf GenericCheckBoxChanged
	End Sub
	
	Private Sub GenericCheckBoxChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim ToAssign As CheckBox = eventSender
		' Passes the CheckState enum value (0 unchecked, 1 checked, 2 indeterminate) to the named
		' property.
		CallByName(objTester, CStr(ToAssign.Tag), CallType.Let, ToAssign.CheckState)
	End Sub
	
	Private Sub cmbLEDSelection_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbLEDSelection.SelectedIndexChanged
		If _formLoaded Then
			' Setting the slider value raises ValueChanged, and the flag keeps UpdateLEDIntensity
			' from writing that value back to objTester.
			SWRefreshing = True
            txtIntensityControl.Text = CStr(objTester.LEDIntensity(cmbLEDSelection.SelectedIndex + clsTester.LEDReg.AlignCAM))
            ' The slider works in tenths, so an intensity of 4.5 becomes slider value 45.
            sldLEDIntensity.Value = 10 * objTester.LEDIntensity(cmbLEDSelection.SelectedIndex + clsTester.LEDReg.AlignCAM)
            txtLEDName.Text = objTester.getledname(cmbLEDSelection.SelectedIndex + clsTester.LEDReg.AlignCAM)
			SWRefreshing = False
		End If
	End Sub
	
	Private Sub chkRetestSlider_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRetestSlider.CheckedChanged
		Try
			' CBool of CheckState makes both checked and indeterminate enable txtCredence.
			txtCredence.Enabled = CBool(chkRetestSlider.CheckState)
		Catch ex As Exception
			ExceptionHandler("chkRetestSlideR_" & "Click", ex, ErrModID)
		End Try
	End Sub
	
	Private Sub txtIntensityControl_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIntensityControl.Leave
		If Not SWRefreshing Then
			Try
				' Typed text drives the slider, and the slider's ValueChanged stores the
				' intensity. For example, "4.5" gives slider 45. Non-numeric or out-of-range input
				' is reported by the handler.
				sldLEDIntensity.Value = 10 * CDbl(txtIntensityControl.Text)
			Catch ex As Exception
				ExceptionHandler("txtIntensityControl_" & "Leave", ex, ErrModID)
			End Try
		End If
	End Sub
	
	''' <summary>
	''' Both slider events use the same update, so dragging and programmatic value changes are
	''' stored alike.
	''' </summary>
	Private Sub sldLEDIntensity_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles sldLEDIntensity.ValueChanged
		Call UpdateLEDIntensity()
	End Sub
	
	Private Sub sldLEDIntensity_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles sldLEDIntensity.Scroll
		Call UpdateLEDIntensity()
	End Sub
	
	Private Sub UpdateLEDIntensity()
		If Not SWRefreshing Then
			' The LED is the one chosen in cmbLEDSelection, offset by AlignCAM. Slider 45 stores
			' 4.5.
			objTester.LEDIntensity(cmbLEDSelection.SelectedIndex + clsTester.LEDReg.AlignCAM) = sldLEDIntensity.Value / 10
			' The flag is raised around the text update so the text and slider do not chase each
			' other.
			SWRefreshing = True
            txtIntensityControl.Text = CStr(CDbl(sldLEDIntensity.Value) / 10)
			SWRefreshing = False
		End If
	End Sub
	
	Private Sub cmbLEDON_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbLED1.SelectedIndexChanged, cmbLED0.SelectedIndexChanged
		
		If _formLoaded Then
			If eventSender Is cmbLED0 Then
				' Position 1 maps to AlignCAM, so position 0 gives AlignCAM - 1. Both LEDs are
				' powered again after either changes.
				objTester.LED1 = clsTester.LEDReg.AlignCAM + cmbLEDON(0).SelectedIndex - 1
			Else
				objTester.LED2 = clsTester.LEDReg.AlignCAM + cmbLEDON(1).SelectedIndex - 1
			End If
			objTester.PowerLEDs(objTester.LED1, objTester.LED2)
		End If
	End Sub
	

    ''' <summary>
    ''' Renames the selected LED in objTester, then rewrites its caption in all four combos at the
    ''' same positions the load handler uses.
    ''' </summary>
    Private Sub txtLEDName_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtLEDName.Leave
        Try
            Dim LedName As String = CStr(txtLEDName.Text)
            Dim chX As Short = CShort((cmbLEDSelection.SelectedIndex))
            objTester.Letledname(chX + clsTester.LEDReg.AlignCAM, LedName)
            LedName = chX + 1 & " - " & CStr(LedName)
            cmbLEDSelection.Items.Item(chX) = LedName
            cmbLEDON(0).Items.Item(chX + 1) = LedName
            cmbLEDON(1).Items.Item(chX + 1) = LedName
            cmbOCRLED.Items.Item(chX + 1) = LedName
        Catch ex As Exception
            ExceptionHandler("txtledname_" & "LostFocus", ex, ErrModID)
        End Try
    End Sub

    Private Sub txtVacuumWait_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtVacuumWait.Leave
        Try
            ' CShort throws on non-numeric or out-of-range text, and that error is reported here.
            objTester.VacuumWait = CShort(txtVacuumWait.Text)
        Catch ex As Exception
            ExceptionHandler("txtVacuumWait_" & "Leave", ex, ErrModID)
        End Try
    End Sub

    Private Sub txtOCRDelay_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOCRDelay.Leave
        Dim OCRDelay As Double
        ' Val never throws on text: it reads leading digits, so "12abc" gives 12 and "abc" gives
        ' 0. Only CShort overflow above 32767 reaches the Catch.
        OCRDelay = Val(txtOCRDelay.Text)
        Try
            objTester.OCRDelay = CShort(OCRDelay)
        Catch ex As Exception
            ExceptionHandler("txtOCRDelay_" & "Leave", ex, ErrModID)
        End Try
    End Sub

    Private Sub cmbHoldSensor_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbHoldSensor.SelectedIndexChanged
        ' Positions follow the items inserted on load: 0 OFF, 1 skip bars, 2 stop test.
        objTester.HoldSensor = cmbHoldSensor.SelectedIndex
    End Sub

    Private Sub cmbOCRChannel_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbOCRChannel.SelectedIndexChanged
        ' Positions 0 to 7 correspond to "Ch 0" to "Ch 7" as inserted on load.
        objTester.OCRChannel = cmbOCRChannel.SelectedIndex
    End Sub

    Private Sub chkUseBarcontCustomLogging_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseBarcontCustomLogging.CheckedChanged

    End Sub

    Private Sub txtOCRLedIntensity_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOCRLedIntensity.TextChanged

    End Sub
End Class
