''' <summary>BC3: the production run as the host stand-in drives it.</summary>
Public Class ProductionTests
    Public Sub New()
        DriverHost.Start()
    End Sub

    ''' <summary>The records (serial, outcome) of one row of a tray map file, Trays\n.txt.</summary>
    Private Shared Function TrayRow(ByVal tray As Integer, ByVal row As Integer) As String()
        Dim text As String = IO.File.ReadAllText(IO.Path.Combine(AppDataPath, "Trays", tray & ".txt"))
        Return Enumerable.Range(0, 4).Select(Function(c) text.Substring((row * 4 + c) * 40 + 6, 32).Trim() & "/" & text.Substring((row * 4 + c) * 40 + 38, 2).Trim()).ToArray()
    End Function

    ''' <summary>A fresh tray map (every bar untested), then the operator starts the run from the operator window.</summary>
    Private Shared Sub RunProduction(Optional ByVal bars As Integer = 4)
        Dim q As Quasi97.Application = DriverHost.Q
        For r As Integer = 0 To 3
            TrayTypes(0).BarList.Rows(r)(1) = r < bars
        Next
        objMotion.UpdateSliderMap(True, True)
        q.QuasiParameters.History.Clear()
        DriverHost.Drv.ShowUserMenu()
        gFROperator.btnClose.PerformClick()
        Assert.True(DialogAnswerer.WaitFor(Function() Not q.QuasiParameters.Start, 120000))
        For r As Integer = 0 To 3
            TrayTypes(0).BarList.Rows(r)(1) = True
        Next
    End Sub

    Private Shared BarsLoaded As Integer
    Private Shared ReadOnly RowsLoaded As New List(Of Integer)

    ''' <summary>The heads of the first bar read above the test's limit, those of the others within it.</summary>
    Private Shared Sub FirstBarFails()
        BarsLoaded += 1
        RowsLoaded.Add(objMotion.CurrentSlider.RC.X)
        Dim board As Quasi97.cls2xBarG3 = DriverHost.Q.Barx2G3Parameters
        If BarsLoaded = 1 Then board.HeadResistanceMin = 450 : board.HeadResistanceMax = 500 Else board.HeadResistanceMin = 50 : board.HeadResistanceMax = 350
    End Sub

    <Fact>
    Public Sub ProductionRun_ProbesGradesAndSortsEveryBar()
        Dim q As Quasi97.Application = DriverHost.Q
        q.SystemParameters.PartID = "000100"
        BarsLoaded = 0
        RowsLoaded.Clear()
        AddHandler objMotion.LoadBarTerminate, AddressOf FirstBarFails
        Try
            RunProduction()
        Finally
            RemoveHandler objMotion.LoadBarTerminate, AddressOf FirstBarFails
            q.Barx2G3Parameters.HeadResistanceMin = 10 : q.Barx2G3Parameters.HeadResistanceMax = 500
        End Try
        Assert.Equal("COMPLETE", q.GetMainModNew.ProductionNotice)
        ' Four bars of four sliders, graded by the resistance the front-end board measured, serial numbers counted
        ' along each bar from the part ID.
        Dim h As List(Of Quasi97.ResultNet) = q.QuasiParameters.History
        Assert.Equal(16, h.Count)
        ' Every bar once, in the order the run chose.
        Assert.Equal({0, 1, 2, 3}, RowsLoaded.OrderBy(Function(r) r).ToArray())
        Dim sortRow As Integer = 0
        For n As Integer = 0 To 3
            Dim bar As Integer = RowsLoaded(n)
            Dim heads = h.Skip(n * 4).Take(4).ToList()
            Dim expected(3) As String
            For s As Integer = 0 To 3
                Dim res As Double = CDbl(heads(s).GetResult("Resistance"))
                Assert.Equal(If(res >= 20 And res <= 400, "PASS", "FAIL"), heads(s).Grade)
                Assert.Equal("00010" & s, heads(s).GetResult("Serial Number"))
                expected(s) = "00010" & s & "/" & If(heads(s).Grade = "PASS", "4", "3")
            Next
            ' A bar with half its sliders failed goes to the sort tray, any other back to its place.
            If heads.Where(Function(r) r.Grade = "FAIL").Count() >= 2 Then
                Assert.Equal(expected, TrayRow(2, sortRow))
                Assert.Equal("----------/0", TrayRow(1, bar)(0))
                sortRow += 1
            Else
                Assert.Equal(expected, TrayRow(1, bar))
            End If
        Next
        Assert.Equal(1, sortRow)
    End Sub

    <Fact>
    Public Sub ConsecutiveFailures_AskTheOperatorToConfirmAlignment()
        Dim q As Quasi97.Application
        Dim reasons As New List(Of String)
        ' The operator continues the first time and aborts the second.
        Dim confirm As Func(Of Form, Boolean) = Function(f)
                                                    Dim c As frmConfirmAlignment = TryCast(f, frmConfirmAlignment)
                                                    If c Is Nothing Then Return False
                                                    reasons.Add(c.lblReasonForMenu.Text)
                                                    If reasons.Count = 1 Then c.cmdProceed.PerformClick() Else c.cmdAbortTest.PerformClick()
                                                    Return True
                                                End Function
        DriverHost.Dialogs.FormHandlers.Add(confirm)
        ' The operator's host settings: the check on at 2 failures, limits no head meets; the host reads them at its start.
        Dim settings As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "HOptions.xml")
        Dim ds As DataSet = Quasi97.ADOUtils.initXMLDataSet()
        Quasi97.ADOUtils.SetXMLitem(ds, "Host", "EnabConsecutiveFailure", True)
        Quasi97.ADOUtils.SetXMLitem(ds, "Host", "ConsecutiveFailureLimit", 2)
        Quasi97.ADOUtils.SetXMLitem(ds, "Host", "MinRes", 1)
        Quasi97.ADOUtils.SetXMLitem(ds, "Host", "MaxRes", 2)
        ds.WriteXml(settings)
        Try
            DriverHost.Stop()
            DriverHost.Start()
            q = DriverHost.Q
            RunProduction(2)
        Finally
            IO.File.Delete(settings)
            DriverHost.Stop()
            DriverHost.Dialogs.FormHandlers.Remove(confirm)
        End Try
        ' Heads 0 and 2 test on channel 0, heads 1 and 3 on channel 1: the second failure on each channel asks.
        Assert.Equal({"Quasi97 shows that 2 consecutive sliders on CH 0 failed. Please confirm alignment and click to continue.",
                      "Quasi97 shows that 2 consecutive sliders on CH 1 failed. Please confirm alignment and click to continue."}, reasons)
        Assert.Equal(4, q.QuasiParameters.History.Count)
        Assert.Equal("ABORTED", q.GetMainModNew.ProductionNotice)
    End Sub

    <Fact>
    Public Sub NoBarOnGripper_SkipsTheBarOrStopsTheRun()
        Dim q As Quasi97.Application = DriverHost.Q
        ' The gripper's vacuum sensor reads no bar (the board's sensor 8 follows its valve 8).
        objCont.BkBoard.MultipleVacuum(8) = 0
        Try
            ' Used to skip bars: the missing bar leaves the map and the run goes on without it.
            objTester.HoldSensor = 1
            RunProduction(1)
            Assert.Empty(q.QuasiParameters.History)
            Assert.Null(objMotion.GetSlider(0, New Point(0, 0)))
            ' Used to stop the test: the operator is asked, and Abort stops the run.
            objTester.HoldSensor = 2
            DriverHost.Dialogs.Messages.Clear()
            RunProduction(1)
            Assert.Empty(q.QuasiParameters.History)
            Assert.StartsWith("The bar is missing", DriverHost.Dialogs.Messages.Last())
        Finally
            objTester.HoldSensor = 0
            PrepareValvesForNormalOp(True)
        End Try
    End Sub

    <Fact>
    Public Sub VacuumSensorOnWithVacuumOff_RefusesTheStart()
        Dim q As Quasi97.Application = DriverHost.Q
        objTester.HoldSensor = 2
        DriverHost.Dialogs.Messages.Clear()
        Try
            RunProduction(1)
        Finally
            objTester.HoldSensor = 0
        End Try
        Assert.StartsWith("The vacuum sensor shows that there is a bar on the gripper with the vacuum turned off.", DriverHost.Dialogs.Messages(0))
        Assert.Empty(q.QuasiParameters.History)
        Assert.False(objMotion.StartInProgress)
    End Sub

    <Fact>
    Public Sub Miscontact_ReprobesThenSkipsTheHead()
        Dim q As Quasi97.Application = DriverHost.Q
        q.Barx2G3Parameters.ContactResistance = 50
        objTester.ReprobeSliderIfFailed = 1
        Try
            RunProduction(1)
        Finally
            q.Barx2G3Parameters.ContactResistance = 2.5
            objTester.ReprobeSliderIfFailed = 0
        End Try
        Assert.Equal(4, q.QuasiParameters.History.Count)
        Assert.All(q.QuasiParameters.History, Sub(r) Assert.Equal("SKIPPED", r.Grade))
        Assert.Equal(0S, objMotion.GetSlider(0, New Point(0, 2)).TestOutComeNumeric)
    End Sub

    <Fact>
    Public Sub FullSortTray_AbortsTheRun()
        Dim q As Quasi97.Application = DriverHost.Q
        Dim board As Quasi97.cls2xBarG3 = q.Barx2G3Parameters
        board.HeadResistanceMin = 450 : board.HeadResistanceMax = 500
        DriverHost.Dialogs.Messages.Clear()
        ' Bars already fill every row of the sort tray.
        AddHandler objMotion.LoadBarTerminate, AddressOf FillSortTray
        Try
            RunProduction(2)
        Finally
            RemoveHandler objMotion.LoadBarTerminate, AddressOf FillSortTray
            board.HeadResistanceMin = 10
        End Try
        Assert.Contains("One of the trays is full. Test will be aborted.", DriverHost.Dialogs.Messages)
        Assert.Equal("ABORTED", q.GetMainModNew.ProductionNotice)
        Assert.Equal(3S, objMotion.GetSlider(0, New Point(0, 0)).TestOutComeNumeric)
    End Sub

    Private Shared Sub FillSortTray()
        For r As Integer = 0 To 3
            For c As Integer = 0 To 3
                objMotion.SetSlider(1, New Point(r, c), New clsSliderDescription(1, New Point(r, c)) With {.TestOutComeNumeric = 4})
            Next
        Next
    End Sub
End Class
