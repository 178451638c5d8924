' Holds a bar setup: eight bar lengths with their sliders and OCR serial-number locations, the
' serial-number character constraints (SNMatrix) and regions, head slopes, bias directions and
' offsets, and the OPA head values. ReadFromSetupFile and WriteToSetupFile move all of this to and
' from an XML setup file. The scalar settings named in myFields are read and written by name
' through CallByName, so each name there must match a public member of this class.
' ReadFromSetupFile must keep its order: bar lengths first, then the scalars (which set SNSize),
' then the SN regions and SNMatrix, both sized by SNSize. Serial-number checks go to a clsBarSN
' instance that is handed this class's SNMatrix list before ValidHead, FillOutSNArray and
' ValidSNnew delegate to it, and constraints are pushed to the attached clsVideo.
Imports BarSN.clsBarSN
Imports System.IO
Imports ISIServdotNet
Imports Quasi97
Imports Quasi97.ADOUtils
Public Class clsBar
    Private Const ErrModID As String = ""
#Region " Enumerations "
    ''' <summary>
    ''' UP = 1 matches the bartyp = 1 test in NormalSlope and SetNormalSlope, and DOWN = 0 is the
    ''' only value HeadDistanceToEdge treats as a down head.
    ''' </summary>
    Public Enum HeadType As Byte
        UP = 1
        DOWN = 0
    End Enum
    Public Enum SNAskE As Integer
        AskOper = 0
        TakeShots = 1
        AskAndTakeShots = 2
    End Enum
    Public Enum BARLST As Integer
        BARLABEL = 0
        enabler = 1
    End Enum
    Public Enum BiasDir As Integer
        Positive = 0
        Negative = 1
    End Enum
    ''' <summary>
    ''' A rectangle on the image that holds NumChars serial characters; ReadFromSetupFile chains
    ''' regions until their NumChars add up to SNSize.
    ''' </summary>
    Public Class SNRegion
        Public Property NumChars As Int16
        Public Property X1 As Int16
        Public Property Y1 As Int16
        Public Property XSIZE As Int16
        Public Property YSIZE As Int16
        Public Sub New()
        End Sub
        ''' <summary>
        ''' The second pair of arguments lands in XSIZE and YSIZE, which the setup file stores under
        ''' the keys EndX and EndY.
        ''' </summary>
        Public Sub New(ByVal lx1 As Int16, ByVal ly1 As Int16, ByVal lx2 As Int16, ByVal ly2 As Int16)
            X1 = lx1
            Y1 = ly1
            XSIZE = lx2
            YSIZE = ly2
        End Sub
    End Class
    ''' <summary>
    ''' File name of the CSV that the remote-SN routines append to, placed in the folder derived
    ''' from objLogDataLogFile.
    ''' </summary>
    Private RemoteSNFileName As String = "RemoteSN.csv"
    ''' <summary>
    ''' Settings for one bar length: sliderids is kept at NSLIDERS entries and OCRLocs at SNVISIBLE
    ''' entries by RedimBarLength and the read routines.
    ''' </summary>
    Public Class BarLen
        Public Property BarName As String
        Public Property UPOFFSET As Single
        Public Property DOWNOFFSET As Single
        Public Property NSLIDERS As Int16
        Public Property SNVISIBLE As Int16
        Public Property BUTTONENABLE As Boolean
        Public Property sliderids As New List(Of sldID)
        Public Property OCRLocs As New List(Of OCRLocation)
        Public Sub New()
            BarName = ""
            BUTTONENABLE = True
        End Sub
    End Class
    Public Class OCRLocation
        Public Property HDNum As Integer
        Public Property SNPos As Single
        Public Property Enable As Boolean
        Public Sub New()
            HDNum = 0
            SNPos = 0
            Enable = True
        End Sub
    End Class
    Public Class SNMatrixE
        Public Property position As Int16
        Public Property CharRow As String
        Public Property EnableInc As Boolean
        Public Property Grade As Single
        Public Sub New()
            position = 1
            CharRow = ""
            EnableInc = False
            Grade = 50
        End Sub
    End Class
    Public Class sldID
        Public Property HdNumber As Integer
        Public Property HdLabel As String
        Public Property HdEnable As Boolean
        Public Property hasSN As Boolean
        Public Sub New()
            HdNumber = 1
            HdLabel = ""
            HdEnable = True
            hasSN = True
        End Sub
    End Class
#End Region

    Private WithEvents LocalVideoRef As clsVideo
    Private SNUtility As New BarSN.clsBarSN

    ''' <summary>
    ''' Attaching a video object loads the SN font into it; the pad model and the shift search
    ''' region from the tester's vision ROI are loaded only when PadModel is set.
    ''' </summary>
    Public WriteOnly Property VideoRef As clsVideo
        Set(ByVal value As clsVideo)
            Try
                LocalVideoRef = value
                If LocalVideoRef IsNot Nothing Then
                    LocalVideoRef.LoadFont(SNFont)
                    SNFont = SNFont
                    If PadModel <> "" Then
                        LocalVideoRef.LoadModel(PadModel)

                        LocalVideoRef.FindShiftSearchRegion(objTester.VisionROIX1, objTester.VisionROIY1, objTester.VisionROIX2, objTester.VisionROIY2, 0.0, 0.0, 640.0)

                    End If
                End If
            Catch ex As Exception
                ExceptionHandler("clsBar:VideoRef SET", ex, "")
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Names of the members persisted in the "System" section; the list order is the order they are
    ''' written and read.
    ''' </summary>
    Private myFields As New List(Of String)
    Public Filename As String = ""
    ''' <summary>
    ''' The four slope and bias bytes only ever take 0 or 1, because their property setters drop any
    ''' other value.
    ''' </summary>
    Private mvarUpSlope As Byte
    Private mvarDownSlope As Byte
    Private mvarUpBias As Byte
    Private mvarDownBias As Byte
    Public SliderPitch As Single
    Public MeasUnits As Byte
    Private lPinReverse As Int16
    Public ReverseMotion As Int16
    Public SNValidatorProgram As String = ""
    Public BarHeight As Single
    Public PinReverseType As Int16
    Public ReadOnce As Int16
    Public PadModel As String = ""

#Region "SNMARTIC variables to be set up"
    ''' <summary>
    ''' This list instance is assigned to SNUtility.SNMatrix before each delegated check, so both
    ''' objects work on the same entries.
    ''' </summary>
    Public SNMatrix As New List(Of BarSN.clsBarSN.SNMatrixE)
    Public SNRegions As New List(Of SNRegion)
    ''' <summary>
    ''' Starts at 1 and is not assigned anywhere else in this class, so the constructor always
    ''' enables increment on the first SNMatrix entry.
    ''' </summary>
    Private lSNSize As Short = 1

    ''' <summary>
    ''' Number of serial characters; sizes SNMatrix on read and in the constructor, and bounds the
    ''' region chaining in ReadFromSetupFile.
    ''' </summary>
    Public Property SNSize As Short
        Get
            Return _SNSize
        End Get
        Set(ByVal value As Short)
            _SNSize = value
        End Set
    End Property

    Private _SNSize As Short
    Public SNHMirror As Int16
    Public SNVMirror As Int16
    Public SNAcceptScore As Double
    Public SNPicturePath As String = ""
    Public Property SNFont As String
        Get
            Return _SNFont
        End Get
        Set(ByVal value As String)
            _SNFont = value
        End Set
    End Property
    Private _SNFont As String

    Private lSNTakeShots As SNAskE

    Public SNPosX As Integer = 0
    Public SNPosY As Integer = 0
    Public SNPosSizeX As Integer = 0
    Public SNPosSizeY As Integer = 0

#End Region
    Public OperatorDescription As String = ""
    Public UpLabel As String = ""
    Public DownLabel As String = ""
    Public EROffset As Single

#Region "Read From setup variables"
    'Path: BarLength to ReadBarLength , 
    Private BarEnumArray As String() = {"Label", "# Of Sliders", "Enable", "1 Up Head Offset",
                                        "1 Down Head Offset", "SNVisible"}
    ''' <summary>
    ''' Always holds eight entries (bars A to H) built in the constructor; all read and write loops
    ''' index 0 to 7 directly.
    ''' </summary>
    Public BarLength As New List(Of BarLen)
    'END: BarLength to ReadBarLength 
#End Region

    ''' <summary>
    ''' One Int16 per OPA head; ReadFromSetupFile resizes it to the count found in the setup file or
    ''' in ISITester.XML.
    ''' </summary>
    Public OPAHeads(0) As Int16

    Public Property PinReverse As Int16
        Get
            Return lPinReverse
        End Get
        Set(ByVal value As Int16)
            ' RegisterPinReverse runs only when the value actually changes, so the constructor's
            ' PinReverse = 0 on a fresh object (already 0) does not call it.
            Dim tempt As Int16 = lPinReverse
            lPinReverse = value
            If tempt <> value Then
                RegisterPinReverse(value)
            End If
        End Set
    End Property
    Public Property SNTakeShots As SNAskE
        Get
            Return lSNTakeShots
        End Get
        Set(ByVal value As SNAskE)
            lSNTakeShots = value
        End Set
    End Property
    ''' <summary>
    ''' Counts the entries with EnableInc among the first SNSize entries of SNMatrix, so SNMatrix
    ''' must hold at least SNSize entries or the index throws.
    ''' </summary>
    Public ReadOnly Property SNModifySize As Short
        Get
            Dim tmp As Short = 0
            For i As Short = 0 To SNSize - 1
                If SNMatrix(i).EnableInc Then
                    tmp += 1
                End If
            Next i
            Return tmp
        End Get
    End Property

    ''' <summary>
    ''' Default indexer: bar(i) returns SNVISIBLE of BarLength(i), so i must be 0 to 7.
    ''' </summary>
    Default Public ReadOnly Property SNRetryCount(ByVal BarLeng As Short) As Int16
        Get
            Return BarLength(BarLeng).SNVISIBLE
        End Get
    End Property

    ''' <summary>
    ''' A bartyp of 1 selects the up slope; every other value, including 0, selects the down slope.
    ''' </summary>
    Public Function NormalSlope(ByVal bartyp As Byte) As Short
        If bartyp = 1 Then
            Return mvarUpSlope
        Else
            Return mvarDownSlope
        End If
    End Function

    Public Sub SetNormalSlope(ByVal bartyp As Short, ByVal data As Byte)
        If bartyp = 1 Then
            mvarUpSlope = data
        Else
            mvarDownSlope = data
        End If
    End Sub
    Public Property UpSlope() As Byte
        Get
            Return mvarUpSlope
        End Get
        Set(ByVal Value As Byte)
            ' Byte cannot be negative, so the test accepts only 0 and 1; for example assigning 2
            ' leaves the old value in place without an error.
            If Value > -1 And Value < 2 Then mvarUpSlope = Value
        End Set
    End Property
    Public Property DownSlope() As Byte
        Get
            Return mvarDownSlope
        End Get
        Set(ByVal Value As Byte)
            If Value > -1 And Value < 2 Then mvarDownSlope = Value

        End Set
    End Property
    Public Property UpHdBiasDir() As Byte
        Get
            Return mvarUpBias
        End Get
        Set(ByVal Value As Byte)
            If Value > -1 And Value < 2 Then mvarUpBias = Value
        End Set
    End Property
    Public Property DownHdBiasDir() As Byte
        Get
            Return mvarDownBias
        End Get
        Set(ByVal Value As Byte)
            If Value > -1 And Value < 2 Then mvarDownBias = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds the default setup: the persisted-field list, defaults for every scalar, eight bars,
    ''' one full-image SN region and a ten-entry SNMatrix.
    ''' </summary>
    Public Sub New()
        Try
            myFields.Clear()
            myFields.Add("UpHdBiasDir")
            myFields.Add("DownHdBiasDir")
            myFields.Add("UpSlope")
            myFields.Add("DownSlope")
            myFields.Add("SliderPitch")
            myFields.Add("PinReverse")
            myFields.Add("ReverseMotion")
            myFields.Add("BarHeight")
            myFields.Add("PinReverseType")
            myFields.Add("ReadOnce")
            myFields.Add("EROffset")

            myFields.Add("SNSize")
            myFields.Add("SNHMirror")
            myFields.Add("SNVMirror")
            myFields.Add("SNAcceptScore")
            myFields.Add("SNPicturePath")
            myFields.Add("SNTakeShots")
            myFields.Add("SNFont")

            myFields.Add("SNPosX")
            myFields.Add("SNPosY")
            myFields.Add("SNPosSizeX")
            myFields.Add("SNPosSizeY")
            myFields.Add("SNValidatorProgram")
            myFields.Add("UpLabel")
            myFields.Add("DownLabel")
            myFields.Add("OperatorDescription")
            myFields.Add("PadModel")

            SliderPitch = 1000
            UpHdBiasDir = 0
            DownHdBiasDir = 0
            UpSlope = BiasDir.Positive
            DownSlope = BiasDir.Positive
            PinReverse = 0
            ReverseMotion = 0
            BarHeight = 1250
            SNSize = 10
            SNHMirror = 0
            SNVMirror = 0
            SNAcceptScore = 70
            SNPicturePath = DocPath & "\"
            SNTakeShots = SNAskE.TakeShots
            SNFont = "Default.mfo"
            SNPosX = 0
            SNPosY = 0
            SNPosSizeX = 0
            SNPosSizeY = 0
            SNValidatorProgram = ""
            OperatorDescription = "?"
            UpLabel = "UP"
            DownLabel = "DOWN"
            PinReverseType = 0
            PadModel = ""

            BarLength.Clear()
            ' Bars are named from Chr(65 + j), giving "Bar A" to "Bar H"; each gets 50 sliders
            ' labelled "SR 1" to "SR 50", all enabled and with a serial number.
            For j As Integer = 0 To 7
                Dim tmb As New BarLen
                tmb.BarName = "Bar " & Chr(65 + j)
                tmb.NSLIDERS = 50
                tmb.BUTTONENABLE = True
                tmb.UPOFFSET = 0
                tmb.DOWNOFFSET = 0
                tmb.SNVISIBLE = 1

                tmb.sliderids.Clear()
                For x As Int16 = 0 To tmb.NSLIDERS - 1
                    tmb.sliderids.Add(New sldID)
                    tmb.sliderids(x).HdNumber = x + 1
                    tmb.sliderids(x).HdLabel = "SR " & x + 1
                    tmb.sliderids(x).HdEnable = True
                    tmb.sliderids(x).hasSN = True
                Next x

                tmb.OCRLocs.Clear()
                For x As Int16 = 0 To tmb.OCRLocs.Count - 1
                    tmb.OCRLocs(x).HDNum = x + 1
                    tmb.OCRLocs(x).SNPos = 0
                    tmb.OCRLocs(x).Enable = False
                Next x

                BarLength.Add(tmb)
            Next
            SNRegions.Clear()
            ' One region covering a 640 by 480 image, so XSIZE becomes 640 and YSIZE 480.
            SNRegions.Add(New SNRegion(0, 0, 640, 480))
            SNMatrix.Clear()
            ' SNSize is 10 here, so positions run 1 to 10 with no characters allowed yet and a
            ' minimum grade of 50.
            For ax As Integer = 0 To SNSize - 1
                SNMatrix.Add(New BarSN.clsBarSN.SNMatrixE)
                SNMatrix.Item(ax).position = ax + 1
                SNMatrix.Item(ax).CharRow = ""
                SNMatrix.Item(ax).EnableInc = False
                SNMatrix.Item(ax).Grade = 50
            Next
            If lSNSize > 0 Then
                SNMatrix.Item(0).EnableInc = True
            End If
        Catch ex As Exception
            ExceptionHandler("New", ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Serialises the whole setup into a new XML DataSet and writes it in one WriteXml call at the
    ''' end, so a failure part-way leaves the target file untouched.
    ''' </summary>
    Public Sub WriteToSetupFile(ByVal filePlusPath As String)
        Dim b As Short
        Dim UpdateEnabled As Boolean

        Dim lds As DataSet = initXMLDataSet()


        Try
            b = 1
            ' The progress bar is moved through fixed bands: 0 to 30 for the scalar fields, 30 to
            ' 40 for regions, 40 to 80 for bars and 80 to 100 for SNMatrix.
            If UpdateProgressBar IsNot Nothing Then UpdateEnabled = True

            For Each nam As String In myFields
                ' Reads the member named nam by late binding; a name that no longer matches a
                ' member throws, and the Try then skips everything after it, including the final
                ' WriteXml.
                Dim tst As Object = CallByName(Me, nam, CallType.Get)
                setxmlitem(lds, "System", nam, tst, "")
                b += 1
                If UpdateEnabled Then
                    UpdateProgressBar.Value = 30 * (b / myFields.Count)
                End If
            Next

            For x As Int16 = 0 To SNRegions.Count - 1
                setxmlitem(lds, "SNRegion", "NumChars" & x.ToString, SNRegions(x).NumChars, "")
                setxmlitem(lds, "SNRegion", "StartX" & x.ToString, SNRegions(x).X1, "")
                setxmlitem(lds, "SNRegion", "StartY" & x.ToString, SNRegions(x).Y1, "")
                setxmlitem(lds, "SNRegion", "EndX" & x.ToString, SNRegions(x).XSIZE, "")
                setxmlitem(lds, "SNRegion", "EndY" & x.ToString, SNRegions(x).YSIZE, "")
                If UpdateEnabled Then
                    UpdateProgressBar.Value = 30 + (10 * (x / (SNRegions.Count - 1 + 1)))
                End If
            Next

            ' b is reused as the bar index; the band value 40 + 40 * b / 7 reaches 80 at b = 7.
            For b = 0 To 7
                setxmlitem(lds, "Barlength" & Chr(65 + b), BarEnumArray(0), BarLength(b).BarName, "")
                setxmlitem(lds, "Barlength" & Chr(65 + b), BarEnumArray(1), BarLength(b).NSLIDERS, "")
                setxmlitem(lds, "Barlength" & Chr(65 + b), BarEnumArray(2), BarLength(b).BUTTONENABLE, "")
                setxmlitem(lds, "Barlength" & Chr(65 + b), BarEnumArray(3), BarLength(b).UPOFFSET, "")
                setxmlitem(lds, "Barlength" & Chr(65 + b), BarEnumArray(4), BarLength(b).DOWNOFFSET, "")
                setxmlitem(lds, "Barlength" & Chr(65 + b), BarEnumArray(5), BarLength(b).SNVISIBLE, "")
                ' Head IDs and SN locations go in their own chapter for each bar, keyed by section
                ' name plus index, such as "HeadID0" or "SN Locations0 Pos".
                WriteListOfHeadIDs(lds, "BarLength" & Chr(65 + b), "HeadID", b)
                StoreSNLocations(lds, "BarLength" & Chr(65 + b), "SN Locations", b)
                If UpdateEnabled Then
                    UpdateProgressBar.Value = 40 + (40 * (b / 7))
                End If
            Next

            ' Writes every SNMatrix entry, by list index, with its position, allowed characters,
            ' increment flag and minimum grade.
            For x As Int16 = 0 To SNMatrix.Count - 1
                setxmlitem(lds, "SN Related", "SNMatrix Place " & x.ToString, SNMatrix.Item(x).position, "")
                setxmlitem(lds, "SN Related", "SNMatrix Chars " & x.ToString, SNMatrix.Item(x).CharRow, "")
                setxmlitem(lds, "SN Related", "SNMatrix Inc " & x.ToString, SNMatrix.Item(x).EnableInc, "")
                setxmlitem(lds, "SN Related", "SNMatrix Grade " & x.ToString, SNMatrix.Item(x).Grade, "")
                If UpdateEnabled Then
                    UpdateProgressBar.Value = 80 + (20 * (x / SNMatrix.Count))
                End If
            Next
            ' The count is stored ahead of the values so that ReadFromSetupFile can size OPAHeads
            ' before reading HD0, HD1 and so on.
            setxmlitem(lds, "OPAHeads", "NumberOfOPAHeads", OPAHeads.Length, "")

            For x As Int16 = 0 To UBound(OPAHeads)
                setxmlitem(lds, "OPAHeads", "HD" & x.ToString, OPAHeads(x), "")
            Next
            lds.WriteXml(filePlusPath)
        Catch ex As Exception
            ExceptionHandler("WriteToSetupFile", ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Loads a setup file over the current values; every GetXMLItem call passes the current value
    ''' as its default, so keys missing from the file keep what the object already had.
    ''' </summary>
    Public Sub ReadFromSetupFile(ByVal FilePlusPath As String)
        Dim a As Short
        ' The path returned by ConvertINItoXML replaces the argument, so Filename and every later
        ' read use the .stpx path rather than the one passed in.
        FilePlusPath = ConvertINItoXML(Path.GetDirectoryName(FilePlusPath), Path.GetFileNameWithoutExtension(FilePlusPath),
                                   "stp", "stpx", True)
        If Not File.Exists(FilePlusPath) Then
            gUserMSGBox("Could not find " & FilePlusPath, MsgBoxStyle.OkOnly, "Barcont")
            Exit Sub
        End If

        Dim dir As String
        Filename = FilePlusPath
        Dim lds As DataSet = initXMLDataSet()
        ' ReadXml sits outside the Try block, so an unreadable file raises an exception to the
        ' caller instead of going to ExceptionHandler.
        lds.ReadXml(FilePlusPath, XmlReadMode.Auto)


        Try
            For a = 0 To 7
                BarLength(a).BarName = GetXMLItem(lds, "Barlength" & Chr(65 + a), BarEnumArray(0), BarLength(a).BarName, True)
                BarLength(a).NSLIDERS = GetXMLItem(lds, "Barlength" & Chr(65 + a), BarEnumArray(1), BarLength(a).NSLIDERS, True)
                BarLength(a).BUTTONENABLE = GetXMLItem(lds, "Barlength" & Chr(65 + a), BarEnumArray(2), BarLength(a).BUTTONENABLE, True)
                BarLength(a).UPOFFSET = GetXMLItem(lds, "Barlength" & Chr(65 + a), BarEnumArray(3), BarLength(a).UPOFFSET, True)
                BarLength(a).DOWNOFFSET = GetXMLItem(lds, "Barlength" & Chr(65 + a), BarEnumArray(4), BarLength(a).DOWNOFFSET, True)
                BarLength(a).SNVISIBLE = GetXMLItem(lds, "Barlength" & Chr(65 + a), BarEnumArray(5), BarLength(a).SNVISIBLE, True)
                ReadHeadIDsFromSetup(lds, "BarLength" & Chr(65 + a), "HeadID", a)

                RestoreSNLocations(lds, "Barlength" & Chr(65 + a), "SN Locations", a)
            Next

            ' At least one bar length must stay enabled; if the file disables all eight, bar A is
            ' turned back on and the operator is told.
            If Not BarLength.Exists(Function(ba) ba.BUTTONENABLE) Then
                BarLength(0).BUTTONENABLE = True
                gUserMSGBox("At least 1 bar length must be enabled, software enabled first available - please verify your bar setup.", MsgBoxStyle.OkOnly, "Barcont")
            End If

            ' Each field is assigned back through its property setter, so the 0/1 filters on
            ' slopes and biases and the PinReverse change check apply to file values too.
            For Each nam As String In myFields
                Dim tst As Object = CallByName(Me, nam, CallType.Get)
                tst = GetXMLItem(lds, "System", nam, tst, True)
                CallByName(Me, nam, CallType.Let, tst)

            Next
            a = 0
            SNRegions.Clear()

            ' Chains the regions NumChars0, NumChars1, and so on until they cover SNSize
            ' characters or a region with zero characters is met; for example, with SNSize 10,
            ' regions of 6 and 4 characters give X = 6 and then 10, and the loop ends with two
            ' regions.
            Dim X As Int16 = 0
            While X < SNSize
                Dim ls As SNRegion
                If GetXMLItem(lds, "SNRegion", "NumChars" & a.ToString, 0, True) = 0 Then
                    X = SNSize
                Else
                    ls = New SNRegion
                    SNRegions.Add(ls)
                    ls.NumChars = GetXMLItem(lds, "SNRegion", "NumChars" & a.ToString, ls.NumChars, True)
                    ls.X1 = GetXMLItem(lds, "SNRegion", "StartX" & a.ToString, ls.X1, True)
                    ls.Y1 = GetXMLItem(lds, "SNRegion", "StartY" & a.ToString, ls.Y1, True)
                    ls.XSIZE = GetXMLItem(lds, "SNRegion", "EndX" & a.ToString, ls.XSIZE, True)
                    ls.YSIZE = GetXMLItem(lds, "SNRegion", "EndY" & a.ToString, ls.YSIZE, True)
                    X += ls.NumChars
                    a += 1
                End If
            End While
            ' A file with no region entries falls back to a single region that covers all SNSize
            ' characters, placed by the System keys SNPosX, SNPosY, SNPosSizeX and SNPosSizeY.
            If SNRegions.Count = 0 Then
                Dim ls As New SNRegion
                ls.NumChars = SNSize
                ls.X1 = GetXMLItem(lds, "System", "SNPosX", ls.X1, True)
                ls.Y1 = GetXMLItem(lds, "System", "SNPosY", ls.Y1, True)
                ls.XSIZE = GetXMLItem(lds, "System", "SNPosSizeX", ls.XSIZE, True)
                ls.YSIZE = GetXMLItem(lds, "System", "SNPosSizeY", ls.YSIZE, True)
                SNRegions.Add(ls)
            End If
            SNMatrix.Clear()

            ' SNMatrix is rebuilt to exactly SNSize entries with the constructor defaults, then
            ' each entry is overwritten by its "SNMatrix ... n" keys where present.
            For a = 0 To SNSize - 1
                SNMatrix.Add(New BarSN.clsBarSN.SNMatrixE)
                SNMatrix.Item(a).position = a + 1
                SNMatrix.Item(a).CharRow = ""
                SNMatrix.Item(a).EnableInc = False
                SNMatrix.Item(a).Grade = 50
                SNMatrix.Item(a).position = GetXMLItem(lds, "SN Related", "SNMatrix Place " & a.ToString, SNMatrix.Item(a).position, True)
                SNMatrix.Item(a).CharRow = GetXMLItem(lds, "SN Related", "SNMatrix Chars " & a.ToString, SNMatrix.Item(a).CharRow, True)
                SNMatrix.Item(a).EnableInc = GetXMLItem(lds, "SN Related", "SNMatrix Inc " & a.ToString, SNMatrix.Item(a).EnableInc, True)
                SNMatrix.Item(a).Grade = GetXMLItem(lds, "SN Related", "SNMatrix Grade " & a.ToString, SNMatrix.Item(a).Grade, True)
            Next

            ' A nested Try, so a failing ReadSNSetup is reported but the font, model and OPA steps
            ' below still run.
            Try
                SNUtility.ReadSNSetup(FilePlusPath, 0)
            Catch ex As Exception
                ExceptionHandler("ReadSNSetup", ex, "")
            End Try


            ' "?" is the constructor default; it is replaced by the file name without its
            ' extension, for example "Bar12" for a path ending in "\Bar12.stpx".
            If OperatorDescription = "?" Then
                dir = Path.GetDirectoryName(FilePlusPath)
                If dir <> "" Then dir = Path.GetFileNameWithoutExtension(FilePlusPath)
                OperatorDescription = dir
            End If
            objVideo.LoadFont(SNFont)
            RefreshConstraints()
            objVideo.LoadModel(PadModel)
            objVideo.FindShiftSearchRegion(objTester.VisionROIX1, objTester.VisionROIY1, objTester.VisionROIX2, objTester.VisionROIY2, 0.0, 0.0, 640.0)

            a = 0 'resource file version
            a = GetXMLItem(lds, "OPAHeads", "NumberOfOPAHeads", CShort(0), True)
            ' A positive count in the file sizes OPAHeads; ReDim without Preserve clears the old
            ' values, so each head's default is 0.
            If a > 0 Then
                ReDim OPAHeads(a - 1)

                For x = 0 To a - 1
                    OPAHeads(x) = GetXMLItem(lds, "OPAHeads", "HD" & x.ToString, OPAHeads(x), True)
                Next
            Else
                ' With no count in the setup file, the defaults come from ISITester.XML: each
                ' offset is divided by SliderPitch and stored as Int16, for example 1600 / 1000 =
                ' 1.6 becomes 2; a count of 0 gives ReDim OPAHeads(-1), an empty array.
                Dim tems As String = AppDataPath & "\ISITester.XML"
                a = GetXMLItem(tems, "OPAOFFSETS", "NumberOfDefOffsets", a, True)

                ReDim OPAHeads(a - 1)
                For x = 0 To a - 1
                    OPAHeads(x) = GetXMLItem(tems, "OPAOFFSETS", "Offset" & x.ToString, 0.0F, True) / SliderPitch
                Next
            End If

        Catch ex As Exception
            ExceptionHandler("ReadFromSetup", ex, "")
        End Try

    End Sub


    ''' <summary>
    ''' Writes one label, one Enable flag and one HasSN flag per slider; booleans are written as
    ''' "True" or "False" text.
    ''' </summary>
    Private Sub WriteListOfHeadIDs(ByVal ds As DataSet, ByVal chapter As String,
                                   ByVal Section As String, ByVal BarIDX As Int16)
        Dim a As Int16
        Dim strt As String

        Try
            ' Growing the slider list through RedimBarLength first makes sure that indexing up to
            ' NSLIDERS - 1 below finds an entry.
            If BarLength(BarIDX).sliderids.Count <> BarLength(BarIDX).NSLIDERS Then
                RedimBarLength(BarIDX)
            End If
            For a = 0 To BarLength(BarIDX).NSLIDERS - 1
                strt = Section & a.ToString
                setxmlitem(ds, chapter, strt, BarLength(BarIDX).sliderids(a).HdLabel, "")
                setxmlitem(ds, chapter, strt & " Enable", BarLength(BarIDX).sliderids(a).HdEnable.ToString, "")
                setxmlitem(ds, chapter, strt & " HasSN", BarLength(BarIDX).sliderids(a).hasSN.ToString, "")
            Next
        Catch ex As Exception
            ExceptionHandler("WriteListOfHeads", ex, "")
        End Try

    End Sub

    ''' <summary>
    ''' Writes the head number, position and enable flag of each of the bar's SNVISIBLE OCR
    ''' locations under keys such as "SN Locations0 HeadID".
    ''' </summary>
    Private Sub StoreSNLocations(ByVal ds As DataSet, ByVal chapter As String,
                                 ByVal Section As String, ByVal BarIDX As Int16)
        Dim i As Int16

        Try
            ' Adds at most one OCRLocation here; an index error from a shorter list goes to
            ' ExceptionHandler and stops this bar's SN locations.
            If BarLength(BarIDX).OCRLocs.Count < BarLength(BarIDX).SNVISIBLE Then
                BarLength(BarIDX).OCRLocs.Add(New OCRLocation)
            End If
            For i = 0 To BarLength(BarIDX).SNVISIBLE - 1
                setxmlitem(ds, chapter, Section & i.ToString & " HeadID", BarLength(BarIDX).OCRLocs(i).HDNum.ToString, "")
                setxmlitem(ds, chapter, Section & i.ToString & " Pos", BarLength(BarIDX).OCRLocs(i).SNPos.ToString, "")
                setxmlitem(ds, chapter, Section & i.ToString & " Enable", BarLength(BarIDX).OCRLocs(i).Enable.ToString, "")
            Next
        Catch ex As Exception
            ExceptionHandler("StoreSNLoc", ex, "")
        End Try
    End Sub

    ''' <summary>
    ''' Reads slider labels and flags for one bar; the list is only grown to NSLIDERS, so extra
    ''' entries beyond NSLIDERS remain in memory.
    ''' </summary>
    Private Sub ReadHeadIDsFromSetup(ByVal ds As DataSet, ByVal chapter As String,
                                     ByVal Section As String, ByVal BarIDX As Int16)
        Dim a As Int16
        Dim strt As String

        Try
            While BarLength(BarIDX).NSLIDERS > BarLength(BarIDX).sliderids.Count
                BarLength(BarIDX).sliderids.Add(New sldID)
            End While

            For a = 0 To BarLength(BarIDX).NSLIDERS - 1
                strt = Section & a.ToString
                ' Head numbers are not read from the file but renumbered 1-based by list position.
                BarLength(BarIDX).sliderids(a).HdNumber = a + 1
                BarLength(BarIDX).sliderids(a).HdLabel = GetXMLItem(ds, chapter, strt,
                                                                    BarLength(BarIDX).sliderids(a).HdLabel, True)
                BarLength(BarIDX).sliderids(a).HdEnable =
                    GetXMLItem(ds, chapter, strt & " Enable", BarLength(BarIDX).sliderids(a).HdEnable, True)
                BarLength(BarIDX).sliderids(a).hasSN = GetXMLItem(ds, chapter, strt & " HasSN",
                                                                  BarLength(BarIDX).sliderids(a).hasSN, True)
            Next
        Catch ex As Exception
            ExceptionHandler("ReadHeadIDsFromSetup", ex, "")
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the slider list, OCRLocs is cleared and rebuilt to exactly SNVISIBLE entries, each
    ''' starting at HDNum 0, SNPos 0 and Enable True before the file values are applied.
    ''' </summary>
    Private Sub RestoreSNLocations(ByVal ds As DataSet, ByVal chapter As String,
                                  ByVal Section As String, ByVal BarIDX As Int16)
        Dim i As Int16
        Try
            BarLength(BarIDX).OCRLocs.Clear()
            While BarLength(BarIDX).OCRLocs.Count < BarLength(BarIDX).SNVISIBLE
                BarLength(BarIDX).OCRLocs.Add(New OCRLocation)
            End While
            For i = 0 To BarLength(BarIDX).SNVISIBLE - 1
                BarLength(BarIDX).OCRLocs(i).HDNum = GetXMLItem(ds, chapter, Section & i.ToString & " HeadID",
                                                                BarLength(BarIDX).OCRLocs(i).HDNum, True)
                BarLength(BarIDX).OCRLocs(i).SNPos = GetXMLItem(ds, chapter, Section & i.ToString & " Pos",
                                                                BarLength(BarIDX).OCRLocs(i).SNPos, True)
                BarLength(BarIDX).OCRLocs(i).Enable = GetXMLItem(ds, chapter, Section & i.ToString & " Enable",
                                                                 BarLength(BarIDX).OCRLocs(i).Enable, True)
            Next
        Catch ex As Exception
            ExceptionHandler("ReadHeadIDsFromSetup", ex, "")
        End Try
    End Sub

    'WHEN READING or WRITING CONSTRAINTS THIS SUBROUTINE WILL CONVERT EXISTING INI FORMAT TO XML
    'FORMAT. THE VARIABLE POSITION IS HARD CODE IN SUBROUTINE AND MAY NEED TO BE CHANGED IN THE
    'FUTURE.

    Private ocrConstraints As String = "OCRConstraints"
    ''' <summary>
    ''' Overlays the character constraints from OCRConstraints.xml in AppDataPath onto SNMatrix,
    ''' keyed "Constraint 1" up to "Constraint SNSize", then pushes them to the video via
    ''' UpdateSNMatrix; nothing happens when that file does not exist.
    ''' </summary>
    Public Sub ReadTemporaryConstraints(ByVal ApplyUserConstraints As Boolean)
        Try
            Dim ocrConstraintsPath As String

            'CASE OF INI IN APPDATAPATH EXISTS AND CEDES TO XML BECOMES INI.BAK
            Call ConvertINItoXML(AppDataPath, ocrConstraints, "ini", "xml", False)
            ocrConstraintsPath = AppDataPath & "\" & ocrConstraints & ".xml"

            Dim ocrCopy As String
            ocrCopy = AppDataPath & "\_" & ocrConstraints & ".xml"

            If File.Exists(ocrConstraintsPath) Then
                If ApplyUserConstraints = True Then
                    Dim lds As DataSet = initXMLDataSet()
                    lds.ReadXml(ocrConstraintsPath)


                    ' For each field, the current SNMatrix value is copied into this new DataSet
                    ' before the file value replaces it, so the WriteXml below overwrites
                    ' OCRConstraints.xml with the constraints that were in force before this call.
                    Dim write As DataSet = initXMLDataSet()

                    ' Indexes SNMatrix(0) to SNMatrix(SNSize - 1), so SNMatrix must hold at least
                    ' SNSize entries.
                    For p As Int16 = 1 To SNSize
                        With SNMatrix(p - 1)
                            Call ADOUtils.SetXMLitem(write, "Constraint " & p.ToString, "Position", .position, Nothing)
                            .position = ADOUtils.GetXMLItem(lds, "Constraint " & p.ToString, "Position", .position, True)
                            Call ADOUtils.SetXMLitem(write, "Constraint " & p.ToString, "Characters", .CharRow, Nothing)
                            .CharRow = ADOUtils.GetXMLItem(lds, "Constraint " & p.ToString, "Characters", .CharRow, True)
                            ADOUtils.SetXMLitem(write, "Constraint " & p.ToString, "EnableIncrement", .EnableInc, Nothing)
                            .EnableInc = ADOUtils.GetXMLItem(lds, "Constraint " & p.ToString, "EnableIncrement",
                                                             .EnableInc, True)
                            Call ADOUtils.SetXMLitem(write, "Constraint " & p.ToString, "Minimum Grade", .Grade, Nothing)
                            .Grade = ADOUtils.GetXMLItem(lds, "Constraint " & p.ToString, "Minimum Grade", .Grade, True)
                        End With
                    Next p
                    write.WriteXml(ocrConstraintsPath)
                Else 'USER CONSTRAINT IS NOT APPLIED
                    ' When user constraints are not applied, the values come from the
                    ' underscore-prefixed copy instead, and that copy is deleted once read.
                    If File.Exists(ocrCopy) Then
                        Dim lds As DataSet = initXMLDataSet()
                        lds.ReadXml(ocrCopy)


                        For p As Int16 = 1 To SNSize
                            With SNMatrix(p - 1)
                                .position = ADOUtils.GetXMLItem(lds, "Constraint " & p.ToString, "Position",
                                                                .position, True)
                                .CharRow = ADOUtils.GetXMLItem(lds, "Constraint " & p.ToString, "Characters",
                                                               .CharRow, True)
                                .EnableInc = ADOUtils.GetXMLItem(lds, "Constraint " & p.ToString, "EnableIncrement",
                                                                 .EnableInc, True)
                                .Grade = ADOUtils.GetXMLItem(lds, "Constraint " & p.ToString, "Minimum Grade",
                                                             .Grade, True)
                            End With
                        Next p

                        If File.Exists(ocrCopy) Then
                            File.Delete(ocrCopy)
                        End If
                    End If
                End If

                UpdateSNMatrix()
            End If
        Catch ex As Exception
            ExceptionHandler("ReadTemporaryContraints", ex, "")
        End Try
    End Sub


    ''' <summary>
    ''' A non-empty argument becomes the new Filename before writing, so later Save calls without an
    ''' argument write to the same file.
    ''' </summary>
    Public Sub Save(Optional ByVal fn As String = "")
        If Not IsNothing(fn) And fn <> "" Then Filename = fn
        WriteToSetupFile(Filename)
    End Sub

    ''' <summary>
    ''' A curlen of -1 means no bar length is selected and gives 0; a BarType of 0 gives the down
    ''' offset and any other value the up offset.
    ''' </summary>
    Public Function HeadDistanceToEdge(ByVal BarType As Int16, ByVal curlen As Int16) As Single

        If curlen = -1 Then Return 0.0

        Select Case BarType
            Case HeadType.DOWN
                Return BarLength(curlen).DOWNOFFSET
            Case Else
                Return BarLength(curlen).UPOFFSET
        End Select
    End Function

    ''' <summary>
    ''' Any nonzero ReverseMotion flips the sign; for example an UPOFFSET of 1.5 with ReverseMotion
    ''' = 1 gives -1.5.
    ''' </summary>
    Public Function HeadOffset(ByVal BarType As Int16, ByVal curlen As Int16) As Single
        If ReverseMotion Then
            Return -HeadDistanceToEdge(BarType, curlen)
        Else
            Return HeadDistanceToEdge(BarType, curlen)
        End If

    End Function

    ''' <summary>
    ''' Pads sliderids with default sliders ("SR n", enabled, with a serial number) up to NSLIDERS
    ''' without removing any, then trims or pads OCRLocs to exactly SNVISIBLE entries.
    ''' </summary>
    Sub RedimBarLength(ByVal BarIDX As Int16)
        With BarLength(BarIDX)
            Dim list = .sliderids
            If .NSLIDERS <> list.Count - 1 Then
                For i As Int16 = 0 To .NSLIDERS - 1
                    If i >= list.Count Then
                        list.Add(New sldID)
                        list(i).HdNumber = i + 1
                        list(i).HdLabel = "SR " & i + 1
                        list(i).HdEnable = True
                        list(i).hasSN = True
                    End If
                Next
            End If
            While .OCRLocs.Count > .SNVISIBLE
                .OCRLocs.RemoveAt(.OCRLocs.Count - 1)
            End While
            While .OCRLocs.Count < .SNVISIBLE
                .OCRLocs.Add(New OCRLocation())
            End While

        End With
    End Sub

    ''' <summary>
    ''' Passes SNValidatorProgram to the serial-number helper.
    ''' </summary>
    Public Sub InitSNUtility()
        SNUtility.InitSNValidator(SNValidatorProgram)
    End Sub
    ''' <summary>
    ''' Multiplies the CharRow lengths of SNMatrix entries 0 to SNModifySize - 1 by list index, not
    ''' by which entries are flagged, as an Int32; with VB's default overflow checking, ten entries
    ''' of 10 characters give 10^10, which exceeds 2,147,483,647, throws, and returns False, while
    ''' nine give 10^9 and pass.
    ''' </summary>
    Public Function ValidSNSetup() As Boolean
        Dim tMaxLen As Int32 = 1

        Try
            For i As Short = SNModifySize - 1 To 0 Step -1
                tMaxLen *= Len(SNMatrix.Item(i).CharRow)
            Next i
        Catch ex As Exception
            gUserMSGBox("The Counter range is too big, please try to minimize the number of digits", MsgBoxStyle.OkOnly, "Barcont")
            Return False
        End Try

        Return True
    End Function
    ''' <summary>
    ''' Deletes only the .bmp files directly inside SNPicturePath; subfolders are not searched.
    ''' </summary>
    Public Sub ClearSNImages()
        If SNPicturePath <> "" Then
            If Directory.Exists(SNPicturePath) Then
                For Each f As String In Directory.EnumerateFiles(SNPicturePath, "*.bmp")
                    File.Delete(f)
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Normalises each SNMatrix entry and sends its character set to the attached video: a negative
    ''' position becomes index + 1, a grade of -1 becomes 50, and an empty CharRow is filled from
    ''' the font's sorted character list.
    ''' </summary>
    Public Sub UpdateSNMatrix()
        Dim ctr As Short

        For ctr = 0 To SNMatrix.Count - 1
            If ctr > SNMatrix.Count - 1 Then SNMatrix.Add(New BarSN.clsBarSN.SNMatrixE)
            If SNMatrix.Item(ctr).position < 0 Then SNMatrix.Item(ctr).position = ctr + 1
            If SNMatrix.Item(ctr).CharRow = "" Then
                If LocalVideoRef IsNot Nothing Then SNMatrix.Item(ctr).CharRow = LocalVideoRef.SortedCharList()
            Else
                Try
                    ' The video index counts from the other end: with SNSize 10, position 1 goes
                    ' to constraint 10 and position 10 to constraint 1.
                    If LocalVideoRef IsNot Nothing Then LocalVideoRef.SetConstraint(SNSize - SNMatrix.Item(ctr).position + 1,
                                                                                    SNMatrix.Item(ctr).CharRow)
                Catch ex As Exception
                    ' A rejected constraint shows a system-modal message and the loop carries on
                    ' with the next entry.
                    MsgBox("Constraint '" & SNMatrix.Item(ctr).CharRow &
                           "' has characters that are not included in loaded font. Please change the font or train it to understand all characters before setting up constraints.",
                           MsgBoxStyle.SystemModal, Nothing)
                End Try
            End If
            If SNMatrix.Item(ctr).Grade = -1 Then SNMatrix.Item(ctr).Grade = 50
        Next ctr

    End Sub
    ''' <summary>
    ''' Constraints can only be pushed when a video object is attached; otherwise SNMatrix is left
    ''' as it is.
    ''' </summary>
    Public Sub RefreshConstraints()
        If LocalVideoRef IsNot Nothing Then UpdateSNMatrix()
    End Sub

    ''' <summary>
    ''' A video driver change loses the loaded font, so it is loaded again from SNFont.
    ''' </summary>
    Private Sub LocalVideoRef_DriverChangedEvent() Handles LocalVideoRef.DriverChangedEvent
        LocalVideoRef.LoadFont(SNFont)
        SNFont = SNFont
    End Sub


    'Code to evaluate if Remote SN chosen

    Function GenericSN() As String
        ' Builds "ISI_" followed by the board serial number, the month and day as MMdd, and the
        ' time as hhmmss, where hh is the 12-hour clock hour.
        Dim GenSn As String = "ISI_" & objCont.BoardSN() & Today.ToString("MMdd") & TimeOfDay.ToString("hhmmss")
        Return GenSn
    End Function

    ''' <summary>
    ''' Appends an "End" row for CurSN to the remote-SN CSV when a generic serial is in progress;
    ''' the row has the same eight columns as AddInstructionsForRemoteSN, with -1 for the slider and
    ''' 0 for the score.
    ''' </summary>
    Sub AddEndNotificationForRemoteSN(ByVal CurSN As String, ByRef GenericSNInProgress As Boolean)
        If GenericSNInProgress = False Then Return
        ' When the log folder is missing, nothing is written and the in-progress flag is left as
        ' it was; it is cleared only after a write attempt.
        If objLogDataLogFile <> "" AndAlso Directory.Exists(objLogDataLogFile) Then
            Try
                Dim DestFile As String = Path.GetDirectoryName(objLogDataLogFile) & "\" & RemoteSNFileName
                Dim fInfo As New FileInfo(DestFile)
                ' The CSV stops growing once it reaches MAXREMOTESNFILESIZE bytes (100,000); later
                ' rows are dropped.
                If Not fInfo.Exists OrElse fInfo.Length < MAXREMOTESNFILESIZE Then
                    Using Writer As New StreamWriter(DestFile, True)
                        Writer.WriteLine(String.Join(",", "End", CurSN, "", "", "", -1, "", 0))
                    End Using
                End If
            Catch ex As Exception
                ExceptionHandler("AddEndNotificationforRemoteSN", ex, "")
            Finally
                GenericSNInProgress = False ' always set this variable to false
            End Try

        End If
    End Sub
    Private Const MAXREMOTESNFILESIZE As Int32 = 100 * 1000
    ''' <summary>
    ''' Appends one row per generic serial: log file name, generated serial, its .bmp name, best OCR
    ''' match, setup Filename, slider, bar letter from Chr(65 + curBarLen) (0 gives "A") and score.
    ''' Returns False when there is no log folder, when the file is at its size cap or when writing
    ''' fails.
    ''' </summary>
    Function AddInstructionsForRemoteSN(ByVal GenSN As String, ByVal BestMatch As String, ByVal CorSlider As Int16,
                                        ByVal curBarLen As Int16, ByVal score As Int16) As Boolean
        If objLogDataLogFile = "" OrElse Not Directory.Exists(objLogDataLogFile) Then Return False
        Try
            Dim DestFile As String = Path.GetDirectoryName(objLogDataLogFile) & "\" & RemoteSNFileName
            Dim logfn As String = Path.GetFileNameWithoutExtension(objLogDataLogFile)
            Dim dt As New FileInfo(DestFile)
            If Not dt.Exists OrElse dt.Length < MAXREMOTESNFILESIZE Then
                Using Writer As New StreamWriter(DestFile, True)
                    Writer.WriteLine(String.Join(",", logfn, GenSN, GenSN & ".bmp", BestMatch,
                                                 Filename, CorSlider.ToString, Chr(65 + curBarLen).ToString, score.ToString))
                End Using
            Else
                Return False
            End If
        Catch ex As Exception
            ExceptionHandler("AddInstructionForRemoteSN", ex, "")
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' A read passes only if the overall score reaches SNAcceptScore and every per-character score
    ''' reaches the Grade of the SNMatrix entry whose position is that character's index + 1.
    ''' </summary>
    Public Function SNGoodScore(ByVal score As Double, ByVal ScoreAr() As Double) As Boolean
        Dim TmpBool As Boolean

        TmpBool = True

        If score < SNAcceptScore Then
            TmpBool = False
        Else
            If Not IsNothing(ScoreAr) Then
                For m As Int16 = 0 To UBound(ScoreAr)
                    Dim indexer As Int16 = -1
                    ' If several entries share a position, the last match wins; a character with
                    ' no matching entry is not checked. For example, with SNAcceptScore 70, a
                    ' score of 80 and ScoreAr {90, 40}, an entry at position 2 with grade 50 fails
                    ' the read because 40 < 50.
                    For a As Integer = 0 To SNMatrix.Count - 1
                        If SNMatrix.Item(a).position = m + 1 Then indexer = a
                    Next
                    If indexer >= 0 Then
                        If ScoreAr(m) < SNMatrix.Item(indexer).Grade Then
                            TmpBool = False
                            Exit For
                        End If
                    End If
                Next m
            End If
        End If
        Return TmpBool

    End Function

    ''' <summary>
    ''' Reloads the helper's setup from the current Filename, so Filename must already be set by a
    ''' read or a save.
    ''' </summary>
    Public Sub RefreshSNUtility()
        SNUtility.ReadSNSetup(Filename, 0)

    End Sub

    Public Function ValidHead(ByRef str_Renamed As String) As SNResult
        ' Assigns the reference only when it differs, so the helper always validates against this
        ' object's current SNMatrix list.
        If SNUtility.SNMatrix IsNot SNMatrix Then SNUtility.SNMatrix = SNMatrix

        ValidHead = SNUtility.ValidHead(str_Renamed)
    End Function

    Public Sub FillOutSNArray(ByRef VisibleSN As String, ByRef CorSlider As Int16, ByRef FillArr() As String,
                              ByRef EnableAr() As Boolean, ByRef HasSNAr() As Boolean)
        If SNUtility.SNMatrix IsNot SNMatrix Then SNUtility.SNMatrix = SNMatrix

        SNUtility.FillBarHeadSelect(VisibleSN, CorSlider, FillArr, EnableAr, HasSNAr)

    End Sub

#Region "SN validation"
    Public Function ValidSNnew(ByRef ReadSN As String, Optional ByRef slidernum_0 As Int16 = -1) As Boolean
        If SNUtility.SNMatrix IsNot SNMatrix Then SNUtility.SNMatrix = SNMatrix

        ' Reads shorter than SNSize are rejected here before the helper sees them.
        If Len(ReadSN) < SNSize Then
            Return False
        End If
        Return SNUtility.ValidSNNew(ReadSN, slidernum_0)
    End Function
#End Region
    ''' <summary>
    ''' Returns an N by 4 string table, one row per SNMatrix entry, with the columns position,
    ''' allowed characters, increment flag ("True"/"False") and grade.
    ''' </summary>
    Public Function SNMatrix2dstr() As String(,)
        Dim ar(SNMatrix.Count - 1, 3) As String
        For a As Int32 = 0 To SNMatrix.Count - 1
            ar(a, 0) = CInt(SNMatrix(a).position)
            ar(a, 1) = SNMatrix(a).CharRow
            ar(a, 2) = SNMatrix(a).EnableInc
            ar(a, 3) = SNMatrix(a).Grade
        Next
        Return ar
    End Function

End Class
