Imports Quasi97
Imports System.Runtime.InteropServices

''' <summary>
''' Drives the interconnect board: 16 DAC channels, 16 relay switches, and the voice coil on, sign
''' and range bits in register 1. Every DAC write also resends the relay image.
''' </summary>
<ComVisible(True)> _
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class clsInterconnect
    Private Const ErrModID As String = "clsInterconnect"
#Region "interconnect EEPROM"
    ' DO NOT MODIFY EXISTING VALUES!  APPEND ONLY!
    Public Enum IntrCnctEE As Short
        brdID = 0        ' 0-based ALWAYS!!! 
        CRCField = 1
        BRDSN = 2
        bRDRev = 3
        DACSteps = 4
        VCNeuteral = 5
        vchigh = 6
        HighLED = 7
        LowLED = 8
    End Enum

#End Region

#Region "Public Declarations"

    ''' <summary>
    ''' VCOff must stay 0, because the setter treats any other value as a request to switch the coil
    ''' on.
    ''' </summary>
    Enum VCOnEnum As Byte
        VCOff = 0
        VCNeuteral
        vchigh = 2
    End Enum


    ''' <summary>
    ''' LED values double as DAC channel numbers, LED1 on channel 2 up to LED10 on channel 11.
    ''' LEDNum - 2 is the LED's switch bit and its DACImgVolt index.
    ''' </summary>
    Public Enum LEDEnum As Byte
        LED1 = 2
        LED2
        LED3
        LED4
        LED5
        LED6
        LED7
        LED8
        LED9
        LED10
    End Enum

#End Region
    Public Event RegisterEEPROM(doreg As Boolean, ByRef ee As EEPROM, eekey As String)

    ''' <summary>
    ''' DACImgVolt keeps the last nonzero voltage per LED slot (channel - 2), since SetDac skips storing 0. That
    ''' way a level can be restored after a switch has forced it to 0 V.
    ''' </summary>
    Private DacImg(15) As Short
    Private DACImgVolt(15) As Single
    Private Const DacRefV As Single = 1.25      'the Volt refernce for the DAC
    Private Const LEDCur12 As Single = 6.2 'the LED current at 12 Volts parallel
    Private Const LEDCurx As Single = 24.9  'The current im mA at one volt x 10
    Private Const VCDACFactor As Single = 1.25   'The current across R61 with one volt
    ' on the input to the buffer
    '         in mA / Volt on DAC
    Private Const DacADDR As Short = 8   ' the DAC's address

    ''' <summary>
    ''' One byte per switch. Switches 0 to 5 are stored active low (0 = on) and 6 to 15 active high.
    ''' GetSwitches turns this back into an on-mask.
    ''' </summary>
    Private SwitchImg(15) As Byte      'The state of the static Switches
    Public brdEEPROM As EEPROM
    Public Present As Boolean


    Public DigIO As clsDigIO


#Region "Control functions"
    ''' <summary>
    ''' Presence needs both a good EEPROM read and the board ID "Intrcnct". The DACs are zeroed and
    ''' the coil switched off even when the board is not found.
    ''' </summary>
    Public Sub Initialize(ByRef ldigio As clsDigIO)
        Dim k As Short
        DigIO = ldigio
        InitDefaultEEPROM()
        brdEEPROM.EEReceive(False)
        If (brdEEPROM.Initialized = EEPROM.eeInit.EEINITSUCCESS) AndAlso (brdEEPROM.EEGetReadField(IntrCnctEE.brdID) = "Intrcnct") Then
            ' read EEPROM at's initialization sucessful
            ' the read returned  an affirmative response and it is an interconnect board
            ' let's add a EEImage for read and write
            brdEEPROM.EEImageCopyReadToWrite()
            Present = True
            DigIO.UserFeedback = "InterConnect Board Found " + brdEEPROM.EEGetField(IntrCnctEE.BRDSN) + " " + brdEEPROM.EEGetField(IntrCnctEE.bRDRev)
        Else
            Present = False
            DigIO.UserFeedback = "InterConnect Board Not Found"
        End If
        For k = 0 To 15
            SetDac(k, 0)
        Next k
        Me.VoiceCoil = VCOnEnum.VCOff
    End Sub
    Private mvarVoiceCoilOn As VCOnEnum
    Public Property VoiceCoil() As VCOnEnum
        Get
            VoiceCoil = mvarVoiceCoilOn
        End Get
        Set(ByVal Value As VCOnEnum)
            ' While SuspendAll is set nothing is written, and the remembered state is not updated
            ' either.
            If DigIO.SuspendAll <> 0 Then Exit Property
            Dim onthis As Short = 1
            Dim VCSign As Short
            Dim VCHigh As Short
            If Value = VCOnEnum.VCOff Then
                onthis = 0
            ElseIf Value = VCOnEnum.VCNeuteral Then
                ' The sign of the stored maximum picks the polarity. A negative value, like the
                ' default -300, sets bit 2048.
                VCSign = CType(IIf(brdEEPROM.EEGetField(IntrCnctEE.VCNeuteral) < 0, 1, 0), Short)
            ElseIf Value = VCOnEnum.vchigh Then
                VCSign = CType(IIf(brdEEPROM.EEGetField(IntrCnctEE.vchigh) < 0, 1, 0), Short)
                VCHigh = 1
            End If
            ' For VCOff, VCSign and VCHigh stay 0, so all three bits end up cleared.
            DigIO.SetRegBits(1, 2048, 2048 * VCSign)
            DigIO.SetRegBits(1, 1024, 1024 * VCHigh)
            DigIO.SetRegBits(1, 512, 512 * onthis)
            mvarVoiceCoilOn = Value
        End Set
    End Property


    'sets up the default EEPROM image of the interconnect board
    Public Sub InitDefaultEEPROM()
        Try
            brdEEPROM = New EEPROM
            With brdEEPROM
                .ID = "Interconnect Board"
                .DigIO = DigIO
                ' On USBIO the serial bit numbers and address are zero. Other interfaces reach
                ' this EEPROM at address 3 with chip select on bit 16.
                If DigIO.BoardInterfaceType = clsDigIO.InterfaceBoardtype.USBIO Then
                    .InvertSDEN = False
                    .CSBit = 0
                    .SCKBit = 0
                    .SIBit = 0
                    .SOBit = 0
                    .EEAddr = 0
                Else
                    .EEAddr = 3
                    .CSBit = 16
                    .SIBit = 1
                    .SOBit = 1
                End If

                ' Item order must match IntrCnctEE, since fields are read by that index.
                .AddItem("Board ID", "Intrcnct")
                .AddItem("CRC", "0")
                .AddItem("Serial Number", "00000")
                .AddItem("Revision", "A-A")
                .AddItem("DAC Steps", "4096")
                .AddItem("Max VCNeuteral (mA)", "-300")
                .AddItem("Max VCHigh (mA)", "400")
                .AddItem("MAX High LED (mA)", "100")
                .AddItem("MAX Low LED (mA)", "25")

                .CRCField = 1
            End With
            RaiseEvent RegisterEEPROM(True, brdEEPROM, brdEEPROM.ID)
        Catch ex As Exception
            Call ExceptionHandler("InitDefaultEEPROM", ex, ErrModID)
        End Try
    End Sub
#End Region

#Region "DAC Control"

    ''' <summary>
    ''' Builds an 80-bit frame, one byte per bit. Bytes 0 to 15 carry the switches, switch k at byte
    ''' 15 - k. Channels 8 to 15 use the 20-bit slot at byte 24 and channels 0 to 7 the one at byte
    ''' 56; the other slot stays zero.
    ''' </summary>
    Public Sub SetDac(Ch As Short, ByRef DataVal As Single)
        'estimate MIMIC the behavior of a DAC

        Dim ch1 As Byte
        Const SwitchDataLength = 80
        ' Max driv is to thousand
        Dim DriveData(SwitchDataLength - 1) As Byte
        If Ch < 0 Then Ch = CType(Math.Abs(Ch), Short)
        If Ch > 15 Then Exit Sub
        If DigIO.UsbIO Is Nothing Then
            'not set
            Exit Sub
        End If
        Try

            For ch1 = 0 To 15
                DriveData(15 - ch1) = SwitchImg(ch1)
            Next ch1
            Dim dualf4 As Short
            Dim FullV As Short
            Dim pV As Single

            Dim cmd As Short = 3
            'dac 1
            pV = DataVal
            ' Code = volts * (steps - 1) / 1.25. For example, 0.625 V with 4096 steps gives
            ' 2047.5, which rounds to 2048. A result beyond the Short range raises into the catch
            ' below.
            FullV = CType(pV * Math.Abs(brdEEPROM.EEGetField(IntrCnctEE.DACSteps) - 1) / DacRefV, Short)
            If Ch > 7 Then dualf4 = 24 Else dualf4 = 56

            For ch1 = 0 To 3           ' load up the command
                If (cmd And (1 << ((3 - ch1) Mod 16))) <> 0 Then DriveData(dualf4 + ch1) = 1
            Next ch1
            For ch1 = 4 To 7 ' load up the address
                If ((Ch Mod 8) And (1 << ((7 - ch1) Mod 16))) <> 0 Then DriveData(dualf4 + ch1) = 1
            Next ch1
            For ch1 = 8 To 19  ' Load up the value
                If (FullV And (1 << ((19 - ch1) Mod 16))) <> 0 Then DriveData(dualf4 + ch1) = 1
            Next ch1

            ' The address goes on register 2 bits 0 to 3 before strobe bit 16 is raised. Both are
            ' cleared in reverse order after the write.
            DigIO.SetRegBits(2, 15, DacADDR)
            DigIO.SetRegBits(2, 16, 16)

            DigIO.UsbIO.SerialWriteBuffer(DriveData)
            DigIO.SetRegBits(2, 16, 0)
            DigIO.SetRegBits(2, 15, 0)
            DacImg(Ch) = FullV
            If DataVal <> 0 AndAlso Ch >= 2 Then DACImgVolt(Ch - 2) = DataVal
        Catch ex As Exception
            Call ExceptionHandler("InitDefaultEEPROM", ex, ErrModID)
        End Try
    End Sub


    ''' <summary>
    ''' Percent is clamped to 0..100 and mapped onto 0..1.25 V, so 40% gives 0.5 V. Before revision
    ''' C the level is stored and only sent if the LED's switch is on.
    ''' </summary>
    Public Sub SetLEDCurrent(ByRef LEDNum As LEDEnum, PercentofFull As Single)
        'Sets the LEDs based on PercentofFull 
        'LEDNum provides the LED number
        'PercentofFull provides the percent of full scale to set the LED at
        Dim DACVolt As Single
        Dim wasC As Boolean = UCase(GetFabRev(brdEEPROM.EEGetField(IntrCnctEE.bRDRev))) >= "C"

        If PercentofFull > 100 Then
            PercentofFull = 100
        End If
        If PercentofFull < 0 Then
            PercentofFull = 0
        End If
        'get the voltage for DAC
        DACVolt = DacRefV * (PercentofFull / 100)
        If Not wasC Then
            DACImgVolt(LEDNum - 2) = DACVolt
            If (GetSwitches() And (1 << (LEDNum - 2))) Then SetDac(LEDNum, DACVolt)
        Else
            SetDac(LEDNum, DACVolt)
        End If
    End Sub

    ''' <summary>
    ''' Volts = percent/100 * |max mA|/1000 * 1.25, so 50% of the default -300 mA gives 0.1875 V on
    ''' channel 0. The sign is ignored here, because polarity comes from VoiceCoil.
    ''' </summary>
    Public Sub SetVCCurrent(ByRef CurPerCent As Single, Optional ByRef SetVCHigh As Boolean = False)
        'set the Voice Coil Current to a level between 0 and VCmaxCur
        Const ErrModID As String = "SetVCCurrent"
        Dim DACVolt As Single
        Dim VCMaxCur As Single
        If SetVCHigh Then
            VCMaxCur = (Math.Abs((Single.Parse(brdEEPROM.EEGetField(IntrCnctEE.vchigh))))) / 1000
            DACVolt = (CurPerCent / 100) * (VCMaxCur) * VCDACFactor
            SetDac(1, DACVolt)
        Else
            VCMaxCur = (Math.Abs((Single.Parse(brdEEPROM.EEGetField(IntrCnctEE.VCNeuteral))))) / 1000
            DACVolt = (CurPerCent / 100) * (VCMaxCur) * VCDACFactor
            SetDac(0, DACVolt)
        End If
    End Sub

#End Region
#Region "Switches"
    'sets the Relay switches into being off or on depending on the bits set in mustOn and mustOff
    Public Sub SetSwitches(ByRef mustOn As Integer, ByRef mustOff As Integer)
        Const SwitchDataLength = 80

        Dim k As Short
        Dim DriveData(SwitchDataLength - 1) As Byte
        Dim mustonCount As Short
        Dim NewStyle As Boolean
        If DigIO.UsbIO Is Nothing Then
            ' Usb is not hooked up
            Exit Sub
        End If
        NewStyle = UCase(GetFabRev(brdEEPROM.EEGetField(IntrCnctEE.bRDRev))) >= "C"
        mustonCount = 0
        For k = 0 To 5
            If (mustonCount < 2) And ((mustOn And (1 << k)) <> 0) Then
                SwitchImg(k) = 0
                mustonCount += 1
            ElseIf (mustonCount >= 2) Or ((mustOff And (1 << k)) <> 0) Then
                SwitchImg(k) = 1
            End If
            DriveData(15 - k) = SwitchImg(k)
        Next k
        For k = 6 To 15
            If (mustonCount < 2) And ((mustOn And (1 << k)) <> 0) Then
                SwitchImg(k) = 1
                mustonCount += 1
            ElseIf (mustonCount >= 2) Or ((mustOff And (1 << k)) <> 0) Then
                SwitchImg(k) = 0
            End If
            DriveData(15 - k) = SwitchImg(k)
        Next k

        ' Older boards emulate switches 0 to 5 through DAC channels 2 to 7: off drives 0 V, and on
        ' restores the stored level.
        If NewStyle Then
            DigIO.SetRegBits(2, 15, clsInterconnect.DacADDR)
            DigIO.SetRegBits(2, 16, 16)

            DigIO.UsbIO.SerialWriteBuffer(DriveData)
            DigIO.SetRegBits(2, 16, 0)
            DigIO.SetRegBits(2, 15, 0)
        Else
            For k = 0 To 5
                If SwitchImg(k) Then
                    SetDac((2 + k), 0)
                Else
                    SetDac(CType((2 + k), Short), DACImgVolt(k))
                End If
            Next k
        End If
    End Sub

    ''' <summary>
    ''' Bit k of the result is set when switch k is on.
    ''' </summary>
    Public Function GetSwitches() As Integer
        'returns the switches
        Dim k As Short
        Dim Total As Integer
        For k = 0 To 5
            If Me.SwitchImg(k) = 0 Then
                Total += (1 << k)
            End If
        Next k
        For k = 6 To UBound(SwitchImg)
            If Me.SwitchImg(k) <> 0 Then
                Total += (1 << k)
            End If
        Next k
        GetSwitches = Total
    End Function

#End Region
End Class
