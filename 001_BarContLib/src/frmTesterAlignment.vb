' Alignment setup screen for the tester. Each Set or Calculate button captures a live axis
' position from objCont.CurrentPos or objMotion into a named setting and echoes it in its text
' box, and each text box's Leave handler writes a typed value back to the same setting. Settings
' held by objCont go through Field with a string name, while those on objTester are assigned as
' properties. The Move To buttons drive one axis to a typed number or to a stored position named
' in its combo box. Nothing reaches the EEPROM or setup file until Save, and Load must run before
' any Move To click because it fills the control arrays that handler indexes.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmTesterAlignment
	Inherits System.Windows.Forms.Form
	
	'------------------------------------------------------------------------
	'  Form:      frmTesterAlignment
	'  Project:   Bar Container
	'  Function:  This form was created to aid in setting up the
	'             probe steering assembly alignment structure
	'  Date:      11/29/00
	'
	'------------------------------------------------------------------------
	'------------------------------------------------------------------------
	'  Revision Specific Notes
	'  11/29/00
	'  Originally Created
	'
	'------------------------------------------------------------------------
	Public cmbMoveTo() As System.Windows.Forms.ComboBox
	''' <summary>
	''' Both arrays are sized to four in Load with element 0 left empty, so slot 1 is X, 2 is Y and
	''' 3 is Z, matching the Case numbers in cmdMoveTo_Click.
	''' </summary>
	Public cmdMoveTo() As System.Windows.Forms.Button


    ''' <summary>
    ''' Reuses the main form if it is still alive and creates a new one only when it was never made
    ''' or has been disposed; this form stays open behind it.
    ''' </summary>
    Private Sub cmdAlignmentMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAlignmentMenu.Click
        If gfMain Is Nothing OrElse gfMain.IsDisposed Then
            gfMain = New frmMain
        End If
        gfMain.Show()
        gfMain.BringToFront()

	End Sub
	
	Private Sub cmdCalculateTrayBottom_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCalculateTrayBottom.Click
		
		' Tray bottom and holding height come from the bar's Z (objMotion(3)), while the edge
		' reference and OCR height use CurrentPos(3).
		objCont.Field("TrayBottomPos", objMotion(3))
		' The box is refreshed by reading the property back after Field, so it shows the value as
		' stored rather than the raw capture.
		txtTrayBottomPosition.Text = objCont.TrayBottomPos
		
	End Sub
	
	''' <summary>
	''' Derives the X park position from the current X and the first enabled bar's distance, so the
	''' carrier must be positioned on that bar before clicking.
	''' </summary>
	Private Sub cmdCalcXPark_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCalcXPark.Click
		Dim i As Short
		Dim DistancetoBar As Single
		
		
		
		'To get the x park position, find the first enabled bar and use it, as
		'the enabled bar must be on the carrier to get the x neutral position
		
		For i = 0 To TrayTypes(0).BarList.Rows.Count - 1
			' Column 1 of the bar list is read as the enabled flag; the loop leaves i at the first
			' enabled row, or at Count when none is enabled.
			If CBool(TrayTypes(0).BarList.Rows(i).Item(1)) = True Then Exit For
		Next 
		
		' An empty bar list also lands here, since the loop never runs and i stays 0, which is
		' greater than Count - 1 = -1.
		If i > TrayTypes(0).BarList.Rows.Count - 1 Then
			gUserMSGBox("Please enable at least one bar in the tray setup", MsgBoxStyle.OkOnly, "Barcont")
			Exit Sub
		End If
		
		' Column 2 holds the distance to that bar. Example: CurrentPos(1) = 100 and a distance of
		' 12.5 give XPark = 87.5.
		DistancetoBar = TrayTypes(0).BarList.Rows(i).Item(2)
		
		objCont.Field("XPark", objCont.CurrentPos(1) - DistancetoBar)
		txtXParkPosition.Text = objCont.XPark
		
	End Sub
	
	Private Sub cmdCloseForm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCloseForm.Click
		
		Me.Close()
		
	End Sub
	
	Private Sub cmdFindFocus_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFindFocus.Click
		
		objMotion.RefocusOCR(False)
		
	End Sub
	
	Private Sub cmdLzOCRGo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLzOCRGo.Click
		
		' Moves to the Lz OCR position last captured by cmdSetLzOCR_Click or typed into txtLzOCR.
		objCont.MoveToW(objTester.LzOCR)
		
	End Sub
	
	Private Sub cmdLzProbesGo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLzProbesGo.Click
		
		objCont.MoveToW(objTester.LzProbes)
		
	End Sub
	
	Private Sub cmdMoveTo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cmdMoveTo_1.Click, _cmdMoveTo_3.Click, _cmdMoveTo_2.Click
		' IndexOf gives the sender's slot in cmdMoveTo, which is the axis number; a sender not in
		' the array gives -1, which matches no Case and does nothing.
		Dim Index As Short = System.Array.IndexOf(Me.cmdMoveTo, eventSender)
		
		Select Case Index
			
			Case 1 'X axis
				' A numeric entry is a raw coordinate; any other text must match one of the names
				' added in Load exactly, or the user gets a message and no move happens.
				If IsNumeric(cmbMoveTo(1).Text) Then
					objCont.MoveToX(Single.Parse(cmbMoveTo(1).Text))
				Else
                    Select Case cmbMoveTo(1).Text
                        Case "XTrayOffset"
                            objCont.MoveToX(objCont.XPark)
                        Case Else
                            gUserMSGBox("Unrecognized Position Entered", MsgBoxStyle.SystemModal, "Barcont")
                    End Select
                End If
			Case 2 'Y axis

                If IsNumeric(cmbMoveTo(2).Text) Then
                    objCont.MoveToY(Single.Parse(cmbMoveTo(2).Text))
                Else
                    Select Case cmbMoveTo(2).Text
                        Case "TrayPosition"
                            objCont.MoveToY(objCont.YTrayLocation)
                        ' Every named Y target except TrayPosition is followed by CloseLoop on
                        ' axis 2 to the same target when the tester has CorrectYPosition set.
                        Case "EdgeReference"
                            objCont.MoveToY(objCont.EdgeRefYPos)
                            If objTester.CorrectYPosition Then
                                objCont.CloseLoop(2, objCont.EdgeRefYPos, 0, False, 0)
                            End If
                        Case "OCR"
                            objCont.MoveToY(objTester.EDYPosition)
                            If objTester.CorrectYPosition = True Then
                                objCont.CloseLoop(2, objTester.EDYPosition, 0, False, 0)
                            End If
                        Case "Reverse EdgeReference"
                            objCont.MoveToY(objTester.ReturnERYPos)
                            If objTester.CorrectYPosition = True Then
                                objCont.CloseLoop(2, objTester.ReturnERYPos, 0, False, 0)
                            End If
                        Case "Probe Position"
                            objCont.MoveToY(objCont.YPark)
                            If objTester.CorrectYPosition Then
                                objCont.CloseLoop(2, objCont.YPark, 0, False, 0)
                            End If
                        Case Else
                            gUserMSGBox("Unrecognized Position Entered", MsgBoxStyle.SystemModal, "Barcont")
                    End Select
                End If

			Case 3 'Z axis

                If IsNumeric(cmbMoveTo(3).Text) Then
                    objCont.MoveToZ(Single.Parse(cmbMoveTo(3).Text))
                Else
                    Select Case cmbMoveTo(3).Text
                        Case "HoldingHeight"
                            objCont.MoveToZ(objCont.HoldingHeight)
                        Case "OCRHeight"
                            objCont.MoveToZ(objCont.OCRHeight)
                        Case "EdgeReference"
                            objCont.MoveToZ(objCont.EdgeRefZPos)
                        Case "TrayBottomPosition"
                            objCont.MoveToZ(objCont.TrayBottomPos)
                        Case "UnprobePosition"
                            ' The target is a sum of three stored values. Example:
                            ' ZTestProbesPosition 10, BarHeight 2 and ZeroPointOffset 0.5 move Z
                            ' to 12.5.
                            objCont.MoveToZ(objMotion.ZTestProbesPosition + objBar.BarHeight + objTester.ZeroPointOffset)
                        Case Else
                            gUserMSGBox("Unrecognized Position Entered", MsgBoxStyle.SystemModal, "Barcont")
                    End Select
                End If
		End Select
	End Sub
	
	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
		
		' The button stays disabled for the whole save so a second click cannot start another one,
		' and Finally re-enables it even when a step throws.
		cmdSave.Enabled = False
		Try
			' Fields are copied into the EEPROM image, then sent to the board, then the setup file
			' is written; an exception in an earlier step skips the later ones and is passed to
			' ExceptionHandler.
			objCont.CopyFieldsToEEprom(0)
			objCont.BkBoard.mainEEPROM.EESend()
			objTester.WriteToSetupFile()
		Catch ex As Exception
			ExceptionHandler("cmdSave_Click", ex, "frmTesterAlignment: ")
		Finally
			cmdSave.Enabled = True
		End Try
		
	End Sub
	
	Private Sub cmdSetEdgeReference_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetEdgeReference.Click
		
		' Captures the current Z (axis 3) as the edge reference height; like every Set button,
		' this changes memory only until Save.
		objCont.Field("EdgeRefZPos", objCont.CurrentPos(3))
		txtZEdgeRef.Text = objCont.EdgeRefZPos
		
	End Sub
	
	Private Sub cmdSetEdgeRefY_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetEdgeRefY.Click
		
		objCont.Field("EdgeRefYPos", objCont.CurrentPos(2))
		txtYEdgeRef.Text = objCont.EdgeRefYPos
		
	End Sub
	
	Private Sub cmdSetLoadTraysX_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetLoadTraysX.Click
		
		' Tester settings are plain properties rather than Field entries; this one shows the
		' captured position directly instead of reading the property back.
		objTester.LoadTraysXPosition = objCont.CurrentPos(1)
		txtLoadTraysx.Text = objCont.CurrentPos(1)
		
	End Sub
	
	Private Sub cmdSetLzOCR_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetLzOCR.Click
		
		' Both Lz settings are captured from axis 4 of CurrentPos.
		objTester.LzOCR = objCont.CurrentPos(4)
		txtLzOCR.Text = objTester.LzOCR
		
	End Sub
	
	Private Sub cmdSetLzProbes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetLzProbes.Click
		
		objTester.LzProbes = objCont.CurrentPos(4)
		txtLzProbeTips.Text = objTester.LzProbes
		
	End Sub
	
	Private Sub cmdSetOCRZPos_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetOCRZPos.Click
		
		objCont.Field("OCRHeight", objCont.CurrentPos(3))
		txtZOCR.Text = objCont.OCRHeight
		' Capturing a new OCR height also zeroes the Z OCR offset kept by objMotion.
		objMotion.CurrentZOCROffset = 0
		
	End Sub
	
	Private Sub cmdSetRevEdgeRefY_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetRevEdgeRefY.Click
		
		objTester.ReturnERYPos = objCont.CurrentPos(2)
		txtReturnERYPos.Text = objTester.ReturnERYPos
		
	End Sub
	
	Private Sub cmdSetYTrayPos_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetYTrayPos.Click
		
		objCont.Field("YTrayLocation", objCont.CurrentPos(2))
		txtSetYTrayPos.Text = objCont.YTrayLocation
		
	End Sub
	
	Private Sub cmdYOCR_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdYOCR.Click
		If objTester.CorrectYPosition = True Then
			' With Y correction on, the OCR Y position is taken from EncoderDistance on axis 2
			' rather than from CurrentPos(2).
			objTester.EDYPosition = objCont.EncoderDistance(2, 32000)
		Else
			objTester.EDYPosition = objCont.CurrentPos(2)
		End If
		
		txtYOCR.Text = objTester.EDYPosition
	End Sub
	
	Private Sub cmdZHoldingHeight_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdZHoldingHeight.Click
		
		objCont.Field("HoldingHeight", objMotion(3))
		txtHoldingHeight.Text = objCont.HoldingHeight
		
	End Sub
	
	Private Sub frmTesterAlignment_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		'Initialize the button and combo arrays

		ReDim cmdMoveTo(3)
		ReDim cmbMoveTo(3)
		
		' The designer controls are mapped to slots 1 to 3 so that the index returned by IndexOf
		' in cmdMoveTo_Click equals the axis number.
		cmdMoveTo(1) = _cmdMoveTo_1 : cmdMoveTo(2) = _cmdMoveTo_2 : cmdMoveTo(3) = _cmdMoveTo_3
		cmbMoveTo(1) = _cmbMoveTo_1 : cmbMoveTo(2) = _cmbMoveTo_2 : cmbMoveTo(3) = _cmbMoveTo_3
		
		' Each list must use the exact strings tested in cmdMoveTo_Click; the "0" entry parses as
		' a number and so becomes a move to coordinate 0.
		With cmbMoveTo(1)
			.Items.Clear()
			.Items.Add("0")
			.Items.Add("XTrayOffset")
		End With
		
		With cmbMoveTo(2)
			.Items.Clear()
			.Items.Add("TrayPosition")
			.Items.Add("EdgeReference")
			.Items.Add("OCR")
			.Items.Add("Reverse EdgeReference")
			.Items.Add("Probe Position")
			.Items.Add("0")
		End With
		
		With cmbMoveTo(3)
			.Items.Clear()
			.Items.Add("HoldingHeight")
			.Items.Add("OCRHeight")
			.Items.Add("EdgeReference")
			.Items.Add("TrayBottomPosition")
			.Items.Add("UnprobePosition")
			.Items.Add("0")
		End With
		
		
		
		' The boxes show the settings as they are in memory when the form opens, whether loaded
		' earlier or edited in a previous visit.
		txtHoldingHeight.Text = objCont.HoldingHeight
		txtTrayBottomPosition.Text = objCont.TrayBottomPos
		txtZEdgeRef.Text = objCont.EdgeRefZPos
		txtYEdgeRef.Text = objCont.EdgeRefYPos
		txtZOCR.Text = objCont.OCRHeight
		txtYOCR.Text = objTester.EDYPosition
		txtSetYTrayPos.Text = objCont.YTrayLocation
		txtXParkPosition.Text = objCont.XPark
		txtReturnERYPos.Text = objTester.ReturnERYPos
		txtLoadTraysx.Text = objTester.LoadTraysXPosition
		txtLzOCR.Text = objTester.LzOCR
		txtLzProbeTips.Text = objTester.LzProbes
		
	End Sub
	
	Private Sub txtHoldingHeight_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtHoldingHeight.Leave
		
		' Text that does not parse as a Single, or an empty box, is ignored. The edit
		' changes only the field in memory until Save copies it to the EEPROM and setup file.
		Dim v As Single
		If Single.TryParse(txtHoldingHeight.Text, v) Then objCont.Field("HoldingHeight", v)
		
		
	End Sub
	
	Private Sub txtLoadTraysX_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLoadTraysx.Leave
		
		Dim v As Single
		' An unparsable entry leaves the setting unchanged while the box keeps showing the typed
		' text, as in the other Leave handlers.
		If Single.TryParse(txtLoadTraysx.Text, v) Then objTester.LoadTraysXPosition = v
		
	End Sub
	
	Private Sub txtLzOCR_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLzOCR.Leave
		
		Dim v As Single
		If Single.TryParse(txtLzOCR.Text, v) Then objTester.LzOCR = v
		
	End Sub
	
	Private Sub txtLzProbeTips_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLzProbeTips.Leave
		
		Dim v As Single
		If Single.TryParse(txtLzProbeTips.Text, v) Then objTester.LzProbes = v
		
	End Sub
	
	Private Sub txtReturnERYPos_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtReturnERYPos.Leave
		
		Dim v As Single
		If Single.TryParse(txtReturnERYPos.Text, v) Then objTester.ReturnERYPos = v
		
	End Sub
	
	Private Sub txtSetYTrayPos_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSetYTrayPos.Leave
		
		Dim v As Single
		' The Field name must match the one used by cmdSetYTrayPos_Click and by the Y TrayPosition
		' move, so all three paths share one setting.
		If Single.TryParse(txtSetYTrayPos.Text, v) Then objCont.Field("YTrayLocation", v)
		
	End Sub
	
	Private Sub txtTrayBottomPosition_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTrayBottomPosition.Leave
		
		Dim v As Single
		If Single.TryParse(txtTrayBottomPosition.Text, v) Then objCont.Field("TrayBottomPos", v)
		
		
	End Sub
	
	Private Sub txtXParkPosition_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtXParkPosition.Leave
		
		Dim v As Single
		If Single.TryParse(txtXParkPosition.Text, v) Then objCont.Field("XPark", v)
		
	End Sub
	
	Private Sub txtYEdgeRef_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtYEdgeRef.Leave
		
		Dim v As Single
		If Single.TryParse(txtYEdgeRef.Text, v) Then objCont.Field("EdgeRefYPos", v)
		
	End Sub
	
	Private Sub txtYOCR_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtYOCR.Leave
		
		Dim v As Single
		' A typed value replaces EDYPosition whatever CorrectYPosition is set to, unlike
		' cmdYOCR_Click, which chooses its source by that flag.
		If Single.TryParse(txtYOCR.Text, v) Then objTester.EDYPosition = v
		
	End Sub
	
	Private Sub txtZEdgeRef_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZEdgeRef.Leave
		
		Dim v As Single
		If Single.TryParse(txtZEdgeRef.Text, v) Then objCont.Field("EdgeRefZPos", v)
		
	End Sub
	
	Private Sub txtZOCR_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZOCR.Leave
		
		Dim v As Single
		' Unlike cmdSetOCRZPos_Click, typing an OCR height leaves objMotion.CurrentZOCROffset
		' unchanged.
		If Single.TryParse(txtZOCR.Text, v) Then objCont.Field("OCRHeight", v)
		
	End Sub
End Class
