' Drives the main form's interactive controls for a bar and slider motion system. Shift-dragging a
' move label jogs an axis in velocity mode, position labels copy to the clipboard, and menu items
' open single-instance tool windows or create, save and open bar and tray setup files. Two timers
' run the display: one flashes the active slider's slot image, the other refreshes positions and
' state flags. The velocity drag shares StartPOS and VelocityMoveRunning across MouseDown,
' MouseMove, MouseUp and the refresh timer, so MouseDown must set them before MouseMove does
' anything. Tray loading must clear TrayTypes and TraysList, build the type list, then call
' RedimTrayTypes before the slider map or per-tray saves use it.
Option Explicit On

Imports CalveLor
Imports ISIServdotNET
Imports BarSN.clsSerialNumber
Imports Quasi97.clsQ97Comm

Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Starts a velocity jog on one axis, but only while Shift is held and a button is down. A left
	''' drag records X with a left-right cursor, and a right drag records Y with an up-down cursor.
	''' Velocity mode is switched on for this label's index, and the positions are refreshed once.
	''' </summary>
	Private Sub lblMoveStart_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles _lblMoveStart_4.MouseDown, _lblMoveStart_3.MouseDown, _lblMoveStart_2.MouseDown, _lblMoveStart_1.MouseDown
		Dim xPos As Single = CSng(eventArgs.X)
		Dim yPos As Single = CSng(eventArgs.Y)
		Dim Index As Short = CShort(Array.IndexOf(lblMoveStart, eventSender))
		' Or does not short-circuit here, but both tests are plain comparisons. When either fails,
		' the handler exits before the position refresh at the end.
		If (eventArgs.Button = System.Windows.Forms.MouseButtons.None Or Not My.Computer.Keyboard.ShiftKeyDown) Then Exit Sub
		If CBool(eventArgs.Button) Then
			lblMoveStart(Index).BackColor = System.Drawing.SystemColors.Info
			Select Case eventArgs.Button
				Case System.Windows.Forms.MouseButtons.Left
					StartPOS = xPos
					System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.SizeWE
				Case System.Windows.Forms.MouseButtons.Right
					StartPOS = yPos
					System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.SizeNS
			End Select
			' Storing the button, not just a flag, lets MouseMove and the refresh timer tell the
			' jog is running. MouseMove only acts while this is nonzero.
			VelocityMoveRunning = eventArgs.Button
			sldY.Visible = True
			objCont.SetVelocityMode(Index, True)
		End If
		Call cmdPos_Click(cmdPos, New System.EventArgs())
	End Sub
	Private Sub lblMoveStart_MouseMove(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles _lblMoveStart_4.MouseMove, _lblMoveStart_3.MouseMove, _lblMoveStart_2.MouseMove, _lblMoveStart_1.MouseMove
		Dim xPos As Single = CSng(eventArgs.X)
		Dim yPos As Single = CSng(eventArgs.Y)
		Dim Index As Short = CShort(Array.IndexOf(lblMoveStart, eventSender))
		Dim cmdCurrSpeed As Double
		If CBool(eventArgs.Button) And CBool(VelocityMoveRunning) Then
			Select Case eventArgs.Button
				Case System.Windows.Forms.MouseButtons.Left
					' The drag distance is measured from StartPOS. Left drag uses StartPOS minus
					' X: starting at 100 and moving to 130 passes -30. Right drag uses Y minus
					' StartPOS, so moving down passes a positive value. The negated result is
					' shown on sldY, and cmdCurrSpeed is the speed handed to LoadVelocity.
					sldY.Value = CInt(-CalcExpDelta(CShort(StartPOS - xPos), cmdCurrSpeed))
				Case System.Windows.Forms.MouseButtons.Right
					sldY.Value = CInt(-CalcExpDelta(CShort(yPos - StartPOS), cmdCurrSpeed))
			End Select
			' Only indices 1 to 3 load a velocity. Index 4 gets velocity mode switched on in
			' MouseDown, but no speed is sent while dragging.
			Select Case Index
				Case 1
					objCont.LoadVelocity(Index, cmdCurrSpeed)
				Case 2
					objCont.LoadVelocity(Index, cmdCurrSpeed)
				Case 3
					objCont.LoadVelocity(Index, cmdCurrSpeed)
			End Select
		End If
	End Sub
	''' <summary>
	''' Any button release ends the jog, with no Shift check. It clears VelocityMoveRunning, hides
	''' the slider and turns velocity mode off for this axis, then refreshes the positions.
	''' </summary>
	Private Sub lblMoveStart_MouseUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles _lblMoveStart_4.MouseUp, _lblMoveStart_3.MouseUp, _lblMoveStart_2.MouseUp, _lblMoveStart_1.MouseUp
		Dim xPos As Single = CSng(eventArgs.X)
		Dim yPos As Single = CSng(eventArgs.Y)
		Dim Index As Short = CShort(Array.IndexOf(lblMoveStart, eventSender))
		If CBool(eventArgs.Button) Then
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			If CBool(eventArgs.Button) Then
				VelocityMoveRunning = System.Windows.Forms.MouseButtons.None
				sldY.Visible = False
				objCont.SetVelocityMode(Index, False)
			End If
			Call cmdPos_Click(cmdPos, New System.EventArgs())
		End If
	End Sub
	''' <summary>
	''' Copies the clicked axis position text to the clipboard and reports it in the status bar.
	''' Clipboard failures, including SetText rejecting an empty label, go to ExceptionHandler.
	''' </summary>
	Private Sub lblPos_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles _lblPos_4.Click, _lblPos_3.Click, _lblPos_2.Click, _lblPos_1.Click
		Dim Index As Short = CShort(Array.IndexOf(lblPos, eventSender))
		Try
			My.Computer.Clipboard.Clear()
			My.Computer.Clipboard.SetText(lblPos(Index).Text)
			_sbStatusBar_Panel1.Text = "Position " & CStr(Index) & " Copied to Clipboard"
		Catch ex As Exception
			Call ExceptionHandler("frmMain:  lblpos_Click", ex, ErrModID)
		End Try
	End Sub
	''' <summary>
	''' The sunken border while the mouse is down, restored on MouseUp, gives the label button-like
	''' feedback for the copy click.
	''' </summary>
	Private Sub lblPos_MouseDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles _lblPos_4.MouseDown, _lblPos_3.MouseDown, _lblPos_2.MouseDown, _lblPos_1.MouseDown
		Dim Index As Short = CShort(Array.IndexOf(lblPos, eventSender))
		lblPos(Index).BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
	End Sub
	Private Sub lblPos_MouseUp(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles _lblPos_4.MouseUp, _lblPos_3.MouseUp, _lblPos_2.MouseUp, _lblPos_1.MouseUp
		Dim Index As Short = CShort(Array.IndexOf(lblPos, eventSender))
		lblPos(Index).BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
	End Sub
	''' <summary>
	''' Resets the offset to zero. The label shows the new value when RefreshCurrentState next runs
	''' from the refresh timer.
	''' </summary>
	Private Sub lblZOCROffset_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles lblZOCROffset.DoubleClick
		objMotion.CurrentZOCROffset = 0
	End Sub
	''' <summary>
	''' Each tool window below is kept in a global that is recreated when it is Nothing or disposed,
	''' so a closed window comes back as a fresh instance. The About box is shown modally, so
	''' BringToFront and Select only run after it closes.
	''' </summary>
	Public Sub mnuAbout_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mnuAbout.Click
		Try
			If gfAbout Is Nothing Then
				gfAbout = New frmAbout
			ElseIf gfAbout.IsDisposed Then 
				gfAbout = New frmAbout
			End If
			gfAbout.ShowDialog(Me)
			gfAbout.BringToFront()
			gfAbout.Select()
		Catch ex As Exception
			Call ExceptionHandler("frmMain:  mnuAbout", ex, ErrModID)
		End Try
	End Sub
	''' <summary>
	''' Opens the diagnostics window modeless, reusing the live instance when one exists.
	''' </summary>
	Public Sub mnuBarContDiag_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mnuBarContDiag.Click
		Try
			If gfDiagnostics Is Nothing Then
				gfDiagnostics = New frmDiagnostics
			ElseIf gfDiagnostics.IsDisposed Then 
				gfDiagnostics = New frmDiagnostics
			End If
			gfDiagnostics.Show()
			gfDiagnostics.BringToFront()
			gfDiagnostics.Select()
		Catch ex As Exception
			Call ExceptionHandler("frmMain: mnuBarContDiag ", ex, ErrModID)
		End Try
	End Sub
	''' <summary>
	''' Index 0 calls Save with an empty name. Index 1 asks for a path first. Cancelling leaves
	''' FileName empty, and picking the currently loaded bar file also exits without saving.
	''' </summary>
	Public Sub mnuBarSave_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles _mnuBarSave_0.Click, _mnuBarSave_1.Click
		Dim Index As Short = CShort(Array.IndexOf(mnuBarSave, eventSender))
		Try
			Select Case Index
				Case 0
					objBar.Save("")
				Case 1
					Dim sFileName As String
					Dim dlg As System.Windows.Forms.SaveFileDialog = New System.Windows.Forms.SaveFileDialog
					dlg.RestoreDirectory = False
					dlg.Title = "Save As"
					dlg.Filter = "Bar Type Files (*.stpx)|*.stpx"
					dlg.ShowDialog(Me)
					If (Len(dlg.FileName) = 0) Or (dlg.FileName = objBar.Filename) Then Exit Sub
					sFileName = dlg.FileName
					dlg = Nothing
					objBar.Save(sFileName)
			End Select
		Catch ex As Exception
			Call ExceptionHandler("frmMain:  mnuBarSave_Click", ex, ErrModID)
		End Try
	End Sub
	Public Sub mnuBarSetup_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mnuBarSetup.Click
		Try
			If gfBar Is Nothing Then
				gfBar = New frmBar
			ElseIf gfBar.IsDisposed Then 
				gfBar = New frmBar
			End If
			gfBar.Show()
			gfBar.BringToFront()
			gfBar.Select()
		Catch ex As Exception
			Call ExceptionHandler("frmMain:  mnuBarSetups_Click", ex, ErrModID)
		End Try
	End Sub
	''' <summary>
	''' Delegates to the driver's own diagnostics display. Any exception it raises is reported
	''' through ExceptionHandler.
	''' </summary>
	Public Sub mnuMtnCtrlDiag_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mnuMtnCtrlDiag.Click
		Try
			llDriver.ShowDiagnostics()
		Catch ex As Exception
			Call ExceptionHandler("mnuMtnCtrlDiag", ex, ErrModID)
		End Try
	End Sub
	''' <summary>
	''' Creates a new bar setup rather than opening one. A fresh clsBar replaces objBar, is saved to
	''' the chosen path, and becomes the tester's bar setup. Choosing the current bar file or
	''' cancelling leaves everything unchanged.
	''' </summary>
	Public Sub mnuOpenBar_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mnuNewBar.Click
		Try
			Dim sFileName As String
			Dim dlg As System.Windows.Forms.SaveFileDialog = New System.Windows.Forms.SaveFileDialog
			dlg.RestoreDirectory = False
			dlg.Title = "Save As"
			dlg.Filter = "Bar Type Files (*.stpx)|*.stpx"
			dlg.ShowDialog(Me)
			If (Len(dlg.FileName) = 0) Or (dlg.FileName = objBar.Filename) Then Exit Sub
			sFileName = dlg.FileName
			dlg = Nothing
			' clear out temp bar and load new bar
			objBar = New clsBar
			objBar.Save(sFileName)
			objTester.BarSetup = sFileName
			' Assigning BarLength to itself runs the property setter again, now with the new
			' objBar in place. The slider map is rebuilt after that.
			objMotion.BarLength = objMotion.BarLength
			objMotion.UpdateSliderMap(False, True)
		Catch ex As Exception
			Call ExceptionHandler("mnuOpenBar_Click", ex, ErrModID)
		End Try
	End Sub
	''' <summary>
	''' Unlike most menu handlers here, this one and the two probe handlers after mnuProbeCard have
	''' no Try block. Exceptions from creating or showing these windows are not routed to
	''' ExceptionHandler.
	''' </summary>
	Public Sub mnuPadSeek_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mnuPadSeek.Click
		If gfEdgeReference Is Nothing Then
			gfEdgeReference = New frmEdgeReference
		ElseIf gfEdgeReference.IsDisposed Then 
			gfEdgeReference = New frmEdgeReference
		End If
		gfEdgeReference.Show()
		gfEdgeReference.BringToFront()
		gfEdgeReference.Select()
	End Sub
	Public Sub mnuProbeCard_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mnuProbeCard.Click
		Try
			If gfProbeCard Is Nothing Then
				gfProbeCard = New frmProbeCard
			ElseIf gfProbeCard.IsDisposed Then 
				gfProbeCard = New frmProbeCard
			End If
			gfProbeCard.Show()
			gfProbeCard.BringToFront()
			gfProbeCard.Select()
		Catch ex As Exception
			Call ExceptionHandler("frmMain:  mnuProbeCard_Click", ex, ErrModID)
		End Try
	End Sub
	Public Sub mnuProbeMaintenance_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mnuProbeMaintenance.Click
		If gfProbeCardMaintenance Is Nothing Then
			gfProbeCardMaintenance = New frmProbeCardMaintenance
		ElseIf gfProbeCardMaintenance.IsDisposed Then 
			gfProbeCardMaintenance = New frmProbeCardMaintenance
		End If
		gfProbeCardMaintenance.Show()
		gfProbeCardMaintenance.BringToFront()
		gfProbeCardMaintenance.Select()
	End Sub
	Public Sub mnuProbeProfiler_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mnuProbeProfiler.Click
		If gfProbeProfiler Is Nothing Then
			gfProbeProfiler = New frmProbeProfiler
		ElseIf gfProbeProfiler.IsDisposed Then 
			gfProbeProfiler = New frmProbeProfiler
		End If
		gfProbeProfiler.Show()
		gfProbeProfiler.BringToFront()
		gfProbeProfiler.Select()
	End Sub
	Public Sub mnuPxAlign_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mnuPxAlign.Click
		Try
			If gfPxAlign Is Nothing Then
				gfPxAlign = New frmPxAlign
			ElseIf gfPxAlign.IsDisposed Then 
				gfPxAlign = New frmPxAlign
			End If
			gfPxAlign.Show()
			gfPxAlign.BringToFront()
			gfPxAlign.Select()
		Catch ex As Exception
			Call ExceptionHandler("frmMain: mnuPxAlign_click", ex, ErrModID)
		End Try
	End Sub
	Public Sub mnuSN_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mnuSN.Click
		Try
			If gfSNSetup Is Nothing Then
				gfSNSetup = New frmSNSetup
			ElseIf gfSNSetup.IsDisposed Then 
				gfSNSetup = New frmSNSetup
			End If
			gfSNSetup.Show()
			gfSNSetup.BringToFront()
			gfSNSetup.Select()
		Catch ex As Exception
			Call ExceptionHandler("frmMain:  mnuSN_Click", ex, ErrModID)
		End Try
	End Sub
	Public Sub mnuStressProbe_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mnuStressProbe.Click
        Try
            If gfStressPositions Is Nothing Then
                gfStressPositions = New frmStressPositions
            ElseIf gfStressPositions.IsDisposed Then
                gfStressPositions = New frmStressPositions
            End If
            gfStressPositions.Show()
            gfStressPositions.BringToFront()
            gfStressPositions.Select()
        Catch ex As Exception
            Call ExceptionHandler("frmMain:  mnuStressProbe_Click", ex, ErrModID)
        End Try
	End Sub
	Public Sub mnuTester_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mnuTester.Click
		Try
			If gfTester Is Nothing Then
				gfTester = New frmTester
			ElseIf gfTester.IsDisposed Then 
				gfTester = New frmTester
			End If
			gfTester.Show()
			gfTester.BringToFront()
			gfTester.Select()
		Catch ex As Exception
			Call ExceptionHandler("frmMain:  mnuTester_Click", ex, ErrModID)
		End Try
	End Sub
	Public Sub mnuTesterAlignment_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mnuTesterAlignment.Click
		Try
			If gfTesterAlignment Is Nothing Then
				gfTesterAlignment = New frmTesterAlignment
			ElseIf gfTesterAlignment.IsDisposed Then 
				gfTesterAlignment = New frmTesterAlignment
			End If
			gfTesterAlignment.Show()
			gfTesterAlignment.BringToFront()
			gfTesterAlignment.Select()
		Catch ex As Exception
			Call ExceptionHandler("frmMain:  mnuTesterAlignment_Click", ex, ErrModID)
		End Try
	End Sub
	''' <summary>
	''' Creates a new tray setup file. It discards all loaded trays, starts a single default tray
	''' type and sizes its tray count, then rebuilds the tray list and saves each tray to the chosen
	''' file.
	''' </summary>
	Public Sub mnuTrayOpen_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mnuTrayNew.Click
		Try
			Dim sFile As String
			Dim x As Short
			Dim dlg As System.Windows.Forms.SaveFileDialog = New System.Windows.Forms.SaveFileDialog
			dlg.RestoreDirectory = False
			dlg.Title = "Save As"
			dlg.Filter = "Tray Type Files (*.tryx)|*.tryx|Old Tray Type Files (*.try)|*.try"
			dlg.ShowDialog(Me)
			If (Len(dlg.FileName) = 0) Or (dlg.FileName = objTester.TraySetup) Then Exit Sub
			sFile = dlg.FileName
			dlg = Nothing
			TraysList.Clear()
			TrayTypes.Clear()
			objTray = Nothing
			objTray = New clsTray
			TrayTypes.Add(objTray)
			' The first type's tray count is the trays on the table plus the IO tray selection.
			' For example, 4 table trays plus a selection of 1 gives 5.
			TrayTypes.Item(0).NumberOfTrays = CShort(objTray.NTraysOnTable + objTray.IOTraySelection)
			RedimTrayTypes()
			objTester.TraySetup = sFile
			' When TraysList is empty, Count - 1 is -1 and the loop body never runs, so nothing is
			' written.
			For x = 0 To CShort(TraysList.Count - 1)
				TraysList.Item(x).Save(sFile)
			Next 
		Catch ex As Exception
			Call ExceptionHandler("frmMain:  mnuTrayOpen_Click", ex, ErrModID)
		End Try
	End Sub
	''' <summary>
	''' Index 0 saves every tray with an empty name. Index 1 saves every tray to one chosen path,
	''' skipping when cancelled or when the path equals the current tray setup.
	''' </summary>
	Public Sub mnuTraySave_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles _mnuTraySave_0.Click, _mnuTraySave_1.Click
		Dim Index As Short = CShort(Array.IndexOf(mnuTraySave, eventSender))
		Try
			Dim sFileName As String
			Dim x As Short
			Select Case Index
				Case 0
					For x = 0 To CShort(TraysList.Count - 1)
						TraysList.Item(x).Save("")
					Next 
				Case 1
					Dim dlg As System.Windows.Forms.SaveFileDialog = New System.Windows.Forms.SaveFileDialog
					dlg.RestoreDirectory = False
					dlg.Title = "Save As"
					dlg.Filter = "Bar Type Files (*.tryx)|*.tryx"
					dlg.ShowDialog(Me)
					If (Len(dlg.FileName) = 0) Or (dlg.FileName = objTester.TraySetup) Then Exit Sub
					sFileName = dlg.FileName
					dlg = Nothing
					For x = 0 To CShort(TraysList.Count - 1)
						TraysList.Item(x).Save(sFileName)
					Next 
			End Select
		Catch ex As Exception
			Call ExceptionHandler("frmMain:  mnuTraySave_Click", ex, ErrModID)
		End Try
	End Sub
	Public Sub mnuTraySetup_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mnuTraySetup.Click
		Try
			If gfTray Is Nothing Then
				gfTray = New frmTray
			ElseIf gfTray.IsDisposed Then 
				gfTray = New frmTray
			End If
			gfTray.Show()
			gfTray.BringToFront()
			gfTray.Select()
		Catch ex As Exception
			Call ExceptionHandler("frmMain:  mnuTraySetup_Click", ex, ErrModID)
		End Try
	End Sub
	''' <summary>
	''' The Static locals keep their values between ticks. FlashFlag alternates 0 and 1 to pick
	''' between the two images. Slider_Was_Highlighted remembers that a slot was altered, so the
	''' tray image is redrawn once when highlighting stops.
	''' </summary>
	Private Sub tmrFlash_Tick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles tmrFlash.Tick
		Static FlashFlag As Short
		Static Slider_Was_Highlighted As Boolean
		Dim CurSlider As Short
		Dim BarNum As Short
		Try
			' Bit 0 of CurrentState and a current slider must both be present before any slot
			' flashes.
			If (objMotion.CurrentState And 1) <> 0 And objMotion.CurrentSlider IsNot Nothing Then
				If objMotion.CurrentSlider.Tray = cmbTrayNum.SelectedIndex Then
					Slider_Was_Highlighted = True
					BarNum = CShort(cmbBarNum.SelectedIndex)
					CurSlider = CShort(objMotion.CurrentSlider.RC.X)
					' The visible slots cover the selected bar plus or minus 6, which is 13
					' images. With bar 10 selected and slider 8, the slot is 8 - 10 + 6 = 4.
					' Sliders outside that window are not drawn.
					If CurSlider >= BarNum - 6 And CurSlider <= BarNum + 6 Then
						If FlashFlag = 0 Then
							imgSlot(CurSlider - BarNum + 6).Image = ImageLst1.Images(0)
						Else
							imgSlot(CurSlider - BarNum + 6).Image = ImageLst1.Images(1)
						End If
					End If
				End If
			ElseIf Slider_Was_Highlighted Then 
				Call UpdateTrayImage()
				Slider_Was_Highlighted = False
			End If
			FlashFlag = CShort((FlashFlag + 1) Mod 2)
			If Not Me.Visible Then tmrFlash.Enabled = False
		Catch ex As Exception
			' Tick errors go to the status bar instead of ExceptionHandler, so a repeating fault
			' only rewrites the panel text.
			_sbStatusBar_Panel1.Text = "frmMain: trmFlash " & CStr(Err.Number) & " " & Err.Description
		End Try
	End Sub
	''' <summary>
	''' Stops itself once the form is hidden. It skips work while SkipTimer is set or objMotion is
	''' Nothing. TimerUpdateIsOn marks the update in progress, and Finally clears it on every exit,
	''' including the early Exit Sub inside the Try.
	''' </summary>
	Private Sub tmrRefreshForm_Tick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles tmrRefreshForm.Tick
		Try
			If Not Me.Visible Then tmrRefreshForm.Enabled = False : Exit Sub
			fMainFinished = True
			If SkipTimer Or objMotion Is Nothing Then Exit Sub
			TimerUpdateIsOn = True
			If objVideo.Screen <> btnVideo.Checked Then btnVideo.Checked = objVideo.Screen
			' While a velocity jog is running, positions are re-read on every tick instead of only
			' on mouse events.
			If CBool(VelocityMoveRunning) Then Call cmdPos_Click(cmdPos, New System.EventArgs())
			' LastBumpedEdge values other than 0, 1 or 2 leave the label showing its previous
			' text.
			Select Case objMotion.LastBumpedEdge
				Case 0
					lblLastEdge.Text = "-"
				Case 1
					lblLastEdge.Text = "1st"
				Case 2
					lblLastEdge.Text = "2nd"
			End Select
			Call RefreshCurrentState()
		Catch ex As Exception
			_sbStatusBar_Panel1.Text = "tmrRefreshForm " & CStr(Err.Number) & " " & Err.Description
		Finally
			TimerUpdateIsOn = False
		End Try
	End Sub
	''' <summary>
	''' Selecting all text on entry means typing replaces the old step value instead of appending to
	''' it.
	''' </summary>
	Private Sub txtStep_Enter(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles _txtStep_4.Enter, _txtStep_3.Enter, _txtStep_2.Enter, _txtStep_1.Enter
		Dim Index As Short = CShort(Array.IndexOf(txtStep, eventSender))
		Try
			txtStep(Index).SelectionStart = 0
			txtStep(Index).SelectionLength = Len(txtStep(Index).Text)
		Catch ex As Exception
			Call ExceptionHandler("frmMain: txtStep_GotFocus ", ex, ErrModID)
		End Try
	End Sub
	Private Sub txtStep_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles _txtStep_4.Leave, _txtStep_3.Leave, _txtStep_2.Leave, _txtStep_1.Leave
		Dim Index As Short = CShort(Array.IndexOf(txtStep, eventSender))
		Try
			' An empty step box is turned into 0 when focus leaves it, so later reads of the text
			' do not see an empty string.
			If txtStep(Index).Text = "" Then txtStep(Index).Text = CStr(0)
		Catch ex As Exception
			Call ExceptionHandler("frmMain:  txtStep_LostFocus", ex, ErrModID)
		End Try
	End Sub

#Region "Declares"

	'-----------------------------------------------------------------------
	'   This section is used for mnuXXX_Click
	'-----------------------------------------------------------------------

	Public Function OpenBarSetup(Optional ByRef sFile As String = "") As Boolean
		' sets the current bar setup to the getfilespec in dlg 
		' will load current bar setup path or bar setups path
		'      only if getfilespec= ""
		Dim sFilePath As String = ""
		' The function returns False on cancel or on any exception. sFile is ByRef, so a path
		' picked in the dialog is written back to the caller.
		OpenBarSetup = False
		Try
			'get barsetup file
			If sFile = "" Then
				Dim dlg As System.Windows.Forms.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
				dlg.RestoreDirectory = False
				dlg.Title = "Open"
				dlg.Filter = "Bar Type Files (*.stpx)|*.stpx|Old Bar Type Files (*.stp)|*.stp"
				dlg.ShowDialog(Me)
				If (Len(dlg.FileName) = 0) Then OpenBarSetup = False : Exit Function
				sFile = dlg.FileName
				sFilePath = System.IO.Path.GetDirectoryName(dlg.FileName)
				dlg = Nothing
			End If

			'change path to setup s path
			If sFilePath <> "" And sFilePath.ToUpper <> objTester.SetupPath.ToUpper Then
				If gUserMSGBox("Do you want to make " & sFilePath & " your default directory for setup files", MsgBoxStyle.YesNo, "Barcont") = vbYes Then
					objTester.SetupPath = sFilePath
				End If
			End If
			'read in setup info
			objBar.ReadFromSetupFile(sFile)
			' The recorded setup name always ends in .stpx, even when an old .stp file was read.
			' For example, dir\a.stp is recorded as dir\a.stpx, which is what later saves through
			' objBar.Filename use.
			objTester.BarSetup = System.IO.Path.GetDirectoryName(sFile) & "\" & System.IO.Path.GetFileNameWithoutExtension(sFile) & ".stpx"
			objBar.Filename = objTester.BarSetup
			OpenBarSetup = True
		Catch ex As Exception
			Call ExceptionHandler("frmMain:  OpenBarSetup", ex, ErrModID)
		End Try
	End Function

	Public Function OpenTrayFile(Optional ByRef sFile As String = "") As Boolean
		' Will get a file name either specified or not
		' Update the tray configurations
		' Update the tray data
		Dim x As Short
		' Returns True only after the tray types are rebuilt, the slider map is updated and
		' TraySetup records the file. A cancelled dialog returns False with nothing cleared.
		OpenTrayFile = False
		Try
			If sFile = "" Then
				Dim dlg As System.Windows.Forms.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
				dlg.RestoreDirectory = False
				dlg.Title = "Open"

				dlg.Filter = "Bar Type Files (*.tryx)|*.tryx|Old Bar Type Files (*.try)|*.try"
				dlg.ShowDialog(Me)

				If Len(dlg.FileName) = 0 Then Exit Function Else sFile = dlg.FileName

				dlg = Nothing
			End If
			TrayTypes.Clear()
			TraysList.Clear()
			objTray = Nothing
			objTray = New clsTray

			objTray.OpenTray(sFile)
			TrayTypes.Add(objTray)
			' The first tray type is objTray itself, and each further type up to TotalTrayTypes is
			' added from the same file. With one type or fewer, the loop does not run. The extra
			' parentheses pass a copy of sFile, so AddTrayType cannot change it.
			For x = 2 To objTray.TotalTrayTypes
				Call AddTrayType((sFile))
			Next x
			RedimTrayTypes()
			' RedimTrayTypes must run before the slider map update, which is told to rebuild from
			' the new tray list.
			objMotion.UpdateSliderMap((True), (True))
			objTester.TraySetup = sFile

			OpenTrayFile = True
		Catch ex As Exception
			Call ExceptionHandler("frmMain:  Opentraysetup", ex, ErrModID)
		End Try
	End Function


	''' <summary>
	''' Mirrors the motion state onto the form. It is called from the refresh timer on every active
	''' tick.
	''' </summary>
	Private Sub RefreshCurrentState()
		Try

			Dim x As Short
			For x = 0 To 3
				' The checkboxes are indexed by bit value 1, 2, 4 and 8, and each mirrors its bit
				' of CurrentState. A state of 5 checks boxes 1 and 4 and clears 2 and 8.
				chkStatus(1 << x).Checked = CBool(objMotion.CurrentState And (1 << x))
			Next
			With objMotion
				' Probe and slider navigation controls are enabled only while bit 0 of
				' CurrentState is set, the same bit that enables slot flashing.
				Dim BState As Boolean = CBool(.CurrentState And 1)
				cmdProbe.Enabled = BState
				cmdUnprobe.Enabled = BState
				cmdUnprobeAlign.Enabled = BState
				cmdPrevSlider.Enabled = BState
				cmdNextSlider.Enabled = BState
				cmdMoveToSlider.Enabled = BState
				cmbSliderSelect.Enabled = BState
				lblCurOffset.Text = CStr(.CurrentEDOffset)
				' Shows the total pitch error over all sliders. For example, pitch 1.0, correction
				' 0.99 and 100 sliders give (1.0101 - 1.0) * 100, which is about 1.01 and rounds
				' to 1.0.
				lblSliderPitchEff.Text = CStr(System.Math.Round((objBar.SliderPitch / .PitchCorrection - objBar.SliderPitch) * .TotalSliders, 1))
				lblZOCROffset.Text = CStr(.CurrentZOCROffset)
			End With

		Catch ex As Exception
			Call ExceptionHandler("frmMain:  RefreshCurrentState", ex, ErrModID)
		End Try
	End Sub

#End Region
End Class
