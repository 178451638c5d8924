' Part of the motion class. It checks whether trays can hold the planned sorting moves, moves the
' probes between test and stress placement, sets probe Y offsets, and checks the vacuum sensor. It
' also sweeps the stage while reading resistance to find pad edges, and switches the front-end
' bias. These routines share the CurrentState bit flags, where &H8 marks the stress placement and
' the saved &H4 bit decides whether the probes are lowered again. Probe moves first take the
' probes to holding height and disconnect the tester device before the placement flag changes,
' then reconnect it only when the tester reports Start.
Imports CalveLor
Imports CalveLor.clsController
Imports Quasi97
Imports Quasi97.cls2xBarG3
Imports PreampBase
Imports System.Array
Imports System.Windows.Forms


Partial Public Class clsMotion

    ''' <summary>
    ''' Flags the rows of CurrentRow for manual mode: entries inside the range between ManualStart
    ''' and ManualEnd, ends included, get TestOutComeNumeric 1 and every other entry gets 0. Empty
    ''' entries are skipped.
    ''' </summary>
    Public Sub ReSelectManualModeBar()
        Dim c As Short
        Dim i As Short
        Dim j As Short

        If (CurrentState And &H1) = 0 Then Exit Sub 'are there any bars on the holder?
        ' Puts the two ends in order so either can be larger. For example, ManualStart 5 and
        ' ManualEnd 2 give i 2 and j 5, so rows 2 to 5 are selected.
        If ManualEnd > ManualStart Then
            i = ManualStart
            j = ManualEnd
        Else
            j = ManualStart
            i = ManualEnd
        End If

        For c = 0 To UBound(CurrentRow)
            If Not CurrentRow(c) Is Nothing Then
                If (c < i Or c > j) Then
                    CurrentRow(c).TestOutComeNumeric = 0
                Else
                    CurrentRow(c).TestOutComeNumeric = 1
                End If
            End If
        Next c
    End Sub

    ''' <summary>Returns error message and an error code if there is something wrong in the I/O setup </summary>
    Public Function ValidateIOSetup(ByRef InaccTray As Short, ByRef InAccBar As Short, Optional ByRef ForResort As Boolean = False) As String
        'checks for situations of ubnsatisfied conditions

        Dim B As Short, T As Short
        ' Builds one entry per tray and bar position, then simulates the bar moves in order. It
        ' stops at the first position that breaks a rule, returning that tray and bar through the
        ' ByRef arguments with a message. An empty string with both indexes at -1 means no
        ' conflict was found.
        Dim erString As String
        Dim slList(,) As clsSliderDescription


        erString = "" 'error message
        InaccTray = -1
        InAccBar = -1


        ' Tray geometry comes from the first tray type only. Positions without an available slider
        ' stay Nothing, and these count as empty slots in the checks below.
        Dim p_ts As clsTray = modMain.TrayTypes(0)
        ReDim slList(p_ts.NumberOfTrays - 1, p_ts.BarsPerTray - 1)
        For T = 0 To p_ts.NumberOfTrays - 1
            For B = 0 To p_ts.BarsPerTray - 1
                If Me.GetFirstAvailSlider(T, B) IsNot Nothing Then
                    slList(T, B) = New clsSliderDescription
                    Dim s As Short
                    For s = 0 To TotalSliders - 1
                        Dim pt As System.Drawing.Point = New System.Drawing.Point(B, s)
                        ' A bar counts as selected when any of its sliders is Marked (resort) or
                        ' has TestOutComeNumeric 1 (test). The first such slider ends the slider
                        ' loop.
                        If (Not GetSlider(T, pt) Is Nothing) AndAlso _
                          ((GetSlider(T, pt).Marked And ForResort) Or (GetSlider(T, pt).TestOutComeNumeric = 1 And Not ForResort)) Then
                            With slList(T, B)
                                .Marked = True
                            End With
                            Exit For
                        End If
                    Next s
                Else
                    slList(T, B) = Nothing
                End If
            Next B
        Next T

        'temp scan
        If ForResort Then
            ' Trays are scanned from last to first, so a bar moved into tray T+1 has already had
            ' that tray's own bars moved on. The destination bar index is mirrored: with
            ' BarsPerTray 10, bar 0 goes to position 9 and bar 3 to position 6.
            For T = p_ts.NumberOfTrays - 1 To 0 Step -1
                For B = 0 To p_ts.BarsPerTray - 1
                    If Not slList(T, B) Is Nothing Then
                        If slList(T, B).Marked Then
                            If T = p_ts.NumberOfTrays - 1 Then 'cannot sort into last tray
                                InaccTray = T
                                InAccBar = B
                                erString = "There are one or more bars selected for sorting in the last tray."
                                Exit For
                            ElseIf Not CBool(p_ts.BarList.Rows(p_ts.BarsPerTray - (B + 1))(1)) Then 'destination position is disabled in setup
                                InaccTray = T
                                InAccBar = B
                                erString = "Destination position is disabled in tray setup."
                                Exit For
                            ElseIf Not slList(T + 1, p_ts.BarsPerTray - (B + 1)) Is Nothing Then 'destination position has a bar already busy
                                InaccTray = T
                                InAccBar = B
                                erString = "Destination position has a bar already busy."
                                Exit For
                            ElseIf (B <> 0) AndAlso (slList(T, B - 1) IsNot Nothing) AndAlso (Not slList(T, B - 1).Marked) Then 'there is an unsorted bar to the left
                                InaccTray = T
                                InAccBar = B
                                erString = "There is an unsorted bar to the left of the pickup point."
                                Exit For
                            ElseIf (B <> p_ts.BarsPerTray - 1) AndAlso (Not slList(T + 1, p_ts.BarsPerTray - 1 - B - 1) Is Nothing) Then 'there is stuff to the left
                                InaccTray = T
                                InAccBar = B
                                erString = "There is an unsorted bar to the left of the placement point."
                                Exit For
                            Else
                                ' Records the move in the simulation, so later bars see this
                                ' destination as occupied and this source as empty.
                                slList(T + 1, p_ts.BarsPerTray - (B + 1)) = slList(T, B)
                                slList(T, B) = Nothing
                            End If
                        End If
                    End If
                Next B
                ' Exit For only leaves the bar loop. This check stops the tray loop once a
                ' conflict has been recorded.
                If InAccBar >= 0 Then Exit For
            Next T
        ElseIf Not CType((TrayTypes(0).RearrangeForSort), Boolean) Then


            ' Without resort, and only when RearrangeForSort is False, bars move into the previous
            ' tray with the same mirrored index. The scan runs from first to last, so tray T-1 is
            ' already settled. When RearrangeForSort is True, no check runs and an empty string is
            ' returned.
            For T = 0 To p_ts.NumberOfTrays - 1 'shift everything right
                For B = 0 To p_ts.BarsPerTray - 1
                    If Not slList(T, B) Is Nothing Then
                        If slList(T, B).Marked Then
                            If T = 0 Then 'you cannot sort out into first tray
                                InaccTray = T
                                InAccBar = B
                                erString = "There are one or more bars selected for testing in the first tray. First tray should be empty."
                                Exit For
                            ElseIf Not CBool(p_ts.BarList.Rows(p_ts.BarsPerTray - (B + 1))(1)) Then 'destination position is disabled in setup
                                InaccTray = T
                                InAccBar = B
                                erString = "Destination position is disabled in tray setup."
                                Exit For
                            ElseIf Not slList(T - 1, p_ts.BarsPerTray - (B + 1)) Is Nothing Then 'destination position has a bar already busy
                                InaccTray = T
                                InAccBar = B
                                erString = "Destination position has a bar already busy."
                                Exit For
                            ElseIf (B <> 0) AndAlso (slList(T, B - 1) IsNot Nothing) AndAlso (Not slList(T, B - 1).Marked) Then 'there is stuff to the left
                                InaccTray = T
                                InAccBar = B
                                erString = "There is a bar to the left of the pickup point."
                                Exit For
                            ElseIf (B <> p_ts.BarsPerTray - 1) AndAlso (Not slList(T - 1, p_ts.BarsPerTray - 1 - B - 1) Is Nothing) Then 'there is stuff to the left
                                InaccTray = T
                                InAccBar = B
                                erString = "There is a bar to the left of the placement point."
                                Exit For
                            Else
                                slList(T - 1, p_ts.BarsPerTray - (B + 1)) = slList(T, B)
                                slList(T, B) = Nothing
                            End If
                        End If
                    End If
                Next B
                If InAccBar >= 0 Then Exit For
            Next T

        End If
        p_ts = Nothing
        ' The empty string means the setup passed; any other text is the first conflict found.
        ValidateIOSetup = erString

    End Function

    ''' <summary>Position probes above the slider in pvi4 to SliderBar's height above the surface of the metal plane.</summary>
    ''' <param name="SliderSelection">used to get the slider specific offset </param>
    Public Sub SetProbeYPosition(Optional ByRef SliderSelection As Short = 0)
        ' Does nothing in manual mode. SliderSelection is copied into i before it is used in the
        ' calculation.
        If objMotion.ManualMode Then Exit Sub
        Dim i As Short
        Dim p As Single
        i = SliderSelection 'need to copy cuz can't use byref in MoveTo function

        ' Uses the measured encoder position when CorrectYPosition is set, otherwise the commanded
        ' position of axis 2.
        If objTester.CorrectYPosition Then
            p = objCont.EncoderDistance(2)
        Else
            p = objCont.CurrentPos(2)
        End If

        If (objMotion.CurrentState And 8) = 0 Then 'size effects only for tests
            Dim LastOPAdY As Single = objMotion.YTestPositionOffset
            ' The offset is the present Y minus the expected nominal position of the slider: the
            ' ED offset less the head offset, plus the per-slider offset in test mode (True).
            objMotion.YTestPositionOffset = p - (CurrentEDOffset - objBar.HeadOffset(BarType, BarLength) + OffsetDueToNthSlider(i, True))
            ' When OPAdY is nonzero, it is reduced by the same amount the offset grew, so their
            ' sum stays unchanged. For example, the offset going from 0.10 to 0.15 with OPAdY 0.50
            ' gives OPAdY 0.45.
            If objTester.OPAdY Then
                objTester.OPAdY -= (objMotion.YTestPositionOffset - LastOPAdY)
            End If
        Else 'stress up
            ' In the stress placement, the same formula with the per-slider offset for stress
            ' (False) sets the stress probe Y position instead.
            objTester.StressProbeYPos = p - (CurrentEDOffset - objBar.HeadOffset(BarType, BarLength) + OffsetDueToNthSlider(i, False))
        End If
    End Sub

    ''' <summary>
    ''' Asks the user whether to abort when the bar sensor disagrees with the vacuum state, and
    ''' returns True when the user chooses Yes. Otherwise it ends with vacuum off and returns False.
    ''' </summary>
    Public Function TestforPneumaticsFail() As Boolean
        Dim pFail As Boolean
        ' With vacuum off, the holder sensor should not see a bar.
        Vacuum = False

        If BarOnHolder Then
            If gUserMSGBox("The vacuum sensor shows that there is a bar on the gripper with the vacuum turned off. " + _
                           "Do you want to abort the test?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, "Barcont") = MsgBoxResult.Yes Then
                Return True
            End If
        End If

        ' Turns vacuum on and waits VacuumWait before reading the sensor again. An abort from this
        ' check returns with Vacuum still True.
        Vacuum = True
        GTimer.Wait(objTester.VacuumWait)
        If BarOnHolder Then
            If gUserMSGBox("The vacuum sensor shows that there is a bar on the gripper with the vacuum turned ON. " + _
                           "Do you want to abort the test?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, "Barcont") = MsgBoxResult.Yes Then
                Return True
            End If
        End If
        Vacuum = False
        Return pFail
    End Function

    ''' <summary>  A quick process to secure Stress probes down onto the bar. </summary>
    Public Sub LoadOnStress()
        ' Runs only in the test placement (&H8 clear) and only when a stress probe card is
        ' present, bar bit &H1 is set and a slider is selected.
        Dim cs As Short
        Try
            If (Me.CurrentState And &H8S) Then Exit Sub 'does it on StressUp then exit
            '-----------------
            If (objTester.StressProbeCardPresent) And (Me.CurrentState And &H1S) And (Not CurrentSlider Is Nothing) Then
                ' Saves the state before the flag changes, so the &H4 bit decides whether the
                ' probes are lowered again after the move.
                cs = Me.CurrentState
                If QST IsNot Nothing Then QST.QuasiParameters.ConnectDevice(0) '' I/O Removed
                MoveToHoldingHeight()

                ' Sets &H8 before MoveToSlider, so that call runs with the stress placement
                ' flagged.
                CurrentState = Me.CurrentState Or &H8S
                MoveToSlider()
                ' Probes again only if the probes were down before the move began.
                If cs And &H4S Then Probe()
                If QST IsNot Nothing Then
                    If QST.QuasiParameters.Start Then
                        QST.QuasiParameters.ConnectDevice(1) 'I/O
                    End If
                End If
            End If
        Catch ex As Exception
            ExceptionHandler(ErrModID & "LoadOnStress", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>  A quick process to secure regular Probes down onto the bar. </summary>
    Public Sub LoadOnTest()
        ' Mirror of LoadOnStress: runs only when &H8 is set, clears it, and then returns to the
        ' slider in the test placement, under the same card, bar and slider conditions.
        Dim cs As Short
        Try
            If (Me.CurrentState And &H8S) = 0 Then Exit Sub 'exit if its already secured on the bar
            '-----------------
            If (objTester.StressProbeCardPresent) And (Me.CurrentState And &H1S) And (Not CurrentSlider Is Nothing) Then
                cs = Me.CurrentState
                If QST IsNot Nothing Then QST.QuasiParameters.ConnectDevice(0) '' I/O Removed
                MoveToHoldingHeight()
                ' Clears only bit &H8 and leaves the other state bits as they were.
                CurrentState = Me.CurrentState And (Not (&H8S))
                MoveToSlider()
                If cs And &H4S Then Probe()
                If QST IsNot Nothing Then
                    If QST.QuasiParameters.Start Then
                        QST.QuasiParameters.ConnectDevice(1) 'I/O
                    End If
                End If
            End If
        Catch ex As Exception
            ExceptionHandler(ErrModID & "LoadOnTest", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True, after showing a message, when the position one column to the left in the same
    ''' tray already has an available slider.
    ''' </summary>
    Private Function UnsafeTrayPosition(ByVal SliderPTr As clsSliderDescription) As Boolean
        Dim unSafe As Boolean = False
        If SliderPTr Is Nothing Then Return False
        ' The check is skipped, and False returned, for Nothing, for trays whose IOTraySelection
        ' is 0, and for column 0, which has no left neighbour.
        If (TraysList(SliderPTr.Tray).IOTraySelection = 0) Or ((SliderPTr.RC.X - 1) < 0) Then Return False
        With SliderPTr
            unSafe = GetFirstAvailSlider(.Tray, (SliderPTr.RC.X - 1)) IsNot Nothing
            If unSafe Then
                gUserMSGBox("trying to use busy location " & .Tray & " - " & .RC.X, MsgBoxStyle.SystemModal, "Barcont")
            End If
        End With
        Return unSafe
    End Function
    'To be used with the CIC probe station to find the left and right pads of a bar.

    Public Function SeekPads(ByRef newoffs As Single, ByRef lstStatus As Windows.Forms.ListBox) As Boolean
        'newoffs -  the code updates this with proper moff for YTestPositionOff property
        'lstStatus - list box to display
        Dim p As Single
        Dim i As Short
        Dim offsv(3) As Single
        Dim passed(1) As Short
        Dim ystep As Single, maxoffs As Single
        Dim ystepdir As Single
        Dim dResistance() As String
        Dim gogo As Boolean
        Dim ostring As String
        Dim j As Short

        ' Steps the Y stage outward in both directions from the current position while reading
        ' both resistance channels, to find how far each channel stays in range. It then moves to
        ' the centre of the range found. Requires state bit 2.
        SeekPads = False
        Try
            If (CurrentState And 2) = 0 Then
                gUserMSGBox("Load a bar first and then move to a slider.", MsgBoxStyle.OkOnly, "Barcont")
                Return False
            End If
            Probe()
            maxoffs = objTester.PadSeekMaxOffs
            ystep = objTester.PadSeekYStep
            ' The sign of ystep sets the sweep direction and its magnitude sets the step. ystep
            ' must not be 0, because a zero step gives no sweep.
            ystepdir = -Math.Sign(ystep)
            ystep = Math.Abs(ystep)
            If objTester.CorrectYPosition Then
                p = objCont.EncoderDistance(2)
            Else
                p = objCont.CurrentPos(2)
            End If
            ' Lifts the probes and takes one reading, whose result is discarded, before the sweep
            ' begins. IgnoreAlignmentMode and the slow speeds stay in effect until the Finally
            ' block.
            UnProbe(1)
            objCont.IgnoreAlignmentMode = True
            objMotion.GetResistance()

            ' Steps inside the skip distance are not tested. For example, skip 0.02 with step
            ' 0.005 gives j 4, so the sweep starts at 4 steps. The starting offsets are preset to
            ' that distance for a channel that never passes.
            j = objTester.PadSeekSkipdistance / ystep
            objCont.SetSlowestSpeeds(4, True) 'for ShiftPVIToCorrectPosition
            offsv(0) = ystepdir * j * ystep
            offsv(1) = ystepdir * j * ystep
            ' Each step lifts, moves, probes and reads. The loop stops at the first step where
            ' neither channel is in range, so each offsv keeps the last in-range offset for its
            ' channel.
            For i = j To maxoffs / ystep
                gogo = True
                UnProbe(1)
                MoveToY(p + ystepdir * i * ystep, True)
                ' With CorrectYPosition set, NeedToCloseLoop makes the axis close loop on
                ' CloseLoopTo. The recorded offset then comes from the encoder; otherwise it is
                ' the commanded target.
                CloseLoopTo = p + ystepdir * i * ystep
                If objTester.CorrectYPosition Then NeedToCloseLoop = True
                Probe()
                dResistance = GetResistance()
                If Not CH0lbl Is Nothing Then CH0lbl.Text = dResistance(0)
                If Not CH1lbl Is Nothing Then CH1lbl.Text = dResistance(3)
                ostring = Math.Abs(ystepdir * i * ystep)
                ' The resistance strings are compared as numbers against ResMin and ResMax.
                ' Out-of-range values are wrapped in brackets for display only.
                If dResistance(0) >= objTester.ResMin And dResistance(0) <= objTester.ResMax Then
                    passed(0) = 1
                    If objTester.CorrectYPosition Then
                        offsv(0) = objCont.EncoderDistance(2) - p
                    Else
                        offsv(0) = CloseLoopTo - p
                    End If
                    gogo = False
                Else
                    dResistance(0) = "[" & dResistance(0) & "]"
                End If
                If dResistance(3) >= objTester.ResMin And dResistance(3) <= objTester.ResMax Then
                    passed(1) = 1
                    If objTester.CorrectYPosition Then
                        offsv(1) = objCont.EncoderDistance(2) - p
                    Else
                        offsv(1) = CloseLoopTo - p
                    End If
                    gogo = False
                Else
                    dResistance(3) = "[" & dResistance(3) & "]"
                End If
                If lstStatus IsNot Nothing Then
                    lstStatus.Items.Insert(0, p & " + " & ostring & " : " & dResistance(0) & " & " & dResistance(3))
                    System.Windows.Forms.Application.DoEvents()
                End If
                ' gogo stays True only when both channels failed on this step.
                If gogo Then Exit For
            Next i
            ' The second sweep goes the other way, and its starting offsets are preset to the
            ' mirrored skip distance.
            offsv(2) = (-ystepdir) * j * ystep
            offsv(3) = (-ystepdir) * j * ystep
            For i = j To maxoffs / ystep
                gogo = True
                UnProbe(1)
                ' Each point is approached from beyond it, by first moving maxoffs further and
                ' then coming back, so every target is reached from the same side.
                MoveToY(p - ystepdir * i * ystep - ystepdir * maxoffs, True)
                MoveToY(p - ystepdir * i * ystep, True)
                CloseLoopTo = p - ystepdir * i * ystep
                If objTester.CorrectYPosition Then NeedToCloseLoop = True
                Probe()
                dResistance = GetResistance()
                If Not CH0lbl Is Nothing Then CH0lbl.Text = dResistance(0)
                If Not CH1lbl Is Nothing Then CH1lbl.Text = dResistance(3)
                ostring = Math.Abs(ystepdir * i * ystep)
                If dResistance(0) >= objTester.ResMin And dResistance(0) <= objTester.ResMax Then
                    passed(0) = 1
                    If objTester.CorrectYPosition Then
                        offsv(2) = objCont.EncoderDistance(2) - p
                    Else
                        offsv(2) = CloseLoopTo - p
                    End If
                    gogo = False
                Else
                    dResistance(0) = "[" & dResistance(0) & "]"
                End If
                If dResistance(3) >= objTester.ResMin And dResistance(3) <= objTester.ResMax Then
                    passed(1) = 1
                    If objTester.CorrectYPosition Then
                        offsv(3) = objCont.EncoderDistance(2) - p
                    Else
                        offsv(3) = CloseLoopTo - p
                    End If
                    gogo = False
                Else
                    dResistance(3) = "[" & dResistance(3) & "]"
                End If
                If lstStatus IsNot Nothing Then
                    lstStatus.Items.Insert(0, p & " - " & ostring & " : " & dResistance(0) & " & " & dResistance(3))
                    System.Windows.Forms.Application.DoEvents()
                End If
                If gogo Then Exit For
            Next i
            ' With both channels passing, the result is the mean of all four edges. For example,
            ' 0.03, 0.02, -0.01 and -0.02 give 0.02/4 = 0.005.
            If passed(0) = 1 And passed(1) = 1 Then
                newoffs = (offsv(0) + offsv(2) + offsv(1) + offsv(3)) / 4.0!
                SeekPads = True
            ElseIf passed(0) = 0 And passed(1) = 0 Then
                SeekPads = False
            Else
                ' With one channel passing, passed acts as 1 or 0 to pick that channel's two
                ' edges. For example, 0.03 and -0.01 give 0.01. If neither channel passed, newoffs
                ' keeps the caller's value.
                newoffs = (passed(0) * (offsv(0) + offsv(2)) + passed(1) * (offsv(1) + offsv(3))) / 2.0!
                SeekPads = True
            End If

            UnProbe(1) 'thats where getresistance() function leave the probes
            ' Always moves to p plus newoffs, and closes the loop on that position when
            ' CorrectYPosition is set.
            MoveToY(p + newoffs, True)
            If objTester.CorrectYPosition Then objCont.CloseLoop(2, p + newoffs, 0)
        Catch ex As Exception
            ExceptionHandler("SeekPads", ex, ErrModID)
        Finally
            ' Runs on every exit, including exceptions, so the speed and alignment overrides never
            ' stay set.
            objCont.SetSlowestSpeeds(4, False)
            objCont.IgnoreAlignmentMode = False
        End Try
    End Function

    ''' <summary>
    ''' Single-direction pad search on the Px stage. At each step it lifts Z by ZHeight, moves Px,
    ''' lowers Z to ZHeight below the probe height and reads both channels. It stops at the first
    ''' step where neither channel is in range.
    ''' </summary>
    Friend Function PxPadSeek(ByRef EdgePos As Single, ByRef lstStatus As Windows.Forms.ListBox, ByVal PxStep As Single, ByVal maxOffs As Single) As Boolean
        'EdgePos -  the Px encoder value at the employed edge
        'lstStatus - list box to display
        Dim p As Single, Offsfac As Single = 1
        Dim i As Short
        Dim offsv(3) As Single
        Dim passed(1) As Short
        Dim dResistance() As String
        Dim gogo As Boolean
        Dim ostring As String
        Dim j As Short

        PxPadSeek = False
        Try
            If (CurrentState And 2) = 0 Then
                gUserMSGBox("Load a bar first and then move to a slider.", MsgBoxStyle.OkOnly, "Barcont")
                Return False
            End If
            ' p is the starting sensor position. EdgePos receives an offset from p, not an
            ' absolute position.
            p = PxStage.GetSensorPosition()
            UnProbe(1)
            objCont.IgnoreAlignmentMode = True
            objMotion.GetResistance()

            j = objTester.PadSeekSkipDistance / PxStep
            offsv(0) = Offsfac * j * PxStep
            offsv(1) = Offsfac * j * PxStep
            For i = j To maxOffs / PxStep
                gogo = True
                ' The Z target is the probe test height plus bar height plus tilt compensation.
                ' Adding ZHeight lifts the probes clear; subtracting it puts them in contact.
                objCont.MoveToZ(objMotion.ZTestProbesPosition + objBar.BarHeight + ArmTiltCompensation() + objCont.ZHeight)
                CloseLoopTo = p + Offsfac * i * PxStep
                MoveToPx(CloseLoopTo)
                objCont.MoveToZ(objMotion.ZTestProbesPosition + objBar.BarHeight + ArmTiltCompensation() - objCont.ZHeight)
                ostring = Math.Abs(Offsfac * i * PxStep)
                dResistance = GetResistance()
                If Not CH0lbl Is Nothing Then CH0lbl.Text = dResistance(0)
                If Not CH1lbl Is Nothing Then CH1lbl.Text = dResistance(3)
                If dResistance(0) >= objTester.ResMin And dResistance(0) <= objTester.ResMax Then
                    passed(0) = 1
                    offsv(0) = CloseLoopTo - p
                    gogo = False
                Else
                    dResistance(0) = "[" & dResistance(0) & "]"
                End If
                If dResistance(3) >= objTester.ResMin And dResistance(3) <= objTester.ResMax Then
                    passed(1) = 1
                    offsv(1) = CloseLoopTo - p
                    gogo = False
                Else
                    dResistance(3) = "[" & dResistance(3) & "]"
                End If
                If lstStatus IsNot Nothing Then
                    lstStatus.Items.Insert(0, p & " + " & ostring & " : " & dResistance(0) & " & " & dResistance(3))
                    System.Windows.Forms.Application.DoEvents()
                End If
                If gogo Then Exit For
            Next i

            ' Averages the two channel edges, or uses the single passing channel's edge unchanged.
            ' If neither channel passed, EdgePos is left as it was.
            If passed(0) = 1 And passed(1) = 1 Then
                EdgePos = (offsv(0) + offsv(1)) / 2.0!
                PxPadSeek = True
            ElseIf passed(0) = 0 And passed(1) = 0 Then
                PxPadSeek = False
            Else
                EdgePos = passed(0) * offsv(0) + passed(1) * offsv(1)
                PxPadSeek = True
            End If

            UnProbe(1)
            ' Returns the Px stage to its starting sensor position with the probes up.
            MoveToPx(p)
        Catch ex As Exception
            ExceptionHandler("PxPadSeek", ex, ErrModID)
        Finally
            objCont.IgnoreAlignmentMode = False
        End Try
    End Function

    ''' <summary>
    ''' Does nothing when QST is not set.
    ''' </summary>
    Public Sub FrontEndPowerON(ByRef doOn As Boolean)
        If QST Is Nothing Then Exit Sub
        Try
            ' Turning power off enables both channels when a stress card is present; otherwise
            ' each channel follows its ProbesAvailable bit. Read bias is then turned off.
            If Not doOn Then

                If objTester.StressProbeCardPresent Then
                    FrontEndBoard.ChannelEnabled(0) = True
                    FrontEndBoard.ChannelEnabled(1) = True
                Else
                    ' Bit 1 controls channel 0 and bit 2 controls channel 1. For example,
                    ' ProbesAvailable 2 enables only channel 1.
                    FrontEndBoard.ChannelEnabled(0) = CBool(objTester.ProbesAvailable And 1)
                    FrontEndBoard.ChannelEnabled(1) = CBool(objTester.ProbesAvailable And 2)
                End If
                QST.QuasiParameters.ReadBias = False

            Else
                ' Turning power on enables both channels and read bias, then sets up the bias for
                ' the measurement type.
                FrontEndBoard.ChannelEnabled(0) = True
                FrontEndBoard.ChannelEnabled(1) = True
                QST.QuasiParameters.ReadBias = True
                ' The two-point types drive a current bias from objTester.Bias on a pair of DAC
                ' channels and set a fixed mux address per type. The ELG types also choose pin A
                ' or B.
                Select Case objTester.MeasType
                    Case clsTester.MeasTypeE.DFH2PT
                        objTester.MeasType = clsTester.MeasTypeE.DFH2PT
                        FrontEndBoard.AuxBiasMode(eDACCHAN.chin_0) = EAuxMode.EAuxMode_Current
                        FrontEndBoard.AuxBiasEnable(eDACCHAN.chin_0) = True
                        FrontEndBoard.AuxBiasOnInReadMode(eDACCHAN.chin_0) = True
                        FrontEndBoard.AuxBias(eDACCHAN.chin_0) = devA(objTester.Bias)
                        FrontEndBoard.AuxBias(eDACCHAN.chin_1) = devA(objTester.Bias)
                        FrontEndBoard.MuxAddr = 252

                    Case clsTester.MeasTypeE.ELGA2PT
                        FrontEndBoard.ELGPins(eDACCHAN.chin_2) = eELGPins.A
                        FrontEndBoard.AuxBiasMode(eDACCHAN.chin_2) = EAuxMode.EAuxMode_Current
                        FrontEndBoard.AuxBiasEnable(eDACCHAN.chin_2) = True
                        FrontEndBoard.AuxBiasOnInReadMode(eDACCHAN.chin_2) = True
                        FrontEndBoard.AuxBias(eDACCHAN.chin_2) = devA(objTester.Bias)
                        FrontEndBoard.AuxBias(eDACCHAN.chin_3) = devA(objTester.Bias)
                        FrontEndBoard.MuxAddr = 253

                    Case clsTester.MeasTypeE.ELGB2PT
                        FrontEndBoard.ELGPins(eDACCHAN.chin_2) = eELGPins.B
                        FrontEndBoard.AuxBiasMode(eDACCHAN.chin_2) = EAuxMode.EAuxMode_Current
                        FrontEndBoard.AuxBiasEnable(eDACCHAN.chin_2) = True
                        FrontEndBoard.AuxBiasOnInReadMode(eDACCHAN.chin_2) = True
                        FrontEndBoard.AuxBias(eDACCHAN.chin_2) = devA(objTester.Bias)
                        FrontEndBoard.AuxBias(eDACCHAN.chin_3) = devA(objTester.Bias)
                        FrontEndBoard.MuxAddr = 254

                    Case Else
                        ' Any other measurement type sets the bias through the hardware object
                        ' instead of the aux bias channels.
                        QST.QSTHardware.SetBias(2, devA(objTester.Bias))
                End Select
                ' Takes one resistance reading after the bias is set up; its result is not used
                ' here.
                GetResistance()
            End If
        Catch ex As Exception
            ExceptionHandler("FrontEndPowerOn", ex, ErrModID)
        End Try
    End Sub

End Class
