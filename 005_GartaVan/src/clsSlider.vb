Option Strict On
Imports System.Drawing

Public Class clsSliderDescription

    Public RC As Drawing.Point = New Point(0, 0)
    Public Tray As Short '1 or 2
    Public DestRC As Point = New Point(0, 0)
    Public DestTray As Short
    ''' <summary>
    ''' -1 marks that no source has been recorded.
    ''' </summary>
    Public SourceTray As Short = -1
    Public SourceRC As Point = New Point(-1, -1)
    Public Shared FormatVar As String = "D2"
    Public SliderSerialNumber As String = "UNKNOWN"
    Public TestOutCome As String = "UNTESTED"
    Public OCRMisread As Boolean = False

    Public OffsetForCH As Short = -1
    Public TestOutComeNumeric As Short = 0
    Public Marked As Boolean = False
    'These are offsets used by Teaching module, depending on the preturn index state.
    Public XYOffset As PointF 'Offset from Pocket to Parked position
    Public ReadOnly Property RowColLabel() As String
        Get
            Return GenerateRowColLabel(RC)
        End Get
    End Property

    Public Shared Function GenerateRowColLabel(ByVal RC As Drawing.Point) As String
        ' RC is zero-based but the label is one-based, and the shared "D2" format pads each part
        ' to two digits, so RC (0,4) gives "01-05".
        Return CStr(CInt(RC.X + 1).ToString(FormatVar)) & "-" & CStr(CInt(RC.Y + 1).ToString(FormatVar))
    End Function
End Class
''' <summary>
''' The slider type: its size, the OCR offsets, labels, pin-reverse slopes and bias directions of its up and down heads,
''' and the serial-number layout the OCR reads (regions, matrix, font, acceptance). All of it is kept in the slider
''' setup file (.stpx; an old .stp is converted first). The serial-number checks go to a BarSN.clsBarSN that shares
''' SNMatrix.
''' </summary>
Public Class clsSlider
    Private Const ErrModID As String = "clsSlider"

    ''' <summary>
    ''' One OCR region of the camera image: X1, Y1 and its width and height in pixels, and how many serial-number
    ''' characters it holds. The regions together hold SNSize characters.
    ''' </summary>
    Public Class SNRegion
        Public Property NumChars As Short
        Public Property X1 As Short
        Public Property Y1 As Short
        Public Property XSIZE As Short
        Public Property YSIZE As Short
    End Class

    ''' <summary>
    ''' The members saved to and read from the "System" chapter of the setup file, by name.
    ''' </summary>
    Private ReadOnly myFields As New List(Of String) From {
        "SliderSizeX", "SliderSizeY", "SliderSizeZ", "YOCROffsetUP", "ZOCROffsetUP", "YOCROffsetDOWN", "ZOCROffsetDOWN",
        "OperatorDescription", "UpLabel", "DownLabel", "UpSlope", "DownSlope", "UpHdBiasDir", "DownHdBiasDir", "PinReverse",
        "SNSize", "SNHMirror", "SNVMirror", "SNAcceptScore", "SNFont", "SNTakeShots", "ReadOnce", "SNValidatorProgram"}
    Private ReadOnly SNUtility As New BarSN.clsBarSN
    Private Const RemoteSNFileName As String = "RemoteSN.csv"
    Private GenericSNInProgress As String = ""

    Public Filename As String = ""
    ''' <summary>Slider length (W), width (Y) and height (Z), in the machine units.</summary>
    Public SliderSizeX As Single = 850
    Public SliderSizeY As Single = 700
    Public SliderSizeZ As Single = 230
    ''' <summary>Y and Z offsets from the OCR position for an up and a down slider.</summary>
    Public YOCROffsetUP As Single
    Public ZOCROffsetUP As Single
    Public YOCROffsetDOWN As Single
    Public ZOCROffsetDOWN As Single
    Public OperatorDescription As String = "?"
    Public UpLabel As String = "UP"
    Public DownLabel As String = "DOWN"

    Public SNMatrix As New List(Of BarSN.clsBarSN.SNMatrixE)
    Public SNRegions As New List(Of SNRegion)
    Public SNSize As Short = 10
    Public SNHMirror As Boolean
    Public SNVMirror As Boolean
    ''' <summary>The lowest overall OCR score a read is accepted with.</summary>
    Public SNAcceptScore As Double = 70
    Public SNFont As String = "Default.mfo"
    ''' <summary>On a failed read during a test: 0 asks the operator, 1 saves a screenshot and uses the generic SN.</summary>
    Public SNTakeShots As Short
    ''' <summary>All regions are read in one pass of the first region.</summary>
    Public ReadOnce As Boolean
    Public SNValidatorProgram As String = ""

    Private mvarUpSlope As Byte
    Private mvarDownSlope As Byte
    Private mvarUpBias As Byte
    Private mvarDownBias As Byte
    Private lPinReverse As Short

    Public Sub New()
        SNRegions.Add(New SNRegion With {.NumChars = SNSize, .XSIZE = 640, .YSIZE = 480})
        UpdateSNMatrix()
    End Sub

    ''' <summary>
    ''' Nonzero adds the "Pin Reverse" result to the host's transverse tests; a change registers it at once.
    ''' </summary>
    Public Property PinReverse As Short
        Get
            Return lPinReverse
        End Get
        Set(ByVal value As Short)
            Dim changed As Boolean = lPinReverse <> value
            lPinReverse = value
            If changed Then RegisterPinReverse(value <> 0)
        End Set
    End Property

    ''' <summary>
    ''' The expected slope sign of an up (1) or down (any other) slider: 0 positive, 1 negative.
    ''' </summary>
    Public Function NormalSlope(ByVal SliderType As Byte) As Short
        If SliderType = 1 Then Return mvarUpSlope
        Return mvarDownSlope
    End Function
    ''' <summary>Slopes and bias directions take only 0 or 1; any other value leaves the setting.</summary>
    Public Property UpSlope() As Byte
        Get
            Return mvarUpSlope
        End Get
        Set(ByVal Value As Byte)
            If Value < 2 Then mvarUpSlope = Value
        End Set
    End Property
    Public Property DownSlope() As Byte
        Get
            Return mvarDownSlope
        End Get
        Set(ByVal Value As Byte)
            If Value < 2 Then mvarDownSlope = Value
        End Set
    End Property
    ''' <summary>1 inverts the bias of an up (UpHdBiasDir) or down (DownHdBiasDir) slider.</summary>
    Public Property UpHdBiasDir() As Byte
        Get
            Return mvarUpBias
        End Get
        Set(ByVal Value As Byte)
            If Value < 2 Then mvarUpBias = Value
        End Set
    End Property
    Public Property DownHdBiasDir() As Byte
        Get
            Return mvarDownBias
        End Get
        Set(ByVal Value As Byte)
            If Value < 2 Then mvarDownBias = Value
        End Set
    End Property

    Public Sub ReadFromSetupFile(ByVal FilePlusPath As String)
        Dim a As Short
        FilePlusPath = ConvertINItoXML(IO.Path.GetDirectoryName(FilePlusPath), IO.Path.GetFileNameWithoutExtension(FilePlusPath), "stp", "stpx", True)
        If Not IO.File.Exists(FilePlusPath) Then
            gUserMSGBox("Could not find " & FilePlusPath, MsgBoxStyle.OkOnly, "AlveTec")
            Exit Sub
        End If
        Try
            Filename = FilePlusPath
            Dim lds As DataSet = Quasi97.ADOUtils.initXMLDataSet()
            lds.ReadXml(FilePlusPath, XmlReadMode.Auto)
            ' Each value goes back through its member, so a changed PinReverse registers itself.
            For Each nam As String In myFields
                Dim v As Object = CallByName(Me, nam, CallType.Get)
                CallByName(Me, nam, CallType.Let, Getxmlitem(lds, "System", nam, v))
            Next
            ' Regions are read in order until they hold SNSize characters or one holds none; without any, one region
            ' of the whole image holds them all.
            SNRegions.Clear()
            Dim chars As Integer = 0
            While chars < SNSize AndAlso Getxmlitem(lds, "SNRegion", "NumChars" & a, 0S) > 0
                Dim r As New SNRegion
                r.NumChars = Getxmlitem(lds, "SNRegion", "NumChars" & a, 0S)
                r.X1 = Getxmlitem(lds, "SNRegion", "StartX" & a, 0S)
                r.Y1 = Getxmlitem(lds, "SNRegion", "StartY" & a, 0S)
                r.XSIZE = Getxmlitem(lds, "SNRegion", "EndX" & a, 640S)
                r.YSIZE = Getxmlitem(lds, "SNRegion", "EndY" & a, 480S)
                SNRegions.Add(r)
                chars += r.NumChars
                a += 1S
            End While
            If SNRegions.Count = 0 Then SNRegions.Add(New SNRegion With {.NumChars = SNSize, .XSIZE = 640, .YSIZE = 480})
            SNMatrix.Clear()
            For a = 0 To CShort(SNSize - 1)
                Dim m As New BarSN.clsBarSN.SNMatrixE
                m.position = Getxmlitem(lds, "SN Related", "SNMatrix Place " & a, CShort(a + 1))
                m.CharRow = Getxmlitem(lds, "SN Related", "SNMatrix Chars " & a, "")
                m.EnableInc = Getxmlitem(lds, "SN Related", "SNMatrix Inc " & a, False)
                m.Grade = Getxmlitem(lds, "SN Related", "SNMatrix Grade " & a, 50.0F)
                SNMatrix.Add(m)
            Next
            If OperatorDescription = "?" Then OperatorDescription = IO.Path.GetFileNameWithoutExtension(FilePlusPath)
            ' The font is loaded before the constraints, which must fit its characters.
            objVideo.LoadFont(SNFont)
            RefreshConstraints()
        Catch ex As Exception
            ExceptionHandler("ReadFromSetupFile", ex, ErrModID)
        End Try
    End Sub

    Public Sub WriteToSetupFile(ByVal FilePlusPath As String)
        Try
            Dim lds As DataSet = Quasi97.ADOUtils.initXMLDataSet()
            For Each nam As String In myFields
                setxmlitem(lds, "System", nam, CallByName(Me, nam, CallType.Get))
            Next
            For a As Integer = 0 To SNRegions.Count - 1
                setxmlitem(lds, "SNRegion", "NumChars" & a, SNRegions(a).NumChars)
                setxmlitem(lds, "SNRegion", "StartX" & a, SNRegions(a).X1)
                setxmlitem(lds, "SNRegion", "StartY" & a, SNRegions(a).Y1)
                setxmlitem(lds, "SNRegion", "EndX" & a, SNRegions(a).XSIZE)
                setxmlitem(lds, "SNRegion", "EndY" & a, SNRegions(a).YSIZE)
            Next
            For a As Integer = 0 To SNMatrix.Count - 1
                setxmlitem(lds, "SN Related", "SNMatrix Place " & a, SNMatrix(a).position)
                setxmlitem(lds, "SN Related", "SNMatrix Chars " & a, SNMatrix(a).CharRow)
                setxmlitem(lds, "SN Related", "SNMatrix Inc " & a, SNMatrix(a).EnableInc)
                setxmlitem(lds, "SN Related", "SNMatrix Grade " & a, SNMatrix(a).Grade)
            Next
            lds.WriteXml(FilePlusPath)
        Catch ex As Exception
            ExceptionHandler("WriteToSetupFile", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>Saves to fn, which becomes the file name; an empty fn saves to the current file.</summary>
    Public Sub Save(ByVal fn As String)
        If fn <> "" Then Filename = fn
        WriteToSetupFile(Filename)
    End Sub

    Public Sub InitSNUtility()
        SNUtility.InitSNValidator(SNValidatorProgram)
    End Sub

    ''' <summary>
    ''' Makes SNMatrix hold SNSize positions and hands each to the camera: an empty character list takes every
    ''' character of the loaded font, any other becomes the constraint of its position, counted from the end of the
    ''' serial (position 1 is constraint SNSize).
    ''' </summary>
    Public Sub UpdateSNMatrix()
        While SNMatrix.Count < SNSize
            SNMatrix.Add(New BarSN.clsBarSN.SNMatrixE With {.position = CShort(SNMatrix.Count + 1)})
        End While
        While SNMatrix.Count > SNSize
            SNMatrix.RemoveAt(SNMatrix.Count - 1)
        End While
        For Each m As BarSN.clsBarSN.SNMatrixE In SNMatrix
            If m.position < 0 Then m.position = CShort(SNMatrix.IndexOf(m) + 1)
            If m.CharRow = "" Then
                m.CharRow = objVideo.SortedCharList()
            Else
                Try
                    objVideo.SetConstraint(CShort(SNSize - m.position + 1), m.CharRow)
                Catch ex As Exception
                    gUserMSGBox("Constraint '" & m.CharRow & "' has characters that are not included in loaded font. Please change the font or train it to understand all characters before setting up constraints.", MsgBoxStyle.SystemModal, "AlveTec")
                End Try
            End If
            If m.Grade = -1 Then m.Grade = 50
        Next
    End Sub

    Public Sub RefreshConstraints()
        If objVideo.Present() Then UpdateSNMatrix()
    End Sub

    ''' <summary>
    ''' A production run may read with temporary constraints from AppDataPath\OCRConstraints.xml (sections
    ''' "Constraint 1" to "Constraint n" with Position, Characters, EnableIncrement, Minimum Grade). Applying them
    ''' keeps the slider's own in AppDataPath\_OCRConstraints.xml; not applying restores those and deletes the copy.
    ''' </summary>
    Public Sub ReadTemporaryConstraints(ByVal ApplyUserConstraints As Boolean)
        Try
            Dim userFile As String = ConvertINItoXML(AppDataPath, "OCRConstraints", "ini", "xml", False)
            Dim copyFile As String = AppDataPath & "\_OCRConstraints.xml"
            Dim src As String = If(ApplyUserConstraints, userFile, copyFile)
            If Not IO.File.Exists(src) Then Exit Sub
            Dim lds As DataSet = Quasi97.ADOUtils.initXMLDataSet()
            lds.ReadXml(src)
            Dim keep As DataSet = Quasi97.ADOUtils.initXMLDataSet()
            For p As Integer = 1 To SNMatrix.Count
                Dim sec As String = "Constraint " & p
                With SNMatrix(p - 1)
                    setxmlitem(keep, sec, "Position", .position)
                    setxmlitem(keep, sec, "Characters", .CharRow)
                    setxmlitem(keep, sec, "EnableIncrement", .EnableInc)
                    setxmlitem(keep, sec, "Minimum Grade", .Grade)
                    .position = Getxmlitem(lds, sec, "Position", .position)
                    .CharRow = Getxmlitem(lds, sec, "Characters", .CharRow)
                    .EnableInc = Getxmlitem(lds, sec, "EnableIncrement", .EnableInc)
                    .Grade = Getxmlitem(lds, sec, "Minimum Grade", .Grade)
                End With
            Next
            If ApplyUserConstraints Then
                keep.WriteXml(copyFile)
            Else
                IO.File.Delete(copyFile)
            End If
            UpdateSNMatrix()
        Catch ex As Exception
            ExceptionHandler("ReadTemporaryConstraints", ex, ErrModID)
        End Try
    End Sub

    Public Function ValidSN(ByVal sn As String) As Boolean
        If SNUtility.SNMatrix IsNot SNMatrix Then SNUtility.SNMatrix = SNMatrix
        Return SNUtility.ValidSN(sn)
    End Function

    Public Function ValidHead(ByVal sn As String) As BarSN.clsBarSN.SNResult
        If SNUtility.SNMatrix IsNot SNMatrix Then SNUtility.SNMatrix = SNMatrix
        Return SNUtility.ValidHead(sn)
    End Function

    ''' <summary>
    ''' Fills FillArr with consecutive serials, the read slider's VisibleSN in the last entry and the serials before
    ''' it in the entries before.
    ''' </summary>
    Public Sub FillOutSNArray(ByVal VisibleSN As String, ByRef FillArr() As String)
        If SNUtility.SNMatrix IsNot SNMatrix Then SNUtility.SNMatrix = SNMatrix
        Dim enable(UBound(FillArr)) As Boolean
        For i As Integer = 0 To UBound(enable)
            enable(i) = True
        Next
        Dim last As Short = CShort(UBound(FillArr))
        SNUtility.FillOutSNArray(VisibleSN, last, FillArr, enable)
    End Sub

    ''' <summary>
    ''' A serial number for a slider whose own could not be read: the controller board's serial, the date and the
    ''' time (12-hour clock).
    ''' </summary>
    Public Function GenericSN() As String
        Return "ISI_" & objCont.BoardSN() & Today.ToString("MMdd") & TimeOfDay.ToString("hhmmss")
    End Function

    ''' <summary>
    ''' Logs a slider tested under generic serial GenSN (its screenshot GenSN.bmp, the best OCR match and score) to
    ''' RemoteSN.csv in the host's log folder, for the serial to be resolved later. False when there is no log folder
    ''' or the file has reached 100,000 bytes.
    ''' </summary>
    Public Function AddInstructionsForRemoteSN(ByVal GenSN As String, ByVal BestMatch As String, ByVal score As Short) As Boolean
        Dim dest As String = RemoteSNFile()
        If dest = "" Then Return False
        Try
            If IO.File.Exists(dest) AndAlso New IO.FileInfo(dest).Length >= 100000 Then Return False
            Using w As New IO.StreamWriter(dest, True)
                w.WriteLine(String.Join(",", IO.Path.GetFileNameWithoutExtension(QST.OptionsParameters.LogFileName), GenSN, GenSN & ".bmp", BestMatch, Filename, score.ToString))
            End Using
            GenericSNInProgress = GenSN
        Catch ex As Exception
            ExceptionHandler("AddInstructionsForRemoteSN", ex, ErrModID)
        End Try
        Return True
    End Function

    ''' <summary>Closes the entry of the slider last logged by AddInstructionsForRemoteSN, once.</summary>
    Public Sub AddEndNotificationForRemoteSN()
        If GenericSNInProgress = "" Then Return
        Dim dest As String = RemoteSNFile()
        Try
            If dest <> "" Then
                Using w As New IO.StreamWriter(dest, True)
                    w.WriteLine(String.Join(",", "End", GenericSNInProgress, "", "", "", "0"))
                End Using
            End If
        Catch ex As Exception
            ExceptionHandler("AddEndNotificationForRemoteSN", ex, ErrModID)
        Finally
            GenericSNInProgress = ""
        End Try
    End Sub

    Private Function RemoteSNFile() As String
        If QST Is Nothing OrElse QST.OptionsParameters.LogFileName = "" Then Return ""
        Dim dir As String = IO.Path.GetDirectoryName(QST.OptionsParameters.LogFileName)
        If dir = "" OrElse Not IO.Directory.Exists(dir) Then Return ""
        Return dir & "\" & RemoteSNFileName
    End Function
End Class

Public Class clsStatus
    'Needed a status class to hold the status and the message about the status.
    'Would have liked a delegate but they don't show up in the library?

    Public Property Message As String
    Public Property Progress As Single

    Public Sub DoEvent(ByRef srcobj As Object, ByRef eventtype As String, ByVal ParamArray p() As Object)

        ' Events are matched by reference to the driver handle, so events from any other source
        ' are ignored.
        If srcobj Is llDriver.GetHandle() Then
            Dim param2 As Boolean
            Select Case eventtype
                Case "AlignModeAction"
                    ' With no motion object, the flag and align controls stay unchanged.
                    If objMotion IsNot Nothing Then
                        param2 = CBool(p(0))
                        GSuspendAll = param2

                        gfMain.AlignModeControls(param2)
                    End If
                Case "EEPROMUpdated"    'loading eeprom is completed for all ll conts and ll testers
                    If objCont IsNot Nothing Then
                        ' Setup is reread only when the tester settings live in the positioner
                        ' EEPROM (feature bit 8).
                        If (objCont.Features And FeatureVectDEF.UsePositioner) <> 0 Then
                            objTester.ReadFromSetupFile()
                        End If
                    End If
                Case "SuspendFlag"
                    ' True stops arm vacuum and closes both pocket valves; false only clears the
                    ' flag and restarts nothing.
                    If CBool(p(0)) Then
                        GSuspendAll = True
                        If objMotion IsNot Nothing Then
                            With objMotion
                                .ArmVacuum(False) = clsMotion.ArmVacuumEnum.stopblow
                                .Valve(clsMotion.USBValveDef.Pocket0) = 0
                                .Valve(clsMotion.USBValveDef.Pocket1) = 0
                                .CurrentState = clsMotion.MOTIONSTATE.idle
                            End With
                        End If
                        If QST IsNot Nothing AndAlso objMotion IsNot Nothing Then
                            objMotion.AbortProductionTest()
                        End If
                    Else
                        GSuspendAll = False
                    End If
                Case "HardwarePresent"
                    ' p(0) true means hardware is present, so the fail indicator is cleared.
                    gfMain.shpHardwareFail.Checked = Not CBool(p(0))
                    gfOperator.shpHardwareFail.Checked = Not CBool(p(0))

                Case "AlignModeCancel"
                    gfMain.shpAlignCancel.Checked = CBool(p(0))
                    gfOperator.shpAlignCancel.Checked = CBool(p(0))
            End Select
        End If

    End Sub

End Class
