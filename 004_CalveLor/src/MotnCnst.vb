''' <summary>
''' Named numeric codes for a motion controller interface: board, bus and drive identifiers,
''' attribute and parameter ids, mode and stop selections, resource selectors for axes, encoders,
''' DACs, ADCs and ports, and status bit masks. The module has no methods or state; calling code
''' passes these values as arguments or compares returned values against them. Many groups reuse the
''' same small numbers (0, 1, 2 and so on), so a value's meaning comes from the argument it is used
''' for, not from the number. Types are mixed: most are Short, while resource selectors, bit masks
''' and several parameter ids are Integer, which matters under Option Strict, where Integer-to-Short
''' needs an explicit conversion.
''' </summary>
Module MotnCnst

#Region "New Names for Common Constants"
    ''' <summary>
    ''' These are Short 0 and 1, not VB Booleans. Converting a VB True to an integer gives -1, so
    ''' CShort(True) is -1 and does not equal NIMC_TRUE; pass these constants, or map a Boolean
    ''' explicitly, wherever a flag of 1 is expected.
    ''' </summary>
    Public Const NIMC_FALSE As Short = 0
    Public Const NIMC_TRUE As Short = 1

    ''' <summary>
    ''' Board type ids are only fit for equality tests. They are not ordered by bus or model:
    ''' PXI_7334 is 25, below PCI_7344 at 28, and SOFTMOTION sits apart at 99. Match them with
    ''' explicit Case lists, not numeric ranges.
    ''' </summary>
    Public Const PCI_7344 As Short = 28
    Public Const PCI_7334 As Short = 32
    Public Const PCI_7350 As Short = 34
    Public Const PCI_7342 As Short = 37
    Public Const PXI_7334 As Short = 25
    Public Const PXI_7344 As Short = 27
    Public Const PXI_7350 As Short = 35
    Public Const PXI_7342 As Short = 36
    Public Const PCI_7340 As Short = 61
    Public Const PXI_7340 As Short = 62
    Public Const PCI_7330 As Short = 63
    Public Const PXI_7330 As Short = 64
    Public Const SOFTMOTION As Short = 99
    Public Const FW_7344 As Short = 31
    Public Const ENET_7344 As Short = 41
    Public Const SER_7340 As Short = 51

    ''' <summary>
    ''' The values group in thousands: 0 for none, then bases 1000, 2000, 3000 and 4000. For every
    ''' value shown, v \ 1000 * 1000 gives its base. For example, 3005 \ 1000 = 3 and 3 * 1000 =
    ''' 3000, which is NIMC_CANOPEN.
    ''' </summary>
    Public Const NIMC_NOTACTIVATED As Short = 0
    Public Const NIMC_NI_7300 As Short = 4000
    Public Const NIMC_CANOPEN As Short = 3000
    Public Const NIMC_NI_7400 As Short = 2000
    Public Const NIMC_ORMEC As Short = 1000
    ''' <summary>
    ''' NIMC_NI_7431 is 2100, not 2002, yet it still falls in the 2000 block under NIMC_NI_7400, so
    ''' the thousands rule above holds for it.
    ''' </summary>
    Public Const NIMC_NI_7451 As Short = 2001
    Public Const NIMC_NI_7431 As Short = 2100

    ''' <summary>
    ''' The specific models sit just above their base: 1001 under 1000, and 3001 through 3008 under
    ''' 3000. A new model value must stay below the next thousand, or the grouping breaks.
    ''' </summary>
    Public Const NIMC_ORMEC_SMS_DRIVE As Short = 1001
    Public Const NIMC_CANOPEN_COPLEY_ACCELNET_MODULE As Short = 3001
    Public Const NIMC_CANOPEN_COPLEY_XENUS As Short = 3002
    Public Const NIMC_CANOPEN_COPLEY_ACCELNET_PANEL_REV1 As Short = 3003
    Public Const NIMC_CANOPEN_COPLEY_ACCELNET_PANEL_REV2 As Short = 3004
    Public Const NIMC_CANOPEN_COPLEY_STEPNET_MODULE As Short = 3005
    Public Const NIMC_CANOPEN_COPLEY_STEPNET_PANEL As Short = 3006
    Public Const NIMC_CANOPEN_COPLEY_STEPNET_PANEL2 As Short = 3007
    Public Const NIMC_CANOPEN_COPLEY_STEPNET_MICRO_MODULE As Short = 3008

    ''' <summary>
    ''' The FLEX and NI_MOTION class lists agree on 1, 2 and 4 but differ at 3 (7348 against 7350),
    ''' and only the second list has 5 and 6. Translate between them by name, never by passing the
    ''' number through unchanged.
    ''' </summary>
    Public Const NIMC_FLEX_7344 As Short = 1
    Public Const NIMC_FLEX_7334 As Short = 2
    Public Const NIMC_FLEX_7348 As Short = 3
    Public Const NIMC_FLEX_7342 As Short = 4

    Public Const NIMC_NI_MOTION_7344 As Short = 1
    Public Const NIMC_NI_MOTION_7334 As Short = 2
    Public Const NIMC_NI_MOTION_7350 As Short = 3
    Public Const NIMC_NI_MOTION_7342 As Short = 4
    Public Const NIMC_NI_MOTION_7340 As Short = 5
    Public Const NIMC_NI_MOTION_7330 As Short = 6

    Public Const SERVO As Short = 0
    Public Const STEPPER As Short = 1
    Public Const SERVO_STEPPER As Short = 2

    ''' <summary>
    ''' NIMC_NI_MOTION and NIMC_FLEX_MOTION are both 0 and cannot be told apart. Bus types run
    ''' without gaps from 0 to 8, with NIMC_UNKNOWN_BUS at 3 rather than at the end, so a range
    ''' check from 0 to 8 also accepts the unknown bus.
    ''' </summary>
    Public Const NIMC_NI_MOTION As Short = 0
    Public Const NIMC_FLEX_MOTION As Short = 0
    Public Const NIMC_VALUE_MOTION As Short = 1
    Public Const NIMC_ISA_BUS As Short = 0
    Public Const NIMC_PCI_BUS As Short = 1
    Public Const NIMC_PXI_BUS As Short = 2
    Public Const NIMC_UNKNOWN_BUS As Short = 3
    Public Const NIMC_1394_BUS As Short = 4
    Public Const NIMC_ENET_BUS As Short = 5
    Public Const NIMC_SERIAL_BUS As Short = 6
    Public Const NIMC_VIRTUAL_BUS As Short = 7
    Public Const NIMC_CAN_BUS As Short = 8

    ''' <summary>
    ''' These equal NIMC_OPEN_LOOP and NIMC_CLOSED_LOOP in the program region. The later pair adds
    ''' NIMC_P_COMMAND = 2, so only that set covers a third case.
    ''' </summary>
    Public Const OPEN_LOOP As Short = 0
    Public Const CLOSED_LOOP As Short = 1

    ''' <summary>
    ''' Each value equals the axis count in its name; there are no entries for 1, 5 or 7 axes.
    ''' </summary>
    Public Const TWO_AXIS As Short = 2
    Public Const THREE_AXIS As Short = 3
    Public Const FOUR_AXIS As Short = 4
    Public Const SIX_AXIS As Short = 6
    Public Const EIGHT_AXIS As Short = 8

    ''' <summary>
    ''' NIMC_UNKNOWN_OS is an Integer, 65535, above the Short maximum of 32767. Assigning it to a
    ''' Short is a compile error for a constant and an overflow at run time, so read OS codes into
    ''' an Integer before comparing. The OS codes skip 1.
    ''' </summary>
    Public Const NIMC_UNKNOWN_OS As Integer = 65535
    Public Const NIMC_WIN95 As Short = 0
    Public Const NIMC_WIN98 As Short = 2
    Public Const NIMC_WINNT As Short = 3
    Public Const NIMC_WIN2000 As Short = 4
    Public Const NIMC_PHARLAP As Short = 5
    Public Const NIMC_LINUX As Short = 6

    ''' <summary>
    ''' NIMC_MAXBOARDS and the axis maxima are upper bounds only. MAX_NUM_AXIS_FLEXMOTION is 8,
    ''' while the axis selectors below reach NIMC_AXIS15, so a selector does not prove the axis
    ''' exists on a given board.
    ''' </summary>
    Public Const MAX_TRIGGER_NUMBER As Short = 8
    Public Const MAX_NUM_AXIS_VALUEMOTION As Short = 4
    Public Const MAX_NUM_AXIS_FLEXMOTION As Short = 8
    Public Const NIMC_MAXBOARDS As Short = 32


#End Region

#Region "Configuration Constants"

    ''' <summary>
    ''' Attribute ids for configuration queries sit in scattered blocks (1100s, 1500s, 2000s, 3000s)
    ''' with gaps. Compare them only for equality.
    ''' </summary>
    Public Const NIMC_BOARD_FAMILY As Short = 1100
    Public Const NIMC_BOARD_TYPE As Short = 1120
    Public Const NIMC_BUS_TYPE As Short = 1130
    Public Const NIMC_CLOSED_LOOP_CAPABLE As Short = 1150
    Public Const NIMC_NOT_APPLICABLE As Short = 1500
    Public Const NIMC_NUM_AXES As Short = 1510
    Public Const NIMC_NUM_LICENSED_AXES As Short = 1520
    Public Const NIMC_VALUEMOTION_BOARD_CLASS As Short = 2020
    Public Const NIMC_BOARDTYPE_TO_VALUEMOTION_BOARD_CLASS As Short = 2150
    Public Const NIMC_BOOT_VERSION As Short = 3010
    Public Const NIMC_FIRMWARE_VERSION As Short = 3020
    Public Const NIMC_DSP_VERSION As Short = 3030
    Public Const NIMC_FPGA_VERSION As Short = 3040
    ''' <summary>
    ''' NIMC_FPGA1_VERSION has the same value as NIMC_FPGA_VERSION (3040), so both ask for the same
    ''' attribute. Two separate Case arms for them would always send control to the first.
    ''' </summary>
    Public Const NIMC_FPGA1_VERSION As Short = 3040
    Public Const NIMC_FPGA2_VERSION As Short = 3050
    Public Const NIMC_FLEXMOTION_BOARD_CLASS As Short = 2030
    Public Const NIMC_CONTROLLER_SERIAL_NUMBER As Short = 2040
    Public Const NIMC_CONTROLLER_LOCAL_OR_REMOTE As Short = 2050
    Public Const NIMC_DRIVER_VERSION As Short = 2060
    Public Const NIMC_NUMBER_OF_COORDINATE_SPACES As Short = 2070
    Public Const NIMC_LICENSE_TYPE As Short = 2080

#End Region

#Region "PID Control Constants"
    ''' <summary>
    ''' Gain indices run 0 to 7 without gaps, so an array of eight gains can be indexed directly
    ''' with these.
    ''' </summary>
    Public Const NIMC_KP As Short = 0
    Public Const NIMC_KI As Short = 1
    Public Const NIMC_IL As Short = 2
    Public Const NIMC_KD As Short = 3
    Public Const NIMC_TD As Short = 4
    Public Const NIMC_KV As Short = 5
    Public Const NIMC_AFF As Short = 6
    Public Const NIMC_VFF As Short = 7
    ''' <summary>
    ''' These share the number space of the gain indices. 0 equals NIMC_KP, and 3 to 7 equal NIMC_KD
    ''' to NIMC_VFF, while 1 and 2 are unused here. The number alone does not show which list is
    ''' meant.
    ''' </summary>
    Public Const NIMC_STATIC_FRICTION_MODE As Short = 0
    Public Const NIMC_STATIC_FRICTION_MAX_DEADZONE As Short = 3
    Public Const NIMC_STATIC_FRICTION_MIN_DEADZONE As Short = 4
    Public Const NIMC_STATIC_FRICTION_ITERM_OFFSET_FWD As Short = 5
    Public Const NIMC_STATIC_FRICTION_ITERM_OFFSET_REV As Short = 6
    Public Const NIMC_PID_RATE_MULTIPLIER As Short = 7
    Public Const NIMC_NOTCH_FILTER_FREQUENCY As Short = 8
    Public Const NIMC_NOTCH_FILTER_BANDWIDTH As Short = 9
    Public Const NIMC_NOTCH_FILTER_ENABLE As Short = 10
    Public Const NIMC_LOWPASS_FILTER_CUTOFF_FREQUENCY As Short = 11
    Public Const NIMC_LOWPASS_FILTER_ENABLE As Short = 12
    Public Const NIMC_SECONDARY_PID_MODE As Short = 13
    Public Const NIMC_CONTROL_LOOP_RATE As Short = 14
    ''' <summary>
    ''' The PID mode states run 0 to 4, with NIMC_PID_DISABLED at 0, so a zero-filled setting reads
    ''' as disabled.
    ''' </summary>
    Public Const NIMC_PID_DISABLED As Short = 0
    Public Const NIMC_PID_CHANGE_IN_FEEDBACK As Short = 1
    Public Const NIMC_PID_ACCELERATING As Short = 2
    Public Const NIMC_PID_MOVING As Short = 3
    Public Const NIMC_PID_MOVING_REVERSE As Short = 4
#End Region

#Region "Profile Mode Constants"
    ''' <summary>
    ''' NIMC_ACCEL and NIMC_DECEL are aliases of the longer names (1 and 2); 0 selects both.
    ''' </summary>
    Public Const NIMC_BOTH As Short = 0
    Public Const NIMC_ACCELERATION As Short = 1
    Public Const NIMC_ACCEL As Short = 1
    Public Const NIMC_DECELERATION As Short = 2
    Public Const NIMC_DECEL As Short = 2

#End Region

#Region "Status Type Constants"
    Public Const NIMC_RUN_STOP_STATUS As Short = 0
    Public Const NIMC_MOTOR_OFF_STATUS As Short = 1
    Public Const NIMC_VELOCITY_THRESHOLD_STATUS As Short = 2
    Public Const NIMC_MOVE_COMPLETE_STATUS As Short = 3
#End Region

#Region "Axis Parameter Constants"

#Region "Stop Types"
    ''' <summary>
    ''' Stop types run 0 to 2. A zero-initialized stop type therefore selects NIMC_DECEL_STOP.
    ''' </summary>
    Public Const NIMC_DECEL_STOP As Short = 0
    Public Const NIMC_HALT_STOP As Short = 1
    Public Const NIMC_KILL_STOP As Short = 2
#End Region

#Region "Home Types"
    Public Const NIMC_LIMIT_INPUTS As Short = 0
    Public Const NIMC_SOFTWARE_LIMITS As Short = 1
    Public Const NIMC_HOME_INPUTS As Short = 2
#End Region


#End Region

#Region "Program Constants"
    ''' <summary>
    ''' Three small enumerations overlap here: object operations 0 to 2, send modes 0 to 2 and wait
    ''' modes 0 and 1. NIMC_OBJECT_SAVE, NIMC_SEND_COMMAND and NIMC_WAIT are all 0.
    ''' </summary>
    Public Const NIMC_OBJECT_SAVE As Short = 0
    Public Const NIMC_OBJECT_DELETE As Short = 1
    Public Const NIMC_OBJECT_FREE As Short = 2
    Public Const NIMC_SEND_COMMAND As Short = 0
    Public Const NIMC_SEND_AND_READ As Short = 1
    Public Const NIMC_READ_RDB As Short = 2
    Public Const NIMC_WAIT As Short = 0
    Public Const NIMC_WAIT_OR As Short = 1
    Public Const NIMC_OPEN_LOOP As Short = 0
    Public Const NIMC_CLOSED_LOOP As Short = 1
    Public Const NIMC_P_COMMAND As Short = 2
    Public Const NIMC_MATCH_ALL As Short = 0
    Public Const NIMC_MATCH_ANY As Short = 1
    ''' <summary>
    ''' Download states and program states are separate lists that both start at 0.
    ''' NIMC_PROGRAM_DLOAD_STOP and NIMC_PROGRAM_DONE share that value.
    ''' </summary>
    Public Const NIMC_PROGRAM_DLOAD_STOP As Short = 0
    Public Const NIMC_PROGRAM_DLOAD_START As Short = 1
    Public Const NIMC_PROGRAM_DLOAD_PROGRESS As Short = 2
    Public Const NIMC_PROGRAM_DONE As Short = 0
    Public Const NIMC_PROGRAM_PLAYING As Short = 1
    Public Const NIMC_PROGRAM_PAUSED As Short = 2
    Public Const NIMC_PROGRAM_STORING As Short = 3

#End Region

#Region "Expression Constants"
    ''' <summary>
    ''' Conditions run 0 to 24 without gaps. Values 0 to 5 are comparison operators, 6 is
    ''' always-true, and 7 to 24 test axis or program status, so any code above 24 is outside this
    ''' list.
    ''' </summary>
    Public Const NIMC_CONDITION_LESS_THAN As Short = 0
    Public Const NIMC_CONDITION_EQUAL As Short = 1
    Public Const NIMC_CONDITION_LESS_THAN_OR_EQUAL As Short = 2
    Public Const NIMC_CONDITION_GREATER_THAN As Short = 3
    Public Const NIMC_CONDITION_NOT_EQUAL As Short = 4
    Public Const NIMC_CONDITION_GREATER_THAN_OR_EQUAL As Short = 5
    Public Const NIMC_CONDITION_TRUE As Short = 6
    Public Const NIMC_CONDITION_HOME_FOUND As Short = 7
    Public Const NIMC_CONDITION_INDEX_FOUND As Short = 8
    Public Const NIMC_CONDITION_HIGH_SPEED_CAPTURE As Short = 9
    Public Const NIMC_CONDITION_POSITION_BREAKPOINT As Short = 10
    Public Const NIMC_CONDITION_ANTICIPATION_TIME_BREAKPOINT As Short = 11
    Public Const NIMC_CONDITION_VELOCITY_THRESHOLD As Short = 12
    Public Const NIMC_CONDITION_MOVE_COMPLETE As Short = 13
    Public Const NIMC_CONDITION_PROFILE_COMPLETE As Short = 14
    Public Const NIMC_CONDITION_BLEND_COMPLETE As Short = 15
    Public Const NIMC_CONDITION_MOTOR_OFF As Short = 16
    Public Const NIMC_CONDITION_HOME_INPUT_ACTIVE As Short = 17
    Public Const NIMC_CONDITION_LIMIT_INPUT_ACTIVE As Short = 18
    Public Const NIMC_CONDITION_SOFTWARE_LIMIT_ACTIVE As Short = 19
    Public Const NIMC_CONDITION_PROGRAM_COMPLETE As Short = 20
    Public Const NIMC_CONDITION_IO_PORT_MATCH As Short = 21
    Public Const NIMC_CONDITION_CENTER_FOUND As Short = 22
    Public Const NIMC_CONDITION_FORWARD_LIMIT_FOUND As Short = 23
    Public Const NIMC_CONDITION_REVERSE_LIMIT_FOUND As Short = 24
#End Region

#Region "Break Point Constants"
    ''' <summary>
    ''' Position and contouring modes run 0 to 6. Breakpoint kinds (0 to 4) and breakpoint actions
    ''' (0 to 4) reuse the same numbers below.
    ''' </summary>
    Public Const NIMC_ABSOLUTE_POSITION As Short = 0
    Public Const NIMC_RELATIVE_POSITION As Short = 1
    Public Const NIMC_VELOCITY As Short = 2
    Public Const NIMC_RELATIVE_TO_CAPTURE As Short = 3
    Public Const NIMC_MODULUS_POSITION As Short = 4
    Public Const NIMC_ABSOLUTE_CONTOURING As Short = 5
    Public Const NIMC_RELATIVE_CONTOURING As Short = 6
    Public Const NIMC_BREAKPOINT_OFF As Short = 0
    Public Const NIMC_ABSOLUTE_BREAKPOINT As Short = 1
    Public Const NIMC_RELATIVE_BREAKPOINT As Short = 2
    Public Const NIMC_MODULO_BREAKPOINT As Short = 3
    Public Const NIMC_PERIODIC_BREAKPOINT As Short = 4
    ''' <summary>
    ''' Both constants are Integer 160 and equal each other; unlike most values in this region, they
    ''' are not small enumerated codes.
    ''' </summary>
    Public Const NIMC_SECOND_BREAKPOINT As Integer = 160
    Public Const NIMC_SECOND_HS_CAPTURE As Integer = 160
    Public Const NIMC_NO_CHANGE As Short = 0
    Public Const NIMC_RESET_BREAKPOINT As Short = 1
    Public Const NIMC_SET_BREAKPOINT As Short = 2
    Public Const NIMC_TOGGLE_BREAKPOINT As Short = 3
    Public Const NIMC_PULSE_BREAKPOINT As Short = 4
#End Region

#Region "Single, Buffered DIO Constants"
    Public Const NIMC_OPERATION_SINGLE As Short = 0
    Public Const NIMC_OPERATION_BUFFERED As Short = 1
#End Region

#Region "Motion I/O Constants"
    ''' <summary>
    ''' These are 0 and 1, the same numbers as NIMC_ABSOLUTE_POSITION and NIMC_RELATIVE_POSITION.
    ''' They are a separate selection.
    ''' </summary>
    Public Const NIMC_POSITION_BREAKPOINT As Short = 0
    Public Const NIMC_ANTICIPATION_TIME_BREAKPOINT As Short = 1
    Public Const NIMC_REGENERATION_NO_CHANGE As Short = 0
    Public Const NIMC_REGENERATION_LAST_WRITE As Short = 1
    ''' <summary>
    ''' The high-speed capture modes run 0 to 5: two levels, two edges and two digital-input forms,
    ''' each as a non-inverting/inverting pair.
    ''' </summary>
    Public Const NIMC_HS_NON_INVERTING_LEVEL As Short = 0
    Public Const NIMC_HS_INVERTING_LEVEL As Short = 1
    Public Const NIMC_HS_LOW_TO_HIGH_EDGE As Short = 2
    Public Const NIMC_HS_HIGH_TO_LOW_EDGE As Short = 3
    Public Const NIMC_HS_NON_INVERTING_DI As Short = 4
    Public Const NIMC_HS_INVERTING_DI As Short = 5
#End Region

#Region "GetLastError Constants"
    ''' <summary>
    ''' These run 0 to 3 and choose which part of the last-error text is returned, with 3 for all
    ''' parts combined.
    ''' </summary>
    Public Const NIMC_ERROR_ONLY As Short = 0
    Public Const NIMC_FUNCTION_NAME_ONLY As Short = 1
    Public Const NIMC_RESOURCE_NAME_ONLY As Short = 2
    Public Const NIMC_COMBINED_DESCRIPTION As Short = 3
#End Region

#Region "ADC Constants"
    ''' <summary>
    ''' ADC ranges alternate unipolar and bipolar, so bit 0 of the value is set for every bipolar
    ''' entry (1 and 3).
    ''' </summary>
    Public Const NIMC_ADC_UNIPOLAR_5 As Short = 0
    Public Const NIMC_ADC_BIPOLAR_5 As Short = 1
    Public Const NIMC_ADC_UNIPOLAR_10 As Short = 2
    Public Const NIMC_ADC_BIPOLAR_10 As Short = 3
#End Region

#Region "Mapping Constants"

#Region "Signal Destinations"
    Public Const NIMC_RTSI0 As Short = 0
    Public Const NIMC_RTSI1 As Short = 1
    Public Const NIMC_RTSI2 As Short = 2
    Public Const NIMC_RTSI3 As Short = 3
    Public Const NIMC_RTSI4 As Short = 4
    Public Const NIMC_RTSI5 As Short = 5
    Public Const NIMC_RTSI6 As Short = 6
    Public Const NIMC_RTSI7 As Short = 7
    Public Const NIMC_HS_CAPTURE1 As Short = 8
    Public Const NIMC_HS_CAPTURE2 As Short = 9
    Public Const NIMC_HS_CAPTURE3 As Short = 10
    Public Const NIMC_HS_CAPTURE4 As Short = 11
    Public Const NIMC_HS_CAPTURE5 As Short = 12
    Public Const NIMC_HS_CAPTURE6 As Short = 13
    Public Const NIMC_HS_CAPTURE7 As Short = 14
    Public Const NIMC_HS_CAPTURE8 As Short = 15
#End Region

#Region "Signal Sources"

    ''' <summary>
    ''' Source numbers overlap the destination numbers: 8 is NIMC_TRIGGER_INPUT here but
    ''' NIMC_HS_CAPTURE1 as a destination. Keep source and destination arguments apart.
    ''' </summary>
    Public Const NIMC_TRIGGER_INPUT As Short = 8
    ''' <summary>
    ''' Breakpoint sources are not contiguous: 9 to 12, then 15 and 16, then 49 and 50. No formula
    ''' from the channel number works, so use a lookup table built from these names.
    ''' </summary>
    Public Const NIMC_BREAKPOINT1 As Short = 9
    Public Const NIMC_BREAKPOINT2 As Short = 10
    Public Const NIMC_BREAKPOINT3 As Short = 11
    Public Const NIMC_BREAKPOINT4 As Short = 12
    Public Const NIMC_BREAKPOINT5 As Short = 15
    Public Const NIMC_BREAKPOINT6 As Short = 16
    Public Const NIMC_BREAKPOINT7 As Short = 49
    Public Const NIMC_BREAKPOINT8 As Short = 50
    ''' <summary>
    ''' Phase A, phase B and index sources each use a block for channels 1 to 6 (17–22, 23–28,
    ''' 29–34) and a separate block for channels 7 and 8 (51–52, 53–54, 55–56).
    ''' </summary>
    Public Const NIMC_PHASE_A1 As Short = 17
    Public Const NIMC_PHASE_A2 As Short = 18
    Public Const NIMC_PHASE_A3 As Short = 19
    Public Const NIMC_PHASE_A4 As Short = 20
    Public Const NIMC_PHASE_A5 As Short = 21
    Public Const NIMC_PHASE_A6 As Short = 22
    Public Const NIMC_PHASE_A7 As Short = 51
    Public Const NIMC_PHASE_A8 As Short = 52
    Public Const NIMC_PHASE_B1 As Short = 23
    Public Const NIMC_PHASE_B2 As Short = 24
    Public Const NIMC_PHASE_B3 As Short = 25
    Public Const NIMC_PHASE_B4 As Short = 26
    Public Const NIMC_PHASE_B5 As Short = 27
    Public Const NIMC_PHASE_B6 As Short = 28
    Public Const NIMC_PHASE_B7 As Short = 53
    Public Const NIMC_PHASE_B8 As Short = 54
    Public Const NIMC_INDEX1 As Short = 29
    Public Const NIMC_INDEX2 As Short = 30
    Public Const NIMC_INDEX3 As Short = 31
    Public Const NIMC_INDEX4 As Short = 32
    Public Const NIMC_INDEX5 As Short = 33
    Public Const NIMC_INDEX6 As Short = 34
    Public Const NIMC_INDEX7 As Short = 55
    Public Const NIMC_INDEX8 As Short = 56
    ''' <summary>
    ''' These two fill the gap at 13 and 14 between NIMC_BREAKPOINT4 and NIMC_BREAKPOINT5.
    ''' </summary>
    Public Const NIMC_RTSI_SOFTWARE_PORT As Short = 13
    Public Const NIMC_DONT_DRIVE As Short = 14
    Public Const NIMC_PXI_STAR_TRIGGER As Short = 60
#End Region

#End Region

#Region "Flexmotion Control Defines"

#Region "Flexmotion Axis Selectors"
    ''' <summary>
    ''' Selectors put a resource class in the high hex digit and a 1-based index in the low digit,
    ''' so class plus index gives the member. For example, NIMC_ENCODER_CTRL + 3 = &amp;H23 =
    ''' NIMC_ENCODER3, and &amp;H2A And &amp;HF = 10 recovers the index. These are Integer, so Short
    ''' parameters need CShort under Option Strict.
    ''' </summary>
    Public Const NIMC_AXIS_CTRL As Integer = &H0
    Public Const NIMC_VECTOR_SPACE_CTRL As Integer = &H10
    Public Const NIMC_ENCODER_CTRL As Integer = &H20
    Public Const NIMC_DAC_CTRL As Integer = &H30
    Public Const NIMC_STEP_OUTPUT_CTRL As Integer = &H40
    Public Const NIMC_ADC_CTRL As Integer = &H50
    Public Const NIMC_MIX_AXVS_CTRL As Integer = &H60

    ''' <summary>
    ''' These classes use prefix 0, so their members share numbers with the axes: NIMC_IO_PORT3,
    ''' NIMC_AXIS3 and NIMC_PWM1's neighbours all sit in 1 to &amp;HF. Only the argument a value is
    ''' passed in tells them apart.
    ''' </summary>
    Public Const NIMC_IO_PORT_CTRL As Integer = &H0
    Public Const NIMC_PWM_CTRL As Integer = &H0
    Public Const NIMC_PROGRAM_CTRL As Integer = &H0

    Public Const NIMC_SECONDARY_ENCODER_CTRL As Integer = &H70
    Public Const NIMC_SECONDARY_DAC_CTRL As Integer = &H80
    Public Const NIMC_SECONDARY_ADC_CTRL As Integer = &H90

    ''' <summary>
    ''' NIMC_MIX_AXVS_CTRL and NIMC_ALTERNATE_CTRL have no indexed members in this module.
    ''' </summary>
    Public Const NIMC_ALTERNATE_CTRL As Integer = &HA0

#Region "Axes"
    ''' <summary>
    ''' Index 0 within a class is never a resource. Axes start at 1, and a class prefix on its own,
    ''' such as &amp;H10, is not a vector space; the first vector space is &amp;H11.
    ''' </summary>
    Public Const NIMC_NOAXIS As Integer = &H0
    Public Const NIMC_AXIS1 As Integer = &H1
    Public Const NIMC_AXIS2 As Integer = &H2
    Public Const NIMC_AXIS3 As Integer = &H3
    Public Const NIMC_AXIS4 As Integer = &H4
    Public Const NIMC_AXIS5 As Integer = &H5
    Public Const NIMC_AXIS6 As Integer = &H6
    Public Const NIMC_AXIS7 As Integer = &H7
    Public Const NIMC_AXIS8 As Integer = &H8
    Public Const NIMC_AXIS9 As Integer = &H9
    Public Const NIMC_AXIS10 As Integer = &HA
    Public Const NIMC_AXIS11 As Integer = &HB
    Public Const NIMC_AXIS12 As Integer = &HC
    Public Const NIMC_AXIS13 As Integer = &HD
    Public Const NIMC_AXIS14 As Integer = &HE
    Public Const NIMC_AXIS15 As Integer = &HF
#End Region

#Region "Vector Spaces"
    ''' <summary>
    ''' Only four vector spaces are defined: &amp;H11 to &amp;H14.
    ''' </summary>
    Public Const NIMC_VECTOR_SPACE1 As Integer = &H11
    Public Const NIMC_VECTOR_SPACE2 As Integer = &H12
    Public Const NIMC_VECTOR_SPACE3 As Integer = &H13
    Public Const NIMC_VECTOR_SPACE4 As Integer = &H14
#End Region

#Region "Encoders"
    ''' <summary>
    ''' Encoders 1 to 15 are &amp;H21 to &amp;H2F. The low hex digit is the encoder number, as in
    ''' every indexed list in this region.
    ''' </summary>
    Public Const NIMC_ENCODER1 As Integer = &H21
    Public Const NIMC_ENCODER2 As Integer = &H22
    Public Const NIMC_ENCODER3 As Integer = &H23
    Public Const NIMC_ENCODER4 As Integer = &H24
    Public Const NIMC_ENCODER5 As Integer = &H25
    Public Const NIMC_ENCODER6 As Integer = &H26
    Public Const NIMC_ENCODER7 As Integer = &H27
    Public Const NIMC_ENCODER8 As Integer = &H28
    Public Const NIMC_ENCODER9 As Integer = &H29
    Public Const NIMC_ENCODER10 As Integer = &H2A
    Public Const NIMC_ENCODER11 As Integer = &H2B
    Public Const NIMC_ENCODER12 As Integer = &H2C
    Public Const NIMC_ENCODER13 As Integer = &H2D
    Public Const NIMC_ENCODER14 As Integer = &H2E
    Public Const NIMC_ENCODER15 As Integer = &H2F
#End Region

#Region "DACS"
    ''' <summary>
    ''' DACs 1 to 15 follow the same scheme with high digit 3: &amp;H31 to &amp;H3F.
    ''' </summary>
    Public Const NIMC_DAC1 As Integer = &H31
    Public Const NIMC_DAC2 As Integer = &H32
    Public Const NIMC_DAC3 As Integer = &H33
    Public Const NIMC_DAC4 As Integer = &H34
    Public Const NIMC_DAC5 As Integer = &H35
    Public Const NIMC_DAC6 As Integer = &H36
    Public Const NIMC_DAC7 As Integer = &H37
    Public Const NIMC_DAC8 As Integer = &H38
    Public Const NIMC_DAC9 As Integer = &H39
    Public Const NIMC_DAC10 As Integer = &H3A
    Public Const NIMC_DAC11 As Integer = &H3B
    Public Const NIMC_DAC12 As Integer = &H3C
    Public Const NIMC_DAC13 As Integer = &H3D
    Public Const NIMC_DAC14 As Integer = &H3E
    Public Const NIMC_DAC15 As Integer = &H3F
#End Region

#Region "Step Outputs"
    ''' <summary>
    ''' Step outputs 1 to 15 use high digit 4: &amp;H41 to &amp;H4F.
    ''' </summary>
    Public Const NIMC_STEP_OUTPUT1 As Integer = &H41
    Public Const NIMC_STEP_OUTPUT2 As Integer = &H42
    Public Const NIMC_STEP_OUTPUT3 As Integer = &H43
    Public Const NIMC_STEP_OUTPUT4 As Integer = &H44
    Public Const NIMC_STEP_OUTPUT5 As Integer = &H45
    Public Const NIMC_STEP_OUTPUT6 As Integer = &H46
    Public Const NIMC_STEP_OUTPUT7 As Integer = &H47
    Public Const NIMC_STEP_OUTPUT8 As Integer = &H48
    Public Const NIMC_STEP_OUTPUT9 As Integer = &H49
    Public Const NIMC_STEP_OUTPUT10 As Integer = &H4A
    Public Const NIMC_STEP_OUTPUT11 As Integer = &H4B
    Public Const NIMC_STEP_OUTPUT12 As Integer = &H4C
    Public Const NIMC_STEP_OUTPUT13 As Integer = &H4D
    Public Const NIMC_STEP_OUTPUT14 As Integer = &H4E
    Public Const NIMC_STEP_OUTPUT15 As Integer = &H4F
#End Region

#Region "ADCs"
    ''' <summary>
    ''' ADCs 1 to 15 use high digit 5: &amp;H51 to &amp;H5F.
    ''' </summary>
    Public Const NIMC_ADC1 As Integer = &H51
    Public Const NIMC_ADC2 As Integer = &H52
    Public Const NIMC_ADC3 As Integer = &H53
    Public Const NIMC_ADC4 As Integer = &H54
    Public Const NIMC_ADC5 As Integer = &H55
    Public Const NIMC_ADC6 As Integer = &H56
    Public Const NIMC_ADC7 As Integer = &H57
    Public Const NIMC_ADC8 As Integer = &H58
    Public Const NIMC_ADC9 As Integer = &H59
    Public Const NIMC_ADC10 As Integer = &H5A
    Public Const NIMC_ADC11 As Integer = &H5B
    Public Const NIMC_ADC12 As Integer = &H5C
    Public Const NIMC_ADC13 As Integer = &H5D
    Public Const NIMC_ADC14 As Integer = &H5E
    Public Const NIMC_ADC15 As Integer = &H5F
#End Region

#Region "IO Ports"
    ''' <summary>
    ''' Port numbers 1 to 15 have no class prefix and so have exactly the values of NIMC_AXIS1 to
    ''' NIMC_AXIS15.
    ''' </summary>
    Public Const NIMC_IO_PORT1 As Integer = &H1
    Public Const NIMC_IO_PORT2 As Integer = &H2
    Public Const NIMC_IO_PORT3 As Integer = &H3
    Public Const NIMC_IO_PORT4 As Integer = &H4
    Public Const NIMC_IO_PORT5 As Integer = &H5
    Public Const NIMC_IO_PORT6 As Integer = &H6
    Public Const NIMC_IO_PORT7 As Integer = &H7
    Public Const NIMC_IO_PORT8 As Integer = &H8
    Public Const NIMC_IO_PORT9 As Integer = &H9
    Public Const NIMC_IO_PORT10 As Integer = &HA
    Public Const NIMC_IO_PORT11 As Integer = &HB
    Public Const NIMC_IO_PORT12 As Integer = &HC
    Public Const NIMC_IO_PORT13 As Integer = &HD
    Public Const NIMC_IO_PORT14 As Integer = &HE
    Public Const NIMC_IO_PORT15 As Integer = &HF

    ''' <summary>
    ''' NIMC_RTSI_PORT equals NIMC_IO_PORT9 (&amp;H9) and NIMC_HSC_PORT equals NIMC_IO_PORT10
    ''' (&amp;HA), so these names reuse port numbers.
    ''' </summary>
    Public Const NIMC_RTSI_PORT As Integer = &H9
    Public Const NIMC_HSC_PORT As Integer = &HA
    ''' <summary>
    ''' NIMC_DIGITAL_INPUT_PORT is Short 0, while NIMC_DIGITAL_OUTPUT_PORT is Integer &amp;H80.
    ''' &amp;H80 also equals NIMC_SECONDARY_DAC_CTRL, which is another number that means different
    ''' things in different arguments.
    ''' </summary>
    Public Const NIMC_DIGITAL_INPUT_PORT As Short = 0
    Public Const NIMC_DIGITAL_OUTPUT_PORT As Integer = &H80

#End Region

#Region "Secondary Encoders"
    ''' <summary>
    ''' Secondary encoders use high digit 7: &amp;H71 to &amp;H7F, with the encoder number in the
    ''' low digit.
    ''' </summary>
    Public Const NIMC_SECONDARY_ENCODER1 As Integer = &H71
    Public Const NIMC_SECONDARY_ENCODER2 As Integer = &H72
    Public Const NIMC_SECONDARY_ENCODER3 As Integer = &H73
    Public Const NIMC_SECONDARY_ENCODER4 As Integer = &H74
    Public Const NIMC_SECONDARY_ENCODER5 As Integer = &H75
    Public Const NIMC_SECONDARY_ENCODER6 As Integer = &H76
    Public Const NIMC_SECONDARY_ENCODER7 As Integer = &H77
    Public Const NIMC_SECONDARY_ENCODER8 As Integer = &H78
    Public Const NIMC_SECONDARY_ENCODER9 As Integer = &H79
    Public Const NIMC_SECONDARY_ENCODER10 As Integer = &H7A
    Public Const NIMC_SECONDARY_ENCODER11 As Integer = &H7B
    Public Const NIMC_SECONDARY_ENCODER12 As Integer = &H7C
    Public Const NIMC_SECONDARY_ENCODER13 As Integer = &H7D
    Public Const NIMC_SECONDARY_ENCODER14 As Integer = &H7E
    Public Const NIMC_SECONDARY_ENCODER15 As Integer = &H7F
#End Region

#Region "Secondary ADCs"
    ''' <summary>
    ''' Secondary ADCs run &amp;H81 to &amp;H8F; And &amp;HF still yields the channel number, for
    ''' example &amp;H8C And &amp;HF = 12.
    ''' </summary>
    Public Const NIMC_SECONDARY_ADC1 As Integer = &H81
    Public Const NIMC_SECONDARY_ADC2 As Integer = &H82
    Public Const NIMC_SECONDARY_ADC3 As Integer = &H83
    Public Const NIMC_SECONDARY_ADC4 As Integer = &H84
    Public Const NIMC_SECONDARY_ADC5 As Integer = &H85
    Public Const NIMC_SECONDARY_ADC6 As Integer = &H86
    Public Const NIMC_SECONDARY_ADC7 As Integer = &H87
    Public Const NIMC_SECONDARY_ADC8 As Integer = &H88
    Public Const NIMC_SECONDARY_ADC9 As Integer = &H89
    Public Const NIMC_SECONDARY_ADC10 As Integer = &H8A
    Public Const NIMC_SECONDARY_ADC11 As Integer = &H8B
    Public Const NIMC_SECONDARY_ADC12 As Integer = &H8C
    Public Const NIMC_SECONDARY_ADC13 As Integer = &H8D
    Public Const NIMC_SECONDARY_ADC14 As Integer = &H8E
    Public Const NIMC_SECONDARY_ADC15 As Integer = &H8F
#End Region

#Region "Secondary DACs"
    ''' <summary>
    ''' Secondary DACs run &amp;H91 to &amp;H9F, with the channel number in the low digit.
    ''' </summary>
    Public Const NIMC_SECONDARY_DAC1 As Integer = &H91
    Public Const NIMC_SECONDARY_DAC2 As Integer = &H92
    Public Const NIMC_SECONDARY_DAC3 As Integer = &H93
    Public Const NIMC_SECONDARY_DAC4 As Integer = &H94
    Public Const NIMC_SECONDARY_DAC5 As Integer = &H95
    Public Const NIMC_SECONDARY_DAC6 As Integer = &H96
    Public Const NIMC_SECONDARY_DAC7 As Integer = &H97
    Public Const NIMC_SECONDARY_DAC8 As Integer = &H98
    Public Const NIMC_SECONDARY_DAC9 As Integer = &H99
    Public Const NIMC_SECONDARY_DAC10 As Integer = &H9A
    Public Const NIMC_SECONDARY_DAC11 As Integer = &H9B
    Public Const NIMC_SECONDARY_DAC12 As Integer = &H9C
    Public Const NIMC_SECONDARY_DAC13 As Integer = &H9D
    Public Const NIMC_SECONDARY_DAC14 As Integer = &H9E
    Public Const NIMC_SECONDARY_DAC15 As Integer = &H9F
#End Region

#Region "Digital I/O "
    ''' <summary>
    ''' These are bit positions 0 to 7, not masks. A mask needs a shift, for example 1 &lt;&lt;
    ''' NIMC_DIO_BIT3 = 8. The axis status constants further down are already masks.
    ''' </summary>
    Public Const NIMC_DIO_BIT0 As Short = 0
    Public Const NIMC_DIO_BIT1 As Short = 1
    Public Const NIMC_DIO_BIT2 As Short = 2
    Public Const NIMC_DIO_BIT3 As Short = 3
    Public Const NIMC_DIO_BIT4 As Short = 4
    Public Const NIMC_DIO_BIT5 As Short = 5
    Public Const NIMC_DIO_BIT6 As Short = 6
    Public Const NIMC_DIO_BIT7 As Short = 7
#End Region

#Region "Digital HSC Trigger Selectors"
    ''' <summary>
    ''' Trigger selectors are zero-based: NIMC_HSC_TRIGGER1 is 0. Converting a 1-based trigger
    ''' number n needs n - 1, or the next trigger is picked.
    ''' </summary>
    Public Const NIMC_HSC_TRIGGER1 As Short = 0
    Public Const NIMC_HSC_TRIGGER2 As Short = 1
    Public Const NIMC_HSC_TRIGGER3 As Short = 2
    Public Const NIMC_HSC_TRIGGER4 As Short = 3
    Public Const NIMC_HSC_TRIGGER5 As Short = 4
    Public Const NIMC_HSC_TRIGGER6 As Short = 5
    Public Const NIMC_HSC_TRIGGER7 As Short = 6
    Public Const NIMC_HSC_TRIGGER8 As Short = 7
#End Region

#Region "RTSI Bits"
    ''' <summary>
    ''' RTSI bit positions 0 to 7 have the same values as NIMC_RTSI0 to NIMC_RTSI7 above.
    ''' </summary>
    Public Const NIMC_RTSI_BIT0 As Short = 0
    Public Const NIMC_RTSI_BIT1 As Short = 1
    Public Const NIMC_RTSI_BIT2 As Short = 2
    Public Const NIMC_RTSI_BIT3 As Short = 3
    Public Const NIMC_RTSI_BIT4 As Short = 4
    Public Const NIMC_RTSI_BIT5 As Short = 5
    Public Const NIMC_RTSI_BIT6 As Short = 6
    Public Const NIMC_RTSI_BIT7 As Short = 7
#End Region

#Region "PWM Outputs"
    ''' <summary>
    ''' PWM outputs are 1 and 2. Their class prefix NIMC_PWM_CTRL is 0, so they also equal
    ''' NIMC_AXIS1 and NIMC_AXIS2.
    ''' </summary>
    Public Const NIMC_PWM1 As Integer = &H1
    Public Const NIMC_PWM2 As Integer = &H2
#End Region

#End Region
#End Region

#Region "Frequency Bands"
    ''' <summary>
    ''' The value is an index from 0 to 7; the rate is only in the name. Do not derive a rate from
    ''' the number. Look it up by constant.
    ''' </summary>
    Public Const NIMC_PID_RATE_62_5 As Short = &H0
    Public Const NIMC_PID_RATE_125 As Short = &H1
    Public Const NIMC_PID_RATE_188 As Short = &H2
    Public Const NIMC_PID_RATE_250 As Short = &H3
    Public Const NIMC_PID_RATE_313 As Short = &H4
    Public Const NIMC_PID_RATE_375 As Short = &H5
    Public Const NIMC_PID_RATE_438 As Short = &H6
    Public Const NIMC_PID_RATE_500 As Short = &H7
#End Region

#Region "PID rate multiplier "
    Public Const NIMC_MAX_PID_RATE_MULTIPLIER As Short = 100
#End Region

#Region "Direction Constants"
    ''' <summary>
    ''' Three independent 0/1 pairs. NIMC_FORWARD_DIRECTION, NIMC_INTO_LIMIT and NIMC_OUTPUT are all
    ''' 0.
    ''' </summary>
    Public Const NIMC_FORWARD_DIRECTION As Short = &H0
    Public Const NIMC_REVERSE_DIRECTION As Short = &H1
    Public Const NIMC_INTO_LIMIT As Short = &H0
    Public Const NIMC_AWAY_FROM_LIMIT As Short = &H1
    Public Const NIMC_OUTPUT As Short = &H0
    Public Const NIMC_INPUT As Short = &H1
#End Region

#Region "Status Monitoring"
    ''' <summary>
    ''' These are single-bit masks to test with And. NIMC_PACKET_ERROR and NIMC_E_STOP are both
    ''' &amp;H10, so a set bit cannot say which one it is. &amp;H4 and &amp;H8 are not named here.
    ''' </summary>
    Public Const NIMC_READY_TO_RECEIVE As Integer = &H1
    Public Const NIMC_DATA_IN_RDB As Integer = &H2
    Public Const NIMC_PACKET_ERROR As Integer = &H10
    Public Const NIMC_E_STOP As Integer = &H10
    Public Const NIMC_POWER_UP_RESET As Integer = &H20
    Public Const NIMC_MODAL_ERROR_MSG As Integer = &H40
    Public Const NIMC_HARDWARE_FAIL As Integer = &H80
#End Region

#Region "Axis Status Constants"
    ''' <summary>
    ''' The sixteen masks are distinct single bits from &amp;H1 to &amp;H8000. For example, a status
    ''' of &amp;H8002 And NIMC_MOVE_COMPLETE_BIT gives &amp;H8000, nonzero, and And
    ''' NIMC_PROFILE_COMPLETE_BIT gives 2. These are Integer, so &amp;H8000 is 32768. A Short status
    ''' with bit 15 set reads -32768, but widening sign-extends, so the And test still gives
    ''' nonzero.
    ''' </summary>
    Public Const NIMC_RUN_STOP_BIT As Integer = &H1
    Public Const NIMC_PROFILE_COMPLETE_BIT As Integer = &H2
    Public Const NIMC_AXIS_OFF_BIT As Integer = &H4
    Public Const NIMC_FOLLOWING_ERROR_BIT As Integer = &H8
    Public Const NIMC_LIMIT_SWITCH_BIT As Integer = &H10
    Public Const NIMC_HOME_SWITCH_BIT As Integer = &H20
    Public Const NIMC_SW_LIMIT_BIT As Integer = &H40
    Public Const NIMC_AXIS_COMM_WATCHDOG_BIT As Integer = &H80
    Public Const NIMC_VELOCITY_THRESHOLD_BIT As Integer = &H100
    Public Const NIMC_POS_BREAKPOINT_BIT As Integer = &H200
    Public Const NIMC_HOME_FOUND_BIT As Integer = &H400
    Public Const NIMC_INDEX_FOUND_BIT As Integer = &H800
    Public Const NIMC_HIGH_SPEED_CAPTURE_BIT As Integer = &H1000
    Public Const NIMC_DIRECTION_BIT As Integer = &H2000
    Public Const NIMC_BLEND_STATUS_BIT As Integer = &H4000
    Public Const NIMC_MOVE_COMPLETE_BIT As Integer = &H8000
#End Region

#Region "Gearing Constants"
    Public Const NIMC_ABSOLUTE_GEARING As Short = &H0
    Public Const NIMC_RELATIVE_GEARING As Short = &H1

#End Region

#Region "Trajectory & Input/Output Constants"
    ''' <summary>
    ''' Several unrelated small codes: units 0 and 1, a filename length of 256, watchdog enable 1
    ''' and disable 0, and buffer data types 0 to 5.
    ''' </summary>
    Public Const NIMC_COUNTS As Short = &H0
    Public Const NIMC_STEPS As Short = &H1
    Public Const NIMC_MAX_FILENAME_LEN As Short = 256
    Public Const NIMC_ENABLE_1394_WATCHDOG As Short = &H1
    Public Const NIMC_DISABLE_1394_WATCHDOG As Short = &H0
    Public Const NIMC_GENERAL_PURPOSE_INPUT As Short = &H0
    Public Const NIMC_GENERAL_PURPOSE_OUTPUT As Short = &H1
    Public Const NIMC_POSITION_DATA As Short = &H2
    Public Const NIMC_BREAKPOINT_DATA As Short = &H3
    Public Const NIMC_HS_CAPTURE_READBACK As Short = &H4
    Public Const NIMC_CAMMING_POSITION As Short = &H5

#End Region

#Region "Contouring Constants"
    ''' <summary>
    ''' The minimum is a Short (10) and the maximum a Double (90.5). Comparing an interval against
    ''' both promotes to Double, and an integer interval variable can never equal 90.5.
    ''' NIMC_MAX_SPLINE_POINTS is &amp;HB5, which is 181.
    ''' </summary>
    Public Const NIMC_MIN_CONTOURING_INTERVAL As Short = &HA
    Public Const NIMC_MAX_CONTOURING_INTERVAL As Double = 90.5
    Public Const NIMC_MAX_SPLINE_POINTS As Short = &HB5

#End Region

#Region "Buffer Status Constants"
    ''' <summary>
    ''' Buffer states run 0 to 4, with NIMC_BUFFER_NOT_EXIST at 0, so an unset state variable reads
    ''' as a missing buffer.
    ''' </summary>
    Public Const NIMC_BUFFER_NOT_EXIST As Short = 0
    Public Const NIMC_BUFFER_READY As Short = 1
    Public Const NIMC_BUFFER_ACTIVE As Short = 2
    Public Const NIMC_BUFFER_DONE As Short = 3
    Public Const NIMC_BUFFER_OLDDATASTOP As Short = 4
#End Region

#Region "Find Reference Constants"
    ''' <summary>
    ''' Find types run 0 to 5 as Integer. NIMC_MAX_FIND_TYPES is a Short 5, equal to the last type,
    ''' NIMC_FIND_SEQUENCE_REFERENCE, not one past it.
    ''' </summary>
    Public Const NIMC_FIND_HOME_REFERENCE As Integer = 0
    Public Const NIMC_FIND_INDEX_REFERENCE As Integer = 1
    Public Const NIMC_FIND_CENTER_REFERENCE As Integer = 2
    Public Const NIMC_FIND_FORWARD_LIMIT_REFERENCE As Integer = 3
    Public Const NIMC_FIND_REVERSE_LIMIT_REFERENCE As Integer = 4
    Public Const NIMC_FIND_SEQUENCE_REFERENCE As Integer = 5
    Public Const NIMC_MAX_FIND_TYPES As Short = &H5
    ''' <summary>
    ''' Find-status ids run 0 to 7. The first five line up with the find types above (home 0 up to
    ''' reverse limit 4).
    ''' </summary>
    Public Const NIMC_HOME_FOUND As Integer = 0
    Public Const NIMC_INDEX_FOUND As Integer = 1
    Public Const NIMC_CENTER_FOUND As Integer = 2
    Public Const NIMC_FORWARD_LIMIT_FOUND As Integer = 3
    Public Const NIMC_REVERSE_LIMIT_FOUND As Integer = 4
    Public Const NIMC_REFERENCE_FOUND As Integer = 5
    Public Const NIMC_CURRENT_SEQUENCE_PHASE As Integer = 6
    Public Const NIMC_FINDING_REFERENCE As Integer = 7
    ''' <summary>
    ''' Find parameter ids run 0 to 13 without gaps. NIMC_FINAL_SEARCH_DIRECTION, defined later, is
    ''' also 1 and names the same id as NIMC_FINAL_APPROACH_DIRECTION.
    ''' </summary>
    Public Const NIMC_INITIAL_SEARCH_DIRECTION As Integer = 0
    Public Const NIMC_FINAL_APPROACH_DIRECTION As Integer = 1
    Public Const NIMC_EDGE_TO_STOP_ON As Integer = 2
    Public Const NIMC_SMART_ENABLE As Integer = 3
    Public Const NIMC_ENABLE_RESET_POSITION As Integer = 4
    Public Const NIMC_OFFSET_POSITION As Integer = 5
    Public Const NIMC_PRIMARY_RESET_POSITION As Integer = 6
    Public Const NIMC_SECONDARY_RESET_POSITION As Integer = 7
    Public Const NIMC_APPROACH_VELOCITY_PERCENT As Integer = 8
    Public Const NIMC_SEQUENCE_SEARCH_ORDER As Integer = 9
    Public Const NIMC_ENABLE_SEARCH_DISTANCE As Integer = 10
    Public Const NIMC_SEARCH_DISTANCE As Integer = 11
    Public Const NIMC_PHASEA_REFERENCE_STATE As Integer = 12
    Public Const NIMC_PHASEB_REFERENCE_STATE As Integer = 13
#End Region

#Region "Miscellaneous System Parameters"
    ''' <summary>
    ''' Parameter ids are grouped by high byte: &amp;H100 bus and clock, &amp;H200 breakpoint,
    ''' &amp;H300 program, then &amp;H400 to &amp;H800 for axis settings below.
    ''' </summary>
    Public Const NIMC_BUS_TIMEOUT As Integer = &H100
    Public Const NIMC_RT_CLOCK As Integer = &H101
    Public Const NIMC_BP_WINDOW As Integer = &H200
    Public Const NIMC_BP_PULSE_WIDTH As Integer = &H201
    Public Const NIMC_PROGRAM_AUTOSTART As Integer = &H300
#End Region

#Region "Miscellanous Axis Paramters"
    Public Const NIMC_PULL_IN_WINDOW As Integer = &H400
    Public Const NIMC_PULL_IN_TRIES As Integer = &H401
    Public Const NIMC_BOUNCY_LIMIT_DETECTION As Integer = &H402
    Public Const NIMC_STOP_TYPE_ON_SWITCH As Integer = &H403
    ''' <summary>
    ''' NIMC_HOST_THROTTLE sits apart from the &amp;H400–&amp;H403 run, at &amp;H4D2.
    ''' </summary>
    Public Const NIMC_HOST_THROTTLE As Integer = &H4D2
    Public Const NIMC_DECEL_STOP_JERK As Integer = &H500
    Public Const NIMC_STEP_DUTY_CYCLE As Integer = &H600
    ''' <summary>
    ''' Ids &amp;H700 to &amp;H70E run without gaps for enables, polarities and breakpoint or
    ''' capture status.
    ''' </summary>
    Public Const NIMC_AXIS_ENABLE As Integer = &H700
    Public Const NIMC_HOME_ENABLE As Integer = &H701
    Public Const NIMC_HOME_POLARITY As Integer = &H702
    Public Const NIMC_LIMIT_ENABLE As Integer = &H703
    Public Const NIMC_LIMIT_POLARITY As Integer = &H704
    Public Const NIMC_ENCODER_INDEX_POLARITY As Integer = &H705
    Public Const NIMC_ENCODER_PHASEA_POLARITY As Integer = &H706
    Public Const NIMC_ENCODER_PHASEB_POLARITY As Integer = &H707
    Public Const NIMC_SECOND_ENCODER_INDEX_POLARITY As Integer = &H708
    Public Const NIMC_SECOND_ENCODER_PHASEA_POLARITY As Integer = &H709
    Public Const NIMC_SECOND_ENCODER_PHASEB_POLARITY As Integer = &H70A
    Public Const NIMC_BREAKPOINT_STATUS As Integer = &H70B
    Public Const NIMC_SECOND_BREAKPOINT_STATUS As Integer = &H70C
    Public Const NIMC_HS_CAPTURE_STATUS As Integer = &H70D
    Public Const NIMC_SECOND_HS_CAPTURE_STATUS As Integer = &H70E
#End Region

#Region "Amplifier Current Parameters"
    Public Const NIMC_HOST_LOOP_TIME As Integer = &H800
#End Region

#Region "Flag value to turn on/off range checking"
    ''' <summary>
    ''' A single id far outside the &amp;H100–&amp;H800 parameter blocks, at &amp;H1A85.
    ''' </summary>
    Public Const NIMC_RANGE_CHECK As Integer = &H1A85

#End Region

#Region "NIMC_OBJECT_PARMS Values"
    ''' <summary>
    ''' Object types start at 1, so 0 is not a valid object type. The unrelated NIMC_OBJECT_SAVE is
    ''' 0.
    ''' </summary>
    Public Const NIMC_OBJECT_TYPE_PROGRAM As Short = 1
    Public Const NIMC_OBJECT_TYPE_BUFFER As Short = 2
#End Region

#Region "Contoller Paramters"

#Region "Local or Remote System"
    Public Const NIMC_LOCAL_CONTROLLER As Short = 0
    Public Const NIMC_REMOTE_CONTROLLER As Short = 1
#End Region

#Region "Maximum Values"
    ''' <summary>
    ''' &amp;H7FFF is 32767, the largest Short value. A Short can never exceed these limits, so a
    ''' check such as value &gt; NIMC_MAX_PULL_IN_TRIES on a Short is always False.
    ''' </summary>
    Public Const NIMC_MAX_PULL_IN_WINDOW As Short = &H7FFF
    Public Const NIMC_MAX_PULL_IN_TRIES As Short = &H7FFF
#End Region

#Region "Sticion Constants"
    ''' <summary>
    ''' These mode values 0 to 2 are settings, not the stiction parameter ids, which are &amp;H406
    ''' onward further down.
    ''' </summary>
    Public Const NIMC_STICTION_OFF As Short = 0
    Public Const NIMC_STICTION_ZERO_DAC As Short = 1
    Public Const NIMC_STICTION_KILL As Short = 2

#End Region
#End Region

#Region "Axis Configurables"

#Region "DECEL_STOP_JERK Values"
    Public Const NIMC_MAX_DECEL_STOP_JERK As Short = &H1

#End Region

#Region "STEP_DUTY_CYCLE constants"
    ''' <summary>
    ''' The value equals the duty-cycle percentage in the name.
    ''' </summary>
    Public Const NIMC_STEP_DUTY_CYCLE_25 As Short = 25
    Public Const NIMC_STEP_DUTY_CYCLE_50 As Short = 50
#End Region

#End Region

#Region "Watchdogs"
    ''' <summary>
    ''' Watchdog option flags are 1 and 2. NIMC_MAX_TIMESLICE is &amp;H14, which is 20.
    ''' </summary>
    Public Const NIMC_EXTENDED_WATCHDOG As Short = &H1
    Public Const NIMC_EXTENDED_ARC_INTERVAL As Short = &H2
    Public Const NIMC_MAX_TIMESLICE As Short = &H14
#End Region

#Region "Controller max frequencies"
    ''' <summary>
    ''' In decimal these are 16000, 1000 and 2500, all within Short range.
    ''' </summary>
    Public Const MAX_PIDLOOPRATE As Short = &H3E80
    Public Const MAX_VELOCITY_FILTER_CONSTANT As Short = &H3E8
    Public Const MAX_VELOCITY_UPDATE_INTERVAL As Short = &H9C4

#End Region

#Region "Encoder Filters"
    ''' <summary>
    ''' Zero is not "disabled": NIMC_ENCODER_FILTER_DISABLED is &amp;HB. A zero-filled setting
    ''' selects the 25.6 MHz-named filter. Named frequencies halve with each step from 0 to &amp;HA.
    ''' </summary>
    Public Const NIMC_ENCODER_FILTER_DISABLED As Short = &HB
    Public Const NIMC_ENCODER_FILTER_25_6MHz As Short = &H0
    Public Const NIMC_ENCODER_FILTER_12_8MHz As Short = &H1
    Public Const NIMC_ENCODER_FILTER_6_4MHz As Short = &H2
    Public Const NIMC_ENCODER_FILTER_3_2MHz As Short = &H3
    Public Const NIMC_ENCODER_FILTER_1_6MHz As Short = &H4
    Public Const NIMC_ENCODER_FILTER_800KHz As Short = &H5
    Public Const NIMC_ENCODER_FILTER_400KHz As Short = &H6
    Public Const NIMC_ENCODER_FILTER_200KHz As Short = &H7
    Public Const NIMC_ENCODER_FILTER_100KHz As Short = &H8
    Public Const NIMC_ENCODER_FILTER_50KHz As Short = &H9
    Public Const NIMC_ENCODER_FILTER_25KHz As Short = &HA

#End Region

#Region "PWM Frequencies"
    ''' <summary>
    ''' Values 0 to &amp;HF are not in name order: the external-clock entries sit at 7 and &amp;HF,
    ''' between the scale steps.
    ''' </summary>
    Public Const NIMC_PWM_FREQ_SCALE_512 As Short = &H0
    Public Const NIMC_PWM_FREQ_SCALE_1K As Short = &H1
    Public Const NIMC_PWM_FREQ_SCALE_2K As Short = &H2
    Public Const NIMC_PWM_FREQ_SCALE_4K As Short = &H3
    Public Const NIMC_PWM_FREQ_SCALE_8K As Short = &H4
    Public Const NIMC_PWM_FREQ_SCALE_16K As Short = &H5
    Public Const NIMC_PWM_FREQ_SCALE_33K As Short = &H6
    Public Const NIMC_PWM_FREQ_EXT_CLK_256 As Short = &H7
    Public Const NIMC_PWM_FREQ_SCALE_65K As Short = &H8
    Public Const NIMC_PWM_FREQ_SCALE_131K As Short = &H9
    Public Const NIMC_PWM_FREQ_SCALE_262K As Short = &HA
    Public Const NIMC_PWM_FREQ_SCALE_524K As Short = &HB
    Public Const NIMC_PWM_FREQ_SCALE_1048K As Short = &HC
    Public Const NIMC_PWM_FREQ_SCALE_2097K As Short = &HD
    Public Const NIMC_PWM_FREQ_SCALE_4194K As Short = &HE
    Public Const NIMC_PWM_FREQ_EXT_CLK_33K As Short = &HF
#End Region

#Region "Pulse Types"
    ''' <summary>
    ''' Three independent 0/1 pairs: pulse format, output driver and polarity.
    ''' </summary>
    Public Const NIMC_CLOCKWISE_COUNTERCLOCKWISE As Short = &H0
    Public Const NIMC_STEP_AND_DIRECTION As Short = &H1
    Public Const NIMC_OPEN_COLLECTOR As Short = &H0
    Public Const NIMC_TOTEM_POLE As Short = &H1
    Public Const NON_INVERTING As Short = &H0
    Public Const INVERTING As Short = &H1
#End Region

#Region "Commutation Constants"
    ''' <summary>
    ''' Four lists overlap here: commutation source 0 and 1, initialization method 0 to 2, hall
    ''' sensor type 0 and 1, and commutation parameter ids 0 to 8.
    ''' </summary>
    Public Const NIMC_EXTERNAL_COMMUTATION As Short = &H0
    Public Const NIMC_ONBOARD_COMMUTATION As Short = &H1
    Public Const NIMC_HALL_SENSOR As Short = &H0
    Public Const NIMC_SHAKE_AND_WAKE As Short = &H1
    Public Const NIMC_DIRECT_SET As Short = &H2
    Public Const NIMC_HALL_SENSOR_TYPE_1 As Short = &H0
    Public Const NIMC_HALL_SENSOR_TYPE_2 As Short = &H1
    Public Const NIMC_COMM_INITIALIZATION_TYPE As Short = &H0
    Public Const NIMC_COMM_FIND_ZERO_VOLT As Short = &H1
    Public Const NIMC_COMM_FIND_ZERO_TIME As Short = &H2
    Public Const NIMC_COMM_HALL_SENSOR_OFFSET As Short = &H3
    Public Const NIMC_COMM_DIRECT_SET_PHASE As Short = &H4
    Public Const NIMC_COMM_ELECTRICAL_CYCLE_COUNTS As Short = &H5
    Public Const NIMC_COMM_HALL_SENSOR_TYPE As Short = &H6
    Public Const NIMC_COMM_INITIALIZE_ON_BOOT As Short = &H7
    Public Const NIMC_COMM_MODE As Short = &H8
#End Region

#Region "Drive Constants"
    ''' <summary>
    ''' Drive signal modes 0 to 2, with clear-all at 0; polarity 0 is active high.
    ''' </summary>
    Public Const NIMC_DRIVE_SIGNAL_CLEAR_ALL As Short = &H0
    Public Const NIMC_IN_POSITION_MODE As Short = &H1
    Public Const NIMC_DRIVE_FAULT_MODE As Short = &H2
    Public Const NIMC_ACTIVE_HIGH As Short = &H0
    Public Const NIMC_ACTIVE_LOW As Short = &H1
#End Region

#Region "More Find Reference Constants"
    Public Const NIMC_FINAL_SEARCH_DIRECTION As Integer = 1
#End Region

#Region "Sticion Parameters"
    ''' <summary>
    ''' These stiction parameter ids extend the &amp;H400 axis-parameter block (&amp;H406 to
    ''' &amp;H40A). Their numbers differ from the similarly named NIMC_STATIC_FRICTION_* codes (0
    ''' and 3 to 6) in the PID region.
    ''' </summary>
    Public Const NIMC_STICTION_MODE As Integer = &H406
    Public Const NIMC_STICTION_MAX_DEADBAND As Integer = &H407
    Public Const NIMC_STICTION_MIN_DEADBAND As Integer = &H408
    Public Const NIMC_STICTION_ITERM_OFFSET_FWD As Integer = &H409
    Public Const NIMC_STICTION_ITERM_OFFSET_REV As Integer = &H40A
#End Region

#Region "Filter Masks"
    ''' <summary>
    ''' A Short id at &amp;H40D, inside the same &amp;H400 block as the stiction parameters.
    ''' </summary>
    Public Const NIMC_NOTCHMASK As Short = &H40D
#End Region

#Region "Device Scanning Constants"
    ''' <summary>
    ''' Scan selections run 0 to 2, with 2 for all devices.
    ''' </summary>
    Public Const NIMC_DEVICE_ADDED As Short = 0
    Public Const NIMC_DEVICE_FOUND As Short = 1
    Public Const NIMC_DEVICE_ALL As Short = 2

#End Region

End Module
