Imports System.IO

Public Class clsDigIO
#Region "Set by clsSequence when a new sequence is loaded"
    Public WithEvents UsbIO As clsUSBHardware 'Talks to the Virtual register Hardware
#End Region

    Const ErrModID As String = "clsDigIO: "

    Public KeepUserBusyFlag As Boolean 'when set the Hardware Drivers should ignore the UserBusyFlagfrom Sequence

    Public Event UserFeedbackChanged(ByRef laststatus As String, ByRef prg As Single)
    Public Event NotifyAlignmentMode(ByRef almode As Boolean) 'notifies overall status of alignment mode
    Public Event RaiseAbortFlag(ByRef DoAbort As Boolean) 'Called by Lower Layer
    Event HardwarePresentLog(ByRef data As Boolean, ByRef Reason As String) 'used only at Stat up and calibration mode

    'special Logging of Command line of Hardware changes issued at post installation
    Dim EnableCommandLog As Boolean
    Dim CommandLogOverwrite As Boolean
    Dim CommandLogFile(1) As String
    Dim CommandLogFileIDx As Short
    'System Information read from the present GUI configuration


    Public NIMotionVersion As Integer '  1 = Original or Recycled 2 = expanded  3 = Error  This var is set in clsHardware (Global time stamp in V.2.3.2)
    Public BoardInterfaceType As Short '0 = PP, 1 = SD_Card
    Public Enum InterfaceBoardtype As Short
        PP = 0
        USBIO = 1
    End Enum


    'Serial Bus Id's
    Const Driverx4AlteraAddress As Short = 13
    ' Series Bus Simulator Values
    Dim SerRegImage(255) As Integer
    Public CurrentUser As String
    Dim mvarUserFeedback As String
    Public SupressHardwareErrors As Boolean
    Public SuspendAll As Short 'Used To suspend a hardware operation Called By clsSequence during Abort

    Private _NewBoardType As Boolean
#Region "Status Logging utilities"
    Public Sub LogCommand(ByRef RecordEntry As String)
        Dim filetowrite As StreamWriter = Nothing
        'Command log writer
        If EnableCommandLog Then
            If CommandLogOverwrite Then
                filetowrite = New StreamWriter(CommandLogFile(CommandLogFileIDx), False)
                CommandLogOverwrite = False
            Else
                filetowrite = New StreamWriter(CommandLogFile(CommandLogFileIDx), True)
            End If
            myWriteline(filetowrite, CStr(Today), CStr(TimeOfDay), ", " & RecordEntry)
            filetowrite.Close()
            Dim CmdLogFile As New FileInfo(CommandLogFile(CommandLogFileIDx))
            If (CmdLogFile.Length > 500000) Then
                ' Alternates between the two log files once the current one passes 500000 bytes;
                ' the next entry then overwrites the other file, so at most two files are kept.
                CommandLogFileIDx = CShort(CommandLogFileIDx + 1) Mod 2
                CommandLogOverwrite = True
            End If
        End If

    End Sub

#End Region

    Private Sub UsbIO_HardwarePresentLog(ByRef data As Boolean, ByRef Reason As String) Handles UsbIO.HardwarePresentLog
        RaiseEvent HardwarePresentLog(data, Reason)

    End Sub

    Private Sub UsbIO_NotifyAlignmentMode(ByRef almode As Boolean) Handles UsbIO.NotifyAlignmentMode
        RaiseEvent NotifyAlignmentMode(almode)
    End Sub

    Private Sub UsbIO_RaiseAbortFlag(ByRef DoAbort As Boolean) Handles UsbIO.RaiseAbortFlag
        ' SuspendAll becomes 1 on abort and 0 when the abort is cleared.
        SuspendAll = IIf(DoAbort = True, 1, 0)
        RaiseEvent RaiseAbortFlag(DoAbort)
    End Sub

#Region "Transmission of Status between classes"
    ' Send info to the user through its prefered logging system
    Public WriteOnly Property ProgressFeedback() As Single
        Set(ByVal newvalue As Single)
            RaiseEvent UserFeedbackChanged(mvarUserFeedback, newvalue)

        End Set

    End Property

    Public Property UserFeedback() As String
        Get
            UserFeedback = mvarUserFeedback
        End Get
        Set(ByVal newvalue As String)
            mvarUserFeedback = newvalue

            ' Setting new text reports progress 0.
            RaiseEvent UserFeedbackChanged(mvarUserFeedback, 0)
        End Set
    End Property
#End Region

    Public Property NewBoardType() As Boolean
        Get
            NewBoardType = _NewBoardType
        End Get
        Set(ByVal Value As Boolean)
            _NewBoardType = Value
        End Set
    End Property

    Public Sub Reset_Renamed(Optional ByRef ResetOn As Boolean = True)

        UsbIO.Reset_Renamed(ResetOn)
    End Sub

    Public Sub SetRegBits(ByVal RegAddr As Short, ByVal RegMask As Integer, ByVal RegData As Integer)

        UsbIO.SetRegBits(RegAddr, RegMask, RegData)
    End Sub

    ''' <summary>
    ''' Dnport and CLKport are not used; only bitlen and data are passed on.
    ''' </summary>
    Public Sub SerialWrite(ByRef Dnport As Short, ByRef CLKport As Short, ByRef bitlen As Short, ByVal data As Integer)

        UsbIO.SerialWrite(bitlen, data)

    End Sub

    Public Function SerialRead(ByRef UpPort As Short, ByRef CLKport As Short, ByRef bitlen As Short) As Short

        Return UsbIO.SerialRead(bitlen)

    End Function

    Public Sub Driver4xAlteraSetRegBits(ByRef Addr As Integer, ByRef mask As Integer, ByRef BitVal As Integer)

        ' Read-modify-write on the cached image: bits in mask are cleared, then BitVal is ORed in
        ' as given, so any BitVal bits outside mask are set as well.
        SerRegImage(Addr) = SerRegImage(Addr) And (Not (mask))
        SerRegImage(Addr) = SerRegImage(Addr) Or BitVal
        Driver4xAlteraSetRegWord(Addr, SerRegImage(Addr))


    End Sub

    Public Sub Driver4xAlteraSetRegWord(ByRef Addr As Integer, ByRef BitVal As Integer)
        Dim i As Short
        Dim buf(31) As Byte

        SerRegImage(Addr) = BitVal

        'Set RDregister command
        buf(0) = &H0
        For i = 1 To 7
            ' Shift binds looser than subtraction, so this is 1 << (7 - i): address bits 6..0 go
            ' into buf(1..7), most significant first, after the write marker 0 in buf(0). For
            ' example, Addr 5 sets buf(5) and buf(7).
            If Addr And 1 << 7 - i Then buf(i) = 1
        Next i

        'Send data word
        For i = 0 To 15
            ' The 16-bit word fills buf(8..23), most significant bit first; buf(24..31) stay zero
            ' as trailing padding.
            If BitVal And 1 << 15 - i Then buf(8 + i) = 1
        Next i


        For i = 24 To 31
            buf(i) = 0
        Next i

        ' Selects device 13 in the low nibble of register 2, then drives flag 0x10 of register
        ' 0x22 low, high, and low again around the transfer, so each transfer starts and ends with
        ' the flag cleared.
        UsbIO.SetRegBits(2, &HFS, Driverx4AlteraAddress)    ' Hardware
        UsbIO.SetRegBits(&H22S, &H10S, 0)                   ' Reset Flag
        UsbIO.SetRegBits(&H22S, &H10S, &H10S)               ' Clock Data
        UsbIO.SerialWriteBuffer(buf)                        ' Load Data if Clocked by MCLK
        UsbIO.SetRegBits(&H22S, &H10S, 0)                   ' Reset Flag

    End Sub

    Public Function Driver4xAlteraGetRegBits(ByRef Addr As Integer, ByRef mask As Integer) As Integer

        Driver4xAlteraGetRegBits = Driver4xAlteraGetRegWord(Addr) And mask
    End Function

    Public Sub InitAxis()

        UsbIO.InitAxes()
    End Sub

    Public Function Driver4xAlteraGetRegWord(ByRef Addr As Integer) As Integer
        Dim tmp As Integer
        Dim i As Short
        Dim buf1(7) As Byte
        Dim buf2(7) As Byte

        'If SD Card Being used and it is reading
        If Addr And &H10I Then

            'Build command
            buf1(0) = &H1
            For i = 1 To 7
                If Addr And 1 << 7 - i Then buf1(i) = 1
            Next i
            UsbIO.SetRegBits(2, &HFS, Driverx4AlteraAddress)    ' Hardware
            UsbIO.SetRegBits(&H22S, &H10S, 0)                   ' Reset Flag
            UsbIO.SetRegBits(&H22S, &H10S, &H10S)               ' Clock Data
            UsbIO.SerialWriteBuffer(buf1)                       ' Load Data if Clocked by MCLK
            UsbIO.SerialReadBuffer(buf2)                        ' Pick up returning characters
            UsbIO.SetRegBits(&H22S, &H10S, 0)                   ' Reset Flag

            'Get data word
            tmp = 0
            For i = 0 To 7
                ' Rebuilds an 8-bit value, MSB first, so reads return 0..255 even though writes
                ' send 16 bits. For example, 1,0,0,0,0,0,0,1 gives 129.
                If buf2(i) Then tmp = tmp Or 1 << 7 - i
            Next i
        Else
            tmp = SerRegImage(Addr)
        End If

        Driver4xAlteraGetRegWord = tmp

    End Function

    Private Sub UsbIO_UserFeedbackChanged(ByRef newUserFeedback As String) Handles UsbIO.UserFeedbackChanged
        UserFeedback = newUserFeedback
    End Sub

End Class
