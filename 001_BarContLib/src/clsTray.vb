' Holds one tray layout: the geometry settings, the sort criteria, and a BarList table with one
' row per bar slot. The constructor builds a 20-bar default. OpenTray reads a tray file into the
' fields and rows, and Save merges them back into an XML file, with each key grouped under a
' section prefixed by TrayTypeID. Both open and save resolve NumberOfTrays before calling
' UpdateBarList, which sizes the table to 2 + NumberOfTrays columns and BarsPerTray rows. The
' query members read column 1 as the enabled flag and the row index as the bar position, and
' CheckBarList validates labels, tray ranges and bar order.
Imports System.Runtime.CompilerServices
Imports System.IO
Imports Quasi97.ADOUtils

Public Class clsTray
    Private Const ErrModID As String = "clsTray:"
    ''' <summary>
    ''' Column 0 is the bar label and column 1 is the enabled flag. Columns 2 onward hold one Single
    ''' position per tray, so tray n lives in column 1 + n.
    ''' </summary>
    Public BarList As New DataTable
    Public TrayTypeID As Short
    Public TrayOFFSET As Short
    Private lMeasUnits As Byte
    ''' <summary>
    ''' GetSliderPurposeList fills a column of this type with values 0 through 13, so values above
    ''' usergrade serve as further grade slots.
    ''' </summary>
    Public Enum PurposeEnum As Short
        disabled = 0
        Inputonly = 1
        OCRReject = 2
        FailHead = 3
        usergrade = 4
    End Enum
    Public PalletOffset As Single
    Public BarStep As Single
    Public BarsPerTray As Short
    Public NTraysOnTable As Short
    ''' <summary>
    ''' A negative value means "derive": open, save and a missing file all replace it with
    ''' NTraysOnTable + IOTraySelection. With the defaults that is 1 + 1 = 2 tray columns.
    ''' </summary>
    Public NumberOfTrays As Short
    ''' <summary>
    ''' Besides adding to the tray count, a value of 1 enables the bar-order check in CheckBarList.
    ''' </summary>
    Public IOTraySelection As Byte
    Public SlotWidth As Single
    Public BarUnloadOffset As Single
    Public LogDisabledBars As Boolean
    Public OperatorDescription As String
    Public TotalTrayTypes As Short
    Public RearrangeForSort As Boolean
    Public DefSortProxy As Short
    Public SortCriteria As New List(Of SortCrit)
    ''' <summary>
    ''' Builds a default layout with only a Tray1 column. Bar x sits at x * BarStep, so the third
    ''' bar (x = 2) is at 6000. Labels are the integers 1..20 stored as text.
    ''' </summary>
    Sub New()
        Dim x As Integer
        Dim y As Short
        Try

            TrayTypeID = 0
            TotalTrayTypes = 1
            PalletOffset = 500
            BarsPerTray = 20
            BarStep = 3000
            IOTraySelection = 1
            NTraysOnTable = 1
            NumberOfTrays = -1
            SlotWidth = 1000
            BarUnloadOffset = 950
            LogDisabledBars = True
            OperatorDescription = "?"
            BarList.Columns.Clear()
            BarList.Columns.Add("BarLabel", GetType(System.String))
            BarList.Columns.Add("Enable", GetType(System.Boolean))
            BarList.Columns.Add("Tray1", GetType(System.Single))
            For x = 0 To BarsPerTray - 1
                BarList.Rows.Add(x + 1, False)
                For y = 1 To 1
                    BarList.Rows(x)(1 + y) = x * BarStep
                Next
            Next
            ' Only the first bar starts enabled. UpdateBarList would instead default missing flags
            ' to True.
            BarList.Rows(0)(1) = True
            SortCriteria.Clear()
            ' A single default criterion, so Save writes SortCriteriaUBound as 0.
            SortCriteria.Add(New SortCrit With {.ReTest = True})
        Catch ex As Exception
            ExceptionHandler("New", ex, ErrModID)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the existing file first and only overwrites its own keys, so sections written under
    ''' other TrayTypeID prefixes survive the write.
    ''' </summary>
    Public Sub Save(Optional ByRef fn As String = "")
        Dim x As Short
        Dim y As Short
        Dim showprogbar As Boolean
        Dim TypePrefix As String
        Dim doc As DataSet
        Try
            Dim TrayFN As String = ""
            If fn <> "" Then
                TrayFN = fn
            Else
                TrayFN = objTester.TraySetup
            End If
            If Not UpdateProgressBar Is Nothing Then
                showprogbar = True
            End If
            ' For TrayTypeID 0 the sections are "Tray" and "Bar0", "Bar1"…; for TrayTypeID 2 they
            ' become "2_Tray", "2_Bar0" and so on.
            If TrayTypeID = 0 Then
                TypePrefix = ""
            Else
                TypePrefix = TrayTypeID & "_"
            End If
            doc = initXMLDataSet()
            If File.Exists(TrayFN) Then
                doc.ReadXml(TrayFN)
            End If
            ' These two settings are written under the prefixed section for every type, but
            ' OpenTray reads them back only when TrayTypeID is 0, from the unprefixed section.
            setxmlitem(doc, TypePrefix & "Tray", "DefSortProxy", DefSortProxy)
            setxmlitem(doc, TypePrefix & "Tray", "TotalTrayTypes", TotalTrayTypes)
            setxmlitem(doc, TypePrefix & "Tray", "PalletOffset", PalletOffset)
            setxmlitem(doc, TypePrefix & "Tray", "BarsPerTray", BarsPerTray)
            setxmlitem(doc, TypePrefix & "Tray", "BarStep", BarStep)
            setxmlitem(doc, TypePrefix & "Tray", "IOTraySelection", IOTraySelection)
            setxmlitem(doc, TypePrefix & "Tray", "NTraysOnTable", NTraysOnTable)
            setxmlitem(doc, TypePrefix & "Tray", "NumberOfTrays", NumberOfTrays)
            setxmlitem(doc, TypePrefix & "Tray", "SlotWidth", SlotWidth)
            setxmlitem(doc, TypePrefix & "Tray", "BarUnloadOffset", BarUnloadOffset)
            setxmlitem(doc, TypePrefix & "Tray", "LogDisabledBars", LogDisabledBars)
            setxmlitem(doc, TypePrefix & "Tray", "OperatorDescription", OperatorDescription)
            setxmlitem(doc, TypePrefix & "Tray", "SortCriteriaUBound", SortCriteria.Count - 1)
            setxmlitem(doc, TypePrefix & "Tray", "RearrangeForSort", RearrangeForSort)

            ' The value saved a few lines above is taken before this step, so a -1 stays -1 in the
            ' file and is derived again on open. It must be resolved here because UpdateBarList
            ' sizes the columns from it.
            If NumberOfTrays < 0 Then
                NumberOfTrays = NTraysOnTable + IOTraySelection
            End If
            UpdateBarList()
            ' Reads columns 1 + y for y up to NumberOfTrays. This relies on UpdateBarList having
            ' just made that many tray columns and BarsPerTray rows.
            For x = 0 To BarsPerTray - 1
                setxmlitem(doc, TypePrefix & "Bar" & x.ToString(), "Label", BarList.Rows(x)(0))
                setxmlitem(doc, TypePrefix & "Bar" & x.ToString(), "Enabled", BarList.Rows(x)(1))
                For y = 1 To NumberOfTrays
                    setxmlitem(doc, TypePrefix & "Bar" & x.ToString(), "Tray" & y.ToString(), BarList.Rows(x)(1 + y))
                    If showprogbar Then
                        ' Progress runs from 30 to 100. Example: BarsPerTray 20, NumberOfTrays 2,
                        ' x = 10, y = 1 gives 30 + 35 + 3.5 * 0.5 = 66.75. The last cell (x = 19,
                        ' y = 2) gives 30 + 66.5 + 3.5 = 100.
                        UpdateProgressBar.Value = 30 + 70 * (x / BarsPerTray) + 70 / BarsPerTray * (y / NumberOfTrays)
                    End If
                Next
            Next
            For x = 0 To SortCriteria.Count - 1
                setxmlitem(doc, TypePrefix & "Tray", "SC Purpose-" & x.ToString(), SortCriteria(x).Purpose)
                setxmlitem(doc, TypePrefix & "Tray", "SC Quantity-" & x.ToString(), SortCriteria(x).Quant)
                setxmlitem(doc, TypePrefix & "Tray", "SC Retest-" & x.ToString(), SortCriteria(x).ReTest)
            Next
            ' The file is written before the existence check, so that check reports a write that
            ' produced no file. On success the tester remembers this file as its tray setup.
            doc.WriteXml(TrayFN)
            objTester.TraySetup = TrayFN
            If Not File.Exists(TrayFN) Then
                gUserMSGBox("Directory does not exist or bad file name. Data was not saved. Please select a different file.", MsgBoxStyle.OkOnly, "Barcont")
            End If
        Catch ex As Exception
            ExceptionHandler("Save", ex, ErrModID)
        End Try
    End Sub
    ''' <summary>
    ''' The name actually opened, as returned by ConvertINItoXML, is passed back to the caller
    ''' through fn.
    ''' </summary>
    Public Sub OpenTray(Optional ByRef fn As String = "")
        Try
            Dim x As Short
            Dim y As Short
            Dim doc As DataSet
            Dim js As Int32
            Dim TypePrefix As String
            Dim tdescr As String
            Dim tenabled As Object
            Dim TrayFN As String = ""
            If fn <> "" Then
                TrayFN = fn
            Else
                TrayFN = objTester.TraySetup
            End If
            TrayFN = ConvertINItoXML(Path.GetDirectoryName(TrayFN), Path.GetFileNameWithoutExtension(TrayFN), "try", "tryx", False)
            fn = TrayFN
            ' With no file, the current field values and the BarList rows stay as they are. Only
            ' NumberOfTrays is resolved before returning.
            If Not File.Exists(TrayFN) Then
                gUserMSGBox("Warning!" & vbCrLf & "Your tray configuration file was not found. All tray settings were reset to default." & vbCrLf & "Please verify the all tray settings.", MsgBoxStyle.Critical, "Barcont")
                If NumberOfTrays < 0 Then
                    NumberOfTrays = NTraysOnTable + IOTraySelection
                End If
                Exit Sub
            End If

            doc = New DataSet
            doc.ReadXml(TrayFN, XmlReadMode.Auto)
            If TrayTypeID = 0 Then
                ' Each GetXMLItem call passes the current field as its fallback, so keys absent
                ' from the file keep their present values.
                TotalTrayTypes = GetXMLItem(doc, "Tray", "TotalTrayTypes", TotalTrayTypes, True)
                DefSortProxy = GetXMLItem(doc, "Tray", "DefSortProxy", DefSortProxy, True)
                TypePrefix = ""
            Else
                TypePrefix = TrayTypeID & "_"
            End If
            PalletOffset = GetXMLItem(doc, TypePrefix & "Tray", "PalletOffset", PalletOffset, True)
            BarsPerTray = GetXMLItem(doc, TypePrefix & "Tray", "BarsPerTray", BarsPerTray, True)
            BarStep = GetXMLItem(doc, TypePrefix & "Tray", "BarStep", BarStep, True)
            IOTraySelection = GetXMLItem(doc, TypePrefix & "Tray", "IOTraySelection", IOTraySelection, True)
            NTraysOnTable = GetXMLItem(doc, TypePrefix & "Tray", "NTraysOnTable", NTraysOnTable, True)
            NumberOfTrays = GetXMLItem(doc, TypePrefix & "Tray", "NumberOfTrays", NumberOfTrays, True)
            SlotWidth = GetXMLItem(doc, TypePrefix & "Tray", "SlotWidth", SlotWidth, True)
            BarUnloadOffset = GetXMLItem(doc, TypePrefix & "Tray", "BarUnloadOffset", BarUnloadOffset, True)
            LogDisabledBars = GetXMLItem(doc, TypePrefix & "Tray", "LogDisabledBars", LogDisabledBars, True)
            OperatorDescription = GetXMLItem(doc, TypePrefix & "Tray", "OperatorDescription", OperatorDescription, True)
            ' The stored value is the highest index, not a count. A default of 0 yields one
            ' criterion in the loop below.
            js = GetXMLItem(doc, TypePrefix & "Tray", "SortCriteriaUbound", 0, True)
            RearrangeForSort = GetXMLItem(doc, TypePrefix & "Tray", "RearrangeForSort", RearrangeForSort, True)
            If NumberOfTrays < 0 Then
                NumberOfTrays = NTraysOnTable + IOTraySelection
            End If

            ' Rows are cleared and rebuilt by UpdateBarList as "Bar n", enabled, position 0. Those
            ' values then serve as the fallbacks for each key read below.
            BarList.Rows.Clear()
            UpdateBarList()
            For x = 0 To BarsPerTray - 1
                If x >= BarList.Rows.Count Then
                    BarList.Rows.Add()
                End If
                With BarList.Rows(x)
                    .Item(0) = GetXMLItem(doc, TypePrefix & "Bar" & x.ToString(), "Label", .Item(0), True)
                    ' A missing Enabled key leaves -1, which CBool turns into True, so bars absent
                    ' from the file load as enabled.
                    tenabled = -1
                    tenabled = GetXMLItem(doc, TypePrefix & "Bar" & x.ToString(), "Enabled", tenabled, True)
                    .Item(1) = CBool(tenabled)
                    For y = 1 To NumberOfTrays
                        .Item(1 + y) = GetXMLItem(doc, TypePrefix & "Bar" & x.ToString(), "Tray" & y.ToString(), .Item(1 + y), True)
                    Next
                End With
            Next
            ' Each criterion is added before its properties are read. Because SortCrit is a class,
            ' the list entry is the same object and sees the values. The loop gives js + 1
            ' entries, or none if js is negative.
            SortCriteria.Clear()
            For x = 0 To js
                Dim sc As New SortCrit
                SortCriteria.Add(sc)
                sc.Purpose = GetXMLItem(doc, TypePrefix & "Tray", "SC Purpose-" & x.ToString(), sc.Purpose, True)
                sc.Quant = GetXMLItem(doc, TypePrefix & "Tray", "SC Quantity-" & x.ToString(), sc.Quant, True)
                sc.ReTest = GetXMLItem(doc, TypePrefix & "Tray", "SC Retest-" & x.ToString(), sc.ReTest, True)
            Next
            ' "?" is the constructor's placeholder. When it survives loading, the file name
            ' without extension becomes the description.
            If OperatorDescription = "?" Then
                tdescr = Path.GetFileNameWithoutExtension(TrayFN)
                OperatorDescription = tdescr
            End If
        Catch ex As Exception
            ExceptionHandler("OpenTray", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Scans down from row BarsPerTray - 1 and returns the highest enabled index, or -1 if none is
    ''' enabled. BarList must hold at least BarsPerTray rows.
    ''' </summary>
    Public ReadOnly Property LastBarInTray As Short
        Get
            Dim x As Short = -1
            For i = BarsPerTray - 1 To 0 Step -1
                If BarList.Rows(i)(1) Then
                    x = i
                    Exit For
                End If
            Next
            Return x
        End Get
    End Property
    ''' <summary>
    ''' Unlike LastBarInTray, this scans every row actually in BarList, not BarsPerTray. Returns -1
    ''' when no bar is enabled.
    ''' </summary>
    Public Function FirstBar() As Short
        Dim x As Integer
        For x = 0 To BarList.Rows.Count - 1
            If BarList.Rows(x)(1) Then
                Return x
            End If
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Returns True when a problem is found: a duplicate label, crossed tray ranges, or bars out of
    ''' order. Only the last two show a message.
    ''' </summary>
    Public Function CheckBarList() As Boolean
        Dim x, y As Integer
        Dim sw As Single
        Dim min, max As Single
        Dim checkList As DataTable
        Try
            ' The copy is scratch space. Its rows 0 and 1 are overwritten with each tray column's
            ' minimum and maximum, so the check needs at least two bars.
            checkList = BarList.Copy()
            CheckBarList = False
            For x = 0 To BarList.Rows.Count - 1
                For y = x + 1 To BarList.Rows.Count - 1
                    ' Labels are compared as text, so the integer 1 and the string "1" count as
                    ' duplicates.
                    If BarList.Rows(x)(0).ToString = BarList.Rows(y)(0).ToString Then
                        CheckBarList = True
                    End If
                Next
            Next
            For y = 2 To checkList.Columns.Count - 1
                If IsDBNull(BarList.Rows(0)(y)) Then
                    gUserMSGBox("Please input all bar location before checking for errors", MsgBoxStyle.OkOnly, "Barcont")
                    Exit Function
                End If
                min = CSng(BarList.Rows(0)(y))
                max = min
                For x = 0 To BarList.Rows.Count - 1
                    If CSng(BarList.Rows(x)(y)) < min Then
                        min = BarList.Rows(x)(y)
                    End If
                    If CSng(BarList.Rows(x)(y)) > max Then
                        max = BarList.Rows(x)(y)
                    End If
                Next
                checkList.Rows(0)(y) = min
                checkList.Rows(1)(y) = max
            Next
            ' The tray numbers in the message are column indices, so Tray1 and Tray2 appear as 2
            ' and 3. Two trays that share the same start position, such as both at 0, are always
            ' reported, since neither minimum is strictly lower.
            For x = 2 To checkList.Columns.Count - 1
                For y = x + 1 To checkList.Columns.Count - 1
                    ' A pair of trays passes when tray x's minimum and maximum are both below tray
                    ' y's, or when x's minimum and maximum are both above y's. Any other pair is reported
                    ' as crossed.
                    If ((CSng(checkList.Rows(0)(x)) < CSng(checkList.Rows(0)(y))) And _
                        (CSng(checkList.Rows(1)(x)) < CSng(checkList.Rows(1)(y)))) Then
                    ElseIf ((CSng(checkList.Rows(0)(x)) > CSng(checkList.Rows(0)(y))) And _
                       (CSng(checkList.Rows(1)(x)) > CSng(checkList.Rows(1)(y)))) Then

                    Else
                        gUserMSGBox("Domains Crossed of tray " & x & " and " & y.ToString, MsgBoxStyle.OkOnly, "Barcont")
                        CheckBarList = True
                    End If
                Next
            Next
            ' The holder width defaults to 2000 when no controller object exists. With the
            ' defaults, 3000 - 1000 = 2000 ≤ 2000, so the order check runs.
            sw = 2000
            If Not objCont Is Nothing Then sw = objCont.BarHolderWidth
            If IOTraySelection = 1 And BarStep - SlotWidth <= sw Then
                For y = 2 To BarList.Columns.Count - 1
                    For x = 1 To BarList.Rows.Count - 1
                        ' Each tray's positions must not decrease as the bar index rises. Exit For
                        ' leaves only the row loop, so each tray column reports at most once.
                        If CInt(BarList.Rows(x)(y)) < CInt(BarList.Rows(x - 1)(y)) Then
                            gUserMSGBox("Physical dimensions of your tray and bar holder do not allow you to have bar " & BarList.Rows(x - 1)(0).ToString & _
                                        " before " & BarList.Rows(x)(0).ToString & " in tray " & (y - 1).ToString & ".", MsgBoxStyle.OkOnly, "Barcont")
                            CheckBarList = True
                            Exit For
                        End If
                    Next
                Next
            End If
        Catch ex As Exception
            ExceptionHandler("CheckBarList", ex, ErrModID)
        End Try
    End Function
    ''' <summary>
    ''' Counts the enabled bars from row 0 through barnum, inclusive. It returns 0 when barnum is
    ''' past the last row or negative.
    ''' </summary>
    Public Function CountBarsTo(ByRef barnum As Short) As Short
        Dim x As Short
        CountBarsTo = 0
        If barnum <= BarList.Rows.Count - 1 Then
            For x = 0 To barnum
                If BarList.Rows(x)(1) Then CountBarsTo += 1
            Next
        End If
    End Function

    Public Function CountBarsPerTray() As Short
        Dim i As Short
        CountBarsPerTray = 0
        For i = 0 To BarList.Rows.Count - 1
            If BarList.Rows(i)(1) Then CountBarsPerTray += 1
        Next
    End Function
    ''' <summary>
    ''' Returns an empty string for an index outside the rows, rather than throwing.
    ''' </summary>
    Public Function BarName(ByRef BarInTray As Short) As String
        If BarInTray <= BarList.Rows.Count - 1 And BarInTray >= 0 Then
            Return BarList.Rows(BarInTray)(0).ToString
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' The Static count is kept per instance and recounted only when Changed is True. Until the
    ''' first such call it returns 0, and BarLogRaw calls it without the flag, so callers must
    ''' refresh it after changing enabled flags.
    ''' </summary>
    Public Function EnabledBarsPerTray(Optional ByRef Changed As Boolean = False) As Short
        Static enabledCount As Short
        Dim x As Short
        Dim i As Short
        If Changed Then
            x = 0
            For i = 0 To BarsPerTray - 1
                If BarList.Rows(i)(1) Then x += 1
            Next
            enabledCount = x
        End If
        EnabledBarsPerTray = enabledCount
    End Function

    ''' <summary>
    ''' Gives the zero-based rank among enabled bars, or -1 if none is enabled up to that row. With
    ''' flags True, False, True, an argument of 2 returns 1.
    ''' </summary>
    Public Function EnabledBarCount(ByRef AbsTrayBarNum As Short) As Short
        Dim x As Short = -1
        Dim i As Short
        For i = 0 To AbsTrayBarNum
            If BarList.Rows(i)(1) Then
                x += 1
            End If
        Next
        EnabledBarCount = x
    End Function
    ''' <summary>
    ''' Maps a bar number that runs across trays to a slider-based log index. With LogDisabledBars
    ''' on, bar 23 with 2 sliders gives 46. With it off, and BarsPerTray 20, 5 enabled per tray, and
    ''' bars 0, 2, 3 enabled, bar 23 gives 2 * (1 * 5 + 2) = 14.
    ''' </summary>
    Public Function BarLogRaw(ByRef barnum As Short) As Integer
        If LogDisabledBars Then
            BarLogRaw = barnum * objMotion.TotalSliders
        Else
            Dim barintray As Short
            Dim j As Short
            barintray = barnum Mod BarsPerTray
            j = barnum \ BarsPerTray
            Return objMotion.TotalSliders * (j * EnabledBarsPerTray() + EnabledBarCount(barintray))
        End If
    End Function

    ''' <summary>
    ''' Replaces the caller's table with a new one. Rows 0–3 come from the first four test outcomes
    ''' and rows 4–13 are grade slots. This requires TestOutcomes to hold at least 14 entries.
    ''' </summary>
    Public Sub GetSliderPurposeList(ByRef PurposeListCol As DataTable)
        Dim x As Short
        Try

            PurposeListCol = New DataTable

            PurposeListCol.Columns.Add("V", GetType(PurposeEnum))
            PurposeListCol.Columns.Add("DispV", GetType(String))

            For x = 0 To 3
                With PurposeListCol.Rows.Add()
                    .Item(0) = x
                    If objTester.TestOutcomes(x).CustomLabel Then
                        .Item(1) = objTester.TestOutcomes(x).DefName
                    Else
                        .Item(1) = objTester.TestOutcomes(x).Label
                    End If
                End With
            Next

            GetGradeList()
            If GradeList Is Nothing Then
                For x = 0 To 9
                    With PurposeListCol.Rows.Add()
                        .Item(0) = 4 + x
                        If objTester.TestOutcomes(4 + x).CustomLabel Then
                            .Item(1) = "[" & x + 1 & "] N/A"
                        Else
                            .Item(1) = objTester.TestOutcomes(4 + x).Label
                        End If
                    End With
                Next
            Else
                ' Grade slots up to GradeList's upper bound use the grade name in column 0 when
                ' the outcome has a custom label. The remaining slots up to 9 below show "N/A".
                For x = 0 To GradeList.UpperBound(1)
                    With PurposeListCol.Rows.Add()
                        .Item(0) = 4 + x
                        If objTester.TestOutcomes(4 + x).CustomLabel Then
                            .Item(1) = " [" & x + 1 & "]" & GradeList.value(x, 0)
                        Else
                            .Item(1) = objTester.TestOutcomes(4 + x).Label
                        End If
                    End With
                Next
                For x = GradeList.UpperBound(1) + 1 To 9
                    With PurposeListCol.Rows.Add()
                        .Item(0) = 4 + x
                        If objTester.TestOutcomes(4 + x).CustomLabel Then
                            .Item(1) = "[" & x + 1 & "] N/A"
                        Else
                            .Item(1) = objTester.TestOutcomes(4 + x).Label
                        End If
                    End With
                Next
            End If
        Catch ex As Exception
            ExceptionHandler("GetSliderPurposeList", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Makes the table exactly 2 + NumberOfTrays columns by BarsPerTray rows, and adds or removes
    ''' only at the end. Existing values are kept; only DBNull cells get defaults. Example: with 3
    ''' columns and NumberOfTrays 3, it adds Tray2 and Tray3.
    ''' </summary>
    Sub UpdateBarList()
        Dim x As Short
        Dim y As Short
        Try
            For x = 1 To NumberOfTrays
                If 1 + x >= BarList.Columns.Count Then
                    BarList.Columns.Add("Tray" & x, GetType(Single))
                End If
            Next
            Do While BarList.Columns.Count > 2 + NumberOfTrays
                BarList.Columns.RemoveAt(BarList.Columns.Count - 1)
            Loop
            For x = 0 To BarsPerTray - 1
                If x >= BarList.Rows.Count Then
                    BarList.Rows.Add()
                End If
                With BarList.Rows(x)
                    If IsDBNull(.Item(0)) Then .Item(0) = "Bar " & x + 1
                    If IsDBNull(.Item(1)) Then .Item(1) = True
                    For y = 2 To BarList.Columns.Count - 1
                        If IsDBNull(.Item(y)) Then .Item(y) = 0
                    Next
                End With
            Next
            Do While BarList.Rows.Count > BarsPerTray
                BarList.Rows.RemoveAt(BarList.Rows.Count - 1)
            Loop
        Catch ex As Exception
            ExceptionHandler("UpdateBarList", ex, ErrModID)
        End Try
    End Sub


    ''' <summary>
    ''' These defaults (disabled, 100, retest on) are the fallbacks OpenTray uses when a criterion's
    ''' keys are absent.
    ''' </summary>
    Public Class SortCrit
        Public Property Purpose As PurposeEnum = PurposeEnum.disabled
        Public Property Quant As Short = 100
        Public Property ReTest As Boolean = True
    End Class

End Class
