' Drives a USB digital I/O breakout board through usbUCOM: valve outputs, per-axis low-power bits,
' a bit-banged serial line, vacuum sense inputs and the safety status. Writes go through
' SetRegBits, which edits a 16-slot shadow copy of the write registers (RegImg) and then sends the
' whole word with SetRegister, so bits outside the mask keep their last written value. Reads go
' straight to the board through GetRegister and GetRegBits. Initialize must run first, because it
' creates the usbUCOM instance the register calls use. CheckSafetyStatus and ProcessSafetyProblem
' read the same safety bits and share LastReadServiceMode, so NotifyAlignmentMode fires only when
' the alignment state changes.
Option Explicit On
Imports System.Runtime.InteropServices


''' <summary>
''' Exposes the class to COM with an automatically generated dual interface, so COM clients can call
''' its public members as well as .NET code.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual), ComVisible(True)> _
Public Class clsUSBHardware
    ''' <summary>
    ''' Module prefix passed to ExceptionHandler so that logged errors name this class.
    ''' </summary>
    Private Const ErrModID As String = "clsUSBHardware: "
    Private lPresent As Boolean
    ''' <summary>
    ''' Holds the last value written to each register, indexed by the low four bits of the register
    ''' address (0–15). RegImage and Valve read from here, not from the board.
    ''' </summary>
    Private RegImg(15) As Integer

    ''' <summary>
    ''' Write register 0: all 16 bits are valve outputs, one per valve index.
    ''' </summary>
    Enum WR0 As Integer
        Addr = 0
        VLV = 2 ^ 16 - 1
    End Enum

    ''' <summary>
    ''' Write register 1 layout: Sgnl is bits 0–3 (15), lpwr is bits 4–7 (255-15 = 240), bits 8–11
    ''' are single flags, and SCont is what remains, 65535-2048-1024-512-256-240-15 = 61440, which
    ''' is bits 12–15.
    ''' </summary>
    Enum WR1 As Integer
        Addr = 1
        'Axis Select, Limit Sns Polarity, Homing Sns Inversion
        Sgnl = 2 ^ 4 - 1
        lpwr = (2 ^ 8 - 1) - Sgnl
        FDEN = 2 ^ 8
        vcen = 2 ^ 9
        vchigh = 2 ^ 10
        vcinv = 2 ^ 11
        SCont = (2 ^ 16 - 1) - vcinv - vchigh - vcen - FDEN - lpwr - Sgnl
    End Enum

    Enum WR2 As Integer
        Addr = 2
        'Servo Input IDX, Interrupt Enable, 
        SIAddr = 2 ^ 4 - 1
        SIEN = 2 ^ 4
        INSCInv = 2 ^ 5
        ExSNInv = 2 ^ 6
        ''' <summary>
        ''' 256+128 = 384, so SIMode is a two-bit field in bits 7 and 8.
        ''' </summary>
        SIMode = 2 ^ 8 + 2 ^ 7
        'Safety Alarm Select, Safe-One Dn
        DiagSCP = 2 ^ 9
        DiagSDDn = 2 ^ 10
    End Enum

    Enum WR4 As Integer
        Addr = 4
        dt = 2 ^ 0
    End Enum

    ''' <summary>
    ''' Write register 5: bit 0 is the reset line driven by Initialize, InitAxes and Reset_Renamed.
    ''' </summary>
    Enum WR5 As Integer
        Addr = 5
        Rst = 2 ^ 0
        LFEn = 2 ^ 1
    End Enum

    ''' <summary>
    ''' Read register 0: SFStat is the low six bits (0–63) tested by the safety routines. SStat is
    ''' 65535-1023 = 64512, which is bits 10–15.
    ''' </summary>
    Enum Rd0 As Integer
        Addr = 0
        SFStat = 2 ^ 6 - 1
        CPPosL = 2 ^ 8
        CPPosH = 2 ^ 9

        ' Inputs Status
        SStat = (2 ^ 16 - 1) - (2 ^ 10 - 1)
    End Enum

    Enum RD1 As Integer
        Addr = 1
        Sns = 2 ^ 16 - 1
    End Enum

    Enum RD3 As Integer
        Addr = 3
        SDUpXX = 2 ^ 16 - 1
    End Enum

    ''' <summary>
    ''' Read register 4 shares address 4 with WR4. Bit 15 (SoftRes) is the ready/EMO indicator
    ''' tested by Initialize and the safety routines, and VLVx is 32767-255 = 32512, which is bits
    ''' 8–14.
    ''' </summary>
    Enum RD4 As Integer
        Addr = 4
        SDUp = 2 ^ 0
        VLVx = (2 ^ 15 - 1) - (2 ^ 8 - 1)
        SoftRes = 2 ^ 15
    End Enum

    ''' <summary>
    ''' Created by Initialize. Every register call dereferences it, except the buffer routines,
    ''' which first check Present.
    ''' </summary>
    Private USB As usbUCOM

    Public Event NotifyAlignmentMode(ByRef almode As Boolean)
    Public Event RaiseAbortFlag(ByRef DoAbort As Boolean)
    Public Event HardwarePresentLog(ByRef data As Boolean, ByRef Reason As String)
    Public InterlockDesign As Boolean


    ''' <summary>
    ''' Implicit numbering gives eeSN 2 and eeRev 3.
    ''' </summary>
    Enum UsbHDWEE
        eeID = 0
        eeCRC = 1
        eeSN
        eeRev
    End Enum

    Public Event UserFeedbackChanged(ByRef newUserFeedback As String)
    ''' <summary>
    ''' Last alignment state seen: 0 before any reading, 2 when status bit 3 is low, and 1 when it
    ''' is high. The event is raised only when the new state differs.
    ''' </summary>
    Private LastReadServiceMode As Byte = 0

    ''' <summary>
    ''' Returns the shadow value last written, not a fresh hardware read. An idx outside 0–15 throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Default ReadOnly Property RegImage(ByVal idx As Short) As Integer
        Get
            RegImage = RegImg(idx)
        End Get
    End Property
    Property Present() As Boolean
        Get
            Present = lPresent
        End Get
        Set(ByVal Value As Boolean)
            lPresent = Value
        End Set
    End Property
    ''' <summary>
    ''' RealAxis 0 selects all four axes (mask 15), and 1–4 select one bit each (for example, axis 3
    ''' gives 4). Values of 5 or more leave the mask at 0, so nothing changes. The mask is shifted
    ''' by PosToLowest(WR1.lpwr) and limited to lpwr bits 4–7. True sets those bits and False clears
    ''' them, and all other WR1 bits keep their shadow values.
    ''' </summary>
    WriteOnly Property LowPowerMode(ByVal RealAxis As Short) As Boolean  '4xDriver Power Save
        Set(ByVal Value As Boolean)
            Dim axis As Integer
            If RealAxis = 0 Then
                axis = 15
            ElseIf RealAxis < 5 Then
                axis = 2 ^ (RealAxis - 1)
            End If
            If Value = True Then
                SetRegBits(WR1.Addr, WR1.lpwr And (axis << PosToLowest(WR1.lpwr)), (axis << PosToLowest(WR1.lpwr)))
            Else
                SetRegBits(WR1.Addr, WR1.lpwr And (axis << PosToLowest(WR1.lpwr)), Nothing)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Get reports bit ValveIDX of the WR0 shadow through CLogic, so it reflects what was last
    ''' commanded. Set changes only that bit: ValveIDX 3 with a nonzero Value uses mask 8 and data
    ''' 8, and with Value 0 it uses mask 8 and data 0.
    ''' </summary>
    Property Valve(ByVal ValveIDX As Short) As Short
        Get
            Valve = CLogic((RegImage(WR0.Addr) And (2 ^ ValveIDX)) <> 0)
        End Get
        Set(ByVal Value As Short)
            SetRegBits(CType(WR0.Addr, Short), WR0.VLV And CType(2 ^ ValveIDX, Integer), CType(IIf(Value <> 0, 2 ^ ValveIDX, 0), Integer))
        End Set
    End Property

    ''' <summary>
    ''' Creates a new usbUCOM and, if a board answers, writes the WR5 reset bit and tests RD4
    ''' SoftRes. While that bit reads 0, the user is prompted and the test repeats until it reads 1
    ''' or the prompt returns Cancel. The register is then cleared, and a board that never reported
    ''' ready is marked not present.
    ''' </summary>
    Public Sub Initialize(ByVal sDriverName As String)
        'Initializes the USB Communication
        Dim lhwok As Boolean
        USB = New usbUCOM
        USB.Initialize(sDriverName)
        lPresent = USB.Present

        If lPresent Then

            RaiseEvent UserFeedbackChanged("USB Digital IO Found " & USB.DriverName)
            ' Starts at 0, so when the first test passes the loop ends without any prompt.
            Dim MsgboxResult As Integer
            Do
                SetRegister(WR5.Addr, WR5.Rst)
                lhwok = (GetRegBits(RD4.Addr, RD4.SoftRes) <> 0)
                If lhwok = False Then
                    MsgboxResult = CInt(MsgBox("USB Breakout Board is not powered up", MsgBoxStyle.Critical Or MsgBoxStyle.OkCancel Or MsgBoxStyle.YesNo))
                End If
            Loop While lhwok = False And MsgboxResult <> vbCancel
            ' Writes 0 to the whole of WR5 through SetRegister, which also zeroes its shadow slot,
            ' not only the reset bit.
            SetRegister(WR5.Addr, 0)
            If lhwok = False Then
                lPresent = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' On a little-endian machine only the low 16 bits of data are sent, so 65535 goes out as Short
    ''' -1. The full Integer is stored in shadow slot RegAddr And 15, which means address 36 shares
    ''' slot 4 with WR4.
    ''' </summary>
    Public Sub SetRegister(ByVal RegAddr As Short, ByRef data As Integer)
        Dim SingleData As Short
        SingleData = BitConverter.ToInt16(BitConverter.GetBytes(data), 0)
        USB.SingleWrite(RegAddr, SingleData)
        RegImg(CType(RegAddr, Integer) And (2 ^ 4 - 1)) = data
    End Sub

    ''' <summary>
    ''' Read-modify-write on the shadow: clears the mask bits, ORs in data, then writes the result.
    ''' Data is not limited by mask, so any extra bits in data are set too. Example: shadow 243
    ''' (0xF3), mask 240, data 32 gives 3 Or 32 = 35 (0x23).
    ''' </summary>
    Public Sub SetRegBits(ByVal RegAddr As Short, ByVal mask As Integer, ByVal data As Integer)
        Dim mRegAddr As Short = CType(RegAddr And (2 ^ 4 - 1), Short)
        RegImg(mRegAddr) = RegImg(mRegAddr) And Not mask
        RegImg(mRegAddr) = RegImg(mRegAddr) Or data
        SetRegister(RegAddr, RegImg(mRegAddr))
    End Sub


    ''' <summary>
    ''' Turns the signed 16-bit read into an unsigned 0–65535 value, so masks that include bit 15
    ''' work. For example, a read of -1 gives (0xFFFF And 0x7FFF) Or 0x8000 = 65535.
    ''' </summary>
    Public Function GetRegister(ByVal RegAddr As Short) As Integer
        Dim SingleData As Short
        Dim PosVal As Integer
        USB.SingleRead(RegAddr, SingleData)
        If (SingleData And &H8000S) <> 0 Then
            PosVal = (SingleData And &H7FFF) Or &H8000
            Return PosVal
        End If
        Return SingleData And &H7FFF
    End Function

    ''' <summary>
    ''' Reads the board on every call, keeps only the mask bits, and shifts them down by
    ''' PosToLowest(mask).
    ''' </summary>
    Public Function GetRegBits(ByVal RegAddr As Short, ByVal mask As Integer) As Integer
        Return (GetRegister(RegAddr) And mask) >> PosToLowest(mask)
    End Function


    ''' <summary>
    ''' Pulses the reset bit with two writes, set and then clear. Other WR5 bits are resent from the
    ''' shadow.
    ''' </summary>
    Public Sub InitAxes()
        SetRegBits(WR5.Addr, WR5.Rst, 1)
        SetRegBits(WR5.Addr, WR5.Rst, 0)
    End Sub

    ''' <summary>
    ''' Reads all 16 RD1 inputs live. A negative SenseIDX returns the whole word as a signed Short,
    ''' because the hex round trip parses 0xFFFF as -1. Indexes 0–15 return one bit through CLogic.
    ''' </summary>
    Public Function VacuumSense(ByRef SenseIDX As Short) As Short
        Dim UsbDataParsed As Integer
        Static LastUsbData As String
        UsbDataParsed = GetRegBits(RD1.Addr, RD1.Sns)
        ' LastUsbData is Static, so it keeps the last word as hex text across calls.
        If LastUsbData <> Hex(UsbDataParsed) Then
            LastUsbData = Hex(UsbDataParsed)
        End If
        If SenseIDX < 0 Then
            Return Short.Parse(Hex(UsbDataParsed), Globalization.NumberStyles.HexNumber)
        ElseIf SenseIDX = 15 Then
            Return CType(CLogic((UsbDataParsed And (2 ^ 15)) <> 0), Short)
        Else
            Return CType(CLogic((UsbDataParsed And 2 ^ SenseIDX) <> 0), Short)
        End If
    End Function

    ''' <summary>
    ''' Clocks out the low bitlen bits of data, most significant first, with one USB write per bit
    ''' on bit 0 of address 36 (shadow slot 4). Example: bitlen 4 and data 10 use masks 8, 4, 2, 1
    ''' and output 1, 0, 1, 0. Bitlen 0 writes nothing. Exceptions go to ExceptionHandler instead of
    ''' the caller.
    ''' </summary>
    Public Sub SerialWrite(ByRef bitlen As Short, ByVal data As Integer)
        Try
            Dim bitidx As Short
            Dim valout As Integer
            Dim Mask As Integer
            ' Counter of shifts
            Mask = 2 ^ bitlen

            ' Serially clock out a WORD to the target device connected to our serial port/usb hw.
            For bitidx = 0 To bitlen - 1
                ' Get the next bit
                Mask = Mask >> 1
                valout = CType(IIf((data And Mask) <> 0, WR4.dt, 0), Integer)
                SetRegBits(36, WR4.dt, valout)
            Next bitidx
        Catch ex As Exception
            ExceptionHandler("SerialWrite", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Always samples bit 0 of address 36 eight times, and the first sample becomes bit 7. Samples
    ''' 1,0,0,0,0,0,0,1 give 128+1 = 129.
    ''' </summary>
    Public Function SerialRead(ByRef bitlen As Short) As Short
        Dim bitidx As Short
        Dim Mask As Short
        Dim valout As Short
        Dim valin As Short

        ' Counter of shifts
        Mask = 2 ^ 8
        For bitidx = 0 To 7
            valin = CType(GetRegBits(36, WR4.dt), Short)
            Mask = CType(Mask >> 1, Short)

            ' Load next bit from serial port dtin
            If valin <> 0 Then
                valout = CType(valout Or Mask, Short)
            End If
        Next bitidx

        Return valout
    End Function

    ''' <summary>
    ''' Reads SFStat once and reports through events. If SoftRes (bit 15 of address 4) is set, only
    ''' the abort is raised. Otherwise, with InterlockDesign, bit 3 drives alignment mode and bit 2
    ''' raises the abort; without it, a high bit 3 shows the emergency-switch messages. The
    ''' HardwarePresentLog argument is only cleared.
    ''' </summary>
    Public Function CheckSafetyStatus(ByRef HardwarePresentLog As String) As Short
        'The function will crash selected operation and perform necessary error handling
        ' if any of the hardware alarms are found to be active.
        Static gInSafetyCheck As Boolean
        Dim SafetyStatus As Integer
        Dim retval As Short = 0
        ' The Static flag makes a re-entrant call, such as one from a handler of an event raised
        ' here, skip the body and return 0. Finally clears the flag even after an exception.
        If gInSafetyCheck = False Then
            Try
                gInSafetyCheck = True
                HardwarePresentLog = ""
                SafetyStatus = GetRegBits(Rd0.Addr, Rd0.SFStat)
                If GetRegBits(WR4.Addr, RD4.SoftRes) <> 0 Then
                    RaiseEvent RaiseAbortFlag(True)
                Else
                    If InterlockDesign = True Then
                        ' Bit 3 low is treated as alignment mode (state 2) and bit 3 high as
                        ' normal (state 1).
                        If BitHigh(SafetyStatus, 2 ^ 3) = False Then
                            If LastReadServiceMode <> 2 Then
                                RaiseEvent NotifyAlignmentMode(True)
                            End If
                            LastReadServiceMode = 2
                        Else
                            If LastReadServiceMode <> 1 Then
                                RaiseEvent NotifyAlignmentMode(False)
                            End If
                            LastReadServiceMode = 1
                        End If
                        ' Example: SFStat 44 (bits 2, 3, 5) has bit 3 high, so state 1. Then 44
                        ' And 36 = 36, bit 2 is set, the abort is raised, and 36 is returned.
                        SafetyStatus = SafetyStatus And (2 ^ 2 + 2 ^ 5)

                        If BitHigh(SafetyStatus, 2 ^ 2) Or retval <> 0 Then
                            RaiseEvent RaiseAbortFlag(True)
                            SafetyStatus = SafetyStatus And (2 ^ 2 + 2 ^ 5)
                        End If
                    Else
                        If BitHigh(SafetyStatus, 2 ^ 3) Then
                            MsgBox("Emergency Switch was engaged - it is not possible to continue selected operation.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal)
                            MsgBox("Restart the Software.", MsgBoxStyle.SystemModal)
                            RaiseEvent HardwarePresentLog(False, "Emergency Switch was activated.")
                        End If
                    End If
                End If
            Catch ex As Exception
                ExceptionHandler("CheckSafetyStatus", ex, ErrModID)

            Finally
                CheckSafetyStatus = CType(SafetyStatus, Short)
                gInSafetyCheck = False
            End Try
        End If
        Return CType(SafetyStatus, Short)
    End Function

    Public Function BitHigh(ByVal regval As Integer, ByVal bitmask As Integer) As Boolean
        Return (regval And bitmask) <> 0
    End Function
    ''' <summary>
    ''' Blocks on gFrmWait until the user answers. First, if SoftRes is set, it polls until OK or
    ''' Cancel, enabling OK only after SoftRes clears. It then handles status bit 3 with bit 4 or
    ''' bit 1 (cover or service key), or else bit 2 (driver power). It returns 1 on OK, -1 on Cancel
    ''' (also raising HardwarePresentLog), and 0 when neither status case applies.
    ''' </summary>
    Public Function ProcessSafetyProblem(ByRef usrDescr As String, ByRef CurrentUser As String) As Short
        'crash calvelor process and display the next screen
        Dim SafetyCheck As Integer
        Dim Response As MsgBoxResult
        Dim ItemNotUpFlag As Boolean
        Dim retval As Short = 0
        If GetRegBits(WR4.Addr, RD4.SoftRes) <> 0 Then
            ' The form is closed at the end of each stage, so a disposed instance is replaced
            ' before reuse.
            If gFrmWait.IsDisposed Then
                gFrmWait = New frmWait
            End If
            Response = 0
            gFrmWait.UserMessage("EMO was pressed or power loss occured. Please release EMO when ready.", CurrentUser)
            gFrmWait.DisplayProgress = False
            gFrmWait.cmdOK.Enabled = False
            gFrmWait.TopMost = True
            gFrmWait.Show()
            While (Response <> MsgBoxResult.Ok And Response <> MsgBoxResult.Cancel)
                Response = gFrmWait.UserResponse
                ' DoEvents lets the form process clicks so that UserResponse can change. Each pass
                ' also re-reads SoftRes and writes the reset bit clear.
                Application.DoEvents()
                gFrmWait.cmdOK.Enabled = GetRegBits(WR4.Addr, RD4.SoftRes) = 0
                Reset_Renamed(False)
            End While
            If gFrmWait.IsDisposed = False Then
                gFrmWait.Close()
            End If
            If Response = MsgBoxResult.Cancel Then
                RaiseEvent HardwarePresentLog(False, "EMO Engaged / Power Loss.")
            End If
        End If

        SafetyCheck = GetRegBits(Rd0.Addr, Rd0.SFStat)
        ' 2^4+2^1 = 18 is one mask, so BitHigh is true if either bit 4 or bit 1 is set. For
        ' example, SFStat 10 (bits 1 and 3) enters this branch, although the wait below loops only
        ' on bit 4.
        If BitHigh(SafetyCheck, 2 ^ 3) And BitHigh(SafetyCheck, 2 ^ 4 + 2 ^ 1) Then
            If gFrmWait.IsDisposed Then
                gFrmWait = New frmWait
            End If
            Do
                Response = 0
                gFrmWait.UserMessage("Please close the cover or turn the service key.", CurrentUser)
                gFrmWait.DisplayProgress = False
                gFrmWait.cmdOK.Enabled = False
                gFrmWait.TopMost = True
                gFrmWait.Show()
                ' Waits while bits 3 and 4 are both high. Cancel ends the wait and also skips the
                ' OK loop, so the result is -1.
                Do While (Response <> MsgBoxResult.Cancel) And BitHigh(SafetyCheck, 2 ^ 3) And BitHigh(SafetyCheck, 2 ^ 4)
                    Response = gFrmWait.UserResponse
                    Application.DoEvents()
                    SafetyCheck = GetRegBits(Rd0.Addr, Rd0.SFStat)
                Loop
                gFrmWait.UserMessage("Click OK to restart 4xDriver.", CurrentUser)

                gFrmWait.cmdOK.Enabled = True
                gFrmWait.TopMost = True
                gFrmWait.cmdOK.Focus()
                ItemNotUpFlag = False
                ' While waiting for OK, bit 3 dropping raises alignment mode once. Bit 4 returning
                ' sets ItemNotUpFlag and restarts the whole cover prompt.
                Do While (Response <> MsgBoxResult.Ok And Response <> MsgBoxResult.Cancel)
                    Response = gFrmWait.UserResponse
                    Application.DoEvents()

                    SafetyCheck = GetRegBits(Rd0.Addr, Rd0.SFStat)

                    If BitHigh(SafetyCheck, 2 ^ 3) = False Then
                        If LastReadServiceMode <> 2 Then
                            RaiseEvent NotifyAlignmentMode(True)
                        End If
                        LastReadServiceMode = 2
                    Else
                        If BitHigh(SafetyCheck, 2 ^ 4) Then
                            ItemNotUpFlag = True
                            Exit Do
                        End If
                    End If
                Loop
            Loop While ItemNotUpFlag = True
            If gFrmWait.IsDisposed = False Then
                gFrmWait.Close()
            End If
            If Response = MsgBoxResult.Cancel Then
                RaiseEvent HardwarePresentLog(False, "Cover did not close.")
                retval = -1
            Else
                retval = 1
            End If
        ElseIf BitHigh(SafetyCheck, 2 ^ 2) Then
            If gFrmWait.IsDisposed Then
                gFrmWait = New frmWait
            End If
            Do
                Response = 0
                gFrmWait.UserMessage("Turn on the 4xDriver.", CurrentUser)
                gFrmWait.DisplayProgress = False
                gFrmWait.cmdOK.Enabled = False
                gFrmWait.TopMost = True
                gFrmWait.Show()
                Do While (Response <> MsgBoxResult.Cancel) And BitHigh(SafetyCheck, 2 ^ 5)
                    Response = gFrmWait.UserResponse
                    Application.DoEvents()
                    SafetyCheck = GetRegBits(Rd0.Addr, Rd0.SFStat)
                Loop
                If gFrmWait.IsDisposed Then
                    gFrmWait = New frmWait
                End If
                gFrmWait.cmdOK.Enabled = True
                gFrmWait.cmdOK.Focus()
                gFrmWait.UserMessage("4xDriver power input was disconnected or dipped below the allowed threshold." & vbNewLine & " Click OK to restart 4xDriver.", CurrentUser)
                ItemNotUpFlag = False
                Do While (Response <> MsgBoxResult.Ok And Response <> MsgBoxResult.Cancel)
                    Response = gFrmWait.UserResponse
                    Application.DoEvents()
                    SafetyCheck = GetRegBits(Rd0.Addr, Rd0.SFStat)
                    If BitHigh(SafetyCheck, 2 ^ 3) = False Then
                        If LastReadServiceMode <> 2 Then
                            RaiseEvent NotifyAlignmentMode(True)
                        End If
                        LastReadServiceMode = 2
                    Else
                        If BitHigh(SafetyCheck, 2 ^ 5) Then
                            ItemNotUpFlag = True
                            Exit Do
                        End If
                    End If
                Loop
            Loop While ItemNotUpFlag = True
            If gFrmWait.IsDisposed = False Then
                gFrmWait.Close()
            End If
            If Response = MsgBoxResult.Cancel Then
                RaiseEvent HardwarePresentLog(False, "4xDriver was turned off.")
                retval = -1
            Else
                retval = 1
            End If
        End If
        ' Stays 0 when neither status case applied, even if the SoftRes prompt was shown.
        ProcessSafetyProblem = retval

    End Function

    ''' <summary>
    ''' True sets WR5 bit 0 and False clears it. The other WR5 bits are resent from the shadow.
    ''' ProcessSafetyProblem calls this with False on every poll.
    ''' </summary>
    Public Sub Reset_Renamed(ByVal ResetOn As Boolean)
        If ResetOn Then
            SetRegBits(WR5.Addr, WR5.Rst, 1)
        Else
            SetRegBits(WR5.Addr, WR5.Rst, 0)
        End If
    End Sub

    ''' <summary>
    ''' Builds one word per byte from the WR4 shadow with only bit 0 changed (a nonzero byte sets
    ''' it), then sends them all in one burst to address 36. RegImg is not updated, so slot 4 keeps
    ''' its earlier value. Nothing happens when Present is False.
    ''' </summary>
    Public Sub SerialWriteBuffer(ByRef buf() As Byte)
        Dim ctr As Short
        Dim LocalBuf(UBound(buf)) As Short
        If Present() Then
            For ctr = 0 To UBound(buf)
                If buf(ctr) = 0 Then
                    LocalBuf(ctr) = CType(RegImg(WR4.Addr) And (Not WR4.dt), Short)
                Else
                    LocalBuf(ctr) = CType(RegImg(WR4.Addr) Or WR4.dt, Short)
                End If
            Next
            USB.BurstFifoWrite(36, LocalBuf)
        End If
    End Sub

    ''' <summary>
    ''' Burst-reads one word per element of buf from address 36 and stores bit 0 of each word as 0
    ''' or 1. Buf is left unchanged when Present is False.
    ''' </summary>
    Public Sub SerialReadBuffer(ByRef buf() As Byte)
        Dim ctr As Short
        Dim LocalBuf(UBound(buf)) As Short
        If Present() Then
            USB.BurstFifoRead(36, LocalBuf)
            For ctr = 0 To UBound(buf)
                If (LocalBuf(ctr) And RD4.SDUp) <> 0 Then
                    buf(ctr) = 1
                Else
                    buf(ctr) = 0
                End If
            Next
        End If
    End Sub
End Class
