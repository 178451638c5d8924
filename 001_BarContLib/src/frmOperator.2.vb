' Button handlers for the operator form that drive the bar-handling machine through objMotion,
' objCont, objBar, objTester and the optional QST test object: loading and unloading bars by hand,
' aborting onto a tray, aligning and detecting probes, seeking pads, moving the probe and
' re-sorting bars. Most handlers go ahead only when both fMainFinished and fOpFinished are True,
' and they clear fOpFinished before acting, so repeat clicks fall through the guard until that
' flag is True again. Tray and bar choices come from the cmbTrayNum and cmbBarNum control arrays:
' index 0 feeds the abort path and index 1 the manual load and unload path. Before moving the bar,
' several handlers turn QST's Start parameter off.
Option Explicit On
Imports CalveLor
Imports BarSN
Partial Friend Class frmOperator
    Inherits System.Windows.Forms.Form

    Private Sub cmdAbort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbort.Click
        ' The shared loop counter is Short, so it covers the slider indexes 0 to TotalSliders - 1
        ' used below.
        Dim i As Short
        Try

            ' Exits unless both flags are True; fOpFinished is then cleared before any validation,
            ' including the early exits that follow.
            If Not fMainFinished Or Not fOpFinished Then Exit Sub
            fOpFinished = False
            Dim oldTraySelectionp As Short
            Dim oldBarSelection As Short
            oldTraySelectionp = cmbTrayNum(0).SelectedIndex
            oldBarSelection = cmbBarNum(0).SelectedIndex
            ' Column 1 of the tray's bar row is read as the enable flag; a False value stops the
            ' abort before the machine moves.
            If Not CBool(TraysList(oldTraySelectionp).BarList.Rows(oldBarSelection).Item(1)) Then
                gUserMSGBox("The selected bar is disabled in the Tray Setup. Can not proceed.", MsgBoxStyle.OkOnly, "Barcont")
                Exit Sub
            End If
            Dim slid As clsSliderDescription
            Dim NumSlide As Short
            ' With IOTraySelection equal to 1 and a bar other than the first, the slot at
            ' oldBarSelection - 1 is checked. A non-Nothing slider there is taken to mean a bar
            ' sits to the left, and the unload is refused.
            If TraysList(oldTraySelectionp).IOTraySelection = 1 And oldBarSelection > 0 Then
                If objMotion.GetFirstAvailSlider(oldTraySelectionp, oldBarSelection - 1) IsNot Nothing Then
                    gUserMSGBox("Can not unload, danger to break the bar to the left of it. Please update the tray map and tray again or change bar selection.", MsgBoxStyle.SystemModal, "Barcont")
                    Exit Sub
                End If
            End If

            ' Bit 0 of CurrentState is the bar-on-gripper flag. The warning is shown when that bit
            ' is clear or when no current slider is set.
            If (objMotion.CurrentState And 1) = 0 Or objMotion.CurrentSlider Is Nothing Then
                If gUserMSGBox("Warning! Software shows that there is no bar on the vacuum gripper. Click Yes to proceed anyway.", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Barcont") = MsgBoxResult.No Then
                    Exit Sub
                Else
                    ' When the operator overrides the warning, the state is forced to 1 and the
                    ' gripper's current row is rebuilt with one description per slider position.
                    ' Positions whose HdEnable is False get Nothing, so GetFirstAvailSlider can
                    ' pick only enabled sliders.
                    objMotion.CurrentState = 1
                    For i = 0 To objMotion.TotalSliders - 1
                        slid = New clsSliderDescription
                        slid.Tray = cmbTrayNum(0).SelectedIndex
                        slid.RC.X = oldBarSelection
                        slid.RC.Y = i
                        slid.TestOutComeNumeric = 1
                        If objBar.BarLength(objMotion.BarLength).sliderids(i).HdEnable Then
                            objMotion.SetCurRowSlider(i, slid)
                        Else
                            objMotion.SetCurRowSlider(i, Nothing)
                        End If
                        slid = Nothing
                    Next i
                    ' The arguments -1, -1 are used here, right after the current row was filled
                    ' with SetCurRowSlider; manual unload does the same.
                    objMotion.CurrentSlider = objMotion.GetFirstAvailSlider(-1, -1)
                End If
            End If

            ' NumSlide is filled by this call for the target tray and bar. A value above zero
            ' means the tray map already shows a bar at the drop position, so the operator must
            ' confirm.
            objMotion.CalculateNumberofSliders(cmbTrayNum(0).SelectedIndex, cmbBarNum(0).SelectedIndex, NumSlide, 0, -1, 0)
            If NumSlide > 0 Then
                If gUserMSGBox("Tray Map indicates that there is a bar already in the tray. Do you still want to unload the bar?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.SystemModal, "Barcont") = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            ' Each slider still on the gripper row is retagged with the destination tray and bar
            ' and marked for testing, so the tray map matches where the bar will rest after the
            ' stop.
            For i = 0 To objMotion.TotalSliders - 1
                slid = objMotion.GetCurRowSlider(i)
                If Not slid Is Nothing Then
                    slid.Tray = cmbTrayNum(0).SelectedIndex
                    slid.RC.X = cmbBarNum(0).SelectedIndex
                    slid.NotForTesting = False
                End If
                slid = Nothing
            Next i

            ' QST's Start is turned off before StopMotion so a test does not stay armed while the
            ' bar is put down.
            If Not QST Is Nothing Then
                If QST.QuasiParameters.Start = True Then
                    QST.QuasiParameters.Start = False
                End If
            End If

            objMotion.StopMotion()

            ' Redraws tray image 0 after the stop so the map shows the new bar position.
            UpdateTrayImage(0)

        Catch ex As Exception
            ExceptionHandler("cmbAbort_Click", ex, ErrModID)
        End Try
    End Sub

    Private Sub cmdAcceptProbeAlign_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAcceptProbeAlign.Click

        Try
            ' Needs a current slider because its row (RC.Y) sets the probe Y position below.
            If objMotion.CurrentSlider Is Nothing Then Exit Sub
            cmdAcceptProbeAlign.Enabled = False
            ' The stored Z test position is the current Z less the bar height. For example, Z 12.5
            ' with a bar height of 0.3 stores 12.2, which is the probe contact height measured
            ' from the bar's base.
            objMotion.ZTestProbesPosition = objCont.CurrentPos(clsController.axis.Z) - objBar.BarHeight
            objTester.ProbeHeightY = objCont.CurrentPos(clsController.axis.Y)
            objMotion.SetProbeYPosition(objMotion.CurrentSlider.RC.Y)
            ' Both the controller EEPROM and the tester setup file are written, so the alignment
            ' persists in both places.
            objCont.CopyFieldsToEEprom(0) 'Z test probe position is saved in EPROM
            objTester.WriteToSetupFile()
        Catch ex As Exception
            ExceptionHandler("cmdAcceptProbeAlign_Click", ex, ErrModID)
        End Try
    End Sub

    Private Sub cmdCalibration_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCalibration.Click

        Try
            ' Only opens the calibration screen when a QST object exists; otherwise the click does
            ' nothing.
            If Not QST Is Nothing Then QST.ShowSpecialForm("Calibration", True)
        Catch ex As Exception
            ExceptionHandler("cmdCalibration_Click", ex, ErrModID)
        End Try
    End Sub


    Private Sub cmdDetectProbes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDetectProbes.Click

        Try
            ' Needs both ready flags, as the other motion handlers do. When QST is Nothing it
            ' exits after disabling the button, and the Finally block still clears the labels.
            If Not fMainFinished Or Not fOpFinished Then Exit Sub
            fOpFinished = False
            cmdDetectProbes.Enabled = False
            If QST Is Nothing Then Exit Sub

            Dim ret As Short
            ' The channel labels are given to objMotion only while the contact search runs, so it
            ' can show readings live. Finally always detaches them.
            objMotion.CH0lbl = lblCHRes(0)
            objMotion.CH1lbl = lblCHRes(1)
            ' The result is a bit mask: bit 0 means channel 0 made contact and bit 1 means channel
            ' 1 did. Each channel's touchdown Z is recorded only the first time its bit appears in
            ' OldProbeAlignValue, so later clicks keep the first contact height.
            ret = objMotion.FindFirstContact()
            If (ret And 1) <> 0 And (OldProbeAlignValue And 1) = 0 Then
                CH0TouchDown = objCont.CurrentPos(clsController.axis.Z)
            End If
            If (ret And 2) <> 0 And (OldProbeAlignValue And 2) = 0 Then
                CH1TouchDown = objCont.CurrentPos(clsController.axis.Z)
            End If
            ' The label shows the Z gap between the two channels' first contacts. For example,
            ' with CH0 at 10.00 and CH1 at 10.04, ret 3 shows 0.04. With only one channel
            ' touching, the gap is measured against the current Z.
            Select Case ret
                Case 3
                    lbldZ.Text = CH1TouchDown - CH0TouchDown
                Case 2
                    lbldZ.Text = CH1TouchDown - objCont.CurrentPos(clsController.axis.Z)
                Case 1
                    lbldZ.Text = objCont.CurrentPos(clsController.axis.Z) - CH0TouchDown
                Case 0
                    lbldZ.Text = ""
            End Select

            ' OldProbeAlignValue accumulates across clicks, so a channel stays checked once
            ' detected even if a later search misses it.
            OldProbeAlignValue = OldProbeAlignValue Or ret
            shpProbeAlignCH0.Checked = (OldProbeAlignValue And 1) <> 0
            shpProbeAlignCH1.Checked = (OldProbeAlignValue And 2) <> 0

            cmdDetectProbes.Enabled = True
            ' Accept becomes available once any channel has been detected.
            cmdAcceptProbeAlign.Enabled = (OldProbeAlignValue <> 0)

        Catch ex As Exception
            ExceptionHandler("cmdDetectProbes_click", ex, ErrModID)
        Finally
            objMotion.CH0lbl = Nothing
            objMotion.CH1lbl = Nothing
        End Try
    End Sub

    Private Sub cmdGroundingClean_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGroundingClean.Click
        ' Parks the head at holding height, moves the trays to the load position and lowers Z to
        ' the edge reference so the bracket can be reached. The button pressed in the dialog is
        ' not read; either choice goes on to raise the head again.
        objMotion.MoveToHoldingHeight()
        objMotion.LoadTrays()
        objCont.MoveToZ(objCont.EdgeRefZPos)
        gUserMSGBox("Please Clean the Grounding bracket now. Click OK when finished.", MsgBoxStyle.SystemModal Or MsgBoxStyle.OkCancel, "Barcont")
        objMotion.MoveToHoldingHeight()
    End Sub


    ''' <summary>
    ''' Raises the head, moves it over the trays and turns vacuum on so the gripper can take a bar.
    ''' </summary>
    Private Sub cmdLIFTEROUT_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLIFTEROUT.Click
        Try
            If Not fMainFinished Or Not fOpFinished Then Exit Sub
            fOpFinished = False
            If Not QST Is Nothing Then
                If QST.QuasiParameters.Start = True Then
                    QST.QuasiParameters.Start = False
                End If
            End If

            objMotion.MoveToHoldingHeight()
            objMotion.MoveOverTrays()
            objMotion.Vacuum = True

        Catch ex As Exception
            ExceptionHandler("cmdLifterOut_Click", ex, ErrModID)
        End Try

    End Sub

    Private Sub cmdLoadTrays_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLoadTrays.Click
        Try
            If Not fMainFinished Or Not fOpFinished Then Exit Sub
            fOpFinished = False
            ' Acts as a toggle on the Y position: above zero the trays are loaded, otherwise the
            ' head is moved over the trays.
            If objCont.CurrentPos(clsController.axis.Y) > 0 Then
                objMotion.LoadTrays()
            Else
                objMotion.MoveOverTrays()
            End If

        Catch ex As Exception
            ExceptionHandler("cmdLoadTrays_Click", ex, ErrModID)
        End Try
    End Sub

    Private Sub cmdLogFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLogFile.Click
        Try
            If Not QST Is Nothing Then QST.QuasiParameters.CreateLogFile()
            ' Takes focus back to this form after the log file is created.
            Me.Activate()
        Catch ex As Exception
            ExceptionHandler("cmdLogFile_Click", ex, ErrModID)
        End Try
    End Sub

    Private Sub cmdMainMEnu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMainMenu.Click
        Try
            ' A new main form is built only when none exists or the previous one was disposed;
            ' otherwise the same one is brought to the front.
            If gfMain Is Nothing OrElse gfMain.IsDisposed Then gfMain = New frmMain
            gfMain.Show()
            gfMain.BringToFront()
            gfMain.Select()

        Catch ex As Exception
            ExceptionHandler("cmdMainMEnu_click", ex, ErrModID)
        End Try
    End Sub

    Private Sub cmdManualLoad_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdManualLoad.Click
        Try
            If Not fMainFinished Or Not fOpFinished Then Exit Sub
            fOpFinished = False
            Dim oldTraySelection As Short
            oldTraySelection = cmbTrayNum(1).SelectedIndex
            ' The enable flag in column 1 is compared with False directly here; the abort and
            ' unload handlers use CBool.
            If TraysList(oldTraySelection).BarList.Rows(cmbBarNum(1).SelectedIndex).Item(1) = False Then
                gUserMSGBox("The selected bar is disabled in the Tray Setup. Can not proceed.", MsgBoxStyle.OkOnly, "Barcont")
                Exit Sub
            End If


            Dim slid As clsSliderDescription
            Dim i As Short
            ' A set bit 0 means a bar is already on the gripper. If the operator goes ahead
            ' anyway, the state is cleared to 0 before loading.
            If (objMotion.CurrentState And 1) <> 0 Then
                If gUserMSGBox("Warning! The bar is aleady loaded. Click Yes to proceed anyway.", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Barcont") = MsgBoxResult.No Then
                    Exit Sub
                Else
                    objMotion.CurrentState = 0
                End If
            End If

            ' Picks the first available slider in the chosen tray and bar. If the map shows none
            ' there, descriptions are written into the tray map at (bar, i) for each enabled
            ' slider, and the lookup is repeated so the load has a current slider.
            objMotion.CurrentSlider = objMotion.GetFirstAvailSlider(cmbTrayNum(1).SelectedIndex, cmbBarNum(1).SelectedIndex)

            If objMotion.CurrentSlider Is Nothing Then
                For i = 0 To objMotion.TotalSliders - 1
                    slid = New clsSliderDescription
                    slid.Tray = cmbTrayNum(1).SelectedIndex
                    slid.RC = New Point(cmbBarNum(1).SelectedIndex, i)
                    slid.TestOutComeNumeric = 1
                    If objBar.BarLength(objMotion.BarLength).sliderids(i).HdEnable Then
                        objMotion.SetSlider(slid.Tray, slid.RC, slid)
                    Else
                        objMotion.SetSlider(slid.Tray, slid.RC, Nothing)
                    End If
                    slid = Nothing
                Next
                objMotion.CurrentSlider = objMotion.GetFirstAvailSlider(cmbTrayNum(1).SelectedIndex, cmbBarNum(1).SelectedIndex)
            End If

            ' Motion is started and vacuum turned on before the head rises and moves to the head
            ' offset. UnProbe is called last, so the probes are not down while the bar is carried.
            objMotion.StartMotion()
            objMotion.Vacuum = True
            If Not QST Is Nothing Then
                If QST.QuasiParameters.Start = True Then
                    QST.QuasiParameters.Start = False
                End If
            End If

            objMotion.MoveToHoldingHeight()
            objMotion.MoveToHeadOffset()
            objMotion.UnProbe()
        Catch ex As Exception
            ExceptionHandler("cmdManualLoad_Click", ex, ErrModID)
        End Try

    End Sub

    Private Sub cmdManualStart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdManualStart.Click
        Try
            If Not fMainFinished Or Not fOpFinished Then Exit Sub
            fOpFinished = False

            ' A manual start needs bit 0 of CurrentState, which means a bar is loaded; otherwise
            ' the operator is asked to load one.
            If (objMotion.CurrentState And 1) <> 0 Then
                SetManualoffset()
                'ok now for QST
                objMotion.ReSelectManualModeBar()
                ' When objMotion already has a start in progress, only the confirmation is set.
                ' Otherwise QST's Start is set, with frOpTestStartInProgress True only while that
                ' assignment runs.
                If objMotion.StartInProgress Then
                    StartConfirm = True
                    ToggleForm(False, 0)
                ElseIf Not QST Is Nothing Then
                    frOpTestStartInProgress = True
                    StartConfirm = True
                    QST.QuasiParameters.Start = True
                    ToggleForm(False, 0)
                    frOpTestStartInProgress = False
                End If
            Else
                gUserMSGBox("Please load a bar first", MsgBoxStyle.SystemModal Or MsgBoxStyle.Information, "Barcont")
            End If

        Catch ex As Exception
            ExceptionHandler("cmdManualStart_Click", ex, ErrModID)
        End Try
    End Sub

    Private Sub cmdManualUnload_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdManualUnload.Click

        Try
            If Not fMainFinished Or Not fOpFinished Then Exit Sub
            fOpFinished = False
            Dim oldTraySelection As Short
            oldTraySelection = cmbTrayNum(1).SelectedIndex
            ' Same checks as the abort path, but on the manual selectors at index 1. The occupancy
            ' test uses GetFirstAvailSlider on the target position instead of a slider count.
            If Not CBool(TraysList(oldTraySelection).BarList.Rows(cmbBarNum(1).SelectedIndex).Item(1)) Then
                gUserMSGBox("The selected bar is disabled in the Tray Setup. Can not proceed.", MsgBoxStyle.OkOnly, "Barcont")
                Exit Sub
            End If
            Dim slid As clsSliderDescription
            Dim i As Short
            If (objMotion.CurrentState And 1) = 0 Then
                If gUserMSGBox("Warning! Software shows that there is no bar on the vacuum gripper. Click Yes to proceed anyway.", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Barcont") = MsgBoxResult.No Then
                    Exit Sub
                Else
                    objMotion.CurrentState = 1
                    For i = 0 To objMotion.TotalSliders - 1
                        slid = New clsSliderDescription
                        slid.Tray = cmbTrayNum(1).SelectedIndex
                        slid.RC.X = cmbBarNum(1).SelectedIndex
                        slid.RC.Y = i
                        slid.TestOutComeNumeric = 1
                        If objBar.BarLength(objMotion.BarLength).sliderids(i).HdEnable Then
                            objMotion.SetCurRowSlider(i, slid)
                        Else
                            objMotion.SetCurRowSlider(i, Nothing)
                        End If
                        slid = Nothing
                    Next
                    objMotion.CurrentSlider = objMotion.GetFirstAvailSlider(-1, -1)
                End If
            End If

            If objMotion.GetFirstAvailSlider(cmbTrayNum(1).SelectedIndex, cmbBarNum(1).SelectedIndex) IsNot Nothing Then
                If gUserMSGBox("Tray Map indicates that there is a bar already in that position. Do you still want use that tray and bar number?", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.SystemModal, "Barcont") = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            ' Retags the gripper row with the chosen tray and bar. Unlike the abort path,
            ' NotForTesting is left unchanged here.
            For i = 0 To objMotion.TotalSliders - 1
                slid = objMotion.GetCurRowSlider(i)
                If Not slid Is Nothing Then
                    slid.Tray = cmbTrayNum(1).SelectedIndex
                    slid.RC.X = cmbBarNum(1).SelectedIndex
                End If
                slid = Nothing
            Next i
            If Not QST Is Nothing Then
                If QST.QuasiParameters.Start = True Then
                    QST.QuasiParameters.Start = False
                End If
            End If
            ' The bar is carried at holding height over the trays, and motion is stopped before
            ' vacuum is released, so the bar is let go only once the head is over the tray.
            objMotion.MoveToHoldingHeight()

            objMotion.MoveOverTrays()
            objMotion.StopMotion()
            objMotion.Vacuum = False

        Catch ex As Exception
            ExceptionHandler("cmdManualUnload_Click", ex, ErrModID)
        End Try
    End Sub

    Private Sub cmdMap_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMap.Click
        Try
            If gfTrayMap Is Nothing OrElse gfTrayMap.IsDisposed Then
                gfTrayMap = New frmTrayMap
            End If
            ' ShowForSort is set before Show, and the slider map is then drawn with -1, -1 in
            ' place of a tray and bar.
            gfTrayMap.ShowForSort = True
            gfTrayMap.Show()

            gfTrayMap.ShowSliderMap(False, -1, -1)
        Catch ex As Exception
            ExceptionHandler("cmdMaP_click", ex, ErrModID)

        End Try
    End Sub
    ''' <summary>
    ''' Public so other code can refresh ManualOffset. The probe move handlers call it after a jog
    ''' on index 1, and cmdManualStart calls it before starting.
    ''' </summary>
    Public Sub SetManualoffset()
        ' The value is objMotion's default indexed member at 2, less the Nth-slider offset for
        ' ManualStart with True as the second argument.
        Try
            ' Example: a Y of 50.0 with an Nth-slider offset of 3.2 gives a manual offset
            ' of 46.8. Called again after probe jogs on index 1 so the offset follows the new
            ' position.
            objMotion.ManualOffset = objMotion(2) - OffsetDueToNthSlider(objMotion.ManualStart, True)
        Catch ex As Exception
            ExceptionHandler("SetManualOffset", ex, ErrModID)
        End Try
    End Sub

    Private Sub cmdPadSeek_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPadSeek.Click
        Try
            Dim err_Renamed As Single
            Dim OldTheta As Single
            ' The button is disabled for the whole seek and re-enabled in Finally, even when an
            ' exception is raised.
            cmdPadSeek.Enabled = False

            objMotion.CH0lbl = lblCHRes(0)
            objMotion.CH1lbl = lblCHRes(1)
            ' SeekPads fills err_Renamed with the Y error. The probes are lowered so the operator
            ' can check alignment, and the error is formatted before being shown and applied.
            objMotion.SeekPads(err_Renamed, Nothing)
            objMotion.Probe()
            err_Renamed = FormatPos(err_Renamed)
            If gUserMSGBox("Y Probe Card Position will be corrected by " & err_Renamed & vbCrLf & "Check the alignment visually and click Yes to confirm the new position.", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Barcont") = MsgBoxResult.Yes Then
                ' On Yes, the Y test offset grows by the error. A nonzero OPAdY is reduced by the
                ' same amount, so their sum is unchanged. For example, an offset of 1.00 with an
                ' error of 0.05 becomes 1.05, and an OPAdY of 0.20 becomes 0.15.
                OldTheta = objMotion.YTestPositionOffset
                objMotion.YTestPositionOffset = objMotion.YTestPositionOffset + err_Renamed
                If objTester.OPAdY <> 0 Then
                    objTester.OPAdY -= (objMotion.YTestPositionOffset - OldTheta)
                End If
                objTester.WriteToSetupFile()
                ' Copies the fields into EEPROM and then sends them, so the new Y offset is kept
                ' by the controller.
                objCont.CopyFieldsToEEprom(0) 'Y offset value is saved in EPROM
                objCont.BkBoard.mainEEPROM.EESend()
            End If
            ' The probes are lifted whether or not the correction was accepted.
            objMotion.UnProbe(0)
        Catch ex As Exception
            ExceptionHandler("cmdPadSeek", ex, ErrModID)
        Finally
            cmdPadSeek.Enabled = True
            objMotion.CH0lbl = Nothing
            objMotion.CH1lbl = Nothing
        End Try
    End Sub

    Private Sub cmdProbeMoveIn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProbeMoveIn0.Click, cmdProbeMoveIn1.Click
        Dim Index As Short
        ' One handler serves both buttons; the index of the sender in cmdProbeMoveIn selects the
        ' step size from ProbeAlignStepSize.
        Index = Array.IndexOf(cmdProbeMoveIn, eventSender)
        Try
            If Not fMainFinished Or Not fOpFinished Then Exit Sub
            fOpFinished = False

            ' The slow speed setting is turned on with True for the jog and turned off with False
            ' afterward.
            objCont.SetSlowestSpeeds(&H1E, True)
            objCont.MoveIn(ProbeAlignStepSize(Index))
            objCont.SetSlowestSpeeds(&H1E, False)
            If Index = 1 Then SetManualoffset()
        Catch ex As Exception
            ExceptionHandler("cmdProbeMoveIn_Click", ex, ErrModID)
        End Try
    End Sub

    Private Sub cmdProbeMoveOut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProbeMoveOut0.Click, cmdProbeMoveOut1.Click
        Dim Index As Short
        ' Mirrors cmdProbeMoveIn_Click, moving out by the step size for the clicked button.
        Index = Array.IndexOf(cmdProbeMoveOut, eventSender)
        Try
            If Not fMainFinished Or Not fOpFinished Then Exit Sub
            fOpFinished = False
            objCont.SetSlowestSpeeds(&H1E, True)
            objCont.MoveOut(ProbeAlignStepSize(Index))
            objCont.SetSlowestSpeeds(&H1E, False)
            If Index = 1 Then SetManualoffset()
        Catch ex As Exception
            ExceptionHandler("cmdProbeMoveOut_Click ", ex, ErrModID)
        End Try
    End Sub

    Private Sub cmdQuasi97Tech_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdQuasi97Tech.Click
        Try
            ' Opens the technician screen only when a QST object exists.
            If Not QST Is Nothing Then QST.ShowSpecialForm("Technician", True)
        Catch ex As Exception
            ExceptionHandler("cmdQuasi97Tech_Click", ex, ErrModID)
        End Try
    End Sub

    Private Sub CMDResort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMDResort.Click
        Dim oldTraySelection As Short
        Dim oldBarSelection As Short
        Dim Ret As String
        Try

            If Not fMainFinished Or Not fOpFinished Then Exit Sub
            fOpFinished = False
            ' cmdAbortReplacement is enabled only while a re-sort runs and is disabled again at
            ' the end.
            cmdAbortReplacement.Enabled = True
            ' ValidateIOSetup fills the tray and bar selections and returns a message. An empty
            ' string means the setup is valid; any other text is shown to the operator.
            Ret = objMotion.ValidateIOSetup(oldTraySelection, oldBarSelection, True)
            If Ret = "" Then
                CMDResort.Enabled = False
                ' Resort is disabled during the replacement. The trays are loaded only when
                ' ReplaceBarToInputTrays reports True.
                Dim replaced As Boolean = objMotion.ReplaceBarToInputTrays()
                CMDResort.Enabled = True
                If replaced Then
                    objMotion.LoadTrays()
                End If
            Else
                ' The tray number is shown 1-based, and the bar's name comes from column 0 of the
                ' first tray type's bar list.
                gUserMSGBox("Can not sort Tray " & oldTraySelection + 1 & " Bar " & TrayTypes(0).BarList.Rows(oldBarSelection).Item(0).ToString & ". " & Ret & " Please change the selection of correct the slider map before continue.", MsgBoxStyle.SystemModal Or MsgBoxStyle.Information, "Barcont")
            End If
            ' The bar and slider counts are refreshed on both the success and failure paths.
            RefreshBarSliderCount()
            cmdAbortReplacement.Enabled = False
        Catch ex As Exception
            ExceptionHandler("cmdResort_Click", ex, ErrModID)
        End Try
    End Sub

End Class
