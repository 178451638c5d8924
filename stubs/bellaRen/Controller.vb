' Stand-in for the bellaRen PZT stage controller and the stage's EEPROM, as 002_lanneVan's clsLanneVan drives them
' over the serial line. Frames (from clsLanneVan's comments): a read is A0, four address bytes low first, 55; the
' controller echoes A0 and the address, sends the register's four bytes low first, then 55. A write is A2, four
' address bytes, four value bytes, 55, and gets no reply. An address the controller does not keep is not echoed:
' it answers A0 55. Registers keep state: servo, range, position (a write moves the position and the sensor
' position), the stage EEPROM's ID, the basics block the controller read from the stage EEPROM, the active set in
' the controller's RAM, the full block read on request, and the re-read and match flags, which read 1 while the
' controller works after a write and 0 once it is done.
Public Class Controller
    ' Register addresses, as the callers use them.
    Public Const Servo As Integer = &H11831084
    Public Const Range As Integer = &H11831078
    Public Const Position As Integer = &H11831218
    Public Const SensorRead As Integer = &H11831334
    Public Const EeID As Integer = &H11831AEC
    Public Const EeBasics As Integer = &H1183E400
    Public Const EeReread As Integer = &H11829094
    Public Const RAMee As Integer = &H11831000
    Public Const EeRereadFull As Integer = &H1182903C
    Public Const RAMeeFull As Integer = &H11839000
    Public Const CmdSlot As Integer = &H11829004
    Public Const MemMove As Integer = &H11829028
    Public Const CtrlFilter As Integer = &H11831558
    Public Const SensorFeedback As Integer = &H1182900C
    Public Const MatchStagetoCont As Integer = &H11829010

    Private Const ReadPrefix As Byte = &HA0
    Private Const WritePrefix As Byte = &HA2
    Private Const Suffix As Byte = &H55
    ''' <summary>How long the controller works after a re-read or match request.</summary>
    Private Const BusyMs As Integer = 20

    ''' <summary>The stage's EEPROM (2560 bytes); Nothing when no stage is connected.</summary>
    Public Stage() As Byte
    ''' <summary>The basics block (44 bytes) the controller last read from the stage EEPROM.</summary>
    Public Basics(43) As Byte
    ''' <summary>The active set in the controller's RAM (36 bytes: the stage parameters, EEPROM bytes 4 to 39).</summary>
    Public Active(35) As Byte
    ''' <summary>The full block (2560 bytes) the controller last read from the stage EEPROM.</summary>
    Private ReadOnly Full(2559) As Byte

    Private ReadOnly Regs As New Dictionary(Of Integer, Integer)
    Private ReadOnly BusyUntil As New Dictionary(Of Integer, DateTime)
    Private ReadOnly Pending As New List(Of Byte)
    Private ReadOnly Gate As New Object
    Private Line As Pty
    Private Server As Threading.Thread
    Private Stopping As Boolean

    ''' <summary>A controller matched to a stage whose EEPROM carries stageId: it read the basics at power-up
    ''' and its active set holds that stage's parameters.</summary>
    Public Sub New(ByVal stageId As Integer)
        For Each a As Integer In {Servo, Position, SensorRead, EeReread, EeRereadFull, CmdSlot, MemMove, CtrlFilter,
                                  SensorFeedback, MatchStagetoCont}
            Regs(a) = 0
        Next
        Regs(Range) = 100
        Stage = StageEEPROM(stageId)
        Array.Copy(Stage, Basics, Basics.Length)
        Array.Copy(Stage, 4, Active, 0, Active.Length)
    End Sub

    ''' <summary>A stage EEPROM: the ID in bytes 0 to 3, parameters from it, the active set number 0 at byte 184,
    ''' the sum of bytes 0 to 39 in bytes 40 to 43 and the sum of bytes 0 to 2555 in the last four, low byte first.</summary>
    Public Shared Function StageEEPROM(ByVal stageId As Integer) As Byte()
        Dim ee(2559) As Byte
        For i As Integer = 4 To 2555
            ee(i) = CByte((stageId * 31 + i * 7) And 255)
        Next
        BitConverter.GetBytes(stageId).CopyTo(ee, 0)
        BitConverter.GetBytes(0).CopyTo(ee, 184)
        BitConverter.GetBytes(Sum(ee, 0, 40)).CopyTo(ee, 40)
        BitConverter.GetBytes(Sum(ee, 0, 2556)).CopyTo(ee, 2556)
        Return ee
    End Function

    Private Shared Function Sum(ByVal b() As Byte, ByVal first As Integer, ByVal count As Integer) As Integer
        Dim s As Integer = 0
        For i As Integer = first To first + count - 1
            s += b(i)
        Next
        Return s
    End Function

    ''' <summary>A register's value as the controller holds it now.</summary>
    Public Function Register(ByVal addr As Integer) As Integer
        SyncLock Gate
            Return BitConverter.ToInt32(ReadRegister(addr), 0)
        End SyncLock
    End Function

    ''' <summary>Serves frames on the line in a background thread until StopServing.</summary>
    Public Sub Serve(ByVal onLine As Pty)
        Line = onLine
        Server = New Threading.Thread(AddressOf Run) With {.IsBackground = True}
        Server.Start()
    End Sub

    Public Sub StopServing()
        Stopping = True
        Server.Join()
    End Sub

    Private Sub Run()
        Do Until Stopping
            Dim got() As Byte = Line.Receive(20)
            If got.Length > 0 Then
                Dim reply() As Byte
                SyncLock Gate
                    reply = Take(got)
                End SyncLock
                If reply.Length > 0 Then Line.Send(reply)
            End If
        Loop
    End Sub

    ''' <summary>Takes bytes from the line and returns the replies to every whole frame among them. Bytes outside a
    ''' frame, and a prefix whose frame does not end in the suffix, are dropped.</summary>
    Private Function Take(ByVal got() As Byte) As Byte()
        Dim reply As New List(Of Byte)
        Pending.AddRange(got)
        Do
            Do While Pending.Count > 0 AndAlso Pending(0) <> ReadPrefix AndAlso Pending(0) <> WritePrefix
                Pending.RemoveAt(0)
            Loop
            If Pending.Count = 0 Then Exit Do
            Dim size As Integer = If(Pending(0) = ReadPrefix, 6, 10)
            If Pending.Count < size Then Exit Do
            If Pending(size - 1) <> Suffix Then
                Pending.RemoveAt(0)
                Continue Do
            End If
            Dim addr As Integer = BitConverter.ToInt32(Pending.ToArray(), 1)
            If size = 6 Then
                If Known(addr) Then
                    reply.AddRange(Pending.GetRange(0, 5))
                    reply.AddRange(ReadRegister(addr))
                Else
                    reply.Add(ReadPrefix)
                End If
                reply.Add(Suffix)
            Else
                WriteRegister(addr, BitConverter.ToInt32(Pending.ToArray(), 5))
            End If
            Pending.RemoveRange(0, size)
        Loop
        Return reply.ToArray()
    End Function

    Private Function Known(ByVal addr As Integer) As Boolean
        Return Regs.ContainsKey(addr) OrElse addr = EeID OrElse InBlock(addr, EeBasics, Basics) OrElse
            InBlock(addr, RAMee, Active) OrElse InBlock(addr, RAMeeFull, Full)
    End Function

    Private Shared Function InBlock(ByVal addr As Integer, ByVal start As Integer, ByVal block() As Byte) As Boolean
        Return addr >= start AndAlso addr < start + block.Length
    End Function

    Private Function ReadRegister(ByVal addr As Integer) As Byte()
        If InBlock(addr, EeBasics, Basics) Then Return FromBlock(Basics, addr - EeBasics)
        If InBlock(addr, RAMee, Active) Then Return FromBlock(Active, addr - RAMee)
        If InBlock(addr, RAMeeFull, Full) Then Return FromBlock(Full, addr - RAMeeFull)
        If addr = EeID Then Return If(Stage Is Nothing, New Byte(3) {}, FromBlock(Stage, 0))
        If BusyUntil.ContainsKey(addr) AndAlso DateTime.UtcNow >= BusyUntil(addr) Then
            BusyUntil.Remove(addr)
            Regs(addr) = 0
        End If
        Return BitConverter.GetBytes(Regs(addr))
    End Function

    Private Shared Function FromBlock(ByVal block() As Byte, ByVal offset As Integer) As Byte()
        Dim four(3) As Byte
        For i As Integer = 0 To 3
            If offset + i < block.Length Then four(i) = block(offset + i)
        Next
        Return four
    End Function

    Private Sub WriteRegister(ByVal addr As Integer, ByVal value As Integer)
        If Not Regs.ContainsKey(addr) Then Exit Sub
        Regs(addr) = value
        Select Case addr
            Case Position
                Regs(SensorRead) = value
            Case EeReread
                If value <> 0 AndAlso Stage IsNot Nothing Then Array.Copy(Stage, Basics, Basics.Length)
            Case EeRereadFull
                If value <> 0 AndAlso Stage IsNot Nothing Then Array.Copy(Stage, Full, Full.Length)
            Case MemMove
                If value <> 0 Then Array.Copy(Full, 4, Active, 0, Active.Length)
        End Select
        If value <> 0 AndAlso (addr = EeReread OrElse addr = EeRereadFull OrElse addr = MatchStagetoCont) Then
            BusyUntil(addr) = DateTime.UtcNow.AddMilliseconds(BusyMs)
        End If
    End Sub
End Class
