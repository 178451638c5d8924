' Diagnostic-form handlers that run stage calibrations and tests and drive individual hardware
' outputs. Each long-running handler first calls CheckTestInProgress, which claims the shared
' TestInProgress and AbortTest flags, and then clears TestInProgress in its Finally block, so only
' one test runs at a time and any click on a running form is refused. The calibration handlers and
' cmdGetFit share EEPROM field layout: field 21 holds Features as hex, with bits 64 and 128
' selecting the correction type; fields 24–29 hold six coefficients; field 30 holds the index
' offset.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Math
Imports System.Globalization
Imports Quasi97
Imports System.Threading

Partial Friend Class frmDiagnostic
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Searches for the encoder index one revolution at a time, shifting IndexOffset by one
    ''' revolution per attempt. It stores the found position as the new offset, pushes it to the
    ''' axis EEPROM and reads it back into the grid.
    ''' </summary>
    Private Sub cmdFindIndexOffset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFindIndexOffset.Click
        Dim offset, index, startPos, revs As Single
        Dim foundIndex, resetOnFindHomeIndex As Boolean
        Dim axis As clsController.axis
        Dim I As Short
        Dim findLimits As Boolean
        Dim res As Integer

        If CheckTestInProgress() Then Exit Sub
        Try

            ' The option index is zero-based and axes are one-based; a non-positive result means
            ' no axis, and the Exit still runs Finally, which releases TestInProgress.
            axis = SelectedOptionIdx(optPos) + 1
            If axis <= 0 Then
                Exit Sub
            End If

            TestInProgress = True
            AbortTest = False
            sBar_Panel1.Text = "Find Index Offset is in progress"

            If MsgBox("Do you wish to reset the index offset to 0? (click yes if unsure)", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Motion(axis).IndexOffset = 0
            End If
            startPos = Motion(axis).IndexOffset

            cmdFindIndexOffset.Enabled = False
            ' The current ResetPosOnFindHOME_INDEX is saved and forced to 0 after homing, so that
            ' positions are not reset during the search; it is restored once the offset is stored.
            resetOnFindHomeIndex = Motion.ResetPosOnFindHOME_INDEX

            Motion.FindHome(axis)
            Motion.ResetPosOnFindHOME_INDEX = 0

            ' revs is one revolution in position units. For example, 200 steps per revolution with
            ' StepScale 10 gives 20, so attempt 1 uses startPos, attempt 2 uses startPos+20, and
            ' so on; the prompt shows startPos+I*revs, which is the offset the next attempt will
            ' use.
            revs = Motion(axis).StepsPerRevolution / Motion(axis).StepScale
            res = vbNo
            I = 0
            Do
                I = I + 1
                Motion.ReadModalErrors(True)
                Motion(axis).IndexOffset = startPos + (I - 1) * revs
                foundIndex = Motion.FindIndexNew(axis)
                findLimits = Motion.CheckLimitSwitches()
                ' The user is only asked to continue when neither the index nor a limit switch was
                ' seen; finding the index forces vbNo, so the loop ends on a find, on a limit, on
                ' No, or on AbortTest.
                If Not foundIndex And Not findLimits Then
                    res = MsgBox("Index was not found in one revolution. Do you wish to try another revolution (index offset at " & startPos + I * revs & ") ?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo)
                Else
                    res = vbNo
                End If
            Loop Until res = vbNo Or findLimits Or AbortTest
            ' Hitting a limit leaves the stage at the end of travel, so it is homed again before
            ' the offset is finalised.
            If findLimits Then Motion.FindHome(axis)

            ' On success the current position becomes the offset; otherwise startPos is restored,
            ' which is 0 if the user chose to reset.
            If foundIndex Then
                index = Motion.CurrentPos(axis)
                txtIndexOffset.Text = index
                Motion(axis).IndexOffset = index
            Else
                Motion(axis).IndexOffset = startPos
            End If

            ' EEPROM lists are indexed one past the axis number; the data is sent and then
            ' received so the grid shows what the device actually holds.
            Motion.CopyFieldsToEEprom(axis + 1)
            Motion.EEList(1 + axis).EESend()
            Motion.EEList(1 + axis).EEReceive()
            DGVRebind(grdEEProm)

            Motion.ResetPosOnFindHOME_INDEX = resetOnFindHomeIndex

        Catch ex As Exception
            ExceptionHandler("cmdFindIndexOffset_click", ex, ErrModID)
        Finally
            cmdFindIndexOffset.Enabled = True
            TestInProgress = False
            sBar_Panel1.Text = "Find Index Offset has finished"
        End Try


    End Sub
    ''' <summary>
    ''' Returns True and shows a refusal for two seconds if a test is running, then restores the
    ''' previous status text. Otherwise it sets TestInProgress and clears AbortTest itself, so every
    ''' caller that gets False must clear TestInProgress again when done.
    ''' </summary>
    Public Function CheckTestInProgress() As Boolean
        If TestInProgress Then
            Dim msgtext As String = sBar_Panel1.Text
            sBar_Panel1.Text = "Can not start another test, while this is running"
            Thread.Sleep(2000)
            sBar_Panel1.Text = msgtext
            CheckTestInProgress = True
            Exit Function
        Else
            TestInProgress = True
            AbortTest = False
        End If
        CheckTestInProgress = False
    End Function

    ''' <summary>
    ''' Copies the external encoder's six-segment fit into EEPROM fields 24–29 and marks the spline
    ''' correction as active in field 21. getFit fills segX(1..12) as six x,y pairs, and each field
    ''' is written as "x;10*y" rounded to whole numbers. For example, x=1234.4 and y=0.56 gives
    ''' "1234;6".
    ''' </summary>
    Private Sub cmdGetFit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGetFit.Click
        Try
            Dim I As Short
            Dim segX(12) As Double

            If Not ExtEncPtr Is Nothing Then
                ExtEncPtr.getFit(segX)

                I = 1
                For it As Short = 0 To 5
                    Motion.BkBoard.mainEEPROM.EESetField(24 + it, (segX(I)).ToString("F0") & ";" & (10 * segX(I + 1)).ToString("F0"))
                    I = I + 2
                Next
                ' Precedence makes this (Features And Not 192) Or 128: both correction bits are
                ' cleared and bit 128 is set. For example, Features &HC5 gives 5 Or 128 = &H85.
                Motion.BkBoard.mainEEPROM.EESetField(21, Hex$(Motion.Features And Not 192S Or 128))
                DGVRebind(grdEEProm)
                ' Re-reading through the chip-address handler refreshes the displayed values from
                ' the device.
                cmdReRead_Click(cmdReRead, New System.EventArgs())

            Else
                MsgBox("External encoder is not enabled")
            End If

        Catch ex As Exception
            ExceptionHandler("cmdGetFit", ex, ErrModID)
        End Try
    End Sub


    ''' <summary>
    ''' Calibrates the Y axis against the external encoder. It steps across the soft-limit range,
    ''' logs encoder and external readings to CSV, fits a correction of the type chosen in
    ''' cmbCorrectionType, and writes it to EEPROM. A normal run fits on pass 1 and then makes a
    ''' second, verifying pass with the new correction loaded. A verify run starts correctionCount
    ''' at 1, so its single pass is counted as 2 and no fit is made.
    ''' </summary>
    Private Sub cmdInterferometerCal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdInterferometerCal.Click
        Dim curPosY, startPosY, endPosY As Single
        Dim I, correctionCount As Short
        Dim axis As clsController.axis
        Dim f, length, com As Single
        Dim useExtEnc As Boolean
        Dim StartTime As DateTime
        Dim mreal(), sreal() As Double
        Dim mavg(5) As Double
        Dim freg() As Double
        Dim fitCoef As Double
        Dim sploff As clsSplineCorrection
        Dim segX(), splCoef(,) As Double
        If CheckTestInProgress() Then Exit Sub
        Try
            Dim moveDelay, settleDelay As Single
            sBar_Panel1.Text = "Interferometer Calibration is in progress"

            ' length, read from the position-test delay box, is the dwell after closing the loop
            ' before each reading.
            length = Single.Parse(txtPositionTestDelayMS.Text)
            settleDelay = Single.Parse(txtMoveSettleDelay.Text)

            Motion.BkBoard.ReadTemperatureC(True)

            ' For a fresh calibration, the coefficients and both correction bits are cleared and
            ' the factors are reloaded, so that pass 1 measures uncorrected motion.
            If chkVerifyRun.Checked = False Then
                correctionCount = 0
                For I = 0 To 5
                    Motion.BkBoard.mainEEPROM.EESetField(24 + I, 0)
                Next I
                Motion.BkBoard.mainEEPROM.EESetField(21, Hex$(Motion.Features And Not 192S))
                Motion.ReadEncCalibrationFactors()

            Else
                correctionCount = 1
            End If

            axis = clsController.axis.Y
            useExtEnc = Me.chkExternalFeedback.Checked
            Me.chkExternalFeedback.Checked = True
            StartTime = Now

            cmdInterferometerCal.Enabled = False

            ' The 500 spacing is both the distance between samples and twice the margin kept
            ' inside each soft limit.
            moveDelay = 500
            startPosY = Motion(axis).ReverseSoftLimit / Motion(axis).StepScale + moveDelay / 2
            endPosY = Motion(axis).ForwardSoftLimit / Motion(axis).StepScale - moveDelay / 2
            If endPosY > 200000 Or startPosY = 0 Then
                MsgBox("set software limits first")
                Exit Sub
            End If

            Motion.FindHome(axis)
            Motion.FindIndex(axis)

            sploff = New clsSplineCorrection()
            ReDim segX(12), splCoef(6, 2), freg(5)
            Do
                Motion.SetSlowestSpeeds(2 ^ (axis), True)

                ' Backing off to -500 and then moving to 0 makes every pass start from the same
                ' approach direction at slowest speed.
                Motion.MoveToY(-moveDelay)
                Motion.MoveToY(0)
                Motion.CloseLoop(axis, 0, 0, False)
                GTimer.WaitDoEvents(length)

                If Not ExtEncPtr Is Nothing Then
                    ExtEncPtr.StartMeasurement()
                End If

                correctionCount = correctionCount + 1
                'do the move calibration
                Motion.MoveToY(startPosY)

                ' The file name carries the start time and the pass number, so each pass writes
                ' its own CSV.
                Using sw As New System.IO.StreamWriter(DocPath & "\" & StartTime.ToString("MMM d yyyy h-m-s") & " InterferometerCal" & correctionCount & ".csv", False)

                    If cmbCorrectionType.SelectedIndex = 2 Then
                        myWriteline(sw, "EncoderPosition", "External Feedback Position")
                    Else
                        myWriteline(sw, "Position", "EncoderPosition", "External Feedback Position", "Encoder AVG")
                    End If

                    ' The first sample lies a full spacing inside the reverse limit, because
                    ' startPosY already includes half a spacing.
                    curPosY = startPosY + moveDelay / 2
                    I = 0
                    ReDim mreal(10 + (endPosY - startPosY) / moveDelay), sreal(10 + (endPosY - startPosY) / moveDelay)
                    Do
                        Motion.MoveToY(curPosY)
                        GTimer.WaitDoEvents(settleDelay)
                        Motion.CloseLoop(axis, curPosY, com, True, settleDelay)
                        GTimer.WaitDoEvents(length)

                        ' mreal is the encoder distance scaled by 1e-6; sreal is the external
                        ' reading, scaled back by 1000, minus the raw encoder distance, and this
                        ' is the error being fitted.
                        mreal(I) = 0.000001 * Motion.EncoderDistance(axis)
                        f = Motion.EncoderDistance(axis)
                        sreal(I) = ExtEncMeasure(mreal(I) * 1000, f / 1000) * 1000 - f

                        If cmbCorrectionType.SelectedIndex = 2 Then
                            myWriteline(sw, mreal(I) * 1000#, sreal(I) * 10)
                        Else
                            myWriteline(sw, curPosY, mreal(I), sreal(I), com)
                        End If
                        curPosY = curPosY + moveDelay
                        I = I + 1
                        sBar_PanelProgress.Text = curPosY
                        System.Windows.Forms.Application.DoEvents()
                    Loop Until Motion.DigIO.SuspendAll Or curPosY > endPosY Or AbortTest
                    ReDim Preserve mreal(I - 1), sreal(I - 1)

                    ' Fitting happens only on pass 1; the verification pass only logs.
                    If correctionCount = 1 Then
                        With Motion.BkBoard.mainEEPROM
                            If cmbCorrectionType.SelectedIndex = 1 Then
                                ' Late-bound COM object: OptimizeModel runs model 7 with freg(1)=3
                                ' and freg(2)=85 as starting values and returns freg(1..5) and
                                ' fitCoef. The results fill fields 24–28, field 29 is zeroed, and
                                ' bit 64 is set.
                                Dim Parm As Object = CreateObject("FitUtilityLib.Application")
                                With Parm
                                    freg(1) = 3
                                    freg(2) = 85
                                    Parm.OptimizeModel(7, mreal, sreal, freg, fitCoef, 0)
                                End With
                                .EESetField(24, FormatEENum(freg(1), 8))
                                .EESetField(25, FormatEENum(freg(2), 8))
                                .EESetField(26, FormatEENum(freg(3), 8))
                                .EESetField(27, FormatEENum(freg(4), 8))
                                .EESetField(28, FormatEENum(freg(5), 8))
                                .EESetField(29, FormatEENum(0, 8))
                                .EESetField(21, Hex$(Motion.Features Or 64))
                                .EESetField(30, Motion(axis).IndexOffset.ToString)
                                For I = 0 To 4
                                    myWriteline(sw, CStr(I), freg(I + 1), .EEGetField(24 + I))
                                Next

                            ElseIf cmbCorrectionType.SelectedIndex = 2 Then
                                ' Spline mode: six knots are packed into segX as interleaved
                                ' (x*1000, y) pairs from index 1, passed to the external encoder's
                                ' showfit, and unpacked again. They are then stored as "x;10*y"
                                ' like cmdGetFit, with bit 128 set and bit 64 cleared.
                                sploff.FindSplinePoints(mreal, sreal, 10, splCoef)
                                Dim Parm As Object = CreateObject("FitUtilityLib.Application")
                                For I = 0 To 5
                                    segX(1 + 2 * I) = splCoef(I + 1, 1) * 1000
                                    segX(1 + 2 * I + 1) = splCoef(I + 1, 2)
                                Next
                                If Not ExtEncPtr Is Nothing Then
                                    ExtEncPtr.showfit(segX)
                                End If

                                For I = 0 To 5
                                    splCoef(I + 1, 1) = segX(1 + 2 * I) / 1000
                                    splCoef(I + 1, 2) = segX(1 + 2 * I + 1)
                                Next
                                For I = 0 To 5
                                    .EESetField(24 + I, (1000 * splCoef(I + 1, 1)).ToString("F0") & ";" & (10 * splCoef(I + 1, 2)).ToString("F0"))
                                Next
                                .EESetField(21, Hex$(Motion.Features And Not 192S Or 128))
                                For I = 0 To 5
                                    myWriteline(sw, CStr(I), splCoef(I + 1, 1), splCoef(I + 1, 2), .EEGetField(24 + I))
                                Next
                                .EESetField(30, Motion(axis).IndexOffset.ToString)
                                Motion.ReadEncCalibrationFactors()

                            Else
                                ' Polynomial mode: a degree-5 regression fills mavg(0..5) and
                                ' fitCoef. Only bit 64 is cleared, so bit 128 keeps its previous
                                ' state.
                                regress.regressionpoly(mreal, sreal, I - 1, mavg, 5, fitCoef, 0)
                                .EESetField(21, Hex$(Motion.Features And Not 64S))
                                For I = 0 To 5

                                    .EESetField(24 + I, FormatEENum(mavg(I), 8))
                                    myWriteline(sw, CStr(I), mavg(I), .EEGetField(24 + I))
                                Next
                                .EESetField(30, Motion(axis).IndexOffset.ToString)
                            End If
                            ' After send and receive, a mismatch between written and read-back CRC
                            ' sets correctionCount to 3, which ends the outer loop without a
                            ' verification pass.
                            .EESend()
                            .EEReceive()

                            If .EEGetField(.CRCField) <> .EEGetReadField(.CRCField) Then
                                MsgBox("CRC Does not match. Some information is lost when writing to eeprom")
                                correctionCount = 3
                            End If
                        End With
                    End If
                End Using

            Loop Until correctionCount > 1 Or Motion.DigIO.SuspendAll Or AbortTest

            ' fitCoef is only set by a fit, so a verify run reports 0.
            If AbortTest = False And Motion.DigIO.SuspendAll = False Then
                MsgBox("R squared is " & fitCoef)
            End If

            ' External feedback is returned to the user's setting and normal speeds are restored
            ' only on this path; an exception or the early limit check skips it.
            Me.chkExternalFeedback.Checked = useExtEnc
            Motion.SetSlowestSpeeds(2 ^ (axis), False)

        Catch ex As Exception
            ExceptionHandler("cmdInterferometerCal_click", ex, ErrModID)
        Finally
            TestInProgress = False
            sBar_Panel1.Text = "Interferometer Calibration has finished"
            cmdInterferometerCal.Enabled = True
        End Try
    End Sub
    ''' <summary>
    ''' Moves the chosen axis through one revolution in steps of txtStepSize from its current
    ''' position. At each step it logs commanded position, encoder distance and their difference,
    ''' and tracks the peak and valley of that difference. Pk and Vly start at ±10000 so the first
    ''' sample replaces both. For example, one revolution of 20 with step 0.5 gives 41 samples, from
    ''' I=0 to I=20.
    ''' </summary>
    Private Sub cmdOneRevTest_ClickEvent(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOneRevTest.Click
        Dim startPos, extEncPosMM, stepSize As Single
        Dim eredMm As Double
        Dim selectedAxis As Short
        Dim axis As clsAxis
        Dim revsInMM As Double
        Dim Pk, Vly As Double
        Dim moveproc As clsController.dMoveTo

        If CheckTestInProgress() Then Exit Sub
        Try
            cmdOneRevTest.Enabled = False
            sBar_Panel1.Text = "Running One Revolution Test"
            TestInProgress = True
            Motion.DigIO.SuspendAll = False
            Pk = -10000
            Vly = 10000
            stepSize = Single.Parse(txtStepSize.Text)
            selectedAxis = 1 + SelectedOptionIdx(optPos)
            ' The move method is chosen per axis and called through Invoke, so each move runs on
            ' the form's thread.
            Select Case selectedAxis
                Case clsController.axis.X
                    moveproc = AddressOf Motion.MoveToX
                Case clsController.axis.Y
                    moveproc = AddressOf Motion.MoveToY
                Case clsController.axis.Z
                    moveproc = AddressOf Motion.MoveToZ
                Case clsController.axis.w
                    moveproc = AddressOf Motion.MoveToW
                Case Else
                    MsgBox("Could not find axis")
                    Exit Sub
            End Select
            axis = Motion(selectedAxis)
            Using sw As New System.IO.StreamWriter(DocPath & "\" & "Encoder" & axis.ID & ".csv", False)
                myWriteline(sw, "Stepper", "Encoder", axis.ID.ToString)

                revsInMM = axis.StepsPerRevolution / axis.StepScale
                startPos = Motion.CurrentPos(selectedAxis)

                For I As Double = 0 To revsInMM Step stepSize
                    System.Windows.Forms.Application.DoEvents()
                    Invoke(moveproc, CSng(startPos + I))
                    extEncPosMM = Motion.EncoderDistance(selectedAxis)
                    eredMm = startPos + I - extEncPosMM
                    myWriteline(sw, startPos + I, extEncPosMM, eredMm)
                    If eredMm > Pk Then Pk = eredMm
                    If eredMm < Vly Then Vly = eredMm
                    sBar_PanelProgress.Text = (100 * (I / revsInMM)).ToString("F2")
                    ' Abort stops sampling, but the summary of the samples taken so far is still
                    ' shown.
                    If AbortTest Then Exit For
                Next I
            End Using
            MsgBox("Minimum: " & Vly & " Maximum: " & Pk & " Pk-pk: " & Pk - Vly)

        Catch ex As Exception
            ExceptionHandler("1 Rev Test Testing", ex, ErrModID)
        Finally
            sBar_Panel1.Text = "One Revolution Tests has finished"
            TestInProgress = False
            cmdOneRevTest.Enabled = True
        End Try

    End Sub
    Private Sub cmdReadSliderCLADC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReadSliderCLADC.Click
        lblReadSliderCLADC.Text = Motion.SliderCTL.ReadADC()
    End Sub


    ''' <summary>
    ''' Re-reading reuses the chip-address selection handler, which reloads the selected EEPROM.
    ''' </summary>
    Private Sub cmdReRead_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReRead.Click
        cmbChipAddr_SelectedIndexChanged(cmbChipAddr, New System.EventArgs())
    End Sub

    Private Sub cmdRereadEncCal_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRereadEncCal.Click
        Motion.ReadEncCalibrationFactors()
    End Sub

    ''' <summary>
    ''' Expands each hex character of the text into four bytes, most significant bit first, each 0
    ''' or 1. For example, "A" gives 1,0,1,0. A non-hex character makes Byte.Parse throw, and
    ''' nothing is sent.
    ''' </summary>
    Private Sub cmdSerialWrite_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSerialWrite.Click
        Dim buff(4 * Len(txtSerialWrite.Text) - 1) As Byte
        Dim I, b As Integer
        Dim b8 As Byte
        For I = 1 To Len(txtSerialWrite.Text)
            b8 = Byte.Parse(Mid(txtSerialWrite.Text, I, 1), NumberStyles.HexNumber)
            For b = 0 To 3 ' b is the bit number
                buff((I - 1) * 4 + b) = (b8 And (&H1 << (3 - b))) \ (&H1 << (3 - b))
            Next
        Next
        Motion.DigIO.UsbIO.SerialWriteBuffer(buff)
    End Sub

    Private Sub cmdSetIntrCnCtDAc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetIntrCnCtDAc.Click
        ' The sign is dropped before the check, so -1300 is rejected the same way as 1300.
        Dim DACValue As Single = Math.Abs(Single.Parse(txtSetIntrcnctDac.Text))

        If Math.Abs(DACValue) > 1250 Then
            MsgBox("Can not set higher than 1,250 mV")
            Exit Sub
        End If
        Motion.IntrConnect.SetDac(cmbIntrcnctDACCh.SelectedIndex, DACValue)
    End Sub

    ''' <summary>
    ''' Limits depend on the channel: 0 and 1 allow up to 1000 mA, 2 and 3 up to 200 mA, and the
    ''' rest up to 50 mA. A rejected value resets the box to 0. The limit is checked on the absolute
    ''' value, but the text is parsed again and sent with its sign.
    ''' </summary>
    Private Sub cmdSetIntrCntCurrent_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetIntrCntCurrent.Click
        Dim current As Single = Math.Abs(Single.Parse(txtSetIntrCnctCurrent.Text))
        If cmbIntrcnctDACCh.SelectedIndex < 2 Then
            If current > 1000 Then
                MsgBox("Can not set more than 1,000 mA")
                txtSetIntrCnctCurrent.Text = 0
                Exit Sub
            End If
            ' Channels 0 and 1 go to SetVCCurrent, with True for channel 1, and return before the
            ' LED path.
            Motion.IntrConnect.SetVCCurrent(Single.Parse(txtSetIntrCnctCurrent.Text), cmbIntrcnctDACCh.SelectedIndex = 1)
            Exit Sub

        ElseIf cmbIntrcnctDACCh.SelectedIndex < 4 Then
            If current > 200 Then
                MsgBox("Can not set more than 200 mA")
                txtSetIntrCnctCurrent.Text = 0
                Exit Sub
            End If
        ElseIf current > 50 Then
            MsgBox("Can not set more than 50 mA")
            txtSetIntrCnctCurrent.Text = 0
            Exit Sub
        End If
        Motion.IntrConnect.SetLEDCurrent(cmbIntrcnctDACCh.SelectedIndex, Single.Parse(txtSetIntrCnctCurrent.Text))
    End Sub

    Private Sub cmdSetSliderDAC_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetSliderDAC.Click
        ' Unlike the interconnect DAC, this value is passed with no range check.
        Motion.SliderCTL.SetDac(cmbSliderCLDAC.SelectedIndex, Single.Parse(txtSliderCLDAC.Text))
    End Sub

End Class
