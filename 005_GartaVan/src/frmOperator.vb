' Runs the operator window of a slider tray handler, and routes each operator action to objMotion,
' objCont, objTester and, when it exists, QST. With it the operator loads sliders into two
' channels and unloads them, marks and sorts sliders between trays, watches the tray layout and
' aligns the probe card. Most command handlers are gated by gfMainFinished and gfOpFinished;
' ResetgfOperatorFinished clears gfOpFinished and starts Timer2, whose first tick sets it back, so
' clicks made in between are ignored. Two timers drive the display: tmrCurrentTray redraws tray
' indicators and drains queued status text, and tmrSort tracks a running sort until
' objMotion.ManualSort drops or Abort stops it. The test outcome combo and Purposelist are rebuilt
' together, and the control arrays must be filled in Load before any handler that indexes them
' runs.
Option Explicit On

#Region "Imports"

Imports VB = Microsoft.VisualBasic
Imports System.io
Imports System.Threading

#End Region 'Imports

Friend Class frmOperator
	
	''' <summary>
	''' Module tag passed with every exception sent to ExceptionHandler, so reports from this form
	''' can be told apart.
	''' </summary>
	Private ErrModID As String = "frmOperator"
	
#Region "Startup Commands"
	
	
    ''' <summary>
    ''' Control arrays that let one handler serve several designer controls: each handler finds its
    ''' Index with Array.IndexOf on the array. They stay Nothing until frmOperator_Load builds them,
    ''' and pctTrayView_Resize uses that to skip redraws. In cmbTrayNum, entries 0 and 1 are the
    ''' sort source and destination, and entries 2 and 3 are the tray pickers for channels 0 and 1.
    ''' </summary>
    Public cmbTrayNum() As ComboBox
    Public cmdLoad() As Button
    Public cmdLocateSlider() As Button
    Public cmdMap() As Button
    Public cmdUnload() As Button
    Public txtSliderX() As TextBox
    Public txtSliderY() As TextBox

    ''' <summary>
    ''' ToggleForm reads this to decide between showing and hiding. It is set True even when
    ''' KeepVisible leaves the window on screen.
    ''' </summary>
    Public FormHidden As Boolean '[False] This value is altered when the form is hidden or shown

    ''' <summary>
    ''' Holds the outcome key and name for each cmbTestOutcome entry after "ALL": combo entry k (k
    ''' of 1 or more) matches Purposelist item k - 1. RefreshTestOutcomeCMB rebuilds it, and
    ''' cmdSelect_Click and RefreshSortTrayStatus look keys up in it.
    ''' </summary>
    Private Purposelist As New List(Of KeyValuePair(Of Short, String))
    Private cmbbartypeLocalUpdate As Boolean 'when you select a bar type from within fillout bartype the combobox will automatically change motion.slidertype to what it was previously. I am using a bool to fix this.

    Public AllowClose As Boolean '[False] Allow to unload
    Public StartConfirm As Boolean  '[False] Confirm starting a test
    Public KeepVisible As Boolean
    ''' <summary>
    ''' Queue of status lines added through OperatorStatus. tmrCurrentTray moves them into
    ''' lstStatus, and frmOperator_Load seeds it with a single space.
    ''' </summary>
    Private StatusCol As New List(Of String)
    ''' <summary>
    ''' Last values written through EnablecmbStartButton and EnableRetestButton. Selecting the
    ''' production tab reapplies them to the two buttons.
    ''' </summary>
    Private mvarStartButton As Boolean
    Private mvarRetestButton As Boolean
    ''' <summary>
    ''' Set while RefreshSortTrayStatus runs, so the outcome combo handler does not start a second
    ''' refresh in the middle of one.
    ''' </summary>
    Private RefreshTraySortInProgress As Boolean
    ''' <summary>
    ''' Denominator of the sort progress bar. cmdStartSort_Click sets it before starting tmrSort,
    ''' and tmrSort_Tick divides by it.
    ''' </summary>
    Private SortInitialQuant As Short 'total number of sliders to sort

    ''' <summary>
    ''' Selected indexes of the channel tray pickers, cmbTrayNum(2) and cmbTrayNum(3). These combos
    ''' have no "ALL" entry, so the values index Trays directly, and FillTrayNumCMB restores them
    ''' after the lists are rebuilt.
    ''' </summary>
    Private CH0Tray As Short
    Private CH1Tray As Short

    ''' <summary>
    ''' Caches the value before applying it, so the state survives tab switches.
    ''' </summary>
    Public WriteOnly Property EnablecmbStartButton() As Boolean
        Set(ByVal Value As Boolean)
            mvarStartButton = Value
            cmbStartTest.Enabled = mvarStartButton
        End Set
    End Property
    Public WriteOnly Property EnableRetestButton() As Boolean
        Set(ByVal Value As Boolean)
            mvarRetestButton = Value
            cmdRunOCRReject.Enabled = mvarRetestButton
        End Set
    End Property

    ''' <summary>
    ''' Only queues the text. The production map timer copies it to the visible list later.
    ''' </summary>
    Public WriteOnly Property OperatorStatus() As String
        Set(ByVal Value As String)
            StatusCol.Add(Value)
        End Set
    End Property

    ''' <summary>
    ''' True only while cmbStartTest_Click or cmdRunOCRReject_Click is assigning
    ''' QST.QuasiParameters.Start. It is public, so the flag can be read during that assignment.
    ''' </summary>
    Public FormOperatorTestStartInProgress As Boolean

    ''' <summary>
    ''' GShowForm runs before ShowTray is set, so the map form exists when the tray is chosen.
    ''' shpTrayViewClick passes the indicator's position in pctTrayView, which matches the Trays
    ''' index because RefreshTrayView adds one indicator per tray in order.
    ''' </summary>
    Public Sub OpenSliderMapMenu(ByRef ExactTrayNumber As Short)
        GShowForm(gfTrayMap)
        gfTrayMap.ShowTray = ExactTrayNumber

    End Sub

    ''' <summary>
    ''' Redraws the label only when the value in tenths of a second changes. Example: 12345 ms gives
    ''' 123 tenths and shows "12.3"; a later 12399 is still 123 and changes nothing; 12400 gives 124
    ''' and shows "12.4". LastTenths is Static, so it keeps the last value between calls and starts
    ''' at 0.
    ''' </summary>
    Public Sub ShowTimeLeft_MS(ByRef timeLeftMS As Integer)
        Static LastTenths As Integer
        If LastTenths <> timeLeftMS \ 100 Then
            lblTimeLeftS.Text = (timeLeftMS / 1000).ToString("F1")
            LastTenths = timeLeftMS \ 100
        End If
    End Sub

    ''' <summary>
    ''' ForceShow takes the show path whatever the current state. Showing also selects TabToDisplay
    ''' (0 unless given) and rebuilds the tray view. Hiding sets FormHidden even when KeepVisible
    ''' keeps the window up, so the next call will show again.
    ''' </summary>
    Public Sub ToggleForm(Optional ByRef ForceShow As Boolean = False, Optional ByRef TabToDisplay As Short = 0)
        If ForceShow Then FormHidden = True

        If FormHidden Then
            MyBase.Show()
            TabMoreFeatures.SelectedIndex = TabToDisplay
            RefreshTrayView()
            FormHidden = False
            Exit Sub
        End If

        If Not KeepVisible Then Me.Hide()
        FormHidden = True
    End Sub

    ''' <summary>
    ''' Set while btnBias_checkedchanged writes the checkbox back, so the CheckedChanged event
    ''' raised by that write exits at once.
    ''' </summary>
    Private LocalUpdate As Boolean

    ''' <summary>
    ''' OldProbeAlignValue collects the contact bits (1 for channel 0, 2 for channel 1) returned by
    ''' objMotion.FindFirstContact during one alignment. CH0TouchDown and CH1TouchDown hold the
    ''' objCont axis 4 position read when each channel first touched.
    ''' </summary>
    Private OldProbeAlignValue As Short
    Private CH0TouchDown As Single
    Private CH1TouchDown As Single

    ''' <summary>
    ''' Pushes the toggle to objVideo.Screen. tmrCurrentTray copies the value back when the two
    ''' differ.
    ''' </summary>
    Private Sub btnVideo_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnVideo.CheckedChanged
        Try
            objVideo.Screen = btnVideo.Checked
        Catch ex As Exception
            ExceptionHandler("btnVideo", ex, ErrModID)
        End Try
    End Sub

    Private Sub chkAskOperator_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAskOperator.CheckedChanged
        objTester.DefaultSortAskOperator = chkAskOperator.Checked
    End Sub

    ''' <summary>
    ''' Asking the operator only applies when part IDs are read during the sort, so chkAskOperator
    ''' follows SortReadPartID.
    ''' </summary>
    Private Sub chkReclasify_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkReclasify.CheckedChanged
        objMotion.SortReadPartID = chkReclasify.Checked
        chkAskOperator.Enabled = objMotion.SortReadPartID
    End Sub

    Private Sub chkUniqueIDs_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUniqueIDs.CheckedChanged
        objMotion.SortUniqueIDs = chkUniqueIDs.Checked
    End Sub

    ''' <summary>
    ''' The combo index is the slider type itself (0 or 1, in the order FilloutBarType adds the
    ''' labels). Writes are skipped while FilloutBarType repopulates the list.
    ''' </summary>
    Private Sub cmbBarType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbBarType.SelectedIndexChanged
        If Not cmbbartypeLocalUpdate Then objMotion.SliderType = CByte(cmbBarType.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Casts the combo index straight to SortOptEnum, so the combo items must stay in enum order.
    ''' Verify disables every destination control, and only SortFile enables the sort file controls.
    ''' </summary>
    Private Sub cmbSortOption_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbSortOption.SelectedIndexChanged
        objMotion.SortOption = CType(cmbSortOption.SelectedIndex, clsMotion.SortOptEnum)
        fmeDest.Enabled = objMotion.SortOption <> clsMotion.SortOptEnum.Verify
        cmbTrayNum(1).Enabled = fmeDest.Enabled
        cmdMap(1).Enabled = fmeDest.Enabled
        _lblSlidersSort_1.Enabled = fmeDest.Enabled
        Label6.Enabled = fmeDest.Enabled
        _shpColorTray_1.Visible = fmeDest.Enabled
        fmeSortFile.Enabled = objMotion.SortOption = clsMotion.SortOptEnum.SortFile
        lblFilePath.Enabled = fmeSortFile.Enabled
        cmdSortBrowse.Enabled = fmeSortFile.Enabled
        chkUniqueIDs.Enabled = fmeSortFile.Enabled
    End Sub

    ''' <summary>
    ''' Gated by the finished flags, then starts a test one of two ways. If objMotion has a start in
    ''' progress, it confirms and hides the window. Otherwise it asks QST by setting
    ''' QuasiParameters.Start, and hides the window only if Start still reads True afterwards. With
    ''' neither, only StartConfirm-free debounce is applied.
    ''' </summary>
    Private Sub cmbStartTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbStartTest.Click
        Try

            ' Or evaluates both flags; either being False drops the click, for example during
            ' Timer2's debounce after a previous command.
            If gfMainFinished = False Or gfOpFinished = False Then Exit Sub
            ResetgfOperatorFinished() '[True] 

            If objMotion.Startinprogress Then
                StartConfirm = True
                ToggleForm(False)
            ElseIf Not QST Is Nothing Then
                FormOperatorTestStartInProgress = True
                StartConfirm = True
                QST.QuasiParameters.Start = True
                FormOperatorTestStartInProgress = False
                If QST.QuasiParameters.Start = True Then ToggleForm(False)
            End If
        Catch ex As Exception
            ExceptionHandler("gfOperator:cmbStartTest", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' A SelectedIndex of -1 means nothing is selected, as while the list is cleared and rebuilt,
    ''' and it is not written to SortTestOutcome.
    ''' </summary>
    Private Sub cmbTestOutcome_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTestOutcome.SelectedIndexChanged
        Try
            If cmbTestOutcome.SelectedIndex >= 0 Then objMotion.SortTestOutcome = cmbTestOutcome.SelectedIndex

            If Not RefreshTraySortInProgress Then RefreshSortTrayStatus()
        Catch ex As Exception
            ExceptionHandler("cmbTestOutcome_Click", ex, ErrModID)
        End Try
    End Sub
    ''' <summary>
    ''' Combo indexes 0 and 1 include "ALL" at position 0, so SortSourceTray and SortDestTray of 0
    ''' mean every tray and n means Trays(n - 1). Indexes 2 and 3 store plain Trays indexes.
    ''' Whichever combo changed, the outcome list and sort counts are rebuilt, because both depend
    ''' on the source tray.
    ''' </summary>
    Private Sub cmbTrayNum_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cmbTrayNum_0.SelectedIndexChanged, _cmbTrayNum_1.SelectedIndexChanged, _cmbTrayNum_2.SelectedIndexChanged, _cmbTrayNum_3.SelectedIndexChanged
        Dim Index As Integer = Array.IndexOf(cmbTrayNum, eventSender)
        Try
            Select Case Index
                Case 0
                    objMotion.SortSourceTray = cmbTrayNum(0).SelectedIndex
                Case 1
                    objMotion.SortDestTray = cmbTrayNum(1).SelectedIndex
                Case 2
                    CH0Tray = cmbTrayNum(Index).SelectedIndex
                Case 3
                    CH1Tray = cmbTrayNum(Index).SelectedIndex

            End Select
            RefreshTestOutcomeCMB()

            RefreshSortTrayStatus()
        Catch exp As Exception
            ExceptionHandler("cmbTrayNum_Click", exp, ErrModID)
        End Try
    End Sub

#End Region 'Startup Commands

#Region "Timers"
    ''' <summary>
    ''' Disabling the timer before the manual tick matters: tmrSort_Tick then skips its completion
    ''' branch, updates the progress bar once, and reaches the aborted branch because the timer is
    ''' off.
    ''' </summary>
    Private Sub cmdAbortSort_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdAbortSort.Click
        tmrSort.Enabled = False
        ' A stopped timer ticks no more, so the tick is run once here for its abort branch.
        tmrSort_Tick(tmrSort, EventArgs.Empty)
    End Sub
#End Region 'Timers

#Region "Commands"


    ''' <summary>
    ''' Creates the alignment dialog again if it was never made or has been disposed. ShowDialog
    ''' blocks until it closes, and the tray view is then redrawn with any new corner data.
    ''' </summary>
    Private Sub cmdConfirmAlignment_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdConfirmAlignment.Click
        Try
            If gfTrayAlignment Is Nothing OrElse gfTrayAlignment.IsDisposed Then gfTrayAlignment = New frmTrayAlignment

            gfTrayAlignment.ShowDialog()

            RefreshTrayView()

        Catch ex As Exception
            ExceptionHandler("gfOperator:cmdConfirmAlignment", ex, ErrModID)
        End Try
    End Sub
    ''' <summary>
    ''' Same debounce gate as the other motion commands, before objMotion.HideArm.
    ''' </summary>
    Private Sub cmdHideArm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHideArm.Click
        Try
            If gfMainFinished = False Or gfOpFinished = False Then Exit Sub
            ResetgfOperatorFinished() '[True] 

            objMotion.HideArm()
        Catch ex As Exception
            ExceptionHandler("cmdHideArm", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Loads a slider from the chosen tray position into channel Index (0 or 1). Bit 2 of
    ''' objMotion.CurrentState marks channel 0 as loaded and bit 4 marks channel 1. Reloading a
    ''' loaded channel needs operator consent, unprobes through QST and clears that bit. The
    ''' pocket's slider description is then made or updated, and objMotion.StartMotion moves it.
    ''' QST's ReadBias(2) is held False during the move and then set to the saved Start value, which
    ''' stays False when the channel was empty.
    ''' </summary>
    Private Sub cmdLoad_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles _cmdLoad_0.Click, _cmdLoad_1.Click
        Dim Index As Short = Array.IndexOf(cmdLoad, eventSender)
        Dim Slider As clsSliderDescription
        Dim reread As Boolean
        Dim temp As Short
        Dim RC As Point
        Try
            If gfMainFinished = False Or gfOpFinished = False Then Exit Sub
            ' Row and column are typed 1-based and stored 0-based, and the sign is dropped: "3"
            ' and "-3" both give 2. Text that Val cannot read gives 0, and so -1.
            RC.X = Math.Abs(Val(txtSliderX(Index).Text)) - 1
            RC.Y = Math.Abs(Val(txtSliderY(Index).Text)) - 1
            ' The tray comes from the channel's own picker, cmbTrayNum(2) or cmbTrayNum(3), whose
            ' index is a direct Trays index.
            temp = cmbTrayNum(2 + Index).SelectedIndex
            ResetgfOperatorFinished() '[True] 
            Slider = New clsSliderDescription
            ' In VB And binds tighter than Or, so this reads (channel 0 and bit 2 set) or (channel
            ' 1 and bit 4 set).
            If Index = 0 And (objMotion.CurrentState And 2) <> 0 Or Index = 1 And (objMotion.CurrentState And 4) <> 0 Then
                Dim strSliderLoaded As String = "Channel " & CStr(Index) & " is already loaded. Proceed Anyway?"
                If gUserMSGBox(strSliderLoaded, MsgBoxStyle.YesNo, "AlveTec") = MsgBoxResult.No Then Exit Sub

                If Not QST Is Nothing Then
                    reread = QST.QuasiParameters.Start
                    QST.Barx2G3Parameters.ReadBias(2) = False
                    objMotion.UnProbe(False)
                End If

                If Index = 0 Then
                    objMotion.CurrentState = objMotion.CurrentState And Not 2
                Else
                    objMotion.CurrentState = objMotion.CurrentState And Not 4
                End If

            End If
            ' A new description uses the same tray and position as both source and destination. An
            ' existing one keeps its destination and gets only a new source.
            If objMotion.SliderOfPocket(Index) Is Nothing = True Then
                Slider.Tray = temp
                Slider.DestTray = Slider.Tray
                Slider.RC = RC
                Slider.DestRC = Slider.RC
                objMotion.SliderOfPocket(Index) = Slider
            Else
                objMotion.SliderOfPocket(Index).Tray = temp
                objMotion.SliderOfPocket(Index).RC = RC
            End If
            ' On a failed move the pocket is emptied again, so the failed slider is not kept as if
            ' it were loaded.
            If objMotion.StartMotion(Index) = False Then
                gUserMSGBox("Failed to Load the slider.", MsgBoxStyle.SystemModal, "AlveTec")
                objMotion.SliderOfPocket(Index) = Nothing
            End If
            If Not QST Is Nothing Then
                QST.Barx2G3Parameters.ReadBias(2) = reread
            End If

        Catch ex As Exception
            ExceptionHandler("gfOperator: Command Load Slider", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Passes the channel's tray index and both coordinate boxes to LocateSlider.
    ''' </summary>
    Private Sub cmdLocateSlider_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cmdLocateSlider_0.Click, _cmdLocateSlider_1.Click
        Dim Index As Integer = Array.IndexOf(cmdLocateSlider, eventSender)
        Dim TrayType As Short
        TrayType = cmbTrayNum(2 + Index).SelectedIndex

        LocateSlider(TrayType, txtSliderX(Index), txtSliderY(Index))
    End Sub

    Private Sub cmdMainMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMainMenu.Click
        GShowForm(gfMain)
    End Sub

    ''' <summary>
    ''' Map buttons 0 and 1 both open the sort source tray in sort mode, and button 2 opens the
    ''' destination tray in normal mode. A combo value of 0 ("ALL") has no single tray, so tray 0 is
    ''' shown.
    ''' </summary>
    Private Sub cmdMap_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles _cmdMap_0.Click, _cmdMap_1.Click, _cmdMap_2.Click
        Dim Index As Integer = Array.IndexOf(cmdMap, eventSender)
        Try
            GShowForm(gfTrayMap)
            Select Case Index
                Case 0, 1
                    gfTrayMap.ShowForSort = True
                    If objMotion.SortSourceTray > 0 Then
                        gfTrayMap.ShowTray = objMotion.SortSourceTray - 1
                    Else
                        gfTrayMap.ShowTray = 0
                    End If
                Case 2
                    gfTrayMap.ShowForSort = False
                    If objMotion.SortDestTray > 0 Then
                        gfTrayMap.ShowTray = objMotion.SortDestTray - 1
                    Else
                        gfTrayMap.ShowTray = 0
                    End If

            End Select
        Catch exp As Exception
            ExceptionHandler("cmdMap_Click", exp, ErrModID)
        End Try
    End Sub
    ''' <summary>
    ''' Same start sequence as cmbStartTest_Click, but RerunOCRRejectTrayMode is set first so the
    ''' run works on the OCR reject trays.
    ''' </summary>
    Private Sub cmdRunOCRReject_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRunOCRReject.Click
        Try
            If gfMainFinished = False Or gfOpFinished = False Then Exit Sub
            ResetgfOperatorFinished() '[True] 
            objMotion.RerunOCRRejectTrayMode = True
            If objMotion.Startinprogress Then
                StartConfirm = True
                ToggleForm(False)
            ElseIf Not QST Is Nothing Then
                FormOperatorTestStartInProgress = True
                StartConfirm = True
                QST.QuasiParameters.Start = True
                FormOperatorTestStartInProgress = False
                If QST.QuasiParameters.Start = True Then ToggleForm(False)
            End If
        Catch ex As Exception
            ExceptionHandler("cmdRunOCRReject", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Sets each slider's Marked flag in the source tray, or in every tray when the source is
    ''' "ALL". With outcome "ALL" every present slider is marked. Otherwise a slider is marked only
    ''' if its TestOutComeNumeric equals the chosen Purposelist key, and every other slider is
    ''' unmarked. Example: outcome entry 2 selects Purposelist(1).Key.
    ''' </summary>
    Private Sub cmdSelect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelect.Click
        Dim TrayNum As Short
        Dim TrayNumMax As Short
        Dim TrayNumMin As Short
        Dim row As Short
        Dim col As Short
        Dim M As Boolean
        Dim L As Short

        Try

            'Convert the tray number into a tray array index.

            If objMotion.SortSourceTray = 0 Then
                ' Source 0 ("ALL") walks Trays 0 to Count - 1; source n walks only Trays(n - 1).
                TrayNumMax = Trays.Count - 1

                TrayNumMin = 0
            Else
                TrayNumMax = objMotion.SortSourceTray - 1
                TrayNumMin = TrayNumMax
            End If

            M = cmbTestOutcome.SelectedIndex = 0

            ' L is looked up only when an outcome is chosen, because entry 0 ("ALL") has no
            ' Purposelist item.
            If Not M Then L = Purposelist.Item(cmbTestOutcome.SelectedIndex - 1).Key
            For TrayNum = TrayNumMin To TrayNumMax

                For row = 0 To Trays.Item(TrayNum).Rows - 1
                    For col = 0 To Trays.Item(TrayNum).Columns - 1

                        Dim TopLeft As New Point
                        Dim S As clsSliderDescription

                        ' X carries the row and Y the column, the same layout that GetSliderState
                        ' is given elsewhere in this form.
                        TopLeft.X = row
                        TopLeft.Y = col

                        S = Trays.Item(TrayNum).GetSliderState(TrayNum, TopLeft)
                        If S Is Nothing = False Then
                            S.Marked = M Or S.TestOutComeNumeric = L
                        End If

                    Next col
                Next row
            Next TrayNum
        Catch exp As Exception
            ExceptionHandler("gfOperator:cmdSelect", exp, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a CSV picker and hands the file to objMotion.OpenSortFile. If the dialog is cancelled,
    ''' FileName is empty and the previous sort file stays in use. The label then shows the stored
    ''' SortFileName, not the picked name.
    ''' </summary>
    Private Sub cmdSortBrowse_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles cmdSortBrowse.Click
        ' Single click event
        Try
            Dim p As Short
            Dim temp As New OpenFileDialog
            temp.RestoreDirectory = False
            temp.Title = "Open Sort File"
            temp.Filter = "Sort File (*.csv)|*.csv| All Files (*.*)|*.*"
            temp.ShowDialog()

            If temp.FileName <> "" Then
                objMotion.OpenSortFile(temp.FileName)
            End If
            temp = Nothing

            lblFilePath.AutoSize = True
            ' Shows ever longer tails of the path, starting at 25 characters, until the label is
            ' wider than 3100 pixels. Once p is longer than the name, Right gives the whole name,
            ' so a 40-character name is shown whole.
            For p = 25 To 200
                lblFilePath.Text = Strings.Right(objMotion.SortFileName, p)
                If lblFilePath.Width > 3100 Then
                    Exit For
                End If
            Next p
        Catch exp As Exception
            ExceptionHandler("cmdSortBrowse", exp, ErrModID)
        End Try
    End Sub
    ''' <summary>
    ''' Prepares and starts a manual sort. A sort file is read again in case it changed, the slider
    ''' database is rebuilt for the source tray, and the count of marked sliders becomes the
    ''' progress baseline. Then the controls are locked, tmrSort is started, a completion window
    ''' left from an earlier run is closed, and the sort file stage is reset.
    ''' </summary>
    Private Sub cmdStartSort_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStartSort.Click
        Try
            Dim i As Short
            If objMotion.SortOption = clsMotion.SortOptEnum.SortFile Then
                objMotion.OpenSortFile(objMotion.SortFileName)
            End If

            objMotion.BuildSliderDB(-1, True, (objMotion.SortSourceTray))

            ' Source 0 ("ALL") gives -1 here, so the marked counts of every tray type are summed;
            ' otherwise only the chosen tray is counted.
            If objMotion.SortSourceTray - 1 < 0 Then
                SortInitialQuant = 0
                For i = 0 To TrayTypes.Count - 1
                    SortInitialQuant += TrayTypes.Item(i).MarkedSliders(-1, -1)
                Next i
            Else
                SortInitialQuant = Trays.Item(objMotion.SortSourceTray - 1).MarkedSliders(objMotion.SortSourceTray - 1, -1)

            End If

            ' The baseline must be set before the timer is enabled, because each tick divides the
            ' remaining count by it.
            SortControlsEnable(False)
            tmrSort.Enabled = True

            If gfProductionTestComplete Is Nothing = False AndAlso gfProductionTestComplete.IsDisposed = False Then gfProductionTestComplete.Close()

            objMotion.SortFileStage = 0
        Catch exp As Exception
            ExceptionHandler("cmdStartSort", exp, ErrModID)
        End Try
    End Sub
#End Region 'Commands

#Region "Form Load"
    ''' <summary>
    ''' Sends the slider in channel Index back to the typed tray position. Unlike cmdLoad_Click it
    ''' keeps the sign of the typed values, so "-3" gives -4. The slider map is checked for an
    ''' occupied target, and the channel's loaded bit in CurrentState is checked. When that bit is
    ''' clear and the operator says yes, the bit is set so objMotion treats the channel as loaded.
    ''' Any QST start is cancelled before objMotion.StopMotion runs.
    ''' </summary>
    Private Sub cmdUnload_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles _cmdUnload_0.Click, _cmdUnload_1.Click
        Dim Index As Short = Array.IndexOf(cmdUnload, eventSender)
        Try
            If gfMainFinished = False Or gfOpFinished = False Then Exit Sub
            ResetgfOperatorFinished() '[True] 

            Dim SliderUnload As New clsSliderDescription

            SliderUnload.Tray = cmbTrayNum(2 + Index).SelectedIndex
            SliderUnload.DestTray = SliderUnload.Tray
            SliderUnload.RC.X = Val(txtSliderX(Index).Text) - 1
            SliderUnload.DestRC.X = SliderUnload.RC.X

            SliderUnload.RC.Y = Val(txtSliderY(Index).Text) - 1
            SliderUnload.DestRC.Y = SliderUnload.RC.Y

            ' GetSliderState returns Nothing for an empty position, so any description found means
            ' the map thinks the target is occupied.
            If Trays.Item(SliderUnload.Tray).GetSliderState(SliderUnload.Tray, SliderUnload.RC) Is Nothing = False Then
                Dim strSliderLoaded As String = "Slider map indicates that there is already a slider in that position. Do you want to proceed anyway?"
                If gUserMSGBox(strSliderLoaded, MsgBoxStyle.YesNo, "AlveTec") = MsgBoxResult.No Then Exit Sub
            End If

            If Index = 0 And (objMotion.CurrentState And 2) = 0 Or Index = 1 And (objMotion.CurrentState And 4) = 0 Then
                Dim strSliderLoaded As String
                strSliderLoaded = "Channel " & CStr(Index) & " does not have a slider. Proceed Anyway?"
                If gUserMSGBox(strSliderLoaded, MsgBoxStyle.YesNo, "AlveTec") = MsgBoxResult.No Then
                    objMotion.SliderOfPocket(Index) = Nothing
                    Exit Sub
                Else
                    objMotion.SliderOfPocket(Index) = SliderUnload
                    If Index = 0 Then
                        objMotion.CurrentState = objMotion.CurrentState Or 2
                    Else
                        objMotion.CurrentState = objMotion.CurrentState Or 4
                    End If
                End If
            ElseIf objMotion.SliderOfPocket(Index) Is Nothing = True Then
                objMotion.SliderOfPocket(Index) = SliderUnload
            Else
                objMotion.SliderOfPocket(Index).DestTray = SliderUnload.DestTray
                objMotion.SliderOfPocket(Index).DestRC.X = SliderUnload.DestRC.X
                objMotion.SliderOfPocket(Index).DestRC.Y = SliderUnload.DestRC.Y
            End If


            If Not QST Is Nothing Then
                If QST.QuasiParameters.Start = True Then QST.QuasiParameters.Start = False
            End If

            objMotion.StopMotion(Index)

        Catch exp As Exception
            ExceptionHandler("cmdUnload", exp, ErrModID)
        End Try
    End Sub
    ''' <summary>
    ''' Runs each time the window gets focus. It refreshes the status bar descriptions and rebuilds
    ''' the tray and outcome combos, since trays or their contents may have changed while another
    ''' window was active.
    ''' </summary>
    Private Sub frmOperator_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        Try
            _sbOperator_Panel2.Text = TrayTypes(0).OperatorDescription
            _sbOperator_Panel4.Text = objSliderType.OperatorDescription
            FillTrayNumCMB()
            RefreshTestOutcomeCMB()
        Catch exp As Exception
            ExceptionHandler("Form_Activate", exp, ErrModID)
        End Try
    End Sub
    Private Sub frmOperator_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim KeyCode As Keys = eventArgs.KeyCode
        ProcessAccelerator(Me, KeyCode)
    End Sub
    ''' <summary>
    ''' Saves the window position to objTester on every close attempt. Unless AllowClose is set, the
    ''' close is cancelled and the window is only hidden, so the form object lives on. A real close
    ''' also removes the NID notify icon.
    ''' </summary>
    Private Sub frmOperator_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try

            StartConfirm = False '[False] confirm start a test
            objTester.gfOperatorLeft = Left
            objTester.gfOperatorTop = Top

            If AllowClose Then
                NID.Visible = False
                NID.Dispose()
            Else
                ToggleForm(False)
                eventArgs.Cancel = True
            End If

        Catch exp As Exception
            ExceptionHandler("Unload", exp, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the two bar type entries, with the down label at index 0 and the up label at index
    ''' 1, and reselects objMotion.SliderType. The type is read before Items.Clear because clearing
    ''' can raise SelectedIndexChanged, and the flag keeps that event from writing the type.
    ''' </summary>
    Public Sub FilloutBarType()
        cmbbartypeLocalUpdate = True
        Dim bartype As Short = objMotion.SliderType
        cmbBarType.Items.Clear()
        cmbBarType.Items.Add(objSliderType.DownLabel)
        cmbBarType.Items.Add(objSliderType.UpLabel)
        cmbBarType.SelectedIndex = bartype
        cmbbartypeLocalUpdate = False
    End Sub
    ''' <summary>
    ''' Order matters here. The control arrays are built first, because setting
    ''' cmbSortOption.SelectedIndex below raises cmbSortOption_SelectedIndexChanged, which uses
    ''' cmbTrayNum(1) and cmdMap(1).
    ''' </summary>
    Private Sub frmOperator_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            cmbTrayNum = New ComboBox() {_cmbTrayNum_0, _cmbTrayNum_1, _cmbTrayNum_2, _cmbTrayNum_3}
            cmdLoad = New Button() {_cmdLoad_0, _cmdLoad_1}
            cmdLocateSlider = New Button() {_cmdLocateSlider_0, _cmdLocateSlider_1}
            cmdMap = New Button() {_cmdMap_0, _cmdMap_1, _cmdMap_2}
            cmdUnload = New Button() {_cmdUnload_0, _cmdUnload_1}
            txtSliderX = New TextBox() {_txtSliderX_0, _txtSliderX_1}
            txtSliderY = New TextBox() {_txtSliderY_0, _txtSliderY_1}

            Me.Text = "AlveTec " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision & " | Operator Menu"
            Me.Text = "AlveTec " & Me.ProductVersion & " | Operator Menu"
            ' Starts the debounce so command buttons ignore clicks until Timer2 first ticks.
            ResetgfOperatorFinished() '[True] 
            If objTester Is Nothing = False Then Me.Location = New Point(objTester.gfOperatorLeft, objTester.gfOperatorTop)
            If objCont Is Nothing = False Then
                shpHardwareFail.Checked = Not objCont.Present
                shpAlignCancel.Checked = objCont.AlignmentModeCancelAll
            End If

            FilloutBarType()

            ' Raises cmbSortOption_SelectedIndexChanged, which copies the default into
            ' objMotion.SortOption and sets the destination and sort file controls.
            cmbSortOption.SelectedIndex = objTester.DefaultSortType

            AllowClose = False

            StatusCol.Add(" ")
            chkAskOperator.Checked = objTester.DefaultSortAskOperator
            UpdateTabs()

            RefreshTrayView()
        Catch exp As Exception
            ExceptionHandler("Load", exp, ErrModID)
        End Try

    End Sub
    ''' <summary>
    ''' Double-clicking empties the visible list and leaves one line saying so. Queued StatusCol
    ''' entries are not touched.
    ''' </summary>
    Private Sub lstStatus_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstStatus.DoubleClick
        lstStatus.Items.Clear()
        lstStatus.Items.Add("Status Window Cleared")
    End Sub
    ''' <summary>
    ''' Shows the password form and waits for it by pumping messages with Application.DoEvents until
    ''' gfPasswordDone is set. Tab access is recalculated only when the entered password matches the
    ''' technician password.
    ''' </summary>
    Private Sub TabMoreFeatures_DblClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TabMoreFeatures.DoubleClick
        GShowForm(gfPassword)
        Do Until gfPasswordDone = True
            Application.DoEvents()
        Loop
        If PasswordEntered = objTester.TechPassword Then
            UpdateTabs()
        End If

    End Sub

#End Region 'Form Load


    ''' <summary>
    ''' TopMost follows the push pin. Whenever FormHidden is True the window is hidden here,
    ''' whichever way the pin moved, so unpinning a window that ToggleForm kept up removes it.
    ''' </summary>
    Private Sub tbPushPin_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _tbPushPin_Button1.CheckedChanged
        Dim Button As CheckBox = eventSender

        Try

            KeepVisible = Button.Checked

            If KeepVisible Then
                Me.TopMost = True
            Else
                Me.TopMost = False
            End If

            If FormHidden Then Me.Hide()


        Catch exp As Exception
            ExceptionHandler("gfOperator:tbPushPin_ButtonClick", exp, ErrModID)
        End Try

    End Sub
    ''' <summary>
    ''' One-shot end of the command debounce started by ResetgfOperatorFinished: it sets the flag
    ''' and stops itself.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer2.Tick
        gfOpFinished = True
        Timer2.Enabled = False

    End Sub

    ''' <summary>
    ''' A clear bit lights the pocket indicator: bit 64 for pocket 0 and bit 128 for pocket 1.
    ''' Example: vacSenses = 64 checks shpPock1 only.
    ''' </summary>
    Public Sub RefreshVacFeedback(ByVal vacSenses As Short)
        shpPock0.Checked = (vacSenses And 64) = 0
        shpPock1.Checked = (vacSenses And 128) = 0

    End Sub
    ''' <summary>
    ''' Periodic display refresh that does nothing while the window is hidden. On the production
    ''' tab's map page it updates each tray indicator's percent text and blink state. It also
    ''' highlights the tray open in the tray map, or drains queued status text when no map exists,
    ''' and enables Start and Retest from tray contents. On the sort tab it refreshes the sort
    ''' counts. On any exception the timer stops itself and stays off.
    ''' </summary>
    Private Sub tmrCurrentTray_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrCurrentTray.Tick
        Dim i As Short
        Dim TrayPercentUsed As Single
        Dim SlidersPresent As Short
        Dim TrayColorAlphas() As Integer = {255, 128}
        Static thisT As Boolean
        Static lastT As Short
        Static AutoShowtrayMapOn As Boolean
        Try
            If Me.Visible = False Then Exit Sub
            If tabProduction.Equals(TabMoreFeatures.SelectedTab) Then
                If tabMap.Equals(tbMapStatus.SelectedTab) Then
                    ' Flips each tick, so an indicator set to follow it blinks at half the timer
                    ' rate.
                    thisT = Not thisT

                    For i = 0 To Trays.Count - 1
                        ' Trays with no indicator yet are skipped until RefreshTrayView adds the
                        ' controls.
                        If i >= pctTrayView.Controls.Count Then Exit For

                        Dim shpTray As SquareIndicator = pctTrayView.Controls(i)

                        Trays.Item(i).CalculateNumberofSliders(i, SlidersPresent, 0, 1)

                        ' Share of pockets filled: 45 sliders in a 10 by 10 tray give 45, shown as
                        ' "45%"; the text rounds to one decimal.
                        TrayPercentUsed = 100 * SlidersPresent / (Trays.Item(i).Columns * Trays.Item(i).Rows)

                        GetOneTray(i).TrayPurpose()
                        shpTray.Text = GetOneTray(i).name & vbCrLf & Math.Round(TrayPercentUsed, 1) & "%"

                        ' And binds before Or, so a tray blinks when it has purpose 1 with no
                        ' purpose 1 sliders left, or when it lacks purpose 1, has purpose -1 and
                        ' is 100% full. Any other tray is held steadily checked.
                        If Trays.Item(i).SlidersOfPurpose(i, 1) = 0 And Trays.Item(i).TrayPurpose(i, 1) Or (Trays.Item(i).TrayPurpose(i, 1) = False And Trays.Item(i).TrayPurpose(i, -1) = True And TrayPercentUsed = 100) Then
                            If shpTray.Checked <> thisT Then shpTray.Checked = thisT
                        Else
                            If shpTray.Checked = False Then shpTray.Checked = True
                        End If

                    Next i

                    'Highlight the tray that is shown in the tray map.
                    Dim UnUsedshpTray, usedShpTray As SquareIndicator

                    ' Alpha 255 is the normal fill and 128 the faded fill. When the map moves to
                    ' another tray, the previous indicator is set back to full alpha, and while
                    ' the map is shown its tray flips between the two each tick.
                    If Not gfTrayMap Is Nothing Then
                        If lastT <> gfTrayMap.ShowTray Then
                            UnUsedshpTray = pctTrayView.Controls(lastT)

                            UnUsedshpTray.FillColor = Color.FromArgb(TrayColorAlphas(0), UnUsedshpTray.FillColor)
                            UnUsedshpTray.Invalidate()
                            UnUsedshpTray = Nothing
                        End If

                        ' AutoShowtrayMapOn remembers that a highlight was drawn, so that after
                        ' the map closes RefreshTrayView runs once to repaint every indicator from
                        ' its purpose colour.
                        If gfTrayMap.FormShown = True Then
                            lastT = gfTrayMap.ShowTray
                            usedShpTray = pctTrayView.Controls(lastT)
                            If usedShpTray.FillColor.A = TrayColorAlphas(0) Then
                                usedShpTray.FillColor = Color.FromArgb(TrayColorAlphas(1), usedShpTray.FillColor)
                            Else
                                usedShpTray.FillColor = Color.FromArgb(TrayColorAlphas(0), usedShpTray.FillColor)
                            End If
                            usedShpTray.Invalidate()

                            AutoShowtrayMapOn = True
                        Else
                            If AutoShowtrayMapOn = True Then
                                RefreshTrayView()
                                AutoShowtrayMapOn = False
                            End If
                        End If

                    Else
                        'Updating operator text status only works on an unviewed tray map.
                        For i = 0 To StatusCol.Count - 1
                            ' Inserting at 0 puts the newest line on top. The loop bound is read
                            ' once, so only lines queued before this tick are moved, and item 0 is
                            ' removed each pass.
                            lstStatus.Items.Insert(0, StatusCol.Item(0))
                            StatusCol.RemoveAt(0)
                        Next i

                    End If

                    ' i stops at the first tray holding purpose 2 sliders, or ends at Trays.Count
                    ' when there is none, so Retest is enabled only when such a tray exists. The
                    ' next loop does the same for purpose 1 and Start.
                    For i = 0 To Trays.Count - 1
                        If Trays.Item(i).SlidersOfPurpose(i, 2) > 0 Then Exit For
                    Next i

                    EnableRetestButton = i <= Trays.Count - 1

                    For i = 0 To Trays.Count - 1
                        If Trays.Item(i).SlidersOfPurpose(i, 1) > 0 Then
                            Exit For
                        End If
                    Next i

                    EnablecmbStartButton = i <= Trays.Count - 1

                End If


            ElseIf tabSort.Equals(TabMoreFeatures.SelectedTab) Then
                RefreshSortTrayStatus()
            End If

            ' Keeps the video toggle in step when objVideo.Screen is changed elsewhere; the
            ' assignment raises btnVideo_checkedchanged, which writes the same value back.
            If objVideo.Screen <> btnVideo.Checked Then
                btnVideo.Checked = objVideo.Screen
            End If

        Catch exp As Exception
            ExceptionHandler("tmrCurrentTray", exp, ErrModID)
            tmrCurrentTray.Enabled = False
        End Try
    End Sub
    ''' <summary>
    ''' Watches a manual sort started by cmdStartSort_Click. When the sort ends, the form reports it
    ''' as complete, or as aborted when cmdAbortSort_Click has already stopped the timer. In both
    ''' cases the sort controls come back, the completion window is shown on top, and the arm is
    ''' hidden.
    ''' </summary>
    Private Sub tmrSort_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrSort.Tick
        Dim TotalSortRemains As Short
        Dim Finish As Boolean
        ' Timer event
        Try
            ' ManualSort going False ends the sort. Controls come back, the bar returns to zero
            ' and the arm is hidden. Once Abort has stopped the timer no further step is made.
            If tmrSort.Enabled AndAlso objMotion.ManualSort = False Then
                ' Finish keeps the aborted block below from also running on the tick that
                ' completes the sort.
                Finish = True
                tmrSort.Enabled = False
                SortControlsEnable(True)
                pbSort.Value = 0

                GShowForm(gfProductionTestComplete)

                gfProductionTestComplete.MainMessage.ForeColor = Color.Green
                gfProductionTestComplete.MainMessage.Text = "Manual Sort COMPLETE"
                gfProductionTestComplete.lblOCRRejectTray.Visible = False

                gfProductionTestComplete.TopMost = True

                objMotion.HideArm()
            Else
                ' Progress is the share already sorted: with 40 sliders at the start and 10 left,
                ' 100 * (1 - 10 / 40) = 75.
                TotalSortRemains = objMotion.SlidersLeftTotest
                pbSort.Value = 100 * (1 - TotalSortRemains / SortInitialQuant)
            End If
            ' Reached when the timer is off and the sort did not complete on this tick, which is
            ' the path cmdAbortSort_Click takes.
            If Finish = False And tmrSort.Enabled = False Then
                SortControlsEnable(True)
                GShowForm(gfProductionTestComplete)

                gfProductionTestComplete.MainMessage.ForeColor = Color.Red
                gfProductionTestComplete.MainMessage.Text = "Manual Sort ABORTED"
                gfProductionTestComplete.lblOCRRejectTray.Visible = False

                gfProductionTestComplete.TopMost = True
                objMotion.HideArm()
            End If

        Catch exp As Exception
            ExceptionHandler("gfOperator:tmrSort_Timer", exp, ErrModID)
        End Try
    End Sub

#Region "Textboxes"
    ''' <summary>
    ''' Row entry may not exceed the Rows of the tray chosen for this channel. The typed value is
    ''' 1-based, so for 10 rows "10" passes and "11" sets Cancel, which keeps focus in the box. The
    ''' sign is ignored, as in cmdLoad_Click.
    ''' </summary>
    Private Sub txtSliderX_Validating(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles _txtSliderX_0.Validating, _txtSliderX_1.Validating
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim Index As Short = Array.IndexOf(txtSliderX, eventSender)
        'Max Rows in tray

        If Math.Abs(Val(txtSliderX(Index).Text)) > Trays(cmbTrayNum(2 + Index).SelectedIndex).Rows Then
            Cancel = True
        End If
        eventArgs.Cancel = Cancel


    End Sub
    ''' <summary>
    ''' Column entry is checked the same way against the tray's Columns.
    ''' </summary>
    Private Sub txtSliderY_Validating(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles _txtSliderY_0.Validating, _txtSliderY_1.Validating
        Dim Index As Short = Array.IndexOf(txtSliderY, eventSender)
        'Max Cols in tray

        If Math.Abs(Val(txtSliderY(Index).Text)) > Trays(cmbTrayNum(2 + Index).SelectedIndex).Columns Then
            eventArgs.Cancel = True
        End If

    End Sub

#End Region 'Textboxes
    ''' <summary>
    ''' Makes pctTrayView hold one SquareIndicator per tray, with a click handler on each new one.
    ''' It scales the trays' measured corner bounds to fit the picture box and centres them. Each
    ''' indicator gets its purpose colour, its name and percent fill, and is checked. Layout is
    ''' suspended for the whole rebuild and resumed in Finally, even after the early exit.
    ''' </summary>
    Public Sub RefreshTrayView(Optional ByRef SelectedTray As Short = -1)
        pctTrayView.SuspendLayout()
        Dim MinPt As PointF
        Dim MaxPt As PointF
        Dim i As Short

        Dim InptScale, InptxOffset, InptyOffset As Single
        Dim pScale As Single
        Dim theTray As clsTray

        Dim SlidersPresent As Short

        Dim TrayPercentUsed As Single
        Dim shpTray As SquareIndicator
        Dim tStartLoc, tEndLoc As PointF
        Try
            While pctTrayView.Controls.Count > Trays.Count
                pctTrayView.Controls.RemoveAt(pctTrayView.Controls.Count - 1)
            End While
            While pctTrayView.Controls.Count < Trays.Count
                shpTray = New SquareIndicator
                AddHandler shpTray.Click, AddressOf shpTrayViewClick

                pctTrayView.Controls.Add(shpTray)
            End While

            For i = 0 To Trays.Count - 1
                ' Only the first call (i = 0) resets the bounds, so the later calls widen one box
                ' that covers all trays.
                getMinMaxofTray(i, MinPt, MaxPt, i = 0)
            Next

            ' A box with no extent would divide by zero in the scale below, so nothing is placed.
            If MaxPt = MinPt Then Exit Sub

            InptScale = pctTrayView.ClientRectangle.Width / (MaxPt.X - MinPt.X)
            pScale = pctTrayView.ClientRectangle.Height / (MaxPt.Y - MinPt.Y)

            Dim formScale As Single = pctTrayView.Width / pctTrayView.Height
            'sets the scales for the origin and final points of the trays to get them to fit on the images.
            If InptScale / formScale < pScale And (MaxPt.Y - MinPt.Y) * InptScale < pctTrayView.ClientRectangle.Height Then
                pScale = InptScale
            ElseIf (MaxPt.X - MinPt.X) * pScale < pctTrayView.ClientRectangle.Width Then
                InptScale = pScale
            End If

            ' Splits the unused space equally so the layout is centred.
            InptxOffset = (pctTrayView.ClientRectangle.Width - (MaxPt.X - MinPt.X) * InptScale) / 2
            InptyOffset = (pctTrayView.ClientRectangle.Height - (MaxPt.Y - MinPt.Y) * pScale) / 2

            For i = 0 To Trays.Count - 1
                theTray = Trays.Item(i)
                ' Called with reset True, so these are the bounds of this tray alone, placed
                ' relative to the shared minimum.
                getMinMaxofTray(i, tStartLoc, tEndLoc, True)
                shpTray = pctTrayView.Controls(i)

                shpTray.Location = New Point((tStartLoc.X - MinPt.X) * InptScale + InptxOffset, (tStartLoc.Y - MinPt.Y) * pScale + InptyOffset)
                shpTray.Size = New Size((tEndLoc.X - tStartLoc.X) * InptScale, (tEndLoc.Y - tStartLoc.Y) * pScale)
                shpTray.FillColor = GetOneTray(i).TrayPurpose.Col
                shpTray.ForeColor = Color.White
                shpTray.BackColor = Color.Black

                theTray.CalculateNumberofSliders(i, SlidersPresent, 0, 1)
                TrayPercentUsed = 100 * SlidersPresent / (theTray.Columns * theTray.Rows)

                shpTray.Text = GetOneTray(i).name & vbCrLf & Math.Round(TrayPercentUsed, 1) & "%"

                shpTray.Checked = True
            Next i

        Catch ex As Exception
            ExceptionHandler("RefreshTrayView", ex, ErrModID)
        Finally
            pctTrayView.ResumeLayout()
        End Try
    End Sub
    ''' <summary>
    ''' Fills the sort tab counts. The source label shows how many sliders are marked. The purpose
    ''' label names the outcome those marked sliders share, and the destination label shows the free
    ''' pockets in the destination tray, or in every tray when it is "ALL". The in-progress flag is
    ''' raised for the whole run and cleared in Finally even after an error.
    ''' </summary>
    Public Sub RefreshSortTrayStatus()
        Try
            Dim PeopleSortTrayQuant As Short

            Dim SortTrayPurpose As clsTray.UserTrayPurpose
            Dim If_SameTrayPurpose As Boolean
            Dim i As Short
            Dim KVP As KeyValuePair(Of Short, String)
            Dim TotalCount As Integer
            Dim SearchIndex As Short
            Dim marked As Short = 0
            Dim TotalMarkedPurpose As Short
            Dim VacantTypes As Short
            RefreshTraySortInProgress = True

            ' Starts at -1 and is passed to MarkedSliders; a value of 0 or more afterwards is
            ' treated as the single outcome key of the marked sliders and looked up in
            ' Purposelist.
            TotalMarkedPurpose = -1

            'Source Tray
            If objMotion.SortSourceTray = 0 Then

                ' Source 0 ("ALL") sums marked sliders over every tray type with -1 as the tray;
                ' otherwise only Trays(SortSourceTray - 1) is counted.
                For i = 0 To TrayTypes.Count - 1
                    marked += (TrayTypes.Item(i).MarkedSliders(-1, TotalMarkedPurpose))
                Next
            Else
                marked = Trays.Item(objMotion.SortSourceTray - 1).MarkedSliders(objMotion.SortSourceTray - 1, TotalMarkedPurpose)
            End If

            _lblSlidersSort_0.Text = marked & " "

            If objMotion.SortSourceTray > 0 Then
                SortTrayPurpose = GetOneTray(objMotion.SortSourceTray - 1).TrayPurpose

                _shpColorTray_0.FillColor = SortTrayPurpose.Col
                _shpColorTray_0.Checked = True

            Else
                _shpColorTray_0.Checked = False

            End If

            ' Label choices: a key found in Purposelist shows its name, a key not found shows
            ' "UNKNOWN", no key but marked sliders shows "USER PICKED", and nothing marked shows
            ' "NONE".
            If TotalMarkedPurpose >= 0 Then
                For SearchIndex = 0 To Purposelist.Count - 1
                    KVP = Purposelist.Item(SearchIndex)
                    If KVP.Key = TotalMarkedPurpose Then
                        lblSingularPurpose.Text = Purposelist.Item(SearchIndex).Value
                        If_SameTrayPurpose = True
                        Exit For
                    End If
                Next SearchIndex
                If If_SameTrayPurpose = False Then
                    lblSingularPurpose.Text = "UNKNOWN"
                End If
            Else
                If marked > 0 Then
                    lblSingularPurpose.Text = "USER PICKED"
                Else
                    lblSingularPurpose.Text = "NONE"
                End If
            End If

            If objMotion.SortDestTray > 0 Then
                SortTrayPurpose = GetOneTray(objMotion.SortDestTray - 1).TrayPurpose

                _shpColorTray_1.FillColor = SortTrayPurpose.Col

                _shpColorTray_1.Checked = True

                PeopleSortTrayQuant = 0
                ' Free pockets are capacity less the sliders of any purpose: a 10 by 10 tray
                ' holding 30 shows "70 ".
                PeopleSortTrayQuant = Trays.Item(objMotion.SortDestTray - 1).SlidersOfPurpose(objMotion.SortDestTray - 1, -1)
                _lblSlidersSort_1.Text = ((Trays.Item(objMotion.SortDestTray - 1).Columns * Trays.Item(objMotion.SortDestTray - 1).Rows) - PeopleSortTrayQuant) & " "
            Else

                _shpColorTray_1.Checked = False
                PeopleSortTrayQuant = 0
                TotalCount = 0
                For VacantTypes = 0 To TrayTypes.Count - 1

                    'for each type of tray
                    For i = 0 To TrayTypes.Item(VacantTypes).TotalTrays - 1
                        ' For "ALL" both the filled count and the capacity are summed over every
                        ' tray of every tray type.
                        PeopleSortTrayQuant = PeopleSortTrayQuant + TrayTypes.Item(VacantTypes).SlidersOfPurpose(i, -1)
                    Next i
                    TotalCount = TotalCount + (TrayTypes.Item(VacantTypes).TotalTrays * TrayTypes.Item(VacantTypes).Columns * TrayTypes.Item(VacantTypes).Rows)
                Next VacantTypes

                _lblSlidersSort_1.Text = (TotalCount - PeopleSortTrayQuant) & " "

            End If

        Catch exp As Exception
            ExceptionHandler("RefreshSortTrayStatus", exp, ErrModID)
        Finally
            RefreshTraySortInProgress = False
        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds Purposelist and the outcome combo from the outcomes present in the source tray, or
    ''' in all tray types when the source is "ALL". The current choice is kept by its key, not its
    ''' position. Example: a choice with key 5 at entry 2 moves to entry 1 if key 5 becomes the
    ''' first item. If the key is gone, "ALL" is selected.
    ''' </summary>
    Public Sub RefreshTestOutcomeCMB()
        Dim cmbIndex, i As Short
        Dim ComboSelect As Short = -1
        ' The key is read before Purposelist.Clear, while combo entries and list items still line
        ' up.
        If Purposelist.Count > 0 And cmbTestOutcome.SelectedIndex > 0 Then
            ComboSelect = Purposelist.Item(cmbTestOutcome.SelectedIndex - 1).Key
        End If
        Purposelist.Clear()

        'modifies purposelist array to exclude unused vaccum positions while writing test outcome types consistent
        'across all trays of a certain tray type (static array of trays).

        If objMotion.SortSourceTray = 0 Then

            For i = 0 To TrayTypes.Count - 1
                TrayTypes.Item(i).SliderTypesInTray(Purposelist, -1)
            Next
        Else
            Trays.Item(objMotion.SortSourceTray - 1).SliderTypesInTray(Purposelist, objMotion.SortSourceTray - 1)
        End If

        ' Setting SelectedIndex below raises cmbTestOutcome_SelectedIndexChanged, which stores the
        ' choice in objMotion.SortTestOutcome and refreshes the sort counts.
        cmbIndex = 0
        cmbTestOutcome.Items.Clear()
        cmbTestOutcome.Items.Add("ALL")        'Add an all option
        For i = 0 To Purposelist.Count - 1
            cmbTestOutcome.Items.Add(Purposelist.Item(i).Value)
            If Purposelist.Item(i).Key = ComboSelect Then
                cmbIndex = i + 1
            End If
        Next i

        If Purposelist.Count > 0 Then
            cmbTestOutcome.SelectedIndex = cmbIndex
        Else
            cmbTestOutcome.SelectedIndex = 0
        End If

        'Disable select if there is nothing in the outcome string.
        cmdSelect.Enabled = cmbTestOutcome.Items.Count > 0
    End Sub

    ''' <summary>
    ''' Refills all four tray combos with the tray names. Source and destination get "ALL" first, so
    ''' tray j sits at j + 1 there and at j in the channel pickers. Saved selections are restored,
    ''' and each SelectedIndex assignment raises cmbTrayNum_SelectedIndexChanged, which writes the
    ''' value back and refreshes the outcome list and counts.
    ''' </summary>
    Public Sub FillTrayNumCMB()
        Dim i As Short
        Dim j As Short

        For i = 0 To 3
            cmbTrayNum(i).Items.Clear()
        Next i

        cmbTrayNum(0).Items.Add("ALL")
        cmbTrayNum(1).Items.Add("ALL")
        For j = 0 To Trays.Count - 1
            For i = 0 To 3
                cmbTrayNum(i).Items.Add(GetOneTray(j).name)
            Next i
        Next j

        ' The stored value is reused only while it is a valid index; otherwise the first real tray
        ' is chosen.
        If objMotion.SortSourceTray < cmbTrayNum(0).Items.Count Then
            cmbTrayNum(0).SelectedIndex = objMotion.SortSourceTray
        Else
            cmbTrayNum(0).SelectedIndex = 1
        End If

        If objMotion.SortSourceTray < cmbTrayNum(1).Items.Count Then
            cmbTrayNum(1).SelectedIndex = objMotion.SortDestTray
        Else
            cmbTrayNum(1).SelectedIndex = 1
        End If
        If CH0Tray < cmbTrayNum(2).Items.Count Then
            cmbTrayNum(2).SelectedIndex = CH0Tray
        Else
            cmbTrayNum(2).SelectedIndex = 0
        End If

        If CH0Tray < cmbTrayNum(3).Items.Count Then
            cmbTrayNum(3).SelectedIndex = CH1Tray
        Else
            cmbTrayNum(3).SelectedIndex = 0
        End If

        FilloutBarType()
    End Sub

    ''' <summary>
    ''' Locks the sort controls while a sort runs and unlocks them after. Abort is always the
    ''' opposite of the rest. When locking, only the sort tab stays enabled; when unlocking, tab
    ''' access is worked out again by UpdateTabs instead of being set directly.
    ''' </summary>
    Public Sub SortControlsEnable(Optional ByRef DoEnable As Boolean = True)
        'Control sensitivity for the sort menu.
        cmdAbortSort.Enabled = Not DoEnable
        cmdStartSort.Enabled = DoEnable
        fmeSource.Enabled = DoEnable
        fmeDest.Enabled = DoEnable And objMotion.SortOption <> clsMotion.SortOptEnum.Verify
        fmeSortFile.Enabled = DoEnable And objMotion.SortOption = clsMotion.SortOptEnum.SortFile
        cmbSortOption.Enabled = DoEnable
        chkReclasify.Enabled = DoEnable
        cmdSelect.Enabled = DoEnable

        cmdHideArm.Enabled = DoEnable
        tabProduction.Enabled = DoEnable

        If DoEnable = True Then
            UpdateTabs()
        Else
            tabSort.Enabled = Not DoEnable

            tabEngineer.Enabled = DoEnable
            tabProduction.Enabled = DoEnable
        End If

    End Sub

#Region "Checked Changed"


    ''' <summary>
    ''' Writes the bias request to QST and then reads it back, so the button shows what QST
    ''' accepted. LocalUpdate keeps the CheckedChanged raised by that readback from running this
    ''' again.
    ''' </summary>
    Private Sub btnBias_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnBias.CheckedChanged
        If LocalUpdate = True Then Exit Sub

        If QST Is Nothing = False Then
            LocalUpdate = True
            QST.QuasiParameters.ReadBias = btnBias.Checked
            btnBias.Checked = QST.QuasiParameters.ReadBias
            LocalUpdate = False
        End If

    End Sub
    ''' <summary>
    ''' Both special form buttons do nothing until QST exists.
    ''' </summary>
    Private Sub cmdQuasi97Tech_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdQuasi97Tech.Click
        If QST Is Nothing Then Exit Sub
        QST.ShowSpecialForm("Technician", True)
    End Sub

    Private Sub cmdCalibration_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCalibration.Click
        If QST Is Nothing Then Exit Sub
        QST.ShowSpecialForm("Calibration", True)
    End Sub

    ''' <summary>
    ''' Decides which tabs are open. The technician password opens both engineer and service tabs
    ''' and returns at once. Without QST only the engineer tab opens. Otherwise QST's SecurityLevel
    ''' decides the engineer tab, and bias reading is turned off, the QST special forms are hidden
    ''' and the listed helper forms that exist are closed.
    ''' </summary>
    Public Sub UpdateTabs()
        If PasswordEntered = objTester.TechPassword Then
            tabEngineer.Enabled = True : tabService.Enabled = True
            Exit Sub
        End If

        If QST Is Nothing Then
            tabEngineer.Enabled = True : tabService.Enabled = False
            Exit Sub
        End If

        If QST.QuasiParameters.SecurityLevel = 0 Then
            tabEngineer.Enabled = False : tabService.Enabled = False
        Else
            tabEngineer.Enabled = True : tabService.Enabled = False
        End If

        If Not QST Is Nothing Then
            QST.QuasiParameters.ReadBias = False
            QST.ShowSpecialForm("Technician", False) : QST.ShowSpecialForm("Calibration", False)
            gfAbout?.Close() : gfSliderSetup?.Close() : gfDiagnostics?.Close() : gfInputSN?.Close() : gfMain?.Close() : gfNozzle?.Close() : gfPassword?.Close() : gfProbeCard?.Close() : gfSNSetup?.Close() : gfTester?.Close() : gfTesterAlignment?.Close() : gfTray?.Close() : gfTrayAlignment?.Close() : gfTrayMap?.Close() : gfVision?.Close()
        End If

    End Sub

    ''' <summary>
    ''' Enters or leaves probe card alignment. The finished-flag gate runs before the
    ''' AlignLocalUpdate check, so when this handler unchecks the box itself, the nested event
    ''' already exits at the gate. Leaving restores channel enables from objTester.PocketsAvailable
    ''' (bit 1 for channel 0, bit 2 for channel 1) and hides the panel. Entering needs QST and at
    ''' least one loaded channel (CurrentState bits 2 or 4, mask 6), and it enables both channels
    ''' and bias and clears earlier readings. Both paths set CurrentState bit 8 before
    ''' objMotion.UnProbe(True).
    ''' </summary>
    Private Sub chkAlignProbeCard_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAlignProbeCard.CheckedChanged
        Static AlignLocalUpdate As Boolean
        If gfMainFinished = False Or gfOpFinished = False Then Exit Sub
        ResetgfOperatorFinished() '[True] 

        If AlignLocalUpdate Then Exit Sub

        If chkAlignProbeCard.Checked = False Then
            'make sure that the pockets are available to use;

            QST.Barx2G3Parameters.ChannelEnabled(0) = (objTester.PocketsAvailable And 1) <> 0
            ' Leaving alignment puts each channel back to whether its pocket is available.
            QST.Barx2G3Parameters.ChannelEnabled(1) = (objTester.PocketsAvailable And 2) <> 0
            QST.QuasiParameters.ReadBias = False

            objMotion.CurrentState = objMotion.CurrentState Or 8
            objMotion.UnProbe(True)

            fmeProbeAlign.Visible = False

        ElseIf Not QST Is Nothing And (objMotion.CurrentState And 6) <> 0 Then

            'The sliders are in position.

            QST.Barx2G3Parameters.ChannelEnabled(0) = True
            ' Both channels are read during alignment, whatever pockets are available.
            QST.Barx2G3Parameters.ChannelEnabled(1) = True

            QST.QuasiParameters.ReadBias = True

            QST.QSTHardware.SetBias(2, objTester.Bias)

            _shpProbeAlign_0.Checked = False
            _shpProbeAlign_1.Checked = False
            fmeProbeAlign.Visible = True

            objMotion.CurrentState = objMotion.CurrentState Or 8
            objMotion.UnProbe(True)
            lbldW.Text = ""
            OldProbeAlignValue = 0

        Else
            ' Neither QST nor a loaded slider is ready, so the check is undone with
            ' AlignLocalUpdate raised around the write.
            gUserMSGBox("Load Quasi97, then select and load sliders first before aligning the probe card.", MsgBoxStyle.Information, "AlveTec")
            AlignLocalUpdate = True
            chkAlignProbeCard.Checked = False
            AlignLocalUpdate = False

        End If


    End Sub
    ''' <summary>
    ''' Starts the command debounce: gfOpFinished stays False, and gated handlers ignore clicks,
    ''' until Timer2_Tick sets it back.
    ''' </summary>
    Public Sub ResetgfOperatorFinished()
        Timer2.Enabled = True
        gfOpFinished = False

    End Sub
    ''' <summary>
    ''' Probes for first contact and shows the height difference between the two channels.
    ''' FindFirstContact returns bit 1 when channel 0 touched and bit 2 when channel 1 touched. Each
    ''' channel's axis 4 position is stored only the first time it touches in this alignment, using
    ''' OldProbeAlignValue. The button is disabled during the search.
    ''' </summary>
    Private Sub cmdDetectProbes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDetectProbes.Click
        Dim MoveDone As Short
        If gfMainFinished = False Or gfOpFinished = False Then Exit Sub

        ResetgfOperatorFinished() '[True] to be used by commands (clear event for next command)

        cmdDetectProbes.Enabled = False
        If Not QST Is Nothing Then

            If QST.QuasiParameters.ReadBias = False Then QST.QuasiParameters.ReadBias = True

            MoveDone = objMotion.FindFirstContact(0, 2, 4)


            If (MoveDone And 1) <> 0 And (OldProbeAlignValue And 1) = 0 Then CH0TouchDown = objCont.CurrentPos(4)

            If (MoveDone And 2) <> 0 And (OldProbeAlignValue And 2) = 0 Then CH1TouchDown = objCont.CurrentPos(4)

            ' Uses only this call's result. Example: channel 0 first touched at 1.20 and channel 1
            ' at 1.35 give 0.15 when both touch. With one channel touched, the current position
            ' stands in for the other.
            Select Case MoveDone
                Case 3
                    lbldW.Text = CH1TouchDown - CH0TouchDown
                Case 2
                    lbldW.Text = CH1TouchDown - objCont.CurrentPos(4)
                Case 1
                    lbldW.Text = objCont.CurrentPos(4) - CH0TouchDown
                Case 0
                    lbldW.Text = ""
            End Select
            ' Contacts collect across presses until cmdRestart_Click or entering alignment clears
            ' them, and the two indicators show what has touched so far.
            OldProbeAlignValue = OldProbeAlignValue Or MoveDone

            _shpProbeAlign_0.Checked = (OldProbeAlignValue And 1) <> 0
            _shpProbeAlign_1.Checked = (OldProbeAlignValue And 2) <> 0

            cmdDetectProbes.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Clears the contact record and indicators and unprobes, with bit 8 set as on entering
    ''' alignment, so detection can start again.
    ''' </summary>
    Private Sub cmdRestart_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRestart.Click
        _shpProbeAlign_0.Checked = False
        _shpProbeAlign_1.Checked = False
        objMotion.CurrentState = objMotion.CurrentState Or 8
        objMotion.UnProbe(True)
        lbldW.Text = ""
        OldProbeAlignValue = 0
    End Sub

    ''' <summary>
    ''' Stores the probe position as the current axis 4 position less the slider's X size. It
    ''' updates the probe card form if one exists, saves the setup file and sends the fields to
    ''' EEPROM. Unchecking the alignment box then runs its leave path, which unprobes and hides the
    ''' panel.
    ''' </summary>
    Private Sub cmdAcceptProbeAlign_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAcceptProbeAlign.Click
        cmdAcceptProbeAlign.Enabled = False
        objMotion.WProbeLocation = objCont.CurrentPos(4) - objSliderType.SliderSizeX
        If gfProbeCard IsNot Nothing Then gfProbeCard.txtProbesPos.Text = objMotion.WProbeLocation
        objTester.WriteToSetupFile()
        objCont.CopyFieldsToEEprom(0)
        objCont.BkBoard.mainEEPROM.EESend()

        cmdAcceptProbeAlign.Enabled = True
        chkAlignProbeCard.Checked = False
    End Sub



#End Region 'Checked Changed

#Region "Picture Boxes"
    ''' <summary>
    ''' Opens hardwarelog.txt in the application data folder with Notepad from gWinPath. If Shell
    ''' throws, the operator is given the path instead.
    ''' </summary>
    Private Sub _shpstatus_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles shpHardwareFail.Click
        Try
            Shell(gWinPath & "notepad.exe """ & AppDataPath & "\hardwarelog.txt""", vbNormalFocus)
        Catch
            gUserMSGBox("Could not find Notepad.exe. Please open " & AppDataPath & "\hardwarelog.txt for more information.", vbOKOnly, "AlveTec")
        End Try
    End Sub
#End Region 'Picture Boxes

#Region "Tab"

    ''' <summary>
    ''' Brings each tab up to date when it is selected. Production reapplies the cached Start and
    ''' Retest states. Sort copies objMotion's settings into its controls, and these assignments
    ''' raise the matching handlers, which write the same values back. It then rebuilds the tray and
    ''' outcome combos. Service shows QST's current bias setting.
    ''' </summary>
    Private Sub TabMoreFeatures_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabMoreFeatures.SelectedIndexChanged
        Try
            If TabMoreFeatures.SelectedTab Is tabProduction Then

                UpdateTabs()

                cmbStartTest.Enabled = mvarStartButton
                cmdRunOCRReject.Enabled = mvarRetestButton

            ElseIf TabMoreFeatures.SelectedTab Is tabSort Then
                UpdateTabs()
                cmbSortOption.SelectedIndex = objMotion.SortOption
                fmeDest.Enabled = objMotion.SortOption <> clsMotion.SortOptEnum.Verify
                fmeSortFile.Enabled = objMotion.SortOption = clsMotion.SortOptEnum.SortFile

                chkReclasify.Checked = objMotion.SortReadPartID
                ' SortTestOutcome is used as an index only if the current list is long enough;
                ' otherwise "ALL" is chosen.
                If objMotion.SortTestOutcome <= cmbTestOutcome.Items.Count - 1 Then
                    cmbTestOutcome.SelectedIndex = objMotion.SortTestOutcome
                ElseIf cmbTestOutcome.Items.Count > 0 Then
                    cmbTestOutcome.SelectedIndex = 0
                End If
                cmbTrayNum(0).SelectedIndex = objMotion.SortSourceTray
                cmbTrayNum(1).SelectedIndex = objMotion.SortDestTray
                FillTrayNumCMB()
                RefreshTestOutcomeCMB()

                chkUniqueIDs.Checked = objMotion.SortUniqueIDs

            ElseIf TabMoreFeatures.SelectedTab Is tabService Then
                If QST Is Nothing = False Then btnBias.Checked = QST.QuasiParameters.ReadBias

            End If
        Catch exp As Exception
            ExceptionHandler("gfOperator:TabMoreFeatures", exp, ErrModID)
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' The indicator's position in pctTrayView is its tray index, because RefreshTrayView adds one
    ''' indicator per tray in order.
    ''' </summary>
    Private Sub shpTrayViewClick(sender As Object, e As EventArgs)
        Try
            Dim i As Short = pctTrayView.Controls.IndexOf(sender)
            OpenSliderMapMenu(i)
        Catch exp As Exception
            ExceptionHandler("pctTrayView_MouseUp", exp, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Clicking or double-clicking the notify icon always shows the window, whatever its current
    ''' state.
    ''' </summary>
    Private Sub NID_Click(sender As Object, e As EventArgs) Handles NID.Click
        ToggleForm(True)
    End Sub

    Private Sub NID_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles NID.MouseDoubleClick
        ToggleForm(True)
    End Sub
    Private Sub pctTrayView_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles pctTrayView.Paint

    End Sub

    ''' <summary>
    ''' Redraws the tray layout to the new size once Load has built the control arrays; before that,
    ''' cmbTrayNum is Nothing and the resize is ignored.
    ''' </summary>
    Private Sub pctTrayView_Resize(sender As Object, e As System.EventArgs) Handles pctTrayView.Resize
        If Not cmbTrayNum Is Nothing Then
            RefreshTrayView()
        End If
    End Sub

    ''' <summary>
    ''' Extends MinPt and MaxPt to cover the measured corners of Trays(i). With ResetPts the bounds
    ''' start at plus and minus ten million, so the first corner sets both. Without it they grow an
    ''' existing box, which is how RefreshTrayView gathers all trays. A tray aligned with four
    ''' points reads corners 0 to 3; otherwise it reads corners 0, 2, 4 and 6.
    ''' </summary>
    Private Sub getMinMaxofTray(ByVal i As Short, ByRef MinPt As PointF, ByRef MaxPt As PointF, Optional ByVal ResetPts As Boolean = True)

        Dim j, step2, stop2 As Short
        Dim theTray As clsTray
        theTray = Trays.Item(i)

        '[stop2] = Maximum number of corners to measure
        stop2 = 3
        '[step2] = Step Value in the For...Next loop
        step2 = 1

        If ResetPts Then
            MinPt = New Point(10000000, 10000000)
            MaxPt = New Point(-10000000, -10000000)
        End If

        If theTray.use4PointsForTrayAlignment = False Then
            stop2 = 7
            step2 = 2
        End If

        For j = 0 To stop2 Step step2
            Dim dpPt As PointF = New PointF
            'gets factory measured point locations
            theTray.GetTrayCorner(i, j, dpPt)

            If dpPt.X > MaxPt.X Then MaxPt.X = dpPt.X
            If dpPt.X < MinPt.X Then MinPt.X = dpPt.X
            If dpPt.Y > MaxPt.Y Then MaxPt.Y = dpPt.Y
            If dpPt.Y < MinPt.Y Then MinPt.Y = dpPt.Y
        Next j

    End Sub
End Class
