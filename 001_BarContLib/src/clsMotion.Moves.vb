' Drives a bar-testing stage by working out X, Y, Z and Px targets from tray, bar, tester and
' offset settings and passing them to objCont, mostly through the private MoveToX, MoveToY and
' MoveToZ wrappers, which add a park or test offset in relative mode and skip the move when the
' axis already reports that position. The flag bits in CurrentState are shared by every method
' here: bit 1 is set by a fresh head, bit 2 marks the raised state, bit 4 marks the lowered probed
' state, and bit 8 switches the Y base and Z heights to the StressProbe values. Probe needs bit 2
' first, which UnProbe or MoveToSlider sets. MoveToSlider leaves NeedToCloseLoop and CloseLoopTo
' for the next Probe to close the Y loop while Z descends. Nearly every public entry point returns
' at once while GSuspendAll is set.
Partial Public Class clsMotion
    ''' <summary>
    ''' Module tag handed to ExceptionHandler together with each method's own name.
    ''' </summary>
    Private Const ErrModID As String = "clsMotion:"


    'This sub gets a OPA ID returns the actual current OPA on alternate OPAs and moves regular OPAs
    Public Function MoveToOPA(Optional ByVal OPAIDX As Short = 0, Optional ByVal smallOffset As Single = 0, Optional ByVal TryNum As Short = 0) As Short
        Dim CurOPAIDX As Short
        Dim ActualOffsetFact As Short
        Dim NewY As Single

        ' Clamps the index into OPAHeads, so -3 becomes 0 and an index past the end becomes the
        ' last entry.
        If OPAIDX < 0 Then OPAIDX = 0
        If OPAIDX > UBound(objBar.OPAHeads, 1) Then OPAIDX = UBound(objBar.OPAHeads, 1)

        ' The sign factor flips the head-distance term, so with ReverseMotion nonzero the stage
        ' travels the other way from YTestPositionOffset.
        If (objBar.ReverseMotion = 0) Then
            ActualOffsetFact = 1
        Else
            ActualOffsetFact = -1
        End If

        'aligns the current OPA ONLY ON ZERO TAPPED PATR'
        CurOPAIDX = objBar.OPAHeads(OPAIDX) + TryNum
        ' Example: offset 1000, factor 1, edge distance 200, index 3, pitch 50, OPAdY 5, good-view
        ' offset 10 gives 1000-(200+150)+5-10 = 645, and with ReverseMotion set it gives
        ' 1000+350+5-10 = 1345.
        NewY = YTestPositionOffset - ActualOffsetFact * (objBar.HeadDistanceToEdge(BarType, BarLength) + CurOPAIDX * objBar.SliderPitch) + objTester.OPAdY - OPAGoodViewOffsetum() + smallOffset
        ' The move is absolute because NewY already contains YTestPositionOffset.
        MoveToY(NewY, True)

        ' CloseLoopTo keeps the target so later closed-loop calls use the same Y.
        If objTester.CorrectYPosition Then
            CloseLoopTo = NewY
            objCont.CloseLoop(2, CloseLoopTo, 0, False, 0)
        End If
        ' Returns the slider index actually aimed at, TryNum included.
        MoveToOPA = CurOPAIDX
    End Function

    'Stimulate Bar Gripper, move to Bar X position
    Public Sub MoveToBar(ByRef SD As clsSliderDescription, Optional ByRef ForPickUp As Boolean = True, Optional ByRef DoNotWait As Boolean = False)
        Dim NewX As Single
        Try
            If GSuspendAll Then Exit Sub
            If SD Is Nothing Then Exit Sub

            ' RC.X is the bar row in the tray and must lie in 0 to BarsPerTray-1.
            If SD.RC.X < 0 Or SD.RC.X >= TraysList(SD.Tray).BarsPerTray Then Exit Sub

            ' Column 1 of the bar row is a flag, and bars where it is false are not visited.
            If Not CBool(TraysList(SD.Tray).BarList.Rows(SD.RC.X)(1)) Then Exit Sub

            If ManualMode Then Exit Sub
            ' The X column is found by adding 2 to TrayListIDX for this tray.
            NewX = TraysList(SD.Tray).BarList.Rows(SD.RC.X)(TrayListIDX(SD.Tray) + 2)
            ' For a pickup the target is moved back by one SlotWidth.
            If ForPickUp Then NewX = NewX - TraysList(SD.Tray).SlotWidth

            ' Z is brought to the holding height before any X travel whenever it reads above it.
            If objCont.CurrentPos(3) > objCont.HoldingHeight Then MoveToHoldingHeight()

            ' With DoNotWait the park offset is added here by hand, and the FormatPos rounding and
            ' same-position check of MoveToX are skipped.
            If DoNotWait Then
                objCont.IndependentMove(1, NewX + objCont.XPark)
            Else
                MoveToX(NewX)
            End If

        Catch Ex As Exception
            ExceptionHandler("MoveToBar", Ex, ErrModID)
        End Try
    End Sub

    Public Sub MoveToHeadOffset()
        Dim Pos As Single
        Try
            If GSuspendAll Then Exit Sub

            ' In manual mode the Y target comes from ManualOffset and the slider offset of
            ' ManualStart. MoveToY is relative here, so YTestPositionOffset is added as well.
            If ManualMode Then
                'We need to decide here whether we want to use the nth slider 
                'in the manual mode.
                Pos = ManualOffset + OffsetDueToNthSlider(ManualStart, True)
                MoveToY(Pos)

            Else
                ' In automatic mode the head offset for the current bar type and length is
                ' subtracted from the ED offset.
                Pos = CurrentEDOffset - objBar.HeadOffset(BarType, BarLength)
                MoveToY(Pos)
            End If

        Catch Ex As Exception
            ExceptionHandler("Move To Head Offset", Ex, ErrModID)
        End Try
    End Sub

    Public Sub MoveToSlider()
        Dim EDPos As Single
        Dim CurPos As Single
        Dim CurYPos As Single
        Try
            If GSuspendAll Or CurrentSlider Is Nothing Then Exit Sub

            Dim CurrentSliderNum As Short
            ' The slider number comes from RC.Y, while RC.X selects the bar.
            CurrentSliderNum = CurrentSlider.RC.Y

            If CurrentSliderNum < 0 Or CurrentSliderNum >= TotalSliders Then Exit Sub

            ' Bit 8 picks the StressProbeYPos base and the False form of OffsetDueToNthSlider.
            ' Otherwise YTestPositionOffset is the base. Example: base 1000, ED offset 20, head
            ' offset 5 gives 1015 before the per-slider term. CurPos is always absolute.
            If CurrentState And 8 Then 'its a peizoflexture Drive
                EDPos = objTester.StressProbeYPos
                If ManualMode = False Then
                    CurPos = EDPos + CurrentEDOffset - objBar.HeadOffset(BarType, BarLength)
                Else
                    CurPos = EDPos + ManualOffset
                End If
                CurPos += OffsetDueToNthSlider(CurrentSliderNum, False)
            Else 'otherwise
                EDPos = YTestPositionOffset
                If ManualMode = False Then
                    CurPos = EDPos + CurrentEDOffset - objBar.HeadOffset(BarType, BarLength)
                Else
                    CurPos = EDPos + ManualOffset
                End If
                CurPos += OffsetDueToNthSlider(CurrentSliderNum, True)
            End If

            'we need to make sure that the motor is closed when we can use
            'the servo control.  After a move we open the loop, so we need to 
            'close the loop after every move('else' section below).  If we can already
            'use the loop, however, then if we don't close the loop, then it will
            'open when we get a new command.  This will cause an encoder error
            'when we can't close the Loop back up.


            Select Case True
                Case (CurrentState And 4) > 0
                    CurYPos = objCont.CurrentPos(2)
                    ' Moves only when the target is more than half a pitch away. With pitch 50 and
                    ' current Y 1000, a target of 1020 stays put and 1030 moves.
                    If CurPos > CurYPos + objBar.SliderPitch / 2 Or CurPos < CurYPos - objBar.SliderPitch / 2 Then
                        ' The probes are lifted before the Y move and lowered again by Probe,
                        ' which also closes the loop on CloseLoopTo.
                        UnProbe(0)
                        If objTester.AutoProbeAlign Then
                            ' Px is pulled back to its minimum during the Y travel and then set to
                            ' the aligned value for this slider.
                            MoveToPx(PxStage.GetMin)
                        End If
                        MoveToY(CurPos, True)
                        If objTester.AutoProbeAlign Then
                            MoveToPx(CorrectPx(CurrentSliderNum))
                        End If
                        ' NeedToCloseLoop has to be set before Probe runs, because Probe closes
                        ' the Y loop only when this flag is set.
                        NeedToCloseLoop = objTester.CorrectYPosition
                        CloseLoopTo = CurPos
                        Probe()
                    End If

                ' In the raised state the stage moves but stays up, and loop closing waits for the
                ' next Probe call.
                Case (CurrentState And 2) > 0
                    If objTester.AutoProbeAlign Then
                        MoveToPx(PxStage.GetMin)
                    End If
                    MoveToY(CurPos, True)
                    If objTester.AutoProbeAlign Then
                        MoveToPx(CorrectPx(CurrentSliderNum))
                    End If
                    NeedToCloseLoop = objTester.CorrectYPosition
                    CloseLoopTo = CurPos

                ' For a new head Z goes to the same ZeroPointOffset height UnProbe uses on the
                ' test-probe path. Bit 2 is then added, so the next Probe call may lower it.
                Case (CurrentState And 1) > 0
                    'its a brand new head
                    MoveToZ(ZTestProbesPosition + objBar.BarHeight + objTester.ZeroPointOffset) 'get it to a probing position
                    CurrentState = CurrentState Or 2
                    If objTester.AutoProbeAlign Then
                        MoveToPx(PxStage.GetMin)
                    End If
                    MoveToY(CurPos, True)
                    If objTester.AutoProbeAlign Then
                        MoveToPx(CorrectPx(CurrentSliderNum))
                    End If
                    NeedToCloseLoop = objTester.CorrectYPosition
                    CloseLoopTo = CurPos

            End Select

        Catch Ex As Exception
            ExceptionHandler("Move To Slider", Ex, ErrModID)
        End Try
    End Sub

    Private Function CorrectPx(ByRef slidernum As Short) As Single
        ' AutoProbeAlign bit 1 supplies the probe target. Bit 2 subtracts a linear bar correction.
        ' Example: target 10, offset 2, slope 0.5, slider 4 gives 10-(2+2) = 6, and bit 2 alone
        ' gives -4.
        CorrectPx = 0
        If (objTester.AutoProbeAlign And 1) Then _
            CorrectPx = CurProbePxTarget
        If (objTester.AutoProbeAlign And 2) Then _
            CorrectPx = CorrectPx - (CurBarPxOffset + CurBarPxSlope * slidernum)
    End Function

    Public Sub UnProbe(Optional ByRef forAlign As Short = 0)

        Dim CurZPos As Single

        Try
            If GSuspendAll Then Exit Sub
            ' Nothing is lifted unless bit 1 shows a head is present.
            If (CurrentState And 1) = 0 Then Exit Sub

            If (CurrentState And 8) = 0 Then
                ' If Me(3) is below the clearance height (contact height plus ZHeight plus tilt),
                ' Z rises there at the slowest speed, and normal speed is restored afterwards.
                If Me(3) < ZTestProbesPosition + objBar.BarHeight + objCont.ZHeight + ArmTiltCompensation() Then

                    objCont.SetSlowestSpeeds(8, True)
                    CurZPos = ZTestProbesPosition + objBar.BarHeight + _
                        objCont.ZHeight + ArmTiltCompensation()
                    MoveToZ(CurZPos)
                    objCont.SetSlowestSpeeds(8, False)

                End If

                ' A nonzero forAlign parks at the probe-align offset instead of the zero-point
                ' height.
                If forAlign Then
                    CurZPos = ZTestProbesPosition + objBar.BarHeight + objTester.ZOffsetForProbeAlign
                    MoveToZ(CurZPos)
                Else
                    CurZPos = ZTestProbesPosition + objBar.BarHeight + objTester.ZeroPointOffset
                    MoveToZ(CurZPos)
                End If

                ' Sets the raised bit and clears the probed bit, which is the state Probe, MoveIn
                ' and MoveOut require.
                CurrentState = ((CurrentState Or 2) And (Not 4))

            Else
                If Me(3) < objTester.StressProbeZPos + objBar.BarHeight + objCont.ZHeight + ArmTiltCompensation() Then
                    objCont.SetSlowestSpeeds(8, True)
                    CurZPos = objTester.StressProbeZPos + objBar.BarHeight + objCont.ZHeight + ArmTiltCompensation()
                    MoveToZ(CurZPos)
                    objCont.SetSlowestSpeeds(8, False)
                End If

                If forAlign Then
                    CurZPos = objTester.StressProbeZPos + objBar.BarHeight + objTester.ZOffsetForProbeAlign
                    MoveToZ(CurZPos)
                Else
                    ' On the stress path a plain unprobe ends at the holding height rather than a
                    ' probe-relative height.
                    MoveToHoldingHeight()
                End If

                CurrentState = ((CurrentState Or 2) And (Not 4))
            End If
        Catch Ex As Exception
            ExceptionHandler("clsMotion: UnProbe", Ex, ErrModID)
        End Try

    End Sub

    Public Sub Probe()
        Dim CurZPos As Single

        Try
            If GSuspendAll Then Exit Sub
            'Make sure that it is unprobed 
            If (CurrentState And 2) = 0 Then Exit Sub

            ' The probe-card counter counts only real touchdowns of the test probes, not repeat
            ' calls while already probed or stress-probe landings.
            If (CurrentState And 4) = 0 And (CurrentState And 8) = 0 Then
                IncrementProbeCardCounter()
            End If


            If (CurrentState And 8) = 0 Then
                ' Exact Single equality: when Z already sits at the contact height, no move is
                ' made.
                If Not (Me(3) = ZTestProbesPosition + objBar.BarHeight - objCont.ZHeight + ArmTiltCompensation()) Then
                    ' From at or above clearance, Z first descends to clearance. When a loop close
                    ' is pending, the Z move is started independently, the Y loop is closed
                    ' meanwhile, and CompleteSimpleMove(3) then finishes Z.
                    If Me(3) >= ZTestProbesPosition + objBar.BarHeight + objCont.ZHeight + ArmTiltCompensation() Then
                        If NeedToCloseLoop Then
                            objCont.IndependentMove(3, ZTestProbesPosition + objBar.BarHeight + objCont.ZHeight + ArmTiltCompensation())
                            objCont.CloseLoop(2, CloseLoopTo, 0, False, 0)
                            NeedToCloseLoop = False
                            objCont.CompleteSimpleMove(3)
                        Else
                            CurZPos = ZTestProbesPosition + objBar.BarHeight + objCont.ZHeight + ArmTiltCompensation()
                            MoveToZ(CurZPos)
                        End If

                    End If
                    ' The last stretch, two ZHeights, is always run at the slowest speed. A Z
                    ' between clearance and contact goes straight to this step.
                    objCont.SetSlowestSpeeds(8, True)
                    CurZPos = ZTestProbesPosition + objBar.BarHeight - objCont.ZHeight + ArmTiltCompensation()
                    MoveToZ(CurZPos)
                    objCont.SetSlowestSpeeds(8, False)
                End If
                CurrentState = CurrentState Or 4

                ' The probe card check runs after each test-probe landing.
                If ProbeCardTime() Then MaintainProbeCard()
            Else
                'this is the MECH solution'
                If objBar.ReverseMotion = 0 Then
                    If objCont.CurrentPos(2) < YTestPositionOffset + objTester.StressProbeSafetyMargin Then Exit Sub
                Else
                    If objCont.CurrentPos(2) - Me.TotalSliders * objBar.SliderPitch < YTestPositionOffset + objTester.StressProbeSafetyMargin Then Exit Sub
                End If
                If Not (Me(3) = objTester.StressProbeZPos + objBar.BarHeight - objCont.ZHeight + ArmTiltCompensation()) Then
                    If Me(3) >= objTester.StressProbeZPos + objBar.BarHeight + objCont.ZHeight + ArmTiltCompensation() Then
                        If NeedToCloseLoop Then
                            objCont.IndependentMove(3, objTester.StressProbeZPos + objBar.BarHeight + objCont.ZHeight + ArmTiltCompensation())
                            objCont.CloseLoop(2, CloseLoopTo, 0, False, 0)
                            NeedToCloseLoop = False
                            objCont.CompleteSimpleMove(3)
                        Else
                            CurZPos = objTester.StressProbeZPos + objBar.BarHeight + objCont.ZHeight + ArmTiltCompensation()
                            MoveToZ(CurZPos)
                        End If
                    End If
                    objCont.SetSlowestSpeeds(8, True)
                    CurZPos = objTester.StressProbeZPos + objBar.BarHeight - objCont.ZHeight + ArmTiltCompensation()
                    MoveToZ(CurZPos)
                    objCont.SetSlowestSpeeds(8, False)
                End If
                CurrentState = CurrentState Or 4
            End If
        Catch Ex As Exception
            ExceptionHandler("clsMotion: Probe", Ex, ErrModID)
        End Try

    End Sub

    Private Function ArmTiltCompensation() As Single
        If (CurrentState And 8) = 0 Then 'PZT
            ' Tilt correction grows linearly with Y, with ArmTilt in parts per million. Y 5000,
            ' reference 1000 and tilt 250 give 4000*0.00025 = 1.0. It reads the current Y, so it
            ' must be called after the Y move.
            ArmTiltCompensation = (objCont.CurrentPos(2) - _
                objTester.ProbeHeightY) * (objTester.ArmTilt / 1000000)
        Else
            ArmTiltCompensation = (objCont.CurrentPos(2) - _
                objTester.StressProbeHeightY) * (objTester.ArmTilt / 1000000)
        End If
    End Function

    Private Sub MoveToX(ByRef data As Single, Optional ByRef absolute As Boolean = False)
        Dim newPos As Single
        Try

            If GSuspendAll Then Exit Sub

            If absolute Then
                newPos = data
            Else
                newPos = data + objCont.XPark
            End If

            ' Rounding comes before the comparison, so a target equal to the reported X after
            ' rounding sends no command.
            newPos = FormatPos(newPos)
            If objCont.CurrentPos(1) = newPos Then Exit Sub
            objCont.MoveToX(newPos)
        Catch Ex As Exception
            ExceptionHandler("clsMotion: Move To X", Ex, ErrModID)
        End Try
    End Sub
    'Move to the next Serial Number in the OCR table or 
    Public Function MoveToSN() As Short
        Dim SN As String
        If GSuspendAll Then Exit Function

        MoveToSN = 0

        ' Wraps the saved index back to 0 once it passes the last visible serial-number location.
        If SavedLastSNPosition > objBar.BarLength(BarLength).SNVISIBLE - 1 Then SavedLastSNPosition = 0

        ' When the head is probed the device is disconnected first. When CurrentState is exactly 0
        ' there is nothing to read and 0 is returned.
        If (CurrentState And 4) <> 0 Then
            If Not (QST Is Nothing) Then QST.QuasiParameters.ConnectDevice(0)
        ElseIf CurrentState = 0 Then
            GoTo return0
        End If
        'Put the Z-Axis in it low position and X1-axis in its low position'
        If LAxisPresent() Then objCont.MoveToW(objTester.LzOCR)
        MoveToHoldingHeight()
        ' Assigning 1 clears the raised, probed and stress bits, so a later Probe exits until the
        ' head is raised again.
        CurrentState = 1


        ' Skips disabled OCR locations. Running past the last one returns 0 and leaves the index
        ' past the end, so the next call restarts at 0.
        Do While Not (objBar.BarLength(BarLength).OCRLocs(SavedLastSNPosition).Enable)
            SavedLastSNPosition += 1
            If SavedLastSNPosition > objBar.BarLength(BarLength).SNVISIBLE - 1 Then
                GoTo return0
            End If
        Loop
        SN = objBar.BarLength(BarLength).OCRLocs(SavedLastSNPosition).SNPos
        ' A blank position is read as 0 so that CSng does not fail.
        If SN = "" Then SN = "0"
        MoveToY(objTester.EDYPosition + CurrentEDOffset + CSng(SN), True)

        ' Z starts independently so the Y loop can close during its travel. The later MoveToZ
        ' sends no command when Z is already there.
        objCont.IndependentMove(3, objCont.OCRHeight + CurrentZOCROffset)

        If objTester.CorrectYPosition Then objCont.CloseLoop(2, objTester.EDYPosition + CurrentEDOffset + CSng(SN), 0, False, 0)
        objCont.CompleteSimpleMove(3)
        MoveToZ(objCont.OCRHeight + CurrentZOCROffset)
        ' HDNum is 1-based, so HDNum 1 returns 0, the same value the early exits return.
        MoveToSN = CShort(objBar.BarLength(BarLength).OCRLocs(SavedLastSNPosition).HDNum) - 1
        ' Advancing the index makes the next call resume at the following location.
        SavedLastSNPosition += 1

        Exit Function

return0:
        MoveToSN = 0
        Exit Function
    End Function

    Private Sub MoveToY(ByRef data As Single, Optional ByRef absolute As Boolean = False)
        Dim newPos As Single
        Try

            If GSuspendAll Then Exit Sub

            If absolute Then
                newPos = data
            Else
                ' In relative mode the test-position offset is added, so callers passing absolute
                ' Y must pass True.
                newPos = data + YTestPositionOffset
            End If

            newPos = FormatPos(newPos)
            If objCont.CurrentPos(2) = newPos Then Exit Sub
            objCont.MoveToY(newPos)
        Catch Ex As Exception
            ExceptionHandler("clsMotion: Move To Y", Ex, ErrModID)
        End Try
    End Sub

    Private Sub MoveToZ(ByRef data As Single)
        Dim newPos As Single
        Try

            If GSuspendAll Then Exit Sub
            ' Z targets are always absolute, with no offset added.
            newPos = data
            newPos = FormatPos(newPos)
            If objCont.CurrentPos(3) = newPos Then Exit Sub
            objCont.MoveToZ(newPos)

        Catch Ex As Exception
            ExceptionHandler("clsMotion: Move To Z", Ex, ErrModID)
        End Try
    End Sub

    Public Sub MoveIn(ByRef data As Single)
        Try
            If GSuspendAll Then Exit Sub

            ' Jogging is allowed only when raised (bit 2) and not probed (bit 4), so probes never
            ' drag across the bar.
            If (CurrentState And 2) <> 0 And (CurrentState And 4) = 0 Then
                objCont.MoveIn(data)
            Else
                gUserMSGBox("Can not move because Probing or Bar is not loaded.", MsgBoxStyle.OkOnly, "Barcont")
            End If

        Catch Ex As Exception
            ExceptionHandler("clsMotion: MoveIn", Ex, ErrModID)
        End Try
    End Sub

    Public Sub MoveOut(ByRef data As Single)
        Try
            If GSuspendAll Then Exit Sub

            If (CurrentState And 2) <> 0 And (CurrentState And 4) = 0 Then
                objCont.MoveOut(data)
            Else
                gUserMSGBox("Can not move because probing or bar is not loaded.", MsgBoxStyle.OkOnly, "Barcont")
            End If
        Catch Ex As Exception
            ExceptionHandler("clsMotion: MoveOut", Ex, ErrModID)
        End Try
    End Sub

    'Validates a recording head by first checking if it is already in the skip list.  
    'If it is in the skip list then it is skipped. If it is not then it is checked for the 
    'validity of the contact an appropriate message is displayed to the screen.
    '1=head is bad, but is not repobed
    '2=head was no longer valid for testing if LOGNA on untested heads is on
    Public Sub ValidateHead(ByRef state As Short, ByRef Res As Single)
        Dim Head As Short
        Dim mrChan As Short
        Dim ReadBias As Single
        Dim InvalidPreTestedResistance As Boolean
        Dim IsMiscontact As Boolean

        Try

            If GSuspendAll Then Exit Sub

            Head = QST.QuasiParameters.CurrentHead
            'If we have no slider then we shouldn't worry about skipping it

            If CurrentSlider Is Nothing Then Exit Sub

            mrChan = QST.QSTHardware.MRChannel

            ' The bar log index is the global bar number, RC.X plus Tray times BarsPerTray. The
            ' head is left unchanged when that entry plus Head+1 is negative.
            If TrayTypes(0).BarLogRaw(CurrentSlider.RC.X + CurrentSlider.Tray * TrayTypes(0).BarsPerTray) + Head + 1 < 0 Then 'If atleast some error element is present then
                Exit Sub
            End If

            'check if LOGNA is on then the not logged heads will be skipped
            If objTester.LogNAForUntestedHeads Then
                ' When column 1 of the head's row in SliderSelectList is false, the result is
                ' state 2 at once.
                If Not CBool(SliderSelectList.Rows(Head)(1)) Then
                    state = 2
                    Exit Sub
                End If
            End If
            If objTester.ReprobeSliderIfFailed Then                   'Check if we are reprobing heads
                ' State is reset to 0, so a head that passes keeps 0 on return.
                state = 0
                ' The pretest range only counts when PreTestEna is on. Contact is checked, with
                ' -10000, only while the resistance looks valid.
                InvalidPreTestedResistance = ProdTestObj.PreTestEna And ((Res < ProdTestObj.MinRes) Or (Res > ProdTestObj.MaxRes))
                If InvalidPreTestedResistance = False Then
                    IsMiscontact = MisContact(-10000)      'See if there is a contact between probe and pad
                End If
                ' A nonzero PreTestAtBias is itself used as the bias value. Otherwise the present
                ' read bias is read back from the hardware.
                If ProdTestObj.PreTestAtBias Then
                    ReadBias = ProdTestObj.PreTestAtBias
                Else
                    ReadBias = QST.Hardware.GetReadBias(mrChan)
                End If

                ' Reprobing stops at VerifyCredence attempts. Reprobes is not reset in this
                ' method, so the count carries across calls until other code clears it.
                Do While Reprobes < objTester.VerifyCredence And (IsMiscontact Or InvalidPreTestedResistance)

                    ' The device is disconnected before the Z moves, then the MR connection and
                    ' bias are restored before measuring again.
                    QST.QuasiParameters.ConnectDevice(0)

                    UnProbe(0)

                    Probe()

                    Reprobes += 1

                    QST.QuasiParameters.ConnectDevice(1) ' Connect MR.
                    QST.Hardware.SetBias(mrChan, ReadBias)
                    IsMiscontact = MisContact(Res)
                    ' Inside the loop the range test ignores PreTestEna, so an out-of-range Res
                    ' alone keeps reprobing.
                    InvalidPreTestedResistance = (Res < ProdTestObj.MinRes) Or (Res > ProdTestObj.MaxRes)
                Loop


                'This will cause good heads to be considered bad if MisContact(Res) is True and the user wishes
                'to test stressed heads.  getting miscontact on a stressed head in this case is normal.Hence
                'the next IF statement.
                If objTester.SkipHeadOnMiscontact And IsMiscontact Then
                    state = 1
                ElseIf ProdTestObj.PreTestEna And InvalidPreTestedResistance Then 'If the head has been pretested already
                    state = 1
                End If

            ElseIf objTester.SkipHeadOnMiscontact And MisContact(Res) Then
                state = 1
            End If
        Catch Ex As Exception
            ExceptionHandler("ValidateHead", Ex, ErrModID)
        End Try

    End Sub

    Public Sub OpenTextLogFileInitiate(ByRef Filename As String, Optional ByRef Abort As Boolean = False)
    End Sub

    Public Sub ProductionTestEvents_RunTestTerminate()
        Dim SlanderNum As Short

        Try

            If GSuspendAll Then Exit Sub
            SlanderNum = CurrentSlider.RC.X + TrayTypes(0).BarsPerTray * CurrentSlider.Tray
            ' Level 0 steps to the next bar or aborts. Level 1 only posts a green COMPLETE or red
            ' ABORTED notice, and other levels do nothing.
            Select Case QST.QuasiParameters.SecurityLevel
                Case 0
                    If (QST.QuasiParameters.Start = True) And Not ManualMode Then
                        objBar.AddEndNotificationForRemoteSN(CurSN, GenericSNSliderTestInProgress)

                        ' With sliders left, a new bar location is chosen unless the test was
                        ' aborted. A failed choice, a failed StopMotion or no bars left aborts the
                        ' run.
                        If Not (GetFirstAvailSlider(-1, -1) Is Nothing) Then
                            If Not (QST.QuasiParameters.AbortTest) Then
                                If Not (ChooseBarLocation()) Then AbortProductionTest()
                            End If
                            QST.QuasiParameters.ConnectDevice(0)
                            'Go to the next bar
                            If Not (StopMotion()) Or BarsLeftToTest() = 0 Then AbortProductionTest()
                        Else
                            ' With no slider left, clearing CurrentState stops later Probe,
                            ' UnProbe and MoveToSN calls from moving.
                            CurrentState = 0
                        End If
                    Else
                        AbortProductionTest()

                    End If
                Case 1
                    If QST.QuasiParameters.AbortTest = False Then
                        QST.GetMainModNew.NotifyProductionComplete("COMPLETE", RGB(0, 255, 0))

                    Else
                        QST.GetMainModNew.NotifyProductionComplete("ABORTED", RGB(255, 0, 0))

                    End If
            End Select
        Catch Ex As Exception
            ExceptionHandler("ProductionTestEvents_RunTestTerminate", Ex, ErrModID)
        End Try

    End Sub

    Public Function ProductionCycles() As Short
        ProductionCycles = 0
        Try

            ' Any nonzero security level runs one cycle. Otherwise there is one cycle per
            ' remaining bar, with a floor of 1, so 0 bars left still gives 1.
            If QST.QuasiParameters.SecurityLevel Then
                ProductionCycles = 1
            Else
                ProductionCycles = BarsLeftToTest()
            End If
            If ProductionCycles < 1 Then ProductionCycles = 1

        Catch Ex As Exception
            ExceptionHandler("Production Cycles", Ex, ErrModID)
        End Try

    End Function

End Class
