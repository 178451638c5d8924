' Declares the event signatures, state and flag enumerations, and I/O channel numbers used by the
' motion class, and holds the routines for OCR focusing, lighting and pad approach. The three LED
' helpers share one protocol: call once with dorestore False to save the current lighting into a
' three-slot vector and switch to the task's LED, then call again with dorestore True and the same
' vector to put the lighting back. RefocusOCR sweeps Z above and below the current height, scores
' a serial-number read at each step and parks at the best one. PadSeekSub moves Y at reduced speed
' with heads lifted, then probes.
Option Explicit On
Imports isi_sn_cc30

Partial Public Class clsMotion
#Region "Parameters"

#End Region

#Region "Events Support"
    ''' <summary>
    ''' Parameters passed ByRef let a handler write values back to the code raising the event, for
    ''' example AbortRtn in LoadBarInitiate or the SNs grid in the designator events.
    ''' </summary>
    Public Delegate Sub ApplicationExitEventHandler()
    Public Delegate Sub ConfirmBarSortEventHandler(ByRef curRow() As clsSliderDescription, ByRef Traynum As Short)
    Public Delegate Sub EnableHeadsInitiateEventHandler(ByRef FromHead As Short, ByRef ToHead As Short)
    Public Delegate Sub EnableHeadsTerminateEventHandler(ByRef HeadEnableAr() As Boolean)
    Public Delegate Sub FillDesignatorsInitiateEventHandler(ByRef SNs(,) As String)
    Public Delegate Sub FillDesignatorsTerminateEventHandler(ByRef SNs(,) As String)
    Public Delegate Sub LoadBarInitiateEventHandler(ByVal TargetBar As Short, ByRef AbortRtn As Boolean)
    Public Delegate Sub LoadBarTerminateEventHandler()
    Public Delegate Sub UnloadBarInitiateEventHandler()
    Public Delegate Sub UnloadBarTerminateEventHandler()

#End Region

#Region "States Support"
    Enum MOVROWCONST As Integer
        ToBarLifter = 0
        ToTray = 1
        TrayToNothing = 2
    End Enum

    ''' <summary>
    ''' Each value is a distinct power of two, so states can be combined and tested as bit flags.
    ''' </summary>
    Enum MOTIONSTATE As Short
        loaded = 1
        started = 2
        probing = 4
        Stress = 8
    End Enum

    Public Enum HeadValid As Integer
        GOOD = 1
        BADRES = 2
        BADCONTACT = 3
        SKIPPED = 4
    End Enum

    ''' <summary>
    ''' GOOD is 0 here but 1 in HeadValid, so a plain cast between the two enums turns
    ''' HeadValid.GOOD into HeadValidState.BAD.
    ''' </summary>
    Public Enum HeadValidState As Short
        GOOD = 0
        BAD = 1
        Skip = 2
    End Enum

    ''' <summary>
    ''' Every member except Addr is a single-bit mask within a 16-bit word; bit 15 is written as
    ''' -32768 because Short is signed.
    ''' </summary>
    Private Enum New2xBarReg0 As Short
        Addr = 0
        nPGND = -32768
        nDAR = 16384
        nDAL = 8192
        nWriteBiasCntl = 1024
        EnableHead1 = 512
        EnableHead0 = 256
        nUp = 128
        Mode1bit = 32
        Mode0bit = 64
        LGAIN = 16
        MuxA2 = 8
        nAC1EN = 4
        nPOn = 2
    End Enum

    Public Enum USBSenseDef As Short
        Pocket0 = 6
        Pocket1 = 7
        VacuumSensor = 8
        PressureSensor = 10
    End Enum

    ''' <summary>
    ''' Pocket0 and Pocket1 swap numbers between this enum and USBSenseDef (7/6 against 6/7), so
    ''' look each up by name in its own enum.
    ''' </summary>
    Public Enum USBValveDef As Short
        ShortPressure = 0
        Vac_nBlow = 1
        Pocket1 = 6
        Pocket0 = 7
        SliderPressure = 8
        MainVacuum = 10
        MainPressureToVac = 12
    End Enum

    Public Enum VACSenses As Short
        WCH0 = 0
        WCH1 = 1
        ArmSense = 2
        PresSense = 3
    End Enum

    Public Enum VACValves As Short
        WCH0 = 0
        WCH1 = 1
        MainPress = 2
        ArmVac = 3
        ArmBlow = 4
        ArmPrRelease = 5
        MainVacW = 6
    End Enum

#End Region

#Region "Report Support"

#End Region

#Region "OCR Support"
    ''' <summary>
    ''' Scans n = RefocusAmplitude / RefocusStep steps upward from the centre and then n steps
    ''' downward, storing each read score with its offset from FocusStartPos. It moves Z to the best
    ''' accepted offset and records how far that lies from OCRHeight.
    ''' </summary>
    Public Function RefocusOCR(Optional ByRef returntooriginal As Boolean = False) As Short
        Try
            Dim i As Short, BestPosition As Short, CurIndex As Short
            Dim BestOffset As Integer
            Dim FocusSummary(,) As Double    'first column is the SN readout and the second is the position

            ' Moving first makes the sweep centre on the stored OCR height instead of wherever Z
            ' is now.
            If returntooriginal Then MoveToZ(objCont.OCRHeight)

            objVideo.PrepareForOCR(0, 0, objTester.OCRChannel)
            ' The start sits one amplitude below the centre, so recorded offsets run from 0 to
            ' twice the amplitude and the centre is at offset = amplitude.
            objTester.FocusStartPos = objCont.CurrentPos(CalveLor.clsController.axis.Z) - objTester.RefocusAmplitude
            objCont.MoveToZ(objTester.RefocusAmplitude + objTester.FocusStartPos)
            ' This gives 2n+1 rows: n+1 upward reads including the centre, plus n downward reads.
            ' For example, amplitude 20 and step 5 give rows 0..8, with offsets 20, 25, 30, 35, 40
            ' and then 15, 10, 5, 0.
            ReDim FocusSummary(2 * objTester.RefocusAmplitude / objTester.RefocusStep, 1)

            i = 0
            CurIndex = 0
            Do While i <= objTester.RefocusAmplitude / objTester.RefocusStep
                objCont.MoveToZ(objTester.FocusStartPos + objTester.RefocusAmplitude + objTester.RefocusStep * i)
                objVideo.PrepareForOCR(0, 0, objTester.OCRChannel)
                ReadSN(FocusSummary(CurIndex, 0))
                FocusSummary(CurIndex, 1) = objCont.CurrentPos(CalveLor.clsController.axis.Z) - objTester.FocusStartPos
                ' BestPosition starts at row 0, the centre. A read replaces it only if it reaches
                ' SNAcceptScore and strictly beats the current best, so on a tie the earlier row
                ' wins.
                If FocusSummary(CurIndex, 0) >= objBar.SNAcceptScore _
                        AndAlso FocusSummary(CurIndex, 0) > FocusSummary(BestPosition, 0) Then BestPosition = CurIndex
                CurIndex += 1
                i += 1
            Loop

            ' Returning to the centre lets the second loop step downward from it, continuing to
            ' fill rows after the upward ones.
            objCont.MoveToZ(objTester.RefocusAmplitude + objTester.FocusStartPos)

            i = 1
            Do While i <= objTester.RefocusAmplitude / objTester.RefocusStep
                objCont.MoveToZ(objTester.FocusStartPos + objTester.RefocusAmplitude - objTester.RefocusStep * i)
                objVideo.PrepareForOCR(0, 0, objTester.OCRChannel)
                ReadSN(FocusSummary(CurIndex, 0))
                FocusSummary(CurIndex, 1) = objCont.CurrentPos(CalveLor.clsController.axis.Z) - objTester.FocusStartPos
                If FocusSummary(CurIndex, 0) >= objBar.SNAcceptScore _
                        AndAlso FocusSummary(CurIndex, 0) > FocusSummary(BestPosition, 0) Then BestPosition = CurIndex
                CurIndex += 1
                i += 1
            Loop

            ' If no read reached SNAcceptScore, row 0 is used and Z goes back to the centre.
            BestOffset = FocusSummary(BestPosition, 1)

            objCont.MoveToZ(objTester.FocusStartPos + BestOffset)
            ' CurrentZOCROffset keeps the distance between best focus and OCRHeight.
            CurrentZOCROffset = objCont.CurrentPos(CalveLor.clsController.axis.Z) - objCont.OCRHeight

            objVideo.RestoreOriginalView()

        Catch ex As Exception
            ExceptionHandler("RefocusOCR", ex, ErrModID)
        End Try
    End Function

    ''' <summary>
    ''' The caller passes the same settingsVector to both calls; it is ByRef, so the ReDim in the
    ''' save branch replaces the caller's array. Slots 0 and 1 hold both power LED currents, and
    ''' slot 2 holds the OCR LED's intensity.
    ''' </summary>
    Friend Sub PrepareLEDForOCR(ByRef settingsVector() As Double, ByRef dorestore As Boolean)
        Dim rOCRLEDCh As Short
        ' OCRLED counts from 1, so a value of 1 maps to the first LED (AlignCAM).
        rOCRLEDCh = objTester.OCRLED - 1 + clsTester.LEDReg.AlignCAM

        If dorestore Then
            ' Because Not binds looser than =, this runs only when OCRLED and OCRLedIntensity are
            ' both nonzero, matching the save branch that changed the intensity.
            If objTester.OCRLED And Not objTester.OCRLedIntensity = 0 Then _
                objCont.SetLEDIntensity(CalveLor.clsInterconnect.LEDEnum.LED1 + rOCRLEDCh - clsTester.LEDReg.AlignCAM, CShort(settingsVector(2)))
            objTester.PowerLEDs(CShort(settingsVector(0)), CShort(settingsVector(1)))
        Else
            ReDim settingsVector(2)
            settingsVector(0) = objTester.PowerLEDsCurrent(0)
            settingsVector(1) = objTester.PowerLEDsCurrent(1)
            If objTester.OCRLED Then
                settingsVector(2) = objTester.LEDIntensity(rOCRLEDCh)
                ' The OCR LED is powered together with the current LED2 setting.
                objTester.PowerLEDs(rOCRLEDCh, objTester.LED2)
                If objTester.OCRLedIntensity Then _
                    objCont.SetLEDIntensity(CalveLor.clsInterconnect.LEDEnum.LED1 + rOCRLEDCh - clsTester.LEDReg.AlignCAM, _
                                            objTester.OCRLedIntensity)
            End If
        End If
    End Sub

    Friend Sub PrepareLEDforPxAlign(ByRef settingsVector() As Double, ByRef dorestore As Boolean)
        ' Bits 3 to 6 of PxAlignChan give the LED channel 0..15; for example, 26 And 120 = 24, and
        ' 24 \ 8 = 3. A result of 0 leaves the lighting-specific steps out in both branches.
        Dim LEDchan As Short = (objTester.PxAlignChan And 120) \ 8
        If dorestore Then
            If LEDchan > 0 Then _
                objCont.SetLEDIntensity(CalveLor.clsInterconnect.LEDEnum.LED1 + LEDchan - clsTester.LEDReg.AlignCAM, _
                                        CShort(settingsVector(2)))
            objTester.PowerLEDs(CShort(settingsVector(0)), CShort(settingsVector(1)))
        Else
            ReDim settingsVector(2)
            settingsVector(0) = objTester.PowerLEDsCurrent(0)
            settingsVector(1) = objTester.PowerLEDsCurrent(1)
            If LEDchan > 0 Then
                settingsVector(2) = objTester.LEDIntensity(LEDchan)
                objTester.PowerLEDs(LEDchan, 0)
                If objTester.PxLEDPower And LEDchan > 0 Then _
                    objCont.SetLEDIntensity(CalveLor.clsInterconnect.LEDEnum.LED1 + LEDchan - clsTester.LEDReg.AlignCAM, _
                                            objTester.PxLEDPower)
            End If
        End If
    End Sub

    Friend Sub PrepareLEDforOPA(ByRef settingsVector() As Double, ByRef dorestore As Boolean)
        Dim rOPALEDCh As Short
        rOPALEDCh = objTester.OPALED - 1 + clsTester.LEDReg.AlignCAM
        If dorestore Then
            If objTester.OPALED And Not objTester.OPALEDIntensity = 0 Then _
                objCont.SetLEDIntensity(CalveLor.clsInterconnect.LEDEnum.LED1 + rOPALEDCh - clsTester.LEDReg.AlignCAM, CShort(settingsVector(2)))
            objTester.PowerLEDs(CShort(settingsVector(0)), CShort(settingsVector(1)))
        Else
            ReDim settingsVector(2)
            settingsVector(0) = objTester.PowerLEDsCurrent(0)
            settingsVector(1) = objTester.PowerLEDsCurrent(1)
            ' Unlike the OCR helper, slot 2 is filled even when OPALED is 0, and the OPA LED is
            ' powered alone, with 0 as the second channel.
            settingsVector(2) = objTester.LEDIntensity(rOPALEDCh)
            If objTester.OPALED Then
                objTester.PowerLEDs(rOPALEDCh, 0)
                If objTester.OPALEDIntensity Then _
                    objCont.SetLEDIntensity(CalveLor.clsInterconnect.LEDEnum.LED1 + rOPALEDCh - clsTester.LEDReg.AlignCAM, _
                                            objTester.OPALEDIntensity)
            End If
        End If
    End Sub

#End Region

#Region "Motion Support"
    'From close to probing position turn off controls so that the system is helper driven to the PE
    Public Sub PadSeekSub(ByRef TargetPosition As Single, Optional ByRef PreStep As Object = Nothing)
        ' The slowest speeds are set before any motion and released after the probe. All heads are
        ' lifted first, so Y travel happens clear of the bar, with an optional intermediate
        ' PreStep position passed as Object and converted to Single.
        Try
            objCont.SetSlowestSpeeds(4, True)
            UnProbe(HeadActive.all)

            If Not IsNothing(PreStep) Then MoveToY(CSng(PreStep), True)

            MoveToY(TargetPosition, True)
            ' CloseLoopTo is always updated, while NeedToCloseLoop is only set here when
            ' CorrectYPosition is on and is never cleared in this method.
            CloseLoopTo = TargetPosition
            If objTester.CorrectYPosition Then _
                NeedToCloseLoop = True

            objMotion.Probe()

            objCont.SetSlowestSpeeds(4, False)
        Catch ex As Exception
            ExceptionHandler("PadSeekSub", ex, ErrModID)
        End Try
    End Sub
#End Region


End Class
