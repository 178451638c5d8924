' Operator-facing handlers for the main form: jog buttons, alignment, vacuum and status check
' boxes, tray/bar/slider selectors, and the bar unload, move-to-bar and move-to-slider commands.
' Most motion handlers follow one pattern: exit unless both fMainFinished and fOpFinished are
' True, clear fMainFinished, call objCont or objMotion, then call cmdPos_Click to refresh the
' position display. Exceptions are passed to ExceptionHandler together with the handler's name and
' ErrModID. Several handlers share state through objMotion.CurrentState, whose bits 1, 2, 4 and 8
' match the chkStatus indexes, and through TimerUpdateIsOn, which stops timer-driven check box
' changes from being written back. Option Strict Off allows the implicit narrowing used here, such
' as Integer SelectedIndex values stored in Short variables.
Option Strict Off
Option Explicit On

Imports CalveLor
Imports ISIServdotNet.clsQuasiSTaticMotionL
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Skips the click while either busy flag is False, so a second jog cannot start during a
    ''' running move. The step size comes from txtStep(4), which the lens-up button also uses.
    ''' </summary>
    Private Sub btnLenseDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnLenseDown.Click

3:      If fMainFinished = False Or fOpFinished = False Then Exit Sub
4:      Try
5:            fMainFinished = False
6:            objCont.MoveWLeft(txtStep(4).Text)
7:            cmdPos_Click(cmdPos, New System.EventArgs())
8:        Catch ex As Exception
9:            ExceptionHandler("btnLenseDown", ex, ErrModID)
10:        End Try
    End Sub

    ''' <summary>
    ''' Mirror of the lens-down jog, using MoveWRight with the same txtStep(4) step.
    ''' </summary>
    Private Sub btnLenseUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnLenseUp.Click


2:      If fMainFinished = False Or fOpFinished = False Then Exit Sub
3:      Try
4:            fMainFinished = False
5:            objCont.MoveWRight(txtStep(4).Text)
6:            cmdPos_Click(cmdPos, New System.EventArgs())
7:        Catch ex As Exception
8:            ExceptionHandler("btnLenseUp", ex, ErrModID)
9:        End Try
    End Sub

    ''' <summary>
    ''' The vertical jogs share txtStep(3), so up and down always move by the same amount.
    ''' </summary>
    Private Sub btnMoveDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnMoveDown.Click
3:      If fMainFinished = False Or fOpFinished = False Then Exit Sub
4:      Try
5:            fMainFinished = False
6:            objCont.MoveDown(txtStep(3).Text)
7:            cmdPos_Click(cmdPos, New System.EventArgs())
8:        Catch ex As Exception
9:            ExceptionHandler("frmMain:  btnMoveDown", ex, ErrModID)
10:        End Try
    End Sub

    ''' <summary>
    ''' The in/out jogs share txtStep(2).
    ''' </summary>
    Private Sub btnMoveIn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnMoveIn.Click
3:      If fMainFinished = False Or fOpFinished = False Then Exit Sub
4:      Try
5:            fMainFinished = False
6:            objCont.MoveIn(txtStep(2).Text)
7:            cmdPos_Click(cmdPos, New System.EventArgs())
8:        Catch ex As Exception
9:            ExceptionHandler("frmMain:  btnMoveIn", ex, ErrModID)
10:        End Try
    End Sub

    ''' <summary>
    ''' The left/right jogs share txtStep(1).
    ''' </summary>
    Private Sub btnMoveLeft_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
        Handles btnMoveLeft.Click
2:      If fMainFinished = False Or fOpFinished = False Then Exit Sub
3:      Try
4:            fMainFinished = False
5:            objCont.MoveLeft(txtStep(1).Text)
6:            cmdPos_Click(cmdPos, New System.EventArgs())
7:        Catch ex As Exception
8:            ExceptionHandler("frmMain:  btnMoveLeft", ex, ErrModID)
9:        End Try
    End Sub

    ''' <summary>
    ''' Opposite of MoveIn, using the same txtStep(2) step.
    ''' </summary>
    Private Sub btnMoveOut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnMoveOut.Click
3:      If fMainFinished = False Or fOpFinished = False Then Exit Sub
4:      Try
5:            fMainFinished = False
6:            objCont.MoveOut(txtStep(2).Text)
7:            cmdPos_Click(cmdPos, New System.EventArgs())
8:        Catch ex As Exception
9:            ExceptionHandler("frmMain:  btnMoveOut", ex, ErrModID)
10:        End Try
    End Sub

    ''' <summary>
    ''' Opposite of MoveLeft, using the same txtStep(1) step.
    ''' </summary>
    Private Sub btnMoveRight_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
        Handles btnMoveRight.Click
2:      If fMainFinished = False Or fOpFinished = False Then Exit Sub
3:      Try
4:            fMainFinished = False
5:            objCont.MoveRight(txtStep(1).Text)
6:            cmdPos_Click(cmdPos, New System.EventArgs())
7:        Catch ex As Exception
8:            ExceptionHandler("frmMain:  btnMoveRight", ex, ErrModID)
9:        End Try
    End Sub

    ''' <summary>
    ''' Opposite of MoveDown, using the same txtStep(3) step.
    ''' </summary>
    Private Sub btnMoveUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnMoveUp.Click

3:      If fMainFinished = False Or fOpFinished = False Then Exit Sub
4:      Try
5:            fMainFinished = False
6:            objCont.MoveUp(txtStep(3).Text)
7:            cmdPos_Click(cmdPos, New System.EventArgs())
8:        Catch ex As Exception
9:            ExceptionHandler("frmMain:  btnMoveUp", ex, ErrModID)
10:        End Try
    End Sub

    ''' <summary>
    ''' A Checked change made while TimerUpdateIsOn is True is not forwarded to objVideo.Screen.
    ''' </summary>
    Private Sub btnVideo_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
        Handles btnVideo.CheckedChanged
        If Not TimerUpdateIsOn Then
            Try
                objVideo.Screen = btnVideo.Checked
            Catch ex As Exception
                ExceptionHandler(ErrModID & "btnVideo", ex, ErrModID)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Switches alignment mode with a confirmation, resets axis speeds, and makes the vacuum and
    ''' status boxes editable only while the box is checked.
    ''' </summary>
    Private Sub chkAlignMode_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAlignMode.CheckedChanged
        Dim fAligning As Boolean
        Try
            fAligning = chkAlignMode.Checked
            ' AlignmentMode is touched only when bit 2 of Features is clear; with that bit set,
            ' the speed reset and enabling below still run.
            If (objCont.Features And 2) = 0 Then
                If fAligning Then
                    If objCont.AlignmentMode = False Then
                        ' A prompt appears only on a real transition. Example of a Cancel when
                        ' entering: Checked becomes False, which re-enters this handler.
                        ' AlignmentMode is already False there, so no second prompt is shown, the
                        ' mode stays False and the controls are disabled. The outer call then
                        ' exits.
                        If gUserMSGBox("You are Entering Alignment Mode, all Axis speeds will be reduced", MsgBoxStyle.OkCancel, "Barcont") = MsgBoxResult.Cancel Then
                            chkAlignMode.Checked = False
                            Exit Sub
                        End If
                    End If
                    objCont.AlignmentMode = True
                Else
                    If objCont.AlignmentMode = True Then
                        If gUserMSGBox("You are Exiting Alignment Mode, all Axis speeds will be restored", MsgBoxStyle.OkCancel, "Barcont") = MsgBoxResult.Cancel Then
                            chkAlignMode.Checked = True
                            Exit Sub
                        End If
                    End If
                    objCont.AlignmentMode = False
                End If
            End If

            ' Clears any recorded held mouse button before the speeds are reset.
            VelocityMoveRunning = MouseButtons.None
            ResetAxesSpeeds()

            chkVacuum.Enabled = fAligning
            ' The status boxes may not exist yet, so the enable step stops here when the array is
            ' Nothing.
            If chkStatus Is Nothing Then Exit Sub
            ' Indexes 1, 2, 4 and 8 are the only populated entries and equal the CurrentState bit
            ' values.
            chkStatus(1).Enabled = fAligning
            chkStatus(2).Enabled = fAligning
            chkStatus(4).Enabled = fAligning
            chkStatus(8).Enabled = fAligning

        Catch ex As Exception
            ExceptionHandler("frmMain:  chkAlignMode", ex, ErrModID)
        End Try
    End Sub
    ''' <summary>
    ''' The sender's position in chkStatus is also its bit value, so Or sets and And Not clears one
    ''' bit. Example: CurrentState 5 (1 and 4); unchecking box 4 gives 5 And Not 4 = 1.
    ''' </summary>
    Private Sub chkStatus_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _chkStatus_4.CheckedChanged, _chkStatus_2.CheckedChanged, _chkStatus_1.CheckedChanged, _chkStatus_8.CheckedChanged
        Dim Index As Short = Array.IndexOf(chkStatus, eventSender)
        Try
            ' Changes made by the update timer are not written back to CurrentState.
            If Not TimerUpdateIsOn Then
                If chkStatus(Index).Checked Then
                    objMotion.CurrentState = objMotion.CurrentState Or Index
                Else
                    objMotion.CurrentState = objMotion.CurrentState And Not Index
                End If
            End If
        Catch ex As Exception
            ExceptionHandler("frmMain: chkStatus_click ", ex, ErrModID)
        End Try
    End Sub
    ''' <summary>
    ''' Writes straight to objMotion.Vacuum and, unlike the status boxes, does not check
    ''' TimerUpdateIsOn.
    ''' </summary>
    Private Sub chkVacuum_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkVacuum.CheckedChanged
        Try
            objMotion.Vacuum = chkVacuum.Checked
        Catch ex As Exception
            ExceptionHandler("frmMain: chkVacuum_Click ", ex, ErrModID)
        End Try
    End Sub
    Private Sub cmbBarNum_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbBarNum.SelectedIndexChanged
        Try
            UpdateTrayImage()
        Catch ex As Exception
            ExceptionHandler("frmMain: cmbBarNum_Click ", ex, ErrModID)
        End Try
    End Sub
    Private Sub cmbPosition_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbPosition.SelectedIndexChanged
        Try
            cmdPos_Click(cmdPos, New System.EventArgs())
        Catch ex As Exception
            ExceptionHandler("frmMain:  cmbPosition_Click", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Index 0 loads the test setup, and any other index loads the stress setup. The position
    ''' display is then refreshed.
    ''' </summary>
    Private Sub cmbTestStress_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTestStress.SelectedIndexChanged
        Try

            If cmbTestStress.SelectedIndex = 0 Then
                objMotion.LoadOnTest()
            Else
                objMotion.LoadOnStress()
            End If

            cmdPos_Click(cmdPos, New System.EventArgs())
        Catch ex As Exception
            ExceptionHandler("frmMain:  cmbTestStress_Click", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the bar list for the chosen tray from column 0 of its BarList rows, taking
    ''' BarsPerTray entries.
    ''' </summary>
    Private Sub cmbTrayNum_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTrayNum.SelectedIndexChanged
        Try
            Dim BarNumSelected As Short
            Dim i As Short

            UpdateTrayImage()

            ' Captured before Items.Clear, which resets the ComboBox SelectedIndex to -1.
            BarNumSelected = cmbBarNum.SelectedIndex

            cmbBarNum.Items.Clear()
            For i = 0 To TraysList(cmbTrayNum.SelectedIndex).BarsPerTray - 1
                cmbBarNum.Items.Add(TraysList(cmbTrayNum.SelectedIndex).BarList.Rows(i).Item(0))
            Next

            ' Keeps the previous bar when it still exists. Example: bar index 7 with a new 5-bar
            ' tray gives 7 > 4, so index 0 is selected.
            If BarNumSelected >= 0 And BarNumSelected <= cmbBarNum.Items.Count - 1 Then
                cmbBarNum.SelectedIndex = BarNumSelected
            Else
                cmbBarNum.SelectedIndex = 0
            End If
        Catch ex As Exception
            ExceptionHandler("frmMain:  cmbTrayNum_Click", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Unloads the gripped bar into the selected tray slot after a series of checks: the bar is
    ''' enabled, the left neighbour is clear, a bar is recorded on the gripper, and the slot is
    ''' empty.
    ''' </summary>
    Private Sub cmdAbort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbort.Click
        Dim i As Short
        Dim objSlider As clsSliderDescription
        Dim NumSliders As Short
        Try

            If fMainFinished = False Or fOpFinished = False Then Exit Sub
            fMainFinished = False
            Dim CurTray As Short = cmbTrayNum.SelectedIndex
            Dim CurBar As Short = cmbBarNum.SelectedIndex

            ' Column 1 of a BarList row is the bar's enable flag, and column 0 is its label.
            If Not CBool(TraysList(CurTray).BarList.Rows(CurBar).Item(1)) Then
                gUserMSGBox("The selected bar is disabled in the Tray Setup. Can not proceed.", MsgBoxStyle.Information, "Barcont")
                Exit Sub

            End If
            ' With IOTraySelection 1, a slider reported at bar CurBar-1 blocks the unload. Bar 0
            ' has no left neighbour, so the check is skipped for it.
            If TraysList(CurTray).IOTraySelection = 1 And CurBar > 0 Then
                If objMotion.GetFirstAvailSlider(cmbTrayNum.SelectedIndex, CurBar - 1) IsNot Nothing Then
                    gUserMSGBox("Can not unload, danger to break the bar to the left of it. Please update the tray map and tray again or change bar selection.", MsgBoxStyle.SystemModal, "Barcont")
                    Exit Sub
                End If
            End If
            'always assume that the bar is loaded
            If (objMotion.CurrentState And 1) = 0 Or objMotion.CurrentSlider Is Nothing Then
                ' If the user proceeds, CurrentState is replaced by 1 alone, clearing other bits.
                ' One slider record is then made per row with outcome 1, but only for rows whose
                ' HdEnable is set; the other rows get Nothing.
                If gUserMSGBox("Warning! Software shows that there is no bar on the vacuum gripper. Click Yes to proceed anyway.", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Barcont") = MsgBoxResult.No Then Exit Sub
                objMotion.CurrentState = 1
                For i = 0 To objMotion.TotalSliders - 1
                    objSlider = New clsSliderDescription
                    objSlider.Tray = cmbTrayNum.SelectedIndex
                    objSlider.RC.X = CurBar
                    objSlider.RC.Y = i
                    objSlider.TestOutComeNumeric = 1
                    If objBar.BarLength(objMotion.BarLength).sliderids(i).HdEnable Then
                        objMotion.SetCurRowSlider(i, objSlider)
                    Else
                        objMotion.SetCurRowSlider(i, Nothing)
                    End If
                    objSlider = Nothing

                Next
                ' Passing -1, -1 picks the first available slider from the rows just built.
                objMotion.CurrentSlider = objMotion.GetFirstAvailSlider(-1, -1)
            End If

            ' NumSliders is read after this call; a positive value means the tray map already
            ' shows sliders in the target slot.
            objMotion.CalculateNumberofSliders(cmbTrayNum.SelectedIndex, cmbBarNum.SelectedIndex, NumSliders, 0, -1, 0)
            If NumSliders > 0 Then 'do we want to warn the user that there is an existing bar in this slot?
                If gUserMSGBox("Tray Map indicates that there is a bar already in the tray. Do you still want to unload the bar?", MsgBoxStyle.SystemModal Or MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Barcont") = MsgBoxResult.No Then Exit Sub
            End If
            ' Stamps the target tray and bar onto every present row slider, so the unload records
            ' them at the selected slot.
            For i = 0 To objMotion.TotalSliders - 1
                objSlider = objMotion.GetCurRowSlider(i)
                If objSlider IsNot Nothing Then
                    objSlider.Tray = cmbTrayNum.SelectedIndex
                    objSlider.RC.X = cmbBarNum.SelectedIndex
                End If
                objSlider = Nothing
            Next
            ' Any running quasi-static start is cleared before motion begins. The holding-height
            ' and move-to-slider commands do the same.
            If QST IsNot Nothing Then
                If QST.QuasiParameters.Start Then QST.QuasiParameters.Start = False
            End If

            ' Edge adjustment is bypassed only when the bump check box is unchecked. The Finally
            ' block restores False even if UnloadBar throws.
            objMotion.TempByPassAdjustEdge = chkBumpDuringPickup.CheckState = CheckState.Unchecked
            Try
                objMotion.UnloadBar()
            Finally
                objMotion.TempByPassAdjustEdge = False
            End Try
            ' The tray image is refreshed first so it reflects the unloaded bar, then the position
            ' display is refreshed.
            UpdateTrayImage()
            cmdPos_Click(cmdPos, New System.EventArgs())

        Catch ex As Exception
            ExceptionHandler("frmMain:  cmbAbort_Click", ex, ErrModID)
        End Try
    End Sub
    ''' <summary>
    ''' Calls Rebump(1) without the busy-flag check, then refreshes the position display.
    ''' </summary>
    Private Sub cmdBump1stEdge_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBump1stEdge.Click
        objMotion.Rebump(1)
        cmdPos_Click(cmdPos, New System.EventArgs())
    End Sub

    Private Sub cmdBump2ndEdge_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBump2ndEdge.Click
        objMotion.Rebump(2)
        cmdPos_Click(cmdPos, New System.EventArgs())
    End Sub

    Private Sub cmdCloseForm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCloseForm.Click
        Close()
    End Sub

    Private Sub cmdDefbutton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Stops any quasi-static start, then raises to the holding height.
    ''' </summary>
    Private Sub cmdHoldingHeight_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHoldingHeight.Click
        If fMainFinished = False Or fOpFinished = False Then Exit Sub
        Try
            fMainFinished = False

            fMainFinished = False
            If QST IsNot Nothing Then
                If QST.QuasiParameters.Start Then QST.QuasiParameters.Start = False
            End If
            objMotion.MoveToHoldingHeight()
            cmdPos_Click(cmdPos, New System.EventArgs())
        Catch ex As Exception
            ExceptionHandler("frmMain:  cmDHoldingHeight_Click", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' The slider record carries only the tray and the bar, taken from the selectors. A bar
    ''' disabled in Tray Setup stops the move before any motion.
    ''' </summary>
    Private Sub cmdMoveToBAr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMoveToBAr.Click
        Dim objSlider As New clsSliderDescription
        Try

            If fMainFinished = False Or fOpFinished = False Then Exit Sub
            fMainFinished = False

            objSlider.Tray = cmbTrayNum.SelectedIndex
            objSlider.RC.X = cmbBarNum.SelectedIndex
            If Not CBool(TraysList(objSlider.Tray).BarList.Rows(cmbBarNum.SelectedIndex).Item(1)) Then
                gUserMSGBox("The selected bar is disabled in the Tray Setup. Can not proceed.", MsgBoxStyle.OkOnly, "Barcont")
                Exit Sub

            End If
            objMotion.MoveToBar(objSlider, True, False)
            cmdPos_Click(cmdPos, New System.EventArgs())
        Catch ex As Exception
            ExceptionHandler("frmMain:  cmdMoveToBar_Click", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' The busy guard sits outside the Try, so fMainFinished is cleared before any of the checks
    ''' below run.
    ''' </summary>
    Private Sub cmdMoveToSlider_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMoveToSlider.Click
        Dim objSlider As clsSliderDescription

        If fMainFinished = False Or fOpFinished = False Then Exit Sub
        fMainFinished = False

        Try
            ' Without a current slider there is no loaded bar to move along, so the command exits
            ' without a message.
            If objMotion.CurrentSlider Is Nothing Then Exit Sub

            'Any disabled slider will give a nothing slider, so must ckeck against nothing slider
            objSlider = objMotion.GetCurRowSlider(cmbSliderSelect.SelectedIndex)
            If objSlider Is Nothing Then
                gUserMSGBox("Slider " & cmbSliderSelect.Items(cmbSliderSelect.SelectedIndex).ToString & " is disabled.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "Barcont")
            Else
                ' MoveToSlider takes no argument, so the target is passed by setting CurrentSlider
                ' first.
                objMotion.CurrentSlider = objSlider
                If QST IsNot Nothing Then
                    If QST.QuasiParameters.Start Then
                        QST.QuasiParameters.Start = False
                    End If
                End If
                objMotion.MoveToSlider()
            End If

            cmdPos_Click(cmdPos, New System.EventArgs())
        Catch ex As Exception
            ExceptionHandler("frmMain:  cmdMoveToSlider_Click", ex, ErrModID)
        End Try
    End Sub
End Class
