' Keeps the in-memory slider map, one two-dimensional array per tray indexed by bar row and slider
' column, in step with per-tray record files under the application data Trays folder, and uses it
' to decide where a finished row of bars goes. UpdateSliderMap sizes the arrays and fills them
' either fresh or from the files, writing records through UpdateTrayMapFiles. UpdateTrayMapFiles
' stores a fixed 40-character record at offset (row × slider count + column) × 40, and every read
' in this file assumes that layout. CalculateNumberofSliders counts occupied cells and a chosen
' subset of them, and CheckRowForSort and TotalBars build on it. ChooseBarLocation combines
' sort-rule checks, FindEmptySlot and ModifyCurRow to stamp a target tray and row onto every
' slider in CurrentRow.
Option Strict Off
Option Explicit On

Imports ISI.Bar
Imports System.IO
Imports System.Data.Odbc
Imports System.Math
Imports BarSN
Imports Quasi97
Imports BarContLib.modMain

Partial Public Class clsMotion

#Region "Variables"

#End Region

#Region "Subroutines & Functions"

    ''' <summary>
    ''' Reset True discards everything and marks each enabled cell as a new slider with outcome 1.
    ''' Reset False keeps the arrays when their sizes still fit, otherwise reallocates them, then
    ''' rebuilds contents from the tray files. With SaveToFile the affected files are rewritten in
    ''' the current layout. Exceptions caught by the inner Try blocks that have a Catch are
    ''' swallowed so the next tray is still processed; any other exception goes to ExceptionHandler
    ''' and SliderMapInitialized is not set.
    ''' </summary>
    Public Sub UpdateSliderMap(Optional ByVal Reset_Renamed As Boolean = True, Optional ByRef SaveToFile As Boolean = False)
        'Given the current contents of the tray list this routine will build a complete map of
        'all the sliders in the system

        Dim x, r, c, newTotalSliders As Short
        Dim n As clsSliderDescription
        Dim numrows As Short

        Dim lCorrectDimensions As Boolean
        Dim SetAllSliders As Boolean
        Dim NewDesc As New clsSliderDescription

        Try

            ' The column count is taken from objMotion, while UpdateTrayMapFiles computes record
            ' positions from TotalSliders, so both must agree for the files to line up.
            newTotalSliders = objMotion.TotalSliders

            If Reset_Renamed Then

                lSliderMap.Clear()
                For x = 0 To TraysList.Count - 1
                    Dim tmpdesc(,) As clsSliderDescription
                    If newTotalSliders > 0 Then
                        ReDim tmpdesc(TraysList(x).BarsPerTray - 1, newTotalSliders - 1)
                    Else
                        ReDim tmpdesc(TraysList(x).BarsPerTray - 1, 0) 'need to be at least one column wide, to avoid an error
                    End If
                    lSliderMap.Add(tmpdesc)
                Next
            Else 'Not reset, so attempt to re-use the current slidermap(s) if they are the correct size 
                ' A changed tray count means no old array can be matched to its tray, so all are
                ' rebuilt here.
                If lSliderMap.Count <> TraysList.Count Then 'Make a new slidermap list  of the correct length
                    ' True records that arrays were reallocated, which selects the re-read branch
                    ' further down.
                    lCorrectDimensions = True

                    lSliderMap.Clear()
                    For x = 0 To TraysList.Count - 1
                        Dim tmpdesc(TraysList(x).BarsPerTray - 1, newTotalSliders - 1) As clsSliderDescription
                        lSliderMap.Add(tmpdesc)
                    Next
                End If

                ' When the list was not rebuilt, this is tray 0's column count from before
                ' any resize.
                numrows = UBound(lSliderMap(0), 2) + 1
                ' Once any tray has been reallocated the flag stays True, so every later tray is
                ' reallocated too. ReDim without Preserve gives an all-Nothing array, and RemoveAt
                ' followed by Insert puts it back at the same index.
                For x = 0 To TraysList.Count - 1
                    If lCorrectDimensions = True Or _
                    UBound(lSliderMap(x), 2) <> (newTotalSliders - 1) Or _
                    UBound(lSliderMap(x), 1) <> TraysList(x).BarsPerTray - 1 _
                    Then
                        lCorrectDimensions = True
                        Dim tmpdesc(,) As clsSliderDescription = lSliderMap(x)
                        lSliderMap.RemoveAt(x)
                        If newTotalSliders > 0 Then
                            ReDim tmpdesc(TraysList(x).BarsPerTray - 1, newTotalSliders - 1)
                        Else
                            ReDim tmpdesc(TraysList(x).BarsPerTray - 1, 0) 'need to be at least one column wide, to avoid an error
                        End If
                        lSliderMap.Insert(x, tmpdesc)
                    End If
                Next
            End If

            ' d1 holds one entry per slider column for the current bar length; its HdEnable
            ' decides whether a column can hold a slider at all.
            Dim d1 As List(Of clsBar.sldID) = objBar.BarLength.Item(objMotion.BarLength).sliderids()

            Dim lTrayIsOffset As Boolean

            For x = 0 To TraysList.Count - 1

                ' Tray files are numbered from 1, so tray index 0 maps to Trays\1.txt.
                Dim lTfilename As String = AppDataPath & "\Trays\" & x + 1 & ".txt"

                lTrayIsOffset = TraysList.Item(x).TrayOFFSET > 0    'typically offset trays alternate sliders left to right

                Dim outputbw As BinaryWriter = Nothing

                If Reset_Renamed Then 'Create new slidermap(s)

                    ' The old file is deleted first because OpenWrite does not truncate, so a
                    ' shorter new layout would otherwise leave stale records at the end.
                    If SaveToFile And IO.File.Exists(lTfilename) Then
                        IO.File.Delete(lTfilename)
                    End If

                    If SaveToFile Then
                        outputbw = New BinaryWriter(File.OpenWrite(lTfilename))
                    End If

                    Try

                        For r = 0 To TraysList(x).BarsPerTray - 1
                            For c = 0 To newTotalSliders - 1 ' add the clause for the bar filter
                                ' A cell holds a slider only if the tray is not offset, its column
                                ' is enabled and column 1 of the tray's BarList row is true; an
                                ' offset tray therefore gets an all-empty map on reset.
                                If (Not lTrayIsOffset) And d1(c).HdEnable And CBool(TraysList(x).BarList.Rows(r)(1)) Then
                                    NewDesc = New clsSliderDescription
                                    NewDesc.TestOutComeNumeric = 1
                                    NewDesc.Tray = x
                                    NewDesc.RC.X = r
                                    NewDesc.RC.Y = c
                                    lSliderMap(x)(r, c) = NewDesc

                                    If SaveToFile Then
                                        Dim MarkFull As Boolean = True
                                        Dim usesrc As Boolean = True
                                        UpdateTrayMapFiles(NewDesc, usesrc, MarkFull, outputbw)
                                    End If

                                Else
                                    ' This description only carries the position to
                                    ' UpdateTrayMapFiles; with MarkFull False the record gets the
                                    ' placeholder serial and outcome 0.
                                    NewDesc = New clsSliderDescription
                                    NewDesc.TestOutComeNumeric = 1
                                    NewDesc.Tray = x
                                    NewDesc.RC.X = r
                                    NewDesc.RC.Y = c
                                    lSliderMap(x)(r, c) = Nothing

                                    If SaveToFile Then
                                        Dim MarkFull As Boolean = False
                                        Dim usesrc As Boolean = True
                                        UpdateTrayMapFiles(NewDesc, usesrc, MarkFull, outputbw)
                                    End If
                                End If
                            Next c
                        Next r

                    Catch ex As Exception
                    Finally
                        If outputbw IsNot Nothing Then outputbw.Close()
                    End Try
                Else 'reuse old map

                    ' Arrays were reallocated, so their contents are gone, and the file is still
                    ' in the old layout with numrows records per row; only whether each row held
                    ' anything is recovered.
                    If lCorrectDimensions = True Then
                        If Not IO.File.Exists(lTfilename) Then
                            ' An empty file is created so OpenRead has something to open.
                            IO.File.CreateText(lTfilename).Close()
                        End If
                        Dim reader As New BinaryReader(File.OpenRead(AppDataPath & "\Trays\" & x + 1 & ".txt"))
                        Try
                            For r = 0 To TraysList.Item(x).BarsPerTray - 1    'count the number of unadjusted rows
                                SetAllSliders = False
                                For c = 0 To numrows - 1   'now process the remaining columns
                                    ' Old stride: with numrows 8, row 2 column 3 is read at offset
                                    ' (2 × 8 + 3) × 40 = 760.
                                    reader.BaseStream.Seek((40 * ((r * numrows) + c)), SeekOrigin.Begin)

                                    SliderRecord.ChrArray = reader.ReadChars(40)

                                    ' A record counts as occupied only when its stored 1-based row
                                    ' and column match the position read and its serial is not the
                                    ' padded dashes placeholder; one occupied record marks the
                                    ' whole row as holding bars.
                                    If (((r + 1) = Val(SliderRecord.RC.X)) And ((c + 1) = Val(SliderRecord.RC.Y))) And SliderRecord.SliderSerNum <> "----------                      " Then
                                        SetAllSliders = True
                                        Exit For
                                    End If
                                Next c

                                'Now process the columns
                                For c = 0 To newTotalSliders - 1
                                    ' Rows that held anything get fresh descriptions with outcome
                                    ' 1 and no serial in every enabled column, since per-slider
                                    ' data cannot be mapped onto the new column count.
                                    If d1(c).HdEnable = False Or CBool(TraysList(x).BarList.Rows(r)(1)) = False Or SetAllSliders = False Then
                                        lSliderMap(x)(r, c) = Nothing
                                    Else
                                        n = New clsSliderDescription
                                        n.TestOutComeNumeric = 1
                                        n.RC.Y = c
                                        n.RC.X = r
                                        n.Tray = x
                                        lSliderMap(x)(r, c) = n
                                        n = Nothing
                                    End If
                                Next c
                            Next r

                        Catch ex As Exception
                        Finally
                            reader.Close()
                        End Try

                        ' The file is rewritten in the new layout; bytes beyond the last record
                        ' written stay, because OpenWrite does not truncate.
                        If SaveToFile Then
                            outputbw = New BinaryWriter(File.OpenWrite(lTfilename))
                            Try
                                For r = 0 To TraysList(x).BarsPerTray - 1
                                    For c = 0 To newTotalSliders - 1 'SLMETRIC
                                        n = lSliderMap(x)(r, c)
                                        If n IsNot Nothing Then
                                            Dim MarkFull As Boolean = True
                                            Dim usesrc As Boolean = True
                                            UpdateTrayMapFiles(n, usesrc, MarkFull, outputbw)
                                        Else
                                            ' NewDesc is reused as a position carrier; with
                                            ' MarkFull False only its Tray and RC matter, and
                                            ' those are set here.
                                            NewDesc.Tray = x
                                            NewDesc.RC.X = r
                                            NewDesc.RC.Y = c

                                            Dim MarkFull As Boolean = False
                                            Dim usesrc As Boolean = True

                                            UpdateTrayMapFiles(NewDesc, usesrc, MarkFull, outputbw)
                                        End If
                                    Next c
                                Next r
                            Catch ex As Exception
                            Finally
                                outputbw.Close()
                            End Try
                        End If

                    Else 'Resize slider file

                        ' Sizes still match, so the file is read with the current stride and each
                        ' occupied record restores its serial and outcome.
                        If Not IO.File.Exists(lTfilename) Then
                            IO.File.CreateText(lTfilename).Close()
                        End If

                        Dim reader As New BinaryReader(File.OpenRead(lTfilename))
                        Try

                        For r = 0 To TraysList.Item(x).BarsPerTray - 1    'count the number of unadjusted rows
                            For c = 0 To newTotalSliders - 1   'now process the remaining columns
                                ' Same stride as UpdateTrayMapFiles: with 8 sliders, row 1 column
                                ' 0 is at (1 × 8 + 0) × 40 = 320.
                                reader.BaseStream.Seek((40 * ((r * newTotalSliders) + c)), SeekOrigin.Begin)

                                SliderRecord.ChrArray = reader.ReadChars(40)

                                If (((r + 1) = Val(SliderRecord.RC.X)) And ((c + 1) = Val(SliderRecord.RC.Y))) And SliderRecord.SliderSerNum <> "----------                      " Then
                                    ' A record on a column or row that is now disabled is dropped
                                    ' from the map.
                                    If d1(c).HdEnable = False Or CBool(TraysList.Item(x).BarList.Rows(r)(1)) = False Then
                                        lSliderMap(x)(r, c) = Nothing
                                    Else
                                        n = New clsSliderDescription
                                        n.SliderSerialNumber = SliderRecord.SliderSerNum
                                        ' The stored outcome text goes through CShort; this
                                        ' reader's Try has no Catch, so a conversion error reaches
                                        ' the outer handler and the remaining trays are not
                                        ' processed.
                                        n.TestOutComeNumeric = CShort(SliderRecord.TestOutComeNumeric.ToString)
                                        n.RC.Y = c
                                        n.RC.X = r
                                        n.Tray = x
                                        lSliderMap(x)(r, c) = n
                                        n = Nothing
                                    End If
                                Else
                                    lSliderMap(x)(r, c) = Nothing
                                End If
                            Next c
                        Next r
                        Finally
                            reader.Close()
                        End Try


                        ' Rewriting turns records dropped above into placeholders in the file as
                        ' well.
                        If SaveToFile Then
                            outputbw = New BinaryWriter(File.OpenWrite(lTfilename))
                            For r = 0 To TraysList.Item(x).BarsPerTray - 1
                                For c = 0 To newTotalSliders - 1 'SLMETRIC
                                    n = lSliderMap(x)(r, c)
                                    If n IsNot Nothing Then
                                        Dim MarkFull As Boolean = True
                                        Dim usesrc As Boolean = True
                                        UpdateTrayMapFiles(n, usesrc, MarkFull, outputbw)
                                    Else
                                        NewDesc.Tray = x
                                        NewDesc.RC.X = r
                                        NewDesc.RC.Y = c

                                        Dim MarkFull As Boolean = False
                                        Dim usesrc As Boolean = True

                                        UpdateTrayMapFiles(NewDesc, usesrc, MarkFull, outputbw)
                                    End If
                                Next c
                            Next r
                            outputbw.Close()
                        End If

                    End If

                End If 'new or reuse of old map

            Next x

            d1 = Nothing
            ' Reached only when no exception got to the outer handler.
            SliderMapInitialized = True

        Catch ex As Exception
            ExceptionHandler("UpdateSliderMap", ex, ErrModID)
        End Try
    End Sub


    ''' <summary>
    ''' TotSliders gets the number of occupied cells and SubSetQuantity how many of them match
    ''' SliderType: below -1 a subset (every bar of CurrentRow, or isInDefaultSubset for map cells),
    ''' -1 the Marked ones, otherwise those whose TestOutComeNumeric equals SliderType. Both are
    ''' zeroed first, so an early return or exception leaves them at 0 or partly counted.
    ''' </summary>
    Public Sub CalculateNumberofSliders(ByVal TrayNum As Short, ByVal RowNum As Short, ByRef TotSliders As Short, ByRef SubSetQuantity As Short, Optional ByVal SliderType As Short = 1, Optional ByRef ForTestType As Short = 0)
        ' Return the number of sliders in a given row or the number of sliders
        ' in the slidermap if RowNum=-1
        '  If SliderType >1 then this is the test outcome number
        ' Test types:  0=the default subset.
        '         	    xx =  the test outcome number where xx can be any 2 digit integer
        '      	       -1 =  all sliders
        '			   -2 =  the default subset

        Dim y, x, r, c, Start, LastTray As Short

        TotSliders = 0
        SubSetQuantity = 0
        Try
            ' A TrayNum past the last tray, such as the TraysList.Count that CheckRowForSort
            ' passes, selects the bars of CurrentRow instead of the map.
            If TrayNum + 1 > TraysList.Count Then
                '++++++++++++++++++   Arbitrary current row  ++++++++++++++++++++++++++++++++
                For x = 0 To UBound(CurrentRow)
                    If Not (CurrentRow(x) Is Nothing) Then
                        TotSliders += 1
                        If SliderType < -1 Then
                            SubSetQuantity += 1
                        ElseIf SliderType < 0 Then
                            If CurrentRow(x).Marked Then
                                SubSetQuantity += 1
                            End If
                        ElseIf CurrentRow(x).TestOutComeNumeric = SliderType Then
                            SubSetQuantity += 1
                        End If
                    End If
                Next
            Else
                '++++++++++++++++++   The sliderMap()   ++++++++++++++++++++++++++++++++

                '*******************************************************
                '*                      Handle the Filter support
                '*******************************************************
                'Start with the filter tray type
                If TrayNum < 0 Then  ' We will process all the filter type trays
                    ' With a negative TrayNum, ForTestType 0 covers the first
                    ' TrayTypes(0).NumberOfTrays entries of TraysList and any other value the
                    ' trays after them; with 2 such trays and 5 in all, 0 gives trays 0 to 1 and 1
                    ' gives trays 2 to 4.
                    If ForTestType = 0 Then   'look in the default subset
                        Start = 0
                        LastTray = TrayTypes(0).NumberOfTrays - 1
                    Else
                        Start = TrayTypes(0).NumberOfTrays
                        LastTray = TraysList.Count - 1
                    End If
                Else
                    Start = TrayNum
                    LastTray = Start
                End If

                ' With no map yet both counts stay 0.
                If lSliderMap.Count = 0 Then Return

                For y = Start To LastTray       'The trays to process 
                    If RowNum < 0 Then       'count # of sliders of the desired type
                        For r = 0 To TraysList(y).BarsPerTray - 1
                            For c = 0 To UBound(lSliderMap(y), 2)   'process the columns
                                If Not (lSliderMap(y)(r, c) Is Nothing) Then
                                    TotSliders += 1
                                    If SliderType < -1 Then
                                        If isInDefaultSubset(y, lSliderMap(y)(r, c).TestOutComeNumeric, ForTestType) Then  ' is this in the default subset?
                                            SubSetQuantity += 1
                                        End If
                                    ElseIf SliderType < 0 Then
                                        If lSliderMap(y)(r, c).Marked Then
                                            SubSetQuantity += 1
                                        End If
                                    ElseIf lSliderMap(y)(r, c).TestOutComeNumeric = SliderType Then
                                        SubSetQuantity += 1
                                    End If
                                End If
                            Next c
                        Next r
                    Else       'count the number of sliders in the argument row
                        For c = 0 To UBound(lSliderMap(y), 2)   'process the columns
                            ' RowNum is not range-checked; a row outside the tray ends in
                            ' ExceptionHandler.
                            If Not (lSliderMap(y)(RowNum, c) Is Nothing) Then
                                TotSliders += 1
                                If SliderType < -1 Then
                                    If isInDefaultSubset(y, lSliderMap(y)(RowNum, c).TestOutComeNumeric, ForTestType) Then  ' is this in the default subset?
                                        SubSetQuantity += 1
                                    End If
                                ElseIf SliderType < 0 Then
                                    If lSliderMap(y)(RowNum, c).Marked Then
                                        SubSetQuantity += 1
                                    End If
                                ElseIf lSliderMap(y)(RowNum, c).TestOutComeNumeric = SliderType Then
                                    SubSetQuantity += 1
                                End If
                            End If
                        Next c
                    End If
                Next y ' the trays
            End If
        Catch ex As Exception
            ExceptionHandler("CalculateNumberOfSliders", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' With testtype 0 the subset is just outcome 1. Otherwise an outcome belongs when some sort
    ''' criterion of the tray has a Purpose that Val reads as that outcome and its ReTest flag is
    ''' set; outcome 3 qualifies against a criterion whose Purpose reads as 3 with ReTest True.
    ''' </summary>
    Private Function isInDefaultSubset(ByRef TrayNum As Short, ByRef TestOutcome As Short, ByRef testtype As Short) As Boolean
        'Determine if the Given test is a member of the default test subset for
        'the given tray
        Dim x As Short
        isInDefaultSubset = False

        Try
            If testtype = 0 Then
                isInDefaultSubset = (TestOutcome = 1)
            Else
                With TraysList(TrayNum)
                    For x = 0 To .SortCriteria.Count - 1
                        If TestOutcome = Val(.SortCriteria(x).Purpose) And .SortCriteria(x).ReTest Then
                            isInDefaultSubset = True
                            Exit Function
                        End If
                    Next
                End With

                isInDefaultSubset = False
            End If
        Catch ex As Exception
            ExceptionHandler("iSInDefaultSubset", ex, ErrModID)
        End Try
    End Function

    ''' <summary>
    ''' Writes one 40-character record for sliderDesc at position row × TotalSliders + column of its
    ''' tray file. MarkFull writes the slider's serial and outcome, otherwise the dashes placeholder
    ''' and outcome 0. Row and column are stored 1-based as text, which the reads in UpdateSliderMap
    ''' compare against. The shared SliderRecord buffer is overwritten on each call. A passed writer
    ''' stays open for the caller; without one the tray file is opened here and closed in Finally.
    ''' </summary>
    Function UpdateTrayMapFiles(ByRef sliderDesc As clsSliderDescription, ByRef UseSourceLocation As Boolean, ByRef MarkFull As Boolean, ByRef PassedBW As System.IO.BinaryWriter) As Boolean
        UpdateTrayMapFiles = False

        Dim outputbw As System.IO.BinaryWriter
        outputbw = PassedBW
        Try
            Dim UpdatePos As Short
            Dim currentTotalSliders As Short
            currentTotalSliders = TotalSliders

            If PassedBW Is Nothing Then
                ' A fresh writer does not truncate the existing file, so only this record's bytes
                ' change.
                outputbw = New System.IO.BinaryWriter(File.OpenWrite(AppDataPath & "\Trays\" & 1 + sliderDesc.Tray & ".txt"))
            End If


            'SLMETRIC This code is considered the stacked tray system
            If (UseSourceLocation = True) Then
                ' Both branches build the same record, so UseSourceLocation does not change what
                ' is written. With 8 sliders, row 2 column 5 gives position 21, offset 840, and RC
                ' text "3" and "6".
                UpdatePos = (sliderDesc.RC.X * currentTotalSliders) + sliderDesc.RC.Y
                SliderRecord.RC.X = CStr(sliderDesc.RC.X + 1)
                SliderRecord.RC.Y = CStr(sliderDesc.RC.Y + 1)
                If MarkFull Then
                    SliderRecord.SliderSerNum = sliderDesc.SliderSerialNumber
                    SliderRecord.TestOutComeNumeric = CStr(sliderDesc.TestOutComeNumeric)
                Else
                    SliderRecord.SliderSerNum = "----------"
                    SliderRecord.TestOutComeNumeric = 0
                End If
            Else
                UpdatePos = (sliderDesc.RC.X * currentTotalSliders) + sliderDesc.RC.Y
                SliderRecord.RC.X = CStr(sliderDesc.RC.X + 1)
                SliderRecord.RC.Y = CStr(sliderDesc.RC.Y + 1)
                If MarkFull Then
                    SliderRecord.SliderSerNum = sliderDesc.SliderSerialNumber
                    SliderRecord.TestOutComeNumeric = CStr(sliderDesc.TestOutComeNumeric)
                Else
                    SliderRecord.SliderSerNum = "----------"
                    SliderRecord.TestOutComeNumeric = 0
                End If
            End If

            outputbw.Seek((UpdatePos * 40), System.IO.SeekOrigin.Begin)
            outputbw.Write(SliderRecord.ChrArray)


        Catch ex As Exception
            ExceptionHandler("UpdateTrayMapFile", ex, ErrModID)
        Finally
            If PassedBW Is Nothing AndAlso outputbw IsNot Nothing Then outputbw.Close()
        End Try

    End Function


    ''' <summary>
    ''' Moves the target of the bars in CurrentRow to a neighbouring tray when the first tray type
    ''' uses IOTraySelection 1. The location from GetFirstAvailSlider(-1, -1) is mirrored to row
    ''' BarsPerTray − 1 − row, and if that row is enabled in the tray type's BarList the tray index
    ''' shifts by one, down for output and up for input. With 10 bars per tray, row 2 of tray 1
    ''' becomes row 7 of tray 0 for output. Every non-empty CurrentRow entry then gets the resulting
    ''' tray and row, unchanged ones included.
    ''' </summary>
    Public Sub ModifyCurRow(Optional ByVal ForOutput As Boolean = True)
        '**************************************************************
        ' Modify the CurRow variable's tray & rownumber field based on the following criteria:
        '   IO Tray adjustment
        '   Assume all of the slider exchange logic has been completed
        '*****************************************************************
        Try
            Dim x As Short
            Dim newtray, newrow As Short
            Dim NewSliderLocation As clsSliderDescription
            Dim MyIOTray As clsTray

            ' A Nothing result makes the property reads below throw, which ends in
            ' ExceptionHandler before CurrentRow is touched.
            NewSliderLocation = GetFirstAvailSlider(-1, -1)

            MyIOTray = TrayTypes(0)
            newtray = NewSliderLocation.Tray
            newrow = NewSliderLocation.RC.X

            With MyIOTray
                Select Case .IOTraySelection
                    Case 1 ' Part one is leading or lagging barcont or other
                        ' Output needs a lower tray to move to, so tray 0 keeps its place; for
                        ' input the last tray of the type likewise stays.
                        If ForOutput And NewSliderLocation.Tray > 0 Then
                            If .BarList.Rows(.BarsPerTray - 1 - NewSliderLocation.RC.X)(1) Then
                                newtray = NewSliderLocation.Tray - 1
                                newrow = .BarsPerTray - 1 - NewSliderLocation.RC.X
                            End If
                        ElseIf Not ForOutput Then
                            If (NewSliderLocation.Tray < .NumberOfTrays - 1) AndAlso (.BarList.Rows(.BarsPerTray - 1 - NewSliderLocation.RC.X)(1)) Then
                                newtray = NewSliderLocation.Tray + 1
                                newrow = .BarsPerTray - 1 - NewSliderLocation.RC.X
                            End If
                        End If
                    Case Else   ' This is also a holding area case
                End Select
            End With


            For x = 0 To TotalSliders - 1
                If Not (CurrentRow(x) Is Nothing) Then
                    CurrentRow(x).Tray = newtray
                    CurrentRow(x).RC.X = newrow
                End If
            Next

        Catch ex As Exception
            ExceptionHandler("ModifyCurRow", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Picks the tray and row for the bars in CurrentRow and stamps them onto each slider.
    ''' Preference order: a tray supplied by a ConfirmBarSort handler, then the first sort tray
    ''' whose criteria the current row meets and that has room, then an empty slot in the first tray
    ''' type when the old tray allows rearranging or testtype is positive, else the bars' present
    ''' location. Returns False and keeps the present location when the chosen tray has no room.
    ''' </summary>
    Public Function ChooseBarLocation() As Boolean
        Try

            'Choose a new location for the bars which fill a row
            Dim i, y, newTray, newRow, OldTray, OldRow As Short
            Dim NewSliderLocation As clsSliderDescription
            Dim gotit As Boolean
            Dim TrayIsFull As Boolean

            NewSliderLocation = GetFirstAvailSlider(-1, -1)
            OldTray = NewSliderLocation.Tray
            ChooseBarLocation = True 'not thinking about you can't collect what you can't "see" - garbage?

            ' Do we have a confirm sort event to simulate?
            newTray = -1
            ' Handlers receive newTray by reference; leaving it at -1 means no tray was chosen.
            RaiseEvent ConfirmBarSort(CurrentRow, newTray)
            If newTray > -1 Then
                gotit = True
                If Not (FindEmptySlot(newTray, newRow)) Then
                    TrayIsFull = True
                End If
            Else

                ' Now Search thru the library for sores that qualify
                For newTray = TrayTypes(0).NumberOfTrays To TraysList.Count - 1
                    With TraysList(newTray)
                        OldRow = -1
                        y = -1
                        ' Passing y = -1 makes CheckRowForSort test CurrentRow against this tray's
                        ' criteria; it also sets y and OldRow by reference.
                        If CheckRowForSort(newTray, OldRow, y) Then
                            gotit = True
                            ' When the qualifying sort tray is the bars' own tray during a test,
                            ' the bars go to SortProxy instead, if it has a free row.
                            If newTray = OldTray And testtype > 0 Then
                                ' A full tray skips to the next candidate, but gotit stays True,
                                ' so running out of trays is reported as full below.
                                If Not FindEmptySlot(SortProxy, newRow) Then GoTo NEXTTRY Else newTray = SortProxy

                            Else 'We are allowing this tray unless we know it's full
                                '                  If the tray is full_, continue to the next one
                                If Not FindEmptySlot(newTray, newRow) Then GoTo NEXTTRY
                            End If
                            Exit For ' This tray qualifies so go to it

                        End If
NEXTTRY:
                    End With
                Next

                ' The For loop leaves newTray at TraysList.Count when no qualifying tray had room.
                If gotit And newTray > TraysList.Count - 1 Then
                    TrayIsFull = True
                End If

            End If

            If Not gotit Then                                                       'Search for an open tray
                If (TraysList(OldTray).RearrangeForSort Or testtype > 0) Then
                    'Use the first empty tray available
                    newTray = TrayTypes(0).NumberOfTrays
                    ' Only trays of the first tray type are searched; after a full scan newTray
                    ' equals NumberOfTrays, which marks them all full.
                    For newTray = 0 To TrayTypes(0).NumberOfTrays - 1
                        If FindEmptySlot(newTray, newRow) Then Exit For
                    Next

                    If newTray > TrayTypes(0).NumberOfTrays - 1 Then TrayIsFull = True

                Else
                    ' The final loop writes newTray and newRow over the tray and row ModifyCurRow
                    ' stamps, so the bars keep their present location.
                    ModifyCurRow()          'Apply any necessary adjustment to the current row
                    newTray = NewSliderLocation.Tray
                    newRow = NewSliderLocation.RC.X
                End If
            End If

            ' A full tray falls back to the present location, and the caller gets False after the
            ' user is told the test will be aborted.
            If TrayIsFull Then
                newTray = NewSliderLocation.Tray
                newRow = NewSliderLocation.RC.X
                ChooseBarLocation = False
                Dim mystr As String
                mystr = "One of the trays is full. Test will be aborted."
                gUserMSGBox(mystr, vbExclamation, "Barcont")
            End If

            ' All of the bookkeeping then gets done here
            For i = 0 To TotalSliders - 1
                If Not (CurrentRow(i) Is Nothing) Then
                    CurrentRow(i).Tray = newTray
                    CurrentRow(i).RC.X = newRow
                    ' Marked is set only when the bars leave their tray for one of the first tray
                    ' type; CalculateNumberofSliders counts Marked sliders when SliderType is -1.
                    CurrentRow(i).Marked = (newTray <> OldTray) And (newTray <= TrayTypes(0).NumberOfTrays - 1)

                End If
            Next
        Catch ex As Exception
            ExceptionHandler("clsTray: ChooseBarLocation", ex, ErrModID)
        End Try

    End Function

    ''' <summary>
    ''' Finds a free row in a tray, returned through NewRow; a row is free when GetFirstAvailSlider
    ''' finds nothing in it. Trays with IOTraySelection 1 are scanned from the last row upward and
    ''' need a free row whose lower-index neighbour is also free, or row 0 itself: with 5 rows where
    ''' rows 4 and 3 hold bars and rows 2 and 1 are free, NewRow is 2. Other trays take the first
    ''' free row from the top. When nothing fits, NewRow ends at -1 or BarsPerTray and the result is
    ''' False.
    ''' </summary>
    Private Function FindEmptySlot(ByRef trayidx_0 As Short, ByRef NewRow As Short) As Boolean
        Dim x, GapSize As Short

        FindEmptySlot = False
        With TraysList(trayidx_0)
            If .IOTraySelection = 1 Then
                For NewRow = .BarsPerTray - 1 To 0 Step -1
                    If GetFirstAvailSlider(trayidx_0, NewRow) Is Nothing Then
                        GapSize = 0
                        For x = NewRow - 1 To 0 Step -1
                            If Not (GetFirstAvailSlider(trayidx_0, x) Is Nothing) Then Exit For
                            GapSize += 1
                            ' GapSize stops at 1, so only the one neighbouring row is checked.
                            If GapSize >= 1 Then Exit For
                        Next
                        If (GapSize >= 1) Or (NewRow = 0) Then Exit For
                    End If
                Next
                FindEmptySlot = NewRow >= 0  'got it!
            Else
                For NewRow = 0 To .BarsPerTray - 1
                    If (GetFirstAvailSlider(trayidx_0, NewRow) Is Nothing) Then Exit For
                Next

                FindEmptySlot = (NewRow <= .BarsPerTray - 1)
            End If
        End With
    End Function

    ''' <summary>
    ''' For each sort criterion of the tray, counts the bars in scope and those whose outcome equals
    ''' the criterion's Purpose, and succeeds at the first criterion whose matching share in percent
    ''' reaches Quant; 3 of 8 matching gives 37.5, which meets a Quant of 30. A negative TrayNum is
    ''' replaced by TraysList.Count with RowNum -1, which makes CalculateNumberofSliders count
    ''' CurrentRow, and both changes reach the caller by reference.
    ''' </summary>
    Private Function CheckRowForSort(ByRef SortTrayidx_0 As Short, Optional ByRef RowNum As Short = -1, Optional ByRef TrayNum As Short = -1) As Boolean
        'Returns TRUE if the tray designated by SortTrayidx_0 has a row (indexed
        'by rowNum) which can be moved to another tray.  When the optional args,
        'trayNum and rowNum, are omitted, then rownum is interpreted to mean the
        'rowNum'th. filled row in Barconts tray

        Dim SortQuantity, NumInRow As Short
        CheckRowForSort = False

        If TrayNum < 0 Then                     'Default is to scan the full sort tray
            TrayNum = TraysList.Count
            RowNum = -1
        End If

        With TraysList(SortTrayidx_0)
            For x As Short = 0 To .SortCriteria.Count - 1
                CalculateNumberofSliders(TrayNum, RowNum, NumInRow, SortQuantity, .SortCriteria(x).Purpose, testtype)
                ' Skipping an empty scope avoids dividing by zero.
                If NumInRow > 0 Then
                    If 100.0F * SortQuantity / NumInRow >= .SortCriteria(x).Quant Then CheckRowForSort = True : Exit For
                End If
            Next
        End With
    End Function

    ''' <summary>
    ''' Counts rows across all trays that hold at least one slider with outcome 1, since
    ''' CalculateNumberofSliders is asked for SliderType 1 and only its subset count is kept.
    ''' </summary>
    Public Function TotalBars() As Short
        Dim i, roww As Short
        Dim TotalBar As Integer
        Dim numinrow As Short
        TotalBar = 0
        For i = 0 To TraysList.Count - 1
            For roww = 0 To TraysList(i).BarsPerTray - 1                     'Count the number of rows
                CalculateNumberofSliders(i, roww, 0, numinrow, 1, 0)
                If numinrow > 0 Then TotalBar += 1
            Next
        Next
        ' The total is summed as Integer and narrowed at the end; CShort throws above 32767.
        TotalBars = CShort(TotalBar)

    End Function

#End Region

End Class
