''' <summary>BC1 and BC2: the driver as the host starts it, opens its setup, asks its state and ends it.</summary>
Public Class StartTests
    ''' <summary>
    ''' xUnit builds a new instance of the class for every test, so DriverHost.Start runs before
    ''' each one. This includes the tests that come after Terminate has stopped the host.
    ''' </summary>
    Public Sub New()
        DriverHost.Start()
    End Sub

    <Fact>
    Public Sub Start_BringsUpHardwareSetupsAndOperatorWindow()
        Dim d As Driver = DriverHost.Drv
        Assert.True(d.Initialized)
        Assert.True(objCont.Present)
        Assert.Equal(0S, d.Status)
        Assert.Equal(2, TraysList.Count)
        Assert.Equal(4S, objMotion.TotalSliders)
        Assert.IsType(Of lanneVan.clsLanneVan)(PxStage)
        Assert.DoesNotContain(DriverHost.Dialogs.Messages, Function(m) m.StartsWith("["))
        d.ShowUserMenu()
        Assert.True(gFROperator.Visible)
    End Sub

    <Fact>
    Public Sub StatusHealthAndRecover_FollowTheSuspendFlag()
        Dim d As Driver = DriverHost.Drv
        d.ShowUserMenu()
        Assert.Equal(0S, d.CheckHealth("", 0))
        Assert.Equal(objMotion.BarOnHolder, gFROperator.shpBarOnHolder.Checked)
        ' GSuspendAll is raised only after both finished flags are set, with up to 5000 ms
        ' allowed. Status must then report 4 until Recover clears the flag and brings it back to
        ' 0.
        Assert.True(DialogAnswerer.WaitFor(Function() fOpFinished And fMainFinished, 5000))
        GSuspendAll = True
        Assert.Equal(4S, d.Status)
        d.Recover("")
        Assert.False(GSuspendAll)
        Assert.Equal(0S, d.Status)
    End Sub

    <Fact>
    Public Sub OpenSetup_RegistersSliderInfoMonitorsAndLogFile()
        Dim q As Quasi97.Application = DriverHost.Q
        Assert.True(q.StaticTests.ColnonPreampTests.Contains("Slider Info"))
        Assert.Contains("Serial Number", q.StaticTests.ResultNames)
        Assert.Equal({"OCR Score", "OPA Score", "OPA Offset", "OPA Pitch", "Encoder Temperature"}, q.TestSequencer.Monitors.Keys.ToArray())
        Assert.Equal("0", q.TestSequencer.MonitorValue("OPA Pitch"))
        ' The operator's Log File button has the host make a new log; the driver keeps its name without extension.
        gFROperator.cmdLogFile.PerformClick()
        ' The last four characters of the host's log file name are cut off. For example, "run.log"
        ' (length 7) gives Substring(0, 3) = "run", and that must equal objLogDataLogFile.
        Assert.Equal(q.OptionsParameters.LogFileName.Substring(0, q.OptionsParameters.LogFileName.Length - 4), objLogDataLogFile)
    End Sub

    <Fact>
    Public Sub DeviceMap_RestoresTheSliderMapFromTheTrayFiles()
        Dim d As Driver = DriverHost.Drv
        Dim maps() As String = Nothing
        ' maps starts as Nothing and GetDeviceMaps fills it. The expected list is "RestoreMap"
        ' followed by "dummy".
        d.GetDeviceMaps(maps)
        Assert.Equal({"RestoreMap", "dummy"}, maps)
        objMotion.UpdateSliderMap(True, True)
        ' The outcome is set to 7 in memory only. Choosing "RestoreMap" must reload the tray
        ' files, where this slider's outcome is 1. Choosing "dummy" must throw.
        objMotion.GetSlider(0, New Point(1, 2)).TestOutComeNumeric = 7
        d.CurrentDeviceMap = "RestoreMap"
        Assert.Equal(1S, objMotion.GetSlider(0, New Point(1, 2)).TestOutComeNumeric)
        Assert.ThrowsAny(Of Exception)(Sub() d.CurrentDeviceMap = "dummy")
    End Sub

    <Fact>
    Public Sub Terminate_RecordsANormalExitAndLeavesTheHost()
        Dim q As Quasi97.Application = DriverHost.Q
        DriverHost.Stop()
        Dim ds As DataSet = Quasi97.ADOUtils.initXMLDataSet()
        ds.ReadXml(IO.Path.Combine(AppDataPath, "ISITester.XML"))
        Assert.False(Quasi97.ADOUtils.GetXMLItem(ds, "Tester Specific", "Improper Shutdown", True))
        Assert.False(q.StaticTests.ColnonPreampTests.Contains("Slider Info"))
        Assert.Empty(q.TestSequencer.Monitors)
        Assert.False(gFROperator.Visible)
    End Sub

    <Fact>
    Public Sub BarLengthChange_KeepsTheFilledRowsOfTheTrayMap()
        ' The tray files hold four records a row; a bar length of another slider count rereads them.
        objMotion.UpdateSliderMap(True, True)
        ' tot and subset receive the counts from CalculateNumberofSliders. For each of the four
        ' rows, tot must equal the slider count of bar length 1.
        Dim tot, subset As Short
        Try
            objMotion.BarLength = 1
            For r As Short = 0 To 3
                objMotion.CalculateNumberofSliders(0, r, tot, subset)
                Assert.Equal(objBar.BarLength(1).NSLIDERS, tot)
            Next
        Finally
            ' This runs even when an assertion fails, so later tests get bar length 0 back and a
            ' map reread from the files.
            objMotion.BarLength = 0
            objMotion.UpdateSliderMap(True, True)
        End Try
    End Sub
End Class
