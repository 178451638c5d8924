''' <summary>
''' Declares the entry points of the native FlexMotion32.dll library so the rest of the program can
''' call them as ordinary module functions, together with the two structures that some of those
''' calls exchange by reference. Every declared function returns a 32-bit Integer, the same type as
''' the errorCode that flex_get_error_description accepts, so a result can be passed straight to it
''' for text. Inputs go ByVal, while values coming back from the board travel through ByRef
''' parameters, most visibly in the paired read functions where the _rtn form fills a caller
''' variable. The module keeps no state of its own: the board is named again by boardID on every
''' call, so callers must keep that number and pass it consistently. The DLL is located only when a
''' declared function is first called, so a missing library or a misspelt entry point shows up at
''' that call as DllNotFoundException or EntryPointNotFoundException rather than at startup.
''' </summary>
Module FLEXMOTN

    ''' <summary>
    ''' The settings name goes ByVal As String, and a Declare with no Ansi, Unicode or Auto modifier
    ''' marshals strings as ANSI, so the runtime hands the DLL a single-byte, null-terminated copy
    ''' and characters outside the current code page do not arrive unchanged.
    ''' </summary>
    Declare Function flex_initialize_controller Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal settingsName As String) As Integer
   ''' <summary>
   ''' Arguments bind by position only and every parameter here is a Short, so swapping for example
   ''' the primary and secondary feedback values still compiles and is passed on as given; the same
   ''' holds for every all-Short signature in this module, where the parameter names are the only
   ''' guide to order.
   ''' </summary>
   Declare Function flex_config_axis Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal primaryFeedback As Short, ByVal secondaryFeedback As Short, ByVal primaryOutput As Short, ByVal secondaryOutput As Short) As Integer
   ''' <summary>
   ''' Deadband, delay and minPulse are 16-bit signed Shorts, so each must lie between -32768 and
   ''' 32767; an Integer of 40000 in the caller throws OverflowException during the implicit
   ''' narrowing before the DLL is called, or fails to compile under Option Strict On.
   ''' </summary>
   Declare Function flex_config_mc_criteria Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal criteria As Short, ByVal deadband As Short, ByVal delay As Short, ByVal minPulse As Short) As Integer
   Declare Function flex_configure_stepper_output Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrStepperOutput As Short, ByVal outputMode As Short, ByVal polarity As Short, ByVal driveMode As Short) As Integer
   ''' <summary>
   ''' Each axis of the vector space is its own Short argument in x, y, z order, and
   ''' flex_load_vs_pos and flex_read_vs_pos_rtn take and return their positions in that same x, y,
   ''' z order.
   ''' </summary>
   Declare Function flex_config_vect_spc Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal vectorSpace As Short, ByVal xAxis As Short, ByVal yAxis As Short, ByVal zAxis As Short) As Integer
   ''' <summary>
   ''' flex_enable_axes further down has exactly the same four parameters under a different entry
   ''' point name; the compiler treats the two as unrelated functions, so switching between them
   ''' changes only which export is looked up.
   ''' </summary>
   Declare Function flex_enable_axis Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal reserved As Short, ByVal PIDRate As Short, ByVal axismap As Short) As Integer
   ''' <summary>
   ''' The value here is a 32-bit Integer, while flex_load_single_pid_parameter takes its value as a
   ''' 16-bit Short, so a value such as 50000 fits this call but would overflow the Short form.
   ''' </summary>
   Declare Function flex_load_advanced_control_parameter Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal parameterType As Short, ByVal value As Integer, ByVal inputVector As Short) As Integer
   ''' <summary>
   ''' countsOrSteps is a 32-bit Integer, unlike flex_load_counts_rev and flex_load_steps_rev, which
   ''' take a Short: 40000 counts per revolution fits here, but passing 40000 to either Short form
   ''' throws OverflowException because the Short limit is 32767.
   ''' </summary>
   Declare Function flex_load_counts_steps_rev Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal unitType As Short, ByVal countsOrSteps As Integer) As Integer
   ''' <summary>
   ''' PIDValues goes ByRef, so the native side receives the address of the caller's PidVals; its
   ''' eight Short fields are marshalled in declaration order as 16 contiguous bytes, so reordering
   ''' or retyping those fields changes which gain lands in which slot.
   ''' </summary>
   Declare Function flex_load_pid_parameters Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByRef PIDValues As PidVals, ByVal inputVector As Short) As Integer
   ''' <summary>
   ''' One Short value selected by parameterType, a lighter path than filling a whole PidVals
   ''' structure when a single gain changes.
   ''' </summary>
   Declare Function flex_load_single_pid_parameter Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal parameterType As Short, ByVal PIDValue As Short, ByVal inputVector As Short) As Integer
   ''' <summary>
   ''' loopMode travels as a bare Short; this module declares no enumerations, so for this and every
   ''' other mode, type or attribute argument the caller supplies the numeric code directly.
   ''' </summary>
   Declare Function flex_set_stepper_loop_mode Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal loopMode As Short) As Integer
   Declare Function flex_load_velocity_filter_parameter Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal filterDistance As Short, ByVal filterTime As Short, ByVal inputVector As Short) As Integer
   ''' <summary>
   ''' Unlike most loaders here, the commutation value is a Double, so fractional settings reach the
   ''' DLL without rounding.
   ''' </summary>
   Declare Function flex_load_commutation_parameter Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal attr As Short, ByVal value As Double) As Integer
   ''' <summary>
   ''' boardID and axisID are declared As Integer here rather than Short, so a Short board number
   ''' widens implicitly without loss; data goes ByRef, which passes the address of one Short in the
   ''' caller rather than its value.
   ''' </summary>
   Declare Function flex_load_axis_configuration_parameter Lib "FlexMotion32.dll" (ByVal boardID As Integer, ByVal axisID As Integer, ByVal attr As Short, ByRef data As Short) As Integer
   ''' <summary>
   ''' flex_load_accel and flex_load_decel take the same board, target, Integer value and input
   ''' vector but no accelerationType argument, so they are separate entry points rather than
   ''' wrappers of this one.
   ''' </summary>
   Declare Function flex_load_acceleration Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal accelerationType As Short, ByVal acceleration As Integer, ByVal inputVector As Short) As Integer
   Declare Function flex_load_follow_err Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal followingError As Short, ByVal inputVector As Short) As Integer
   ''' <summary>
   ''' RPM travels as a Double, so 1.5 reaches the DLL intact here, whereas assigning 1.5 to the
   ''' Integer velocity of flex_load_velocity rounds it to 2 under VB's round-half-to-even
   ''' conversion before the call.
   ''' </summary>
   Declare Function flex_load_rpm Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal RPM As Double, ByVal inputVector As Short) As Integer
   ''' <summary>
   ''' The rpsps value is a Double with accelerationType as a Short selector; flex_load_accel_rpsps
   ''' and flex_load_decel_rpsps accept the same Double without that selector.
   ''' </summary>
   Declare Function flex_load_rpsps Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal accelerationType As Short, ByVal rpsps As Double, ByVal inputVector As Short) As Integer
   ''' <summary>
   ''' targetPosition is a signed 32-bit Integer, so positions from -2147483648 to 2147483647 are
   ''' representable; a Long outside that range overflows during conversion before the call.
   ''' </summary>
   Declare Function flex_load_target_pos Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal targetPosition As Integer, ByVal inputVector As Short) As Integer
   ''' <summary>
   ''' flex_load_vel further down has this identical parameter list under another entry point name.
   ''' </summary>
   Declare Function flex_load_velocity Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal velocity As Integer, ByVal inputVector As Short) As Integer
   Declare Function flex_load_vs_pos Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal vectorSpace As Short, ByVal xPosition As Integer, ByVal yPosition As Integer, ByVal zPosition As Integer, ByVal inputVector As Short) As Integer
   Declare Function flex_load_move_constraint Lib "FlexMotion32.dll" (ByVal boardID As Integer, ByVal axisID As Integer, ByVal attr As Short, ByRef value As Short) As Integer
   ''' <summary>
   ''' Read calls come in pairs: this form takes a returnVector Short and returns only its Integer
   ''' result, giving the caller no value back, while flex_read_axis_status_rtn passes a ByRef Short
   ''' so the status lands in the caller's variable; every read with an _rtn twin in this module
   ''' follows the same split.
   ''' </summary>
   Declare Function flex_read_axis_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal returnVector As Short) As Integer
   ''' <summary>
   ''' The ByRef Short must be a variable, field or array element; passing a constant or a
   ''' calculated expression compiles, but the written value goes to a temporary and is discarded.
   ''' </summary>
   Declare Function flex_read_axis_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByRef axisStatus As Short) As Integer
   Declare Function flex_read_blend_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal returnVector As Short) As Integer
   Declare Function flex_read_blend_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByRef blendStatus As Short) As Integer
   Declare Function flex_read_follow_err Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal returnVector As Short) As Integer
   ''' <summary>
   ''' The following error comes back in a Short, so the caller only ever sees it as a 16-bit signed
   ''' value between -32768 and 32767.
   ''' </summary>
   Declare Function flex_read_follow_err_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByRef followingError As Short) As Integer
   ''' <summary>
   ''' Only the board number goes in, and the move-complete status for the whole board arrives in
   ''' one 16-bit ByRef Short rather than per axis or vector space as in
   ''' flex_check_move_complete_status.
   ''' </summary>
   Declare Function flex_read_mcs_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByRef moveCompleteStatus As Short) As Integer
   Declare Function flex_read_pos Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal returnVector As Short) As Integer
   ''' <summary>
   ''' position comes back as a 32-bit Integer, wider than the Short following-error read, so a
   ''' caller storing it must use Integer or wider to avoid OverflowException on narrowing.
   ''' </summary>
   Declare Function flex_read_pos_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByRef position As Integer) As Integer
   Declare Function flex_read_rpm Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal returnVector As Short) As Integer
   Declare Function flex_read_rpm_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByRef RPM As Double) As Integer
   ''' <summary>
   ''' statusType chooses which trajectory status is read, so one entry point serves several
   ''' questions while the _rtn form still returns the answer through a single ByRef Short.
   ''' </summary>
   Declare Function flex_read_trajectory_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal statusType As Short, ByVal returnVector As Short) As Integer
   Declare Function flex_read_trajectory_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal statusType As Short, ByRef status As Short) As Integer
   Declare Function flex_read_velocity Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal returnVector As Short) As Integer
   Declare Function flex_read_velocity_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByRef velocity As Integer) As Integer
   Declare Function flex_read_vs_pos Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal vectorSpace As Short, ByVal returnVector As Short) As Integer
   ''' <summary>
   ''' All three coordinates come back in one call through separate ByRef Integers in x, y, z order;
   ''' pass three distinct variables, since passing the same one twice leaves only whichever value
   ''' the DLL writes last.
   ''' </summary>
   Declare Function flex_read_vs_pos_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal vectorSpace As Short, ByRef xPosition As Integer, ByRef yPosition As Integer, ByRef zPosition As Integer) As Integer
   Declare Function flex_reset_pos Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal position1 As Integer, ByVal position2 As Integer, ByVal inputVector As Short) As Integer
   Declare Function flex_set_op_mode Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal operationMode As Short) As Integer
   ''' <summary>
   ''' Unlike flex_wait_for_move_complete, this takes no timeout or poll interval and returns
   ''' through moveComplete, so a caller that loops on it must supply its own pacing between calls.
   ''' </summary>
   Declare Function flex_check_move_complete_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal axisOrVSMap As Short, ByRef moveComplete As Short) As Integer
   Declare Function flex_check_blend_complete_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal axisOrVSMap As Short, ByRef blendComplete As Short) As Integer
   ''' <summary>
   ''' timeout and pollInterval are 32-bit Integers; a Declare call runs synchronously on the
   ''' calling thread, so calling this from a UI thread freezes the interface for as long as the DLL
   ''' takes to return.
   ''' </summary>
   Declare Function flex_wait_for_move_complete Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal axisOrVSMap As Short, ByVal timeout As Integer, ByVal pollInterval As Integer, ByRef moveComplete As Short) As Integer
   Declare Function flex_wait_for_blend_complete Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal axisOrVSMap As Short, ByVal timeout As Integer, ByVal pollInterval As Integer, ByRef blendComplete As Short) As Integer
   ''' <summary>
   ''' Start and travel angles are Doubles here and in flex_load_helical_arc and
   ''' flex_load_spherical_arc, whereas flex_load_2d_arc, flex_load_3d_arc and flex_load_helix take
   ''' their angles as Integers, so an angle such as 45.5 survives only in these Double forms.
   ''' </summary>
   Declare Function flex_load_circular_arc Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal vectorSpace As Short, ByVal radius As Integer, ByVal startangle As Double, ByVal travelangle As Double, ByVal inputVector As Short) As Integer
   Declare Function flex_load_helical_arc Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal vectorSpace As Short, ByVal radius As Integer, ByVal startangle As Double, ByVal travelangle As Double, ByVal lineartravel As Integer, ByVal inputVector As Short) As Integer
   Declare Function flex_load_spherical_arc Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal vectorSpace As Short, ByVal radius As Integer, ByVal planepitch As Double, ByVal planeyaw As Double, ByVal startangle As Double, ByVal travelangle As Double, ByVal inputVector As Short) As Integer
   ''' <summary>
   ''' The master may be an axis, encoder or ADC, all passed as the same Short, so nothing in the
   ''' signature distinguishes which kind of resource the number names.
   ''' </summary>
   Declare Function flex_config_gear_master Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal masterAxisOrEncoderOrADC As Short) As Integer
   Declare Function flex_enable_gearing Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal gearMap As Short) As Integer
   Declare Function flex_enable_gearing_single_axis Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal enable As Short) As Integer
   ''' <summary>
   ''' The ratio is sent as two separate Shorts, so 3:2 goes in as 3 and 2, and a ratio needing
   ''' 40000 in either place cannot be expressed through this signature.
   ''' </summary>
   Declare Function flex_load_gear_ratio Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal absoluteOrRelative As Short, ByVal ratioNumerator As Short, ByVal ratioDenominator As Short, ByVal inputVector As Short) As Integer
   ''' <summary>
   ''' boardID, axisID and masterResource are all Integers here, wider than the Short master number
   ''' of flex_config_gear_master, and the master cycle is a Double.
   ''' </summary>
   Declare Function flex_configure_camming_master Lib "FlexMotion32.dll" (ByVal boardID As Integer, ByVal axisID As Integer, ByVal masterResource As Integer, ByVal masterCycle As Double) As Integer
   Declare Function flex_load_camming_parameter Lib "FlexMotion32.dll" (ByVal boardID As Integer, ByVal axisID As Integer, ByVal attr As Short, ByRef data As Short) As Integer
   ''' <summary>
   ''' dataArray is a ByRef Short, so callers pass the first element of a Short array and the DLL
   ''' receives that element's address; nothing on the managed side compares arraySize with the
   ''' array's real length, so keep arraySize within it.
   ''' </summary>
   Declare Function flex_enable_camming Lib "FlexMotion32.dll" (ByVal boardID As Integer, ByVal arraySize As Integer, ByRef dataArray As Short) As Integer
   Declare Function flex_enable_camming_single_axis Lib "FlexMotion32.dll" (ByVal boardID As Integer, ByVal axisID As Integer, ByVal enable As Short, ByVal position As Double) As Integer
   ''' <summary>
   ''' Sample count and period are Shorts, so at most 32767 samples can be requested per call; the
   ''' reader flex_read_trajectory_data_rtn returns through a ByRef Integer, while the older
   ''' flex_read_traj_data_rtn returns through a ByRef Short.
   ''' </summary>
   Declare Function flex_acquire_trajectory_data Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axismap As Short, ByVal numberOfSamples As Short, ByVal timeperiod As Short) As Integer
   Declare Function flex_load_base_vel Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal baseVelocity As Short, ByVal inputVector As Short) As Integer
   Declare Function flex_load_blend_fact Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal blendFactor As Short, ByVal inputVector As Short) As Integer
   ''' <summary>
   ''' The modulus is a 32-bit Integer, matching the Integer positions used by flex_load_target_pos
   ''' and flex_read_pos_rtn.
   ''' </summary>
   Declare Function flex_load_pos_modulus Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal positionModulus As Integer, ByVal inputVector As Short) As Integer
   Declare Function flex_load_run_stop_threshold Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal runStopThreshold As Short, ByVal inputVector As Short) As Integer
   Declare Function flex_load_velocity_threshold Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal threshold As Integer, ByVal inputVector As Short) As Integer
   Declare Function flex_load_rpm_thresh Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal threshold As Double, ByVal inputVector As Short) As Integer
   Declare Function flex_load_scurve_time Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal sCurveTime As Short, ByVal inputVector As Short) As Integer
   Declare Function flex_load_torque_lim Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal primaryPositiveLimit As Short, ByVal primaryNegativeLimit As Short, ByVal secondaryPositiveLimit As Short, ByVal secondaryNegativeLimit As Short, ByVal inputVector As Short) As Integer
   Declare Function flex_load_torque_offset Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal primaryOffset As Short, ByVal secondaryOffset As Short, ByVal inputVector As Short) As Integer
   ''' <summary>
   ''' The override percentage is a Short; flex_load_vel_override further down has the same
   ''' parameter types under another entry point name.
   ''' </summary>
   Declare Function flex_load_velocity_override Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal overridePercentage As Short, ByVal inputVector As Short) As Integer
   Declare Function flex_read_dac Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrDAC As Short, ByVal returnVector As Short) As Integer
   Declare Function flex_read_dac_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrDAC As Short, ByRef DACValue As Short) As Integer
   Declare Function flex_read_dac_output_limit_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal returnVector As Short) As Integer
   Declare Function flex_read_dac_output_limit_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByRef positiveStatus As Short, ByRef negativeStatus As Short) As Integer
   Declare Function flex_read_steps_gen Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrStepperOutput As Short, ByVal returnVector As Short) As Integer
   Declare Function flex_read_steps_gen_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrStepperOutput As Short, ByRef steps As Integer) As Integer
   Declare Function flex_read_target_pos Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal returnVector As Short) As Integer
   Declare Function flex_read_target_pos_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByRef targetPosition As Integer) As Integer
   Declare Function flex_read_trajectory_data Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal returnVector As Short) As Integer
   Declare Function flex_read_trajectory_data_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByRef returnData As Integer) As Integer
   ''' <summary>
   ''' requestedInterval goes in ByVal while actualInterval is written back through the caller's
   ''' Double, so read actualInterval after the call instead of assuming the requested value was
   ''' applied.
   ''' </summary>
   Declare Function flex_configure_buffer Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal buffer As Short, ByVal resource As Short, ByVal bufferType As Short, ByVal bufferSize As Integer, ByVal totalPoints As Integer, ByVal oldDataStop As Short, ByVal requestedInterval As Double, ByRef actualInterval As Double) As Integer
   ''' <summary>
   ''' data is a ByRef Integer, so the first element of an Integer array is passed by address;
   ''' numberOfPoints must not exceed the elements from that one to the array's end, because only
   ''' one element's address crosses the boundary.
   ''' </summary>
   Declare Function flex_write_buffer Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal buffer As Short, ByVal numberOfPoints As Integer, ByVal regenerationMode As Short, ByRef data As Integer, ByVal inputVector As Short) As Integer
   Declare Function flex_read_buffer Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal buffer As Short, ByVal numberOfPoints As Integer, ByVal returnVector As Short) As Integer
   ''' <summary>
   ''' The array given as data receives the values through its first element's address, so size it
   ''' to hold at least numberOfPoints Integers before calling.
   ''' </summary>
   Declare Function flex_read_buffer_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal buffer As Short, ByVal numberOfPoints As Integer, ByRef data As Integer) As Integer
   Declare Function flex_check_buffer Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal buffer As Short, ByVal returnVector As Short) As Integer
   ''' <summary>
   ''' Three separate ByRef outputs come back in one call, two Integers and one Short; pass distinct
   ''' variables so each receives its own value.
   ''' </summary>
   Declare Function flex_check_buffer_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal buffer As Short, ByRef backlog As Integer, ByRef bufferState As Short, ByRef pointsDone As Integer) As Integer
   Declare Function flex_clear_buffer Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal buffer As Short) As Integer
   ''' <summary>
   ''' flex_blend and flex_start take identical parameters, board, axis or vector space, and a Short
   ''' map.
   ''' </summary>
   Declare Function flex_blend Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal axisOrVSMap As Short) As Integer
   Declare Function flex_start Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal axisOrVSMap As Short) As Integer
   ''' <summary>
   ''' stopType selects the kind of stop inside one entry point; flex_stop, flex_halt and flex_kill
   ''' further down each take the same board, target and map but no stopType.
   ''' </summary>
   Declare Function flex_stop_motion Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal stopType As Short, ByVal axisOrVSMap As Short) As Integer
   Declare Function flex_enable_home_inputs Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal homemap As Short) As Integer
   ''' <summary>
   ''' flex_enable_limits further down has the same four parameters under another entry point name,
   ''' as flex_read_axis_limit_status and flex_read_limit_status, and their _rtn forms, do for
   ''' reading.
   ''' </summary>
   Declare Function flex_enable_axis_limit Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal limitType As Short, ByVal forwardLimitMap As Short, ByVal reverseLimitMap As Short) As Integer
   Declare Function flex_load_sw_lim_pos Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal forwardLimit As Integer, ByVal reverseLimit As Integer, ByVal inputVector As Short) As Integer
   Declare Function flex_read_home_input_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal returnVector As Short) As Integer
   Declare Function flex_read_home_input_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByRef homestatus As Short) As Integer
   Declare Function flex_read_axis_limit_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal limitType As Short, ByVal returnVector As Short) As Integer
   Declare Function flex_read_axis_limit_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal limitType As Short, ByRef forwardLimitStatus As Short, ByRef reverseLimitStatus As Short) As Integer
   Declare Function flex_set_home_polarity Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal homePolarityMap As Short) As Integer
   ''' <summary>
   ''' flex_set_inhibit_momo has this identical signature, and the mustOn and mustOff maps are each
   ''' a 16-bit Short, so at most 16 bit positions are addressable per call.
   ''' </summary>
   Declare Function flex_set_inhibit_output_momo Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal mustOn As Short, ByVal mustOff As Short) As Integer
   Declare Function flex_set_limit_input_polarity Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal forwardPolarityMap As Short, ByVal reversePolarityMap As Short) As Integer
   ''' <summary>
   ''' This form configures one axis with polarity and drive mode, whereas
   ''' flex_configure_inhibit_output and flex_configure_inhibits take an axis map and a polarity map
   ''' covering several axes at once.
   ''' </summary>
   Declare Function flex_config_inhibit_output Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal enableInhibit As Short, ByVal polarity As Short, ByVal driveMode As Short) As Integer
   Declare Function flex_configure_breakpoint Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal enableMode As Short, ByVal actionOnBreakpoint As Short, ByVal operation As Short) As Integer
   Declare Function flex_configure_breakpoint_output Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal polarity As Short, ByVal driveMode As Short) As Integer
   Declare Function flex_enable_breakpoint Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal enable As Short) As Integer
   ''' <summary>
   ''' The breakpoint modulus and position are 32-bit Integers, the same width as the axis positions
   ''' read back by flex_read_pos_rtn.
   ''' </summary>
   Declare Function flex_load_bp_modulus Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal breakpointModulus As Integer, ByVal inputVector As Short) As Integer
   Declare Function flex_load_pos_bp Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal breakpointPosition As Integer, ByVal inputVector As Short) As Integer
   Declare Function flex_read_breakpoint_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal breakpointType As Short, ByVal returnVector As Short) As Integer
   Declare Function flex_read_breakpoint_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal breakpointType As Short, ByRef breakpointStatus As Short) As Integer
   ''' <summary>
   ''' flex_set_breakpoint_momo further down has this same five-parameter signature, while
   ''' flex_set_bp_momo drops the input vector.
   ''' </summary>
   Declare Function flex_set_breakpoint_output_momo Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal mustOn As Short, ByVal mustOff As Short, ByVal inputVector As Short) As Integer
   Declare Function flex_enable_hs_capture Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal enable As Short) As Integer
   Declare Function flex_read_cap_pos Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal returnVector As Short) As Integer
   ''' <summary>
   ''' The captured position comes back as a 32-bit Integer through the caller's variable, as with
   ''' the other position reads.
   ''' </summary>
   Declare Function flex_read_cap_pos_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByRef capturedPosition As Integer) As Integer
   Declare Function flex_read_hs_cap_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal returnVector As Short) As Integer
   Declare Function flex_read_hs_cap_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByRef highSpeedCaptureStatus As Short) As Integer
   ''' <summary>
   ''' Capture mode and operation are plain Shorts with no enumeration declared here;
   ''' flex_set_hs_cap_pol and flex_enable_hs_caps take polarity and enable maps instead.
   ''' </summary>
   Declare Function flex_configure_hs_capture Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal captureMode As Short, ByVal operation As Short) As Integer
   ''' <summary>
   ''' Port and pin are separate Short arguments after the axis, and all six parameters are Shorts,
   ''' so argument order is the only thing tying each number to its role.
   ''' </summary>
   Declare Function flex_configure_drive_signal Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal port As Short, ByVal pin As Short, ByVal mode As Short, ByVal polarity As Short) As Integer
   Declare Function flex_read_drive_signal_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal returnVector As Short) As Integer
   Declare Function flex_read_drive_signal_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByRef driveStatus As Short) As Integer
   ''' <summary>
   ''' Like the other attribute-based calls, boardID and axisID are Integers here and data goes
   ''' ByRef as the address of one Short.
   ''' </summary>
   Declare Function flex_load_motion_io_parameter Lib "FlexMotion32.dll" (ByVal boardID As Integer, ByVal axisID As Integer, ByVal attr As Short, ByRef data As Short) As Integer
   Declare Function flex_read_motion_io_execution_data Lib "FlexMotion32.dll" (ByVal boardID As Integer, ByVal axisID As Integer, ByVal attr As Short, ByRef data As Short) As Integer
   Declare Function flex_find_reference Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal axisOrVSMap As Short, ByVal findType As Short) As Integer
   ''' <summary>
   ''' timeout and pollingInterval are Integers, wider than the Short timeout of flex_wait_on_event,
   ''' and the call blocks the calling thread until the DLL returns, reporting through found.
   ''' </summary>
   Declare Function flex_wait_reference Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal axisOrVSMap As Short, ByVal timeout As Integer, ByVal pollingInterval As Integer, ByRef found As Short) As Integer
   Declare Function flex_read_reference_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal axisOrVSMap As Short, ByVal attr As Short, ByVal returnVector As Short) As Integer
   Declare Function flex_read_reference_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal axisOrVSMap As Short, ByVal attr As Short, ByRef value As Short) As Integer
   ''' <summary>
   ''' found and finding are separate ByRef Shorts filled in one call, and there is no timeout, so
   ''' callers that poll it pace their own loop.
   ''' </summary>
   Declare Function flex_check_reference Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal axisOrVSMap As Short, ByRef found As Short, ByRef finding As Short) As Integer
   Declare Function flex_load_reference_parameter Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal findType As Short, ByVal attr As Short, ByVal value As Double) As Integer
   ''' <summary>
   ''' The parameter comes back through a ByRef Double, the counterpart of
   ''' flex_load_reference_parameter, which sends the same findType and attr with a ByVal Double.
   ''' </summary>
   Declare Function flex_get_reference_parameter Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal findType As Short, ByVal attr As Short, ByRef value As Double) As Integer
   Declare Function flex_find_home Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal directionMap As Short) As Integer
   Declare Function flex_find_index Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal direction As Short, ByVal offset As Short) As Integer
   Declare Function flex_configure_pwm_output Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal PWMOutput As Short, ByVal enable As Short, ByVal clock As Short) As Integer
   Declare Function flex_enable_adcs Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal reserved As Short, ByVal ADCMap As Short) As Integer
   Declare Function flex_enable_encoders Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal encoderMap As Short) As Integer
   ''' <summary>
   ''' The DAC output value is a 16-bit Short, so only -32768 to 32767 can be sent.
   ''' </summary>
   Declare Function flex_load_dac Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal DAC As Short, ByVal outputValue As Short, ByVal inputVector As Short) As Integer
   Declare Function flex_load_pwm_duty Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal PWMOutput As Short, ByVal dutycycle As Short, ByVal inputVector As Short) As Integer
   Declare Function flex_read_encoder Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal returnVector As Short) As Integer
   ''' <summary>
   ''' Encoder counts come back as a 32-bit Integer, so a caller storing them in a Short overflows
   ''' once the count passes 32767.
   ''' </summary>
   Declare Function flex_read_encoder_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByRef encoderCounts As Integer) As Integer
   Declare Function flex_read_port Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal port As Short, ByVal returnVector As Short) As Integer
   Declare Function flex_read_port_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal port As Short, ByRef portData As Short) As Integer
   Declare Function flex_reset_encoder Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal encoder As Short, ByVal position As Integer, ByVal inputVector As Short) As Integer
   Declare Function flex_select_signal Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal destination As Short, ByVal source As Short) As Integer
   Declare Function flex_read_adc16 Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal ADC As Short, ByVal returnVector As Short) As Integer
   ''' <summary>
   ''' flex_read_adc16_rtn returns into an Integer while flex_read_adc_rtn returns into a Short, so
   ''' the two readers need differently typed variables for the same ADC number.
   ''' </summary>
   Declare Function flex_read_adc16_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal ADC As Short, ByRef ADCValue As Integer) As Integer
   Declare Function flex_set_adc_range Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal ADC As Short, ByVal range As Short) As Integer
   Declare Function flex_configure_encoder_filter Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal frequency As Short) As Integer
   Declare Function flex_configure_encoder_polarity Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal indexPolarity As Short, ByVal phaseAPolarity As Short, ByVal phaseBPolarity As Short) As Integer
   Declare Function flex_set_port_direction Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal port As Short, ByVal directionMap As Short) As Integer
   ''' <summary>
   ''' mustOn and mustOff are separate 16-bit maps, so setting and clearing bits in the same call
   ''' each needs its own map value.
   ''' </summary>
   Declare Function flex_set_port Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal port As Short, ByVal mustOn As Short, ByVal mustOff As Short, ByVal inputVector As Short) As Integer
   Declare Function flex_set_port_pol Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal port As Short, ByVal portPolarityMap As Short) As Integer
   ''' <summary>
   ''' Text goes into charArray, a ByVal String, and sizeOfArray goes ByRef so the DLL can write a
   ''' size back; the commandID, resourceID and errorCode types match the outputs of
   ''' flex_read_error_msg_rtn and flex_get_last_error, so those values can be passed straight in.
   ''' </summary>
   Declare Function flex_get_error_description Lib "FlexMotion32.dll" (ByVal descriptionType As Short, ByVal errorCode As Integer, ByVal commandID As Short, ByVal resourceID As Short, ByVal charArray As String, ByRef sizeOfArray As Integer) As Integer
   Declare Function flex_get_motion_board_info Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal informationType As Integer, ByRef informationValue As Integer) As Integer
   ''' <summary>
   ''' As with error descriptions, the name target is a ByVal String and its size goes ByRef so a
   ''' count can be written back.
   ''' </summary>
   Declare Function flex_get_motion_board_name Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal charArray As String, ByRef sizeOfArray As Integer) As Integer
   ''' <summary>
   ''' commandID and resourceID come back as Shorts and errorCode as an Integer;
   ''' flex_read_err_msg_rtn further down differs only in returning errorCode as a Short.
   ''' </summary>
   Declare Function flex_read_error_msg_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByRef commandID As Short, ByRef resourceID As Short, ByRef errorCode As Integer) As Integer
   ''' <summary>
   ''' This variant adds lineNumber and fileNumber as two more ByRef Shorts after the same three
   ''' outputs.
   ''' </summary>
   Declare Function flex_read_error_msg_detail_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByRef commandID As Short, ByRef resourceID As Short, ByRef errorCode As Integer, ByRef lineNumber As Short, ByRef fileNumber As Short) As Integer
   Declare Function flex_get_last_error Lib "FlexMotion32.dll" (ByVal boardID As Short, ByRef commandID As Short, ByRef resourceID As Short, ByRef errorCode As Integer) As Integer
   ''' <summary>
   ''' Although the names say u32, value is a signed Integer: a native value of 3000000000 reads
   ''' back as -1294967296, because the same 32 bits are interpreted with a sign.
   ''' </summary>
   Declare Function flex_getu32 Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal resource As Short, ByVal attr As Short, ByRef value As Integer) As Integer
   Declare Function flex_setu32 Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal resource As Short, ByVal attr As Short, ByVal value As Integer) As Integer
   ''' <summary>
   ''' The f64 pair moves a Double, ByRef for reading and ByVal for writing, with the same resource
   ''' and attr Shorts as the u32 pair.
   ''' </summary>
   Declare Function flex_getf64 Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal resource As Short, ByVal attr As Short, ByRef value As Double) As Integer
   Declare Function flex_setf64 Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal resource As Short, ByVal attr As Short, ByVal value As Double) As Integer
   ''' <summary>
   ''' flex_begin_store and flex_end_store take the same board and program number, so calls between
   ''' them should use the matching program number.
   ''' </summary>
   Declare Function flex_begin_store Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal program As Short) As Integer
   Declare Function flex_end_store Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal program As Short) As Integer
   Declare Function flex_insert_program_label Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal labelNumber As Short) As Integer
   ''' <summary>
   ''' The label target is a Short label number, matching the one given to
   ''' flex_insert_program_label.
   ''' </summary>
   Declare Function flex_jump_on_event Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal resource As Short, ByVal condition As Short, ByVal mustOn As Short, ByVal mustOff As Short, ByVal matchType As Short, ByVal labelNumber As Short) As Integer
   ''' <summary>
   ''' The delay is a 32-bit Integer, unlike the Short timeouts of flex_wait_on_event and flex_wait.
   ''' </summary>
   Declare Function flex_load_delay Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal delayTime As Integer) As Integer
   Declare Function flex_pause_prog Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal program As Short) As Integer
   Declare Function flex_read_program_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal program As Short, ByVal returnVector As Short) As Integer
   Declare Function flex_read_program_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal program As Short, ByRef programStatus As Short) As Integer
   Declare Function flex_run_prog Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal program As Short) As Integer
   Declare Function flex_set_status_momo Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal mustOn As Short, ByVal mustOff As Short) As Integer
   Declare Function flex_stop_prog Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal program As Short) As Integer
   ''' <summary>
   ''' timeout is a Short here, so the largest timeout that can be passed is 32767;
   ''' flex_wait_on_condition further down has the same nine parameters under another entry point
   ''' name.
   ''' </summary>
   Declare Function flex_wait_on_event Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal resource As Short, ByVal waitType As Short, ByVal condition As Short, ByVal mustOn As Short, ByVal mustOff As Short, ByVal matchType As Short, ByVal timeout As Short, ByVal returnVector As Short) As Integer
   Declare Function flex_load_program_time_slice Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal program As Short, ByVal timeSlice As Short, ByVal inputVector As Short) As Integer
   ''' <summary>
   ''' The description string is marshalled as ANSI like every String in this module.
   ''' </summary>
   Declare Function flex_load_description Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal object_Renamed As Short, ByVal description As String) As Integer
   Declare Function flex_object_mem_manage Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal object_Renamed As Short, ByVal operation As Short) As Integer
   Declare Function flex_read_description_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal object_Renamed As Short, ByVal description As String) As Integer
   ''' <summary>
   ''' rec goes ByRef, so the DLL receives the address of the caller's registryRecord and index is
   ''' passed ByVal alongside it.
   ''' </summary>
   Declare Function flex_read_registry_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal index As Short, ByRef rec As registryRecord) As Integer

   ''' <summary>
   ''' The variable operations take variable numbers as Shorts plus a returnVector and hand nothing
   ''' back to the caller through their parameters; only flex_read_var_rtn delivers a variable's
   ''' value into a ByRef Integer.
   ''' </summary>
   Declare Function flex_add_vars Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal variable1 As Short, ByVal variable2 As Short, ByVal returnVector As Short) As Integer
   Declare Function flex_and_vars Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal variable1 As Short, ByVal variable2 As Short, ByVal returnVector As Short) As Integer
   Declare Function flex_div_vars Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal variable1 As Short, ByVal variable2 As Short, ByVal returnVector As Short) As Integer
   ''' <summary>
   ''' Argument order differs from the other variable calls: the 32-bit value comes before the
   ''' variable number, so swapping them still compiles once the value fits in a Short.
   ''' </summary>
   Declare Function flex_load_var Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal value As Integer, ByVal variable1 As Short) As Integer
   Declare Function flex_lshift_var Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal variable1 As Short, ByVal logicalShift As Short, ByVal returnVector As Short) As Integer
   Declare Function flex_mult_vars Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal variable1 As Short, ByVal variable2 As Short, ByVal returnVector As Short) As Integer
   Declare Function flex_not_var Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal variable1 As Short, ByVal returnVector As Short) As Integer
   Declare Function flex_or_vars Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal variable1 As Short, ByVal variable2 As Short, ByVal returnVector As Short) As Integer
   Declare Function flex_read_var Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal variable1 As Short, ByVal returnVector As Short) As Integer
   ''' <summary>
   ''' The variable's value comes back as a 32-bit Integer, the same width flex_load_var accepts, so
   ''' values round-trip without narrowing.
   ''' </summary>
   Declare Function flex_read_var_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal variable1 As Short, ByRef value As Integer) As Integer
   Declare Function flex_sub_vars Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal variable1 As Short, ByVal variable2 As Short, ByVal returnVector As Short) As Integer
   Declare Function flex_xor_vars Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal variable1 As Short, ByVal variable2 As Short, ByVal returnVector As Short) As Integer
   Declare Function flex_clear_pu_status Lib "FlexMotion32.dll" (ByVal boardID As Short) As Integer
   ''' <summary>
   ''' resource, command_Renamed and data go ByRef; data is one Short's address, so a multi-word
   ''' exchange must pass the first element of a Short array at least wordCount long.
   ''' </summary>
   Declare Function flex_communicate Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal mode As Short, ByVal wordCount As Short, ByRef resource As Short, ByRef command_Renamed As Short, ByRef data As Short, ByVal vector As Short) As Integer
   Declare Function flex_flush_rdb Lib "FlexMotion32.dll" (ByVal boardID As Short) As Integer
   Declare Function flex_enable_auto_start Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal enableOrDisable As Short, ByVal programToExecute As Short) As Integer
   Declare Function flex_enable_shutdown Lib "FlexMotion32.dll" (ByVal boardID As Short) As Integer
   Declare Function flex_enable_1394_watchdog Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal enableOrDisable As Short) As Integer
   Declare Function flex_read_csr_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByRef csr As Short) As Integer
   Declare Function flex_reset_defaults Lib "FlexMotion32.dll" (ByVal boardID As Short) As Integer
   Declare Function flex_save_defaults Lib "FlexMotion32.dll" (ByVal boardID As Short) As Integer
   Declare Function flex_set_irq_mask Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal mask As Short) As Integer
   ''' <summary>
   ''' The temperature comes back as a Double through the caller's variable.
   ''' </summary>
   Declare Function flex_read_board_temperature Lib "FlexMotion32.dll" (ByVal boardID As Short, ByRef temperature As Double) As Integer
   ''' <summary>
   ''' All five outputs are separate ByRef Shorts; commandData is a single Short's address, so a
   ''' caller expecting several words should pass the first element of a large enough array.
   ''' </summary>
   Declare Function flex_read_rdb Lib "FlexMotion32.dll" (ByVal boardID As Short, ByRef number As Short, ByRef wordCount As Short, ByRef resource As Short, ByRef command_Renamed As Short, ByRef commandData As Short) As Integer
   ''' <summary>
   ''' flex_configure_inhibits, three lines on, has this identical parameter list under another
   ''' entry point name.
   ''' </summary>
   Declare Function flex_configure_inhibit_output Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axismap As Short, ByVal polarityMap As Short) As Integer
   Declare Function flex_config_step_mode_pol Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrStepperOutput As Short, ByVal modeAndPolarityMap As Short) As Integer
   ''' <summary>
   ''' Same parameters as flex_enable_axis; only the exported name differs.
   ''' </summary>
   Declare Function flex_enable_axes Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal reserved As Short, ByVal PIDRate As Short, ByVal axismap As Short) As Integer
   Declare Function flex_configure_inhibits Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axismap As Short, ByVal polarityMap As Short) As Integer
   Declare Function flex_enable_limits Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal limitType As Short, ByVal forwardLimitMap As Short, ByVal reverseLimitMap As Short) As Integer
   Declare Function flex_read_limit_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal limitType As Short, ByVal returnVector As Short) As Integer
   Declare Function flex_read_limit_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal limitType As Short, ByRef forwardLimitStatus As Short, ByRef reverseLimitStatus As Short) As Integer
   Declare Function flex_set_limit_polarity Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal forwardPolarityMap As Short, ByVal reversePolarityMap As Short) As Integer
   Declare Function flex_read_dac_limit_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal returnVector As Short) As Integer
   Declare Function flex_read_dac_limit_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByRef positiveStatus As Short, ByRef negativeStatus As Short) As Integer
   Declare Function flex_set_breakpoint_momo Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal mustOn As Short, ByVal mustOff As Short, ByVal inputVector As Short) As Integer
   Declare Function flex_set_inhibit_momo Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal mustOn As Short, ByVal mustOff As Short) As Integer
   Declare Function flex_wait_on_condition Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal resource As Short, ByVal waitType As Short, ByVal condition As Short, ByVal mustOn As Short, ByVal mustOff As Short, ByVal matchType As Short, ByVal timeout As Short, ByVal returnVector As Short) As Integer
   Declare Function flex_jump_label_on_condition Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal resource As Short, ByVal condition As Short, ByVal mustOn As Short, ByVal mustOff As Short, ByVal matchType As Short, ByVal labelNumber As Short) As Integer
   Declare Function flex_read_adc Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal ADC As Short, ByVal returnVector As Short) As Integer
   Declare Function flex_read_adc_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal ADC As Short, ByRef ADCValue As Short) As Integer
   ''' <summary>
   ''' The device-based calls from here on take a device Short after boardID in place of the axis or
   ''' vector-space parameter used by the newer forms.
   ''' </summary>
   Declare Function flex_enable_encs Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal encmap As Short) As Integer
   ''' <summary>
   ''' radius, angles and input vector match flex_load_circular_arc, except that the start and
   ''' travel angles are Integers, so fractional degrees are rounded before the call.
   ''' </summary>
   Declare Function flex_load_2d_arc Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal radius As Integer, ByVal startangle As Integer, ByVal travelangle As Integer, ByVal inpvect As Short) As Integer
   Declare Function flex_load_3d_arc Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal radius As Integer, ByVal planepitch As Integer, ByVal planeyaw As Integer, ByVal startangle As Integer, ByVal travelangle As Integer, ByVal inpvect As Short) As Integer
   Declare Function flex_load_helix Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal radius As Integer, ByVal startangle As Integer, ByVal travelangle As Integer, ByVal lineartravel As Integer, ByVal inpvect As Short) As Integer
   Declare Function flex_enable_gear Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal axismap As Short) As Integer
   Declare Function flex_acq_traj_data Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal axismap As Short, ByVal numsamps As Short, ByVal timeperiod As Short) As Integer
   Declare Function flex_read_traj_data Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal retvect As Short) As Integer
   ''' <summary>
   ''' The trajectory data returns into a Short here but into an Integer through
   ''' flex_read_trajectory_data_rtn, so the two readers are not interchangeable for a given
   ''' variable type.
   ''' </summary>
   Declare Function flex_read_traj_data_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByRef retdata As Short) As Integer
   Declare Function flex_read_rs_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal retvect As Short) As Integer
   Declare Function flex_read_rs_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByRef status As Short) As Integer
   Declare Function flex_read_motoff_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal retvect As Short) As Integer
   Declare Function flex_read_motoff_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByRef status As Short) As Integer
   Declare Function flex_read_dac_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal retvect As Short) As Integer
   Declare Function flex_read_dac_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByRef status As Short) As Integer
   ''' <summary>
   ''' Same parameter list as flex_load_pid_parameters, including the ByRef PidVals, under another
   ''' entry point name.
   ''' </summary>
   Declare Function flex_load_loop_params Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByRef PIDValues As PidVals, ByVal inputVector As Short) As Integer
   ''' <summary>
   ''' Each single-gain loader from kp to vff takes one Short, one to one with the PidVals field of
   ''' the same name.
   ''' </summary>
   Declare Function flex_load_kp Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal kp As Short, ByVal inpvect As Short) As Integer
   Declare Function flex_load_ki Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal ki As Short, ByVal inpvect As Short) As Integer
   Declare Function flex_load_ilim Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal ilim As Short, ByVal inpvect As Short) As Integer
   Declare Function flex_load_kd Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal kd As Short, ByVal inpvect As Short) As Integer
   Declare Function flex_load_td Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal td As Short, ByVal inpvect As Short) As Integer
   Declare Function flex_load_kv Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal kv As Short, ByVal inpvect As Short) As Integer
   Declare Function flex_load_aff Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal aff As Short, ByVal inpvect As Short) As Integer
   Declare Function flex_load_vff Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal vff As Short, ByVal inpvect As Short) As Integer
   ''' <summary>
   ''' flex_load_accel and flex_load_decel take Integer rates, while the _rpsps forms below take
   ''' Doubles.
   ''' </summary>
   Declare Function flex_load_accel Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal accel As Integer, ByVal inpvect As Short) As Integer
   Declare Function flex_load_decel Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal decel As Integer, ByVal inpvect As Short) As Integer
   Declare Function flex_load_accel_rpsps Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal rpsps As Double, ByVal inpvect As Short) As Integer
   Declare Function flex_load_decel_rpsps Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal rpsps As Double, ByVal inpvect As Short) As Integer
   Declare Function flex_load_vel_override Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal overridescale As Short, ByVal inpvect As Short) As Integer
   ''' <summary>
   ''' flex_stop, flex_halt and flex_kill share one signature; the stop kind is chosen by which
   ''' entry point is called rather than by a parameter.
   ''' </summary>
   Declare Function flex_stop Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal axismap As Short) As Integer
   Declare Function flex_halt Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal axismap As Short) As Integer
   Declare Function flex_kill Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal axismap As Short) As Integer
   ''' <summary>
   ''' The limit enables and status reads from here take a device Short and a single map instead of
   ''' the separate forward and reverse maps of flex_enable_limits.
   ''' </summary>
   Declare Function flex_enable_lims Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal limmap As Short) As Integer
   Declare Function flex_enable_sw_lims Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal swlimmap As Short) As Integer
   Declare Function flex_read_lim_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal retvect As Short) As Integer
   Declare Function flex_read_lim_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByRef limstatus As Short) As Integer
   Declare Function flex_read_sw_lim_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal retvect As Short) As Integer
   Declare Function flex_read_sw_lim_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByRef swlimstatus As Short) As Integer
   Declare Function flex_read_pos_bp_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal retvect As Short) As Integer
   Declare Function flex_read_pos_bp_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByRef bpstatus As Short) As Integer
   Declare Function flex_read_at_bp_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal retvect As Short) As Integer
   Declare Function flex_read_at_bp_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByRef status As Short) As Integer
   Declare Function flex_save_object Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short) As Integer
   Declare Function flex_delete_object Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short) As Integer
   Declare Function flex_free_object Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short) As Integer
   ''' <summary>
   ''' flex_wait and flex_wait_or have identical signatures, both with a Short timeout capped at
   ''' 32767.
   ''' </summary>
   Declare Function flex_wait Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal cc As Short, ByVal mustOn As Short, ByVal mustOff As Short, ByVal timeout As Short, ByVal retvect As Short) As Integer
   Declare Function flex_wait_or Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal cc As Short, ByVal mustOn As Short, ByVal mustOff As Short, ByVal timeout As Short, ByVal retvect As Short) As Integer
   ''' <summary>
   ''' Unlike flex_jump_label_on_condition, this form has no matchType argument.
   ''' </summary>
   Declare Function flex_jump_label Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal resource As Short, ByVal condition As Short, ByVal mustOn As Short, ByVal mustOff As Short, ByVal labelNumber As Short) As Integer
   ''' <summary>
   ''' The four version reads each return a 32-bit Integer through the caller's variable.
   ''' </summary>
   Declare Function flex_read_boot_ver_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByRef bootver As Integer) As Integer
   Declare Function flex_read_firm_ver_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByRef firmver As Integer) As Integer
   Declare Function flex_read_dsp_ver_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByRef dspver As Integer) As Integer
   Declare Function flex_read_fpga_ver_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByRef fpgaver As Integer) As Integer
   Declare Function flex_set_home_pol Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal homepol As Short) As Integer
   Declare Function flex_enable_homes Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal homemap As Short) As Integer
   Declare Function flex_set_lim_pol Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal polarity As Short) As Integer
   Declare Function flex_set_inhib_momo Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal mustOn As Short, ByVal mustOff As Short) As Integer
   Declare Function flex_config_inhibs Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal axismap As Short, ByVal polmap As Short) As Integer
   Declare Function flex_read_home_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal retvect As Short) As Integer
   Declare Function flex_read_home_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByRef homestatus As Short) As Integer
   Declare Function flex_read_vel_status Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal retvect As Short) As Integer
   Declare Function flex_read_vel_status_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByRef status As Short) As Integer
   Declare Function flex_insert_label Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal device As Short, ByVal labelnum As Short) As Integer
   ''' <summary>
   ''' flex_load_vel, flex_read_vel and flex_read_vel_rtn repeat the signatures of
   ''' flex_load_velocity, flex_read_velocity and flex_read_velocity_rtn under other names.
   ''' </summary>
   Declare Function flex_load_vel Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal velocity As Integer, ByVal inputVector As Short) As Integer
   Declare Function flex_read_vel Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal returnVector As Short) As Integer
   Declare Function flex_read_vel_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByRef velocity As Integer) As Integer
   Declare Function flex_load_vel_thresh Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal threshold As Integer, ByVal inputVector As Short) As Integer
   Declare Function flex_set_port_dir Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal port As Short, ByVal direction As Short) As Integer
   ''' <summary>
   ''' counts is a Short here, so anything above 32767 must use flex_load_counts_steps_rev, which
   ''' takes an Integer.
   ''' </summary>
   Declare Function flex_load_counts_rev Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal counts As Short) As Integer
   Declare Function flex_load_steps_rev Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal steps As Short) As Integer
   Declare Function flex_set_bp_momo Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal mustOn As Short, ByVal mustOff As Short) As Integer
   Declare Function flex_set_hs_cap_pol Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal highSpeedCapturePolarity As Short) As Integer
   Declare Function flex_enable_hs_caps Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal captureMap As Short) As Integer
   Declare Function flex_enable_bp Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisOrEncoder As Short, ByVal enableMode As Short, ByVal actionOnBreakpoint As Short) As Integer
   Declare Function flex_set_port_momo Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal port As Short, ByVal mustOn As Short, ByVal mustOff As Short) As Integer
   ''' <summary>
   ''' errorCode is a Short here but an Integer in flex_read_error_msg_rtn, so the matching caller
   ''' variable must be typed accordingly.
   ''' </summary>
   Declare Function flex_read_err_msg_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByRef commandID As Short, ByRef resourceID As Short, ByRef errorCode As Short) As Integer
   ''' <summary>
   ''' filterTime and runStopThreshold travel together in one call, both Shorts in that order.
   ''' </summary>
   Declare Function flex_load_vel_tc_rs Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal filterTime As Short, ByVal runStopThreshold As Short, ByVal inputVector As Short) As Integer
   Declare Function flex_read_raw_vel Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByVal retvect As Short) As Integer
   Declare Function flex_read_raw_vel_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axisorvectorspace As Short, ByRef rawvel As Integer) As Integer
   Declare Function flex_set_axis_mode Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByVal axismode As Short) As Integer
   ''' <summary>
   ''' Passed ByRef to flex_load_pid_parameters and flex_load_loop_params; a VB Structure defaults
   ''' to sequential layout, so these eight Shorts marshal in declaration order as 16 bytes with no
   ''' padding.
   ''' </summary>
   Structure PidVals
       ''' <summary>
       ''' Each field is a 16-bit Short, so every gain must lie between -32768 and 32767; the
       ''' single-gain loaders such as flex_load_kp accept the same Short per field.
       ''' </summary>
       Public kp As Short
       Public ki As Short
       Public ilim As Short
       Public kd As Short
       Public td As Short
       Public kv As Short
       Public aff As Short
       Public vff As Short
   End Structure
   ''' <summary>
   ''' Filled through flex_read_registry_rtn; with sequential layout and natural alignment, device
   ''' sits at offset 0, type at 2, pStart at 4 and size at 8, for 12 bytes in total.
   ''' </summary>
   Structure registryRecord
       Public device As Short
       Public type As Short
       ''' <summary>
       ''' pStart and size are 32-bit Integers, so values above 2147483647 would read back as
       ''' negative numbers.
       ''' </summary>
       Public pStart As Integer
       Public size As Integer
   End Structure
End Module
