' Aligns a loaded bar along Y before and during a production test, then reads slider serial
' numbers by OCR. AdjustBarEdge sets a starting CurrentEDOffset, either from a camera edge detect
' or by bumping the bar against an edge reference through BumpBarEdge. OpticalPadAlign samples one
' slider per OPA head with the camera and fits the readings to get a new CurrentEDOffset and
' PitchCorrection. ReadSequenceSNs then moves to each OCR location using that offset and stores
' the commanded Y in CloseLoopTo. OCRUpdateCurrentED uses CloseLoopTo and the first character
' position to refine the offset. ProductionTestEvents_RunTestInitiate loads bars and probes the
' first untested slider, and AbortProductionTest flags aborts for Quasi.
Imports System.IO
Imports Quasi97
Imports System.Drawing
Imports System.Windows.Forms
Imports CalveLor
Imports System.Convert
Imports BarContLib.OpcConstants
Imports ISIServdotNET
Imports System.Threading

Partial Public Class clsMotion

#Region " Optical Pad Align "


    ''' <summary>
    ''' Returns 0 to let motion continue and 1 to stop it, and returns 0 at once when no bar is
    ''' loaded. For each OPA head, sliders 0 to OPANumSliders-1 are tried in turn until the camera
    ''' finds a shift. Each hit stores one sample, and the samples are then fitted to give the bar
    ''' offset and pitch.
    ''' </summary>
    Public Function OpticalPadAlign() As Int16

        Dim tmp As Int16
        Dim DX As Double, DY As Double, e1 As Double

        ' Sized to one entry per OPA head. The inner loop stops at the first hit for a head, so
        ' SamplesX never passes UBound + 1.
        Dim SumPX(), SumX(), SumY() As Double

        Dim SamplesH As Int16
        Dim SamplesX As Int16
        Dim SamplesRed As Int16

        Dim MaxCh As Int16
        Dim e As Single

        Dim RC1 As Point

        ' RC1.X sets the target pixel column through PxofR, and RC1.Y is the reference row for the
        ' pixel offset in SumPX.
        RC1 = New Point(320, 240)

        Dim rv As Short = 0

        ' DeltaZ holds a settle delay in milliseconds, not a Z distance.
        Dim DeltaZ As Integer
        Dim PxofR As Single
        Dim EdgeSel As Int16

        Dim OPALED() As Double = Nothing

        Try

            SamplesX = 0
            'Abort test if not on tray

            If (CurrentState And MOTIONSTATE.loaded) = 0 Then
                Return rv
            End If

            rv = 0

            ReDim SumPX(UBound(objBar.OPAHeads))
            ReDim SumX(UBound(objBar.OPAHeads))
            ReDim SumY(UBound(objBar.OPAHeads))

            PrepareLEDforOPA(OPALED, False)

            'Move down to OPA height

            objVideo.PrepareForOCR(0, 0, objTester.OPAVideoChan)

            ' OPA height is measured from the bar top, so the bar height is added to the tester's
            ' OPA Z position.
            MoveToZ(objTester.OPAZPosition + objBar.BarHeight)

            ' A nonzero OPASettleTimems takes priority. Otherwise the OCR delay is used as the
            ' wait after each move.
            If objTester.OPASettleTimems > 0 Then
                DeltaZ = objTester.OPASettleTimems
            Else
                DeltaZ = objTester.OCRDelay
            End If

            SamplesRed = 0

            ' PxofR = 320 - 320*2/3 ≈ 106.67 px, the column the found feature should sit at. For
            ' example, DX = 100 with OPAumScale 2 adds (106.67 - 100)*2 ≈ 13.3 to the offset.
            PxofR = RC1.X - RC1.X * 2 / 3

            ' Preliminary move with slider -1 before sampling. Its return value is not used.
            MoveToOPA(0, CurrentEDOffset, -1)

            MaxCh = UBound(objBar.OPAHeads)

            'Sample both ends on Y direction (bar head direction)
            For SamplesH = 0 To MaxCh
                For i As Int16 = 0 To objTester.OPANumSliders - 1

                    ' tmp, returned by MoveToOPA, becomes the X sample, so the fit relates
                    ' position along the bar to the measured offset.
                    tmp = MoveToOPA(SamplesH, CurrentEDOffset, i)

                    objVideo.PrepareForOCR(0, 0, objTester.OPAVideoChan)

                    System.Threading.Thread.Sleep(DeltaZ)


                    objVideo.PrepareForOCR(0, 0, objTester.OPAVideoChan)

                    If objTester.OPAScreenshots Then
                        DumpOPAScreenshot(0, 1, "")
                    End If

                    ' Limits the shift search to the configured vision ROI before FindShift runs.
                    objVideo.FindShiftSearchRegion(objTester.VisionROIX1, objTester.VisionROIY1, objTester.VisionROIX2, objTester.VisionROIY2, 0, 0, 640)

                    ' On a failed search, e is reset and the next slider of the same head is
                    ' tried. Nothing is stored for this attempt.
                    If objVideo.FindShift(1, DX, DY, -1) = False Then

                        DX = 0
                        e = 0

                    Else

                        If objTester.OPAScreenshots Then
                            DumpOPAScreenshot(DX.ToString("F1"), 2, objCont.EncoderDistance(clsController.axis.Y))
                        End If

                        e = CurrentEDOffset + (PxofR - DX) * objTester.OPAumScale


                        ' Removes the Y following error between the last commanded close-loop
                        ' target (set by ReadSequenceSNs) and the encoder reading.
                        If objTester.CorrectYPosition Then
                            e -= (CloseLoopTo - objCont.EncoderDistance(clsController.axis.Y))

                        End If

                        SamplesRed = SamplesRed + 1


                        ' LastBumpedEdge = 2 flips the edge: FirstEdge 0 becomes 1 and 1 becomes
                        ' 0.
                        If LastBumpedEdge = 2 Then
                            EdgeSel = (objTester.FirstEdge + 1) Mod 2
                        Else
                            EdgeSel = objTester.FirstEdge
                        End If


                        ' Only the side that faces away from the chosen edge is limited. For
                        ' example, with OPAMaxShift 20, pitch 100 and e = -30, OPAAssumeNextSlider
                        ' gives e = 70, which assumes the neighbouring slider was seen. Without
                        ' that option, e is clamped to -20.
                        If EdgeSel = 0 Then ' First edge is actually second

                            If e < -objTester.OPAMaxShift Then
                                If objTester.OPAAssumeNextSlider Then
                                    e += objBar.SliderPitch
                                Else
                                    e = -objTester.OPAMaxShift
                                End If
                            End If

                        Else ' First Edge is the default first

                            ' Mirror case: a large positive e is moved back by one pitch or
                            ' clamped to +OPAMaxShift.
                            If e > objTester.OPAMaxShift Then
                                If objTester.OPAAssumeNextSlider Then
                                    e -= objBar.SliderPitch
                                Else
                                    e = objTester.OPAMaxShift
                                End If
                            End If

                        End If

                        SumX(SamplesX) = tmp
                        ' Y sample is the absolute position: pitch times slider index plus offset,
                        ' so a fitted line's intercept is the offset at slider 0 and its slope is
                        ' the real pitch.
                        SumY(SamplesX) = objBar.SliderPitch * tmp + e
                        ' Vertical pixel offset of the feature from RC1.Y, scaled and shifted by
                        ' OPAdX, stored per sample for the second fit.
                        SumPX(SamplesX) = (RC1.Y - DY) * objTester.OPAumScale - objTester.OPAdX

                        SamplesX = SamplesX + 1


                        ' Debug mode moves to the computed offset, measures again, shows the
                        ' residual offset and asks the operator to confirm. It then appends a CSV
                        ' row. The re-measured e is not added to the sums, and tmp is overwritten
                        ' only after being stored in SumX.
                        If objTester.OPADebug Then

                            CurrentEDOffset = e
                            objVideo.Screen = True
                            MoveToOPA(SamplesH, e, i)
                            objVideo.PrepareForOCR(0, 0, objTester.OPAVideoChan)
                            System.Threading.Thread.Sleep(DeltaZ)
                            objVideo.FindShift(1, DX, DY, -1)

                            e = CurrentEDOffset + (RC1.X - RC1.X * 2 / 3 - DX) * objTester.OPAumScale

                            objVideo.RestoreOriginalView()

                            tmp = gUserMSGBox("You see this message because you enabled 'Debug' option. The offset is " & Math.Round(e, 2) & " .Click Yes if the pads are aligned.", _
                                          vbYesNo, "Barcont")

                            Using SW = New StreamWriter(DocPath & "\OPADebug.csv", True)
                                SW.WriteLine(String.Join(",", New Object() {Now.ToString, CurrentSlider.RC.X.ToString, CurrentSlider.RC.Y, "OPA", CurrentEDOffset.ToString, e.ToString, tmp.ToString}))
                            End Using

                        End If

                        ' One good reading per head is enough, so the rest of that head's sliders
                        ' are skipped.
                        Exit For

                    End If

                Next

            Next

            '##############################################################


            If SamplesX > 0 Then

                Dim av As Double

                ' Seeds the slope with the nominal pitch. With a single sample it stays unchanged,
                ' so PitchCorrection becomes 1.
                av = objBar.SliderPitch

                CurBarPxSlope = 0

                'X- longitudinal as check to tray 1 pitch
                'Y- bars distance to camera (from edge to edge)
                'e1 - bar edges

                If SamplesX < 2 Then
                    ' With one sample, the intercept is that sample's Y minus nominal pitch times
                    ' its index, which equals the e just measured.
                    e1 = SumY(0) - objBar.SliderPitch * SumX(0)
                    CurBarPxOffset = SumPX(0)
                Else
                    ' Index SamplesX - 1 is passed as the last used entry. The first fit yields
                    ' offset e1 and pitch av, and the second yields the pixel offset and slope
                    ' along the bar.
                    Quasi97.regress.RegressionLin2(SumX, SumY, SamplesX - 1, e1, av, 0)

                    Quasi97.regress.RegressionLin2(SumX, SumPX, SamplesX - 1, CurBarPxOffset, CurBarPxSlope, 0)
                End If

                ' Fitted values are applied only when OPAEnable is set. Otherwise the offset is
                ' kept and PitchCorrection is set to 0.
                If objTester.OPAEnable Then
                    CurrentEDOffset = Math.Round(e1, 2)
                    PitchCorrection = av / objBar.SliderPitch
                Else
                    CurrentEDOffset = CurrentEDOffset
                    PitchCorrection = 0
                End If

                CurBarPxSlope = CurBarPxSlope

            End If

            objVideo.RestoreOriginalView()
            PrepareLEDforOPA(OPALED, True)

            ' Fails when fewer heads gave a reading than exist. For example, with 3 heads and 2
            ' readings, OPAFailAction decides between abort (1), resume (0) or asking the
            ' operator.
            If SamplesRed < UBound(objBar.OPAHeads) + 1 Then
                Select Case objTester.OPAFailAction
                    Case clsTester.OPAFailAct.opaAbort
                        rv = 1
                        gUserMSGBox("Could not read OPA, motion was stopped.", vbOKOnly, "Barcont")
                    Case clsTester.OPAFailAct.opaResume
                        rv = 0

                    Case clsTester.OPAFailAct.opaOperator

                        objVideo.Screen = True
                        If gUserMSGBox("Could not read OPA, click OK to resume.", vbOKCancel, "Barcont") = vbOK Then
                            rv = 0
                        Else
                            rv = 1
                        End If
                End Select
            Else
                rv = 0
            End If

            LastOPAScore = objVideo.LastOPAScore

        Catch ex As Exception
            ' An exception is reported and rv keeps the value it had, normally 0.
            ExceptionHandler("OpticalPadAlign", ex, ErrModID)

        End Try

        Return rv

    End Function

#End Region


    ''' <summary>
    ''' Before a test (ForTrayReturn False), resets the offset and runs the selected edge method.
    ''' For tray return, it either bumps the opposite edge or returns the tray's unload offset,
    ''' signed by FirstEdge. Every other path returns 0.
    ''' </summary>
    Public Function AdjustBarEdge(Optional ByVal ForTrayReturn As Boolean = False) As Single

        Dim EdgeScore As Double, bmEdge As Double

        Try

            If GSuspendAll Or TempByPassAdjustEdge Then
                Return 0
            End If

            If ForTrayReturn = False Then

                ' DoNotResetBarOffsetError keeps the previous offset and pitch correction across
                ' calls.
                If Not DoNotResetBarOffsetError Then
                    CurrentEDOffset = 0
                    PitchCorrection = 1
                End If

                Select Case objTester.EdgeDetectSelection
                    Case clsTester.EdgeDetectSE.Ed

                        MoveToHoldingHeight()

                        ' Ed mode: the camera edge detect runs at the ED Y position, with a
                        ' closed-loop Y correction when enabled.
                        MoveToY(objTester.EDYPosition, True)

                        If objTester.CorrectYPosition Then

                            objCont.CloseLoop(clsController.axis.Y, objTester.EDYPosition, 0)

                        End If

                        MoveToZ(objCont.OCRHeight + CurrentZOCROffset)

                        objVideo.PrepareForED(objTester.OCRChannel)

                        bmEdge = objVideo.EdgeDetect(EdgeScore)

                        ' bmEdge is taken as a percentage of the edge window. For example,
                        ' EDWindowSize 500 and bmEdge 10 give an offset of 50. Low scores leave
                        ' the offset at 0.
                        If EdgeScore >= objTester.EDAcceptScore Then
                            CurrentEDOffset = objTester.EDWindowSize * bmEdge / 100
                        Else
                            CurrentEDOffset = 0
                        End If

                    Case clsTester.EdgeDetectSE.ER
                        ' FirstEdge 0 bumps going forward, and any other value bumps going
                        ' backward.
                        If objTester.FirstEdge = 0 Then
                            BumpBarEdge(True)
                        Else
                            BumpBarEdge(False)
                        End If

                    Case clsTester.EdgeDetectSE.DoubleER
                        If objTester.FirstEdge = 0 Then
                            BumpBarEdge(True)
                        Else
                            BumpBarEdge(False)
                        End If

                    ' DoubleERBefore bumps both edges at start, the first edge first.
                    Case clsTester.EdgeDetectSE.DoubleERBefore
                        If objTester.FirstEdge = 0 Then
                            BumpBarEdge(True)
                            BumpBarEdge(False)
                        Else
                            BumpBarEdge(False)
                            BumpBarEdge(True)
                        End If

                    Case clsTester.EdgeDetectSE.DoubleERCond
                        If objTester.FirstEdge = 0 Then
                            BumpBarEdge(True)
                        Else
                            BumpBarEdge(False)

                        End If
                        ' Records that only the first edge was bumped, so tray return and OPA can
                        ' act on it.
                        LastBumpedEdge = 1
                End Select


            ElseIf ForTrayReturn = True Then

                Select Case objTester.EdgeDetectSelection
                    ' DoubleER bumps the edge opposite to the one used at start.
                    Case clsTester.EdgeDetectSE.DoubleER

                        If objTester.FirstEdge = 0 Then
                            BumpBarEdge(False)
                        Else
                            BumpBarEdge(True)
                        End If

                    Case clsTester.EdgeDetectSE.ER

                        ' ER does not move at return. It returns the tray unload offset, negated
                        ' when FirstEdge is not 0.
                        If objTester.FirstEdge = 0 Then
                            Return TraysList(CurrentSlider.Tray).BarUnloadOffset
                        Else
                            Return -TraysList(CurrentSlider.Tray).BarUnloadOffset
                        End If

                    Case clsTester.EdgeDetectSE.DoubleERCond

                        ' With LastBumpedEdge 0 the opposite edge is bumped. With 1 the signed
                        ' unload offset is returned. Other values return 0.
                        If LastBumpedEdge = 0 Then
                            If objTester.FirstEdge = 0 Then
                                BumpBarEdge(False)
                            Else
                                BumpBarEdge(True)

                            End If
                        End If

                        If LastBumpedEdge = 1 Then
                            If objTester.FirstEdge = 0 Then
                                Return TraysList(CurrentSlider.Tray).BarUnloadOffset
                            Else
                                Return -TraysList(CurrentSlider.Tray).BarUnloadOffset
                            End If
                        End If
                End Select
            End If

        Catch ex As Exception
            ExceptionHandler("clsMotion: AdjustBarEdge", ex, ErrModID)
        End Try

    End Function


    ''' <summary>
    ''' Pushes the bar against the edge reference in Y and backs off again. Forward uses
    ''' ReturnPosition above the reference, and backward uses minReturnOnY below ReturnERYPos, both
    ''' offset by EROffset plus ERMoveBack. The parameter is only read.
    ''' </summary>
    Private Sub BumpBarEdge(ByRef DoBumpForward As Boolean)
        Dim OrError As Single
        Dim ExitPosition As Single
        Dim ReturnPosition As Single
        Dim minReturnOnY As Single

        ExitPosition = objCont.CurrentPos(clsController.axis.Y)
        ReturnPosition = objCont.EdgeRefYPos + objBar.EROffset + objTester.ERMoveBack
        minReturnOnY = objTester.ReturnERYPos - objBar.EROffset - objTester.ERMoveBack

        If DoBumpForward Then  ' Bump edge detect going forward

            ' The move stays at edge-reference Z only when holding height is not required and the
            ' Y path from the current position to ReturnPosition does not cross minReturnOnY from
            ' above. For example, with ReturnPosition 10 and minReturnOnY 20, Exit 15 moves low,
            ' but Exit 25 first rises to holding height.
            If objTester.MoveToHoldingHeightForER = 0 And ExitPosition >= ReturnPosition And (ReturnPosition >= minReturnOnY Or (ReturnPosition < minReturnOnY And ExitPosition <= minReturnOnY)) Then

                MoveToZ(objCont.EdgeRefZPos)
                MoveToY(ReturnPosition, True)

            Else

                MoveToHoldingHeight()
                MoveToY(ReturnPosition, True)
                MoveToZ(objCont.EdgeRefZPos)

            End If

            If objTester.CorrectYPosition Then

                ' Adds the gap between the commanded and encoder positions, so the encoder ends at
                ' the nominal bump point. For example, commanded 10 and encoder 9.5 raise the
                ' target by 0.5.
                OrError = objCont.EdgeRefYPos + objBar.EROffset + (objCont.CurrentPos(clsController.axis.Y) - objCont.EncoderDistance(clsController.axis.Y))

            Else

                OrError = objCont.EdgeRefYPos + objBar.EROffset

            End If

            ' Drives to the bump point, then returns to ReturnPosition, which leaves ERMoveBack of
            ' clearance from the edge.
            MoveToY(OrError, True)
            MoveToY(ReturnPosition, True)

        Else 'Bump edge detect going backwards

            ' Mirror of the forward check: low travel is allowed only when the path to
            ' minReturnOnY does not cross ReturnPosition from below.
            If objTester.MoveToHoldingHeightForER = 0 And ExitPosition <= minReturnOnY And (minReturnOnY <= ReturnPosition Or (minReturnOnY > ReturnPosition And ExitPosition >= ReturnPosition)) Then

                MoveToZ(objCont.EdgeRefZPos)
                MoveToY(minReturnOnY, True)

            Else
                MoveToHoldingHeight()
                MoveToY(minReturnOnY, True)
                MoveToZ(objCont.EdgeRefZPos)

            End If

            If objTester.CorrectYPosition Then

                OrError = objTester.ReturnERYPos - objBar.EROffset + (objCont.CurrentPos(clsController.axis.Y) - objCont.EncoderDistance(clsController.axis.Y))

            Else

                OrError = objTester.ReturnERYPos - objBar.EROffset

            End If

            ' Same bump-and-back-off sequence in the backward direction.
            MoveToY(OrError, True)
            MoveToY(minReturnOnY, True)

        End If

    End Sub

    ''' <summary>
    ''' Runs only at security level 0 with Start set, bars remaining and not in manual mode. It
    ''' disconnects the device, loads bars until one is loaded, none remain or an abort is set, then
    ''' probes the next untested slider and reconnects.
    ''' </summary>
    Public Sub ProductionTestEvents_RunTestInitiate()
        Dim NotFinal As Boolean
        Dim ReadHS As Int16
        Try

            If GSuspendAll Then
                Exit Sub
            End If

            If QST.QuasiParameters.SecurityLevel = 0 AndAlso QST.QuasiParameters.Start And (BarsLeftToTest() > 0 And (Not ManualMode)) Then

                QST.QuasiParameters.ConnectDevice(0)

                Do While (CurrentState And MOTIONSTATE.loaded) = 0 And BarsLeftToTest() > 0 And Not QST.QuasiParameters.AbortTest

                    CurrentSlider = RequestProductionSlider(False)

                    ' Sliders marked not for testing are picked and heads are enabled. Otherwise
                    ' StartMotion loads the bar and reports the hold sensor through ReadHS.
                    If CurrentSlider.NotForTesting Then
                        NotFinal = Not Pick()
                        EnableHeads(BarLength, 0, -1, TestHeadType)
                    Else
                        NotFinal = Not (StartMotion(ReadHS))
                    End If

                    ' And binds tighter than Or, so the test aborts when loading failed and either
                    ' HoldSensor is 2 or ReadHS is at least 2.
                    If NotFinal And objTester.HoldSensor = 2 Or NotFinal And ReadHS >= 2 Then

                        AbortProductionTest()

                    End If

                Loop

                If (CurrentState And MOTIONSTATE.loaded) = 0 Then

                    ' CompleteTestInProgress is raised only for the duration of the abort call.
                    CompleteTestInProgress = True
                    AbortProductionTest()
                    CompleteTestInProgress = False

                ElseIf NumberOfUntestedSliders() > 0 Then

                    MoveToSlider()
                    Probe()
                    QST.QuasiParameters.ConnectDevice(1)

                End If

            End If

            ' CurrentHead follows the current slider's row only when the test continues with
            ' sliders left.
            If (Not QST.QuasiParameters.AbortTest) And NumberOfUntestedSliders() > 0 Then
                QST.QuasiParameters.CurrentHead = CurrentSlider.RC.Y

            End If

        Catch ex As Exception
            ExceptionHandler("clsMotion: ProductionEvents_RunTestInitiate", ex, ErrModID)

        End Try
    End Sub

    ''' <summary>
    ''' QuasiAbortByBarcont is True while the Quasi flags change, so other code can tell the abort
    ''' came from here. The flags are set only when no abort is pending.
    ''' </summary>
    Public Sub AbortProductionTest()

        QuasiAbortByBarcont = True

        If Not QST.QuasiParameters.AbortTest Then

            QST.QuasiParameters.AbortTest = True
            QST.QuasiParameters.Start = False

        End If

        QuasiAbortByBarcont = False

    End Sub

    ''' <summary>
    ''' Reads the SN at each enabled OCR location until one scores well and validates. It keeps the
    ''' best failing image, then falls back to operator entry or a saved shot. The score returns
    ''' rounded through the ByRef argument.
    ''' </summary>
    Public Function ReadSequenceSNs(Optional ByRef score As Double = 0) As String

        Dim BestScore As Double, MaxCh As Int16, FoundGood As Boolean, FoundHead As Int16, BaseName As String = ""
        Dim FN As String
        Dim SliderPo As Single
        Dim SNHead As Int16, BestSNImageName As String = ""
        Dim OCRLED() As Double = Nothing
        Dim KeepRefocusOCR As Int16

        If GSuspendAll Then
            Return ""
        End If

        If CurrentSlider Is Nothing Then
            Return ""
        End If

        PrepareLEDForOCR(OCRLED, False)

        Try

            ReadSequenceSNs = ""

            With objBar

                Dim H As Int16


                ' The device is disconnected while probing so the OCR moves do not run with it
                ' connected.
                If (CurrentState And MOTIONSTATE.probing) <> 0 AndAlso QST IsNot Nothing Then
                    QST.QuasiParameters.ConnectDevice(0)
                End If

                BestScore = -1


                FN = DocPath

                MoveToHoldingHeight()

                ' Start value 2 gives one pass. Start value 0 gives two passes, and the second
                ' refocuses at the first location because the counter is then 1.
                If objTester.RefocusOCR = 0 Then
                    KeepRefocusOCR = 2
                Else
                    KeepRefocusOCR = 0
                End If

                'Remove the Lx focus during OCR due to PCB not level.
                If LAxisPresent() Then

                    ' Moves the w axis to LzOCR before OCR so focus does not follow the PCB tilt.
                    objCont.IndependentMove(clsController.axis.w, objTester.LzOCR)

                End If

                Do

                    For H = 0 To objBar.BarLength(BarLength).OCRLocs.Count - 1

                        If objBar.BarLength(BarLength).OCRLocs(H).Enable Then

                            SliderPo = objBar.BarLength(BarLength).OCRLocs(H).SNPos

                            ' CloseLoopTo is shared: OPA and OCRUpdateCurrentED compare it with
                            ' the Y encoder.
                            CloseLoopTo = objTester.EDYPosition + SliderPo + CurrentEDOffset

                            MoveToY(CloseLoopTo, True)

                            If objTester.ApplyOCRtoCurrentED And objTester.CorrectYPosition Then
                                objCont.CloseLoop(clsController.axis.Y, CloseLoopTo, 0)
                            End If

                            If KeepRefocusOCR = 1 And H = 0 Then
                                RefocusOCR(True)
                            End If

                            MoveToZ(objCont.OCRHeight + CurrentZOCROffset)

                            If LAxisPresent() AndAlso objCont.CurrentPos(clsController.axis.w) <> objTester.LzOCR Then
                                objCont.MoveToW(objTester.LzOCR)
                            End If

                            objVideo.PrepareForOCR(objBar.SNHMirror, objBar.SNVMirror, objTester.OCRChannel)

                            GTimer.Wait(objTester.OCRDelay)

                            'ReadSN exports the score
                            CurSN = ReadSN(score)

                            ' OCR locations number heads from 1, and head indexes here start at 0.
                            FoundHead = objBar.BarLength(BarLength).OCRLocs(H).HDNum - 1
                            SNHead = FoundHead
                            FoundGood = objBar.ValidSNnew(CurSN, SNHead)

                            If objBar.SNGoodScore(score, PerCharAr) And FoundGood Then
                                Exit For
                            Else

                                ' On a weak read with shots enabled, a better score replaces the
                                ' saved image: the previous best file is deleted and the new
                                ' screen is saved under a generic SN name.
                                If (objBar.SNTakeShots = clsBar.SNAskE.TakeShots Or objBar.SNTakeShots = clsBar.SNAskE.AskAndTakeShots) AndAlso score > BestScore Then

                                    If File.Exists(FN + "\" & BaseName & ".bmp") Then
                                        File.Delete(FN + "\" & BaseName & ".bmp")
                                    End If

                                    BestScore = score
                                    BestSNImageName = CurSN
                                    BaseName = objBar.GenericSN()
                                    MaxCh = FoundHead

                                    If FN <> "" Then
                                        objVideo.SaveScreen(FN + "\" & BaseName & ".bmp", BaseName)
                                    End If
                                End If

                            End If
                        End If

                    Next

                    KeepRefocusOCR += 1

                Loop Until objBar.SNGoodScore(score, PerCharAr) Or KeepRefocusOCR > 1

                ' On success the saved best image is no longer needed and is deleted.
                If objBar.SNGoodScore(score, PerCharAr) And FoundGood Then

                    If File.Exists(FN + "\" & BaseName & ".bmp") Then
                        File.Delete(FN + "\" & BaseName & ".bmp")
                    End If

                    GenericSNSliderTestInProgress = False
                    ReadSequenceSNs = CurSN
                    LASTOCRScore = score

                Else

                    ' With testtype 0 and more than one tray type, a failed read returns an empty
                    ' SN without asking the operator.
                    If testtype = 0 And TrayTypes.Count > 1 Then ' plt delete only with force widths.

                        ReadSequenceSNs = ""
                        LASTOCRScore = 0

                    ElseIf (objBar.SNTakeShots = clsBar.SNAskE.AskOper) Or (objBar.SNTakeShots = clsBar.SNAskE.AskAndTakeShots) Then

                        objVideo.Screen = True
                        objVideo.SetFocus()


                        UserOCRHeadNum = FoundHead
                        UserSNReady = False

                        If gfInputSN Is Nothing OrElse gfInputSN.IsDisposed Then
                            gfInputSN = New frmInputSN()
                        End If
                        gfInputSN.Show()
                        gfInputSN.BringToFront()
                        gfInputSN.Activate()

                        ' The input form shares this thread, so DoEvents keeps it responsive until
                        ' UserSNReady becomes True.
                        Do Until UserSNReady
                            System.Windows.Forms.Application.DoEvents()
                        Loop

                        FoundHead = UserOCRHeadNum

                        SNHead = FoundHead

                        GenericSNSliderTestInProgress = False

                        ' The entered SN is validated without a head index (-1). A valid entry is
                        ' given a score of 100.
                        If objBar.ValidSNnew(CurSN, -1) Then
                            ReadSequenceSNs = CurSN
                            LASTOCRScore = 100
                        Else
                            ReadSequenceSNs = ""
                            LASTOCRScore = 0
                        End If

                    ElseIf objBar.SNTakeShots = clsBar.SNAskE.TakeShots And FN <> "" Then
                        '20130121 add PLT code, take shot but only on prodce and not load manager

                        If Not .AddInstructionsForRemoteSN(BaseName, BestSNImageName, MaxCh, BarLength, CShort(score)) Then
                            Kill(FN + "\" & BaseName & ".bmp")
                        End If

                        GenericSNSliderTestInProgress = True
                        CurSN = BaseName
                        ReadSequenceSNs = CurSN
                        LASTOCRScore = score

                    End If

                End If

            End With

            ' SNHead and FoundHead always hold the same value here, so the pitch term in
            ' OCRUpdateCurrentED is zero for this call.
            CurSNHeadNumber = FoundHead

            'Update Current ED position based on OCR result
            OCRUpdateCurrentED(SNHead, objVideo.OCRFirstCharXPos)

            gFROperator.OperatorStatus = "OCR - " & CurSN & " | Score - " & score.ToString("F2") & "%"

            objVideo.RestoreOriginalView()
            score = Math.Round(score, 2)

        Catch ex As Exception
            ExceptionHandler("ReadSequenceSNs", ex, ErrModID)
        Finally
            ' Restores the LEDs on success or exception. The early returns happen before the LEDs
            ' were changed.
            PrepareLEDForOCR(OCRLED, True)
        End Try

    End Function

    ''' <summary>
    ''' Turns the first OCR character's pixel column into a Y offset and merges it into
    ''' CurrentEDOffset. Nothing changes unless ApplyOCRtoCurrentED is set.
    ''' </summary>
    Public Sub OCRUpdateCurrentED(ByVal slidernum As Int16, ByVal firstcharposition As Single)

        Try

            If Not objTester.ApplyOCRtoCurrentED Then
                Exit Sub
            End If
            Dim RC As Double
            Dim e As Single

            RC = firstcharposition
            ' Pixel error is scaled by EDWindowSize per 640 px. For example, OCRPixelPos 320,
            ' character at 300 and window 640 give e = 20.
            e = (objTester.OCRPixelPos - RC) * (objTester.EDWindowSize / 640)

            ' The pitch term moves the reading to the reference head, with its sign set by
            ' ReverseMotion.
            If objBar.ReverseMotion = 0 Then
                e = e + CurrentEDOffset - (slidernum - CurSNHeadNumber) * objBar.SliderPitch
            Else
                e = e + CurrentEDOffset + (slidernum - CurSNHeadNumber) * objBar.SliderPitch
            End If

            If objTester.CorrectYPosition Then
                ' Adds back the Y following error, CloseLoopTo minus the encoder reading.
                e -= (objCont.EncoderDistance(clsController.axis.Y) - CloseLoopTo)
            End If

            ' Clamped to ±MaxBarShift. For example, MaxBarShift 50 turns 63 into 50 and -70 into
            ' -50.
            If e > objTester.MaxBarShift Then
                e = objTester.MaxBarShift
            End If

            If e < -objTester.MaxBarShift Then
                e = -objTester.MaxBarShift
            End If

            CurrentEDOffset = Math.Round(e, 2)

            'if debug enable then record all the data changing to a file.

            If objTester.OPADebug Then
                ' Appends an "OCR" row to the same debug CSV that OpticalPadAlign writes "OPA"
                ' rows to.
                Using SW = New StreamWriter(DocPath & "\OPADebug.csv", True)
                    SW.WriteLine(String.Join(",", New String() {Now.ToString, CurrentSlider.RC.X.ToString, CurrentSlider.RC.Y.ToString, "OCR", CurrentEDOffset.ToString, CurrentSlider.SliderSerialNumber}))
                End Using

            End If

        Catch ex As Exception
            ExceptionHandler("clsMotion: OCRUpdateCurrentED", ex, ErrModID)
        End Try

    End Sub


End Class
