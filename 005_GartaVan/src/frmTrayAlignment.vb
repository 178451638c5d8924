' Runs the operator's tray alignment: the form lists every tray and its reference points (four or
' nine, set by objTray.use4PointsForTrayAlignment) and drives the stage to the stored position of
' the selected point. The operator then jogs the stage with buttons or keys while watching the
' nozzle camera crosshair. Set (or Enter) stores the current stage position plus the nozzle-camera
' offset as that point, then advances to the next point or the next qualifying tray, and closes
' the form when none is left. Any change of SelectedIndex in either combo box, including one made
' in code, moves the machine through MoveToCorner.
Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Imports CalveLor
Imports System.Drawing
Imports System.Math
Imports BarSN

Partial Friend Class frmTrayAlignment
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Shared by UpdateCornerPosition and MoveToCorner (VB names are case-insensitive, so xy there
	''' is this field); MoveToCorner overwrites it with the camera-adjusted target.
	''' </summary>
	Dim XY As PointF
	''' <summary>
	''' Jog distance per press: 25 by default, or 1 when objCont.MeasUnits is nonzero (set in Load).
	''' </summary>
	Dim MoveStep As Single
	''' <summary>
	''' False during Load and just before the closing call, so combo-change handlers fired at those
	''' times skip focusing pctbox1; Activated sets it true.
	''' </summary>
	Dim formactive As Boolean
	''' <summary>
	''' The Up key also lands here; ReverseYforTrayAlign swaps MoveIn for MoveOut, mirrored in
	''' btnMoveOut_Click.
	''' </summary>
	Private Sub btnMoveIn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnMoveIn.Click
		If objTester.ReverseYforTrayAlign = False Then
			objCont.MoveIn(MoveStep)
			If LogTrayAllignResults = True Then LogAllignResultsForDebug(VB.TimeOfDay.ToString & "--MovedInBy " & MoveStep & vbCrLf)
		Else
			objCont.MoveOut(MoveStep)
			If LogTrayAllignResults = True Then LogAllignResultsForDebug(VB.TimeOfDay.ToString & "--MovedOutBy " & MoveStep & vbCrLf)
		End If
		pctbox1.Focus()
	End Sub
	''' <summary>
	''' The left button always calls MoveRight (and the right button MoveLeft), with no reverse
	''' flag, unlike the in/out pair.
	''' </summary>
	Private Sub btnMoveLeft_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnMoveLeft.Click
		objCont.MoveRight(MoveStep)
		If LogTrayAllignResults = True Then LogAllignResultsForDebug(VB.TimeOfDay.ToString & "--MovedRightBy " & MoveStep & vbCrLf)
		pctbox1.Focus()
	End Sub
	
	Private Sub btnMoveOut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnMoveOut.Click
		If objTester.ReverseYforTrayAlign = False Then
			objCont.MoveOut(MoveStep)
			If LogTrayAllignResults = True Then LogAllignResultsForDebug(VB.TimeOfDay.ToString & "--MovedOutBy " & MoveStep & vbCrLf)
		Else
			objCont.MoveIn(MoveStep)
			If LogTrayAllignResults = True Then LogAllignResultsForDebug(VB.TimeOfDay.ToString & "--MovedInBy " & MoveStep & vbCrLf)
		End If
		pctbox1.Focus()
	End Sub
	
	Private Sub btnMoveRight_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnMoveRight.Click
		objCont.MoveLeft(MoveStep)
		If LogTrayAllignResults = True Then LogAllignResultsForDebug(VB.TimeOfDay.ToString & "--MovedLeftBy " & MoveStep & vbCrLf)
		pctbox1.Focus()
	End Sub
	
	Private Sub cmbTrayCorner_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTrayCorner.SelectedIndexChanged
		'Tray Corner Index
		MoveToCorner(cmbTrayNum.SelectedIndex, cmbTrayCorner.SelectedIndex)
		If formactive = True Then
			pctbox1.Focus()
		End If
	End Sub
	
	''' <summary>
	''' Keeps the current point index. In Load the tray is selected while the point list is still at
	''' -1, so MoveToCorner exits early and only the later point selection moves the stage.
	''' </summary>
	Private Sub cmbTrayNum_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTrayNum.SelectedIndexChanged
		MoveToCorner(cmbTrayNum.SelectedIndex, cmbTrayCorner.SelectedIndex)
		If formactive = True Then
			pctbox1.Focus()
		End If
	End Sub
	
	Private Sub cmdSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSet.Click

		' Stores before advancing, because advancing changes the selected indexes and moves the
		' stage, so the position would no longer be the one the operator aligned.
		UpdateCornerPosition()
		MoveToNextCorner()
		If formactive = True Then
			pctbox1.Focus()
		End If
	End Sub
	''' <summary>
	''' Four-point example: at point 3 (last) it searches later trays for one whose
	''' TrayPurpose(index, -1) is true. Selecting that tray first moves to its point 3, then setting
	''' point 0 moves again.
	''' </summary>
	Private Sub MoveToNextCorner()
		Dim NextTrIndex As Short
		Dim foundone As Boolean
		If cmbTrayCorner.SelectedIndex < cmbTrayCorner.Items.Count - 1 Then
			cmbTrayCorner.SelectedIndex = cmbTrayCorner.SelectedIndex + 1
		Else
			foundone = False
			For NextTrIndex = 1 + cmbTrayNum.SelectedIndex To cmbTrayNum.Items.Count - 1
				If Trays(NextTrIndex).TrayPurpose(NextTrIndex, -1) = True Then
					cmbTrayNum.SelectedIndex = NextTrIndex
					cmbTrayCorner.SelectedIndex = 0
					foundone = True
					Exit For
				End If
			Next NextTrIndex
			' No later tray qualifies, so alignment ends; closing runs FormClosing, which restores
			' the LEDs.
			If foundone = False Then
				formactive = False
				Me.Close() 'closes the form
				If LogTrayAllignResults = True Then LogAllignResultsForDebug(VB.TimeOfDay.ToString & "--Tray Allignment Completed" & vbCrLf)
			End If
		End If
	End Sub
	
	''' <summary>
	''' Axes 1 and 2 give X and Y. Example: X = 100 with offset 5 stores 105, and MoveToCorner
	''' subtracts 5 to return to 100. Nothing is stored if the selected tray index is -1 or past the
	''' end.
	''' </summary>
	Private Sub UpdateCornerPosition()
		Dim ct As Short
		Dim TrIndex As Short
		XY.X = objMotion.CurrentPosition(1) + objTester.NozzleCameraOffsetX
		XY.Y = objMotion.CurrentPosition(2) + objTester.NozzleCameraOffsetY
		ct = - 1
		For TrIndex = 0 To Trays.Count - 1
			ct = ct + 1
			If ct = cmbTrayNum.SelectedIndex Then
				Trays(ct).SetTrayCorner(ct, cmbTrayCorner.SelectedIndex, XY)
				
				If LogTrayAllignResults = True Then LogAllignResultsForDebug(VB.TimeOfDay.ToString & "--Updated Corner -- Tray" & ct & "--Corner" & cmbTrayCorner.SelectedIndex & "--XY=" & XY.X & "," & XY.Y & vbCrLf)
				
				Exit Sub
				
			End If
		Next 

	End Sub
	
	Private Sub frmTrayAlignment_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
		
		formactive = True
		pctbox1.Focus()
		
	End Sub
	
	''' <summary>
	''' Arrows jog, Home/End step the point, PageUp/PageDown step the tray, Enter stores and
	''' advances, Escape closes without storing. Each index step is bounds-checked.
	''' </summary>
	Private Sub frmTrayAlignment_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim KeyCode As Short = eventArgs.KeyCode

		Select Case KeyCode
			Case System.Windows.Forms.Keys.Left
				btnMoveLeft_Click(btnMoveLeft, New System.EventArgs())
			Case System.Windows.Forms.Keys.Up
				btnMoveIn_Click(btnMoveIn, New System.EventArgs())
			Case System.Windows.Forms.Keys.Right
				btnMoveRight_Click(btnMoveRight, New System.EventArgs())
			Case System.Windows.Forms.Keys.Down
				btnMoveOut_Click(btnMoveOut, New System.EventArgs())
			Case System.Windows.Forms.Keys.Home
				If cmbTrayCorner.SelectedIndex > 0 Then
					cmbTrayCorner.SelectedIndex = cmbTrayCorner.SelectedIndex - 1
				End If
			Case System.Windows.Forms.Keys.End
				If cmbTrayCorner.SelectedIndex < cmbTrayCorner.Items.Count - 1 Then
					cmbTrayCorner.SelectedIndex = cmbTrayCorner.SelectedIndex + 1
				End If
			Case System.Windows.Forms.Keys.PageUp
				If cmbTrayNum.SelectedIndex > 0 Then
					cmbTrayNum.SelectedIndex = cmbTrayNum.SelectedIndex - 1
				End If
			Case System.Windows.Forms.Keys.PageDown
				If cmbTrayNum.SelectedIndex < cmbTrayNum.Items.Count - 1 Then
					cmbTrayNum.SelectedIndex = cmbTrayNum.SelectedIndex + 1
				End If
			Case System.Windows.Forms.Keys.Enter
				cmdSet_Click(cmdSet, New System.EventArgs())
			Case System.Windows.Forms.Keys.Escape
				Me.Close()
		End Select

	End Sub
	''' <summary>
	''' FirstTray becomes 0 whenever there is at least one tray and stays -1 otherwise; then
	''' MoveToCorner(-1, 0) exits without moving.
	''' </summary>
	Private Sub frmTrayAlignment_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim Tr As Short
		Dim FirstTray As Short
		Dim sliderdesc As New clsSliderDescription
		formactive = False

		If gfTray IsNot Nothing Then gfTray.lblTraySetup.Text = "Starting Tray Allignmnet"

        cmbTrayNum.Items.Clear()
        FirstTray = -1
        For Tr = 0 To Trays.Count - 1
            cmbTrayNum.Items.Add(GetOneTray(Tr).name)
            If FirstTray = -1 Then
                FirstTray = Tr
            End If
        Next

		cmbTrayCorner.Items.Clear()
		If objTray.use4PointsForTrayAlignment = True Then
			cmbTrayCorner.Items.Add("Row First, Col First")
			cmbTrayCorner.Items.Add("Row Last, Col First")
			cmbTrayCorner.Items.Add("Row Last, Col Last")
			cmbTrayCorner.Items.Add("Row First, Col Last")
		Else
			cmbTrayCorner.Items.Add("Row First, Col First")
			cmbTrayCorner.Items.Add("Row Mid, Col First")
			cmbTrayCorner.Items.Add("Row Last, Col First")
			cmbTrayCorner.Items.Add("Row Last, Col Mid")
			cmbTrayCorner.Items.Add("Row Last, Col Last")
			cmbTrayCorner.Items.Add("Row Mid, Col Last")
			cmbTrayCorner.Items.Add("Row First, Col Last")
			cmbTrayCorner.Items.Add("Row First, Col Mid")
			cmbTrayCorner.Items.Add("Row Mid, Col Mid")
		End If
		' Lifts to hold height and parks at tray 0, row 0, column 0 before the combo selections
		' trigger the first corner move.
		objMotion.MoveToVariableHoldHeight()
		sliderdesc.RC = New Point(0, 0)
		sliderdesc.Tray = 0
		objMotion.MoveToSlider(sliderdesc, True)
		cmbTrayNum.SelectedIndex = FirstTray
		cmbTrayCorner.SelectedIndex = 0

		MoveStep = 25

        If Not objCont Is Nothing Then
            If objCont.MeasUnits <> 0 Then MoveStep = 1
        End If

		' Live nozzle-camera view with crosshair for the operator; LED levels set here are
		' restored in FormClosing.
		objVideo.Screen = True
		objVideo.ShowOCR(objTester.NozzleVideoChannel)
		objVideo.CrossHair = True
		
        objTester.PowerLEDs(5, objTester.LED2)

        If gfTray IsNot Nothing Then gfTray.lblTraySetup.Text = "Ready For Tray Allignmnet"

    End Sub
	''' <summary>
	''' First sets Z: at the tray working height when controller Y is at or beyond OCRYPos,
	''' otherwise at HoldingHeight. Then it reads the stored point, removes the camera offset,
	''' checks the tray cover, moves X, Y and X again, and lowers to TrayTableZPosition -
	''' ZtrayHeight - WorkingDistance.
	''' </summary>
	Private Sub MoveToCorner(ByVal TrIndex As Short, ByVal Corn As Short)
		Dim TrayLoop As Short
		Dim ct As Short
		ct = - 1
		
		' A cleared combo (-1) or an absent controller gives no motion.
		If TrIndex < 0 Or Corn < 0 Then Exit Sub
		If objCont Is Nothing Then Exit Sub
		
		For TrayLoop = 0 To Trays.Count - 1
			ct = ct + 1
			If ct = TrIndex Then
				'if you are moving slow on pic paddle,  lift up table to controller before moving
				If objCont.CurrentPos(2) >= objMotion.OCRYPos Then
					objCont.MoveToZ(objMotion.TrayTableZPosition - objTray.ZtrayHeight - objTester.WorkingDistance)
				Else
					objCont.MoveToZ(objCont.HoldingHeight)
				End If
                Trays(TrayLoop).GetTrayCorner(TrayLoop, Corn, xy)
                xy.Y = xy.Y - objTester.NozzleCameraOffsetY
                xy.X = xy.X - objTester.NozzleCameraOffsetX
                objMotion.CheckTrayCover(TrayLoop)
                objCont.IndependentMove(1, xy.X)
                objCont.MoveToY(xy.Y)
                objCont.MoveToX(xy.X)
                objCont.MoveToZ(objMotion.TrayTableZPosition - objTray.ZtrayHeight - objTester.WorkingDistance)
                Exit For
			End If
		Next TrayLoop
		
	End Sub

	''' <summary>
	''' Cancel is read and written back unchanged, so this handler never blocks closing; it only
	''' resets the LEDs.
	''' </summary>
	Private Sub frmTrayAlignment_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Dim Cancel As Boolean = eventArgs.Cancel
		Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
		objTester.PowerLEDs(objTester.LED1, objTester.LED2)
		eventArgs.Cancel = Cancel

	End Sub
End Class
