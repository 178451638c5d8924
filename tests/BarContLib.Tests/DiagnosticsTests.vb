''' <summary>BC8: the routines of the diagnostics window (frmMain, Diagnostics menu), run by its Run button.</summary>
Public Class DiagnosticsTests
    Public Sub New()
        DriverHost.Start()
    End Sub

    ''' <summary>The first bars of the input tray present and untested (the others disabled), the diagnostics window open.</summary>
    Private Shared Function OpenDiagnostics(Optional ByVal bars As Integer = 4) As frmDiagnostics
        For r As Integer = 0 To 3
            TrayTypes(0).BarList.Rows(r)(1) = r < bars
        Next
        objMotion.UpdateSliderMap(True, True)
        For r As Integer = 0 To 3
            TrayTypes(0).BarList.Rows(r)(1) = True
        Next
        DriverHost.Drv.ShowDiagnostics()
        DriverHost.Click(gfMain, "mnuBarContDiag_Click")
        DriverHost.Dialogs.Messages.Clear()
        Return gfDiagnostics
    End Function

    ''' <summary>Selects a routine and presses Run; the routine has ended when Run is enabled again.</summary>
    Private Shared Sub Run(ByVal d As frmDiagnostics, ByVal routine As RadioButton, Optional ByVal ms As Integer = 60000)
        routine.Checked = True
        DriverHost.Click(d, "btnRunTest_Click")
        Assert.True(DialogAnswerer.WaitFor(Function() d.btnRunTest.Enabled, ms))
    End Sub

    <Fact>
    Public Sub VacuumTest_FailsWhileTheSensorShowsABar()
        Dim d As frmDiagnostics = OpenDiagnostics()
        ' The simulated breakout board loops valve 8 (main pressure, switched on for normal operation) back to
        ' the gripper's sensor 8, so the empty gripper reads as holding a bar: the engineer aborts and the test fails.
        DriverHost.Click(d, "cmdTestVacuumSense_Click")
        Assert.Equal(2, DriverHost.Dialogs.Messages.Count)
        Assert.StartsWith("The vacuum sensor shows that there is a bar on the gripper with the vacuum turned off.", DriverHost.Dialogs.Messages(0))
        Assert.Equal("Basic pneumatics Test FAILED!", DriverHost.Dialogs.Messages(1))
        ' With the main pressure off the sensor is quiet with the vacuum off and on.
        DriverHost.Dialogs.Messages.Clear()
        PrepareValvesForNormalOp(False)
        Try
            DriverHost.Click(d, "cmdTestVacuumSense_Click")
        Finally
            PrepareValvesForNormalOp(True)
        End Try
        Assert.Equal({"Basic pneumatics Test PASSED!"}, DriverHost.Dialogs.Messages)
        Assert.Equal(0S, objCont.BkBoard.MultipleVacuum(10))
        d.Close()
    End Sub

    <Fact>
    Public Sub PickPlace_CarriesTheFirstBarToEveryBarPositionAndPutsItDown()
        Dim d As frmDiagnostics = OpenDiagnostics()
        Run(d, d.rbOneTrayPosTest)
        Assert.Equal({"Found Tray 1 Bar 1. Click OK to proceed."}, DriverHost.Dialogs.Messages)
        Assert.Equal(0S, CShort(objMotion.CurrentState And clsMotion.MOTIONSTATE.loaded))
        Assert.NotEqual("", d.txtElapsed.Text)
        d.Close()
    End Sub

    <Fact>
    Public Sub MechanicalDemo_RunsBarsUntilAborted()
        Dim d As frmDiagnostics = OpenDiagnostics()
        Dim csv As String = DocPath & "\mechdemo.csv"
        If IO.File.Exists(csv) Then IO.File.Delete(csv)
        d.txtNumCycles.Text = "5"
        Dim loads As Integer = 0
        ' The operator presses ABORT once the first bar is on the probes.
        Dim abortOnLoad As clsMotion.LoadBarTerminateEventHandler = Sub()
                                                                      loads += 1
                                                                      DriverHost.Click(d, "cmdAbortTest_Click")
                                                                  End Sub
        AddHandler objMotion.LoadBarTerminate, abortOnLoad
        Try
            Run(d, d.rbMechDemo)
        Finally
            RemoveHandler objMotion.LoadBarTerminate, abortOnLoad
        End Try
        Assert.Equal(1, loads)
        Assert.True(IO.File.Exists(csv))
        Assert.Equal("5", d.txtNumCycles.Text)
        Assert.Equal(0S, CShort(objMotion.CurrentState And clsMotion.MOTIONSTATE.loaded))
        Assert.Empty(DriverHost.Dialogs.Messages)
        d.Close()
    End Sub

    <Fact>
    Public Sub RandomSliderTest_MovesAlongTheLoadedBar()
        Dim d As frmDiagnostics = OpenDiagnostics()
        objMotion.CurrentSlider = objMotion.GetFirstAvailSlider(0, 0)
        Assert.True(objMotion.StartMotion(0))
        Try
            Run(d, d.rbRandomSliderTest, 120000)
            Assert.Equal("250", d.txtCurCycle.Text)
        Finally
            objMotion.StopMotion()
        End Try
        Assert.Empty(DriverHost.Dialogs.Messages)
        d.Close()
    End Sub

    <Fact>
    Public Sub ProductionCycles_StartTheHostsRunAsOftenAsAsked()
        Dim d As frmDiagnostics = OpenDiagnostics(1)
        Dim q As Quasi97.Application = DriverHost.Q
        q.QuasiParameters.History.Clear()
        d.txtNumCycles.Text = "2"
        ' Heads within the limits: the bar passes and goes back to its place.
        q.Barx2G3Parameters.HeadResistanceMin = 50 : q.Barx2G3Parameters.HeadResistanceMax = 350
        Try
            Run(d, d.rbProducionTest, 240000)
        Finally
            q.Barx2G3Parameters.HeadResistanceMin = 10 : q.Barx2G3Parameters.HeadResistanceMax = 500
        End Try
        Assert.Equal("2", d.txtCurCycle.Text)
        ' The first cycle probes the bar of the input tray; it is back in its place, untested again, when the second starts.
        Assert.Equal(8, q.QuasiParameters.History.Count)
        Assert.False(q.QuasiParameters.Start)
        d.Close()
    End Sub

    <Fact>
    Public Sub MagnetProfiler_NeedsTheMeterOnCOM1()
        Dim d As frmDiagnostics = OpenDiagnostics()
        Assert.False(d.rbMagnetProfiler.Visible)
        ' The profiler is hidden until the engineer double-clicks the group box; then it opens COM1 for the meter.
        DriverHost.Click(d, "GroupBox2_DoubleClick")
        Assert.NotNull(d.com232)
        DriverHost.Click(d, "cmdMeasure_Click")
        Assert.Single(DriverHost.Dialogs.Messages)
        Assert.StartsWith("[MagnetMeasure]", DriverHost.Dialogs.Messages(0))
        Assert.False(d.com232.IsOpen)
        d.Close()
    End Sub
End Class
