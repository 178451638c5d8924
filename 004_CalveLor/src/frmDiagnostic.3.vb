' Event handlers for a motion-controller diagnostic form. EEPROM buttons work on the image in
' Motion.EEList chosen by cmbEEPROM, then rebind grdEEProm so the grid shows the changed data.
' Checkboxes copy their state into flags on Motion or into shared settings, and most skip the work
' while Motion is Nothing. The encoder sampling, find home and find index handlers first call
' CheckTestInProgress and clear TestInProgress when they finish. Board detection fills cmbBoardID,
' which cmdBrdInit then reads to pick the board it resets.
Option Strict Off
Option Explicit On
Imports Quasi97.SystemDiag
Partial Friend Class frmDiagnostic
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	Public WithEvents Button1 As System.Windows.Forms.Button
#End Region

	Private Sub btnCopy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCopy.Click
		' Copies the read image into the write image, then rebinds so the grid shows the result.
		Motion.EEList(cmbEEPROM.SelectedIndex).EEImageCopyReadToWrite()
		DGVRebind(grdEEProm)
	End Sub

	Private Sub btnEERead_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnEERead.Click
		Try
			Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			btnEEWrite.Enabled = False
			' Indices 0, 1 and above 5 always go through EEList; indices 2 to 5 do so only when
			' bit 8 of Features is set, and otherwise the Motion item at index minus one is used,
			' so index 3 calls SoftToEEProm on item 2.
			If cmbEEPROM.SelectedIndex < 2 Or cmbEEPROM.SelectedIndex > 5 Or (Motion.Features And 8) <> 0 Then
				Motion.EEList(cmbEEPROM.SelectedIndex).EEReceive(chkReadFromFile.Checked)
				DGVRebind(grdEEProm)
			Else
				Motion(cmbEEPROM.SelectedIndex - 1).SoftToEEProm()
			End If
			' Lets pending UI messages run before Finally restores the cursor and re-enables both
			' buttons, which also happens after an exception.
			System.Windows.Forms.Application.DoEvents()
			Return

		Catch e As System.Exception
			ExceptionHandler("btnEERead:Click", e, ErrModID)
		Finally
			Cursor.Current = System.Windows.Forms.Cursors.Default
			btnEERead.Enabled = True
			btnEEWrite.Enabled = True
		End Try
	End Sub

	Private Sub btnEEWrite_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnEEWrite.Click
		Try
			' Logs the selection and the board interface type to the list before the write starts.
			picTestMotionDistPCBA.Items.Add("cmbEEPROM.ListIndex = " & cmbEEPROM.SelectedIndex)
			picTestMotionDistPCBA.Items.Add("digio.BoardInterfaceType = " & CInt(Motion.DigIO.BoardInterfaceType))
			' Uses the same index rule as the read; the else branch backs up the EEPROM and saves
			' to XML instead of sending the image.
			If cmbEEPROM.SelectedIndex < 2 Or cmbEEPROM.SelectedIndex > 5 Or (Motion.Features And 8) <> 0 Then
				btnEEWrite.Enabled = False
				btnEERead.Enabled = False
				Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
				Motion.EEList(cmbEEPROM.SelectedIndex).EESend()
			Else
				Motion.EEList(cmbEEPROM.SelectedIndex).BackUPEEPROM()
				Motion(cmbEEPROM.SelectedIndex - 1).SaveToXML()
			End If
			DGVRebind(grdEEProm)
			Return

		Catch e As System.Exception
			ExceptionHandler("btnEEWrite", e, ErrModID)
		Finally
			Cursor.Current = System.Windows.Forms.Cursors.Default
			btnEEWrite.Enabled = True
			btnEERead.Enabled = True
		End Try
	End Sub

	Private Sub chkBigEEPROM_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBigEEPROM.CheckedChanged
		If Motion IsNot Nothing Then Motion.BkBoard.mainEEPROM.bigEEPROM = chkBigEEPROM.Checked
	End Sub

	Private Sub chkExternalFeedback_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkExternalFeedback.CheckedChanged
		Try
			If chkExternalFeedback.Checked Then
				' Late-bound COM creation by ProgID. Unchecking drops the reference, and
				' ExtEncMeasure then returns an empty string.
				ExtEncPtr = CreateObject("ISIExtEnc.Application")
				ExtEncPtr.Initialize()
				ExtEncPtr.ShowDiagnostics()
			Else
				ExtEncPtr = Nothing
			End If
			Return

		Catch e As System.Exception
			ExceptionHandler("chkExternalFeedback", e, ErrModID)
		End Try
	End Sub

	Private Sub chkIgnoreHDWNotPresent_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkIgnoreHDWNotPresent.CheckedChanged
		If Motion IsNot Nothing Then
			Motion.DigIO.SupressHardwareErrors = chkIgnoreHDWNotPresent.Checked
			RaiseEvent HardwarePresentLog(chkIgnoreHDWNotPresent.Checked, "Debugging No Hardware Run " & chkIgnoreHDWNotPresent.Checked)
		End If
	End Sub

	Private Sub chkInhibits_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkInhibits.CheckedChanged
		If Motion IsNot Nothing Then
			If chkInhibits.Checked Then
				' Passes 30 to the inhibit setting when checked and 0 when unchecked.
				flex_configure_inhibits(Motion.BoardID, 30, 0)
			Else
				flex_configure_inhibits(Motion.BoardID, 0, 0)
			End If
		End If
	End Sub

	Private Sub chkLogForDiag_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkLogForDiag.CheckedChanged
		LogFineYPositions = chkLogForDiag.Checked
	End Sub

	Private Sub chkMoveToYPrecise_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkMoveToYPrecise.CheckedChanged
		CorrectYPosition = chkMoveToYPrecise.Checked
	End Sub

	Private Sub chkResetIO_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkResetIO.CheckedChanged
		If Motion IsNot Nothing Then Motion.DigIO.Reset_Renamed(chkResetIO.Checked)
	End Sub

	Private Sub chkResetPos_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkResetPos.CheckedChanged
		If Motion Is Nothing Then Exit Sub
		Motion.ResetPosOnFindHOME_INDEX = chkResetPos.Checked
	End Sub

	Private Sub cmbChipAddr_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbChipAddr.SelectedIndexChanged
		If Motion IsNot Nothing Then
			Dim Mask As Integer, value As Short
			' Indices 0 to 5 read UsbIO directly, 6 to 10 read register index minus six (8 gives
			' register 2), and higher indices read the interconnect switches.
			If cmbChipAddr.SelectedIndex <= 5 Then
				Mask = Motion.DigIO.UsbIO(cmbChipAddr.SelectedIndex)
			ElseIf cmbChipAddr.SelectedIndex <= 10 Then
				Mask = Motion.DigIO.UsbIO.GetRegister(cmbChipAddr.SelectedIndex - 6)
			Else
				Mask = Motion.IntrConnect.GetSwitches()
			End If
			' Fills 16 rows, so MuxList needs at least that many. Column 1 holds the bit's weight
			' rather than 0 or 1: with Mask 5, row 2 gets 4 and row 1 gets 0.
			For value = 0 To 15
				MuxList.Rows(value)(0) = Hex(value)
				MuxList.Rows(value)(1) = Mask And (1 << value)
			Next value
			DGVRebind(grdUSBIO)
		End If
	End Sub

	Private Sub cmbEEPROM_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbEEPROM.SelectedIndexChanged
		If cmbEEPROM.SelectedIndex >= 0 Then
			' Marks the grid with the tag while its data source is swapped, then clears it. A
			' SelectedIndex of -1 leaves the grid unchanged.
			grdEEProm.Tag = "internalupdate"
			grdEEProm.DataSource = Motion.EEList(cmbEEPROM.SelectedIndex).EEImg
			grdEEProm.Tag = Nothing
		End If
	End Sub

	Private Sub cmdAbort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbort.Click
		' Sets the shared abort flag. cmdCheckEncoder resets it to False when it starts.
		AbortTest = True
	End Sub

	Private Sub cmdApplyTemp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdApplyTemp.Click
		txtTempReadout.Text = Motion.BkBoard.ReadTemperatureC(True)
	End Sub

	Private Sub cmdBackUP_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBackUP.Click
		Dim index As Integer
		' Backs up every EEPROM in EEList, whatever the combo selection is.
		For index = 0 To Motion.EEList.Count - 1
			Motion.EEList(index).BackUPEEPROM()
		Next index
	End Sub

	Private Sub cmdBrdInit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrdInit.Click
		Dim int32 As Int16
		' Int16.Parse needs the combo text to be a number.
		Motion.BoardID = Int16.Parse(cmbBoardID.Text)
		flex_clear_pu_status(Motion.BoardID)
		' After a successful flush, polls the status register until bit 32 clears. If the flush
		' returns nonzero, the message box is shown and BoardInitialize still runs.
		If flex_flush_rdb(Motion.BoardID) = 0 Then
			Do
				flex_read_csr_rtn(Motion.BoardID, int32)
			Loop While (int32 And 32) <> 0
		Else
			MsgBox("Can not Reset Motion Controller Board. Please Restart OS.", MsgBoxStyle.OkOnly Or MsgBoxStyle.SystemModal Or MsgBoxStyle.Critical)
		End If
		Motion.BoardInitialize()
	End Sub

	Private Sub cmdCancelAbort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancelAbort.Click
		' Marks the controller present and sets SuspendAll to 0 on the digital IO.
		Motion.Present = True
		Motion.DigIO.SuspendAll = 0
	End Sub

	Private Sub cmdCheckEncoder_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCheckEncoder.Click
		Dim Range1, Range2 As Single
		Dim newpos As Double
		Dim StpWch As New Quasi97.CStopWatchMM
		Dim delay As Single
		Dim cnt As Integer
		' Returns at once if a test is running. Finally clears TestInProgress on every path after
		' this point, including the Exit Sub taken when no axis is selected.
		If CheckTestInProgress() Then Exit Sub
		AbortTest = False

		Try
			sBar_Panel1.Text = "Sample Encoder is in progress"
			Range1 = CSng(txtRange1.Text)
			Range2 = CSng(txtRange2.Text)
			delay = Single.Parse(txtPositionTestDelayMS.Text)
			' txtMeasureEnc is used as the sampling time in milliseconds. Val gives 0 for
			' non-numeric text, so the sample loop then runs zero times.
			newpos = Val(txtMeasureEnc.Text)
			Dim Data As String = InputBox("Please enter the comment for this data", "Sample Encoder", "Test Run")
			Dim moveTo As clsController.dMoveTo = Nothing
			' No selected option gives an index below 0, so axisX falls below 1 and the method
			' exits.
			Dim axisX As Integer = 1 + SelectedOptionIdx(optPos)
			If axisX < 1 Then MsgBox("Please select axis first") : Exit Sub
			Dim axis_Renamed As clsController.axis = axisX
			Select Case axis_Renamed
				Case clsController.axis.X
					moveTo = AddressOf Motion.MoveToX
				Case clsController.axis.Y
					moveTo = AddressOf Motion.MoveToY
				Case clsController.axis.Z
					moveTo = AddressOf Motion.MoveToZ
				Case clsController.axis.W
					moveTo = AddressOf Motion.MoveToW
			End Select

			' Moves to Range1, waits the delay, then moves to Range2. The stopwatch starts only
			' after the second move.
			Invoke(moveTo, Range1)
			GTimer.WaitDoEvents(delay)
			Invoke(moveTo, Range2)
			StpWch.Reset()
			' Opens the file in append mode, so each run adds its own header row below earlier
			' data.
			Using srWriter As New IO.StreamWriter(DocPath & "\encResample.csv", True)
				myWriteline(srWriter, "Sample#", "ElapsedTime", "EncoderDistance", "Axis", "Comment")
				' Samples the encoder as fast as the loop runs until the time runs out; a value of
				' 500 gives roughly 500 ms of rows, numbered from 0.
				Do While StpWch.ElapsedTimems < newpos
					myWriteline(srWriter, CStr(cnt), StpWch.ElapsedTimems, Motion.EncoderDistance(axisX, 32000), CStr(axisX), Data)
					cnt = cnt + 1
				Loop
				' The closing row uses sample number -1 and holds the external encoder reading, or
				' an empty field when no external encoder is open.
				myWriteline(srWriter, "-1", StpWch.ElapsedTimems, ExtEncMeasure(), CStr(axisX), "EXTERNAL ENCODER " & Data)
			End Using
			Return

		Catch e As System.Exception
			ExceptionHandler("cmbCheckEncoderSample", e, ErrModID)
		Finally
			sBar.Items(0).Text = "Sample Encoder has finished"
			TestInProgress = False
		End Try
	End Sub

	''' <summary>
	'''Measure position from external encoder
	''' </summary>
	''' <param name="AtPos">Expected position: only send to external encoder</param>
	''' <param name="EncErr">Expected accuracy</param>
	''' <returns>position</returns>
	Public Function ExtEncMeasure(Optional ByVal AtPos As Single = 0, Optional ByVal EncErr As Single = 0) As String
		' Without an external encoder object the result is an empty string, not a position.
		If ExtEncPtr Is Nothing Then Return ""
		Return ExtEncPtr.Measure(AtPos, EncErr)
	End Function

	Private Sub cmdDetect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDetect.Click
		cmbBoardID.Items.Clear()
		Dim BoardID As Int16
		' Probes board IDs 1 to 32. Only IDs whose bus type is 28, 32 or 63 are listed; the name
		' acts only as the match test.
		For BoardID = 1 To 32
			Dim BoardName As String = ""
			Dim busType As Integer = 0
			flex_get_motion_board_info(BoardID, &H460, busType)
			If busType = 28 Then BoardName = "NI PCI_7344"
			If busType = 32 Then BoardName = "NI PCI_7334"
			If busType = 63 Then BoardName = "NI PCI_7330"
			If BoardName <> "" Then
				cmbBoardID.Items.Add(CStr(BoardID))
			End If
		Next BoardID
	End Sub

	Private Sub cmdEEPROMRestore_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEEPROMRestore.Click
		' Restores the selected EEPROM from its backup and rebinds the grid.
		Motion.EEList(cmbEEPROM.SelectedIndex).RestoreEEPROM()
		DGVRebind(grdEEProm)
	End Sub

	Private Sub cmderaseEE_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEraseEE.Click
		' Erases the selected EEPROM, then rereads it through the read handler so the grid shows
		' the erased contents.
		Motion.EEList(cmbEEPROM.SelectedIndex).EEErase()
		btnEERead_Click(btnEERead, New System.EventArgs())
	End Sub

	Private Sub cmdFindHome_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFindHome.Click
		Dim dir As Integer
		Dim home_opposite_dir As Boolean
		Dim DidXMove As Boolean
		If CheckTestInProgress() Then Exit Sub

		sBar_Panel1.Text = "Find Home has Started"
		' With no axis selected, FindHome is called with axis 0.
		dir = 1 + SelectedOptionIdx(optPos)
		If dir < 1 Then
			Motion.FindHome(0, home_opposite_dir, DidXMove)
		Else
			Motion.FindHome(dir, DidXMove, home_opposite_dir)
		End If
		sBar_Panel1.Text = "Find Home has Finished"
		TestInProgress = False
	End Sub

	Private Sub cmdFindIndex_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFindIndex.Click
		Dim dir As Integer
		If CheckTestInProgress() Then Exit Sub

		sBar_Panel1.Text = "Find Index has Started"
		' With no axis selected, FindIndex is called with axis 0. TestInProgress is cleared only
		' after the search returns.
		dir = 1 + SelectedOptionIdx(optPos)
		If dir < 1 Then
			Motion.FindIndex(0)
		Else
			Motion.FindIndex(dir)
		End If
		sBar_Panel1.Text = "Find Index has Finished"
		TestInProgress = False
	End Sub

End Class
