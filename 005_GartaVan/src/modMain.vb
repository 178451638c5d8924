' Holds the program-wide state and helper routines that every form shares: the hardware and
' test-application objects, the tray type list and its flattened per-tray list, the open forms,
' and the EEPROM field layouts. AddTrayType and RemoveTrayType edit TrayTypes and then call
' RedimTrays, which rebuilds Trays and each type's TrayOFFSET so that GetOneTray can map an
' absolute tray index back to one tray of its type. UpdateTrayMapMainFileALL saves the tray map to
' Trays\All.txt, and ReadTrayMapMainFile_ALL checks or reapplies it; RestoreTrayMap relies on that
' check. User messages go through gUserMSGBox and errors through ExceptionHandler, and both use
' the test application's message box when QST is set. initModMainVars must run before
' CoverDetectHistory is resized, because FindHomeOverRide takes its bound.
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports System.Drawing
Imports Quasi97

Module modMain
    'modMain contains global variables and routines for this project
    Private Const ErrModID As String = "modMain"
    ''' <summary>
    ''' FindHomeOverRide checks this for Nothing and Present before homing, but
    ''' IncrementProbeCardCounter and AdaptHDWEEPROM use it without a Nothing check, so it must be
    ''' created before they run.
    ''' </summary>
    Public objCont As CalveLor.clsController  'motorized stages and valves
    Public hdw As CalveLor.clsDigIO
    Public llDriver As Quasi97.clsHardwareOption
    ''' <summary>
    ''' When this is Nothing, message boxes fall back to MsgBox, GetGrade returns an empty string
    ''' and the grade lists fall back to their default labels.
    ''' </summary>
    Public QST As Quasi97.Application
    Public FrontEndBoard As Quasi97.cls2xBarG3
    Public gfMainFinished As Boolean
    Public gfOpFinished As Boolean
    ''' <summary>
    ''' A tray type's position in this list equals its TrayTypeID: AddTrayType inserts at the ID's
    ''' index and RemoveTrayType renumbers the IDs to match.
    ''' </summary>
    Public TrayTypes As New List(Of clsTray)  'type of trays
    ''' <summary>
    ''' Only RedimTrays rebuilds this list, and the same clsTray object appears TotalTrays times in
    ''' it; index it with an absolute tray number and use GetOneTray to reach the individual tray.
    ''' </summary>
    Public Trays As New List(Of clsTray) 'one entry per physical tray, pointing to its tray type
    Public objTester As clsTester  'global test information such as which tests to run, common settings, etc
    Public objTray As clsTray
    Public objSliderType As clsSlider
    Public objMotion As clsMotion   'motion functionality for this project
    Public PerCharAr() As Double
    Public PurposeDefinition As New List(Of clsTray.UserTrayPurpose)
    Public gfTrayAlignment As frmTrayAlignment
    Public gfMain As frmMain
    Public gfOperator As frmOperator
    Public gfSliderSetup As frmSliderSetup
    Public gfAbout As frmAbout
    Public gfDiagnostics As frmDiagnostics
    Public gfNozzle As frmNozzle
    Public gfVision As frmVision
    Public gfInputSN As frmInputSN
    Public gfPassword As frmPassword
    Public gfProbeCard As frmProbeCard
    Public gfTester As frmTester
    Public gfTesterAlignment As frmTesterAlignment
    Public gfTray As frmTray
    Public gfTrayMap As frmTrayMap
    Public gfProductionTestComplete As frmProductionComplete
    Public gfSNSetup As frmSNSetup
    Public objVideo As New clsVideo
    Public GSuspendAll As Boolean  'suspends global calls when other initialization takes place
    Public LastKeyPressed As Keys  'stores the last key pressed while DlgPressKey is shown
    Public IgnoreQSTEvents As Boolean
    ''' <summary>
    ''' initModMainVars sizes this to 256 entries (0 to 255), and FindHomeOverRide clears it by
    ''' re-dimensioning it to its current bound.
    ''' </summary>
    Public CoverDetectHistory() As Short  'most recent cover detect samples
    Public SupressHardwareErrors As Boolean
    Public GTimer As New CStopWatchMM
    Public Const CONFIG2XBARG3 As Short = 8   'Code For board
    Public Const MILCONV As Double = 25.4 'constant to convert inch to mm
    Public Const SIMPLEMOVETIMEOUT As Short = 10   'time out in sec
    Public Const PROGRAMRUNDELAY As Double = 0.1  'time delay in sec
    Public Const HardwareLogFile As String = "HardwareLog.txt"

    ''' <summary>
    ''' Chooses the rounding in FormatPos: two decimals for MIL and whole numbers for um.
    ''' </summary>
    Public GlobalMeasUnits As eMEASUNIT

    'Public parameters
    Public GenericUserInfoMessage As String
    ''' <summary>
    ''' GetGradeList fills this from the test application's grade names; it stays Nothing while QST
    ''' is unset, and the callers then use "N/A" or "Passed" labels instead.
    ''' </summary>
    Public GradeList As Quasi97.clsXarrayShell
    Public PasswordEntered As String
    Public gfPasswordDone As Boolean
    Public ProbeAlignResistanceMeasure As Boolean
    Public SkipReadingFromSelraNo As Boolean
    Public AbortNotNeeded As Boolean
    Public GStat As New clsStatus

    ''' <summary>
    ''' Field indexes into the positioner EEPROM; AdaptHDWEEPROM labels the same indexes 1 to 32, so
    ''' these values must stay in step with those labels.
    ''' </summary>
    Public Enum EEPos As Short

        'HideArm positions for axis X,Y,Z
        HideArmXPos = 1
        HideArmyPos = 2
        HideArmzPos = 3

        'position of ocrbump
        ocrBumpPosY = 4
        ocrBumpPosZ = 5
        ocrBumpPosW = 6

        NozzleCameraX = 7
        NozzleCameray = 8

        WorkingDist = 9

        VisionXumPXL = 10
        VisionYumPXL = 11

        VacuumSense = 12
        PutDownDelay = 13
        VacSenseDelay = 14

        ZeroPtOffset = 15
        ZeroPtOffsetAlign = 16

        BumpWStage = 17

        OCRChannel = 18 'memory locations for ocr paramaters
        OCRDelay = 19

        LED1 = 20
        LED2 = 21

        NozzleSensor = 22

        VoiceCoilPull = 23
        PocketAvail = 24

        'vacuum delays
        VacDelay0 = 25
        VacDelay1 = 26
        VacDelay2 = 27
        VacDelay3 = 28

        capSenseRepeat = 29
        CapSenseMaxDefl = 30

        LED1Intensity = 31
        LED2Intensity = 32

    End Enum
    ''' <summary>
    ''' Bit flags of the machine feature vector, each a single power of two except AxsCor, which
    ''' spans bits 64 and 128; a non-zero And with AxsCor only means that at least one of the two
    ''' bits is set.
    ''' </summary>
    Public Enum FeatureVectDEF As Integer
        Slider10psiValveArrange = 1
        CoverPresent = 2
        InputPressureSenseEnable = 4
        UsePositioner = 8
        OCRCamera = 16
        TempSensor = 32

        AxsCor = 128 + 64

    End Enum

    Public Enum HeadType As Byte
        UP = 1
        DOWN = 0
    End Enum

    Public Enum WFeatures As Short

        ValveBeforeSense = 1

    End Enum

    ''' <summary>
    ''' The implicit values run from 0 upward in declaration order, so inserting a member renumbers
    ''' every later field.
    ''' </summary>
    Public Enum WEEFields As Short
        brdID
        CRCField
        BRDSN
        bRDRev
        MirrorForw
        MirrorRev
        WFeatureVector
    End Enum

    ''' <summary>
    ''' The implicit values run from 0 to 31 in declaration order, and each member's position is its
    ''' field number; reordering or inserting a member shifts every later field.
    ''' </summary>
    Public Enum MOTNBRDEE As Short
        brdID
        bRDRev      'version
        BRDSN       'serial number of this particular card
        BLAZERSN    'serial number of the machine
        AxisXYZ4
        homepolar
        LIMITPOLAR
        MEASUN      'type of measurement
        XPrk
        YPrk
        zPrk
        BARHOLDWIDTH
        YTRAYPOS
        YERPOS
        ZHOLDHEIGHT
        zocrpos
        ZERPOS
        ZTrayBottomPos
        zprobeheight
        BRDCRC
        LastUser
        FeatureVect 'machine hardware configuration
        MotorCurrent
        PCIBoardID
        EncCal0
        EncCal1
        EncCal2
        EncCal3
        EncCal4
        EncCal5
        IDXOFFs
        tempcalOffs
    End Enum

    ''' <summary>
    ''' X to w are the single axes 1 to 4; xy and wy are separate codes outside that range, not sums
    ''' of the single-axis values.
    ''' </summary>
    Public Enum axis As Short
        X = 1
        Y = 2
        Z = 3
        w = 4
        xy = 17
        wy = 18
    End Enum

    Public Enum eMEASUNIT As Byte
        um = 0
        MIL = 1
    End Enum

    ''' <summary>
    ''' Forwards the text to objMotion.DispStatus; any status set before objMotion exists is
    ''' silently dropped.
    ''' </summary>
    Public WriteOnly Property DispStatus As String  'displays status on the mainform
        Set(value As String)
            If Not objMotion Is Nothing Then
                objMotion.DispStatus = value
            End If
        End Set
    End Property

    Public UpdateProgressBar As ProgressBar = Nothing 'progress bar that shows progress of operation

    Public LogTrayAllignResults As Boolean = False

    Public AppDataPath As String  'application data directory
    Public Const Manufacturer As String = "Northwind Metrology"
    Public gWinPath As String
    Public DocPath As String

    ''' <summary>
    ''' Only DocPath is created when it is missing; AppDataPath is computed but its directory is not
    ''' created here, so the writers below it need it to exist already.
    ''' </summary>
    Public Sub GetAppDataPath()
        'Return the path Application Data
        AppDataPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\" _
                      + "Northwind Metrology\BlazerX5"

        DocPath = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + "\" _
                      + Manufacturer
        If Not Directory.Exists(DocPath) Then
            Directory.CreateDirectory(DocPath)
        End If

    End Sub

    Public Sub GetGradeList()

        ' When QST is Nothing, GradeList keeps whatever it held before instead of being cleared.
        If QST Is Nothing = False Then
            GradeList = QST.GradingParameters.GradeNames 'list of grade names
        End If

    End Sub

    ''' <summary>
    ''' Builds the choices for a slider purpose: four fixed entries, then grade entries keyed from
    ''' FailHead+1 onward and labelled "[n] name". The ByRef list is replaced with a new one rather
    ''' than appended to.
    ''' </summary>
    Public Sub GetSliderPurposeList(ByRef PurposeListCol As List(Of KeyValuePair(Of clsTray.PurposeEnum, String)))
        'get list of purposes
        PurposeListCol = New List(Of KeyValuePair(Of clsTray.PurposeEnum, String))

        PurposeListCol.Add(New KeyValuePair(Of clsTray.PurposeEnum, String)(clsTray.PurposeEnum.disabled, "SKIPPED"))
        PurposeListCol.Add(New KeyValuePair(Of clsTray.PurposeEnum, String)(clsTray.PurposeEnum.Inputonly, "UNTESTED"))
        PurposeListCol.Add(New KeyValuePair(Of clsTray.PurposeEnum, String)(clsTray.PurposeEnum.ocrreject, "OCR REJECT"))
        PurposeListCol.Add(New KeyValuePair(Of clsTray.PurposeEnum, String)(clsTray.PurposeEnum.FailHead, "FAIL"))
        GetGradeList()
        If GradeList Is Nothing Then
            For ii As Short = 0 To 9  'default values for grades
                PurposeListCol.Add(New KeyValuePair(Of clsTray.PurposeEnum, String)(clsTray.PurposeEnum.FailHead + 1 + ii, "[" & (ii + 1).ToString & "] N/A"))
            Next
        Else
            ' With three grades (Upperbound 2), entries [1] to [3] carry the grade names and the
            ' padding loop below fills [4] to [10] with N/A.
            For ii As Short = 0 To GradeList.Upperbound(1)
                PurposeListCol.Add(New KeyValuePair(Of clsTray.PurposeEnum, String)(clsTray.PurposeEnum.FailHead + 1 + ii, "[" & (ii + 1).ToString & "] " & GradeList.Value(ii, 0).ToString))
            Next
            ' Pads the list up to index 9; with ten or more grades this loop does not run.
            For ii As Short = GradeList.Upperbound(1) + 1 To 9
                PurposeListCol.Add(New KeyValuePair(Of clsTray.PurposeEnum, String)(clsTray.PurposeEnum.FailHead + 1 + ii, "[" & (ii + 1).ToString & "] N/A"))
            Next
        End If

    End Sub

    ''' <summary>
    ''' Returns the grade of the first result of the first Production test, or an empty string when
    ''' QST is Nothing or there are no results. There is no Try here, so a failing test lookup
    ''' throws to the caller.
    ''' </summary>
    Public Function GetGrade() As String
        If Not QST Is Nothing Then
            Dim tst As Quasi97.clsQSTTestNET
            tst = CType(QST.QuasiParameters.TestObj("Production", 1).TestPtr, Quasi97.clsQSTTestNET)
            If tst.colResults.Count > 0 Then
                Return CType(tst.colResults(0), Quasi97.InfoCols).Grade
            End If
            tst = Nothing
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Called when no position is open for Purpose. Counts the trays with that purpose, then either
    ''' aborts the production test (no such tray) or asks the operator to swap trays. Returns True
    ''' only when the operator confirmed through the operator window or its timeout ran out. Every
    ''' other path returns False, and each of them aborts the test except Cancel while QST is
    ''' Nothing.
    ''' </summary>
    Public Function TrayFullError(ByRef Purpose As Short) As Boolean
        Dim PurposeName As String, StateText As String
        Dim ii As Short, TrayCount As Short
        Dim TrayNames As String = ""
        Dim sw As New Quasi97.CStopWatchMM
        TrayFullError = False
        Dim origTimerVal As Boolean
        Try
            ' Startinprogress is forced True for the duration and restored at the end; the restore
            ' sits after the Try, so it also runs after a handled exception.
            origTimerVal = objMotion.Startinprogress
            objMotion.Startinprogress = True
            TrayCount = 0
            For ii = 0 To Trays.Count - 1
                If Trays(ii).TrayPurpose(ii, Purpose) Then
                    TrayCount += 1
                    TrayNames = TrayNames & GetOneTray(ii).name & "; "
                End If
            Next
            ' Input trays run out rather than fill up, so only that purpose reports "Empty".
            StateText = " Full. "
            Select Case Purpose
                Case clsTray.PurposeEnum.Inputonly
                    PurposeName = "Input "
                    StateText = " Empty. "
                Case clsTray.PurposeEnum.FailHead
                    PurposeName = "Failed "
                Case clsTray.PurposeEnum.ocrreject
                    PurposeName = "OCR Failed "
                Case Else
                    If GradeList Is Nothing Then
                        GetGradeList()
                    End If
                    If GradeList Is Nothing Then
                        PurposeName = "Passed "
                    Else
                        ' Grade purposes map to GradeList rows by subtracting 4, the same offset
                        ' that GetGradePurposeNumber adds to a pass index.
                        PurposeName = GradeList.Value(Purpose - 4, 0).ToString
                    End If
            End Select

            If TrayCount = 0 Then
                gUserMSGBox("The tray for " & PurposeName & " does not exist in tray setup. Please review the settings.", MsgBoxStyle.SystemModal)
                objMotion.AbortProductionTest()
            Else
                objMotion.HideArm()
                If gUserMSGBox(PurposeName & " tray is " & StateText & "Please change trays " & vbCrLf & TrayNames & vbCrLf & "and update tray map. Click Cancel to use input tray.", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                    gfOperator.EnablecmbStartButton = True
                    gfOperator.StartConfirm = False
                    gfOperator.ToggleForm(True, 1)
                    sw.Reset()
                    ' Waits for the operator window to be shown again. A negative
                    ' OperatorWindowTimeOut waits with no limit, a positive one waits that many
                    ' seconds, and zero skips the loop; for example, 30 waits up to 30000 ms and
                    ' shows the time left on each pass. DoEvents keeps the form responsive while
                    ' waiting.
                    While Not gfOperator.Visible And (objTester.OperatorWindowTimeOut < 0 Or objTester.OperatorWindowTimeOut > 0 And sw.ElapsedTime < 1000 * objTester.OperatorWindowTimeOut)
                        gfOperator.ShowTimeLeft_MS(CInt(1000.0F * objTester.OperatorWindowTimeOut - sw.ElapsedTime))
                        System.Windows.Forms.Application.DoEvents()
                    End While
                    ' Reaching the timeout counts as a confirmation; with a timeout of 0 this is
                    ' true at once, so the test goes on without waiting.
                    If objTester.OperatorWindowTimeOut >= 0 And sw.ElapsedTime >= 1000 * objTester.OperatorWindowTimeOut Then
                        gfOperator.StartConfirm = True
                    End If
                    gfOperator.Visible = True
                    gfOperator.ToggleForm(False, 1)
                    gfOperator.EnablecmbStartButton = False
                    If Not gfOperator.StartConfirm Then
                        objMotion.AbortProductionTest()
                    Else
                        TrayFullError = True
                    End If
                ElseIf Not QST Is Nothing Then
                    objMotion.AbortProductionTest()
                End If
            End If
        Catch ex As System.Exception
            ExceptionHandler("TrayFullError", ex, ErrModID)
        End Try
        objMotion.Startinprogress = origTimerVal
    End Function

    ''' <summary>
    ''' Maps the first Production result to a tray purpose: the first pass-list entry plus 4 when
    ''' anything passed (for example, 2 gives 6), 3 when only failures are listed, and 0 otherwise.
    ''' If QST is Nothing or the lookup throws, the handler shows the error and 0 is returned.
    ''' </summary>
    Public Function GetGradePurposeNumber(ByRef Grade As String) As Short
        GetGradePurposeNumber = 0
        Try
            Dim res As Quasi97.ResultNet
            res = CType(QST.QuasiParameters.TestObj("Production", 1).TestPtr, Quasi97.clsQSTTestNET).colResults(0)
            If res Is Nothing Then
                Return 0
            End If
            If res.PASSLIST.Count > 0 Then
                GetGradePurposeNumber = res.PASSLIST(1) + 4
            ElseIf res.PASSLIST.Count = 0 And res.FAILLIST.Count > 0 Then
                GetGradePurposeNumber = 3
            Else
                GetGradePurposeNumber = 0
            End If
        Catch ex As System.Exception
            ExceptionHandler("GetGradePurposeNumber", ex, ErrModID)
        End Try
    End Function

    ''' <summary>
    ''' Replaces the field labels shown for the main and positioner EEPROMs, and changes nothing
    ''' when mainEEPROM is Nothing. The positioner labels use the same indexes as the EEPos values;
    ''' for example, index 12 is VacuumSense in both.
    ''' </summary>
    Public Sub AdaptHDWEEPROM()
        If Not objCont.BkBoard.mainEEPROM Is Nothing Then
            With objCont.BkBoard.mainEEPROM
                .EEFieldLabel(8) = "_Reserved"
                .EEFieldLabel(9) = "W Probe Location"
                .EEFieldLabel(10) = "W Pocket Location"
                .EEFieldLabel(11) = "Y Pocket 0 Pos"
                .EEFieldLabel(12) = "Y Pocket 1 Pos"
                .EEFieldLabel(13) = "OCR Y Position"
                .EEFieldLabel(15) = "Z Pocket Pos"
                .EEFieldLabel(16) = "OCR Z Position"
                .EEFieldLabel(18) = "Probes Overdrive"
                .EEFieldLabel(17) = "Z Tray Table Bottom Pos"
            End With
            With objCont.BkBoard.PositionerEERPROM
                .EEFieldLabel(1) = "HideArmX"
                .EEFieldLabel(2) = "HideArmY"
                .EEFieldLabel(3) = "HideArmZ"
                .EEFieldLabel(6) = "OCRBumpW"
                .EEFieldLabel(4) = "OCRBumpY"
                .EEFieldLabel(5) = "OCRBumpZ"
                .EEFieldLabel(7) = "NozzleCameraOffsetX"
                .EEFieldLabel(8) = "NozzleCameraOffsetY"
                .EEFieldLabel(9) = "WorkingDistance"
                .EEFieldLabel(10) = "VisionXum_PXL"
                .EEFieldLabel(11) = "VisionYum_PXL"
                .EEFieldLabel(12) = "VacuumSense"
                .EEFieldLabel(13) = "PutDownDelay"
                .EEFieldLabel(14) = "VacuumSenseDelay"
                .EEFieldLabel(15) = "ZeroPointOffset"
                .EEFieldLabel(16) = "WOffsetForProbeAlign"
                .EEFieldLabel(17) = "BumpWStage"
                .EEFieldLabel(18) = "OCRChannel"
                .EEFieldLabel(19) = "OCRDelay"
                .EEFieldLabel(20) = "LED1"
                .EEFieldLabel(21) = "LED2"
                .EEFieldLabel(22) = "RelyOnCapSenseForPickup"
                .EEFieldLabel(23) = "VoiceCoilPullPercent"
                .EEFieldLabel(24) = "PocketsAvailable"
                .EEFieldLabel(25) = "Vac Pickup Delay"
                .EEFieldLabel(26) = "Vac Load Pocket Delay"
                .EEFieldLabel(27) = "Vac @ Stop Blow-off Delay "
                .EEFieldLabel(28) = "Vac @ Tray OverDrive Delay"
                .EEFieldLabel(29) = "CapSenseRepeatability"
                .EEFieldLabel(30) = "CapSenseMaxDeflection"
                .EEFieldLabel(31) = "LED1Intensity"
                .EEFieldLabel(32) = "LED2Intensity"
            End With
        End If
    End Sub

    ''' <summary>
    ''' Fixed-width text record for one tray position: row (3), col (3), serial number (32) and
    ''' outcome (2), 40 characters in all to match RecSize.
    ''' </summary>
    Public Class TrayMapRecord
        Public row As Short = 0
        Public col As Short = 0
        Public SliderSerNum As String = "----------"
        Public TestOutComeNumeric As Short = 0
        Public Const RecSize As Integer = 40

        ' Pass value.length = 0 when delete record
        Property ChrArray() As Char()
            Get
                ' Each field is padded with spaces or cut to its width; for example, row 5, col
                ' 12, serial "AB1" and outcome 2 give "5  12 AB1", then 29 spaces, then "2 ".
                Dim sb As New StringBuilder(RecSize)
                AppendWithFiller(sb, row.ToString, 3)
                AppendWithFiller(sb, col.ToString, 3)
                AppendWithFiller(sb, SliderSerNum, 32)
                AppendWithFiller(sb, TestOutComeNumeric.ToString, 2)
                Return sb.ToString.ToCharArray
            End Get
            Set(ByVal value As Char())
                ' An empty array, or one that starts with a NUL character, clears the record; the
                ' serial number becomes empty here, not the dashed default.
                If value.Length = 0 OrElse Asc(value(0)) = 0 Then
                    row = 0
                    col = 0
                    SliderSerNum = ""
                    TestOutComeNumeric = 0
                    Exit Property
                End If
                ' Fields are read at the fixed offsets 0, 3, 6 and 38. Short.Parse accepts the
                ' trailing pad spaces, but the serial number keeps its padding out to 32
                ' characters, and a shorter non-empty array throws.
                row = Short.Parse(New String(value, 0, 3))
                col = Short.Parse(New String(value, 3, 3))
                SliderSerNum = New String(value, 6, 32)
                TestOutComeNumeric = Short.Parse(New String(value, 38, 2))
            End Set
        End Property

        ''' <summary>
        ''' Writes exactly size characters: longer text is cut at size, and shorter text is followed
        ''' by spaces.
        ''' </summary>
        Private Sub AppendWithFiller(ByRef sb As StringBuilder, ByVal str As String, ByVal size As Integer)
            If Len(str) > size Then
                str = str.Substring(0, size)
            End If
            sb.Append(str)
            If Len(str) < size Then
                sb.Append(Space(size - Len(str)))
            End If
        End Sub

    End Class

    Public SliderRecord As New TrayMapRecord

    ''' <summary>
    ''' Must run before CoverDetectHistory or PurposeDefinition is used. Clearing first keeps
    ''' repeated calls from adding duplicate purposes; the ten pass purposes are keyed FailHead+1 to
    ''' FailHead+10, matching the ten grade slots of GetSliderPurposeList.
    ''' </summary>
    Public Sub initModMainVars()
        ReDim CoverDetectHistory(255)
        PurposeDefinition.Clear()
        PurposeDefinition.Add(New clsTray.UserTrayPurpose("Disabled", Color.FromArgb(192, 192, 192), clsTray.PurposeEnum.disabled))
        PurposeDefinition.Add(New clsTray.UserTrayPurpose("Input", Color.FromArgb(167, 77, 54), clsTray.PurposeEnum.Inputonly))
        PurposeDefinition.Add(New clsTray.UserTrayPurpose("OCR Reject", Color.FromArgb(58, 58, 58), clsTray.PurposeEnum.ocrreject))
        PurposeDefinition.Add(New clsTray.UserTrayPurpose("Failed", Color.FromArgb(47, 45, 138), clsTray.PurposeEnum.FailHead))
        For ii As Short = 1 To 10
            PurposeDefinition.Add(New clsTray.UserTrayPurpose("Passed " & ii.ToString, Color.Green, clsTray.PurposeEnum.FailHead + ii))
        Next

    End Sub

    ''' <summary>
    ''' Validates the saved tray map file first; if it does not match the current setup, every tray
    ''' type reads its slider map with (True, True). Otherwise a RestoreTrayMapOption of 0 asks the
    ''' user, where Yes gives 1 + CLogic(False) = 1 and No gives 2, and any other option value is
    ''' used as it is. Only the value 1 selects ReadSliderMap(False, False).
    ''' </summary>
    Public Sub RestoreTrayMap()
        Dim Returnval As Short
        Dim result As Boolean
        Dim ii As Short
        result = ReadTrayMapMainFile_ALL()
        If result Then
            If objTester.RestoreTrayMapOption = 0 Then
                Returnval = 1 + CLogic(gUserMSGBox("Do you wish to restore the last tray map?", _
                    MsgBoxStyle.YesNo Or MsgBoxStyle.Question) <> MsgBoxResult.Yes)
            Else
                Returnval = objTester.RestoreTrayMapOption
            End If

            For ii = 0 To TrayTypes.Count - 1
                If Returnval = 1 Then
                    TrayTypes(ii).ReadSliderMap(False, False)
                Else
                    TrayTypes(ii).ReadSliderMap(True, True)
                End If
            Next
        Else
            For ii = 0 To TrayTypes.Count - 1
                TrayTypes(ii).ReadSliderMap(True, True)
            Next
        End If

    End Sub

    Public Function gUserMSGBox(ByRef Prompt As String, Optional ByRef style As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByRef title As String = "AlveTec") As MsgBoxResult

        If QST Is Nothing Then
            Return MsgBox(Prompt, style, title)
        End If
        Return QST.UserMsgBox(Prompt, style, title, 0) 'Quasi97 displays the message box and waits for response
    End Function

    ''' <summary>
    ''' Shows DlgPressKey modally and returns the key it stored in LastKeyPressed, or Keys.None when
    ''' that key was Escape or none was stored. LastKeyPressed is left as Escape afterwards, and
    ''' errors are reported and return Keys.None.
    ''' </summary>
    Public Function ReadKeyPress() As Keys
        Dim kp As Keys = Keys.None
        Try
            Dim kb As New DlgPressKey
            LastKeyPressed = Keys.None
            kb.ShowDialog() 'the dialog stores the pressed key in LastKeyPressed
            If LastKeyPressed <> Keys.Escape Then
                kp = LastKeyPressed
            End If
            LastKeyPressed = Keys.Escape
        Catch ex As System.Exception
            ExceptionHandler("ReadKeyPress", ex, ErrModID)
        End Try
        Return kp
    End Function

    ''' <summary>
    ''' Shuts down in this order: store the motion defaults, record the last run status, save the
    ''' probe card counts, close every open form, reset the video, then drop objMotion. A motion
    ''' state that is not idle is recorded as True; when idle, both main pressure valves are also
    ''' switched off. Any exception stops the remaining steps and is shown through ExceptionHandler.
    ''' </summary>
    Public Sub ExitApp()
        Try
            If Not objMotion Is Nothing Then
                objMotion.StoreDefaults()
                If Not objTester Is Nothing Then
                    If objMotion.CurrentState <> clsMotion.MOTIONSTATE.idle Then
                        objTester.WriteLastRunStatus(True)
                    Else
                        objTester.WriteLastRunStatus(False)
                        objMotion.Valve(clsMotion.USBValveDef.MainPressure) = False
                        objMotion.Valve(clsMotion.USBValveDef.MainPressureToVac) = False
                    End If
                    objTester.SaveProbeCardCounts()
                    objTester = Nothing
                End If

            End If

            If Not gfTrayAlignment Is Nothing Then
                gfTrayAlignment.Close()
            End If
            If Not gfMain Is Nothing Then
                gfMain.Close()
            End If

            If Not gfOperator Is Nothing Then
                gfOperator.Close()
            End If

            If Not gfSliderSetup Is Nothing Then
                gfSliderSetup.Close()
            End If
            If Not gfAbout Is Nothing Then
                gfAbout.Close()
            End If

            If Not gfDiagnostics Is Nothing Then
                gfDiagnostics.Close()
            End If
            If Not gfNozzle Is Nothing Then
                gfNozzle.Close()
            End If
            If Not gfVision Is Nothing Then
                gfVision.Close()
            End If
            If Not gfInputSN Is Nothing Then
                gfInputSN.Close()
            End If
            If Not gfPassword Is Nothing Then
                gfPassword.Close()
            End If
            If Not gfProbeCard Is Nothing Then
                gfProbeCard.Close()
            End If

            If Not gfProductionTestComplete Is Nothing Then
                gfProductionTestComplete.Close()
            End If

            If Not gfTester Is Nothing Then
                gfTester.Close()
            End If

            If Not gfTesterAlignment Is Nothing Then
                gfTesterAlignment.Close()
            End If

            If Not gfTray Is Nothing Then
                gfTray.Close()
            End If

            If Not gfTrayAlignment Is Nothing Then
                gfTrayAlignment.Close()
            End If

            If Not gfTrayMap Is Nothing Then
                gfTrayMap.Close()
            End If
            If Not gfVision Is Nothing Then
                gfVision.Close()
            End If

            objVideo.InitializeNew(Nothing)
            objMotion = Nothing
        Catch ex As System.Exception
            ExceptionHandler("ExitApp", ex, ErrModID)
        End Try

    End Sub

    ''' <summary>
    ''' Only a True flag registers anything: every legacy test whose TestID is "Transverse" gets a
    ''' "Pin Reverse" result of True, and a False flag leaves the results untouched.
    ''' </summary>
    Public Sub RegisterPinReverse(ByRef data As Boolean)
        Dim ts As TestShell

        If Not (QST Is Nothing) Then
            Try
                If (data) Then
                    For Each ts In QST.QuasiParameters.TestListLegacy.Values
                        If ts.TestID = "Transverse" Then
                            ts.RegisterResult("Pin Reverse", True)
                        End If
                    Next ts
                End If
            Catch ex As System.Exception
                ExceptionHandler("ModMain: RegisterPinReverse", ex, ErrModID)
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Key codes 112 to 123 are Keys.F1 to Keys.F12 and become "F1" to "F12" (for example, 113
    ''' gives "F2"); any other key becomes its numeric code as text, so Keys.A gives "65".
    ''' </summary>
    Public Function ASCIItoSTR(ByVal data As Keys) As String
        If data >= 112 And data <= 123 Then
            ASCIItoSTR = "F" & CInt(data) - 111
        Else
            ASCIItoSTR = CInt(data)
        End If
    End Function


    ''' <summary>
    ''' Splits off the text before the first delimiter and leaves the rest in sLine; an empty
    ''' delimiter means a space. For example, sLine "ab,cd,ef" with "," returns "ab" and leaves
    ''' "cd,ef"; when the delimiter is absent, the whole line is returned and sLine becomes empty.
    ''' </summary>
    Public Function ParseNext(ByRef sLine As String, ByRef sDelim As String) As String

        Dim iDelimis As Integer

        Dim sStrOut, sLineOut As String

        Dim sLDelim As String

        If sDelim = "" Then sLDelim = " " Else sLDelim = sDelim

        iDelimis = InStr(sLine, sLDelim)

        If iDelimis Then

            sStrOut = Left(sLine, iDelimis - 1)

            ' Keeps everything after the delimiter: Len - (position + delimiter length) + 1
            ' characters from the right, which is 8 - 4 + 1 = 5 in the example above.
            sLineOut = Right(sLine, 1 + Len(sLine) - (iDelimis + Len(sLDelim)))

        Else   'no delimiter

            sStrOut = sLine

            sLineOut = ""

        End If

        sLine = sLineOut

        Return sStrOut

    End Function

    ''' <summary>
    ''' The cases are tested in order, so Escape always closes the form even if a configured
    ''' shortcut is also Escape, and the first matching shortcut wins when two share a key.
    ''' objTester must be set before any key other than Escape arrives, because those cases read its
    ''' properties.
    ''' </summary>
    Public Sub ProcessAccelerator(formobj As Form, ByRef KC As System.Windows.Forms.Keys)

        Select Case KC
            Case Keys.Escape
                formobj.Close()
            Case objTester.VideoShortcutOn
                objVideo.Screen = True
            Case objTester.VideoShortCutOff
                objVideo.Screen = False
            Case objTester.fMainSCut
                gfOperator.ToggleForm(True, 0)
        End Select

    End Sub

    ''' <summary>
    ''' Reports whether probe card maintenance is due, and is always False when maintenance is
    ''' disabled. Slider mode compares the channel 0 counter with VerificationInterval, while the
    ''' time modes use the minutes since LastCheck.
    ''' </summary>
    Public Function ProbeCardTime() As Boolean
        If objTester.EnableProbeCardMaintenance = False Then
            ProbeCardTime = False
            Exit Function
        End If
        ProbeCardTime = False

        Select Case objTester.ProbeLifeTime
            Case clsTester.FreqEnum.sliders
                If objTester.SliderCH0Counter >= objTester.VerificationInterval Then
                    ProbeCardTime = True
                End If
            Case clsTester.FreqEnum.Minutes
                If Now.Subtract(objTester.LastCheck).TotalMinutes >= objTester.VerificationInterval Then
                    ProbeCardTime = True
                End If
            Case clsTester.FreqEnum.Hours
                ' Hours and Days round the minutes to a whole number and integer-divide them; for
                ' example, 125 minutes against an interval of 2 hours gives 125 \ 60 = 2, so
                ' maintenance is due, while 110 minutes gives 1.
                If CLng(Now.Subtract(objTester.LastCheck).TotalMinutes) \ 60 >= objTester.VerificationInterval Then
                    ProbeCardTime = True
                End If
            Case clsTester.FreqEnum.Days
                If CLng(Now.Subtract(objTester.LastCheck).TotalMinutes) \ (60 * 24) >= objTester.VerificationInterval Then
                    ProbeCardTime = True
                End If
        End Select
    End Function

    ''' <summary>
    ''' Counts each slider once per arm. The counter for an arm goes up the first time and whenever
    ''' the loaded slider's row and column differ from the ones remembered for that arm in the
    ''' Static CurrentSlider array, so repeated calls with the same slider add no counts. Only the
    ''' tray position (RC) is compared, not the tray number.
    ''' </summary>
    Public Sub IncrementProbeCardCounter()
        Dim curArm As Short
        Static CurrentSlider(1) As clsSliderDescription

        If objCont.Present Then
            curArm = -1
            ' CurrentState is tested as bit flags; when both channels report loaded, the channel 1
            ' check runs last and wins.
            If objMotion.CurrentState And clsMotion.MOTIONSTATE.ch0loaded Then
                curArm = 0
                If objMotion(0) Is Nothing Then Exit Sub
            End If
            If objMotion.CurrentState And clsMotion.MOTIONSTATE.ch1loaded Then
                curArm = 1
                If objMotion(1) Is Nothing Then Exit Sub
            End If
            If curArm > -1 Then
                If CurrentSlider(curArm) Is Nothing Then
                    If curArm = 0 Then
                        objTester.SliderCH0Counter += 1
                    Else
                        objTester.SliderCH1Counter += 1
                    End If

                Else
                    If Not objMotion(curArm).RC.Y = CurrentSlider(curArm).RC.Y Or _
                        Not objMotion(curArm).RC.X = CurrentSlider(curArm).RC.X Then
                        If curArm = 0 Then
                            objTester.SliderCH0Counter += 1
                        Else
                            objTester.SliderCH1Counter += 1
                        End If
                    End If
                End If

                CurrentSlider(curArm) = objMotion(curArm)
            End If
        End If
    End Sub
    'format location depending on the type of measurement used for axes
    Public Function FormatPos(ByRef pos As Single) As Single
        Dim llDecPoint As Short

        Select Case GlobalMeasUnits
            Case eMEASUNIT.MIL
                llDecPoint = 2
            Case eMEASUNIT.um
                llDecPoint = 0
        End Select
        ' For example, 12.3456 becomes 12.35 in MIL and 12 in um; Math.Round rounds halves to
        ' even, so 2.5 um gives 2.
        FormatPos = Math.Round(pos, llDecPoint)
    End Function
    'converts a boolean into 0 or 1
    Public Function CLogic(ByVal data As Boolean) As Short

        If data = False Then Return 0
        Return 1

    End Function

    ''' <summary>
    ''' Homes the Z, X, Y and W axes in that order. With DoNotAsk False, each axis whose FindHome
    ''' returns True is indexed right away; with DoNotAsk True, indexing waits for a single
    ''' FindIndex(0) after CompleteFindHome(0). FindHome runs for every axis either way, because And
    ''' does not short-circuit.
    ''' </summary>
    Public Sub FindHomeOverRide(Optional ByRef DoNotAsk As Boolean = True)
        If Not objCont Is Nothing Then
            If objCont.Present Then
                If objCont.FindHome(axis.Z, DoNotAsk, False) And Not DoNotAsk Then
                    objCont.FindIndex(axis.Z)
                End If


                If objCont.FindHome(axis.X, DoNotAsk, False) And Not DoNotAsk Then
                    objCont.FindIndex(axis.X)
                End If

                If objCont.FindHome(axis.Y, DoNotAsk, False) And Not DoNotAsk Then
                    objCont.FindIndex(axis.Y)
                End If

                If objCont.FindHome(axis.w, DoNotAsk, False) And Not DoNotAsk Then
                    objCont.FindIndex(axis.w)
                End If


                If DoNotAsk Then
                    objCont.CompleteFindHome(0)
                    If objCont.Present Then
                        objCont.FindIndex(0)
                    End If
                End If
                ' Re-dimensioning to the same bound without Preserve resets every cover detect
                ' sample to 0; UBound needs the array to be dimensioned already, which
                ' initModMainVars does.
                ReDim CoverDetectHistory(UBound(CoverDetectHistory))
            End If
        End If
    End Sub
    'creates the form if needed and brings it to front
    Public Sub GShowForm(Of T As Form)(ByRef gf As T)
        ' ByRef lets a global form variable be replaced when the form was never created or was
        ' closed and disposed; a minimized form is restored before it is focused and brought to
        ' the front.
        If gf Is Nothing OrElse gf.IsDisposed Then
            gf = Activator.CreateInstance(GetType(T))
        End If
        gf.Show()
        If gf.WindowState = FormWindowState.Minimized Then
            gf.WindowState = FormWindowState.Normal
        End If
        gf.Select()
        gf.BringToFront()
    End Sub

    ''' <summary>
    ''' Checks only elements 0 and 3 (the loop steps by 3) and reports the first one whose value
    ''' lies in Minimum..Maximum inclusive, setting Irow to 0 and JCol to that index; otherwise both
    ''' stay -1. For example, {"12","x","x","50"} with limits 40 to 60 gives JCol 3. Val turns
    ''' non-numeric text into 0, and the array needs at least four elements.
    ''' </summary>
    Public Function FindInResistanceArray(ByRef ResistanceArray() As String, _
                                          ByRef Minimum As Single, _
                                          ByRef Maximum As Single, _
                                          ByRef Irow As Short, _
                                          ByRef JCol As Short) _
                                          As Boolean
        Dim ii As Short
        Irow = -1
        JCol = -1
        For ii = 0 To 3 Step 3
            If Val(ResistanceArray(ii)) >= Minimum And Val(ResistanceArray(ii)) <= Maximum Then
                FindInResistanceArray = True
                Irow = 0
                JCol = ii
                Return True
            End If
        Next
        Return False
    End Function

    Public Function TrimSerialNumber(ByRef data As String) As String
        Dim ipos As Integer
        ' Cuts at the first space, so a space-padded serial such as "AB123" plus spaces becomes
        ' "AB123", and text that starts with a space gives an empty string.
        ipos = InStr(1, data, " ")
        If ipos > 0 Then
            TrimSerialNumber = Mid(data, 1, ipos - 1)
        Else
            TrimSerialNumber = data
        End If
    End Function

    'rebuilds the global Trays list with one entry per physical tray of each tray type
    Public Sub RedimTrays()
        Dim tt As Short
        Dim bb As Short
        Trays.Clear()
        Dim Td As Short = 0
        For tt = 0 To TrayTypes.Count - 1
            ' For example, two types with TotalTrays 2 and 3 get offsets 0 and 2, and Trays
            ' becomes [type0, type0, type1, type1, type1]; absolute tray 3 then belongs to type1
            ' at local index 3 - 2 = 1.
            TrayTypes(tt).TrayOFFSET = Td
            Td = Td + TrayTypes(tt).TotalTrays
            For bb = 1 To TrayTypes(tt).TotalTrays
                Trays.Add(TrayTypes(tt))
            Next
        Next
    End Sub

    ''' <summary>
    ''' Picks the lowest ID from 0 to 100 that no tray type uses; with IDs 0, 1 and 3 it picks 2 and
    ''' inserts at index 2, and with IDs 0 to n-1 it appends ID n. The new type opens with default
    ''' settings, Trays is rebuilt, and the new ID is returned.
    ''' </summary>
    Public Function AddTrayType() As Short
        'add items to tray types list
        Dim newid As Short
        Dim newtray As New clsTray
        Dim ii As Short
        For newid = 0 To 100
            For ii = 0 To TrayTypes.Count - 1
                If TrayTypes(ii).TrayTypeID = newid Then
                    Exit For
                End If
            Next
            ' ii reaching Count means the inner loop found no type with this ID.
            If ii >= TrayTypes.Count Then Exit For
        Next
        newtray.TrayTypeID = newid
        If newid >= TrayTypes.Count Then ' the id is based on the position and needs to be in order
            TrayTypes.Add(newtray) 'add a tray at the end
        Else
            TrayTypes.Insert(newid, newtray) 'insert in the middle or start of list
        End If

        newtray.OpenTray("") 'open tray using default settings
        RedimTrays()
        AddTrayType = newid
    End Function

    ''' <summary>
    ''' Always removes the last tray type, and does nothing when objTray reports a single type. The
    ''' remaining IDs are renumbered to their list positions and Trays is rebuilt, so the offsets
    ''' stay consistent.
    ''' </summary>
    Public Sub RemoveTrayType()

        If objTray.TotalTrayTypes = 1 Then Exit Sub
        Dim ii As Short
        TrayTypes.RemoveAt(TrayTypes.Count - 1)

        For ii = 0 To TrayTypes.Count - 1
            TrayTypes(ii).TrayTypeID = ii 'realign ID's to order in list
        Next
        RedimTrays()
    End Sub
    'finds the first open position for the given purpose over all tray types
    Public Function GetOpenTrayPosition_ALL(ByVal lTrayPurpose As Short, ByRef Tray As Short, ByRef rc As Point) As Boolean
        GetOpenTrayPosition_ALL = False
        Try
            Dim ii As Short
            Dim success As Boolean

            For ii = 0 To TrayTypes.Count - 1
                success = TrayTypes(ii).GetOpenTrayPosition(lTrayPurpose, Tray, rc)
                If success = True Then
                    Exit For
                End If
            Next
            GetOpenTrayPosition_ALL = success
        Catch ex As System.Exception
            ExceptionHandler("GetOpenTrayPosition", ex, ErrModID)
        End Try
    End Function

    ''' <summary>
    ''' Writes Trays\All.txt in this layout: a header line, a "Corners 4" or "Corners 9" line, the X
    ''' and Y of every corner of every tray with one value per line, then "name,purpose index" for
    ''' each tray. ReadTrayMapMainFile_ALL reads the same layout in the same order, so both must
    ''' change together. There is no Try here, so a missing Trays directory or a write error
    ''' propagates to the caller.
    ''' </summary>
    Public Sub UpdateTrayMapMainFileALL()
        If File.Exists(AppDataPath & "\trays\All.txt") Then File.Delete(AppDataPath & "\Trays\All.txt")
        Dim ii As Short
        Dim jj As Short
        Dim tray As clsTray
        Dim ttc As PointF
        Dim totalcornersinTT As Short
        Using sw As StreamWriter = New StreamWriter(AppDataPath & "\Trays\All.txt", False)  'false overwrites the file
            ' The first header field is the last tray index (Count - 1), not the count.
            sw.WriteLine(String.Join(",", New Object() {Trays.Count - 1, objTester.TraySetup}))
            If objTray.use4PointsForTrayAlignment Then
                sw.WriteLine("Corners 4")
                totalcornersinTT = 4
            Else
                sw.WriteLine("Corners 9")
                totalcornersinTT = 9
            End If

            For ii = 0 To Trays.Count - 1
                tray = Trays(ii)
                For jj = 0 To totalcornersinTT - 1
                    tray.GetTrayCorner(ii, jj, ttc)
                    sw.WriteLine(ttc.X)
                    sw.WriteLine(ttc.Y)
                Next
            Next
            For ii = 0 To Trays.Count - 1
                sw.WriteLine(String.Join(",", New Object() {GetOneTray(ii).name, GetOneTray(ii).UserPurposeIDX}))
            Next

        End Using
    End Sub

    ''' <summary>
    ''' Returns True only when both files exist, the header matches the current last tray index and
    ''' TraySetup, the corners line ends in 4 or 9, and every stored tray name matches Trays in
    ''' order. With Apply False it only validates; errors are reported and return False.
    ''' </summary>
    Public Function ReadTrayMapMainFile_ALL(Optional ByRef Apply As Boolean = False) As Boolean
        ' Static, so the last parsed corners and purposes persist between calls.
        Static ttc(,) As PointF
        Static tpur() As Short
        Dim strarray() As String
        Dim ii As Short
        Dim jj As Short
        Dim trayt As String
        Dim IsPurposeCorrect As Boolean = True
        ReadTrayMapMainFile_ALL = False
        Try
            If Not File.Exists(AppDataPath & "\Trays\All.txt") Or Not File.Exists(objTester.TraySetup) Then
                Return False
            End If

            Using sr As New StreamReader(AppDataPath & "\Trays\All.txt")
                strarray = sr.ReadLine.Split(","c)
                trayt = sr.ReadLine
                ' Guarantees an index 1 for the header comparison when the header has no comma;
                ' ReDim without Preserve empties the array.
                If UBound(strarray) < 1 Then
                    ReDim strarray(1)
                End If
                IsPurposeCorrect = True 'assume true
                If CShort(strarray(0)) = (Trays.Count - 1) _
                    And strarray(1) = objTester.TraySetup _
                    And (CShort(Right(trayt, 1)) = 9 _
                    Or CShort(Right(trayt, 1)) = 4) Then
                    ' The dimensions are the last tray index by the corner count minus 1; for
                    ' example, three trays with "Corners 4" give a 3 x 4 array read from 24 lines.
                    ReDim ttc(CShort(strarray(0)), Short.Parse(Right(trayt, 1)) - 1)
                    For ii = 0 To UBound(ttc, 1)
                        For jj = 0 To UBound(ttc, 2)
                            strarray(0) = sr.ReadLine
                            ttc(ii, jj).X = Single.Parse(strarray(0))
                            strarray(0) = sr.ReadLine
                            ttc(ii, jj).Y = Single.Parse(strarray(0))
                        Next
                    Next

                    ReDim tpur(Trays.Count - 1)
                    For ii = 0 To Trays.Count - 1
                        strarray = sr.ReadLine.Split(","c)
                        If strarray(0) = GetOneTray(ii).name Then
                            tpur(ii) = Short.Parse(strarray(1))
                        Else
                            IsPurposeCorrect = False
                            Exit For
                        End If
                    Next

                    ' Corners and purposes are applied only when every name matched, so a file
                    ' that matches only in part leaves the trays untouched.
                    If Apply And IsPurposeCorrect Then
                        For ii = 0 To UBound(ttc, 1)
                            For jj = 0 To UBound(ttc, 2)
                                Trays(ii).SetTrayCorner(ii, jj, ttc(ii, jj))
                            Next
                            GetOneTray(ii).UserPurposeIDX = tpur(ii)
                        Next
                    End If
                Else
                    'file does not match the current tray setup
                    IsPurposeCorrect = False
                End If
                ReadTrayMapMainFile_ALL = IsPurposeCorrect
            End Using
        Catch ex As System.Exception
            ExceptionHandler("ReadTrayMapMainFile", ex, ErrModID)
        End Try
    End Function


    'Find a slider location starting after the given position; calling again while searching stops the search
    Public Sub LocateSlider(ByRef traynum0 As Short, ByRef txtx As TextBox, ByRef txty As TextBox)
        ' firstTime is True while a search runs. A second call arriving during the loop's DoEvents
        ' sees it True, clears it and returns, and the running search then exits at its next
        ' firstTime check. Finally resets it so the next call starts a new search.
        Static firstTime As Boolean
        Dim origTimerVal As Boolean
        Try
            If firstTime Then
                firstTime = False
                Exit Sub
            End If
            Dim Tray As clsTray
            Dim tx As Short
            Dim ty As Short
            origTimerVal = objMotion.Startinprogress
            objMotion.Startinprogress = True

            ' The text boxes hold one-based positions. The search starts one step past the shown
            ' position because NewColSearch is 1 for the first row or column and 0 afterwards.
            tx = Short.Parse(txtx.Text) - 1
            ty = Short.Parse(txty.Text) - 1


            firstTime = True
            Dim ColumnStart As Short, RowStart As Short

            Dim RepeatSearch As Short = 0  'allow to repeat search when no slider is found

            Dim NewColSearch As Short = 1

            Dim SearchAgain As Boolean

            Do

                RepeatSearch += 1

                objMotion.CurrentSlider = New clsSliderDescription
                objMotion.CurrentSlider.Tray = traynum0
                Tray = Trays(objMotion.CurrentSlider.Tray)

                ' A TestSeqMSB of 0 walks the rows within each column (the row index changes
                ' fastest); any other value walks the columns within each row.
                If Tray.TestSeqMSB = 0 Then
                    For ColumnStart = ty To Tray.Columns - 1
                        For RowStart = tx + NewColSearch To Tray.Rows - 1
                            objMotion.CurrentSlider.RC = New Point(RowStart, ColumnStart)
                            txtx.Text = CStr(RowStart + 1) : txty.Text = CStr(ColumnStart + 1)
                            System.Windows.Forms.Application.DoEvents()
                            ' Trays without LocateX or LocateY use the tray map state; otherwise
                            ' the motion system checks physically at the current position.
                            If Tray.LocateX = False And Tray.LocateY = False Then
                                If Not Tray.GetSliderState(objMotion.CurrentSlider.Tray, New Point(RowStart, ColumnStart)) Is Nothing Then Exit For
                            Else
                                If objMotion.LocateSlider(New PointF) Then Exit For
                            End If

                            If firstTime = False Then Exit Sub

                            System.Windows.Forms.Application.DoEvents()
                        Next
                        ' A For loop that runs to completion leaves its variable at the upper
                        ' bound plus one, so a value below Rows means the inner loop exited on a
                        ' found slider.
                        If RowStart < Tray.Rows Then Exit For
                        tx = 0
                        NewColSearch = 0
                    Next
                Else

                    For RowStart = tx To Tray.Rows - 1
                        For ColumnStart = ty + NewColSearch To Tray.Columns - 1
                            objMotion.CurrentSlider.RC = New Point(RowStart, ColumnStart)
                            txtx.Text = CStr(RowStart + 1) : txty.Text = CStr(ColumnStart + 1)
                            System.Windows.Forms.Application.DoEvents()
                            If Tray.LocateX = False And Tray.LocateY = False Then
                                If Not Tray.GetSliderState(objMotion.CurrentSlider.Tray, New Point(RowStart, ColumnStart)) Is Nothing Then Exit For
                            Else
                                If objMotion.LocateSlider(New PointF) Then Exit For
                            End If

                            If firstTime = False Then Exit Sub

                            System.Windows.Forms.Application.DoEvents()
                        Next
                        If ColumnStart < Tray.Columns Then Exit For
                        ty = 0
                        NewColSearch = 0
                    Next

                End If

                ' When a slider was found, the position is shown and RepeatSearch is set past the
                ' loop limit to stop.
                If ColumnStart < Tray.Columns And RowStart < Tray.Rows Then
                    txtx.Text = CStr(RowStart + 1) : txty.Text = CStr(ColumnStart + 1)
                    RepeatSearch = 5
                Else
                    ' Only the first pass offers a restart from the first position, and declining
                    ' ends the search.
                    SearchAgain = RepeatSearch < 2
                    If SearchAgain Then
                        If gUserMSGBox("Finished searching. Would you like to restart search?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                            tx = 0 : ty = 0 : NewColSearch = 0
                        Else
                            RepeatSearch = 5
                        End If
                    End If

                End If

            Loop While RepeatSearch <= 2
        Catch ex As System.Exception
            ExceptionHandler("cmdLocateSlider", ex, ErrModID)
        Finally

            objMotion.Startinprogress = origTimerVal
            firstTime = False
        End Try

    End Sub

    ''' <summary>
    ''' Converts a pixel offset into two values. The returned value is the offset snapped to a
    ''' multiple of 30, capped at ±1000 and scaled to -100..100. deltapos receives a signed step of
    ''' 10^(|d|/250)/100, or 0 when the snapped offset is within ±15. For example, pxlDelta 100
    ''' snaps to 90, returns 9 and sets deltapos to about 0.023; pxlDelta 1020 is capped at 1000,
    ''' returns 100 and sets deltapos to 100.
    ''' </summary>
    Public Function CalcExpDelta(ByRef pxlDelta As Short, ByRef deltapos As Double) As Double
        Dim lResult As Double

        Dim ExpBase As Double = 10.0
        ' 10000^(1/10) is 10^0.4, so MaxScaleFactor raised to d/100 reaches 10000 at the 1000 cap.
        Dim MaxScaleFactor As Double = 10000.0 ^ (1 / ExpBase)
        Dim DMax As Double = 30.0
        Dim RadCap As Double = 1000.0
        Dim NearlyNoDeflect As Double = 15.0
        ' CInt rounds halves to even, so pxlDelta 15 gives CInt(0.5) = 0 and pxlDelta 45 gives 2
        ' steps, or 60.
        deltapos = DMax * CInt(pxlDelta / DMax) ' round to nearest step
        If deltapos > RadCap Then deltapos = RadCap ' cap number
        If deltapos < -RadCap Then deltapos = -RadCap
        Dim newLog10pos As Double
        newLog10pos = 100 * deltapos / RadCap

        If deltapos < -NearlyNoDeflect Then
            deltapos = Math.Abs(deltapos) / (RadCap / ExpBase)
            deltapos = -MaxScaleFactor ^ deltapos / 100.0
        ElseIf deltapos > NearlyNoDeflect Then
            deltapos = deltapos / (RadCap / ExpBase)
            deltapos = MaxScaleFactor ^ deltapos / 100.0
        Else
            deltapos = 0
        End If

        lResult = newLog10pos
        Return lResult
    End Function

    ''' <summary>
    ''' Does not rethrow, so each caller carries on after the report with whatever result it had
    ''' already set, such as False or 0.
    ''' </summary>
    Public Sub ExceptionHandler(ByVal FuncName As String, ByVal ex As System.Exception, ByVal ErrSource As String)
        Dim errorstr As String
        ' Shown through gUserMSGBox with the passed error source as the title.
        errorstr = "[" + FuncName + "] " + ex.Message + vbCr + ex.StackTrace + vbCr
        gUserMSGBox(errorstr, MsgBoxStyle.OkOnly, ErrSource)
    End Sub

    Public Function RunningVersion() As String
        ' Drops the revision part of the executable's file version; for example, parts 1, 2, 3 and
        ' 4 give "1.2.3".
        Dim FVInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly.Location)
        Return FVInfo.FileMajorPart & "." & FVInfo.FileMinorPart & "." & FVInfo.FileBuildPart
    End Function

    ''' <summary>
    ''' Clearing the DataSource and assigning it back makes the grid rebuild its rows from the
    ''' source.
    ''' </summary>
    Public Sub DGVRebind(ByRef dgv As DataGridView)
        Dim source As Object = dgv.DataSource
        dgv.DataSource = Nothing
        dgv.DataSource = source
        dgv.Refresh()
    End Sub

    ''' <summary>
    ''' DoubleBuffered is a protected property of Control, so it is set through reflection with the
    ''' Instance and NonPublic flags.
    ''' </summary>
    Public Sub DoubleBufferedDGV(ByRef dgv As DataGridView, setting As Boolean)
        Dim dgvType As Type = dgv.[GetType]()
        Dim pi As System.Reflection.PropertyInfo = dgvType.GetProperty("DoubleBuffered", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
        pi.SetValue(dgv, setting, Nothing)
    End Sub

    ''' <summary>
    ''' Converts fNameNoExt.oldExt to fNameNoExt.newExt only when the new file does not exist yet,
    ''' and returns the new path either way. After a successful conversion with renameoldfile, the
    ''' old file is moved to a backup name, so settings.ini becomes settings._backupini; File.Move
    ''' throws if that name already exists.
    ''' </summary>
    Public Function ConvertINItoXML(ByVal lAppDataPath As String, ByVal fNameNoExt As String, ByVal oldExt As String, ByVal newExt As String, renameoldfile As Boolean) As String
        Dim strIn As String = lAppDataPath & "\" & fNameNoExt & "." & oldExt
        Dim strOut As String = lAppDataPath & "\" & fNameNoExt & "." & newExt

        If Not File.Exists(strOut) Then
            If ISIServdotNet.INI2XML.Convert(strIn, strOut) And renameoldfile Then
                File.Move(strIn, lAppDataPath & "\" & fNameNoExt & "._backup" & oldExt)
            End If
        End If
        Return strOut
    End Function

    ''' <summary>
    ''' Enum values are stored as their Integer value, and Getxmlitem reverses this. Value.GetType
    ''' needs Value not to be Nothing.
    ''' </summary>
    Public Sub setxmlitem(Of T)(ByVal FileNAme As DataSet, ByVal sect As String, ByVal row As String, _
                                ByVal Value As T, Optional ByVal comment As String = "")
        Dim tt As System.Type = Value.GetType
        If tt.IsEnum Then
            ADOUtils.SetXMLitem(Of Integer)(FileNAme, sect, row, CType(CObj(Value), Integer), comment)
        Else
            ADOUtils.SetXMLitem(Of T)(FileNAme, sect, row, Value, comment)
        End If
    End Sub

    ''' <summary>
    ''' Enums are read as Integer and converted back to defValue's enum type with CTypeDynamic;
    ''' defValue must not be Nothing, because its type decides which path is taken.
    ''' </summary>
    Public Function Getxmlitem(Of T)(ByVal FileNAme As DataSet, ByVal sect As String, ByVal row As String, _
                                ByVal defValue As T, Optional ByVal AddIfDoesNotExist As Boolean = True) As T
        Dim tt As System.Type = defValue.GetType
        If tt.IsEnum Then
            Return CTypeDynamic(ADOUtils.GetXMLItem(Of Integer)(FileNAme, sect, row, CType(CObj(defValue), Integer), AddIfDoesNotExist), defValue.GetType())
        Else
            Return ADOUtils.GetXMLItem(Of T)(FileNAme, sect, row, defValue, AddIfDoesNotExist)
        End If
    End Function
    'if tray has been rotated then there is an offset for which tray is at which location
    Public Function GetOneTray(ByVal AbsTrayIDX As Short) As clsTray.oneTray
        Dim tray As clsTray
        Dim OffsetedPos As Short
        ' Subtracting the TrayOFFSET that RedimTrays set for this type turns the absolute index
        ' into an index within that type's TrayList.
        tray = Trays(AbsTrayIDX)
        OffsetedPos = AbsTrayIDX - tray.TrayOFFSET
        Return tray.TrayList(OffsetedPos)
    End Function

    'Function to open setup type
    Public Function OpenBarSetup(Optional ByRef sFile As String = "") As Boolean
        Dim mypath As String = ""
        Try
            If sFile = "" Then
                Dim fdude As OpenFileDialog = New OpenFileDialog
                fdude.RestoreDirectory = False
                fdude.RestoreDirectory = False
                fdude.Title = "Open"
                fdude.Filter = "Slider Type Files (*.stpx)|*.stpx|Old Slider Type Files (*.stp)|*.stp"
                fdude.ShowDialog()

                If Len(fdude.FileName) = 0 Then Return False ' Exit if filename is null at dialog box
                sFile = fdude.FileName
                mypath = IO.Path.GetDirectoryName(fdude.FileName)
                fdude = Nothing
            End If
            If mypath <> "" And mypath.ToUpper <> objTester.SetupPath.ToUpper Then
                If gUserMSGBox("Do you want to make " & mypath & " your default directory for setup files", MsgBoxStyle.YesNo) = MsgBoxResult.Yes _
                    Then objTester.SetupPath = mypath
            End If

            objTester.BarSetup = sFile
            objSliderType.ReadFromSetupFile((sFile))

            objSliderType.Filename = sFile

            OpenBarSetup = True
        Catch ex As System.Exception
            ExceptionHandler("OpenBarSetup", ex, ErrModID)
            OpenBarSetup = False
        End Try
    End Function
    'create enumeration data source using value and description
    Public Sub CreateEnumDSource(ByVal dd As Type, ByVal cmbbox As DataGridViewComboBoxColumn)
        ' Column V uses the enum's underlying type and holds each value, and column D holds the
        ' member name shown in the list.
        Dim tbl As New DataTable
        tbl.Columns.Add("V", System.Enum.GetUnderlyingType(dd))
        tbl.Columns.Add("D", GetType(String))
        For Each ii As Object In [Enum].GetValues(dd)
            tbl.Rows.Add(ii, ii.ToString)
        Next
        cmbbox.DataSource = tbl
        cmbbox.DisplayMember = "D"
        cmbbox.ValueMember = "V"
    End Sub

    Public Sub LogAllignResultsForDebug(ByVal StrToLog As String)
        ' Appends to AllignDebug.txt with the application version and "--" in front; no line break
        ' is added, so callers supply their own.
        Dim sw As New System.IO.StreamWriter(AppDataPath & "\AllignDebug.txt", True)
        sw.Write(My.Application.Info.Version.ToString() & "--" & StrToLog)
        sw.Close()
        sw.Dispose()
    End Sub

    Public Sub LogTrayResultsForDebug(ByVal StrToLog As String)
        ' Appends to TrayDebug.txt exactly as given, with no prefix or line break.
        Dim sw As New System.IO.StreamWriter(AppDataPath & "\TrayDebug.txt", True)
        sw.Write(StrToLog)
        sw.Close()
        sw.Dispose()
    End Sub

End Module
