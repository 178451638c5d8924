''' <summary>BC9: bias sign, pin reverse, keyboard accelerators and the probe-card counters.</summary>
Public Class HostEventTests
    ''' <summary>
    ''' Runs before each test; Start returns at once while a driver runs, so every test here shares
    ''' one driver and its globals.
    ''' </summary>
    Public Sub New()
        DriverHost.Start()
    End Sub

    <Fact>
    Public Sub Bias_FollowsTheBarTypesBiasDirection()
        Dim d As Driver = DriverHost.Drv
        ' A down-head bar with bias direction 1 flips the sign both ways: SetBiasInitiate turns b
        ' = 4 into -4, and GetBiasTerminate turns -4 back into 4.
        objMotion.BarType = clsBar.HeadType.DOWN
        objBar.DownHdBiasDir = 1
        Dim b As Single = 4
        d.SetBiasInitiate(0, b)
        Assert.Equal(-4.0F, b)
        d.GetBiasTerminate(0, b)
        Assert.Equal(4.0F, b)
        objBar.DownHdBiasDir = 0
        ' With direction 0 the sign is kept, so b, 4 again after the get, stays 4.
        d.SetBiasInitiate(0, b)
        Assert.Equal(4.0F, b)
    End Sub

    <Fact>
    Public Sub PinReverse_MarksASlopeOfTheWrongSign()
        Dim d As Driver = DriverHost.Drv
        Dim trans As Quasi97.TestShell = DriverHost.Q.QuasiParameters.TestObj("Transverse", 1)
        Dim res As New Quasi97.ResultNet
        ' res becomes the Transverse test's only result, so the grading reads the slopes added to
        ' it below.
        trans.colResults.Clear()
        trans.colResults.Add(res)
        objBar.PinReverse = 1
        objBar.PinReverseType = 1
        ' With a normal slope sign of 0 for this bar type, a slope of 120.5 grades "No" for pin
        ' reverse and -120.5 grades "Yes".
        objBar.SetNormalSlope(objMotion.BarType, 0)
        Try
            res.AddResult("Slope (uV/Oe)", "120.5", 0)
            d.SingleTestGradeTestInitiate(trans, 0)
            Assert.Equal("No", res.GetResult("Pin Reverse"))
            res.AddResult("Slope (uV/Oe)", "-120.5", 0)
            d.SingleTestGradeTestInitiate(trans, 0)
            Assert.Equal("Yes", res.GetResult("Pin Reverse"))
        Finally
            objBar.PinReverse = 0
        End Try
    End Sub

    <Fact>
    Public Sub Accelerators_SwitchTheVideoAndShowTheOperatorWindow()
        Dim d As Driver = DriverHost.Drv
        ' ToggleForm flips the window, and flipping it again if it shows leaves it hidden from any
        ' start, so the last assert proves the shortcut opened it.
        gFROperator.ToggleForm()
        If gFROperator.Visible Then gFROperator.ToggleForm()
        d.ProductionFormKeyDown(objTester.VideoShortcutOn, 0)
        Assert.True(objVideo.Screen)
        d.ProductionFormKeyDown(objTester.VideoShortCutOff, 0)
        Assert.False(objVideo.Screen)
        d.ProductionFormKeyDown(objTester.fMainSCut, 0)
        Assert.True(gFROperator.Visible)
    End Sub

    <Fact>
    Public Sub ProbeCardCounters_CountTouchdownsUntilMaintenanceIsDue()
        objMotion.UpdateSliderMap(True, True)
        ' The last touchdown was on another bar (the counters remember it across tests).
        objMotion.CurrentSlider = objMotion.GetFirstAvailSlider(0, 0)
        ' One touchdown on another bar, then the counters are zeroed, so the bar picked with
        ' GetFirstAvailSlider(0, 2) counts as a new bar.
        IncrementProbeCardCounter()
        objTester.ResetAllCounters()
        objMotion.CurrentSlider = objMotion.GetFirstAvailSlider(0, 2)
        Try
            Assert.True(objMotion.LoadBar())
            ' Each probed slider adds one to SliderCounter, and the bar adds one to BarCounter
            ' once, giving 2 and 1.
            For Each s As Short In {0S, 2S}
                objMotion.CurrentSlider = objMotion.GetCurRowSlider(s)
                objMotion.MoveToSlider()
                objMotion.Probe()
            Next
            ' Two sliders of one bar.
            Assert.Equal({2, 1}, {objTester.SliderCounter, objTester.BarCounter})
            ' Slider 3 shares slider 2's touchdown (one probe-card position serves both channels).
            objMotion.CurrentSlider = objMotion.GetCurRowSlider(3)
            objMotion.MoveToSlider()
            objMotion.Probe()
            Assert.Equal(2, objTester.SliderCounter)
            ' With maintenance due after three sliders, the third touchdown checks the contact and starts counting anew.
            objTester.EnableProbeCardMaintenance = True
            objTester.VerFreqVar = clsTester.FreqEnum.Sliders
            objTester.VerInterval = 3
            objMotion.CurrentSlider = objMotion.GetCurRowSlider(0)
            ' No Probe follows this move, yet the count is already back at 0 after it.
            objMotion.MoveToSlider()
            Assert.Equal(0, objTester.SliderCounter)
            Assert.True(objTester.EnableProbeCardMaintenance)
            ' Counted in months, maintenance is due a month after the last check, not 20 days after it.
            objTester.VerFreqVar = clsTester.FreqEnum.Months
            objTester.VerInterval = 1
            objTester.LastCheck = Now.AddDays(-20)
            Assert.False(ProbeCardTime())
            objTester.LastCheck = Now.AddMonths(-1)
            Assert.True(ProbeCardTime())
        Finally
            ' Maintenance is switched off before the moves below, and the probe is lifted before
            ' the bar is unloaded; this runs even when an assert fails.
            objTester.EnableProbeCardMaintenance = False
            objMotion.UnProbe()
            objMotion.UnloadBar()
        End Try
    End Sub
End Class
