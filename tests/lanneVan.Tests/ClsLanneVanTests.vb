Imports System.Reflection

' The tests share COM<n> links in the working directory, the settings store and the open forms: one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Takes the messages clsLanneVan sends to its notifiers.</summary>
Public Class Notes
    Public ReadOnly All As New List(Of String)
    Public WriteOnly Property message As String
        Set(ByVal value As String)
            All.Add(value)
        End Set
    End Property
End Class

''' <summary>The bellaRen controller stand-in serving a pseudo-terminal, with links to it.</summary>
Friend NotInheritable Class StageLine
    Implements IDisposable
    Public ReadOnly Line As New Pty()
    Public ReadOnly Ctl As New Controller(1)
    Public Sub New(ByVal ParamArray links() As String)
        For Each l As String In links
            Line.Link(l)
        Next
        Ctl.Serve(Line)
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        Ctl.StopServing()
        Line.Close()
    End Sub
End Class

Public Class ClsLanneVanTests
    Implements IDisposable

    Private Declare Function unshare Lib "libc" (ByVal flags As Integer) As Integer
    <Runtime.InteropServices.DllImport("libc")>
    Private Shared Function mount(ByVal source As String, ByVal target As String, ByVal fstype As String, ByVal flags As UIntPtr, ByVal data As IntPtr) As Integer
    End Function

    ''' <summary>Two digits, as Initialize reads them after "\\COM".</summary>
    Private Shared ReadOnly ComN As Short = CShort(40 + Process.GetCurrentProcess().Id Mod 50)
    ''' <summary>Under Mono, SerialPort.Open("COMn") opens the file COMn in the working directory.</summary>
    Private Shared ReadOnly ComLink As String = IO.Path.Combine(Environment.CurrentDirectory, "COM" & ComN)
    ''' <summary>My.Application.Info.AssemblyName, under which clsLanneVan keeps its settings.</summary>
    Private Shared ReadOnly SettingsApp As String = If(Assembly.GetEntryAssembly()?.GetName().Name, "lanneVan")
    Private ReadOnly SavedSettings As New Dictionary(Of String, String)

    Public Sub New()
        For Each key As String In {"Servo", "ComPort"}
            SavedSettings(key) = GetSetting(SettingsApp, "General", key, vbNullChar)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            f.Close()
        Next
        For Each key As String In SavedSettings.Keys
            If SavedSettings(key) = vbNullChar Then
                Try
                    DeleteSetting(SettingsApp, "General", key)
                Catch
                End Try
            Else
                SaveSetting(SettingsApp, "General", key, SavedSettings(key))
            End If
        Next
    End Sub

    ''' <summary>Opens the program's port on the stand-in and marks the stage present, as Initialize does on a port
    ''' the system lists (clsLanneVan.vb:251-254). Under Mono no "COMn" is listed, so Initialize never gets there.</summary>
    Private Shared Function Attached(ByVal port As String) As clsLanneVan
        Dim lv As New clsLanneVan
        lv.SerPort.PortName = port
        lv.SerPort.Open()
        GetType(clsLanneVan).GetField("mvarPresent", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(lv, True)
        Return lv
    End Function

    Private Shared Function Call_(ByVal lv As clsLanneVan, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Try
            Return GetType(clsLanneVan).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lv, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    Private Shared Function OpenForm(ByVal name As String) As Form
        Application.DoEvents()
        Return Application.OpenForms.Cast(Of Form).Single(Function(f) f.Name = name)
    End Function

    Private Shared Function Ctl(ByVal f As Form, ByVal name As String) As Control
        Return f.Controls.Find(name, True).Single()
    End Function

    Private Shared Sub Click(ByVal f As Form, ByVal name As String)
        CType(Ctl(f, name), Button).PerformClick()
    End Sub

    ''' <summary>Answers the next message box with the button of that text, from a timer of this thread (the box's
    ''' modal loop runs it).</summary>
    Private Shared Function Answer(ByVal buttonText As String) As Timer
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                    For Each b As Button In f.Controls.OfType(Of Button)()
                        If b.Text.Replace("&", "") = buttonText Then
                            t.Stop()
                            b.PerformClick()
                            Exit Sub
                        End If
                    Next
                Next
            End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>Runs the probe on a thread of its own, in a private mount namespace where every other serial port
    ''' the system lists is masked by /dev/null, so the probe writes to no port of the machine (/dev/ttyS0 here is
    ''' the console).</summary>
    Private Shared Sub OnOwnPorts(ByVal own() As String, ByVal probe As Action)
        Dim failure As Exception = Nothing
        Dim th As New Threading.Thread(
            Sub()
                Try
                    Assert.Equal(0, unshare(&H20000))                                           ' CLONE_NEWNS
                    Assert.Equal(0, mount(Nothing, "/", Nothing, New UIntPtr(&H4000 Or &H40000), IntPtr.Zero)) ' MS_REC|MS_PRIVATE
                    For Each port As String In IO.Directory.GetFiles("/dev/", "tty*")
                        If (port.StartsWith("/dev/ttyS") OrElse port.StartsWith("/dev/ttyUSB") OrElse port.StartsWith("/dev/ttyACM")) _
                           AndAlso Not own.Contains(port) AndAlso IO.File.Exists(port) Then
                            Assert.Equal(0, mount("/dev/null", port, Nothing, New UIntPtr(&H1000), IntPtr.Zero)) ' MS_BIND
                        End If
                    Next
                    probe()
                Catch ex As Exception
                    failure = ex
                End Try
            End Sub)
        th.Start()
        th.Join()
        If failure IsNot Nothing Then Throw New Exception("probe thread", failure)
    End Sub

    ' LV1: the stage is found on the port the system lists; a port where nothing answers is skipped.
    <Fact>
    Public Sub DetectAllNew_ListsThePortOfTheStageOnly()
        Dim stagePort As String = "/dev/ttyUSB-bellaRen" & ComN & "a"
        Dim quietPort As String = "/dev/ttyUSB-bellaRen" & ComN & "b"
        Dim quiet As New Pty()
        Try
            quiet.Link(quietPort)
            Using stage As New StageLine(stagePort)
                Dim lv As New clsLanneVan
                Dim found() As String = Nothing
                OnOwnPorts({stagePort, quietPort}, Sub() lv.DetectAllNew(found))
                Assert.Equal({Nothing, "\\" & stagePort}, found)
                Assert.False(lv.Present)
            End Using
        Finally
            quiet.Close()
        End Try
    End Sub

    ' Probing the ports while Initialize's port is open: the stage stays attached on its port.
    <Fact>
    Public Sub DetectAllNew_AfterTheStageIsAttached_KeepsItsPortOpen()
        Dim quietPort As String = "/dev/ttyUSB-bellaRen" & ComN & "c"
        Dim quiet As New Pty()
        Try
            quiet.Link(quietPort)
            Using stage As New StageLine(ComLink)
                Dim lv As clsLanneVan = Attached(ComLink)
                Dim found() As String = Nothing
                OnOwnPorts({quietPort}, Sub() lv.DetectAllNew(found))
                Assert.True(lv.SerPort.IsOpen)
                Assert.Equal(ComLink, lv.SerPort.PortName)
                lv.MoveToPos(10)
                Assert.Equal(104857, stage.Ctl.Register(Controller.Position))
                lv.Terminate()
            End Using
        Finally
            quiet.Close()
        End Try
    End Sub

    ' LV2 and the start as the host does it: Initialize3 with "Host\\COMn", then the user menu. GetPortNames lists
    ' /dev/tty... names, so the check that COMn is listed (clsLanneVan.vb:251) fails: the stage reads absent.
    <Fact>
    Public Sub HostStart_OnMonoTheStageReadsAbsent_RedLight()
        Using stage As New StageLine(ComLink)
            Dim host As New Quasi97.Application
            Dim opt As Quasi97.clsHardwareOption = host.HOptionManager.GetPointerByNameNET("lanneVan.clsLanneVan", "Host\\COM" & ComN)
            Dim lv As clsLanneVan = opt.GetHandle()
            Assert.Equal(1, opt.LastStatus)
            Assert.False(lv.Present)
            Assert.False(lv.StageMismatch)
            Assert.Equal(ComN, lv.getComPort())
            opt.ShowUserMenu()
            Dim menu As Form = OpenForm("frmBellaRen")
            Assert.Equal(Color.Red, Ctl(menu, "shpStatus").ForeColor)
            Assert.Equal("0", Ctl(menu, "txtCurPos").Text)
            Assert.Equal("0", Ctl(menu, "txtSensorPos").Text)
            Assert.False(lv.SerPort.IsOpen)
            lv.Terminate()
        End Using
    End Sub

    ' LV3 through the user menu, on a stage attached as Initialize would attach it.
    <Fact>
    Public Sub UserMenu_MoveToAndSteps_MoveTheStage()
        Using stage As New StageLine(ComLink)
            Dim lv As clsLanneVan = Attached(ComLink)
            lv.ShowUserMenu()
            Dim menu As Form = OpenForm("frmBellaRen")
            Assert.Equal(Color.Lime, Ctl(menu, "shpStatus").ForeColor)
            Ctl(menu, "txtMoveToPos").Text = "12.5um"
            Click(menu, "cmdMoveToPos")
            Assert.Equal(131072, stage.Ctl.Register(Controller.Position))
            Assert.Equal("12.5", Ctl(menu, "txtCurPos").Text)
            Assert.Equal("12.5", Ctl(menu, "txtSensorPos").Text)
            Ctl(menu, "txtStep").Text = "2"
            Click(menu, "cmdStepLess")
            Assert.Equal("10.5", Ctl(menu, "txtCurPos").Text)
            Click(menu, "cmdStepMore")
            Click(menu, "cmdStepMore")
            Assert.Equal("14.5", Ctl(menu, "txtCurPos").Text)
            ' Value is what was last set, whatever the position box holds.
            Dim basics As ctrlBasics = CType(Ctl(menu, "usrCtrl"), ctrlBasics)
            basics.Value = False
            Assert.False(basics.Value)
            lv.Terminate()
        End Using
    End Sub

    ' LV4: open COM<n>, write a read frame as hex, read the controller's reply as hex; a token that is not hex
    ' throws before anything is written. (READ is clicked only with a reply waiting: Mono's ReadExisting blocks
    ' on an empty buffer.)
    <Fact>
    Public Sub Diagnostics_WritesHexAndReadsTheReplyAsHex()
        Using stage As New StageLine(ComLink)
            Dim lv As New clsLanneVan
            lv.ShowDiagnostics()
            Dim diag As Form = OpenForm("frmDiagnostics")
            Ctl(diag, "txtComPort").Text = ComN.ToString()
            Click(diag, "cmdOpenPort")
            Assert.True(lv.SerPort.IsOpen)
            Ctl(diag, "txtWrite").Text = "A0 78 10 83 11  55"
            Click(diag, "cmbWrite")
            Dim wait As Stopwatch = Stopwatch.StartNew()
            Do While lv.SerPort.BytesToRead < 10 AndAlso wait.ElapsedMilliseconds < 1000
                Threading.Thread.Sleep(10)
            Loop
            Assert.Equal(10, lv.SerPort.BytesToRead)
            Click(diag, "cmbRead")
            Assert.Equal("A0 78 10 83 11 64 0 0 0 55 ", Ctl(diag, "txtRead").Text)
            Ctl(diag, "txtWrite").Text = "A0 78 10 83 11 5G"
            Assert.Throws(Of FormatException)(Sub() Click(diag, "cmbWrite"))
            ' Had the five bytes before the bad token gone out, a suffix would now complete the frame.
            Ctl(diag, "txtWrite").Text = "55"
            Click(diag, "cmbWrite")
            Threading.Thread.Sleep(100)
            Assert.Equal(0, lv.SerPort.BytesToRead)
            lv.Terminate()
        End Using
    End Sub

    ' LV5: Terminate saves servo mode and COM port; the next run starts with them.
    <Fact>
    Public Sub Terminate_KeepsServoModeAndComPortForTheNextRun()
        Using stage As New StageLine(ComLink)
            Dim lv As New clsLanneVan
            lv.ServoMode = False
            lv.setComPort(ComN)
            Assert.True(lv.SerPort.IsOpen)
            lv.Terminate()
            Assert.False(lv.SerPort.IsOpen)
            Dim nextRun As New clsLanneVan
            Assert.False(nextRun.ServoMode)
            Assert.Equal(ComN, nextRun.getComPort())
        End Using
    End Sub

    ' Positions scale by 1048574 counts over the travel (±50 by default) and clamp to the limits; the sensor
    ' follows the position.
    <Fact>
    Public Sub MoveToPos_ScalesToCountsAndClampsToTheLimits()
        Using stage As New StageLine(ComLink)
            Dim lv As clsLanneVan = Attached(ComLink)
            lv.MoveToPos(10)
            Assert.Equal(104857, stage.Ctl.Register(Controller.Position))
            Assert.Equal(10.0, lv.GetPosition())
            lv.MoveToPos(80)
            Assert.Equal(524287, stage.Ctl.Register(Controller.Position))
            Assert.Equal(50.0, lv.GetSensorPosition())
            lv.MoveToPos(-80)
            Assert.Equal(-524287, stage.Ctl.Register(Controller.Position))
            Assert.Equal(-50.0, lv.CurrentFocalPosition())
            Assert.Equal(-50.0F, lv.GetMin())
            lv.Terminate()
        End Using
    End Sub

    ' A reply counts only when it echoes the prefix and the four address bytes; the controller does not echo an
    ' address it does not keep, and the read gives -1.
    <Fact>
    Public Sub GetRegister_RejectsAReplyThatDoesNotEchoTheAddress()
        Using stage As New StageLine(ComLink)
            Dim lv As clsLanneVan = Attached(ComLink)
            Assert.Equal(100, Call_(lv, "GetRegisterInt", Controller.Range))
            Assert.Equal(-1, Call_(lv, "GetRegisterInt", &H11800000))
            lv.Terminate()
        End Using
    End Sub

    ' The basics block's sum is compared with its stored checksum: a mismatch makes the controller re-read the
    ' EEPROM once; a second mismatch fails, and the stored checksum counts in both 16-bit halves.
    <Theory>
    <InlineData("matched", True, "")>
    <InlineData("buffer garbled", True, "")>
    <InlineData("stored checksum off in its high half", False, "EEPROM read incorrectly.")>
    Public Sub VerifyEEPROM_ComparesTheBasicsChecksum(ByVal state As String, ByVal expected As Boolean, ByVal note As String)
        Using stage As New StageLine(ComLink)
            Select Case state
                Case "buffer garbled"
                    stage.Ctl.Basics(10) = stage.Ctl.Basics(10) Xor CByte(1)
                Case "stored checksum off in its high half"
                    stage.Ctl.Stage(42) += CByte(1)
                    stage.Ctl.Basics(42) += CByte(1)
            End Select
            Dim lv As clsLanneVan = Attached(ComLink)
            Dim notes As Object = New Notes
            lv.AddNotifier(notes)
            Using Answer("No") ' a stage-change question here would be a fault: it fails the test instead of waiting
                Assert.Equal(expected, Call_(lv, "VerifyEEPROM"))
            End Using
            Assert.Equal(note, String.Join("|", CType(notes, Notes).All))
            Assert.Equal(stage.Ctl.Stage.Take(44), stage.Ctl.Basics)
            lv.Terminate()
        End Using
    End Sub

    ' Another stage on the controller: the operator is asked; on Yes the full block is read and its checksum
    ' compared, then the stage's active set is applied and matched to the controller.
    <Theory>
    <InlineData("Yes", False, True, "Full eeprom verify ok")>
    <InlineData("Yes", True, False, "full eeprom read checksum bad")>
    <InlineData("No", False, False, "")>
    Public Sub VerifyEEPROM_DifferentStage_AppliesItWhenTheOperatorAgrees(ByVal reply As String, ByVal fullGarbled As Boolean, ByVal expected As Boolean, ByVal note As String)
        Using stage As New StageLine(ComLink)
            Dim other() As Byte = Controller.StageEEPROM(2)
            If fullGarbled Then other(1000) = other(1000) Xor CByte(1)
            stage.Ctl.Stage = other
            Array.Copy(other, stage.Ctl.Basics, stage.Ctl.Basics.Length)
            Dim before() As Byte = CType(stage.Ctl.Active.Clone(), Byte())
            Dim lv As clsLanneVan = Attached(ComLink)
            Dim notes As Object = New Notes
            lv.AddNotifier(notes)
            Using Answer(reply)
                Assert.Equal(expected, Call_(lv, "VerifyEEPROM"))
            End Using
            Dim said As List(Of String) = CType(notes, Notes).All
            If note <> "" Then Assert.Contains(note, said)
            If expected Then
                Assert.Equal(other.Skip(4).Take(36), stage.Ctl.Active)
                Assert.Equal("Match the stage to the controller - OK", said.Last())
                Assert.Equal(1, stage.Ctl.Register(Controller.SensorFeedback))
                Assert.Equal(Math.Abs(CInt(lv.ServoMode)), stage.Ctl.Register(Controller.Servo))
                Assert.True(CBool(Call_(lv, "VerifyEEPROM")))
            Else
                Assert.Equal(before, stage.Ctl.Active)
            End If
            lv.Terminate()
        End Using
    End Sub
End Class
