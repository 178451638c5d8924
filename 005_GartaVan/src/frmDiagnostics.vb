' Diagnostics form for the tester hardware: its handlers switch valves and vacuum, rewrite EEPROM
' fields, find homes, walk the nozzle across the mirror and run repeated motion tests.
' cmdRunTest_Click picks one of four test routines from the checked radio button. Three of them
' run synchronously in loops that call Application.DoEvents, so a click on the abort button can
' set UserAbortTest, which the loops poll. The QST production test instead copies the tray
' outcomes into TrayMapGhost and hands control to tmrProductionRun. Its ticks restore that copy,
' start each cycle and finally call ProductionRunCleanup, which restores the operator timeout held
' in SavedOperatorWindowTimeOut.
Option Strict Off
Option Explicit On

Imports Quasi97
Imports BarSN
Imports CalveLor

Friend Class frmDiagnostics
	Private Const ErrModID As String = "frmDiagnostics"
	''' <summary>
	''' Cleared at the start and end of every cmdRunTest_Click; the simulation loops stop when it is
	''' True, alongside UserAbortTest and GSuspendAll.
	''' </summary>
	Private AbortTest As Boolean
	''' <summary>
	''' Set only by cmdAbortTest_Click. Test loops see it after Application.DoEvents lets that click
	''' run, and tmrProductionRun_Tick uses it to jump Currentcycle to TotalCycles.
	''' </summary>
	Private UserAbortTest As Boolean
	Private Currentcycle As Short ' This is the cycle number we are doing during the current production run. Throtled by TotalCycles.
	''' <summary>
	''' Copy of each pocket's TestOutComeNumeric, indexed (tray, row, column). An entry stays
	''' Nothing where GetSliderState returned Nothing, and the timer skips those pockets when
	''' restoring.
	''' </summary>
	Private TrayMapGhost(,,) As clsSliderDescription
	
	'Needed to disable the Operator window time out while testing.
	Private SavedOperatorWindowTimeOut As Double
	
	'when running a test, this is the number of cycles to run
	Private TotalCycles As Short
	
	Private Sub chkIgnoreQSTEvents_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkIgnoreQSTEvents.CheckedChanged
		modMain.IgnoreQSTEvents = chkIgnoreQSTEvents.Checked
	End Sub
	
	Private Sub chkMain_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkMain.CheckedChanged
		' The main pressure valve and the main-pressure-to-vacuum valve both follow the checkbox.
		' MainPressureActivated is updated only after a 500 ms wait following the two switches.
		modMain.objMotion.Valve(clsMotion.USBValveDef.MainPressure) = CLogic(chkMain.Checked)
		modMain.objMotion.Valve(clsMotion.USBValveDef.MainPressureToVac) = CLogic(chkMain.Checked)
		GTimer.Wait(500)
		objCont.MainPressureActivated = chkMain.Checked
	End Sub
	
	Private Sub chkVC_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkVC.CheckedChanged
		' Vacuum channel 2 is the same channel cmdMirrorAction_Click drives while carrying a
		' slider over the mirror.
		modMain.objCont.BkBoard.MultipleVacuum(2) = CLogic(chkVC.Checked)
	End Sub
	
	Private Sub cmdAbortTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbortTest.Click
		UserAbortTest = True
	End Sub
	Private Sub cmdClearList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClearList.Click
		lstOCRResults.Items.Clear()
	End Sub
	
	Private Sub cmdConverttopositioner_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdConverttopositioner.Click
		cmdConverttopositioner.Enabled = False
		
		' Index 1 clears the value-8 bit of Features and sends the EEPROM; any other index sets
		' that bit. Example: Features = 13 stores Hex(5) = "5" when cleared, and Features = 5
		' stores Hex(13) = "D" when set.
		If cmbPositioner.SelectedIndex = 1 Then
			objCont.BkBoard.mainEEPROM.EESetField(21, Hex(objCont.Features And (Not &H8S))) 'the use setup gets stored in the positioner
			objCont.BkBoard.mainEEPROM.EESend()
			objTester.WriteToSetupFile()
			modMain.objCont.ConvertAxesStorage(False)
		Else
			objCont.BkBoard.mainEEPROM.EESetField(21, Hex(modMain.objCont.Features Or 8)) 'the use setup gets stored in the computer
			objTester.WriteToSetupFile()
			objCont.ConvertAxesStorage(True)
		End If
		
		gUserMSGBox("The conversion is complete. Please restart Barcont.", MsgBoxStyle.Information, "AlveTec")
		cmdConverttopositioner.Enabled = True
	End Sub
	
	Private Sub cmdFactoryReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFactoryReset.Click
		Try
			Dim I As Short
			cmdFactoryReset.Enabled = False
			' The reset runs only on a Yes answer; on No the button is simply re-enabled.
			If gUserMSGBox("Warning! This will reset all positions in the eeprom to factory defaults. This procedure should be done if: " & Chr(13) & Chr(10) & "* eeprom became corrupted" & Chr(13) & Chr(10) & "* eeprom was replaced" & Chr(13) & Chr(10) & "* tester is undergoing conversion from bar to slider" & Chr(13) & Chr(10) & "Complete tester realignment will be necessary. Do you wish to continue and reset all positions?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "AlveTec") = MsgBoxResult.Yes Then
				'zero out the PositionerEERPROM
				For I = 0 To 95
					' Fields are staged by EESetField and written together by the single EESend
					' that follows the loop over fields 0 through 95.
					objCont.BkBoard.PositionerEERPROM.EESetField(I, "0")
				Next I
				objCont.BkBoard.PositionerEERPROM.EESend()
				
				'set default values in the ATC eeprom
				With objCont.BkBoard.mainEEPROM
					' The main EEPROM receives fixed default strings field by field, then one
					' EESend. Field 21 is the field cmdConverttopositioner_Click fills from
					' Features, so it is reset to "0" here.
					.EESetField(4, "#1234")
					.EESetField(11, "12000")
					.EESetField(21, "0")
					.EESetField(5, "00")
					.EESetField(20, "BarCont")
					.EESetField(6, "0")
					.EESetField(7, "0")
					.EESetField(22, "05BC")
					.EESetField(8, "0")
					.EESetField(13, "100000")
					.EESetField(9, "-25000")
					.EESetField(12, "9000")
					.EESetField(16, "0")
					.EESetField(14, "0")
					.EESetField(15, "0")
					.EESetField(10, "0")
					.EESetField(18, "60")
					.EESetField(17, "3000")
					.EESend()
				End With
				'a reset barcont setup file
				SkipReadingFromSelraNo = True
				' SkipReadingFromSelraNo is raised only while the new clsTester is constructed. It
				' is lowered again before WriteToSetupFile saves the fresh settings and ExitApp
				' ends the application.
				objTester = New clsTester
				SkipReadingFromSelraNo = False
				objTester.WriteToSetupFile()
				ExitApp()
			End If
			cmdFactoryReset.Enabled = True
		Catch ex As Exception
			ExceptionHandler("cmdFactoryReset", ex, ErrModID)
		End Try
	End Sub
	
	Private Sub cmdFindHomes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFindHomes.Click
		cmdFindHomes.Enabled = False
		Dim DIAG As Boolean = False
		' FindHomeOverRide gets DIAG as False; the button stays disabled until that call returns.
		FindHomeOverRide(DIAG)
		cmdFindHomes.Enabled = True
	End Sub
	
	Private Sub cmdMirrorAction_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMirrorAction.Click
		Dim Pos1 As Single
		Dim Pos2 As Single
		Try
			Dim PFM As Single 'pickup from mirror position
			Dim DestNumber As Short
			DestNumber = cmbPadBack.SelectedIndex
			' GetMirrorPositions fills Pos1 and Pos2 by reference, and equal values are taken to
			' mean no mirror positions are defined. The Finally block still runs on that early
			' exit.
			objCont.GetMirrorPositions(Pos1, Pos2)
			If Pos1 = Pos2 Then
				gUserMSGBox("Mirror Positions are not defined. W-Stage does not support this function", MsgBoxStyle.SystemModal Or MsgBoxStyle.Information, "AlveTec")
				Exit Sub
			End If
			cmdMirrorAction.Enabled = False
			' PFM is an approach offset in the tester's current units: 150 microns, or 6 mils
			' (about 152 microns). With Pos1 = 2000 microns the nozzle first goes to W = 2150.
			If modMain.objTester.MeasUnits = 0 Then
				PFM = 150 'in microns
			Else
				PFM = 6 'in mils
			End If
			
			' The arm goes to hold height before any W move, and vacuum channel 2 is switched on
			' once the nozzle reaches Pos1 + PFM.
			Call objMotion.MoveToVariableHoldHeight()
			objCont.MoveToW(Pos1 + PFM)
			objCont.BkBoard.MultipleVacuum(2) = 1
			Select Case DestNumber
				Case 0 'means walk over the mirror and pick up at the reverse position
					' Case 0 carries the slider to Pos2 - PFM, drops vacuum for 100 ms and grips
					' again, then returns through Pos1 + PFM and ends at Pos1.
					objCont.MoveToW(Pos2 - PFM)
					objCont.BkBoard.MultipleVacuum(2) = 0
					GTimer.Wait(100)
					objCont.BkBoard.MultipleVacuum(2) = 1
					objCont.MoveToW(Pos1 + PFM)
					objCont.MoveToW(Pos1)
				Case 1 'means pick up from the edge of the mirror.
					' Case 1 ends exactly at Pos2, with vacuum still on until Finally.
					objCont.MoveToW(Pos2 - PFM)
					objCont.MoveToW(Pos2)
			End Select
		Catch ex As Exception
			ExceptionHandler("gfDiagnostics:cmdMirrorAction", ex, ErrModID)
		Finally
			' This runs on success, on an exception and on the undefined-mirror exit, so vacuum
			' channel 2 is switched off on every exit path.
			objCont.BkBoard.MultipleVacuum(2) = 0
			cmdMirrorAction.Enabled = True
		End Try
	End Sub
	
	Private Sub cmdRunTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRunTest.Click
		Try
			' Both abort flags are cleared before and after the chosen test, so a stale abort
			' request cannot end the next run at once.
			AbortTest = False
			UserAbortTest = False
			' Select Case True runs the first checked option. optTest(1) is Nothing and is not
			' tested. QSTProductionTest returns as soon as its timer is enabled.
			Select Case True
				Case optTest(0).Checked 'foursliders
					ProductionSimulationTest()
				Case optTest(2).Checked
					OCRTest()
				Case optTest(3).Checked
					PneumaticsTest()
				Case optTest(4).Checked
					QSTProductionTest()
				Case Else
					gUserMSGBox("Please select a test first.", MsgBoxStyle.OkOnly, "AlveTec")
			End Select
			AbortTest = False
			UserAbortTest = False
		Catch ex As Exception
			
		End Try
	End Sub
	
	Private Sub QSTProductionTest()
		Dim stopWatch As CStopWatchMM
		stopWatch = New CStopWatchMM
		' Nothing is changed when QST is Nothing.
		If QST Is Nothing Then Exit Sub
		Try
			'make a ghost setup or we will mingle with the production run
			'while the production run is doing the test
			objMotion.Startinprogress = False
			'Preventing operator windows
			SavedOperatorWindowTimeOut = objTester.OperatorWindowTimeOut
			'update tester to disable operator windows
			objTester.OperatorWindowTimeOut = 1
			' Short.Parse throws on non-numeric text, and ExceptionHandler receives that
			' exception.
			TotalCycles = Short.Parse(txtCycles.Text)
			' The array is sized TotalTrays by Rows by Columns from TrayTypes(0). Each occupied
			' pocket's outcome number is copied into a new clsSliderDescription, so later cycles
			' can restore the starting outcomes.
			ReDim TrayMapGhost(TrayTypes(0).TotalTrays - 1, TrayTypes(0).Rows - 1, TrayTypes(0).Columns - 1)
			Dim i As Short
			Dim j As Short
			Dim k As Short
			For i = 0 To TrayTypes(0).TotalTrays - 1
				For j = 0 To TrayTypes(0).Rows - 1
					For k = 0 To TrayTypes(0).Columns - 1
						If objTray.GetSliderState(i, New Point(j, k)) Is Nothing Then
						Else
							TrayMapGhost(i, j, k) = New clsSliderDescription
							TrayMapGhost(i, j, k).TestOutComeNumeric = objTray.GetSliderState(i, New Point(j, k)).TestOutComeNumeric
						End If
					Next k
				Next j
			Next i
			
			UserAbortTest = False
			
			' Currentcycle starts at 0 and each tick that is not waiting advances it. With
			' TotalCycles = 3, three ticks start cycles 1, 2 and 3, and the next such tick runs
			' cleanup.
			Currentcycle = 0
			txtCycles.Text = CStr(0)
			tmrProductionRun.Enabled = True
		Catch ex As System.Exception
			ExceptionHandler("cmdRunProduction", ex, ErrModID)
		End Try
	End Sub
	
	Private Sub PneumaticsTest()
		Dim CycleIndex As Short
		Dim cyclestoRun As Integer
		Dim Slider As clsSliderDescription
		Dim AltSlider As clsSliderDescription
		
		Try
			UserAbortTest = False
			AltSlider = New clsSliderDescription
			If IsNumeric(txtCycles.Text) Then
				cyclestoRun = CInt(txtCycles.Text)
			End If
			
			Slider = objMotion.CurrentSlider
			' The text boxes are 1-based and are converted to 0-based: X "3", Y "2" and tray "1"
			' give RC (2, 1) on tray 0. The alternative slider's destination becomes the held
			' slider's own pocket.
			If IsNumeric(txtAltSliderX.Text) And IsNumeric(txtAltSliderY.Text) And IsNumeric(txtSliderTray.Text) Then
				AltSlider.RC.X = CShort(Short.Parse(txtAltSliderX.Text) - 1)
				AltSlider.RC.Y = CShort(Short.Parse(txtAltSliderY.Text) - 1)
				AltSlider.Tray = CShort(Short.Parse(txtSliderTray.Text) - 1)
				AltSlider.DestTray = Slider.Tray
				AltSlider.DestRC = Slider.RC

				' Slider refers to the same object as objMotion.CurrentSlider, so these two lines
				' also point Slider's destination at the alternative pocket, which the loop and
				' the cleanup then use.
				objMotion.CurrentSlider.DestTray = AltSlider.Tray
				objMotion.CurrentSlider.DestRC = AltSlider.RC

			End If
			
			If AltSlider.RC.X < 0 Or AltSlider.RC.X > objTray.Columns Then
				gUserMSGBox("Alternative Slider Row" & AltSlider.RC.X & " is out of range.", MsgBoxStyle.OkOnly, "AlveTec")
				Exit Sub
			End If
			
			If AltSlider.RC.Y < 0 Or AltSlider.RC.Y > objTray.Rows Then
				gUserMSGBox("Alternative Slider Col" & AltSlider.RC.Y & " is out of range.", MsgBoxStyle.OkOnly, "AlveTec")
				Exit Sub
			End If

			txtCycles.Enabled = False
			
			' When the three inputs were numeric, each cycle sets the held slider down in the
			' alternative pocket and picks it up there. It then sets it down in its original
			' pocket and picks it up again, so one slider shuttles between the two pockets.
			For CycleIndex = 1 To CShort(cyclestoRun)
				'put down current slider
				txtCycles.Text = CStr(CycleIndex)
				
				' A fresh clsSliderDescription is built before every move, so each PutDown or
				' PickUp sees only the position or destination fields set just before it.
				objMotion.CurrentSlider = New clsSliderDescription
				objMotion.CurrentSlider.DestRC = Slider.DestRC
				objMotion.CurrentSlider.DestTray = Slider.DestTray

				objMotion.PutDown(False)

				'Put down alternative slider
				objMotion.CurrentSlider = New clsSliderDescription
				objMotion.CurrentSlider.RC.Y = AltSlider.RC.Y
				objMotion.CurrentSlider.RC.X = AltSlider.RC.X
				objMotion.CurrentSlider.Tray = AltSlider.Tray
				' DoEvents lets a pending abort click run before the flag is checked.
				System.Windows.Forms.Application.DoEvents()
				If UserAbortTest Then GoTo CleanupPneumaticTest
				objMotion.PickUp((-1), False, False)
				objMotion.CurrentSlider = New clsSliderDescription
				objMotion.CurrentSlider.DestRC = AltSlider.DestRC
				objMotion.CurrentSlider.DestTray = AltSlider.DestTray

				objMotion.PutDown(False)
				System.Windows.Forms.Application.DoEvents() 'before pickup.
				'pickup current slider.
				objMotion.CurrentSlider = New clsSliderDescription
				objMotion.CurrentSlider.RC.Y = Slider.RC.Y
				objMotion.CurrentSlider.RC.X = Slider.RC.X
				objMotion.CurrentSlider.Tray = Slider.Tray
				objMotion.PickUp((-1), False, False)
				If UserAbortTest Then GoTo CleanupPneumaticTest
			Next CycleIndex
' Reached after the last cycle or after an abort. The held slider is set down at Slider's
' destination, which is the alternative pocket when the inputs were numeric.
CleanupPneumaticTest: 
			
			objMotion.CurrentSlider = New clsSliderDescription
			objMotion.CurrentSlider.DestRC = Slider.DestRC
			objMotion.CurrentSlider.DestTray = Slider.DestTray

			objMotion.PutDown(False)
			
		Catch ex As Exception
			ExceptionHandler("PneumaticTest", ex, ErrModID)
		Finally
			txtCycles.Enabled = True
			' The running counter is replaced with the cycle count the user entered.
			txtCycles.Text = CStr(cyclestoRun)
		End Try
	End Sub
	
	Private Sub OCRTest()
		Dim abc As Short
		Dim xyz As Short
		Dim k As Short
		Dim Cycle As Integer
		Dim TotalCycle As Integer
		
		Dim Score As Double
		Dim Mystring As String
		Mystring = ""
		Try
			If IsNumeric(txtCycles.Text) Then
				TotalCycle = CInt(txtCycles.Text)
			End If
			txtCycles.Enabled = False
			k = 0
			' Columns are the outer loop and rows the inner one, all on tray 1; RC.Y takes the
			' column and RC.X the row. k counts across all cycles, so two cycles over a 4 by 5
			' tray number entries 1 to 40.
			For Cycle = 1 To TotalCycle
				For abc = 1 To objTray.Columns
					For xyz = 1 To objTray.Rows
						k = k + 1
						System.Windows.Forms.Application.DoEvents()
						objMotion.CurrentSlider = New clsSliderDescription
						objMotion.CurrentSlider.RC.Y = CShort(abc - 1)
						objMotion.CurrentSlider.RC.X = CShort(xyz - 1)
						objMotion.CurrentSlider.Tray = 1
						objMotion.CurrentSlider.DestRC = objMotion.CurrentSlider.RC
						objMotion.CurrentSlider.DestTray = 1
						txtCycles.Text = CStr(Cycle) & " - " & CStr(abc)
						objMotion.MoveToSlider(objMotion.CurrentSlider, True)
						objMotion.PickUp((-1), True, False)
						System.Windows.Forms.Application.DoEvents()
						If UserAbortTest Then GoTo CleanUpOCR
						' The slider goes to the serial-number position, and the video is prepared
						' with the slider type's mirror flags and OCR channel. After OCRDelay,
						' ReadSN fills Score by reference.
						objMotion.MoveToSN()
						objVideo.PrepareForOCR(CLogic(objSliderType.SNHMirror), CLogic(objSliderType.SNVMirror), objTester.OCRChannel)
						GTimer.Wait(objTester.OCRDelay)
						objMotion.CurrentSlider.SliderSerialNumber = objMotion.ReadSN(Score, False)
						' Newest results go in at index 0. When the count passes 50, the bottom
						' item is removed, which keeps the list at 50.
						lstOCRResults.Items.Insert(0, CStr(k) & ". " & Mystring & " - " & Score.ToString("F2"))
						System.Windows.Forms.Application.DoEvents()
						objMotion.PutDown(False)
						System.Windows.Forms.Application.DoEvents()
						If UserAbortTest Then GoTo CleanUpOCR
						If lstOCRResults.Items.Count > 50 Then
							lstOCRResults.Items.RemoveAt(lstOCRResults.Items.Count - 1)
						End If
					Next xyz
				Next abc
				If UserAbortTest Then GoTo CleanUpOCR
				' One extra PutDown follows every full pass over the tray.
				objMotion.PutDown(False)
			Next Cycle
			
CleanUpOCR: 
			
		Catch ex As Exception
			ExceptionHandler("OCRTest", ex, ErrModID)
		Finally
			txtCycles.Text = CStr(TotalCycle)
			txtCycles.Enabled = True
		End Try
	End Sub
	
	''' <summary>
	''' Restores the saved operator-window timeout, then clears each ghost entry by walking
	''' objTray's TotalTrays, Rows and Columns.
	''' </summary>
	Private Sub ProductionRunCleanup()
		Dim Tr As Short
		Dim R As Short
		Dim C As Short
		'Reenable the operator windows
		objTester.OperatorWindowTimeOut = CShort(SavedOperatorWindowTimeOut)
		'erase the ghost setup
		For Tr = 0 To objTray.TotalTrays - 1
			For R = 0 To objTray.Rows - 1
				For C = 0 To objTray.Columns - 1
					TrayMapGhost(Tr, R, C) = Nothing
				Next C
			Next R
		Next Tr
	End Sub
	
	Private Sub ProductionSimulationTest()
		Dim cyclestoRun As Integer
		Dim LocalLastSlider As clsSliderDescription
		Dim i As Short
		Dim j As Short
		Dim CurrentSliderNumber As Short
		Dim SliderCounter As Integer
		
		LocalLastSlider = New clsSliderDescription
		If Not System.IO.Directory.Exists(DocPath & "\Debug") Then
			System.IO.Directory.CreateDirectory(DocPath & "\Debug")
		End If
		Dim strTmpDir As String = DocPath & "\Debug\"
		Using sw As New System.IO.StreamWriter(DocPath & "ProductionSimulation.csv", True)

			Try
				If IsNumeric(txtCycles.Text) Then
					cyclestoRun = CInt(txtCycles.Text)
				End If
				txtCycles.Enabled = False
				j = 0
				i = 1
				SliderCounter = 0
				' A negative cyclestoRun runs until an abort or GSuspendAll. Otherwise i starts at
				' 1 and is incremented at the top, so 3 gives three passes, and 0 gives none;
				' non-numeric text also leaves it at 0.
				While ((cyclestoRun < 0 Or i <= cyclestoRun) And UserAbortTest = False And AbortTest = False And GSuspendAll = False)
					i = i + 1

					'start the dance
					objMotion.RequestProductionSlider(True)
					' Each pass requests a slider with True and builds the slider list. The inner
					' loop then runs while SlidersLeftTotest is above zero.
					objMotion.BuildSliderDB(1, False, 0) '------new way with L1 sensor


					While objMotion.SlidersLeftTotest > 0 And UserAbortTest = False And AbortTest = False And GSuspendAll = False


						' Pockets alternate by j Mod 2: j = 0 loads and starts pocket 0, then j
						' becomes 1. From then on j Mod 2 names the other pocket, the one started
						' in the previous iteration if any, and that pocket is recorded, placed
						' with SetSliderNewPosition(4, ...) and stopped below.
						objMotion.SliderOfPocket(j Mod 2) = objMotion.RequestProductionSlider(False)
						objMotion.StartMotion(j Mod 2)
						j = j + 1 'delivery


						'This code limits the number of images that are stored into the listbox item
						'so that the number of controls floating not floading does not overload the
						'gui
						If lstOCRResults.Items.Count > 50 Then
							If lstOCRResults.SelectedIndex > 40 Then
								lstOCRResults.SelectedIndex = -1
							End If
							lstOCRResults.Items.RemoveAt(lstOCRResults.Items.Count - 1)
						End If

						' With OCR enabled, a score below the slider type's SNAcceptScore counts
						' as a failed read.
						If objTester.OCREnable And objMotion.LastOCRScore < objSliderType.SNAcceptScore Then
							SliderCounter = SliderCounter + 1
							If (chkDumpScreenshots.Checked) Then
								Dim Filename As String
								Filename = strTmpDir & ("OCR" & j & ".bmp")
								System.Windows.Forms.Application.DoEvents()
								If System.IO.File.Exists(strTmpDir & "CurrentImage.bmp") Then
									' CurrentImage.bmp is renamed to OCR<j>.bmp, and the file from
									' 50 sliders earlier is deleted: at j = 60, OCR10.bmp goes.
									' The Align and Nozzle images keep the same 50-file window.
									Call Rename(strTmpDir & "CurrentImage.bmp", Filename)
								Else
									gUserMSGBox("Could not find CurrentImage.bmp", MsgBoxStyle.SystemModal, "AlveTec")
								End If
								'delete an image 50 sliders ago while skipping from the files
								If System.IO.File.Exists(strTmpDir & "OCR" & j - 50 & ".bmp") Then
									System.IO.File.Delete(strTmpDir & "OCR" & j - 50 & ".bmp")
								End If
							End If
						End If

						' Each row lists j, date, time, score, failed-read count and the pass
						' percentage 100 * (1 - failures / j); 3 failures by j = 20 shows 85.00.
						lstOCRResults.Items.Insert(0, j & ", " & Today & ", " & TimeOfDay & ", " & objMotion.LastOCRScore.ToString("F2") & ", " & SliderCounter & ", " & (100 * (1 - CSng(SliderCounter) / j)).ToString("F2") & ", " & objMotion.CurSN)
						If chkDumpScreenshots.Checked Then
							objVideo.PrepareForOCR(0, 0, 1)
							objVideo.SaveScreen(strTmpDir & "Align" & j & ".bmp", "")
							If System.IO.File.Exists(strTmpDir & "Align" & j - 50 & ".bmp") Then
								System.IO.File.Delete(strTmpDir & "Align" & j - 50 & ".bmp")
							End If
						End If

						'save tray and slider position
						If objMotion.SliderOfPocket(j Mod 2) Is Nothing = False Then
							LocalLastSlider.Tray = objMotion.SliderOfPocket(j Mod 2).Tray
							LocalLastSlider.RC.X = objMotion.SliderOfPocket(j Mod 2).RC.X
							LocalLastSlider.RC.Y = objMotion.SliderOfPocket(j Mod 2).RC.Y
						Else
							LocalLastSlider.Tray = -1
						End If
						objTray.SetSliderNewPosition(4, objMotion.SliderOfPocket(j Mod 2))
						objMotion.StopMotion(j Mod 2)

						' The nozzle image for the pocket just stopped is saved under j - 1 after
						' moving to that slider's last tray position. A Tray of -1 skips it.
						If chkDumpScreenshots.Checked And LocalLastSlider.Tray > -1 Then
							objMotion.MoveToNthSlider(LocalLastSlider.RC, LocalLastSlider.Tray, True)
							objVideo.PrepareForOCR(0, 0, objTester.NozzleVideoChannel)
							objVideo.SaveScreen(strTmpDir & ("Nozzle" & j - 1 & ".bmp"), "")
							If System.IO.File.Exists(strTmpDir & "Nozzle" & j - 1 - 50 & ".bmp") Then
								System.IO.File.Delete(strTmpDir & "Nozzle" & j - 1 - 50 & ".bmp")
							End If
						End If
						objMotion.Probe(False)
						txtCycles.Text = CStr(i) & " - " & CStr(CurrentSliderNumber)
						System.Windows.Forms.Application.DoEvents()
					End While

					' After the inner loop, (j - 1) Mod 2 names the pocket started last; with j =
					' 5 that is pocket 0, started when j was 4.
					If objMotion.SliderOfPocket(CShort(j - 1) Mod 2) Is Nothing = False Then
						LocalLastSlider.Tray = objMotion.SliderOfPocket(CShort(j - 1) Mod 2).Tray
						LocalLastSlider.RC.X = objMotion.SliderOfPocket(CShort(j - 1) Mod 2).RC.X
						LocalLastSlider.RC.Y = objMotion.SliderOfPocket(CShort(j - 1) Mod 2).RC.Y
					Else
						LocalLastSlider.Tray = -1 'unknown pickup

					End If

					' Both pockets are stopped and the arm hidden only when no abort or suspend is
					' pending. After a user abort, the same calls run once after the outer loop.
					If UserAbortTest = False And AbortTest = False And GSuspendAll = False Then
						objMotion.StopMotion(0)
						objMotion.StopMotion(1)
					End If

					If chkDumpScreenshots.Checked And LocalLastSlider.Tray > -1 Then
						objMotion.MoveToNthSlider(LocalLastSlider.RC, (LocalLastSlider.Tray), True)
						objVideo.PrepareForOCR(0, 0, objTester.NozzleVideoChannel)
						objVideo.SaveScreen(strTmpDir & ("Nozzle" & j & ".bmp"), "")
						If System.IO.File.Exists(strTmpDir & "Nozzle" & j - 50 & ".bmp") Then
							System.IO.File.Delete(strTmpDir & "Nozzle" & j - 50 & ".bmp")
						End If
					End If

					If UserAbortTest = False And AbortTest = False And GSuspendAll = False Then
						objMotion.HideArm()
					End If
				End While

				'finished the dance

				If UserAbortTest Then
					objMotion.StopMotion(0)
					objMotion.StopMotion(1)
					objMotion.HideArm()
				End If
			Catch ex As Exception
				ExceptionHandler("ProductionSimpulationTest", ex, ErrModID)
			Finally
				txtCycles.Enabled = True
				txtCycles.Text = CStr(cyclestoRun)
			End Try
		End Using
	End Sub
	
	Private Sub cmdTestVacuumSense_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTestVacuumSense.Click
		cmdTestVacuumSense.Enabled = False
		
		' A True result from TestforPneumaticsFail is reported as failure.
		If objMotion.TestforPneumaticsFail Then
			gUserMSGBox("Basic pneumatics Test FAILED!", MsgBoxStyle.OkOnly, "AlveTec")
		Else
			gUserMSGBox("Basic pneumatics Test PASSED!", MsgBoxStyle.OkOnly, "AlveTec")
		End If
		cmdTestVacuumSense.Enabled = True
	End Sub
	
	Private Sub frmDiagnostics_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim KeyCode As System.Windows.Forms.Keys = eventArgs.KeyCode
		' Key presses are passed to ProcessAccelerator together with this form.
		ProcessAccelerator(Me, KeyCode)
	End Sub
	
	Private Sub frmDiagnostics_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		cmbPadBack.SelectedIndex = 0
		chkIgnoreQSTEvents.Checked = modMain.IgnoreQSTEvents
		cmbPositioner.SelectedIndex = 0
		' Index 1 is Nothing so that array indices match the _optTest_N control names, which
		' cmdRunTest_Click reads by number.
		optTest = New System.Windows.Forms.RadioButton() {_optTest_0, Nothing, _optTest_2, _optTest_3, _optTest_4}
	End Sub
	
	Private Sub tmrProductionRun_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrProductionRun.Tick
		Dim Tr As Short
		Dim R As Short
		Dim C As Short

		' While Startinprogress is True and no abort was requested, the tick returns at once, so
		' the timer keeps polling.
		If objMotion.Startinprogress And (UserAbortTest = False) Then 'this condition exits the elseifblock
			Exit Sub
		End If
		
		'this routine will stop production and peform a new test.
		objMotion.AbortProductionTest()
		GTimer.WaitDoEvents(1000)
		
		' A user abort forces Currentcycle to TotalCycles, so this tick cleans up and disables the
		' timer.
		If UserAbortTest Then
			Currentcycle = TotalCycles
		End If
		
		If Currentcycle >= TotalCycles Then
			ProductionRunCleanup()
			tmrProductionRun.Enabled = False
		Else
			Currentcycle = Currentcycle + 1
			
			For Tr = 0 To objTray.TotalTrays - 1
				For R = 0 To objTray.Rows - 1
					For C = 0 To objTray.Columns - 1
						' The saved outcome numbers are written back into each occupied pocket's
						' state, so every cycle starts from the same tray outcomes before
						' QuasiParameters.Start is set True.
						If TrayMapGhost(Tr, R, C) Is Nothing = False Then
							objTray.GetSliderState(Tr, New Point(R, C)).TestOutComeNumeric = TrayMapGhost(Tr, R, C).TestOutComeNumeric
						End If
					Next C
				Next R
			Next Tr
			
			txtCycles.Text = CStr(Currentcycle)
			QST.QuasiParameters.Start = True
		End If
		
	End Sub
End Class
