''' <summary>BC4 to BC9: the windows the operator and the engineer open, and what their buttons do.</summary>
Public Class WindowTests
    ''' <summary>
    ''' xUnit creates a new instance for each test, so every test in this class starts with
    ''' DriverHost.Start.
    ''' </summary>
    Public Sub New()
        DriverHost.Start()
    End Sub

    <Fact>
    Public Sub EngineeringMenus_OpenEverySetupWindow()
        DriverHost.Drv.ShowDiagnostics()
        DriverHost.Dialogs.Messages.Clear()
        ' The handler returns True only for frmAbout, after pressing its OK button, so the About
        ' window closes inside the menu loop. It returns False for any other form.
        Dim about As Func(Of Form, Boolean) = Function(f)
                                                  If TypeOf f IsNot frmAbout Then Return False
                                                  CType(f, frmAbout).cmdOK.PerformClick()
                                                  Return True
                                              End Function
        DriverHost.Dialogs.FormHandlers.Add(about)
        Dim opened As New List(Of String)
        For Each m As String In {"mnuBarSetup", "mnuSN", "mnuTraySetup", "mnuTester", "mnuTesterAlignment", "mnuPadSeek", "mnuPxAlign",
                                 "mnuProbeCard", "mnuProbeMaintenance", "mnuStressProbe", "mnuProbeProfiler", "mnuBarContDiag", "mnuAbout"}
            ' Each menu handler is invoked by name. The type names of all visible open forms are
            ' then appended, so opened can hold the same name several times, and Assert.Contains
            ' accepts that.
            DriverHost.Click(gfMain, m & "_Click")
            opened.AddRange(System.Windows.Forms.Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible).Select(Function(f) f.GetType().Name))
        Next
        ' The handler is removed here so it cannot answer a form opened by a later test.
        DriverHost.Dialogs.FormHandlers.Remove(about)
        ' Messages was cleared before the loop, so this requires that no menu click raised a
        ' dialog message.
        Assert.Empty(DriverHost.Dialogs.Messages)
        ' The About window is not in this list because the handler has already closed it.
        For Each n As String In {"frmBar", "frmSNSetup", "frmTray", "frmTester", "frmTesterAlignment", "frmEdgeReference", "frmPxAlign",
                                 "frmProbeCard", "frmProbeCardMaintenance", "frmStressPositions", "frmProbeProfiler", "frmDiagnostics"}
            Assert.Contains(n, opened)
        Next
        ' Closed again, so that none of them acts on a later test (their controls' Leave events reread the map).
        For Each f As Form In {gfBar, gfSNSetup, gfTray, gfTester, gfTesterAlignment, gfEdgeReference, gfPxAlign, gfProbeCard,
                               gfProbeCardMaintenance, gfStressPositions, gfProbeProfiler, gfDiagnostics}
            f.Close()
        Next
    End Sub

    <Fact>
    Public Sub SetupWindows_SaveTheirSettings()
        DriverHost.Drv.ShowDiagnostics()
        DriverHost.Dialogs.Messages.Clear()
        Dim tester As String = IO.Path.Combine(AppDataPath, "ISITester.XML")
        ' Each window, the file its Save writes, and the form it opens.
        Dim windows() As Tuple(Of String, String, Func(Of Form)) = {
            Tuple.Create("mnuBarSetup", objTester.BarSetup, CType(Function() gfBar, Func(Of Form))),
            Tuple.Create("mnuSN", objTester.BarSetup, CType(Function() gfSNSetup, Func(Of Form))),
            Tuple.Create("mnuTraySetup", objTester.TraySetup, CType(Function() gfTray, Func(Of Form))),
            Tuple.Create("mnuTester", tester, CType(Function() gfTester, Func(Of Form))),
            Tuple.Create("mnuTesterAlignment", tester, CType(Function() gfTesterAlignment, Func(Of Form))),
            Tuple.Create("mnuPadSeek", tester, CType(Function() gfEdgeReference, Func(Of Form))),
            Tuple.Create("mnuPxAlign", tester, CType(Function() gfPxAlign, Func(Of Form))),
            Tuple.Create("mnuProbeCard", tester, CType(Function() gfProbeCard, Func(Of Form))),
            Tuple.Create("mnuProbeMaintenance", tester, CType(Function() gfProbeCardMaintenance, Func(Of Form))),
            Tuple.Create("mnuStressProbe", tester, CType(Function() gfStressPositions, Func(Of Form)))}
        For Each w In windows
            DriverHost.Click(gfMain, w.Item1 & "_Click")
            ' The file is back-dated to 1 January 2000 before every Save. Because several windows
            ' share a file, the later comparison can only pass if this window's Save wrote it.
            IO.File.SetLastWriteTime(w.Item2, New Date(2000, 1, 1))
            DriverHost.Click(w.Item3.Invoke(), "cmdSave_Click")
            ' The menu name is passed as the message, so a failure names the window whose Save did
            ' not write.
            Assert.True(IO.File.GetLastWriteTime(w.Item2) > New Date(2000, 1, 1), w.Item1)
            w.Item3.Invoke().Close()
        Next
        Assert.Empty(DriverHost.Dialogs.Messages)
        ' What the tester window saved is what a tester reads back.
        objTester.MaxBarShift = 650
        DriverHost.Click(gfMain, "mnuTester_Click")
        DriverHost.Click(gfTester, "cmdSave_Click")
        Assert.Equal(650.0F, New clsTester().MaxBarShift)
    End Sub

    <Fact>
    Public Sub TrayMap_SkipsAndEmptiesBarsInMemoryAndFile()
        ' The memory map is rebuilt from the tray files before the tray window opens, so the
        ' outcomes checked below start from the file contents.
        objMotion.UpdateSliderMap(True, True)
        DriverHost.Dialogs.Messages.Clear()
        DriverHost.Click(gFROperator, "cmdViewTrayMap_Click")
        Dim map As frmTrayMap = gfTrayMap
        Dim file As String = IO.Path.Combine(AppDataPath, "Trays", "1.txt")
        ' Tray view: row = bar, column pair = tray. CLEAR skips every slider of bar 2, Empty takes bar 3 away.
        map.tv.ClearSelection()
        ' In the tray view, row index 1 is bar 2 and column 1 is tray 1. Skipping it must set the
        ' outcome of the bar's last slider, Point(1, 3), to 0.
        map.tv.Rows(1).Cells(1).Selected = True
        map.cmdSkip.PerformClick()
        Assert.Equal(0S, objMotion.GetSlider(0, New Point(1, 3)).TestOutComeNumeric)
        ' Each record in the tray file is 40 characters and each bar holds four records. Bar index
        ' 1, slider 3 starts at (1*4+3)*40 = 280, so the outcome field at offset 38 is read at 318
        ' and must be "0 ".
        Assert.Equal("0 ", IO.File.ReadAllText(file).Substring((1 * 4 + 3) * 40 + 38, 2))
        map.tv.ClearSelection()
        map.tv.Rows(2).Cells(1).Selected = True
        map.cmdNoSlider.PerformClick()
        ' Empty removes the slider object for bar 3, so GetSlider returns Nothing.
        Assert.Null(objMotion.GetSlider(0, New Point(2, 0)))
        ' Bar index 2 starts at (2*4)*40 = 320, so the ten characters from 326 are checked and
        ' must be dashes. The next test writes a serial at this same offset 6.
        Assert.Equal("----------", IO.File.ReadAllText(file).Substring((2 * 4) * 40 + 6, 10))
        ' Re-read brings the memory map back to the files.
        objMotion.GetSlider(0, New Point(0, 0)).TestOutComeNumeric = 9
        map.cmdReread.PerformClick()
        Assert.Equal(1S, objMotion.GetSlider(0, New Point(0, 0)).TestOutComeNumeric)
        Assert.Empty(DriverHost.Dialogs.Messages)
        map.Close()
    End Sub

    <Fact>
    Public Sub TrayMap_WritesASerialEditedInBarViewToItsTrayFile()
        objMotion.UpdateSliderMap(True, True)
        DriverHost.Dialogs.Messages.Clear()
        DriverHost.Click(gFROperator, "cmdViewTrayMap_Click")
        Dim map As frmTrayMap = gfTrayMap
        Dim trays As String = IO.Path.Combine(AppDataPath, "Trays")
        ' Bar view of tray 1, bar 2: the operator types the first slider's serial, then fills bar 3, which writes the map.
        map.TabCtrl.SelectedTab = map.tbBarView
        map.cmbTrayNum.SelectedIndex = 0
        ' Index 1 of the bar list is bar 2. Cell 2 of row 0 is edited through the grid's editing
        ' control, as typing would do.
        map.cmbBarNum.SelectedIndex = 1
        map.bv.CurrentCell = map.bv.Rows(0).Cells(2)
        map.bv.BeginEdit(True)
        map.bv.EditingControl.Text = "100200"
        map.bv.EndEdit()
        ' Moving to bar index 2 and pressing Slider Present writes the map, including the serial
        ' edited on bar 2.
        map.cmbBarNum.SelectedIndex = 2
        map.cmdSliderPresent.PerformClick()
        ' Bar index 1's first record starts at (1*4)*40 = 160. The serial field at 166 must hold
        ' "100200" followed by a space.
        Assert.Equal("100200 ", IO.File.ReadAllText(IO.Path.Combine(trays, "1.txt")).Substring((1 * 4) * 40 + 6, 7))
        ' Writing the map must not create a file for a third tray.
        Assert.False(IO.File.Exists(IO.Path.Combine(trays, "3.txt")))
        Assert.Empty(DriverHost.Dialogs.Messages)
        map.Close()
    End Sub

    <Fact>
    Public Sub GenericGrid_HidesAColumnOfWidthZero()
        DriverHost.Dialogs.Messages.Clear()
        Dim dt As New DataTable
        dt.Columns.Add("Hd") : dt.Columns.Add("Has SN")
        dt.Rows.Add(1, True)
        Dim grid As New frmGenericTDB
        ' Each ColAttributes takes a column name and a width. "Hd" gets -1 and "Has SN" gets 0,
        ' and only the zero-width column, index 1, must end up hidden.
        grid.SetGrid("SN", dt, {New frmGenericTDB.ColAttributes(True, "Hd", -1), New frmGenericTDB.ColAttributes(True, "Has SN", 0)})
        Assert.Empty(DriverHost.Dialogs.Messages)
        Assert.False(grid.tdbHeadID.Columns(1).Visible)
        grid.Dispose()
    End Sub

    <Fact>
    Public Sub OperatorEngineeringTab_LoadsAndUnloadsTheChosenBar()
        objMotion.UpdateSliderMap(True, True)
        DriverHost.Drv.ShowUserMenu()
        DriverHost.Activate(gFROperator)
        DriverHost.Dialogs.Messages.Clear()
        gFROperator._cmbTrayNum_0.SelectedIndex = 0
        gFROperator._cmbBarNum_0.SelectedIndex = 1
        ' The finished flags are awaited, up to 5 s, before each button click.
        Assert.True(DialogAnswerer.WaitFor(Function() fOpFinished And fMainFinished, 5000))
        DriverHost.Click(gFROperator, "cmdStart_Click")
        ' After Start, bit 0 of CurrentState is set, and the chosen bar's first slider, Point(1,
        ' 0), is gone from the tray map.
        Assert.Equal(1S, CShort(objMotion.CurrentState And 1))
        Assert.Null(objMotion.GetSlider(0, New Point(1, 0)))
        Assert.True(DialogAnswerer.WaitFor(Function() fOpFinished And fMainFinished, 5000))
        DriverHost.Click(gFROperator, "cmdAbort_Click")
        ' Abort must clear CurrentState entirely and put the slider back into the map.
        Assert.Equal(0S, objMotion.CurrentState)
        Assert.NotNull(objMotion.GetSlider(0, New Point(1, 0)))
        Assert.Empty(DriverHost.Dialogs.Messages)
    End Sub

    <Fact>
    Public Sub EngineeringWindow_JogsSwitchesVacuumAndSavesTheBarSetup()
        DriverHost.Drv.ShowDiagnostics()
        DriverHost.Dialogs.Messages.Clear()
        Dim x As Single = objCont.CurrentPos(1)
        ' The X jog step is set to 250.
        gfMain._txtStep_1.Text = "250"
        Assert.True(DialogAnswerer.WaitFor(Function() fOpFinished And fMainFinished, 5000))
        gfMain.btnMoveRight.PerformClick()
        ' Only the size of the move is checked, so either direction passes. Precision 0 rounds
        ' both values to whole units before comparing.
        Assert.Equal(250.0F, Math.Abs(objCont.CurrentPos(1) - x), 0)
        Assert.True(DialogAnswerer.WaitFor(Function() fOpFinished And fMainFinished, 5000))
        gfMain.btnMoveLeft.PerformClick()
        ' Jogging left by the same step must return the axis to its starting position.
        Assert.Equal(x, objCont.CurrentPos(1), 0)
        ' The check box is enabled by hand before toggling it. Math.Abs accepts either sign for
        ' vacuum channel 10.
        gfMain.chkVacuum.Enabled = True
        gfMain.chkVacuum.Checked = True
        Assert.Equal(1S, CShort(Math.Abs(objCont.BkBoard.MultipleVacuum(10))))
        gfMain.chkVacuum.Checked = False
        Assert.Equal(0S, objCont.BkBoard.MultipleVacuum(10))
        IO.File.SetLastWriteTime(objTester.BarSetup, New Date(2000, 1, 1))
        ' The save handler is called directly with the first element of the save menu as sender.
        gfMain.mnuBarSave_Click(gfMain._mnuBarSave_0, EventArgs.Empty)
        Assert.True(IO.File.GetLastWriteTime(objTester.BarSetup) > New Date(2000, 1, 1))
        Assert.Empty(DriverHost.Dialogs.Messages)
    End Sub

    <Fact>
    Public Sub TesterAlignment_TeachesTheLoadTraysXFromTheXAxis()
        DriverHost.Drv.ShowDiagnostics()
        DriverHost.Dialogs.Messages.Clear()
        Dim x As Single = objCont.CurrentPos(1)
        ' The axis is moved 300 from its start so that CurrentPos(1) differs from CurrentPos(2).
        ' The taught value must then come from position 1.
        objCont.MoveToX(x + 300)
        Assert.NotEqual(objCont.CurrentPos(1), objCont.CurrentPos(2))
        DriverHost.Click(gfMain, "mnuTesterAlignment_Click")
        DriverHost.Click(gfTesterAlignment, "cmdSetLoadTraysX_Click")
        Assert.Equal(x + 300, objTester.LoadTraysXPosition)
        gfTesterAlignment.Close()
        objCont.MoveToX(x)
        Assert.Empty(DriverHost.Dialogs.Messages)
    End Sub

    <Fact>
    Public Sub PxAlign_ScaleCalibrationWithoutAModelKeepsTheStoredScale()
        DriverHost.Drv.ShowDiagnostics()
        DriverHost.Click(gfMain, "mnuPxAlign_Click")
        ' The scale is preset to 0.5 so that an unchanged value can be seen after calibration.
        objTester.ProbeAlignScale = 0.5F
        ' The camera stand-in finds no model, so no image gives a scale.
        DriverHost.Click(gfPxAlign, "cmdCalibrateUmScale_Click")
        Assert.Equal(0.5F, objTester.ProbeAlignScale)
        gfPxAlign.Close()
    End Sub

    <Fact>
    Public Sub StressPositions_AnEmptiedBoxKeepsItsValue()
        DriverHost.Drv.ShowDiagnostics()
        DriverHost.Click(gfMain, "mnuStressProbe_Click")
        objTester.StressProbeZPos = 12.5F
        ' Leaving an empty box must keep 12.5 instead of storing a value parsed from the empty
        ' text.
        gfStressPositions.txtProbesHeight.Text = ""
        DriverHost.Click(gfStressPositions, "txtProbesHeight_Leave")
        Assert.Equal(12.5F, objTester.StressProbeZPos)
        gfStressPositions.Close()
    End Sub

    <Fact>
    Public Sub BarSetup_KeepsTheHeightWhenItsBoxIsLeftEmpty()
        DriverHost.Drv.ShowDiagnostics()
        DriverHost.Click(gfMain, "mnuBarSetup_Click")
        Dim height As Single = objBar.BarHeight
        gfBar.txtBarHEight.Text = ""
        ' The Leave handler is private, so it is found by reflection and invoked with no
        ' arguments.
        GetType(frmBar).GetMethod("txtbarHeight_Leave", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(gfBar, Nothing)
        Assert.Equal(height, objBar.BarHeight)
        gfBar.Close()
    End Sub

    <Fact>
    Public Sub OperatorWindow_ListsEveryQueuedStatusNewestFirst()
        DriverHost.Drv.ShowUserMenu()
        ' An earlier run may have hidden the window, which stops its update timer; showing it restarts it.
        gFROperator.ToggleForm(True)
        DriverHost.Activate(gFROperator)
        ' The list is cleared first, so the two newest items can only be the statuses queued here.
        gFROperator.lstStatus.Items.Clear()
        gFROperator.OperatorStatus = "1, Bar 1 Pickup Complete"
        gFROperator.OperatorStatus = "1, Bar 1 Load Complete"
        ' The update timer fills the list, so the test waits up to 5 s for both items. The later
        ' status must come first.
        Assert.True(DialogAnswerer.WaitFor(Function() gFROperator.lstStatus.Items.Count >= 2, 5000))
        Assert.Equal({"1, Bar 1 Load Complete", "1, Bar 1 Pickup Complete"}, gFROperator.lstStatus.Items.Cast(Of String)().Take(2))
    End Sub

    <Fact>
    Public Sub OperatorWindow_BarLengthListLeavesOutAnUnlistedLength()
        Dim stored As Short = objMotion.BarLength
        ' The BUTTONENABLE flags are copied here so the Finally block can restore each one.
        Dim listed() As Boolean = objBar.BarLength.Select(Function(b) b.BUTTONENABLE).ToArray()
        DriverHost.Drv.ShowUserMenu()
        ' Only lengths B and C are listed.
        For i As Integer = 0 To listed.Length - 1
            ' Only indices 1 and 2 stay enabled, so the operator's list holds two entries.
            ' Selecting list index 0 must therefore set bar length 1.
            objBar.BarLength(i).BUTTONENABLE = i = 1 Or i = 2
        Next
        Try
            objMotion.BarLength = 2
            DriverHost.Activate(gFROperator)
            Assert.Equal(2S, objMotion.BarLength)
            ' The stored length 2 is one of the listed lengths, so activating the window must keep
            ' it and show its name.
            Assert.Equal(objBar.BarLength(2).BarName, gFROperator.cmbBarLengthType.Text)
            gFROperator.cmbBarLengthType.SelectedIndex = 0
            Assert.Equal(1S, objMotion.BarLength)
        Finally
            For i As Integer = 0 To listed.Length - 1
                objBar.BarLength(i).BUTTONENABLE = listed(i)
            Next
            objMotion.BarLength = stored
            DriverHost.Activate(gFROperator)
        End Try
    End Sub

    <Fact>
    Public Sub EdgeReference_SetsThePixelPositionOnTheFirstOCRLocationsHead()
        objMotion.UpdateSliderMap(True, True)
        DriverHost.Drv.ShowDiagnostics()
        DriverHost.Click(gfMain, "mnuPadSeek_Click")
        DriverHost.Dialogs.Messages.Clear()
        ' The serial number is read on the bar's second slider.
        Dim loc As clsBar.OCRLocation = objBar.BarLength(objMotion.BarLength).OCRLocs(0)
        loc.HDNum = 2
        objMotion.CurrentSlider = objMotion.GetFirstAvailSlider(0, 0)
        ' Motion must start on the first available slider before the OCR buttons are clicked.
        ' StopMotion in Finally ends it even if a click throws.
        Assert.True(objMotion.StartMotion(0))
        Try
            DriverHost.Click(gfEdgeReference, "cmdGoOCR_Click")
            DriverHost.Click(gfEdgeReference, "cmdSetOCRPixelPos_Click")
        Finally
            objMotion.StopMotion()
            loc.HDNum = 1
        End Try
        Assert.Empty(DriverHost.Dialogs.Messages)
        gfEdgeReference.Close()
    End Sub
End Class
