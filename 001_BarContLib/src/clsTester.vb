' Holds the tester's configuration in one object: user settings, settings that can live in the
' positioner EEPROM, LED intensities and names, test outcome labels, last-used bar settings, form
' positions and probe card maintenance counters. The constructor sets the LED and outcome
' defaults, then calls InitFields, which fills the two field-name lists and sets default values.
' Unless SkipReadingFromISITester is set, it then calls ReadFromSetupFile to overwrite those
' defaults from AppDataPath\ISITester.XML, and finally calls RefreshLEDIntensity to push the LED
' state to objCont. Persistence works by reflection: CallByName reads and writes each member named
' in myFields or myFieldsEE. The myFieldsEE names go to the positioner EEPROM when bit 8 of
' objCont.Features is set, and to the XML "Tester Specific" section otherwise.
#Region "Imports"
Imports System.Math
Imports System.Diagnostics.Debug
Imports System.Threading
Imports System.Windows.Forms
Imports PreampBaseNET
Imports ISIServdotNet
Imports System.Reflection
Imports CalveLor.clsController
Imports Quasi97.ADOUtils
#End Region
Public Class clsTester
#Region "FIelds"
    ''' <summary>
    ''' Names of members saved to and loaded from the XML "Tester Specific" section through
    ''' CallByName. Each string must match a public field or property. On load, a bad name is
    ''' swallowed by the per-field Catch. On save, it raises an exception out of WriteToSetupFile.
    ''' </summary>
    Public myFields As New List(Of String)
    ''' <summary>
    ''' Names of members that go to the positioner EEPROM when bit 8 of objCont.Features is set, and
    ''' to the XML "Tester Specific" section otherwise. EEPROM values are written as strings cut to
    ''' 8 characters, so every member named here must survive that round trip.
    ''' </summary>
    Public myFieldsEE As New List(Of String)
#Region "Video"
    Public ApplyOCRtoCurrentED As Boolean    ' apply ocr or not
    Public OCRPixelPos As Double             'for r/w> measurements
    Public DBYProbeOffset As Single
#End Region
#Region "UI Parameters"
    Public SetupPath As String = ""
    Public VideoShortcutOn As Windows.Forms.Keys
    Public VideoShortCutOff As Windows.Forms.Keys
    Public fMainSCut As Windows.Forms.Keys
    Public VacuumWait As Short
    Public LogNAForUntestedHeads As Short
#End Region
#Region "Flags"
    Public RepeatabilityReprobeOption As Short
    Public XBarPickupOffset As Single
    Public ShowAlignMenuonStartup As Short  'if 1 then yes, if zero, don't check...
    Public CorrectYPosition As Boolean
    Public RestoreTrayMapOption As Short
#End Region
#End Region
#Region "Constants"
    ''' <summary>
    ''' Set to True only as the last step of the constructor, so it stays False if anything before
    ''' it throws and the exception is caught.
    ''' </summary>
    Dim ClassInitialized As Boolean
    Public StepNSliders As Short  'Number of sliders for the StepN sequence
    Public SkipConfirmAlignDialog As Boolean
    Private Const ErrModID As String = "clsTester:"
#End Region
#Region "Variables"
    Private lArmTilt As Double
    Public MaxBarShift As Single     'This number (set by the user) defines the limit for the shift of the bar during Pickup sequence.
    Public HoldSensor As Short
    Public FocusStartPos As Single   'focus variable starting position (in terms of motor positions which translates to Z)
    Public ZHInc As Single           'Holding height actual adjustment (increment per step).
    Public ZHMin As Single           'Holding height adjustment min
    Public ZHMax As Single           'Holding height adjustment max
    Public VerifyCredence As Short      '1=never, 2=no limit, 3= use VerInterval/Freq
    Public VerInterval As Short
    Public VerFreqVar As FreqEnum
    Public EnableProbeCardMaintenance As Boolean  'extends PCAction, adds "Require verification optins"
    Public PCAction As Short         'In case of PC timeout UI has SliderIdx.Add 1 if(NOT VerifyCredence(SliderIdx)
    Public SlidersToTry As Short     'if probecards repeatability test fails, this is the number of sliders to try reprobing.
    Public ParameterString As String = ""  'Paremeters for Alarm Program.
    Public WarningMessage As String = ""  'Additional warning message.
    Public ResMin As Short           'Minimal boundary for probe cards resistance.
    Public ResMax As Short           'Maximum boundary for probe cards resistance.
    Public ContactResMin As Double   'Minimal boundary for resistance measured at visual contact.
    Public ContactResMax As Double   'maximum boundary for resistance measured at visual contact.
    Public OCRChannel As Short       'LED Number for OCR. which LED is  used for OCR. can be 3,6 or 7. set by main EE.-->secondary EE
    Public OperatorWindowTimeOut As Integer     'Automatic time-out in sec (negative if no timeout)
    Public SkipHeadOnMiscontact As Short  'if 1, then Montior + Probes alarms will cause the head to be skipped automatically.
    Public TechPassword As String = ""
    Public ProtectMenuPassword As String = ""
    Public OCRLED As Short
    Public RefocusOCR As Short
    Public RefocusAmplitude As Short
    Public RefocusStep As Short
    Public EdgeDetectSelection As EdgeDetectSE
    Public EDWindowSize As Single
    Public EDYPosition As Single
    Public EDAcceptScore As Double  ' 0-100, if edge module returns score above this value, edge data is accepted otherwise - rejected
    Public EdgeMarker As String = "" 'A string for edge marker
    Public ReturnERYPos As Single
    Public NormalOCRPos As Double
    ''' <summary>
    ''' The three counters below and LastCheck form the probe card maintenance state.
    ''' RestoreProbeCardCounts loads them, SaveProbeCardCounts stores them, and ResetAllCounters
    ''' zeroes them in memory only.
    ''' </summary>
    Public SliderCounter As Integer
    Public BarCounter As Integer
    Public TrayCounter As Integer
    Public LastCheck As DateTime
    ''' <summary>
    ''' The last bar length and type are persisted in the "Last Settings" section by
    ''' WriteLastRunStatus and restored by ReadLastRunStatus. The constructor starts them at 0 and
    ''' HeadType.DOWN.
    ''' </summary>
    Public lDefaultBarLength As Short
    Public lDefaultBarType As clsBar.HeadType
    Public DefaultShowSliderMap As Short
    Public MoveToHoldingHeightForER As Short    ' -1=use full Z travel to move back, 1-move to holding height first, 0-don't move
    Public StressProbeCardPresent As Boolean '  If true after clean probe card, run stress test for detection shaky probe
    Public StressProbeYPos As Single    'Y Position where stress probe card is located
    Public StressProbeZPos As Single    'Z Position where stress probe card is located - not used for now. Use holding height
    Public StressProbeZHeight As Single             ' Z height to measure resistance while making stress probe
    Public StressProbeSafetyMargin As Single    ' Do not move too far above stress probe card
    Public MechanicalSettlingTimeMS As Single   'The time in which head oscillations decays. Full reprobe will be performed after this time
    Public StressProbeHeightY As Single     'Height when stress test should be run. Full reprobing will be performed in the first Y position is reached on the way back.
    Public FirstEdge As Short  '-1 if 2DB first edge is to the right (+X)
    Public LED1Intensity As Double
    Public LED2Intensity As Double
    Public OCREnable As Boolean
    ''' <summary>
    ''' The constructor fills this list with 14 entries: four named outcomes followed by ten
    ''' numbered ones. The list index becomes the XML key suffix ("UserName 3", "Auto 3"), so the
    ''' order must not change between a save and a later load.
    ''' </summary>
    Public TestOutcomes As New List(Of tOutcomeItem)
    ''' <summary>
    ''' True only while ReadFromSetupFile runs. It is cleared after that method's Try block, so it
    ''' also resets when the read fails partway.
    ''' </summary>
    Private Initializing As Boolean
    Public OPADebug As Boolean
    Public OPAScreenshots As Boolean
    Public OPAFailAction As OPAFailAct
    Public PadSeekSkipdistance As Single
    Public PxAlignDetectMethod As ePXDetectMethod
    Public lPxAlignMaxOffset As Single
#End Region
#Region "Properties"
    Public Property OPASettleTimems As Single = 0
    Public Property obsolete As String = ""
    Private _opaledintensity As Single = 0
    ''' <summary>
    ''' The setter ignores any value outside 0..100 and keeps the previous one. For example, a
    ''' stored 150 leaves the intensity at its current value, which starts at 0.
    ''' </summary>
    Public Property OPALEDIntensity As Single
        Get
            Return _opaledintensity
        End Get
        Set(value As Single)
            If value >= 0 And value <= 100 Then
                _opaledintensity = value
            End If
        End Set
    End Property
    Public Property OPAEnable As Boolean = False
    ''' <summary>
    ''' Reflects the "Improper Shutdown" flag that ReadLastRunStatus loads. Before the setup file
    ''' has been read, lImproperShutDown is False, so this returns True.
    ''' </summary>
    Public ReadOnly Property LastRunExitNormal As Boolean
        Get
            Return Not lImproperShutDown
        End Get
    End Property

#Region "EE level Variables"
    Private lImproperShutDown As Boolean
    ''' <summary>
    ''' The setter turns 0 into 50 and passes every other value through, negative values included.
    ''' ReadFromSetupFile assigns through this setter via CallByName, so a stored 0 also loads as
    ''' 50.
    ''' </summary>
    Public Property PxAlignMaxOffset() As Single
        Get
            Return lPxAlignMaxOffset
        End Get
        Set(ByVal value As Single)
            If value = 0 Then
                value = 50
            End If
            lPxAlignMaxOffset = value
        End Set
    End Property
    Public Property PadSeekMaxOffs() As Single = 0
    Public Property PadSeekYStep() As Single = 0
    Public Property LED1() As Short = 0
    Public Property LED2() As Short
    ''' <summary>
    ''' A value is accepted only when its magnitude is strictly between 0 and 20; anything else
    ''' becomes 1. For example, -5 and 19.9 are kept, while 0, 20 and 25 all become 1. InitFields
    ''' also assigns through this setter.
    ''' </summary>
    Public Property Bias() As Double
        Get
            Return lBias
        End Get
        Set(ByVal value As Double)
            If System.Math.Abs(CDbl(value)) > 0 And System.Math.Abs(CDbl(value)) < 20 Then
                lBias = value
            Else
                lBias = 1
            End If
        End Set
    End Property
    Public Property MeasUnits As Byte = 0     'Configurable measurement Units....
#End Region
#Region "LED management"
    ''' <summary>
    ''' Default indexed property keyed by LEDReg, whose byte value is the LEDarray index: OCRCam
    ''' reads LEDarray(3). The setter caps values above 100 at 100 but sets no lower limit. It
    ''' stores the value and then sends it to objCont at once, so unlike RefreshLEDIntensity it
    ''' needs objCont to exist.
    ''' </summary>
    Default Public Property LEDIntensity(ByVal chan As LEDReg) As Single
        Get
            Return LEDarray(chan).Intensity
        End Get
        Set(value As Single)
            If value > 100 Then
                value = 100
            End If
            LEDarray(CShort(chan)).Intensity = value
            objCont.SetLEDIntensity(chan, LEDarray(chan).Intensity)
        End Set
    End Property
#End Region
    ''' <summary>
    ''' A value whose magnitude exceeds 1500 shows a message box and leaves the previous tilt in
    ''' place. Loads from the EEPROM or XML go through this setter, so a bad stored tilt raises the
    ''' message during startup and is not applied.
    ''' </summary>
    Public Property ArmTilt() As Double
        Get
            Return lArmTilt
        End Get
        Set(ByVal value As Double)
            If Abs(value) > 1500 Then
                gUserMSGBox("Arm tilt " & value & " exceeds the limit of 1500, and should not be used." & _
                    " Please realign the arm.", vbOKOnly, "Barcont")
            Else
                lArmTilt = value
            End If
        End Set
    End Property
#Region "form positions"
    '******************************************************************************
    'form locations
    '******************************************************************************
    'fOp 
    Private fopTop As Integer
    Private fopLeft As Integer
    Private fiSNTop As Integer
    Private fisnLeft As Integer
    Private fsMTop As Integer
    Private fSMLeft As Integer
    ''' <summary>
    ''' The six form-position properties below all clamp the same way. Negative values become 0, and
    ''' values above 90% of the primary screen's height (for tops) or width (for lefts) are capped
    ''' there. On a 1080-pixel-high screen, for example, a top of 1000 is stored as 972.
    ''' </summary>
    Public Property tfoptop As Integer
        Get
            Return fopTop
        End Get
        Set(ByVal value As Integer)
            If value < 0 Then value = 0
            If value > 0.9 * Screen.PrimaryScreen.Bounds.Height Then value = 0.9 * Screen.PrimaryScreen.Bounds.Height
            fopTop = value
        End Set
    End Property
    Public Property tfopleft As Integer
        Get
            Return fopLeft
        End Get
        Set(ByVal value As Integer)
            If value < 0 Then value = 0
            If value > 0.9 * Screen.PrimaryScreen.Bounds.Width Then value = 0.9 * Screen.PrimaryScreen.Bounds.Width
            fopLeft = value
        End Set
    End Property
    Public Property tfisntop As Integer
        Get
            Return fiSNTop
        End Get
        Set(ByVal value As Integer)
            If value < 0 Then value = 0
            If value > 0.9 * Screen.PrimaryScreen.Bounds.Height Then value = 0.9 * Screen.PrimaryScreen.Bounds.Height
            fiSNTop = value
        End Set
    End Property
    Public Property tfisnleft As Integer
        Get
            Return fisnLeft
        End Get
        Set(ByVal value As Integer)
            If value < 0 Then value = 0
            If value > 0.9 * Screen.PrimaryScreen.Bounds.Width Then value = 0.9 * Screen.PrimaryScreen.Bounds.Width
            fisnLeft = value
        End Set
    End Property
    Public Property tfsmtop As Integer
        Get
            Return fsMTop
        End Get
        Set(ByVal value As Integer)
            If value < 0 Then value = 0
            If value > 0.9 * Screen.PrimaryScreen.Bounds.Height Then value = 0.9 * Screen.PrimaryScreen.Bounds.Height
            fsMTop = value
        End Set
    End Property
    Public Property tfsmLeft As Integer
        Get
            Return fSMLeft
        End Get
        Set(ByVal value As Integer)
            If value < 0 Then value = 0
            If value > 0.9 * Screen.PrimaryScreen.Bounds.Width Then value = 0.9 * Screen.PrimaryScreen.Bounds.Width
            fSMLeft = value
        End Set
    End Property
#End Region
#Region "Other variables"
    Public LoadTraysXPosition As Single
    Public ERMoveBack As Single
    Public Find1ContactStepSize As Single
    Public Find1ContactMaxDistance As Single
    Public ZeroPointOffset As Single    ' niCoarseMinPosition is 1000 by default. But after calibration the computer will
    ' know the offset of motor encoder 0 since there might be a residual mechanical
    ' seperation between 0 point and min HW limit position.
    Public OCRDelay As Short        'OCR Lamp delay is ms after OCR LEF is pulled
    ''' <summary>
    ''' Base name of the setup file. Every persistence method in this class builds AppDataPath &amp;
    ''' "\ISITester.XML" from it.
    ''' </summary>
    Friend Const ISITesterFile As String = "ISITester"
    Public ZOffsetForBarOffsetAdjust As Single
    Public ZOffsetForProbeAlign As Single
    Public ReprobeSliderIfFailed As Short
    Public TraySetup As String = ""
    Public BarSetup As String = ""
    Public ProbeHeightY As Single
    Public ProbesAvailable As Short
    Public MaxResistanceVariation As Double
    Public VisionROIX1 As Short
    Public VisionROIY1 As Short
    Public VisionROIX2 As Short
    Public VisionROIY2 As Short
    Public OPAVideoChan As Short
    Public OPAdY As Single
    Public OPAdX As Single
    Public OPAZPosition As Single
    ''' <summary>
    ''' The same -1.6 default is set again in InitFields, so the value survives a later call to
    ''' InitFields.
    ''' </summary>
    Public OPAumScale As Double = -1.6
    Public OPANumSliders As Short
    Public OPAAssumeNextSlider As Boolean
    Public OPAMaxShift As Single
    Public OCROFASequence As Short
    Public OPALED As Short
    Public OPASliderNumbers As String
    Public LzOCR As Single
    Public LzProbes As Single
    Public PxTargetY As Single
    Public PxAlignChan As Short
    Public AutoProbeAlign As Byte
    Public PxLEDPower As Short
    Public ProbeAlignScale As Single
    Public PXMinScore As Short
#End Region
#Region "Variables"
    ''' <summary>
    ''' MeasType is persisted through myFields. Because the enum's underlying type is Byte, the
    ''' stored value is its numeric position, starting at Reader2Pt = 0.
    ''' </summary>
    Public Enum MeasTypeE As Byte
        Reader2Pt
        Reader4Pt
        Writer2Pt
        DFH2PT
        ELGA2PT
        ELGB2PT
    End Enum
    Public MeasType As MeasTypeE
    Private lBias As Double
#End Region
#Region "Constants"
    Private Enum MirrorEnum As Byte
        Horizontal = 1
        Vertical = 2
    End Enum
    ''' <summary>
    ''' Values are stored numerically: the EEPROM path writes CInt of the enum. CheckLicenses forces
    ''' Ed back to ER when the video driver lacks the Edge Detect license bit.
    ''' </summary>
    Public Enum EdgeDetectSE As Byte
        ER = 0
        Ed = 1
        OCR = 2
        DoubleER = 3
        DoubleERBefore = 4
        DoubleERCond = 5
    End Enum
    ''' <summary>
    ''' Two slots, 0 and 1, holding the LED numbers most recently passed to PowerLEDs.
    ''' PowerLEDsCurrent reads them back.
    ''' </summary>
    Private mvarPowerLEDCurrent(1) As Short
    Public Enum PCActionEnum As Byte   ' all of these are obsolete
        CreateFile = 1
        RunApp = 2
    End Enum
    ''' <summary>
    ''' Unit for VerFreqVar, which is stored by its byte value through myFields.
    ''' </summary>
    Public Enum FreqEnum As Byte
        Sliders = 0
        Bars = 1
        Trays = 2
        Minutes = 3
        Hours = 4
        Days = 5
        Months = 6
    End Enum
    Public Enum OPAFailAct As Byte
        opaResume = 0
        opaAbort = 1
        opaOperator = 2
    End Enum
    Public Enum ePXDetectMethod As Byte
        maxrow = 0
        ScanFirst = 1
        twoPtScan = 2
    End Enum
    ''' <summary>
    ''' OCROFASequence values, in the order of frmEdgeReference's sequence list.
    ''' </summary>
    Public Enum OCROFA As Short
        OCRFirst = 0
    End Enum
    ''' <summary>
    ''' HoldSensor values, in the order of frmTester's hold sensor list.
    ''' </summary>
    Public Enum OPADevice As Short
        TRAY_LOOP = 2
    End Enum
#End Region
#Region "Indexers and arrays"
    Public OCRLedIntensity As Single
    ''' <summary>
    ''' Indexes LEDarray directly, so any index outside 0..11 throws IndexOutOfRangeException.
    ''' </summary>
    Public Property LEDName(ByVal LEDIndex As Short) As String
        Get
            Return LEDarray(LEDIndex).UserName
        End Get
        Set(ByVal Value As String)
            LEDarray(LEDIndex).UserName = Value
        End Set
    End Property
    ''' <summary>
    ''' Twelve slots, 0..11, indexed by LEDReg values. Slots 0 and 1 have no LEDReg member and are
    ''' never sent to the controller. They still take part in the XML save and load loops under keys
    ''' "0", "1", "Name0" and "Name1".
    ''' </summary>
    Private LEDarray(11) As LED
    ''' <summary>
    ''' A value-type structure. Code changes fields in place through the array element
    ''' (LEDarray(i).Intensity = ...), which updates the stored element rather than a copy.
    ''' </summary>
    Private Structure LED
        Dim Intensity As Single
        Dim UserName As String
    End Structure
    ''' <summary>
    ''' Each value is both the LEDarray index and the channel number passed to
    ''' objCont.SetLEDIntensity.
    ''' </summary>
    Public Enum LEDReg As Byte
        AlignCAM = 2
        OCRCam = 3
        SPARE = 4
        Nozzle = 5
        OCRLEFT = 6
        OCRRight = 7
        LED7 = 8
        LED8 = 9
        LED9 = 10
        LED10 = 11
    End Enum
#End Region
#End Region
#Region "Methods"
    ' to be used to set leds
    Public Sub RefreshLEDIntensity()
        ' Returns quietly when there is no controller, so the constructor can call it without
        ' hardware. Otherwise it sends all ten LEDReg channels and then applies the LED1/LED2
        ' power selection.
        If objCont Is Nothing Then Exit Sub
        With objCont
            .SetLEDIntensity(LEDReg.AlignCAM, LEDarray(LEDReg.AlignCAM).Intensity)
            .SetLEDIntensity(LEDReg.OCRCam, LEDarray(LEDReg.OCRCam).Intensity)
            .SetLEDIntensity(LEDReg.OCRLEFT, LEDarray(LEDReg.OCRLEFT).Intensity)
            .SetLEDIntensity(LEDReg.OCRRight, LEDarray(LEDReg.OCRRight).Intensity)
            .SetLEDIntensity(LEDReg.Nozzle, LEDarray(LEDReg.Nozzle).Intensity)
            .SetLEDIntensity(LEDReg.SPARE, LEDarray(LEDReg.SPARE).Intensity)
            .SetLEDIntensity(LEDReg.LED7, LEDarray(LEDReg.LED7).Intensity)
            .SetLEDIntensity(LEDReg.LED8, LEDarray(LEDReg.LED8).Intensity)
            .SetLEDIntensity(LEDReg.LED9, LEDarray(LEDReg.LED9).Intensity)
            .SetLEDIntensity(LEDReg.LED10, LEDarray(LEDReg.LED10).Intensity)
            ' Passes the current LED1 and LED2 property values: 2 and 3 from InitFields, unless
            ' the setup file or EEPROM supplied others.
            PowerLEDs(LED1, LED2)
        End With
    End Sub
    ''' <summary>
    ''' Rebuilds both name lists and resets every listed member to its default. Calling it after
    ''' ReadFromSetupFile would overwrite the loaded values, which is why the constructor calls it
    ''' first. Bias, PxAlignMaxOffset and ArmTilt are assigned through their setters here, so their
    ''' checks apply to the defaults too.
    ''' </summary>
    Public Sub InitFields()
        With myFields
            .Clear()
            .Add("VideoShortCutOn")
            .Add("VideoShortCutOff")
            .Add("fMainSCut")
            .Add("SetupPath")
            .Add("SkipConfirmAlignDialog")
            .Add("BarSetup")
            .Add("TraySetup")
            .Add("XBarPickupOffset")
            .Add("Find1ContactStepSize")
            .Add("Find1ContactMaxDistance")
            .Add("MaxResistanceVariation")
            .Add("Bias")
            .Add("MeasType")
            .Add("ReprobeSliderIfFailed")
            .Add("RepeatabilityReprobeOption")
            .Add("TechPassword")
            .Add("ProtectMenuPassword")
            .Add("ZHInc")
            .Add("ZHMin")
            .Add("ZHMax")
            .Add("VerifyCredence")
            .Add("VerInterval")
            .Add("VerFreqVar")
            .Add("EnableProbeCardMaintenance")
            .Add("PCAction")
            .Add("SlidersToTry")
            .Add("ParameterString")
            .Add("WarningMessage")
            .Add("ResMin")
            .Add("ResMax")
            .Add("ContactResMin")
            .Add("ContactResMax")
            .Add("OperatorWindowTimeOut")
            .Add("SkipHeadOnMiscontact")
            .Add("LogNAForUntestedHeads")
            .Add("MoveToHoldingHeightForER")
            .Add("RestoreTrayMapOption")
            .Add("ShowAlignMenuonStartup")
            .Add("MaxBarShift")
            .Add("EDAcceptScore")
            .Add("EdgeMarker")
            .Add("PadSeekYStep")
            .Add("PadSeekMaxOffs")
            .Add("PadSeekSkipdistance")
            .Add("StepNSliders")
            .Add("VisionROIX1")
            .Add("VisionROIY1")
            .Add("VisionROIX2")
            .Add("VisionROIY2")
            .Add("OPANumSliders")
            .Add("OPAAssumeNextSlider")
            .Add("OPAMaxShift")
            .Add("OPALED")
            .Add("OPAFailAction")
            .Add("OPASliderNumbers")
            .Add("OPALEDIntensity")
            .Add("OPASettleTimems")
            .Add("OCRPixelPos")
            .Add("OCRLED")
            .Add("ApplyOCRtoCurrentED")
            .Add("OCROFASequence")
            .Add("RefocusOCR")
            .Add("RefocusAmplitude")
            .Add("RefocusStep")
            .Add("PxLEDPower")
            .Add("PxMinScore")
            .Add("OCRLedIntensity")
            .Add("PxAlignDetectMethod")
            .Add("PxAlignMaxOffset")
        End With
        SetupPath = DocPath
        VideoShortcutOn = Keys.F1
        VideoShortCutOff = Keys.F2
        fMainSCut = Keys.F3
        BarSetup = AppDataPath & "\Generic.stpx"
        TraySetup = AppDataPath & "\default.tryx"
        XBarPickupOffset = 150
        Find1ContactStepSize = 10
        Find1ContactMaxDistance = 50
        MaxResistanceVariation = 10
        MeasType = MeasTypeE.Reader2Pt
        Bias = 1
        MaxBarShift = 700
        ZHInc = 20
        ZHMin = 50
        ZHMax = 200
        VerifyCredence = 1
        VerInterval = 5
        VerFreqVar = FreqEnum.Sliders
        EnableProbeCardMaintenance = False
        PCAction = 0
        SlidersToTry = 3
        WarningMessage = "Call Engineer"
        ParameterString = ""
        ResMin = 10
        ResMax = 80
        ContactResMin = 1
        ContactResMax = 5
        SkipHeadOnMiscontact = 1
        OperatorWindowTimeOut = -1
        LogNAForUntestedHeads = 0
        ReprobeSliderIfFailed = 0
        MoveToHoldingHeightForER = 0
        RestoreTrayMapOption = 0
        ShowAlignMenuonStartup = 1
        EDAcceptScore = 99
        EdgeMarker = ""
        PadSeekYStep = 5
        PadSeekMaxOffs = 60
        PadSeekSkipdistance = 0
        StepNSliders = 2
        OPANumSliders = 1
        OPAAssumeNextSlider = True
        OPASliderNumbers = "40"
        OPAMaxShift = 50        'um
        OPAFailAction = clsTester.OPAFailAct.opaResume
        RefocusOCR = 0
        RefocusAmplitude = 200
        RefocusStep = 5
        PXMinScore = 50
        PxAlignMaxOffset = 50
        ' Second list: members whose home is the positioner EEPROM when bit 8 of objCont.Features
        ' is set. The defaults that follow are used when neither the EEPROM nor the XML supplies a
        ' value.
        myFieldsEE.Clear()
        myFieldsEE.Add("VacuumWait")
        myFieldsEE.Add("LoadTraysXPosition")
        myFieldsEE.Add("EdgeDetectSelection")
        myFieldsEE.Add("ERMoveBack")
        myFieldsEE.Add("ReturnERYPos")
        myFieldsEE.Add("EDYPosition")
        myFieldsEE.Add("EDWindowSize")
        myFieldsEE.Add("OCRChannel")
        myFieldsEE.Add("NormalOCRPos")
        myFieldsEE.Add("ArmTilt")
        myFieldsEE.Add("ProbeHeightY")
        myFieldsEE.Add("StressProbeCardPresent")
        myFieldsEE.Add("StressProbeYPos")
        myFieldsEE.Add("StressProbeZPos")
        myFieldsEE.Add("StressProbeZHeight")
        myFieldsEE.Add("StressProbeSafetyMargin")
        myFieldsEE.Add("MechanicalSettlingTimeMS")
        myFieldsEE.Add("StressProbeHeightY")
        myFieldsEE.Add("ZeroPointOffset")
        myFieldsEE.Add("ZOffsetForProbeAlign")
        myFieldsEE.Add("OCRDelay")
        myFieldsEE.Add("LED1")
        myFieldsEE.Add("LED2")
        myFieldsEE.Add("FirstEdge")
        myFieldsEE.Add("HoldSensor")
        myFieldsEE.Add("ProbesAvailable")
        myFieldsEE.Add("LED1Intensity")
        myFieldsEE.Add("LED2Intensity")
        myFieldsEE.Add("DBYProbeOffset")
        myFieldsEE.Add("OPAVideoChan")
        myFieldsEE.Add("OPAumScale")
        myFieldsEE.Add("OPAZPosition")
        myFieldsEE.Add("OPAEnable")
        myFieldsEE.Add("CorrectYPosition")
        myFieldsEE.Add("LzOCR")
        myFieldsEE.Add("LzProbes")
        myFieldsEE.Add("PxTargetY")
        myFieldsEE.Add("AutoProbeAlign")
        myFieldsEE.Add("ProbeAlignScale")
        myFieldsEE.Add("PxAlignChan")
        myFieldsEE.Add("OPAdY")
        myFieldsEE.Add("OPAdx")
        LoadTraysXPosition = 0
        VacuumWait = 150
        ReturnERYPos = 0
        ArmTilt = 0
        ProbeHeightY = 0
        ERMoveBack = 3000
        ZOffsetForProbeAlign = 400
        StressProbeCardPresent = False
        StressProbeYPos = 115000
        StressProbeZPos = 0
        StressProbeZHeight = 60
        StressProbeSafetyMargin = 5000
        MechanicalSettlingTimeMS = 0
        StressProbeHeightY = 0
        NormalOCRPos = 320
        EdgeDetectSelection = EdgeDetectSE.ER
        EDWindowSize = 0
        EDYPosition = 0
        OCRChannel = 2
        ZeroPointOffset = 1000
        OCRDelay = 200
        LED1 = 2
        LED2 = 3
        FirstEdge = 0
        HoldSensor = 2
        ProbesAvailable = 3
        LED1Intensity = 0
        LED2Intensity = 0
        DBYProbeOffset = 0
        OPAVideoChan = 2
        OPAumScale = -1.6
        OPAZPosition = 0
        ProbeAlignScale = 1
        OPAdX = 0
        OPAdY = 0
    End Sub
    ''' <summary>
    ''' Order matters here: LED defaults and the outcome list must exist before ReadFromSetupFile
    ''' loops over them. InitFields must run before the read so loaded values replace the defaults.
    ''' RefreshLEDIntensity must come after the read so the controller receives the loaded
    ''' intensities.
    ''' </summary>
    Public Sub New()
        Try
            lDefaultBarLength = 0
            lDefaultBarType = clsBar.HeadType.DOWN
            lPxAlignMaxOffset = 50             'Change max offset default for better performance
            LEDarray(0).UserName = ""
            LEDarray(1).UserName = ""
            LEDarray(LEDReg.AlignCAM).Intensity = 50
            LEDarray(LEDReg.AlignCAM).UserName = "Align"
            LEDarray(LEDReg.OCRCam).Intensity = 50
            LEDarray(LEDReg.OCRCam).UserName = "OCR"
            LEDarray(LEDReg.SPARE).Intensity = 50
            LEDarray(LEDReg.SPARE).UserName = "SPARE"
            LEDarray(LEDReg.Nozzle).Intensity = 50
            LEDarray(LEDReg.Nozzle).UserName = "Nozzle"
            LEDarray(LEDReg.OCRLEFT).Intensity = 50
            LEDarray(LEDReg.OCRLEFT).UserName = "LED 5"
            LEDarray(LEDReg.OCRRight).Intensity = 50
            LEDarray(LEDReg.OCRRight).UserName = "LED 6"
            LEDarray(LEDReg.LED7).Intensity = 50
            LEDarray(LEDReg.LED7).UserName = "BACK OCR"
            LEDarray(LEDReg.LED8).Intensity = 50
            LEDarray(LEDReg.LED8).UserName = "PAD OCR"
            LEDarray(LEDReg.LED9).Intensity = 50
            LEDarray(LEDReg.LED9).UserName = "LED 9"
            LEDarray(LEDReg.LED10).Intensity = 50
            LEDarray(LEDReg.LED10).UserName = "LED 10"
            Dim iOutcome As Integer = 0
            TestOutcomes.Add(New clsTester.tOutcomeItem("SKIPPED"))
            TestOutcomes.Add(New clsTester.tOutcomeItem("UNTESTED"))
            TestOutcomes.Add(New clsTester.tOutcomeItem("OCR REJECT"))
            TestOutcomes.Add(New clsTester.tOutcomeItem("FAIL"))
            ' Adds ten numbered outcomes. Because + binds tighter than &, iOutcome 0 yields "[1]"
            ' and iOutcome 9 yields "[10]".
            For iOutcome = 0 To 9
                TestOutcomes.Add(New clsTester.tOutcomeItem("[" & iOutcome + 1 & "]"))
            Next
            InitFields()
            ' With SkipReadingFromISITester set, the object keeps the InitFields and constructor
            ' defaults, and nothing is read from the EEPROM or XML.
            If Not SkipReadingFromISITester Then ReadFromSetupFile(False)
            RefreshLEDIntensity()  'DO NOT COMMENT OUT THIS LINE... This is critical or the sliders will be blinded, and stay blinded!
            ClassInitialized = True
        Catch ex As Exception
            ' An exception here is logged and swallowed, so the object still exists but
            ' ClassInitialized stays False.
            ExceptionHandler("clsTester: Class_Initialize", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the four maintenance values from the "Probe Card Maintenance" section, passing each
    ''' current value to GetXMLItem along with its key. DataSet.ReadXml throws when the file is
    ''' missing. Inside ReadFromSetupFile, that exception is caught there and ReadLastRunStatus is
    ''' skipped.
    ''' </summary>
    Public Sub RestoreProbeCardCounts()
        Dim SetupFileName As String = AppDataPath & "\" & ISITesterFile & ".XML"
        Dim ds As DataSet = initXMLDataSet()
        ds.ReadXml(SetupFileName, XmlReadMode.Auto)
        SliderCounter = GetXMLItem(ds, "Probe Card Maintenance", "SliderCounter", SliderCounter, True)
        BarCounter = GetXMLItem(ds, "Probe Card Maintenance", "BarCounter", BarCounter, True)
        TrayCounter = GetXMLItem(ds, "Probe Card Maintenance", "TrayCounter", TrayCounter, True)
        LastCheck = GetXMLItem(ds, "Probe Card Maintenance", "LastCheck", LastCheck, True)
    End Sub
    ''' <summary>
    ''' Reads the whole file before updating, so every other section is written back unchanged.
    ''' Besides the counters, it records objCont.ZHeight under "Tester Specific", so it needs a
    ''' controller object.
    ''' </summary>
    Public Sub SaveProbeCardCounts()
        Dim SetupFileName As String = AppDataPath & "\" & ISITesterFile & ".XML"
        Dim ds As DataSet = initXMLDataSet()
        ds.ReadXml(SetupFileName, XmlReadMode.Auto)
        setxmlitem(ds, "Probe Card Maintenance", "SliderCounter", SliderCounter, "")
        setxmlitem(ds, "Probe Card Maintenance", "BarCounter", BarCounter, "")
        setxmlitem(ds, "Probe Card Maintenance", "TrayCounter", TrayCounter, "")
        setxmlitem(ds, "Probe Card Maintenance", "LastCheck", LastCheck, "")
        setxmlitem(ds, "Tester Specific", "ZHeight", objCont.ZHeight, "")
        ds.WriteXml(SetupFileName)
    End Sub
    ''' <summary>
    ''' Stores the given flag as "Improper Shutdown", together with the setup paths, last bar
    ''' settings and form positions. ReadLastRunStatus reads these back on the next start, and the
    ''' flag drives LastRunExitNormal.
    ''' </summary>
    Public Sub WriteLastRunStatus(ByVal AbnormalShutdown As Boolean)

        Dim SetupFileName As String = AppDataPath & "\" & ISITesterFile & ".XML"
        Dim ds As DataSet = initXMLDataSet()
        ds.ReadXml(SetupFileName, XmlReadMode.Auto)
        setxmlitem(ds, "Tester Specific", "Improper Shutdown", AbnormalShutdown, "")
        setxmlitem(ds, "Tester Specific", "TraySetup", TraySetup, "")
        setxmlitem(ds, "Tester Specific", "BarSetup", BarSetup, "")
        setxmlitem(ds, "Tester Specific", "SetupPath", SetupPath, "")
        setxmlitem(ds, "Last Settings", "Bar Length", lDefaultBarLength, "")
        setxmlitem(ds, "Last Settings", "Bar Type", lDefaultBarType, "")
        setxmlitem(ds, "Last Settings", "tfoptop", tfoptop, "")
        setxmlitem(ds, "Last Settings", "tfopleft", tfopleft, "")
        setxmlitem(ds, "Last Settings", "tfisntop", tfisntop, "")
        setxmlitem(ds, "Last Settings", "tfisnleft", tfisnleft, "")
        setxmlitem(ds, "Last Settings", "tfsmtop", tfsmtop, "")
        setxmlitem(ds, "Last Settings", "tfsmLeft", tfsmLeft, "")
        setxmlitem(ds, "Last Settings", "DefaultShowSliderMap", DefaultShowSliderMap, "")
        ds.WriteXml(SetupFileName)
    End Sub
    ''' <summary>
    ''' Form positions are assigned through their clamping properties. A position saved on a larger
    ''' screen is therefore pulled inside 90% of the current primary screen.
    ''' </summary>
    Private Sub ReadLastRunStatus()
        Dim SetupFileName As String = AppDataPath & "\" & ISITesterFile & ".XML"
        Dim ds As DataSet = initXMLDataSet()
        ds.ReadXml(SetupFileName, XmlReadMode.Auto)
        lImproperShutDown = GetXMLItem(ds, "Tester Specific", "Improper Shutdown", lImproperShutDown, True)
        lDefaultBarLength = GetXMLItem(ds, "Last Settings", "Bar Length", lDefaultBarLength, True)
        lDefaultBarType = GetXMLItem(ds, "Last Settings", "Bar Type", lDefaultBarType, True)
        DefaultShowSliderMap = GetXMLItem(ds, "Last Settings", "DefaultShowSliderMap", DefaultShowSliderMap, True)
        tfoptop = GetXMLItem(ds, "Last Settings", "tfoptop", tfoptop, True)
        tfopleft = GetXMLItem(ds, "Last Settings", "tfopleft", tfopleft, True)
        tfisntop = GetXMLItem(ds, "Last Settings", "tfisntop", tfisntop, True)
        tfisnleft = GetXMLItem(ds, "Last Settings", "tfisnleft", tfisnleft, True)
        tfsmLeft = GetXMLItem(ds, "Last Settings", "tfsmLeft", tfsmLeft, True)
        tfsmtop = GetXMLItem(ds, "Last Settings", "tfsmtop", tfsmtop, True)
    End Sub

    ''' <summary>
    ''' Reads the existing XML first so untouched sections survive. It then saves the myFieldsEE
    ''' members either to the positioner EEPROM or to XML, followed by myFields, LED intensities and
    ''' names, outcome labels and the application version, and finally rewrites the file.
    ''' </summary>
    Public Sub WriteToSetupFile()
        'Write to ISITesterFileName instead of applicationtitle in 6.4.00 v2.4.0.0
        Dim lField As Short
        Dim SetupFileName As String = ""
        ' The progress bar is optional; every update below is guarded by this flag.
        Dim bolProgressBar As Boolean = UpdateProgressBar IsNot Nothing
        SetupFileName = AppDataPath & "\" & ISITesterFile & ".XML"
        lField = 1
        Dim shEEFieldIDX As Short
        Dim sFieldValue As String
        Dim ds As DataSet = initXMLDataSet()
        ds.ReadXml(SetupFileName, XmlReadMode.Auto)
        ' EEPROM path, taken only when a controller exists and bit 8 of its Features is set. In
        ' this path OCREnable is saved as a bit in main EEPROM field 21, not in the XML.
        If objCont IsNot Nothing AndAlso (objCont.Features And 8) <> 0 Then
            For Each trVariable As String In myFieldsEE
                shEEFieldIDX = objCont.BkBoard.PositionerEERPROM.FieldIDX(trVariable)
                ' Enum values are written as their integer value, Booleans through CLogic, and
                ' everything else through ToString. A member whose name has no EEPROM field
                ' (FieldIDX of -1) is skipped.
                Dim objVariable As Object = CallByName(Me, trVariable, vbGet)
                If objVariable.GetType().IsEnum Then
                    sFieldValue = CInt(objVariable)
                ElseIf objVariable.GetType() Is GetType(Boolean) Then
                    sFieldValue = CLogic(CBool(objVariable))
                Else
                    sFieldValue = objVariable.ToString()
                End If
                ' The EEPROM fields hold at most 8 characters, so longer text is cut. For example,
                ' 0.123456789 is stored as "0.123456", while 115000 fits unchanged.
                If Len(sFieldValue) > 8 Then sFieldValue = Left(sFieldValue, 8)
                If shEEFieldIDX > -1 Then objCont.BkBoard.PositionerEERPROM.EESetField(shEEFieldIDX, sFieldValue)
            Next
            'new feature indicator: there is no other way to set/reset features
            objCont.BkBoard.mainEEPROM.EESetField(21, Hex(objCont.Features And Not &H10))     'remove ocr
            ' Both assignments target field 21 before EESend, so the second one, when made,
            ' replaces the first. With Features = &H18, the field gets "8" with OCR off and "18"
            ' with OCR on. objCont.Features itself is not changed here.
            If OCREnable Then objCont.BkBoard.mainEEPROM.EESetField(21, Hex(objCont.Features Or &H10))     'add ocr
            objCont.BkBoard.mainEEPROM.EESend()
            ' The main EEPROM is sent before the positioner EEPROM.
            If bolProgressBar Then UpdateProgressBar.Value = 20
            'Send new parameters to the EEPROM
            objCont.BkBoard.PositionerEERPROM.EESend()
        Else
            ' XML path: the main EEPROM is still sent when a controller exists. The myFieldsEE
            ' members and OCREnable are written to the "Tester Specific" section instead.
            If objCont IsNot Nothing Then objCont.BkBoard.mainEEPROM.EESend()
            For Each trVariable As String In myFieldsEE
                Dim objVariable As Object = CallByName(Me, trVariable, vbGet)
                setxmlitem(ds, "Tester Specific", trVariable, objVariable, "")
                If bolProgressBar Then UpdateProgressBar.Value = CInt(30 + 50 * (lField) / (myFieldsEE.Count))
            Next
            setxmlitem(ds, "Tester Specific", "OCREnable", OCREnable, "")
        End If
        ' myFields always go to the XML, whichever path was taken above.
        For Each trVariable As String In myFields
            lField = lField + 1
            Dim objVariable As Object = CallByName(Me, trVariable, vbGet)
            setxmlitem(ds, "Tester Specific", trVariable, objVariable, "")
            If bolProgressBar Then UpdateProgressBar.Value = CInt(50 * (lField) / (myFields.Count))
        Next
        Dim iLed As Short
        ' LED slots are saved under keys "0".."11" for intensity and "Name0".."Name11" for names.
        ' Progress runs from 70 toward 90, because 20 * iLed / 12 stays below 20.
        For iLed = LBound(LEDarray) To UBound(LEDarray)
            setxmlitem(ds, "LEDIntensity", iLed.ToString, LEDarray(iLed).Intensity, "")
            setxmlitem(ds, "LEDIntensity", "Name" & iLed.ToString, LEDarray(iLed).UserName, "")
            If bolProgressBar Then UpdateProgressBar.Value = CInt(70 + 20 * iLed / (UBound(LEDarray) + 1))
        Next
        Dim iOutcome As Short
        ' Each outcome is saved as "UserName i" (its Label) and "Auto i" (its CustomLabel), with i
        ' being its list position.
        For iOutcome = 0 To TestOutcomes.Count - 1
            setxmlitem(ds, "TestOutcomes", "UserName " & iOutcome.ToString, TestOutcomes(iOutcome).Label, "")
            setxmlitem(ds, "TestOutcomes", "Auto " & iOutcome.ToString, TestOutcomes(iOutcome).CustomLabel, "")
        Next
        ' Stamps the running assembly's major, minor and revision numbers into the file on every
        ' save.
        setxmlitem(ds, "Barcont Version", "Major", My.Application.Info.Version.Major, "")
        setxmlitem(ds, "Barcont Version", "Minor", My.Application.Info.Version.Minor, "")
        setxmlitem(ds, "Barcont Version", "Revision", My.Application.Info.Version.Revision, "")
        ds.WriteXml(SetupFileName)
    End Sub

    ''' <summary>
    ''' Loads LED settings and outcome labels first. The myFieldsEE members come next, from the
    ''' EEPROM or from XML depending on Features bit 8, then myFields from XML. It then checks
    ''' OPAEnable against OPAdY and finally loads the counters and last-run status. SkipEEpromRead
    ''' reuses the EEPROM image already held instead of receiving it again.
    ''' </summary>
    Public Sub ReadFromSetupFile(Optional ByVal SkipEEpromRead As Boolean = False)
        ' Runs before the XML is checked or opened, and receives the same folder and base name
        ' with the "INI" and "XML" extensions.
        ConvertINItoXML(AppDataPath, ISITesterFile, "INI", "XML", False)
        Dim lField As Integer
        Dim shEEFieldIDX As Short
        Dim SetupFileName As String = AppDataPath & "\" & ISITesterFile & ".XML"
        Try        'To prevent crash after changing modules
            Initializing = True
            ' A missing file only triggers a warning and a log entry here. ReadXml below then
            ' throws, and the outer Catch ends the read, so all values keep their InitFields
            ' defaults.
            If Not System.IO.File.Exists(SetupFileName) Then
                gUserMSGBox("Warning!" & vbNewLine &
                "Tester Configuration File was not found. All system parameters will be set to default." & vbNewLine &
                "Those values are not acceptable for normal BlazerX5 operation and can damage existing hardware." & vbNewLine &
                "Please restore the original file or realign the tester.",
                vbCritical,
                "Barcont")
                llDriver.GetHandle.HardwarePresentLog(objCont.Present, "ISITester.XML was not found")
            End If
            Dim ds As DataSet = initXMLDataSet()
            ds.ReadXml(SetupFileName, XmlReadMode.Auto)
            ' LED slots 0..11 and all 14 outcomes are read by the same keys WriteToSetupFile uses.
            ' Each call passes the value already set by the constructor.
            For lField = LBound(LEDarray) To UBound(LEDarray)
                LEDarray(lField).Intensity = GetXMLItem(ds, "LEDIntensity", lField.ToString(), LEDarray(lField).Intensity, True)
                LEDarray(lField).UserName = GetXMLItem(ds, "LEDIntensity", "Name" & lField.ToString(), LEDarray(lField).UserName, True)
            Next
            For lField = 0 To TestOutcomes.Count - 1
                TestOutcomes(lField).Label = GetXMLItem(ds, "TestOutcomes", "UserName " & lField.ToString, TestOutcomes(lField).Label, True)
                TestOutcomes(lField).CustomLabel = GetXMLItem(ds, "TestOutcomes", "Auto " & lField.ToString, TestOutcomes(lField).CustomLabel, True)
            Next
            ' EEPROM path. When Initialized is below 2 after EEReceive, the read image is copied
            ' with EEImageCopyReadToWrite. A value of 2 or more is reported and logged as
            ' unreadable or corrupted, but the fields are still read below.
            If objCont IsNot Nothing AndAlso (objCont.Features And 8) <> 0 Then
                If SkipEEpromRead = False Then
                    objCont.BkBoard.PositionerEERPROM.EEReceive(False)
                    If objCont.BkBoard.PositionerEERPROM.Initialized < 2 Then
                        objCont.BkBoard.PositionerEERPROM.EEImageCopyReadToWrite()
                    Else
                        gUserMSGBox("Positioner EEPROM is unreadable or corrupted.", vbExclamation, "Barcont")
                        llDriver.GetHandle.HardwarePresentLog(False, "Positioner EEPROM is unreadable or corrupted")
                    End If
                End If
                ' Each EEPROM field is read as trimmed text and assigned through CallByName. Late
                ' binding converts the text to the member's type, and setters such as ArmTilt and
                ' PxAlignMaxOffset apply their checks. A failure on one field is logged and the
                ' loop moves on to the next.
                For Each trVariable As String In myFieldsEE
                    shEEFieldIDX = objCont.BkBoard.PositionerEERPROM.FieldIDX(trVariable)
                    Try
                        If shEEFieldIDX > -1 Then
                            CallByName(Me, trVariable, vbLet, objCont.BkBoard.PositionerEERPROM.EEGetField(shEEFieldIDX).ToString.Trim)
                        End If
                    Catch ex As Exception
                        ExceptionHandler("ReadFromSetupFile ee", ex, ErrModID)
                    End Try
                Next
                ' Bit 16 (&H10) of Features is the same bit WriteToSetupFile sets or clears in
                ' field 21.
                OCREnable = CBool(objCont.Features And 16)
            Else
                ' XML path: each member's current value is read, looked up in "Tester Specific"
                ' and assigned back. Any error on a field is ignored, so that field keeps its
                ' default.
                For Each trVariable As String In myFieldsEE
                    Dim objVariable As Object
                    Try
                        objVariable = CallByName(Me, trVariable, vbGet)
                        objVariable = GetXMLItem(ds, "Tester Specific", trVariable, objVariable, True)
                        CallByName(Me, trVariable, vbLet, objVariable)
                    Catch 'ignore if there is an error.... Not found
                    End Try
                Next
                OCREnable = GetXMLItem(ds, "Tester Specific", "OCREnable", False, True)
            End If

            ' myFields are always loaded from the XML, after the EEPROM-or-XML step, using the
            ' same read, look up and assign-back pattern.
            For Each trVariable As String In myFields
                Try
                    Dim objVariable As Object = CallByName(Me, trVariable, vbGet)
                    objVariable = GetXMLItem(ds, "Tester Specific", trVariable, objVariable, True)
                    CallByName(Me, trVariable, vbLet, objVariable)
                Catch
                End Try
            Next
            ' Enabling OPA requires a nonzero OPAdY. When a file has OPAEnable set but OPAdY is 0,
            ' the user is told to realign and OPAEnable is turned off in memory.
            If OPAdY = 0 And OPAEnable Then
                gUserMSGBox("This version requires alignment of OPA. Please realign OPA using the new procedure and then enable it in tester-->Edge Reference menu.", vbOKOnly, "Barcont")
                OPAEnable = False
            End If
            ' These two reads come last. Any exception earlier in the Try skips them, and they
            ' keep their defaults.
            RestoreProbeCardCounts()
            ReadLastRunStatus()
        Catch ex As Exception
            ExceptionHandler("ReadFromSetupFile", ex, ErrModID)
        End Try
        ' Outside the Try, so Initializing is cleared even after a failed read.
        Initializing = False
    End Sub


    ''' <summary>
    ''' Only changes memory; SaveProbeCardCounts must run afterwards for the reset to reach the
    ''' file.
    ''' </summary>
    Public Sub ResetAllCounters()
        SliderCounter = 0 : BarCounter = 0
        TrayCounter = 0
        LastCheck = Now
    End Sub
    ''' <summary>
    ''' Bit 4 of VideoLicenses gates OCR, and bit 1 gates Edge Detect. Without a bit, the user is
    ''' told and the setting falls back: OCREnable becomes False, and the edge selection becomes ER.
    ''' </summary>
    Public Sub CheckLicenses(ByVal VideoLicenses As Integer)
        If OCREnable = True And ((VideoLicenses And 4) = 0) Then
            gUserMSGBox("You video driver does not support OCR. OCR Option will be disabled",
                vbInformation Or vbSystemModal, "Barcont")
            OCREnable = False
        End If
        If EdgeDetectSelection = EdgeDetectSE.Ed And ((VideoLicenses And 1) = 0) Then
            gUserMSGBox("You video driver does not support Edge Detect. Edge Reference option is enabled",
                vbInformation Or vbSystemModal, "Barcont")
            objTester.EdgeDetectSelection = EdgeDetectSE.ER
        End If
    End Sub
    ''' <summary>
    ''' LED numbers of 2 and above map to bit (n - 2). val1 gets those bits set, and val2 starts
    ''' from the 12 low bits (4095) with the same bits cleared. For example, LED1 = 2 and LED2 = 3
    ''' give val1 = 3 and val2 = 4092. Numbers below 2 add no bit, and equal numbers set a single
    ''' bit. These parameters hide the LED1 and LED2 properties inside this method.
    ''' </summary>
    Public Sub PowerLEDs(ByVal LED1 As Short, ByVal LED2 As Short)
        mvarPowerLEDCurrent(0) = LED1 : mvarPowerLEDCurrent(1) = LED2
        Dim val1 As Integer = 0
        Dim val2 As Integer = 4095
        If LED1 >= 2 Then
            val1 = val1 Or (1 << (LED1 - 2))
            val2 = val2 And (Not (1 << (LED1 - 2)))
        End If
        If LED2 >= 2 Then
            val1 = val1 Or (1 << (LED2 - 2))
            val2 = val2 And (Not (1 << (LED2 - 2)))
        End If
        objCont.PowerLED(val1, val2)
    End Sub
    ''' <summary>
    ''' Returns the LED number last passed to PowerLEDs for slot 0 or 1. Any other slot returns 0.
    ''' </summary>
    Public Function PowerLEDsCurrent(ByVal LED As Byte) As Short
        Dim val As Short = 0
        If LED = 0 Or LED = 1 Then val = mvarPowerLEDCurrent(LED)
        Return val
    End Function
    ''' <summary>
    ''' Same lookup as the LEDName getter. The index is ByRef but is not changed, and an index
    ''' outside 0..11 throws.
    ''' </summary>
    Public Function Getledname(ByRef ledindex As Short) As String
        Return LEDarray(ledindex).UserName
    End Function
    ''' <summary>
    ''' Same as the LEDName setter. Neither argument is changed despite ByRef.
    ''' </summary>
    Public Sub Letledname(ByRef ledindex As Short, ByRef name As String)
        LEDarray(ledindex).UserName = name
    End Sub
    Public Sub Terminate()

    End Sub
    ''' <summary>
    ''' Moves Z to FocusStartPos + position * RefocusStep. For example, FocusStartPos 1000, position
    ''' -3 and RefocusStep 5 give 985. Errors are logged under "RefocusOCR" and not rethrown.
    ''' </summary>
    Public Sub MoveAxis(ByRef position As Short)
        Try
            objCont.MoveToZ(FocusStartPos + (position * RefocusStep))
        Catch ex As Exception
            ExceptionHandler("RefocusOCR", ex, ErrModID)
        End Try
    End Sub
#End Region
#Region "class"
    ''' <summary>
    ''' One entry of TestOutcomes. DefName is fixed by the constructor and is never saved. Label and
    ''' CustomLabel are the parts stored in the XML, keyed by the entry's list position.
    ''' </summary>
    Public Class tOutcomeItem
        Public Property DefName As String = "" ' Obsolete key constantly referenced in older tester code
        Public Property Label As String = ""   ' Intended as new replacement for use in later BarCont versions
        Public Property CustomLabel As Boolean = True   ' Intended as new replacement for use in later BarCont versions
        Public Sub New()

        End Sub
        ''' <summary>
        ''' Sets only DefName, so Label stays empty and CustomLabel stays True until
        ''' ReadFromSetupFile supplies stored values.
        ''' </summary>
        Public Sub New(ByVal v As String)
            DefName = v
        End Sub
    End Class
#End Region


End Class
