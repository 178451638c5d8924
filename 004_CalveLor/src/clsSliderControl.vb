' Drives a slider-control board through the DigIO serial link: it programs two threshold DAC
' channels, reads a 12-bit ADC and turns averaged ADC voltages into a nozzle-sensor value.
' Initialize must run first. It stores the DigIO, builds default images for three EEPROMs (slider
' board, W stage, proximity sensor), reads each one, sets the matching presence flag and then
' loads the DAC thresholds from the slider EEPROM. DAC writes and ADC reads share one pattern:
' write the device address into register 2 under mask 15, raise mask 16, move the serial buffer,
' then clear both in reverse order.
Imports Quasi97
Imports System.Runtime.InteropServices


<ComVisible(True), ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class clsSliderControl
    Private Const ErrModID As String = "clsSliderControl: "

#Region "Board EEPROM"
    ' DO NOT MODIFY EXISTING VALUES!
    Public Enum SliderCTRLEE As Short
        ''' <summary>
        ''' Indices follow the AddItem order in InitDefaultbrdEEPROM, so index 4 is Low Threshold
        ''' and index 5 is High Threshold; appending keeps stored boards readable.
        ''' </summary>
        brdID = 0        '0-based ALWAYS!!! 
        CRCField = 1
        BRDSN = 2
        bRDRev = 3
        brdLThresh = 4
        brdHThresh = 5

    End Enum

#End Region
#Region "WStage EEPROM"
    ' used only on early W stage boards with the single valve
    ' DO NOT MODIFY EXISTING VALUES!
    Public Enum WEEFields As Short
        ''' <summary>
        ''' Indices follow the AddItem order in InitDefaultWStageEEPROM; GetMirrorPositions reads
        ''' indices 4 and 5 as numbers.
        ''' </summary>
        brdID = 0
        CRCField = 1
        BRDSN = 2
        bRDRev = 3
        MirrorForw = 4            ' mirror check sensors for forward function
        MirrorRev = 5              'mirror check sensors for reverse
        WFeatureVector = 6         ' characteristics
    End Enum
    Public Enum WFeatures As Integer
        ValveBeforeSense = 1      ' bit set to 0 the valve will be opened before reading the sensor
    End Enum

#End Region
#Region "Proximity sensor"
    'using the Ascii value of the Characters
    'DO NOT MODIFY EXISTING VALUES!
    Public Enum ProximityEEFields As Short
        ''' <summary>
        ''' Indices follow the AddItem order in InitDefaultProximityEEPROM; NozzleSense uses P2, P1
        ''' and P0 as the quadratic, linear and constant terms.
        ''' </summary>
        brdID = 0        ' 0-based ALWAYS!!! 
        CRCField = 1
        BRDSN = 2
        bRDRev = 3
        P2Coof = 4
        P1Coof = 5
        P0Coof = 6
    End Enum


#End Region
    ''' <summary>
    ''' Used only in ReadADC, for the 0.02 wait between the conversion pulse and the read.
    ''' </summary>
    Private GTimer As New CStopWatchMM


    Public Event RegisterEEPROM(doreg As Boolean, ByRef ee As EEPROM, eekey As String)

#Region "Dac Control"
    ''' <summary>
    ''' Selector values that SetDac and ReadADC write into register 2 under mask 15 before a serial
    ''' transfer.
    ''' </summary>
    Private Const DacADDR As Short = 7
    Private Const AdcAddr As Short = 6
#End Region

    ''' <summary>
    ''' Holds the last code for both channels, because each SetDac frame carries both channels and
    ''' the channel not being set must be resent unchanged.
    ''' </summary>
    Private DacImg(1) As Short
    ''' <summary>
    ''' Full-scale voltage: with 4096 steps, 1.0 V gives round(4096 / 4.095) = 1000, so one step is
    ''' about 1 mV.
    ''' </summary>
    Private Const DacRefV As Single = 4.095 'us as a system volts/step  .0001
    ''' <summary>
    ''' ADC codes convert as code * 5 / 4096; code 2048 reads as 2.5 V.
    ''' </summary>
    Private Const ADCRefV As Single = 5.0
    Private Const ADCSteps As Short = 4096
    Private Const DACSteps As Short = 4096


    Public Present As Boolean
    Public WStagePresent As Boolean
    Public ProximitySensorPresent As Boolean
    Public DigIO As clsDigIO
    Public brdEEPROM As EEPROM
    Public wStageEEPROM As EEPROM
    Public ProximityEEprom As EEPROM
    ''' <summary>
    ''' USBIO interfaces keep the EEPROM's own bus defaults. Other interfaces get address 2 plus
    ''' chip-select and serial bits. The image is announced through RegisterEEPROM under its ID.
    ''' </summary>
    Public Sub InitDefaultbrdEEPROM()
        Try
            brdEEPROM = New EEPROM
            With brdEEPROM
                .ID = "Slider Control"
                .DigIO = DigIO
                If DigIO.BoardInterfaceType <> clsDigIO.InterfaceBoardtype.USBIO Then
                    .EEAddr = 2
                    .CSBit = 16
                    .SIBit = 1
                    .SOBit = 1
                End If
                .AddItem("Board ID", "SliderCL")
                .AddItem("CRC", "0")
                .AddItem("Serial Number", "00000")
                .AddItem("Revision", "A-A")
                .AddItem("Low Threshold", "1")
                .AddItem("High Threshold", "2")
                .CRCField = 1
            End With
            RaiseEvent RegisterEEPROM(True, brdEEPROM, brdEEPROM.ID)
        Catch ex As Exception
            Call ExceptionHandler("InitDefaultbrdEEPROM", ex, ErrModID)
        End Try
    End Sub
    Public Sub InitDefaultWStageEEPROM()
        Try
            wStageEEPROM = New EEPROM
            With wStageEEPROM
                .ID = "W Stage EEPROM"
                .DigIO = DigIO
                If DigIO.BoardInterfaceType <> clsDigIO.InterfaceBoardtype.USBIO Then
                    ' The three EEPROMs share the bus and differ only by address: slider board 2,
                    ' W stage 1, proximity sensor 0.
                    .EEAddr = 1
                    .CSBit = 16
                    .SIBit = 1
                    .SOBit = 1
                End If
                .AddItem("Board ID", "WStage")
                .AddItem("CRC", "0")
                .AddItem("Serial Number", "00000")
                .AddItem("Revision", "A-A")
                .AddItem("Mirror Forward Pos", "0")
                .AddItem("Mirror Reverse Pos", "0")
                .AddItem("FeatureVector", "0")
                .CRCField = 1
            End With
            RaiseEvent RegisterEEPROM(True, wStageEEPROM, wStageEEPROM.ID)
        Catch ex As Exception
            Call ExceptionHandler("InitDefaultWStageEEPROM", ex, ErrModID)
        End Try
    End Sub
    Public Sub InitDefaultProximityEEPROM()
        Try
            ProximityEEprom = New EEPROM
            With ProximityEEprom
                .ID = "Proximity Sensor EEPROM"
                .DigIO = DigIO
                If DigIO.BoardInterfaceType <> clsDigIO.InterfaceBoardtype.USBIO Then
                    .EEAddr = 0
                    .CSBit = 16
                    .SIBit = 1
                    .SOBit = 1
                End If
                .AddItem("Board ID", "ProxSens")
                .AddItem("CRC", "0")
                .AddItem("Serial Number", "00000")
                .AddItem("Revision", "A-A")
                .AddItem("P2", "0")
                ' With these defaults (P2 = 0, P1 = 1, P0 = 0), NozzleSense returns the averaged
                ' ADC voltage unchanged.
                .AddItem("P1", "1")
                .AddItem("P0", "0")
                .CRCField = 1
            End With
            RaiseEvent RegisterEEPROM(True, ProximityEEprom, ProximityEEprom.ID)
        Catch ex As Exception
            Call ExceptionHandler("InitDefaultProximityEEPROM", ex, ErrModID)
        End Try
    End Sub

    Public Sub Initialize(ByRef ldigio As clsDigIO)
        DigIO = ldigio
        InitDefaultbrdEEPROM()
        ' A board counts as present only if the read succeeds and the stored ID text matches; an
        ' EEPROM that reads back another ID is treated as absent.
        brdEEPROM.EEReceive(False)
        If (brdEEPROM.Initialized = EEPROM.eeInit.EEINITSUCCESS) AndAlso (brdEEPROM.EEGetReadField(SliderCTRLEE.brdID) = "SliderCL") Then
            ' read EEPROM at's initialization sucessful
            ' the read returned  an affirmative response and it is a slider control board
            ' let's add a EEImage for read and write
            brdEEPROM.EEImageCopyReadToWrite()
            Present = True
            DigIO.UserFeedback = "Slider Board Found " + brdEEPROM.EEGetField(SliderCTRLEE.BRDSN) + " " + brdEEPROM.EEGetField(SliderCTRLEE.bRDRev)
        Else
            Present = False
            DigIO.UserFeedback = "Slider Board Not Found"
        End If
        InitDefaultWStageEEPROM()
        wStageEEPROM.EEReceive(False)
        If (wStageEEPROM.Initialized = EEPROM.eeInit.EEINITSUCCESS) AndAlso (wStageEEPROM.EEGetReadField(WEEFields.brdID) = "WStage") Then
            ' read EEPROM at's initialization sucessful
            '  the read returned  an affirmative response and it is a W stage board
            ' let's add an EEImage for read and write
            wStageEEPROM.EEImageCopyReadToWrite()
            DigIO.UserFeedback = "W-Stage Board Found " + wStageEEPROM.EEGetField(WEEFields.BRDSN) + " " + wStageEEPROM.EEGetField(WEEFields.bRDRev)
            WStagePresent = True
        Else
            WStagePresent = False
            DigIO.UserFeedback = "W-Stage Not Found"
        End If

        InitDefaultProximityEEPROM()
        ProximityEEprom.EEReceive(False)
        If (ProximityEEprom.Initialized = EEPROM.eeInit.EEINITSUCCESS) AndAlso (ProximityEEprom.EEGetReadField(ProximityEEFields.brdID) = "ProxSens") Then
            ' read EEPROM at's initialization sucessful
            '  the read returned  an affirmative response and it is a proximity sensor board
            ' let's add an EEImage for read and write
            ProximityEEprom.EEImageCopyReadToWrite()
            DigIO.UserFeedback = "Proximity Sensor Board Found " + ProximityEEprom.EEGetField(ProximityEEFields.BRDSN) + " " + ProximityEEprom.EEGetField(ProximityEEFields.bRDRev)
            ProximitySensorPresent = True
        Else
            ProximitySensorPresent = False
            DigIO.UserFeedback = "Proximity Sensor Board Not Found"
        End If
        ' Thresholds are programmed after all three probes. With the default fields 1 and 2, the
        ' channels get codes 1000 and 2000.
        Call SetDac(0S, CType(Me.brdEEPROM.EEGetField(SliderCTRLEE.brdLThresh), Single))
        Call SetDac(1S, CType(Me.brdEEPROM.EEGetField(SliderCTRLEE.brdHThresh), Single))
    End Sub

#Region "DAC Control"
    Public Sub SetDac(Ch As Short, ByRef DataVal As Single)
        Dim DriveData(23) As Byte
        Dim ch1 As Byte
        ' A negative channel number is mirrored, so -1 sets channel 1.
        If Ch < 0 Then Ch = CType(Math.Abs(Ch), Short)
        If Ch > 7 Then Exit Sub
        If DigIO.UsbIO Is Nothing Then
            'not set
            Exit Sub
        End If
        ' Voltages above 4.095 V are ignored and the channel keeps its previous code.
        If DataVal > DacRefV Then
            Exit Sub
        End If
        'estimate MIMIC the behavior of a DAC
        DacImg(Ch) = CType(Math.Min(Math.Round((DataVal * DACSteps / DacRefV)), DACSteps - 1), Short)
        ' Bytes 0 to 11 carry channel 0, most significant bit first, one bit per byte. Code 1000
        ' (001111101000) fills them as 0,0,1,1,1,1,1,0,1,0,0,0; bytes 12 to 23 carry channel 1 the
        ' same way.
        For ch1 = 0 To 11
            If (DacImg(0) And (1 << ((11 - ch1) Mod 16))) <> 0 Then DriveData(ch1) = 1
        Next ch1
        For ch1 = 12 To 23
            If (DacImg(1) And (1 << ((23 - ch1) Mod 16))) <> 0 Then DriveData(ch1) = 1
        Next ch1

        ' The address goes out first, then strobe mask 16 frames the write, and both are cleared
        ' afterwards so the DAC stays deselected between calls.
        DigIO.SetRegBits(2, 15, DacADDR)
        DigIO.SetRegBits(2, 16, 16)

        DigIO.UsbIO.SerialWriteBuffer(DriveData)
        DigIO.SetRegBits(2, 16, 0)
        DigIO.SetRegBits(2, 15, 0)
    End Sub
#End Region
#Region "ADC Control"
    Public Function ReadADC() As Single
        Dim DataRead(11) As Byte
        Dim k As Short
        Dim ADCCode As Short
        If DigIO.UsbIO Is Nothing Then
            ReadADC = 0
            Exit Function
        End If

        ' Selects the ADC and pulses mask 16 high then low to start a conversion. After the wait
        ' it raises mask 16 again for the 12-bit read.
        DigIO.SetRegBits(2, 15, AdcAddr)
        DigIO.SetRegBits(2, 16, 16)
        DigIO.SetRegBits(2, 16, 0)
        GTimer.WaitDoEvents(0.02)
        DigIO.SetRegBits(2, 16, 16)

        DigIO.UsbIO.SerialReadBuffer(DataRead)

        DigIO.SetRegBits(2, 16, 0)
        DigIO.SetRegBits(2, 15, 0)

        ' Rebuilds the code most significant bit first, treating any nonzero byte as a 1.
        For k = 0 To UBound(DataRead)
            If DataRead(k) <> 0 Then
                ADCCode += CType(1S << ((UBound(DataRead) - k) Mod 16), Short)
            End If
        Next k
        ' The voltage is rounded to 3 decimals; code 1000 gives 1000 * 5 / 4096 = 1.220703, which
        ' rounds to 1.221.
        ReadADC = Math.Round((ADCCode * ADCRefV / ADCSteps), 3)

    End Function

    ''' <summary>
    ''' Averages must be 1 to 10, because readings are stored at indices 1 to Averages of an 11-slot
    ''' array. Example: an average of 2.0 with P2 = 0.1, P1 = 1, P0 = 0 gives 0.4 + 2.0 = 2.4.
    ''' </summary>
    Public Function NozzleSense(Optional ByRef Averages As Short = 10) As Single
        ' reads nozzle sensor
        Dim an As Short
        ' The average
        Dim Average As Single
        Dim ADCRead(10) As Single
        ' takes the average
        For an = 1 To Averages
            ADCRead(an) = Me.ReadADC
            Average += ADCRead(an)
        Next an

        Average /= Averages
        ' The average is now in average!
        NozzleSense = Average * Average * CType(Me.ProximityEEprom.EEGetField(ProximityEEFields.P2Coof), Single) _
        + Average * CType(Me.ProximityEEprom.EEGetField(ProximityEEFields.P1Coof), Single) _
         + CType(Me.ProximityEEprom.EEGetField(ProximityEEFields.P0Coof), Single)
    End Function
#End Region

    ''' <summary>
    ''' Single.Parse throws if a mirror field is not numeric text.
    ''' </summary>
    Public Sub GetMirrorPositions(ByRef ForwardPos As Single, ByRef ReversePos As Single)
        ' Reads the mirror positions from the W stage EEPROM
        ForwardPos = Single.Parse(wStageEEPROM.EEGetField(WEEFields.MirrorForw))
        ReversePos = Single.Parse(wStageEEPROM.EEGetField(WEEFields.MirrorRev))
    End Sub
    ''' <summary>
    ''' Returns the W stage EEPROM object itself, so callers can read or edit its fields directly.
    ''' </summary>
    Public ReadOnly Property WEEPROM() As EEPROM
        Get
            WEEPROM = wStageEEPROM
        End Get
    End Property

End Class
