' Holds a tray layout: grid size, slider pitches, offsets and per-tray positions, plus a list of
' trays whose two-dimensional slider maps keep one slider object in each occupied pocket. Each
' tray also has reference points in TCnr. OpenTray reads the settings from XML and then calls
' ReadSliderMap, which sizes the maps and TCnr and either fills them with defaults or reloads them
' from per-tray files of 40-character records; Save writes the settings back. FindXYSliderPosition
' turns a pocket's row and column into X/Y by interpolating between four reference points.
' SetSliderNewPosition picks a destination pocket from each tray's purpose, and SetSliderState
' keeps a map cell and its slider's own Tray and RC in step; most tray numbers passed in or out
' are TrayList indices plus TrayOFFSET.
Imports System.Drawing

''' <summary>
''' One tray configuration. Geometry fields are class-level, so one value applies to the whole
''' TrayList, while TCnr holds reference points per list position. A TrayTypeID other than 0 makes
''' Save and OpenTray use keys such as "2_Tray" beside the unprefixed keys of type 0.
''' </summary>
Public Class clsTray
    ''' <summary>
    ''' Module name handed to ExceptionHandler by the Catch blocks, together with the method name.
    ''' </summary>
    Private Const errmodID As String = "clsTray"
    ''' <summary>
    ''' Outcome codes. The numeric values are compared with clsSliderDescription.TestOutComeNumeric
    ''' and serve as indices into the list GetSliderPurposeList fills, in SetString and
    ''' SliderTypesInTray, so purList(n) is read for outcome n. GetOpenTrayPosition treats disabled
    ''' as Inputonly, and ReadSliderMap fills a tray with placeholder sliders when its outcomes
    ''' include Inputonly.
    ''' </summary>
    Public Enum PurposeEnum As Short
        disabled = 0
        Inputonly = 1
        OCRReject = 2
        FailHead = 3
        Grade1 = 4
        Grade2 = 5
        Grade3 = 6
        Grade4 = 7
        Grade5 = 8
        Grade6 = 9
        Grade7 = 10
        Grade8 = 11
        Grade9 = 12
        Grade10 = 13
    End Enum
    ''' <summary>
    ''' Pick order for GetOpenTrayPosition, stored in TestSeqMSB. Row puts the first SliderMap index
    ''' in the outer loop, so a 2 by 3 map fills (0,0),(0,1),(0,2),(1,0)...; Col puts the second
    ''' index outside, giving (0,0),(1,0),(0,1),(1,1)...
    ''' </summary>
    Public Enum ePickLSB As Short
        Col = 0
        Row = 1
    End Enum


    ''' <summary>
    ''' A user-defined tray purpose: a display label, a colour and the outcomes a tray of this
    ''' purpose accepts. Trays point at one of these through oneTray.UserPurposeIDX, and the outer
    ''' TrayPurpose function tests membership in OutcomeList.
    ''' </summary>
    Public Class UserTrayPurpose
        Public Property Label As String = ""
        Public Property Col As System.Drawing.Color
        ''' <summary>
        ''' Order matters: ReadSliderMap gives its placeholder sliders the first entry as their
        ''' outcome, and Save writes the entries as "Grades 1", "Grades 2" and so on. OpenTray adds
        ''' Inputonly when a loaded list comes out empty.
        ''' </summary>
        Public OutcomeList As List(Of PurposeEnum)
        ''' <summary>
        ''' Leaves Label empty, Col at the default Color value and OutcomeList empty.
        ''' </summary>
        Public Sub New()

            OutcomeList = New List(Of PurposeEnum)
        End Sub
        ''' <summary>
        ''' Creates a purpose with a single accepted outcome.
        ''' </summary>
        Public Sub New(_l As String, _c As System.Drawing.Color, _i As PurposeEnum)
            Label = _l
            Col = _c
            OutcomeList = New List(Of PurposeEnum)
            OutcomeList.Add(_i)
        End Sub

        ''' <summary>
        ''' Comma-joined display names of the accepted outcomes, looked up by outcome number. For
        ''' OutcomeList {Grade1, Grade2} it returns purList(4).Value &amp; "," &amp;
        ''' purList(5).Value. An empty OutcomeList gives an empty string, and an outcome number past
        ''' the end of purList throws.
        ''' </summary>
        Public ReadOnly Property SetString As String
            Get
                Dim strb As System.Text.StringBuilder
                Dim purList As List(Of KeyValuePair(Of PurposeEnum, String))
                Dim comma As String

                strb = New System.Text.StringBuilder

                purList = New List(Of KeyValuePair(Of PurposeEnum, String))
                GetSliderPurposeList(purList)
                ' The separator starts empty and becomes a comma after the first name, so there is
                ' no leading or trailing comma.
                comma = ""
                For i As Integer = 0 To OutcomeList.Count - 1
                    strb.Append(comma & purList(OutcomeList(i)).Value)
                    comma = ","
                Next
                Return strb.ToString
            End Get
        End Property
    End Class


    ''' <summary>
    ''' One physical tray: its label, the position of its first pocket, the purpose it serves and
    ''' the occupancy of its pockets.
    ''' </summary>
    Public Class oneTray

        Public Property name As String = ""
        ''' <summary>
        ''' Origin of pocket (0,0). ReadSliderMap derives the default reference points from this
        ''' position plus multiples of the pitches.
        ''' </summary>
        Public Property XPosition As Single = 0
        Public Property yPosition As Single = 100000
        ''' <summary>
        ''' OpenTray replaces this default with the stored "Purpose" value, and
        ''' UpdateTrayMapMainFile writes it next to the name.
        ''' </summary>
        Public Property UserPurposeIDX As Short = 1 ' index to TrayPurpose collection. Point to the first entry by default
        ''' <summary>
        ''' Pocket occupancy indexed (row, column), dimensioned (Rows - 1, Columns - 1) by
        ''' ReadSliderMap. Nothing marks an empty pocket, and an occupied cell's object carries RC =
        ''' (row, column) and its tray number.
        ''' </summary>
        Public SliderMap(,) As clsSliderDescription

        ''' <summary>
        ''' Resolves UserPurposeIDX against PurposeDefinition; an index outside that collection
        ''' throws here and in callers such as ReadSliderMap and the outer TrayPurpose.
        ''' </summary>
        Public Function TrayPurpose() As UserTrayPurpose
            Return PurposeDefinition(UserPurposeIDX)
        End Function

    End Class

    ''' <summary>
    ''' Configured trays; a tray's position in this list is its tray number minus TrayOFFSET.
    ''' ReadSliderMap trims or pads the list to TotalTrays.
    ''' </summary>
    Public TrayList As New List(Of oneTray)
    ''' <summary>
    ''' TrayOFFSET is subtracted from incoming tray numbers and added to outgoing ones. TrayTypeID
    ''' selects the XML key prefix, and type 0 is the one that also reads TotalTrayTypes and reads
    ''' and writes the purpose definitions.
    ''' </summary>
    Public TrayTypeID, TrayOFFSET As Short

    ' Tray Size,Slider pitch:
    Private TCnr(,) As PointF

    'Passed Settinas
    Public XSliderPitch, YSliderPitch As Single
    ''' <summary>
    ''' Pocket grid shared by all trays: Rows is the first SliderMap index, stepped by YSliderPitch
    ''' in the default reference points, and Columns the second, stepped by XSliderPitch. They are
    ''' stored as SlidersPerYRow and SlidersPerXRow.
    ''' </summary>
    Public Columns, Rows As Short
    ''' <summary>
    ''' Added to X in XYSliderPosition for pockets whose zero-based row index RC.X is odd, that is
    ''' the 2nd, 4th... rows; zero turns it off.
    ''' </summary>
    Public EvenSliderXOffset As Single
    ''' <summary>
    ''' Added to Y for pockets whose zero-based column index RC.Y is odd; zero turns it off.
    ''' </summary>
    Public EvenSliderYOffset As Single
    ''' <summary>
    ''' After loading, OpenTray compares this with GlobalMeasUnits, converts tray positions through
    ''' ConvertUnitsinArrays when they differ, and then sets it to GlobalMeasUnits.
    ''' </summary>
    Public MeasUnits As Byte         '0 = mm 1 = Inches
    Public BumpforOppositeCH1st As Boolean
    Public ZtrayHeight, PocketSizeX, PocketSizeY As Single
    Public Blowoffoffset As Single
    Public TrayOverDrive As Single
    Public ScratchSliderOffOption As Boolean
    Public YDistanceForSliderScratchOff As Single
    Public ScrapeOffX As Single
    Public OperatorDescription As String
    Public TotalTrayTypes As Short
    ''' <summary>
    ''' Pocket scan order for GetOpenTrayPosition, persisted under the key PickupSequence.
    ''' </summary>
    Public TestSeqMSB As ePickLSB = ePickLSB.Col
    Public LocateX As Boolean
    Public LocateY As Boolean
    ''' <summary>
    ''' Selects four reference points per tray instead of nine. ReadSliderMap sizes TCnr to 4 or 9
    ''' columns from this flag, and FindXYSliderPosition either interpolates over the whole tray or
    ''' over one quarter of it. The nine-point path reads indices up to 8, so TCnr needs to be
    ''' resized after this flag changes.
    ''' </summary>
    Public use4PointsForTrayAlignment As Boolean
    Public CoverDetectOffset As Single
    Public InTrayBumpOption As Boolean
    Public ZOffsetForBump As Single

    ''' <summary>
    ''' Stores reference point number corner of tray number t; corner runs 0 to 3 or 0 to 8,
    ''' depending on how ReadSliderMap last sized TCnr. The ByRef arguments are not modified.
    ''' </summary>
    Public Sub SetTrayCorner(ByRef t As Short, ByRef corner As Short, ByRef XY As PointF)
        TCnr(t - TrayOFFSET, corner) = XY
    End Sub
    ''' <summary>
    ''' Returns reference point number corner of tray number t through XY.
    ''' </summary>
    Public Sub GetTrayCorner(ByRef t As Short, ByRef corner As Short, ByRef XY As PointF)
        XY = TCnr(t - TrayOFFSET, corner)
    End Sub


    ''' <summary>
    ''' Computes the X/Y of pocket RC (X = row, Y = column) on tray t. With four-point alignment the
    ''' whole tray is one quadrilateral. Otherwise the pocket's quarter is chosen from the nine
    ''' points laid out by ReadSliderMap: 0 first pocket, 1 middle of first row, 2 end of first row,
    ''' 3 middle of last column, 4 far corner, 5 middle of last row, 6 start of last row, 7 middle
    ''' of first column, 8 centre. XYSliderPosition then interpolates inside that quarter.
    ''' </summary>
    Public Sub FindXYSliderPosition(t As Short, RC As Point, ByRef XY As PointF)
        Dim UpperSliders As Boolean
        Dim LeftSlider As Boolean
        Dim NewRC, totalRC As Point
        Dim RSL As Short
        Dim TCol As Short
        Dim localTrayCorners(3) As PointF
        ' Corners are passed in the order first pocket, end of first row, far corner, start of
        ' last row, which XYSliderPosition expects, with the full grid as TotRC (X = Rows, Y =
        ' Columns).
        If (use4PointsForTrayAlignment) Then
            For i As Short = 0 To 3

                localTrayCorners(i) = TCnr(t - TrayOFFSET, i)

            Next
            XYSliderPosition(t, RC, XY, New Point(Rows, Columns), localTrayCorners)

            Exit Sub
        End If
        ' Half sizes rounded up: Columns = 5 gives TCol = 3, with the middle column in both
        ' halves, and Columns = 4 gives 2. RSL does the same for Rows.
        TCol = Int(Columns / 2.0F) + Columns Mod 2
        RSL = Int(Rows / 2.0F) + Rows Mod 2
        ' A column index below TCol lies in the first half. totalRC.Y takes the column count of
        ' the half that holds the pocket: with Columns = 5 both halves count 3 because they share
        ' the middle column, and with Columns = 4 the second half is 4 - 2 + 0 = 2.
        If RC.Y < TCol Then
            UpperSliders = True
            NewRC.Y = RC.Y
            totalRC.Y = TCol
        Else
            UpperSliders = False
            NewRC.Y = RC.X - TCol + Columns Mod 2
            totalRC.Y = Columns - TCol + Columns Mod 2
        End If
        ' Same split for the row index against RSL, which fills totalRC.X with the row count of
        ' the pocket's half.
        If RC.X < RSL Then
            LeftSlider = True
            NewRC.X = RC.X
            totalRC.X = RSL
        Else
            LeftSlider = False
            NewRC.X = RC.X - RSL + Rows Mod 2
            totalRC.X = Rows - RSL + Rows Mod 2
        End If

        ' First half of both rows and columns: quadrilateral from first pocket (0), middle of
        ' first row (1), centre (8) and middle of first column (7).
        If UpperSliders And LeftSlider Then
            localTrayCorners(0) = TCnr(t - TrayOFFSET, 0)
            localTrayCorners(1) = TCnr(t - TrayOFFSET, 1)
            localTrayCorners(2) = TCnr(t - TrayOFFSET, 8)
            localTrayCorners(3) = TCnr(t - TrayOFFSET, 7)
            XYSliderPosition(t, RC, XY, totalRC, localTrayCorners)
        ElseIf UpperSliders And (LeftSlider = False) Then
            localTrayCorners(0).X = TCnr(t - TrayOFFSET, 7).X
            localTrayCorners(1).X = TCnr(t - TrayOFFSET, 8).X
            localTrayCorners(2).X = TCnr(t - TrayOFFSET, 5).X
            localTrayCorners(3).X = TCnr(t - TrayOFFSET, 6).X

            localTrayCorners(0).Y = TCnr(t - TrayOFFSET, 7).Y + YSliderPitch * ((Rows + 1) Mod 2)
            localTrayCorners(1).Y = TCnr(t - TrayOFFSET, 8).Y + YSliderPitch * ((Rows + 1) Mod 2)
            localTrayCorners(2).Y = TCnr(t - TrayOFFSET, 5).Y
            localTrayCorners(3).Y = TCnr(t - TrayOFFSET, 6).Y
            XYSliderPosition(t, RC, XY, totalRC, localTrayCorners)


        ElseIf LeftSlider And (UpperSliders = False) Then
            ' Row in the first half, column in the second: corners 1, 2, 3, 8. With an even
            ' Columns the inner corners 1 and 8 move right by XSliderPitch, because the middle
            ' reference column precedes this half; Columns = 4 gives reference column 1 and a half
            ' starting at column 2.
            localTrayCorners(0).X = TCnr(t - TrayOFFSET, 1).X + XSliderPitch * ((Columns + 1) Mod 2)
            localTrayCorners(1).X = TCnr(t - TrayOFFSET, 2).X
            localTrayCorners(2).X = TCnr(t - TrayOFFSET, 3).X
            localTrayCorners(3).X = TCnr(t - TrayOFFSET, 8).X + XSliderPitch * ((Columns + 1) Mod 2)

            localTrayCorners(0).Y = TCnr(t - TrayOFFSET, 1).Y
            localTrayCorners(1).Y = TCnr(t - TrayOFFSET, 2).Y
            localTrayCorners(2).Y = TCnr(t - TrayOFFSET, 3).Y
            localTrayCorners(3).Y = TCnr(t - TrayOFFSET, 8).Y

            XYSliderPosition(t, RC, XY, totalRC, localTrayCorners)

        Else
            ' Second half of both: corners 8, 3, 4, 5, moved one pitch in X on the inner edge when
            ' Columns is even and in Y on the upper edge when Rows is even.
            localTrayCorners(0).X = TCnr(t - TrayOFFSET, 8).X + XSliderPitch * ((Columns + 1) Mod 2)
            localTrayCorners(1).X = TCnr(t - TrayOFFSET, 3).X
            localTrayCorners(2).X = TCnr(t - TrayOFFSET, 4).X
            localTrayCorners(3).X = TCnr(t - TrayOFFSET, 5).X + XSliderPitch * ((Columns + 1) Mod 2)

            localTrayCorners(0).Y = TCnr(t - TrayOFFSET, 8).Y + YSliderPitch * ((Rows + 1) Mod 2)
            localTrayCorners(1).Y = TCnr(t - TrayOFFSET, 3).Y + YSliderPitch * ((Rows + 1) Mod 2)
            localTrayCorners(2).Y = TCnr(t - TrayOFFSET, 4).Y
            localTrayCorners(3).Y = TCnr(t - TrayOFFSET, 5).Y
            XYSliderPosition(t, RC, XY, totalRC, localTrayCorners)

        End If

    End Sub

    ''' <summary>
    ''' Crosses two lines over the quadrilateral Cnrs (0 first pocket, 1 end of first row, 2 far
    ''' corner, 3 start of last row). With u = RC.Y / (TotRC.Y - 1) and v = RC.X / (TotRC.X - 1),
    ''' line y = a*x + c joins the points at fraction u along edges 0-1 and 3-2. Line y = b*x + d
    ''' joins the points at fraction v along edges 0-3 and 1-2, and the pocket is where the two
    ''' lines meet.
    ''' </summary>
    Public Sub XYSliderPosition(ByRef t As Short, RC As Point, ByRef XY As PointF, TotRC As Point, ByRef Cnrs() As PointF)
        Dim a, b, c, d As Single
        Dim dxE As Boolean
        Dim dyE As Boolean
        ' Floating-point division by zero gives Infinity or NaN rather than an exception, so the
        ' IsInfinity checks below catch vertical lines. The Catch flags any exception that does
        ' occur.
        Try
            a = (Cnrs(0).Y - Cnrs(3).Y + (RC.Y / (TotRC.Y - 1)) * (Cnrs(1).Y - Cnrs(0).Y - Cnrs(2).Y + Cnrs(3).Y)) / _
            (Cnrs(0).X - Cnrs(3).X + (RC.Y / (TotRC.Y - 1)) * (Cnrs(1).X - Cnrs(0).X - Cnrs(2).X + Cnrs(3).X))

            c = (RC.Y / (TotRC.Y - 1)) * (Cnrs(1).Y - Cnrs(0).Y) + Cnrs(0).Y - a * _
            ((RC.Y / (TotRC.Y - 1)) * (Cnrs(1).X - Cnrs(0).X) + Cnrs(0).X)
        Catch ex As Exception
            dxE = True
        End Try

        Try
            b = (Cnrs(0).Y - Cnrs(1).Y + (RC.X / (TotRC.X - 1)) * _
            (Cnrs(3).Y - Cnrs(0).Y - Cnrs(2).Y + Cnrs(1).Y)) / _
            (Cnrs(0).X - Cnrs(1).X + (RC.X / (TotRC.X - 1)) * (Cnrs(3).X - Cnrs(0).X - Cnrs(2).X + Cnrs(1).X))

            d = (RC.X / (TotRC.X - 1)) * (Cnrs(2).Y - Cnrs(1).Y) + Cnrs(1).Y - b * _
            ((RC.X / (TotRC.X - 1)) * (Cnrs(2).X - Cnrs(1).X) + Cnrs(1).X)
        Catch ex As Exception
            dyE = True
        End Try
        ' a is infinite when the u-line is vertical, as with columns that run parallel to the Y
        ' axis; b is infinite when the v-line is vertical.
        If Single.IsInfinity(a) Then dxE = True
        If Single.IsInfinity(b) Then dyE = True

        ' Vertical u-line: X comes straight from fraction u along edge 0-1 and Y from the v-line.
        ' With corners (0,0), (4000,0), (4000,4000), (0,4000), TotRC = (5,5) and RC = (2,3): a =
        ' -4000/0 = -Infinity, b = 0 and d = 2000, so X = 3*4000/4 = 3000 and Y = 2000.
        ' EvenSliderYOffset is then added, because RC.Y = 3 is odd.
        If dxE Then
            XY.X = Cnrs(0).X + RC.Y * (Cnrs(1).X - Cnrs(0).X) / (TotRC.Y - 1)
            XY.Y = b * XY.X + d
        ElseIf dyE Then
            XY.X = Cnrs(1).X + RC.Y * (Cnrs(2).X - Cnrs(1).X) / (TotRC.Y - 1)
            XY.Y = a * XY.X + c
        Else
            XY.X = (d - c) / (a - b)
            XY.Y = b * XY.X + d
        End If

        ' The offsets are applied after interpolation, so they shift a pocket without moving the
        ' reference points.
        If (Math.Abs(EvenSliderXOffset) > 0.0F) And ((RC.X Mod 2) <> 0) Then
            XY.X = XY.X + EvenSliderXOffset
        End If
        If (Math.Abs(EvenSliderYOffset) > 0.0F) And ((RC.Y Mod 2) <> 0) Then
            XY.Y = XY.Y + EvenSliderYOffset
        End If
    End Sub

    ''' <summary>
    ''' Chooses the destination pocket of objSlider for outcome lTrayPurpose and records the slider
    ''' there through SetSliderState, which also overwrites its Tray and RC with the destination.
    ''' The cell at its previous Tray/RC is not changed here. A Nothing slider is ignored, and
    ''' exceptions go to ExceptionHandler with the slider as far as it got.
    ''' </summary>
    Public Sub SetSliderNewPosition(ByRef lTrayPurpose As Short, ByRef objSlider As clsSliderDescription)
        Dim AvailT As Short
        Dim AvailRC As Point
        If objSlider Is Nothing Then Exit Sub
        Try

            ' Without sorting, or for an input-only outcome, the slider goes back to its recorded
            ' source pocket when SourceTray and both SourceRC coordinates are non-negative, and
            ' otherwise stays at its current Tray/RC.
            If Not objTester.SliderSorting Or (lTrayPurpose = PurposeEnum.Inputonly) Then
                If (objSlider.SourceTray >= 0) And (objSlider.SourceRC.X >= 0) And (objSlider.SourceRC.Y >= 0) Then
                    objSlider.DestTray = objSlider.SourceTray
                    objSlider.DestRC = objSlider.SourceRC
                Else
                    objSlider.DestTray = objSlider.Tray
                    objSlider.DestRC = objSlider.RC
                End If
                SetSliderState(objSlider.DestTray, objSlider.DestRC, objSlider)
            ElseIf GetOpenTrayPosition_ALL(lTrayPurpose, AvailT, AvailRC) Then

                ' A free pocket was found for this outcome; the destination is set before the
                ' source is captured below.
                objSlider.DestTray = AvailT
                objSlider.DestRC = AvailRC

                ' When the target purpose accepts OCRReject, the current Tray/RC are saved as the
                ' source before SetSliderState overwrites them, so these steps have to stay in
                ' this order.
                For i As Short = 0 To PurposeDefinition(lTrayPurpose).OutcomeList.Count - 1
                    If PurposeDefinition(lTrayPurpose).OutcomeList.Item(i) = PurposeEnum.OCRReject Then
                        objSlider.SourceTray = objSlider.Tray
                        objSlider.SourceRC = objSlider.RC
                        Exit For
                    End If
                Next
                SetSliderState(objSlider.DestTray, objSlider.DestRC, objSlider)

            ElseIf TrayFullError(lTrayPurpose) Then
                ' When TrayFullError returns True, GetOpenTrayPosition searches again, with AvailT
                ' as left by the earlier call serving as its Tray argument. If that search fails
                ' too, the destination fields keep whatever they held.
                If GetOpenTrayPosition(lTrayPurpose, AvailT, AvailRC) Then
                    objSlider.DestTray = AvailT
                    objSlider.DestRC = AvailRC
                    SetSliderState(objSlider.DestTray, objSlider.DestRC, objSlider)
                End If
                ' add this foy CR685
            End If

        Catch ex As Exception
            ExceptionHandler("SetSliderNewPosition", ex, errmodID)
        End Try

    End Sub


    ''' <summary>
    ''' Finds the first empty pocket and returns True, with its tray number (index plus TrayOFFSET)
    ''' in Tray and its (row, column) in RC. A purpose of 0 or more searches the trays whose purpose
    ''' accepts that outcome, treating disabled as Inputonly. A negative purpose searches the tray
    ''' passed in Tray, or every tray when Tray - TrayOFFSET is negative. Tray doubles as the loop
    ''' variable, so on False it holds the loop's end value.
    ''' </summary>
    Public Function GetOpenTrayPosition(lTrayPurpose As Short, ByRef Tray As Short, ByRef RC As Point) As Boolean
        Dim FromTray, ToTray As Short
        GetOpenTrayPosition = False
        Try
            ' The incoming Tray is range-checked first in both modes: with TrayOFFSET 0 and three
            ' trays, Tray = 3 returns False before any search.
            If Tray - TrayOFFSET >= TrayList.Count Then
                GetOpenTrayPosition = False
                Exit Function
            End If

            If lTrayPurpose >= 0 Then
                If lTrayPurpose = PurposeEnum.disabled Then lTrayPurpose = PurposeEnum.Inputonly
                For Tray = 0 To TrayList.Count - 1

                    With TrayList(Tray)
                        If TrayPurpose(Tray, lTrayPurpose) Then
                            ' Row order fills a whole row before moving to the next; the Else
                            ' branch fills a column first.
                            If TestSeqMSB = ePickLSB.Row Then
                                For i As Short = 0 To UBound(.SliderMap, 1)
                                    For j As Short = 0 To UBound(.SliderMap, 2)
                                        If .SliderMap(i, j) Is Nothing Then
                                            RC.X = i
                                            RC.Y = j
                                            ' Convert the list index back to a tray number before
                                            ' returning.
                                            Tray = Tray + TrayOFFSET
                                            GetOpenTrayPosition = True
                                            Exit Function
                                        End If
                                    Next
                                Next
                            Else
                                For j As Short = 0 To UBound(.SliderMap, 2)
                                    For i As Short = 0 To UBound(.SliderMap, 1)
                                        If .SliderMap(i, j) Is Nothing Then
                                            RC.X = i
                                            RC.Y = j
                                            Tray = Tray + TrayOFFSET
                                            GetOpenTrayPosition = True
                                            Exit Function
                                        End If
                                    Next
                                Next
                            End If
                        End If
                    End With
                Next

            Else
                ' No purpose given: a negative tray index means search all trays, otherwise only
                ' the requested one.
                If Tray - TrayOFFSET < 0 Then
                    FromTray = 0
                    ToTray = TrayList.Count - 1
                Else
                    FromTray = Tray - TrayOFFSET
                    ToTray = FromTray
                End If
                GetOpenTrayPosition = False
                For Tray = FromTray To ToTray
                    With TrayList(Tray)
                        If TestSeqMSB = ePickLSB.Row Then
                            For i As Short = 0 To UBound(.SliderMap, 1)
                                For j As Short = 0 To UBound(.SliderMap, 2)
                                    If .SliderMap(i, j) Is Nothing Then ' Empty position
                                        RC.X = i
                                        RC.Y = j
                                        Tray = Tray + TrayOFFSET
                                        GetOpenTrayPosition = True
                                        Exit Function
                                    End If
                                Next
                            Next
                        Else
                            For j As Short = 0 To UBound(.SliderMap, 2)
                                For i As Short = 0 To UBound(.SliderMap, 1)
                                    If .SliderMap(i, j) Is Nothing Then ' Empty position
                                        RC.X = i
                                        RC.Y = j
                                        Tray = Tray + TrayOFFSET
                                        GetOpenTrayPosition = True
                                        Exit Function
                                    End If
                                Next
                            Next

                        End If
                    End With
                Next

            End If
            Exit Function
        Catch ex As Exception
            ExceptionHandler("GetOpenTrayPosition", ex, errmodID)
        End Try
    End Function

    ''' <summary>
    ''' Occupant of a pocket, or Nothing if it is empty; the tray number is offset by TrayOFFSET,
    ''' and indices outside the list or map throw.
    ''' </summary>
    Public Function GetSliderState(TrayNum As Short, RC As Point) As clsSliderDescription
        Return TrayList(TrayNum - TrayOFFSET).SliderMap(RC.X, RC.Y)
    End Function

    ''' <summary>
    ''' Puts NewState in the pocket and stamps the pocket's tray number and RC onto it, so the
    ''' object's location matches the cell holding it after this call. Passing Nothing empties the
    ''' pocket. The cell the object held before is left as it was.
    ''' </summary>
    Public Sub SetSliderState(TrayNum As Short, RC As Point, ByRef NewState As clsSliderDescription)
        With TrayList(TrayNum - TrayOFFSET)
            .SliderMap(RC.X, RC.Y) = NewState
            If (NewState IsNot Nothing) Then
                .SliderMap(RC.X, RC.Y).Tray = TrayNum
                .SliderMap(RC.X, RC.Y).RC = RC
            End If
        End With

    End Sub
    ''' <summary>
    ''' Backing store for TotalTrays.
    ''' </summary>
    Dim mvarTotalTrays As Short

    ''' <summary>
    ''' Sets defaults for a single 5 by 5 tray. Assigning TotalTrays runs RedimTrays through the
    ''' property setter, after the TrayList field initializer has run. The list is then rebuilt with
    ''' one tray named "1", from i + 1 converted to text.
    ''' </summary>
    Public Sub New()
        Try
            TrayTypeID = 0
            TotalTrayTypes = 1
            TotalTrays = 1
            Columns = 5
            Rows = 5
            XSliderPitch = 1000
            YSliderPitch = 1000
            InTrayBumpOption = False
            BumpforOppositeCH1st = False
            ZtrayHeight = 4000
            PocketSizeX = 1320
            PocketSizeY = 1010
            Blowoffoffset = 50
            TrayOverDrive = 250
            YDistanceForSliderScratchOff = 300
            ScratchSliderOffOption = False
            ScrapeOffX = 0.0F
            ' OpenTray replaces this "?" with the setup file name if it is still present after
            ' loading.
            OperatorDescription = "?"
            TestSeqMSB = ePickLSB.Col
            LocateX = False
            LocateY = False
            CoverDetectOffset = 2000
            TrayList.Clear()
            For i = 0 To TotalTrays - 1
                Dim t As New oneTray
                t.name = i + 1
                t.XPosition = 0
                t.yPosition = 100000
                t.UserPurposeIDX = 1
                TrayList.Add(t)
            Next



        Catch ex As Exception
            ExceptionHandler("New", ex, errmodID)
        End Try
    End Sub
    'properties for backward compatibility with address map trays set up
    Public Property TotalTrays() As Short
        Get

            TotalTrays = mvarTotalTrays

        End Get
        Set(ByVal value As Short)

            ' Every assignment, including those in New and OpenTray, runs RedimTrays after storing
            ' the count.
            mvarTotalTrays = value
            RedimTrays()
        End Set
    End Property


    ''' <summary>
    ''' Writes the settings as XML to fn, or to objTester.TraySetup when fn is empty. The existing
    ''' file is read into the DataSet first, so entries this call does not set, such as those of
    ''' other tray types, stay in the DataSet when WriteXml runs.
    ''' </summary>
    Public Sub Save(Optional ByRef fn As String = "")    ' write array of trays current status
        Try
            Dim t, r As Short
            Dim pathfn As String = ""
            Dim pt As String
            Dim useProgressBar As Boolean
            If Not fn = "" Then
                pathfn = fn
            Else
                pathfn = objTester.TraySetup
            End If
            useProgressBar = (UpdateProgressBar IsNot Nothing)
            ' Type 0 uses bare keys; type 2, for example, writes "2_Tray" plus "2_Tray0",
            ' "2_Tray1" and so on for the trays.
            If TrayTypeID = 0 Then
                pt = ""
            Else
                pt = TrayTypeID & "_"
            End If
            Dim cds As DataSet = Quasi97.ADOUtils.initXMLDataSet
            If IO.File.Exists(pathfn) Then
                cds.ReadXml(pathfn)
            End If
            setxmlitem(Of Short)(cds, pt & "Tray", "TotalTrayTypes", TotalTrayTypes, "")
            setxmlitem(Of Short)(cds, pt & "Tray", "TotalTrays", TotalTrays, "")
            setxmlitem(Of Short)(cds, pt & "Tray", "SlidersPerXRow", Columns, "")
            setxmlitem(Of Short)(cds, pt & "Tray", "SlidersPerYRow", Rows, "")

            setxmlitem(Of Single)(cds, pt & "Tray", "XSliderPitch", XSliderPitch, "")
            setxmlitem(Of Single)(cds, pt & "Tray", "YSliderPitch", YSliderPitch, "")
            setxmlitem(Of Single)(cds, pt & "Tray", "EvenSliderXOffset", EvenSliderXOffset, "")
            setxmlitem(Of Single)(cds, pt & "Tray", "EvenSliderYOffset", EvenSliderYOffset, "")


            setxmlitem(Of Boolean)(cds, pt & "Tray", "InTrayBumpOption", InTrayBumpOption, "")
            setxmlitem(Of Boolean)(cds, pt & "Tray", "BumpforOppositeCH1st", BumpforOppositeCH1st, "")


            setxmlitem(Of Single)(cds, pt & "Tray", "ZTrayHeight", ZtrayHeight, "")
            setxmlitem(Of Single)(cds, pt & "Tray", "PocketSizeX", PocketSizeX, "")
            ' Progress reaches 25 after the shared settings, runs from 50 towards 75 over the
            ' trays and from 75 towards 100 over the purposes; nothing is shown when
            ' UpdateProgressBar is Nothing.
            If useProgressBar Then
                UpdateProgressBar.Value = 25
            End If
            setxmlitem(Of Single)(cds, pt & "Tray", "PocketSizeY", PocketSizeY, "")

            setxmlitem(Of Single)(cds, pt & "Tray", "BlowOffOffset", Blowoffoffset, "")
            setxmlitem(Of Single)(cds, pt & "Tray", "TrayOverDrive", TrayOverDrive, "")
            setxmlitem(Of Single)(cds, pt & "Tray", "YDistanceForSliderScratchOff", YDistanceForSliderScratchOff, "")
            setxmlitem(Of Boolean)(cds, pt & "Tray", "ScratchSliderOffOption", ScratchSliderOffOption, "")
            setxmlitem(Of Single)(cds, pt & "Tray", "ScrapeOffX", ScrapeOffX, "")
            setxmlitem(Of String)(cds, pt & "Tray", "OperatorDescription", OperatorDescription, "")
            setxmlitem(Of ePickLSB)(cds, pt & "Tray", "PickupSequence", TestSeqMSB, "")
            setxmlitem(Of Boolean)(cds, pt & "Tray", "LocateX", LocateX, "")
            setxmlitem(Of Boolean)(cds, pt & "Tray", "LocateY", LocateY, "")
            setxmlitem(Of Boolean)(cds, pt & "Tray", "use4PointsForTrayAlignment", use4PointsForTrayAlignment, "")
            setxmlitem(Of Single)(cds, pt & "Tray", "CoverDetectOffset", CoverDetectOffset, "")


            For t = 0 To TotalTrays - 1
                setxmlitem(Of String)(cds, pt & "Tray" & t, "Label", TrayList(t).name, "")
                setxmlitem(Of Single)(cds, pt & "Tray" & t, "XPos", TrayList(t).XPosition, "")
                setxmlitem(Of Single)(cds, pt & "Tray" & t, "YPos", TrayList(t).yPosition, "")
                setxmlitem(Of Short)(cds, pt & "Tray" & t, "Purpose", TrayList(t).UserPurposeIDX, "")
                If useProgressBar Then
                    ' With four trays, t = 2 gives 50 + 25 * 0.5 = 62.5, which CInt rounds half to
                    ' even, to 62.
                    UpdateProgressBar.Value = CInt(50.0# + 25.0# * (t / TotalTrays))
                End If
            Next
            ' Purpose definitions go under the unprefixed "Purpose" group and are written only for
            ' type 0: "<t> Label", "<t>" holding the colour as ARGB, and "<t> Grades 1", "<t>
            ' Grades 2"... for the outcomes. This numbering is what OpenTray reads back.
            If TrayTypeID = 0 Then
                For t = 0 To PurposeDefinition.Count - 1
                    setxmlitem(Of String)(cds, "Purpose", CStr(t) & " Label", PurposeDefinition(t).Label, "")
                    setxmlitem(Of Integer)(cds, "Purpose", CStr(t), PurposeDefinition(t).Col.ToArgb, "")
                    For r = 0 To PurposeDefinition(t).OutcomeList.Count - 1
                        setxmlitem(Of PurposeEnum)(cds, "Purpose", CStr(t) & " Grades " & (r + 1).ToString, PurposeDefinition(t).OutcomeList(r), "")

                    Next
                    If useProgressBar Then
                        UpdateProgressBar.Value = CInt(75.0# + 25.0# * (t / PurposeDefinition.Count))
                    End If
                Next
            End If
            cds.WriteXml(pathfn)
            ' The written path becomes the current setup path before the existence check below.
            objTester.TraySetup = pathfn
            If Not IO.File.Exists(pathfn) Then
                gUserMSGBox("Directory does not exist or bad file name. Data was not saved. Please select a different file.", MsgBoxStyle.OkOnly, "AlveTec")
            End If

        Catch ex As Exception
            ExceptionHandler(NameOf(Save), ex, errmodID)
        End Try
    End Sub

    ''' <summary>
    ''' Loads what Save wrote for the current TrayTypeID, rebuilds TrayList and, for type 0, the
    ''' purpose definitions, then regenerates maps and reference points. The path first goes through
    ''' ConvertINItoXML, and the returned path is the one read and stored in objTester.TraySetup. If
    ''' that file is missing, a message is shown and the method returns without changing any field.
    ''' </summary>
    Public Sub OpenTray(Optional ByRef fn As String = "")    ' read array of trays  current status from file

        Try
            Dim t, r As Short
            Dim pathfn As String
            Dim s As String = ""
            Dim pt As String
            If Not fn = "" Then
                pathfn = fn
            Else
                pathfn = objTester.TraySetup
            End If
            pathfn = ConvertINItoXML(IO.Path.GetDirectoryName(pathfn), IO.Path.GetFileNameWithoutExtension(pathfn), "str", "strx", False)
            If Not IO.File.Exists(pathfn) Then
                gUserMSGBox("Warning!" & vbNewLine &
                                  "Your tray configuration file was not found. All tray settings were reset to default." & vbNewLine &
                                  "Please verify the all tray settings.", MsgBoxStyle.Critical, "AlveTec")
                Exit Sub
            End If

            Dim cds As DataSet = Quasi97.ADOUtils.initXMLDataSet
            cds.ReadXml(pathfn, XmlReadMode.Auto)
            If TrayTypeID = 0 Then
                ' TotalTrayTypes comes from the unprefixed group and is read only for type 0.
                TotalTrayTypes = Quasi97.ADOUtils.GetXMLItem(Of Short)(cds, "Tray", "TotalTrayTypes", TotalTrayTypes, True)
                pt = ""
            Else
                pt = TrayTypeID & "_"
            End If
            ' Setting TotalTrays runs RedimTrays before the geometry below is read.
            TotalTrays = Getxmlitem(Of Short)(cds, pt & "Tray", "TotalTrays", TotalTrays, True)
            Columns = Getxmlitem(Of Short)(cds, pt & "Tray", "SlidersPerXRow", Columns, True)
            Rows = Getxmlitem(Of Short)(cds, pt & "Tray", "SlidersPerYRow", Rows, True)

            XSliderPitch = Getxmlitem(Of Single)(cds, pt & "Tray", "XSliderPitch", XSliderPitch, True)
            YSliderPitch = Getxmlitem(Of Single)(cds, pt & "Tray", "YSliderPitch", YSliderPitch, True)
            EvenSliderXOffset = Getxmlitem(Of Single)(cds, pt & "Tray", "EvenSliderXOffset", EvenSliderXOffset, True)
            EvenSliderYOffset = Getxmlitem(Of Single)(cds, pt & "Tray", "EvenSliderYOffset", EvenSliderYOffset, True)

            InTrayBumpOption = Getxmlitem(Of Boolean)(cds, pt & "Tray", "InTrayBumpOption", InTrayBumpOption, True)
            BumpforOppositeCH1st = Getxmlitem(Of Boolean)(cds, pt & "Tray", "BumpforOppositeCH1st", BumpforOppositeCH1st, True)


            ZtrayHeight = Getxmlitem(Of Single)(cds, pt & "Tray", "ZTrayHeight", ZtrayHeight, True)
            PocketSizeX = Getxmlitem(Of Single)(cds, pt & "Tray", "PocketSizeX", PocketSizeX, True)
            PocketSizeY = Getxmlitem(Of Single)(cds, pt & "Tray", "PocketSizeY", PocketSizeY, True)
            Blowoffoffset = Getxmlitem(Of Single)(cds, pt & "Tray", "BlowOffOffset", Blowoffoffset, True)
            TrayOverDrive = Getxmlitem(Of Single)(cds, pt & "Tray", "TrayOverDrive", TrayOverDrive, True)
            YDistanceForSliderScratchOff = Getxmlitem(Of Single)(cds, pt & "Tray", "YDistanceForSliderScratchOff", YDistanceForSliderScratchOff, True)
            ScratchSliderOffOption = Getxmlitem(Of Boolean)(cds, pt & "Tray", "ScratchSliderOffOption", ScratchSliderOffOption, True)
            ScrapeOffX = Getxmlitem(Of Single)(cds, pt & "Tray", "ScrapeOffX", ScrapeOffX, True)
            OperatorDescription = Getxmlitem(Of String)(cds, pt & "Tray", "OperatorDescription", OperatorDescription, True)
            TestSeqMSB = Getxmlitem(Of ePickLSB)(cds, pt & "Tray", "PickupSequence", TestSeqMSB, True)
            LocateX = Getxmlitem(Of Boolean)(cds, pt & "Tray", "LocateX", LocateX, True)
            LocateY = Getxmlitem(Of Boolean)(cds, pt & "Tray", "LocateY", LocateY, True)
            use4PointsForTrayAlignment = Getxmlitem(Of Boolean)(cds, pt & "Tray", "use4PointsForTrayAlignment", use4PointsForTrayAlignment, True)
            CoverDetectOffset = Getxmlitem(Of Single)(cds, pt & "Tray", "CoverDetectOffset", CoverDetectOffset, True)


            ' Trays are rebuilt from scratch, with the index text t.ToString passed as the label
            ' fallback.
            TrayList.Clear()

            For t = 0 To TotalTrays - 1
                Dim ot As New oneTray
                ot.UserPurposeIDX = 1 ' set to the first element
                ot.name = Getxmlitem(Of String)(cds, pt & "Tray" & t, "Label", t.ToString, True)
                ot.XPosition = Getxmlitem(Of Single)(cds, pt & "Tray" & t, "XPos", ot.XPosition, True)
                ot.yPosition = Getxmlitem(Of Single)(cds, pt & "Tray" & t, "YPos", ot.yPosition, True)
                ' The stored purpose index replaces the default just set, with Inputonly (1)
                ' passed as the fallback.
                ot.UserPurposeIDX = Getxmlitem(Of PurposeEnum)(cds, pt & "Tray" & t, "Purpose", PurposeEnum.Inputonly, True)
                TrayList.Add(ot)
            Next
            If TrayTypeID = 0 Then
                ' Each purpose's outcome list is cleared and refilled from "<t> Grades 1", "<t>
                ' Grades 2"... until a value below 0 comes back. Because -1 is passed as the
                ' fallback, the first missing number ends the list. Grades 1 = 4 and Grades 2 = 5
                ' with no Grades 3 yields {Grade1, Grade2}; a gap at Grades 2 drops Grades 3 and
                ' later.
                For t = 0 To PurposeDefinition.Count - 1
                    PurposeDefinition(t).OutcomeList.Clear()
                    PurposeDefinition(t).Label = Getxmlitem(Of String)(cds, "Purpose", t.ToString & " Label", PurposeDefinition(t).Label, True)
                    PurposeDefinition(t).Col = System.Drawing.Color.FromArgb(Getxmlitem(Of Integer)(cds, "Purpose", t.ToString, PurposeDefinition(t).Col.ToArgb, True))
                    r = 0 : Dim wh As Short = 0
                    Do
                        wh = Getxmlitem(Of Short)(cds, "Purpose", CStr(t) & " Grades " & (r + 1).ToString, -1, True)
                        If wh >= 0 Then
                            PurposeDefinition(t).OutcomeList.Add(CType(wh, PurposeEnum))
                        End If
                        r = r + 1
                    Loop While wh >= 0

                    ' An empty list gets Inputonly, so the purpose accepts at least one outcome.
                    If PurposeDefinition(t).OutcomeList.Count = 0 Then
                        PurposeDefinition(t).OutcomeList.Add(PurposeEnum.Inputonly)
                    End If
                Next
            End If
            ' Reset maps and reference points from the positions just loaded, without writing the
            ' per-tray map files.
            ReadSliderMap(True, False)
            If MeasUnits <> GlobalMeasUnits Then
                ConvertUnitsinArrays()
                MeasUnits = GlobalMeasUnits
            End If
            If OperatorDescription = "?" Then
                s = IO.Path.GetFileNameWithoutExtension(pathfn)
                OperatorDescription = s
            End If
            objTester.TraySetup = pathfn

        Catch ex As Exception
            ExceptionHandler(NameOf(OpenTray), ex, errmodID)
        End Try
    End Sub

    ''' <summary>
    ''' Makes TrayList match TotalTrays, then either resets the maps or reloads them from disk. A
    ''' reset redimensions maps and TCnr and computes reference points from each tray's position.
    ''' Trays whose purpose accepts Inputonly get a placeholder slider in each pocket, and other
    ''' trays are emptied; SaveToFile also writes the record files and the main file. Without a
    ''' reset, ReadTrayMapMainFile_ALL is called and each map is rebuilt from "&lt;TrayOFFSET + t +
    ''' 1&gt;.txt".
    ''' </summary>
    Public Sub ReadSliderMap(Optional ByVal ResetSliderMap As Boolean = True,
                             Optional ByVal SaveToFile As Boolean = False)

        Try
            Dim t As Short
            Dim sliderStatus As clsSliderDescription     'the slider object
            Dim totov, toh As Short
            Dim mff As Boolean
            Dim asf As IO.BinaryWriter
            ' Trim extra trays or add default ones, so that indices 0 to TotalTrays - 1 exist.
            While TrayList.Count > TotalTrays
                TrayList.RemoveAt(TrayList.Count - 1)
            End While
            While TrayList.Count < TotalTrays
                TrayList.Add(New oneTray)
            End While

            If ResetSliderMap Then
                For t = 0 To TotalTrays - 1
                    ' ReDim without Preserve discards every slider in the map.
                    ReDim TrayList(t).SliderMap(Rows - 1, Columns - 1)
                Next
                ' The second dimension is 3 for four points and 8 for nine.
                If use4PointsForTrayAlignment Then
                    ReDim TCnr(TotalTrays - 1, 3)
                Else
                    ReDim TCnr(TotalTrays - 1, 8)
                End If
            Else
                ' The reload branch reads Rows * Columns records per tray without resizing
                ' SliderMap or recomputing TCnr, so the maps must already have that shape.
                mff = True
                ReadTrayMapMainFile_ALL(mff)
            End If

            For t = 0 To TrayList.Count - 1
                With TrayList(t)
                    ' Unnamed trays become "Tray 1", "Tray 2"...; + binds tighter than &, so t + 1
                    ' is added before joining.
                    If .name = "" Then
                        .name = "Tray " & t + 1
                    End If
                    ' Outcome given to placeholder sliders: the first accepted outcome of the
                    ' tray's purpose, or 1 (Inputonly) if the list is empty.
                    Dim tr As Short = 1
                    If .TrayPurpose.OutcomeList.Count = 0 Then
                        tr = 1
                    Else
                        tr = .TrayPurpose.OutcomeList(0)
                    End If

                    If ResetSliderMap Then
                        asf = Nothing
                        If use4PointsForTrayAlignment Then
                            ' Four-point layout: first pocket, end of first row, far corner, start
                            ' of last row. XPosition 0 with Columns 5 and XSliderPitch 1000 puts
                            ' corner 1 at X 4000.
                            TCnr(t, 0) = New PointF(.XPosition, .yPosition)
                            TCnr(t, 1) = New PointF(.XPosition + (Columns - 1) * XSliderPitch, .yPosition)
                            TCnr(t, 2) = New PointF(.XPosition + (Columns - 1) * XSliderPitch, .yPosition + (Rows - 1) * YSliderPitch)
                            TCnr(t, 3) = New PointF(.XPosition, .yPosition + (Rows - 1) * YSliderPitch)
                        Else

                            ' Nine-point layout. The middle index is Int((n - 1) / 2), so with
                            ' pitch 1000, Columns = 5 puts the middle points at X + 2000 and
                            ' Columns = 4 puts them at X + 1000. Point 8 is the centre that
                            ' FindXYSliderPosition uses in all four quarters.
                            TCnr(t, 0) = New PointF(.XPosition, .yPosition)
                            TCnr(t, 1) = New PointF(.XPosition + Int((Columns - 1) / 2.0F) * XSliderPitch, .yPosition)
                            TCnr(t, 2) = New PointF(.XPosition + (Columns - 1) * XSliderPitch, .yPosition)
                            TCnr(t, 3) = New PointF(.XPosition + (Columns - 1) * XSliderPitch, .yPosition + Int((Rows - 1) / 2.0F) * YSliderPitch)
                            TCnr(t, 4) = New PointF(.XPosition + (Columns - 1) * XSliderPitch, .yPosition + (Rows - 1) * YSliderPitch)
                            TCnr(t, 5) = New PointF(.XPosition + Int((Columns - 1) / 2.0F) * XSliderPitch, .yPosition + (Rows - 1) * YSliderPitch)
                            TCnr(t, 6) = New PointF(.XPosition, .yPosition + (Rows - 1) * YSliderPitch)
                            TCnr(t, 7) = New PointF(.XPosition, .yPosition + Int((Rows - 1) / 2.0F) * YSliderPitch)
                            TCnr(t, 8) = New PointF(.XPosition + Int((Columns - 1) / 2.0F) * XSliderPitch, .yPosition + Int((Rows - 1) / 2.0F) * YSliderPitch)

                        End If
                        ' Without SaveToFile, asf stays Nothing and no tray file is opened.
                        If SaveToFile Then
                            If Not IO.Directory.Exists(AppDataPath & "\Trays\") Then
                                IO.Directory.CreateDirectory(AppDataPath & "\Trays\")
                            End If
                            ' The number in the file name is TrayOFFSET + t + 1, e.g. "1.txt" for
                            ' the first tray when TrayOFFSET is 0.
                            asf = New IO.BinaryWriter(IO.File.OpenWrite(AppDataPath & "\Trays\" & TrayOFFSET + t + 1 & ".txt"))
                        End If

                        ' An input tray starts full: each pocket gets a new slider with outcome tr
                        ' and RC = (row, column). With SaveToFile, its record is written at that
                        ' RC with the slider's serial number and outcome.
                        If TrayPurpose(t + TrayOFFSET, 1) Then
                            For totov = 0 To Rows - 1
                                For toh = 0 To Columns - 1
                                    sliderStatus = New clsSliderDescription
                                    sliderStatus.TestOutComeNumeric = tr
                                    sliderStatus.Tray = t + TrayOFFSET
                                    sliderStatus.RC = New Point(totov, toh)
                                    TrayList(t).SliderMap(totov, toh) = sliderStatus

                                    If SaveToFile Then
                                        mff = True
                                        UpdateTrayMapFiles(sliderStatus, mff, True, asf)
                                    End If
                                Next
                            Next
                        Else
                            ' Other trays start empty. One scratch description object carries each
                            ' pocket's location so that UpdateTrayMapFiles, with MarkFull False,
                            ' writes the dash placeholder and outcome 0 there.
                            sliderStatus = New clsSliderDescription
                            For totov = 0 To Rows - 1
                                For toh = 0 To Columns - 1
                                    TrayList(t).SliderMap(totov, toh) = Nothing
                                    sliderStatus.Tray = t + TrayOFFSET
                                    sliderStatus.RC = New Point(totov, toh)
                                    sliderStatus.TestOutComeNumeric = tr
                                    If SaveToFile Then
                                        UpdateTrayMapFiles(sliderStatus, True, False, asf)
                                    End If
                                Next
                            Next
                        End If
                        If SaveToFile Then
                            ' Close the per-tray writer; UpdateTrayMapFiles leaves a passed writer
                            ' open.
                            asf.Close()
                        End If
                    Else
                        ' Reload: record k = row * Columns + column starts at byte k * 40. A
                        ' record is used when its 1-based row and col match the pocket and its
                        ' serial is not the dash placeholder as read back with trailing spaces;
                        ' otherwise the pocket stays empty. Row 2, column 3 of a 5-column tray is
                        ' record 13 at byte 520 and must hold row 3, col 4.
                        Using binrFile As New IO.BinaryReader(IO.File.OpenRead(AppDataPath & "\Trays\" & TrayOFFSET + t + 1 & ".txt"))
                            For totov = 0 To Rows - 1
                                For toh = 0 To Columns - 1
                                    Dim pos As Integer = totov * Columns + toh
                                    binrFile.BaseStream.Seek(pos * 40, IO.SeekOrigin.Begin)
                                    SliderRecord.ChrArray = binrFile.ReadChars(40)
                                    TrayList(t).SliderMap(totov, toh) = Nothing
                                    If ((totov + 1 = SliderRecord.row) And (toh + 1 = SliderRecord.col)) And (Not SliderRecord.SliderSerNum = "----------                      ") Then
                                        sliderStatus = New clsSliderDescription
                                        sliderStatus.SliderSerialNumber = TrimSerialNumber(SliderRecord.SliderSerNum)
                                        sliderStatus.TestOutComeNumeric = SliderRecord.TestOutComeNumeric
                                        sliderStatus.RC = New Point(totov, toh)
                                        sliderStatus.Tray = t + TrayOFFSET
                                        TrayList(t).SliderMap(totov, toh) = sliderStatus
                                        sliderStatus = Nothing
                                    End If
                                Next
                            Next
                        End Using
                    End If
                End With

            Next
            ' When saving, the main file is written after all tray files.
            If SaveToFile Then
                UpdateTrayMapMainFileALL()
            End If
            ' Optional debug log line recording which path was taken.
            If LogTrayAllignResults Then LogAllignResultsForDebug(TimeOfDay.ToString & "--Reset Tray Locations to Default-ResetMap = " &
                                  CStr(ResetSliderMap) & " -Saved = " & CStr(SaveToFile) & vbNewLine)
        Catch ex As Exception
            ExceptionHandler("UpdateTrayList", ex, errmodID)
        End Try

    End Sub
    ''' <summary>
    ''' Converts tray positions between millimetres and inches when GlobalMeasUnits differs from
    ''' MeasUnits. To inches it multiplies by 0.03937008 and rounds to 2 decimals; to millimetres it
    ''' multiplies by 25.4 and rounds to whole units. For example, 1000 becomes 39.37, and 39.37
    ''' becomes 999.998, rounded to 1000. Pitches, pocket sizes and TCnr are left as they are, as
    ''' the message says, and OpenTray sets MeasUnits afterwards.
    ''' </summary>
    Public Sub ConvertUnitsinArrays()
        If GlobalMeasUnits <> MeasUnits Then
            Try
                Dim t As Short
                Dim f As Single
                Dim m As Short
                If GlobalMeasUnits = 1 Then
                    f = 0.03937008
                    m = 2
                Else
                    f = 25.4
                    m = 0
                End If

                For t = 0 To TrayList.Count - 1
                    TrayList(t).XPosition = Math.Round(f * TrayList(t).XPosition, m)
                    TrayList(t).yPosition = Math.Round(f * TrayList(t).yPosition, m)
                Next
                gUserMSGBox("Some Parameters were not converted in the tray setup, because conversion is not supported. Please redefine the physical dimensions of the tray.", vbOKOnly, "AlveTec")
            Catch ex As Exception
                ExceptionHandler("ConvertUnitsinArrays", ex, errmodID)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Reads All.txt: a header "&lt;number&gt;,&lt;setup path&gt;", then X and Y of four reference
    ''' points per tray on separate lines, then a label line and a purpose-index line per tray.
    ''' Returns True when the number equals TrayList.Count - 1, the path equals objTester.TraySetup,
    ''' TCnr's first dimension matches and every label matches. With Apply also True, corners and
    ''' purpose indices are then copied into TCnr and TrayList. A missing file or an exception
    ''' returns False.
    ''' </summary>
    Public Function ReadTrayMapMainFile(Optional ByRef Apply As Boolean = False) As Boolean
        ' Static buffers keep their contents between calls; both are redimensioned before use.
        Static TrayCornerBuffer(,) As PointF
        Static TrayPursuposeBuffer() As Short

        If Not IO.File.Exists(AppDataPath & "\Trays\all.txt") Then
            ReadTrayMapMainFile = False
            Exit Function
        End If

        Dim t, r As Short
        Dim l() As String
        Dim f As Boolean

        Try
            Using sr As New IO.StreamReader(AppDataPath & "\Trays\All.txt")
                l = sr.ReadLine.Split(",")
                f = True
                ' A header without a comma is replaced by two empty elements, so l(1) can be
                ' compared below.
                If UBound(l) < 1 Then
                    ReDim l(1)
                End If
                If CDbl(l(0)) = TrayList.Count - 1 And l(1) = objTester.TraySetup Then
                    ' Four points per tray (second dimension 0 to 3), whatever
                    ' use4PointsForTrayAlignment says.
                    ReDim TrayCornerBuffer(Short.Parse(l(0)), 3)
                    Try
                        ' Only the first dimension of TCnr is compared; an unallocated TCnr throws
                        ' here and also counts as a mismatch.
                        If Not UBound(TCnr) = UBound(TrayCornerBuffer) Then f = False
                    Catch ex As Exception
                        f = False
                    End Try

                    For t = 0 To UBound(TrayCornerBuffer)
                        For r = 0 To UBound(TrayCornerBuffer, 2)
                            l(0) = sr.ReadLine
                            TrayCornerBuffer(t, r).X = Single.Parse(l(0))
                            l(0) = sr.ReadLine
                            TrayCornerBuffer(t, r).Y = Single.Parse(l(0))
                        Next
                    Next
                    ReDim TrayPursuposeBuffer(TrayList.Count - 1)
                    For t = 0 To TrayList.Count - 1
                        l(0) = sr.ReadLine
                        l(1) = sr.ReadLine

                        If l(0) = TrayList(t).name Then ' read names to make sure that the label matches
                            TrayPursuposeBuffer(t) = Short.Parse(l(1))

                        Else
                            ' A label mismatch stops reading, so nothing is applied and False is
                            ' returned.
                            f = False
                            Exit For
                        End If
                    Next

                    If Apply And f Then 'versus loaded data from the file
                        For t = 0 To UBound(TrayCornerBuffer)
                            For r = 0 To UBound(TrayCornerBuffer, 2)
                                TCnr(t, r) = TrayCornerBuffer(t, r)
                            Next
                        Next

                        For t = 0 To TrayList.Count - 1
                            TrayList(t).UserPurposeIDX = TrayPursuposeBuffer(t)
                        Next
                    End If
                Else
                    f = False

                End If
                ReadTrayMapMainFile = f
            End Using
        Catch ex As Exception
            ExceptionHandler("ReadTrayMapMainFile", ex, errmodID)
        End Try
    End Function


    ''' <summary>
    ''' Writes one 40-character record into the tray's map file "&lt;1 + Tray&gt;.txt", the same
    ''' file ReadSliderMap names; with UseSourceLocation False the record goes to the destination
    ''' pocket DestRC in the file of DestTray. When PassedBW is Nothing, the file is opened and closed here; a
    ''' passed writer is left open for the caller. MarkFull False writes the dash placeholder and
    ''' outcome 0.
    ''' </summary>
    Public Function UpdateTrayMapFiles(ByRef sliderDesc As clsSliderDescription,
                                       ByRef UseSourceLocation As Boolean,
                                       ByRef MarkFull As Boolean,
                                       ByRef PassedBW As IO.BinaryWriter) As Boolean

        Dim bw As IO.BinaryWriter 'slider sync file stream
        bw = PassedBW
        Dim bwp As Integer = 0
        UpdateTrayMapFiles = False
        Try

            ' The tray number is converted into the file name; IIf evaluates both Tray and
            ' DestTray before choosing one.
            If PassedBW Is Nothing Then bw = New IO.BinaryWriter(IO.File.OpenWrite(AppDataPath & "\Trays\" & 1 + IIf(UseSourceLocation, sliderDesc.Tray, sliderDesc.DestTray) & ".txt"))

            If UseSourceLocation Then
                ' Record index row * Columns + column: RC = (1, 2) with Columns = 5 is record 7,
                ' written at byte 280.
                bwp = sliderDesc.RC.X * Columns + sliderDesc.RC.Y

                ' Row and col are stored 1-based; ReadSliderMap checks them against the pocket
                ' when reloading.
                SliderRecord.row = sliderDesc.RC.X + 1
                SliderRecord.col = sliderDesc.RC.Y + 1

                If MarkFull Then
                    SliderRecord.SliderSerNum = sliderDesc.SliderSerialNumber
                    SliderRecord.TestOutComeNumeric = sliderDesc.TestOutComeNumeric
                Else
                    SliderRecord.SliderSerNum = "----------"
                    SliderRecord.TestOutComeNumeric = 0
                End If
            Else
                bwp = sliderDesc.DestRC.X * Columns + sliderDesc.DestRC.Y

                SliderRecord.row = sliderDesc.DestRC.X + 1
                SliderRecord.col = sliderDesc.DestRC.Y + 1

                If MarkFull Then
                    SliderRecord.SliderSerNum = sliderDesc.SliderSerialNumber
                    SliderRecord.TestOutComeNumeric = sliderDesc.TestOutComeNumeric
                Else
                    SliderRecord.SliderSerNum = "----------"
                    SliderRecord.TestOutComeNumeric = 0
                End If

            End If

            ' Records are 40 characters apart, the same stride ReadSliderMap seeks with.
            bw.Seek(bwp * 40, IO.SeekOrigin.Begin) ' Get to the slider record
            bw.Write(SliderRecord.ChrArray)

            Exit Function

        Catch ex As Exception
            ExceptionHandler("UpdateTrayMapFile", ex, errmodID)
        Finally
            If PassedBW Is Nothing Then
                bw.Close()
            End If

        End Try


    End Function

    ''' <summary>
    ''' Counts the occupied pockets of tray TrayNum into TotalSliders. SubSetQuantity counts those
    ''' whose outcome equals SliderType or, when SliderType is negative, those marked for retest.
    ''' Both are zeroed before the empty-list check, so an empty TrayList returns 0 and 0.
    ''' </summary>
    Public Sub CalculateNumberofSliders(ByVal TrayNum As Short, ByRef TotalSliders As Short, ByRef SubSetQuantity As Short, Optional ByVal SliderType As Short = 1)
        'computes the number of sliders of a specific type on the tray
        ' if slider type is not given (or it is 1) the routine calculates the total number of sliders on the tray  of any TestOutcome

        TotalSliders = 0
        SubSetQuantity = 0
        Dim toh As Integer
        Dim totov As Integer
        ' Tray number to list index.
        Dim ind As Short = TrayNum - TrayOFFSET
        If TrayList.Count = 0 Then Exit Sub

        With TrayList(ind)
            For toh = 0 To UBound(.SliderMap, 1)
                For totov = 0 To UBound(.SliderMap, 2)
                    If Not (.SliderMap(toh, totov) Is Nothing) Then
                        TotalSliders = TotalSliders + 1
                        If SliderType < 0 Then  ' count sliders marked for retest
                            If .SliderMap(toh, totov).Marked Then SubSetQuantity = SubSetQuantity + 1

                        Else
                            If .SliderMap(toh, totov).TestOutComeNumeric = SliderType Then SubSetQuantity = SubSetQuantity + 1
                        End If
                    End If
                Next
            Next
        End With
    End Sub

    ''' <summary>
    ''' With PurposeID 0 or more, True when the tray's purpose accepts that outcome; with the
    ''' default -1, True when it accepts anything other than disabled. A tray number outside
    ''' TrayList gives False. The result is assigned in Finally, so an exception returns the value
    ''' reached so far.
    ''' </summary>
    Public Function TrayPurpose(ByRef TrNum As Short, Optional ByVal PurposeID As Short = -1) As Boolean
        Dim ind As Short
        Dim resultantPurpose As Boolean
        Try
            ind = TrNum - TrayOFFSET
            If (ind < 0) Or (ind > TrayList.Count - 1) Then
                TrayPurpose = False
                Exit Function
            End If

            If PurposeID >= 0 Then     ' Test whether a given purpose is enabled
                resultantPurpose = TrayList(ind).TrayPurpose.OutcomeList.Contains(CType(PurposeID, PurposeEnum))

            Else ' return true is ther purpose is a fail or pass
                For Each x As PurposeEnum In TrayList(ind).TrayPurpose.OutcomeList
                    If Not x = PurposeEnum.disabled Then
                        resultantPurpose = True
                        Exit For
                    End If
                Next
            End If
            Exit Function

        Catch ex As Exception
            ExceptionHandler("TrayPurpose", ex, errmodID)
        Finally
            TrayPurpose = resultantPurpose
        End Try

    End Function
    ''' <summary>
    ''' Counts occupied pockets of tray TrNum whose outcome equals PurposeID, or all occupied
    ''' pockets when PurposeID is negative. An out-of-range tray gives 0, and because the count is
    ''' assigned in Finally, an exception returns the partial count.
    ''' </summary>
    Public Function SlidersOfPurpose(ByRef TrNum As Short, Optional ByRef PurposeID As Short = -1) As Short
        Dim Res As Short
        Try
            Dim ind As Short
            Dim toh, totov As Short
            ind = TrNum - TrayOFFSET
            If (ind < 0) Or (ind >= TrayList.Count) Then
                SlidersOfPurpose = 0
                Exit Function
            End If

            With TrayList(ind)
                If PurposeID >= 0 Then
                    For toh = 0 To UBound(.SliderMap, 1)
                        For totov = 0 To UBound(.SliderMap, 2)
                            If Not (.SliderMap(toh, totov) Is Nothing) Then
                                If (.SliderMap(toh, totov).TestOutComeNumeric = PurposeID) Then Res += 1

                            End If
                        Next
                    Next
                Else
                    For toh = 0 To UBound(.SliderMap, 1)
                        For totov = 0 To UBound(.SliderMap, 2)
                            If Not (.SliderMap(toh, totov) Is Nothing) Then
                                Res += 1
                            End If
                        Next
                    Next
                End If
            End With
            Exit Function
        Catch ex As Exception
            ExceptionHandler("SliderOfPurpose", ex, errmodID)

        Finally
            SlidersOfPurpose = Res
        End Try

    End Function

    ''' <summary>
    ''' Returns the number of marked sliders on tray TrNum, or on all trays when TrNum is negative,
    ''' and sets SingularPurpose. A first pass takes the outcome of the first marked slider in scan
    ''' order. A second pass counts marked sliders and occupied pockets with that outcome, and
    ''' SingularPurpose becomes -1 if the counts differ. Three marked Grade1 sliders plus one
    ''' unmarked Grade1 slider give 3 against 4, so -1.
    ''' </summary>
    Public Function MarkedSliders(Optional ByRef TrNum As Short = -1, Optional ByRef SingularPurpose As Short = -1) As Short
        Dim frTray, toTray As Short
        Dim MarkedSliderCount, TotalSliderCount As Short
        Dim c As New Microsoft.VisualBasic.Collection
        ' returns the number of sliders marked for retest
        ' if singular purpose >= 0, the functiom checks if all sliders have the same singular purpose
        ' if all sliders of given SingularPurpose=-1 on a tray  have. the function updates SingularPurpose to the slider purpose.
        Try


            ' A negative TrNum covers list indices 0 to TotalTrays - 1; otherwise only that tray
            ' is checked, and an out-of-range number returns 0.
            If TrNum < 0 Then
                frTray = 0
                toTray = TotalTrays - 1
            Else
                Dim ind As Short = TrNum - TrayOFFSET
                If (ind < 0) Or (ind >= TrayList.Count) Then
                    MarkedSliders = 0
                    Exit Function
                End If
                frTray = ind
                toTray = ind
            End If
            For tray = frTray To toTray
                With TrayList(tray)
                    For toh As Short = 0 To UBound(.SliderMap, 1)
                        For totov As Short = 0 To UBound(.SliderMap, 2)
                            If Not (.SliderMap(toh, totov) Is Nothing) Then
                                If .SliderMap(toh, totov).Marked Then
                                    SingularPurpose = .SliderMap(toh, totov).TestOutComeNumeric
                                    ' Exit For leaves only the column loop. The checks after each
                                    ' outer loop stop the search once SingularPurpose is above -1,
                                    ' so a non-negative value passed in is kept unless the first
                                    ' scanned row holds a marked slider.
                                    Exit For
                                End If
                            End If
                        Next
                        If SingularPurpose > -1 Then Exit For
                    Next
                    If SingularPurpose > -1 Then Exit For
                End With
            Next

            For tray = frTray To toTray
                With TrayList(tray)
                    For toh As Short = 0 To UBound(.SliderMap, 1)
                        For totov As Short = 0 To UBound(.SliderMap, 2)
                            If Not (.SliderMap(toh, totov) Is Nothing) Then
                                If .SliderMap(toh, totov).Marked Then MarkedSliderCount += 1
                                If .SliderMap(toh, totov).TestOutComeNumeric = SingularPurpose Then TotalSliderCount += 1
                            End If
                        Next
                    Next
                End With
            Next
            ' The counts are compared, not the sliders themselves.
            If TotalSliderCount <> MarkedSliderCount Then SingularPurpose = -1

        Catch ex As Exception
            ExceptionHandler("MarkedSliders", ex, errmodID)
        Finally
            MarkedSliders = MarkedSliderCount
        End Try

    End Function


    ''' <summary>
    ''' Appends to PurposeCol an (outcome, display name) pair for each outcome found in occupied
    ''' pockets of tray TrNum, or of all trays when TrNum is negative. Outcomes already in the list
    ''' are skipped, and PurposeCol is not cleared first. Names come from GetSliderPurposeList,
    ''' indexed by outcome number.
    ''' </summary>
    Public Sub SliderTypesInTray(ByRef PurposeCol As List(Of KeyValuePair(Of Short, String)), Optional ByVal TrNum As Short = -1)
        Dim ToH, ToV As Short
        Dim frt, tot As Short
        Dim sTypeID As Short
        Dim purList As New List(Of KeyValuePair(Of PurposeEnum, String))
        If TrNum < 0 Then
            tot = (TotalTrays - 1)
            frt = 0
        Else
            frt = TrNum - TrayOFFSET
            tot = frt
        End If
        GetSliderPurposeList(purList)
        For t As Short = frt To tot
            With TrayList(t)
                For ToH = 0 To UBound(.SliderMap, 1)
                    For ToV = 0 To UBound(.SliderMap, 2)
                        If Not (.SliderMap(ToH, ToV) Is Nothing) Then
                            sTypeID = .SliderMap(ToH, ToV).TestOutComeNumeric
                            If Not PurposeCol.Exists(Function(p) p.Key = sTypeID) Then

                                Dim j As New KeyValuePair(Of Short, String)(sTypeID, purList(sTypeID).Value)
                                PurposeCol.Add(j)
                                ' Exit For leaves the ToV loop, so the scan continues at the next
                                ' ToH index after a new outcome is added.
                                Exit For
                            End If
                        End If
                    Next
                Next
            End With

        Next


    End Sub
    ''' <summary>
    ''' Rewrites All.txt. The header is "&lt;count&gt;,&lt;objTester.TraySetup&gt;", with the count
    ''' 1 + UBound(TCnr, 1). Then comes one "X,Y" line per reference point in TCnr (4 or 9 per
    ''' tray), and then one "name,purpose index" line per tray.
    ''' </summary>
    Public Sub UpdateTrayMapMainFile()

        If IO.File.Exists(AppDataPath & "\trays\All.txt") Then
            IO.File.Delete(AppDataPath & "\Trays\All.txt")
        End If
        Dim ts, tn As Short

        Using sw As New IO.StreamWriter(AppDataPath & "\Trays\All.txt", False)
            sw.WriteLine(String.Join(",", (1 + UBound(TCnr, 1)), objTester.TraySetup))
            For ts = 0 To UBound(TCnr, 1)
                For tn = 0 To UBound(TCnr, 2)
                    sw.WriteLine(TCnr(ts, tn).X.ToString & "," & TCnr(ts, tn).Y.ToString)
                Next
            Next

            For ts = 0 To TrayList.Count - 1
                sw.WriteLine(String.Join(",", (TrayList(ts).name), TrayList(ts).UserPurposeIDX))
            Next
        End Using
    End Sub

End Class
