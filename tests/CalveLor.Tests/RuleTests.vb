''' <summary>A host-side listener, as AddNotifier takes one: it records the events and the feedback.</summary>
Public Class Listener
    ''' <summary>
    ''' Each entry is the event name followed by its arguments joined by commas in brackets, so a
    ''' call with "AlignModeCancel" and True is stored as "AlignModeCancel(True)"; R03 compares this
    ''' whole list in order, so any extra event would fail it.
    ''' </summary>
    Public ReadOnly Events As New List(Of String)
    ''' <summary>
    ''' The caller is ignored; only the name and the arguments reach Events.
    ''' </summary>
    Public Sub DoEvent(ByVal caller As Object, ByVal name As String, ByVal ParamArray args() As Object)
        Events.Add(name & "(" & String.Join(",", args) & ")")
    End Sub
    ''' <summary>
    ''' The setters of message and progress throw the value away, so only events are recorded.
    ''' </summary>
    Public WriteOnly Property message As String
        Set(ByVal value As String)
        End Set
    End Property
    Public WriteOnly Property progress As Single
        Set(ByVal value As Single)
        End Set
    End Property
End Class

''' <summary>The rules, branches and error paths the jobs rest on.</summary>
<TestCaseOrderer("CalveLorTests.ByName", "CalveLorTests")>
Public Class RuleTests
    Private Const X As Short = 1, Y As Short = 2, Z As Short = 3

    ''' <summary>
    ''' Builds an OnForm handler for the Answerer that handles only FrmMSG windows: it records the
    ''' label text into prompts and clicks the named button. Because it always returns False, the
    ''' Answerer keeps it installed and every later FrmMSG is answered the same way.
    ''' </summary>
    Private Shared Function Answering(ByVal op As Answerer, ByVal button As String, ByVal prompts As List(Of String)) As Func(Of Form, Boolean)
        Return Function(f)
                   If f.GetType().Name <> "FrmMSG" Then Return False
                   prompts.Add(Rig.Ctrl(Of Label)(f, "lblMSG").Text)
                   Rig.Ctrl(Of Button)(f, button).PerformClick()
                   Return False
               End Function
    End Function

    ''' <summary>
    ''' The log length is taken before any driver is made, so Skip(logged) searches only the lines
    ''' this test adds.
    ''' </summary>
    <Fact>
    Public Sub R01_LastUserOnTheBoard_LocksOutOtherInstancesButNotTheFactoryName()
        Using op As New Answerer
            Dim logged As Integer = Rig.HardwareLog().Length
            ' An instance name that differs from the one last stored on the board gets no motion:
            ' Present is False, bit 2 of status is set, a line is logged and no message box
            ' appears.
            Dim stranger As Driver = Rig.NewDriver("Stranger")
            Assert.False(stranger.Motion.Present)
            Assert.Equal(2S, stranger.status And 2S)
            Assert.Contains(Rig.HardwareLog().Skip(logged), Function(l) l.EndsWith("| Could not Detect Motion Distribution Board."))
            Assert.Empty(op.Messages)
            ' Instance "NONE" is refused as well, but with a message box and a different log line.
            Dim anyone As Driver = Rig.NewDriver("NONE")
            Assert.False(anyone.Motion.Present)
            Assert.Equal({"Parameters in the Motion Distribution Board were set by different application. All motion will be disabled."}, op.Messages)
            Assert.Contains(Rig.HardwareLog().Skip(logged), Function(l) l.EndsWith("| Last motion driver and current motion drivers do not match."))
            ' Cleared so the last check sees only what the "Ezusb-0" driver shows; that name, the
            ' board's own name in the boards file, is let through with status 0.
            op.Messages.Clear()
            Dim factory As Driver = Rig.NewDriver("Ezusb-0")
            Assert.True(factory.Motion.Present)
            Assert.Equal(0S, factory.status)
            Assert.Empty(op.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub R02_HardLimit_StopsTheAxisAndReportsTheHardwareLost()
        Using op As New Answerer
            Dim c As clsController = Rig.Ctl
            ' X is homed first so that the later positions are counted from home.
            Assert.True(c.FindHome(X, True))
            c.DontAskme = True
            Dim logged As Integer = Rig.HardwareLog().Length
            ' The simulated limit stops X at 187500 instead of 300000, sets HardLimitHit and marks
            ' the board as not present.
            c.MoveToX(300000)
            Assert.Equal(187500.0!, c.CurrentPos(X))
            Assert.True(c.HardLimitHit)
            Assert.False(c.Present)
            Assert.Contains(Rig.HardwareLog().Skip(logged), Function(l) l.EndsWith("| X Limit reached"))
            ' The flags are put back by hand; without this the following move and the shared
            ' driver would stay in the lost state.
            c.DontAskme = False
            c.HardLimitHit = False
            c.Present = True
            c.MoveToX(10000)
            Assert.Equal(10000.0!, c.CurrentPos(X))
            Assert.False(c.CheckLimitSwitches())
            Assert.Empty(op.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub R03_CancelInAlignmentMode_SkipsEveryLaterMoveUntilTheModeEnds()
        Using op As New Answerer
            Dim d As Driver = Rig.Drv, c As clsController = Rig.Ctl
            Dim host As New Listener
            ' Registered so that the alignment-mode events reach host.Events; it is removed at the
            ' end so later tests do not feed this listener.
            d.AddNotifier(host)
            c.MoveToX(5000)
            ' With the service key on, CheckHealth enters alignment mode and raises
            ' AlignModeAction(True).
            Rig.SetInput("ServiceKey", "1")
            c.CheckHealth("")
            Dim prompts As New List(Of String)
            ' Each prompt is answered with _cmdProceed_2, the cancel choice by the test's name.
            op.OnForm = Answering(op, "_cmdProceed_2", prompts)
            ' Only the first move prompts; after the cancel, the second move is skipped without a
            ' prompt, so X stays at 5000.
            c.MoveToX(6000)
            c.MoveToX(7000)
            Assert.Single(prompts)
            Assert.Equal(5000.0!, c.CurrentPos(X))
            Assert.Contains("AlignModeCancel(True)", host.Events)
            ' Turning the key off and checking again ends the mode, and the next move is carried
            ' out.
            Rig.SetInput("ServiceKey", "0")
            c.CheckHealth("")
            c.MoveToX(7000)
            Assert.Equal(7000.0!, c.CurrentPos(X))
            Assert.Equal({"AlignModeAction(True)", "AlignModeCancel(False)", "AlignModeCancel(True)", "AlignModeAction(False)", "AlignModeCancel(False)"}, host.Events)
            d.RemoveNotifier(host)
            Assert.Empty(op.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub R04_Erase_LeavesABlankChipThatFailsTheCrcCheckUntilWrittenAgain()
        Using op As New Answerer
            ' Index 4 is the fourth axis, whose chip holds "Axis W" in field 0.
            Dim ee As EEPROM = Rig.Ctl(4).AxisEE
            ' After an erase, the read column holds eight Chr(255) characters and the
            ' initialization check fails; EESend writes the image back, and a new read then
            ' passes.
            ee.EEErase()
            ee.EEReceive()
            Assert.Equal(EEPROM.eeInit.EEINITFAILED, ee.Initialized)
            Assert.Equal(New String(Chr(255), 8), ee.EEGetReadField(0))
            ee.EESend()
            ee.EEReceive()
            Assert.Equal(EEPROM.eeInit.EEINITSUCCESS, ee.Initialized)
            Assert.Equal("Axis W", ee.EEGetReadField(0))
            ' The backup file must also hold an AxisW section.
            Dim backup As DataSet = New DataSet
            backup.ReadXml(IO.Path.Combine(Rig.AppData, "EEPROMS", "AllBlazer.xml"))
            Assert.Contains(backup.Tables("Section").Rows.Cast(Of DataRow)(), Function(r) CStr(r("Name")) = "AxisW")
            Assert.Empty(op.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub R05_AmbientTemperature_OutsideTenToFiftyDegreesIsNotTaken()
        Using op As New Answerer
            Dim b As clsBreakout = Rig.Ctl.BkBoard
            ' A reading of 60 is returned as is, but AmbientTemperature keeps 20 and a message box
            ' is shown.
            Rig.SetInput("TemperatureC", "60")
            Try
                Assert.Equal(60.0, b.ReadTemperatureC(True))
                Assert.Equal(20.0!, b.AmbientTemperature)
                Assert.Equal({"Could not read ambient temperature sensor. Please check connection."}, op.Messages)
            Finally
                ' Restored in Finally so later tests see 23.25 even when an assertion fails.
                Rig.NormalInputs()
            End Try
            Assert.Equal(23.25, b.ReadTemperatureC(True))
            Assert.Equal(23.25!, b.AmbientTemperature)
        End Using
    End Sub

    <Fact>
    Public Sub R06_OldSetupBct_IsConvertedToSetupXbctWhichTheAxesRead()
        ' Turns the shipped Setup.xbct into an INI-style Setup.BCT, changing only SlowVelocity of
        ' "Axis Info 1" to 120, and deletes the xbct so that BoardInitialize has to convert the
        ' BCT file.
        Using op As New Answerer
            Dim c As clsController = Rig.Ctl
            Dim xbct As String = IO.Path.Combine(Rig.AppData, "Setup.xbct")
            Dim shipped As New DataSet
            shipped.ReadXml(xbct)
            Dim ini As New Text.StringBuilder
            For Each sec As DataRow In shipped.Tables("Section").Rows
                ini.AppendLine("[" & CStr(sec("Name")) & "]")
                For Each s As DataRow In sec.GetChildRows("Section_Setting")
                    Dim value As String = CStr(s("Value"))
                    If CStr(sec("Name")) = "Axis Info 1" AndAlso CStr(s("Name")) = "SlowVelocity" Then value = "120"
                    ini.AppendLine(CStr(s("Name")) & "=" & value)
                Next
            Next
            IO.File.WriteAllText(IO.Path.Combine(Rig.AppData, "Setup.BCT"), ini.ToString())
            IO.File.Delete(xbct)
            Try
                ' The conversion writes Setup.xbct, keeps a Setup._backup, removes Setup.BCT, and
                ' only X takes the changed 120 while Y keeps 100.
                c.BoardInitialize()
                Assert.True(IO.File.Exists(xbct))
                Assert.True(IO.File.Exists(IO.Path.Combine(Rig.AppData, "Setup._backup")))
                Assert.False(IO.File.Exists(IO.Path.Combine(Rig.AppData, "Setup.BCT")))
                Assert.Equal(120S, c(X).SlowVelocity)
                Assert.Equal(100S, c(Y).SlowVelocity)
                Assert.Empty(op.Messages)
            Finally
                ' The shipped file is restored and X reloaded, so the shared driver is back at 100
                ' for later tests.
                shipped.WriteXml(xbct)
                IO.File.Delete(IO.Path.Combine(Rig.AppData, "Setup._backup"))
                c.LoadFromSetup(X)
            End Try
            Assert.Equal(100S, c(X).SlowVelocity)
        End Using
    End Sub

    <Fact>
    Public Sub R07_VectorIndependentAndVelocityMoves_FollowTheBoard()
        Using op As New Answerer
            Dim c As clsController = Rig.Ctl
            ' MoveVS returns the axis value it moved, here xy, after a vector move to X 5000, Y
            ' 6000.
            Assert.Equal(CShort(clsController.axis.xy), c.MoveVS(clsController.axis.xy, 5000, 6000, 0))
            Assert.Equal(5000.0!, c.CurrentPos(X))
            Assert.Equal(6000.0!, c.CurrentPos(Y))
            c.IndependentMove(Z, 2000)
            c.CompleteSimpleMove(Z)
            Assert.Equal(2000.0!, c.CurrentPos(Z))
            ' Velocity mode at 20 for 200 ms carries Y past 6000; once the mode is off, the
            ' position must not change over the next 100 ms.
            c.SetVelocityMode(Y)
            c.LoadVelocity(Y, 20)
            Threading.Thread.Sleep(200)
            c.SetVelocityMode(Y, False)
            Dim stopped As Single = c.CurrentPos(Y)
            Assert.True(stopped > 6000)
            Threading.Thread.Sleep(100)
            Assert.Equal(stopped, c.CurrentPos(Y))
            Assert.Empty(op.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub R08_EncoderCorrection_ByTemperaturePolynomialAndSpline()
        Using op As New Answerer
            Dim c As clsController = Rig.Ctl
            Dim ee As EEPROM = c.BkBoard.mainEEPROM
            Dim before As String = ee.EEGetField(21)
            c.MoveToY(40000)
            ' raw scales the encoder counts into the units CurrentPos and EncoderDistance use, and
            ' s is raw in millions.
            Dim raw As Single = c.encoderCounts(Y) * c(Y).StepsPerRevolution / (c(Y).StepScale * c(Y).EncoderScale)
            Dim s As Double = raw * 0.000001
            Try
                ' With bits &HC0 cleared, fields 24 and 25 act as an offset of 1.5 and a slope of
                ' 10 per million; for a raw of 40000, s is 0.04 and the expected distance is
                ' 40001.9.
                ee.EESetField(21, Hex(c.Features And Not &HC0))
                ee.EESetField(24, "1.5")
                ee.EESetField(25, "10")
                Assert.InRange(c.EncoderDistance(Y), raw + 1.5 + 10 * s - 0.01, raw + 1.5 + 10 * s + 0.01)
                ee.EESetField(24, "0")
                ee.EESetField(25, "0")
                ' Six "x;y" points fill fields 24 to 29, and bit &H80 selects this table;
                ' ReadEncCalibrationFactors loads it, and the assertion expects 3 added at this
                ' position.
                Dim points() As String = {"0;0", "20;10", "40;30", "60;10", "80;0", "100;0"}
                For i As Short = 0 To 5
                    ee.EESetField(24 + i, points(i))
                Next
                ee.EESetField(21, Hex(c.Features And Not &HC0 Or &H80))
                c.ReadEncCalibrationFactors()
                Assert.InRange(c.EncoderDistance(Y), raw + 2.99, raw + 3.01)
                c(Y).EncTemperatureCorrection = "0.001"
                ' With the shipped 23.25 °C, the factor is 1 + 3.25 × 0.001 = 1.00325; a raw of
                ' 40000 would become 40130, and the tolerance widens to 0.1.
                Dim warm As Single = CSng((1 + (c.BkBoard.AmbientTemperature - 20) * 0.001) * raw)
                Assert.InRange(c.EncoderDistance(Y), warm + 2.9, warm + 3.1)
            Finally
                ' The coefficient, the six fields and the feature word are put back whatever the
                ' outcome, since the driver is shared.
                c(Y).EncTemperatureCorrection = "0"
                For i As Short = 0 To 5
                    ee.EESetField(24 + i, "0")
                Next
                ee.EESetField(21, before)
            End Try
            Assert.Empty(op.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub R09_RestoreAndReadFromFile_TakeTheSavedImageIntoTheReadColumn()
        Using op As New Answerer
            Dim ee As EEPROM = Rig.Ctl.BkBoard.mainEEPROM
            Rig.Drv.ShowUserMenu()
            Dim f As Form = Rig.FindForm("frmDiagnostic")
            Try
                Rig.Ctrl(Of ComboBox)(f, "cmbEEPROM").SelectedIndex = 0
                ' Column 2 is the read column; it is blanked so that only Restore can refill it
                ' with the saved image.
                For Each r As DataRow In ee.EEImg.Rows
                    r(2) = ""
                Next
                Rig.Ctrl(Of Button)(f, "cmdEEPROMRestore").PerformClick()
                Assert.Equal("MTNDIST1", ee.EEGetReadField(0))
                Assert.Equal("BarCont", ee.EEGetReadField(20))
                For Each r As DataRow In ee.EEImg.Rows
                    r(2) = ""
                Next
                ' Reading with "read from file" checked must also refill the read column from the
                ' saved image.
                Rig.Ctrl(Of CheckBox)(f, "chkReadFromFile").Checked = True
                Rig.Ctrl(Of Button)(f, "btnEERead").PerformClick()
                Assert.Equal("MTNDIST1", ee.EEGetReadField(0))
                Assert.Equal("BarCont", ee.EEGetReadField(20))
                Assert.Empty(op.Messages)
            Finally
                ' Closed so that a later FindForm does not find this window.
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub R10_FormatEENum_RoundsTheWholeNumberToTheField()
        ' FormatEENum is reached by reflection on modMain. 99.9999998 rounds to "100.0000" and
        ' -3.25 pads to "-3.25000", both eight characters, while zero gives "0".
        Dim format As Reflection.MethodInfo = GetType(Driver).Assembly.GetType("CalveLor.modMain").GetMethod("FormatEENum")
        Assert.Equal("100.0000", format.Invoke(Nothing, {99.9999998, 8S}))
        Assert.Equal("-3.25000", format.Invoke(Nothing, {-3.25, 8S}))
        Assert.Equal("0", format.Invoke(Nothing, {0.0, 8S}))
    End Sub

    ''' <summary>
    ''' By ordinal name order this test sorts after every R test, so it runs last in the class even
    ''' though R11 and R12 are written after it.
    ''' </summary>
    <Fact>
    Public Sub Z_Terminate_ClosesTheWindowAndLeavesTheStagesShutDown()
        Using op As New Answerer
            Dim d As Driver = Rig.Drv
            d.ShowUserMenu()
            Assert.NotNull(Rig.FindForm("frmDiagnostic"))
            ' DigIO is kept before Terminate, because after it Motion is Nothing and bit &H8000 of
            ' register 4 must read 1.
            Dim dio As clsDigIO = d.DigIO
            d.Terminate()
            Assert.Null(Rig.FindForm("frmDiagnostic"))
            Assert.Null(d.Motion)
            Assert.Equal(1, dio.UsbIO.GetRegBits(4, &H8000))
            Assert.Empty(op.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub R11_LegacyDatFile_IsConvertedToXmlKeepingItsValues()
        Using op As New Answerer
            ' Touching Drv makes the driver and puts the shipped data in place before the EEPROM
            ' folder is used.
            Dim unused As Driver = Rig.Drv
            Dim dat As String = IO.Path.Combine(Rig.AppData, "EEPROMS", "LegacyTest.DAT")
            Dim xml As String = IO.Path.ChangeExtension(dat, ".xml")
            IO.File.WriteAllLines(dat, {"MTNLEGCY", "B"})
            Try
                ' The first pass converts the DAT file to XML and removes it; the second pass
                ' reads the XML. Both must give the file's values, not the AddItem defaults.
                For pass As Integer = 1 To 2
                    Dim ee As New EEPROM With {.ID = "Legacy Test"}
                    ee.AddItem("Board", "MTNDIST1")
                    ee.AddItem("Rev", "A")
                    ee.EERead_FromFile()
                    Assert.Equal("MTNLEGCY", ee.EEGetReadField(0))
                    Assert.Equal("B", ee.EEGetReadField(1))
                Next
                Assert.False(IO.File.Exists(dat))
            Finally
                IO.File.Delete(dat)
                IO.File.Delete(xml)
            End Try
            Assert.Empty(op.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub R12_HighTravelError_LaterOtherErrorsAreStillShown()
        Using op As New Answerer
            Dim handler As Reflection.MethodInfo = GetType(Driver).Assembly.GetType("CalveLor.modMain").GetMethod("BarContErrorHandler")
            ' Error -70012 is raised twice and -70011 once; exactly one message box must start
            ' with the -70011 text.
            handler.Invoke(Nothing, {-70012, False, 0S, 0S})
            handler.Invoke(Nothing, {-70012, False, 0S, 0S})
            handler.Invoke(Nothing, {-70011, False, 0S, 0S})
            Assert.Single(op.Messages, Function(m) m.StartsWith("NI-Motion error -70011"))
        End Using
    End Sub
End Class
