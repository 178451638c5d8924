''' <summary>One test per job of the slider handler (GV1-GV9), through the handler as the host stand-in drives it and
''' through its windows as the operator uses them.</summary>
<TestCaseOrderer("GartaVanTests.ByName", "GartaVanTests")>
Public Class JobTests

    <Fact>
    Public Sub GV1_Start_FindsHardwareTraysAndSetup()
        Dim d As Driver = Rig.Drv
        Assert.Empty(Rig.StartMessages)
        Assert.Equal(0S, d.Status)
        Dim devs() As String = Nothing
        d.DetectAllNew(devs)
        Assert.Equal({"", "Main"}, devs)
        Assert.Equal(4, d.TrayParams.TotalTrays)
        Assert.Equal(2, d.TrayParams.Columns)
        Assert.Equal("Generic", d.SliderParams.OperatorDescription)
        Assert.Equal(0S, d.CheckHealth("", 0))
        Assert.Equal(0S, d.Recover(""))
    End Sub

    <Fact>
    Public Sub GV2_OpenSetup_RegistersTheSliderInfoTestAndTheOCRMonitor()
        Dim d As Driver = Rig.Drv
        Assert.True(Rig.Host.StaticTests.ColnonPreampTests.Contains("Slider Info"))
        Assert.Equal(16, Rig.Host.StaticTests.ResultNames.Count)
        Assert.Equal("0.00", Rig.Host.TestSequencer.MonitorValue("OCR Score"))
        Assert.Equal(2S, Rig.Host.SystemParameters.NumberOfHeads)
    End Sub

    <Fact>
    Public Sub GV3_ProductionRun_SortsEverySliderToItsGradesTray()
        Dim d As Driver = Rig.Drv
        Using op As New Answerer
            Dim start As Integer = Rig.Host.QuasiParameters.History.Count
            Rig.Raise(gfOperator, "cmbStartTest_Click")
            Assert.True(Rig.WaitFor(Function() Not Rig.Host.QuasiParameters.Start, 120000))
            Assert.Equal("", String.Join(vbLf, op.Messages))
            Dim heads As List(Of Quasi97.ResultNet) = Rig.Host.QuasiParameters.History.Skip(start).ToList()
            Assert.Equal(4, heads.Count)
            For Each h As Quasi97.ResultNet In heads
                Dim res As Single = CSng(h.GetResult("Resistance"))
                Assert.Equal(If(res >= Rig.Host.TestSequencer.MinRes And res <= Rig.Host.TestSequencer.MaxRes, "PASS", "FAIL"), h.Grade)
                ' Comments end with the destination: tray;row;column.
                Dim c() As String = h.GetResult("Comments").Split(";"c)
                Assert.Equal(If(h.Grade = "PASS", "Pass", "Fail"), c(3))
                Dim dest As clsSliderDescription = Trays(1).GetSliderState(If(h.Grade = "PASS", 1S, 2S), New Drawing.Point(CInt(c(4)), CInt(c(5))))
                Assert.Equal(h.Grade, dest.TestOutCome)
            Next
            Assert.Equal("Production Test COMPLETE", gfProductionTestComplete.MainMessage.Text)
            ' The tray map files hold the same: read back, the input tray is empty and the others hold the sliders.
            Trays(0).ReadSliderMap(False, False)
            Dim total, n As Short
            Trays(0).CalculateNumberofSliders(0, total, n)
            Assert.Equal(0S, total)
            Dim placed As Integer = 0
            For t As Short = 1 To 2
                Trays(t).CalculateNumberofSliders(t, total, n)
                placed += total
            Next
            Assert.Equal(4, placed)
        End Using
    End Sub
End Class
