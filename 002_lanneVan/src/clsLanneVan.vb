Option Explicit On

Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports lanneVan.frmBellaRen
Imports lanneVan.frmDiagnostics
Imports System.Diagnostics

<ClassInterface(ClassInterfaceType.AutoDual)> <ComVisible(True)> _
Public Class clsLanneVan
    ''' <summary>
    ''' The values are single bits so that flags can be combined with Or.
    ''' </summary>
    Private Enum HDWOptStat
        Missing = 1
        DeadUnrec = 2
        Suspended = 4
        SkipCheckHealth = 8
        AppBusy = 16
    End Enum
    '
    Private WatchD As New Stopwatch 'allows program, which is not interested in owner host activities, to do its job
    '
    '**  General device properties
    '
    Public MoveTimeOutMS As Single ' [ms] after this time from motion begin Control IOCT object will try to recover stage
    '
    '** Status related
    Private mvarPresent As Boolean
    '
    '**  Properties now maintained by user class
    Private mvarMax As Single
    Private mvarMin As Single
    Private mvarServo As Boolean

    '** non-iobject properties
    Public SerPort As SerialPort
    Private comPortNumber As Short
    Private usrForm As frmBellaRen
    Private DiagForm As frmDiagnostics

    '** Used to verify the stage and controller match.
    Private CurOwnerApp As String
    Private lmyctrl As ctrlBasics
    Private StageContMismatch As Boolean

    '** command constants
    Private Const WritePrefix As Short = &HA2
    Private Const ReadPrefix As Short = &HA0
    Private Const AddrSuffix As Short = &H55

    '** digital positioning constants
    Private Const PosDigitalRange As Integer = 2 ^ 20 - 2

    '** registration for notifications
    Private Notifier As Generic.List(Of Object) 'Collection
    Public Sub AddNotifier(ByRef notobj As Object)
        ' Duplicates are ignored, so a notifier receives each message once.
        If Not Notifier.Contains(notobj) Then
            Notifier.Add(notobj)
        End If
    End Sub
    Public Sub RemoveNotifier(ByRef notobj As Object)
        If Notifier.Contains(notobj) Then
            Notifier.Remove(notobj)
        End If
    End Sub
    Public WriteOnly Property NetHostCallBack() As Object
        Set(ByVal Value As Object)
        End Set
    End Property
    Public ReadOnly Property Present() As Boolean
        Get
            Return mvarPresent
        End Get
    End Property

    Public ReadOnly Property StageMismatch() As Boolean
        Get
            Return StageContMismatch
        End Get
    End Property
    Public Property ServoMode() As Boolean
        Get
            Return mvarServo
        End Get
        Set(ByVal value As Boolean)
            ' CInt(True) is -1 in Visual Basic, so Math.Abs sends 1 for on and 0 for off.
            SetRegister(CType(Regs.servo, Integer), Math.Abs(CInt(value)))
            mvarServo = value
        End Set
    End Property
    Public Function GetusrCtrl() As ctrlBasics
        Return usrForm.usrCtrl
    End Function
    Public Sub setComPort(ByRef newcom As Short)
        comPortNumber = newcom
        ' The port is reopened at once. The new number is saved only by Terminate.
        If SerPort.IsOpen Then SerPort.Close()
        SerPort.PortName = "COM" & newcom.ToString
        SerPort.Open()
    End Sub
    Public Function getComPort() As Short
        Return comPortNumber
    End Function
    Private Sub SetRegister(ByVal addr As Integer, ByVal Value As Integer)
        If Not Present Then Exit Sub
        ' A write frame is ten bytes: the prefix, four address bytes low first, four value bytes
        ' from BitConverter in machine byte order, then the suffix. No reply is read here.
        Dim setcmd() As Byte = {WritePrefix, addr And 255, addr >> 8 And 255, addr >> 16 And 255, addr >> 24 And 255}
        Dim bValue() As Byte = BitConverter.GetBytes(Value)
        SerPort.Write(setcmd, 0, setcmd.Length)
        SerPort.Write(bValue, 0, bValue.Length)
        SerPort.Write({AddrSuffix}, 0, 1)
    End Sub
    Private Function GetRegisterInt(ByVal addr As Integer) As Integer
        Dim dt() As Byte = GetRegisterByteAr(addr)
        Dim strOut As String = ""
        ' Both Nothing (stage absent) and the one-byte {0} result map to -1, so callers treat -1
        ' as no valid reply.
        If Not dt Is Nothing AndAlso dt.Length > 3 Then
            Return BitConverter.ToInt32(dt, 0)
        Else
            Return -1
        End If
    End Function
    Private Function GetRegisterByteAr(ByVal addr As Integer) As Byte()
        Dim cnt As Integer
        Dim retval() As Byte = {0}
        Dim buf() As Byte

        If Not Present Then Return Nothing

        'clear buffer before sending any commands
        SerPort.DiscardInBuffer()

        ' A read frame is six bytes: the prefix, the address with its low byte first, then the
        ' suffix. The controller echoes the frame before it sends the data, and that echo is
        ' checked below.
        Dim setcmd() As Byte = {ReadPrefix, addr And 255, addr >> 8 And 255, addr >> 16 And 255, addr >> 24 And 255, AddrSuffix}
        SerPort.Write(setcmd, 0, setcmd.Length)

        WatchD.Reset()
        WatchD.Start()
        Dim isTerminated As Boolean = False
        Dim readValue As New Generic.List(Of Byte)
        ' The loop ends only on a poll that finds no bytes and either a suffix byte has arrived or
        ' 50 ms have passed since the last byte. The stopwatch restarts on every chunk, so a slow
        ' but steady reply never times out.
        Do
            cnt = SerPort.BytesToRead
            If cnt > 0 Then
                ReDim buf(cnt - 1)
                SerPort.Read(buf, 0, cnt)
                'need to check that address is acknowledged by controller. After that all sent data should be read
                'If sent address is wrong software should not timeout. Data may be still coming in. 
                For i As Integer = 0 To cnt - 1
                    'each value command should be terminated with address command
                    If buf(i) = AddrSuffix Then isTerminated = True
                    readValue.Add(buf(i))
                Next
                WatchD.Reset()
                WatchD.Start()
            Else
                Threading.Thread.Sleep(1)
            End If
        Loop While Not (cnt = 0 And (WatchD.ElapsedMilliseconds > 50 Or isTerminated))

        ' The first five reply bytes must equal the prefix and the four address bytes. The suffix
        ' is not part of the compared echo. On any difference the one-byte array {0} is returned,
        ' which GetRegisterInt turns into -1.
        If readValue.Count > 0 Then
            'verify that each address is echoed. If not echoed then controller thinks that address is wrong.
            For i As Integer = 0 To UBound(setcmd) - 1
                If readValue(0) = setcmd(i) Then
                    readValue.RemoveAt(0)
                Else
                    Return retval
                End If
            Next
            'remove terminating address or incomplete set 
            If readValue(readValue.Count - 1) = AddrSuffix Then
                readValue.RemoveAt(readValue.Count - 1)
            End If
            Return readValue.ToArray
        End If
        Return retval

    End Function

    'used to display the internal form
    Public Sub ShowUserMenu()
        'If the user form is closed, disposed, create a new user form.        
        If usrForm.IsDisposed Then
            usrForm = New frmBellaRen
        End If
        ' A recreated form has no owner yet, so the link is set on every call.
        usrForm.usrCtrl.owndev = Me
        usrForm.Show()
        usrForm.BringToFront()
        usrForm.Select()
    End Sub
    Public Function GetUserControlClass() As String
        GetUserControlClass = "lanneVan.ctrlBasics"
    End Function
    '
    Public Sub ShowDiagnostics()
        If DiagForm.IsDisposed Then
            DiagForm = New frmDiagnostics
        End If
        DiagForm.OwnerDevice = Me
        Me.DiagForm.Show()
        Me.DiagForm.BringToFront()
        Me.DiagForm.Select()
    End Sub
    '
    '** Focal Device function
    '
    Public Function CurrentFocalPosition() As Single
        CurrentFocalPosition = GetPosition()
    End Function
    '
    Public Sub SetFocalPosition(ByRef absFVolt As Single)
        MoveToPos(absFVolt)
    End Sub
    Private Sub UserFeedback(ByRef msg As String)
        ' This is late bound, so each registered object must have a writable message member.
        For ind As Short = 0 To Notifier.Count - 1
            Notifier(ind).message = msg
        Next ind
    End Sub
    '
    '** Initialize/terminate
    '
    Public Sub Initialize(Optional ByRef currentapp As String = "")
        ' Visual Basic strings have no escapes, so this searches for two backslashes followed by
        ' COM, the form DetectAllNew returns. For "Host\\COM12" the port becomes 12 and the owner
        ' becomes "Host". Only two characters after COM are read. Without the marker, the port
        ' from the saved setting stays.
        Dim tt As Short = InStr(1, currentapp, "\\COM")
        If tt > 0 Then
            comPortNumber = Val(Mid(currentapp, tt + 5, 2))
            CurOwnerApp = Mid(currentapp, 1, tt - 1)
        Else
            CurOwnerApp = currentapp
        End If
        SerPort.PortName = "COM" & comPortNumber.ToString
        Dim ports() As String = SerialPort.GetPortNames()
        ' Opening is tried only for a port the system lists. An open failure also leaves the stage
        ' absent.
        If Array.Exists(ports, Function(s As String) s = SerPort.PortName) Then
            Try
                SerPort.Open()
                mvarPresent = True
            Catch ex As Exception
                mvarPresent = False
            End Try
        Else
            mvarPresent = False
        End If

        If mvarPresent Then
            UserFeedback("Found stage on COM " & comPortNumber)
        Else
            UserFeedback("Stage on COM " & comPortNumber & " not detected")
        End If

        ' Reading the servo register is the probe that a stage controller answers on this port.
        If mvarPresent AndAlso GetRegisterInt(Regs.servo) = -1 Then
            mvarPresent = False
            UserFeedback("Wrong stage or com port " & comPortNumber & ". Servo cmd failed.")
        End If
        '
        If mvarPresent Then
            UserFeedback("Reading stage parameters...")
            ' The range register holds the full travel, so a value of 100 gives limits of +50 and
            ' -50.
            mvarMax = GetRegisterInt(Regs.range) / 2
            mvarMin = -GetRegisterInt(Regs.range) / 2
            ServoMode = mvarServo
        End If

        ' This runs even when the stage is absent. Then every read yields -1 or Nothing, the
        ' buffers stay zero, both checksums are 0 and the check passes.
        If Not VerifyEEPROM() Then
            UserFeedback("The stage and controller do not match or connection was lost.")
            StageContMismatch = True
        End If

        lmyctrl = usrForm.usrCtrl
    End Sub
    Private Function VerifyEEPROM() As Boolean
        'first read full eeprom in to the RAM in the chip
        Dim cnt As Short
        Dim eeB() As Byte
        Dim inx As Short
        Dim ramB() As Byte
        Dim ckS As Long
        Dim ckC As Long
        Dim WtchD As New Stopwatch 'allows program, which is not interested in owner host activities, to do its job

        ' An ID of 0 stops here. A -1 from a failed read does not.
        If GetRegisterInt(Regs.eeID) = 0 Then
            UserFeedback("EEPROM could not be read. verify that stage is connected.")
            Return False
        End If

        ' The buffer is 44 bytes. Bytes 0 to 39 are summed, and bytes 40 to 43 hold the stored
        ' checksum with the lowest byte first. For example, hex 10, 27, 0, 0 at bytes 40 to 43
        ' give hex 2710 = 10000.
        ReDim eeB(43)
        Do
            ReadByteArray(Regs.eeBasics, eeB)
            ckC = 0
            For inx = 0 To 39
                ckC += eeB(inx)
            Next inx
            ckS = 0
            For inx = UBound(eeB) To 40 Step -1
                ckS = ckS << 8
                ckS += eeB(inx)
            Next inx

            ' The first mismatch asks the controller to re-read its EEPROM and waits up to 30 s
            ' for the flag to clear. A second mismatch fails. A match sets cnt to 2 only to leave
            ' the loop.
            If Not CompareChecksum(ckC, ckS) Then
                cnt += 1
                If cnt = 2 Then
                    UserFeedback("EEPROM read incorrectly.")
                    Return False
                End If

                SetRegister(Regs.eeReread, 1)

                WtchD.Reset() : WtchD.Start()
                Do
                Loop Until GetRegisterInt(Regs.eeReread) = 0 Or WtchD.ElapsedMilliseconds > 30000
                If WtchD.ElapsedMilliseconds > 30000 Then
                    UserFeedback("eeprom read timeout")
                    Return False
                End If

            Else
                cnt = 2
            End If
        Loop Until cnt >= 2

        'second verify basics
        'read basic conditions from the active set
        ReDim ramB(35)
        ' The 36 active RAM bytes must equal EEPROM bytes 4 to 39. The loop index passes UBound
        ' only if every byte matched.
        ReadByteArray(Regs.RAMee, ramB)
        For inx = 0 To UBound(ramB)
            If ramB(inx) <> eeB(4 + inx) Then
                Exit For
            End If
        Next

        'if basic conditions verified then all stage characteristics should match
        If inx > UBound(ramB) Then
            Return True
        End If

        ' The system-modal prompt blocks this call until it is answered. Declining returns a
        ' mismatch without changing the controller.
        If MsgBox("Different stage detected on bellaRen controller. Do you wish to use the new stage now?", MsgBoxStyle.SystemModal Or MsgBoxStyle.YesNo Or MsgBoxStyle.Critical) = MsgBoxResult.Yes Then
            UserFeedback("Different stage detected on bellaRen controller. Trying to apply...")
        Else
            Return False
        End If

        'if user still wants to continue, verify full eeprom
        VerifyEEPROM = ApplySettingsToController()

    End Function
    Private Function ApplySettingsToController() As Boolean
        Dim pos As Integer
        Dim cnt As Short
        Dim bFull() As Byte
        Dim FCh As Long
        Dim SCh As Long
        Dim WtchD As New Stopwatch ' allows program, which is not interested in owner host activities, to do its job

        'read full eeprom to controller and compare it with its checksum

        'Try reading the full EEprom to the controller chip.
        SetRegister(Regs.eeRereadFull, 1)
        ' The wait lasts up to 180 s, and DoEvents keeps the host window responsive during it.
        WtchD.Reset() : WtchD.Start()
        Do
            Application.DoEvents()
        Loop Until GetRegisterInt(Regs.eeRereadFull) = 0 Or WtchD.ElapsedMilliseconds > 180000
        If WtchD.ElapsedMilliseconds > 180000 Then
            UserFeedback("Full eeprom read timeout")
            Return False
        End If
        UserFeedback("Full eeprom read ok")

        ' This uses the same layout as the basics block: bytes 0 to 2555 are summed and the last
        ' four hold the checksum, lowest byte first.
        ReDim bFull(2559)
        ReadByteArray(Regs.RAMeeFull, bFull)

        'verify
        FCh = 0
        For cnt = 0 To 2555
            FCh += bFull(cnt)
        Next
        SCh = 0
        For cnt = UBound(bFull) To UBound(bFull) - 3 Step -1
            SCh = SCh << 8
            SCh += bFull(cnt)
        Next
        '
        If Not CompareChecksum(FCh, SCh) Then
            UserFeedback("full eeprom read checksum bad")
            Return False
        End If

        UserFeedback("Full eeprom verify ok")

        'apply stuff
        pos = GetRegisterInt(Regs.activeSet)
        'write changes from active eeprom to controller
        SetRegister(Regs.cmd_Slot, pos)
        'move parameters from buffered eeprom to active
        SetRegister(Regs.MemMove, 1)

        'close loop filter
        If pos = 0 Then SetRegister(Regs.ctrlFilter, 0)
        'set sensor filter to automatic mode
        SetRegister(Regs.sensorfeedback, 1)
        'set servo control mode
        ServoMode = mvarServo
        '
        'we only move the buffer to working eeprom in the controller (most useful for stage change).
        SetRegister(Regs.MatchStagetoCont, 1)
        ' The match flag is polled until the controller clears it, for at most 60 s. This wait
        ' does not pump window messages.
        WtchD.Reset() : WtchD.Start()
        Do
        Loop Until GetRegisterInt(Regs.MatchStagetoCont) = 0 Or WtchD.ElapsedMilliseconds > 60000
        If WtchD.ElapsedMilliseconds > 60000 Then
            Application.DoEvents()
            UserFeedback("Could not match the stage to the controller")
            Return False
        End If
        UserFeedback("Match the stage to the controller - OK")

        ApplySettingsToController = True
    End Function
    ''' <summary>
    ''' Equal halves mean the low 32 bits of both sums agree. Higher bits are ignored.
    ''' </summary>
    Private Function CompareChecksum(ByRef cs1 As Long, ByRef cs2 As Long) As Boolean
        CompareChecksum = ((cs1 And &HFFFF&) = (cs2 And &HFFFF&))
        CompareChecksum = CompareChecksum And ((cs1 >> 16 And &HFFFF&) = (cs2 >> 16 And &HFFFF&))
    End Function
    Public Sub DetectAllNew(ByRef DevAr() As String)
        Dim ports() As String
        Dim tRes As New Generic.List(Of String)
        Dim old_Pres As Boolean
        Dim port As String
        Dim ex As Exception
        Dim i As Integer
        '
        old_Pres = mvarPresent
        Dim oldPortName As String = SerPort.PortName
        Dim wasOpen As Boolean = SerPort.IsOpen
        If wasOpen Then SerPort.Close()
        ' This is forced to True so the register helpers talk to each probed port. The saved value
        ' is restored at the end.
        mvarPresent = True
        ports = SerialPort.GetPortNames() 'IO.Ports.
        For Each port In ports
            SerPort.PortName = port
            ' A port that fails to open or to answer is skipped without a message, and every
            ' probed port is closed again.
            Try
                SerPort.Open()
                '
                If GetRegisterInt(Regs.servo) <> -1 Then
                    ' Entries use the "\\COMn" form that Initialize parses.
                    tRes.Add("\\" & port)
                End If
                '
            Catch ex
                'do nothing yet
            Finally
                If SerPort.IsOpen Then
                    SerPort.Close()
                End If
            End Try
        Next port
        '
        '
        ReDim DevAr(tRes.Count)
        For i = 0 To tRes.Count - 1
            ' The array is one-based: element 0 stays empty, so n found ports give n + 1 elements.
            DevAr(i + 1) = tRes(i)
        Next i
        '
        SerPort.PortName = oldPortName
        If wasOpen Then SerPort.Open()
        mvarPresent = old_Pres
    End Sub
    '
    'offset reading utility
    Private Sub ReadByteArray(ByRef startaddr As Integer, ByRef btar() As Byte)
        Dim cnt1 As Short
        Dim cnt2 As Short
        Dim ee() As Byte

        ' Each register gives four bytes that are copied at its offset, so buffer lengths must be
        ' multiples of four (44, 36 and 2560 are). A rejected read writes 0 only into the first
        ' byte of its group. An absent stage leaves the group unchanged.
        For cnt1 = 0 To UBound(btar) Step 4
            ee = GetRegisterByteAr(startaddr + cnt1)
            If Not ee Is Nothing Then
                For cnt2 = 0 To UBound(ee)
                    btar(cnt1 + cnt2) = ee(cnt2)
                Next cnt2
            End If
        Next cnt1
    End Sub
    Public Sub New()

        'Create new serial object here, and set the default settings
        Dim curPort As New SerialPort
        With curPort
            .BaudRate = 9600
            .Parity = Parity.None
            .DataBits = 8
            .StopBits = StopBits.One
            .DtrEnable = True   'the stage requires data terminal ready
            .Handshake = Handshake.None
            ' DiscardNull stays at its default, False: Mono's SerialPort throws on any set of it.
            .Encoding = System.Text.Encoding.GetEncoding(1252) 'the diagnostics window writes and reads bytes as ANSI characters (Chr, Asc); the default ASCII sends and shows every byte from 80 hex as 3F
        End With

        'Set the created port as the IO port.
        SerPort = curPort

        'Create a new user form.
        usrForm = New frmBellaRen()

        DiagForm = New frmDiagnostics()

        'Initialize the collection that stores the objects to be messaged
        Notifier = New Generic.List(Of Object)()

        'Set the max and min travel limits to expected values for the stage.
        mvarMax = 50
        mvarMin = -50

        'Load settings.
        '
        mvarServo = CBool(GetSetting(My.Application.Info.AssemblyName, "General", "Servo", 1))
        comPortNumber = CShort(GetSetting(My.Application.Info.AssemblyName, "General", "ComPort", 4))
    End Sub
    '
    Public Function GetSensorPosition() As Double
        GetSensorPosition = Math.Round(GetRegisterInt(Regs.SensorRead) / (PosDigitalRange / (mvarMax - mvarMin)), 3)
    End Function
    '
    Public Function GetPosition() As Double
        ' This reverses the scaling in MoveToPos: 104857 counts with ±50 limits reads back as
        ' 10.000. A failed read of -1 rounds to 0.
        GetPosition = Math.Round(GetRegisterInt(Regs.Position) / (PosDigitalRange / (mvarMax - mvarMin)), 3)
    End Function
    '
    Public Sub MoveToPos(ByVal newPos As Double)
        If newPos > mvarMax Then newPos = mvarMax
        If newPos < mvarMin Then newPos = mvarMin
        ' With the default ±50 limits, one unit is 1048574 / 100 = 10485.74 counts, so a position
        ' of 10 is written as 104857.
        SetRegister(Regs.Position, newPos * (PosDigitalRange / (mvarMax - mvarMin)))
        ' The call always blocks for 50 ms after the write.
        System.Threading.Thread.Sleep(50)
    End Sub
    Public Function GetMax() As Single
        GetMax = mvarMax
    End Function

    Public Function GetMin() As Single
        GetMin = mvarMin
    End Function
    Public Sub Terminate()
        SaveSetting(My.Application.Info.AssemblyName, "General", "Servo", Me.mvarServo)
        SaveSetting(My.Application.Info.AssemblyName, "General", "ComPort", Me.comPortNumber)
        ' Owners are detached before the forms close.
        usrForm.usrCtrl.owndev = Nothing
        DiagForm.OwnerDevice = Nothing
        If SerPort.IsOpen Then SerPort.Close()
        usrForm.Close()
        DiagForm.Close()
    End Sub
    Public Function ID() As String
        ID = "lanneVan.clsLanneVan"
    End Function
    Public Function CheckHealth(ByRef usrDescr As String, ByVal PartLoadedState As Byte) As Short
        CheckHealth = 0
        'health can only be recovered by the user right on the PC or by the hardware itself
    End Function
    Public Function Recover(ByRef usrDescr As String) As Short
        Recover = 0
        'health can only be recovered by the user right on the PC or by the hardware itself
    End Function
    Public ReadOnly Property Status() As Short
        Get
            Status = 0
            ' Missing is the only flag this class ever sets.
            If Not Present Then Status = Status Or HDWOptStat.Missing
        End Get
    End Property

    Public Sub NotifyOptionsUpdated()
    End Sub

    Public Sub StartStop(ByRef doStart As Boolean)
    End Sub

    Public Sub ConnectHead(ByRef doconnect As Byte)
    End Sub

    Public Sub SetupOpenClose(ByVal DoOpen As Boolean)
    End Sub

    Public Sub CurrentHeadInitiate(ByRef hdnum As Short)
    End Sub

    Public Sub CurrentHeadTerminate(ByVal hdNum As Short)
    End Sub

    Public ReadOnly Property EventInterests() As Integer
        Get
            'If you are not sure, this is what you want to return (no interrests)
            Return 0
        End Get
    End Property

    Public Sub GetChannels(ByRef Channels() As Short)
    End Sub

    Public Function GetNewProperties2(ByRef propDetails(,) As String) As Object
        Return vbNullString 'reference to this object, if it has its own property pages
    End Function

    Public Sub Initialize3(ByVal InstanceName As String, ByRef AppPtr As Object)
        Initialize(InstanceName)
    End Sub

    Public Sub SetChannels(ByRef Channels() As Short)
    End Sub

    Public ReadOnly Property UserControl() As String
        Get
            UserControl = "lanneVan.ctrlBasics"
        End Get
    End Property

    'Registers we manage from the connection control
    Private Enum Regs As Integer
        SensorRead = &H11831334
        RangeUnit = &H11831044
        range = &H11831078
        Position = &H11831218
        servo = &H11831084
        eeID = &H11831AEC
        eeBasics = &H1183E400
        eeReread = &H11829094
        RAMee = &H11831000
        eeRereadFull = &H1182903C
        RAMeeFull = &H11839000
        activeSet = &H118390B8
        cmd_Slot = &H11829004
        MemMove = &H11829028
        ctrlFilter = &H11831558
        sensorfeedback = &H1182900C
        MatchStagetoCont = &H11829010
    End Enum
End Class
