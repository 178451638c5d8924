' Treats each slider's serial number as a mixed-radix counter. Each character position, counted
' from the right end of the SN, has its own alphabet, and only positions flagged for incrementing
' take part in counting. ReadSNSetup loads the position table, the head list and an optional
' external validator from an XML setup file. The fill routines and SliderSN convert a known SN to
' a number, shift it by a slot offset and convert it back, so neighbouring heads get consecutive
' serial numbers. The conversions share state that must be set in order: SynchSNMatrix rebuilds
' SyncSN, and CurrentSerialNumber must hold the base SN before SNGetString runs, because the
' characters that don't increment are copied from it.
Imports Quasi97

Public Class clsBarSN
    Private Const ErrModID As String = "clsBarSN"
    ''' <summary>
    ''' One entry per SN character, filled by ReadSNSetup; index 0 is the least significant digit
    ''' when counting.
    ''' </summary>
    Public SNMatrix As New List(Of SNMatrixE)
    ''' <summary>
    ''' Place values parallel to SNMatrix by index, rebuilt by SynchSNMatrix before each conversion.
    ''' </summary>
    Private SyncSN As New List(Of SyncSNe)
    ''' <summary>
    ''' A label equal to NotFound marks where the fill routines stop when they build a default label
    ''' list.
    ''' </summary>
    Private HeadIDs As New List(Of sldID) ''Changed to support 200 heads 04/04/16

    ''' <summary>
    ''' In the fill routines, only PART_UNTESTED keeps a slot enabled; ValidHead also returns it
    ''' when no validator is loaded.
    ''' </summary>
    Public Enum SNResult
        PART_UNTESTED = -1
        OCR_INVALID = 0 'And unused now. Let's assume this state
        PART_FAILED = 1
        PART_PASSED = 2
    End Enum

    Public Class sldID
        Property HdLabel As String = NotFound
        Property HdEnable As Boolean = True
        Property hasSN As Boolean = True
    End Class

    ''' <summary>
    ''' Base SN for conversions; SNBackStringConv overwrites its incrementing characters in place,
    ''' so it is left holding the last generated SN.
    ''' </summary>
    Private CurrentSerialNumber As String
    Private SNValidator As iSNValidatorInterf
    Private Const NotFound As String = "Not Found"

    ''' <summary>
    ''' Assigns consecutive SNs to the enabled slots so that slot CorrespSlider gets VisibleSN; only
    ''' enabled slots are counted, and EnableArr is rewritten from the validator's verdict.
    ''' </summary>
    Public Sub FillOutSNArray(ByRef VisibleSN As String, ByRef CorrespSlider As Short, ByRef FillArr() As String, Optional EnableArr() As Boolean = Nothing)
        Dim Divider As Integer
        Try
            Dim I As Short
            ' The NotFound label itself is included here, because it is added before the check.
            If FillArr Is Nothing Then      'old calls
                Dim temp As List(Of String) = New List(Of String)
                For I = 0 To HeadIDs.Count - 1
                    temp.Add(HeadIDs(I).HdLabel)
                    If HeadIDs(I).HdLabel = NotFound Then Exit For
                Next
                FillArr = temp.ToArray
            End If

            Dim WorkString As String = VisibleSN
            Dim count As Short = 0
            Dim StartPoint As Short = Len(WorkString)
            SynchSNMatrix()

            ' Zero-based rank of CorrespSlider among the enabled slots: with EnableArr {True,
            ' False, True, True} and CorrespSlider 2 the rank is 1.
            Dim FilArrOnlyCount As Short = -1
            For I = 0 To UBound(EnableArr)
                If EnableArr(I) = True Then
                    FilArrOnlyCount += 1
                End If
                If I = CorrespSlider Then Exit For
            Next
            CurrentSerialNumber = VisibleSN
            ' Steps back by the rank to reach the first enabled slot; a negative result makes
            ' SNGetString return an empty string, which SNGetNumber then reads as 0. The round
            ' trip also leaves CurrentSerialNumber on the base SN.
            Dim ConvNumber As Integer = SNGetNumber(VisibleSN, Divider)
            Dim work As String = SNGetString(ConvNumber - FilArrOnlyCount, Divider)
            ConvNumber = SNGetNumber(work, Divider)
            For I = 0 To UBound(FillArr)

                ' Continuing the example with base value N: slot 0 gets N-1, slot 2 gets N, slot 3
                ' gets N+1, and slot 1 keeps its old text.
                If EnableArr(I) = True Then
                    Dim ret As String = SNGetString(ConvNumber + count, Divider)
                    EnableArr(I) = (ValidHead(ret) = SNResult.PART_UNTESTED)
                    FillArr(I) = ret
                    count += 1
                End If

            Next

        Catch ex As Exception
            ExceptionHandler("FillOutSNArray", ex, ErrModID)
        End Try


    End Sub
    ''' <summary>
    ''' Numbers the slots flagged in HasSN, shifting the base back by CorSlider itself rather than
    ''' by a rank among flagged slots; EnableAr entries can only be cleared here.
    ''' </summary>
    Public Sub FillBarHeadSelect(ByRef VisibleSN As String, ByRef CorSlider As Short, ByRef FillArr() As String, ByRef EnableAr() As Boolean, ByRef HasSN() As Boolean)
        Try
            Dim I As Short
            ' Unlike FillOutSNArray, this leaves the NotFound label out.
            If FillArr Is Nothing Then      'old calls
                Dim temp As List(Of String) = New List(Of String)
                For I = 0 To HeadIDs.Count - 1
                    If HeadIDs(I).HdLabel = NotFound Then Exit For
                    temp.Add(HeadIDs(I).HdLabel)
                Next
                FillArr = temp.ToArray
            End If
            ' ReDim fills new entries with False, so slots added here get no SN and stay disabled.
            If EnableAr Is Nothing Then ReDim EnableAr(UBound(FillArr))
            If UBound(EnableAr) < UBound(FillArr) Then ReDim Preserve EnableAr(UBound(FillArr))
            If HasSN Is Nothing Then ReDim HasSN(UBound(FillArr))
            If UBound(HasSN) < UBound(FillArr) Then ReDim Preserve HasSN(UBound(FillArr))

            Dim WorkString As String = VisibleSN
            Dim count As Short = 0
            Dim StartPoint As Short = Len(WorkString)
            SynchSNMatrix()
            CurrentSerialNumber = VisibleSN
            Dim ConvNumber As Integer = SNGetNumber(VisibleSN, I)
            Dim w = SNGetString(ConvNumber - CorSlider, I)
            ConvNumber = SNGetNumber(w, I)
            For I = 0 To UBound(FillArr)
                If HasSN(I) = True Then
                    Dim ret As String = SNGetString(ConvNumber + count, I)
                    FillArr(I) = ret
                    EnableAr(I) = EnableAr(I) And (ValidHead(ret) = SNResult.PART_UNTESTED)
                    count += 1
                End If
            Next
        Catch ex As Exception
            ExceptionHandler("FillBarHeadSelect", ex, ErrModID)
        End Try
    End Sub
    ''' <summary>
    ''' The text before the first dot is used as the assembly name and the whole name as the type,
    ''' created with case ignored; if that fails, the name is tried as a COM ProgID. If both fail,
    ''' the previous validator stays in place.
    ''' </summary>
    Public Sub InitSNValidator(ByRef AppName As String)
        If AppName = "" Then
            SNValidator = Nothing
            Exit Sub
        End If
        Dim v() As String = AppName.Split(".")
        Try
            SNValidator = Activator.CreateInstance(v(0), AppName, True, Reflection.BindingFlags.Default, Nothing, Nothing, Nothing, Nothing).Unwrap()
        Catch
            Try
                SNValidator = CreateObject(AppName)
            Catch ex As Exception
                MsgBox("Could not start " + AppName + ".")
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' BarLenNum selects the BarLength chapter that holds the head labels; the validator is
    ''' replaced only when a name is configured, and it receives the same file path.
    ''' </summary>
    Public Sub ReadSNSetup(SetupName As String, BarLenNum As String)
        Try
            Dim ds As DataSet = ADOUtils.initXMLDataSet
            Dim I As Short
            Dim AppName As String
            ds.ReadXml(SetupName, XmlReadMode.Auto)
            AppName = ADOUtils.GetXMLItem(Of String)(ds, "System", "SNValidatorProgram", "", True)
            If AppName <> "" Then
                InitSNValidator(AppName)
            End If

            SNSize = ADOUtils.GetXMLItem(Of Short)(ds, "System", "SNSize", 0, True)

            SNMatrix.Clear()
            ' Each entry defaults to the (I+1)-th character from the right, an empty alphabet, no
            ' incrementing and grade 50, and is then overridden by keys such as SNMatrix Chars 0.
            For I = 0 To SNSize - 1
                SNMatrix.Add(New SNMatrixE)
                SNMatrix(I).position = I + 1
                SNMatrix(I).CharRow = ""
                SNMatrix(I).EnableInc = False
                SNMatrix(I).Grade = 50
                SNMatrix(I).position = ADOUtils.GetXMLItem(Of Short)(ds, "SN Related", "SNMatrix Place " & I, SNMatrix(I).position, True)
                SNMatrix(I).CharRow = ADOUtils.GetXMLItem(Of String)(ds, "SN Related", "SNMatrix Chars " & I, SNMatrix(I).CharRow, True)
                SNMatrix(I).EnableInc = ADOUtils.GetXMLItem(Of Boolean)(ds, "SN Related", "SNMatrix Inc " & I, SNMatrix(I).EnableInc, True)
                SNMatrix(I).Grade = ADOUtils.GetXMLItem(Of Single)(ds, "SN Related", "SNMatrix Grade " & I, SNMatrix(I).Grade, True)
            Next
            ReadHeadIDsFromSetup(SetupName, "BarLength" & BarLenNum, "HeadID")
            If Not SNValidator Is Nothing Then
                SNValidator.Initialize(SetupName)
            End If
        Catch ex As Exception
            ExceptionHandler("ReadSNSetup", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the enabled digits from the highest index down, Horner style, each digit being the
    ''' character's zero-based index in CharRow. With index 0 alphabet 0-9 at position 1 and index 1
    ''' alphabet ABC at position 2, B7 gives 1, then 1*10+7 = 17.
    ''' </summary>
    Private Function SNGetNumber(ByRef StartingSN As String, ByRef Divider As Integer) As Integer
        Try
            Dim I As Short
            Dim Result As Integer
            Result = 0
            Divider = 1
            Dim SNModSZ As Short = SNModifySize
            ' A string shorter than the number of incrementing positions yields 0.
            If Len(StartingSN) < SNModSZ Then
                Return 0
            End If
            For I = (SNSize - 1) To 0 Step -1
                If SyncSN(I).Enab Then
                    Dim Inst As Short
                    Inst = InStr(1, SNMatrix(I).CharRow, Mid(StartingSN, Len(StartingSN) - (SNMatrix(I).position - 1), 1), CompareMethod.Binary)
                    Result = ((SyncSN(I).STRLen * Result) + Inst) - 1
                End If
            Next
            Return Result
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Inverse of SNGetNumber: from the highest index down, the quotient by each place value picks
    ''' a character, so 17 gives B then 7. ConvNumber is left as the last remainder, so callers must
    ''' not reuse a variable passed here. A value past the counter's capacity, or a negative one,
    ''' returns an empty string.
    ''' </summary>
    Private Function SNGetString(ByRef ConvNumber As Integer, ByVal Divider As Integer) As String

        Dim I As Short
        Dim WorkChar As String
        SNGetString = ""
        Dim Temporary As String = ""
        Dim NullField As Boolean
        Try
            For I = (SNSize - 1) To 0 Step -1
                If SyncSN(I).Enab Then
                    Dim position As Short = ConvNumber \ SyncSN(I).Divider
                    ConvNumber = ConvNumber Mod SyncSN(I).Divider
                    WorkChar = Mid(SNMatrix(I).CharRow, position + 1, 1)
                    If WorkChar <> "" Then
                        Temporary &= WorkChar
                    Else
                        NullField = True
                    End If

                End If
            Next
            If Not NullField Then SNGetString = SNBackStringConv(Temporary)
        Catch ex As Exception
            SNGetString = ""
        End Try
    End Function
    Private Function SNStringConv(ByRef str_Renamed As String) As String
        Dim I As Short, position As Short
        Try
            SNStringConv = ""
            Dim Length_Renamed As Short = Len(str_Renamed)
            For I = (SNModifySize - 1) To 0 Step -1
                position = (SNMatrix(I).position - 1)
                SNStringConv = SNStringConv & Mid(str_Renamed, Length_Renamed - position, 1)
            Next
        Catch ex As Exception
            ExceptionHandler("SNStringConv", ex, ErrModID)
            SNStringConv = ""
        End Try
    End Function

    ''' <summary>
    ''' Writes the generated digits into CurrentSerialNumber in the same highest-index-first order.
    ''' The target is SNSize - position + 1, counting from the right of an SN whose length is
    ''' SNSize; targets past a shorter string are skipped, but they still consume a digit.
    ''' </summary>
    Private Function SNBackStringConv(ByRef str_Renamed As String) As String
        Dim I As Short
        Dim position As Short
        Dim Destination As Short
        Try
            Destination = 1
            For I = (SNSize - 1) To 0 Step -1
                If SyncSN(I).Enab Then
                    position = SNMatrix(I).position
                    If Len(CurrentSerialNumber) >= SNSize - (position - 1) Then
                        SubstituteChars(CurrentSerialNumber, CurrentSerialNumber, SNSize - (position - 1), Mid(str_Renamed, Destination, 1))
                    End If
                    Destination += 1
                End If
            Next
            SNBackStringConv = CurrentSerialNumber
        Catch ex As Exception
            ExceptionHandler("SNBackStringConv", ex, ErrModID)
            SNBackStringConv = ""
        End Try
    End Function

    ''' <summary>
    ''' Besides counting the incrementing positions, this resets SNSize to SNMatrix.Count, so the
    ''' SNSize-based loops match the table afterwards.
    ''' </summary>
    Private ReadOnly Property SNModifySize() As Short
        '----------- ReturnSN Length ---------------------------------------------------------
        '-------------   Returns real length of SN (Ignores disabled)   ------------------
        '-------------------------------------------------------------------------------------
        Get
            Dim I As Short
            Dim counter As Short
            counter = 0
            Try
                For I = 0 To SNMatrix.Count - 1
                    If SNMatrix(I).EnableInc Then counter += 1
                Next I
                SNSize = SNMatrix.Count
                Return counter
            Catch ex As Exception
                Return 0
            End Try

        End Get
    End Property
    Private _SNSize As Short
    ''' <summary>
    ''' The conversion loops run over indices 0 to SNSize - 1 of both SNMatrix and SyncSN.
    ''' </summary>
    Property SNSize() As Short
        '-------------    SerialNumberLength Set Propoerty    --------------------------------------------
        '-------------      Defines the length of serial number dimension of the vectors  ---------------
        '----------------------------------------------------------------------------------------------
        Get
            SNSize = _SNSize
        End Get
        Set(ByVal Value As Short)
            _SNSize = Value
        End Set
    End Property

    Public Function ValidHead(ByRef str_Renamed As String) As SNResult
        Dim res As SNResult = SNResult.PART_UNTESTED
        If Not SNValidator Is Nothing Then
            res = SNValidator.ValidHead(str_Renamed)
        End If

        Return res
    End Function


    ''' <summary>
    ''' Requires the length to equal the table size and every character, incrementing or not, to
    ''' appear in its position's alphabet; only then is the external validator asked.
    ''' </summary>
    Public Function ValidSN(ByRef str_Renamed As String) As Boolean

        'This function is used to validate the Serial Number.
        Dim I As Short, Inst As Short
        Dim Length_Renamed As Short, Modified_Length As Short
        Dim Head_Pos As Short, CharRet As String

        Try
            Length_Renamed = Len(str_Renamed)
            ValidSN = True
            Modified_Length = SNModifySize
            If Length_Renamed <> SNMatrix.Count Then ValidSN = False
            If Modified_Length > Length_Renamed Then ValidSN = False
            If ValidSN Then
                For I = 0 To SNMatrix.Count - 1
                    Head_Pos = SNMatrix(I).position
                    CharRet = Mid(str_Renamed, (Length_Renamed - (Head_Pos - 1)), 1)
                    Inst = InStr(1, SNMatrix(I).CharRow, CharRet, CompareMethod.Binary)
                    If Inst = 0 Then
                        ValidSN = False
                        Exit For
                    End If
                Next I
            End If
            If Not SNValidator Is Nothing And ValidSN = True Then
                ValidSN = SNValidator.ValidSN(str_Renamed)
            End If
            Return ValidSN

        Catch ex As Exception
            ExceptionHandler("ValidSN", ex, ErrModID)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Same checks as ValidSN, but the slider number is passed on to the validator, with -1 when
    ''' none is given.
    ''' </summary>
    Public Function ValidSNNew(ByRef str_Renamed As String, Optional ByRef SliderNum_0 As Short = -1) As Boolean

        'This function is used to validate the Serial Number.
        Dim I As Short, Inst As Short
        Dim Length_Renamed As Short, Modified_Length As Short
        Dim Head_Pos As Short, CharRet As String

        Try
            Length_Renamed = Len(str_Renamed)
            ValidSNNew = True
            Modified_Length = SNModifySize
            If Length_Renamed <> SNMatrix.Count Then ValidSNNew = False
            If Modified_Length > Length_Renamed Then ValidSNNew = False
            If ValidSNNew Then
                For I = 0 To SNMatrix.Count - 1
                    Head_Pos = SNMatrix(I).position
                    CharRet = Mid(str_Renamed, (Length_Renamed - (Head_Pos - 1)), 1)
                    Inst = InStr(1, SNMatrix(I).CharRow, CharRet, CompareMethod.Binary)
                    If Inst = 0 Then
                        ValidSNNew = False
                        Exit For
                    End If
                Next I
            End If
            If Not SNValidator Is Nothing And ValidSNNew = True Then
                ValidSNNew = SNValidator.ValidSN(str_Renamed, SliderNum_0)
            End If
            Return ValidSNNew

        Catch ex As Exception
            ExceptionHandler("ValidSNNew", ex, ErrModID)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' With the example tables, B7 and slider 5 give 22, which is C2; a negative result, a
    ''' too-short input or a value beyond 29 returns an empty string.
    ''' </summary>
    Public Function SliderSN(ByVal slider As Short, ByRef StartingSN As String) As String
        Dim position As Integer = 0
        Dim Divider As Integer = 1
        Dim SNModSZ As Short = SNModifySize
        Try
            If Len(StartingSN) < SNModSZ Then
                Return ""
            End If

            SynchSNMatrix()
            CurrentSerialNumber = StartingSN
            position = SNGetNumber(StartingSN, 0) + slider
            If position < 0 Then
                Return ""
            Else
                Return SNGetString(position, 0)
            End If
        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Resets HeadIDs to 200 default entries, then reads keys such as HeadID0, HeadID0 Enable and
    ''' HeadID0 HasSN from the given chapter; missing keys keep their defaults.
    ''' </summary>
    Private Sub ReadHeadIDsFromSetup(ByVal Filename As String, ByVal chapter As String, ByVal Section As String)
        Try
            HeadIDs.Clear()
            While HeadIDs.Count < 200
                HeadIDs.Add(New sldID)
            End While
            Dim ds As DataSet = ADOUtils.initXMLDataSet

            ds.ReadXml(Filename)
            For headcount As Short = 0 To HeadIDs.Count - 1
                HeadIDs(headcount).HdLabel = ADOUtils.GetXMLItem(Of String)(ds, chapter, Section & headcount, HeadIDs(headcount).HdLabel, True)

                HeadIDs(headcount).HdEnable = ADOUtils.GetXMLItem(Of Boolean)(ds, chapter, Section & headcount & " Enable", HeadIDs(headcount).HdEnable, True)

                HeadIDs(headcount).hasSN = ADOUtils.GetXMLItem(Of Boolean)(ds, chapter, Section & headcount & " HasSN", HeadIDs(headcount).hasSN, True)

            Next
        Catch ex As Exception
            ExceptionHandler("ReadHeadIDsFromSetup", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the single character at 1-based CharStartPos: AB7 with position 2 and C gives AC7.
    ''' Callers pass one string as both source and destination.
    ''' </summary>
    Private Sub SubstituteChars(ByRef SourceString As String, ByRef DestString As String, ByRef CharStartPos As Short, ByRef Characters As String)
        DestString = Left(SourceString, CharStartPos - 1) & Characters & Right(SourceString, Len(SourceString) - CharStartPos)
    End Sub

    ''' <summary>
    ''' Each incrementing position gets its alphabet length and, as its divider, the product of the
    ''' lengths at lower incrementing indices: alphabets of 10 and 3 characters give dividers 1 and
    ''' 10. Disabled positions keep zeros.
    ''' </summary>
    Private Sub SynchSNMatrix()
        Dim Divider As Integer = 1
        Try
            SyncSN.Clear()
            For I As Short = 0 To SNMatrix.Count - 1
                SyncSN.Add(New SyncSNe)
                If SNMatrix(I).EnableInc Then
                    SyncSN(I).STRLen = Len(SNMatrix(I).CharRow)
                    SyncSN(I).Divider = Divider
                    SyncSN(I).Enab = True
                    Divider *= SyncSN(I).STRLen
                End If
            Next I
        Catch ex As Exception
            ExceptionHandler("SynchSNMatrix", ex, ErrModID)
        End Try
    End Sub

    Private Class SyncSNe
        Property STRLen As Short = 0
        Property Divider As Integer = 0
        Property Enab As Boolean = False
    End Class
    ''' <summary>
    ''' position counts from the right end of the SN, 1 being the last character; CharRow lists the
    ''' allowed characters in counting order.
    ''' </summary>
    Public Class SNMatrixE
        Property position As Short = 1
        Property CharRow As String = ""
        Property EnableInc As Boolean = False
        Property Grade As Single = 50
    End Class

End Class
