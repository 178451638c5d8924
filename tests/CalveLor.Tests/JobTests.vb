Imports System.Reflection

''' <summary>One test per job of the motion driver (CL1-CL11), through the driver as the host and the handlers use it
''' and through its diagnostics window as the operator does.</summary>
<TestCaseOrderer("CalveLorTests.ByName", "CalveLorTests")>
Public Class JobTests
    Implements IDisposable
    ''' <summary>
    ''' These are the axis indices used with CurrentPos, EncoderDistance and the controller's
    ''' indexer.
    ''' </summary>
    Private Const X As Short = 1, Y As Short = 2

    ''' <summary>Closes the diagnostics window a test opened, so the next one starts locked.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit disposes each test class instance after its test, so this runs after every test.
        ' The window is looked up by its type name.
        Dim f As Form = Rig.FindForm("frmDiagnostic")
        If f IsNot Nothing Then f.Close()
    End Sub

    ''' <summary>The diagnostics window, opened as the host's hardware menu opens it.</summary>
    Private Shared Function Diagnostics() As Form
        Rig.Drv.ShowUserMenu()
        Dim f As Form = Rig.FindForm("frmDiagnostic")
        ' The test waits up to 2000 ms for the window to become visible before handing it to the
        ' caller.
        Rig.WaitFor(Function() f.Visible, 2000)
        Return f
    End Function

    ''' <summary>Brings a tab page of the window to the front, as a click on its tab does.</summary>
    Private Shared Sub ShowTab(ByVal f As Form, ByVal page As String)
        Rig.Ctrl(Of TabControl)(f, "vaTabPro1").SelectedTab = Rig.Ctrl(Of TabPage)(f, page)
        ' DoEvents lets the tab change's handlers run before the test drives the page's controls.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>Double-clicks the tab control and types the password into the input box it opens.</summary>
    Private Shared Sub Unlock(ByVal f As Form, ByVal op As Answerer, ByVal password As String)
        ' Typing is set before the double-click so the Answerer can put the password into the
        ' input box the click opens. OnDoubleClick is protected, so it is invoked by reflection.
        op.Typing = password
        Dim tabs As TabControl = Rig.Ctrl(Of TabControl)(f, "vaTabPro1")
        GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tabs, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub CL01_Initialize3_FindsTheBoardAndTheMotionCard()
        Using op As New Answerer
            Dim d As Driver = Rig.NewDriver("BarCont")
            Assert.Empty(op.Messages)
            Assert.True(d.Motion.Present)
            Assert.Equal(0S, d.status)
            Assert.Equal(1S, d.Motion.BoardID)
            ' The driver was created with the name "BarCont", and EEPROM field 20 must read the
            ' same text.
            Assert.Equal("BarCont", d.Motion.BkBoard.mainEEPROM.EEGetReadField(20))
            Assert.Equal(EEPROM.eeInit.EEINITSUCCESS, d.Motion.BkBoard.mainEEPROM.Initialized)
            Assert.True(d.Motion(Y).Present)
            Assert.Equal(2500.0!, d.Motion(Y).IndexOffset)
            Dim names() As String = Nothing
            d.DetectAllNew(names)
            ' The first name is empty, followed by the two detected devices.
            Assert.Equal({"", "Ezusb-0", "Ezusb-1"}, names)
        End Using
    End Sub

    <Fact>
    Public Sub CL02_MoveToX_ReachesTheTargetOnStepsAndEncoder()
        Using op As New Answerer
            Dim c As clsController = Rig.Ctl
            c.MoveToX(10000)
            Assert.Equal(10000.0!, c.CurrentPos(X))
            ' Besides the step count, the X encoder distance must fall within EncTol of the 10000
            ' target.
            Assert.InRange(c.EncoderDistance(X), 10000 - c.EncTol(X), 10000 + c.EncTol(X))
            ' MoveLeft raises the X position, from 10000 to 10500, and MoveRight lowers it back.
            c.MoveLeft(500)
            Assert.Equal(10500.0!, c.CurrentPos(X))
            c.MoveRight(500)
            Assert.Equal(10000.0!, c.CurrentPos(X))
            Assert.Empty(op.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub CL03_FindHomeThenIndex_PutsTheAxisAtItsIndexOffset()
        Using op As New Answerer
            Dim c As clsController = Rig.Ctl
            ' Homing leaves Y at 0. The index search then puts it at IndexOffset, which CL01
            ' expects to be 2500.
            Assert.True(c.FindHome(Y, True))
            Assert.Equal(0.0!, c.CurrentPos(Y))
            Assert.True(c.FindIndexNew(Y))
            Assert.Equal(c(Y).IndexOffset, c.CurrentPos(Y))
            Assert.True(c.Present)
            Assert.Empty(op.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub CL04a_AlignmentMode_AsksTheOperatorBeforeAMove()
        Using op As New Answerer
            Dim c As clsController = Rig.Ctl
            c.MoveToX(20000)
            ' Setting the ServiceKey input and running CheckHealth turns on AlignmentMode. After
            ' that, every move first shows a FrmMSG question.
            Rig.SetInput("ServiceKey", "1")
            c.CheckHealth("")
            Assert.True(c.AlignmentMode)
            Dim asked As String = Nothing
            op.OnForm = Function(f)
                            If f.GetType().Name <> "FrmMSG" Then Return False
                            asked = Rig.Ctrl(Of Label)(f, "lblMSG").Text
                            ' Pressing _cmdProceed_1 refuses the move, so X stays at 20000. The
                            ' prompt names the 2000 difference between 22000 and 20000.
                            Rig.Ctrl(Of Button)(f, "_cmdProceed_1").PerformClick()
                            Return True
                        End Function
            c.MoveToX(22000)
            Assert.StartsWith("Move Axis X+  2000 uM?", asked)
            Assert.Equal(20000.0!, c.CurrentPos(X))
            op.OnForm = Function(f)
                            If f.GetType().Name <> "FrmMSG" Then Return False
                            ' Pressing _cmdProceed_0 lets the same move go ahead.
                            Rig.Ctrl(Of Button)(f, "_cmdProceed_0").PerformClick()
                            Return True
                        End Function
            c.MoveToX(22000)
            Assert.Equal(22000.0!, c.CurrentPos(X))
            Rig.SetInput("ServiceKey", "0")
            c.CheckHealth("")
            Assert.False(c.AlignmentMode)
            Assert.Empty(op.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub CL04b_EmergencyStop_SuspendsUntilRecoverSeesItReleased()
        Using op As New Answerer
            Dim d As Driver = Rig.Drv
            Rig.SetInput("EmergencyStop", "1")
            d.CheckHealth("", 0)
            Assert.Equal(4S, d.status)
            ' While EmergencyStop is set and status is 4, a move must leave X short of 30000.
            d.Motion.MoveToX(30000)
            Assert.NotEqual(30000.0!, d.Motion.CurrentPos(X))
            Dim prompt As String = Nothing, okWhilePressed As Boolean = True
            ' On the first frmWait, the handler records the prompt and whether OK was enabled,
            ' then releases EmergencyStop. From then on it clicks OK once OK is enabled, and
            ' returns False while it is still disabled.
            op.OnForm = Function(f)
                            If f.GetType().Name <> "frmWait" Then Return False
                            Dim ok As Button = Rig.Ctrl(Of Button)(f, "cmdOK")
                            If prompt Is Nothing Then
                                prompt = Rig.Ctrl(Of Label)(f, "Label1").Text
                                okWhilePressed = ok.Enabled
                                Rig.SetInput("EmergencyStop", "0")
                            End If
                            If Not ok.Enabled Then Return False
                            ok.PerformClick()
                            Return True
                        End Function
            ' Here Recover must return 0 and bring status back to 0, after which a move reaches
            ' its target.
            Assert.Equal(0S, d.Recover(""))
            Assert.Equal("EMO was pressed or power loss occured. Please release EMO when ready.", prompt)
            Assert.False(okWhilePressed)
            Assert.Equal(0S, d.status)
            d.Motion.MoveToX(30000)
            Assert.Equal(30000.0!, d.Motion.CurrentPos(X))
            Assert.Empty(op.Messages)
        End Using
    End Sub

    ''' <summary>The host's health check sees the drive power fault, and its Recover clears it once the power is back.</summary>
    <Fact>
    Public Sub CL04c_DriverPowerOff_HealthCheckReportsItUntilRecover()
        Using op As New Answerer
            Dim d As Driver = Rig.Drv
            Rig.SetInput("DriverPowerOff", "1")
            ' Finally calls NormalInputs, so DriverPowerOff is cleared even if an assertion fails.
            Try
                ' While DriverPowerOff is set, the health check must return 36.
                Assert.Equal(36S, d.CheckHealth("", 0))
                op.OnForm = Function(f)
                                If f.GetType().Name <> "frmWait" Then Return False
                                Rig.SetInput("DriverPowerOff", "0")
                                Dim ok As Button = Rig.Ctrl(Of Button)(f, "cmdOK")
                                If Not ok.Enabled Then Return False
                                ok.PerformClick()
                                Return True
                            End Function
                ' This Recover must return 1, unlike the 0 returned after the emergency stop. The
                ' next health check must then return 0.
                Assert.Equal(1S, d.Recover(""))
            Finally
                Rig.NormalInputs()
            End Try
            Assert.Equal(0S, d.CheckHealth("", 0))
            Assert.Equal(0S, d.status)
            Assert.Empty(op.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub CL05_Peripherals_ValveTemperatureNozzleAndDriverCurrent()
        Using op As New Answerer
            Dim c As clsController = Rig.Ctl
            Assert.Equal(0S, c.BkBoard.VacuumSense(8))
            ' Writing 1 to channel 8 through the board's indexer must show up in VacuumSense(8),
            ' and writing 0 must clear it.
            c.BkBoard(8) = 1
            Assert.Equal(1S, c.BkBoard.VacuumSense(8))
            c.BkBoard(8) = 0
            Assert.Equal(0S, c.BkBoard.VacuumSense(8))
            ' Reading the temperature must also update AmbientTemperature to the same 23.25.
            Assert.Equal(23.25, c.BkBoard.ReadTemperatureC(True))
            Assert.Equal(23.25!, c.BkBoard.AmbientTemperature)
            Assert.Equal(1.2!, c.NozzleSense(True, 2))
            c.LowCurrent(2) = True
            Assert.True(c.LowCurrent(2))
            c.LowCurrent(2) = False
            Assert.False(c.LowCurrent(2))
            Assert.Empty(op.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub CL06_EepromPanel_WriteThenReadShowsTheNewValue()
        Using op As New Answerer
            Dim f As Form = Diagnostics()
            Dim ee As EEPROM = Rig.Ctl.BkBoard.mainEEPROM
            Rig.Ctrl(Of ComboBox)(f, "cmbEEPROM").SelectedIndex = 0
            ' EESetField stages the value for row 18, and btnEEWrite sends it.
            ee.EESetField(18, "61")
            Rig.Ctrl(Of Button)(f, "btnEEWrite").PerformClick()
            ' The image cell is blanked before the read, so "61" can only come from btnEERead
            ' refilling it.
            ee.EEImg.Rows(18)(2) = ""
            Rig.Ctrl(Of Button)(f, "btnEERead").PerformClick()
            Assert.Equal("61", ee.EEGetReadField(18))
            Assert.Equal(EEPROM.eeInit.EEINITSUCCESS, ee.Initialized)
            ' The row is written back as "60" and read again.
            ee.EESetField(18, "60")
            Rig.Ctrl(Of Button)(f, "btnEEWrite").PerformClick()
            Rig.Ctrl(Of Button)(f, "btnEERead").PerformClick()
            Assert.Equal("60", ee.EEGetReadField(18))
            Assert.Empty(op.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub CL07_PrintPreview_ShowsTheReportOfTheEeproms()
        Using op As New Answerer
            Dim f As Form = Diagnostics()
            Dim pages As Integer = -1
            ' pages starts at -1, so pages > 1 also proves the handler ran. PageCount is read
            ' late-bound through Object, and the window is closed inside the handler.
            op.OnForm = Function(w)
                            If w.GetType().Name <> "frmPrintPreview" Then Return False
                            Dim preview As Object = w.Controls.Find("RepPreview", True).First()
                            pages = CInt(preview.PageCount)
                            w.Close()
                            Return True
                        End Function
            CType(f.Controls.Find("MainMenu1", True).First(), MenuStrip).Items.Cast(Of ToolStripItem)().First(Function(i) i.Name = "PrintPreview").PerformClick()
            Assert.True(pages > 1)
            Assert.Empty(op.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub CL08_PositioningTest_LogsEachCycleWithTheEncoder()
        Using op As New Answerer
            Dim f As Form = Diagnostics()
            ' Only the capitalised password "Quasi97" unlocks the tab (see CL10).
            Unlock(f, op, "Quasi97")
            ShowTab(f, "tbMotiontests")
            Rig.Ctrl(Of RadioButton)(f, "_optPosX").Checked = True
            Rig.Ctrl(Of RadioButton)(f, "_optTestPos").Checked = True
            Rig.Ctrl(Of TextBox)(f, "txtRange1").Text = "1000"
            Rig.Ctrl(Of TextBox)(f, "txtRange2").Text = "3000"
            Rig.Ctrl(Of TextBox)(f, "txtLoop").Text = "2"
            Rig.Ctrl(Of TextBox)(f, "txtPositionTestDelayMS").Text = "1"
            ' The test runs on X between 1000 and 3000 with 2 loops and a 1 ms delay.
            Rig.Ctrl(Of Button)(f, "cmdTestPositioning").PerformClick()
            ' Encoder.csv must have 3 lines. The third line holds each commanded position followed
            ' by an encoder reading within 10 of it, and X must end at 3000.
            Dim rows() As String = IO.File.ReadAllLines(IO.Path.Combine(Rig.DocData, "Encoder.csv"))
            Assert.Equal(3, rows.Length)
            Dim cells() As String = rows(2).Split(","c)
            Assert.Equal("1000", cells(0))
            Assert.InRange(CDbl(cells(1)), 990, 1010)
            Assert.Equal("3000", cells(2))
            Assert.InRange(CDbl(cells(3)), 2990, 3010)
            Assert.Equal(3000.0!, Rig.Ctl.CurrentPos(X))
            Assert.Empty(op.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub CL08a_TestPositionExtEnc_RunsThePositioningTestEachRepeat()
        Using op As New Answerer
            Dim f As Form = Diagnostics()
            Unlock(f, op, "Quasi97")
            ShowTab(f, "tbMotiontests")
            Rig.Ctrl(Of RadioButton)(f, "_optPosY").Checked = True
            Rig.Ctrl(Of RadioButton)(f, "_optTestposExtEnc").Checked = True
            Rig.Ctrl(Of TextBox)(f, "txtRange1").Text = "1000"
            Rig.Ctrl(Of TextBox)(f, "txtRange2").Text = "2000"
            Rig.Ctrl(Of TextBox)(f, "txtLoop").Text = "1"
            Rig.Ctrl(Of TextBox)(f, "txtRepeats").Text = "2"
            Rig.Ctrl(Of TextBox)(f, "txtPositionTestDelayMS").Text = "1"
            Rig.Ctrl(Of TextBox)(f, "txtMoveSettleDelay").Text = "1"
            Dim encoder As String = IO.Path.Combine(Rig.DocData, "Encoder.csv")
            ' The file is deleted first, so the line count covers only this run.
            IO.File.Delete(encoder)
            Rig.Ctrl(Of Button)(f, "cmdTestPosExtEnc").PerformClick()
            Dim rows() As String = IO.File.ReadAllLines(encoder)
            ' With one loop and two repeats, Encoder.csv must have 2 lines and ExtEnc.csv 3 lines.
            Assert.Equal(2, rows.Length)
            Assert.Equal("1000", rows(1).Split(","c)(0))
            Assert.Equal(3, IO.File.ReadAllLines(IO.Path.Combine(Rig.DocData, "ExtEnc.csv")).Length)
            Assert.Empty(op.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub CL08b_InterferometerCalibration_FitsTheYStageErrorIntoTheEeprom()
        Using op As New Answerer
            Dim c As clsController = Rig.Ctl
            Dim ee As EEPROM = c.BkBoard.mainEEPROM
            ' Enumerable.Range(21, 10) copies fields 21 to 30. Finally writes them back and sends
            ' them.
            Dim saved() As String = Enumerable.Range(21, 10).Select(Function(i) ee.EEGetField(CShort(i))).ToArray()
            ' The Y soft limits are narrowed to -640..6400 for the calibration. Finally widens
            ' them again to ±&H40000000.
            c(Y).ReverseSoftLimit = -640
            c(Y).ForwardSoftLimit = 6400
            Dim f As Form = Diagnostics()
            Try
                Unlock(f, op, "Quasi97")
                ShowTab(f, "tbMotiontests")
                Rig.Ctrl(Of RadioButton)(f, "_optInterfCal").Checked = True
                Rig.Ctrl(Of ComboBox)(f, "cmbCorrectionType").SelectedIndex = 0
                Rig.Ctrl(Of TextBox)(f, "txtPositionTestDelayMS").Text = "1"
                Rig.Ctrl(Of TextBox)(f, "txtMoveSettleDelay").Text = "1"
                ' The home question is answered Yes and every other message OK. Exactly two
                ' messages must appear.
                op.Answer = Function(m) If(m.StartsWith("Do You wish"), DialogResult.Yes, DialogResult.OK)
                Rig.Ctrl(Of Button)(f, "cmdInterferometerCal").PerformClick()
                Assert.Equal(2, op.Messages.Count)
                Assert.StartsWith("Do You wish to find home on Axis Y?", op.Messages(0))
                Assert.StartsWith("R squared is ", op.Messages(1))
                ' Substring(13) drops the 13 characters of "R squared is ". The number that
                ' remains must lie between 0.99 and 1.0.
                Assert.InRange(CDbl(op.Messages(1).Substring(13)), 0.99, 1.0)
                Assert.Equal(ee.EEGetField(19), ee.EEGetReadField(19))
                Assert.NotEqual("0", ee.EEGetReadField(25))
                ' Features And 192 (&HC0) must be 0, so neither of those two bits is left set.
                Assert.Equal(0, c.Features And 192)
            Finally
                For i As Short = 0 To 9
                    ee.EESetField(21 + i, saved(i))
                Next
                ee.EESend()
                c(Y).ReverseSoftLimit = -&H40000000
                c(Y).ForwardSoftLimit = &H40000000
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CL09_LoopbackTest_PassesAllFourPatterns()
        Using op As New Answerer
            Dim f As Form = Diagnostics()
            Unlock(f, op, "Quasi97")
            ShowTab(f, "tbDigitalIOTests")
            Rig.Ctrl(Of Button)(f, "cmdStartMotionDistTestPCBA").PerformClick()
            Dim lines = Rig.Ctrl(Of ListBox)(f, "picTestMotionDistPCBA").Items.Cast(Of Object)().Select(Function(o) o.ToString()).ToList()
            Assert.Equal(4, lines.Where(Function(l) l.StartsWith("Pass flipped bits test")).Count())
            Assert.DoesNotContain(lines, Function(l) l.StartsWith("Fails"))
            Rig.Ctrl(Of Button)(f, "cmdWalkingZerosTest").PerformClick()
            Assert.DoesNotContain(Rig.Ctrl(Of ListBox)(f, "picTestMotionDistPCBA").Items.Cast(Of Object)(), Function(o) o.ToString().StartsWith("Failed"))
            Assert.Empty(op.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub CL10_Password_UnlocksTheFeaturesDialogWhichSetsTheFeatureBits()
        Using op As New Answerer
            Dim f As Form = Diagnostics()
            Dim features As ToolStripItem = CType(f.Controls.Find("MainMenu1", True).First(), MenuStrip).Items.Cast(Of ToolStripItem)().First(Function(i) i.Name = "mnuFeatures")
            Unlock(f, op, "quasi97")
            ' The test waits until the Answerer has consumed the lowercase password. The features
            ' menu must still be disabled, so the password is case-sensitive.
            Rig.WaitFor(Function() op.Typing Is Nothing, 2000)
            Assert.False(features.Enabled)
            Unlock(f, op, "Quasi97")
            Assert.True(features.Enabled)
            Assert.True(Rig.Ctrl(Of TabPage)(f, "tbMotiontests").Enabled)
            Dim ee As EEPROM = Rig.Ctl.BkBoard.mainEEPROM
            op.OnForm = Function(w)
                            If w.GetType().Name <> "frmFeatures" Then Return False
                            Rig.Ctrl(Of CheckBox)(w, "_chkFeature_3").Checked = True
                            ' The OK click is queued with BeginInvoke, so it runs after the
                            ' handler has returned and the dialog is showing.
                            w.BeginInvoke(New Action(Sub() Rig.Ctrl(Of Button)(w, "cmdOK").PerformClick()))
                            Return True
                        End Function
            Dim before As String = ee.EEGetField(21)
            features.PerformClick()
            ' Feature box 3 adds bit value 8 to field 21. For example, a field of "C0" before must
            ' read "C8" after.
            Assert.Equal(Hex(Integer.Parse(before, Globalization.NumberStyles.HexNumber) Or 8), ee.EEGetField(21))
            Assert.Single(op.Messages)
            ' Field 21 is restored to its earlier text.
            ee.EESetField(21, before)
        End Using
    End Sub

    <Fact>
    Public Sub CL11_SineCorrection_AddsTheTiltToTheYEncoderDistance()
        Using op As New Answerer
            Dim c As clsController = Rig.Ctl
            Dim ee As EEPROM = c.BkBoard.mainEEPROM
            ' This reading is taken before any correction fields are set.
            c.MoveToY(50000)
            Dim plain As Single = c.EncoderDistance(Y)
            Dim values() As String = {"3", "85", "0.5", "2", "1"}
            For i As Short = 0 To 4
                ee.EESetField(24 + i, values(i))
            Next
            Dim before As String = ee.EEGetField(21)
            ' Under VB precedence this is (Features And Not &HC0) Or &H40: the two &HC0 bits are
            ' cleared and &H40 is set.
            ee.EESetField(21, Hex(c.Features And Not &HC0 Or &H40))
            Dim s As Double = plain * 0.000001
            ' s is the plain distance times 10^-6, and fields 24 to 28 supply 3, 85, 0.5, 2 and 1.
            ' For plain = 50000, s = 0.05 and sin(4.75) ≈ -0.9993, giving an expected value of
            ' about 50000 - 2.998 + 0.1 + 1 ≈ 49998.10.
            Dim expected As Double = plain + 3 * Math.Sin(85 * s + 0.5) + 2 * s + 1
            Assert.InRange(c.EncoderDistance(Y), expected - 0.01, expected + 0.01)
            For i As Short = 0 To 4
                ee.EESetField(24 + i, "0")
            Next
            ee.EESetField(21, before)
            ' With the fields zeroed and field 21 restored, the Y distance must be exactly the
            ' uncorrected value again.
            Assert.Equal(plain, c.EncoderDistance(Y))
            Assert.Empty(op.Messages)
        End Using
    End Sub

    ''' <summary>The Y encoder set to read 5 below every commanded position, so each error is positive.</summary>
    <Fact>
    Public Sub CL11a_OneRevolutionTest_ReportsMaximumMinusMinimum()
        Using op As New Answerer
            Dim c As clsController = Rig.Ctl
            Dim ee As EEPROM = c.BkBoard.mainEEPROM
            Dim before As String = ee.EEGetField(21)
            Try
                ' Field 28 is the constant term of the CL11 formula (its fifth value). Setting it
                ' to -5 with &H40 set shifts every Y reading by that amount.
                ee.EESetField(28, "-5")
                ee.EESetField(21, Hex(c.Features And Not &HC0 Or &H40))
                c.MoveToY(50000)
                Dim f As Form = Diagnostics()
                Unlock(f, op, "Quasi97")
                ShowTab(f, "tbMotiontests")
                Rig.Ctrl(Of RadioButton)(f, "_optPosY").Checked = True
                Rig.Ctrl(Of RadioButton)(f, "_optOneRevTest").Checked = True
                ' The step size is StepsPerRevolution / StepScale / 4, so each step is a quarter
                ' revolution.
                Rig.Ctrl(Of TextBox)(f, "txtStepSize").Text = CStr(c(Y).StepsPerRevolution / c(Y).StepScale / 4)
                Rig.Ctrl(Of Button)(f, "cmdOneRevTest").PerformClick()
                ' The single message is split on spaces. Its second word must lie in 3..7, and its
                ' sixth word must equal the fourth minus the second to three decimals.
                Dim parts() As String = op.Messages.Single().Split(" "c)
                Assert.InRange(CDbl(parts(1)), 3, 7)
                Assert.Equal(CDbl(parts(3)) - CDbl(parts(1)), CDbl(parts(5)), 3)
            Finally
                ee.EESetField(28, "0")
                ee.EESetField(21, before)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub CL12_FinePositioningTest_WritesEveryColumnAndCountsTheSteps()
        Using op As New Answerer
            Dim f As Form = Diagnostics()
            Unlock(f, op, "Quasi97")
            ShowTab(f, "tbMotiontests")
            Rig.Ctrl(Of RadioButton)(f, "_optPosX").Checked = True
            Rig.Ctrl(Of RadioButton)(f, "_optTestFinePos").Checked = True
            Rig.Ctrl(Of TextBox)(f, "txtRange1").Text = "1000"
            Rig.Ctrl(Of TextBox)(f, "txtRange2").Text = "3000"
            ' Two positioning steps over 1000..3000 must give 4 lines in Encoder.csv, each with 7
            ' comma-separated columns.
            Rig.Ctrl(Of TextBox)(f, "txtPositioningSteps").Text = "2"
            Rig.Ctrl(Of TextBox)(f, "txtPositionTestDelayMS").Text = "1"
            Rig.Ctrl(Of Button)(f, "cmdTestFinePos").PerformClick()
            Dim rows() As String = IO.File.ReadAllLines(IO.Path.Combine(Rig.DocData, "Encoder.csv"))
            Assert.Equal(4, rows.Length)
            Assert.All(rows, Sub(r) Assert.Equal(7, r.Split(","c).Length))
            ' The progress panel is read through a public property found by reflection, and its
            ' text must be "3".
            Dim progress As Object = f.GetType().GetProperty("sBar_PanelProgress").GetValue(f)
            Assert.Equal("3", CType(progress, ToolStripItem).Text)
            Assert.Empty(op.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub CL13_FindSoftLimit_CancelledSecondPassTurnsTheHardLimitMessagesBackOn()
        Using op As New Answerer
            Dim c As clsController = Rig.Ctl
            Dim f As Form = Diagnostics()
            Dim moves As Integer = 0
            Try
                Unlock(f, op, "Quasi97")
                ShowTab(f, "tbMotiontests")
                Rig.Ctrl(Of RadioButton)(f, "_optPosW").Checked = True
                Rig.Ctrl(Of RadioButton)(f, "_optFindSoftLim").Checked = True
                ' "Find" questions are answered Yes. Messages containing "will move now" are
                ' counted, and the second one is cancelled, so the cancel falls in the second
                ' pass.
                op.Answer = Function(m)
                                If m.StartsWith("Find ") Then Return DialogResult.Yes
                                If m.Contains("will move now") Then
                                    moves += 1
                                    If moves = 2 Then Return DialogResult.Cancel
                                End If
                                Return DialogResult.OK
                            End Function
                Rig.Ctrl(Of Button)(f, "FindSoftLimit").PerformClick()
                Assert.Equal(2, moves)
                ' After the cancel, DontAskme and HardLimitHit must both be False.
                Assert.False(c.DontAskme)
                Assert.False(c.HardLimitHit)
            Finally
                ' Axis 4 is the one chosen with _optPosW. Its soft limits are widened again
                ' whatever the outcome.
                c(4S).ForwardSoftLimit = &H40000000
                c(4S).ReverseSoftLimit = -&H40000000
            End Try
        End Using
    End Sub
End Class
