' Lets an operator view and edit which slots of each slider tray hold a slider, in either of two
' modes. In sort mode (ShowForSort) the map tracks each slider's Marked flag; in test mode it
' tracks a numeric test outcome. The tray is shown in a DataGridView bound to dtSliderMap, with
' two grid columns per tray column: an even-indexed presence checkbox and the odd-indexed label
' beside it. ConvertIndex maps a grid cell to its tray location, mirroring rows or columns by the
' sign of the slider pitch. Edit handlers change dtSliderMap and ArrayMarked, queue the touched
' cells in UpdateList and call UpdateSliderMapArray, which writes them to the tray objects and map
' files. ResetGridView redraws from the tray objects, and a non-Nothing lv.Tag, PurposeUpdate and
' UpdatingcmbTrayNum mark code-driven changes that event handlers skip.
Option Strict Off
Option Explicit On


Friend Class frmTrayMap
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Module name passed to ExceptionHandler together with the name of the failing routine.
    ''' </summary>
    Const ErrModID As String = "frmTrayMap"

	''' <summary>
	''' While True, cmbPurpose is being filled or set by code, so its change handler does not write
	''' the index back to the tray.
	''' </summary>
	Private PurposeUpdate As Boolean
	''' <summary>
	''' While True, the tray list is being rebuilt, and ResetGridView exits before redrawing
	''' anything.
	''' </summary>
	Private UpdatingcmbTrayNum As Boolean
	''' <summary>
	''' True while the form is the active window; set by Activated and cleared by Deactivate and
	''' FormClosing.
	''' </summary>
	Public FormShown As Boolean
    ''' <summary>
    ''' Chooses sort mode, where the highlight follows each slider's Marked flag, over test mode,
    ''' where it follows the outcome chosen in cmbTestOutcome. It is read by the caption, status
    ''' bar, outcome list and every edit path.
    ''' </summary>
    Public ShowForSort As Boolean
	''' <summary>
	''' Outcome codes kept index-for-index with the cmbTestOutcome items, so
	''' cmbTestOutcome.SelectedIndex picks the code to compare or assign. Only rebuilt in test mode.
	''' </summary>
	Private varCMBSliderOutcome As New List(Of Short)
    ''' <summary>
    ''' Outcome names filled by GetSliderPurposeList and indexed by a slider's TestOutComeNumeric
    ''' when display mode 2 is shown.
    ''' </summary>
    Private PurposeCol As New List(Of KeyValuePair(Of clsTray.PurposeEnum, String))
    Private TrayPTR As clsTray  'Pointer to the visible tray
    ''' <summary>
    ''' Compared with TrayPTR in FillDG; when both refer to the same tray, the grid layout is not
    ''' rebuilt.
    ''' </summary>
    Private ListTrayPTR As clsTray
    ''' <summary>
    ''' Index of the visible tray in Trays and in cmbTrayNum; it also names the "(TrayNumber +
    ''' 1).txt" file written by the edit paths.
    ''' </summary>
    Public TrayNumber As Short

    ''' <summary>
    ''' Grid data: for tray display column c, column 2c ("C"c) holds whether a slider is present and
    ''' column 2c+1 ("L"c) holds its label text.
    ''' </summary>
    Private dtSliderMap As New DataTable
    ''' <summary>
    ''' Highlight per slot, indexed (grid row, grid column &gt;&gt; 1); lv_CellFormatting paints
    ''' both columns of a highlighted slot light yellow. FillDG re-dimensions it to the tray size.
    ''' </summary>
    Private ArrayMarked(,) As Boolean
    ''' <summary>
    ''' Grid cells (row, grid column) waiting for UpdateSliderMapArray; when empty, that method uses
    ''' the grid selection instead. It is cleared by UpdateSliderMapArray and on each tray
    ''' selection.
    ''' </summary>
    Private UpdateList As New List(Of Drawing.Point)

    ''' <summary>
    ''' Setting selects a tray and titles the window by mode. A ComboBox raises SelectedIndexChanged
    ''' only when the index changes, so when it already equals Value the handler is called directly
    ''' to redraw anyway. Reading returns TrayNumber.
    ''' </summary>
    Public Property ShowTray() As Short
        Get
            ShowTray = TrayNumber
        End Get
        Set(ByVal Value As Short)
            If ShowForSort Then
                Me.Text = "Define Slider Map for SORTING"
            Else
                Me.Text = "Define Slider Map for TESTING"
            End If

            If cmbTrayNum.SelectedIndex = Value Then
                cmbTrayNum_SelectedIndexChanged(cmbTrayNum, New System.EventArgs())
            Else
                cmbTrayNum.SelectedIndex = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Shows the total slider count, the count CalculateNumberofSliders reports for OutcomeToCount,
    ''' and the fill percentage. Sort mode passes -1 as the outcome; test mode passes the outcome
    ''' code selected in cmbTestOutcome.
    ''' </summary>
    Public Sub RefreshStatusBar()
        Dim TotalSliders As Short
        Dim SlidersNotTested As Short
        Dim OutcomeToCount As Short

        If ShowForSort Then
            OutcomeToCount = -1
        Else
            OutcomeToCount = varCMBSliderOutcome(cmbTestOutcome.SelectedIndex)
        End If
        Trays(TrayNumber).CalculateNumberofSliders(TrayNumber, TotalSliders, SlidersNotTested, OutcomeToCount)
        Me._sbTotalSliders_Panel2.Text = TotalSliders
        Me._sbTotalSliders_Panel4.Text = SlidersNotTested
        ' Share of slots holding a slider, to three decimals; e.g. 150 sliders on a 10 by 20 tray
        ' gives 100 * 150 / 200 = "75.000".
        Me._sbTotalSliders_Panel6.Text = (100 * TotalSliders / (Trays(TrayNumber).Columns * Trays(TrayNumber).Rows)).ToString("F3")
    End Sub

    ''' <summary>
    ''' Refills the purpose and tray combos from PurposeDefinition and Trays, then reselects the
    ''' tray that was selected before. The first tray is chosen instead when nothing was selected or
    ''' that index no longer exists. Reselecting raises cmbTrayNum's change handler, which redraws
    ''' the grid.
    ''' </summary>
    Public Sub FillOutTrayLabels()
        Dim i, j As Short
        Dim tempTrayNum As Short

        PurposeUpdate = True
        cmbPurpose.Items.Clear()
        For i = 0 To PurposeDefinition.Count - 1
            cmbPurpose.Items.Add(PurposeDefinition(i).Label)
        Next i
        PurposeUpdate = False

        tempTrayNum = cmbTrayNum.SelectedIndex

        ' Clearing and refilling raise cmbTrayNum's change handler; this flag makes ResetGridView
        ' stop early during that time.
        UpdatingcmbTrayNum = True
        cmbTrayNum.Items.Clear()
        With Trays(TrayNumber)

        End With
        For i = 0 To Trays.Count - 1
            cmbTrayNum.Items.Add(GetOneTray(i).name)
        Next i
        UpdatingcmbTrayNum = False

        If tempTrayNum >= 0 And tempTrayNum < cmbTrayNum.Items.Count Then
            'This variable will not be null if a tray was a
            'selected upon entering the sorting dialog.
            cmbTrayNum.SelectedIndex = tempTrayNum
        Else
            cmbTrayNum.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Stores the chosen purpose on the visible tray, ticks and colors the tray swatch, and
    ''' rebuilds the outcome list, which RefreshSliderOutcomeCMB filters through this tray's
    ''' TrayPurpose.
    ''' </summary>
    Private Sub cmbPurpose_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbPurpose.SelectedIndexChanged
        If PurposeUpdate Then Exit Sub
        GetOneTray(TrayNumber).UserPurposeIDX = cmbPurpose.SelectedIndex
        shpColorTray.Checked = True
        shpColorTray.FillColor = GetOneTray(TrayNumber).TrayPurpose.Col
        RefreshSliderOutcomeCMB()

    End Sub

    ''' <summary>
    ''' Stores the label display mode (0 location label, 1 serial number, 2 outcome name) as the
    ''' tester default, then redraws through the tray selection handler.
    ''' </summary>
    Private Sub cmbShow_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbShow.SelectedIndexChanged
        objTester.DefaultShowSliderMap = cmbShow.SelectedIndex
        cmbTrayNum_SelectedIndexChanged(cmbTrayNum, New System.EventArgs())
    End Sub


    ''' <summary>
    ''' Changing the outcome redraws the grid, since in test mode the highlight marks the sliders
    ''' that have this outcome.
    ''' </summary>
    Private Sub cmbTestOutcome_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTestOutcome.SelectedIndexChanged
        _sbTotalSliders_Panel3.Text = cmbTestOutcome.Text
        ResetGridView()
        If Not ShowForSort Then
            ' Option Strict Off converts the Short code to Boolean, so the button is disabled only
            ' when the selected outcome code is 0.
            cmdEnableForTest.Enabled = varCMBSliderOutcome(cmbTestOutcome.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' Makes the selected combo entry the visible tray. Cells still queued in UpdateList belong to
    ''' the old tray, so they are dropped.
    ''' </summary>
    Private Sub cmbTrayNum_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTrayNum.SelectedIndexChanged
        Dim PreviousTray As Integer

        Try

            ' PreviousTray keeps the old index only for the size comparison below.
            PreviousTray = TrayNumber
            TrayNumber = cmbTrayNum.SelectedIndex
            TrayPTR = Trays(TrayNumber)
            UpdateList.Clear()
            RefreshSliderOutcomeCMB()
            ' FillDG is needed only when the row or column count differs; trays of the same size
            ' reuse the grid and just get new contents from ResetGridView.
            If Trays(PreviousTray).Rows <> TrayPTR.Rows Or _
                Trays(PreviousTray).Columns <> TrayPTR.Columns Then
                FillDG()
            End If
            ResetGridView()
        Catch ex As Exception
            ExceptionHandler("cmbTrayNum_Click", ex, ErrModID)
        End Try

    End Sub

    ''' <summary>
    ''' Rewrites every grid cell from the visible tray's slider states: the presence checkbox, the
    ''' label for the display mode, and the highlight for the mode. The suspended layout is resumed
    ''' in Finally, which also runs on the early exit.
    ''' </summary>
    Private Sub ResetGridView()
        lv.SuspendLayout()
        Try

            Dim iDisplayMode As Short = cmbShow.SelectedIndex
            GetSliderPurposeList(PurposeCol)
            If UpdatingcmbTrayNum Then
                Exit Sub
            End If

            PurposeUpdate = True
            ' Done under PurposeUpdate so setting the purpose combo from code does not write the
            ' index back to the tray.
            cmbPurpose.SelectedIndex = PurposeDefinition.IndexOf(GetOneTray(TrayNumber).TrayPurpose)
            PurposeUpdate = False
            Dim ptr As clsSliderDescription
            Dim mapX, mapY As Short
            For mapX = 0 To dtSliderMap.Rows.Count - 1
                Dim dr As DataRow = dtSliderMap.Rows(mapX)

                ' Step 2 visits only the checkbox columns; the label sits at mapY + 1 and the
                ' highlight at mapY >> 1, e.g. grid column 6 is display column 3.
                For mapY = 0 To (dtSliderMap.Columns.Count) - 1 Step 2
                    Dim realmapY As Integer = mapY + 1
                    Dim DisplayLocation As Point = New Point(mapX, mapY)

                    ' The grid position can be mirrored relative to the tray; ConvertIndex gives
                    ' the location that GetSliderState and the labels use.
                    Dim DBLocation As Point = ConvertIndex(New Point(mapX, mapY))
                    ptr = Trays(TrayNumber).GetSliderState(TrayNumber, DBLocation)
                    dr(mapY) = (Not ptr Is Nothing)
                    If Not ptr Is Nothing Then
                        'Fill the grid array based on the DisplayMode Combo
                        Select Case iDisplayMode
                            Case 0
                                dr(realmapY) = ptr.RowColLabel
                            Case 1
                                dr(realmapY) = ptr.SliderSerialNumber
                            Case 2
                                dr(realmapY) = PurposeCol(ptr.TestOutComeNumeric).Value
                        End Select
                        ' Sort mode highlights Marked sliders; test mode highlights sliders whose
                        ' outcome equals the selected outcome code.
                        If ShowForSort Then
                            ArrayMarked(DisplayLocation.X, DisplayLocation.Y >> 1) = ptr.Marked
                        Else
                            ArrayMarked(DisplayLocation.X, DisplayLocation.Y >> 1) = ptr.TestOutComeNumeric = varCMBSliderOutcome(cmbTestOutcome.SelectedIndex)
                        End If
                    Else
                        ' Empty slots show their generated location label and are never
                        ' highlighted.
                        dr(realmapY) = clsSliderDescription.GenerateRowColLabel(DBLocation)
                        ArrayMarked(DisplayLocation.X, DisplayLocation.Y >> 1) = False
                    End If
                    ptr = Nothing
                Next mapY
            Next mapX

            shpColorTray.FillColor = GetOneTray(TrayNumber).TrayPurpose.Col

            RefreshStatusBar()

        Catch ex As Exception
            ExceptionHandler("UpdateSliderMapPane", ex, ErrModID)
        Finally
            lv.ResumeLayout()
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Highlights the selected present slots; UpdateSliderMapArray then gives those slots the
    ''' outcome chosen in cmbTestOutcome.
    ''' </summary>
    Private Sub cmdEnableForTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEnableForTest.Click
        Dim i As Short
        For i = 0 To lv.SelectedCells.Count - 1
            Dim cell As DataGridViewCell = lv.SelectedCells(i)
            ' Clearing bit 0 maps a label column to its checkbox column, e.g. column 5 becomes 4,
            ' so either column of a slot addresses it.
            Dim cellID As New Point(cell.RowIndex, cell.ColumnIndex And Not 1)
            If dtSliderMap.Rows(cellID.X)(cellID.Y) Then
                'Only enable a slider if it's not already set.
                'This prevents the software from marking a slider that's supposed to be absent
                ArrayMarked(cellID.X, cellID.Y >> 1) = True
            End If
            ' Queued even when no slider is present; UpdateSliderMapArray then takes its no-slider
            ' branch for that cell.
            UpdateList.Add(cellID)
            cell = Nothing
        Next

        UpdateSliderMapArray()
        RefreshStatusBar()
    End Sub
    ''' <summary>
    ''' After the user confirms, writes one CSV per tray, named after the tray. Each slot gives one
    ''' line: serial number, 1-based tray number, 1-based row, 1-based column and outcome code.
    ''' </summary>
    Private Sub cmdExportExcel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExportExcel.Click
        Dim answer As MsgBoxResult
        Dim MemID, RowID, ColID As Short

        answer = gUserMSGBox("Software is going to overwrite all tray CSV files in '" & AppDataPath & "\Trays\' folder you may have created before. Do you wish to continue?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "AlveTec")

        If answer = MsgBoxResult.No Then Exit Sub

        Dim tmpSlider As clsSliderDescription

        cmdExportExcel.Enabled = False
        Dim TrayNumberLCL As Short
        For TrayNumberLCL = 0 To Trays.Count - 1
            ' This reassigns the form-level TrayPTR. After the loop it is set back to the
            ' visible tray.
            TrayPTR = Trays(TrayNumberLCL)

            ' False as the second argument replaces any existing file rather than appending to it.
            Using sw As New System.IO.StreamWriter(AppDataPath & "\Trays\" & GetOneTray(TrayNumberLCL).name & ".CSV", False)
                'Go Through all the Trays and
                For RowID = 1 To TrayPTR.Rows
                    'go through all the rows and columns for each tray
                    For ColID = 1 To TrayPTR.Columns
                        ' The loop counters are 1-based for the file, while the lookup takes
                        ' 0-based tray locations.
                        tmpSlider = TrayPTR.GetSliderState(TrayNumberLCL, New Point(RowID - 1, ColID - 1))
                        If tmpSlider Is Nothing Then
                            ' Empty slots are written with a dashed placeholder and outcome 0,
                            ' e.g. "----------,3,1,3,0" for an empty row 1, column 3 of the third
                            ' tray.
                            sw.WriteLine(String.Join(",", New Object() {"----------", (TrayNumberLCL + 1).ToString, RowID, ColID, 0}))
                        Else
                            sw.WriteLine(String.Join(",", New String() {tmpSlider.SliderSerialNumber, TrayNumberLCL + 1, RowID, ColID, tmpSlider.TestOutComeNumeric}))
                        End If

                    Next ColID
                Next RowID
            End Using
        Next TrayNumberLCL
        TrayPTR = Trays(TrayNumber)
        cmdExportExcel.Enabled = True
    End Sub
    ''' <summary>
    ''' Unchecks presence for every selected slot, and UpdateSliderMapArray then deletes those
    ''' sliders.
    ''' </summary>
    Private Sub cmdNoSlider_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNoSlider.Click
        ' Makes lv_CellValueChanged ignore the checkbox writes below, so they are applied together
        ' rather than one at a time.
        lv.Tag = "Updating"

        Dim i As Short
        For i = 0 To lv.SelectedCells.Count - 1
            Dim cell As DataGridViewCell = lv.SelectedCells(i)

            Dim cellID As New Point(cell.RowIndex, cell.ColumnIndex)

            dtSliderMap.Rows(cell.RowIndex)(cell.ColumnIndex And Not 1) = False
            ' Queued with the raw column index; UpdateSliderMapArray clears bit 0 itself.
            UpdateList.Add(cellID)
            cell = Nothing
        Next
        lv.Tag = Nothing
        UpdateSliderMapArray()
        RefreshStatusBar()
    End Sub

    ''' <summary>
    ''' Calls ReadSliderMap on each tray type, then recounts and redraws the visible tray; the
    ''' button stays disabled until done.
    ''' </summary>
    Private Sub cmdReread_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReread.Click
        Dim i As Short
        cmdReread.Enabled = False
        For i = 0 To TrayTypes.Count - 1
            'For each tray TYPE, load it once.
            TrayTypes(i).ReadSliderMap(False, False)
        Next i
        RefreshStatusBar()
        cmbTrayNum_SelectedIndexChanged(cmbTrayNum, New System.EventArgs())
        cmdReread.Enabled = True
    End Sub

    Private Sub cmdSelectAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelectAll.Click
        lv.SelectAll()
    End Sub

    ''' <summary>
    ''' Replaces the visible tray's sliders with one contiguous run between the 1-based start and
    ''' end positions typed in the text boxes, following the tray's picking order. Short.Parse
    ''' throws on text that is not a number; the Leave handlers clamp these boxes to numbers.
    ''' </summary>
    Private Sub cmdSelectExclusive_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelectExclusive.Click
        Dim ptr As clsSliderDescription
        Dim trayMax As New Point(TrayPTR.Rows, TrayPTR.Columns)
        Dim StartRow, StartCol, EndRow, EndCol As Short
        StartRow = Short.Parse(txtStartRow.Text) - 1
        StartCol = Short.Parse(txtStartCol.Text) - 1
        EndRow = Short.Parse(txtEndRow.Text) - 1
        EndCol = Short.Parse(txtEndCol.Text) - 1
        Dim lowsel, hisel As Integer
        Dim row, col As Short

        Dim PurposeIDX As Short = PurposeDefinition.IndexOf(GetOneTray(TrayNumber).TrayPurpose)
        'Break the selection into two seperate primitives, a Replacement sequence of no slider, so it WILL clear the existing sliders
        For row = 0 To TrayPTR.Rows - 1
            For col = 0 To TrayPTR.Columns - 1
                TrayPTR.SetSliderState(TrayNumber, New Point(row, col), Nothing)
            Next col
        Next row

        'Now lets select the new slider
        If TrayPTR.TestSeqMSB = clsTray.ePickLSB.Row Then
            lowsel = StartRow * trayMax.Y + StartCol
            hisel = EndRow * trayMax.Y + EndCol
            If lowsel < 0 Then lowsel = 0
            If lowsel > trayMax.Y * trayMax.X - 1 Then lowsel = trayMax.Y * trayMax.X - 1
            If hisel < 0 Then hisel = 0
            If hisel > trayMax.Y * trayMax.X - 1 Then hisel = trayMax.Y * trayMax.X - 1
        Else
            lowsel = StartCol * trayMax.X + StartRow
            hisel = EndCol * trayMax.X + EndRow
            If lowsel < 0 Then lowsel = 0
            If lowsel > trayMax.Y * trayMax.X - 1 Then lowsel = trayMax.Y * trayMax.X - 1
            If hisel < 0 Then hisel = 0
            If hisel > trayMax.Y * trayMax.X - 1 Then hisel = trayMax.Y * trayMax.X - 1
        End If

        If lowsel > hisel Then
            Dim tempSel As Integer = lowsel
            lowsel = hisel
            hisel = tempSel
        End If

        For selIndex As Integer = lowsel To hisel
            Dim rowcolSelectList As Point
            If TrayPTR.TestSeqMSB = clsTray.ePickLSB.Row Then
                rowcolSelectList = New Point(selIndex \ trayMax.Y, selIndex Mod trayMax.Y)
            Else
                rowcolSelectList = New Point(selIndex Mod trayMax.X, selIndex \ trayMax.X)
            End If

            ' Each new slider takes the tray's purpose index as its outcome, and is Marked in sort
            ' mode.
            ptr = New clsSliderDescription()
            ptr.TestOutComeNumeric = PurposeIDX
            If ShowForSort Then
                ptr.Marked = True
            End If
            TrayPTR.SetSliderState(TrayNumber, rowcolSelectList, ptr)
        Next selIndex

        ' Redraws through the tray selection handler, which also drops any queued cells.
        cmbTrayNum_SelectedIndexChanged(cmbTrayNum, New System.EventArgs())
        RefreshStatusBar()

    End Sub

    ''' <summary>
    ''' For each selected present slot, sort mode clears Marked, while test mode sets the outcome to
    ''' disabled and writes it to the tray map files at once. It then recounts and redraws, which
    ''' recomputes the highlights from the slider states.
    ''' </summary>
    Private Sub cmdSkip_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSkip.Click
        Dim tmrStopWatch As New Quasi97.CStopWatchMM()

        'this short routine marks the selected parts as rejected but updates the serial number
        Dim bwForChangedRecord = New IO.BinaryWriter(IO.File.OpenWrite(AppDataPath & "\Trays\" & (TrayNumber + 1) & ".txt"))
        Using bwForChangedRecord
            Dim i As Integer
            For i = 0 To lv.SelectedCells.Count - 1
                Dim cell As DataGridViewCell = lv.SelectedCells(i)
                Dim cellID As New Point(cell.RowIndex, cell.ColumnIndex)


                If dtSliderMap.Rows(cellID.X)(cellID.Y And Not 1) Then
                    'only clear a slider that's active.
                    Dim DBLocation As Point = ConvertIndex(cellID)
                    Dim ptr As clsSliderDescription = TrayPTR.GetSliderState(TrayNumber, DBLocation)

                    ptr.Tray = TrayNumber
                    ptr.RC = DBLocation

                    If ShowForSort Then
                        ptr.Marked = False
                    Else
                        ptr.TestOutComeNumeric = clsTray.PurposeEnum.disabled ' = "No Sldr"
                        TrayPTR.UpdateTrayMapFiles(ptr, True, True, bwForChangedRecord)
                    End If


                    ' Entries queued here are not consumed by this method. They stay in UpdateList
                    ' until the next UpdateSliderMapArray call or tray selection.
                    UpdateList.Add(cellID)

                End If

                cell = Nothing
            Next
        End Using
        RefreshStatusBar()

        ResetGridView()
    End Sub

    ''' <summary>
    ''' Checks and highlights every selected slot. UpdateSliderMapArray then creates sliders for
    ''' slots that had none and, in test mode, gives existing ones the selected outcome.
    ''' </summary>
    Private Sub cmdSliderPresent_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSliderPresent.Click
        lv.Tag = "Updating"

        Dim i As Short
        For i = 0 To lv.SelectedCells.Count - 1
            Dim cell As DataGridViewCell = lv.SelectedCells(i)
            dtSliderMap.Rows(cell.RowIndex)(cell.ColumnIndex And Not 1) = True
            ArrayMarked(cell.RowIndex, cell.ColumnIndex >> 1) = True
            UpdateList.Add(New Point(cell.RowIndex, cell.ColumnIndex))

            cell = Nothing
        Next
        lv.Tag = Nothing

        UpdateSliderMapArray()
        RefreshStatusBar()

    End Sub

    ''' <summary>
    ''' Applies the queued cells, or the grid selection when UpdateList is empty, to the visible
    ''' tray and its map files through a binary writer on "(TrayNumber + 1).txt". It then rewrites
    ''' each cell's label and empties the queue.
    ''' </summary>
    Private Sub UpdateSliderMapArray()
        Dim tmrStopWatch As New Quasi97.CStopWatchMM()

        Dim cellcounter As Short
        Dim ptr As clsSliderDescription
        Dim iDisplayMode As Short = cmbShow.SelectedIndex

        GetSliderPurposeList(PurposeCol)

        Dim bwForChangedRecord = New IO.BinaryWriter(IO.File.OpenWrite(AppDataPath & "\Trays\" & (TrayNumber + 1) & ".txt"))
        Using bwForChangedRecord

            'Process Selected cells
            Dim NoOfCellsToUpdate As Short
            If UpdateList.Count = 0 Then
                NoOfCellsToUpdate = lv.SelectedCells.Count - 1
            Else
                NoOfCellsToUpdate = UpdateList.Count - 1
            End If
            For cellcounter = 0 To NoOfCellsToUpdate
                Dim cellID As Point
                If UpdateList.Count Then
                    cellID = UpdateList.Item(cellcounter)
                Else
                    cellID = New Point(lv.SelectedCells(cellcounter).RowIndex, lv.SelectedCells(cellcounter).ColumnIndex)
                End If
                ' An entry may name either column of a slot; it is reduced to the checkbox column
                ' before any lookup.
                cellID.Y = cellID.Y And Not 1
                Dim DBLocation As Point = ConvertIndex(cellID)

                If dtSliderMap.Rows(cellID.X)(cellID.Y) Then
                    'In order to make use of redundant code in UpdateTrayMapFiles, ptr is allowed to be null, until 
                    'let's get the ptr from the GRID (destination location), if the new ptr is not null, add the source ptr to it
                    'it there's nothing there already, then we copy the ptr to it, or insert a new one. 
                    ptr = TrayPTR.GetSliderState(TrayNumber, DBLocation)
                    If ptr Is Nothing Then
                        'Slider is marked to exist in this location, but it was previously set to nothing.
                        ptr = New clsSliderDescription()
                        TrayPTR.SetSliderState(TrayNumber, DBLocation, ptr)
                        ptr.Tray = TrayNumber
                        ptr.RC = DBLocation

                        If ShowForSort Then
                            ptr.Marked = True 'Split session might have a different Setup state
                        Else
                            'But but we must insure that the slider map is present in the untest category too (may have existed in other table)
                            ptr.TestOutComeNumeric = varCMBSliderOutcome(0)

                        End If
                    Else
                        'Replace the old tray definitions with the new one.
                        ptr.Tray = TrayNumber
                        ptr.RC = DBLocation

                        ' Test mode: a highlighted slot takes the selected outcome, an
                        ' unhighlighted slot still holding that outcome is set to disabled, and
                        ' other outcomes are kept. Sort mode: Marked follows the highlight.
                        If Not ShowForSort Then
                            If Me.ArrayMarked(cellID.X, cellID.Y >> 1) Then
                                ptr.TestOutComeNumeric = varCMBSliderOutcome(cmbTestOutcome.SelectedIndex)
                            ElseIf ptr.TestOutComeNumeric = varCMBSliderOutcome(cmbTestOutcome.SelectedIndex) Then
                                ptr.TestOutComeNumeric = clsTray.PurposeEnum.disabled
                            End If
                        Else
                            If ArrayMarked(cellID.X, cellID.Y >> 1) Then
                                ptr.Marked = True
                            Else
                                If ptr.Marked Then
                                    ptr.Marked = False
                                End If
                            End If
                        End If

                    End If
                    ' UpdateTrayMapFiles gets True as its third argument for present slots here
                    ' and False for removed slots below.
                    TrayPTR.UpdateTrayMapFiles(ptr, True, True, bwForChangedRecord)
                Else
                    'Slider is NOT Marked to exist in this location.
                    ptr = New clsSliderDescription()
                    ptr.Tray = TrayNumber
                    ptr.RC = DBLocation
                    TrayPTR.SetSliderState(ptr.Tray, ptr.RC, Nothing) 'Delete any Slider
                    Me.ArrayMarked(cellID.X, cellID.Y >> 1) = False
                    TrayPTR.UpdateTrayMapFiles(ptr, True, False, bwForChangedRecord)
                End If

                ' The label refresh uses the same display modes as ResetGridView; removed slots
                ' get their location label back.
                If dtSliderMap.Rows(cellID.X)(cellID.Y) Then
                    Select Case iDisplayMode
                        Case 0
                            dtSliderMap.Rows(cellID.X).Item(cellID.Y + 1) = ptr.RowColLabel
                        Case 1
                            dtSliderMap.Rows(cellID.X).Item(cellID.Y + 1) = ptr.SliderSerialNumber
                        Case 2
                            dtSliderMap.Rows(cellID.X).Item(cellID.Y + 1) = PurposeCol(ptr.TestOutComeNumeric).Value
                    End Select
                Else
                    dtSliderMap.Rows(cellID.X).Item(cellID.Y + 1) = clsSliderDescription.GenerateRowColLabel(DBLocation)
                End If

            Next cellcounter
            UpdateList.Clear()
        End Using

    End Sub

    Private Sub frmTrayMap_Activated(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        FormShown = True
    End Sub

    Private Sub frmTrayMap_Deactivate(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Me.Deactivate
        FormShown = False
    End Sub

    ''' <summary>
    ''' Delete and Insert act like the No Slider and Slider Present buttons. Keypad plus and minus
    ''' step the tray selection without passing either end of the list, and any other key goes to
    ''' ProcessAccelerator.
    ''' </summary>
    Private Sub frmTrayMap_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case eventArgs.KeyCode
            Case Keys.Delete
                'Delete Key
                cmdNoSlider_Click(cmdNoSlider, New System.EventArgs())
            Case Keys.Insert
                cmdSliderPresent_Click(cmdSliderPresent, New System.EventArgs())
            Case Keys.Add
                'Add, display the next grid location.
                If cmbTrayNum.SelectedIndex < cmbTrayNum.Items.Count - 1 Then
                    cmbTrayNum.SelectedIndex = cmbTrayNum.SelectedIndex + 1
                End If
            Case Keys.Subtract
                If cmbTrayNum.SelectedIndex > 0 Then
                    cmbTrayNum.SelectedIndex = cmbTrayNum.SelectedIndex - 1
                End If
            Case Else
                ProcessAccelerator(Me, eventArgs.KeyCode)
        End Select
    End Sub

    ''' <summary>
    ''' Starts from the first tray type so FillDG has a layout, with lv.Tag set so grid events are
    ''' ignored during setup. FillOutTrayLabels then selects a tray, which redraws through the tray
    ''' selection handler, and the display mode is applied last.
    ''' </summary>
    Private Sub frmTrayMap_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        FormShown = False
        Try

            TrayPTR = TrayTypes(0)
            lv.Tag = "Updating"
            Me.Location = New Point(objTester.gfSliderMapLeft, objTester.gfSliderMapTop)
            ' FillDG does nothing when TrayPTR is ListTrayPTR, so this is cleared before the first
            ' FillDG call.
            ListTrayPTR = Nothing

            DoubleBufferedDGV(lv, True)

            lv.AutoGenerateColumns = False
            lv.AllowUserToAddRows = False
            lv.AllowUserToDeleteRows = False
            lv.AllowUserToOrderColumns = False
            lv.AllowUserToResizeRows = False
            lv.RowHeadersWidth = 60
            FillDG()
            ' The end boxes default to the full size of the first tray type, so a run selection
            ' covers the whole tray until changed.
            txtEndRow.Text = TrayTypes(0).Rows.ToString
            txtEndCol.Text = TrayTypes(0).Columns.ToString

            cmbPurpose.Enabled = objTester.AllowOperatorChangeTrayPurpose


            FillOutTrayLabels()

            RefreshStatusBar()
            Me.cmbShow.SelectedIndex = objTester.DefaultShowSliderMap
            lv.Tag = Nothing
        Catch ex As Exception
            ExceptionHandler("Load", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the DataTable columns, grid columns and row headers for TrayPTR's size, marking
    ''' every slot empty and unhighlighted. Column headers count down when the X pitch is not
    ''' positive, and row headers count down when the Y pitch is negative.
    ''' </summary>
    Private Sub FillDG()
        If TrayPTR Is ListTrayPTR Then
            'we are disqualifying the AppearanceMap from array creation
            'because tray list is already loaded before this.
            Exit Sub
        End If

        Dim LeftRight, TopBottom As Integer
        LeftRight = Math.Sign(TrayPTR.XSliderPitch)
        TopBottom = Math.Sign(TrayPTR.YSliderPitch)

        Dim trayMax As New Point(TrayPTR.Rows, TrayPTR.Columns)
        lv.Tag = "updating"
        dtSliderMap.Columns.Clear()
        lv.Columns.Clear()

        Dim Pitch As Integer = 25

        Dim row, col As Integer
        Dim mapY As Integer
        If LeftRight < 0 Then
            mapY = trayMax.Y - 1
        Else
            mapY = 0
        End If

        ' Sized Rows by Columns, e.g. a 10 by 20 tray gives ArrayMarked(0 To 9, 0 To 19).
        ReDim ArrayMarked(trayMax.X - 1, trayMax.Y - 1)
        For col = 0 To trayMax.Y - 1
            dtSliderMap.Columns.Add("C" & col.ToString, GetType(Boolean))
            dtSliderMap.Columns.Add("L" & col.ToString, GetType(String))
            lv.Columns.Add(New DataGridViewCheckBoxColumn(False) With {.DataPropertyName = "C" & col, .HeaderText = "", .Width = Pitch, .SortMode = DataGridViewColumnSortMode.NotSortable})
            ' With 3 columns and a negative X pitch, the label headers read 3, 2, 1 from left to
            ' right, formatted with FormatVar.
            lv.Columns.Add(New DataGridViewTextBoxColumn() With {.DataPropertyName = "L" & col, .HeaderText = (If(LeftRight > 0, col + 1, trayMax.Y - col)).ToString(clsSliderDescription.FormatVar), .Width = 75, .SortMode = DataGridViewColumnSortMode.NotSortable})
            mapY += LeftRight
        Next col

        dtSliderMap.Rows.Clear()
        Dim mapX As Integer
        If TopBottom < 0 Then
            mapX = trayMax.X - 1
        Else
            mapX = 0
        End If


        For row = 0 To trayMax.X - 1
            Dim dr As DataRow = dtSliderMap.Rows.Add()

            If LeftRight < 0 Then
                mapY = trayMax.Y - 1
            Else
                mapY = 0
            End If
            For col = 0 To trayMax.Y - 1
                Dim DBLocation As New Point(row, col)

                ' col << 1 is the checkbox column and (col << 1) + 1 its label, e.g. display
                ' column 2 uses grid columns 4 and 5.
                dr(col << 1) = False
                dr((col << 1) + 1) = clsSliderDescription.GenerateRowColLabel(DBLocation)
                ArrayMarked(row, col) = False

                mapY += LeftRight
            Next col
            mapX += TopBottom
        Next row

        lv.AutoGenerateColumns = False
        lv.DataSource = dtSliderMap
        If TopBottom < 0 Then
            mapX = trayMax.X
        Else
            mapX = 1
        End If
        For row = 0 To lv.Rows.Count - 1
            lv.Rows(row).HeaderCell.Value = mapX.ToString(clsSliderDescription.FormatVar)
            mapX += TopBottom
        Next row

        lv.Tag = Nothing

    End Sub

    ''' <summary>
    ''' Label cells may be edited only for a slot holding a slider while serial numbers are shown
    ''' (mode 1); checkbox cells are not restricted here.
    ''' </summary>
    Private Sub lv_CellBeginEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles lv.CellBeginEdit
        If lv.CurrentCell Is Nothing Then Exit Sub

        With lv.CurrentCell
            If .ColumnIndex Mod 2 <> 0 Then
                If Not CBool(dtSliderMap.Rows(.RowIndex)(.ColumnIndex And Not 1)) Or Not (cmbShow.SelectedIndex = 1) Then
                    e.Cancel = True
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Shifting the column index right by one gives the slot, so a slot's checkbox and label always
    ''' share one color.
    ''' </summary>
    Private Sub lv_CellFormatting(sender As Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles lv.CellFormatting
        If ArrayMarked(e.RowIndex, e.ColumnIndex >> 1) Then
            e.CellStyle.BackColor = Color.LightYellow
        Else
            e.CellStyle.BackColor = lv.DefaultCellStyle.BackColor()
        End If
    End Sub

    ''' <summary>
    ''' Resizing any column, checkbox columns included, sets every label column to the new width.
    ''' Each assignment raises this event again; setting lv.Tag first makes those nested calls do
    ''' nothing.
    ''' </summary>
    Private Sub dg_ColumnWidthChanged(sender As Object, e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles lv.ColumnWidthChanged
        If lv.Tag Is Nothing Then
            Dim NewWidth As Integer = e.Column.Width

            lv.Tag = "updating"
            For i As Integer = 1 To lv.Columns.Count - 1 Step 2
                lv.Columns(i).Width = NewWidth
            Next
            lv.Tag = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Test mode lists the outcomes TrayPurpose allows for this tray except disabled, then appends
    ''' the first entry of the purpose list, mirroring the codes into varCMBSliderOutcome. Sort mode
    ''' shows one "SELECTED" entry and leaves varCMBSliderOutcome unchanged. Either way the first
    ''' entry is selected after the clear, which raises cmbTestOutcome's change handler.
    ''' </summary>
    Private Sub RefreshSliderOutcomeCMB()
        Dim SortPurposeCol As New List(Of KeyValuePair(Of clsTray.PurposeEnum, String))
        If Not ShowForSort Then
            GetSliderPurposeList(SortPurposeCol)
            cmbTestOutcome.Items.Clear()
            varCMBSliderOutcome = New List(Of Short)
            For i As Short = 0 To SortPurposeCol.Count - 1
                If TrayPTR.TrayPurpose(TrayNumber, SortPurposeCol(i).Key) Then
                    If SortPurposeCol(i).Key <> clsTray.PurposeEnum.disabled Then
                        cmbTestOutcome.Items.Add(SortPurposeCol(i).Value)
                        varCMBSliderOutcome.Add(SortPurposeCol(i).Key)
                    End If
                End If
            Next
            cmbTestOutcome.Items.Add(SortPurposeCol(0).Value)
            varCMBSliderOutcome.Add(SortPurposeCol(0).Key)
            cmbTestOutcome.SelectedIndex = 0
        Else
            cmbTestOutcome.Items.Clear()
            cmbTestOutcome.Items.Add("SELECTED")
            cmbTestOutcome.SelectedIndex = 0

        End If

    End Sub

    ''' <summary>
    ''' Saves the window position to the tester settings and calls UpdateTrayMapMainFileALL; both
    ''' are skipped when objTester is Nothing.
    ''' </summary>
    Private Sub frmTrayMap_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        FormShown = False
        If objTester IsNot Nothing Then
            objTester.gfSliderMapLeft = Me.Left
            objTester.gfSliderMapTop = Me.Top
            UpdateTrayMapMainFileALL()
        End If
    End Sub

    Private Sub txtEndCol_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEndCol.Leave
        ' Empty or non-numeric text reads as 0. The value is clamped to 1 through the tray's
        ' column count.
        Dim lCol1 As Short
        Short.TryParse(txtEndCol.Text, lCol1)

        If lCol1 < 1 Then lCol1 = 1
        If lCol1 > Trays(TrayNumber).Columns Then lCol1 = Trays(TrayNumber).Columns
        txtEndCol.Text = lCol1
    End Sub

    ''' <summary>
    ''' Clamped to 1 through the visible tray's row count, e.g. blank or "0" becomes 1 and 50 on a
    ''' 20-row tray becomes 20.
    ''' </summary>
    Private Sub txtEndRow_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEndRow.Leave
        Dim EndRow As Short
        Short.TryParse(txtEndRow.Text, EndRow)

        If EndRow < 1 Then EndRow = 1
        If EndRow > Trays(TrayNumber).Rows Then EndRow = Trays(TrayNumber).Rows
        txtEndRow.Text = EndRow
    End Sub

    ''' <summary>
    ''' Same clamping as the end column: 1 through the visible tray's column count.
    ''' </summary>
    Private Sub txtStartCol_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtStartCol.Leave
        Dim StartCol As Short
        Short.TryParse(txtStartCol.Text, StartCol)
        If StartCol < 1 Then StartCol = 1
        If StartCol > Trays(TrayNumber).Columns Then StartCol = Trays(TrayNumber).Columns
        txtStartCol.Text = StartCol
    End Sub

    ''' <summary>
    ''' Same clamping as the end row: 1 through the visible tray's row count.
    ''' </summary>
    Private Sub txtStartRow_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtStartRow.Leave
        Dim StartRow As Short
        Short.TryParse(txtStartRow.Text, StartRow)
        If StartRow < 1 Then StartRow = 1
        If StartRow > Trays(TrayNumber).Rows Then StartRow = Trays(TrayNumber).Rows
        txtStartRow.Text = StartRow
    End Sub


    ''' <summary>
    ''' Maps a grid cell (row, grid column) to a tray location (row, column). The grid column is
    ''' halved first, so both columns of a slot give the same result. Rows are mirrored unless the Y
    ''' pitch is positive, and columns unless the X pitch is positive. E.g. on a 10 by 8 tray with
    ''' negative X and positive Y pitch, grid cell (2, 3) becomes (2, 8 - 1 - 1) = (2, 6).
    ''' </summary>
    Private Function ConvertIndex(ByVal dtVector As Point) As Point
        Dim LeftRight, TopBottom As Integer
        LeftRight = Math.Sign(Trays(TrayNumber).XSliderPitch)
        TopBottom = Math.Sign(Trays(TrayNumber).YSliderPitch)

        Dim row_MAX As Integer = Trays(TrayNumber).Rows
        Dim col_MAX As Integer = Trays(TrayNumber).Columns
        Dim map_Row, map_Col As Integer

        If TopBottom > 0 Then
            map_Row = dtVector.X
        Else
            map_Row = row_MAX - 1 - dtVector.X
        End If
        If LeftRight > 0 Then
            map_Col = dtVector.Y >> 1
        Else
            map_Col = col_MAX - 1 - (dtVector.Y >> 1)
        End If
        Return New Point(map_Row, map_Col)
    End Function

    ''' <summary>
    ''' After a label edit, stores the typed text as the slider's serial number and saves it through
    ''' UpdateSliderMapArray. lv_CellBeginEdit allows such edits only for present slots in mode 1,
    ''' so a slider exists at that location.
    ''' </summary>
    Private Sub lv_CellEndEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles lv.CellEndEdit
        If lv.CurrentCell Is Nothing Then Exit Sub

        With lv.CurrentCell
            Dim cellID As New Point(.RowIndex, .ColumnIndex)
            Dim DBLocation As Point = ConvertIndex(cellID)
            If .ColumnIndex Mod 2 = 1 Then
                TrayPTR.GetSliderState(TrayNumber, DBLocation).SliderSerialNumber = .Value.ToString
                UpdateList.Add(cellID)

                UpdateSliderMapArray()

            End If
        End With
    End Sub

    ''' <summary>
    ''' Applies a checkbox toggle at once. The slot is queued and written by UpdateSliderMapArray as
    ''' present or removed, then the status bar and the whole grid are refreshed.
    ''' </summary>
    Private Sub lv_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles lv.CellValueChanged
        If lv.Tag IsNot Nothing Then
            'required to tell us to ignore events when the code is executing
            Exit Sub
        End If

        With lv.CurrentCell
            ' A checkbox click queues that slot. Label edits are saved by lv_CellEndEdit.
            If (.ColumnIndex And 1) = 1 Then Exit Sub
            If (.ColumnIndex And 1) = 0 Then
                'refresh the array when the user clicks (not on editing modes)
                Dim cellID As New Point(.RowIndex, .ColumnIndex)
                Dim DBLocation As Point = ConvertIndex(cellID)
                UpdateList.Add(cellID)
            End If

            UpdateSliderMapArray()
            RefreshStatusBar()
            ResetGridView()

        End With
    End Sub

    ''' <summary>
    ''' Checkbox cells are committed immediately so lv_CellValueChanged runs on the click; label
    ''' cells stay in edit until the edit ends.
    ''' </summary>
    Public Sub lv_CurrentCellDirtyStateChanged(sender As Object, e As System.EventArgs) Handles lv.CurrentCellDirtyStateChanged
        'This event fires whenever the cell's value (such as check) is changed (before focus is lost)
        If lv.IsCurrentCellDirty Then
            If lv.CurrentCell.ColumnIndex Mod 2 = 0 Then

                lv.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        End If
    End Sub

    Private Sub lv_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles lv.CellContentClick

    End Sub
End Class
