' Drives the breakout hardware reached through a clsDigIO. It builds default EEPROM images for the
' motion distribution board, the 4x driver board and the positioner, announces each one through
' RegisterEEPROM, and reads the real contents from the hardware. Initialize must run first: it
' stores the clsDigIO, builds the default images, picks a USB device whose main EEPROM reads as
' MTNDIST1 for the current user, scans NI FlexMotion controller IDs, reads the driver-board EEPROM
' and resets DigIO. Present, set during that USB search, gates the vacuum, low-power and
' nozzle-sensor members. AlignMode, with the private CancelAll latch, lets the user confirm or
' skip each valve or power change.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
<ComVisible(True)>
Public Class clsBreakout
    ''' <summary>
    ''' Prefix passed with every ExceptionHandler call so errors name this class.
    ''' </summary>
    Const ErrModID As String = "clsBreakout: "

    ''' <summary>
    ''' Built by InitDefaultEEPROM and read back near the end of Initialize; the fields of the other
    ''' two images are set the same way.
    ''' </summary>
    Private hdwEEPROM As EEPROM
    Public PositionerEERPROM As EEPROM
    Public mainEEPROM As EEPROM
    Public DigIO As clsDigIO

    Public Event RegisterEEPROM(ByVal doreg As Boolean, ByRef ee As EEPROM, ByVal eekey As String)
    Public Event UpdateStatusApp(ByVal stat As String, ByVal value As String)

    ''' <summary>
    ''' Latched True when the user answers Cancel in AlignmentOperation; it is cleared only when
    ''' AlignMode is assigned.
    ''' </summary>
    Private CancelAll As Boolean
    Private lAlignMode As Boolean

    ''' <summary>
    ''' Holds 20 until ReadTemperatureC(True) stores an accepted reading.
    ''' </summary>
    Public AmbientTemperature As Single = 20.0!

    Private _Present As Boolean

    Enum USBSenseDef
        Pocket0 = 6
        Pocket1 = 7
        VacuumSensor = 8
        PressureSensor = 10
    End Enum

    ''' <summary>
    ''' Each value equals the position of the matching item added to hdwEEPROM in InitDefaultEEPROM.
    ''' </summary>
    Enum HDWEE As Short
        eeID = 0
        eeCRC = &H1
        eeSN = &H2
        eeRev = &H3
    End Enum

    ''' <summary>
    ''' Both EEPROM objects must already exist. Initialize calls this again for each USB device
    ''' before switching mainEEPROM between small and big layouts.
    ''' </summary>
    Public Sub SetEEBoardInterfaceType()
        With mainEEPROM
            .EEAddr = &H4
            .CSBit = 16
            .SIBit = 1
            .SOBit = 1
        End With

        With hdwEEPROM
            .InvertSDEN = False
            .EEAddr = &HB
            .CSBit = 16
            .SIBit = 1
            .SOBit = 1
            .bigEEPROM = False
        End With
    End Sub

    Public Sub InitDefaultEEPROM()
        Try
            'Build EEPROM 
            mainEEPROM = New EEPROM
            hdwEEPROM = New EEPROM

            ' Placed after both New calls because it configures both objects.
            SetEEBoardInterfaceType()

            With mainEEPROM
                .ID = "Motion Distribution Board"
                .DigIO = DigIO
                ' Items are addressed by the position they are added in. Position 0 is the ID that
                ' Initialize compares with "MTNDIST1".
                .AddItem("Board ID", "MTNDIST1") 'new eeprom layout has 5 bytes field
                .AddItem("Board Rev.", "D-E")
                .AddItem("Board SN.", "16000")
                .AddItem("BlazerX5 SN", "35000")
                .AddItem("Axis Map XYZ4", "#1234")
                .AddItem("HomePolarity (HEX)", "00")
                .AddItem("LimitPolarity (HEX)", "0")
                .AddItem("Meas Units", "0")
                .AddItem("X Park", "0")
                .AddItem("Y Park", "0")
                .AddItem("Z Park", "0")

                .AddItem("Bar Holder Width", "1990")
                .AddItem("Y Tray Location", "115000")
                .AddItem("Y ER Position", "90000")

                .AddItem("Z Holding Height", "-3000")
                .AddItem("Z OCR Height", "0")
                .AddItem("Z ER Height", "3000")
                .AddItem("Z Tray Bottom Pos", "5000")
                .AddItem("Z Height", "60")

                ' Position 19, which is why CRCField is 19.
                .AddItem("CRC", "0")

                ' Position 20, compared with DigIO.CurrentUser in Initialize.
                .AddItem("Last User", "BarCont")
                ' Position 21, parsed as hex in Initialize. Only bit value 2 is kept, for
                ' InterlockDesign.
                .AddItem("FeatureVector", "0")
                .AddItem("Motors WZYX (&H)", "05BC") 'bit value 1 means axis components is available
                ' Position 23. A non-zero value limits the controller scan to that one ID.
                .AddItem("NI BoardID", "0")
                .AddItem("AxisTiltCor0", 0)
                .AddItem("AxisTiltCor1", 0)
                .AddItem("AxisTiltCor2", 0)
                .AddItem("AxisTiltCor3", 0)
                .AddItem("AxisTiltCor4", 0)
                .AddItem("AxisTiltCor5", 0)
                .AddItem("CalIndexOffset", 0)
                ' Position 31, added to every ReadTemperatureC result.
                .AddItem("TempCalOffset", 0)
                .CRCField = 19
            End With
            With hdwEEPROM
                .ID = "4x Driver Board"
                .DigIO = DigIO
                .AddItem("Board ID", "4xDriver")
                .AddItem("CRC", "0")
                .AddItem("Serial Number", "00000")
                .AddItem("Revision", "A-A")
                .CRCField = 1
            End With

            RaiseEvent RegisterEEPROM(True, mainEEPROM, mainEEPROM.ID)
            RaiseEvent RegisterEEPROM(True, hdwEEPROM, hdwEEPROM.ID)
        Catch ex As Exception
            ' An exception here leaves later items and the registrations unset.
            ExceptionHandler("InitDefaultEEPROM", ex, ErrModID)
        End Try
    End Sub

    Public Sub InitDefaultPositionerEEPROM()
        Try
            ' 96 fields (&H60): the CRC at position 0 plus items "1" to "95". DigIO must be
            ' assigned first, or reading BoardInterfaceType throws into the handler.
            PositionerEERPROM = New EEPROM
            Dim i As Short
            With PositionerEERPROM
                .ID = "Positioner"
                .DigIO = DigIO
                If .DigIO.BoardInterfaceType Then
                    .EEAddr = &H4
                    .CSBit = 16
                    .SIBit = 1
                    .SOBit = 1
                    .bigEEPROM = True
                    .HiADDR = 5
                End If
                .MaxFields = &H60
                .AddItem("CRC", "0")
                For i = 1 To &H5F
                    .AddItem(CStr(i), 0)
                Next i
                .CRCField = 0
            End With
            RaiseEvent RegisterEEPROM(True, PositionerEERPROM, PositionerEERPROM.ID)
        Catch ex As Exception
            ExceptionHandler("InitDefaultPositionerEEPROM", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the NI controller ID found. The return is 0 when no controller is found or an
    ''' exception occurs, because the only assignment of BoardID is the last step of the Try.
    ''' </summary>
    Public Function Initialize(ByRef ldigio As clsDigIO) As Short
        Dim i As Short
        Dim ctrlID As Short
        Dim BoardInfo As Integer
        Dim csrreg As Short
        Dim BoardID As Short
        Dim Found As Boolean
        Dim DidInit As Boolean
        Dim temp_Board As String

        'Reset found controller board parameters

        Initialize = False

        Try
            DigIO = ldigio

            Call InitDefaultEEPROM()

            Dim usbio As New usbUCOM
            Dim DeviceNames() As String = Nothing
            ' DetectAll fills DeviceNames.
            usbio.DetectAll(DeviceNames)

            ' Index 0 is never tried; if UBound is 0 the loop does not run and the fallback below
            ' applies.
            For i = 1 To UBound(DeviceNames)
                Present = True

                DigIO.UsbIO = New clsUSBHardware

                ' For an "Ezusb…" user, the user string itself is opened as the board name on
                ' every pass.
                If Left$(DigIO.CurrentUser, 5) <> "Ezusb" Then
                    temp_Board = DeviceNames(i)
                Else
                    temp_Board = DigIO.CurrentUser
                End If

                DigIO.UsbIO.Initialize(temp_Board)
                If DigIO.UsbIO.Present Then
                    RaiseEvent UpdateStatusApp("USBDEVICE", temp_Board)
                    DigIO.BoardInterfaceType = 1

                    ' The small layout is read first. If the ID does not read as MTNDIST1, the
                    ' read is repeated with bigEEPROM set, and Present ends False if both fail.
                    Call SetEEBoardInterfaceType()
                    mainEEPROM.bigEEPROM = False
                    mainEEPROM.EEReceive(False)
                    Dim sonc As String = mainEEPROM.EEGetReadField(0)
                    If sonc = "MTNDIST1" Then
                        DigIO.NewBoardType = True
                        Present = True
                    Else
                        mainEEPROM.bigEEPROM = True
                        mainEEPROM.EEReceive(False)
                        If mainEEPROM.EEGetReadField(0) = "MTNDIST1" Then
                            DigIO.NewBoardType = True
                            Present = True
                        Else
                            Present = False
                        End If
                    End If

                    ' The device is kept when the EEPROM loaded and no user is set, when the
                    ' stored Last User matches, or for any "Ezusb" user. Or evaluates every part,
                    ' so field 20 is read even when the first part is already True.
                    If (mainEEPROM.Initialized = EEPROM.eeInit.EEINITSUCCESS AndAlso DigIO.CurrentUser = "NONE") Or DigIO.CurrentUser = mainEEPROM.EEGetReadField(20) Or Left$(DigIO.CurrentUser, 5) = "Ezusb" Then
                        mainEEPROM.EEImageCopyReadToWrite()
                        DidInit = True
                        Exit For
                    Else
                        DidInit = False
                    End If
                End If
            Next i

            ' When no device was accepted, a fresh clsUSBHardware is opened with an empty name and
            ' Present is cleared, but the later steps still run.
            If Not DidInit Then
                temp_Board = ""
                DigIO.UsbIO = New clsUSBHardware
                DigIO.UsbIO.Initialize(temp_Board)
                Present = False
            End If
            ' Field 21 "3" parses to 3, and 3 And 2 gives 2; "1" gives 0.
            DigIO.UsbIO.InterlockDesign = Integer.Parse(mainEEPROM.EEGetField(21), Globalization.NumberStyles.HexNumber) And 2

            Dim FirstFCB As Short = 1
            Dim LastFCB As Short = 32

            If mainEEPROM.EEGetField(23) <> "0" Then
                FirstFCB = Short.Parse(mainEEPROM.EEGetField(23))
                LastFCB = FirstFCB
            End If

            For ctrlID = FirstFCB To LastFCB
                BoardInfo = 0
                temp_Board = ""

                ' Each ID from FirstFCB to LastFCB is queried, and the first one whose info is 28,
                ' 32 or 63 is named and kept.
                flex_get_motion_board_info(ctrlID, 1120, BoardInfo)

                If (BoardInfo = 28) Then
                    temp_Board = "NI PCI_7344"
                End If

                If (BoardInfo = 32) Then
                    temp_Board = "NI PCI_7334"
                End If

                If (BoardInfo = 63) Then
                    temp_Board = "NI PCI_7330"
                End If

                If temp_Board <> "" Then
                    BoardID = ctrlID

                    Found = True

                    'display system feedback
                    DigIO.UserFeedback = "Motion Controller - " & temp_Board & " ID " & BoardID

                    Exit For
                End If
            Next ctrlID

            If Not Found Then
                'display system feedback
                DigIO.UserFeedback = "Could Not Detect NI FlexMotion Controller Board."
            Else
                'Clear the power supply status bit
                flex_clear_pu_status(BoardID)

                'Clear Register
                flex_flush_rdb(BoardID)

                ' The top byte of this info word becomes NIMotionVersion; &H02010000 gives 2.
                Dim rtn As Integer = flex_get_motion_board_info(BoardID, 3020, BoardInfo)
                DigIO.NIMotionVersion = (BoardInfo And &HFF000000) >> 24
                If rtn = 0 Then
                    '--------------------------------------------------------------
                    '                Reset IO-Control Board
                    '--------------------------------------------------------------
                    Do
                        ' Polls until the returned status has bit value 32 clear.
                        flex_read_csr_rtn(BoardID, csrreg)
                    Loop While (csrreg And 32) <> 0
                Else
                    'display system feedback
                    DigIO.UserFeedback = "Can not Reset Motion Controller Board. Please Restart OS."
                End If
            End If

            ' Read whether or not a controller was found.
            hdwEEPROM.EEReceive(False)

            If hdwEEPROM.Initialized = EEPROM.eeInit.EEINITSUCCESS AndAlso hdwEEPROM.EEGetReadField(0) = "4xDriver" Then
                hdwEEPROM.EEImageCopyReadToWrite()
                ' The serial number comes from the read image, and the revision from the write
                ' image just copied from it.
                DigIO.UserFeedback = "4xDriver " & hdwEEPROM.EEGetReadField(2) & " " & hdwEEPROM.EEGetField(3)
            Else
                DigIO.UserFeedback = "4xDriver Not Found"
            End If

            Call DigIO.Reset_Renamed(False)

            Initialize = BoardID
        Catch ex As Exception
            ExceptionHandler("Initialize", ex, ErrModID)
        End Try
    End Function

    ''' <summary>
    ''' Default indexer over the USB valves. Get returns 0 when the board is not Present.
    ''' </summary>
    Default Property MultipleVacuum(ByVal VacuumIdx As Short) As Short
        Get
            If Present = False Then Exit Property
            MultipleVacuum = DigIO.UsbIO.Valve(VacuumIdx)
        End Get
        Set(ByVal value As Short)
            If Present = False Then Exit Property

            ' The write is skipped, and nothing is logged, when the user declines in align mode,
            ' after a Cancel, or while DigIO.SuspendAll is set.
            If AlignmentOperation("Valve " & VacuumIdx, value) Or DigIO.SuspendAll Then Exit Property
            'Set the state
            DigIO.UsbIO.Valve(VacuumIdx) = value

            'Command log feature 
            DigIO.LogCommand("Hardware, MultipleVacuum, " & VacuumIdx & ", " & value)
        End Set
    End Property

    Public Property Present() As Boolean
        Get
            Present = _Present
        End Get
        Set(ByVal Value As Boolean)
            _Present = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigning either value re-arms the prompts after a Cancel by clearing CancelAll.
    ''' </summary>
    Property AlignMode() As Boolean
        Get
            AlignMode = lAlignMode
        End Get
        Set(ByVal Value As Boolean)
            CancelAll = False
            lAlignMode = Value
        End Set
    End Property

    ''' <summary>
    ''' CShort(True) is -1, so the prompt reads "ON". Unlike the valve setter, this does not check
    ''' SuspendAll and logs nothing.
    ''' </summary>
    WriteOnly Property LowPowerMode(Optional ByVal RealAxis As Short = 0) As Boolean
        Set(ByVal Value As Boolean)
            If Present = False Then Exit Property
            If AlignmentOperation("Low Power Mode", CShort(Value)) Then Exit Property
            DigIO.UsbIO.LowPowerMode(RealAxis) = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns 0 without reading when not Present. The raw state is always reported through
    ''' UpdateStatusApp.
    ''' </summary>
    Function VacuumSense(ByRef idx As Short, Optional ByRef DontLeaveARecord As Boolean = False) As Short
        If Present = False Then Exit Function
        'idx > 0, read vacuum sensor for one channel
        'idx < 0, read overall status bit and input bits
        Dim altstate As Short
        altstate = DigIO.UsbIO.VacuumSense(idx)
        RaiseEvent UpdateStatusApp("VACUUMSENSE", Hex(altstate))
        ' A negative idx returns the bitwise complement, so raw &H5 gives -6. Otherwise a positive
        ' raw value gives 0, and zero or a negative value gives 1; idx 0 also takes this path.
        If idx < 0 Then
            VacuumSense = Not altstate
        ElseIf altstate > 0 Then
            VacuumSense = 0
        Else
            VacuumSense = 1
        End If
    End Function

    ''' <summary>
    ''' Returns True when the caller must skip the hardware change.
    ''' </summary>
    Private Function AlignmentOperation(ByRef Switch_Renamed As String, ByRef value As Short) As Boolean
        If CancelAll Then
            AlignmentOperation = True
            Exit Function
        End If
        If lAlignMode = True Then
            ' Lets pending UI messages run before the modal prompt.
            Application.DoEvents()
            Dim dum As String
            If value = 0 Then
                dum = "OFF"
            Else
                dum = "ON"
            End If
            ' Yes or any unexpected answer proceeds, No skips this change, and Cancel skips it and
            ' every later one until AlignMode is set again.
            Select Case AskBox("Turn " & Switch_Renamed & " " & dum & "?")
                Case MsgBoxResult.Yes
                    AlignmentOperation = False
                Case MsgBoxResult.No
                    AlignmentOperation = True
                Case MsgBoxResult.Cancel
                    CancelAll = True
                    AlignmentOperation = True
                Case Else
                    AlignmentOperation = False
            End Select
        Else
            AlignmentOperation = False
        End If
    End Function

    ''' <summary>
    ''' Delegates directly, without the Present check the other members use.
    ''' </summary>
    Function CheckSafetyStatus(Optional ByRef hplog As String = "") As Short
        CheckSafetyStatus = DigIO.UsbIO.CheckSafetyStatus(hplog)
    End Function

    ''' <summary>
    ''' Sets or clears only bit &amp;H100 of register 1 by passing that mask with &amp;H100 or 0.
    ''' </summary>
    Sub EnableNozzleSensor(Optional ByRef DoEnable As Boolean = True)
        If Present = False Then Exit Sub
        If DoEnable = True Then
            'vacuum sensor enable - latch 1 bit 8
            DigIO.UsbIO.SetRegBits(1, &H100, &H100)
        Else
            'vacuum sensor disable - latch 1 bit 8
            DigIO.UsbIO.SetRegBits(1, &H100, 0)
        End If
    End Sub

    'Read Temperature Code        Temp. Reading
    '---------------------------- ----------------
    '0000 0000 0000 0000 (0000h)  00.0000°C (0°C)
    '0000 0000 0000 1000 (0008h)  00.5000°C
    '0000 0000 0001 0000 (0010h)  01.0000°C
    '0000 0000 0101 0000 (0050h)  05.0000°C
    '0000 0000 1001 0000 (0090h)  09.0000°C
    '0001 1001 0000 0000 (1900h)  25.0000°C
    '0011 0010 0000 0000 (3200h)  50.0000°C
    '0100 1011 0000 0000 (4B00h)  75.0000°C
    '0111 1101 0000 0000 (7D00h)  125.0000°C
    '1111 1111 0000 0000 (FF00h) -01.0000°C
    '1111 0000 1001 0000 (F090h) -15.0000°C
    '1110 0111 0000 0000 (E700h) -25.0000°C
    '1100 1110 0000 0000 (CE00h) -50.0000°C
    Function ReadTemperatureC(Optional ByRef useit As Boolean = False) As Double
        ' Reads through DigIO's own register and serial calls rather than UsbIO, and does not
        ' check Present.
        Dim lt, rvalue As Integer, ValHG, ValLW As Short
        Dim dum As Double
        Dim sign As Short

        lt = &H8000

        'init Register 3 to read temp sensor value
        'strobe EEPROM select, bit 12
        DigIO.SetRegBits(2, &HF, &HA)
        ' After selecting &HA in the low nibble of register 2, bit &H10 is pulsed low then high
        ' before the two byte reads, then both are returned to 0.
        DigIO.SetRegBits(2, &H10, 0)
        DigIO.SetRegBits(2, &H10, &H10)

        ValHG = DigIO.SerialRead(CShort(1), CShort(0), 8)
        ValLW = DigIO.SerialRead(CShort(1), CShort(0), 8)

        DigIO.SetRegBits(2, &H10, 0)
        DigIO.SetRegBits(2, &HF, 0)

        ' The first byte read is the high byte.
        rvalue = ValHG * 256 + ValLW

        sign = (rvalue And lt) >> 15
        ' Bit 15 is the sign and bits 14 to 3 the magnitude, at 0.0625 per step. Raw &H0C80 (3200)
        ' gives 400 steps, so 25.0.
        rvalue = (rvalue And &H7FF8) >> 3

        If sign = 0 Then
            dum = rvalue * 0.0625
        Else
            ' Negative values take the two's complement of the 12-bit field. Raw &HFF00 gives
            ' &HFE0, -&HFE0 And &HFFF gives 32, so -2.0.
            dum = -1 * CShort(-rvalue And &HFFF) * 0.0625
        End If

        Dim calibOffset As Single

        ' Field 31 must parse as a number or Single.Parse throws, and there is no handler in this
        ' function.
        calibOffset = Single.Parse(mainEEPROM.EEGetField(31)) 'Ambient Temp Sensor Calibration value

        ' The warning does not stop the offset being applied.
        If Math.Abs(calibOffset) > 10 Then
            MsgBox("Temperature offset is too high " & calibOffset & " > 10. Please restore original motion distribution board eeprom values.")
        End If

        dum += calibOffset

        If useit Then
            ' Only readings strictly between 10 and 50 are stored; anything else resets
            ' AmbientTemperature to 20.
            If dum > 10 And dum < 50 Then
                AmbientTemperature = dum
            Else
                MsgBox("Could not read ambient temperature sensor. Please check connection.")
                AmbientTemperature = 20
            End If
        End If

        ' The corrected reading is returned even when it was rejected for AmbientTemperature.
        ReadTemperatureC = dum
    End Function

End Class
