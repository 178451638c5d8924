' Button handlers on the operator form act on the tray and bar picked in the cmbTrayNum(0) and
' cmbBarNum(0) combo boxes: they move to a bar, step between bars, start motion at the first
' available slider, or step to the next slider pair through objMotion. The motion handlers share a
' gate: they return unless both fMainFinished and fOpFinished are True, then clear fOpFinished
' before calling objMotion, so later clicks are ignored until fOpFinished is True again.
' cmdSetTotalBars rebuilds the slider map in objMotion and rewrites one map file per tray, then
' RefreshBarSliderCount recounts the totals for whichever tab is showing. Activation refills the
' bar type and length combos from objMotion and objBar, and closing hides the form unless
' AllowClose is set.
Option Strict Off
Option Explicit On

Imports System.IO

Partial Friend Class frmOperator
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a description holding only the tray and the bar (RC.X) and hands it to MoveToBar. The
    ''' bar must be enabled in column 1 of its tray's BarList row.
    ''' </summary>
    Private Sub cmdMoveToBAr_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdMoveToBAr.Click
        Dim objSD As New clsSliderDescription
        Try
            If fMainFinished = False Or fOpFinished = False Then Exit Sub
            fOpFinished = False
            Dim i As Short = cmbTrayNum(0).SelectedIndex
            ' Column 1 of each BarList row is read as the bar's enable flag, converted with CBool.
            If Not CBool(TraysList(i).BarList.Rows(cmbBarNum(0).SelectedIndex)(1)) Then
                gUserMSGBox("The selected bar is disabled in the Tray Setup. Can not proceed.")
                Exit Sub
            End If
            objSD.Tray = i
            objSD.RC.X = cmbBarNum(0).SelectedIndex
            objMotion.MoveToBar(objSD, True, False)
        Catch ex As Exception
            ExceptionHandler("cmdMoveToBar_Click", ex, ErrModID)
        End Try
    End Sub
    ''' <summary>
    ''' Advances the bar selection by one and writes both indices back to the combos, so the screen
    ''' matches the bar being moved to.
    ''' </summary>
    Private Sub cmdNextBar_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdNextBar.Click
        Dim objSD As New clsSliderDescription
        Try
            If fMainFinished = False Or fOpFinished = False Then Exit Sub
            fOpFinished = False
            objSD.Tray = cmbTrayNum(0).SelectedIndex
            objSD.RC.X = cmbBarNum(0).SelectedIndex
            ' The index stops at the tray's last bar: with BarsPerTray 10, bar 9 stays 9 and the
            ' click re-moves to the same bar.
            If objSD.RC.X < TraysList.Item(objSD.Tray).BarsPerTray - 1 Then objSD.RC.X = objSD.RC.X + 1
            cmbBarNum(0).SelectedIndex = objSD.RC.X
            cmbTrayNum(0).SelectedIndex = objSD.Tray
            ' Column 1 is converted implicitly under Option Strict Off; for a disabled bar the
            ' selection still changes but no move is made.
            If TraysList(objSD.Tray).BarList.Rows(objSD.RC.X)(1) Then objMotion.MoveToBar(objSD, True, False)
        Catch ex As Exception
            ExceptionHandler("cmdNextBar_Click", ex, ErrModID)
        End Try
    End Sub
    ''' <summary>
    ''' Mirror of cmdNextBar_Click, clamped at bar 0 instead of the last bar.
    ''' </summary>
    Private Sub cmdPrevBar_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdPrevBar.Click
        Dim objSD As New clsSliderDescription
        Try
            If fMainFinished = False Or fOpFinished = False Then Exit Sub
            fOpFinished = False
            objSD.Tray = cmbTrayNum(0).SelectedIndex
            objSD.RC.X = cmbBarNum(0).SelectedIndex
            ' Bar 0 stays 0, so a click on the first bar repeats the move to it.
            If objSD.RC.X > 0 Then objSD.RC.X = objSD.RC.X - 1
            cmbBarNum(0).SelectedIndex = objSD.RC.X
            cmbTrayNum(0).SelectedIndex = objSD.Tray
            If TraysList(objSD.Tray).BarList.Rows(objSD.RC.X)(1) Then objMotion.MoveToBar(objSD, True, False)
        Catch ex As Exception
            ExceptionHandler("cmdPrevBar_Click", ex, ErrModID)
        End Try
    End Sub
    ''' <summary>
    ''' Moves the arm down by Find1ContactMaxDistance only while axis 3 plus that distance stays
    ''' below HoldingHeight. Example: position 2, distance 5, holding 10 gives 7 &lt; 10, so it
    ''' moves 5. With position 6 the sum is 11, so it goes to holding height instead.
    ''' </summary>
    Private Sub cmdRestart_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdRestart.Click
        Try
            If objCont.CurrentPos(3) + objTester.Find1ContactMaxDistance < objCont.HoldingHeight Then
                objCont.MoveDown(objTester.Find1ContactMaxDistance)
            Else
                objMotion.MoveToHoldingHeight()
                gUserMSGBox("The arm has reached holding height already.")
            End If

        Catch ex As Exception
            ExceptionHandler("cmdRestart_Click ", ex, ErrModID)
        End Try
    End Sub
    ''' <summary>
    ''' Clears PxTargetY and homes PxStage to 0 before ProbePxAlign runs, so a failed alignment
    ''' (non-zero return) leaves the saved target at 0.
    ''' </summary>
    Private Sub cmdSavePxAlignTarget_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdSavePxAlignTarget.Click
        Try
            objTester.PxTargetY = 0
            PxStage.MoveToPos(0)
            ' The target is the negated pixel offset scaled down: CurProbePxTarget 12 with
            ' ProbeAlignScale 4 stores -3.
            If objMotion.ProbePxAlign() = 0 Then objTester.PxTargetY = -objMotion.CurProbePxTarget / objTester.ProbeAlignScale
            objMotion.CurProbePxTarget = 0
            ' The offset is cleared and the setup file written before the video overlay is redrawn
            ' at the new Y.
            objTester.WriteToSetupFile()
            objVideo.ShowTarget(-1, objTester.PxTargetY)
        Catch ex As Exception
            ExceptionHandler("cmdRememberModel", ex, ErrModID)
        End Try
    End Sub
    Private Sub cmdSelectSliderPair_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdSelectSliderPair.Click
        Try
            If fMainFinished = False Or fOpFinished = False Then Exit Sub
            fOpFinished = False
            Dim StepNSliders As Short
            Dim i As Short
            If objTester.ProbesAvailable = 3 Then StepNSliders = objTester.StepNSliders Else StepNSliders = objTester.StepNSliders \ 2
            If StepNSliders < 1 Then StepNSliders = 1
            If objMotion.CurrentSlider Is Nothing Then Exit Sub
            ' Scans forward from the current row plus the step and wraps with Mod. Example:
            ' TotalSliders 8, current row 6, step 2 makes i run 8 to 13, which checks rows 0 to 5.
            ' The current row is not checked again, and if no row holds a slider, CurrentSlider is
            ' left as it was.
            For i = objMotion.CurrentSlider.RC.Y + StepNSliders To objMotion.CurrentSlider.RC.Y + objMotion.TotalSliders - 1
                If objMotion.GetCurRowSlider(i Mod objMotion.TotalSliders) IsNot Nothing Then
                    objMotion.CurrentSlider = objMotion.GetCurRowSlider(i Mod objMotion.TotalSliders)
                    Exit For
                End If
            Next
            ' The labels are updated for the new slider before the probe is lifted (UnProbe),
            ' moved to the slider and the loop closed, in that order.
            ShowCurrentConactChannels()
            objMotion.UnProbe(1)
            objMotion.MoveToSlider()
            objMotion.CloseLoop()
            ' Clears the stored alignment value and both channel touchdown values so the new pair
            ' starts fresh.
            OldProbeAlignValue = 0
            CH0TouchDown = 0
            CH1TouchDown = 0
        Catch ex As Exception
            ExceptionHandler("cmdSelectSliderPair_Click", ex, ErrModID)
        End Try
    End Sub
    ''' <summary>
    ''' Labels which slider row each channel contacts, based on the probe count. Any other count
    ''' leaves the labels as they are.
    ''' </summary>
    Private Sub ShowCurrentConactChannels()
        Try
            If objMotion.CurrentSlider Is Nothing Then Exit Sub
            If objTester.ProbesAvailable = 3 Then
                ' With 3 probes the channels pair on an even and an odd row: row 5 shows CH0 (4)
                ' and CH1 (5).
                lblCHSlider(0).Text = "CH0 (" & (2 * (objMotion.CurrentSlider.RC.Y \ 2)).ToString & ")"
                lblCHSlider(1).Text = "CH1 (" & (2 * (objMotion.CurrentSlider.RC.Y \ 2) + 1).ToString & ")"
            ElseIf objTester.ProbesAvailable = 2 Then
                ' With 2 probes the first label shows CH1 on the current row and the second shows
                ' CH0 on the row before: row 5 shows CH1 (5), CH0 (4).
                lblCHSlider(0).Text = "CH1 (" & (objMotion.CurrentSlider.RC.Y).ToString & ")"
                lblCHSlider(1).Text = "CH0 (" & (objMotion.CurrentSlider.RC.Y - 1).ToString & ")"
            ElseIf objTester.ProbesAvailable = 1 Then
                ' With 1 probe CH0 is on the current row and CH1 on the next: row 5 shows CH0 (5),
                ' CH1 (6).
                lblCHSlider(0).Text = "CH0 (" & (objMotion.CurrentSlider.RC.Y).ToString & ")"
                lblCHSlider(1).Text = "CH1 (" & (objMotion.CurrentSlider.RC.Y + 1).ToString & ")"
            End If
        Catch ex As Exception
            ExceptionHandler("ShowCurrentConactChannels", ex, ErrModID)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the slider map from the bar count typed by the operator and writes one map file per
    ''' tray. A non-numeric entry makes Short.Parse throw into the handler before any file is
    ''' opened.
    ''' </summary>
    Private Sub cmdSetTotalBars_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdSetTotalBars.Click
        Dim BarIndex As Short

        Dim SliderIndex As Short
        Dim TotBars As Short

        Dim objCurSlider As clsSliderDescription

        Dim CurTrayNum As Short = -1
        Dim sw As BinaryWriter = Nothing

        Try
            TotBars = Short.Parse(txtTotalBArs.Text)

            Dim i As Short
            Dim j As Short
            ' i is a global bar index across all TrayTypes(0) trays. With BarsPerTray 10, i = 23
            ' gives tray j = 2 (file 3.txt) and BarIndex 3.
            For i = 0 To TrayTypes(0).NumberOfTrays * TrayTypes(0).BarsPerTray - 1
                j = i \ TrayTypes(0).BarsPerTray
                ' A tray change closes the previous writer and opens the next tray's file, so each
                ' file gets only its own tray's entries.
                If CurTrayNum <> j + 1 Then
                    If sw IsNot Nothing Then sw.Close()
                    sw = New BinaryWriter(File.OpenWrite(AppDataPath & "\Trays\" & CStr(j + 1) & ".txt"))
                    CurTrayNum = j + 1
                End If
                BarIndex = i Mod TrayTypes(0).BarsPerTray

                For SliderIndex = 0 To objBar.BarLength(objMotion.BarLength).NSLIDERS - 1
                    objCurSlider = New clsSliderDescription
                    objCurSlider.Tray = j
                    With objCurSlider
                        .RC = New Drawing.Point(BarIndex, SliderIndex)
                        ' A slider is present only if its bar falls in the TotBars bars starting
                        ' at the first bar of tray IOTraySelection and its slider id is HdEnable.
                        ' Example: BarsPerTray 10, IOTraySelection 1 and TotBars 5 accept i from
                        ' 10 to 14.
                        If (i >= TrayTypes(0).IOTraySelection * TrayTypes(0).BarsPerTray) And _
                            (i <= TotBars - 1 + TrayTypes(0).BarsPerTray * TrayTypes(0).IOTraySelection) And _
                            objBar.BarLength(objMotion.BarLength).sliderids(SliderIndex).HdEnable = True Then
                            .TestOutComeNumeric = 1
                            ' This reads the enable flag from TrayTypes(0).BarList, while other
                            ' handlers read TraysList. Enabled bars keep the slider object;
                            ' disabled bars store Nothing and are written to the file as absent.
                            If TrayTypes(0).BarList.Rows(BarIndex)(1) Then
                                objMotion.SetSlider(j, .RC, objCurSlider)
                                objMotion.UpdateTrayMapFiles(objCurSlider, True, True, sw)
                            Else
                                objMotion.SetSlider(j, .RC, Nothing)
                                objMotion.UpdateTrayMapFiles(objCurSlider, True, False, sw)
                            End If
                        Else
                            objMotion.SetSlider(j, .RC, Nothing)
                            objMotion.UpdateTrayMapFiles(objCurSlider, True, False, sw)
                        End If
                    End With
                Next SliderIndex
            Next i
            ' Trays past the TrayTypes(0) count are cleared, each slider set to Nothing and
            ' written as absent. One description object is reused, with its Tray and RC
            ' overwritten on each pass.
            objCurSlider = New clsSliderDescription
            For i = TrayTypes(0).NumberOfTrays To TraysList.Count - 1
                If CurTrayNum <> i + 1 Then
                    If sw IsNot Nothing Then sw.Close()
                    sw = New BinaryWriter(File.OpenWrite(AppDataPath & "\Trays\" & CStr(i + 1) & ".txt"))
                    CurTrayNum = i + 1
                End If
                objCurSlider.Tray = i
                For BarIndex = 0 To TraysList(i).BarsPerTray - 1
                    objCurSlider.RC.X = BarIndex
                    For SliderIndex = 0 To objBar.BarLength(objMotion.BarLength).NSLIDERS - 1
                        objCurSlider.RC.Y = SliderIndex
                        objMotion.SetSlider(i, New Drawing.Point(BarIndex, SliderIndex), Nothing)
                        objMotion.UpdateTrayMapFiles(objCurSlider, True, False, sw)
                    Next
                Next
            Next
            ' CurTrayNum is still -1 only when no file was opened, so sw is closed only if it
            ' exists.
            If CurTrayNum <> -1 Then sw.Close()
            ' The map changed, so the counts and tray image are refreshed.
            RefreshBarSliderCount()
            UpdateTrayImage(0)

        Catch ex As Exception
            ExceptionHandler("cmdTotalBars_Click", ex, ErrModID)
        End Try

    End Sub
    Private Sub cmdStart_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdStart.Click
        Try
            If fMainFinished = False Or fOpFinished = False Then Exit Sub
            fOpFinished = False
            Dim BarSlider As clsSliderDescription

            Dim SliderRowIndex As Short
            Dim BarNum As Short = cmbBarNum(0).SelectedIndex
            Dim TraySelectedIndex As Short = cmbTrayNum(0).SelectedIndex
            If Not CBool(TraysList(TraySelectedIndex).BarList.Rows(BarNum)(1)) Then
                gUserMSGBox("The selected bar is disabled in the Tray Setup. Can not proceed.")
                Exit Sub
            End If
            ' With IOTraySelection 1, a bar other than the first is refused while the bar to its
            ' left still has an available slider.
            If TraysList(TraySelectedIndex).IOTraySelection = 1 And BarNum > 0 Then
                If objMotion.GetFirstAvailSlider(cmbTrayNum(0).SelectedIndex, BarNum - 1) IsNot Nothing Then
                    gUserMSGBox("Can not load, danger to break the bar to the left of it. Please update the tray map and tray again or change bar selection.", vbSystemModal)
                    Exit Sub
                End If
            End If
            ' Bit 0 of CurrentState marks a loaded bar. If the operator confirms, the whole state
            ' is reset to 0, not just that bit.
            If (objMotion.CurrentState And 1) Then
                If gUserMSGBox("Warning! The bar is aleady loaded. Click Yes to proceed anyway.", vbQuestion + vbYesNo) = vbNo Then
                    Exit Sub
                Else
                    objMotion.CurrentState = 0
                End If
            End If

            ' Starts at the bar's first available slider. If the map shows none, the operator may
            ' fill every row: HdEnable rows get a slider with outcome 1 and the others get
            ' Nothing, and then the lookup is repeated.
            objMotion.CurrentSlider = objMotion.GetFirstAvailSlider(cmbTrayNum(0).SelectedIndex, cmbBarNum(0).SelectedIndex)
            If objMotion.CurrentSlider Is Nothing Then
                If gUserMSGBox("The bar is not present in the tray, according to the tray map. Do you want to proceed?", vbQuestion + vbYesNo) = vbYes Then
                    For SliderRowIndex = 0 To objMotion.TotalSliders - 1
                        BarSlider = New clsSliderDescription
                        BarSlider.Tray = TraySelectedIndex
                        BarSlider.RC = New Drawing.Point(CShort(BarNum), SliderRowIndex)
                        BarSlider.TestOutComeNumeric = 1
                        If objBar.BarLength(objMotion.BarLength).sliderids(SliderRowIndex).HdEnable Then
                            objMotion.SetSlider(BarSlider.Tray, BarSlider.RC, BarSlider)
                        Else
                            objMotion.SetSlider(BarSlider.Tray, BarSlider.RC, Nothing)
                        End If
                        BarSlider = Nothing
                    Next
                    objMotion.CurrentSlider = objMotion.GetFirstAvailSlider(cmbTrayNum(0).SelectedIndex, cmbBarNum(0).SelectedIndex)
                Else
                    Exit Sub
                End If
            Else
                For SliderRowIndex = 0 To objMotion.TotalSliders - 1
                    BarSlider = objMotion.GetSlider(TraySelectedIndex, New Drawing.Point(CShort(BarNum), SliderRowIndex))
                Next
            End If
            ' Motion starts in mode 0 and moves to the slider. The serial number label and tray
            ' image are updated only after that move.
            objMotion.StartMotion(0)
            objMotion.MoveToSlider()
            lblSerialNumber.Text = objMotion.CurSN
            UpdateTrayImage(0)
        Catch ex As Exception
            ExceptionHandler("cmdStart_Click", ex, ErrModID)
        End Try
    End Sub
    Private Sub cmdViewSliderMap_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdViewSliderMap.Click
        Try
            ' Reuses the single frmTrayMap instance unless it was never made or has been disposed.
            If gfTrayMap Is Nothing OrElse gfTrayMap.IsDisposed Then gfTrayMap = New frmTrayMap
            gfTrayMap.ShowForSort = False
            gfTrayMap.Show()
            ' Shows the slider view (True) with the tray count. The tray-map handler below passes
            ' False, -1, -1 to the same call.
            gfTrayMap.ShowSliderMap(True, TraysList.Count, -1)
        Catch ex As Exception
            ExceptionHandler("cmdViewSliderMap_Click", ex, ErrModID)
        End Try
    End Sub
    Private Sub cmdViewTrayMap_Click(eventSender As Object, eventArgs As EventArgs) Handles cmdViewTrayMap.Click
        Try
            If gfTrayMap Is Nothing OrElse gfTrayMap.IsDisposed Then gfTrayMap = New frmTrayMap
            gfTrayMap.ShowForSort = False
            gfTrayMap.Show()
            gfTrayMap.ShowSliderMap(False, -1, -1)
        Catch ex As Exception
            ExceptionHandler("cmdViewTrayMap_Click", ex, ErrModID)
        End Try
    End Sub

    Private Sub frmOperator_Activated(eventSender As Object, eventArgs As EventArgs) Handles Me.Activated
        ' AlreadyActivated is set only when a refresh throws, so the next activation skips the
        ' refresh once and clears the flag.
        Static AlreadyActivated As Boolean = False
        If AlreadyActivated Then AlreadyActivated = False : Exit Sub
        Try
            tmrFlash.Enabled = True
            tmrUpdateForm.Enabled = True
            StartConfirm = False
            FillOutBarLabels()
            ' RefreshBarLengths runs first so objMotion.BarLength points to a listed length before
            ' the combo index is worked out from it.
            RefreshBarLengths()
            ' A stored type index is applied only if the combo box has that many entries. The length
            ' is selected at its listed position.
            If objMotion.BarType < cmbBarType.Items.Count Then cmbBarType.SelectedIndex = objMotion.BarType
            ' The combo position is the number of enabled lengths before BarLength. With flags T,
            ' F, T, T and BarLength 3, Take(3) holds 2 enabled entries, so index 2 is selected.
            cmbBarLengthType.SelectedIndex = objBar.BarLength.Take(objMotion.BarLength).Count(Function(b) b.BUTTONENABLE)
            RefreshBarSliderCount()
        Catch ex As Exception
            ExceptionHandler("Activate", ex, ErrModID)
            AlreadyActivated = True
        End Try

    End Sub
    ''' <summary>
    ''' Recounts bars and sliders only when the special tab or the operator tab is showing. After
    ''' each CalculateNumberofSliders call, SliderCount is read as that call's result.
    ''' </summary>
    Public Sub RefreshBarSliderCount()
        Try
            Dim SliderCount As Short
            Dim i As Short
            Dim j As Short
            Dim TotBars As Integer
            Dim PartBar As Short
            ' Special tab: counts bars across all trays that have at least one slider.
            If TabMoreFeatures.SelectedTab Is tbPNLSpecial Then
                For i = 0 To TraysList.Count - 1
                    For j = 0 To TraysList.Item(i).BarsPerTray - 1
                        objMotion.CalculateNumberofSliders(i, j, 0, SliderCount, -1, 0)
                        If SliderCount > 0 Then PartBar += 1
                    Next
                Next
                lblSlidersSort.Text = CStr(PartBar) & " "
            ElseIf TabMoreFeatures.SelectedTab Is tbPNLoperator Then
                ' Start type 0 counts bars in the TrayTypes(0) trays. Other start types count bars
                ' in the trays after them, filtered by outcome: combo index 0 passes -2, and index
                ' n passes n-1.
                If cmbStartType.SelectedIndex = 0 Then
                    For i = 0 To TrayTypes(0).NumberOfTrays - 1
                        For j = 0 To TraysList.Item(i).BarsPerTray - 1
                            objMotion.CalculateNumberofSliders(i, j, 0, SliderCount, 1, CShort(cmbStartType.SelectedIndex))
                            If SliderCount > 0 Then TotBars = TotBars + 1
                        Next
                    Next
                    ' Tray and bar -1 give the overall slider count, which is shown as the total.
                    objMotion.CalculateNumberofSliders(-1, -1, 0, SliderCount, 1, cmbStartType.SelectedIndex)
                Else
                    For i = TrayTypes(0).NumberOfTrays To TraysList.Count - 1
                        For j = 0 To TraysList.Item(i).BarsPerTray - 1
                            If cmbTestOutcome.SelectedIndex = 0 Then
                                objMotion.CalculateNumberofSliders(i, j, 0, SliderCount, -2, cmbStartType.SelectedIndex)
                            Else
                                objMotion.CalculateNumberofSliders(i, j, 0, SliderCount, cmbTestOutcome.SelectedIndex - 1, cmbStartType.SelectedIndex)
                            End If
                            If SliderCount > 0 Then TotBars = TotBars + 1
                        Next
                    Next
                    If cmbTestOutcome.SelectedIndex = 0 Then
                        objMotion.CalculateNumberofSliders(-1, -1, 0, SliderCount, -2, 1)
                    Else
                        objMotion.CalculateNumberofSliders(-1, -1, 0, SliderCount, CShort(cmbTestOutcome.SelectedIndex - 1), 1)
                    End If
                End If
                lblTotalBars.Text = CStr(TotBars) & " "
                lblTotalSliders.Text = CStr(SliderCount) & " "
            End If
        Catch ex As Exception
            ExceptionHandler("RefreshBarSliderCount", ex, ErrModID)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the length list from the enabled objBar entries and keeps objMotion.BarLength on a
    ''' listed entry. If no entry is enabled, FindIndex gives -1 and that is stored.
    ''' </summary>
    Private Sub RefreshBarLengths()
        Try
            Dim Index As Short
            Dim i As Short
            Index = objMotion.BarLength
            cmbBarLengthType.Items.Clear()
            For i = 0 To objBar.BarLength.Count - 1
                ' Only lengths with BUTTONENABLE are listed, so a combo position counts only the
                ' listed objBar entries before it.
                If objBar.BarLength(i).BUTTONENABLE Then cmbBarLengthType.Items.Add(objBar.BarLength(i).BarName)
            Next i
            ' A stored length that is not listed falls back to the first listed one.
            If Not objBar.BarLength(Index).BUTTONENABLE Then Index = objBar.BarLength.FindIndex(Function(b) b.BUTTONENABLE)
            ' BarLength is assigned only when it changes.
            If objMotion.BarLength <> Index Then objMotion.BarLength = Index
        Catch ex As Exception
            ExceptionHandler("RefreshBarLengths", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Every KeyDown on the form goes to ProcessAccelerator together with the current Shift state.
    ''' </summary>
    Public Sub DefaultProcessAccel(eventSender As Object, eventArgs As KeyEventArgs) Handles Me.KeyDown
        ProcessAccelerator(Me, eventArgs.KeyCode, My.Computer.Keyboard.ShiftKeyDown)
    End Sub
    ''' <summary>
    ''' Saves the form position to objTester on every close attempt. Unless AllowClose is set, the
    ''' close is cancelled and ToggleForm(False, 0) is called instead; otherwise NID is hidden and
    ''' disposed.
    ''' </summary>
    Private Sub frmOperator_FormClosing(eventSender As Object, eventArgs As FormClosingEventArgs) Handles Me.FormClosing
        Try
            StartConfirm = False
            objTester.tfopleft = Me.Left
            objTester.tfoptop = Me.Top
            If AllowClose Then
                NID.Visible = False
                NID.Dispose()
            Else
                ToggleForm(False, 0)
                eventArgs.Cancel = True
            End If
        Catch ex As Exception
            ExceptionHandler("Unload", ex, ErrModID)
        End Try

    End Sub
End Class
