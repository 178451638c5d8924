Imports System.IO
Imports System.Text
Imports CalveLor

''' <summary>
''' Global variables, forms and routines of the project. The routines with a namesake in the
''' slider handler's modMain follow it, adapted to bars (objBar, TraysList, this tester's fields).
''' </summary>
Friend Module modMain
    Private Const ErrModID As String = "modMain"

#Region "Hardware and host"
    Public QST As Quasi97.Application
    Public objCont As CalveLor.clsController  'motorized stages and valves
    Public hdw As CalveLor.clsDigIO
    Public llDriver As Quasi97.clsHardwareOption
    Public FrontEndBoard As Quasi97.cls2xBarG3
    ''' <summary>
    ''' The host's "PxStage" option (a PZT stage), late bound: GetMin, GetMax, MoveToPos,
    ''' GetPosition, GetSensorPosition. Nothing when the host has none.
    ''' </summary>
    Public PxStage As Object
    Public ProdTestObj As Quasi97.clsTestSeqNET
    Public GStat As New clsStatus
    Public GTimer As New Quasi97.CStopWatchMM
    Public GlobalMeasUnits As eMEASUNIT
#End Region

#Region "Settings and motion"
    Public objTester As clsTester  'global test information such as which tests to run, common settings, etc
    Public objTray As clsTray
    Public objBar As clsBar
    Public objMotion As clsMotion   'motion functionality for this project
    Public objVideo As New clsVideo
    Public TrayTypes As New List(Of clsTray)  'type of trays
    Public TraysList As New List(Of clsTray) 'one entry per physical tray, pointing to its tray type
    Public GradeList As Quasi97.clsXarrayShell
    Public PerCharAr() As Double
    Public SliderRecord As New TrayMapRecord
    Public objLogDataLogFile As String = ""
    Public gTempDoPadSeekDuringTest As String = ""
#End Region

#Region "Flags"
    Public GSuspendAll As Boolean  'suspends global calls when other initialization takes place
    Public IgnoreQSTEvents As Boolean
    Public QSTEventLog As Boolean
    Public QuasiAbortByBarcont As Boolean
    Public DisableMotion As Boolean
    Public clsDriverInitialized As Boolean
    Public SkipReadingFromISITester As Boolean
    Public SkipTimer As Boolean
    Public ProbeAlignResistanceMeasure As Boolean
    Public AbortNotNeeded As Boolean
    Public fOpFinished As Boolean
    Public fMainFinished As Boolean
    Public fPasswordDone As Boolean
    Public PasswordEntered As String = ""
    Public LastKeyPressed As Keys  'stores the last key pressed while DlgPressKey is shown
    Public GenericUserInfoMessage As String = ""
    Public UpdateProgressBar As ProgressBar = Nothing 'progress bar that shows progress of operation
    Public TesterIdling As Date
    Public OPAScreenshotCounter As Short
#End Region

#Region "Last scores shown by the production monitors"
    Public LASTOCRScore As Double
    Public LastOPAScore As Double
    Public LastEncTemperature As Double
    Public LastPxAlignScore As Double
#End Region

#Region "Forms"
    Public gfMain As New frmMain
    Public gFROperator As New frmOperator
    Public gfConfirmAlignment As New frmConfirmAlignment
    Public gfrConfirmAlignUR As Short  '1 abort, 2 proceed, 3 retest
    Public gfInputSN As frmInputSN
    Public ProductionTestCompleteForm As New frmProductionComplete
    Public gfAbout As frmAbout
    Public gfBar As frmBar
    Public gfDiagnostics As frmDiagnostics
    Public gfEdgeReference As frmEdgeReference
    Public gfProbeCard As frmProbeCard
    Public gfProbeCardMaintenance As frmProbeCardMaintenance
    Public gfProbeProfiler As frmProbeProfiler
    Public gfPxAlign As frmPxAlign
    Public gfSNSetup As frmSNSetup
    Public gfStressPositions As frmStressPositions
    Public gfTester As frmTester
    Public gfTesterAlignment As frmTesterAlignment
    Public gfTray As frmTray
    Public gfTrayMap As frmTrayMap
#End Region

#Region "Paths"
    Public AppDataPath As String  'application data directory
    Public DocPath As String
    Public gWinPath As String = ""
    Public Const Manufacturer As String = "Northwind Instruments"
#End Region

#Region "Constants and enumerations"
    Public Const BOARD_X As Short = clsController.axis.X
    Public Const BOARD_Y As Short = clsController.axis.Y
    Public Const BOARD_Z As Short = clsController.axis.Z

    Public Enum eMEASUNIT As Byte
        um = 0
        MIL = 1
    End Enum

    ''' <summary>
    ''' Licence bit the video driver grants for edge detection (clsVideo).
    ''' </summary>
    Public Enum VidLic As Integer
        VL_Pattern = 1
    End Enum

    ''' <summary>
    ''' Bar edges in the order they are bumped (clsMotion.LastBumpedEdge).
    ''' </summary>
    Public Enum EdgeE As Short
        Bottom = 2
    End Enum

    ''' <summary>
    ''' The host's security levels (QuasiParameters.SecurityLevel): 0 the production operator, who starts a
    ''' production run from the operator window, 1 service.
    ''' </summary>
    Public Enum ESecurityLevels As Short
        eAmmity = 0
    End Enum

    ''' <summary>
    ''' Probe channels as in clsTester.ProbesAvailable: bit 1 channel 0, bit 2 channel 1.
    ''' </summary>
    Public Enum HeadActive As Short
        all = 3
    End Enum
#End Region

#Region "Tray map record"
    ''' <summary>
    ''' One slot of a Trays\n.txt file, always 40 characters: row 3, column 3, serial number 32,
    ''' outcome 2. Row and column are stored 1-based; an empty slot carries the serial
    ''' "----------".
    ''' </summary>
    Public Class TrayMapRecord
        Public RC As New Point(0, 0)
        Public SliderSerNum As String = "----------"
        Public TestOutComeNumeric As Short = 0
        Public Const RecSize As Integer = 40

        Property ChrArray() As Char()
            Get
                Dim sb As New StringBuilder(RecSize)
                AppendWithFiller(sb, RC.X.ToString, 3)
                AppendWithFiller(sb, RC.Y.ToString, 3)
                AppendWithFiller(sb, SliderSerNum, 32)
                AppendWithFiller(sb, TestOutComeNumeric.ToString, 2)
                Return sb.ToString.ToCharArray
            End Get
            Set(ByVal value As Char())
                ' A short read (end of file) clears the record; the serial keeps its padding.
                If value.Length < RecSize OrElse Asc(value(0)) = 0 Then
                    RC = New Point(0, 0)
                    SliderSerNum = ""
                    TestOutComeNumeric = 0
                    Exit Property
                End If
                RC.X = CInt(Val(New String(value, 0, 3)))
                RC.Y = CInt(Val(New String(value, 3, 3)))
                SliderSerNum = New String(value, 6, 32)
                TestOutComeNumeric = CShort(Val(New String(value, 38, 2)))
            End Set
        End Property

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
#End Region

#Region "Paths and messages"
    Public Sub GetAppDataPath()
        ' The hardware log the motion driver writes lies in this same folder.
        AppDataPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\" _
                      + Manufacturer + "\BlazerX5"
        DocPath = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + "\" _
                      + Manufacturer + "\BlazerX5"
        If Not Directory.Exists(DocPath) Then
            Directory.CreateDirectory(DocPath)
        End If
    End Sub

    Public Function gUserMSGBox(ByRef Prompt As String, Optional ByRef style As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByRef title As String = "Barcont") As MsgBoxResult
        ' Without Quasi97 a plain MsgBox is shown.
        If QST Is Nothing Then
            Return MsgBox(Prompt, style, title)
        End If
        Return QST.UserMsgBox(Prompt, style, title, 0) 'Quasi97 displays the message box and waits for response
    End Function

    Public Sub ExceptionHandler(ByVal FuncName As String, ByVal ex As System.Exception, ByVal ErrSource As String)
        Dim errorstr As String
        errorstr = "[" + FuncName + "] " + ex.Message + vbCr + ex.StackTrace + vbCr
        gUserMSGBox(errorstr, MsgBoxStyle.OkOnly, ErrSource)
    End Sub

    Public Function RunningVersion() As String
        Dim FVInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly.Location)
        Return FVInfo.FileMajorPart & "." & FVInfo.FileMinorPart & "." & FVInfo.FileBuildPart
    End Function
#End Region

#Region "Hardware"
    ''' <summary>
    ''' Labels the positioner EEPROM fields 1 on with clsTester's myFieldsEE names, in that order,
    ''' since clsTester finds each field by its name (FieldIDX).
    ''' </summary>
    Public Sub AdaptHDWEEPROM()
        Dim Names() As String = {"VacuumWait", "LoadTraysXPosition", "EdgeDetectSelection", "ERMoveBack",
            "ReturnERYPos", "EDYPosition", "EDWindowSize", "OCRChannel", "NormalOCRPos", "ArmTilt",
            "ProbeHeightY", "StressProbeCardPresent", "StressProbeYPos", "StressProbeZPos",
            "StressProbeZHeight", "StressProbeSafetyMargin", "MechanicalSettlingTimeMS",
            "StressProbeHeightY", "ZeroPointOffset", "ZOffsetForProbeAlign", "OCRDelay", "LED1", "LED2",
            "FirstEdge", "HoldSensor", "ProbesAvailable", "LED1Intensity", "LED2Intensity",
            "DBYProbeOffset", "OPAVideoChan", "OPAumScale", "OPAZPosition", "OPAEnable",
            "CorrectYPosition", "LzOCR", "LzProbes", "PxTargetY", "AutoProbeAlign", "ProbeAlignScale",
            "PxAlignChan", "OPAdY", "OPAdx"}
        If objCont.BkBoard.PositionerEERPROM Is Nothing Then Exit Sub
        With objCont.BkBoard.PositionerEERPROM
            For i As Short = 0 To CShort(Names.Length - 1)
                .EEFieldLabel(i + 1) = Names(i)
            Next
        End With
    End Sub

    ''' <summary>
    ''' Main pressure on (True) or off (False): the slider pressure valve and the pressure-to-vacuum
    ''' valve.
    ''' </summary>
    Public Sub PrepareValvesForNormalOp(ByVal PressureOn As Boolean)
        If objCont Is Nothing Then Exit Sub
        objCont.BkBoard.MultipleVacuum(clsMotion.USBValveDef.SliderPressure) = CLogic(PressureOn)
        objCont.BkBoard.MultipleVacuum(clsMotion.USBValveDef.MainPressureToVac) = CLogic(PressureOn)
    End Sub

    ''' <summary>
    ''' True when the controller is a tester this version supports: a BlazerX5 is no longer
    ''' supported. Without a controller there is nothing to check. ShowMessage tells the user why.
    ''' </summary>
    Public Function VerifyTesterConfig(ByVal ShowMessage As Boolean) As Boolean
        If objCont Is Nothing OrElse Not objCont.Present Then Return True
        VerifyTesterConfig = objCont.TesterGeneration <> clsController.testerGen.BlazerX5
        If Not VerifyTesterConfig And ShowMessage Then
            gUserMSGBox("This tester is a BlazerX5 (" & objCont.TesterGenCode & "), which this version no longer supports.", MsgBoxStyle.Critical, "Barcont")
        End If
    End Function

    ''' <summary>
    ''' Stops the host events and the global calls from moving anything.
    ''' </summary>
    Public Sub DisableMotionTasks()
        IgnoreQSTEvents = True
        GSuspendAll = True
    End Sub

    ''' <summary>
    ''' The lens (L) axis is the controller's fourth axis.
    ''' </summary>
    Public Function LAxisPresent() As Boolean
        If objCont Is Nothing Then Return False
        Return objCont(clsController.axis.w) IsNot Nothing AndAlso objCont(clsController.axis.w).Present
    End Function

    Public Sub ResetAxesSpeeds()
        If objCont Is Nothing Then Exit Sub
        objCont.AlignSpeeds = objCont.AlignSpeeds
    End Sub

    Public Sub FindHomeOverride(Optional ByRef DoNotAsk As Boolean = True)
        If Not objCont Is Nothing Then
            If objCont.Present Then
                ' Axes are homed in the order Z, X, Y, W. When DoNotAsk is False, each axis
                ' searches its index right after a successful home. When it is True,
                ' CompleteFindHome(0) and FindIndex(0) run once at the end instead.
                If objCont.FindHome(clsController.axis.Z, DoNotAsk, False) And Not DoNotAsk Then
                    objCont.FindIndex(clsController.axis.Z)
                End If
                If objCont.FindHome(clsController.axis.X, DoNotAsk, False) And Not DoNotAsk Then
                    objCont.FindIndex(clsController.axis.X)
                End If
                If objCont.FindHome(clsController.axis.Y, DoNotAsk, False) And Not DoNotAsk Then
                    objCont.FindIndex(clsController.axis.Y)
                End If
                If objCont.FindHome(clsController.axis.w, DoNotAsk, False) And Not DoNotAsk Then
                    objCont.FindIndex(clsController.axis.w)
                End If
                If DoNotAsk Then
                    objCont.CompleteFindHome(0)
                    If objCont.Present Then
                        objCont.FindIndex(0)
                    End If
                End If
            End If
        End If
    End Sub

    'format location depending on the type of measurement used for axes
    Public Function FormatPos(ByRef pos As Single) As Single
        Dim llDecPoint As Short
        ' Mil values keep 2 decimals and micrometres none, so 1234.6 um becomes 1235.
        Select Case GlobalMeasUnits
            Case eMEASUNIT.MIL
                llDecPoint = 2
            Case eMEASUNIT.um
                llDecPoint = 0
        End Select
        FormatPos = Math.Round(pos, llDecPoint)
    End Function

    ''' <summary>
    ''' Y distance from the bar's first slider to where the probes must be for slider n, in the
    ''' bar's direction (ReverseMotion) and at the pitch the pad alignment measured. On the test
    ''' probe card one position serves a group of heads, as QuasiEvents_CurrentHeadInitiate groups
    ''' them: StepNSliders contacts, the first half on channel 0 and the second on channel 1. The
    ''' stress probe card (forTest False) has one contact.
    ''' </summary>
    Public Function OffsetDueToNthSlider(ByVal n As Short, ByVal forTest As Boolean) As Single
        Dim first As Short = n
        If forTest Then
            Dim group As Short
            If objTester.ProbesAvailable = 3 Then
                group = objTester.StepNSliders
            Else
                group = objTester.StepNSliders \ 2
            End If
            If group < 1 Then group = 1
            If n >= 0 Then first = n - n Mod group
            ' With channel 1 alone its contacts, half a card past channel 0's, reach the group.
            If objTester.ProbesAvailable = 2 Then first -= objTester.StepNSliders \ 2
        End If
        Dim pitch As Single = objBar.SliderPitch
        If objMotion IsNot Nothing AndAlso objMotion.PitchCorrection > 0 Then pitch *= objMotion.PitchCorrection
        If objBar.ReverseMotion = 0 Then
            Return -first * pitch
        Else
            Return first * pitch
        End If
    End Function
#End Region

#Region "Trays"
    ''' <summary>
    ''' Index of a physical tray among the trays of its tray type, which picks its position column
    ''' (2 + index) in the type's BarList.
    ''' </summary>
    Public Function TrayListIDX(ByVal Tray As Short) As Short
        Return Tray - TraysList(Tray).TrayOFFSET
    End Function

    'rebuilds the global TraysList with one entry per physical tray of each tray type
    Public Sub RedimTrayTypes()
        ' TraysList repeats the same clsTray object once per physical tray. TrayOFFSET is the index
        ' of that type's first physical tray, so types with 2 and 3 trays give offsets 0 and 2 and
        ' five entries.
        Dim tt As Short
        Dim bb As Short
        TraysList.Clear()
        Dim Td As Short = 0
        For tt = 0 To TrayTypes.Count - 1
            TrayTypes(tt).TrayOFFSET = Td
            Td = Td + TrayTypes(tt).NumberOfTrays
            For bb = 1 To TrayTypes(tt).NumberOfTrays
                TraysList.Add(TrayTypes(tt))
            Next
        Next
    End Sub

    ''' <summary>
    ''' Adds a tray type with the lowest free ID and reads its settings from fn (or the current tray
    ''' setup when fn is empty). Returns the new ID, which is also its position in TrayTypes.
    ''' </summary>
    Public Function AddTrayType(ByVal fn As String) As Short
        Dim newid As Short
        Dim newtray As New clsTray
        Dim ii As Short
        For newid = 0 To 100
            For ii = 0 To TrayTypes.Count - 1
                If TrayTypes(ii).TrayTypeID = newid Then
                    Exit For
                End If
            Next
            If ii >= TrayTypes.Count Then Exit For
        Next
        newtray.TrayTypeID = newid
        If newid >= TrayTypes.Count Then ' the id is based on the position and needs to be in order
            TrayTypes.Add(newtray) 'add a tray at the end
        Else
            TrayTypes.Insert(newid, newtray) 'insert in the middle or start of list
        End If

        newtray.OpenTray(fn)
        RedimTrayTypes()
        AddTrayType = newid
    End Function

    Public Sub RemoveTrayType()
        If objTray.TotalTrayTypes = 1 Then Exit Sub
        ' Always removes the last tray type, then renumbers so IDs equal list positions.
        TrayTypes.RemoveAt(TrayTypes.Count - 1)
        For ii As Short = 0 To TrayTypes.Count - 1
            TrayTypes(ii).TrayTypeID = ii 'realign ID's to order in list
        Next
        RedimTrayTypes()
    End Sub

    ''' <summary>
    ''' Reads the slider map back from the Trays\n.txt files, or starts it afresh, as
    ''' RestoreTrayMapOption says (0 asks the operator, 1 restores, 2 starts afresh).
    ''' </summary>
    Public Sub RestoreTrayMap()
        Dim Returnval As Short
        If objTester.RestoreTrayMapOption = 0 Then
            Returnval = 1 + CLogic(gUserMSGBox("Do you wish to restore the last tray map?",
                MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Barcont") <> MsgBoxResult.Yes)
        Else
            Returnval = objTester.RestoreTrayMapOption
        End If
        If Returnval = 1 Then
            objMotion.UpdateSliderMap(False, False)
        Else
            objMotion.UpdateSliderMap(True, True)
        End If
    End Sub
#End Region

#Region "Grades and tests"
    Public Sub GetGradeList()
        If QST Is Nothing = False Then
            GradeList = QST.GradingParameters.GradeNames 'list of grade names
        End If
    End Sub

    Public Function GetGradePurposeNumber(ByRef Grade As String) As Short
        GetGradePurposeNumber = 0
        Try
            Dim res As Quasi97.ResultNet
            res = CType(QST.QuasiParameters.TestObj("Production", 1).TestPtr, Quasi97.clsQSTTestNET).colResults(0)
            If res Is Nothing Then
                Return 0
            End If
            If res.PASSLIST.Count > 0 Then
                ' A grade purpose is the first pass-list entry plus 4. A result with only failures
                ' gives 3, and one with neither list filled gives 0.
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

    Public Sub RegisterPinReverse(ByRef data As Boolean)
        Dim ts As Quasi97.TestShell
        If Not (QST Is Nothing) Then
            Try
                ' Only True registers anything; every legacy test with TestID "Transverse" gets
                ' the "Pin Reverse" result.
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

    Public Function FindInResistanceArray(ByRef ResistanceArray() As String,
                                          ByRef Minimum As Single,
                                          ByRef Maximum As Single,
                                          ByRef Irow As Short,
                                          ByRef JCol As Short) As Boolean
        Dim ii As Short
        Irow = -1
        JCol = -1
        ' Only entries 0 and 3 are checked, so the array needs at least four entries.
        For ii = 0 To 3 Step 3
            If Val(ResistanceArray(ii)) >= Minimum And Val(ResistanceArray(ii)) <= Maximum Then
                Irow = 0
                JCol = ii
                Return True
            End If
        Next
        Return False
    End Function
#End Region

#Region "Probe card maintenance"
    ''' <summary>
    ''' True when maintenance is on and the interval (VerInterval in VerFreqVar units) has passed
    ''' since the last check.
    ''' </summary>
    Public Function ProbeCardTime() As Boolean
        If objTester.EnableProbeCardMaintenance = False Then Return False
        With objTester
            Select Case .VerFreqVar
                Case clsTester.FreqEnum.Sliders
                    Return .SliderCounter >= .VerInterval
                Case clsTester.FreqEnum.Bars
                    Return .BarCounter >= .VerInterval
                Case clsTester.FreqEnum.Trays
                    Return .TrayCounter >= .VerInterval
                Case clsTester.FreqEnum.Minutes
                    Return Now.Subtract(.LastCheck).TotalMinutes >= .VerInterval
                Case clsTester.FreqEnum.Hours
                    Return CLng(Now.Subtract(.LastCheck).TotalMinutes) \ 60 >= .VerInterval
                Case clsTester.FreqEnum.Days
                    Return CLng(Now.Subtract(.LastCheck).TotalMinutes) \ (60 * 24) >= .VerInterval
                Case clsTester.FreqEnum.Months
                    Return Now >= .LastCheck.AddMonths(.VerInterval)
            End Select
        End With
        Return False
    End Function

    ''' <summary>
    ''' Counts one probe-card touchdown on the current slider: a slider once however often it is
    ''' probed, a bar when the row changes and a tray when the tray changes.
    ''' </summary>
    Public Sub IncrementProbeCardCounter()
        Static LastSlider As clsSliderDescription
        Dim cur As clsSliderDescription = objMotion.CurrentSlider
        If cur Is Nothing Or cur Is LastSlider Then Exit Sub
        objTester.SliderCounter += 1
        If LastSlider Is Nothing OrElse LastSlider.Tray <> cur.Tray OrElse LastSlider.RC.X <> cur.RC.X Then
            objTester.BarCounter += 1
        End If
        If LastSlider Is Nothing OrElse LastSlider.Tray <> cur.Tray Then
            objTester.TrayCounter += 1
        End If
        LastSlider = cur
    End Sub
#End Region

#Region "Keyboard"
    Public Sub ProcessAccelerator(formobj As Form, ByRef KC As System.Windows.Forms.Keys, ByRef Shift As Short)
        ' Escape is matched first, so a shortcut set to Escape only closes the form; among equal
        ' shortcuts the first case wins.
        Select Case KC
            Case Keys.Escape
                formobj.Close()
            Case objTester.VideoShortcutOn
                objVideo.Screen = True
            Case objTester.VideoShortCutOff
                objVideo.Screen = False
            Case objTester.fMainSCut
                gFROperator.ToggleForm(True, 0)
        End Select
    End Sub

    Public Function ReadKeyPress() As Keys
        Dim kp As Keys = Keys.None
        Try
            Dim kb As New DlgPressKey
            LastKeyPressed = Keys.None
            kb.ShowDialog() 'the dialog stores the pressed key in LastKeyPressed
            ' Escape, or closing the dialog without a key, returns Keys.None.
            If LastKeyPressed <> Keys.Escape Then
                kp = LastKeyPressed
            End If
            LastKeyPressed = Keys.Escape
        Catch ex As System.Exception
            ExceptionHandler("ReadKeyPress", ex, ErrModID)
        End Try
        Return kp
    End Function

    Public Function ASCIItoSTR(ByVal data As Keys) As String
        ' Codes 112 to 123 are Keys.F1 to Keys.F12, so 115 gives "F4". Other keys return their
        ' numeric code as text.
        If data >= 112 And data <= 123 Then
            ASCIItoSTR = "F" & CInt(data) - 111
        Else
            ASCIItoSTR = CInt(data)
        End If
    End Function
#End Region

#Region "Exit"
    Public Sub ExitApp()
        Try
            For Each f As Form In New Form() {gfMain, gFROperator, gfConfirmAlignment, gfInputSN,
                ProductionTestCompleteForm, gfAbout, gfBar, gfDiagnostics, gfEdgeReference, gfProbeCard,
                gfProbeCardMaintenance, gfProbeProfiler, gfPxAlign, gfSNSetup, gfStressPositions, gfTester,
                gfTesterAlignment, gfTray, gfTrayMap}
                If Not f Is Nothing Then f.Close()
            Next
            objVideo.InitializeNew(Nothing)
            objMotion = Nothing
            ' The tray types live as long as the process; a driver started again after this one
            ' adds its own in HardwareInitialize.
            TrayTypes.Clear()
            TraysList.Clear()
        Catch ex As System.Exception
            ExceptionHandler("ExitApp", ex, ErrModID)
        End Try
    End Sub
#End Region

#Region "Helpers"
    'converts a boolean into 0 or 1
    Public Function CLogic(ByVal data As Boolean) As Short
        If data = False Then Return 0
        Return 1
    End Function

    Public Function CalcExpDelta(ByRef pxlDelta As Short, ByRef deltapos As Double) As Double
        Dim lResult As Double
        Dim ExpBase As Double = 10.0
        Dim MaxScaleFactor As Double = 10000.0 ^ (1 / ExpBase)
        Dim DMax As Double = 30.0
        Dim RadCap As Double = 1000.0
        Dim NearlyNoDeflect As Double = 15.0
        ' The pixel delta is rounded to the nearest multiple of 30 and capped at ±1000. deltapos
        ' receives an exponential step, and the return value is the rounded delta as a percent of
        ' 1000.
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
    ''' Returns the text before the first delimiter and removes it, with the delimiter, from sLine.
    ''' With no delimiter the whole line is returned and sLine becomes empty. An empty delimiter
    ''' searches for a space.
    ''' </summary>
    Public Function ParseNext(ByRef sLine As String, ByRef sDelim As String) As String
        Dim iDelimis As Integer
        Dim sStrOut, sLineOut As String
        Dim sLDelim As String
        If sDelim = "" Then sLDelim = " " Else sLDelim = sDelim
        iDelimis = InStr(sLine, sLDelim)
        If iDelimis Then
            sStrOut = Left(sLine, iDelimis - 1)
            sLineOut = Right(sLine, 1 + Len(sLine) - (iDelimis + Len(sLDelim)))
        Else   'no delimiter
            sStrOut = sLine
            sLineOut = ""
        End If
        sLine = sLineOut
        Return sStrOut
    End Function

    Public Function ConvertINItoXML(ByVal lAppDataPath As String, ByVal fNameNoExt As String, ByVal oldExt As String, ByVal newExt As String, renameoldfile As Boolean) As String
        Dim strIn As String = lAppDataPath & "\" & fNameNoExt & "." & oldExt
        Dim strOut As String = lAppDataPath & "\" & fNameNoExt & "." & newExt
        ' Conversion runs only when the new file does not exist yet. The old file is renamed only
        ' when conversion succeeds and renameoldfile is set. The new path is returned either way.
        If Not File.Exists(strOut) Then
            If ISIServdotNet.INI2XML.Convert(strIn, strOut) And renameoldfile Then
                File.Move(strIn, lAppDataPath & "\" & fNameNoExt & "._backup" & oldExt)
            End If
        End If
        Return strOut
    End Function

    Public Sub setxmlitem(Of T)(ByVal FileNAme As DataSet, ByVal sect As String, ByVal row As String,
                                ByVal Value As T, Optional ByVal comment As String = "")
        ' Enums are stored as Integer.
        Dim tt As System.Type = Value.GetType
        If tt.IsEnum Then
            Quasi97.ADOUtils.SetXMLitem(Of Integer)(FileNAme, sect, row, CType(CObj(Value), Integer), comment)
        Else
            Quasi97.ADOUtils.SetXMLitem(Of T)(FileNAme, sect, row, Value, comment)
        End If
    End Sub

    Public Sub DGVRebind(ByRef dgv As DataGridView)
        Dim source As Object = dgv.DataSource
        ' Clearing and restoring DataSource makes the grid rebuild its rows from the source.
        dgv.DataSource = Nothing
        dgv.DataSource = source
        dgv.Refresh()
    End Sub

    Public Sub DoubleBufferedDGV(ByRef dgv As DataGridView, setting As Boolean)
        Dim dgvType As Type = dgv.[GetType]()
        ' DoubleBuffered is protected on DataGridView, so it is set through reflection.
        Dim pi As System.Reflection.PropertyInfo = dgvType.GetProperty("DoubleBuffered", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)
        pi.SetValue(dgv, setting, Nothing)
    End Sub
#End Region

End Module
