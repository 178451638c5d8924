Imports System.Math
Imports System.Runtime.InteropServices
Imports CalveLor.clsBar
Imports CalveLor.Convert
Imports BarContLib.modMain
Imports BarSNNameSpace
Imports BarEventsNameSpace
Imports System.IO

Partial Public Class clsMotion

    'is clicked, so it prevents starting the test again.

    Public Sub QuasiEvents_CurrentHeadInitiate(ByRef hd As Short)
        Dim alt As Short
        Dim Sl4Test As Short
        Try
            'following event is raised when Quasi prepares to start reading next head.
            Dim NA As Boolean


            If GSuspendAll Then Exit Sub

            If StartInProgress = False Then Exit Sub 'Abort event Causes QST to fire this event after test is stopped

            If hd > QST.OptionsParameters.hdSelect.Upperbound(1) Then Exit Sub


            ' alt holds the row of the slider probed before this head. With no previous slider,
            ' 10000 makes alt \ Sl4Test differ from any normal hd \ Sl4Test, so the first head
            ' always takes the new-slider branch.
            If Not (CurrentSlider Is Nothing) Then
                alt = CurrentSlider.RC.Y
            Else
                alt = 10000
            End If

            'to speed up temp , do pad seek only once per head block
            CurrentSlider = CurrentRow(hd)

            Dim TempStr() As String
            Dim i As Short
            TempStr = gTempDoPadSeekDuringTest.Split(";")
            For i = 0 To UBound(TempStr)
                ' Empty entries are skipped because Val("") is 0 and would otherwise mark head 0
                ' for a pad seek.
                If TempStr(i) <> "" And Val(TempStr(i)) = hd Then NA = True
            Next
            'check the selection from trayMap (either GMR, MR, TMR, RD)

            If objTester.LogNAForUntestedHeads Then
                If Not CBool(SliderSelectList.Rows(hd).Item(1)) Then Exit Sub
            Else
                If Not CBool(QST.OptionsParameters.hdSelect.Value(hd, 1)) Then Exit Sub
            End If

            If (Not ((CurrentState And 2) <> 0)) Or (Not CBool(QST.OptionsParameters.hdSelect.Value(hd, 1))) Then
                Exit Sub
            End If
            ' Sl4Test is the number of heads that share one slider position. Heads with the same
            ' hd \ Sl4Test skip the move to a new slider. Example: Sl4Test = 4 groups heads 0-3
            ' and 4-7, so only heads 0 and 4 trigger the new-slider branch.
            If (CurrentState And 8) <> 0 Then
                Sl4Test = 1
            Else
                If objTester.ProbesAvailable = 3 Then
                    Sl4Test = objTester.StepNSliders
                Else
                    Sl4Test = objTester.StepNSliders \ 2
                End If
                ' Clamp to 1 so the integer divisions below never divide by zero. For example,
                ' StepNSliders = 1 with one probe gives 1 \ 2 = 0.
                If Sl4Test < 1 Then Sl4Test = 1
            End If

            'calculate if currently probed head is the one under test.  Compare currently measured slider to new start slider

            If QST.QuasiParameters.Start And (alt \ Sl4Test) <> (hd \ Sl4Test) Then
                'Raised at the beginning of testing a new slider.  Move to new slider.
                If NA Then
                    InTestPadSeek()
                End If
                Reprobes = 0
                ' Quasi stays disconnected while the probes move. It is reconnected only after
                ' MoveToSlider returns.
                QST.QuasiParameters.ConnectDevice(0)  'Disconnect Quasi
                If Not (CurrentState And 4) <> 0 Then Probe()
                MoveToSlider()
                QST.QuasiParameters.ConnectDevice(1)   'Connect Quasi
            Else
                'Handle it if Quasi reads DC
                If Not (QST.QuasiParameters.ReadBias) Then
                    ' With ReadBias off, Quasi is reconnected after the move. With ReadBias on,
                    ' the connection is left as it is.
                    Reprobes = 0
                    MoveToSlider()  'This moves the heads
                    QST.QuasiParameters.ConnectDevice(1)   'Connect Quasi
                Else
                    MoveToSlider()
                End If
            End If

        Catch ex As Exception
            'trap error
            ExceptionHandler("QuasiEvents_CurrentHeadInitiate", ex, ErrModID)
        End Try

    End Sub

    Public Sub QuasiEvents_StartStopDeviceInitiate(ByRef state As Boolean)
        'The Start button causes SystemCont to fire this event before it is passed to
        'quasi.  The purpose is to provide the End User with custom code to allow for
        'handling before and after quasi is started and stopped
        Dim shelfid As Short, barid As Short

        Try
            If GSuspendAll Then
                Exit Sub
            End If


            If DisableMotion = True Then
                'BarCont is obsolete after the EPROBE update.  Please use SimpleView software
                gUserMSGBox("BlazerX5 is obsolete.", vbCritical + vbQuestion + vbSystemModal, My.Application.Info.Title)
                state = False
            ElseIf state = True Then
                StartInProgress = True
                'This block of code deals with processing when the user clicks start
                If objBar.SNTakeShots Then
                    objBar.ClearSNImages()
                End If

                ' A stress probe card enables both channels. Otherwise bit 1 of ProbesAvailable
                ' enables channel 0 and bit 2 enables channel 1.
                If objTester.StressProbeCardPresent Then
                    FrontEndBoard.ChannelEnabled(0) = True
                    FrontEndBoard.ChannelEnabled(1) = True
                Else
                    FrontEndBoard.ChannelEnabled(0) = (objTester.ProbesAvailable And 1) <> 0
                    FrontEndBoard.ChannelEnabled(1) = (objTester.ProbesAvailable And 2) <> 0
                End If

                If objTester.ProbesAvailable = &H0 Then
                    gUserMSGBox("Both channels are disabled. Please enabled at least one channel and restart the test.", vbCritical + vbSystemModal, "Barcont")
                    state = False
                Else
                    ProductionTestCompleteForm.Close()
                    'We need to include the security level into the decision making process.  There are differnces in how the start will perform.
                    Select Case QST.QuasiParameters.SecurityLevel
                        'sl0 (operator):
                        '   This level is more restrictive and has a very streamlined start process.
                        Case 0
                            'The quasi start button has been pushed in operator mode.  We want to see if start is also clicked from the form to verify the operator did process instructions
                            If gFROperator.frOpTestStartInProgress = False Then
                                'We have to ask the operator if SN already is loaded
                                If ManualMode Then
                                    gUserMSGBox("In Manual mode please select and load a bar first through operator menu.", vbInformation + vbSystemModal, "Barcont")
                                    gFROperator.ToggleForm(True, 1)
                                Else
                                    gFROperator.ToggleForm(True, 0)
                                End If

                                'Wait for user confirmation
                                WaitForUserConfirmation()
                                If gFROperator.StartConfirm = False Then
                                    state = False
                                    Exit Select
                                End If
                            End If

                            Select Case ManualMode
                                Case False
                                    'Validate the IO Setup
                                    If TrayTypes(0).IOTraySelection = 1 Then

                                        Dim ErrStr As String
                                        ErrStr = ValidateIOSetup(shelfid, barid, False)
                                        If ErrStr <> "" Then
                                            ' shelfid + 1 is added before the string join, so the
                                            ' tray is shown counting from 1.
                                            gUserMSGBox("Can not start the test because of Tray " & shelfid + 1 & " Bar " & TrayTypes(0).BarList.Rows(barid).Item(0).ToString & ". " & ErrStr & " Please correct the tray map before continue.", vbInformation + vbSystemModal, "Barcont")
                                            state = False
                                            Exit Select
                                        End If
                                    End If

                                    If objTester.HoldSensor Then
                                        If TestforPneumaticsFail() = True Then
                                            state = False
                                            Exit Select
                                        End If
                                    End If

                                    'BarType and BarLength properties should be set by AsyncFixture before the test
                                    'starts.
                                    Me.BarLength = BarLength
                                    Me.BarType = BarType

                                    'configure OCR system
                                    If testtype = 0 Then
                                        BuildBarDB(1)
                                    Else  'From cont generic method
                                        If TestHeadType < 0 Then
                                            BuildBarDB(-2)
                                        Else
                                            BuildBarDB(TestHeadType) '0:read 1:gmr 2:mr 3:TMR
                                        End If
                                    End If

                                    objBar.ReadTemporaryConstraints(True)
                                    objBar.RefreshSNUtility()

                                    ' QuasiAbortByBarcont is True only while AbortTest is written.
                                    ' Keep these three lines in this order.
                                    QuasiAbortByBarcont = True
                                    QST.QuasiParameters.AbortTest = False
                                    QuasiAbortByBarcont = False

                                    'Configure ProductionTestComplete form
                                    If BarsLeftToTest() > 0 Then
                                        ProdTestObj.Cycles = CType(ProductionCycles(), Integer)
                                    Else
                                        ' SyncSliderList still runs after this refusal.
                                        gUserMSGBox("There are no more untested sliders in the tray map.", vbCritical + vbQuestion + vbSystemModal, My.Application.Info.Title)
                                        state = False
                                    End If
                                    SyncSliderList()

                                Case True  'Manual
                                    ' Bit 1 of CurrentState means a bar has been selected and
                                    ' loaded.
                                    If (CurrentState And 1) <> 0 Then
                                        'Bar length and type have already been set
                                        Me.BarType = BarType
                                        Me.BarLength = BarLength
                                        'All Heads are enabled or disabled automatically here
                                        EnableHeads(BarLength, 0, -1, 1)
                                        'configure OCR system
                                        BuildBarDB(1)

                                        ' If no slider is returned, no move or probe happens, but
                                        ' the start is not refused.
                                        CurrentSlider = RequestProductionSlider(False) 'This returns the first untested slider or disabled sliders
                                        If Not (CurrentSlider Is Nothing) Then
                                            MoveToSlider()
                                            Probe()   'Probes New Slider
                                        End If
                                        ProdTestObj.Cycles = 1
                                    Else
                                        state = False
                                    End If
                            End Select
                        Case 1
                            'sl1 (engineer): All discrete states use ONE Cycle in this mode of operation
                            ProdTestObj.Cycles = 1 'One cycle for eng. mode even when QST cycles > 1

                            ' The form is shown without waiting. Bit 1 is checked again right
                            ' after, so the start is refused unless the bar was already loaded.
                            If (CurrentState And 1) = 0 Then
                                'We have to ask the operator if SN already is loaded
                                gUserMSGBox("In Engineering mode please select and load a bar first through operator menu.", vbInformation + vbSystemModal, "Barcont")

                                gFROperator.ToggleForm(True, 2)
                            End If

                            If (CurrentState And 1) <> 0 Then
                                Dim Headnum As Short
                                Headnum = QST.QuasiParameters.CurrentHead

                                'Both single and Random state cases start with the first enabled slider
                                Me.BarType = BarType
                                Me.BarLength = BarLength
                                'Enable all heads
                                EnableHeads(BarLength, 0, -1, -1)
                                ' CurrentRow is used only when Quasi's current head is in range.
                                ' Otherwise the existing slider is kept, or the first available
                                ' one is taken.
                                If Headnum >= LBound(CurrentRow) And Headnum <= UBound(CurrentRow) Then
                                    CurrentSlider = CurrentRow(Headnum)
                                End If
                                If CurrentSlider Is Nothing Then CurrentSlider = GetFirstAvailSlider(-1, -1)

                                ' Keeps Quasi's current head in step with the slider that is about
                                ' to be probed.
                                QST.QuasiParameters.CurrentHead = CurrentSlider.RC.Y
                                MoveToSlider()    'Move to first enabled slider
                                Probe()           'Probe the first enabled slider
                            Else
                                state = False
                            End If
                        Case Else
                    End Select
                End If
            Else
                Exit Sub
            End If

            If state = False Then StartInProgress = False
        Catch ex As Exception
            ExceptionHandler("clsMotion:QuasiEvents_StartStopDeviceInitiate", ex, ErrModID)
        End Try
    End Sub

    Public Sub QuasiEvents_StartStopDeviceTerminate(ByRef state As Boolean)
        'The Stop button causes SystemCont to fire this event before it is passed to
        'quasi.  The purpose is to provide the End User with custom code to allow for
        'handling before and after quasi is started and stopped
        'Event is fired on Start or Stop of the test.


        Dim slidertotest As Short


        Try
            Select Case state
                Case False
                    'Quasi is requesting that we do custom operations after the test has been stopped.
                    If Not StartInProgress Then Exit Sub
                    objBar.ReadTemporaryConstraints(False)
                    StartInProgress = False

                    QST.QuasiParameters.ConnectDevice(0)    'disconnect quasi
                    'We need to determine if the test was a start stop or completion
                    Select Case QST.QuasiParameters.SecurityLevel
                        Case 0  'operator
                            If ManualMode = False Then
                                'We now need to determine if all of the sliders have been tested or not.
                                If GetFirstAvailSlider(-1, -1) IsNot Nothing Then
                                    ' The operator is asked for a bar location only when the test
                                    ' was not stopped by the user.
                                    If QST.QuasiParameters.AbortTest = False Then
                                        If ChooseBarLocation() = False Then
                                            AbortProductionTest()
                                        End If
                                    End If   'We shall not prompt the user for the location if the user has stopped the test voluntarily
                                    If StopMotion() = False Then
                                        'Abort the production test
                                        AbortProductionTest()
                                    End If
                                End If

                                ' Uses the same head type choice as BuildBarDB at start: -2 when
                                ' the head type is negative and testtype is not 0.
                                If testtype = 0 Or TestHeadType >= 0 Then
                                    CalculateNumberofSliders(-1, -1, 0, slidertotest, TestHeadType, testtype)
                                Else
                                    CalculateNumberofSliders(-1, -1, 0, slidertotest, -2, testtype)
                                End If
                                ' The run counts as complete only when no sliders are left to
                                ' test. The trays are then unloaded and the start type is reset.
                                If slidertotest = 0 Then
                                    QST.GetMainModNew.NotifyProductionComplete("COMPLETE", RGB(0, 255, 0))
                                    LoadTrays()
                                    gFROperator.cmbStartType.SelectedIndex = 0
                                Else
                                    QST.GetMainModNew.NotifyProductionComplete("ABORTED", RGB(255, 0, 0))
                                End If
                            Else
                                'If we are testing in manual mode we will lower only the single slider
                                UnProbe(0)

                            End If
                            ' Operator runs always leave testtype 0 and TestHeadType 1 for the
                            ' next start.
                            testtype = 0
                            TestHeadType = 1

                        Case 1
                            'Lower currently tested slider after test is stopped
                            UnProbe(0)
                    End Select

                    objBar.AddEndNotificationForRemoteSN(CurSN, GenericSNSliderTestInProgress)
                Case True
                    'The Stop button has been pressed by the user.
            End Select

        Catch ex As Exception
            ExceptionHandler("StartStopTerminate", ex, ErrModID)
        End Try

    End Sub


    Public Sub LoadTrays()
        'This sub moves the heads up above the highest tray and then to  the load position if possible

        Try
            If GSuspendAll Then Exit Sub

            ' The heads are raised above the trays before any X or Y travel.
            MoveToHoldingHeight()

            ' Axis 1 is started toward the load X position before the Y move. It is then finished
            ' with CompleteSimpleMove(1) and a final MoveToX.
            objCont.IndependentMove(1, objTester.LoadTraysXPosition)   'Added for test with one stage has alignment ability
            MoveToY(0, True)

            objCont.CompleteSimpleMove(1)
            MoveToX(objTester.LoadTraysXPosition, True)

        Catch ex As Exception
            ExceptionHandler("clsMotion: Load Trays", ex, ErrModID)
        End Try

    End Sub

    Public Sub Rebump(Optional ByRef EdgeNum As Short = 2)

        Try
            ' Snapshot taken before UnProbe, so the re-probe below happens only if the probes were
            ' down on entry.
            Dim CurState As Short = CurrentState

            If Not ((CurrentState And 1) <> 0) Then
                Exit Sub
            End If


            'We need to break down the re-bump to allow for the monitoring of the probe load
            If objTester.EdgeDetectSelection = clsTester.EdgeDetectSE.DoubleERCond Then
                Dim tbool As Boolean
                If QST IsNot Nothing Then
                    'disconnect quasi
                    tbool = QST.QuasiParameters.ReadBias
                    QST.QuasiParameters.ConnectDevice(0)
                End If

                If (CurrentState And 4) <> 0 Then

                    UnProbe(0) 'UnProbe
                End If

                'bump the bar edge
                If EdgeNum = 1 Then


                    If objTester.FirstEdge = 0 Then

                        BumpBarEdge(True)
                    Else

                        BumpBarEdge(False)
                    End If

                    ' After edge 1 there is no Y offset. After edge 2 the DB Y probe offset
                    ' applies.
                    CurrentEDOffset = 0

                    LastBumpedEdge = 1
                ElseIf EdgeNum = 2 Then


                    If objTester.FirstEdge = 0 Then

                        BumpBarEdge(False)
                    Else

                        BumpBarEdge(True)
                    End If
                    CurrentEDOffset = objTester.DBYProbeOffset

                    LastBumpedEdge = 2

                End If
                'Return to Slider
                MoveToHoldingHeight()

                MoveToSlider()


                If (CurState And 4) <> 0 Then
                    Probe()
                    If (QST IsNot Nothing) And tbool Then
                        QST.QuasiParameters.ConnectDevice(1)
                    End If
                End If

            End If
        Catch ex As Exception
            ExceptionHandler("clsMotion: Rebump", ex, ErrModID)
        End Try

    End Sub
    Public Sub MoveToPx(ByRef data As Single)
        ' Does nothing when there is no Px stage.
        If PxStage IsNot Nothing Then
            PxStage.MoveToPos(data)
        End If
    End Sub

    Private Sub DumpOPAScreenshot(ByRef shiftval As String, ByRef Step_Renamed As Short, ByRef YPos As String)
        Dim filename As String = ""
        ' Dump images to Directory for the OPA
        If Not (Directory.Exists(DocPath & "\OPA")) Then
            Call Directory.CreateDirectory(DocPath & "\OPA")
        End If
        'if Step = 1 Then delete old files from the directory and create a new file
        If Step_Renamed = 1 Then
            For Each filename In Directory.GetFiles(DocPath & "\OPA", OPAScreenshotCounter & "-*.bmp")
                File.Delete(filename)
            Next
            objVideo.SaveScreen(DocPath & "\OPA\" & OPAScreenshotCounter & "-.bmp", "")
        ElseIf Step_Renamed = 2 Then
            Call Rename(DocPath & "\OPA\" & OPAScreenshotCounter & "-.bmp", DocPath & "\OPA\" & OPAScreenshotCounter & "-" & shiftval & " " & YPos & ".bmp")
            ' The counter wraps from 99 back to 0, so at most 100 screenshot names are used.
            OPAScreenshotCounter = CType(((OPAScreenshotCounter + 1) Mod 100), Short)
        End If
    End Sub

    Public Function ProbePxAlign() As Short
        ' Returns 0 when the alignment is accepted and 1 when it is not.
        ProbePxAlign = 0
        Try
            ProbePxAlign = 0
            Dim Maxrow As Double = 0
            Dim maxcol As Double = 0

            Dim W1(1) As Double, Col(1) As Double
            Dim PxShift As Single
            Dim tempProbeAlign As Boolean
            tempProbeAlign = False

            ' Methods from returnFirst upward first look for the bar edge with the Px stage at its
            ' minimum. The stage then returns to 0 before the real search.
            If objTester.PxAlignDetectMethod >= clsTester.ePXDetectMethod.ScanFirst Then

                PxStage.MoveToPos(PxStage.GetMin)

                ' Only the low three bits of PxAlignChan select the video channel.
                objVideo.PrepareForOCR(0, 0, objTester.PxAlignChan And &H7)
                objVideo.FindShiftSearchRegion(CType(0, Short), CType(0, Short), 640, 480, 0, 0, 640)

                objVideo.FindBlobs2(2, 0, 0, 0)   'Finds the Edge of the bar
                PxStage.MoveToPos(0)

            Else
                MoveToPx(0)
            End If


            objVideo.PrepareForOCR(0, 0, objTester.PxAlignChan And &H7)  'We can not use OCR color detectiona with the Px
            objVideo.FindShiftSearchRegion(0, 0, 640, 480, 0, 0, 640) 'Set default search region

            If IO.Directory.Exists(DocPath & "\PxAlignImage") Then
                objVideo.SaveScreen(DocPath & "\PxAlignImage\PxAlign " & Now.ToString("hh-mm-ss"), "")
            End If
            Dim maxdetect As Short

            ' Detect methods not listed leave maxdetect at 0, the same as maxrow.
            Select Case objTester.PxAlignDetectMethod
                Case clsTester.ePXDetectMethod.maxrow
                    maxdetect = 0 'maxrow
                Case clsTester.ePXDetectMethod.ScanFirst
                    maxdetect = 1 'bottomedge
                Case clsTester.ePXDetectMethod.twoPtScan
                    maxdetect = 3 'bottomStrip
            End Select

            Dim offset As Double

            If objVideo.GrabDirection(objTester.PxAlignChan And &H7, True) Then
                offset = -objTester.PxAlignMaxOffset
            Else
                offset = objTester.PxAlignMaxOffset
            End If

            'To fix the issue when probealign scale < 0 (revsersal configuration)
            If objTester.ProbeAlignScale Then
                offset = offset / System.Math.Abs(objTester.ProbeAlignScale)
            End If


            If Not (objVideo.FindBlobs2(maxdetect, offset, Maxrow, maxcol)) Then
                maxcol = 0
                PxShift = 0
            Else

                ' Example: maxcol 250, PxTargetY 240 and scale 0.5 give PxShift 5, so the target
                ' is 5 below the current Px position.
                PxShift = (maxcol - objTester.PxTargetY) * objTester.ProbeAlignScale
                ' We found a quadrant,  remember the current Probe target
                CurProbePxTarget = PxStage.GetPosition - PxShift
                tempProbeAlign = True

            End If

            ' An OPA score of 25 maps to 100; a score of 20 maps to 80.
            LastPxAlignScore = 100 * (objVideo.LastOPAScore / 25)
            ' A score below PXMinScore fails the alignment even when a blob was found, and clears
            ' the stored target to 0.
            If LastPxAlignScore < objTester.PXMinScore Then
                tempProbeAlign = False
                CurProbePxTarget = 0
            End If
            PxAlignScore = LastPxAlignScore

            If tempProbeAlign = True Then
                ProbePxAlign = 0
            Else
                ProbePxAlign = 1
            End If

        Catch ex As Exception
            ProbePxAlign = 1
            ExceptionHandler("ProbePxAlign", ex, ErrModID)
        End Try
    End Function

    Public Sub MoveToPxAlign(Optional ByVal RestoreWPos As Boolean = False)
        'This moves the z axis optically first, no erro checking
        'This moves from slider pad to above the alignment target
        If RestoreWPos Then

            ' Restoring moves only the L axis, and only when it is present.
            If (LAxisPresent()) Then

                objCont.IndependentMove(4, objTester.LzOCR)
            End If
        Else
            ' Only when axis 2 is below the tray location are Lz raised, the heads lifted and Y
            ' brought to the tray. W moves in every case.
            If (objCont.CurrentPos(2) < objCont.YTrayLocation) Then

                'Raise Lz above the barholder
                objCont.IndependentMove(4, objTester.LzProbes)

                MoveToHoldingHeight()

                objCont.MoveToY(objCont.YTrayLocation)
            End If

            objCont.MoveToW(objTester.LzProbes)
        End If

    End Sub

    Public Function ProbePxAlignFull() As Short
        Dim px As Double()
        MoveToPxAlign()
        PrepareLEDforPxAlign(px, False)

        objVideo.ShowTarget(-1, CShort(objTester.PxTargetY))

        ' The OCR delay is waited only when the Px LED power option is set.
        If objTester.PxLEDPower Then
            GTimer.Wait(objTester.OCRDelay)
        End If

        ProbePxAlignFull = ProbePxAlign()

        ' The Px stage returns to its minimum before the LED setting is restored and W goes back.
        MoveToPx(PxStage.GetMin)
        PrepareLEDforPxAlign(px, True)

        MoveToPxAlign(True)


    End Function

End Class
