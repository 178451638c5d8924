' A settings and test form for the nozzle's capacitive contact sensor. Text boxes and check boxes
' are filled from objTester at load and write back to it as the user leaves each control. The
' buttons drive the sensor and motion through objCont and objMotion. Progress goes to the top of
' lstStatus: each button first inserts a line and then overwrites item 0 as work runs. Save writes
' the objTester settings to the setup file.
Option Strict Off
Option Explicit On

Imports CalveLor
Imports System.IO

Friend Class frmNozzle
    Inherits System.Windows.Forms.Form

    Const ErrModID As String = "frmNozzle"

    ''' <summary>
    ''' Cleared at the start of CalibrateNozzleSensor, set by the Abort button and checked once per
    ''' step of its loop.
    ''' </summary>
    Dim UserAbortTest As Boolean 'Holds Whether to run the Calibration
    Dim SWUpdate As Boolean

    Private Sub chkLog_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkLog.CheckedChanged
        objTester.LogCapSenseAdjustment = chkLog.Checked
    End Sub

    Private Sub cmbVoiceCoil_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbVoiceCoil.SelectedIndexChanged
        ' The list positions map in order to Off, Neutral and High; form load sets SelectedIndex
        ' straight from the VoiceCoil value, so the list order must match the enum's numbers.
        Select Case cmbVoiceCoil.SelectedIndex
            Case 0
                objCont.IntrConnect.VoiceCoil = clsInterconnect.VCOnEnum.VCOff
            Case 1
                objCont.IntrConnect.VoiceCoil = clsInterconnect.VCOnEnum.VCNeuteral
            Case 2
                objCont.IntrConnect.VoiceCoil = clsInterconnect.VCOnEnum.vchigh
        End Select
    End Sub

    Private Sub cmdCalibrateNozzleSensor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCalibrateNozzleSensor.Click
        lstStatus.Items.Insert(0, "Mapping Nozzle Position Vs Sensor Output")
        ' This blank line becomes item 0, which CalibrateNozzleSensor overwrites with its progress
        ' and result text.
        lstStatus.Items.Insert(0, "")
        If CalibrateNozzleSensor(lstStatus) Then
            lstStatus.Items.Insert(0, "Successfully Mapped Capacitive Sensor")
            lstStatus.Items.Insert(0, "Update Proximity Sensor Calibration Factors")
        Else
            lstStatus.Items.Insert(0, "Calibration Failed")
        End If
    End Sub

    Private Sub cmdClearList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClearList.Click
        lstStatus.Items.Clear()
        ' Adding "Ready" keeps an item 0 for later handlers that overwrite the top line.
        lstStatus.Items.Add("Ready")
    End Sub

    Private Sub cmdCloseForm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCloseForm.Click
        Me.Close()
    End Sub

    Private Sub cmdFindFirstContact_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFindFirstContact.Click
        Dim PrevIntr As Short
        Dim FirstContact As Boolean
        Dim NumOfSamples As Short
        lstStatus.Items.Insert(0, "Finding First Contact")
        lstStatus.Items.Insert(0, "")

        ' The voice coil state is held as a Short and written back at the end, so the search runs
        ' with the coil off and the user's choice is then restored.
        PrevIntr = objCont.IntrConnect.VoiceCoil 'Save Intercon state
        objCont.IntrConnect.VoiceCoil = clsInterconnect.VCOnEnum.VCOff 'Turn off Interconnect
        ' Short.Parse throws on text that does not convert; the delay and sample boxes rewrite
        ' themselves with the kept value on leave to avoid that.
        GTimer.Wait(Short.Parse(txtDelay.Text))
        NumOfSamples = Short.Parse(txtSamples.Text)
        FirstContact = objMotion.FindNozzleFirstContact(NumOfSamples, lstStatus, False)
        If FirstContact Then
            lstStatus.Items.Insert(0, "First Contact Found @ " & objCont.CurrentPos(3))
        Else
            lstStatus.Items.Insert(0, "Unable To Locate First Contact")
        End If
        objCont.IntrConnect.VoiceCoil = PrevIntr 'Restore Intercon State
    End Sub

    Private Sub cmdGetCapacitance_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGetCapacitance.Click
        Dim CapValue As Single
        CapValue = objCont.NozzleSense(True, 1) 'Get capacitance value
        lstStatus.Items.Insert(0, "Capacitive Sensor Output = " & CapValue)
    End Sub

    Private Sub cmdGetNozzleDeflection_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGetNozzleDeflection.Click
        Dim ZPos As Single
        Dim CapVal As Single
        CapVal = objCont.NozzleSense(True, 1) 'Get capacitance value
        ZPos = objCont.NozzleSense(False, 1)
        lstStatus.Items.Insert(0, "Nozzle Deflection ( " & CapVal & " ) " & ZPos)
    End Sub

    Private Sub cmdGetSensorRepeatability_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGetSensorRepeatability.Click
        Dim u As Short
        Dim MeasNozzle As Single
        Dim NumOfSamples As Short
        Dim MaxCap, MinCap As Single
        lstStatus.Items.Insert(0, "Calibrating Capacitive Sensor")
        NumOfSamples = Short.Parse(txtSamples.Text)

        ' Sentinels outside any expected scaled reading, so the first sample sets both the minimum
        ' and the maximum.
        MaxCap = -10000
        MinCap = 10000
        lstStatus.Items.Insert(0, "Calibrating Capacitive SensorMeasured = " & MeasNozzle & " | Min = " & MinCap & " | Max = " & MaxCap)

        For u = 1 To NumOfSamples
            ' Readings are scaled by 1000, so 0.512 and 0.515 become 512 and 515.
            MeasNozzle = 1000 * objCont.NozzleSense(True, 1)
            If MeasNozzle > MaxCap Then MaxCap = MeasNozzle
            If MeasNozzle < MinCap Then MinCap = MeasNozzle
            ' The line inserted above is overwritten on each sample, so the list shows a single
            ' running line.
            lstStatus.Items(0) = "Measured = " & MeasNozzle & " | Min = " & MinCap & " | Max = " & MaxCap
            Windows.Forms.Application.DoEvents()
        Next

        chkLog.Checked = objTester.LogCapSenseAdjustment
        lstStatus.Items.Insert(0, "Finished Capacitive Sensor Calibration")
        ' Twice the spread of the scaled readings: with 512 and 515 this stores 2 * 3 = 6. The
        ' threshold text box that shows this value is filled only at load.
        objTester.CapSenseRepeatability = 2 * (MaxCap - MinCap)
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        ' The button is disabled so a second save cannot start while the file is written.
        cmdSave.Enabled = False
        PBarSave.Visible = True
        ' The shared UpdateProgressBar points at this form's bar only while WriteToSetupFile runs
        ' and is cleared afterwards.
        UpdateProgressBar = PBarSave
        objTester.WriteToSetupFile()
        UpdateProgressBar = Nothing
        PBarSave.Visible = False
        cmdSave.Enabled = True
    End Sub

    Private Sub cmdAbortTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbortTest.Click
        UserAbortTest = True
    End Sub

    ''' <summary>
    ''' Steps the nozzle down in CapSenceCalibrationStep increments up to CapSenseMaxDeflection and
    ''' records the sensor output against the deflection. It writes the pairs to a CSV file and fits
    ''' them with Quasi97's RegressionQ. It returns True once the fit has run, including the
    ''' too-few-points case. It returns False on Cancel, abort or exception.
    ''' </summary>
    Function CalibrateNozzleSensor(ByRef StatusListBox As ListBox) As Boolean
        Dim Temp As Single
        Dim SensorValue As Single
        Dim i, k As Short

        Dim StartZPos As Single
        Dim CapValue As Short
        Dim rsquared, p0, p1, p2 As Double
        Dim ErrorCode As Short
        UserAbortTest = False
        CalibrateNozzleSensor = False
        Try
            ' Row 0 holds sensor values and row 1 holds deflections. There is one column per step
            ' plus column 0 for the baseline: with a maximum of 100 and a step of 5, columns 0 to
            ' 20.
            Dim ArrayReadings(1, objTester.CapSenseMaxDeflection / objTester.CapSenceCalibrationStep) As Single
            StartZPos = objCont.CurrentPos(3) 'Save Start ZPos
            k = gUserMSGBox("Find First Nozzle Touch Function must have been executed by this time. Click Cancel if it was not. ", MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical, "AlveTec")
            If k = MsgBoxResult.Cancel Then Exit Function

            CapValue = 0 'Set Initial value to 0

            Temp = objTester.CapSenceCalibrationStep
            'Move Up so it does not discharge
            objCont.MoveUp(10 * Temp)
            Threading.Thread.Sleep(objTester.CapSenseCalibrationDelay) 'Wait till the nozzle settles

            ArrayReadings(0, CapValue) = objCont.NozzleSense(True, 1) 'Get Initial Capacitance Values
            CapValue = 1
            'Move Down so to initiate first contact
            objCont.MoveDown(10 * Temp)

            ' The upper bound is a floating-point quotient that VB rounds to Short, so a step that
            ' does not divide the maximum evenly can add or drop one step.
            For i = 1 To objTester.CapSenseMaxDeflection / Temp
                If Not UserAbortTest Then
                    objCont.MoveDown(Temp)
                    Threading.Thread.Sleep(objTester.CapSenseCalibrationDelay) 'Wait till the nozzle settles
                    SensorValue = objCont.NozzleSense(True, 1)
                    ' The comparison is against the column about to be filled, which still holds
                    ' zero, so a reading is kept only when it is above zero; each kept reading
                    ' advances CapValue.
                    If SensorValue > ArrayReadings(0, CapValue) Then
                        ArrayReadings(0, CapValue) = SensorValue
                        ArrayReadings(1, CapValue) = i * Temp
                        StatusListBox.Items(0) = "Nozzle Deflection " & i * Temp & " uM shows " & ArrayReadings(0, CapValue) & " V"
                        ' DoEvents runs only when a reading is kept, so an Abort click is handled
                        ' at those points.
                        Windows.Forms.Application.DoEvents()
                        CapValue = CapValue + 1
                    End If
                Else
                    StatusListBox.Items(0) = "Test was aborted"
                    ' Moves up by the distance travelled since the start position saved above,
                    ' then returns False.
                    objCont.MoveUp(objCont.CurrentPos(3) - StartZPos) 'Return to Original Height
                    Exit Function
                End If
            Next
            ' Drops the unused columns, so nVals counts the baseline plus the kept readings.
            ReDim Preserve ArrayReadings(1, CapValue - 1)
            Dim nVals As Short
            nVals = UBound(ArrayReadings, 2) + 1
            ' Allocate the input arrays
            Dim xin(0 To nVals), yin(0 To nVals) As Double
            ' False overwrites any earlier NozzleCalibration.csv in DocPath with one
            ' "sensor,deflection" line per column.
            Using WtrObj As New StreamWriter(DocPath & "\NozzleCalibration.csv", False)
                For i = 0 To UBound(ArrayReadings, 2)
                    xin(i + 1) = ArrayReadings(0, i)
                    yin(i + 1) = ArrayReadings(1, i)
                    WtrObj.WriteLine(ArrayReadings(0, i) & "," & ArrayReadings(1, i))
                Next
            End Using
            ' The sensor value is passed as x and the deflection as y, so the fit predicts
            ' deflection from the sensor output.
            Call Quasi97.regress.RegressionQ(xin, yin, nVals, p0, p1, p2, rsquared, ErrorCode)
            ' Error code 401 is reported as too few points; the function still returns True and
            ' moves back up.
            If ErrorCode = 401 Then
                StatusListBox.Items.Item(0) = "Too few points taken"
            Else 'Return them
                StatusListBox.Items.Item(0) = "p2 = " & Math.Round(p0, 3) & " p1 = " & Math.Round(p1, 3) & " p0 = " & p2.ToString("F3") & " Rsquared = " & Math.Round(rsquared, 2)
            End If
            CalibrateNozzleSensor = True
            objCont.MoveUp(objCont.CurrentPos(3) - StartZPos) 'Return to Original Height
        Catch ex As Exception
            ' After an exception, CalibrateNozzleSensor is still False and the nozzle is not moved
            ' back to its start height.
            ExceptionHandler("clsMotion: CalibrateNozzleSensor", ex, ErrModID)
        End Try
    End Function

    Private Sub frmNozzle_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            txtSamples.Text = objTester.CapSenseNumSamples
            txtDelay.Text = objTester.CapSenseCalibrationDelay
            txtDeflectionStep.Text = objTester.CapSenceCalibrationStep
            txtMaximumdistance.Text = objTester.CapSenseMaxDistance
            txtCoarseStep.Text = objTester.CapSenseCoarseStep
            txtFineStep.Text = objTester.CapSenseFineStep

            chkDoubleSliderDetect.Checked = objTester.DetectTwoSlidersOnNozzle
            txt2Slider.Text = objTester.NozzleSense2Slider
            txtNoSlider.Text = objTester.NozzleSenseNoSlider
            chkTrayCoverCheck.Checked = objTester.TrayCoverCheck
            txtThreshold.Text = objTester.CoverTouchThreshold
            txtVoltageThreshold.Text = objTester.CapSenseRepeatability
            txtMaximumDeflection.Text = objTester.CapSenseMaxDeflection
            txtVoiceCoilCurrent.Text = objTester.VoiceCoilPullPercent
            chkRelyOnNozzleForPickup.Checked = objTester.RelyOnCapSenseForPickup

            ' Setting SelectedIndex raises SelectedIndexChanged, which writes the same voice coil
            ' state back.
            If Not objCont Is Nothing Then cmbVoiceCoil.SelectedIndex = objCont.IntrConnect.VoiceCoil

        Catch ex As Exception
            ExceptionHandler("form_Load", ex, ErrModID)
        End Try
    End Sub

    Public Sub txtSamples_leave() Handles txtSamples.Leave
        Dim Value As Short
        ' Only text that converts to Short is stored.
        If Short.TryParse(txtSamples.Text, Value) Then objTester.CapSenseNumSamples = Value
        ' Text that does not convert is replaced by the kept value, which the buttons then parse.
        txtSamples.Text = CStr(objTester.CapSenseNumSamples)
    End Sub

    Sub txtdelay_leave() Handles txtDelay.Leave
        Dim Value As Short
        If Short.TryParse(txtDelay.Text, Value) Then objTester.CapSenseCalibrationDelay = Value
        txtDelay.Text = CStr(objTester.CapSenseCalibrationDelay)
    End Sub

    Public Sub txtdeflect_leave() Handles txtDeflectionStep.Leave
        ' Text that fails IsNumeric is left in the box, and the setting keeps its old value.
        If IsNumeric(txtDeflectionStep.Text) Then objTester.CapSenceCalibrationStep = CSng(txtDeflectionStep.Text)
    End Sub

    Public Sub txtmaxdist_leave() Handles txtMaximumdistance.Leave
        Dim Value As Single
        If Single.TryParse(txtMaximumdistance.Text, Value) Then objTester.CapSenseMaxDistance = Value
    End Sub

    Public Sub txtcoarses_leave() Handles txtCoarseStep.Leave
        Dim Value As Single
        If Single.TryParse(txtCoarseStep.Text, Value) Then objTester.CapSenseCoarseStep = Value
    End Sub

    Public Sub txtfines_leave() Handles txtFineStep.Leave
        If IsNumeric(txtFineStep.Text) Then objTester.CapSenseFineStep = CSng(txtFineStep.Text)
    End Sub

    ''' <summary>
    ''' Despite the name, this runs on every check change.
    ''' </summary>
    Public Sub chkdoubles_leave() Handles chkDoubleSliderDetect.CheckedChanged
        objTester.DetectTwoSlidersOnNozzle = chkDoubleSliderDetect.Checked
    End Sub

    Public Sub txt2slider_leave() Handles txt2Slider.Leave
        If IsNumeric(txt2Slider.Text) Then objTester.NozzleSense2Slider = CShort(txt2Slider.Text)
    End Sub

    Public Sub txtnoslider_leave() Handles txtNoSlider.Leave
        If IsNumeric(txtNoSlider.Text) Then objTester.NozzleSenseNoSlider = CShort(txtNoSlider.Text)
    End Sub

    Public Sub chktraycovercheck_checkedchanged() Handles chkTrayCoverCheck.CheckedChanged
        objTester.TrayCoverCheck = chkTrayCoverCheck.Checked
    End Sub

    Public Sub txtthreshold_leave() Handles txtThreshold.Leave
        Dim Value As Double
        If Double.TryParse(txtThreshold.Text, Value) Then objTester.CoverTouchThreshold = Value
    End Sub

    Private Sub chkRelyOnNozzleForPickup_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRelyOnNozzleForPickup.CheckedChanged
        objTester.RelyOnCapSenseForPickup = chkRelyOnNozzleForPickup.Checked
    End Sub

    Private Sub txtMaximumDeflection_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtMaximumDeflection.Leave
        Dim Value As Single
        If Single.TryParse(txtMaximumDeflection.Text, Value) Then objTester.CapSenseMaxDeflection = Value
    End Sub

    Private Sub txtVoiceCoilCurrent_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtVoiceCoilCurrent.Leave
        Dim Value As Single
        ' Invalid text leaves the setting and the hardware unchanged.
        If Not Single.TryParse(txtVoiceCoilCurrent.Text, Value) Then Exit Sub
        objTester.VoiceCoilPullPercent = Value
        ' Applies the new percentage to the neutral voice coil level at once, then runs
        ' CheckCapSense(0, 0) through objMotion.
        objCont.SetVoiceCoilCurrent(clsInterconnect.VCOnEnum.VCNeuteral, Value)
        objMotion.CheckCapSense(0, 0)
    End Sub


    Private Sub txtVoltageThreshold_Leave(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles txtVoltageThreshold.Leave
        ' Val returns 0 for non-numeric text, which the other handlers ignore.
        objTester.CapSenseRepeatability = Val(txtVoltageThreshold.Text)
    End Sub

End Class
