Option Strict Off
Option Explicit On
Imports Quasi97
Imports CalveLor
Partial Public Class clsMotion


    




    ''' <summary>
    ''' Pick returns False without moving when motion is suspended, no slider is selected, a bar is
    ''' already held (CurrentState not 0) or the tray position is unsafe. Otherwise it picks up the
    ''' bar in the CurrentSlider row of its tray.
    ''' </summary>
    Public Function Pick() As Boolean
        Pick = False
        If (GSuspendAll = True OrElse (CurrentSlider Is Nothing) OrElse CurrentState <> 0 OrElse UnsafeTrayPosition(CurrentSlider) = True) Then Exit Function

        Dim lXPickPos As Single
        ' The X position is read from the slider's bar-list row, in column TrayListIDX(tray) + 2.
        ' Place reads the same cell, so a bar goes back to the X it was taken from.
        lXPickPos = TraysList(CurrentSlider.Tray).BarList.Rows(CurrentSlider.RC.X).Item(TrayListIDX(CurrentSlider.Tray) + 2)
        MoveToHoldingHeight()
        MoveToY(objCont.YTrayLocation, True)
        ' The head first stops one slot width short of the bar and descends there. The moves onto
        ' the bar are then a sideways X move followed by a drop of PalletOffset.
        MoveToX(lXPickPos - TraysList(CurrentSlider.Tray).SlotWidth, False)
        MoveToZ(objCont.TrayBottomPos)
        MoveToX(lXPickPos - objTester.XBarPickupOffset, False)
        MoveToZ(objCont.TrayBottomPos - TraysList(CurrentSlider.Tray).PalletOffset)
        Vacuum = True
        GTimer.Wait(objTester.VacuumWait)
        ' HoldSensor selects the check after the vacuum wait. With 0 nothing is sensed and the
        ' pick counts as done. With 1 the holder sensor is read once. With 2 the operator is asked
        ' whenever no bar is sensed.
        If objTester.HoldSensor <> 0 Then
            MoveToZ(objCont.EdgeRefZPos)

            If (objTester.HoldSensor = 1) Then
                Pick = BarOnHolder
                ' The vacuum stays on only if a bar was sensed, so a failed pick does not leave
                ' the suction running.
                Vacuum = Pick
            ElseIf (objTester.HoldSensor = 2) Then
                Dim I As Integer
                I = MsgBoxResult.Retry
                ' The prompt repeats while the operator answers Retry and the sensor still reports
                ' no bar. If the bar is sensed at once, no prompt is shown.
                While (I = MsgBoxResult.Retry And BarOnHolder = False)
                    I = gUserMSGBox("The bar is missing or there is a problem with the tester. Please click " & vbCrLf & _
                    "Abort - to stop the sequence" & vbCrLf & _
                    "Retry - to try sensing the bar again" & vbCrLf & _
                    "Ignore - to continue anyway", MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.SystemModal, "Barcont")
                End While
                ' A sensed bar or an Ignore answer makes the pick succeed. Abort with no bar
                ' sensed makes it fail and turns the vacuum off.
                Pick = (BarOnHolder Or I = MsgBoxResult.Ignore)
                Vacuum = Pick
            End If
        Else
            Pick = True
        End If

        If Pick Then
            ' CurrentState 1 marks a held bar. Pick refuses to run again in this state, and Place
            ' requires a nonzero state.
            CurrentState = 1
            ' The status line shows the tray number counted from 1, then column 0 of the bar's
            ' row.
            gFROperator.OperatorStatus = (1 + CurrentSlider.Tray).ToString & ", " & TraysList(CurrentSlider.Tray).BarList.Rows(CurrentSlider.RC.X).Item(0).ToString & " Pickup Complete"
            MOVRow(CurrentSlider.Tray, CurrentSlider.RC.X, MOVROWCONST.ToBarLifter)
            MoveToHoldingHeight()
        Else
            CurrentState = 0
            gFROperator.OperatorStatus = (1 + CurrentSlider.Tray).ToString & ", " & TraysList(CurrentSlider.Tray).BarList.Rows(CurrentSlider.RC.X).Item(0).ToString & " Pickup Failed"
            ' On failure the row is moved with TrayToNothing rather than ToBarLifter, and the head
            ' is left at its current height.
            MOVRow(CurrentSlider.Tray, CurrentSlider.RC.X, MOVROWCONST.TrayToNothing)
        End If

    End Function

    ''' <summary>
    ''' Place reverses Pick. It requires a held bar, lowers to pallet depth directly over the stored
    ''' X, releases the vacuum, rises to tray bottom and backs off one slot width before lifting.
    ''' Once its guard passes it returns True, with no sensor check.
    ''' </summary>
    Public Function Place() As Boolean
        Place = False
        If (GSuspendAll = True OrElse (CurrentSlider Is Nothing) OrElse CurrentState = 0 OrElse UnsafeTrayPosition(CurrentSlider) = True) Then Exit Function
        Dim lXPlacePos As Single
        lXPlacePos = TraysList(CurrentSlider.Tray).BarList.Rows(CurrentSlider.RC.X).Item(TrayListIDX(CurrentSlider.Tray) + 2)
        MoveToHoldingHeight()

        MoveToY(objCont.YTrayLocation, True)
        MoveToX(lXPlacePos, False)
        MoveToZ(objCont.TrayBottomPos - TraysList(CurrentSlider.Tray).PalletOffset)
        Vacuum = False
        MoveToZ(objCont.TrayBottomPos)
        MoveToX(lXPlacePos - TraysList(CurrentSlider.Tray).SlotWidth, False)

        MoveToHoldingHeight()
        MOVRow(CurrentSlider.Tray, CurrentSlider.RC.X, MOVROWCONST.ToTray)
        CurrentState = 0
        Place = True
    End Function

    ''' <summary>
    ''' ReplaceBarToInputTrays returns every marked bar to its input tray. It visits trays from
    ''' NumberOfTrays - 2 down to 0, so the last tray is skipped, and each slider index within a
    ''' tray. It returns True only if no abort was raised; an exception is reported and the result
    ''' stays False.
    ''' </summary>
    Public Function ReplaceBarToInputTrays() As Boolean
        ReplaceBarToInputTrays = False
        Try
            Dim lBarIdx As Short
            Dim lNumberofTrays As Short
            Dim lSliderIDX As Short


            lNumberofTrays = 0
            lBarIdx = 0
            ' A non-empty message from ValidateIOSetup means the tray map is invalid, so nothing
            ' is moved.
            If ValidateIOSetup(lNumberofTrays, lBarIdx, True) <> "" Then
                gUserMSGBox("Validate the selection for the tray resort before calling this function. The tray map is not valid", MsgBoxStyle.OkOnly, "Barcont")
                Exit Function
            End If
            lAbortLocalFunction = False
            With TrayTypes(0)

                For lBarIdx = .NumberOfTrays - 2 To 0 Step -1
                    For lSliderIDX = 0 To .BarsPerTray - 1
                        If lAbortLocalFunction Then Exit For
                        CurrentSlider = GetFirstAvailSlider(lBarIdx, lSliderIDX)
                        If (CurrentSlider IsNot Nothing) Then
                            If (CurrentSlider.Marked) Then
                                ' Only marked sliders are moved. A bar is placed only after a
                                ' successful pick, so Place's held-bar precondition is met.
                                If (Pick()) Then
                                    System.Windows.Forms.Application.DoEvents()
                                    ModifyCurRow(False)
                                    For sl As Short = 0 To TotalSliders - 1
                                        ' All CurrentRow marks are cleared before the bar goes
                                        ' back. CurrentSlider itself is unmarked and released
                                        ' after Place.
                                        If (Not CurrentRow(sl) Is Nothing) Then CurrentRow(sl).Marked = False
                                    Next
                                    Place()
                                    CurrentSlider.Marked = False
                                    CurrentSlider = Nothing
                                ElseIf objTester.HoldSensor = 2 Then
                                    AbortLocalFunction()
                                End If
                            End If
                        End If
                        System.Windows.Forms.Application.DoEvents()
                    Next
                    ' The abort flag is checked again here so that the outer tray loop also ends
                    ' after the inner loop breaks.
                    If lAbortLocalFunction Then Exit For
                Next

            End With

            ReplaceBarToInputTrays = Not lAbortLocalFunction
        Catch ex As Exception
            ExceptionHandler("ReplaceBarToInputTrays", ex, ErrModID)
        End Try
    End Function

    ''' <summary>
    ''' Returns 0 both after a recovery and when skipped because a start or operation is still
    ''' running; an exception is reported, leaves the system suspended and returns 1.
    ''' </summary>
    Public Function RecoverFromDriverFault() As Short
        ' Recovery runs only when motion is suspended and bit 4 of the driver's last status is
        ' clear. Any other state returns 1 without touching hardware.
        RecoverFromDriverFault = 0
        Try
            If StartInProgress Then Exit Function
            If Not fOpFinished Then Exit Function
            If Not fMainFinished Then Exit Function
            If (GSuspendAll = True And (llDriver.LastStatus And 4) = 0) Then
                GSuspendAll = False
                PrepareValvesForNormalOp(True)
                ' Assigning Vacuum to itself re-applies the current vacuum state after the valves
                ' are reset.
                objMotion.Vacuum = objMotion.Vacuum
                ' Full current and power are used only while the motor phase is found and the
                ' stages are re-enabled. Both are then dropped back to low mode.
                objCont.LowCurrent = False
                objCont.BkBoard.LowPowerMode = False
                objCont.SafeFindMotorPhase((1))
                objCont.ShutDownStages(False)
                objCont.LowCurrent = True
                objCont.BkBoard.LowPowerMode = True
                objCont.MainPressureActivated = True
                objTester.RefreshLEDIntensity()
                FindHomeOverride(Not objCont.AlignmentMode)
                ' Bit 1 of CurrentState means a bar is still held. The operator is offered an
                ' unload only after homing has finished.
                If objMotion.CurrentState And 1 Then
                    If gUserMSGBox("Do you want to unload the bar?", MsgBoxStyle.YesNo, "Barcont") = MsgBoxResult.Yes Then
                        objMotion.UnloadBar()
                    End If
                End If
            Else
                RecoverFromDriverFault = 1
            End If
        Catch ex As Exception
            GSuspendAll = True
            RecoverFromDriverFault = 1
            ExceptionHandler("RecoverFromDriverFault", ex, ErrModID)
        End Try
    End Function
    ''' <summary>
    ''' WaitForUserConfirmation waits for the operator window for OperatorWindowTimeOut seconds; a
    ''' negative value waits without limit. It leaves early if motion is suspended or the form is
    ''' hidden, and sets StartConfirm only when the full timeout ran out.
    ''' </summary>
    Private Sub WaitForUserConfirmation()
        Dim stopper As New CStopWatchMM
        Dim lElapsedDstatusCheck As Short
        Dim lNotificationIntervals As Integer
        Dim prevStop As Boolean

        lNotificationIntervals = objTester.OperatorWindowTimeOut


        ' A negative timeout starts with the stopwatch counted as stopped.
        ' StopUserInteractionTimer can change during DoEvents, and the loop then pauses or resumes
        ' the stopwatch to match.
        StopUserInteractionTimer = (lNotificationIntervals < 0)
        prevStop = StopUserInteractionTimer
        gFROperator.StartConfirm = False
        stopper.Reset()
        lElapsedDstatusCheck = 0
        While (GSuspendAll = False And (stopper.ElapsedTime < lNotificationIntervals * 1000 Or lNotificationIntervals < 0) And gFROperator.FormHidden = False)
            If (StopUserInteractionTimer <> prevStop) Then
                If (StopUserInteractionTimer = True) Then
                    stopper.StopTiming()
                Else
                    stopper.StartTiming()
                End If
                prevStop = StopUserInteractionTimer
            End If

            gFROperator.ShowTimeLeft_MS(CInt(1000 * lNotificationIntervals - stopper.ElapsedTime))
            Windows.Forms.Application.DoEvents()
            If (QST IsNot Nothing) Then
                ' Once per elapsed second the QST status line toggles. It shows the prompt on even
                ' counts and is blank on odd ones, so it reads shown at 0 s, blank at 1 s and
                ' shown again at 2 s.
                If stopper.ElapsedTime >= CInt(lElapsedDstatusCheck) * 1000 Then
                    If lElapsedDstatusCheck Mod 2 = 0 Then
                        QST.QstStatus.Message = "Please Confirm Start from the operator Window"
                    Else
                        QST.QstStatus.Message = ""
                    End If
                    lElapsedDstatusCheck = lElapsedDstatusCheck + 1
                End If
            End If
        End While
        ' For example, with a 30 s timeout the loop ends at 30000 ms and StartConfirm becomes
        ' True. If the form was hidden first, StartConfirm is left as set elsewhere.
        If stopper.ElapsedTime >= lNotificationIntervals * 1000 And lNotificationIntervals >= 0 Then
            gFROperator.StartConfirm = True
        End If
    End Sub

    ''' <summary>
    ''' RestoreDefaults swallows any exception, so a failure part way leaves the assignments that
    ''' ran before it in place.
    ''' </summary>
    Public Sub RestoreDefaults()
        Try
            lCurrentBarLength = objTester.lDefaultBarLength
            lCurrentBarType = objTester.lDefaultBarType

            SortProxy = TraysList(0).DefSortProxy
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SyncSliderList()
        SliderSelectList = QST.OptionsParameters.hdSelect.Table.Copy
    End Sub

    ''' <summary>
    ''' EnableHeads returns False early if FromHead is above the last head index. A ToHead of -1 or
    ''' above the last index is clamped to the last index.
    ''' </summary>
    Public Function EnableHeads(ByVal BarIDX As Short, Optional ByVal FromHead As Short = 0, Optional ByVal ToHead As Short = -1, Optional ByVal TestOutcome As Short = -1) As Boolean
        EnableHeads = False
        Try
            Dim lCurSlider As Short
            Dim lSLider As Short

            If objTester.OCREnable = True Then
                FillDesignators(CurSN, CurSNHeadNumber)
            Else
                If QST IsNot Nothing Then
                    FillDesignators(QST.SystemParameters.PartID, 0)
                End If
            End If
            If (QST Is Nothing) Then Exit Function
            Dim lHdSelect As Quasi97.clsXarrayShell
            Dim lHDSerNumber As Quasi97.clsXarrayShell
            lHdSelect = QST.OptionsParameters.hdSelect
            lHDSerNumber = QST.DesignatorsParameters.HdSerNumber

            If FromHead > lHdSelect.Upperbound(1) Then Exit Function
            If ToHead = -1 Or ToHead > lHdSelect.Upperbound(1) Then ToHead = lHdSelect.Upperbound(1)
            Dim enable(0) As Boolean
            With objBar
                ' EnableHeadsInitiate receives FromHead before a value of -1 is turned into 0.
                RaiseEvent EnableHeadsInitiate(FromHead, ToHead)
                If FromHead = -1 Then FromHead = 0

                ReDim Preserve enable(lHdSelect.Upperbound(1))

                ' Heads below FromHead and above ToHead are disabled. Heads inside the range take
                ' HdEnable from the bar at BarIDX.
                For lCurSlider = 0 To FromHead - 1
                    enable(lCurSlider) = False
                Next

                For lCurSlider = FromHead To ToHead
                    enable(lCurSlider) = .BarLength(BarIDX).sliderids(lCurSlider).HdEnable
                Next

                For lCurSlider = ToHead + 1 To lHdSelect.Upperbound(1)
                    enable(lCurSlider) = False
                Next
            End With
            RaiseEvent EnableHeadsTerminate(enable)
            CurrentSlider = Nothing
            SyncSliderList()
            For lSLider = 0 To lHdSelect.Upperbound(1)
                If (CurrentRow(lSLider) Is Nothing = False) Then

                    Dim lToUse As Boolean
                    ' In test type 1 with no outcome given, selection follows the tray's default
                    ' subset. Otherwise a head is selected if its outcome equals TestOutcome, or
                    ' if TestOutcome is negative. Either way it also needs its enable flag.
                    If (testtype = 1 And TestOutcome < 0) Then
                        lToUse = isInDefaultSubset(CurrentRow(lSLider).Tray, CurrentRow(lSLider).TestOutComeNumeric, testtype)
                    Else
                        lToUse = ((CurrentRow(lSLider).TestOutComeNumeric = TestOutcome) Or (TestOutcome < 0))
                    End If
                    lToUse = lToUse And enable(lSLider)
                    ' The choice is written into hdSelect itself only when LogNAForUntestedHeads
                    ' is 0. Otherwise it goes into the SliderSelectList snapshot taken just above.
                    If objTester.LogNAForUntestedHeads = 0 Then
                        lHdSelect.Value(lSLider, 1) = lToUse
                    Else
                        Me.SliderSelectList.Rows(lSLider).Item(1) = lToUse
                    End If

                End If
                ' CurrentSlider becomes the first head selected in hdSelect. If there is none, it
                ' comes from GetFirstAvailSlider(-1, -1).
                If CBool(lHdSelect.Value(lSLider, 1)) And CurrentSlider Is Nothing Then
                    CurrentSlider = CurrentRow(lSLider)
                End If
            Next
            If CurrentSlider Is Nothing Then
                CurrentSlider = GetFirstAvailSlider(-1, -1)
            End If

            QST.DesignatorsParameters.RedimDesignators()
            Dim lCS As Short
            lCS = 0
            ' Selected heads are packed into consecutive designator rows. For example, with heads
            ' 1 and 3 selected, head 1 fills row 0 and head 3 fills row 1.
            For lCurSlider = 0 To lHdSelect.Upperbound(1)
                If CBool(lHdSelect.Value(lCurSlider, 1)) Then
                    lHDSerNumber.Value(lCS, 0) = lHdSelect.Value(lCurSlider, 2)
                    If (CurrentRow(lCurSlider) Is Nothing = False) Then
                        lHDSerNumber.Value(lCS, 1) = CurrentRow(lCurSlider).SliderSerialNumber
                        lHDSerNumber.Value(lCS, 2) = TraysList(CurrentRow(lCurSlider).Tray).BarList.Rows(CurrentRow(lCurSlider).RC.X).Item(0)
                    End If
                    lCS = lCS + 1
                End If
            Next

            lHdSelect = Nothing
            lHDSerNumber = Nothing
        Catch ex As Exception
            ExceptionHandler("EnableHeads", ex, ErrModID)
        End Try
    End Function
    Public Sub NotifyApplicationExit()
        RaiseEvent ApplicationExit()
    End Sub
    ''' <summary>
    ''' FindFirstContact raises the probe in steps of Find1ContactStepSize, reading resistance after
    ''' each step until a contact appears or the next step would exceed Find1ContactMaxDistance. It
    ''' returns bit &amp;H1 for channel 0 and &amp;H2 for channel 3, or 0 when there is no stable
    ''' contact or an error occurs.
    ''' </summary>
    Public Function FindFirstContact() As Short
        Dim firstA As Short
        Dim firstM As Short
        Dim lResult As Short
        FindFirstContact = 0
        Try
            Dim I As Short
            Dim lCurRes As Single
            Dim Res() As String

            FindFirstContact = 0
            ProbeAlignResistanceMeasure = True
            If (QST Is Nothing) Then
                gUserMSGBox("Load Quasi97 First", MsgBoxStyle.OkOnly, "Barcont")
                FindFirstContact = 0
                Exit Function
            End If
            Dim totalMove As Single
            totalMove = 0

            Do
                objCont.MoveUp(objTester.Find1ContactStepSize)
                Res = GetResistance()

                If Not CH0lbl Is Nothing Then CH0lbl.Text = Res(0)
                If Not CH1lbl Is Nothing Then CH1lbl.Text = Res(3)
                Windows.Forms.Application.DoEvents()
                FindInResistanceArray(Res, objTester.ResMin, objTester.ResMax, firstA, firstM)

                totalMove = totalMove + objTester.Find1ContactStepSize
            Loop While totalMove + objTester.Find1ContactStepSize <= objTester.Find1ContactMaxDistance And firstA < 0

            Dim max As Double
            Dim min As Double
            ' These starting sentinels make the first reading set both min and max.
            max = -100
            min = 1E+07

            If (firstA >= 0) Then
                objCont.CurrentPos(3)
                For I = 1 To 5
                    Res = GetResistance()
                    lCurRes = Res(firstM)
                    If lCurRes < min Then
                        min = lCurRes
                    End If
                    If (lCurRes > max) Then
                        max = lCurRes
                    End If
                    ' Between the five readings the probe drops and returns by ZeroPointOffset, so
                    ' each sample comes from a fresh touch.
                    objCont.MoveDown(objTester.ZeroPointOffset)
                    objCont.MoveUp(objTester.ZeroPointOffset)
                    If Not CH0lbl Is Nothing Then CH0lbl.Text = Res(0)
                    If Not CH1lbl Is Nothing Then CH1lbl.Text = Res(3)
                    Windows.Forms.Application.DoEvents()
                Next I


                ' A contact counts only if the five readings on channel firstM vary by at most
                ' twice MaxResistanceVariation. Each channel bit is then set from the last reading
                ' only.
                If ((max - min <= 2 * objTester.MaxResistanceVariation)) Then
                    If (CDbl(Res(0)) >= objTester.ResMin And CDbl(Res(0)) <= objTester.ResMax) Then
                        lResult = lResult Or &H1
                    End If
                    If (CDbl(Res(3)) >= objTester.ResMin And CDbl(Res(3)) <= objTester.ResMax) Then
                        lResult = lResult Or &H2
                    End If
                End If
            End If
            FindFirstContact = lResult

            Exit Function
        Catch ex As Exception
            ExceptionHandler("DetectZeroPoint", ex, ErrModID)
            Exit Function
        Finally
            ' The Finally block resets the measure flag and the cursor on every exit path,
            ' including the early return when QST is missing.
            ProbeAlignResistanceMeasure = False
            Cursor.Current = Cursors.Default
        End Try

    End Function
End Class
