' Drives one stepper axis through the flex_* driver calls and keeps its speeds, scaling, soft
' limits and homing settings both in cached fields and in an EEPROM record. Initialize must run
' first. It stores the board, axis number and DigIO, builds the default record, and fills it
' either from the device or from Setup.xbct. ApplyEESettings then pushes every value back through
' the property setters, and the hardware-backed setters forward them to the controller. Moves
' convert user units to steps through StepScale, clamp to the soft limits when enabled, and load
' the slow speed set for short moves. Homing uses FindHome with CompleteFindHome, SmoothLocateHome
' or FindIndex, and NIMotionVersion chooses between the older and newer driver calls.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Windows.Forms
Imports Quasi97

''' <summary>
''' ComVisible with an AutoDual class interface exposes the public members to COM clients; SaveToXML
''' opts out with its own ComVisible(False).
''' </summary>
<System.Runtime.InteropServices.ComVisible(True), System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class clsAxis

    '************************************************************************
    'Class Data members

    Public BoardID As Short
    ''' <summary>
    ''' Written only by FindHome, which sets it to bit 1 of FindHomeParams.
    ''' </summary>
    Dim LastSteppingDirection As Short
    ''' <summary>
    ''' Compared against the requested travel in user units (MoveTo's distance from CurrentPos,
    ''' Move's Distance), not in steps; e.g. a 12 unit move loads the slow speeds, a 30 unit move
    ''' does not.
    ''' </summary>
    Const SMALLMOVETHRESHOLD As Single = 30 ' mm, use slow speeds for "small" moves

    ''' <summary>
    ''' True while the slow speed set is loaded. MoveTo and Move skip their own switch when it is
    ''' already set, so they never restore normal speed underneath a caller that enabled slow mode.
    ''' </summary>
    Public SlowSpeedMode As Boolean

    ''' <summary>
    ''' Assigned by Initialize; used for command logging, handed to the EEPROM record, and read by
    ''' the status setter for its error suppression flag.
    ''' </summary>
    Dim DigIO As CalveLor.clsDigIO

    Dim lVelocity As Short
    Dim lAcceleration As Short
    Dim lDeceleration As Short
    Dim lLogicHome As Short
    ''' <summary>
    ''' Last commanded position in steps (user units times StepScale), set by MoveTo and Move and
    ''' zeroed by FindHome; CurrentPos prefers it when the controller reading is within one step of
    ''' it.
    ''' </summary>
    Dim lCurrentPosition As Double
    Dim lStep As Integer
    Dim lStepsPerRevolution As Integer
    Dim lStepModePol As Short
    Dim lS_curve As Short
    Dim lEncoderScale As Single
    ''' <summary>
    ''' Holds the last driver result assigned through the status property; methods that declare a
    ''' local lStatus do not touch it.
    ''' </summary>
    Dim lStatus As Integer

    ''' <summary>
    ''' Soft limits in steps; MoveTo and Move clamp to them only while SoftLimitEnable is True.
    ''' </summary>
    Dim lReverseSoftLimit As Integer
    Dim lForwardSoftLimit As Integer

    ''' <summary>
    ''' Raised with True once InitDefaultEEPROM has built the record; the record is passed by
    ''' reference together with its ID as the key.
    ''' </summary>
    Event RegisterEEPROM(ByVal doreg As Boolean, ByRef ee As EEPROM, ByVal eekey As String)

    'Properties
    Public AxisMaster As Boolean
    ''' <summary>
    ''' Controls only the clamping in MoveTo and Move; the limit setters load the limits to the
    ''' controller whatever this flag says.
    ''' </summary>
    Public SoftLimitEnable As Boolean
    Public LogicalAxis As Byte
    ''' <summary>
    ''' Initialize clears it when the axis number is 0, and most commands return early while it is
    ''' False.
    ''' </summary>
    Public Present As Boolean
    Public AxisEE As EEPROM
    ''' <summary>
    ''' Creates a fresh EEPROM record with a default for every field and announces it through
    ''' RegisterEEPROM. The AddItem order defines the field indexes, so AXISENUM must list the same
    ''' 28 fields in the same order for ApplyEESettings and CopyFieldsToEEprom to reach the right
    ''' slots. Exceptions go to ExceptionHandler.
    ''' </summary>
    Public Sub InitDefaultEEPROM()
        Try
            AxisEE = New EEPROM
            With AxisEE
                .ID = "Axis " & AxisIDString(LogicalAxis)
                ' DigIO must already be assigned, which Initialize does before calling this.
                .DigIO = DigIO
                .EEAddr = 4
                .CSBit = 16
                .SIBit = 1
                .SOBit = 1
                .bigEEPROM = True
                'Note:  Leaving out num bits on EE device, will do automatic search
                .HiADDR = LogicalAxis
                'Note:  Must specify start addr, nbytes and data field if do not use default
                'Setup default fields.
                .AddItem("Driver ID", .ID)
                .AddItem("Driver Rev.", "A-A")
                .AddItem("Driver SN.", "001")
                .AddItem("StepsPerRevolution", CStr(6400))
                .AddItem("EncoderScale", CStr(800))
                .AddItem("StepScale", CStr(0.64))
                .AddItem("AlignVelocity", CStr(400))
                .AddItem("AlignAcceleration", CStr(250))
                .AddItem("AlignDeceleration", CStr(250))
                .AddItem("Velocity", CStr(800))
                .AddItem("Acceleration", CStr(250))
                .AddItem("Deceleration", CStr(250))
                .AddItem("StepModePolarity (Hex)", CStr(5))
                .AddItem("FindHomeParams (Hex)", CStr(8))
                .AddItem("HomeVelocity", CStr(250))
                .AddItem("HomeAccDec", CStr(20))
                .AddItem("S_Curve", CStr(1))
                ' Index 17, matching CRCField below and BRDCRC in AXISENUM.
                .AddItem("CRC", "0")
                .AddItem("IndexDirection", CStr(-1))
                .AddItem("IndexOffset", CStr(0))
                ' Limits are stored as hex text: Hex(-&H40000000) gives "C0000000", and
                ' ApplyEESettings parses that with HexNumber back to the negative Integer, because
                ' Int32 hex parsing is two's complement.
                .AddItem("For Software Limit", Hex(&H40000000))
                .AddItem("Rev Software Limit", Hex(-&H40000000))
                .AddItem("SlowestVelocity", CStr(400))
                .AddItem("SlowestAcceleration", CStr(250))
                .AddItem("SlowestDeceleration", CStr(250))
                .AddItem("EncoderTolerance", CStr(2))
                .AddItem("EncTemperatureCor", CStr(0))
                .AddItem("Backlash Correction (um)", "0")
                .CRCField = 17

            End With
            RaiseEvent RegisterEEPROM(True, AxisEE, AxisEE.ID)
        Catch ex As Exception
            ExceptionHandler("InitDefaultEE", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Returns field 0, the Driver ID item, which defaults to the record's "Axis ..." ID; AxisEE
    ''' must exist, so call this only after InitDefaultEEPROM.
    ''' </summary>
    Public Function UserName() As String
        With AxisEE
            UserName = .EEGetField(0)
        End With
    End Function
    '************************************************************************
    'Axis Properties
    Dim _AlignmentVelocity As Short
    Public Property AlignmentVelocity() As Short
        Get
            'gets the velocity
            AlignmentVelocity = _AlignmentVelocity
        End Get
        Set(ByVal Value As Short)
            _AlignmentVelocity = Value

        End Set
    End Property

    Public Property EncoderScale() As Single
        Get
            EncoderScale = lEncoderScale
        End Get
        Set(ByVal Value As Single)
            lEncoderScale = Value
            ' Hardware-backed setters always cache the value but send it only when the axis is
            ' numbered, present, on a board numbered 1 or more and the master. Before Initialize
            ' BoardID is 0, so nothing reaches the controller.
            If ID <> 0 And Present = True And BoardID >= 1 And AxisMaster Then
                ' Selector 0 here and 1 in StepsPerRevolution pick which of the two values this
                ' driver call loads; CInt rounds the Single scale to a whole count.
                status = flex_load_counts_steps_rev(BoardID, ID, 0, CInt(Value))
            End If
        End Set
    End Property

    Dim _HomeVelocity As Short
    Public Property HomeVelocity() As Short
        Get
            'gets the velocity
            HomeVelocity = _HomeVelocity
        End Get
        Set(ByVal Value As Short)
            _HomeVelocity = Value

        End Set
    End Property

    Dim _HomeAccDec As Short
    Public Property HomeAccDec() As Short
        Get
            HomeAccDec = _HomeAccDec
        End Get
        Set(ByVal Value As Short)
            _HomeAccDec = Value

        End Set
    End Property

    Public Property StepModePolarity() As Short
        Get
            StepModePolarity = lStepModePol
        End Get
        Set(ByVal Value As Short)
            lStepModePol = Value
            If ID <> 0 And Present = True And BoardID >= 1 And AxisMaster Then
                status = flex_config_step_mode_pol(BoardID, ID, Value)
            End If
        End Set
    End Property

    Public Property StepsPerRevolution() As Integer
        Get
            StepsPerRevolution = lStepsPerRevolution
        End Get
        Set(ByVal Value As Integer)
            lStepsPerRevolution = Value
            If ID <> 0 And Present = True And BoardID >= 1 And AxisMaster Then
                status = flex_load_counts_steps_rev(BoardID, ID, 1, Value)
            End If
        End Set
    End Property

    Public Property velocity() As Short
        Get
            'gets the velocity
            velocity = lVelocity
        End Get
        Set(ByVal Value As Short)
            lVelocity = Value
            If ID <> 0 And Present = True And BoardID >= 1 And AxisMaster Then
                status = flex_load_rpm(BoardID, ID, Value, 255)
            End If
        End Set
    End Property

    Public Property acceleration() As Short
        Get
            acceleration = lAcceleration
        End Get
        Set(ByVal Value As Short)
            lAcceleration = Value
            If ID <> 0 And Present = True And BoardID >= 1 And AxisMaster Then
                ' Selector 1 loads acceleration and 2 deceleration, while FindHome and FindIndex
                ' load HomeAccDec with selector 0.
                status = flex_load_rpsps(BoardID, ID, 1, Value, 255)
            End If
        End Set
    End Property

    Public Property Deceleration() As Short
        Get
            Deceleration = lDeceleration
        End Get
        Set(ByVal Value As Short)
            lDeceleration = Value
            If ID <> 0 And Present = True And BoardID >= 1 And AxisMaster Then
                status = flex_load_rpsps(BoardID, ID, 2, Value, 255)
            End If
        End Set
    End Property

    Dim _StepScale As Single
    ''' <summary>
    ''' Steps per user unit: MoveTo and Move multiply by it and CurrentPos divides by it, e.g. 0.64
    ''' turns a 100 unit target into 64 steps. It has no hardware side.
    ''' </summary>
    Public Property StepScale() As Single
        Get
            StepScale = _StepScale
        End Get
        Set(ByVal Value As Single)
            _StepScale = Value
        End Set
    End Property

    Dim _ID As Short
    ''' <summary>
    ''' Controller axis number; 0 means no axis, and nearly every command returns early for it. "ID"
    ''' is also in AxisFields, so SoftToEEProm can replace the number passed to Initialize with the
    ''' one stored in Setup.xbct.
    ''' </summary>
    Public Property ID() As Short
        Get
            ID = _ID
        End Get
        Set(ByVal Value As Short)
            _ID = Value

        End Set
    End Property

    ''' <summary>
    ''' Field indexes into AxisEE; each value must equal the position of the matching AddItem call
    ''' in InitDefaultEEPROM, e.g. vel = 9 is "Velocity" and BRDCRC = 17 is "CRC".
    ''' </summary>
    Enum AXISENUM As Short
        brdID = 0
        bRDRev
        BRDSN
        StepsPerRev
        ENCScale
        STSCALE
        ALIGNVEL
        AlignAccel
        AlignDecel
        vel
        accel
        DECCEL
        SMPOL
        FHPARAM
        homevel
        HOMEAD
        scurve
        BRDCRC
        IDXDir
        IDXOFFs
        FORSOFTLIM
        REVSOFTLIM
        SlowVel
        SlowAccel
        SlowDecel
        EncTolerance
        EncTempCor
        eBacklashCor
    End Enum


    Public Property S_Curve() As Short
        Get
            S_Curve = lS_curve
        End Get
        Set(ByVal Value As Short)
            lS_curve = Value
            If ID <> 0 And Present = True And BoardID >= 1 And AxisMaster Then
                status = flex_load_scurve_time(BoardID, ID, Value, 255)
            End If
        End Set
    End Property

    Dim _FindHomeParams As Short
    Public Property FindHomeParams() As Short
        Get
            FindHomeParams = _FindHomeParams
        End Get
        Set(ByVal Value As Short)
            _FindHomeParams = Value

        End Set
    End Property


    Dim _BacklashCor As Single
    Public Property BacklashCor() As Single
        Get
            BacklashCor = _BacklashCor
        End Get
        Set(ByVal Value As Single)
            _BacklashCor = Value
        End Set
    End Property

    ''' <summary>
    ''' Every driver result assigned here is kept, and any non-zero code goes to BarContErrorHandler
    ''' with DigIO's suppression flag, so DigIO must be set before a failing call reports through
    ''' this property.
    ''' </summary>
    Public Property status() As Integer
        Get
            status = lStatus
        End Get
        Set(ByVal Value As Integer)
            lStatus = Value
            If Value <> 0 Then
                BarContErrorHandler(Value, DigIO.SupressHardwareErrors, 0, 0)
            End If
        End Set
    End Property

    Dim _IndexDirection As Short
    Public Property IndexDirection() As Short
        Get
            IndexDirection = _IndexDirection
        End Get
        Set(ByVal Value As Short)
            _IndexDirection = Value
        End Set
    End Property

    Dim _IndexOffset As Single    'Stored in stepsperrevolution
    Public Property IndexOffset() As Single
        Get
            IndexOffset = _IndexOffset
        End Get
        Set(ByVal Value As Single)
            _IndexOffset = Value

        End Set
    End Property

    Public Property ReverseSoftLimit() As Integer
        Get
            ReverseSoftLimit = lReverseSoftLimit
        End Get
        Set(ByVal Value As Integer)

            lReverseSoftLimit = Value
            ' Both limit setters send the forward and reverse values as a pair. ApplyEESettings
            ' sets the forward limit first and the reverse limit second, so only the second call
            ' sends both final values.
            If ID <> 0 And Present = True And BoardID >= 1 And AxisMaster Then
                status = flex_load_sw_lim_pos(BoardID, ID, lForwardSoftLimit, lReverseSoftLimit, 255)

            End If
        End Set
    End Property

    Public Property ForwardSoftLimit() As Integer
        Get
            ForwardSoftLimit = lForwardSoftLimit
        End Get
        Set(ByVal Value As Integer)
            lForwardSoftLimit = Value
            If ID <> 0 And Present = True And BoardID >= 1 And AxisMaster Then
                status = flex_load_sw_lim_pos(BoardID, ID, lForwardSoftLimit, lReverseSoftLimit, 255)
            End If
        End Set
    End Property

    Dim _AlignAcceleration As Short
    Public Property AlignAcceleration() As Short
        Get
            AlignAcceleration = _AlignAcceleration
        End Get
        Set(ByVal Value As Short)
            _AlignAcceleration = Value

        End Set
    End Property

    Dim _AlignDeceleration As Short
    Public Property AlignDeceleration() As Short
        Get
            AlignDeceleration = _AlignDeceleration
        End Get
        Set(ByVal Value As Short)
            _AlignDeceleration = Value

        End Set
    End Property
    Dim _SlowVelocity As Short
    Public Property SlowVelocity() As Short
        Get
            'gets the velocity
            SlowVelocity = _SlowVelocity
        End Get
        Set(ByVal Value As Short)
            _SlowVelocity = Value

        End Set
    End Property

    Dim _SlowAcceleration As Short
    Public Property SlowAcceleration() As Short
        Get
            SlowAcceleration = _SlowAcceleration
        End Get
        Set(ByVal Value As Short)
            _SlowAcceleration = Value

        End Set
    End Property

    Dim _SlowDeceleration As Short
    Public Property SlowDeceleration() As Short
        Get
            SlowDeceleration = _SlowDeceleration
        End Get
        Set(ByVal Value As Short)
            _SlowDeceleration = Value

        End Set
    End Property
    ''' <summary>
    ''' Reads the controller position in steps and converts it to user units. If the reading lies
    ''' within one step of the last commanded target, that target is returned instead, so callers
    ''' get back exactly what they asked for. Without a board or axis number it returns 0.
    ''' </summary>
    Function CurrentPos() As Single
        Dim ReadPos As Integer
        If ID = 0 Or BoardID < 1 Then
            CurrentPos = 0
            Exit Function
        End If
        status = flex_read_pos_rtn(BoardID, ID, ReadPos)
        CurrentPos = ReadPos / StepScale
        ' E.g. StepScale 0.64 and MoveTo(10): the cached target is 6.4 steps and the controller
        ' reads 6; |6 - 6.4| <= 1, so the result is 6.4 / 0.64 = 10 rather than 6 / 0.64 = 9.375.
        If Math.Abs(ReadPos - lCurrentPosition) <= 1 Then
            CurrentPos = lCurrentPosition / StepScale
        End If
    End Function

    ''' <summary>
    ''' Raw controller position in steps, with no scaling and no cached-target substitution; 0
    ''' without a board or axis number.
    ''' </summary>
    Function CurrentStep() As Integer
        Dim CurrentStepTemp As Integer

        If ID = 0 Or BoardID < 1 Then
            CurrentStep = 0
            Exit Function
        End If
        status = flex_read_pos_rtn(BoardID, ID, CurrentStepTemp)
        CurrentStep = CurrentStepTemp
    End Function

    ''' <summary>
    ''' Returns the controller's axis status word, or 0 without a board or axis number. The Short is
    ''' widened to Integer, so callers such as SmoothLocateHome can test bit 15 with And &amp;H8000.
    ''' </summary>
    Function AxisState() As Integer
        Dim AxisStateTemp As Short
        If ID <> 0 And BoardID >= 1 Then
            status = flex_read_axis_status_rtn(BoardID, ID, AxisStateTemp)
        End If
        AxisState = AxisStateTemp
    End Function


    '************************************************************************
    'Public interface to the software


    '************************************************************************

    Sub New()
        ' Sets defaults and the AxisFields list without touching hardware: hardware-backed values
        ' are written straight to their fields, and the setters used here only cache. Most of
        ' these values are replaced through ApplyEESettings during Initialize.
        Try
            AxisMaster = True
            Present = True
            AxisFields.Clear()
            ' Each name must match a public member, because SoftToEEProm and SaveToXML reach the
            ' members by name through CallByName. The same names are the items looked up under
            ' "Axis Info n" in Setup.xbct.
            AxisFields.Add("ID")
            AxisFields.Add("StepsPerRevolution")
            AxisFields.Add("EncoderScale")
            AxisFields.Add("StepScale")
            AxisFields.Add("AlignmentVelocity")
            AxisFields.Add("AlignAcceleration")
            AxisFields.Add("AlignDeceleration")
            AxisFields.Add("Velocity")
            AxisFields.Add("Acceleration")
            AxisFields.Add("Deceleration")
            AxisFields.Add("StepModePolarity")
            AxisFields.Add("FindHomeParams")
            AxisFields.Add("HomeVelocity")
            AxisFields.Add("HomeAccDec")
            AxisFields.Add("S_Curve")
            AxisFields.Add("IndexDirection")
            AxisFields.Add("IndexOffset")
            AxisFields.Add("ForwardSoftLimit")
            AxisFields.Add("ReverseSoftLimit")
            AxisFields.Add("SlowVelocity")
            AxisFields.Add("SlowAcceleration")
            AxisFields.Add("SlowDeceleration")
            AxisFields.Add("EncoderTolerance")
            AxisFields.Add("EncTemperatureCorrection")
            AxisFields.Add("BacklashCor")
            lStepsPerRevolution = 6400
            lEncoderScale = 800
            StepScale = 1
            AlignmentVelocity = 400
            AlignAcceleration = 250
            AlignDeceleration = 250
            lVelocity = 800
            lAcceleration = 10
            lDeceleration = 10
            lStepModePol = &H5
            FindHomeParams = &H8
            HomeVelocity = 250
            HomeAccDec = 20
            lS_curve = 1
            IndexDirection = -1
            IndexOffset = 0
            lForwardSoftLimit = &H40000000
            lReverseSoftLimit = -&H40000000
            SlowVelocity = 100
            SlowAcceleration = 1
            SlowDeceleration = 1
            EncoderTolerance = 2
            EncTemperatureCorrection = "0"
            BacklashCor = 0
        Catch ex As Exception
            ExceptionHandler("New", ex, ErrModID)

        End Try
    End Sub

    ''' <summary>
    ''' Used only by the polling loops in CompleteFindHome.
    ''' </summary>
    Dim GTimer As New CStopWatchMM
    '* Public interface to the software
    Function Initialize(ByRef brdID As Short, ByRef realID As Short, ByVal LogicAxs As Short, ByRef ldigio As clsDigIO) As Boolean
        ' Stores the board, axis number, logical axis and DigIO first, because everything that
        ' follows depends on them. It returns True only for a master axis, in both branches.
        BoardID = brdID
        DigIO = ldigio
        ID = realID
        LogicalAxis = LogicAxs
        Initialize = False
        ' A non-master axis keeps the stored values, builds no EEPROM record and returns False.
        If AxisMaster = True Then
            If ID = 0 Then Present = False
            If Present = True Then
                status = flex_set_op_mode(BoardID, ID, 0)
            End If
            ' The record has to exist before either branch below fills it.
            InitDefaultEEPROM() 'Setting up default EEPROM record
            ' With UsePositioner the image is read from the device and copied into the write
            ' image; otherwise values from Setup.xbct are loaded into the properties and copied
            ' into the record.
            If UsePositioner Then
                AxisEE.EEReceive(False)
                Call AxisEE.EEImageCopyReadToWrite()
                Initialize = True
            Else
                Call SoftToEEProm()
                Initialize = True
            End If
            ' Sends the record's values to the controller through the setters, whichever source
            ' filled it.
            Call ApplyEESettings()
        End If
    End Function

    ''' <summary>
    ''' Absolute move in user units. The target is converted to steps and clamped to the soft limits
    ''' when they are enabled. Short moves run at the slow speed set. The move starts only if the
    ''' target loads without error.
    ''' </summary>
    Public Sub MoveTo(ByRef TargetPos As Single)
        Dim NewTarget As Integer
        Dim FastSlow As Boolean
        If ID = 0 Or Present = False Then Exit Sub

        ' The Single-to-Integer conversion rounds, e.g. 10 units at StepScale 0.64 gives 6.4,
        ' which loads as 6 steps.
        NewTarget = TargetPos * StepScale
        If (SoftLimitEnable = True) Then
            If NewTarget > lForwardSoftLimit Then
                NewTarget = lForwardSoftLimit
            End If
            If NewTarget < lReverseSoftLimit Then
                NewTarget = lReverseSoftLimit
            End If
        End If

        'Adjust for small moves
        If (Math.Abs(TargetPos - CurrentPos) < SMALLMOVETHRESHOLD) And SlowSpeedMode = False Then
            ' Remembers that this call switched to slow speed, so only this call restores the
            ' previous speeds afterwards.
            FastSlow = True
            SetSlowestSpeed(True)
        End If

        ' The load result is tested directly rather than through status, so a failed load just
        ' skips the start.
        If (flex_load_target_pos(BoardID, ID, NewTarget, 255)) = 0 Then
            status = flex_start(BoardID, ID, 0)
        End If
        'Readjust the speeds
        If FastSlow = True Then
            ' Restores the normal or alignment speeds through SetAlignSpeed once the start has
            ' been issued.
            SetSlowestSpeed(False)
        End If

        ' Stores the requested, unclamped target in steps, whether or not the move started.
        lCurrentPosition = TargetPos * StepScale
        DigIO.LogCommand(LogicalAxis & ", MoveTo, " & TargetPos)

    End Sub

    ''' <summary>
    ''' Relative move: it reads CurrentPos, adds Distance, scales to steps and clamps. The
    ''' short-move test uses the absolute value of Distance, so moves of either direction under 30
    ''' units run at the slow speeds.
    ''' </summary>
    Public Sub Move(ByRef Distance As Single)
        Dim NewTarget As Integer
        Dim CurrentPosInMM As Single
        Dim FastSlow As Boolean

        If ID = 0 Or Present = False Then Exit Sub

        CurrentPosInMM = CurrentPos()
        ' E.g. a current position of 10, a Distance of 5 and StepScale 0.64 give a target of 15 *
        ' 0.64 = 9.6, which loads as 10 steps.
        NewTarget = (Distance + CurrentPosInMM) * StepScale
        If (SoftLimitEnable = True) Then
            If NewTarget > lForwardSoftLimit Then
                NewTarget = lForwardSoftLimit
            End If
            If NewTarget < lReverseSoftLimit Then
                NewTarget = lReverseSoftLimit
            End If
        End If

        'Adjust for small moves
        If (Math.Abs(Distance) < SMALLMOVETHRESHOLD) And SlowSpeedMode = False Then
            FastSlow = True
            SetSlowestSpeed(True)
        End If

        If (flex_load_target_pos(BoardID, ID, NewTarget, 255)) = 0 Then
            status = flex_start(BoardID, ID, 0)
        End If

        'Readjust the speeds
        If FastSlow = True Then
            SetSlowestSpeed(False)
        End If
        lCurrentPosition = (Distance + CurrentPosInMM) * StepScale
        DigIO.LogCommand(LogicalAxis & ", Move, " & Distance)

    End Sub

    ''' <summary>
    ''' Stops the axis and waits for motion to end, with 10000 passed as the timeout argument. It
    ''' returns early when the axis is unnumbered or absent.
    ''' </summary>
    Public Sub KillAxis()
        If ID = 0 Or Present = False Then Exit Sub
        status = flex_stop_motion(BoardID, ID, 0, 0)
        status = flex_wait_for_move_complete(BoardID, ID, 0, 10000, 1, 0)
        DigIO.LogCommand(LogicalAxis & ", Axis Killed")
    End Sub


    ''' <summary>
    ''' Loads the home speeds, backs off a limit switch if the axis sits on one, and starts the
    ''' controller's home search. Unless DontWait is set, it then waits in CompleteFindHome. The
    ''' cached target is zeroed in both cases.
    ''' </summary>
    Public Sub FindHome(Optional ByRef DontWait As Boolean = False)
        Dim p1 As Short
        Dim n1 As Short
        If ID = 0 Or (Present = False And AxisMaster = True) Then Exit Sub

        'Added to deal with the shorted repeated home bug 1/31/2006
        status = flex_load_rpsps(BoardID, ID, 0, HomeAccDec, 255)
        ' These home speeds remain in force for the back-off move below, because Move changes
        ' speed only for moves under 30 units.
        status = flex_load_rpm(BoardID, ID, HomeVelocity, 255)
        status = flex_read_limit_status_rtn(BoardID, 0, p1, n1)
        ' Each axis has one bit in the limit words: axis ID 3 tests mask 8, with p1 for the
        ' forward side and n1 for the reverse side.
        If (p1 And (1 << ID)) Then
            ' Backs off one revolution in user units, e.g. -6400 / 0.64 = -10000 units, which Move
            ' scales back to -6400 steps.
            Move(-StepsPerRevolution / StepScale)
        ElseIf (n1 And (1 << ID)) Then
            Move(StepsPerRevolution / StepScale)
        End If
        ' Lets the back-off finish before the home search starts; this wait also runs when no
        ' back-off move was needed.
        status = flex_wait_for_move_complete(BoardID, ID, 0, 10000, 1, 0)

        If NIMotionVersion < 6 Then
            status = flex_find_home(BoardID, ID, FindHomeParams)
        Else
            ' Bits 2, 1 and 4 of FindHomeParams are passed as three separate reference parameters.
            ' With the default &H8 all three are 0.
            status = flex_load_reference_parameter(BoardID, ID, 0, 0, FindHomeParams And 2)
            status = flex_load_reference_parameter(BoardID, ID, 0, 1, FindHomeParams And 1)
            status = flex_load_reference_parameter(BoardID, ID, 0, 2, FindHomeParams And 4)
            status = flex_load_reference_parameter(BoardID, ID, 0, 8, 5)
            status = flex_find_reference(BoardID, ID, 0, 0)
        End If
        LastSteppingDirection = FindHomeParams And 1
        ' The synchronous path waits for the reference, stops the axis and restores the normal or
        ' alignment speeds; the asynchronous path leaves that to a later CompleteFindHome call.
        If DontWait = False Then
            CompleteFindHome()
            DigIO.LogCommand(LogicalAxis & ", FindHome, Synchronous")
        Else
            DigIO.LogCommand(LogicalAxis & ", FindHome, Asynchronous")
        End If
        lCurrentPosition = 0
    End Sub

    ''' <summary>
    ''' Alignment mode requested by the last SetAlignSpeed call, recorded even for an absent axis;
    ''' the calls that reload speeds pass it back to SetAlignSpeed.
    ''' </summary>
    Dim AlignmentModeSet As Boolean
    ' Sets alignment mode for this axis
    ' This purpose of this subroutine is to set the speed
    'It is up to the user to attach the alignment encoder or the servoencoder
    Public Function SetAlignSpeed(ByRef AlignMode As Boolean) As Boolean
        ' Under Option Strict Off, 1 and 0 convert to True and False, so the Select Case below
        ' compares Booleans.
        Const True_Renamed As Boolean = 1
        Const False_Renamed As Boolean = 0
        ' This local hides the class field, so the results here bypass the status property and its
        ' error handler. Only the last driver call decides the return value.
        Dim lStatus As Integer
        ' An absent or unnumbered axis just remembers the mode and returns False.
        If ID = 0 Or Present = False Then
            AlignmentModeSet = AlignMode
            SetAlignSpeed = False_Renamed
            Exit Function
        End If

        Select Case AlignMode
            Case True_Renamed
                lStatus = flex_load_rpsps(BoardID, ID, 1, AlignAcceleration, 255)
                lStatus = flex_load_rpsps(BoardID, ID, 2, AlignDeceleration, 255)
                lStatus = flex_load_rpm(BoardID, ID, AlignmentVelocity, 255)
                AlignmentModeSet = True
            Case False_Renamed
                lStatus = flex_load_rpsps(BoardID, ID, 1, lAcceleration, 255)
                lStatus = flex_load_rpsps(BoardID, ID, 2, lDeceleration, 255)
                lStatus = flex_load_rpm(BoardID, ID, velocity, 255)
                AlignmentModeSet = False
        End Select
        ' True only if the final velocity load returned 0; an earlier failure in the acceleration
        ' loads is overwritten.
        If lStatus = 0 Then
            SetAlignSpeed = True_Renamed
        Else
            SetAlignSpeed = False_Renamed
        End If
    End Function

    'Set the slowest speed
    Public Function SetSlowestSpeed(ByVal DoSetSlowSpeed As Boolean) As Boolean
        ' Loads or releases the slow speed set and updates SlowSpeedMode; releasing restores the
        ' speeds of the remembered alignment mode.
        Const True_Renamed As Boolean = 1
        Const False_Renamed As Boolean = 0
        Dim lStatus As Integer

        If ID = 0 Or Present = False Then
            SetSlowestSpeed = False_Renamed
            Exit Function
        End If

        ' In the release branch the local status stays 0, so that branch always returns True.
        Select Case DoSetSlowSpeed
            Case True_Renamed
                lStatus = flex_load_rpsps(BoardID, ID, 1, SlowAcceleration, 255)
                lStatus = flex_load_rpsps(BoardID, ID, 2, SlowDeceleration, 255)
                lStatus = flex_load_rpm(BoardID, ID, SlowVelocity, 255)

                SlowSpeedMode = True
            Case False_Renamed

                SlowSpeedMode = False
                SetAlignSpeed(AlignmentModeSet)
        End Select
        If lStatus = 0 Then
            SetSlowestSpeed = True_Renamed
        Else
            SetSlowestSpeed = False_Renamed
        End If

    End Function
    ''' <summary>
    ''' Member names handled by name in SoftToEEProm and SaveToXML; filled in the constructor.
    ''' </summary>
    Friend AxisFields As New List(Of String)


    ''' <summary>
    ''' Appended to AppDataPath, so that path must not end with a separator.
    ''' </summary>
    Dim newSetupBCTFile As String = "\Setup.xbct"
    ''' <summary>
    ''' Loads each AxisFields value stored under "Axis Info &lt;LogicalAxis&gt;" in Setup.xbct into
    ''' the member of the same name. Items that are absent keep their current value. The result is
    ''' then copied into the EEPROM image and the current speed mode is reloaded. Setters reached
    ''' this way send hardware values to the controller immediately.
    ''' </summary>
    Public Sub SoftToEEProm()
        Dim sVal As String
        Dim SetupDS As DataSet = New DataSet
        SetupDS.ReadXml(AppDataPath & newSetupBCTFile, XmlReadMode.Auto)

        For Each field In AxisFields

            sVal = GetXMLItem(Of String)(SetupDS, "Axis Info " & LogicalAxis, field, "Not Found", False)
            ' "Not Found" is the default handed to GetXMLItem, so it marks a missing item.
            If sVal = "Not Found" Then
                'DO nothing
            Else
                ' Late-bound set by member name; the text is converted to the member's type, so
                ' text that is not a number makes the conversion throw.
                CallByName(Me, field, CallType.Let, sVal)
            End If
        Next

        ' Copy Soft Fields to EEPROM
        CopyFieldsToEEprom()
        ' Now deal with speed
        SetAlignSpeed(AlignmentModeSet)
    End Sub
    ''' <summary>
    ''' Copies every stored field into its property. The hardware-backed setters send their values
    ''' to the controller, and the speed set of the current mode is then reloaded over the plain
    ''' velocity and acceleration values. CShort and CSng throw on non-numeric text.
    ''' </summary>
    Public Sub ApplyEESettings()

        With AxisEE
            StepsPerRevolution = CInt(.EEGetField(AXISENUM.StepsPerRev))

            acceleration = CShort(.EEGetField(AXISENUM.accel))
            AlignmentVelocity = CShort(.EEGetField(AXISENUM.ALIGNVEL))
            AlignAcceleration = CShort(.EEGetField(AXISENUM.AlignAccel))
            AlignDeceleration = CShort(.EEGetField(AXISENUM.AlignDecel))
            Deceleration = CShort(.EEGetField(AXISENUM.DECCEL))
            EncoderScale = CSng(.EEGetField(AXISENUM.ENCScale))
            FindHomeParams = CShort(.EEGetField(AXISENUM.FHPARAM))
            HomeAccDec = CShort(.EEGetField(AXISENUM.HOMEAD))
            HomeVelocity = CShort(.EEGetField(AXISENUM.homevel))
            velocity = CShort(.EEGetField(AXISENUM.vel))
            S_Curve = CShort(.EEGetField(AXISENUM.scurve))
            StepModePolarity = CShort(.EEGetField(AXISENUM.SMPOL))
            StepScale = CSng(.EEGetField(AXISENUM.STSCALE))
            IndexDirection = CShort(.EEGetField(AXISENUM.IDXDir))
            IndexOffset = CSng(.EEGetField(AXISENUM.IDXOFFs))
            ' Hex text round-trips negative limits, e.g. "C0000000" parses to -&H40000000.
            ForwardSoftLimit = Integer.Parse(.EEGetField(AXISENUM.FORSOFTLIM), System.Globalization.NumberStyles.HexNumber)
            ReverseSoftLimit = Integer.Parse(.EEGetField(AXISENUM.REVSOFTLIM), System.Globalization.NumberStyles.HexNumber)
            SlowVelocity = CShort(.EEGetField(AXISENUM.SlowVel))
            SlowAcceleration = CShort(.EEGetField(AXISENUM.SlowAccel))
            SlowDeceleration = CShort(.EEGetField(AXISENUM.SlowDecel))
            EncoderTolerance = CDbl(.EEGetField(AXISENUM.EncTolerance))
            EncTemperatureCorrection = .EEGetField(AXISENUM.EncTempCor)
            ' Val returns 0 for text that does not start with a number, so a bad backlash entry
            ' does not throw.
            BacklashCor = Val(.EEGetField(AXISENUM.eBacklashCor))
        End With
        ' Now deal with speed
        SetAlignSpeed(AlignmentModeSet)
    End Sub
    ''' <summary>
    ''' Writes the cached values into the EEPROM image; Driver ID, revision, serial number and CRC
    ''' are left untouched. Limits are written as hex to match the parsing in ApplyEESettings.
    ''' </summary>
    Public Sub CopyFieldsToEEprom()
        With AxisEE
            .EESetField(AXISENUM.accel, CStr(acceleration))
            .EESetField(AXISENUM.ALIGNVEL, CStr(AlignmentVelocity))
            .EESetField(AXISENUM.AlignAccel, CStr(AlignAcceleration))
            .EESetField(AXISENUM.AlignDecel, CStr(AlignDeceleration))
            .EESetField(AXISENUM.DECCEL, CStr(Deceleration))
            .EESetField(AXISENUM.ENCScale, CStr(EncoderScale))
            .EESetField(AXISENUM.FHPARAM, CStr(FindHomeParams))
            .EESetField(AXISENUM.HOMEAD, CStr(HomeAccDec))
            .EESetField(AXISENUM.homevel, CStr(HomeVelocity))
            .EESetField(AXISENUM.vel, CStr(velocity))
            .EESetField(AXISENUM.scurve, CStr(S_Curve))
            .EESetField(AXISENUM.SMPOL, CStr(StepModePolarity))
            .EESetField(AXISENUM.StepsPerRev, CStr(StepsPerRevolution))
            .EESetField(AXISENUM.STSCALE, CStr(StepScale))
            .EESetField(AXISENUM.IDXDir, CStr(IndexDirection))
            .EESetField(AXISENUM.IDXOFFs, CStr(IndexOffset))
            .EESetField(AXISENUM.FORSOFTLIM, Hex(ForwardSoftLimit))
            .EESetField(AXISENUM.REVSOFTLIM, Hex(ReverseSoftLimit))
            .EESetField(AXISENUM.SlowVel, CStr(SlowVelocity))
            .EESetField(AXISENUM.SlowAccel, CStr(SlowAcceleration))
            .EESetField(AXISENUM.SlowDecel, CStr(SlowDeceleration))
            .EESetField(AXISENUM.EncTolerance, CStr(EncoderTolerance))
            .EESetField(AXISENUM.EncTempCor, CStr(EncTemperatureCorrection))
            .EESetField(AXISENUM.eBacklashCor, FormatEENum(BacklashCor, 8))
        End With

    End Sub

    ''' <summary>
    ''' Raw encoder count from the controller, or 0 when the axis number is 0.
    ''' </summary>
    Public Function EncoderCounts() As Integer
        Dim EncCounts As Integer
        If Me.ID = 0 Then EncoderCounts = 0 : Exit Function
        status = flex_read_encoder_rtn(BoardID, ID, EncCounts)
        EncoderCounts = EncCounts
    End Function

    '*
    '* Name: FindIndex
    '* Description: Moves a quarter revolution, then starts the find index command
    '*
    '* Parameters: None
    '* Returns: Nothing
    '***************************************************************
    Public Sub FindIndex(Optional ByRef ResetPos As Boolean = True)
        ' ResetPos is not read here. Results go straight into the lStatus field, so non-zero codes
        ' skip the status error handler.
        Dim ljunk As Integer
        Dim ActSteps As Integer

        If ID = 0 Or (Present = False And AxisMaster = True) Then Exit Sub
        status = flex_load_rpsps(BoardID, ID, 0, HomeAccDec, 255)
        status = flex_load_rpm(BoardID, ID, HomeVelocity, 255)
        ' Only 0 means the negative direction; any other value, including the default -1, gives
        ' the positive quarter turn, e.g. 0.25 * 6400 = 1600 steps.
        If IndexDirection = 0 Then
            ActSteps = -0.25 * StepsPerRevolution
        Else
            ActSteps = 0.25 * StepsPerRevolution
        End If
        ' The offset is in user units and is scaled to steps, e.g. an offset of 50 at StepScale
        ' 0.64 adds 32 steps to make 1632. The sum is loaded as an absolute target.
        ActSteps = CInt(IndexOffset * StepScale) + ActSteps
        'timeout to be nice to operators
        'Changed to move then find home 11/29/2006
        If NIMotionVersion < 6 Then
            ' The positioning move must finish, waited on with 3000 as the timeout argument,
            ' before the index search starts.
            lStatus = flex_load_target_pos(BoardID, ID, ActSteps, 255)
            lStatus = flex_start(BoardID, ID, 0)
            lStatus = flex_wait_for_move_complete(BoardID, ID, 0, 3000, 1, 1)
            lStatus = flex_find_index(BoardID, ID, IndexDirection, 0)
        Else
            ' The newer calls take the search direction as a reference parameter loaded before the
            ' move.
            lStatus = flex_load_reference_parameter(BoardID, ID, 1, 0, IndexDirection)
            lStatus = flex_load_target_pos(BoardID, ID, ActSteps, 255)
            lStatus = flex_start(BoardID, ID, 0)
            lStatus = flex_wait_for_move_complete(BoardID, ID, 0, 3000, 1, 1)
            lStatus = flex_find_reference(BoardID, ID, 0, 1)
        End If
        DigIO.LogCommand(LogicalAxis & ", FindIndex")

    End Sub

    ''' <summary>
    ''' Homes by driving toward the home switch in one direction and then in the other, stopping
    ''' each pass when home, the limit ahead, a completed move or a read error is seen. It returns
    ''' 0, or Err.Number if an exception occurs.
    ''' </summary>
    Public Function SmoothLocateHome() As Integer
        Dim lJunk As Short
        Dim dwLimits As Short, dwHestatus As Short
        Dim dwHomestatus As Short
        Dim ActSteps As Single
        Dim ldir As Short
        Dim dip As Short
        Dim StartDip As Short
        Dim Maxdip As Short

        SmoothLocateHome = 0
        Try
            If ID = 0 Or (Present = False And AxisMaster = True) Then
                SmoothLocateHome = 0
                Exit Function
            Else
                ' Acceleration uses HomeAccDec but deceleration keeps the normal Deceleration
                ' value.
                status = flex_load_rpsps(BoardID, ID, 1, HomeAccDec, 255)
                status = flex_load_rpsps(BoardID, ID, 2, Deceleration, 255)
                status = flex_load_rpm(BoardID, ID, HomeVelocity, 255)
            End If

            'Find the direction from the home bit and the findhomeparmams bit
            'The findhomeparam bit is used by NI code as the direction it starts out in
            '  the home is toggled from that

            StartDip = (FindHomeParams And 2) \ 2
            'If StartDip = 0 then we start with moving up
            Maxdip = IIf(StartDip = 0, 1, 0)
            ' The step is +1 or -1, so there are always two passes, e.g. FindHomeParams &H8 gives
            ' passes 0 then 1 (up, then down), while &HA gives 1 then 0.
            For dip = StartDip To Maxdip Step Maxdip - StartDip
                status = flex_read_home_status_rtn(BoardID, 0, dwHomestatus)
                status = flex_read_limit_status_rtn(BoardID, 0, dwLimits, dwHestatus)
                ' Home bits are per axis, e.g. axis ID 2 tests mask 4; an axis already on home
                ' skips the move and goes straight to the stop.
                If (dwHomestatus And (1 << ID)) = 0 Then ' Not on home yet?
                    If dip > 0 Then 'we want to move down first
                        ActSteps = -500000 'Go down 500mm
                    Else
                        ActSteps = 500000
                    End If
                    ' The distance goes through Move, so it is in user units and clamped to the
                    ' soft limits when they are enabled.
                    Call Move(ActSteps)
                    ' The loop polls with no delay until home is seen, the forward limit is hit
                    ' while moving up, the reverse limit is hit while moving down, the move
                    ' completes, or a read fails.
                    While ((dwHomestatus And (1 << ID)) = 0) And ((dwLimits And (1 << ID)) = 0 Or ActSteps < 0) And ((dwHestatus And (1 << ID)) = 0 Or ActSteps > 0)

                        status = flex_read_home_status_rtn(BoardID, 0, dwHomestatus)
                        status = flex_read_limit_status_rtn(BoardID, 0, dwLimits, dwHestatus)
                        If status <> 0 Then Exit While
                        If (AxisState() And &H8000) <> 0 Then Exit While
                    End While
                End If

                ' Stops and waits after every pass, whether or not a move was made.
                status = flex_stop_motion(BoardID, ID, 0, 0)
                status = flex_wait_for_move_complete(BoardID, 0, 14, 10000, 1, lJunk)
            Next

        Catch ex As Exception
            ' Err.Number reflects the caught exception; 0 is returned otherwise.
            SmoothLocateHome = Err.Number
            DigIO.LogCommand(LogicalAxis & ", SmoothLocateHome")
        End Try
    End Function

    'If the proper bit is not set, just return after that
    Public Function CompleteFindHome() As Short
        ' Waits for the home search started by FindHome, then stops the axis and restores the
        ' normal or alignment speeds. It always returns 0.
        Dim oldtime As Date
        Dim secsdiff As Single
        Dim Homestat As Short
        If ID = 0 Or (Present = False And AxisMaster = True) Then
            CompleteFindHome = 0
            Exit Function
        End If

        ' Older drivers are polled every 500 until the status word has all the bits of &H8402, a
        ' read fails, or more than 60 seconds pass.
        If NIMotionVersion < 6 Then
            oldtime = Now
            Do
                GTimer.WaitDoEvents(500)
                System.Windows.Forms.Application.DoEvents()
                status = flex_read_axis_status_rtn(BoardID, ID, Homestat)
                secsdiff = DateDiff(DateInterval.Second, oldtime, Now)
            Loop While (secsdiff <= 60 And (Homestat And &H8402) <> &H8402 And status = 0)

            ' Wait for homing to occur
            Do
                ' The second loop measures from the same start time as the first, so both together
                ' stay within about 60 seconds.
                GTimer.WaitDoEvents(500)
                System.Windows.Forms.Application.DoEvents()
                status = flex_read_axis_status_rtn(BoardID, ID, Homestat)
                secsdiff = DateDiff(DateInterval.Second, oldtime, Now)
            Loop While (secsdiff <= 60 And (Homestat And &H8402) <> &H8402 And status = 0)
        Else
            ' Newer drivers wait in one call, with 60000 passed as the timeout argument.
            status = flex_wait_reference(BoardID, ID, 0, 60000, 1, Homestat)
        End If
        ' Stops any remaining motion and waits before the speeds are reloaded.
        KillAxis()
        SetAlignSpeed(AlignmentModeSet)
        CompleteFindHome = 0
        DigIO.LogCommand(LogicalAxis & ", FindHome, Complete")
    End Function

    ''' <summary>
    ''' Moves the axis around its current position, out by one two-hundredth of a revolution, back
    ''' past the start by the same amount, and back to the start. Each target is loaded and started
    ''' right after the previous one.
    ''' </summary>
    Public Sub LocatePhase()
        Dim StepAmt As Short
        Dim lBasePos As Integer
        If ID = 0 Or (Present = False And AxisMaster = True) Then Exit Sub

        ' E.g. 6400 steps per revolution gives 32 steps, so the targets are base + 32, base - 32
        ' and base.
        StepAmt = StepsPerRevolution / 200

        status = flex_read_pos_rtn(BoardID, ID, lBasePos)
        ' Acceleration is changed for the phase moves and set back to the cached lAcceleration at
        ' the end.
        status = flex_load_accel_rpsps(BoardID, ID, 1, 255)
        status = flex_load_target_pos(BoardID, ID, lBasePos + StepAmt, 255)
        status = flex_start(BoardID, ID, 0)
        status = flex_load_target_pos(BoardID, ID, lBasePos - 2 * StepAmt, 255)
        status = flex_start(BoardID, ID, 0)
        status = flex_load_target_pos(BoardID, ID, lBasePos + StepAmt, 255)
        status = flex_start(BoardID, ID, 0)
        status = flex_load_accel_rpsps(BoardID, ID, lAcceleration, 255)

    End Sub

    ''' <summary>
    ''' Reloads the properties from the EEPROM image, then writes every AxisFields value into
    ''' Setup.xbct under this axis. Property changes that were never copied into the image are
    ''' therefore replaced before the save. A read-only file is reported and left unwritten, and
    ''' exceptions go to ExceptionHandler.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Sub SaveToXML()

        Try
            ApplyEESettings()

            Dim ScriptDS As DataSet = New DataSet
            ScriptDS.ReadXml(AppDataPath & newSetupBCTFile, XmlReadMode.Auto)

            ' Values are read by name and stored as their ToString text, which SoftToEEProm
            ' converts back on load.
            For Each Field In AxisFields
                Dim Obj As Object = CallByName(Me, Field, CallType.Get)

                SetXMLitem(ScriptDS, "Axis Info " & LogicalAxis, Field, Obj.ToString, Nothing)

            Next



            ' And with the file attributes is non-zero only when the ReadOnly flag is set.
            If (FileAttributes.ReadOnly And File.GetAttributes(AppDataPath & newSetupBCTFile)) Then
                ' File is readonly, assuming nothing has been done
                MyMesgBox("Error writing to Setup.XBCT file, please ensure that it is not readonly", MsgBoxStyle.OkOnly, "SweepApp")
            Else
                ScriptDS.WriteXml(AppDataPath & newSetupBCTFile)
            End If

        Catch ex As Exception
            ExceptionHandler("SaveToSetupNew", ex, ErrModID)
        End Try

    End Sub

    ''' <summary>
    ''' Chosen in Initialize: True reads settings from the device EEPROM, False reads them from
    ''' Setup.xbct.
    ''' </summary>
    Public UsePositioner As Boolean

    Private Const ErrModID As String = "clsAxis:"

    ''' <summary>
    ''' Below 6 the homing methods use find_home and find_index; 6 and above use the
    ''' reference-parameter calls.
    ''' </summary>
    Public NIMotionVersion As Integer
    ''' <summary>
    ''' Both are stored in the EEPROM image and Setup.xbct but are not sent to the controller here.
    ''' </summary>
    Public EncoderTolerance As Double
    Public EncTemperatureCorrection As String

End Class
