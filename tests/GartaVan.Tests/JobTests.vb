''' <summary>One test per job of the slider handler (GV1-GV9), through the handler as the host stand-in drives it and
''' through its windows as the operator uses them.</summary>
<TestCaseOrderer("GartaVanTests.ByName", "GartaVanTests")>
Public Class JobTests

    ''' <summary>
    ''' Right after start: no start messages and status 0, detection fills a two-entry device list,
    ''' the tray setup reports 4 trays in 2 columns, and the health check and recover both return 0.
    ''' </summary>
    <Fact>
    Public Sub GV1_Start_FindsHardwareTraysAndSetup()
        Dim d As Driver = Rig.Drv
        Assert.Empty(Rig.StartMessages)
        Assert.Equal(0S, d.Status)
        Dim devs() As String = Nothing
        ' DetectAllNew fills the array passed by reference, so the Nothing given here must come
        ' back holding exactly the empty name and "Main".
        d.DetectAllNew(devs)
        Assert.Equal({"", "Main"}, devs)
        Assert.Equal(4, d.TrayParams.TotalTrays)
        Assert.Equal(2, d.TrayParams.Columns)
        Assert.Equal("Generic", d.SliderParams.OperatorDescription)
        ' CheckHealth and Recover return Short codes, so the expected values are written 0S for
        ' the comparison to match in type.
        Assert.Equal(0S, d.CheckHealth("", 0))
        Assert.Equal(0S, d.Recover(""))
    End Sub

    <Fact>
    Public Sub GV2_OpenSetup_RegistersTheSliderInfoTestAndTheOCRMonitor()
        Dim d As Driver = Rig.Drv
        ' These host lookups pass only if opening the setup registered the test, its 16 result
        ' names, the "OCR Score" monitor starting at "0.00" and two heads.
        Assert.True(Rig.Host.StaticTests.ColnonPreampTests.Contains("Slider Info"))
        Assert.Equal(16, Rig.Host.StaticTests.ResultNames.Count)
        Assert.Equal("0.00", Rig.Host.TestSequencer.MonitorValue("OCR Score"))
        Assert.Equal(2S, Rig.Host.SystemParameters.NumberOfHeads)
    End Sub

    <Fact>
    Public Sub GV3_ProductionRun_SortsEverySliderToItsGradesTray()
        Dim d As Driver = Rig.Drv
        ' Any message box shown during the run lands in op.Messages; joining them into the
        ' expected-empty string puts their text into the failure report.
        Using op As New Answerer
            ' Only History entries added after this count belong to this run, so Skip(start)
            ' leaves just the heads tested here.
            Dim start As Integer = Rig.Host.QuasiParameters.History.Count
            ' Rig.Ready is called before each raised click that moves hardware; the start click is
            ' raised on the operator window, as an operator would press it.
            Rig.Ready() : Rig.Raise(gfOperator, "cmbStartTest_Click")
            ' Start drops back to False when the run ends; the wait allows up to 120000 ms (two
            ' minutes).
            Assert.True(Rig.WaitFor(Function() Not Rig.Host.QuasiParameters.Start, 120000))
            Assert.Equal("", String.Join(vbLf, op.Messages))
            Dim heads As List(Of Quasi97.ResultNet) = Rig.Host.QuasiParameters.History.Skip(start).ToList()
            ' The reset input tray holds 4 sliders, and each gives one result entry.
            Assert.Equal(4, heads.Count)
            For Each h As Quasi97.ResultNet In heads
                Dim res As Single = CSng(h.GetResult("Resistance"))
                ' Grade rule: PASS exactly when Resistance lies in MinRes..MaxRes, both ends
                ' included; any other value must give FAIL.
                Assert.Equal(If(res >= Rig.Host.TestSequencer.MinRes And res <= Rig.Host.TestSequencer.MaxRes, "PASS", "FAIL"), h.Grade)
                ' Comments end with the destination: tray;row;column.
                Dim c() As String = h.GetResult("Comments").Split(";"c)
                ' Split on ";", fields 3, 4 and 5 are the tray, row and column, so "...;Pass;1;0"
                ' means Pass tray, row 1, column 0.
                Assert.Equal(If(h.Grade = "PASS", "Pass", "Fail"), c(3))
                ' The tray number passed is 1 for a PASS grade and 2 for FAIL; the row and column
                ' fields become the Point looked up.
                Dim dest As clsSliderDescription = Trays(1).GetSliderState(If(h.Grade = "PASS", 1S, 2S), New Drawing.Point(CInt(c(4)), CInt(c(5))))
                Assert.Equal(h.Grade, dest.TestOutCome)
            Next
            Assert.Equal("Production Test COMPLETE", gfProductionTestComplete.MainMessage.Text)
            ' The tray map files hold the same: read back, the input tray is empty and the others hold the sliders.
            Trays(0).ReadSliderMap(False, False)
            ' CalculateNumberofSliders returns its counts through total and n by reference; only
            ' total is checked.
            Dim total, n As Short
            Trays(0).CalculateNumberofSliders(0, total, n)
            Assert.Equal(0S, total)
            Dim placed As Integer = 0
            ' The loop adds trays 1 and 2 into placed, since total is overwritten on each call.
            For t As Short = 1 To 2
                Trays(t).CalculateNumberofSliders(t, total, n)
                placed += total
            Next
            ' 4 placed means every slider from the input tray reached either the Pass or the Fail
            ' tray.
            Assert.Equal(4, placed)
        End Using
    End Sub

    <Fact>
    Public Sub GV4_OperatorWindow_LoadsAChannelAndSortsByRowAndColumn()
        Dim d As Driver = Rig.Drv
        ' ResetTrays gives a known start: the input tray holding its 4 sliders, as the
        ' aborted-sort test counts.
        Rig.ResetTrays()
        d.ShowUserMenu()
        Dim op As frmOperator = gfOperator
        Using ans As New Answerer
            ' Every question box is answered Yes, so confirmations during load, unload and sort do
            ' not stop them.
            ans.Answer = Function(m) DialogResult.Yes
            ' Activated is raised by hand to fill the window's combo boxes before they are set.
            Rig.Raise(op, "frmOperator_Activated")
            ' Load channel 0 from input tray row 2, column 1, then unload it to row 2, column 2 of the same tray.
            op._cmbTrayNum_2.SelectedIndex = 0
            ' The boxes are 1-based: row "2", column "1" becomes Point(1, 0), as checked two lines
            ' below.
            op._txtSliderX_0.Text = "2" : op._txtSliderY_0.Text = "1"
            Rig.Ready() : Rig.Raise(op, "cmdLoad_Click", op._cmdLoad_0)
            ' Bit 2 of CurrentState is set while a pocket holds a slider; any messages become the
            ' failure text.
            Assert.True((objMotion.CurrentState And 2) <> 0, String.Join(vbLf, ans.Messages))
            Assert.Equal(New Drawing.Point(1, 0), objMotion(0).RC)
            ' Loading empties the source pocket in the tray map.
            Assert.Null(Trays(0).GetSliderState(0, New Drawing.Point(1, 0)))
            Trays(0).SetSliderState(0, New Drawing.Point(1, 1), Nothing)   ' that pocket's slider taken off the tray
            ' Column "2" is index 1, the pocket that was just emptied, so the unload has a free
            ' place.
            op._txtSliderY_0.Text = "2"
            Rig.Ready() : Rig.Raise(op, "cmdUnload_Click", op._cmdUnload_0)
            ' Unloading clears bit 2, and the slider appears at Point(1, 1).
            Assert.Equal(0, objMotion.CurrentState And 2)
            Assert.NotNull(Trays(0).GetSliderState(0, New Drawing.Point(1, 1)))
            ' Sort: every slider of the input tray to the OCR reject tray, by row and column.
            Rig.Raise(op, "frmOperator_Activated")
            op.cmbSortOption.SelectedIndex = clsMotion.SortOptEnum.RowCol
            ' Source index 1 is the input tray, as in the select test below; destination index 4
            ' is the reject tray.
            op._cmbTrayNum_0.SelectedIndex = 1
            op._cmbTrayNum_1.SelectedIndex = 4
            ' Outcome index 0 is "ALL", so Select marks every slider of the source.
            op.cmbTestOutcome.SelectedIndex = 0
            Rig.Raise(op, "cmdSelect_Click")
            Rig.Raise(op, "cmdStartSort_Click")
            ' The sort runs on tmrSort; it has finished when the timer is disabled, waited for up
            ' to 60000 ms.
            Assert.True(Rig.WaitFor(Function() Not op.tmrSort.Enabled, 60000))
            Assert.Equal("Manual Sort COMPLETE", gfProductionTestComplete.MainMessage.Text)
            Assert.Empty(ans.Messages)
        End Using
        ' Read back from the tray files, as each start does.
        RestoreTrayMap()
        Dim total, n As Short
        Trays(0).CalculateNumberofSliders(0, total, n)
        Assert.Equal(0S, total)
        Trays(3).CalculateNumberofSliders(3, total, n)
        ' The input tray held 4 sliders and one was removed from the map at (1, 1), so 3 reach
        ' tray 3 and none remain.
        Assert.Equal(3S, total)
    End Sub

    <Fact>
    Public Sub GV4_OperatorWindow_AbortedSortGivesBackTheControls()
        Dim d As Driver = Rig.Drv
        Rig.ResetTrays()
        d.ShowUserMenu()
        Dim op As frmOperator = gfOperator
        Using ans As New Answerer
            Rig.Raise(op, "frmOperator_Activated")
            op.cmbSortOption.SelectedIndex = clsMotion.SortOptEnum.RowCol
            op._cmbTrayNum_0.SelectedIndex = 1
            op._cmbTrayNum_1.SelectedIndex = 4
            op.cmbTestOutcome.SelectedIndex = 0
            Rig.Raise(op, "cmdSelect_Click")
            Rig.Raise(op, "cmdStartSort_Click")
            ' Abort is raised right after start, while the sort timer is still running.
            Rig.Raise(op, "cmdAbortSort_Click")
            ' The window has given the controls back once Start is enabled again, within 2000 ms,
            ' with Abort disabled.
            Assert.True(Rig.WaitFor(Function() op.cmdStartSort.Enabled, 2000))
            Assert.False(op.cmdAbortSort.Enabled)
            Assert.Equal("Manual Sort ABORTED", gfProductionTestComplete.MainMessage.Text)
            Assert.Empty(ans.Messages)
        End Using
        Dim total, n As Short
        Trays(0).CalculateNumberofSliders(0, total, n)
        ' All 4 sliders from the reset are still counted in the input tray.
        Assert.Equal(4S, total)
    End Sub

    <Fact>
    Public Sub GV4_OperatorWindow_DetectsTheProbesAndAcceptsTheirPosition()
        Dim d As Driver = Rig.Drv
        d.ShowUserMenu()
        Dim op As frmOperator = gfOperator
        Using ans As New Answerer
            ' Detecting the probes must tick both alignment indicators, one per probe.
            Rig.Ready() : Rig.Raise(op, "cmdDetectProbes_Click")
            Assert.True(op._shpProbeAlign_0.Checked)
            Assert.True(op._shpProbeAlign_1.Checked)
            Rig.Raise(op, "cmdAcceptProbeAlign_Click")
            ' The third argument is the precision in decimal places, so 0 compares both values
            ' rounded to whole numbers: axis 4's position minus the slider's X size.
            Assert.Equal(objCont.CurrentPos(4) - objSliderType.SliderSizeX, objMotion.WProbeLocation, 0)
            ' Only Faults must stay empty here; messages shown during detection do not fail the
            ' test.
            Assert.Empty(ans.Faults)
        End Using
    End Sub

    <Fact>
    Public Sub GV4_OperatorWindow_PasswordOpensTheEngineerTabs()
        Dim d As Driver = Rig.Drv
        Dim op As frmOperator = gfOperator
        ' A known password is set, and the Finally puts back an empty one so later tests are not
        ' locked out.
        objTester.TechPassword = "tech"
        Try
            ' Clearing PasswordEntered makes UpdateTabs start from the locked state, checked by
            ' the next assertion.
            PasswordEntered = ""
            op.UpdateTabs()
            Assert.False(op.tabEngineer.Enabled)
            Using ans As New Answerer
                ' OnForm answers the password dialog by typing into it; the wrong word must leave
                ' the engineer tab disabled.
                ans.OnForm = Rig.TypePassword("wrong")
                Rig.Raise(op, "TabMoreFeatures_DblClick")
                Assert.False(op.tabEngineer.Enabled)
                ans.OnForm = Rig.TypePassword("tech")
                Rig.Raise(op, "TabMoreFeatures_DblClick")
                ' The right password enables both the engineer and service tabs.
                Assert.True(op.tabEngineer.Enabled)
                Assert.True(op.tabService.Enabled)
            End Using
        Finally
            objTester.TechPassword = ""
        End Try
    End Sub

    <Fact>
    Public Sub GV4_OperatorWindow_SelectMarksTheSlidersOfTheChosenOutcome()
        Dim d As Driver = Rig.Drv
        Rig.ResetTrays()
        d.ShowUserMenu()
        Dim op As frmOperator = gfOperator
        Using ans As New Answerer
            Rig.Raise(op, "frmOperator_Activated")
            ' The full input tray as source lists its sliders' one outcome after "ALL".
            op._cmbTrayNum_0.SelectedIndex = 1
            ' After the reset every slider is untested, so the list is "ALL" plus the single
            ' outcome "UNTESTED".
            Assert.Equal({"ALL", "UNTESTED"}, op.cmbTestOutcome.Items.Cast(Of String)())
            op.cmbTestOutcome.SelectedIndex = 1
            Rig.Raise(op, "cmdSelect_Click")
            Assert.Empty(ans.Faults)
            ' Select marks the untested sliders, including the one at Point(1, 1).
            Assert.True(Trays(0).GetSliderState(0, New Drawing.Point(1, 1)).Marked)
            ' The window shown again rebuilds the list, reading the chosen outcome first.
            Rig.Raise(op, "frmOperator_Activated")
            Assert.Empty(ans.Faults)
            Assert.Equal("UNTESTED", op.cmbTestOutcome.Text)
        End Using
    End Sub

    <Fact>
    Public Sub GV4_OperatorWindow_SortBrowseShowsTheSortFileName()
        Dim d As Driver = Rig.Drv
        d.ShowUserMenu()
        Dim op As frmOperator = gfOperator
        ' The sort file is written to the temp folder with one line, then opened so that a sort
        ' file is already open before the browse.
        Dim fn As String = IO.Path.Combine(IO.Path.GetTempPath(), "gv.csv")
        IO.File.WriteAllText(fn, "SN1,0" & vbCrLf)
        objMotion.OpenSortFile(fn)
        Using ans As New Answerer
            ' Browse again and cancel: the open sort file's name is shown.
            ans.OnForm = Function(f)
                             If f.Text <> "Open Sort File" Then Return False
                             f.DialogResult = DialogResult.Cancel
                             Return True
                         End Function
            Rig.Raise(op, "cmdSortBrowse_Click")
            Assert.Empty(ans.Faults)
            ' After the cancel the label still shows the full path of the file opened before it.
            Assert.Equal(fn, op.lblFilePath.Text)
        End Using
    End Sub

    <Fact>
    Public Sub GV4_OperatorWindow_SortTabShowsTheSavedSortOption()
        Dim d As Driver = Rig.Drv
        d.ShowUserMenu()
        Dim op As frmOperator = gfOperator
        Using ans As New Answerer
            Rig.Raise(op, "frmOperator_Activated")
            ' The production tab is selected first so that switching to the sort tab fires its
            ' refresh.
            op.TabMoreFeatures.SelectedTab = op.tabProduction
            op.cmbSortOption.SelectedIndex = clsMotion.SortOptEnum.Verify
            ' Verify is left in the combo box while the saved option is changed directly to
            ' RowCol.
            objMotion.SortOption = clsMotion.SortOptEnum.RowCol
            op.TabMoreFeatures.SelectedTab = op.tabSort
            ' Showing the sort tab reloads the combo from objMotion.SortOption, so it reads
            ' RowCol, not the Verify left in it.
            Assert.Equal(CInt(clsMotion.SortOptEnum.RowCol), op.cmbSortOption.SelectedIndex)
            Assert.Empty(ans.Faults)
        End Using
    End Sub

    <Fact>
    Public Sub GV5_EngineeringWindow_JogsPicksUpAndPutsDown()
        Dim d As Driver = Rig.Drv
        Rig.ResetTrays()
        Using ans As New Answerer
            d.ShowDiagnostics()
            Dim m As frmMain = gfMain
            ' The X axis position (axis 1) is taken before the jog to measure the move.
            Dim x0 As Single = objCont.CurrentPos(1)
            m.txtStepX.Text = "500"
            Rig.Ready() : Rig.Raise(m, "btnMoveRight_Click")
            ' Math.Abs accepts a 500 step in either direction.
            Assert.Equal(500, Math.Abs(objCont.CurrentPos(1) - x0), 0)
            ' A step typed as text is left as no step: the move button moves nothing.
            m.txtStepX.Text = "5OO"
            ' Leave is raised by hand because no focus change happens in the test; it is where the
            ' typed step is checked.
            Rig.Raise(m, "txtStep_Leave", m.txtStepX)
            Rig.Ready() : Rig.Raise(m, "btnMoveRight_Click")
            ' The distance from x0 is still 500, so the rejected step moved nothing.
            Assert.Equal(500, Math.Abs(objCont.CurrentPos(1) - x0), 0)
            m.cmbTrayNum.SelectedIndex = 0
            ' Row "1", column "1" are 1-based, so the pick-up takes the slider at Point(0, 0).
            m.txtSliderX.Text = "1" : m.txtSliderY.Text = "1"
            Rig.Ready() : Rig.Raise(m, "cmdPickUp_Click")
            ' Bit 1 of CurrentState is set while the nozzle holds a slider.
            Assert.NotEqual(0, objMotion.CurrentState And 1)
            Assert.Null(Trays(0).GetSliderState(0, New Drawing.Point(0, 0)))
            m.cmbTrayNum.SelectedIndex = 1
            ' The put-down uses the same row and column boxes, so the slider lands at Point(0, 0)
            ' of tray 1.
            Rig.Ready() : Rig.Raise(m, "cmdPutDown_Click")
            Assert.Equal(0, objMotion.CurrentState And 1)
            Assert.NotNull(Trays(1).GetSliderState(1, New Drawing.Point(0, 0)))
            ' File menu: the slider setup saved under another name opens again.
            Dim copy As String = IO.Path.Combine(Rig.AppData, "Copy.stpx")
            ' 260 is saved to the copy, then 230 is set in memory, so the 260 read back can only
            ' come from the reopened file.
            objSliderType.SliderSizeZ = 260
            objSliderType.Save(copy)
            objSliderType.SliderSizeZ = 230
            Assert.True(OpenBarSetup(copy))
            Assert.Equal(260.0F, objSliderType.SliderSizeZ)
            ' Generic.stpx is reopened so later tests do not run with the copy's setup loaded.
            Assert.True(OpenBarSetup(IO.Path.Combine(Rig.AppData, "Generic.stpx")))
            Assert.Empty(ans.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub GV5_EngineeringWindow_RowTypedAsDecimalIsNotKept()
        Dim d As Driver = Rig.Drv
        Using ans As New Answerer
            d.ShowDiagnostics()
            Dim m As frmMain = gfMain
            m.cmbTrayNum.SelectedIndex = 0
            ' "1.0" and "2." are not whole numbers, so neither should be kept after Leave.
            m.txtSliderX.Text = "1.0" : m.txtSliderY.Text = "2."
            Rig.Raise(m, "txtSliderX_Leave", m.txtSliderX)
            Rig.Raise(m, "txtSliderY_Leave", m.txtSliderY)
            Rig.Ready() : Rig.Raise(m, "cmdSlider_Click")
            ' After the click the boxes show the current slider's 1-based row and column: RC.X + 1
            ' and RC.Y + 1.
            Assert.Equal(CStr(objMotion.CurrentSlider.RC.X + 1), m.txtSliderX.Text)
            Assert.Equal(CStr(objMotion.CurrentSlider.RC.Y + 1), m.txtSliderY.Text)
            Assert.Empty(ans.Faults)
        End Using
    End Sub

    <Fact>
    Public Sub GV5_NozzleWindow_CountsTypedAsTextKeepTheLastCount()
        Dim d As Driver = Rig.Drv
        Using ans As New Answerer
            GShowForm(gfNozzle)
            ' "ten" is not a count; after Leave and a run, the box shows CapSenseNumSamples, the
            ' last valid count.
            gfNozzle.txtSamples.Text = "ten"
            Rig.Raise(gfNozzle, "txtSamples_leave")
            Rig.Raise(gfNozzle, "cmdGetSensorRepeatability_Click")
            Assert.Equal(CStr(objTester.CapSenseNumSamples), gfNozzle.txtSamples.Text)
            ' The first status line starting with "Finished" shows that the run completed with
            ' that count.
            Assert.StartsWith("Finished", CStr(gfNozzle.lstStatus.Items(0)))
            ' The delay box, which Find First Contact parses, likewise.
            gfNozzle.txtDelay.Text = ""
            Rig.Raise(gfNozzle, "txtdelay_leave")
            ' An empty delay box goes back to CapSenseCalibrationDelay.
            Assert.Equal(CStr(objTester.CapSenseCalibrationDelay), gfNozzle.txtDelay.Text)
            gfNozzle.Close()
            Assert.Empty(ans.Faults)
        End Using
    End Sub

    <Fact>
    Public Sub GV6_SetupWindows_SaveWhatTheyShow()
        Dim d As Driver = Rig.Drv
        Using ans As New Answerer
            ' Tester options: a value changed in the window is in AlveTec.XML after Save.
            GShowForm(gfTester)
            ' The threshold is set on the object the window shows, then Save writes it.
            objTester.CoverTouchThreshold = 75
            gfTester.cmdSave.PerformClick()
            ' A new clsTester reads the file, so 75 proves it was written to the file, not just
            ' held in memory.
            Dim t As New clsTester
            Assert.Equal(75.0, t.CoverTouchThreshold)
            ' Tray setup: the pitch typed into the window is in the tray setup file after Save.
            GShowForm(gfTray)
            gfTray.txtXSliderPitch.Text = "2100"
            ' Leave is what moves the typed pitch into the tray object; without it Save would
            ' write the old pitch.
            Rig.Raise(gfTray, "txtXSliderPitch_Leave")
            gfTray.cmdSave.PerformClick()
            Dim tr As New clsTray
            ' A new clsTray opened from objTester.TraySetup reads the saved file.
            tr.OpenTray(objTester.TraySetup)
            Assert.Equal(2100.0F, tr.XSliderPitch)
            ' Slider setup: a size typed into the window is in the slider setup after Save.
            GShowForm(gfSliderSetup)
            gfSliderSetup.txtSliderSizeX.Text = "900"
            ' The box is focused and GenericTextLeave is raised with it as sender, the handler
            ' shared by the setup boxes.
            gfSliderSetup.txtSliderSizeX.Focus()
            Rig.Raise(gfSliderSetup, "GenericTextLeave", gfSliderSetup.txtSliderSizeX)
            gfSliderSetup.cmdSave.PerformClick()
            Dim s As New clsSlider
            ' The slider setup is read back from objSliderType.Filename, the file Save writes to.
            s.ReadFromSetupFile(objSliderType.Filename)
            Assert.Equal(900.0F, s.SliderSizeX)
            ' Serial numbers: the accept score typed into the window is saved too.
            GShowForm(gfSNSetup)
            gfSNSetup.txtAcceptScore.Text = "65"
            ' The accept score is committed by this handler before Save.
            Rig.Raise(gfSNSetup, "txtacceptscore_checkedChanged")
            gfSNSetup.cmdSave.PerformClick()
            ' The same clsSlider is read again, so its SNAcceptScore comes from the file just
            ' saved.
            s.ReadFromSetupFile(objSliderType.Filename)
            Assert.Equal(65.0, s.SNAcceptScore)
            Assert.Empty(ans.Faults)
        End Using
    End Sub

    <Fact>
    Public Sub GV6_TesterSetup_SaveRecreatesAMissingSetupFile()
        Dim d As Driver = Rig.Drv
        Dim f As String = IO.Path.Combine(Rig.AppData, "AlveTec.XML")
        ' The setup file is copied aside first, and the Finally puts it back and deletes the copy,
        ' so later tests read the original file.
        IO.File.Copy(f, f & ".keep", True)
        Try
            IO.File.Delete(f)
            Using ans As New Answerer
                ' Writing with the file deleted must recreate it without any message box.
                objTester.WriteToSetupFile()
                Assert.True(IO.File.Exists(f))
                ' A fresh clsTester reading the recreated file gets the same threshold as the
                ' object that wrote it.
                Assert.Equal(objTester.CoverTouchThreshold, New clsTester().CoverTouchThreshold)
                Assert.Empty(ans.Messages)
            End Using
        Finally
            IO.File.Copy(f & ".keep", f, True)
            IO.File.Delete(f & ".keep")
        End Try
    End Sub

    <Fact>
    Public Sub GV6_VisionSetup_ShowsEachSearchRegionCornerInItsBox()
        Dim d As Driver = Rig.Drv
        ' Y1 and X2 get distinct values, 20 and 600, so a box showing another corner's value would
        ' not match.
        objTester.VisionROIY1 = 20
        objTester.VisionROIX2 = 600
        Using ans As New Answerer
            GShowForm(gfVision)
            Assert.Equal("20", gfVision.txtROIY1.Text)
            Assert.Equal("600", gfVision.txtROIX2.Text)
            Assert.Empty(ans.Faults)
        End Using
    End Sub

    <Fact>
    Public Sub GV7_TrayMap_SkipsExportsAndRereads()
        Dim d As Driver = Rig.Drv
        Rig.ResetTrays()
        Using ans As New Answerer
            ans.Answer = Function(m) DialogResult.Yes
            GShowForm(gfTrayMap)
            Dim map As frmTrayMap = gfTrayMap
            ' The map shows the input tray, tray 0, and not the sort view.
            map.ShowForSort = False
            map.ShowTray = 0
            ' Skip row 1, column 2 of the input tray: the map file then has no slider there.
            map.lv.ClearSelection()
            ' Grid row 0, cell 2 is tray row 1, column 2, which is Point(0, 1) below; the
            ' selection is cleared first so only that cell is skipped.
            map.lv.Rows(0).Cells(2).Selected = True
            Rig.Raise(map, "cmdSkip_Click")
            ' Reread loads the map again from its file, so the check sees what Skip wrote.
            Rig.Raise(map, "cmdReread_Click")
            ' The reread state at that pocket has numeric outcome 0.
            Assert.Equal(0S, Trays(0).GetSliderState(0, New Drawing.Point(0, 1)).TestOutComeNumeric)
            Rig.Raise(map, "cmdExportExcel_Click")
            ' The export writes Input.CSV under AppData\Trays; the test checks its line count and
            ' the exact text of its second line.
            Dim csv() As String = IO.File.ReadAllLines(IO.Path.Combine(Rig.AppData, "Trays", "Input.CSV"))
            Assert.Equal(4, csv.Length)
            Assert.Equal("UNKNOWN,1,1,2,0", csv(1))
            Assert.Empty(ans.Faults)
        End Using
    End Sub

    <Fact>
    Public Sub GV8_Diagnostics_OCRTestPutsEachSliderBackInItsSlot()
        Dim d As Driver = Rig.Drv
        Rig.ResetTrays()
        ' The test reads tray 1 (Pass), one pass per slot; no licence, so the camera reads nothing.
        For r As Integer = 0 To Trays(1).Rows - 1
            For c As Integer = 0 To Trays(1).Columns - 1
                Trays(1).SetSliderState(1, New Drawing.Point(r, c), New clsSliderDescription)
            Next
        Next
        Using ans As New Answerer
            GShowForm(gfDiagnostics)
            ' The results list is cleared so the count below includes only this run's lines.
            gfDiagnostics.lstOCRResults.Items.Clear()
            ' Option 2 selects the OCR test; one cycle makes one pass over the tray.
            gfDiagnostics._optTest_2.Checked = True
            gfDiagnostics.txtCycles.Text = "1"
            Rig.Raise(gfDiagnostics, "cmdRunTest_Click")
            Assert.Empty(ans.Messages)
        End Using
        ' One result line per slot: Rows times Columns lines.
        Assert.Equal(Trays(1).Rows * Trays(1).Columns, gfDiagnostics.lstOCRResults.Items.Count)
        ' The nozzle bit is clear at the end, so no slider is left on it.
        Assert.Equal(0, objMotion.CurrentState And 1)
        For r As Integer = 0 To Trays(1).Rows - 1
            For c As Integer = 0 To Trays(1).Columns - 1
                ' Each slider's RC equals the slot it is read from, so each was put back where it
                ' came from.
                Assert.Equal(New Drawing.Point(r, c), Trays(1).GetSliderState(1, New Drawing.Point(r, c)).RC)
            Next
        Next
    End Sub

    <Fact>
    Public Sub GV8_Diagnostics_RunsThePneumaticsTest()
        Dim d As Driver = Rig.Drv
        Using ans As New Answerer
            ' Any question mentioning "abort" is answered No and every other box OK, so the test
            ' runs through its prompts.
            ans.Answer = Function(m) If(m.Contains("abort"), DialogResult.No, DialogResult.OK)
            GShowForm(gfDiagnostics)
            Rig.Raise(gfDiagnostics, "cmdTestVacuumSense_Click")
            ' The last message shown is the pass text.
            Assert.Equal("Basic pneumatics Test PASSED!", ans.Messages.Last())
            Assert.Empty(ans.Faults)
        End Using
    End Sub

    <Fact>
    Public Sub GV9_BiasSignPinReverseAcceleratorsAndProbeCardCounts()
        Dim d As Driver = Rig.Drv
        ' A down slider whose bias direction is inverted gets the negated bias and reads back the requested sign.
        objMotion.SliderType = 0
        objSliderType.DownHdBiasDir = 1
        Dim bias As Single = 5
        ' SetBiasInitiate changes the bias passed by reference: with the direction inverted, 5
        ' becomes -5.
        d.SetBiasInitiate(0, bias)
        Assert.Equal(-5.0F, bias)
        ' GetBiasTerminate negates it back, so -5 reads out as the requested 5.
        d.GetBiasTerminate(0, bias)
        Assert.Equal(5.0F, bias)
        ' The bias direction is set back to 0 so later tests get the plain sign.
        objSliderType.DownHdBiasDir = 0
        ' Pin reverse: a transverse result whose slope has the wrong sign is marked "1".
        objSliderType.PinReverse = 1
        ' With DownSlope 0, the slope given next, -12.5, has the wrong sign for the check.
        objSliderType.DownSlope = 0
        Dim trans As Quasi97.TestShell = Rig.Host.QuasiParameters.TestObj("Transverse", 1)
        Assert.True(trans.colResultNames.Contains("Pin Reverse"))
        ' The results are cleared and one ResultNet added, so grading sees only this result.
        trans.colResults.Clear()
        Dim r As New Quasi97.ResultNet
        r.AddResult("Slope (uV/Oe)", "-12.5", 0)
        trans.colResults.Add(r)
        d.SingleTestGradeTestInitiate(trans, 0)
        Assert.Equal("1", r.GetResult("Pin Reverse"))
        objSliderType.PinReverse = 0
        ' The video shortcut key from the host's production window turns the camera view on.
        objTester.VideoShortcutOn = Keys.F1
        ' The key code is passed as a Short with 0 modifiers, as the host's production window
        ' sends it.
        d.ProductionFormKeyDown(CShort(Keys.F1), 0)
        Assert.True(objVideo.Screen)
        ' The camera view is turned off again for later tests.
        objVideo.Screen = False
        ' Probe-card counters: one count per newly probed slider, due at the verification interval.
        objTester.EnableProbeCardMaintenance = True
        ' The probe life is counted in sliders, with a verification interval of 1.
        objTester.ProbeLifeTime = clsTester.FreqEnum.sliders
        objTester.VerificationInterval = 1
        ' After the reset no counter has reached the interval, so maintenance is not yet due.
        objTester.ResetAllCounters()
        Assert.False(ProbeCardTime())
        objMotion(0) = New clsSliderDescription
        ' A slider is put in pocket 0 and bit 2 set, so the pocket counts as probed.
        objMotion.CurrentState = objMotion.CurrentState Or 2S
        IncrementProbeCardCounter()
        IncrementProbeCardCounter()
        ' Two increments for the same slider give 1, not 2: each slider is counted once.
        Assert.Equal(1, objTester.SliderCH0Counter)
        ' A count of 1 reaches the interval of 1, so maintenance is due.
        Assert.True(ProbeCardTime())
        ' The pocket, the maintenance switch and the counters are put back for later tests.
        objMotion.CurrentState = objMotion.CurrentState And Not 2S
        objMotion(0) = Nothing
        objTester.EnableProbeCardMaintenance = False
        objTester.ResetAllCounters()
    End Sub

    ' The rules and error paths the jobs rest on.

    <Fact>
    Public Sub R1_FullGradeTray_AsksForAnEmptyTrayAndCancelStopsTheRun()
        Dim d As Driver = Rig.Drv
        Rig.ResetTrays()
        ' Every slot of the PASS tray (tray 1) is filled, so there is no place left for a passing
        ' slider.
        For r As Integer = 0 To Trays(1).Rows - 1
            For c As Integer = 0 To Trays(1).Columns - 1
                Trays(1).SetSliderState(1, New Drawing.Point(r, c), New clsSliderDescription)
            Next
        Next
        Dim s As clsSliderDescription = Trays(0).GetSliderState(0, New Drawing.Point(0, 0))
        ' The destination is first set to the slider's own place, so a DestTray still 0 afterwards
        ' shows nothing was assigned.
        s.DestTray = 0 : s.DestRC = s.RC
        Rig.Host.QuasiParameters.AbortTest = False
        Using ans As New Answerer
            ' Every question is answered Cancel, the operator's refusal to give an empty tray.
            ans.Answer = Function(m) DialogResult.Cancel
            Trays(0).SetSliderNewPosition(4, s)
            ' Exactly one message is shown, starting "PASS tray is  Full." with two spaces.
            Assert.StartsWith("PASS tray is  Full.", ans.Messages.Single())
        End Using
        ' The Cancel answer sets the host's AbortTest, which stops the run; it is cleared again
        ' after the checks.
        Assert.True(Rig.Host.QuasiParameters.AbortTest)
        Assert.Equal(0S, s.DestTray)
        Rig.Host.QuasiParameters.AbortTest = False
    End Sub

    <Fact>
    Public Sub R2_ASliderLeftInAPocket_RefusesTheStart()
        Dim d As Driver = Rig.Drv
        ' Bit 2 set means a slider is still in a pocket.
        objMotion.CurrentState = objMotion.CurrentState Or 2S
        Try
            Using ans As New Answerer
                Rig.Host.QuasiParameters.Start = True
                ' Setting Start to True is refused: it reads back False right away.
                Assert.False(Rig.Host.QuasiParameters.Start)
                Assert.Equal("There Is a slider In one Of the pockets. Please unload the slider first", ans.Messages.Single())
            End Using
        Finally
            ' The Finally clears the bit and Startinprogress so later starts are not blocked.
            objMotion.CurrentState = objMotion.CurrentState And Not 2S
            objMotion.Startinprogress = False
        End Try
    End Sub

    <Fact>
    Public Sub R3_EmptyPocket_DeclinedUnloadLeavesTheNozzleEmpty()
        Dim d As Driver = Rig.Drv
        ' HoldSensor makes the unload check the pocket's sensor.
        objTester.HoldSensor = True
        ' Pocket 0's sensor (input 6) follows output 6, so with it off the pocket senses no slider.
        objMotion.Valve(clsMotion.USBValveDef.Pocket1) = 0
        ' The state records a slider in pocket 0 (bit 2) while the sensor reports the pocket
        ' empty.
        objMotion(0) = New clsSliderDescription
        objMotion.CurrentState = objMotion.CurrentState Or 2S
        Try
            Using ans As New Answerer
                ' The "Unload anyway?" question is answered No and every other box OK.
                ans.Answer = Function(m) If(m.EndsWith("Unload anyway?"), DialogResult.No, DialogResult.OK)
                ' UnloadSlider returns False, yet both the nozzle and pocket bits (mask 3) end
                ' cleared and no current slider is left.
                Assert.False(objMotion.UnloadSlider(0))
                Assert.Equal(0, objMotion.CurrentState And 3)
                Assert.Null(objMotion.CurrentSlider)
            End Using
        Finally
            objTester.HoldSensor = False
            objMotion.CurrentState = objMotion.CurrentState And Not 3S
            objMotion(0) = Nothing
            objMotion.CurrentSlider = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub R3_NoVacuumOnTheNozzle_FailsThePickAndCountsIt()
        Dim d As Driver = Rig.Drv
        Rig.ResetTrays()
        ' With vacuum sensing on, a pick is checked on the nozzle sensor.
        objTester.ProductionVacuumSense = True
        ' The board's nozzle sensor follows output 8, so with it off the nozzle senses no slider.
        objMotion.Valve(clsMotion.USBValveDef.MainPressure) = 0
        Try
            Using ans As New Answerer
                ' The counter is zeroed so that one failed pick shows as exactly 1.
                objMotion.ProductionVacuumCounter = 0
                objMotion.CurrentSlider = Trays(0).GetSliderState(0, New Drawing.Point(0, 0))
                ' The pick of the input tray's first slider fails without any message box and
                ' leaves the nozzle bit clear.
                Assert.False(objMotion.PickUp(0, True, False))
                Assert.Equal(1S, objMotion.ProductionVacuumCounter)
                Assert.Equal(0, objMotion.CurrentState And 1)
                Assert.Empty(ans.Messages)
            End Using
        Finally
            ' The Finally turns the valve back on (1) and sensing off for later tests.
            objMotion.Valve(clsMotion.USBValveDef.MainPressure) = 1
            objTester.ProductionVacuumSense = False
            objMotion.CurrentSlider = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub R4_Miscontact_ReprobesThenSkipsTheHead()
        Dim d As Driver = Rig.Drv
        Rig.ResetTrays()
        ' Two sliders in the input tray; the probes add 10 ohm, outside ContactResMin..ContactResMax (1..4).
        Trays(0).SetSliderState(0, New Drawing.Point(1, 0), Nothing)
        Trays(0).SetSliderState(0, New Drawing.Point(1, 1), Nothing)
        ' Reprobe and skip on miscontact are both on, with VerifyCredence 1.
        objTester.ReprobeSliderIfFailed = True
        objTester.SkipHeadOnMiscontact = True
        objTester.VerifyCredence = 1
        ' Adding 10 ohm puts every contact reading above ContactResMax of 4.
        Rig.Host.Barx2G3Parameters.ContactResistance = 10
        Try
            Using ans As New Answerer
                Dim start As Integer = Rig.Host.QuasiParameters.History.Count
                ' Start is set directly on the host, and the wait allows up to 120000 ms for it to
                ' drop.
                Rig.Host.QuasiParameters.Start = True
                Assert.True(Rig.WaitFor(Function() Not Rig.Host.QuasiParameters.Start, 120000))
                Dim heads As List(Of Quasi97.ResultNet) = Rig.Host.QuasiParameters.History.Skip(start).ToList()
                ' Both heads are graded SKIPPED after the reprobe also fails.
                Assert.Equal({"SKIPPED", "SKIPPED"}, heads.Select(Function(h) h.Grade).ToArray())
                Assert.Empty(ans.Messages)
            End Using
            ' Skipped heads go back to the input tray.
            Dim total, n As Short
            Trays(0).CalculateNumberofSliders(0, total, n)
            ' The two skipped sliders are counted back in the input tray.
            Assert.Equal(2S, total)
        Finally
            ' The Finally puts back 2.5 ohm, which lies inside 1..4, and turns both options off.
            Rig.Host.Barx2G3Parameters.ContactResistance = 2.5
            objTester.ReprobeSliderIfFailed = False
            objTester.SkipHeadOnMiscontact = False
        End Try
    End Sub

    <Fact>
    Public Sub R5_WithoutLicences_OCRAndTheModelFinderStayOff()
        Dim d As Driver = Rig.Drv
        ' The video driver here reports no licences.
        Assert.Equal(0, objVideo.VideoLicenses)
        Using ans As New Answerer
            objTester.OCREnable = True
            ' CheckLicenses turns OCR off when the count is 0 and shows exactly one message saying
            ' so.
            objTester.CheckLicenses(objVideo.VideoLicenses)
            Assert.False(objTester.OCREnable)
            Assert.Equal("You video driver does not support OCR. OCR Option will be disabled", ans.Messages.Single())
        End Using
        ' Without a licence, loading models from the tray setup loads none, and FindShift returns
        ' False.
        objVideo.LoadModel(objTester.TraySetup)
        Assert.Equal(0S, objVideo.TotalModels())
        Assert.False(objVideo.FindShift(1, 0, 0))
    End Sub

    <Fact>
    Public Sub Z_Terminate_SavesTheRunStatusAndClosesTheWindows()
        Dim d As Driver = Rig.Drv
        Using ans As New Answerer
            ' Terminate must finish without faults, close the operator window and save the run
            ' status.
            d.Terminate()
            Assert.Empty(ans.Faults)
        End Using
        Assert.True(gfOperator.IsDisposed)
        ' AlveTec.XML is read back, and its "Improper Shutdown" item under "Tester Specific" must
        ' be False after this normal terminate.
        Dim ds As DataSet = Quasi97.ADOUtils.initXMLDataSet()
        ds.ReadXml(IO.Path.Combine(Rig.AppData, "AlveTec.XML"))
        Assert.False(Quasi97.ADOUtils.GetXMLItem(ds, "Tester Specific", "Improper Shutdown", True))
    End Sub
End Class
