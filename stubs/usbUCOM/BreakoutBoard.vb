' Stand-in for the USB breakout board behind usbUCOM (a device), simulated. The boards, their switch inputs and
' the contents of their serial EEPROMs live in usbUCOM.Boards.xml beside the program (shipped in stubs/usbUCOM);
' EEPROM writes are saved back there, and the switch inputs are read again whenever the file changes, so editing
' it while the program runs presses EMO, opens the cover, turns the service key, switches the 4xDriver off or
' changes the temperature and the nozzle sensor's voltage.
' Registers (16 bit):
'   write 0 valves; 1, 3, 4 kept; 5 bit 0 reset (rising edge clears the safety latches);
'   write 2 or 34 the serial interface: bits 0-3 device address, bit 4 enable (a rising edge starts a transfer
'   with that device, a falling edge ends it); write 36 clocks one bit (bit 0) out to the device;
'   read 36 clocks one bit in (bit 0); read 0 safety: bit 0 EMO latch, 1 cover latch, 2 4xDriver fault latch,
'   3 not in service mode, 4 cover open, 5 4xDriver without power; read 1 sense inputs, active low: each valve
'   feeds its own sensor, so input n reads 0 while valve n is on; read 4 bit 15 reset state: set while reset
'   is held or EMO is pressed.
' Serial devices: 4 a 2 KB SPI EEPROM with 16-bit addresses, 11 a 512-byte SPI EEPROM with 8-bit addresses
' (address bit 8 in the opcode), both with READ 3, WRITE 2, WREN 6, WRDI 4, RDSR 5; 10 the temperature sensor
' (16 bits, (degC / 0.0625) shifted left 3); 6 the slider ADC (12 bits of 5 V full scale); 7 the slider DAC
' (24 bits) and 8 the interconnect DAC and relays (80 bits), both only kept; 13 the 4xDriver logic: a 0 bit,
' 7 address bits and 16 data bits write a register, a 1 bit and 7 address bits read back 8 bits, the low byte
' of register (address And 15).
Imports System.Xml.Linq

Friend Class BreakoutBoard
    Public ReadOnly Name As String
    Public EmergencyStop, CoverOpen, ServiceKey, DriverPowerOff As Boolean
    Public TemperatureC As Double = 23.25
    Public NozzleSensorVolts As Double = 1.0
    Private ReadOnly Wr(63) As Integer
    Private Latches As Integer
    Private ReadOnly Devices As New Dictionary(Of Integer, SerialDevice)
    Private ActiveDevice As SerialDevice
    Private MosiLevel As Boolean

    Private Shared Boards As List(Of BreakoutBoard)
    Private Shared FileStamp As Date
    Private Shared ReadOnly FileName As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "usbUCOM.Boards.xml")

    Private Sub New(ByVal boardName As String)
        Name = boardName
        Devices(10) = New TemperatureSensor(Me)
        Devices(6) = New SliderADC(Me)
        Devices(7) = New ShiftRegisterDevice(24)
        Devices(8) = New ShiftRegisterDevice(80)
        Devices(13) = New DriverLogic()
    End Sub

    Friend Shared Function Names() As String()
        Load()
        Return Boards.Select(Function(b) b.Name).ToArray()
    End Function

    Friend Shared Function Find(ByVal boardName As String) As BreakoutBoard
        Load()
        Return Boards.FirstOrDefault(Function(b) b.Name = boardName)
    End Function

#Region "Data file"
    Private Shared Sub Load()
        If Boards IsNot Nothing Then Exit Sub
        Boards = New List(Of BreakoutBoard)
        If Not IO.File.Exists(FileName) Then Exit Sub
        FileStamp = IO.File.GetLastWriteTimeUtc(FileName)
        For Each b As XElement In XDocument.Load(FileName).Root.Elements("Board")
            Dim board As New BreakoutBoard(CStr(b.Attribute("Name")))
            board.ReadInputs(b)
            For Each e As XElement In b.Elements("EEPROM")
                Dim chip As New SpiEeprom(CInt(e.Attribute("Size")), CInt(e.Attribute("AddressBits")), CInt(e.Attribute("PageSize")))
                For Each f As XElement In e.Elements("Field")
                    Dim at As Integer = Convert.ToInt32(CStr(f.Attribute("At")), 16)
                    Dim bytes() As Byte = If(f.Attribute("Text") IsNot Nothing,
                        Text.Encoding.ASCII.GetBytes(CStr(f.Attribute("Text"))),
                        Enumerable.Range(0, CStr(f.Attribute("Hex")).Length \ 2).Select(Function(k) Convert.ToByte(CStr(f.Attribute("Hex")).Substring(2 * k, 2), 16)).ToArray())
                    Array.Copy(bytes, 0, chip.Memory, at, Math.Min(bytes.Length, chip.Memory.Length - at))
                Next
                chip.Owner = board
                board.Devices(CInt(e.Attribute("Chip"))) = chip
            Next
            Boards.Add(board)
        Next
    End Sub

    Private Sub ReadInputs(ByVal b As XElement)
        EmergencyStop = CStr(b.Attribute("EmergencyStop")) = "1"
        CoverOpen = CStr(b.Attribute("CoverOpen")) = "1"
        ServiceKey = CStr(b.Attribute("ServiceKey")) = "1"
        DriverPowerOff = CStr(b.Attribute("DriverPowerOff")) = "1"
        If b.Attribute("TemperatureC") IsNot Nothing Then TemperatureC = Double.Parse(CStr(b.Attribute("TemperatureC")), Globalization.CultureInfo.InvariantCulture)
        If b.Attribute("NozzleSensorVolts") IsNot Nothing Then NozzleSensorVolts = Double.Parse(CStr(b.Attribute("NozzleSensorVolts")), Globalization.CultureInfo.InvariantCulture)
    End Sub

    ''' <summary>Takes the switch inputs from the data file again when someone changed it.</summary>
    Private Shared Sub RefreshInputs()
        If Not IO.File.Exists(FileName) OrElse IO.File.GetLastWriteTimeUtc(FileName) = FileStamp Then Exit Sub
        FileStamp = IO.File.GetLastWriteTimeUtc(FileName)
        Try
            For Each b As XElement In XDocument.Load(FileName).Root.Elements("Board")
                Dim board As BreakoutBoard = Boards.FirstOrDefault(Function(x) x.Name = CStr(b.Attribute("Name")))
                If board IsNot Nothing Then board.ReadInputs(b)
            Next
        Catch ex As Xml.XmlException
            ' a file half written by an editor: read it on the next change
        End Try
    End Sub

    Friend Shared Sub Save()
        Dim inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
        Dim root As New XElement("Boards")
        For Each board As BreakoutBoard In Boards
            Dim b As New XElement("Board", New XAttribute("Name", board.Name),
                New XAttribute("EmergencyStop", If(board.EmergencyStop, "1", "0")), New XAttribute("CoverOpen", If(board.CoverOpen, "1", "0")),
                New XAttribute("ServiceKey", If(board.ServiceKey, "1", "0")), New XAttribute("DriverPowerOff", If(board.DriverPowerOff, "1", "0")),
                New XAttribute("TemperatureC", board.TemperatureC.ToString(inv)), New XAttribute("NozzleSensorVolts", board.NozzleSensorVolts.ToString(inv)))
            For Each kv As KeyValuePair(Of Integer, SerialDevice) In board.Devices
                Dim chip As SpiEeprom = TryCast(kv.Value, SpiEeprom)
                If chip Is Nothing Then Continue For
                Dim e As New XElement("EEPROM", New XAttribute("Chip", kv.Key), New XAttribute("Size", chip.Memory.Length),
                    New XAttribute("AddressBits", chip.AddressBits), New XAttribute("PageSize", chip.PageSize))
                For at As Integer = 0 To chip.Memory.Length - 8 Step 8
                    Dim field(7) As Byte
                    Array.Copy(chip.Memory, at, field, 0, 8)
                    If field.All(Function(x) x = &HFF) Then Continue For
                    If field.All(Function(x) x >= 32 AndAlso x < 127) Then
                        e.Add(New XElement("Field", New XAttribute("At", at.ToString("X4")), New XAttribute("Text", Text.Encoding.ASCII.GetString(field))))
                    Else
                        e.Add(New XElement("Field", New XAttribute("At", at.ToString("X4")), New XAttribute("Hex", BitConverter.ToString(field).Replace("-", ""))))
                    End If
                Next
                b.Add(e)
            Next
            root.Add(b)
        Next
        root.Save(FileName)
        FileStamp = IO.File.GetLastWriteTimeUtc(FileName)
    End Sub
#End Region

#Region "Registers"
    Friend Sub Write(ByVal addr As Integer, ByVal data As Integer)
        Select Case addr
            Case 2, 34
                Dim wasOn As Boolean = (Wr(2) And &H10) <> 0, isOn As Boolean = (data And &H10) <> 0
                If wasOn AndAlso Not isOn AndAlso ActiveDevice IsNot Nothing Then ActiveDevice.Finish() : ActiveDevice = Nothing
                If isOn AndAlso Not wasOn Then
                    RefreshInputs()
                    Devices.TryGetValue(data And &HF, ActiveDevice)
                    If ActiveDevice IsNot Nothing Then ActiveDevice.Start()
                End If
                Wr(2) = data
            Case 36
                Clock((data And 1) <> 0)
            Case 5
                If (data And 1) <> 0 AndAlso (Wr(5) And 1) = 0 Then Latches = 0
                Wr(5) = data
            Case Else
                If addr >= 0 AndAlso addr <= Wr.Length - 1 Then Wr(addr) = data
        End Select
    End Sub

    Friend Function Read(ByVal addr As Integer) As Integer
        Select Case addr
            Case 0
                RefreshInputs()
                Latches = Latches Or If(EmergencyStop, 1, 0) Or If(CoverOpen, 2, 0) Or If(DriverPowerOff, 4, 0)
                Return Latches Or If(ServiceKey, 0, 8) Or If(CoverOpen, &H10, 0) Or If(DriverPowerOff, &H20, 0)
            Case 1
                Return (Not Wr(0)) And &HFFFF
            Case 4
                RefreshInputs()
                Return If((Wr(5) And 1) <> 0 OrElse EmergencyStop, &H8000, 0)
            Case 36
                Return If(Clock(MosiLevel), 1, 0)
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>One serial clock: mosi goes out to the device in the running transfer, its answer comes back (1 when none).</summary>
    Private Function Clock(ByVal mosi As Boolean) As Boolean
        MosiLevel = mosi
        If ActiveDevice Is Nothing Then Return True
        Return ActiveDevice.Clock(mosi)
    End Function
#End Region
End Class

#Region "Serial devices"
Friend MustInherit Class SerialDevice
    Friend Overridable Sub Start()
    End Sub
    Friend MustOverride Function Clock(ByVal mosi As Boolean) As Boolean
    Friend Overridable Sub Finish()
    End Sub
End Class

''' <summary>A 25xx-type SPI EEPROM.</summary>
Friend Class SpiEeprom
    Inherits SerialDevice
    Friend ReadOnly Memory() As Byte
    Friend ReadOnly AddressBits As Integer, PageSize As Integer
    Friend Owner As BreakoutBoard
    Private Enum Phase
        Opcode
        Address
        DataOut
        DataIn
        Status
        Done
    End Enum
    Private State As Phase, Bits As Integer, Opcode As Integer, Addr As Integer, Reading As Boolean, Shift As Integer
    Private WriteEnabled As Boolean
    Private ReadOnly Pending As New List(Of Byte)

    Friend Sub New(ByVal size As Integer, ByVal addrBits As Integer, ByVal page As Integer)
        Memory = Enumerable.Repeat(CByte(&HFF), size).ToArray()
        AddressBits = addrBits
        PageSize = page
    End Sub

    Friend Overrides Sub Start()
        State = Phase.Opcode : Bits = 0 : Opcode = 0 : Addr = 0 : Shift = 0
        Pending.Clear()
    End Sub

    Friend Overrides Function Clock(ByVal mosi As Boolean) As Boolean
        Dim b As Integer = If(mosi, 1, 0)
        Select Case State
            Case Phase.Opcode
                Opcode = (Opcode << 1) Or b
                Bits += 1
                If Bits = 8 Then
                    Bits = 0
                    Dim op As Integer = If(AddressBits = 8, Opcode And &HF7, Opcode)
                    Select Case op
                        Case 6 : WriteEnabled = True : State = Phase.Done
                        Case 4 : WriteEnabled = False : State = Phase.Done
                        Case 5 : State = Phase.Status
                        Case 3, 2 : Reading = (op = 3) : State = Phase.Address
                        Case Else : State = Phase.Done
                    End Select
                End If
            Case Phase.Address
                Addr = (Addr << 1) Or b
                Bits += 1
                If Bits = AddressBits Then
                    If AddressBits = 8 Then Addr = Addr Or ((Opcode And 8) << 5)
                    Addr = Addr Mod Memory.Length
                    Bits = 0
                    State = If(Reading, Phase.DataOut, Phase.DataIn)
                End If
            Case Phase.DataOut
                Dim bit As Boolean = ((Memory(Addr) >> (7 - Bits)) And 1) <> 0
                Bits += 1
                If Bits = 8 Then Bits = 0 : Addr = (Addr + 1) Mod Memory.Length
                Return bit
            Case Phase.DataIn
                Shift = (Shift << 1) Or b
                Bits += 1
                If Bits = 8 Then Pending.Add(CByte(Shift And &HFF)) : Bits = 0 : Shift = 0
            Case Phase.Status
                Dim bit As Boolean = ((If(WriteEnabled, 2, 0) >> (7 - Bits)) And 1) <> 0
                Bits = (Bits + 1) Mod 8
                Return bit
        End Select
        Return True
    End Function

    ''' <summary>Chip select released: a write with write enable set goes into memory (within its page) and is saved.</summary>
    Friend Overrides Sub Finish()
        If State = Phase.DataIn AndAlso Pending.Count > 0 AndAlso WriteEnabled Then
            Dim pageStart As Integer = Addr - Addr Mod PageSize
            For k As Integer = 0 To Pending.Count - 1
                Memory(pageStart + (Addr - pageStart + k) Mod PageSize) = Pending(k)
            Next
            WriteEnabled = False
            BreakoutBoard.Save()
        End If
        State = Phase.Done
    End Sub
End Class

Friend Class TemperatureSensor
    Inherits SerialDevice
    Private ReadOnly Board As BreakoutBoard
    Private Code, Bits As Integer
    Friend Sub New(ByVal owner As BreakoutBoard)
        Board = owner
    End Sub
    Friend Overrides Sub Start()
        Code = (CInt(Math.Round(Board.TemperatureC / 0.0625)) << 3) And &HFFFF
        Bits = 0
    End Sub
    Friend Overrides Function Clock(ByVal mosi As Boolean) As Boolean
        Bits += 1
        Return Bits <= 16 AndAlso ((Code >> (16 - Bits)) And 1) <> 0
    End Function
End Class

Friend Class SliderADC
    Inherits SerialDevice
    Private ReadOnly Board As BreakoutBoard
    Private Code, Bits As Integer
    Friend Sub New(ByVal owner As BreakoutBoard)
        Board = owner
    End Sub
    Friend Overrides Sub Start()
        Code = Math.Max(0, Math.Min(4095, CInt(Math.Round(Board.NozzleSensorVolts / 5.0 * 4096))))
        Bits = 0
    End Sub
    Friend Overrides Function Clock(ByVal mosi As Boolean) As Boolean
        Bits += 1
        Return Bits <= 12 AndAlso ((Code >> (12 - Bits)) And 1) <> 0
    End Function
End Class

''' <summary>A DAC or relay chain that takes a frame of bits and keeps the last one.</summary>
Friend Class ShiftRegisterDevice
    Inherits SerialDevice
    Friend ReadOnly LastFrame As New List(Of Boolean)
    Private ReadOnly Incoming As New List(Of Boolean)
    Private ReadOnly Length As Integer
    Friend Sub New(ByVal frameBits As Integer)
        Length = frameBits
    End Sub
    Friend Overrides Sub Start()
        Incoming.Clear()
    End Sub
    Friend Overrides Function Clock(ByVal mosi As Boolean) As Boolean
        If Incoming.Count < Length Then Incoming.Add(mosi)
        Return True
    End Function
    Friend Overrides Sub Finish()
        If Incoming.Count = 0 Then Exit Sub
        LastFrame.Clear()
        LastFrame.AddRange(Incoming)
    End Sub
End Class

''' <summary>The 4xDriver logic's registers.</summary>
Friend Class DriverLogic
    Inherits SerialDevice
    Private ReadOnly Regs(127) As Integer
    Private Bits, Header, Data As Integer
    Friend Overrides Sub Start()
        Bits = 0 : Header = 0 : Data = 0
    End Sub
    Friend Overrides Function Clock(ByVal mosi As Boolean) As Boolean
        Dim b As Integer = If(mosi, 1, 0)
        Bits += 1
        If Bits <= 8 Then
            Header = (Header << 1) Or b
            Return True
        End If
        Dim addr As Integer = Header And &H7F
        If (Header And &H80) <> 0 Then
            If Bits > 16 Then Return False
            Return ((Regs(addr And &HF) >> (16 - Bits)) And 1) <> 0
        End If
        If Bits <= 24 Then
            Data = (Data << 1) Or b
            If Bits = 24 Then Regs(addr) = Data
        End If
        Return True
    End Function
End Class
#End Region
