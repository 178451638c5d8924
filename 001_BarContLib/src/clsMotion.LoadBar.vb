' Moves a bar of sliders between its tray slot and the lifter, and keeps the slider records in
' step with that move. CurrentState holds bit flags: 1 means the bar is on the lifter, 2 is set
' once StartMotion has raised a loaded bar to holding height, and 4 is cleared by every
' MoveToHoldingHeight call. StartMotion calls LoadBar, then runs probe, pad and OCR alignment and
' enables heads. StopMotion undoes the load through UnloadBar or Place and resets the state.
' MOVRow moves each slider record between the per-tray map and CurrentRow, and rewrites that
' tray's file as it goes.
Option Strict Off
Option Explicit On

Imports System.IO

Partial Public Class clsMotion





    ''' <summary>
    ''' Only declared here; in this code nothing fills or reads it.
    ''' </summary>
    Public SliderSelectList As New DataTable ' the sliders in the choosen column to be tested

    ''' <summary>
    ''' The list index is the tray number; each element is a 2-D array indexed (row, slider), so
    ''' lSliderMap(t)(r, s) is slider s of bar row r on tray t.
    ''' </summary>
    Private lSliderMap As New List(Of clsSliderDescription(,)) 'copy of DocPath Sliderrc of lots table in RAM

    Public Property BarLength() As Short
        Get
            BarLength = lCurrentBarLength
        End Get
        Set(ByVal newbarlength As Short)
            Dim lnsliderschanged As Boolean

            Try
                If objBar Is Nothing Or newbarlength = -1 Then Exit Property
                ' The old slider count is read before lCurrentBarLength changes, so the comparison
                ' is between the old and new lengths.
                lnsliderschanged = (objBar.BarLength(lCurrentBarLength).NSLIDERS <> objBar.BarLength(newbarlength).NSLIDERS)
                lCurrentBarLength = newbarlength
                TotalSliders = objBar.BarLength(newbarlength).NSLIDERS
                If TotalSliders > 0 Then
                    ' CurrentRow is resized only when its upper bound differs from TotalSliders -
                    ' 1; Preserve keeps the existing slider records, and a zero count drops the
                    ' array.
                    If CurrentRow Is Nothing OrElse UBound(CurrentRow) <> TotalSliders - 1 Then
                        ReDim Preserve CurrentRow(TotalSliders - 1)
                    End If
                Else
                    CurrentRow = Nothing
                End If
                ' The slider map is rebuilt only once it exists and only when the slider count
                ' really changed; a new length with the same count keeps the map.
                If Me.SliderMapInitialized And lnsliderschanged Then UpdateSliderMap(False, True)
            Catch ex As Exception
                ExceptionHandler(ErrModID & " Let BarLength", ex, ErrModID)
            End Try
        End Set
    End Property


    Public Property BarType() As clsBar.HeadType
        Get
            BarType = lCurrentBarType
        End Get
        Set(ByVal Newtype As clsBar.HeadType)
            lCurrentBarType = Newtype
        End Set
    End Property
    Public Property Vacuum() As Boolean
        Get
            Vacuum = lVacuum
        End Get
        Set(ByVal Newvac As Boolean)   'New=TRUE means it's a VACUUM signal, New=FALSE means vacuum off which means it's a pressure signal
            ' TesterIdling is stamped before the objCont check, so switching vacuum off records
            ' idle time even with no controller.
            Try
                If GSuspendAll Then Exit Property
                If Newvac = False Then TesterIdling = Now
                ' IIf returns an Object holding 1 or 0, which is negated here, so the board gets
                ' -1 for vacuum and 0 for pressure.
                If objCont Is Nothing Then Exit Property

                ' The following line sets the (2n)OUTs to Vaccuum and the (2n+1) to pressure, where n=0,1,2..
                objCont.BkBoard.MultipleVacuum(10) = -IIf(Newvac = True, 1, 0)
                ' lVacuum changes only after the board write succeeds; an exception leaves the
                ' cached value as it was.
                lVacuum = Newvac
            Catch ex As Exception
                ExceptionHandler(ErrModID & " Let Vacuum", ex, ErrModID)
            End Try
        End Set

    End Property

    Public ReadOnly Property BarOnHolder() As Boolean

        Get
            ' Any nonzero reading on sense channel 8 counts as a bar held; the value is read live
            ' on each access and never cached.
            BarOnHolder = objCont.BkBoard.VacuumSense(8, False) <> 0
        End Get

    End Property

    ''' <summary>
    ''' Read from objCont.YPark and written back by field name, so the value lives in the
    ''' controller, not in this class.
    ''' </summary>
    Public Property YTestPositionOffset() As Single
        Get
            YTestPositionOffset = objCont.YPark


        End Get
        Set(ByVal NewOffset As Single)
            objCont.Field("Ypark", NewOffset)
        End Set
    End Property


    ''' <summary>
    ''' Like the Y offset, this reads objCont.ZPark and writes it through Field.
    ''' </summary>
    Public Property ZTestProbesPosition() As Single
        Get
            ZTestProbesPosition = objCont.ZPark

        End Get
        Set(ByVal NewOffset As Single)
            objCont.Field("ZPark", NewOffset)

        End Set


    End Property
    ''' <summary>
    ''' Interleaves slider order inside each group of StepNSliders: the remainder picks a digit from
    ''' the pattern, and that digit is added to the group base. With 4 circuits, slider 6 gives
    ''' remainder 2, base 4, digit "1", result 5. With 8 circuits, slider 3 gives digit "6", result
    ''' 6. Any other circuit count returns the group base.
    ''' </summary>
    Public Function TrickyOrder(ByRef slidernum As Short) As Short
        Dim Ncircuits As Short

        Ncircuits = objTester.StepNSliders
        Dim modulusSN As Short
        modulusSN = slidernum Mod Ncircuits
        Dim base As Short
        base = slidernum - modulusSN
        Dim benchcode As Short
        Select Case Ncircuits
            Case 1
                benchcode = 0
            Case 2
                benchcode = Val(Mid("01", 0 + modulusSN + 1, 1))
            Case 4
                benchcode = Val(Mid("0213", 0 + modulusSN + 1, 1))
            Case 8
                benchcode = Val(Mid("02461357", 0 + modulusSN + 1, 1))
            Case Else
                benchcode = 0
        End Select
        TrickyOrder = base + benchcode

    End Function


    Public Function StartMotion(Optional ByRef failCode As Short = 0) As Boolean


        Dim LimitCase1 As Boolean
        Dim LimitCase2 As Boolean
        Dim retval As Boolean

        ' Returns at once with False, leaving failCode unchanged; inside the Try the result stays
        ' False unless a branch sets retval.
        If GSuspendAll Or CurrentSlider Is Nothing Then Return False

        StartMotion = False


        ' The temperature is logged only when field 21 of the main EEPROM, parsed as hex, has the
        ' 32 bit set.
        Try

            ' Find PTC
            If (Integer.Parse(objCont.BkBoard.mainEEPROM.EEGetField(21), Globalization.NumberStyles.HexNumber) And 32) <> 0 Then
                LastEncTemperature = objCont.BkBoard.ReadTemperatureC(True)
            End If



            ' Manual mode skips all motion. It marks the bar as loaded and raised, moves the row
            ' records onto the lifter and enables heads with mode 1.
            If ManualMode Then


                CurrentState = CurrentState Or 1 Or 2


                MOVRow(CurrentSlider.Tray, CurrentSlider.RC.X, MOVROWCONST.ToBarLifter)


                EnableHeads(BarLength, 0, -1, 1)


                Return True
            End If

            ' Three cases follow: no bar on the lifter, so load and align; loaded but not raised,
            ' so just raise; or already loaded and raised, so only succeed.
            If (CurrentState And 1) = 0 Then

                MoveToBar(CurrentSlider, True, False)


                ' Px Align pads and probes before bar is loaded
                If ((objTester.AutoProbeAlign) And 1) <> 0 Then
                    ' throws message if px alignment has failed, it no longer attempts to lift probes
                    If ProbePxAlignFull() Then
                        ' failCode 3 covers both a failed full probe align and a Px result out of
                        ' range below; 1 means LoadBar failed and 2 means optical pad align
                        ' failed.
                        failCode = 3
                        gUserMSGBox("Px Align FAILED. The probe card could be missing or probes bent. The start operation will be aborted aborted.", MsgBoxStyle.OkCancel, "Barcont")
                        'StartFailedReason is set by ProbePxAlign
                        Return False
                    End If

                    objVideo.RestoreOriginalView()
                    ' 'fix y axis position for pad OPA
                    If LAxisPresent() Then
                        objCont.IndependentMove(4, objTester.LzOCR) 'move L so that Y will have free path during align
                    End If

                ElseIf (objTester.AutoProbeAlign And 2) <> 0 Then
                    ' Px Align pads only before bar is loaded

                    MoveToPx(PxStage.GetMin)

                End If

                ' On failure LoadBar has already dealt with the bar (back to holding height, and
                ' the row dropped from the map if no bar was sensed), so this only reports code 1.
                If Not LoadBar() Then
                    ' Go Westbound and hook the bar
                    StartMotion = False
                    failCode = 1
                    Exit Function
                End If


                ' optical pad align and/or OCR
                ' if either sequence is skipped, set a variable to only do that sequence
                If objTester.OCROFASequence = clsTester.OCROFA.OCRFirst Then
                    If objTester.OCREnable Then
                        Dim tmpnull As Double
                        tmpnull = 0
                        If ReadSequenceSNs(tmpnull) = "" Then LimitCase1 = True
                    End If
                    ' With OCR first, an empty serial-number read sets LimitCase1 and pad align is
                    ' skipped; with OPA first, OCR runs only if pad align succeeded.
                    If Not LimitCase1 AndAlso (objTester.OPAEnable <> 0 Or ((objTester.AutoProbeAlign And 2) <> 0)) Then
                        LimitCase2 = (OpticalPadAlign() <> 0)
                    End If
                Else
                    If objTester.OPAEnable <> 0 Or ((objTester.AutoProbeAlign And 2) <> 0) Then LimitCase2 = (OpticalPadAlign() <> 0)
                    If LimitCase2 = 0 And objTester.OCREnable Then
                        Dim tmpnull As Double
                        tmpnull = 0
                        If ReadSequenceSNs(tmpnull) = "" Then LimitCase1 = True
                    End If
                End If

                ' Only a pad-align failure aborts; an OCR failure (LimitCase1) goes on and is
                ' handled when heads are enabled.
                If LimitCase2 Then
                    StartMotion = False
                    failCode = 2
                    Exit Function
                End If

                If Not PxStage Is Nothing Then
                    ' Corrected positions of the first and last slider must lie strictly inside
                    ' the stage limits; a value equal to either limit also aborts.
                    If CorrectPx(0) >= PxStage.GetMax Or _
                        CorrectPx(0) <= PxStage.GetMin Or _
                        CorrectPx(TotalSliders - 1) >= PxStage.GetMax Or _
                        CorrectPx(TotalSliders - 1) <= PxStage.GetMin Then

                        gUserMSGBox("Px align returned position outside of available range. The probe card could be missing or OPA is set incorrectly. The start operation will be aborted aborted.", MsgBoxStyle.OkCancel, "Barcont")

                        StartMotion = False
                        failCode = 3
                        Exit Function
                    End If
                End If


                ' From here on all three branches set retval True, so StartMotion fails only
                ' through the early exits or an exception.
                retval = True


                MoveToHoldingHeight()

                CurrentState = CurrentState Or 2

            ElseIf (CurrentState And 2) = 0 Then

                ' Loaded but not yet raised: raise it and mark bit 2 with no new alignment.
                MoveToHoldingHeight()

                CurrentState = CurrentState Or 2
                retval = True

            Else


                retval = True

            End If


            ' new soft headenable code
            If Not QST Is Nothing Then
                'security almin only enables heads that have never been tested
                If QST.QuasiParameters.SecurityLevel = 1 Then

                    ' Security level 1 enables with mode -1 whatever OCR returned.
                    EnableHeads(BarLength, 0, -1, -1)
                Else


                    If Not LimitCase1 Then
                        EnableHeads(BarLength, 0, -1, TestHeadType)
                    Else

                        ' With no serial number read, heads are enabled with mode 1000 and every
                        ' slider record on the lifter gets outcome 2.
                        EnableHeads(BarLength, 0, -1, 1000)

                        'mark all sliders failed
                        For i As Short = 0 To TotalSliders - 1


                            If Not CurrentRow(i) Is Nothing Then
                                CurrentRow(i).TestOutComeNumeric = 2
                            End If
                        Next i


                    End If

                End If

                ' The probe moves to a slider only when some slider on the row is still untested.
                If NumberOfUntestedSliders() > 0 Then
                    MoveToSlider()
                End If

            Else
                EnableHeads(BarLength, 0, -1, -1) ' enable all heads in limit=auto
            End If


            If Not CurrentSlider Is Nothing Then
                If retval Then
                    ' The status shows the 1-based tray number and the first column of the bar's
                    ' row in the tray list.
                    gFROperator.OperatorStatus = (CurrentSlider.Tray + 1).ToString + ", " + TraysList(CurrentSlider.Tray).BarList.Rows(CurrentSlider.RC.X).Item(0).ToString + " Load Complete"
                Else
                    gFROperator.OperatorStatus = (CurrentSlider.Tray + 1).ToString + ", " + TraysList(CurrentSlider.Tray).BarList.Rows(CurrentSlider.RC.X).Item(0).ToString + " Load Failed"
                End If

            End If

            StartMotion = retval
        Catch ex As Exception
            ExceptionHandler(ErrModID & " StartMotion", ex, ErrModID)

        End Try
    End Function


    Public Function StopMotion() As Boolean

        ' Returns True unless Place or UnloadBar reports otherwise, so nothing loaded, suspended
        ' or no current slider all count as success.
        StopMotion = True

        Try

            If CurrentState = 0 Then Exit Function
            If GSuspendAll Then Exit Function

            If CurrentSlider Is Nothing Then Exit Function


            ' ConnectDevice(0) is sent whenever the bar is loaded or raised.
            If (CurrentState And (1 Or 2)) <> 0 Then
                If Not QST Is Nothing Then
                    QST.QuasiParameters.ConnectDevice(0)
                End If
            End If

            If (CurrentState And 4) <> 0 Then
                MoveToHoldingHeight()
            End If


            ' Any AutoProbeAlign bit parks the Px stage at its minimum; only bit 1 also moves the
            ' L axis to LzProbes.
            If objTester.AutoProbeAlign <> 0 Then
                MoveToPx(PxStage.GetMin)
            End If

            If (objTester.AutoProbeAlign And 1) <> 0 Then
                If LAxisPresent() Then
                    objCont.IndependentMove(4, objTester.LzProbes) ' move L up so that probes are away from pads
                End If

            End If

            If ManualMode Then
                MOVRow(CurrentSlider.Tray, CurrentSlider.RC.X, MOVROWCONST.ToTray)
            Else

                ' Sliders marked NotForTesting are put down through Place; the others go back to
                ' the tray through UnloadBar.
                If CurrentSlider.NotForTesting Then
                    StopMotion = Place()
                    If Not CurrentSlider Is Nothing Then
                        gFROperator.OperatorStatus = (CurrentSlider.Tray + 1).ToString + ", " + TraysList(CurrentSlider.Tray).BarList.Rows(CurrentSlider.RC.X).Item(0).ToString + " Putdown Complete "

                    End If

                Else
                    StopMotion = UnloadBar()
                    If Not CurrentSlider Is Nothing Then
                        gFROperator.OperatorStatus = (CurrentSlider.Tray + 1).ToString + ", " + TraysList(CurrentSlider.Tray).BarList.Rows(CurrentSlider.RC.X).Item(0).ToString + " Unload Complete "

                    End If


                End If


            End If




            ' The state and the per-bar Px correction reset only when no exception occurred; a
            ' failure leaves CurrentSlider and CurrentState as they were.
            CurrentSlider = Nothing
            CurrentState = 0

            CurBarPxOffset = 0
            CurBarPxSlope = 0

        Catch ex As Exception
            ExceptionHandler(ErrModID & " StopMotion", ex, ErrModID)
        End Try
    End Function


    ''' <summary>
    ''' Does nothing unless a bar is on the lifter. If a PxAlignImage folder exists it saves a
    ''' camera image, then appends one row to debugOPA.csv with the pad seek result and the current
    ''' Px values.
    ''' </summary>
    Private Sub InTestPadSeek()

        Dim PXOffsets As Single()

        Dim FirstTime As Boolean
        Dim ListDataFor As String
        Dim listData As String

        Try
            If (objMotion.CurrentState And 1) = 0 Then Exit Sub


            ' Screenshots are taken only when the folder already exists; the name uses a 12-hour
            ' hh-mm-ss time, so two saves in the same second overwrite each other.
            If Directory.Exists(DocPath + "\PxAlignImage") Then


                ' Move Off Bar To SN
                MoveToZ(ZTestProbesPosition + objBar.BarHeight + objCont.ZHeight + ArmTiltCompensation())

                ' Save Video Cam Image
                objVideo.PrepareForOCR(0, 0, 0)
                objVideo.SaveScreen(DocPath + "\PxAlignImage\" + Now.ToString("hh-mm-ss") + ".bmp", CurrentSlider.RC.Y)
                objVideo.RestoreOriginalView()

            End If


            ' The check runs before the writer opens in append mode, because opening creates the
            ' file; the header is written only for a new file.
            If Not File.Exists(DocPath + "\debugOPA.csv") Then
                FirstTime = True
            End If


            Using Streamer As New StreamWriter(DocPath + "\debugOPA.csv", True)

                FrontEndPowerON(True)

                ListDataFor = "Time,Bar#,Slider#,OPA Offset,OPA Pitch,PAD Offset,Probe Px Offset,Bar Px Offset,Bar Px Slope,Px Score"


                listData = Now.ToString("hh.mm.ss") & "," & CurrentSlider.RC.X & "," & CurrentSlider.RC.Y & "," & CurrentEDOffset & ","
                ' The pitch column is the total length error over the bar: with pitch 100,
                ' PitchCorrection 1.001 and 40 sliders it gives (99.9001 - 100) * 40, which is
                ' -3.996, rounded to -4.0.
                listData = listData & Math.Round((objBar.SliderPitch / PitchCorrection - objBar.SliderPitch) * TotalSliders, 1)

                ReDim PXOffsets(0)


                MoveToSlider()


                ' The seek is skipped when the setting's first character is a space; the PAD
                ' Offset column then keeps its initial 0.
                If Left(gTempDoPadSeekDuringTest, 1) <> " " Then
                    SeekPads(PXOffsets(0), Nothing)
                End If


                listData = listData & "," & PXOffsets(0)
                listData = listData & "," & objMotion.CurProbePxTarget & "," & objMotion.CurBarPxOffset & "," & objMotion.CurBarPxSlope & "," & objMotion.PxAlignScore

                objMotion.FrontEndPowerON(False)


                QST.QuasiParameters.ReadBias = True

                ' Header and data rows have the same ten columns in the same order.
                If FirstTime Then
                    Streamer.WriteLine(ListDataFor)
                End If

                Streamer.WriteLine(listData)


            End Using


        Catch ex As Exception
            ExceptionHandler("InTestPadSeek", ex, ErrModID)
        End Try

    End Sub


    ''' <summary>
    ''' The head offset uses the defaults set above (type DOWN, length 0); PitchCorrection 1 leaves
    ''' the pitch unscaled in the debug log.
    ''' </summary>
    Public Sub New()
        Try
            ReDim CurrentRow(0)
            lCurrentBarLength = 0
            lCurrentBarType = clsBar.HeadType.DOWN
            RestoreDefaults()
            VideoEvents = objVideo
            TestHeadType = -1
            objVideo.InitializeED(objTester.EdgeMarker)
            ManualOffset = -objBar.HeadOffset(BarType, BarLength)
            PitchCorrection = 1
        Catch ex As Exception
            ExceptionHandler("clsMotion: Class_Initialize", ex, ErrModID)
        End Try
    End Sub
    ''' <summary>
    ''' Picks up the current slider's bar from its tray onto the lifter and sets bit 1 of
    ''' CurrentState only when the bar is present.
    ''' </summary>
    Function LoadBar() As Boolean

        Dim Result As Integer
        Dim StartingBarPosX As Single
        Dim cancel As Boolean
        Dim BarOnTray As Boolean
        LoadBar = False

        Try
            ' CurSN is cleared before any early exit, so every call leaves it blank.
            CurSN = ""

            If GSuspendAll Then Exit Function
            If CurrentSlider Is Nothing Then Exit Function
            If ManualMode Then Exit Function

            ' A bar already on the lifter makes this return False without raising either event.
            If CurrentState And 1 Then Exit Function    ' bar is already on the lifter

            ' Handlers get the 1-based row and may set cancel to skip the pickup; LoadBarTerminate
            ' is raised on both paths, but not after the unsafe-position exit.
            RaiseEvent LoadBarInitiate(CurrentSlider.RC.X + 1, cancel)
            If Not cancel Then

                LastBumpedEdge = 0

                If UnsafeTrayPosition(CurrentSlider) Then Exit Function


                MoveToHoldingHeight()

                ' The bar's X comes from the tray list column at TrayListIDX(tray) + 2 of its row.
                StartingBarPosX = TraysList(CurrentSlider.Tray).BarList.Rows(CurrentSlider.RC.X).Item(TrayListIDX(CurrentSlider.Tray) + 2)

                MoveToBar(CurrentSlider, True, True)

                MoveToY(objCont.YTrayLocation, True)
                objCont.CompleteSimpleMove(1)

                ' The approach starts one slot width short of the bar with vacuum off, then drops
                ' to tray bottom before moving in by only XBarPickupOffset.
                MoveToX(StartingBarPosX - TraysList(CurrentSlider.Tray).SlotWidth, False)


                Vacuum = False

                MoveToZ(objCont.TrayBottomPos)


                ' The final Z goes PalletOffset below TrayBottomPos before vacuum is switched on
                ' and allowed VacuumWait to settle.
                MoveToX(StartingBarPosX - objTester.XBarPickupOffset, False)
                MoveToZ(objCont.TrayBottomPos - TraysList(CurrentSlider.Tray).PalletOffset)

                Vacuum = True

                GTimer.Wait(objTester.VacuumWait)



                ' HoldSensor 0 assumes the bar was taken, 1 checks once, 2 asks the operator until
                ' the bar is sensed or they choose Abort or Ignore.
                If objTester.HoldSensor Then

                    ' check the sennsor during edge reference seek

                    MoveToZ(objCont.EdgeRefZPos)

                    ' Vacuum is then set from the sensing result through CLogic.
                    If objTester.HoldSensor = 1 Then
                        BarOnTray = BarOnHolder()
                        Vacuum = CLogic(BarOnTray)

                    ElseIf objTester.HoldSensor = 2 Then

                        Result = MsgBoxResult.Retry

                        While Result = MsgBoxResult.Retry And Not BarOnHolder
                            Result = gUserMSGBox("The bar is missing or there is a problem with the tester. Please click " + vbCrLf + "Abort - to stop the sequence" + vbCrLf + "Retry - to try sensing the bar again" + vbCrLf + "Ignore - to continue anyway", MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Exclamation Or MsgBoxStyle.SystemModal, "Barcont")

                        End While
                        ' Ignore counts as a bar present even when not sensed; Abort gives False
                        ' unless the sensor sees the bar on this last read.
                        BarOnTray = (BarOnHolder() Or (Result = MsgBoxResult.Ignore))
                        Vacuum = CLogic(BarOnTray)

                    End If
                Else
                    BarOnTray = True
                End If

                ' The row records move to the lifter only after the bar is confirmed; otherwise
                ' they are removed from the tray map.
                If BarOnTray Then
                    AdjustBarEdge(False)
                    CurrentState = CurrentState Or 1

                    MoveToHoldingHeight()

                    MOVRow(CurrentSlider.Tray, CurrentSlider.RC.X, MOVROWCONST.ToBarLifter)

                Else

                    MoveToHoldingHeight()

                    MOVRow(CurrentSlider.Tray, CurrentSlider.RC.X, MOVROWCONST.TrayToNothing)
                    ' the bar is no longer at the tray

                End If

                LoadBar = BarOnTray
            Else
                LoadBar = False
            End If
            RaiseEvent LoadBarTerminate()

        Catch ex As Exception
            ExceptionHandler("LoadBar", ex, ErrModID)
        End Try
    End Function

    ''' <summary>
    ''' Puts the loaded bar back into its own tray slot, reversing LoadBar, and moves the row
    ''' records back to the tray.
    ''' </summary>
    Function UnloadBar() As Boolean
        Dim barPosX As Single
        Dim edgeoffset As Single

        UnloadBar = False

        Try
            If GSuspendAll Then Exit Function
            If ManualMode Then Exit Function

            RaiseEvent UnloadBarInitiate()

            ' No bar on the lifter counts as success and clears every state bit;
            ' UnloadBarTerminate is not raised on this path.
            If (CurrentState And 1) = 0 Then
                UnloadBar = True
                CurrentState = 0
                Exit Function
            End If
            If UnsafeTrayPosition(CurrentSlider) Then Exit Function

            barPosX = TraysList(CurrentSlider.Tray).BarList.Rows(CurrentSlider.RC.X).Item(TrayListIDX(CurrentSlider.Tray) + 2)


            MoveToHoldingHeight()

            MoveToBar(CurrentSlider, False, True)

            edgeoffset = AdjustBarEdge(True)
            ' AdjustBarEdge(True) returns the edge offset used later for Y. Z goes to EdgeRefZPos
            ' only when Y has reached EdgeRefYPos + ERMoveBack and MoveToHoldingHeightForER is 0;
            ' otherwise the head lifts to holding height.
            If (objCont.CurrentPos(2) >= objCont.EdgeRefYPos + objTester.ERMoveBack) And (objTester.MoveToHoldingHeightForER = 0) Then
                MoveToZ(objCont.EdgeRefZPos)
            Else
                MoveToHoldingHeight()
            End If

            ' Subtracting the edge offset brings the bar back to the Y it had at tray pickup.
            MoveToY(objCont.YTrayLocation - edgeoffset, True)    ' move Y to a position to bring the bar back to the tray
            objCont.CompleteSimpleMove(1)

            ' The bar is set down at its tray X with no pickup offset, and vacuum is released only
            ' at the lower pallet height.
            MoveToX(barPosX, False)   ' don't use easy push up since it loves pushing out the bar
            MoveToZ(objCont.TrayBottomPos - TraysList(CurrentSlider.Tray).PalletOffset)

            Vacuum = False

            GTimer.Wait(objTester.VacuumWait)

            ' After release the head rises to tray bottom, then backs off one slot width before
            ' lifting, the reverse of the pickup approach.
            MoveToZ(objCont.TrayBottomPos)
            MoveToX(barPosX - TraysList(CurrentSlider.Tray).SlotWidth, False)
            MoveToHoldingHeight()

            CurrentState = 0
            objCont.ReadModalErrors(False)

            SavedLastSNPosition = 0
            ' The bar offset and pitch correction reset to 0 and 1 unless DoNotResetBarOffsetError
            ' keeps them for the next bar.
            If Not DoNotResetBarOffsetError Then
                CurrentEDOffset = 0
                PitchCorrection = 1
            End If
            MOVRow(CurrentSlider.Tray, CurrentSlider.RC.X, MOVROWCONST.ToTray)

            UnloadBar = True
            RaiseEvent UnloadBarTerminate()
        Catch ex As Exception
            ExceptionHandler("Unload Bar", ex, ErrModID)
        End Try
    End Function


    ''' <summary>
    ''' Moves one bar row of slider records between lSliderMap and CurrentRow, and writes each
    ''' record through UpdateTrayMapFiles to the tray's file; TrayNum and RowNum are read only.
    ''' </summary>
    Public Sub MOVRow(ByRef TrayNum As Short, ByRef RowNum As Short,
        ByVal Destination As MOVROWCONST)
        Dim SNum As Short

        Dim tmpsldr As clsSliderDescription

        Dim Trayfile As BinaryWriter = Nothing

        Try

            ' CurrentRow is reallocated empty, not preserved, when its size does not match
            ' TotalSliders.
            If UBound(CurrentRow) <> TotalSliders - 1 Then
                ReDim CurrentRow(TotalSliders - 1)
            End If

            ' The file is named after the 1-based tray number. File.OpenWrite opens or creates it
            ' at the start without truncating, and the writer is closed in Finally whatever
            ' happens.
            Trayfile = New BinaryWriter(File.OpenWrite(AppDataPath + "\Trays\" + CType(TrayNum + 1, String) + ".txt"))


            If Destination = MOVROWCONST.ToTray Then
                For SNum = 0 To TotalSliders - 1
                    ' Records return to the map even when Nothing, and the lifter slots are
                    ' cleared; only non-empty records are written, with the second flag True.
                    lSliderMap(TrayNum)(RowNum, SNum) = CurrentRow(SNum)
                    If Not CurrentRow(SNum) Is Nothing Then UpdateTrayMapFiles(CurrentRow(SNum), True, True, Trayfile)
                    CurrentRow(SNum) = Nothing
                Next SNum


            ElseIf Destination = MOVROWCONST.ToBarLifter Then

                ' The map slots are emptied as the records move onto the lifter, so each record
                ' lives in only one place.
                For SNum = 0 To TotalSliders - 1
                    CurrentRow(SNum) = lSliderMap(TrayNum)(RowNum, SNum)
                    lSliderMap(TrayNum)(RowNum, SNum) = Nothing

                    If Not CurrentRow(SNum) Is Nothing Then UpdateTrayMapFiles(CurrentRow(SNum), True, False, Trayfile)

                Next SNum


            ElseIf Destination = MOVROWCONST.TrayToNothing Then
                ' Used when the bar was not found: the records are written once with the lifter
                ' flags, then dropped from the map.
                For SNum = 0 To TotalSliders - 1
                    tmpsldr = lSliderMap(TrayNum)(RowNum, SNum)
                    If Not lSliderMap(TrayNum)(RowNum, SNum) Is Nothing Then UpdateTrayMapFiles(tmpsldr, True, False, Trayfile)
                    lSliderMap(TrayNum)(RowNum, SNum) = Nothing

                Next SNum
            End If

        Catch ex As Exception
            ExceptionHandler("MOVROW", ex, ErrModID)
        Finally
            If Not Trayfile Is Nothing Then Trayfile.Close()
        End Try
    End Sub
    ''' <summary>
    ''' While GSuspendAll is set neither the move nor the change to bit 4 happens.
    ''' </summary>
    Public Sub MoveToHoldingHeight()
        If GSuspendAll Then Exit Sub
        MoveToZ(objCont.HoldingHeight)

        CurrentState = CurrentState And Not 4
    End Sub


    ''' <summary>
    ''' Returns a third of 640 times OPAumScale; with a scale of 0.5 that is 320/3, about 106.67.
    ''' </summary>
    Function OPAGoodViewOffsetum() As Single
        OPAGoodViewOffsetum = objTester.OPAumScale * 640 / 3
    End Function

End Class
