' Shows and edits which slider slots on each tray bar hold a slider and what test outcome each
' slider carries, using two grids. The tray view has one row per bar and a checkbox and label
' column pair per tray; the bar view lists every slider slot of the bar chosen in the tray and bar
' combos. Each edit changes slider objects held by objMotion and queues the affected (bar, tray)
' point in UpdateList. SynchUpdateListToFiles then rewrites each queued bar into its tray's file
' and empties the queue, and the grids are rebuilt. While code fills a grid, its Tag is set so
' that the value-changed and width-changed handlers ignore those programmatic edits.
Option Explicit On

Imports BarSN.clsTrayType


Partial Friend Class frmTrayMap
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prefix passed to ExceptionHandler with each handler's own name, so logged errors show which
    ''' form raised them.
    ''' </summary>
    Private Const ErrModID As String = "frmTrayMap: "


    ''' <summary>
    ''' Set while FillOutTrayLabels rebuilds the tray combo; UpdateTrayView returns early while it
    ''' is True.
    ''' </summary>
    Private UpdatingcmbTrayNum As Boolean
    ''' <summary>
    ''' Set by Activated and cleared by Deactivate and FormClosing; UpdateCurView does nothing while
    ''' it is False, so combo changes made during Load do not redraw the grids.
    ''' </summary>
    Public FormShown As Boolean
    Private lShowCurrentRow As Boolean
    ''' <summary>
    ''' When True, the outcome combo holds only SELECTED, outcome filters pass -1, and cmdSetTOut
    ''' stays enabled.
    ''' </summary>
    Public ShowForSort As Boolean
    ''' <summary>
    ''' Indexed (bar, tray) and sized in FillTrayMapDG; True paints both cells of that tray's column
    ''' pair light yellow in the tray view.
    ''' </summary>
    Private BarsMarked(,) As Boolean
    ''' <summary>
    ''' One entry per slider slot of the shown bar, rebuilt in UpdateBarView; True when that
    ''' slider's outcome equals the outcome selected in the combo.
    ''' </summary>
    Private SlidersMarked() As Boolean
    ''' <summary>
    ''' Source of the tray grid: columns 2k and 2k+1 are the checkbox and label of tray k, and rows
    ''' are bars. For example, tray 2 uses columns 4 and 5.
    ''' </summary>
    Private dtTrayMap As New DataTable
    ''' <summary>
    ''' Rows shown in the bar grid through SliderViewItemBindingSource, one per slider slot and
    ''' refilled by UpdateBarView.
    ''' </summary>
    Private lBarmap As New List(Of SliderViewItem)
    ''' <summary>
    ''' Parallel to cmbTestOutcome's items: entry i is the numeric outcome for combo item i. It is
    ''' rebuilt only in test mode.
    ''' </summary>
    Private varCMBSliderOutcome As List(Of Short)
    ''' <summary>
    ''' Purpose table from the first tray type. UpdateBarView looks up a row by the numeric outcome
    ''' itself, so it relies on row index matching the outcome value.
    ''' </summary>
    Private PurposeCol As New DataTable
    ''' <summary>
    ''' Queue of edited bars as Point(X = bar row, Y = tray index). Duplicates are skipped by most
    ''' callers, and SynchUpdateListToFiles always empties it.
    ''' </summary>
    Private UpdateList As New List(Of Point)

    ''' <summary>
    ''' One bar-view row. Enable is True only when the slot holds a slider whose outcome is 1, and
    ''' bv_CellValueChanged maps the checkbox back to outcome 1 or 0.
    ''' </summary>
    Public Class SliderViewItem
        Property Enable As Boolean = True
        Property SN As String = "UNKNOWN"
        Property Label As String = ""
        Property TOut As String = ""

    End Class

    ''' <summary>
    ''' Values follow cmbShow's item order, because UpdateTrayView casts the combo index straight to
    ''' this type.
    ''' </summary>
    Public Enum eShowOpt As Short
        RoWCol = 0
        SN = 1
        TOut = 2
    End Enum


    ''' <summary>
    ''' Prepares the form for sort or test use, chooses the tab and optionally preselects tray and
    ''' bar. A value of -1 keeps the current selection. Setting the combo indexes raises their
    ''' SelectedIndexChanged handlers, which refill the bar combo and bar view before the tray view
    ''' and counts are refreshed.
    ''' </summary>
    Public Overloads Sub ShowSliderMap(ByVal data As Boolean, Optional ByRef TrayNum As Short = -1, Optional ByRef barnum As Short = -1)
        Dim RC As Point

        Try

            ' The outcome combo is rebuilt in both modes because its contents depend on
            ' ShowForSort, which callers set before this call.
            If ShowForSort Then
                Me.Text = "SORT Map"
                RefreshSliderOutcomeCMB()
            Else
                Me.Text = "TEST Map"
                RefreshSliderOutcomeCMB()
            End If


            If data Then
                TabCtrl.SelectedTab = tbBarView
            Else
                TabCtrl.SelectedTab = tbTrayView
            End If

            ' The tray combo is set before the bar combo so that the bar combo already holds the
            ' chosen tray's bars when barnum is applied.
            If TrayNum >= 0 Then
                cmbTrayNum.SelectedIndex = TrayNum
            End If

            If barnum >= 0 Then
                cmbBarNum.SelectedIndex = barnum

            End If

            UpdateTrayView()

            RefreshStatusBar()


        Catch excep As Exception
            ExceptionHandler(" ShowSliderMAp", excep, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Updates the status-bar counts and percentage for the selected outcome. The bar tab restricts
    ''' the count to the chosen tray and bar, and the tray tab passes -1,-1 to count everything. The
    ''' counts shown are PNLTests and PNLtested as they stand after CalculateNumberofSliders
    ''' returns.
    ''' </summary>
    Public Sub RefreshStatusBar()

        Dim PNLTests As Short
        Dim PNLtested As Short
        Dim varOutCome As Short

        Try
            ' Sort mode has no outcome list, so -1 is passed as the outcome filter instead of
            ' indexing varCMBSliderOutcome.
            If ShowForSort Then
                varOutCome = -1
            Else
                varOutCome = varCMBSliderOutcome(cmbTestOutcome.SelectedIndex)
            End If

            If TabCtrl.SelectedTab Is tbBarView Then
                objMotion.CalculateNumberofSliders(CShort(cmbTrayNum.SelectedIndex), CShort(cmbBarNum.SelectedIndex), PNLTests, PNLtested, varOutCome, 0)
            Else
                objMotion.CalculateNumberofSliders(-1, -1, PNLTests, PNLtested, varOutCome, 0)
            End If

            sbPNLTOCount.Text = CStr(PNLtested)
            sbPNLTotalCount.Text = CStr(PNLTests)

            ' Guards the division: for example, 25 matching of 200 shows 12.500, while zero slots
            ' shows a fixed 000.000.
            If PNLTests > 0 Then
                sbPNLPercQuant.Text = (100 * PNLtested / PNLTests).ToString("F3")
            Else
                sbPNLPercQuant.Text = "000.000"
            End If

        Catch excep As Exception
            ExceptionHandler("RefreshStatusBar", excep, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Total bar count over all trays, found by summing BarsPerTray. For example, three trays of 10
    ''' bars give 30.
    ''' </summary>
    Private Function AllBars() As Short
        Dim x As Short
        Dim index As Short
        Dim i As Short
        For i = 0 To TraysList.Count - 1
            index += TraysList(i).BarsPerTray
        Next i


        AllBars = index
    End Function

    ''' <summary>
    ''' Rebuilds the tray combo as "1".."N" for the N trays plus a final ARM entry at index N, then
    ''' restores the earlier selection when it is still in range. For example, a previous index of 4
    ''' with only 3 trays (items 0..3) falls back to 0.
    ''' </summary>
    Public Sub FillOutTrayLabels()
        Dim CurMaxTrayNum As Short
        Dim lastCMBtrayVal As Short
        Dim lastcmbBarnum As Short
        Dim x As Short

        Try
            lastCMBtrayVal = CShort(cmbTrayNum.SelectedIndex)
            lastcmbBarnum = CShort(cmbBarNum.SelectedIndex)

            UpdatingcmbTrayNum = True
            cmbTrayNum.Items.Clear()

            For x = 0 To TraysList.Count - 1
                cmbTrayNum.Items.Add(CStr(1 + x))
            Next x

            cmbTrayNum.Items.Add("ARM")

            UpdatingcmbTrayNum = False

            If lastCMBtrayVal >= 0 And lastCMBtrayVal < cmbTrayNum.Items.Count Then
                cmbTrayNum.SelectedIndex = lastCMBtrayVal
            Else
                cmbTrayNum.SelectedIndex = 0
            End If

        Catch excep As Exception
            ExceptionHandler("FillOutTrayLabels", excep, ErrModID)
        End Try


    End Sub

    ''' <summary>
    ''' A new bar rebuilds the outcome combo and reloads the slider list for that bar.
    ''' </summary>
    Private Sub cmbBarNum_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbBarNum.SelectedIndexChanged
        Try


            RefreshSliderOutcomeCMB()
            UpdateBarView()

        Catch excep As Exception
            ExceptionHandler("cmbBarNum_click", excep, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Redraws whichever grid is on the active tab, but only once the form has been activated.
    ''' </summary>
    Sub UpdateCurView()

        If Not FormShown Then Exit Sub
        If TabCtrl.SelectedTab Is tbTrayView Then
            UpdateTrayView()
        Else
            UpdateBarView()
        End If

    End Sub

    Private Sub cmbShow_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbShow.SelectedIndexChanged
        Dim x As Short
        Try
            ' The chosen display mode is stored on objTester, and Load restores it from there on
            ' the next opening.
            objTester.DefaultShowSliderMap = CShort(cmbShow.SelectedIndex)
            UpdateCurView()
        Catch excep As Exception
            ExceptionHandler("cmbShow_Click", excep, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the outcome name into the status-bar labels and redraws the view with the new
    ''' highlight. In test mode, Set outcome is disabled when the selected outcome value is 0.
    ''' </summary>
    Private Sub cmbTestOutcome_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTestOutcome.SelectedIndexChanged
        Dim x As Short

        Try
            sbPNLTOLabel.Text = cmbTestOutcome.Text
            sbPNLPercLabel.Text = cmbTestOutcome.Text & " %"
            UpdateCurView()

            If ShowForSort Then
                cmdSetTOut.Enabled = True
            Else
                cmdSetTOut.Enabled = (varCMBSliderOutcome(cmbTestOutcome.SelectedIndex) <> 0)

            End If
        Catch excep As Exception
            ExceptionHandler(" cmbTestOutcome_Click", excep, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Refills the bar combo for the chosen tray. An index at or past TraysList.Count is the ARM
    ''' entry and gets a single ARM bar; otherwise the bar names come from column 0 of each BarList
    ''' row. The previous bar index is kept if it still fits.
    ''' </summary>
    Private Sub cmbTrayNum_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTrayNum.SelectedIndexChanged
        Dim x As Short
        Dim index As Short
        Dim TrayValue, LastCMBBarNumVal As Short

        Try
            TrayValue = CShort(cmbTrayNum.SelectedIndex)
            LastCMBBarNumVal = CShort(cmbBarNum.SelectedIndex)


            cmbBarNum.Items.Clear()
            If TrayValue >= TraysList.Count Then
                cmbBarNum.Items.Add("ARM")
            Else

                With TraysList(TrayValue)
                    For index = 0 To .BarsPerTray - 1
                        cmbBarNum.Items.Add(.BarList.Rows(index).Item(0))
                    Next index
                End With
            End If

            If LastCMBBarNumVal >= 0 And LastCMBBarNumVal < cmbBarNum.Items.Count Then
                cmbBarNum.SelectedIndex = LastCMBBarNumVal
            Else
                cmbBarNum.SelectedIndex = 0
            End If


            If TabCtrl.SelectedTab Is tbBarView Then
                UpdateBarView()
            End If

        Catch excep As Exception
            ExceptionHandler("cmbTrayNum_Click", excep, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds lBarmap for the chosen tray and bar, with one item per slot up to
    ''' objMotion.TotalSliders. It recomputes the highlight flags, rebinds the grid, and restores
    ''' the user's selection and scroll position, which rebinding resets.
    ''' </summary>
    Private Sub UpdateBarView()

        Dim LastCMBTrayNumVal As Short
        Dim LastCMBBarNumVal As Short
        Dim var2 As Short
        Dim MaxSliders As Short
        Dim CurSliders As Short
        Dim curslider As clsSliderDescription
        Dim thisLabel As String
        Dim x, xrows As Short
        Dim PurpCol As DataTable
        Dim cursliderId As clsBar.sldID

        Dim slider As SliderViewItem


        Try
            ' A non-empty Tag means a rebuild is already in progress; it also makes
            ' bv_CellValueChanged ignore the edits the rebinding causes.
            If Not bv.Tag Is Nothing Then Exit Sub

            LastCMBTrayNumVal = CShort(cmbTrayNum.SelectedIndex)
            LastCMBBarNumVal = CShort(cmbBarNum.SelectedIndex)


            lBarmap.Clear()
            bv.Tag = "Updating"


            ReDim SlidersMarked(objMotion.TotalSliders - 1)


            For x = 0 To objMotion.TotalSliders - 1

                ' A tray index past the last tray is the ARM entry, whose sliders come from the
                ' current row rather than from a tray position.
                If LastCMBTrayNumVal > TraysList.Count - 1 Then
                    curslider = objMotion.GetCurRowSlider(x)
                Else
                    curslider = objMotion.GetSlider(LastCMBTrayNumVal, New Point(LastCMBBarNumVal, x))
                End If
                slider = New SliderViewItem

                slider.Enable = (Not (curslider Is Nothing) AndAlso curslider.TestOutComeNumeric = 1)
                slider.Label = objBar.BarLength(objMotion.BarLength).sliderids(x).HdLabel.ToString

                If Not curslider Is Nothing Then
                    slider.SN = curslider.SliderSerialNumber.Trim
                    ' The display text is taken from PurposeCol, which UpdateTrayView or
                    ' SynchUpdateListToFiles must already have filled.
                    slider.TOut = CStr(PurposeCol.Rows(curslider.TestOutComeNumeric).Item("DispV"))
                    SlidersMarked(x) = curslider.TestOutComeNumeric = varCMBSliderOutcome(cmbTestOutcome.SelectedIndex)
                Else
                    slider.SN = ""
                    SlidersMarked(x) = False
                    slider.TOut = ""
                End If
                lBarmap.Add(slider)
                curslider = Nothing
            Next x

            Dim SelectedCellPoints As New List(Of Point)
            Dim FDSRI As Integer


            FDSRI = bv.FirstDisplayedScrollingRowIndex

            ' Selected cells are kept as (row, column) points so they can be reselected after
            ' ResetBindings; restoring stops at the first point whose row no longer exists.
            For Each dc As DataGridViewCell In bv.SelectedCells
                SelectedCellPoints.Add(New Point(dc.RowIndex, dc.ColumnIndex))
            Next


            SliderViewItemBindingSource.ResetBindings(False)

            For Each RC As Point In SelectedCellPoints
                If RC.X >= bv.Rows.Count Then Exit For
                bv.Rows(RC.X).Cells(RC.Y).Selected = True

            Next
            If FDSRI >= 0 Then
                bv.FirstDisplayedScrollingRowIndex = FDSRI
            End If

            RefreshStatusBar()

        Catch excep As Exception
            ExceptionHandler("UpdateBarView", excep, ErrModID)
        Finally
            bv.Tag = Nothing
        End Try

    End Sub


    ''' <summary>
    ''' Writes every (bar, tray) cell of dtTrayMap. The checkbox shows whether the bar has any
    ''' slider slots counted, and the label follows cmbShow: generated row/col label, serial of the
    ''' first present slider, or the count for the chosen outcome. BarsMarked is set when that count
    ''' is nonzero.
    ''' </summary>
    Private Sub UpdateTrayView()
        Dim LastCMBOutcomeVal As eShowOpt
        Dim var2 As Short
        Dim varNumSliders As Short
        Dim MaxSliders As Short
        Dim CurSliders As Short
        Dim CursliderID As clsBar.sldID
        Dim curslider As clsSliderDescription
        Dim RC As Point
        Dim thisLabel As String
        Dim netTestOutcome, HasSlider As Short
        Dim rowX, var3 As Short


        Try

            LastCMBOutcomeVal = CType(CShort(cmbShow.SelectedIndex), eShowOpt)


            ' PurposeCol is refreshed here, before the early exit, so UpdateBarView can look up
            ' outcome names even while the tray combo is being rebuilt.
            TrayTypes(0).GetSliderPurposeList(PurposeCol)
            If UpdatingcmbTrayNum Then Exit Sub
            varNumSliders = objBar.BarLength(objMotion.BarLength).NSLIDERS

            ' Marks the grid as updating so tv_CellValueChanged ignores the checkbox values
            ' written below.
            tv.Tag = "Updating"

            'populate dataTable
            For var2 = 0 To objTray.BarsPerTray - 1
                For rowX = 0 To TraysList.Count - 1


                    If ShowForSort Then
                        objMotion.CalculateNumberofSliders(rowX, var2, MaxSliders, CurSliders, -1, 0)
                    Else
                        objMotion.CalculateNumberofSliders(rowX, var2, MaxSliders, CurSliders, varCMBSliderOutcome(cmbTestOutcome.SelectedIndex), 0)
                    End If
                    ' rowX is the tray index, so rowX << 1 is its checkbox column and the next
                    ' column is its label. For example, tray 3 writes columns 6 and 7.
                    dtTrayMap.Rows(var2).Item(CShort(rowX << 1)) = (MaxSliders <> 0)

                    thisLabel = ""
                    If MaxSliders <> 0 Then
                        Select Case LastCMBOutcomeVal

                            Case eShowOpt.RoWCol
                                thisLabel = clsSliderDescription.GenerateRowColLabel(rowX, var2)

                            Case eShowOpt.SN
                                ' Stays UNKNOWN when every slot of the bar is empty of slider
                                ' objects.
                                thisLabel = "UNKNOWN"
                                For var3 = 0 To varNumSliders - 1
                                    If Not objMotion.GetSlider(rowX, New Point(var2, var3)) Is Nothing Then

                                        thisLabel = objMotion.GetSlider(rowX, New Point(var2, var3)).SliderSerialNumber

                                        Exit For
                                    End If
                                Next var3

                            Case eShowOpt.TOut
                                thisLabel = CStr(CurSliders)

                        End Select
                        BarsMarked(var2, rowX) = (CurSliders <> 0)
                    Else

                        ' Bars with no slider slots always show their position label, whatever
                        ' display mode is chosen, and are never highlighted.
                        thisLabel = clsSliderDescription.GenerateRowColLabel(rowX, var2)
                        BarsMarked(var2, rowX) = False
                    End If
                    dtTrayMap.Rows(var2).Item(CShort(rowX << 1) + 1) = thisLabel

                Next rowX

            Next var2

            tv.Tag = Nothing
        Catch excep As Exception
            ExceptionHandler("UpdateTrayView", excep, ErrModID)
        End Try

    End Sub
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shared by cmdSkip and cmdSetTOut. Set outcome applies the outcome selected in the combo, and
    ''' Skip applies the disabled purpose, to the selected bars (tray tab) or selected slider rows
    ''' (bar tab). Each touched bar is queued, then written to file and redrawn.
    ''' </summary>
    Private Sub cmdSkip_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSkip.Click, cmdSetTOut.Click
        Dim specialpurp As Boolean
        Dim index As Short
        Dim CMBpurp As Short
        Dim slider As clsSliderDescription
        Dim RC As Point

        Try
            specialpurp = eventSender Is cmdSetTOut
            If specialpurp Then
                CMBpurp = varCMBSliderOutcome(cmbTestOutcome.SelectedIndex)
            Else
                CMBpurp = clsTray.PurposeEnum.disabled
            End If


            If TabCtrl.SelectedTab Is tbTrayView Then
                tv.Tag = "Updating"
                For index = 0 To tv.SelectedCells.Count - 1
                    ' Any selected cell maps to its tray's column pair. For example, label column
                    ' 3 gives tray 1, whose checkbox is column 2. Only bars whose checkbox is
                    ' ticked are changed.
                    RC = New Point(tv.SelectedCells(index).RowIndex, tv.SelectedCells(index).ColumnIndex >> 1)
                    If CBool(tv.Rows(RC.X).Cells(RC.Y << 1).Value) Then
                        ' The tray branch passes only the choice flag; ChangeBarTestOutcome reads
                        ' the combo or uses disabled itself, so CMBpurp is not used here.
                        ChangeBarTestOutcome(RC.X, CShort(RC.Y), specialpurp)

                        If Not UpdateList.Contains(RC) Then
                            UpdateList.Add(RC)
                        End If

                    End If

                Next index
                tv.Tag = Nothing
                SynchUpdateListToFiles()
                UpdateTrayView()
            Else

                For index = 0 To bv.SelectedCells.Count - 1
                    ChangeSliderTestOutcome(CShort(cmbTrayNum.SelectedIndex), CShort(cmbBarNum.SelectedIndex), CShort(bv.SelectedCells(index).RowIndex), CMBpurp)
                Next index
                ' Queued as (bar, tray) to match the points built from the tray grid.
                RC = New Point(cmbBarNum.SelectedIndex, cmbTrayNum.SelectedIndex)
                If Not UpdateList.Contains(RC) Then
                    UpdateList.Add(RC)
                End If

                SynchUpdateListToFiles()
                UpdateBarView()
            End If

        Catch excep As Exception
            ExceptionHandler("cmdNoSlider", excep, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by cmdNoSlider and cmdSliderPresent, and reached by the Delete and Insert keys. On
    ''' the tray tab it removes or fills every slot of each selected bar. On the bar tab it sets the
    ''' selected sliders' outcome to Inputonly or 0.
    ''' </summary>
    Private Sub cmdNoSlider_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNoSlider.Click, cmdSliderPresent.Click
        Dim enableB As Boolean

        Dim index As Short
        Dim RC As Point
        Dim CMB_Purpose As Short


        Try

            enableB = (eventSender Is cmdSliderPresent)
            If enableB Then
                CMB_Purpose = clsTray.PurposeEnum.Inputonly
            Else
                CMB_Purpose = 0
            End If

            If TabCtrl.SelectedTab Is tbTrayView Then
                tv.Tag = "Updating"
                For index = 0 To tv.SelectedCells.Count - 1
                    RC = New Point(tv.SelectedCells(index).RowIndex, tv.SelectedCells(index).ColumnIndex >> 1)
                    EnableBar(RC.X, CShort(RC.Y), enableB) 'True means select it False means remove it

                    If Not UpdateList.Contains(RC) Then
                        UpdateList.Add(RC)
                    End If


                Next index
                tv.Tag = Nothing
                SynchUpdateListToFiles()
                UpdateCurView()
            Else
                RC = New Point(cmbBarNum.SelectedIndex, cmbTrayNum.SelectedIndex)
                For index = 0 To bv.SelectedCells.Count - 1
                    ChangeSliderTestOutcome(CShort(RC.Y), CShort(RC.X), CShort(bv.SelectedCells(index).RowIndex), CMB_Purpose)
                Next index
                If Not UpdateList.Contains(RC) Then
                    UpdateList.Add(RC)
                End If

                SynchUpdateListToFiles()
                UpdateCurView()

            End If
        Catch excep As Exception
            ExceptionHandler("cmdNoSlider", excep, ErrModID)
        End Try

    End Sub


    ''' <summary>
    ''' Reloads the slider map through objMotion and then redraws the counts and both grids from it.
    ''' </summary>
    Private Sub cmdReread_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReread.Click

        Try
            objMotion.UpdateSliderMap(False, False)
            RefreshStatusBar()
            UpdateTrayView()
            UpdateBarView()


        Catch excep As Exception
            ExceptionHandler("cmdReread", excep, ErrModID)
        End Try


    End Sub

    ''' <summary>
    ''' Writes every queued bar back to its tray file, AppDataPath\Trays\&lt;tray+1&gt;.txt. A
    ''' writer is reopened only when the tray changes from the previous entry. Each of the bar's
    ''' TotalSliders slots is written, with empty slots written from a bare description flagged
    ''' False. The writer is closed and the queue cleared in Finally, even after an error.
    ''' </summary>
    Private Sub SynchUpdateListToFiles()
        Dim x, t As Short
        Dim cursor As Point
        Dim curslider As clsSliderDescription
        Dim WriteFile As IO.BinaryWriter = Nothing
        Dim LastFileNumRead As Short
        Dim varStopWatch As New Quasi97.CStopWatchMM


        Try
            TrayTypes(0).GetSliderPurposeList(PurposeCol)
            Dim sliderdesc As List(Of clsBar.sldID) = objBar.BarLength(objMotion.BarLength).sliderids

            ' With an empty queue, the grid's selected cells are used instead. With neither,
            ' EndVal is -1 and nothing is written.
            Dim EndVal As Short = CShort(If(UpdateList.Count = 0, tv.SelectedCells.Count - 1, UpdateList.Count - 1))

            For x = 0 To EndVal

                Dim MyRC As Point
                If UpdateList.Count <> 0 Then
                    MyRC = UpdateList(CInt(x))
                Else
                    MyRC = New Point(tv.SelectedCells(x).RowIndex, tv.SelectedCells(x).ColumnIndex)
                End If

                Dim Rowy As Integer = MyRC.X
                cursor.Y = MyRC.Y

                ' LastFileNumRead holds tray+1, so 0 means no writer is open yet. Entries for the
                ' same tray in a row share one writer.
                If LastFileNumRead <> cursor.Y + 1 Then
                    If LastFileNumRead <> 0 Then
                        WriteFile.Close()
                    End If
                    WriteFile = New IO.BinaryWriter(IO.File.OpenWrite(AppDataPath & "\Trays\" & CStr(cursor.Y + 1) & ".txt"))
                    LastFileNumRead = CShort(cursor.Y + 1)
                End If

                For t = 0 To objMotion.TotalSliders - 1
                    Dim Rowc As New Point(Rowy, t)
                    curslider = objMotion.GetSlider(CShort(cursor.Y), Rowc)

                    If curslider Is Nothing Then
                        objMotion.UpdateTrayMapFiles(New clsSliderDescription(CShort(cursor.Y), Rowc), True, False, WriteFile)
                    Else
                        objMotion.UpdateTrayMapFiles(curslider, True, True, WriteFile)
                    End If
                Next t
            Next x

        Catch excep As Exception
            ExceptionHandler("SynchUpdateListToFiles", excep, ErrModID)
        Finally
            If LastFileNumRead <> 0 Then WriteFile.Close()
            UpdateList.Clear()
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the outcome combo on every activation, because purposes or mode may have changed
    ''' while the form was inactive, and then allows view refreshes.
    ''' </summary>
    Private Sub frmTrayMap_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        Try
            RefreshSliderOutcomeCMB()
            FormShown = True
        Catch excep As Exception
            ExceptionHandler("Activate", excep, ErrModID)
        End Try
    End Sub

    Private Sub frmTrayMap_Deactivate(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Deactivate
        FormShown = False


    End Sub

    ''' <summary>
    ''' Delete removes sliders and Insert adds them on the selected bars or rows. Keypad plus and
    ''' minus step the tray combo within its range, and other keys go to ProcessAccelerator.
    ''' </summary>
    Private Sub frmTrayMap_KeyDown(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Delete Then
            cmdNoSlider_Click(cmdNoSlider, New System.EventArgs)
        ElseIf e.KeyCode = Keys.Insert Then
            cmdNoSlider_Click(cmdSliderPresent, New System.EventArgs)
        ElseIf e.KeyCode = Keys.Add Then
            If cmbTrayNum.SelectedIndex < cmbTrayNum.Items.Count - 1 Then
                cmbTrayNum.SelectedIndex = cmbTrayNum.SelectedIndex + 1
            End If
        ElseIf e.KeyCode = Keys.Subtract Then
            If cmbTrayNum.SelectedIndex > 0 Then
                cmbTrayNum.SelectedIndex = cmbTrayNum.SelectedIndex - 1
            End If
        Else
            ProcessAccelerator(Me, e.KeyCode, CShort(e.Shift))
        End If
    End Sub

    ''' <summary>
    ''' Builds the tray grid: a 25-wide checkbox column and a 75-wide read-only label column per
    ''' tray, and one row per bar using objTray's bar count. It fills the default labels, sizes
    ''' BarsMarked to match, and names each row header after its bar.
    ''' </summary>
    Private Sub FillTrayMapDG()
        Dim DCW As Integer
        Dim cc As Integer
        Dim x As Integer
        Dim barIdx As Short

        Try
            tv.Tag = "updating"
            DCW = 25
            cc = 0
            ' Sized here because tv_CellFormatting indexes it for every painted cell.
            ReDim BarsMarked(objTray.BarsPerTray - 1, TraysList.Count - 1)

            For x = 0 To TraysList.Count - 1
                dtTrayMap.Columns.Add("C" & x.ToString, GetType(Boolean))
                dtTrayMap.Columns.Add("L" & x.ToString, GetType(String))

                tv.Columns.Add(New DataGridViewCheckBoxColumn(False) With {.DataPropertyName = "C" & CStr(x), .HeaderText = "", .Width = DCW, .SortMode = DataGridViewColumnSortMode.NotSortable})
                tv.Columns.Add(New DataGridViewTextBoxColumn With {.DataPropertyName = "L" & CStr(x), .HeaderText = (x + 1).ToString(clsSliderDescription.FormatVar), .Width = 75, .SortMode = DataGridViewColumnSortMode.NotSortable, .ReadOnly = True})

                cc += 1

            Next x

            dtTrayMap.Rows.Clear()

            For ROW As Integer = 0 To objTray.BarsPerTray - 1

                Dim dr As DataRow = dtTrayMap.Rows.Add()
                cc = 0
                For x = 0 To TraysList.Count - 1
                    ' Column x << 1 holds tray x's checkbox and the next column its label, the
                    ' same layout UpdateTrayView and the click handlers decode with >> 1.
                    dr(x << 1) = False
                    dr(1 + (x << 1)) = clsSliderDescription.GenerateRowColLabel(x, ROW)


                    BarsMarked(ROW, x) = False
                    cc += 1
                Next x
            Next ROW


            tv.AutoGenerateColumns = False
            tv.DataSource = dtTrayMap

            For barIdx = 0 To CShort(tv.Rows.Count - 1)
                tv.Rows(barIdx).HeaderCell.Value = objTray.BarName(barIdx)
            Next barIdx

            tv.Tag = Nothing
        Catch excep As Exception
            ExceptionHandler("FillDG", excep, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Order matters: the grid table and BarsMarked must exist, and the outcome list must be
    ''' filled, before UpdateTrayView writes cells and indexes varCMBSliderOutcome. Setting cmbShow
    ''' last raises its handler, but FormShown is still False, so no second redraw happens.
    ''' </summary>
    Private Sub frmTrayMap_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            FormShown = False
            DoubleBufferedDGV(tv, True)
            DoubleBufferedDGV(bv, True)

            tv.AutoGenerateColumns = False
            bv.AutoGenerateColumns = False
            FillTrayMapDG()
            SliderViewItemBindingSource.DataSource = lBarmap
            RefreshSliderOutcomeCMB()
            UpdateTrayView()

            Me.Location = New Point(objTester.tfsmtop, objTester.tfsmLeft)
            Me.Text = "Define Tray Map"

            FillOutTrayLabels()
            RefreshStatusBar()
            cmbShow.SelectedIndex = CInt(objTester.DefaultShowSliderMap)


        Catch excep As Exception
            ExceptionHandler(" Load", excep, ErrModID)
        End Try


    End Sub

    ''' <summary>
    ''' In sort mode the combo holds only SELECTED. In test mode it lists every purpose with nonzero
    ''' V and then appends row 0, keeping varCMBSliderOutcome aligned. For example, rows with V 0, 1
    ''' and 3 give values {1, 3, 0}. The earlier selection index is restored, with 0 when there was
    ''' none.
    ''' </summary>
    Private Sub RefreshSliderOutcomeCMB()

        Dim dtPurpose As New DataTable
        Dim var1 As Short
        Dim SelectCBOIndex As Integer

        Try
            If ShowForSort Then

                cmbTestOutcome.Items.Clear()
                cmbTestOutcome.Items.Add("SELECTED")
                cmbTestOutcome.SelectedIndex = 0


                Exit Sub
            End If

            TrayTypes(0).GetSliderPurposeList(dtPurpose)

            SelectCBOIndex = cmbTestOutcome.SelectedIndex
            If SelectCBOIndex < 0 Then SelectCBOIndex = 0

            cmbTestOutcome.Items.Clear()

            varCMBSliderOutcome = New List(Of Short)

            For var1 = 0 To dtPurpose.Rows.Count - 1
                If CShort(dtPurpose.Rows(var1).Item("V")) <> 0 Then
                    cmbTestOutcome.Items.Add(dtPurpose.Rows(var1).Item("DispV"))
                    varCMBSliderOutcome.Add(CShort(dtPurpose.Rows(var1).Item("V")))
                End If
            Next var1

            cmbTestOutcome.Items.Add(dtPurpose.Rows(0).Item("DispV"))
            varCMBSliderOutcome.Add(CShort(dtPurpose.Rows(0).Item("V")))


            cmbTestOutcome.SelectedIndex = SelectCBOIndex

        Catch excep As Exception
            ExceptionHandler(" RefreshSlideroutcomeCMB", excep, ErrModID)
        End Try

    End Sub

    ''' <summary>
    ''' Stores the window position on objTester, which Load reads back when the form is next opened.
    ''' </summary>
    Private Sub frmTrayMap_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        FormShown = False

        objTester.tfsmLeft = Me.Left
        objTester.tfsmtop = Me.Top
    End Sub


    ''' <summary>
    ''' After a serial-number edit, writes the new text into the slider object and queues the bar.
    ''' The file is written by the next SynchUpdateListToFiles, not here. A row of the ARM entry
    ''' maps to a current-row slider.
    ''' </summary>
    Private Sub bv_CellEndEdit(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles bv.CellEndEdit

        If bv.CurrentCell Is Nothing Then Exit Sub
        Try

            With bv.CurrentCell
                Dim RC As New Point(cmbBarNum.SelectedIndex, cmbTrayNum.SelectedIndex)


                If bv.CurrentCell.OwningColumn.DataPropertyName = "SN" Then
                    Dim curslider As clsSliderDescription = Nothing
                    If cmbTrayNum.SelectedIndex >= TraysList.Count Then
                        curslider = objMotion.GetCurRowSlider(CShort(.RowIndex))
                    Else
                        curslider = objMotion.GetSlider(CShort(cmbTrayNum.SelectedIndex), New Point(cmbBarNum.SelectedIndex, .RowIndex))
                    End If

                    If curslider.SliderSerialNumber.Trim <> .Value.ToString Then
                        curslider.SliderSerialNumber = .Value.ToString
                        UpdateList.Add(RC)
                    End If
                End If

            End With
        Catch excep As Exception
            ExceptionHandler("lv_CellEndEdit", excep, ErrModID)
        End Try

    End Sub
    ''' <summary>
    ''' Commits checkbox edits at once so CellValueChanged fires on the click instead of when the
    ''' cell is left. This applies to the even (checkbox) columns of tv and column 1 of bv.
    ''' </summary>
    Public Sub tv_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tv.CurrentCellDirtyStateChanged, bv.CurrentCellDirtyStateChanged
        Dim Senderdg As DataGridView = CType(sender, DataGridView)
        If Senderdg.IsCurrentCellDirty Then


            If (Senderdg Is tv And Senderdg.CurrentCell.ColumnIndex Mod 2 = 0) Or (Senderdg Is bv And Senderdg.CurrentCell.ColumnIndex = 1) Then
                Senderdg.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Both the checkbox and the label cell of a tray highlight together, because ColumnIndex
    ''' &gt;&gt; 1 gives the tray. For example, columns 4 and 5 both read BarsMarked(row, 2).
    ''' </summary>
    Private Sub tv_CellFormatting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles tv.CellFormatting
        If BarsMarked(e.RowIndex, e.ColumnIndex >> 1) Then
            e.CellStyle.BackColor = Color.LightYellow
        Else
            e.CellStyle.BackColor = tv.DefaultCellStyle.BackColor

        End If

    End Sub

    ''' <summary>
    ''' Highlights a bar-view row when its slider matches the selected outcome; otherwise it uses
    ''' the tray grid's default back color.
    ''' </summary>
    Private Sub bv_CellFormatting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles bv.CellFormatting

        If SlidersMarked(e.RowIndex) Then
            e.CellStyle.BackColor = Color.LightYellow
        Else
            e.CellStyle.BackColor = tv.DefaultCellStyle.BackColor

        End If

    End Sub


    ''' <summary>
    ''' Resizing any column sets every label column (the odd indexes) to that width. The Tag guard
    ''' stops the width changes made here from re-entering. For example, widening column 3 to 90
    ''' makes columns 1, 3, 5 and so on 90 wide.
    ''' </summary>
    Private Sub dg_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles tv.ColumnWidthChanged
        Dim varLabelWidth, ColNumber As Integer

        If tv.Tag Is Nothing Then
            varLabelWidth = e.Column.Width
            tv.Tag = "updating"
            For ColNumber = 1 To tv.Columns.Count - 1 Step 2
                tv.Columns(ColNumber).Width = varLabelWidth
            Next ColNumber
            tv.Tag = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Double-clicking a tray cell opens the bar tab. TabCtrl_SelectedIndexChanged then picks the
    ''' tray and bar from the current cell.
    ''' </summary>
    Private Sub tv_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tv.CellDoubleClick
        With tv.CurrentCell
            TabCtrl.SelectedTab = tbBarView

        End With
    End Sub
    ''' <summary>
    ''' A user tick on a checkbox column fills or empties every slot of that bar, then writes and
    ''' redraws. For a label column nothing is queued, so the sync falls back to the grid's selected
    ''' cells. Programmatic changes are skipped through the Tag guard.
    ''' </summary>
    Private Sub tv_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles tv.CellValueChanged
        Dim enableB As Boolean

        If Not (tv.Tag Is Nothing) Then Exit Sub

        Try
            With tv.CurrentCell
                If (.ColumnIndex And 1) = 0 Then
                    Dim RC As New Point(.RowIndex, .ColumnIndex >> 1)
                    EnableBar(RC.X, CShort(RC.Y), CBool(.Value))
                    UpdateList.Add(RC)
                End If
                SynchUpdateListToFiles()
                RefreshStatusBar()
                UpdateTrayView()

            End With
        Catch excep As Exception
            ExceptionHandler("tv_CellValueChanged", excep, ErrModID)
        End Try

    End Sub

    ''' <summary>
    ''' Ticking the Enable checkbox (column 1) sets that slider's outcome to 1, and unticking sets
    ''' it to 0. The bar is then written to file and the view rebuilt.
    ''' </summary>
    Private Sub bv_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles bv.CellValueChanged
        Dim TestOutcome As Short

        If bv.Tag IsNot Nothing OrElse bv.CurrentCell Is Nothing Then Exit Sub

        Try
            With bv.CurrentCell
                If .ColumnIndex = 1 Then

                    Dim rc As New Point(cmbBarNum.SelectedIndex, cmbTrayNum.SelectedIndex)
                    TestOutcome = If(CBool(.Value), CShort(1), CShort(0))
                    ChangeSliderTestOutcome(CShort(rc.Y), CShort(rc.X), CShort(.RowIndex), TestOutcome)
                    UpdateList.Add(rc)
                    SynchUpdateListToFiles()
                    RefreshStatusBar()
                    UpdateBarView()
                End If

            End With
        Catch excep As Exception
            ExceptionHandler("tv_CellValueChanged", excep, ErrModID)
        End Try

    End Sub


    ''' <summary>
    ''' Selects every cell of the active grid, so the button and key actions then apply to all bars
    ''' or all sliders.
    ''' </summary>
    Private Sub cmdSelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelectAll.Click

        Try
            If TabCtrl.SelectedTab Is tbBarView Then
                bv.SelectAll()
            Else
                tv.SelectAll()
            End If

        Catch excep As Exception
            ExceptionHandler("cmdSelectAll_Click", excep, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' On entering the bar tab, tray and bar follow the tray grid's current cell; for example, row
    ''' 4 column 7 gives tray 3, bar 4. The tray is set first so the bar combo is refilled for that
    ''' tray before the bar index is applied.
    ''' </summary>
    Private Sub TabCtrl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabCtrl.SelectedIndexChanged
        If TabCtrl.SelectedTab Is tbBarView AndAlso Not tv.CurrentCell Is Nothing Then
            cmbTrayNum.SelectedIndex = (tv.CurrentCell.ColumnIndex >> 1)
            cmbBarNum.SelectedIndex = tv.CurrentCell.RowIndex

        End If


        UpdateCurView()

    End Sub

    ''' <summary>
    ''' Sets the outcome of every present slider on bar r of tray t to the selected combo outcome,
    ''' or to disabled. A tray index past the last tray addresses the current row, and empty slots
    ''' are skipped.
    ''' </summary>
    Private Sub ChangeBarTestOutcome(ByVal r As Integer, ByVal t As Short, ByVal doSelect As Boolean)
        Dim curslider As clsSliderDescription
        For x As Short = 0 To CShort(objMotion.TotalSliders - 1)
            If t > TraysList.Count - 1 Then ' on sort T>numtrays-1 which is the index of the currow
                curslider = objMotion.GetCurRowSlider(x)
            Else

                curslider = objMotion.GetSlider(t, New Point(r, x))
            End If

            If Not (curslider Is Nothing) Then
                If doSelect Then
                    curslider.TestOutComeNumeric = varCMBSliderOutcome(cmbTestOutcome.SelectedIndex)
                Else
                    curslider.TestOutComeNumeric = clsTray.PurposeEnum.disabled
                End If
            End If


        Next x
    End Sub
    ''' <summary>
    ''' Sets one slot's outcome, with t and r as tray and bar and c as the slot; a tray past the
    ''' last addresses the current row's slot c. Empty slots are left empty.
    ''' </summary>
    Private Sub ChangeSliderTestOutcome(ByVal t As Short, ByVal r As Short, ByVal c As Short, ByVal tOut As Short)
        Dim slider As clsSliderDescription

        If t > TraysList.Count - 1 Then
            slider = objMotion.GetCurRowSlider(c)
        Else
            slider = objMotion.GetSlider(t, New Point(r, c))
        End If

        If Not slider Is Nothing Then slider.TestOutComeNumeric = tOut

    End Sub

    ''' <summary>
    ''' With doEnable, each empty slot on bar r of tray t gets a new slider with outcome Inputonly,
    ''' and existing sliders are left as they are. With doEnable False, every slot is cleared by
    ''' passing Nothing to SetSlider.
    ''' </summary>
    Private Sub EnableBar(ByVal r As Integer, ByVal t As Short, ByVal doEnable As Boolean)
        Dim x As Integer
        Dim sliderids As List(Of clsBar.sldID) = objBar.BarLength(objMotion.BarLength).sliderids
        Dim RC As Point
        Dim curslider As clsSliderDescription


        If doEnable Then

            For x = 0 To CShort(objMotion.TotalSliders - 1)
                RC = New Point(r, x)
                curslider = objMotion.GetSlider(t, RC)
                ' VB evaluates this as (empty And head disabled) Or bar flag off. Such slots get a
                ' description that is never stored, so they stay as they were. For example, with
                ' head 2 disabled and the bar flag on, only empty slots 0, 1 and 3 of a 4-slot bar
                ' are filled.
                If curslider Is Nothing And Not sliderids(x).HdEnable Or Not CBool(TraysList(t).BarList.Rows(r).Item(1)) Then
                    curslider = New clsSliderDescription
                    curslider.Tray = t
                    curslider.RC = RC

                ElseIf curslider Is Nothing Then
                    curslider = New clsSliderDescription
                    curslider.Tray = t
                    curslider.RC = RC
                    curslider.TestOutComeNumeric = clsTray.PurposeEnum.Inputonly 'slider was added to tray 
                    objMotion.SetSlider(t, curslider.RC, curslider)
                End If

            Next x

        Else
            For x = 0 To CShort(objMotion.TotalSliders - 1)
                Dim curSlider2 As New clsSliderDescription
                Dim RC1 As New Point(r, x)

                curSlider2.Tray = t
                curSlider2.RC = RC1
                objMotion.SetSlider(curSlider2.Tray, curSlider2.RC, Nothing)
            Next
        End If


    End Sub

    Private Sub tv_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles tv.CellContentClick

    End Sub

End Class
