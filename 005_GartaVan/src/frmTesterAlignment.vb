' Lets an operator read the current axis positions and store them as named setpoints on the shared
' objTester, objMotion and objCont objects, then persist them. The typical flow is to capture a
' nozzle point and a camera point, which ticks the two chkOffsetFind boxes. The timer then enables
' the X/Y offset buttons, which turn the two points into a nozzle-to-camera offset and, when
' chkUpdate is ticked, shift the dependent setpoints by the change. Text boxes write edited values
' back on Leave, cmdMoveTo jogs an axis to a number or a named setpoint, and cmdSave writes
' everything to the setup file and EEPROMs.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class frmTesterAlignment
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Set only from the chkOffsetFind boxes. Both must be True before the offset buttons compute
	''' anything, and the timer uses them to enable those buttons.
	''' </summary>
	Dim gotNozzleCoordinates, gotCameraCoordinates As Boolean
	''' <summary>
	''' Positions captured by cmdNozzlePos_Click and cmdCamPos_Click. They keep their last values
	''' after the matching box is unticked; only the labels are cleared.
	''' </summary>
	Dim Xcamera, Ycamera, Xnozzle, Ynozzle As Single
	''' <summary>
	''' Control arrays built in the Load handler. cmbMoveTo and cmdMoveTo use slots 1 to 4 so the
	''' index equals the axis number (1 X, 2 Y, 3 Z, 4 W), leaving slot 0 unset; chkOffsetFind uses
	''' slots 0 (nozzle) and 1 (camera).
	''' </summary>
	Public chkOffsetFind() As System.Windows.Forms.CheckBox
	Public cmbMoveTo() As System.Windows.Forms.ComboBox
	Public cmdMoveTo() As System.Windows.Forms.Button
	''' <summary>
	''' Module name passed to ExceptionHandler with the failing routine's name.
	''' </summary>
	Const errmodid As String = "frmTesterAlign"

    Private Sub chkOffsetFind_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _chkOffsetFind_0.CheckedChanged, _chkOffsetFind_1.CheckedChanged
        ' Array.IndexOf maps the sending checkbox back to its slot: 0 is the nozzle point, any
        ' other slot is the camera point.
        Dim Index As Integer = System.Array.IndexOf(chkOffsetFind, eventSender)
		If Index = 0 Then
			gotNozzleCoordinates = chkOffsetFind(Index).Checked
			' A box that is unticked disables itself, so it can be ticked again only through the
			' matching capture button.
			chkOffsetFind(Index).Enabled = chkOffsetFind(Index).Checked
			If Not gotNozzleCoordinates Then
				_lblX_0.Text = ""
				_lblY_0.Text = ""
			End If
		Else
			gotCameraCoordinates = chkOffsetFind(Index).Checked
			chkOffsetFind(Index).Enabled = chkOffsetFind(Index).Checked
			If Not gotCameraCoordinates Then
				_lblX_1.Text = ""
				_lblY_1.Text = ""
			End If
		End If
    End Sub

    Private Sub cmdCamPos_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCamPos.Click
        ' Axis 1 is X and axis 2 is Y, matching MoveToX and MoveToY in cmdMoveTo_Click.
        Xcamera = objMotion.CurrentPosition(1)
        Ycamera = objMotion.CurrentPosition(2)

        _lblX_1.Text = CStr(Xcamera)
        _lblY_1.Text = CStr(Ycamera)
        ' Ticking the box runs chkOffsetFind_checkedchanged, which sets gotCameraCoordinates and
        ' re-enables the box.
        chkOffsetFind(1).Checked = True
    End Sub


    Private Sub cmdHideArmX_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHideArmX.Click
        ' The hide-arm positions read objCont.CurrentPos, not objMotion.CurrentPosition, using the
        ' same 1 to 3 axis numbering.
        objTester.HideArmX = objCont.CurrentPos(1)
        txtHideArmX.Text = CStr(objTester.HideArmX)
    End Sub
    Private Sub cmdHideArmY_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHideArmY.Click
        objTester.HideArmY = objCont.CurrentPos(2)
        txtHideArmY.Text = CStr(objTester.HideArmY)
    End Sub
    Private Sub cmdHideArmZ_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHideArmZ.Click
        objTester.HideArmZ = objCont.CurrentPos(3)
        txtHideArmZ.Text = CStr(objTester.HideArmZ)
    End Sub

    Private Sub cmdNozzlePos_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNozzlePos.Click
        Xnozzle = objMotion.CurrentPosition(1)
        Ynozzle = objMotion.CurrentPosition(2)

        _lblX_0.Text = CStr(Xnozzle)
        _lblY_0.Text = CStr(Ynozzle)
        ' Sets gotNozzleCoordinates through the CheckedChanged handler; with a camera point also
        ' captured, the timer enables cmdXoffset and cmdYoffset.
        chkOffsetFind(0).Checked = True
    End Sub

    Private Sub cmdCalculateTrayBottom_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCalculateTrayBottom.Click
        Dim UserAnswer As MsgBoxResult
        Dim TrayType As Short
        Dim TrayBlockHeight As Single
        Try
            ' MsgBoxStyle.OkCancel (1) Or AbortRetryIgnore (2) gives 3, the YesNoCancel button
            ' set, so Yes, No and Cancel are the possible answers; Question adds the icon. Cancel
            ' matches no case and leaves TrayTableZPosition as it was.
            UserAnswer = gUserMSGBox("Click Yes if you are using a spacer of a known height." & vbCrLf & " Click NO if you finding TrayBottom position using existing tray setup.", MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Question, "AlveTec")
            Select Case UserAnswer
                Case MsgBoxResult.Yes
                    ' The InputBox text is converted implicitly under Option Strict Off; text that
                    ' does not convert throws and is reported by the Catch below. A height of zero
                    ' or less is ignored.
                    TrayBlockHeight = InputBox("Please enter the size of the gauge block under the nozzle", , "0")
                    If TrayBlockHeight > 0 Then
                        ' The tray bottom is the current Z plus the block height; for example, Z
                        ' 30.0 with a 5.0 block stores 35.0.
                        objMotion.TrayTableZPosition = objMotion.CurrentPosition(3) + TrayBlockHeight
                    End If
                Case MsgBoxResult.No
                    ' The user types a 1-based tray type and it is made 0-based for TrayTypes, so
                    ' entering 3 reads TrayTypes(2).
                    TrayType = Short.Parse(InputBox("Please enter the the Tray Type (1..N)", , 1)) - 1
                    UserAnswer = gUserMSGBox("Click Yes if there is a slider under the nozzle." & vbCrLf & " Click NO if the nozzle is touching the tray pocket directly.", MsgBoxStyle.SystemModal Or MsgBoxStyle.YesNo, "AlveTec")
                    If UserAnswer = MsgBoxResult.Yes Then
                        ' With a slider under the nozzle, the slider's Z size is added to the
                        ' tray's own height before the sum is added to the current Z.
                        TrayBlockHeight = TrayTypes(TrayType).ZtrayHeight + objSliderType.SliderSizeZ
                    Else
                        TrayBlockHeight = TrayTypes(TrayType).ZtrayHeight
                    End If
                    objMotion.TrayTableZPosition = objMotion.CurrentPosition(3) + TrayBlockHeight
            End Select
            ' Refreshed on every path, so a cancelled dialog simply redisplays the stored value.
            txtTrayBottomPosition.Text = CStr(objMotion.TrayTableZPosition)
        Catch ex As Exception
            ExceptionHandler("cmdCalculateTrayBottom", ex, errmodid)
        End Try
    End Sub

    Private Sub cmdCalcZPocketPos_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCalcZPocketPos.Click
        Dim UserAnswer As MsgBoxResult
        Try
            ' The same 1 Or 2 = YesNoCancel button set as in cmdCalculateTrayBottom_Click. Yes
            ' adds the slider thickness to the current Z, No stores the current Z, and Cancel
            ' keeps the old value.
            UserAnswer = gUserMSGBox("Click Yes if there is a slider on the nozzle." & vbCrLf & "Click No if nozzle contacts ZPocket directly.", MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.SystemModal, "AlveTec")
            Select Case UserAnswer
                Case MsgBoxResult.Yes
                    objMotion.ZPocketPos = objMotion.CurrentPosition(3) + objSliderType.SliderSizeZ
                Case MsgBoxResult.No
                    objMotion.ZPocketPos = objMotion.CurrentPosition(3)
            End Select
            txtZPocketPos.Text = CStr(objMotion.ZPocketPos)
        Catch ex As Exception
            ExceptionHandler("cmdCalcZPocketPos", ex, errmodid)
        End Try
    End Sub

    Private Sub cmdCloseForm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCloseForm.Click
        Me.Close()
    End Sub

    Private Sub cmdMoveTo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cmdMoveTo_4.Click, _cmdMoveTo_3.Click, _cmdMoveTo_2.Click, _cmdMoveTo_1.Click
        ' The sending button's slot is the axis number: 1 X, 2 Y, 3 Z, 4 W. A numeric combo text
        ' is an absolute target; any other text is matched against the named positions below.
        Dim Index As Integer = System.Array.IndexOf(cmdMoveTo, eventSender)
        Try
            Select Case Index
                Case 1
                    If IsNumeric(cmbMoveTo(Index).Text) Then
                        objCont.MoveToX(Single.Parse(cmbMoveTo(Index).Text))
                    Else
                        Select Case cmbMoveTo(Index).Text
                            Case "Nozzle->Cam"
                                ' Nozzle->Cam adds the X offset to the current X and Cam->Nozzle
                                ' subtracts it, so one of each returns to the start point.
                                objCont.MoveToX(objMotion.CurrentPosition(1) + objTester.NozzleCameraOffsetX)
                            Case "Cam->Nozzle"
                                objCont.MoveToX(objMotion.CurrentPosition(1) - objTester.NozzleCameraOffsetX)
                            Case Else
                                gUserMSGBox("Unrecognized Position Entered", MsgBoxStyle.SystemModal, "AlveTec")
                        End Select
                    End If
                Case 2
                    If IsNumeric(cmbMoveTo(Index).Text) Then
                        objCont.MoveToY(Single.Parse(cmbMoveTo(Index).Text))
                    Else
                        Select Case cmbMoveTo(Index).Text
                            Case "Nozzle->Cam"
                                objCont.MoveToY(objMotion.CurrentPosition(2) + objTester.NozzleCameraOffsetY)
                            Case "Cam->Nozzle"
                                objCont.MoveToY(objMotion.CurrentPosition(2) - objTester.NozzleCameraOffsetY)
                            Case "W-StageBump"
                                ' The Y named targets add or subtract half the slider's Y size.
                                ' For example, with a slider Y size of 4.0, Pocket0 goes to
                                ' YPocket0Pos - 2.0 and Pocket1 to YPocket1Pos + 2.0.
                                objCont.MoveToY(objTester.OCRBumpY + objSliderType.SliderSizeY / 2)
                            Case "OCR"
                                objCont.MoveToY(objMotion.OCRYPos)
                            Case "Pocket0"
                                objCont.MoveToY(objMotion.YPocket0Pos - objSliderType.SliderSizeY / 2)
                            Case "Pocket1"
                                objCont.MoveToY(objMotion.YPocket1Pos + objSliderType.SliderSizeY / 2)
                            Case "TestPocketCenter"
                                ' YPocket1Pos plus half the distance between the two pockets; for
                                ' example, YPocket0Pos 40.0 and YPocket1Pos 20.0 give 20.0 + 10.0
                                ' = 30.0.
                                objCont.MoveToY(objMotion.YPocket1Pos + Math.Abs(objMotion.YPocket0Pos - objMotion.YPocket1Pos) / 2)
                            Case Else
                                gUserMSGBox("Unrecognized Position Entered", MsgBoxStyle.SystemModal, "AlveTec")
                        End Select
                    End If
                Case 3
                    If IsNumeric(cmbMoveTo(Index).Text) Then
                        objCont.MoveToZ(Single.Parse(cmbMoveTo(Index).Text))
                    Else
                        Select Case cmbMoveTo(Index).Text
                            Case "HoldingHeight"
                                ' Z named targets are absolute stored heights, except
                                ' Pocket+Slider, which subtracts the slider's Z size from
                                ' ZPocketPos.
                                objCont.MoveToZ(objCont.HoldingHeight)
                            Case "Pocket+Slider"
                                objCont.MoveToZ(objMotion.ZPocketPos - objSliderType.SliderSizeZ)
                            Case "OCR"
                                objCont.MoveToZ(objMotion.OCRZPos)
                            Case "W-StageBump"
                                objCont.MoveToZ(objTester.OCRBumpZ)
                            Case Else
                                gUserMSGBox("Unrecognized Position Entered", MsgBoxStyle.SystemModal, "AlveTec")
                        End Select
                    End If
                Case 4
                    If IsNumeric(cmbMoveTo(Index).Text) Then
                        objCont.MoveToW(Single.Parse(cmbMoveTo(Index).Text))
                    Else
                        Select Case cmbMoveTo(Index).Text
                            Case "Nozzle->Cam"
                                ' The W axis is shifted by the X nozzle-camera offset;
                                ' cmdWPocketPos_Click and cmdWOCRBump_Click add the same X offset
                                ' when capturing.
                                objCont.MoveToW(objMotion.CurrentPosition(4) + objTester.NozzleCameraOffsetX)
                            Case "Cam->Nozzle"
                                objCont.MoveToW(objMotion.CurrentPosition(4) - objTester.NozzleCameraOffsetX)
                            Case "W-StageBump"
                                objCont.MoveToW(objTester.OCRBumpW)
                            Case "TestPocket"
                                ' TestPocket adds half the slider's X size and TestPocketCenter
                                ' adds 0.8 of it; with a slider X size of 2.0 they reach
                                ' WPocketLocation + 1.0 and + 1.6.
                                objCont.MoveToW(objMotion.WPocketLocation + objSliderType.SliderSizeX / 2)
                            Case "Unprobe"
                                ' Unprobe and Probe start from the same base, WProbeLocation plus
                                ' half the slider's X size. Unprobe adds ZeroPointOFfset and Probe
                                ' subtracts ProbeOverDrive.
                                objCont.MoveToW(objMotion.WProbeLocation + objSliderType.SliderSizeX / 2 + objTester.ZeroPointOFfset)
                            Case "Probe"
                                objCont.MoveToW(objMotion.WProbeLocation + objSliderType.SliderSizeX / 2 - objMotion.ProbeOverDrive)
                            Case "TestPocketCenter"
                                objCont.MoveToW(objMotion.WPocketLocation + objSliderType.SliderSizeX * 0.8!)
                            Case Else
                                gUserMSGBox("Unrecognized Position Entered", MsgBoxStyle.SystemModal, "AlveTec")
                        End Select
                    End If
            End Select
        Catch ex As Exception
            ExceptionHandler("gfTesterAlignment:cmdMoveTo", ex, errmodid)
        End Try

    End Sub

    Private Sub cmdOCRBumpY_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOCRBumpY.Click
        ' Stored as the current Y plus the Y offset, the same shift Nozzle->Cam applies. This is
        ' why cmdYoffset_Click shifts it when the offset changes.
        objTester.OCRBumpY = objMotion.CurrentPosition(2) + objTester.NozzleCameraOffsetY
        txtOCRBumpY.Text = CStr(objTester.OCRBumpY)
    End Sub

    Private Sub cmdOCRBumpZ_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOCRBumpZ.Click
        objTester.OCRBumpZ = objCont.CurrentPos(3)
        txtOCRBumpZ.Text = CStr(objTester.OCRBumpZ)
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        ' The button is disabled while saving so the save cannot be started again before it
        ' finishes. If objCont is Nothing, nothing is written.
        cmdSave.Enabled = False
        If Not objCont Is Nothing Then
            objCont.CopyFieldsToEEprom(0)
            objTester.WriteToSetupFile()
            ' Bit 3 of Features (value 8) decides whether the main EEPROM is sent. For example,
            ' Features = 12 gives 12 And 8 = 8, so the send is skipped; Features = 4 gives 0, so
            ' it runs.
            If (objCont.Features And 8) = 0 Then
                objCont.BkBoard.mainEEPROM.EESend()
            End If
            ' The W EEPROM is sent whatever the Features bit is, including fields 4 and 5 set by
            ' the W forward and reverse buttons.
            objCont.WEEPROM.EESend()
        End If
        cmdSave.Enabled = True
    End Sub

    Private Sub cmdSaveWForwPos_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSaveWForwPos.Click
        ' Field 4 holds the W forward position and field 5 the reverse one; the Load handler reads
        ' both back into the labels.
        objCont.WEEPROM.EESetField(4, CStr(objCont.CurrentPos(4)))
        lblWForward.Text = CStr(objCont.CurrentPos(4))
    End Sub

    Private Sub cmdSaveWRevPos_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSaveWRevPos.Click
        objCont.WEEPROM.EESetField(5, CStr(objCont.CurrentPos(4)))
        lblWReverse.Text = CStr(objCont.CurrentPos(4))
    End Sub

    Private Sub cmdWOCRBump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdWOCRBump.Click
        objTester.OCRBumpW = objMotion.CurrentPosition(4) + objTester.NozzleCameraOffsetX
        txtOCRBumpW.Text = CStr(objTester.OCRBumpW)
    End Sub

    Private Sub cmdWPocketPos_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdWPocketPos.Click
        ' Captured as the current W plus the X offset, so cmdXoffset_Click can re-base it when
        ' that offset changes.
        objMotion.WPocketLocation = objMotion.CurrentPosition(4) + objTester.NozzleCameraOffsetX
        txtWPocket.Text = CStr(objMotion.WPocketLocation)
    End Sub

    Private Sub cmdXoffset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdXoffset.Click
        Dim difference, delCam As Single
        Try
            ' The button is disabled during the calculation. If an exception skips the re-enable
            ' below, the timer re-enables it on its next tick while both points are still held.
            cmdXoffset.Enabled = False
            If Not gotNozzleCoordinates And Not gotCameraCoordinates Then
                gUserMSGBox("No valid nozzle and camera coordinates saved!", MsgBoxStyle.OkOnly, "AlveTec")
            ElseIf Not gotNozzleCoordinates Then
                gUserMSGBox("No valid nozzle coordinates saved!", MsgBoxStyle.OkOnly, "AlveTec")
            ElseIf Not gotCameraCoordinates Then
                gUserMSGBox("No valid camera coordinates saved!", MsgBoxStyle.OkOnly, "AlveTec")
            Else
                ' The new offset is the nozzle X minus the camera X, and difference is the old
                ' offset minus the new one.
                delCam = Xnozzle - Xcamera
                difference = objTester.NozzleCameraOffsetX - delCam
                objTester.NozzleCameraOffsetX = delCam
                If chkUpdate.Checked Then
                    ' Subtracting difference moves each dependent W setpoint from current + old
                    ' offset to current + new offset. For example, old offset 10.0, nozzle X 25.0
                    ' and camera X 14.5 give a new offset of 10.5 and a difference of -0.5, so
                    ' WPocketLocation grows by 0.5.
                    objMotion.WPocketLocation -= difference
                    txtWPocket.Text = CStr(objMotion.WPocketLocation)
                    objTester.OCRBumpW -= difference
                End If
            End If

            ' Shown on every path, including the message-box branches where the offset is
            ' unchanged.
            txtXNozzleOffset.Text = CStr(objTester.NozzleCameraOffsetX)
            cmdXoffset.Enabled = True
        Catch ex As Exception
            ExceptionHandler("gfTesterAlignment:cmdXOffset", ex, errmodid)
        End Try

    End Sub

    Private Sub cmdYOCR_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdYOCR.Click
        objMotion.OCRYPos = objMotion.CurrentPosition(2)
        txtYOCRPos.Text = CStr(objMotion.OCRYPos)
    End Sub

    Private Sub cmdYoffset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdYoffset.Click
        Dim difference, delCam As Single
        Try
            cmdYoffset.Enabled = False
            If Not gotNozzleCoordinates And Not gotCameraCoordinates Then
                gUserMSGBox("No valid nozzle and camera coordinates saved!", MsgBoxStyle.OkOnly, "AlveTec")
            ElseIf Not gotNozzleCoordinates Then
                gUserMSGBox("No valid nozzle coordinates saved!", MsgBoxStyle.OkOnly, "AlveTec")
            ElseIf Not gotCameraCoordinates Then
                gUserMSGBox("No valid camera coordinates saved!", MsgBoxStyle.OkOnly, "AlveTec")
            Else
                ' Same calculation as cmdXoffset_Click but on Y. With chkUpdate ticked, both
                ' pockets, the OCR Y position and OCRBumpY are re-based onto the new Y offset.
                delCam = Ynozzle - Ycamera
                difference = objTester.NozzleCameraOffsetY - delCam
                objTester.NozzleCameraOffsetY = delCam
                If chkUpdate.Checked Then
                    objMotion.YPocket0Pos -= difference
                    txtYPocket0.Text = CStr(objMotion.YPocket0Pos)
                    objMotion.YPocket1Pos -= difference
                    txtYPocket1.Text = CStr(objMotion.YPocket1Pos)
                    objTester.OCRBumpY -= difference
                    objMotion.OCRYPos -= difference
                    txtYOCRPos.Text = CStr(objMotion.OCRYPos)
                End If
            End If
            txtYNozzleOffset.Text = CStr(objTester.NozzleCameraOffsetY)

            cmdYoffset.Enabled = True
        Catch ex As Exception
            ExceptionHandler("gfTesterAlignment:cmdYOffset", ex, errmodid)
        End Try

    End Sub

    Private Sub cmdYPocket0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdYPocket0.Click
        ' The pocket Y positions are captured as the current Y plus the Y offset, matching the
        ' re-basing in cmdYoffset_Click.
        objMotion.YPocket0Pos = objMotion.CurrentPosition(2) + objTester.NozzleCameraOffsetY
        txtYPocket0.Text = CStr(objMotion.YPocket0Pos)
    End Sub

    Private Sub cmdYPocket1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdYPocket1.Click
        objMotion.YPocket1Pos = objMotion.CurrentPosition(2) + objTester.NozzleCameraOffsetY
        txtYPocket1.Text = CStr(objMotion.YPocket1Pos)
    End Sub

    Private Sub cmdZHoldingHeight_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdZHoldingHeight.Click
        ' HoldingHeight is written through objCont.Field and read back through the HoldingHeight
        ' property for display.
        objCont.Field("HoldingHeight", objMotion.CurrentPosition(3))
        txtHoldingHeight.Text = CStr(objCont.HoldingHeight)
    End Sub

    Private Sub cmdZOCRPos_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdZOCRPos.Click
        objMotion.OCRZPos = objMotion.CurrentPosition(3)
        txtZOCRPos.Text = CStr(objMotion.OCRZPos)
    End Sub

    Private Sub cmdZoffset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdZoffset.Click
        Dim newZoffset, TestPocketZ As Single
        Try

            ' The message is informational only; the calculation continues whatever is clicked.
            gUserMSGBox("This calculation is valid only when all the z-positions have been previously defined" + vbCrLf + "This calculation must be done after making first contact with the nozzle in the test pocket", MsgBoxStyle.OkOnly, "AlveTec")

            ' The YesNoCancel button set again. Yes adds the slider thickness to the measured Z,
            ' No uses the measured Z, and Cancel gives a zero delta.
            Select Case gUserMSGBox("Click Yes if there is a slider on the nozzle." + vbCrLf + "Click No if nozzle contacts Test Pocket directly.", MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.SystemModal, "AlveTec")
                Case MsgBoxResult.Yes
                    TestPocketZ = objMotion.CurrentPosition(3) + objSliderType.SliderSizeZ
                    ' The delta is the stored pocket Z minus the measured one. For example,
                    ' ZPocketPos 12.0, current Z 11.2 and a 0.5 slider give TestPocketZ 11.7 and a
                    ' delta of 0.3.
                    newZoffset = objMotion.ZPocketPos - TestPocketZ
                Case MsgBoxResult.No
                    TestPocketZ = objMotion.CurrentPosition(3)
                    newZoffset = objMotion.ZPocketPos - TestPocketZ
                Case MsgBoxResult.Cancel
                    newZoffset = 0
            End Select
            lblDeltaZ.Text = CStr(newZoffset)

            If chkUpdate.Checked Then
                ' Subtracting the same delta from every stored Z setpoint keeps them spaced as
                ' before. In the example ZPocketPos becomes 11.7, the measured pocket height, and
                ' the others drop by 0.3. The timer enables this button only while chkUpdate is
                ' ticked.
                objMotion.ZPocketPos -= newZoffset
                objMotion.OCRZPos -= newZoffset
                objMotion.TrayTableZPosition -= newZoffset
                objCont.Field("HoldingHeight", (objCont.HoldingHeight - newZoffset))
                objTester.OCRBumpZ -= newZoffset
                txtZPocketPos.Text = CStr(objMotion.ZPocketPos)
                txtZOCRPos.Text = CStr(objMotion.OCRZPos)
                txtTrayBottomPosition.Text = CStr(objMotion.TrayTableZPosition)
                txtHoldingHeight.Text = CStr(objCont.HoldingHeight)
            End If
        Catch ex As Exception
            ExceptionHandler("gfTesterAlignment:cmdZOffset", ex, errmodid)
        End Try

    End Sub

    Private Sub frmTesterAlignment_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' ReDim of upper bound 4 gives slots 0 to 4; slot 0 is left empty so slots match axis
        ' numbers in cmdMoveTo_Click.
        ReDim cmdMoveTo(4)
        cmdMoveTo(1) = _cmdMoveTo_1
        cmdMoveTo(2) = _cmdMoveTo_2
        cmdMoveTo(3) = _cmdMoveTo_3
        cmdMoveTo(4) = _cmdMoveTo_4

        ReDim cmbMoveTo(4)
        cmbMoveTo(1) = _cmbMoveTo_1
        cmbMoveTo(2) = _cmbMoveTo_2
        cmbMoveTo(3) = _cmbMoveTo_3
        cmbMoveTo(4) = _cmbMoveTo_4

        ReDim chkOffsetFind(1)
        chkOffsetFind(0) = _chkOffsetFind_0
        chkOffsetFind(1) = _chkOffsetFind_1

        With cmbMoveTo(1)
            .Items.Clear()
            .Items.Add("Nozzle->Cam")
            .Items.Add("Cam->Nozzle")
            .Items.Add("0")
            ' Selecting the first entry makes the combo text a named position, so pressing Move at
            ' once uses that name.
            cmbMoveTo(1).SelectedIndex = 0
        End With

        With cmbMoveTo(2)
            .Items.Clear()
            .Items.Add("Nozzle->Cam")
            .Items.Add("Cam->Nozzle")
            .Items.Add("W-StageBump")
            .Items.Add("OCR")
            .Items.Add("Pocket0")
            .Items.Add("Pocket1")
            .Items.Add("0")
            .Items.Add("TestPocketCenter")
            cmbMoveTo(2).SelectedIndex = 0
        End With

        With cmbMoveTo(3)
            .Items.Clear()
            .Items.Add("HoldingHeight")
            .Items.Add("Tray+Slider")
            .Items.Add("Pocket+Slider")
            .Items.Add("OCR")
            .Items.Add("W-StageBump")
            .Items.Add("0")
            cmbMoveTo(3).SelectedIndex = 0
        End With
        With cmbMoveTo(4)
            .Items.Clear()
            .Items.Add("Nozzle->Cam")
            .Items.Add("Cam->Nozzle")
            .Items.Add("W-StageBump")
            .Items.Add("TestPocket")
            .Items.Add("Unprobe")
            .Items.Add("Probe")
            .Items.Add("0")
            .Items.Add("TestPocketCenter")
            cmbMoveTo(4).SelectedIndex = 0
        End With

        ' The objTester values are shown unconditionally. The objMotion and objCont values below
        ' are shown only when objCont exists, the same guard cmdSave_Click uses.
        txtXNozzleOffset.Text = CStr(objTester.NozzleCameraOffsetX)
        txtYNozzleOffset.Text = CStr(objTester.NozzleCameraOffsetY)
        txtHideArmX.Text = CStr(objTester.HideArmX)
        txtHideArmY.Text = CStr(objTester.HideArmY)
        txtHideArmZ.Text = CStr(objTester.HideArmZ)
        txtOCRBumpW.Text = CStr(objTester.OCRBumpW)
        txtOCRBumpY.Text = CStr(objTester.OCRBumpY)
        txtOCRBumpZ.Text = CStr(objTester.OCRBumpZ)

        If Not objCont Is Nothing Then

            txtHoldingHeight.Text = CStr(objCont.HoldingHeight)
            txtTrayBottomPosition.Text = CStr(objMotion.TrayTableZPosition)
            txtYOCRPos.Text = CStr(objMotion.OCRYPos)
            txtZOCRPos.Text = CStr(objMotion.OCRZPos)
            txtZPocketPos.Text = CStr(objMotion.ZPocketPos)
            txtWPocket.Text = CStr(objMotion.WPocketLocation)
            txtYPocket0.Text = CStr(objMotion.YPocket0Pos)
            txtYPocket1.Text = CStr(objMotion.YPocket1Pos)
            ' These labels show the stored W forward and reverse fields, the same fields 4 and 5
            ' the save buttons set.
            lblWForward.Text = objCont.WEEPROM.EEGetField(4)
            lblWReverse.Text = objCont.WEEPROM.EEGetField(5)
        End If
    End Sub

    Private Sub txtXNozzleOffset_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtXNozzleOffset.Leave
        ' The text must parse as Single in the current culture. Empty or non-numeric text is
        ' ignored.
        Dim Value As Single
        If Single.TryParse(txtXNozzleOffset.Text, Value) Then objTester.NozzleCameraOffsetX = Value
    End Sub

    Private Sub txtyNozzleOffset_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtYNozzleOffset.Leave
        Dim Value As Single
        ' Same parsing rule as txtXNozzleOffset_Leave. A rejected entry leaves the old offset in
        ' place while the box keeps the typed text.
        If Single.TryParse(txtYNozzleOffset.Text, Value) Then objTester.NozzleCameraOffsetY = Value

    End Sub

    Private Sub txtHideArmX_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHideArmX.Leave
        Dim Value As Single
        ' Each hide-arm and OCR bump box follows the same rule: only text that parses updates
        ' objTester, and nothing else is recalculated.
        If Single.TryParse(txtHideArmX.Text, Value) Then objTester.HideArmX = Value
    End Sub

    Private Sub txtHideArmy_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHideArmY.Leave
        Dim Value As Single
        If Single.TryParse(txtHideArmY.Text, Value) Then objTester.HideArmY = Value
    End Sub

    Private Sub txtHideArmZ_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHideArmZ.Leave
        Dim Value As Single
        If Single.TryParse(txtHideArmZ.Text, Value) Then objTester.HideArmZ = Value
    End Sub

    Private Sub txtocrBumpW_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOCRBumpW.Leave
        Dim Value As Single
        If Single.TryParse(txtOCRBumpW.Text, Value) Then objTester.OCRBumpW = Value
    End Sub
    Private Sub txtocrBumpy_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOCRBumpY.Leave
        Dim Value As Single
        If Single.TryParse(txtOCRBumpY.Text, Value) Then objTester.OCRBumpY = Value
    End Sub

    Private Sub txtocrBumpz_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOCRBumpZ.Leave
        Dim Value As Single
        If Single.TryParse(txtOCRBumpZ.Text, Value) Then objTester.OCRBumpZ = Value
    End Sub

    Private Sub tmrButtonUpdate_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrButtonUpdate.Tick
        ' Polled by the timer rather than set on events, so the offset buttons follow the two
        ' capture flags within one tick. cmdZoffset follows chkUpdate.
        cmdXoffset.Enabled = gotNozzleCoordinates And gotCameraCoordinates
        cmdYoffset.Enabled = gotNozzleCoordinates And gotCameraCoordinates
        cmdZoffset.Enabled = chkUpdate.Checked
    End Sub

    Private Sub txtHoldingHeight_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHoldingHeight.Leave
        Dim Value As Single
        ' Written through objCont.Field, as cmdZHoldingHeight_Click does, rather than through a
        ' property.
        If Single.TryParse(txtHoldingHeight.Text, Value) Then objCont.Field("HoldingHeight", Value)
    End Sub

    Private Sub txtTrayBottomPosition_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTrayBottomPosition.Leave
        Dim Value As Single
        If Single.TryParse(txtTrayBottomPosition.Text, Value) Then objMotion.TrayTableZPosition = Value
    End Sub

    Private Sub txtWPocket_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtWPocket.Leave
        Dim Value As Single
        If Single.TryParse(txtWPocket.Text, Value) Then objMotion.WPocketLocation = Value
    End Sub

    Private Sub txtYOCRPos_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtYOCRPos.Leave
        Dim Value As Single
        If Single.TryParse(txtYOCRPos.Text, Value) Then objMotion.OCRYPos = Value
        ' Unlike the other Leave handlers, the box is rewritten from the stored value, so rejected
        ' text is replaced by the last good position.
        txtYOCRPos.Text = CStr(objMotion.OCRYPos)
    End Sub

    Private Sub txtYPocket0_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtYPocket0.Leave
        Dim Value As Single
        If Single.TryParse(txtYPocket0.Text, Value) Then objMotion.YPocket0Pos = Value
    End Sub

    Private Sub txtYPocket1_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtYPocket1.Leave
        Dim Value As Single
        If Single.TryParse(txtYPocket1.Text, Value) Then objMotion.YPocket1Pos = Value
    End Sub

    Private Sub txtZOCRPos_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZOCRPos.Leave
        Dim Value As Single
        ' Same Leave rule. Editing a Z box changes only that setpoint; the others are shifted
        ' together only by cmdZoffset_Click.
        If Single.TryParse(txtZOCRPos.Text, Value) Then objMotion.OCRZPos = Value
    End Sub

    Private Sub txtZPocketPos_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZPocketPos.Leave
        Dim Value As Single
        If Single.TryParse(txtZPocketPos.Text, Value) Then objMotion.ZPocketPos = Value
    End Sub
End Class
