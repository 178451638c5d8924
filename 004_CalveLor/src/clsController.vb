' Drives a four-axis stepper stage (X, Y, Z, W) on a motion board. It reads its configuration from
' the breakout board's main EEPROM, sets up the board through FLEXMOTN calls, and delegates
' per-axis work to the clsAxis objects held in Motion(1..4). ClassInitialize must run first,
' because it creates BkBoard, BoardID and the axis objects. BoardInitialize, called directly or by
' the Present setter when presence turns on, then builds EnableMap and PIDRate from the
' axis-mapping EEPROM string; homing, limit checks and multi-axis waits all use that mask. Moves
' share one pattern: guard on Present, DigIO.SuspendAll and the safety status, optionally ask the
' operator in alignment mode, move with backlash compensation, wait, then check the result against
' the encoder with temperature and Y-tilt correction. Every FLEXMOTN result is stored in Status,
' whose setter passes nonzero codes to BarContErrorHandler, and faults are reported as text
' through HardwarePresentLog.
Option Explicit On

Imports Quasi97
Imports System.Threading
Imports System.Windows.Forms

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
<System.Runtime.InteropServices.ComVisible(True)> _
Public Class clsController
    Private Const INDEPMOVETIMEOUT As Short = 10
    '10sec
    Private Const FINDINDEXRESETPOSDELAY As Double = 0.05

    ''' <summary>
    ''' Prefix handed to ExceptionHandler with each method name, so logged exceptions can be traced
    ''' to this class.
    ''' </summary>
    Private Const ErrModID As String = "clsController:"

    ''' <summary>
    ''' Every raise in this class passes data as False with a text reason describing a fault,
    ''' timeout, limit hit or encoder mismatch.
    ''' </summary>
    Event HardwarePresentLog(ByRef data As Boolean, ByRef Reason As String)
    ''' <summary>
    ''' Raised by the Present setter as "HARDWAREPRESENT" with 1 or 0, and forwarded unchanged from
    ''' BkBoard's own UpdateStatusApp event.
    ''' </summary>
    Event UpdateStatusApp(ByVal stat As String, ByVal value As String)
    ''' <summary>
    ''' Raised on every assignment to AlignmentModeCancelAll, including the reset to False that
    ''' happens whenever AlignmentMode changes.
    ''' </summary>
    Event AlignModeCancel(ByRef c_all As Boolean)

    ''' <summary>
    ''' Shared millisecond stopwatch used for short waits: index-search polling in FindIndexNew, the
    ''' retry pause in CheckEncoders and settling in CloseLoop.
    ''' </summary>
    Dim GTimer As New Quasi97.CStopWatchMM

    ''' <summary>
    ''' Spline for Y encoder correction; ReadEncCalibrationFactors fills it, and StageTilt evaluates
    ''' it only when the feature vector selects correction mode 2.
    ''' </summary>
    Private YEncoderCor As New clsSplineCorrection

    ''' <summary>
    ''' Holds every EEPROM reported through the shared RegisterEEPROM handler, one entry per ID. The
    ''' Present setter trims it back to the first entry before reinitialising.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public EEList As New System.Collections.Generic.List(Of EEPROM)

#Region "Declarations"
    ''' <summary>
    ''' Number of mapped axes minus one, so -1 means no axis is mapped. BoardInitialize skips
    ''' flex_enable_axes in that case, and CheckAndEnableAxes passes the value back when
    ''' re-enabling.
    ''' </summary>
    Private PIDRate As Short
    Public Delegate Sub dMoveTo(ByRef toPos As Single)
    ''' <summary>
    ''' Values 1 to 4 index Motion directly. xy and wy are the two vector spaces built by
    ''' ConfigureVS; they are handled only by MoveVS, CompleteVSMove and AlignmentOperation and are
    ''' not valid Motion indices.
    ''' </summary>
    Public Enum axis As Short
        X = 1
        Y = 2
        Z = 3
        w = 4

        xy = &H11
        wy = &H12
    End Enum

    ''' <summary>
    ''' Field indices into the main EEPROM. EncCal0 to EncCal5 are consecutive and IDXOFFs follows
    ''' them, so EncCal0 + 6 reads the stored Y index offset; AxisTiltCor(6) relies on this layout.
    ''' </summary>
    Public Enum MOTNBRDEE As Short
        brdID = 0
        bRDRev = 1
        BRDSN = 2
        BLAZERSN = 3
        AxisXYZ4 = 4
        homepolar = 5
        LIMITPOLAR = 6
        MEASUN = 7
        XPrk = 8
        YPrk = 9
        zPrk = 10
        BARHOLDWIDTH = 11
        YTRAYPOS = 12
        YERPOS = 13
        ZHOLDHEIGHT = 14
        zocrpos = 15
        ZERPOS = 16
        ZTrayBottomPos = 17
        zprobeheight = 18
        BRDCRC = 19
        LastUser = 20
        FeatureVect = 21
        MotorCurrent = 22
        PCIBoardID = 23
        EncCal0 = 24
        EncCal1 = 25
        EncCal2 = 26
        EncCal3 = 27
        EncCal4 = 28
        EncCal5 = 29
        IDXOFFs = 30
        tempcalOffs = 31
    End Enum

    ''' <summary>
    ''' nWR1 holds four 4-bit motor-current fields, one per driver device. LowCurrent reads and
    ''' writes them with masks &amp;HF, &amp;HF0, &amp;HF00 and &amp;HF000.
    ''' </summary>
    Public Enum RegAddrEnum As Integer
        nWR1 = 9
        nWR2 = 10
        RD1 = 17
    End Enum

    ''' <summary>
    ''' Slots 1 to 4 hold the logical axes and are created in ClassInitialize; slot 0 is never
    ''' assigned.
    ''' </summary>
    Private Motion(4) As clsAxis

    ''' <summary>
    ''' WithEvents aliases of Motion(1..4), assigned in ClassInitialize, so the axes' RegisterEEPROM
    ''' events reach the shared handler.
    ''' </summary>
    Dim WithEvents AxisX As clsAxis
    Dim WithEvents AxisY As clsAxis
    Dim WithEvents AxisZ As clsAxis
    Dim WithEvents AxisW As clsAxis
    Dim lStatus As Integer
    Dim lPresent As Boolean
    Private lAlignmentmode As Boolean
    Public IgnoreAlignmentMode As Boolean

    Private CancelAll As Boolean

    ''' <summary>
    ''' Bit mask of physical axis IDs: bit n set means physical axis n is in use. It is built by
    ''' BoardInitialize, replaced by EnableLimits, and used to mask limit status, home inputs and
    ''' waits on all axes.
    ''' </summary>
    Private EnableMap As Short
    Public MainPressureActivated As Boolean
    Private lSoftLimitsEnable As Boolean
    Private lAlignSpeeds As Boolean
    Public HardLimitHit As Boolean
    Public DontAskme As Boolean
    Public ResetPosOnFindHOME_INDEX As Boolean
    Public WithEvents DigIO As clsDigIO
    Public WithEvents BkBoard As clsBreakout
    Public WithEvents IntrConnect As clsInterconnect
    ''' <summary>
    ''' Bit mask keyed by logical axis number (bit 1 is X, bit 2 Y, bit 3 Z, bit 4 W). The MoveTo
    ''' methods and CompleteVSMove run CheckEncoders only for axes whose bit is set.
    ''' </summary>
    Public EnableEncoderCheck As Short
    Public WithEvents SliderCTL As clsSliderControl

#End Region

#Region "New"
    Public Sub New()

    End Sub

#End Region

#Region "Methods, Properties"

#Region "Axis"

    ''' <summary>
    ''' Default indexer into Motion. Only axis values 1 to 4 are in range; xy (&amp;H11) or wy
    ''' (&amp;H12) raise IndexOutOfRangeException.
    ''' </summary>
    Default Public ReadOnly Property GetAxis(ByVal axsid As axis) As clsAxis
        Get
            Return Motion(axsid)
        End Get
    End Property


#End Region

#Region "Board Properties"
    Public Property BoardID() As Short
    ''' <summary>
    ''' Combines HDWOptStat flags. For example, a missing board with suspended I/O gives DeadUnrec
    ''' Or Suspended = 2 Or 4 = 6, and a healthy board gives 0.
    ''' </summary>
    Public ReadOnly Property HDWState() As Short
        Get
            Dim ret As Short
            If DigIO.UsbIO Is Nothing Then
                ret = ret Or HDWOptStat.Missing
            End If

            If Not Present Then ret = ret Or HDWOptStat.DeadUnrec
            If DigIO.SuspendAll Then
                ret = ret Or HDWOptStat.Suspended
            End If
            Return ret
        End Get
    End Property
    Private Enum HDWOptStat As Short
        Missing = 1
        DeadUnrec = 2
        Suspended = 4
        skipcheckhealth = 8
        appbusy = 16
    End Enum


    ''' <summary>
    ''' Reads EEPROM field EncCal0 + factornum through Val, so an empty or non-numeric field gives
    ''' 0. Factors 0 to 5 are the tilt coefficients; factor 6 lands on IDXOFFs.
    ''' </summary>
    Private ReadOnly Property AxisTiltCor(ByVal factornum As Short) As Double
        Get
            With BkBoard.mainEEPROM
                Return Val(.EEGetField(MOTNBRDEE.EncCal0 + factornum))
            End With
        End Get
    End Property

    ''' <summary>
    ''' Parses the FeatureVect field as hexadecimal, so a field such as "C4" yields &amp;HC4. A
    ''' non-hex field makes Integer.Parse throw, and this getter runs inside several checks.
    ''' </summary>
    Public ReadOnly Property Features() As Integer
        Get
            With BkBoard.mainEEPROM
                Return Integer.Parse(.EEGetField(MOTNBRDEE.FeatureVect), Globalization.NumberStyles.HexNumber)
            End With
        End Get
    End Property
    ''' <summary>
    ''' AxsCor spans two bits; StageTilt shifts (Features And &amp;HC0) right by 6 to get a
    ''' correction mode from 0 to 3.
    ''' </summary>
    Public Enum FeatureVectDEF As Short
        Slider10psiValveArrange = 1
        CoverPresent = 2
        InputPressureSenseEnable = 4
        UsePositioner = 8
        OCRCamera = &H10
        TempSensor = &H20
        AxsCor = &HC0
    End Enum


    ''' <summary>
    ''' The setter pushes the value to all four axes before storing it. Assigning the current value
    ''' to itself therefore re-applies the align speeds, which SetVelocityMode relies on.
    ''' </summary>
    Public Property AlignSpeeds() As Boolean
        Get
            Return lAlignSpeeds
        End Get
        Set(ByVal value As Boolean)
            Motion(1).SetAlignSpeed(value)
            Motion(2).SetAlignSpeed(value)
            Motion(3).SetAlignSpeed(value)
            Motion(4).SetAlignSpeed(value)
            lAlignSpeeds = value
        End Set
    End Property
    ''' <summary>
    ''' Acts only on a real change: it switches align speeds, logs the change, and clears
    ''' AlignmentModeCancelAll so moves are no longer all skipped after an earlier Cancel.
    ''' </summary>
    Public Property AlignmentMode() As Boolean
        Get
            AlignmentMode = lAlignmentmode
        End Get
        Set(ByVal value As Boolean)
            If value <> lAlignmentmode Then
                If value Then
                    AlignSpeeds = True
                    DigIO.LogCommand("Controller, Alingmentmode, true")
                Else
                    AlignSpeeds = False
                    DigIO.LogCommand("Controller, Alingmentmode, false")
                End If
                lAlignmentmode = value
                AlignmentModeCancelAll = False
            End If
        End Set
    End Property
    ''' <summary>
    ''' Every FLEXMOTN result in this class is written here, and any nonzero code goes to
    ''' BarContErrorHandler at once. The getter returns only the most recent code, not an
    ''' accumulated one.
    ''' </summary>
    Public Property Status() As Int32
        Get
            Return lStatus
        End Get
        Set(ByVal vdata As Int32)
            lStatus = vdata
            If vdata <> 0 Then BarContErrorHandler(vdata, DigIO.SupressHardwareErrors)
        End Set
    End Property
    ''' <summary>
    ''' Acts only on a change. Turning presence on trims EEList to its first entry and runs
    ''' BoardInitialize; turning it off marks all four axes absent. Either way the application is
    ''' notified. ClassInitialize and SetAxisBoardID write lPresent directly and bypass this logic.
    ''' </summary>
    Public Property Present() As Boolean
        Get
            Present = lPresent
        End Get
        Set(ByVal vdata As Boolean)
            If lPresent <> vdata Then
                lPresent = vdata
                If vdata Then
                    Do While EEList.Count > 1
                        EEList.RemoveAt(1)
                    Loop
                    BoardInitialize()
                Else
                    Motion(axis.X).Present = False
                    Motion(axis.Y).Present = False
                    Motion(axis.Z).Present = False
                    Motion(axis.w).Present = False
                End If
                RaiseEvent UpdateStatusApp("HARDWAREPRESENT", IIf(vdata, 1, 0))
            End If
        End Set
    End Property

    Public Property MeasUnits() As Byte
    Public Property OCRHeight() As Single
    Public Property EdgeRefYPos() As Single
    Public Property EdgeRefZPos() As Single
    Public Property TrayBottomPos() As Single
    Public Property XPark() As Single
    Public Property YPark() As Single
    Public Property ZPark() As Single
    Public Property YTrayLocation() As Single
    Public Property BarHolderWidth() As Single
    Public Property HoldingHeight() As Single
    Public Property ZHeight() As Single


#End Region

    ''' <summary>
    ''' Enables the soft limits on every axis in EnableMap, or on none, through FLEXMOTN limit type
    ''' 1, then mirrors the flag into each axis. CheckLimitSwitches shows soft-limit messages only
    ''' while the flag is set.
    ''' </summary>
    Public Property SoftwareLimitsEnable() As Boolean
        Get
            Return lSoftLimitsEnable
        End Get
        Set(ByVal value As Boolean)
            If value Then
                Status = FLEXMOTN.flex_enable_limits(BoardID, 1, EnableMap, EnableMap)
            Else
                Status = FLEXMOTN.flex_enable_limits(BoardID, 1, 0, 0)
            End If
            For i As Short = 1 To 4
                Motion(i).SoftLimitEnable = value
            Next
            lSoftLimitsEnable = value
        End Set
    End Property

    ''' <summary>
    ''' Compares the current-register bits for a device with the EEPROM MotorCurrent value. For
    ''' example, with the EEPROM holding "1234" and DeviceNum 2, it compares the register's &amp;HF0
    ''' bits with &amp;H30. It returns True when they differ; device 0 compares the whole 16-bit
    ''' field, and unknown devices return False.
    ''' </summary>
    Public Property LowCurrent(Optional ByVal DeviceNum As Short = 0) As Boolean
        Get
            Debug.WriteLine("Getting Low Current")
            Dim vEE As EEPROM
            vEE = BkBoard.mainEEPROM
            Dim eevalue As Integer = Integer.Parse(vEE.EEGetField(MOTNBRDEE.MotorCurrent), Globalization.NumberStyles.HexNumber)
            Select Case DeviceNum
                Case 0
                    Return (DigIO.Driver4xAlteraGetRegBits(RegAddrEnum.nWR1, &HFFFF) <> eevalue)
                Case 1
                    Return (DigIO.Driver4xAlteraGetRegBits(RegAddrEnum.nWR1, &HF) <> (eevalue And &HF))
                Case 2
                    Return (DigIO.Driver4xAlteraGetRegBits(RegAddrEnum.nWR1, &HF0) <> (eevalue And &HF0))
                Case 3
                    Return (DigIO.Driver4xAlteraGetRegBits(RegAddrEnum.nWR1, &HF00) <> (eevalue And &HF00))
                Case 4
                    Return (DigIO.Driver4xAlteraGetRegBits(RegAddrEnum.nWR1, &HF000) <> (eevalue And &HF000))
                Case Else
                    Return False
            End Select

        End Get
        Set(ByVal Value As Boolean)
            ' True writes 0 into the device's bits. False restores them from the EEPROM value,
            ' which supplies the right nibble because the register write is masked. Device numbers
            ' outside 0 to 4 change nothing.
            Dim eevalue As Integer
            If Value = False Then
                Dim vEE As EEPROM
                vEE = BkBoard.mainEEPROM
                eevalue = Integer.Parse(vEE.EEGetField(MOTNBRDEE.MotorCurrent), Globalization.NumberStyles.HexNumber)
            Else
                eevalue = &H0
            End If
            Select Case DeviceNum
                Case 0
                    DigIO.Driver4xAlteraSetRegBits(RegAddrEnum.nWR1, &HFFFF, eevalue)
                Case 1
                    DigIO.Driver4xAlteraSetRegBits(RegAddrEnum.nWR1, &HF, eevalue)
                Case 2
                    DigIO.Driver4xAlteraSetRegBits(RegAddrEnum.nWR1, &HF0, eevalue)
                Case 3
                    DigIO.Driver4xAlteraSetRegBits(RegAddrEnum.nWR1, &HF00, eevalue)
                Case 4
                    DigIO.Driver4xAlteraSetRegBits(RegAddrEnum.nWR1, &HF000, eevalue)
            End Select

        End Set
    End Property

    ''' <summary>
    ''' While CancelAll is set, AlignmentOperation returns True, so every move request is skipped.
    ''' It stays set until cleared here or by a change of AlignmentMode.
    ''' </summary>
    Public Property AlignmentModeCancelAll() As Boolean
        Get
            Return CancelAll
        End Get
        Set(ByVal value As Boolean)
            CancelAll = value
            RaiseEvent AlignModeCancel(value)
        End Set
    End Property

    Enum BPs As Integer
        ABORTALL = 64
    End Enum

#End Region

#Region "Safety"
    ''' <summary>
    ''' Returns 0 without checking anything when the board is absent or I/O is suspended; otherwise
    ''' it returns the breakout board's safety status. The pressure check below can block on an
    ''' operator dialog.
    ''' </summary>
    Public Function CheckHealth(ByRef hplog As String) As Short
        If Not Me.Present Then Return 0
        If Me.DigIO.SuspendAll Then Return 0

        Dim ss As Short = BkBoard.CheckSafetyStatus(hplog)
        Dim CoverDoorStatus As Integer
        ' OkCancel Or YesNo is style 5, the Retry/Cancel dialog. The loop repeats while pressure
        ' reads 0 and the operator picks Retry (result 4). Cancel (result 2) ends it and logs the
        ' pressure drop.
        If Me.Present And (Me.Features And FeatureVectDEF.InputPressureSenseEnable) <> 0 And Me.MainPressureActivated Then
            CoverDoorStatus = 4
            While BkBoard.VacuumSense(10) = 0 And CoverDoorStatus = 4
                'Wait until Vac goes back up before allowing to proceed
                CoverDoorStatus = MsgBox("Input Pressure has dropped too Low.", MsgBoxStyle.OkCancel Or MsgBoxStyle.YesNo Or MsgBoxStyle.SystemModal)
            End While
            If CoverDoorStatus = 2 Then
                RaiseEvent HardwarePresentLog(False, "Input Pressure Has Dropped too Low.")
            End If
        Else
            'call vaccum sense to clear latch counter
            BkBoard.VacuumSense(0)
        End If
        Return ss
    End Function

    ''' <summary>
    ''' notServiceMode shares value &amp;H8 with EmSw, so a test on either name checks the same bit.
    ''' </summary>
    Public Enum SafetyStatus As Int32
        LATCHEDEMSW = 1 'latched, for reporting only, has to be cleared on gui individual element, default not checked, active high, this should not cause a blazerX6 power down 
        LATCHEDCOVER = 2 'latched, for reporting only, has to be cleared on gui individual element, default not checked, active high, this should not cause a blazerX6 power down 
        LATCHEDDRVFAULT = 4
        EmSw = 8
        COVER = &H10
        DrvFault = &H20


        notServiceMode = &H8


    End Enum


#End Region

#Region "Motion"

    ''' <summary>
    ''' Each forward/reverse pair shares one bit: bit n is physical axis n, from 2 for axis 1 to 16
    ''' for axis 4. CheckLimitSwitches masks both the end-limit and home-limit words with the same
    ''' value.
    ''' </summary>
    Public Enum HLIMIT As Integer
        F1 = 2
        R1 = 2
        f2 = 4
        R2 = 4
        F3 = 8
        R3 = 8
        F4 = 16
        R4 = 16

    End Enum

    ''' <summary>
    ''' Enables hardware limits (type 0). Only axes present in both masks stay in EnableMap; for
    ''' example, fwd &amp;H1E and rvs &amp;H06 leave EnableMap = &amp;H06.
    ''' </summary>
    Public Sub EnableLimits(ByRef fwd As Short, ByRef rvs As Short)
        Status = FLEXMOTN.flex_enable_limits(Me.BoardID, 0, fwd, rvs)
        EnableMap = fwd And rvs
    End Sub

    ''' <summary>
    ''' Order matters. Drain stale board errors, convert the setup file, derive EnableMap and
    ''' PIDRate from the EEPROM, power-cycle and configure the board, initialise the axes and vector
    ''' spaces, set the encoder filters, locate the X motor phase, and load the tilt calibration.
    ''' Returns True only if the last FLEXMOTN call left Status at 0.
    ''' </summary>
    Public Function BoardInitialize() As Boolean

        Dim ia(4) As Short

        ' Reads the board's error queue until it reports code 0, so errors left from earlier
        ' sessions are not reported against this initialisation.
        If BoardID >= 1 Then
            Dim error_code As Short
            'clear error message List
            Do
                Dim motion_board_id As Short = 0, error_type As Short = 0
                Status = FLEXMOTN.flex_read_err_msg_rtn(Me.BoardID, motion_board_id, error_type, error_code)
            Loop While (error_code <> 0)
        End If

        ' Runs before any setup is read, so a legacy Setup.BCT is converted to Setup.xbct before
        ' the existence check further down.
        ConvertSetupBCTtoXML(AppDataPath)

#Region "Read Board's Parameters"

        ' Polarity masks are stored as hex text; a non-hex field makes Short.Parse throw out of
        ' BoardInitialize.
        Dim LimitPolar As Short = Short.Parse(BkBoard.mainEEPROM.EEGetField(MOTNBRDEE.LIMITPOLAR), Globalization.NumberStyles.HexNumber)
        Dim HOMEPolar As Short = Short.Parse(BkBoard.mainEEPROM.EEGetField(MOTNBRDEE.homepolar), Globalization.NumberStyles.HexNumber)

        EnableMap = 0
        ' The field holds an axis count, then four digits giving the physical ID for logical X, Y,
        ' Z and W, then one unused digit. For example, "412340" gives ia(1..4) = 1, 2, 3, 4,
        ' EnableMap = &H1E and PIDRate = 3. A 0 digit leaves that logical axis unmapped.
        Dim AxisEEStr As String = BkBoard.mainEEPROM.EEGetField(MOTNBRDEE.AxisXYZ4)
        AxisEEStr = Microsoft.VisualBasic.Right(AxisEEStr, Len(AxisEEStr) - 1)
        'remove frst digit which indicates Number of Axis
        ia(1) = Microsoft.VisualBasic.Left(AxisEEStr, 1)
        AxisEEStr = Microsoft.VisualBasic.Right(AxisEEStr, Len(AxisEEStr) - 1)
        ia(2) = Microsoft.VisualBasic.Left(AxisEEStr, 1)
        AxisEEStr = Microsoft.VisualBasic.Right(AxisEEStr, Len(AxisEEStr) - 1)
        ia(3) = Microsoft.VisualBasic.Left(AxisEEStr, 1)
        AxisEEStr = Microsoft.VisualBasic.Right(AxisEEStr, Len(AxisEEStr) - 1)
        ia(4) = Microsoft.VisualBasic.Left(AxisEEStr, 1)
        AxisEEStr = Microsoft.VisualBasic.Right(AxisEEStr, Len(AxisEEStr) - 1)
        'the trailing digit is not being used

        PIDRate = -1

        ' Y and Z are folded in before X and W; since each step ORs a bit, the order does not
        ' change the final mask. Each mapped axis adds one to PIDRate.
        If ia(2) Then
            EnableMap = 1 << (ia(2) And &HF)
            PIDRate += 1
        End If
        If ia(3) Then
            EnableMap = EnableMap Or (1 << (ia(3) And &HF))
            PIDRate += 1
        End If

        If ia(1) Then
            EnableMap = EnableMap Or (1 << (ia(1) And &HF))
            PIDRate += 1
        End If

        If ia(4) Then
            EnableMap = EnableMap Or (1 << (ia(4) And &HF))
            PIDRate += 1
        End If


#End Region

        ' With low current and low power on, inhibits and axes are turned off, then power is
        ' restored before the axes are reconfigured. This keeps the drivers from seeing the
        ' reconfiguration at full current.
        If Me.Present Then

            LowCurrent(0) = True 'disabled

            BkBoard.LowPowerMode(0) = True
            Status = FLEXMOTN.flex_configure_inhibits(Me.BoardID, 0, 0)
            ShutDownStages()
            Status = flex_enable_axes(Me.BoardID, 0, 0, 0)

            LowCurrent(0) = False

            BkBoard.LowPowerMode(0) = False

            Status = FLEXMOTN.flex_config_axis(Me.BoardID, axis.X, &H21, 0, &H41, 0)
            Status = FLEXMOTN.flex_config_axis(Me.BoardID, axis.Y, &H22, 0, &H42, 0)
            Status = FLEXMOTN.flex_config_axis(Me.BoardID, axis.Z, &H23, 0, &H43, 0)
            Status = FLEXMOTN.flex_config_axis(Me.BoardID, axis.w, &H24, 0, &H44, 0)

            Status = FLEXMOTN.flex_load_counts_steps_rev(Me.BoardID, axis.X, 0, 800)
            Status = FLEXMOTN.flex_load_counts_steps_rev(Me.BoardID, axis.Y, 0, 800)
            Status = FLEXMOTN.flex_load_counts_steps_rev(Me.BoardID, axis.Z, 0, 800)
            Status = FLEXMOTN.flex_load_counts_steps_rev(Me.BoardID, axis.w, 0, 800)

            Status = FLEXMOTN.flex_set_stepper_loop_mode(Me.BoardID, axis.X, 0)
            Status = FLEXMOTN.flex_set_stepper_loop_mode(Me.BoardID, axis.Y, 0)
            Status = FLEXMOTN.flex_set_stepper_loop_mode(Me.BoardID, axis.Z, 0)
            Status = FLEXMOTN.flex_set_stepper_loop_mode(Me.BoardID, axis.w, 0)

            Status = FLEXMOTN.flex_set_limit_polarity(Me.BoardID, LimitPolar, LimitPolar)
            Status = FLEXMOTN.flex_enable_limits(Me.BoardID, 0, EnableMap, EnableMap)
            SoftwareLimitsEnable = False
            Dim returnvalue As Int32

            FLEXMOTN.flex_get_motion_board_info(Me.BoardID, 2060, returnvalue)
            If CDbl(Microsoft.VisualBasic.Left(Hex(returnvalue), 1)) >= 6 Then
                Status = FLEXMOTN.flex_setu32(Me.BoardID, axis.X, 1234, 0)
                Status = FLEXMOTN.flex_setu32(Me.BoardID, axis.Y, 1234, 0)
                Status = FLEXMOTN.flex_setu32(Me.BoardID, axis.Z, 1234, 0)
                Status = FLEXMOTN.flex_setu32(Me.BoardID, axis.w, 1234, 0)
            End If

            ' Move-complete criteria differ by driver version: versions below 6 get one setting
            ' and later versions another, applied the same way to all four axes.
            If DigIO.NIMotionVersion < 6 Then
                Status = FLEXMOTN.flex_config_mc_criteria(Me.BoardID, axis.X, 4, &H7FFF, 0, 0)
                Status = FLEXMOTN.flex_config_mc_criteria(Me.BoardID, axis.Y, 4, &H7FFF, 0, 0)
                Status = FLEXMOTN.flex_config_mc_criteria(Me.BoardID, axis.Z, 4, &H7FFF, 0, 0)
                Status = FLEXMOTN.flex_config_mc_criteria(Me.BoardID, axis.w, 4, &H7FFF, 0, 0)
            Else
                Status = FLEXMOTN.flex_config_mc_criteria(Me.BoardID, axis.X, 3, 0, 0, 0)
                Status = FLEXMOTN.flex_config_mc_criteria(Me.BoardID, axis.Y, 3, 0, 0, 0)
                Status = FLEXMOTN.flex_config_mc_criteria(Me.BoardID, axis.Z, 3, 0, 0, 0)
                Status = FLEXMOTN.flex_config_mc_criteria(Me.BoardID, axis.w, 3, 0, 0, 0)
            End If

            Status = FLEXMOTN.flex_set_home_polarity(Me.BoardID, HOMEPolar)
            Status = FLEXMOTN.flex_enable_home_inputs(Me.BoardID, 0)

            ' Axes are enabled only when at least one is mapped; the 200 ms pause lets the board
            ' settle before its error queue is read.
            If PIDRate >= 0 Then Status = flex_enable_axes(Me.BoardID, 0, PIDRate, EnableMap)

            Thread.Sleep(200)

            ReadModalErrors()
            Status = FLEXMOTN.flex_enable_encoders(Me.BoardID, 30)
            DigIO.InitAxis()
            ReadModalErrors()
        End If

        DigIO.UserFeedback = "Initializing Axes "

        ' Axis presence follows board presence here, overriding any earlier per-axis state.
        If Not Me.Present Then
            Motion(axis.X).Present = False
            Motion(axis.Y).Present = False
            Motion(axis.Z).Present = False
            Motion(axis.w).Present = False

        Else
            Motion(axis.X).Present = True
            Motion(axis.Y).Present = True
            Motion(axis.Z).Present = True
            Motion(axis.w).Present = True
        End If

        ' The UsePositioner bit of Features is copied into every axis before Initialize, which may
        ' depend on it.
        For i As Short = 1 To 4
            Motion(i).UsePositioner = (Me.Features And FeatureVectDEF.UsePositioner)
        Next


        ' Plain Or, not OrElse, so all four axes are initialised even after one fails; err is True
        ' if any Initialize returned False.
        Dim err As Boolean = Not Motion(axis.X).Initialize(Me.BoardID, ia(1), 1, Me.DigIO)
        err = err Or Not Motion(axis.Y).Initialize(Me.BoardID, ia(2), 2, Me.DigIO)
        err = err Or Not Motion(axis.Z).Initialize(Me.BoardID, ia(3), 3, Me.DigIO)
        err = err Or Not Motion(axis.w).Initialize(Me.BoardID, ia(4), 4, Me.DigIO)

        ConfigureVS()

        ' With a positioner, a failed axis Initialize is reported as corrupt velocity-profile
        ' settings; without one, only a missing Setup.xbct is reported.
        If (Me.Features And FeatureVectDEF.UsePositioner) Then
            If err Then
                MsgBox("Axis Velocity Profile settings are corrupted. Check the axis EEPROM and contact Contoso if the problem persists.")
                RaiseEvent HardwarePresentLog(False, "Hardware configuration file is missing or corrupted")
            End If
        Else
            If Not IO.File.Exists(AppDataPath & "\Setup.xbct") Then
                MsgBox("Hardware Configuration File is Missing or corrupted, please contact Contoso for more information")
                RaiseEvent HardwarePresentLog(False, "Hardware configuration file is missing or corrupted")
            End If

        End If


        ' Filters are set only for axes with a physical ID above 0, using speeds that Initialize
        ' has just loaded.
        If Me.Present Then
            If Motion(axis.X).ID > 0 Then Status = FLEXMOTN.flex_configure_encoder_filter(Me.BoardID, Motion(axis.X).ID, EncoderFilterSetting(axis.X))
            If Motion(axis.Y).ID > 0 Then Status = FLEXMOTN.flex_configure_encoder_filter(Me.BoardID, Motion(axis.Y).ID, EncoderFilterSetting(axis.Y))
            If Motion(axis.Z).ID > 0 Then Status = FLEXMOTN.flex_configure_encoder_filter(Me.BoardID, Motion(axis.Z).ID, EncoderFilterSetting(axis.Z))
            If Motion(axis.w).ID > 0 Then Status = FLEXMOTN.flex_configure_encoder_filter(Me.BoardID, Motion(axis.w).ID, EncoderFilterSetting(axis.w))

        End If

        ' Only the X motor phase is located during initialisation, and only afterwards are encoder
        ' calibration factors read.
        SafeFindMotorPhase(axis.X)
        ReadEncCalibrationFactors()




        ' Status holds only the code of the last call that stored a result, so earlier failures
        ' that were already sent to the error handler do not change this outcome.
        If Status = 0 Then
            BoardInitialize = True
            DigIO.LogCommand("Controller, BoardInitialize, true")
            DigIO.UserFeedback = "Motion Initialized Successfully"
        Else
            BoardInitialize = False
            DigIO.LogCommand("Controller, BoardInitialize, false")
            DigIO.UserFeedback = "Motion Initialization Failed"
        End If

        ' Interconnect and slider controllers are replaced with new instances on every
        ' initialisation; their RegisterEEPROM events feed EEList.
        IntrConnect = New clsInterconnect
        IntrConnect.Initialize(Me.DigIO)

        SliderCTL = New clsSliderControl
        SliderCTL.Initialize(Me.DigIO)


    End Function

    ''' <summary>
    ''' Maps encoder counts per millisecond to a filter code. For example, EncoderScale 4000 and
    ''' velocity 600 give 4000 * 600 / 60 / 1000 = 40, which selects 9 and is then lowered to 8.
    ''' Codes 1 to 10 drop by one, so results run from 9 down to 0; at 25600 or more the code is 11.
    ''' </summary>
    Private Function EncoderFilterSetting(ByRef axs As axis) As Short
        Dim vSpeed As Double = Motion(axs).EncoderScale * Motion(axs).velocity / 60 / 1000
        If vSpeed < 25 Then
            EncoderFilterSetting = 10
        ElseIf vSpeed < 50 Then
            EncoderFilterSetting = 9
        ElseIf vSpeed < 100 Then
            EncoderFilterSetting = 8
        ElseIf vSpeed < 200 Then
            EncoderFilterSetting = 7
        ElseIf vSpeed < 400 Then
            EncoderFilterSetting = 6
        ElseIf vSpeed < 800 Then
            EncoderFilterSetting = 5
        ElseIf vSpeed < 1600 Then
            EncoderFilterSetting = 4
        ElseIf vSpeed < 3200 Then
            EncoderFilterSetting = 3
        ElseIf vSpeed < 6400 Then
            EncoderFilterSetting = 2
        ElseIf vSpeed < 12800 Then
            EncoderFilterSetting = 1
        ElseIf vSpeed < 25600 Then
            EncoderFilterSetting = 0
        Else
            EncoderFilterSetting = 11
        End If
        If EncoderFilterSetting < 11 And EncoderFilterSetting > 0 Then
            EncoderFilterSetting = EncoderFilterSetting - 1
        End If
    End Function


    ''' <summary>
    ''' Bit n of axismap selects logical axis n, for example &amp;H6 for X and Y, matching the 1
    ''' &lt;&lt; axis mask that SetVelocityMode builds.
    ''' </summary>
    Public Sub SetSlowestSpeeds(ByVal axismap As Short, ByVal vdata As Boolean)
        If (axismap And (1 << (axis.X Mod 16))) Then Motion(axis.X).SetSlowestSpeed(vdata)
        If (axismap And (1 << (axis.Y Mod 16))) Then Motion(axis.Y).SetSlowestSpeed(vdata)
        If (axismap And (1 << (axis.Z Mod 16))) Then Motion(axis.Z).SetSlowestSpeed(vdata)
        If (axismap And (1 << (axis.w Mod 16))) Then Motion(axis.w).SetSlowestSpeed(vdata)
    End Sub

    Function BoardSN() As String
        With BkBoard.mainEEPROM
            Return .EEGetField(MOTNBRDEE.BRDSN)
        End With
    End Function

    Public Sub SaveToSetupNew(ByVal AxisNum As Short)
        Motion(AxisNum).SaveToXML()
    End Sub

    Public Sub LoadFromSetup(ByVal AxisNum As Short)
        Motion(AxisNum).SoftToEEProm()
    End Sub

    ''' <summary>
    ''' With axs = 0 it homes every mapped axis in turn; otherwise it homes one axis after an
    ''' optional prompt. With DontWait set, home inputs stay enabled and soft limits stay off. The
    ''' caller must then call CompleteFindHome(axs) and finally CompleteFindHome(0) to restore them.
    ''' An exception is logged, and the result stays False.
    ''' </summary>
    Public Function FindHome(Optional ByVal axs As Short = 0, Optional ByRef DontAsk As Boolean = False, Optional ByRef DontWait As Boolean = False) As Boolean

        'turn off SWLimits for low or high speed operationss
        'CAUTION this method does not differentiate wait <-> nowait settings from other commands.
        'Interfering commands during wait=false and before find home codence 
        Try
            If Not Me.Present Then Return False
            If Me.DigIO.SuspendAll Then Return False

            Me.ReadModalErrors(True)
            Status = FLEXMOTN.flex_enable_home_inputs(Me.BoardID, EnableMap)
            'SWLimits won't work with Home enabled
            SoftwareLimitsEnable = False

            ' Z is homed first, then Y, X and W, each waiting for completion. Each recursive call
            ' re-enables home inputs at its start and disables them at its end.
            If axs = 0 Then
                If (EnableMap And (1 << Motion(axis.Z).ID)) > 0 Then FindHome(axis.Z, DontAsk, False)
                If (EnableMap And (1 << Motion(axis.Y).ID)) > 0 Then FindHome(axis.Y, DontAsk, False)
                If (EnableMap And (1 << Motion(axis.X).ID)) > 0 Then FindHome(axis.X, DontAsk, False)
                If (EnableMap And (1 << Motion(axis.w).ID)) > 0 Then FindHome(axis.w, DontAsk, False)
            Else
                ' Declining the prompt returns False straight away, which skips the restore steps
                ' after the Try block, so home inputs remain enabled and soft limits disabled.
                If Not DontAsk Then
                    If MsgBox("Do You wish to find home on " & Motion(axs).UserName() & "? Make Sure that there is nothing in the way", MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or MsgBoxStyle.SystemModal) = MsgBoxResult.No Then
                        FindHome = False
                        Exit Function
                    End If

                End If
                'make sure that there is no stupid stacking going on
                If axs = axis.X Then
                    SmoothLocateHome(axis.X)
                End If

                If axs = axis.Y Then
                    SmoothLocateHome(axis.Y)
                End If

                If axs = axis.w Then
                    NiMot6FindHomeWorkAround(axis.w)
                End If

                Motion(axs).FindHome(DontWait)
                If Not DontWait Then CompleteFindHome(axs)
            End If

            FindHome = True
        Catch ex As Exception
            ExceptionHandler("FindHome", ex, ErrModID)
            RaiseEvent HardwarePresentLog(False, "Find Home Sequence Was aborted")
        End Try
        ' Restores the normal state only when the move was waited on; the no-wait path leaves this
        ' to CompleteFindHome(0).
        If Not DontWait Then
            Status = FLEXMOTN.flex_enable_home_inputs(Me.BoardID, 0)
            SoftwareLimitsEnable = True
        End If
        ReadModalErrors()
    End Function

    ''' <summary>
    ''' Locates the motor phase in three passes. The first runs at low current and low power after a
    ''' one-step nudge with inhibits released. The second runs at normal power, and the third at
    ''' full current after another one-step move. One step is 1 / StepScale position units.
    ''' </summary>
    Public Sub SafeFindMotorPhase(ByRef axs As Short)
        'motor current drops

        LowCurrent(Motion(axs).ID) = True

        BkBoard.LowPowerMode(Motion(axs).ID) = True
        Motion(axs).Move(1 / Motion(axs).StepScale)
        ShutDownStages(False)
        Motion(axs).LocatePhase()

        BkBoard.LowPowerMode(Motion(axs).ID) = False
        Motion(axs).LocatePhase()

        Thread.Sleep(200)

        'high current
        LowCurrent(Motion(axs).ID) = False

        Motion(axs).Move(1 / Motion(axs).StepScale)

        Motion(axs).LocatePhase()
    End Sub

    ''' <summary>
    ''' With axs = 0 it only disables home inputs and re-enables soft limits. For a single axis it
    ''' finishes the homing move, then checks status bit &amp;H400; when that bit is clear, it logs
    ''' the failure and marks the axis not present.
    ''' </summary>
    Public Sub CompleteFindHome(ByRef axs As Short)
        If Not Me.Present Then Exit Sub
        If axs = 0 Then
            Status = FLEXMOTN.flex_enable_home_inputs(Me.BoardID, 0)
            SoftwareLimitsEnable = True
            Exit Sub

        End If

        Dim axisstatus As Short
        Motion(axs).CompleteFindHome()
        Status = FLEXMOTN.flex_read_axis_status_rtn(Me.BoardID, Motion(axs).ID, axisstatus)
        If (axisstatus And &H400) = 0 Then
            RaiseEvent HardwarePresentLog(False, "Unable to Find Home on " & Motion(axs).UserName())
            Motion(axs).Present = False
        End If
        ' When enabled, zeroes the axis position at the found home.
        If ResetPosOnFindHOME_INDEX Then Status = FLEXMOTN.flex_reset_pos(Me.BoardID, Motion(axs).ID, 0, 0, 255)
    End Sub

    ''' <summary>
    ''' Jogs W in the positive direction. With backlash compensation the stage first overshoots by
    ''' BacklashCor and then moves back by it. For example, data 100 and BacklashCor 20 give +120
    ''' then -20. The last stretch always runs opposite to the sign of BacklashCor, so every jog
    ''' finishes from the same side.
    ''' </summary>
    Public Sub MoveWLeft(ByRef data As Single)
        Dim msg As String = ""

        Dim axs As Short = axis.w
        If Not Me.Present Then Exit Sub
        If Me.DigIO.SuspendAll Then Exit Sub
        If BkBoard.CheckSafetyStatus(msg) <> 0 Then Exit Sub


        If Motion(axs).BacklashCor Then
            Motion(axs).Move(data + Motion(axs).BacklashCor)
            CompleteSimpleMove(axs)
            Motion(axs).Move(-Motion(axs).BacklashCor)

        Else
            Motion(axs).Move(data)
        End If
        CompleteSimpleMove(axs)

        CheckLimitSwitches()

    End Sub

    ''' <summary>
    ''' Jogs W in the negative direction with the same two-stage backlash pattern: data 100 and
    ''' BacklashCor 20 give -80 then -20, still a net -100.
    ''' </summary>
    Public Sub MoveWRight(ByRef data As Single)
        Dim msg As String = ""
        Dim axs As Short = axis.w

        If Not Me.Present Then Exit Sub
        If Me.DigIO.SuspendAll Then Exit Sub
        If BkBoard.CheckSafetyStatus(msg) <> 0 Then Exit Sub


        If Motion(axs).BacklashCor Then
            Motion(axs).Move(-1 * data + Motion(axs).BacklashCor)
            CompleteSimpleMove(axs)
            Motion(axs).Move(-Motion(axs).BacklashCor)

        Else
            Motion(axs).Move(-1 * data)
        End If
        CompleteSimpleMove(axs)

        CheckLimitSwitches()


    End Sub

    ''' <summary>
    ''' Jogs X in the positive direction; the guards, backlash handling and final limit-switch check
    ''' match MoveWLeft.
    ''' </summary>
    Public Sub MoveLeft(ByRef data As Single)
        Dim msg As String = ""
        Dim axs As Short = axis.X
        If Not Me.Present Then Exit Sub
        If Me.DigIO.SuspendAll Then Exit Sub
        If BkBoard.CheckSafetyStatus(msg) <> 0 Then Exit Sub


        If Motion(axs).BacklashCor Then
            Motion(axs).Move(data + Motion(axs).BacklashCor)
            CompleteSimpleMove(axs)
            Motion(axs).Move(-Motion(axs).BacklashCor)

        Else
            Motion(axs).Move(data)
        End If
        CompleteSimpleMove(axs)

        CheckLimitSwitches()

    End Sub

    ''' <summary>
    ''' Jogs X in the negative direction, mirroring MoveWRight.
    ''' </summary>
    Public Sub MoveRight(ByRef data As Single)
        Dim msg As String = ""
        Dim axs As Short = axis.X

        If Not Me.Present Then Exit Sub
        If Me.DigIO.SuspendAll Then Exit Sub
        If BkBoard.CheckSafetyStatus(msg) <> 0 Then Exit Sub


        If Motion(axs).BacklashCor Then
            Motion(axs).Move(-1 * data + Motion(axs).BacklashCor)
            CompleteSimpleMove(axs)
            Motion(axs).Move(-Motion(axs).BacklashCor)

        Else
            Motion(axs).Move(-1 * data)
        End If
        CompleteSimpleMove(axs)

        CheckLimitSwitches()

    End Sub

    ''' <summary>
    ''' Jogs Y in the negative direction, and MoveOut below in the positive one, with the same
    ''' backlash pattern.
    ''' </summary>
    Public Sub MoveIn(ByRef data As Single)
        Dim msg As String = ""
        Dim axs As Short = axis.Y
        If Not Me.Present Then Exit Sub
        If Me.DigIO.SuspendAll Then Exit Sub
        If BkBoard.CheckSafetyStatus(msg) <> 0 Then Exit Sub

        If Motion(axs).BacklashCor Then
            Motion(axs).Move(-1 * data + Motion(axs).BacklashCor)
            CompleteSimpleMove(axs)
            Motion(axs).Move(-Motion(axs).BacklashCor)

        Else
            Motion(axs).Move(-1 * data)
        End If
        CompleteSimpleMove(axs)


        CheckLimitSwitches()


    End Sub

    Public Sub MoveOut(ByRef data As Single)
        Dim msg As String = ""
        Dim axs As Short = axis.Y

        If Not Me.Present Then Exit Sub
        If Me.DigIO.SuspendAll Then Exit Sub
        If BkBoard.CheckSafetyStatus(msg) <> 0 Then Exit Sub

        If Motion(axs).BacklashCor Then
            Motion(axs).Move(data + Motion(axs).BacklashCor)
            CompleteSimpleMove(axs)
            Motion(axs).Move(-Motion(axs).BacklashCor)

        Else
            Motion(axs).Move(data)
        End If
        CompleteSimpleMove(axs)

        CheckLimitSwitches()


    End Sub

    ''' <summary>
    ''' Jogs Z in the negative direction, and MoveDown below in the positive one; each ends with
    ''' CheckLimitSwitches, which may prompt and re-home.
    ''' </summary>
    Public Sub MoveUp(ByRef data As Single)
        Dim msg As String = ""
        Dim axs As Short = axis.Z

        If Not Me.Present Then Exit Sub
        If Me.DigIO.SuspendAll Then Exit Sub
        If BkBoard.CheckSafetyStatus(msg) <> 0 Then Exit Sub

        If Motion(axs).BacklashCor Then
            Motion(axs).Move(-1 * data + Motion(axs).BacklashCor)
            CompleteSimpleMove(axs)
            Motion(axs).Move(-Motion(axs).BacklashCor)

        Else
            Motion(axs).Move(-1 * data)
        End If
        CompleteSimpleMove(axs)

        CheckLimitSwitches()


    End Sub

    Public Sub MoveDown(ByRef data As Single)
        Dim msg As String = ""
        Dim axs As Short = axis.Z

        If Not Me.Present Then Exit Sub
        If Me.DigIO.SuspendAll Then Exit Sub
        If BkBoard.CheckSafetyStatus(msg) <> 0 Then Exit Sub

        If Motion(axs).BacklashCor Then
            Motion(axs).Move(data + Motion(axs).BacklashCor)
            CompleteSimpleMove(axs)
            Motion(axs).Move(-Motion(axs).BacklashCor)

        Else
            Motion(axs).Move(data)
        End If
        CompleteSimpleMove(axs)

        CheckLimitSwitches()


    End Sub

    ''' <summary>
    ''' With axs = 0 it waits on every axis in EnableMap; otherwise it waits on one axis on that
    ''' axis's own board. Each wait allows 30000 ms. If the completion flag comes back 0, it logs
    ''' all four rounded positions and the status code.
    ''' </summary>
    Public Sub CompleteSimpleMove(Optional ByRef axs As Short = 0)
        ' have to make sure all pending motion on any of these axis is completed
        Dim vData As Short
        Select Case axs
            Case 0
                Status = FLEXMOTN.flex_wait_for_move_complete(Me.BoardID, axs, EnableMap, 30000, 1, vData)
            Case Else
                Status = FLEXMOTN.flex_wait_for_move_complete(Motion(axs).BoardID, Motion(axs).ID, 0, 30000, 1, vData)
        End Select
        If vData = 0 Then
            Dim msg As String = CurrentPos(axis.X) & ";  " & CurrentPos(axis.Y) & ";  " & CurrentPos(axis.Z) & ";  " & CurrentPos(axis.w) & ";  "
            RaiseEvent HardwarePresentLog(False, "Move on axis " & If(axs = 0, "all", Motion(axs).UserName()) & " was not complete. Error " & Status & ". Positions: " & msg)
        End If
    End Sub

    ''' <summary>
    ''' For a single axis, when the position is not within one step of the target, it logs limit
    ''' state, position, encoder reading and start position, then runs CheckEncoders if checks are
    ''' enabled for that axis. For xy and wy it recurses into both axes with the same TargetPos.
    ''' </summary>
    Public Sub CompleteVSMove(ByRef axsVS As Short, ByRef TargetPos As Single, Optional ByRef oldpos As Single = Nothing)
        Select Case axsVS
            Case axis.X, axis.Y, axis.Z, axis.w
                If Not isWithinRes(axsVS, TargetPos) And Motion(axsVS).Present Then
                    If CheckLimitSwitches() Then
                        RaiseEvent HardwarePresentLog(False, axsVS & " Limit reached")
                    End If
                    Dim axENCread As Single = EncoderDistance(axsVS)
                    RaiseEvent HardwarePresentLog(False, axsVS & " Current Position " & CurrentPos(axsVS) & " <> Target Position " & TargetPos & "| Encoder Read: " & axENCread & "| Starting Position " & oldpos)
                End If
                If Not Present Then Exit Sub
                If BkBoard.CheckSafetyStatus("") <> 0 Then Exit Sub
                If (EnableEncoderCheck And (1 << (axsVS And &HF))) = 0 Then Exit Sub
                CheckEncoders(axsVS, oldpos)
            Case axis.xy
                CompleteVSMove(axis.X, TargetPos, oldpos)
                CompleteVSMove(axis.Y, TargetPos, oldpos)
            Case axis.wy
                CompleteVSMove(axis.w, TargetPos, oldpos)
                CompleteVSMove(axis.Y, TargetPos, oldpos)
        End Select

    End Sub


    ''' <summary>
    ''' Takes a physical axis ID and maps it to the logical axis. If homing succeeds, it searches
    ''' the index, then sets the position to IndexOffset converted to steps when IndexDirection is 0
    ''' or more, or to 0 otherwise.
    ''' </summary>
    Private Sub CheckHardwareLimitsSubFindHome(ByRef RealAxis As Short)
        If FindHome(GetLogicAxsByID(RealAxis)) Then
            FindIndex(GetLogicAxsByID(RealAxis))
            If Motion(GetLogicAxsByID(RealAxis)).IndexDirection >= 0 Then
                Status = FLEXMOTN.flex_reset_pos(Me.BoardID, RealAxis, Motion(CShort(GetLogicAxsByID(RealAxis))).IndexOffset * Motion(GetLogicAxsByID(RealAxis)).StepScale, 0, 255)

            Else
                Status = FLEXMOTN.flex_reset_pos(Me.BoardID, RealAxis, 0, 0, 255)
            End If

        End If

    End Sub

#Region "Encoder Limits"

    ''' <summary>
    ''' Returns True only when a hardware end or home limit is active on a mapped axis. Soft limits,
    ''' when enabled, only show a message for the first axis found. Each active hardware limit sets
    ''' HardLimitHit and, unless DontAskme is set, shows a message and re-homes that axis.
    ''' </summary>
    Public Function CheckLimitSwitches() As Boolean
        Dim RealHELimit_Status As Short, RealHOMELimit_Status As Short
        Dim HESoftLimit_Status As Short, HomeSoftLimit_Status As Short
        Dim vrun As Boolean
        CheckLimitSwitches = False

        Try
            If BoardID = 0 Or Me.DigIO.SuspendAll Then
                CheckLimitSwitches = False
                Exit Function
            End If

            Status = FLEXMOTN.flex_read_limit_status_rtn(Me.BoardID, 0, RealHELimit_Status, RealHOMELimit_Status)
            Status = FLEXMOTN.flex_read_limit_status_rtn(Me.BoardID, 1, HESoftLimit_Status, HomeSoftLimit_Status)
            RealHELimit_Status = RealHELimit_Status And EnableMap
            RealHOMELimit_Status = RealHOMELimit_Status And EnableMap
            HESoftLimit_Status = HESoftLimit_Status And EnableMap
            HomeSoftLimit_Status = HomeSoftLimit_Status And EnableMap
            If (RealHELimit_Status Or RealHOMELimit_Status) Then
                vrun = True
            End If
            ' Soft-limit messages are exclusive: only the lowest axis bit that is set is reported,
            ' even if several axes tripped.
            If (HESoftLimit_Status Or HomeSoftLimit_Status) And lSoftLimitsEnable Then

                If (HESoftLimit_Status Or HomeSoftLimit_Status) And HLIMIT.F1 Then
                    MsgBox("Software Limit on Axis " & Motion(axis.X).UserName() & " was reached.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal)
                ElseIf (HESoftLimit_Status Or HomeSoftLimit_Status) And HLIMIT.f2 Then
                    MsgBox("Software Limit on Axis " & Motion(axis.Y).UserName() & " was reached.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal)
                ElseIf (HESoftLimit_Status Or HomeSoftLimit_Status) And HLIMIT.F3 Then
                    MsgBox("Software Limit on Axis " & Motion(axis.Z).UserName() & " was reached.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal)
                ElseIf (HESoftLimit_Status Or HomeSoftLimit_Status) And HLIMIT.F4 Then
                    MsgBox("Software Limit on Axis " & Motion(axis.w).UserName() & " was reached.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal)
                End If

            End If

            ' And binds tighter than Or, so this tests (end limit And mask) Or (home limit And
            ' mask). The same mask value is also passed as the physical ID when re-homing.
            If (RealHELimit_Status And HLIMIT.F1 Or RealHOMELimit_Status And HLIMIT.R1) Then
                If Not DontAskme Then
                    MsgBox("Hardware Limit was reached. " + Motion(axis.X).UserName() + " should be reinitialized. Please update the software limits to prevent this message in future.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal)
                    CheckHardwareLimitsSubFindHome(axis.X)
                End If
                Me.HardLimitHit = True
            End If
            If (RealHELimit_Status And HLIMIT.f2 Or RealHOMELimit_Status And HLIMIT.R2) Then
                If Not DontAskme Then
                    MsgBox("Hardware Limit was reached. " + Motion(axis.Y).UserName() + " should be reinitialized. Please update the software limits to prevent this message in future.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal)
                    CheckHardwareLimitsSubFindHome(axis.Y)
                End If
                Me.HardLimitHit = True

            End If
            If (RealHELimit_Status And HLIMIT.F3 Or RealHOMELimit_Status And HLIMIT.R3) Then
                If Not DontAskme Then
                    MsgBox("Hardware Limit was reached. " + Motion(axis.Z).UserName() + " should be reinitialized. Please update the software limits to prevent this message in future.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal)
                    CheckHardwareLimitsSubFindHome(axis.Z)
                End If

                Me.HardLimitHit = True
            End If

            If (RealHELimit_Status And HLIMIT.F4 Or RealHOMELimit_Status And HLIMIT.R4) Then
                If Not DontAskme Then
                    MsgBox("Hardware Limit was reached. " + Motion(axis.w).UserName() + " should be reinitialized. Please update the software limits to prevent this message in future.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal)
                    CheckHardwareLimitsSubFindHome(axis.w)
                End If
                Me.HardLimitHit = True
            End If
            CheckLimitSwitches = vrun
        Catch ex As Exception
            ExceptionHandler("CheckLimitSwitches", ex, ErrModID)

        End Try


    End Function

    ''' <summary>
    ''' Scans X, Y, Z, W in order for the logical axis whose physical ID matches, and returns 0 when
    ''' none match.
    ''' </summary>
    Private Function GetLogicAxsByID(ByVal RealAxisID As Short) As Short
        If Motion(axis.X).ID = RealAxisID Then
            Return axis.X
        ElseIf Motion(axis.Y).ID = RealAxisID Then
            Return axis.Y
        ElseIf Motion(axis.Z).ID = RealAxisID Then
            Return axis.Z
        ElseIf Motion(axis.w).ID = RealAxisID Then
            Return axis.w
        End If
        Return 0

    End Function
#End Region

#Region "MoveToAxis"

    ''' <summary>
    ''' Absolute move of W. The start position is taken before the within-one-step early exit, the
    ''' target is rounded, and an alignment prompt can cancel the move. It then moves with optional
    ''' backlash approach, retries once if the result misses the target by more than EncTol, and
    ''' finally runs the encoder check.
    ''' </summary>
    Public Sub MoveToW(ByRef data As Single)
        Dim msg As String = ""

        Dim axECNread As Int32
        Dim EncCounterRead, vData As Single
        Dim axs As Short = axis.w

        If Not Me.Present Then Exit Sub
        If Me.DigIO.SuspendAll Then Exit Sub
        EncCounterRead = CurrentPosUnformatted(axis.w)

        If isWithinRes(axis.w, data) Then Exit Sub

        ' The target is rounded only after the within-resolution test, so a fractional target
        ' closer than one step causes no move.
        data = Math.Round(data)
        If AlignmentOperation(data, axis.w) Then Exit Sub
        If Me.DigIO.SuspendAll Then Exit Sub
        If Me.Present AndAlso BkBoard.CheckSafetyStatus(msg) <> 0 Then Exit Sub
        ' The backlash pre-move goes to the absolute position data + BacklashCor, so the final
        ' MoveTo always approaches the target from the same side.
        If Motion(axs).BacklashCor Then
            Motion(axs).MoveTo(data + Motion(axs).BacklashCor)
            CompleteSimpleMove(axs)
        End If
        Motion(axis.w).MoveTo(data)
        CompleteSimpleMove(axis.w)

        vData = CurrentPos(axis.w)
        ' If the position misses target ± EncTol, it reports any limit hit and tries the same
        ' MoveTo once more; a second miss is only logged, with the raw encoder count.
        If Not modMain.Validate(vData, data - EncTol(axis.w), data + EncTol(axis.w), 1) And Motion(axis.w).Present Then
            If CheckLimitSwitches() Then
                RaiseEvent HardwarePresentLog(False, "W Limit reached")
            End If
            Motion(axis.w).MoveTo(data)
            CompleteSimpleMove(axis.w)
            vData = CurrentPos(axis.w)
            If Not modMain.Validate(data, vData - EncTol(axis.w), vData + EncTol(axis.w), 1) Then
                axECNread = encoderCounts(axis.w)
                RaiseEvent HardwarePresentLog(False, "W Current Position " & CurrentPos(axis.w) & " <> Target Position " & data & "| Encoder Read: " & axECNread & "| Starting Position " & EncCounterRead)
            End If
        End If
        If Me.Present AndAlso BkBoard.CheckSafetyStatus(msg) = 0 AndAlso (EnableEncoderCheck And (1 << (axis.w And &HF))) Then CheckEncoders(axis.w, EncCounterRead)
    End Sub

    ''' <summary>
    ''' Same sequence as MoveToW, except the start position is read after the within-resolution
    ''' check and the log shows the corrected encoder distance rather than raw counts.
    ''' </summary>
    Public Sub MoveToX(ByRef data As Single)
        Dim msg As String = ""
        Dim returnvalue As Short
        Dim axECNread As Single
        Dim EncCounterRead, vData As Single

        If Not Me.Present Then Exit Sub
        If Me.DigIO.SuspendAll Then Exit Sub

        If isWithinRes(axis.X, data) Then Exit Sub
        EncCounterRead = CurrentPosUnformatted(axis.X)
        data = Math.Round(data)

        If AlignmentOperation(data, axis.X) Then Exit Sub
        If Me.DigIO.SuspendAll Then Exit Sub
        If Me.Present Then returnvalue = BkBoard.CheckSafetyStatus(msg)
        If (Me.Present = False Or returnvalue = 0) Then
            If Motion(axis.X).BacklashCor Then
                Motion(axis.X).MoveTo(data + Motion(axis.X).BacklashCor)
                CompleteSimpleMove(axis.X)
            End If
            Motion(axis.X).MoveTo(data)
            CompleteSimpleMove(axis.X)

            vData = CurrentPos(axis.X)
            If Not modMain.Validate(vData, data - EncTol(axis.X), data + EncTol(axis.X), 1) And Motion(axis.X).Present Then
                If CheckLimitSwitches() Then
                    RaiseEvent HardwarePresentLog(False, "X Limit reached")
                End If
                Motion(axis.X).MoveTo(data)
                CompleteSimpleMove(axis.X)
                vData = CurrentPos(axis.X)
                If Not modMain.Validate(data, vData - EncTol(axis.X), vData + EncTol(axis.X), 1) Then
                    axECNread = EncoderDistance(axis.X)
                    RaiseEvent HardwarePresentLog(False, "X Current Position " & CurrentPos(axis.X) & " <> Target Position " & data & "| Encoder Read: " & axECNread & "| Starting Position " & EncCounterRead)
                End If
            End If

            If Me.Present AndAlso BkBoard.CheckSafetyStatus(msg) = 0 AndAlso (EnableEncoderCheck And (1 << (axis.X And &HF))) Then CheckEncoders(axis.X, EncCounterRead)
        End If


    End Sub

    ''' <summary>
    ''' Same sequence as MoveToX for the Y axis; Y encoder distances include the stage-tilt
    ''' correction.
    ''' </summary>
    Public Sub MoveToY(ByRef data As Single)
        Dim msg As String = ""
        Dim returnvalue As Short
        Dim axECNread As Single
        Dim EncCounterRead, vData As Single

        If Not Me.Present Then Exit Sub

        If Me.DigIO.SuspendAll Then Exit Sub
        EncCounterRead = CurrentPosUnformatted(axis.Y)
        If isWithinRes(axis.Y, data) Then Exit Sub
        data = Math.Round(data)

        If AlignmentOperation(data, axis.Y) Then Exit Sub
        If Me.DigIO.SuspendAll Then Exit Sub
        If Me.Present Then returnvalue = BkBoard.CheckSafetyStatus(msg)
        If (Me.Present = False Or (returnvalue = 0)) Then
            If Motion(axis.Y).BacklashCor Then
                Motion(axis.Y).MoveTo(data + Motion(axis.Y).BacklashCor)
                CompleteSimpleMove(axis.Y)
            End If
            Motion(axis.Y).MoveTo(data)
            CompleteSimpleMove(axis.Y)

            vData = CurrentPos(axis.Y)
            If Not modMain.Validate(vData, data - EncTol(axis.Y), data + EncTol(axis.Y), 1) And Motion(axis.Y).Present Then

                If CheckLimitSwitches() Then
                    RaiseEvent HardwarePresentLog(False, "Y Limit reached")
                End If

                Motion(axis.Y).MoveTo(data)
                CompleteSimpleMove(axis.Y)
                vData = CurrentPos(axis.Y)
                If Not modMain.Validate(data, vData - EncTol(axis.Y), vData + EncTol(axis.Y), 1) Then
                    axECNread = EncoderDistance(axis.Y)
                    RaiseEvent HardwarePresentLog(False, "Y Current Position " & CurrentPos(axis.Y) & " <> Target Position " & data & "| Encoder Read: " & axECNread & "| Starting Position " & EncCounterRead)
                End If


            End If
            If Me.Present AndAlso BkBoard.CheckSafetyStatus(msg) = 0 AndAlso (EnableEncoderCheck And (1 << (axis.Y And &HF))) Then CheckEncoders(axis.Y, EncCounterRead)
        End If
    End Sub


    ''' <summary>
    ''' Same sequence for Z, except the safety status is read without first checking Present.
    ''' </summary>
    Public Sub MoveToZ(ByRef data As Single)

        Dim msg As String = ""
        Dim axECNread As Single
        Dim EncCounterRead, vData As Single

        If Not Me.Present Then Exit Sub
        If Me.DigIO.SuspendAll Then Exit Sub

        EncCounterRead = CurrentPosUnformatted(axis.Z)
        If isWithinRes(axis.Z, data) Then Exit Sub
        data = Math.Round(data)

        If AlignmentOperation(data, axis.Z) Then Exit Sub
        If Me.DigIO.SuspendAll Then Exit Sub

        If BkBoard.CheckSafetyStatus(msg) = 0 Then
            If Motion(axis.Z).BacklashCor Then
                Motion(axis.Z).MoveTo(data + Motion(axis.Z).BacklashCor)
                CompleteSimpleMove(axis.Z)
            End If
            Motion(axis.Z).MoveTo(data)
            CompleteSimpleMove(axis.Z)

            vData = CurrentPos(axis.Z)
            If Not modMain.Validate(vData, data - EncTol(axis.Z), data + EncTol(axis.Z), 1) And Motion(axis.Z).Present Then
                If CheckLimitSwitches() Then
                    RaiseEvent HardwarePresentLog(False, "Z Limit reached")
                End If
                Motion(axis.Z).MoveTo(data)
                CompleteSimpleMove(axis.Z)
                vData = CurrentPos(axis.Z)
                If Not modMain.Validate(data, vData - EncTol(axis.Z), vData + EncTol(axis.Z), 1) Then
                    axECNread = EncoderDistance(axis.Z)

                    RaiseEvent HardwarePresentLog(False, "Z Current Position " & CurrentPos(axis.Z) & " <> Target Position " & data & "| Encoder Read: " & axECNread & "| Starting Position " & EncCounterRead)
                End If
            End If
            If Me.Present AndAlso BkBoard.CheckSafetyStatus(msg) = 0 AndAlso (EnableEncoderCheck And (1 << (axis.Z And &HF))) Then CheckEncoders(axis.Z, EncCounterRead)
        End If
    End Sub


#End Region

    ''' <summary>
    ''' Takes a physical axis ID and stops the matching logical axis.
    ''' </summary>
    Public Sub KillAxis(ByVal RealAxis As Short)
        Motion(GetLogicAxsByID(RealAxis)).KillAxis()
    End Sub


    ''' <summary>
    ''' Rounded to the nearest whole unit; the within-resolution tests and logs use this rounded
    ''' value, while CurrentPosUnformatted keeps the fraction.
    ''' </summary>
    Public Function CurrentPos(ByVal axs As Short) As Single
        CurrentPos = Math.Round(Motion(axs).CurrentPos)
    End Function

    Private Function CurrentPosUnformatted(ByRef axs As Short) As Single
        CurrentPosUnformatted = Motion(axs).CurrentPos
    End Function

    Function CurrentStep(ByRef axs As Short) As Integer
        CurrentStep = Motion(axs).CurrentStep
    End Function

    Public Function encoderCounts(ByRef axs As Short) As Int32
        encoderCounts = Motion(axs).EncoderCounts
    End Function

    ''' <summary>
    ''' Converts encoder counts to position units with a temperature factor. For example, at 20
    ''' degrees the factor is 1, and counts 2000 with SPR 800, StepScale 2 and EncoderScale 4000
    ''' give 2000 * 800 / 8000 = 200. A count of exactly 32000 (&amp;H7D00) is the default and means
    ''' the axis is read live. Y also adds StageTilt.
    ''' </summary>
    Public Function EncoderDistance(ByVal axs As Short, Optional ByRef EncCounts As Short = 32000) As Single
        Dim encGetValue As Int32
        If EncCounts <> &H7D00 Then
            encGetValue = EncCounts
        Else
            encGetValue = encoderCounts(axs)
        End If

        Dim vdata As Single
        Dim Tcoe As Single = Single.Parse(Motion(axs).EncTemperatureCorrection)

        Dim SPR As Single = Motion(axs).StepsPerRevolution
        Dim StepScale As Single = Motion(axs).StepScale
        Dim EncScale As Single = Motion(axs).EncoderScale

        vdata = (1 + (BkBoard.AmbientTemperature - 20) * Tcoe) * encGetValue * SPR / (1 * StepScale * EncScale)

        EncoderDistance = vdata + StageTilt(axs, vdata)

    End Function

    ''' <summary>
    ''' Reads the board error queue until it reports code 0, passing each error to
    ''' BarContErrorHandler unless IgnoreAll is set. Returns True if at least one error was pending.
    ''' </summary>
    Public Function ReadModalErrors(Optional ByRef IgnoreAll As Boolean = False) As Boolean

        Dim motion_board_id As Short
        Dim error_type As Short
        Dim error_code As Short
        Dim error_description As String = ""

        ReadModalErrors = False
        Status = FLEXMOTN.flex_read_err_msg_rtn(Me.BoardID, motion_board_id, error_type, error_code)
        Do While error_code
            Status = FLEXMOTN.flex_get_error_description(0, error_code, motion_board_id, error_type, error_description, 0)
            If Not IgnoreAll Then BarContErrorHandler(error_code, DigIO.SupressHardwareErrors, error_type, motion_board_id)

            ReadModalErrors = True
            Status = FLEXMOTN.flex_read_err_msg_rtn(Me.BoardID, motion_board_id, error_type, error_code)
        Loop

    End Function

    ''' <summary>
    ''' Moves all axes off their Index offsets to find index
    ''' </summary>
    Public Sub FindIndex(Optional ByVal axs As Short = 0)
        FindIndexNew(axs, True)
    End Sub

    ''' <summary>
    ''' Starts index searches on mapped axes with IndexDirection 0 or more: all of them from W down
    ''' to X when axs is 0, or just the one given. It then waits for each axis up to 30 s and
    ''' optionally corrects its position. Returns False if any started axis did not report status
    ''' bit &amp;H800.
    ''' </summary>
    Public Function FindIndexNew(Optional ByVal axs As Short = 0, Optional ByRef ReadModErrors As Boolean = True) As Boolean
        Dim DidFindIndex As Boolean = True
        Dim axisstatus As Short
        Dim axbit As Short = Nothing
        Dim BeforeSearchEndStep(4) As Integer
        Dim TimeOut As Single


        If axs = 0 Then
            For Ax As Short = axis.w To axis.X Step -1
                If (EnableMap And (1 << (Motion(Ax).ID))) > 0 Then
                    If Motion(Ax).IndexDirection >= 0 Then
                        BeforeSearchEndStep(Ax) = Motion(Ax).CurrentStep()

                        Motion(Ax).FindIndex(True)
                        axbit = axbit Or (1 << (Ax And &HF))
                    End If
                End If
            Next
        Else
            If (EnableMap And (1 << (Motion(axs).ID))) > 0 Then
                If Motion(axs).IndexDirection >= 0 Then
                    BeforeSearchEndStep(axs) = Motion(axs).CurrentStep()
                    Motion(axs).FindIndex(ResetPosOnFindHOME_INDEX)
                    axbit = 1 << (axs And &HF)
                End If
            End If
        End If


        Thread.Sleep(50)
        For Ax As Short = axis.w To axis.X Step -1
            If axbit And (1 << (Ax And &HF)) Then
                Dim initTime As Date = Now()

                TimeOut = 0
                ' Older driver versions are polled every 50 ms until status bit &H8000 is set or
                ' more than 30 seconds pass. Version 6 and later use a single blocking wait of
                ' 30000 ms before the status is read.
                If DigIO.NIMotionVersion < 6 Then
                    Do
                        If TimeOut Then GTimer.Wait(TimeOut)
                        TimeOut = 50

                        Status = FLEXMOTN.flex_read_axis_status_rtn(Me.BoardID, Motion(Ax).ID, axisstatus)
                        Motion(Ax).CurrentPos()

                    Loop Until DateDiff(DateInterval.Second, initTime, Now()) > 30 Or ((axisstatus And &H8000) = &H8000)
                Else
                    Status = FLEXMOTN.flex_wait_reference(Me.BoardID, Motion(Ax).ID, 0, 30000, 1, axisstatus)
                    Status = FLEXMOTN.flex_read_axis_status_rtn(Me.BoardID, Motion(Ax).ID, axisstatus)
                End If
                If (axisstatus And &H800) = 0 Then
                    DidFindIndex = False
                End If
                ' The position after the index is compared with the stored IndexOffset ± 75 units.
                ' A larger difference only shows a warning, and the position is reset to the
                ' stored offset regardless.
                If ResetPosOnFindHOME_INDEX And (axisstatus And &H800) = &H800 Then
                    'scenario an index tilted stage can wind up, encoder correction added, motor coupling slips
                    'actual physical offset is lower than one on the eeprom
                    If Not modMain.Validate(Motion(Ax).CurrentPos(), Motion(Ax).IndexOffset - 75, Motion(Ax).IndexOffset + 75, 1) Then
                        MsgBox("Index Offset on axis " & Motion(Ax).UserName() & " has changed significantly. This can occur if home sensor moved or the motor coupling slipped. The tester's alignment may not be correct. Please find and set the new index offset, the verify all set positions on this axis.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal)
                    End If
                    ' Converts IndexOffset to revolutions, snaps it to whole encoder counts, then
                    ' converts it to steps. For example, IndexOffset 1000.2 with SPR 800,
                    ' StepScale 2 and EncoderScale 500 gives 2.5005 rev, 1250.25 rounded to 1250
                    ' counts, 2.5 rev, and pos1 = 2000 steps.
                    Dim pos As Single = Math.Round(Motion(Ax).IndexOffset / (Motion(Ax).StepsPerRevolution / Motion(Ax).StepScale) * Motion(Ax).EncoderScale) / Motion(Ax).EncoderScale
                    Dim pos1 As Integer = pos * Motion(Ax).StepsPerRevolution

                    Status = FLEXMOTN.flex_reset_pos(Me.BoardID, Motion(Ax).ID, pos1, 0, 255)
                End If
                Motion(Ax).SetAlignSpeed(AlignmentMode)
            End If
        Next
        If ReadModErrors Then
            ReadModalErrors()
        End If
        FindIndexNew = DidFindIndex
    End Function
#End Region

#Region "Initialization"

    ''' <summary>
    ''' Must run before any other member: it sets up DigIO, the breakout board, BoardID and the four
    ''' axis objects, loads the board fields from the EEPROM (replacing the defaults just set), and
    ''' checks which application last wrote the board parameters. Exceptions are logged, not thrown.
    ''' </summary>
    Public Sub ClassInitialize(ByRef CurrentUser As String, ByRef dio As clsDigIO)
        Try
            EEList.Clear()
            DigIO = dio
            DigIO.CurrentUser = CurrentUser
            DigIO.KeepUserBusyFlag = True
            BkBoard = New clsBreakout
            BoardID = BkBoard.Initialize(DigIO)
            ResetPosOnFindHOME_INDEX = True
            MeasUnits = 0
            XPark = 0
            YPark = 0
            ZPark = 0
            ZHeight = 0
            HoldingHeight = 0
            BarHolderWidth = 1990
            YTrayLocation = 150000
            TrayBottomPos = 300
            EdgeRefYPos = 100000
            EdgeRefZPos = 10000
            OCRHeight = 0
            lPresent = BkBoard.Present
            For i As Short = 1 To 4
                Motion(i) = New clsAxis
                Motion(i).NIMotionVersion = DigIO.NIMotionVersion
            Next
            AxisX = Motion(axis.X)
            AxisY = Motion(axis.Y)
            AxisZ = Motion(axis.Z)
            AxisW = Motion(axis.w)
            ApplyEESettings(-1)
            ' When the board is not detected, presence is still forced to True and only a log
            ' entry is raised. Because lPresent is written directly, BoardInitialize is not
            ' triggered here.
            If Not lPresent Then
                lPresent = True
                RaiseEvent HardwarePresentLog(False, "Could not Detect Motion Distribution Board.")
            End If
            ' Users whose name starts with "Ezusb" skip the check; for everyone else a mismatch
            ' with the EEPROM's LastUser shows a warning and a log entry.
            If lPresent And Left(DigIO.CurrentUser, 5) <> "Ezusb" And BkBoard.mainEEPROM.EEGetReadField(MOTNBRDEE.LastUser) <> DigIO.CurrentUser Then
                MsgBox("Parameters in the Motion Distribution Board were set by different application. All motion will be disabled.", MsgBoxStyle.SystemModal)
                RaiseEvent HardwarePresentLog(False, "Last motion driver and current motion drivers do not match.")
            End If
        Catch ex As Exception
            ExceptionHandler("ClassInitialize", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' True means "do not move". It returns True at once when CancelAll or SuspendAll is set. In
    ''' alignment mode, unless IgnoreAlignmentMode is set, it asks the operator to confirm any move
    ''' of at least one step: Yes proceeds, No skips the move, and Cancel skips it and sets
    ''' AlignmentModeCancelAll.
    ''' </summary>
    Private Function AlignmentOperation(ByRef pos As Single, ByRef axs As Short, Optional ByRef v2postion As Single = 0, Optional ByRef v3positon As Single = 0) As Boolean
        If CancelAll Or DigIO.SuspendAll Then Return True
        AlignmentOperation = False
        Try
            If AlignmentMode And Not IgnoreAlignmentMode Then
                System.Windows.Forms.Application.DoEvents()
                Dim axisText, unitText As String
                Dim positionsText As String = vbCrLf & Motion(axis.X).UserName() & ": " & CurrentPos(axis.X) & vbCrLf & Motion(axis.Y).UserName() & ": " & CurrentPos(axis.Y) & vbCrLf & Motion(axis.Z).UserName() & ": " & CurrentPos(axis.Z) & vbCrLf & Motion(axis.w).UserName() & ": " & CurrentPos(axis.w)
                Dim distanceText As String
                Select Case axs
                    ' For vector moves, pos is the X (or W) target and v2postion the Y target.
                    ' Each distance under one step shows as 0, and "0,0" collapses to "0", so no
                    ' prompt appears.
                    Case axis.xy
                        axisText = "XY "
                        If Math.Abs(CurrentPos(axis.X) - pos) < 1 / Motion(axis.X).StepScale Then
                            distanceText = "0"
                        Else
                            distanceText = Math.Abs(CurrentPos(axis.X) - pos)
                        End If
                        If Math.Abs(CurrentPos(axis.Y) - v2postion) < 1 / Motion(axis.Y).StepScale Then
                            distanceText &= ",0"
                        Else
                            distanceText = distanceText & "," & Math.Abs(CurrentPos(axis.Y) - v2postion)
                        End If
                        If distanceText = "0,0" Then distanceText = "0"
                    Case axis.wy
                        axisText = "WY "
                        If Math.Abs(CurrentPos(axis.w) - pos) < 1 / Motion(axis.w).StepScale Then
                            distanceText = "0"
                        Else
                            distanceText = FormatPos(Math.Abs(CurrentPos(axis.w) - pos))
                        End If
                        If Math.Abs(CurrentPos(axis.Y) - v2postion) < 1 / Motion(axis.Y).StepScale Then
                            distanceText &= ",0"
                        Else
                            distanceText = distanceText & "," & FormatPos(Math.Abs(CurrentPos(axis.Y) - v2postion))
                        End If
                        If distanceText = "0,0" Then distanceText = "0"
                    ' For a single axis the sign shows the direction, for example "X+ " when the
                    ' current position is below the target; a target within one step shows 0 and
                    ' needs no prompt.
                    Case Else
                        Dim curPos As Single = CurrentPos(axs)
                        If curPos < pos Then
                            axisText = Motion(axs).UserName() & "+ "
                        Else
                            axisText = Motion(axs).UserName() & "- "
                        End If
                        distanceText = FormatPos(Math.Abs(curPos - pos))
                        If isWithinRes(axs, pos) Then distanceText = "0"
                End Select
                unitText = " uM?"
                ' Any other dialog result leaves the function at its default of False, so the move
                ' proceeds.
                If distanceText <> "0" Then
                    Select Case AskBox("Move " & axisText & " " & distanceText & unitText & positionsText)
                        Case MsgBoxResult.Yes
                            AlignmentOperation = False
                        Case MsgBoxResult.No
                            AlignmentOperation = True
                        Case MsgBoxResult.Cancel
                            AlignmentModeCancelAll = True
                            AlignmentOperation = True
                    End Select
                End If
            End If
        Catch ex As Exception
            ExceptionHandler("AlignmentOperation", ex, ErrModID)
        End Try
    End Function

    ''' <summary>
    ''' Starts an absolute move without waiting for completion or checking the encoder; the caller
    ''' must wait, for example with CompleteSimpleMove.
    ''' </summary>
    Public Sub IndependentMove(ByRef axs As Short, ByRef position As Single)
        Dim msg As String = ""
        Try
            If Not Me.Present Or Not Motion(axs).Present Or AlignmentOperation(position, axs) Then Exit Sub
            If BkBoard.CheckSafetyStatus(msg) <> 0 Then Exit Sub
            Motion(axs).MoveTo(position)
        Catch ex As Exception
            ExceptionHandler("IndependentMove", ex, ErrModID)
        End Try
    End Sub

#End Region

#Region "Vector"
    ''' <summary>
    ''' Single axes are sent to the axis object and return its physical ID. xy and wy load
    ''' step-scaled targets into the vector space, start it, and return its code. All paths then
    ''' wait up to 30000 ms. When a guard or the alignment prompt blocks the move, it returns 0.
    ''' </summary>
    Public Function MoveVS(ByVal axisVS As Short, ByRef Xpos As Single, ByRef Ypos As Single, ByRef Zpos As Single) As Short


        Dim vData As Short
        Dim msg As String = ""
        If Not Me.Present Then Exit Function
        If Me.DigIO.SuspendAll Then Exit Function
        If AlignmentOperation(Xpos, axisVS, Ypos) Then Exit Function
        If Me.DigIO.SuspendAll Then Exit Function
        If Me.Present AndAlso BkBoard.CheckSafetyStatus(msg) <> 0 Then Exit Function
        MoveVS = 0
        Select Case axisVS
            Case axis.X, axis.Y, axis.Z, axis.w
                Motion(axisVS).MoveTo(Xpos)
                MoveVS = Motion(axisVS).ID
            Case axis.xy
                FLEXMOTN.flex_load_vs_pos(Me.BoardID, axisVS, Xpos * Motion(axis.X).StepScale, Ypos * Motion(axis.Y).StepScale, Zpos * Motion(axis.Z).StepScale, 255)
                FLEXMOTN.flex_start(Me.BoardID, axisVS, 0)
                MoveVS = axis.xy
            Case axis.wy
                FLEXMOTN.flex_load_vs_pos(Me.BoardID, axisVS, Xpos * Motion(axis.w).StepScale, Ypos * Motion(axis.Y).StepScale, Zpos * Motion(axis.Z).StepScale, 255)
                FLEXMOTN.flex_start(Me.BoardID, axisVS, 0)
                MoveVS = axis.wy
        End Select
        Status = FLEXMOTN.flex_wait_for_move_complete(Me.BoardID, axisVS, 0, 30000, 1, vData)
        If vData = 0 Then
            Dim positions As String = CurrentPos(1) & ";  " & CurrentPos(2) & ";  " & CurrentPos(3) & ";  " & CurrentPos(4) & ";  "
            RaiseEvent HardwarePresentLog(False, "Move on axis " & axisVS & " was not complete. Error " & Status & ". Positions: " & positions)
        End If

    End Function
#End Region

#Region "Initialization"

    ''' <summary>
    ''' Names are matched case-insensitively; an unknown name is ignored, and the value is only
    ''' stored in memory until CopyFieldsToEEprom writes it.
    ''' </summary>
    Public Sub Field(ByRef inField As String, ByVal data As Single)
        Select Case StrConv(inField, VbStrConv.Uppercase)
            Case "MEASUNITS"
                MeasUnits = data
            Case "BARHOLDERWIDTH"
                BarHolderWidth = data
            Case "XPARK"
                XPark = data
            Case "YPARK"
                YPark = data
            Case "ZPARK"
                ZPark = data
            Case "YTRAYLOCATION"
                YTrayLocation = data
            Case "EDGEREFYPOS"
                EdgeRefYPos = data
            Case "EDGEREFZPOS"
                EdgeRefZPos = data
            Case "OCRHEIGHT"
                OCRHeight = data
            Case "HOLDINGHEIGHT"
                HoldingHeight = data
            Case "TRAYBOTTOMPOS"
                TrayBottomPos = data
            Case "ZHEIGHT"
                ZHeight = data
        End Select
    End Sub

    ''' <summary>
    ''' An idx of 0 or less reloads the board-level fields through Val, so a blank or non-numeric
    ''' field becomes 0. An idx of 2 to 5 reloads axis idx - 1 (X to W) and reapplies the current
    ''' align speed; idx 1 does nothing.
    ''' </summary>
    Public Sub ApplyEESettings(Optional ByVal idx As Short = -1)
        Try
            Select Case idx
                Case Is <= 0
                    With BkBoard.mainEEPROM
                        MeasUnits = Val(.EEGetField(MOTNBRDEE.MEASUN))


                        BarHolderWidth = Val(.EEGetField(MOTNBRDEE.BARHOLDWIDTH))
                        XPark = Val(.EEGetField(MOTNBRDEE.XPrk))
                        YPark = Val(.EEGetField(MOTNBRDEE.YPrk))
                        ZPark = Val(.EEGetField(MOTNBRDEE.zPrk))

                        YTrayLocation = Val(.EEGetField(MOTNBRDEE.YTRAYPOS))
                        EdgeRefYPos = Val(.EEGetField(MOTNBRDEE.YERPOS))
                        EdgeRefZPos = Val(.EEGetField(MOTNBRDEE.ZERPOS))
                        OCRHeight = Val(.EEGetField(MOTNBRDEE.zocrpos))
                        HoldingHeight = Val(.EEGetField(MOTNBRDEE.ZHOLDHEIGHT))
                        TrayBottomPos = Val(.EEGetField(MOTNBRDEE.ZTrayBottomPos))
                        ZHeight = Val(.EEGetField(MOTNBRDEE.zprobeheight))

                    End With
                Case 2 To 5
                    Motion(idx - 1).ApplyEESettings()
                    Motion(idx - 1).SetAlignSpeed(AlignmentMode)
            End Select

        Catch ex As Exception
            ExceptionHandler("ApplyEESETTINGS", ex, ErrModID)
        End Try

    End Sub

    ''' <summary>
    ''' Multiplies each axis StepScale by 0.03937008 and rounds to two decimals, for example 1000
    ''' becomes 39.37. Each call scales again, so it must not be repeated without reloading the axis
    ''' settings.
    ''' </summary>
    Public Sub ConvertUnitsInAxis()
        'remember this is only for display
        Try
            Dim inchpermm As Single = 0.03937008
            Motion(axis.X).StepScale = Math.Round(Motion(axis.X).StepScale * inchpermm, 2)
            Motion(axis.Y).StepScale = Math.Round(Motion(axis.Y).StepScale * inchpermm, 2)
            Motion(axis.Z).StepScale = Math.Round(Motion(axis.Z).StepScale * inchpermm, 2)
            Motion(axis.w).StepScale = Math.Round(Motion(axis.w).StepScale * inchpermm, 2)

        Catch ex As Exception
            ExceptionHandler(" ConverUnitsInAxis", ex, ErrModID)
        End Try

    End Sub

    ''' <summary>
    ''' Tolerance in position units: a number of encoder counts (EncoderTolerance, or 2 when it is
    ''' 0) times SPR / EncoderScale / StepScale. For example, SPR 800, EncoderScale 2000 and
    ''' StepScale 0.2 give 2 units per count, so the default tolerance is 4.
    ''' </summary>
    Public Function EncTol(ByRef axs As Short) As Single
        If Motion(axs).EncoderTolerance = 0 Then
            Return 2 * (Motion(axs).StepsPerRevolution / Motion(axs).EncoderScale / Motion(axs).StepScale)
        Else
            Return Motion(axs).EncoderTolerance * (Motion(axs).StepsPerRevolution / Motion(axs).EncoderScale / Motion(axs).StepScale)
        End If

    End Function

    Private Sub NiMot6FindHomeWorkAround(ByRef axs As axis)

    End Sub

    ''' <summary>
    ''' Home inputs are turned off during the axis's own search and back on for every axis in
    ''' EnableMap afterwards, so FindHome's homing step sees them enabled.
    ''' </summary>
    Public Sub SmoothLocateHome(ByRef axs As axis)
        Status = flex_enable_home_inputs(Me.BoardID, 0)
        Motion(axs).SmoothLocateHome()
        Status = flex_enable_home_inputs(Me.BoardID, EnableMap)

    End Sub

    ''' <summary>
    ''' Prepare_HS must run before HS_Capture so the high-speed capture input is configured and
    ''' armed on the axis.
    ''' </summary>
    Public Sub Prepare_HS(ByRef LogicAxs As Short)
        Status = FLEXMOTN.flex_configure_hs_capture(Me.BoardID, Motion(LogicAxs).ID, 1, 0)
        Status = FLEXMOTN.flex_enable_hs_capture(Me.BoardID, Motion(LogicAxs).ID, 1)
    End Sub

    ''' <summary>
    ''' Spins without a timeout until the capture fires, then stops the axis, waits for the stop,
    ''' reads the captured position and disarms capture.
    ''' </summary>
    Public Sub HS_Capture(ByRef LogicAxs As Short)
        Dim CaptureStatus As Short
        Dim pos As Int32
        Dim axisID As Short = Motion(LogicAxs).ID

        Do
            Status = FLEXMOTN.flex_read_hs_cap_status_rtn(Me.BoardID, axisID, CaptureStatus)

        Loop While CaptureStatus = 0

        Status = FLEXMOTN.flex_stop_motion(Me.BoardID, axisID, 0, 0)

        CompleteSimpleMove(LogicAxs)

        Status = FLEXMOTN.flex_read_cap_pos_rtn(Me.BoardID, axisID, pos)


        Status = FLEXMOTN.flex_enable_hs_capture(Me.BoardID, axisID, 0)

    End Sub

    'Mechanical Control Signals
    Public Function ReadMCS() As Short
        Dim vstates As Short
        Status = FLEXMOTN.flex_read_mcs_rtn(Me.BoardID, vstates)
        Return vstates
    End Function
#End Region

#Region "Mechanical Axis"
    ''' <summary>
    ''' Mirrors ApplyEESettings: 0 or less writes the board-level fields into the main EEPROM, and 2
    ''' or more writes axis idx - 1 and reapplies align speed; idx 1 does nothing.
    ''' </summary>
    Public Sub CopyFieldsToEEprom(Optional ByVal idx As Short = 0)

        Select Case idx
            Case Is <= 0
                With BkBoard.mainEEPROM
                    .EESetField(MOTNBRDEE.MEASUN, MeasUnits)


                    .EESetField(MOTNBRDEE.BARHOLDWIDTH, BarHolderWidth)
                    .EESetField(MOTNBRDEE.XPrk, XPark)
                    .EESetField(MOTNBRDEE.YPrk, YPark)
                    .EESetField(MOTNBRDEE.zPrk, ZPark)

                    .EESetField(MOTNBRDEE.YTRAYPOS, YTrayLocation)
                    .EESetField(MOTNBRDEE.YERPOS, EdgeRefYPos)
                    .EESetField(MOTNBRDEE.ZERPOS, EdgeRefZPos)
                    .EESetField(MOTNBRDEE.zocrpos, OCRHeight)
                    .EESetField(MOTNBRDEE.ZHOLDHEIGHT, HoldingHeight)
                    .EESetField(MOTNBRDEE.ZTrayBottomPos, TrayBottomPos)
                    .EESetField(MOTNBRDEE.zprobeheight, ZHeight)

                End With
            Case Is > 1
                Motion(idx - 1).CopyFieldsToEEprom()
                Motion(idx - 1).SetAlignSpeed(AlignmentMode)
        End Select
    End Sub

    ''' <summary>
    ''' A negative axs checks X and Y; otherwise only axs is checked, and only for axes enabled in
    ''' EnableEncoderCheck. A mismatch must persist for up to 1000 ms before it is reported by log
    ''' and message box. The first failure on an axis stops checking the rest.
    ''' </summary>
    Public Sub CheckEncoders(ByRef axs As Short, Optional ByRef oldpos As Single = Nothing)

        Dim axECNread, e, c As Single
        Dim returnvalue As Short
        Dim p As New CStopWatchMM
        Dim errorAxis, CurrentLogix As Short, motorstatus As Short
        Dim bStG As Boolean

        Try
            If BoardID = 0 Or Me.DigIO.SuspendAll Then Exit Sub

            errorAxis = -1
            Dim vStart, vEnd As Short
            If axs < 0 Then
                vStart = axis.X
                vEnd = axis.Y
            Else
                vStart = axs
                vEnd = axs
            End If

            For CurrentLogix = vStart To vEnd
                If EnableEncoderCheck And (1 << CurrentLogix) Then
                    If axs < 0 Then
                        Status = FLEXMOTN.flex_read_axis_status_rtn(Me.BoardID, Motion(CurrentLogix).ID, motorstatus)
                        bStG = (motorstatus And &H8000) = 0
                    Else
                        bStG = False
                    End If

                    ' In the all-axes mode, an axis is checked only when status bit &H8000 is set;
                    ' a named axis is always checked.
                    If Not bStG Or axs = CurrentLogix Then

                        p.Reset()
                        ' The first mismatch waits 5 ms and tries again; further mismatches append
                        ' a line to Mismatchhist.txt. A matching read clears the flag and ends the
                        ' loop. Absolute values are compared, so the sign of position and encoder
                        ' does not matter.
                        Do
                            axECNread = Math.Abs(EncoderDistance(CurrentLogix))
                            e = EncTol(CurrentLogix)
                            c = Math.Abs(CurrentPosUnformatted(CurrentLogix))

                            If Not modMain.Validate(axECNread, c - e, c + e, 1) Then
                                If returnvalue = 0 Then
                                    returnvalue = 1
                                    errorAxis = CurrentLogix
                                    GTimer.Wait(5)

                                Else

                                    Using fs As New IO.StreamWriter(AppDataPath & "\Mismatchhist.txt", True)
                                        myWriteline(fs, Now, p.ElapsedTime, CStr(CurrentLogix), "Old Pos " & oldpos, "New Pos " & c, "Enc " & axECNread)
                                    End Using

                                End If

                            Else
                                returnvalue = 0
                            End If
                        Loop Until p.ElapsedTime >= 1000 Or returnvalue <> 1

                        If returnvalue = 1 Then Exit For

                    End If
                End If
            Next CurrentLogix
            If returnvalue = 1 Then
                If CheckLimitSwitches() Then
                    RaiseEvent HardwarePresentLog(False, errorAxis & " Limit reached")
                End If
                If axs = errorAxis Then
                    RaiseEvent HardwarePresentLog(False, "EncoderCheck: Axis " & Motion(axs).UserName() & " Old Pos" & oldpos & " CurrentPos " & CurrentPosUnformatted(axs) & " Encoder Reads " & EncoderDistance(axs))
                    MsgBox("Encoder does not match step counts on axis " & Motion(axs).UserName() & ".", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal)
                Else
                    RaiseEvent HardwarePresentLog(False, "EncoderCheck: Axis " & Motion(errorAxis).UserName() & " Old Pos N/A CurrentPos " & CurrentPosUnformatted(errorAxis) & " Encoder Reads " & EncoderDistance(errorAxis))
                    MsgBox("Encoder does not match step counts on axis " & Motion(errorAxis).UserName() & ".", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal)
                End If

            End If

        Catch ex As Exception
            ExceptionHandler("CheckEncoders", ex, ErrModID)
        End Try

    End Sub

    ''' <summary>
    ''' Exits with False if any mapped axis already sits on a hard or home limit. Otherwise it runs
    ''' up to 30 rounds of a back-and-forth test on Z, Y and X, cycling the axes off and on after
    ''' any encoder mismatch. It returns True only when a re-enable was needed; a pass on the first
    ''' round returns False.
    ''' </summary>
    Public Function CheckAndEnableAxes() As Boolean
        Dim TriesCounter As Short
        Dim n As Boolean
        Dim RealHELimit_Status As Short, RealHOMELimit_Status As Short
        Dim DefaultBL As Single

        CheckAndEnableAxes = False


        Try
            Status = FLEXMOTN.flex_read_limit_status_rtn(Me.BoardID, 0, RealHELimit_Status, RealHOMELimit_Status)
            If (RealHELimit_Status Or RealHOMELimit_Status) And EnableMap Then
                Exit Function
            End If
            Dim ax As Short
            For TriesCounter = 1 To 30


                n = True
                For ax = axis.Z To axis.X Step -1
                    If ((1 << Motion(ax).ID) And EnableMap) Then
                        DefaultBL = EncTol(ax)
                        ' p1 is 1/120 of a revolution in position units; for example, SPR 800 and
                        ' StepScale 2 give 800 / 120 / 2 ≈ 3.33. The position is zeroed and the
                        ' axis moves there and back 25 times.
                        Dim p1 As Single = Motion(ax).StepsPerRevolution / 120.0 / Motion(ax).StepScale
                        Status = FLEXMOTN.flex_reset_pos(Me.BoardID, Motion(ax).ID, 0, 0, 255)
                        For trie As Short = 1 To 25
                            Motion(ax).MoveTo(p1)
                            CompleteSimpleMove(ax)
                            'this should fail if the BL abs<0.3mm
                            Motion(ax).MoveTo(0)
                            CompleteSimpleMove(ax)
                        Next

                        Dim a2 As Single = Math.Abs(CurrentPos(ax))
                        ' The encoder must agree with the position within twice EncTol. A miss
                        ' disables all axes for 100 ms, re-enables them, and restarts the round.
                        If Not modMain.Validate(Math.Abs(EncoderDistance(ax)), a2 - 2 * DefaultBL, a2 + 2 * DefaultBL, 1) Then

                            n = False
                            Status = flex_enable_axes(Me.BoardID, 0, PIDRate, 0)

                            Thread.Sleep(100)
                            Status = flex_enable_axes(Me.BoardID, 0, PIDRate, EnableMap)
                            Thread.Sleep(100)
                            CheckAndEnableAxes = True
                            Exit For

                        End If

                    End If
                Next

                System.Windows.Forms.Application.DoEvents()
                If n Then Exit For

            Next

            ' Still failing after 30 rounds: a message and a log entry are shown, and the result
            ' is False.
            If Not n Then
                MsgBox("Please restart software. If problem repeats, contact Contoso.", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal)
                RaiseEvent HardwarePresentLog(False, "Could not enable axes")
                CheckAndEnableAxes = False
            End If

        Catch ex As Exception
            ExceptionHandler("CheckAndEnableAxes", ex, ErrModID)
        End Try
    End Function

#End Region

#Region "Shutdown"
    Public Sub BreakPoints(ByRef mustOn As Short, ByRef mustOff As Short)
        Status = flex_set_bp_momo(Me.BoardID, 1, mustOn, mustOff)
    End Sub
    ''' <summary>
    ''' Does nothing without a board ID. Mask 30 (&amp;H1E) covers bits 1 to 4: they are passed as
    ''' must-off when shutting down and as must-on when releasing.
    ''' </summary>
    Public Sub ShutDownStages(Optional ByRef DoShutDown As Boolean = True)
        If BoardID < 1 Then Exit Sub
        If DoShutDown Then
            Status = flex_set_inhibit_momo(Me.BoardID, 0, 30)
        Else
            Status = flex_set_inhibit_momo(Me.BoardID, 30, 0)
        End If

    End Sub


    Public Sub ResetPosition(ByVal axis As Short)
        Status = FLEXMOTN.flex_reset_pos(Me.BoardID, axis, 0, 0, 255)
    End Sub
#End Region

#Region "Slider"
    Public Sub GetMirrorPositions(ByRef ForwardPos As Single, ByRef ReversePos As Single)
        SliderCTL.GetMirrorPositions(ForwardPos, ReversePos)
    End Sub
#End Region

#Region "Velocity"
    Public Sub SetVelocityMode(ByRef axs As Short, Optional ByRef DoSet As Boolean = True)
        If Not Me.Present Then Exit Sub
        ' Valid axes switch to slowest speed and operating mode 2 with zero velocity, ready for
        ' LoadVelocity. Any other call stops the axis, returns it to mode 0, and reapplies align
        ' speeds to all four axes.
        If DoSet And (axs >= axis.X And axs <= axis.w) Then
            SetSlowestSpeeds(1 << (axs And &HF), True)

            Status = FLEXMOTN.flex_set_op_mode(Motion(axs).BoardID, Motion(axs).ID, 2)
            Status = FLEXMOTN.flex_load_velocity(Motion(axs).BoardID, Motion(axs).ID, 0, 255)
        Else
            Status = FLEXMOTN.flex_stop_motion(Motion(axs).BoardID, Motion(axs).ID, 0, 0)
            Status = FLEXMOTN.flex_set_op_mode(Motion(axs).BoardID, Motion(axs).ID, 0)

            AlignSpeeds = AlignSpeeds
        End If

    End Sub

    ''' <summary>
    ''' velocity percent can be -100% to 100% in the direction of "Found Home".
    ''' </summary>
    Public Sub LoadVelocity(ByRef axs As Short, ByRef velocitypercent As Double)
        ' Clamps the percentage to ±100 and scales AlignmentVelocity by it; for example, velocity
        ' 60 at -50 percent loads -30. Motion starts immediately, so SetVelocityMode must have
        ' been called first.
        If velocitypercent > 100 Then velocitypercent = 100
        If velocitypercent < -100 Then velocitypercent = -100
        Status = FLEXMOTN.flex_load_rpm(Motion(axs).BoardID, Motion(axs).ID, Motion(axs).AlignmentVelocity * (velocitypercent / 100), 255)
        Status = FLEXMOTN.flex_start(Motion(axs).BoardID, Motion(axs).ID, 0)
    End Sub


#End Region


#Region "Axis version updates"
    ''' <summary>
    ''' To EEPROM, each axis copies its fields and sends them to its own EEPROM; otherwise each axis
    ''' saves to XML instead.
    ''' </summary>
    Public Sub ConvertAxesStorage(Optional ByVal toEEprom As Boolean = True)
        If toEEprom Then
            For i As Short = 1 To 4
                Motion(i).CopyFieldsToEEprom()
                Motion(i).AxisEE.EESend()
            Next
        Else
            For i As Short = 1 To 4
                Motion(i).SaveToXML()
            Next
        End If
    End Sub
#End Region


    ''' <summary>
    ''' Reinitialises one logical axis on another board and physical ID, then marks it and the
    ''' controller present directly, without running BoardInitialize.
    ''' </summary>
    Public Sub SetAxisBoardID(ByRef newBoardID As Short, ByRef LogicAxisNum As Short, ByRef axisID As Short)
        Me.Motion(LogicAxisNum).AxisMaster = False 'a master axis is one inserted as a guard in case there is a failure in the motion card.
        Me.Motion(LogicAxisNum).UsePositioner = Me.Features And FeatureVectDEF.UsePositioner
        Me.Motion(LogicAxisNum).Initialize(newBoardID, axisID, LogicAxisNum, DigIO)
        Me.Motion(LogicAxisNum).Present = True
        lPresent = True
    End Sub


    ''' <summary>
    ''' reads axes settings and configures the vector spaces
    ''' </summary>
    Private Sub ConfigureVS()
        'define motion
        Try

            ' xy pairs X and Y and uses X's slow velocity, acceleration and deceleration; wy pairs
            ' W and Y and uses W's. Both must exist before MoveVS uses the xy or wy codes.
            If BoardID <> 0 Then
                Status = flex_config_vect_spc(Me.BoardID, axis.xy, Motion(axis.X).ID, Motion(axis.Y).ID, 0)
                Status = flex_load_rpm(Me.BoardID, axis.xy, Motion(axis.X).SlowVelocity, 255)
                Status = flex_load_rpsps(Me.BoardID, axis.xy, 1, Motion(axis.X).SlowAcceleration, 255)
                Status = flex_load_rpsps(Me.BoardID, axis.xy, 2, Motion(axis.X).SlowDeceleration, 255)
                Status = flex_config_vect_spc(Me.BoardID, axis.wy, Motion(axis.w).ID, Motion(axis.Y).ID, 0)
                Status = flex_load_rpm(Me.BoardID, axis.wy, Motion(axis.w).SlowVelocity, 255)
                Status = flex_load_rpsps(Me.BoardID, axis.wy, 1, Motion(axis.w).SlowAcceleration, 255)
                Status = flex_load_rpsps(Me.BoardID, axis.wy, 2, Motion(axis.w).SlowDeceleration, 255)
            End If
        Catch ex As Exception
            ExceptionHandler("ConfigureVS", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' True when the rounded current position is less than one step away. For example, StepScale
    ''' 0.5 makes one step 2 units, so current 100 with target 101.5 is within resolution.
    ''' </summary>
    Public Function isWithinRes(ByVal axs As Short, ByRef NewPos As Single) As Boolean
        isWithinRes = (Math.Abs(CurrentPos(axs) - NewPos) < 1 / Motion(axs).StepScale)
    End Function


#Region "Push Mode"

    ''' <summary>
    ''' mvt to a position and set slowest speed.
    ''' </summary>
    Public Function CloseLoop(ByVal axs As Short, ByRef data As Single, ByRef EncAve As Single, Optional ByVal LogFineYPositions As Boolean = False, Optional ByVal SettleDelayMs As Single = 0) As Boolean
        ' Encoder-guided move in two passes at slowest speed, each reading being an average of 7
        ' samples. For example, target 1000 with a starting encoder average of 990 moves to 1010;
        ' after settling, a reading of 1004 triggers a relative move of -4. EncAve is written only
        ' when LogFineYPositions is set, after a third average is logged to LLMTNfinepos.csv.
        Dim IniPos As Single
        Dim avRead(5) As Single
        Dim MaxNumberAverages As Short
        CloseLoop = False

        Try
            IniPos = data
            If Not Me.Present Then Exit Function
            If Me.DigIO.SuspendAll Then Exit Function
            MaxNumberAverages = 7
            avRead(0) = 0
            For lp As Short = 1 To MaxNumberAverages
                avRead(0) = avRead(0) + (EncoderDistance(axs) / MaxNumberAverages)
            Next
            ' The number of averages and target average has to be at least one. See Below

            Dim SlowestSpeed As Boolean = Motion(axs).SlowSpeedMode
            Motion(axs).SetSlowestSpeed(True)
            Motion(axs).MoveTo(IniPos + (IniPos - avRead(0)))
            CompleteSimpleMove(axs)
            'wait a peccadillo
            GTimer.Wait(SettleDelayMs)

            avRead(1) = 0
            For lp As Short = 1 To MaxNumberAverages
                avRead(1) = avRead(1) + (EncoderDistance(axs) / MaxNumberAverages)
            Next
            Motion(axs).Move(IniPos - avRead(1))
            CompleteSimpleMove(axs)

            ' The axis's previous slow-speed mode is restored before the final settle.
            Motion(axs).SetSlowestSpeed(SlowestSpeed)

            GTimer.Wait(SettleDelayMs)

            If LogFineYPositions Then
                avRead(2) = 0
                For lp As Short = 1 To MaxNumberAverages
                    avRead(2) = avRead(2) + (EncoderDistance(axs) / MaxNumberAverages)
                Next
                Using fs As New IO.StreamWriter(DocPath & "\LLMTNfinepos.csv", True)
                    myWriteline(fs, IniPos, IniPos - avRead(0), IniPos - Math.Round(avRead(1)), IniPos - Math.Round(avRead(2)))
                End Using
                EncAve = Math.Round(avRead(2), 1)
            End If

        Catch ex As Exception
            ExceptionHandler("MoveToEncoder", ex, ErrModID)
        End Try

    End Function


    ''' <summary>
    ''' Non-zero only for Y. The position is shifted by the stored-versus-current index offset when
    ''' IDXOFFs is non-zero, then scaled by 1e-6. Mode 0 evaluates a fifth-order polynomial with
    ''' EncCal0..EncCal5, mode 1 a sine plus linear term, and mode 2 the spline at the scaled
    ''' position times 1000; mode 3 returns 0.
    ''' </summary>
    Private Function StageTilt(ByRef axs As Short, ByRef stagePos As Single) As Single
        StageTilt = 0
        If axs = axis.Y Then
            Dim vdata As Single
            Dim StageIndexOffset As Single
            If AxisTiltCor(6) Then
                StageIndexOffset = (stagePos + (AxisTiltCor(6) - Motion(axis.Y).IndexOffset)) * 0.000001F
            Else
                StageIndexOffset = stagePos * 0.000001F
            End If

            Select Case (Me.Features And FeatureVectDEF.AxsCor) >> 6
                Case 0
                    vdata = 0
                    For i As Short = 0 To 5
                        vdata += StageIndexOffset ^ i * AxisTiltCor(i)
                    Next
                Case 1
                    vdata = (AxisTiltCor(0) * Math.Sin(AxisTiltCor(1) * StageIndexOffset + AxisTiltCor(2))) + (StageIndexOffset * AxisTiltCor(3)) + AxisTiltCor(4)

                Case 2
                    vdata = YEncoderCor.TestSplineValue(StageIndexOffset * 1000)
            End Select

            Return vdata
        End If

    End Function

    ''' <summary>
    ''' When IDXOFFs is 0, it is first seeded with the current Y IndexOffset. In spline mode (AxsCor
    ''' = &amp;H80) each of the six fields must be "x;y"; y is divided by 10, and points go into
    ''' slots 1 to 6. Returns 1 if a field is malformed, leaving the spline unset, and 0 otherwise.
    ''' </summary>
    Public Function ReadEncCalibrationFactors() As Short
        If AxisTiltCor(6) = 0 Then
            BkBoard.mainEEPROM.EESetField(MOTNBRDEE.IDXOFFs, Motion(axis.Y).IndexOffset)
        End If

        ReadEncCalibrationFactors = 1
        With BkBoard.mainEEPROM
            If (Me.Features And FeatureVectDEF.AxsCor) = &H80 Then 'piecewise
                'step 1 create spline
                Dim xenc(6), yts(6) As Double
                For i As Short = 0 To 5
                    Dim st() As String = Split(.EEGetField(MOTNBRDEE.EncCal0 + i), ";")
                    If UBound(st) <> 1 Then Exit Function
                    xenc(i + 1) = Val(st(0))
                    yts(i + 1) = Val(st(1)) / 10
                Next
                YEncoderCor.SetSpline(xenc, yts)
            End If
        End With

        ReadEncCalibrationFactors = 0
    End Function


#End Region

#Region "BkBoard"


    ''' <summary>
    ''' Shared by all components that own an EEPROM. An existing entry with the same ID is removed
    ''' before the new one is added, so each ID appears once and a re-registered EEPROM moves to the
    ''' end.
    ''' </summary>
    Private Sub AxisW_RegisterEEPROM(ByVal doreg As Boolean, ByRef ee As EEPROM, ByVal eekey As String) Handles AxisX.RegisterEEPROM, AxisY.RegisterEEPROM, AxisZ.RegisterEEPROM, AxisW.RegisterEEPROM, BkBoard.RegisterEEPROM, IntrConnect.RegisterEEPROM, SliderCTL.RegisterEEPROM
        Dim eeID As String = ee.ID
        Dim akey As EEPROM = EEList.Find(Function(item) item.ID = eeID)
        If akey Is Nothing = False Then
            EEList.Remove(akey)
        End If
        EEList.Add(ee)
    End Sub

    Private Sub BkBoard_UpdateStatusApp(ByVal stat As String, ByVal value As String) Handles BkBoard.UpdateStatusApp
        RaiseEvent UpdateStatusApp(stat, value)
    End Sub

#Region "Interconnect"
    Public Sub SetLEDIntensity(ByVal LEDNum As clsInterconnect.LEDEnum, ByRef vdataPerCent As Single)
        IntrConnect.SetLEDCurrent(LEDNum, vdataPerCent)
    End Sub
    Public Sub PowerLED(ByVal mustOn As Integer, ByVal mustOff As Integer)
        IntrConnect.SetSwitches(mustOn, mustOff)
    End Sub

    ''' <summary>
    ''' Only the neutral and high values change the voice-coil current; other enum values are
    ''' ignored.
    ''' </summary>
    Public Sub SetVoiceCoilCurrent(ByVal data As clsInterconnect.VCOnEnum, Optional ByVal ValPercent As Single = 0)
        If data = clsInterconnect.VCOnEnum.VCNeuteral Then
            IntrConnect.SetVCCurrent(ValPercent, False)
        ElseIf data = clsInterconnect.VCOnEnum.vchigh Then
            IntrConnect.SetVCCurrent(ValPercent, True)
        End If
    End Sub
#End Region

#Region "Slider"
    ''' <summary>
    ''' returns voltage when RawVoltage=true and Vacuum (inHgA) RawVoltage=false
    ''' </summary>
    Public Function NozzleSense(Optional ByVal RawVoltage As Boolean = False, Optional ByVal AVg As Short = 10) As Single
        ' Raw mode averages AVg direct ADC reads; otherwise averaging and conversion to vacuum are
        ' left to the slider controller.
        If RawVoltage Then
            Dim avalue As Single
            For i As Short = 1 To AVg
                avalue += SliderCTL.ReadADC()
            Next
            Return avalue / AVg
        Else
            Return SliderCTL.NozzleSense(AVg)
        End If
    End Function
    Public Function WEEPROM() As EEPROM
        WEEPROM = SliderCTL.WEEPROM
    End Function
#End Region

#End Region

#Region "DigIO"
    ''' <summary>
    ''' Pushes the alignment mode requested by DigIO through the AlignmentMode setter, so speeds and
    ''' the cancel flag update as well.
    ''' </summary>
    Private Sub DigIO_NotifyAlignmentMode(ByRef almode As Boolean) Handles DigIO.NotifyAlignmentMode
        If almode <> AlignmentMode Then
            AlignmentMode = almode
        End If
    End Sub

    ''' <summary>
    ''' An abort from DigIO maps directly onto ShutDownStages, with the flag choosing shutdown or
    ''' release.
    ''' </summary>
    Private Sub DigIO_RaiseAbortFlag(ByRef DoAbort As Boolean) Handles DigIO.RaiseAbortFlag
        ShutDownStages(DoAbort)

    End Sub
#End Region

#Region "TesterGeneration"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Enum testerGen As Short
        unknown = -1 'enables to keep computing even if new generation comes out
        BlazerX5 = 0
        BlazerX6 = 1
    End Enum
    Dim c_TesterGenCode As String
    ''' <summary>
    ''' Empty until TesterGeneration has been read and classified the tester as BlazerX5.
    ''' </summary>
    ReadOnly Property TesterGenCode() As String
        Get
            Return c_TesterGenCode
        End Get

    End Property
    ''' <summary>
    ''' BlazerX6 needs a five-character serial starting with "6" plus the CoverPresent and
    ''' TempSensor bits and at least one AxsCor bit. Anything else is BlazerX5, and TesterGenCode is
    ''' rebuilt from the features, the doubled serial in hex and the three flag values. The serial
    ''' must be numeric, or the doubling throws.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    ReadOnly Property TesterGeneration() As testerGen
        Get
            With BkBoard.mainEEPROM
                Dim aserial As String = .EEGetField(MOTNBRDEE.BLAZERSN)
                If Trim(aserial).Length = 5 AndAlso aserial.StartsWith("6") AndAlso (Me.Features And FeatureVectDEF.CoverPresent) AndAlso (Me.Features And FeatureVectDEF.TempSensor) AndAlso (Me.Features And FeatureVectDEF.AxsCor) Then
                    Return testerGen.BlazerX6
                Else
                    c_TesterGenCode = Me.Features & Hex(Trim(aserial) * 2) & FeatureVectDEF.CoverPresent & FeatureVectDEF.TempSensor & FeatureVectDEF.AxsCor
                    Return testerGen.BlazerX5
                End If
            End With
        End Get
    End Property
#End Region

#Region " LogiCLIK Version   "


    ''' <summary>
    ''' Runs only when Setup.BCT exists and Setup.xbct does not. After a successful conversion the
    ''' old file is renamed to Setup._backup, so the conversion is not repeated.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Private Sub ConvertSetupBCTtoXML(ByVal lAppDataPath As String)
        Dim SetupBCTFile As String = lAppDataPath & "\Setup.BCT"
        Dim SetupXBCTFile As String = lAppDataPath & "\Setup.xbct"
        If IO.File.Exists(SetupBCTFile) And Not IO.File.Exists(SetupXBCTFile) Then
            If LorsaTro.INI2XML.Convert(SetupBCTFile, SetupXBCTFile) Then
                IO.File.Move(SetupBCTFile, lAppDataPath & "\" & IO.Path.GetFileNameWithoutExtension(SetupBCTFile) & "._backup")
            End If
        End If
    End Sub

#End Region

End Class
