' Holds the tester's configuration: named setup values, slider motion offsets, LED names and
' intensities, vacuum timing and vision model targets. It moves these values between memory and
' the AlveTec XML file under AppDataPath. When the controller reports the 8 bit in its Features,
' part of them goes to the positioner EEPROM instead. The constructor fills defaults, registers
' member names in InitFields and then calls ReadFromSetupFile, so stored values replace the
' defaults. Reading and writing walk two name lists and reach each member by name through
' CallByName, so every listed name must match a public field or property.
#Region "Imports"

Imports BarSn
Imports Quasi97.ADOUtils
Imports PreAmpBaseNet
Imports System.Collections.Generic
Imports GartaVan.clsMotion
Imports ISIServDotNet
Imports CalveLor
Imports System.Xml

#End Region 'Imports

''' <summary>
''' Initializing is True only while ReadFromSetupFile runs. During that time the LED1 and LED2
''' setters do not copy an intensity into LED1Intensity or LED2Intensity, so the stored values are
''' loaded unchanged in any order.
''' </summary>
Public Class clsTester

#Region "Constants"
    ''' <summary>
    ''' This is the base name of the setup file, so the path is AppDataPath\AlveTec.XML.
    ''' </summary>
    Friend Const ISITesterFile As String = "AlveTec"
    ''' <summary>
    ''' Passed to ExceptionHandler so that reports point to this class.
    ''' </summary>
    Const ErrMODID As String = "clsTester"
#End Region 'Constants

#Region "Enums"
    Public Enum MeasTypeE As Short
        Reader2Pt = 0
        Reader4Pt = 1
        Writer2Pt = 2
        DFH2PT = 3
        ELGA2PT = 4
        ELGB2PT = 5
    End Enum

    ''' <summary>
    ''' Type of ProbeLifeTime, which is saved as a named member through the myFields list.
    ''' </summary>
    Public Enum FreqEnum As Short
        sliders = 0
        Minutes = 1
        Hours = 2
        Days = 3
    End Enum

    Private Enum MirrorEnum As Short
        Horizontal = 1
        Vertical = 2
    End Enum

    ''' <summary>
    ''' Indexes lVacuumDelaysMS and the default VacuumDelaysMS property. The members 0 to 3 also map
    ''' to positioner EEPROM fields 25 to 28 and to the XML keys VacuumDelayMS0 to VacuumDelayMS3.
    ''' </summary>
    Public Enum VacDelayEnum As Short
        OnPickUp = 0 'This is when the head is initially being picked up.
        OffPocket = 1 ' While the head is being dropped off in the bar
        OffTrayFinal = 2 ' When the trayArm goes to the final position in tray (no slider on the nozzle)
        OffTrayStarting = 3 ' When the trayArm goes to the Starting position in tray (first Go after pickup from tray)
    End Enum

    ''' <summary>
    ''' Bit flags packed into VacuumSense, each owned by one Boolean property below, so they
    ''' combine: 1 Or 4 = 5 means the hold sensor and blow-off confirmation are on.
    ''' </summary>
    Private Enum VacSenseFeatures As Short
        diag = 1
        prod = 2
        confBlowOff = 4
    End Enum

    Public Enum PCActionEnum As Short
        CreateFile = 0
        RunApp = 1
    End Enum

    ''' <summary>
    ''' Members are numbered from 0 in declaration order, so maxItems equals the 24 entries before
    ''' it and can size an array indexed by this enum.
    ''' </summary>
    Public Enum SPEnum As Short
        xNozzleCameraOffset
        YNozzleCameraOffset
        xoffsetforpickupfromtray
        YOffsetForPickUpFromTray
        ZDistanceForInTrayBump
        YDistanceForInTrayBump
        XDistanceForInTrayBump
        YUnderShootForLoadPocket
        WUnderShootForLoadPocket
        ZUndershootForLoadPocket
        YOverShootForLoadPocket
        WOverShootForLoadPocket
        ZOvershootForLoadPocket
        ZOffsetForPocketUnload
        yOffsetForPocketUnload
        WOffsetForPocketUnload
        ZOvershootForunLoadPocket
        YWStageBumpPos
        ZWStageBumpPos
        WStageOCRBumpPos
        HideArmyPos
        HideArmzPos
        WOCRPOS
        HideArmXPos
        maxItems
    End Enum
#End Region 'Enums

#Region "Helper Classes\Structures"

    ''' <summary>
    ''' One named slider motion value. pName is the key under which Value and Override are stored in
    ''' the SliderParams and SliderParams Defaults XML sections. Renaming an entry leaves its
    ''' previously stored value unread.
    ''' </summary>
    Public Class sliderParam

        Public Property pName() As String
            Get
                Return _pName
            End Get
            Set(ByVal Value As String)
                _pName = Value

            End Set
        End Property
        Dim _pName As String
        Public Property Value() As Single
            Get
                Return _Value
            End Get
            Set(ByVal Value As Single)
                _Value = Value
            End Set
        End Property
        Dim _Value As Single

        Public Property Override() As Boolean
            Get
                Return _Override
            End Get
            Set(ByVal Value As Boolean)
                _Override = Value
            End Set
        End Property
        Dim _Override As Boolean

        ''' <summary>
        ''' Override starts True for every new entry; ReadFromSetupFile may replace it with the
        ''' stored flag.
        ''' </summary>
        Public Sub New()
            pName = ""
            Value = 0
            [Override] = True
        End Sub

        ''' <summary>
        ''' Resets to the parameterless defaults, then applies name and value, so Override remains
        ''' True.
        ''' </summary>
        Public Sub New(ByVal _name As String, ByVal v As Single)
            pName = ""
            Value = 0
            [Override] = True
            pName = _name
            Value = v
        End Sub

    End Class 'sliderParam

    ''' <summary>
    ''' Per-channel record kept in LEDarray; the channel is identified by the slot index, not by
    ''' anything stored in this object.
    ''' </summary>
    Private Class LED
        Public Property Intensity() As Single
            Get
                Return _Intensity
            End Get
            Set(ByVal Value As Single)
                _Intensity = Value
            End Set
        End Property
        Dim _Intensity As Single
        Public Property UserName() As String
            Get
                Return _UserName
            End Get
            Set(ByVal Value As String)
                _UserName = Value
            End Set
        End Property
        Dim _UserName As String

        Public Sub New()
            Me.Intensity = 0
            Me.UserName = ""
        End Sub
    End Class ' LED

    ''' <summary>
    ''' One vision target. The read and write methods persist Corner, ModelNum and Targ under keys
    ''' prefixed with the entry's list index.
    ''' </summary>
    Public Class VisionModel
        Public Property Corner() As Short
        Public Property ModelNum() As Short
        Public Property Targ() As System.Drawing.PointF

        Public Sub New()
            Corner = 0
            ModelNum = 1
        End Sub
        ''' <summary>
        ''' The integer Point widens into the PointF held by Targ.
        ''' </summary>
        Public Sub New(ByVal _Corner As Short, ByVal _mNum As Short, ByVal _P As System.Drawing.Point)
            Corner = 0
            ModelNum = 1

            Targ = _P
            ModelNum = _mNum
            Corner = _Corner
        End Sub
    End Class
#End Region 'Helper Classes\Structures

#Region "Constructor"

    ''' <summary>
    ''' Must be run before is reading the Tester Setup File
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InitFields()
        'HOW TO ADD A NEW FIELD (UPDATE NOTES)
        'Declare a new field in group Public Fields
        'Add the new field to the appropriate list.
        'Make sure gui is up to date (abobe property sheets).
        'The field will be written / read from the XML File.
        'Make sure the field is added to the BUP when changing version

        With myFields
            ' Every name in myFields is stored in the XML Tester Specific section whatever
            ' hardware is present. Each name must be a public member of this class, because it is
            ' read and assigned at run time through CallByName.
            .Add("MeasUnits")

            .Add("VideoShortCutOn")
            .Add("VideoShortCutOff")
            .Add("fMainSCut")

            .Add("SetupPath")
            .Add("BarSetup")
            .Add("TraySetup")

            .Add("Find1ContactStepSize")
            .Add("Find1ContactMaxDistance")
            .Add("SliderSorting")

            .Add("VerifyCredence")
            .Add("VerificationInterval")
            .Add("ProbeLifeTime")

            .Add("EnableProbeCardMaintenance")
            .Add("PCAction")
            .Add("SlidersToTry")
            .Add("ParameterString")
            .Add("WarningMessage")
            .Add("ResMin")
            .Add("ResMax")
            .Add("ContactResMin")
            .Add("ContactResMax")
            .Add("ReprobeSliderIfFailed")
            .Add("SkipHeadOnMiscontact")
            .Add("OperatorWindowTimeOut")
            .Add("AllowOperatorChangeTrayPurpose")
            .Add("RestoreTrayMapOption")
            .Add("ReverseYforTrayAlign")
            .Add("TechPassword")
            .Add("ShowAlignMenuonStartup")
            .Add("MaxResistanceVariation")
            .Add("Bias")
            .Add("MeasType")
            .Add("TrayCoverCheck")
            .Add("CoverTouchThreshold")
            .Add("OCRLED")
            .Add("NozzleVideoChannel")
            .Add("DetectTwoSlidersOnNozzle")
            .Add("NozzleSenseNoSlider")
            .Add("NozzleSense2Slider")
            .Add("CapSenseNumSamples")
            .Add("CapSenseCalibrationDelay")
            .Add("CapSenseMaxDistance")
            .Add("CapSenseCoarseStep")
            .Add("CapSenseFineStep")
            .Add("CapSenceCalibrationStep")
            .Add("CapSenceNumSamplesDeflection")
            .Add("ProductionVacuumThreshold")
            .Add("VisionROIX1")
            .Add("VisionROIY1")
            .Add("VisionROIX2")
            .Add("VisionROIY2")
            .Add("VisionModelFile")
            .Add("VisionShiftLimit")
        End With

        With myFieldsEE
            ' Names in myFieldsEE go to the positioner EEPROM, located by FieldIDX, when the
            ' controller's Features has the 8 bit; otherwise they are saved in the XML like
            ' myFields. EEPROM text is cut to 8 characters, so long strings or precise numbers
            ' lose characters there.
            .Add("HideArmX")
            .Add("HideArmY")
            .Add("HideArmZ")
            .Add("VacuumSenseDelay")
            .Add("VoiceCoilPullPercent")
            .Add("CapSenseMaxDeflection")

            .Add("PutDownDelay")
            .Add("WOffsetForProbeAlign")
            .Add("ZeroPointOffset")

            .Add("CapSenseRepeatability")
            .Add("VisionXum_PXL")
            .Add("VisionYum_PXL")

            .Add("OCRChannel")
            .Add("WorkingDistance")
            .Add("OCRDelay")

            .Add("LED1")
            .Add("LED2")
            .Add("BumpWStage")

            .Add("VacuumSense")
            .Add("PocketsAvailable")

            .Add("NozzleCameraOffsetX")
            .Add("NozzleCameraOffsetY")

            .Add("OCRBumpY")
            .Add("OCRBumpZ")
            .Add("OCRBumpW")

            .Add("RelyOnCapSenseForPickup")

            .Add("LED1Intensity")
            .Add("LED2Intensity")
        End With

        ' Default paths are set here, before the constructor calls ReadFromSetupFile, so stored
        ' paths can replace them.
        BarSetup = AppDataPath & "\Generic.stpx"
        TraySetup = AppDataPath & "\default.strx"

    End Sub

    ''' <summary>
    ''' Builds defaults in a fixed order. LEDs, field lists, slider parameters, vacuum delays and
    ''' one vision model must exist before ReadFromSetupFile, because that method only updates
    ''' entries already present. Any exception is reported through ExceptionHandler and not
    ''' rethrown, which leaves classInitialized False.
    ''' </summary>
    Public Sub New()

        Try
            'set array of other LEDs
            For i As Integer = 0 To UBound(LEDarray)
                ' LEDarray(11) has 12 slots. All are created first so later indexing never meets
                ' Nothing; slots 0 and 1 keep intensity 0 and an empty name.
                LEDarray(i) = New LED
            Next

            ' Slots 2 to 11 feed controller LEDs LED1 to LED10 in RefreshLEDIntensity, an offset
            ' of 2 that PowerLEDs also uses for its bit positions.
            LEDarray(2).Intensity = 50
            LEDarray(2).UserName = "Align"

            LEDarray(3).Intensity = 50
            LEDarray(3).UserName = "OCR"

            LEDarray(4).Intensity = 50
            LEDarray(4).UserName = "SPARE"

            LEDarray(5).Intensity = 50
            LEDarray(5).UserName = "Nozzle"

            LEDarray(6).Intensity = 50
            LEDarray(6).UserName = "LED 5"

            LEDarray(7).Intensity = 50
            LEDarray(7).UserName = "LED 6"

            LEDarray(8).Intensity = 50
            LEDarray(8).UserName = "BACK OCR"

            LEDarray(9).Intensity = 50
            LEDarray(9).UserName = "PAD OCR"

            LEDarray(10).Intensity = 50
            LEDarray(10).UserName = "LED 9"

            LEDarray(11).Intensity = 50
            LEDarray(11).UserName = "LED 10"

            InitFields()

            defSliderParams.Clear()
            ' List order is index order. The two RESERVED entries at 0 and 1 are skipped by
            ' ReadFromSetupFile's loop from 2 to 16, and the 17 entries end at index 16.
            defSliderParams.Add(New sliderParam("RESERVED", 0))
            defSliderParams.Add(New sliderParam("RESERVED", 0))
            defSliderParams.Add(New sliderParam("X Offset For PickUp From Tray", 150))
            defSliderParams.Add(New sliderParam("Y Offset For PickUp From Tray", 150))
            defSliderParams.Add(New sliderParam("Z Distance For In Tray Bump", 0))
            defSliderParams.Add(New sliderParam("Y Distance For In Tray Bump", 0))
            defSliderParams.Add(New sliderParam("X Distance For In Tray Bump", 0))
            defSliderParams.Add(New sliderParam("Z Undershoot For Load Pocket", 50))
            defSliderParams.Add(New sliderParam("Y Undershoot for Load Pocket", 300))
            defSliderParams.Add(New sliderParam("Y Overshoot for Load Pocket", 100))
            defSliderParams.Add(New sliderParam("W Undershoot for Load Pocket", 300))
            defSliderParams.Add(New sliderParam("W Overshoot for load Pocket", 100))
            defSliderParams.Add(New sliderParam("Z Overshoot for Load Pocket", 50))
            defSliderParams.Add(New sliderParam("Z Offset for Unload Pocket", 0))
            defSliderParams.Add(New sliderParam("Y Offset for Unload Pocket", 0))
            defSliderParams.Add(New sliderParam("W Offset for Unload Pocket", 0))
            defSliderParams.Add(New sliderParam("Z Overshoot For Unload Pocket", 25))

            ' SliderParams gets new objects with the same name and value, so edits to the working
            ' list leave defSliderParams untouched; every Override restarts as True.
            SliderParams.Clear()
            For i As Integer = 0 To defSliderParams.Count - 1
                SliderParams.Add(New sliderParam(defSliderParams(i).pName, defSliderParams(i).Value))
            Next

            NozzleCameraOffsetY = 10000

            lDefaultSliderType = 0

            ' These apply when the XML lacks VacuumDelayMS keys. On the EEPROM path they are
            ' always replaced by fields 25 to 28.
            lVacuumDelaysMS(VacDelayEnum.OnPickUp) = 100
            lVacuumDelaysMS(VacDelayEnum.OffPocket) = 50
            lVacuumDelaysMS(VacDelayEnum.OffTrayFinal) = 150
            lVacuumDelaysMS(VacDelayEnum.OffTrayStarting) = 0

            VisionModelList.Clear()
            ' ReadFromSetupFile only reads models already in VisionModelList, so this single entry
            ' is the only one loaded from the file.
            VisionModelList.Add(New VisionModel(1, 1, New System.Drawing.Point(0, 0)))

            ' When the flag is set the instance keeps the defaults above and reads no file.
            If SkipReadingFromSelraNo Then
            Else
                Call ReadFromSetupFile()
            End If
            ' Pushes the loaded intensities to the controller so that stored values take effect;
            ' nothing is sent when objCont is Nothing.
            RefreshLEDIntensity()
            ' Reached only when every step above finished without an exception.
            classInitialized = True
        Catch exc As Exception
            ExceptionHandler("New", exc, ErrMODID)
        End Try
    End Sub
#End Region 'Constructor

#Region "Fields"

    ''' <summary>
    ''' measuring units (Inch / Metric)
    ''' </summary>
    ''' <remarks></remarks>
    Public MeasUnits As Byte = 0

    Private Initializing As Boolean
    Public OCRLED As Short

    ''' <summary>
    ''' Stores LED User Names and Intensities
    ''' </summary>
    ''' <remarks></remarks>
    Private LEDarray(11) As LED

    Dim myFields As New List(Of String)
    Dim myFieldsEE As New List(Of String)
    ''' <summary>
    ''' Loaded from the Improper Shutdown key by ReadLastRunStatus and exposed inverted as
    ''' LastRunExitNormal.
    ''' </summary>
    Dim lImproperShutDown As Boolean
    Dim classInitialized As Boolean = False

    ''' <summary>
    ''' Hold the bias for reader test (97 and LCR)
    ''' </summary>
    ''' <remarks></remarks>
    Private lBias As Double

    ''' <summary>
    ''' list of all slider params
    ''' </summary>
    ''' <remarks></remarks>
    Public defSliderParams As New List(Of GartaVan.clsTester.sliderParam)
    ''' <summary>
    ''' Working copy in the same order as defSliderParams. ConvertUnitsinArrays walks both lists
    ''' with one index, so their counts must stay equal.
    ''' </summary>
    Public SliderParams As New List(Of GartaVan.clsTester.sliderParam)

    Public WOffsetForProbeAlign As Single = 400

    ''' <summary>
    ''' Persisted under Probe Card Maintenance by SaveProbeCardCounts and restored by
    ''' RestoreProbeCardCounts; ResetAllCounters zeroes them in memory only.
    ''' </summary>
    Public SliderCH0Counter As Integer
    Public SliderCH1Counter As Integer
    Public LastCheck As Date

    ''' <summary>
    ''' Saved as Last Settings Bar Type; ReadLastRunStatus falls back to HeadType.DOWN when the key
    ''' is absent.
    ''' </summary>
    Public lDefaultSliderType As Byte

    ''' <summary>
    ''' These last-used sort choices are saved only by WriteLastRunStatus and loaded only by
    ''' ReadLastRunStatus, not through the field lists.
    ''' </summary>
    Public DefaultSortType As SortOptEnum
    Public DefaultSortReclassify As Boolean
    Public DefaultShowSliderMap As Short
    Public DefaultSortAskOperator As Boolean
    ''' <summary>
    ''' Four slots, indexes 0 to 3, one for each VacDelayEnum member.
    ''' </summary>
    Private lVacuumDelaysMS(3) As Short

    ''' <summary>
    ''' The two LEDarray indexes last passed to PowerLEDs.
    ''' </summary>
    Private mvarPowerLEDCurrent(1) As Short


    ''' <summary>
    ''' Returns the index stored for selector 0 or 1. Any other selector returns 0 instead of
    ''' reading outside the two-slot array.
    ''' </summary>
    Public Function PowerLEDsCurrent(ByVal LED As Byte) As Short
        If LED = 0 Or LED = 1 Then
            PowerLEDsCurrent = mvarPowerLEDCurrent(LED)
        Else
            PowerLEDsCurrent = 0
        End If
    End Function

    ''' <summary>
    ''' Backing fields of the clamped gf properties, saved under Last Settings.
    ''' </summary>
    Private lfOperatorTop As Int32
    Private lFOperatorLeft As Int32
    Private lfSliderMapTop As Int32
    Private lFSliderMapLeft As Int32
    Private lfInputSNLeft As Int32
    Private lfInputSNTop As Int32

    Private lVoiceCoilPullPercent As Single = 50

    Public VisionModelList As New List(Of VisionModel)

    ''' <summary>
    ''' On the XML path these are also saved under SliderParams keys. Those keys are read after the
    ''' myFieldsEE loop, so their values win over the Tester Specific copies; the same holds for
    ''' OCRBump and HideArm.
    ''' </summary>
    Public NozzleCameraOffsetX As Single = 0
    Public NozzleCameraOffsetY As Single = 10000

    Public OCRBumpY As Single = 0
    Public OCRBumpZ As Single = 0
    Public OCRBumpW As Single = 0

    Public HideArmX As Single = 0
    Public HideArmY As Single = 0
    Public HideArmZ As Single = 0


#End Region 'Fields

#Region "Properties"

    Public AllowOperatorChangeTrayPurpose As Boolean = True

    Public SetupPath As String = "c:\"

    Public VideoShortcutOn As Keys = Windows.Forms.Keys.F1
    Public VideoShortCutOff As Keys = Windows.Forms.Keys.F2

    Public TraySetup As String = ""

    Public fMainSCut As Keys = Windows.Forms.Keys.F3

    Public Find1ContactStepSize As Single = 10
    Public Find1ContactMaxDistance As Single = 100

    Public PocketsAvailable As Short = 3

    Public BumpWStage As Short = 0

    Public SkipHeadOnMiscontact As Boolean = False
    Public ReprobeSliderIfFailed As Boolean = False

    Public ContactResMin As Double = 1
    Public ContactResMax As Double = 4

    Public ProductionVacuumThreshold As Short = 10

    Public WorkingDistance As Single = 2000

    Public ReverseYforTrayAlign As Boolean = False
    Public ShowAlignMenuonStartup As Boolean = True
    Public TechPassword As String = ""

    Public TrayCoverCheck As Boolean
    Public CoverTouchThreshold As Double = 50

    'Sorting
    Public SliderSorting As Boolean = False
    Public OCREnable As Boolean = True
    Public OCRChannel As Short = 2
    Public OCRDelay As Short = 0

    ''' <summary> 
    ''' File for setting up all B head parameters
    ''' </summary>
    Public BarSetup As String = ""

    ''' <summary>
    ''' Public backing fields of LED1 and LED2. Assigning them directly skips the intensity copy
    ''' that the properties perform.
    ''' </summary>
    Public mvarLED1 As Short = 2
    Public mvarLED2 As Short = 3

    Public CapSenseRepeatability As Short = 5
    Public CapSenseCalibrationDelay As Short = 250
    Public CapSenseNumSamples As Short = 50
    Public CapSenseMaxDistance As Single = 1000
    Public CapSenseCoarseStep As Single = 100
    Public CapSenseFineStep As Single = 5
    Public CapSenseMaxDeflection As Single = 1000
    Public CapSenceCalibrationStep As Single = 5
    Public CapSenceNumSamplesDeflection As Short

    ''' <summary>
    ''' Holds an LEDarray index. Outside initialization, an index of 2 or more copies that slot's
    ''' intensity into LED1Intensity, and 0 or 1 leaves LED1Intensity unchanged. An index above 11
    ''' throws unless Initializing is True.
    ''' </summary>
    Public Property LED1() As Short
        Get
            LED1 = mvarLED1
        End Get
        Set(ByVal Value As Short)
            mvarLED1 = Value
            If Initializing = False Then
                If Value >= 2 Then LED1Intensity = LEDarray(Value).Intensity
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same rule as LED1, feeding LED2Intensity.
    ''' </summary>
    Public Property LED2() As Short
        Get
            LED2 = mvarLED2
        End Get
        Set(ByVal Value As Short)
            mvarLED2 = Value
            If Initializing = False Then
                If Value >= 2 Then LED2Intensity = LEDarray(Value).Intensity
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes only bit 2 of VacuumSense, clearing the bit before an optional set. For
    ''' example, VacuumSense 5 set True becomes 7, and 7 set False becomes 5.
    ''' </summary>
    Public Property ProductionVacuumSense() As Boolean
        Get
            ProductionVacuumSense = (VacuumSense And VacSenseFeatures.prod) <> 0
        End Get
        Set(ByVal Value As Boolean)
            VacuumSense = VacuumSense And Not VacSenseFeatures.prod
            If Value = True Then VacuumSense = VacuumSense Or VacSenseFeatures.prod
        End Set
    End Property

    ''' <summary>
    ''' Owns bit 1 of VacuumSense; the default VacuumSense of 1 makes this True.
    ''' </summary>
    Public Property HoldSensor() As Boolean
        Get
            HoldSensor = CLogic(VacuumSense And VacSenseFeatures.diag)
        End Get
        Set(ByVal Value As Boolean)
            VacuumSense = VacuumSense And Not VacSenseFeatures.diag
            If Value = True Then VacuumSense = VacuumSense Or VacSenseFeatures.diag
        End Set
    End Property

    ''' <summary>
    ''' Owns bit 4 of VacuumSense, cleared and then set only for True.
    ''' </summary>
    Public Property ConfirmSuccessfulBlowOff() As Boolean
        Get
            ConfirmSuccessfulBlowOff = (VacuumSense And VacSenseFeatures.confBlowOff) <> 0
        End Get
        Set(ByVal Value As Boolean)
            VacuumSense = VacuumSense And Not VacSenseFeatures.confBlowOff
            If Value = True Then VacuumSense = VacuumSense Or VacSenseFeatures.confBlowOff
        End Set
    End Property

    ''' <summary>
    ''' Keeps a value only when its magnitude is above 0 and below 20; 5 and -5 are kept, while 0 or
    ''' 25 become 1. Because Bias is in myFields, an out-of-range stored value also reads back as 1.
    ''' </summary>
    Public Property Bias() As Double
        Get
            Bias = lBias
        End Get
        Set(ByVal Value As Double)
            If (Math.Abs(Value) > 0) And (Math.Abs(Value) < 20) Then
                lBias = Value
            Else
                lBias = 1
            End If
        End Set
    End Property


    ''' <summary>
    ''' Time (miliSec) from detection of slider to turnoff of vacuum. Slider / Bar combination specific
    ''' </summary>
    Default Public Property VacuumDelaysMS(ByVal Seq As VacDelayEnum) As Short
        Get
            VacuumDelaysMS = lVacuumDelaysMS(Seq)
        End Get
        Set(ByVal Value As Short)
            lVacuumDelaysMS(Seq) = Value
        End Set
    End Property

    Public RelyOnCapSenseForPickup As Boolean = False

    Public VacuumSenseDelay As Short = 100

    ''' <summary>
    ''' Time in miliSec between vacuum turnoff and nozzle liftup
    ''' </summary>
    ''' <remarks></remarks>
    Public PutDownDelay As Short = 0


    ''' <summary>
    ''' Meaningful only after ReadFromSetupFile has called ReadLastRunStatus; before that it reports
    ''' True because lImproperShutDown starts False.
    ''' </summary>
    Public ReadOnly Property LastRunExitNormal() As Boolean
        Get
            LastRunExitNormal = Not lImproperShutDown
        End Get
    End Property

    ''' <summary>
    ''' Caps values above 100 at 100 and stores them in LEDarray, then sends the stored value to the
    ''' controller when objCont exists. chan must be 0 to 11.
    ''' </summary>
    Public Property LEDIntensity(ByVal chan As Short) As Single
        Get
            LEDIntensity = LEDarray(chan).Intensity
        End Get
        Set(ByVal Value As Single)
            If Value > 100 Then Value = 100
            LEDarray(chan).Intensity = Value
            If objCont IsNot Nothing Then
                objCont.SetLEDIntensity(CByte(chan), LEDarray(chan).Intensity)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Takes the absolute value and caps it at 100, so -30 becomes 30 and 150 becomes 100.
    ''' </summary>
    Public Property VoiceCoilPullPercent() As Single
        Get
            VoiceCoilPullPercent = lVoiceCoilPullPercent
        End Get
        Set(ByVal Value As Single)
            Value = Math.Abs(Value)
            If Value > 100 Then Value = 100
            lVoiceCoilPullPercent = Value
        End Set
    End Property

    ''' <summary>
    ''' Keeps the position between 0 and 90 percent of the primary screen. On a 1080-pixel-high
    ''' screen, 1500 becomes 972 and -5 becomes 0. The other gf properties follow the same rule,
    ''' using height for Top and width for Left.
    ''' </summary>
    Public Property gfOperatorTop() As Integer
        Get
            gfOperatorTop = lfOperatorTop
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then Value = 0
            If Value > 0.9 * Screen.PrimaryScreen.Bounds.Height Then Value = CInt(0.9F * Screen.PrimaryScreen.Bounds.Height)
            lfOperatorTop = Value
        End Set
    End Property

    Public Property gfOperatorLeft() As Integer
        Get
            gfOperatorLeft = lFOperatorLeft
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then Value = 0
            If Value > 0.9 * Screen.PrimaryScreen.Bounds.Width Then Value = CInt(0.9F * Screen.PrimaryScreen.Bounds.Width)
            lFOperatorLeft = Value
        End Set
    End Property

    Public Property gfInputSNTop() As Integer
        Get
            gfInputSNTop = lfInputSNTop
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then Value = 0
            If Value > 0.9 * Screen.PrimaryScreen.Bounds.Height Then Value = CInt(0.9 * Screen.PrimaryScreen.Bounds.Height)
            lfInputSNTop = Value
        End Set
    End Property

    Public Property gfInputSNLeft() As Integer
        Get
            gfInputSNLeft = lfInputSNLeft
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then Value = 0
            If Value > 0.9 * Screen.PrimaryScreen.Bounds.Width Then Value = CInt(0.9 * Screen.PrimaryScreen.Bounds.Width)
            lfInputSNLeft = Value
        End Set
    End Property

    Public Property gfSliderMapTop() As Integer
        Get
            gfSliderMapTop = lfSliderMapTop
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then Value = 0
            If Value > 0.9 * Screen.PrimaryScreen.Bounds.Height Then Value = CInt(0.9 * Screen.PrimaryScreen.Bounds.Height)
            lfSliderMapTop = Value
        End Set
    End Property

    Public Property gfSliderMapLeft() As Integer
        Get
            gfSliderMapLeft = lFSliderMapLeft
        End Get
        Set(ByVal Value As Integer)
            If Value < 0 Then Value = 0
            If Value > 0.9 * Screen.PrimaryScreen.Bounds.Width Then Value = CInt(0.9 * Screen.PrimaryScreen.Bounds.Width)
            lFSliderMapLeft = Value
        End Set
    End Property

    ''' <summary>
    ''' Names are saved with the intensities in the LEDIntensity section as Name0 to Name11.
    ''' </summary>
    Public Property LEDName(ByVal ledindex As Short) As String
        Get
            LEDName = LEDarray(ledindex).UserName
        End Get
        Set(ByVal Value As String)
            LEDarray(ledindex).UserName = Value
        End Set
    End Property

    Public LogCapSenseAdjustment As Boolean = False
    Public DetectTwoSlidersOnNozzle As Boolean = False
    Public OperatorWindowTimeOut As Short = -1
    Public UseCalcCenterMethod As Short
    Public CalcCenterOverdrive As Single
    Public NozzleSenseNoSlider As Short = 50
    Public NozzleSense2Slider As Short = 50

    Public NozzleVideoChannel As Short = 3
    Public VisionXum_PXL As Single = 10
    Public VisionYum_PXL As Single = 10
    Public VisionROIX1 As Short = 0
    Public VisionROIY1 As Short = 0
    Public VisionROIX2 As Short = 600
    Public VisionROIY2 As Short = 400
    Public VisionModelFile As String = ""
    Public VisionShiftLimit As Single = 0

    Public ZeroPointOFfset As Single = 150I

    Public ProbeLifeTime As FreqEnum = FreqEnum.sliders
    Public VerificationInterval As Int32 = 5
    Public VerifyCredence As Short = 5
    Public SlidersToTry As Short = 3
    Public ResMin As Short = 10S
    Public ResMax As Short = 500S
    Public EnableProbeCardMaintenance As Boolean = False
    Public PCAction As PCActionEnum = PCActionEnum.RunApp
    Public ParameterString As String = ""
    Public WarningMessage As String = "Call Engineer"

    Public RestoreTrayMapOption As Short = 1  ' 0 = NO, 1 = On small step size, 2 = always

    Public MaxResistanceVariation As Double

    Public MeasType As Short = 0

    ''' <summary>
    ''' Bit set of VacSenseFeatures listed in myFieldsEE. On the XML path the three Boolean views
    ''' are saved separately as well and applied after it, so their keys decide the bits.
    ''' </summary>
    Public VacuumSense As Short = 1

    ''' <summary>
    ''' Intensity of the LED selected by LED1 or LED2. ReadFromSetupFile copies a nonzero stored
    ''' value back into LEDarray, so it overrides the LEDIntensity section for that slot.
    ''' </summary>
    Public LED1Intensity As Double = 0
    Public LED2Intensity As Double = 0

#End Region 'Properties

#Region "Methods:Sub & Functions"
    ''' <summary>
    ''' Sends LEDarray slots 2 to 11 to controller LEDs LED1 to LED10, syncs LED1Intensity and
    ''' LED2Intensity from the selected slots, then powers the two selected LEDs. Does nothing
    ''' without objCont.
    ''' </summary>
    Public Sub RefreshLEDIntensity()
        If objCont IsNot Nothing Then
            objCont.SetLEDIntensity(CalveLor.clsInterconnect.LEDEnum.LED1, LEDarray(2).Intensity)
            objCont.SetLEDIntensity(CalveLor.clsInterconnect.LEDEnum.LED2, LEDarray(3).Intensity)
            objCont.SetLEDIntensity(CalveLor.clsInterconnect.LEDEnum.LED3, LEDarray(4).Intensity)
            objCont.SetLEDIntensity(CalveLor.clsInterconnect.LEDEnum.LED4, LEDarray(5).Intensity)
            objCont.SetLEDIntensity(CalveLor.clsInterconnect.LEDEnum.LED5, LEDarray(6).Intensity)
            objCont.SetLEDIntensity(CalveLor.clsInterconnect.LEDEnum.LED6, LEDarray(7).Intensity)
            objCont.SetLEDIntensity(CalveLor.clsInterconnect.LEDEnum.LED7, LEDarray(8).Intensity)
            objCont.SetLEDIntensity(CalveLor.clsInterconnect.LEDEnum.LED8, LEDarray(9).Intensity)
            objCont.SetLEDIntensity(CalveLor.clsInterconnect.LEDEnum.LED9, LEDarray(10).Intensity)
            objCont.SetLEDIntensity(CalveLor.clsInterconnect.LEDEnum.LED10, LEDarray(11).Intensity)

            If LED1 >= 2 Then
                LED1Intensity = LEDarray(LED1).Intensity
            End If
            If LED2 >= 2 Then
                LED2Intensity = LEDarray(LED2).Intensity
            End If

            Call PowerLEDs(LED1, LED2)
        End If
    End Sub

#Region "File Handling"

    ''' <summary>
    ''' write current values into the setup file. After changing any value - call this one first
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub WriteToSetupFile()

        Dim fName As String = ""

        Dim sEEID As Short
        Dim a As Short
        Dim def As Object
        Dim pName As String
        Dim xmlds As System.Data.DataSet
        Dim UPBAR As Boolean = (UpdateProgressBar IsNot Nothing)

        ' Loads the existing file first, so sections this method does not write, such as Probe
        ' Card Maintenance and Last Settings, survive the WriteXml at the end.
        fName = AppDataPath & "\" & ISITesterFile & ".XML"
        a = 1
        xmlds = initXMLDataSet()
        If System.IO.File.Exists(fName) Then xmlds.ReadXml(fName, Data.XmlReadMode.Auto)

        For Each pName In myFields
            a = a + 1
            def = CallByName(Me, pName, CallType.Get)
            setxmlitem(xmlds, "Tester Specific", pName, def)
            If UPBAR Then UpdateProgressBar.Value = 50 * a / myFields.Count
        Next

        ' When the Features 8 bit is set, myFieldsEE values and the vacuum delays go to the
        ' positioner EEPROM instead of the XML. myFields, slider, LED and vision data are still
        ' written to the XML below.
        If (objCont IsNot Nothing) AndAlso ((objCont.Features And 8) <> 0) Then
            For Each pName In myFieldsEE
                ' Names whose index is not above -1 are skipped and saved nowhere on this path.
                sEEID = objCont.BkBoard.PositionerEERPROM.FieldIDX(pName)

                Dim pObj As Object = CallByName(Me, pName, CallType.Get)
                Dim str As String
                ' Enums are stored as their integer text and Booleans through CLogic, so the text
                ' can be assigned back through CallByName on read; other values use ToString.
                If pObj.GetType().IsEnum Then
                    str = CInt(pObj)
                ElseIf pObj.GetType() Is GetType(Boolean) Then
                    str = CStr(CLogic(pObj))
                Else
                    str = pObj.ToString()
                End If

                ' EEPROM fields take at most 8 characters, so 1234.5678 is stored as 1234.567.
                If Len(str) > 8 Then str = Strings.Left(str, 8)


                If sEEID > -1 Then
                    objCont.BkBoard.PositionerEERPROM.EESetField(sEEID, str)
                End If

            Next pName

            ' The four vacuum delays occupy fixed fields 25 to 28, the same fields
            ' ReadFromSetupFile reads them from.
            For a = 0 To 3
                Dim pVal As String = CStr(lVacuumDelaysMS(a))
                If Len(pVal) > 8 Then pVal = Strings.Left(pVal, 8)
                objCont.BkBoard.PositionerEERPROM.EESetField(25 + a, pVal)
            Next a

            ' Field 21 first gets Features with the 16 bit cleared, then is rewritten with the bit
            ' set when OCREnable is True. On read, OCREnable comes from the 16 bit of Features.
            objCont.BkBoard.mainEEPROM.EESetField(21, Hex(objCont.Features And Not 16))
            If OCREnable Then objCont.BkBoard.mainEEPROM.EESetField(21, Hex(objCont.Features Or 16))

            If UPBAR Then UpdateProgressBar.Value = 10
            ' The main EEPROM is sent before the positioner EEPROM.
            objCont.BkBoard.mainEEPROM.EESend()

            If UPBAR Then UpdateProgressBar.Value = 20
            objCont.BkBoard.PositionerEERPROM.EESend()
        Else
            ' Without the EEPROM, the same values are written to the XML under Tester Specific.
            ' Camera, bump and hide-arm positions are also duplicated under SliderParams keys,
            ' which ReadFromSetupFile applies last.
            a = 0

            For Each pName In myFieldsEE
                def = CallByName(Me, pName, CallType.Get)
                setxmlitem(xmlds, "Tester Specific", pName, def)
                a = a + 1
                If UPBAR Then UpdateProgressBar.Value = 30 + 50 * a / myFieldsEE.Count
            Next

            setxmlitem(xmlds, "Tester Specific", "OCREnable", OCREnable)

            setxmlitem(xmlds, "SliderParams", "X Offset From Camera To Nozzle", NozzleCameraOffsetX)
            setxmlitem(xmlds, "SliderParams", "Y Offset From Camera To Nozzle", NozzleCameraOffsetY)
            setxmlitem(xmlds, "SliderParams", "Y W-Stage Bump Pos", OCRBumpY)
            setxmlitem(xmlds, "SliderParams", "Z W-Stage Bump Pos", OCRBumpZ)
            setxmlitem(xmlds, "SliderParams", "W-Stage OCR Bump Pos", OCRBumpW)
            setxmlitem(xmlds, "SliderParams", "Hide Arm X Pos", HideArmX)
            setxmlitem(xmlds, "SliderParams", "Hide Arm Y Pos", HideArmY)
            setxmlitem(xmlds, "SliderParams", "Hide Arm Z Pos", HideArmZ)


            ' The three VacuumSense bits are also saved as separate Booleans, which on read
            ' override the bits of VacuumSense.
            setxmlitem(xmlds, "Tester Specific", "HoldSensor", HoldSensor)
            setxmlitem(xmlds, "Tester Specific", "ProductionVacuumSense", ProductionVacuumSense)
            setxmlitem(xmlds, "Tester Specific", "ConfirmSuccessfulBlowOff", ConfirmSuccessfulBlowOff)


            For a = 0 To 3
                setxmlitem(xmlds, "VacuumDelays", "VacuumDelayMS" & a.ToString(), lVacuumDelaysMS(a))
                If UPBAR Then UpdateProgressBar.Value = 50 + 10 * (a / (UBound(lVacuumDelaysMS) + 1))
            Next
        End If

        'SLIDER PARAMS
        For a = 0 To SliderParams.Count - 1
            setxmlitem(xmlds, "SliderParams", SliderParams(a).pName, SliderParams(a).Value)
            setxmlitem(xmlds, "SliderParams Defaults", SliderParams(a).pName, SliderParams(a).Override)
            If UPBAR Then UpdateProgressBar.Value = 60 + 10 * (a / SliderParams.Count)
        Next

        ' All 12 LED slots are saved, as keys 0 to 11 for intensity and Name0 to Name11 for the
        ' name.
        For a = 0 To UBound(LEDarray)
            setxmlitem(xmlds, "LEDIntensity", CStr(a), LEDarray(a).Intensity)
            setxmlitem(xmlds, "LEDIntensity", "Name" & CStr(a), LEDarray(a).UserName)
            If UPBAR Then UpdateProgressBar.Value = 50 + 20 * a / (UBound(LEDarray) + 1)
        Next

        ' Keys carry the list index, such as "0 Corner" and "0 Target X" for the first model.
        For a = 0 To VisionModelList.Count - 1
            setxmlitem(xmlds, "VisionModelList", CStr(a) & " Corner", VisionModelList(a).Corner)
            setxmlitem(xmlds, "VisionModelList", CStr(a) & " Model #", VisionModelList(a).ModelNum)
            setxmlitem(xmlds, "VisionModelList", CStr(a) & " Target X", VisionModelList(a).Targ.X)
            setxmlitem(xmlds, "VisionModelList", CStr(a) & " Target Y", VisionModelList(a).Targ.Y)
            If UPBAR Then UpdateProgressBar.Value = 80 + 10 * (a / VisionModelList.Count)
        Next

        ' The running application's version is stamped on every full write.
        setxmlitem(xmlds, "AlveTec Version", "Major", My.Application.Info.Version.Major)
        setxmlitem(xmlds, "AlveTec Version", "Minor", My.Application.Info.Version.Minor)
        setxmlitem(xmlds, "AlveTec Version", "Revision", My.Application.Info.Version.Revision)
        xmlds.WriteXml(fName)
        If UPBAR = True Then UpdateProgressBar.Value = 100
    End Sub

    ''' <summary>
    ''' Loads in a fixed order: slider parameters and LEDs, then myFieldsEE from EEPROM or XML, then
    ''' myFields, then the LED1 and LED2 intensity override, probe card counts, vision models and
    ''' last-run status. Current values are passed to Getxmlitem as the fallback for each key.
    ''' </summary>
    Public Sub ReadFromSetupFile()
        ConvertINItoXML(AppDataPath, ISITesterFile, "INI", "XML", False)
        Dim a As Short
        Dim sEEID As Short
        Dim fName As String = AppDataPath & "\" & ISITesterFile & ".XML"
        Dim xmlds As System.Data.DataSet

        Try
            ' Suppresses the LED1 and LED2 setters' intensity copy while stored values load; the
            ' Finally block restores normal behaviour even after an error.
            Initializing = True

            ' A missing file is reported and logged, but reading goes on. ReadXml then throws on
            ' the missing file, the Catch ends the read, and the constructor defaults stay.
            If System.IO.File.Exists(fName) = False Then
                Dim msg As String = "Warning!" & vbCrLf & "Tester Configuration File was not found. All system parameters will be set to default." & vbCrLf & "Those values are not acceptable for normal BlazerX5 operation and can damage existing hardware." & vbCrLf & "Please restore the original file or realign the tester."
                gUserMSGBox(msg, MsgBoxStyle.Critical, ISITesterFile)
                CType(llDriver.GetHandle, CalveLor.Driver).HardwarePresentLog(objCont.Present, "AlveTec.XML was not found")
            End If
            xmlds = initXMLDataSet()
            xmlds.ReadXml(fName, Data.XmlReadMode.Auto)

            ' Starts at 2 so the RESERVED entries are never read; the bound of 16 relies on the 17
            ' entries built in the constructor.
            For a = 2 To 16
                SliderParams(a).Value = Getxmlitem(xmlds, "SliderParams", SliderParams(a).pName, SliderParams(a).Value)
                SliderParams(a).Override = Getxmlitem(xmlds, "SliderParams Defaults", SliderParams(a).pName, SliderParams(a).Override)
            Next

            For a = 0 To UBound(LEDarray)
                LEDarray(a).Intensity = Getxmlitem(xmlds, "LEDIntensity", CStr(a), LEDarray(a).Intensity)
                LEDarray(a).UserName = Getxmlitem(xmlds, "LEDIntensity", "Name" & CStr(a), LEDarray(a).UserName)
            Next

            ' EEPROM path. An Initialized value below 2 is treated as a good read; otherwise the
            ' user is warned and the hardware log notes it, but the fields are still read.
            If (objCont IsNot Nothing) AndAlso ((objCont.Features And 8) <> 0) Then
                objCont.BkBoard.PositionerEERPROM.EEReceive(False)
                If CInt(objCont.BkBoard.PositionerEERPROM.Initialized) < 2 Then
                    objCont.BkBoard.PositionerEERPROM.EEImageCopyReadToWrite()
                Else
                    gUserMSGBox("Positioner EEPROM is unreadable or corrupted.", MsgBoxStyle.Exclamation, ISITesterFile)
                    CType(llDriver.GetHandle, CalveLor.Driver).HardwarePresentLog(False, "Positioner EEPROM is unreadable or corrupted")
                End If

                ' Each field is assigned from its EEPROM text through CallByName. A failed
                ' assignment is reported, and the loop goes on with the next name.
                For Each pName As String In myFieldsEE
                    sEEID = objCont.BkBoard.PositionerEERPROM.FieldIDX(pName)

                    Try
                        If sEEID > -1 Then
                            CallByName(Me, pName, CallType.Let, objCont.BkBoard.PositionerEERPROM.EEGetField(sEEID))
                        End If

                    Catch exc As Exception
                        ExceptionHandler("ReadFromSetupFile ee", exc, ErrMODID)
                    End Try
                Next

                ' On this path OCREnable follows the 16 bit of the controller's Features.
                OCREnable = (objCont.Features And 16) <> 0

                For a = 0 To 3
                    lVacuumDelaysMS(a) = objCont.BkBoard.PositionerEERPROM.EEGetField(25 + a)
                Next a

            Else
                ' XML path: each member's current value is the fallback, and any failure leaves
                ' the member unchanged without a report.
                For Each pName As String In myFieldsEE
                    Try
                        Dim def1 As Object = CallByName(Me, pName, CallType.Get)
                        def1 = Getxmlitem(xmlds, "Tester Specific", pName, def1)
                        CallByName(Me, pName, CallType.Let, def1)

                    Catch
                    End Try
                Next pName

                ' Unlike the other keys, OCREnable falls back to False rather than to its current
                ' value.
                OCREnable = Getxmlitem(xmlds, "Tester Specific", "OCREnable", False)

                ' Read after the myFieldsEE loop, so these keys override the same members' Tester
                ' Specific values.
                NozzleCameraOffsetX = Getxmlitem(xmlds, "SliderParams", "X Offset From Camera To Nozzle", NozzleCameraOffsetX)
                NozzleCameraOffsetY = Getxmlitem(xmlds, "SliderParams", "Y Offset From Camera To Nozzle", NozzleCameraOffsetY)

                OCRBumpY = Getxmlitem(xmlds, "SliderParams", "Y W-Stage Bump Pos", OCRBumpY)
                OCRBumpZ = Getxmlitem(xmlds, "SliderParams", "Z W-Stage Bump Pos", OCRBumpZ)
                OCRBumpW = Getxmlitem(xmlds, "SliderParams", "W-Stage OCR Bump Pos", OCRBumpW)
                HideArmX = Getxmlitem(xmlds, "SliderParams", "Hide Arm X Pos", HideArmX)
                HideArmY = Getxmlitem(xmlds, "SliderParams", "Hide Arm Y Pos", HideArmY)
                HideArmZ = Getxmlitem(xmlds, "SliderParams", "Hide Arm Z Pos", HideArmZ)

                ' Applied after VacuumSense was loaded, so these three bits come from their own
                ' keys.
                HoldSensor = Getxmlitem(xmlds, "Tester Specific", "HoldSensor", HoldSensor)
                ProductionVacuumSense = Getxmlitem(xmlds, "Tester Specific", "ProductionVacuumSense", ProductionVacuumSense)
                ConfirmSuccessfulBlowOff = Getxmlitem(xmlds, "Tester Specific", "ConfirmSuccessfulBlowOff", ConfirmSuccessfulBlowOff)


                For a = 0 To 3
                    lVacuumDelaysMS(a) = Getxmlitem(xmlds, "VacuumDelays", "VacuumDelayMS" & a.ToString(), lVacuumDelaysMS(a))
                Next
            End If

            ' myFields is loaded on both paths, after the EEPROM or XML branch.
            For Each pName As String In myFields
                Try
                    Dim def1 As Object = CallByName(Me, pName, CallType.Get)
                    def1 = Getxmlitem(xmlds, "Tester Specific", pName, def1)
                    CallByName(Me, pName, CallType.Let, def1)

                Catch
                End Try
            Next pName


            ' Runs after every field is known. For example, LED1 = 3 with LED1Intensity = 70 sets
            ' LEDarray(3).Intensity to 70; a zero intensity leaves the slot as read.
            If LED1Intensity <> 0 And LED1 >= 2 Then LEDarray(LED1).Intensity = LED1Intensity
            If LED2Intensity <> 0 And LED2 >= 2 Then LEDarray(LED2).Intensity = LED2Intensity

            ' Reopens the file to load the Probe Card Maintenance section.
            RestoreProbeCardCounts()

            ' Targ is rebuilt as a whole because PointF is a structure returned by value from the
            ' property, so its X and Y cannot be set in place.
            For a = 0 To VisionModelList.Count - 1
                VisionModelList(a).Corner = Getxmlitem(xmlds, "VisionModelList", CStr(a) & " Corner", VisionModelList(a).Corner)
                VisionModelList(a).ModelNum = Getxmlitem(xmlds, "VisionModelList", CStr(a) & " Model #", VisionModelList(a).ModelNum)
                Dim x As Single = Getxmlitem(xmlds, "VisionModelList", CStr(a) & " Target X", VisionModelList(a).Targ.X)
                Dim y As Single = Getxmlitem(xmlds, "VisionModelList", CStr(a) & " Target Y", VisionModelList(a).Targ.Y)
                VisionModelList(a).Targ = New System.Drawing.PointF(x, y)
            Next
            ' Loads the shutdown flag and Last Settings last, while Initializing is still True.
            ReadLastRunStatus()

        Catch exc As Exception
            ExceptionHandler("ReadFromSetup", exc, ErrMODID)
        Finally
            Initializing = False
        End Try
    End Sub

    ''' <summary>
    ''' Changes memory only; SaveProbeCardCounts must follow for the reset to persist.
    ''' </summary>
    Public Sub ResetAllCounters()
        SliderCH0Counter = 0
        SliderCH1Counter = 0
        LastCheck = Now
    End Sub

    ''' <summary>
    ''' Falls back to 0 and the current time when keys are absent. ReadXml throws if the XML file
    ''' does not exist.
    ''' </summary>
    Public Sub RestoreProbeCardCounts()
        Dim fName As String = AppDataPath & "\" & ISITesterFile & ".XML"
        Dim xmlds As System.Data.DataSet
        xmlds = initXMLDataSet()
        xmlds.ReadXml(fName, Data.XmlReadMode.Auto)
        SliderCH0Counter = Getxmlitem(xmlds, "Probe Card Maintenance", "SliderCH0Counts", 0)
        SliderCH1Counter = Getxmlitem(xmlds, "Probe Card Maintenance", "SliderCH1Counts", 0)
        LastCheck = Getxmlitem(xmlds, "Probe Card Maintenance", "LastCheck", Now)
    End Sub

    ''' <summary>
    ''' Reads the whole file and writes it back with only this section changed. It needs the file to
    ''' exist and keeps all other settings.
    ''' </summary>
    Public Sub SaveProbeCardCounts()
        Dim fName As String = AppDataPath & "\" & ISITesterFile & ".XML"
        Dim xmlds As System.Data.DataSet
        xmlds = initXMLDataSet()
        xmlds.ReadXml(fName, Data.XmlReadMode.Auto)
        setxmlitem(xmlds, "Probe Card Maintenance", "SliderCH0Counts", SliderCH0Counter)
        setxmlitem(xmlds, "Probe Card Maintenance", "SliderCH1Counts", SliderCH1Counter)
        setxmlitem(xmlds, "Probe Card Maintenance", "LastCheck", LastCheck)
        xmlds.WriteXml(fName)

    End Sub

    ''' <summary>
    ''' Records the shutdown flag exactly as given, plus the last-used paths, sort choices and
    ''' window positions. TraySetup, BarSetup and SetupPath are also in myFields, so this method and
    ''' WriteToSetupFile both update those keys.
    ''' </summary>
    Public Sub WriteLastRunStatus(ByRef AbnormalShutdown As Boolean)
        Dim fName As String = AppDataPath & "\" & ISITesterFile & ".XML"
        Dim xmlds As System.Data.DataSet
        xmlds = initXMLDataSet()
        xmlds.ReadXml(fName, Data.XmlReadMode.Auto)

        setxmlitem(xmlds, "Tester Specific", "Improper Shutdown", AbnormalShutdown)
        setxmlitem(xmlds, "Tester Specific", "TraySetup", TraySetup)
        setxmlitem(xmlds, "Tester Specific", "BarSetup", BarSetup)
        setxmlitem(xmlds, "Tester Specific", "SetupPath", SetupPath)

        setxmlitem(xmlds, "Last Settings", "Bar Type", lDefaultSliderType)
        setxmlitem(xmlds, "Last Settings", "Sort Option", DefaultSortType)
        setxmlitem(xmlds, "Last Settings", "Sort Reclassify", DefaultSortReclassify)
        setxmlitem(xmlds, "Last Settings", "DefaultShowSliderMap", DefaultShowSliderMap)
        setxmlitem(xmlds, "Last Settings", "DefaultSortAskOperator", DefaultSortAskOperator)

        setxmlitem(xmlds, "Last Settings", "gfOpLeft", gfOperatorLeft)
        setxmlitem(xmlds, "Last Settings", "gfOpTop", gfOperatorTop)
        setxmlitem(xmlds, "Last Settings", "gfSliderMapTop", gfSliderMapTop)
        setxmlitem(xmlds, "Last Settings", "gfSliderMapLeft", gfSliderMapLeft)
        setxmlitem(xmlds, "Last Settings", "gfInputSNTop", gfInputSNTop)
        setxmlitem(xmlds, "Last Settings", "gfInputSNLeft", gfInputSNLeft)

        xmlds.WriteXml(fName)
    End Sub

    ''' <summary>
    ''' Counterpart of WriteLastRunStatus. Positions go through the gf setters, so a stored position
    ''' beyond 90 percent of the current screen is pulled back inside it.
    ''' </summary>
    Private Sub ReadLastRunStatus()
        Dim fName As String = AppDataPath & "\" & ISITesterFile & ".XML"
        Dim xmlds As System.Data.DataSet
        xmlds = initXMLDataSet()
        xmlds.ReadXml(fName, Data.XmlReadMode.Auto)

        lImproperShutDown = Getxmlitem(xmlds, "Tester Specific", "Improper Shutdown", False)
        lDefaultSliderType = Getxmlitem(xmlds, "Last Settings", "Bar Type", HeadType.DOWN)
        DefaultSortType = Getxmlitem(xmlds, "Last Settings", "Sort Option", 0)
        DefaultSortReclassify = Getxmlitem(xmlds, "Last Settings", "Sort Reclassify", False)
        DefaultSortAskOperator = Getxmlitem(xmlds, "Last Settings", "DefaultSortAskOperator", False)

        gfOperatorLeft = Getxmlitem(xmlds, "Last Settings", "gfOpLeft", 0)
        gfOperatorTop = Getxmlitem(xmlds, "Last Settings", "gfOpTop", 0)
        gfSliderMapLeft = Getxmlitem(xmlds, "Last Settings", "gfSliderMapLeft", 0)
        gfSliderMapTop = Getxmlitem(xmlds, "Last Settings", "gfSliderMapTop", 0)

        DefaultShowSliderMap = Getxmlitem(xmlds, "Last Settings", "DefaultShowSliderMap", 0)

        gfInputSNTop = Getxmlitem(xmlds, "Last Settings", "gfInputSNTop", 0)
        gfInputSNLeft = Getxmlitem(xmlds, "Last Settings", "gfInputSNLeft", 0)

    End Sub

    ''' <summary>
    ''' When GlobalMeasUnits differs from MeasUnits, scales every slider value and default by 25.4.
    ''' It converts to inches rounded to 2 decimals when GlobalMeasUnits is 1, otherwise to metric
    ''' whole numbers. For example, 150 becomes 5.91, and 5.91 converted back gives 150.114, rounded
    ''' to 150. MeasUnits itself is not changed here.
    ''' </summary>
    Public Sub ConvertUnitsinArrays()
        If GlobalMeasUnits <> MeasUnits Then
            Try
                Dim s As Short
                Dim m As Single, r As Short

                If GlobalMeasUnits = 1 Then
                    m = 1 / 25.4 'inch
                    r = 2
                Else
                    m = 25.4 'Metric
                    r = 0
                End If

                For s = 0 To SliderParams.Count - 1
                    SliderParams(s).Value = Math.Round(m * SliderParams(s).Value, r)
                    ' Uses the SliderParams index on defSliderParams, so the two lists must have
                    ' the same length.
                    defSliderParams(s).Value = Math.Round(m * defSliderParams(s).Value, r)
                Next s

            Catch exc As Exception
                ExceptionHandler("ConvertUnitsinArrays", exc, ErrMODID)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' OCR needs bit 4 of VideoLicenses. Without it the user is told and OCREnable is turned off in
    ''' memory only, until a WriteToSetupFile stores it.
    ''' </summary>
    Public Sub CheckLicenses(ByVal VideoLicenses As Integer)
        If OCREnable And ((VideoLicenses And 4) = 0) Then
            gUserMSGBox("You video driver does not support OCR. OCR Option will be disabled", MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, ISITesterFile)
            OCREnable = False
        End If

    End Sub

    ''' <summary>
    ''' Builds two 12-bit masks from LEDarray indexes, one bit per LED at position index minus 2. pw
    ''' has the selected LEDs set, and pwntr has every other bit of &amp;HFFF. For example, indexes
    ''' 2 and 3 give pw = 3 and pwntr = &amp;HFFC, and an index below 2 adds no bit. The parameters
    ''' shadow the LED1 and LED2 properties.
    ''' </summary>
    Public Sub PowerLEDs(ByVal LED1 As Short, ByVal LED2 As Short)
        Dim pw As Integer
        Dim pwntr As Integer
        pw = 0
        pwntr = &HFFF

        ' Stored even when there is no controller, so PowerLEDsCurrent reports the latest
        ' selection.
        mvarPowerLEDCurrent(0) = LED1
        mvarPowerLEDCurrent(1) = LED2

        If LED1 >= 2 Then
            pw = pw Or (1 << (LED1 - 2))
            pwntr = pwntr And Not (1 << (LED1 - 2))
        End If

        If LED2 >= 2 Then
            pw = pw Or 1 << (LED2 - 2)
            pwntr = pwntr And Not (1 << (LED2 - 2))
        End If

        If objCont IsNot Nothing Then
            objCont.PowerLED(pw, pwntr)
        End If
    End Sub

#End Region 'File Handling

#End Region 'Methods:Sub & Functions

End Class 'clsTester
