Imports System.Reflection
Module modMain
    Private Const ErrModID As String = "ModMain: "
    Public Const MILCONV As Double = 25.4
    Public Const SIMPLEMOVETIMEOUT As Short = 10
    Public Const PROGRAMRUNDELAY As Double = 0.1
    Public Const HOST As Integer = 255
    Public Const MAXTIMEOUT As Short = 10
    Public Const FINDHOMETIMEOUT As Short = 60
    Public Const HardwareLogFile As String = "HardwareLog.txt"
    Public Const EEPROMSPEED As Short = 32
    Public Const Manufacturer As String = "Northwind Instruments"
    Public DocPath As String
    Public QST As Quasi97.Application
    Public AppDataPath As String = ""
    Public gAskBox As New FrmMSG '//Form Handler For FrmMsq
    Public gFrmWait As frmWait = New frmWait
    Public gFrmPrint As frmPrintPreview = New frmPrintPreview


    ''' <summary>
    ''' Values are joined with commas and no quoting, so a value that contains a comma splits into
    ''' two columns.
    ''' </summary>
    Public Sub myWriteline(ByVal fn As System.IO.StreamWriter, ByVal ParamArray str() As Object)
        fn.WriteLine(String.Join(",", str))
    End Sub

    Public Sub gShowForm(ByVal frPtr As Form)
        frPtr.Show()
    End Sub


    Public Sub GetAppDataPath()
        ' A missing shared data folder only raises a warning and is not created, but the documents
        ' folder is created when absent.
        AppDataPath = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) + "\Northwind Instruments\BlazerX5"
        If Not IO.Directory.Exists(AppDataPath) Then
            MsgBox("Can not found " & AppDataPath & "", vbCritical)
        End If
        DocPath = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + "\Northwind Instruments\BlazerX5"
        If Not IO.Directory.Exists(DocPath) Then IO.Directory.CreateDirectory(DocPath)
    End Sub

    ''' <summary>
    ''' EEPROM_ID is the list index and links each EEItem row to its EEPROM row. An empty list still
    ''' prints the header.
    ''' </summary>
    Public Sub PrintEEPROM(ByVal cont As clsController, ByRef colee As List(Of EEPROM), ByVal Preview As Boolean, ByVal pageNum As Short)
        Dim ds As New DataSet
        Try
            ds.DataSetName = "Report"

            ds.ReadXml(AppDataPath + "\Reporting\EEReport.xsd")

            'Report Header
            Dim dr As DataRow = ds.Tables.Item("Report").Rows.Add()
            ' The header reads from cont.EEList(0), so the controller must have at least one
            ' EEPROM entry.
            dr("TesterModel") = cont.EEList(0).EEGetField(20)
            dr("CreationDate") = Now
            dr("TesterSN") = cont.EEList(0).EEGetField(3)
            dr("Report_id") = 0

            Dim n As Int32 = colee.Count - 1
            For i As Int32 = 0 To n
                Dim drEE As DataRow = ds.Tables.Item("EEPROM").Rows.Add()
                drEE("ID") = colee.Item(i).ID
                drEE("EEPROM_ID") = i
                drEE("Report_id") = 0
                Dim rowsEE As DataRowCollection = colee.Item(i).EEImg.Rows
                Dim c As Int32 = rowsEE.Count - 1
                For j As Int32 = 0 To c
                    Dim drEEItem As DataRow = ds.Tables.Item("EEItem").Rows.Add()
                    drEEItem("EEPROM_ID") = i
                    Dim drEI As DataRow = rowsEE.Item(j)
                    ' Each image row is taken as column 0 field, column 1 written value and column
                    ' 2 read value.
                    drEEItem("Field") = drEI.Item(0)
                    drEEItem("Write") = drEI.Item(1)
                    drEEItem("Read") = drEI.Item(2)
                Next
            Next

            ' The shared form is recreated if it was disposed, because the report cannot be shown
            ' on a disposed form.
            If gFrmPrint Is Nothing OrElse gFrmPrint.IsDisposed Then
                gFrmPrint = New frmPrintPreview
            End If
            ' The report is prepared before ShowDialog so the preview opens already filled.
            ' Printing opens no dialog.
            gFrmPrint.ShowReport(AppDataPath + "\Reporting\EEReport.frx", ds, Preview, pageNum)
            If Preview = True Then
                gFrmPrint.ShowDialog()
            End If

        Catch ex As Exception
            ExceptionHandler("PrintEEPROM ", ex, ErrModID)
        End Try
    End Sub


    Public Sub BarContErrorHandler(ByVal errorCode As Int32, ByRef SupressHardwareErrors As Boolean, Optional ByVal resourceID As Short = Nothing, Optional ByRef commandID As Short = Nothing)
        '  '
        '  ' This sub handles the not so pretty message display when
        '  ' the hardware has a problem. We found that keeping it all
        '  ' in one place in this code was helpful. In the future we
        '  ' may be slightly more pretty and put the dialog box into
        '  '  an object.
        '  '
        Static HighTravelDisplayed As Boolean
        ' This check comes before the latch below, so suppressed errors never set it.
        If SupressHardwareErrors = True Then Exit Sub '

        Dim modid As Short
        Dim Errlen As Int32
        Dim ErrDescpt As String

        If (IsNothing(commandID) = True) Or (commandID = 0) Then
            modid = 0
        Else
            modid = 3
        End If

        ' The static latch is set by error -70012. That error is shown once, and later repeats of
        ' it are dropped for the rest of the session.
        If HighTravelDisplayed = True And errorCode = -70012 Then Exit Sub
        If errorCode = -70012 Then
            HighTravelDisplayed = True
        End If
        '
        ' Get description first time. So we can the exact length
        '
        Errlen = 0
        ErrDescpt = ""
        ' The first call passes an empty buffer to get the needed length. The second call passes a
        ' buffer one character longer so the text fits.
        FLEXMOTN.flex_get_error_description(modid, errorCode, commandID, resourceID, ErrDescpt, Errlen)
        '
        ' Add some more to the length. This way it will pass again
        '
        Errlen = Errlen + 1
        ErrDescpt = Space(Errlen)
        FLEXMOTN.flex_get_error_description(modid, errorCode, commandID, resourceID, ErrDescpt, Errlen)

        If ErrDescpt <> "" Then
            ' The button the operator picks is discarded. Cancel is the default button.
            MsgBox(ErrDescpt, MsgBoxStyle.Critical + MsgBoxStyle.OkCancel + MsgBoxStyle.DefaultButton2, "Error")
        End If

    End Sub


    ''' <summary>
    ''' Both bounds are inclusive, e.g. 10 passes for min 0 and max 10.
    ''' </summary>
    Public Function Validate(ByVal data As Double, ByVal min As Double, ByVal max As Double, Optional ByVal resol As Double = 1) As Boolean '
        Validate = False
        If (data >= min) And (data <= max) Then Validate = True '
    End Function


    Public Function FormatPos(ByVal pos As Single) As String
        ' Rounds to a whole number, e.g. 12.6 gives "13".
        FormatPos = pos.ToString("F0")
    End Function


    Public Function CalcCRC(ByRef buf As String, ByRef cnt As Short, ByRef r As Integer) As Integer
        Dim j, i As Integer
        Dim c As Short

        ' buf is ByRef, so the caller's string also loses its spaces. The running value r is both
        ' seed and result.
        StripCharFromString(buf, " ")

        For i = 0 To buf.Length - 1 '
            c = Asc(buf.Chars(i)) '
            For j = 0 To 7 '
                ' A nonzero Integer converts to True, so this compares the low bits of the
                ' character and the register.
                If (c And 1) Xor (r And 1) Then
                    r = (r >> 1) Xor &HEDB '

                Else
                    r = r >> 1
                End If
                c = c >> 1
            Next
        Next
        CalcCRC = r
    End Function

    Public Function PosToLowest(ByVal mask As Int32) As Integer
        '
        ' Finds the lowest bit set
        '
        Dim b, i As Integer
        ' Counts up from bit 0, e.g. mask &H18 gives 3. A mask of 0 never meets a set bit.
        i = 0
        b = 1
        While (b And mask) = 0
            i = i + 1
            b = b << 1
        End While
        PosToLowest = i
    End Function

    Public Function PosToHighest(ByRef mask As Int32) As Integer
        '
        ' Finds the highest bit set
        '
        Dim b, i As Integer
        ' Only 16 bits supported, so be sure not to return dimension error.
        If mask <= 0 Or mask > &HFFFF Then
            ' Out of range masks return 0, which is the same result as mask 1.
            PosToHighest = 0
            Exit Function
        End If

        ' Counts down from bit 15, e.g. mask &H18 gives 4.
        i = 15
        b = &H8000
        While (b And mask) = 0 '
            i = i - 1
            b = b >> 1
        End While
        PosToHighest = i
    End Function

    Public Sub StripCharFromString(ByRef str1 As String, ByRef stripchar As String)
        Dim i As Integer
        Dim Temp As String
        Temp = ""
        ' Only the first character of stripchar is used, and the caller's stripchar is shortened
        ' to it.
        If Len(stripchar) > 1 Then stripchar = Left(stripchar, 1)
        For i = 1 To Len(str1)
            If Mid(str1, i, 1) <> stripchar Then
                Temp = Temp + Mid(str1, i, 1)
            End If
        Next
        str1 = Temp
    End Sub

    Public Function AskBox(ByRef Prompt As String) As MsgBoxResult
        '
        ' Display a question on the also unbeautiful FrmMsg in the
        ' measure SBox. Also only return when user replys.
        '

        Try
            With gAskBox
                .lblMSG.Text = Prompt
                ' The wait keeps handling window messages, so other handlers can run before the
                ' answer comes back.
                gShowForm(gAskBox)
                While .Visible = True
                    Application.DoEvents()
                    ' Here we essentially "Waits" for the form to be unloaded. This is a non-blocking wait.
                End While
                .lblMSG.Text = ""
                AskBox = .FormRetValue
            End With

        Catch ex As Exception
            ExceptionHandler("AskBox", ex, ErrModID)
            ' An error is treated as Cancel so callers never go ahead on a failed prompt.
            AskBox = MsgBoxResult.Cancel '
        End Try
    End Function

    Public Function AxisIDString(ByVal axisID As Short) As String
        Select Case axisID
            Case 1
                AxisIDString = "X"
            Case 2
                AxisIDString = "Y"
            Case 3
                AxisIDString = "Z"
            Case 4
                AxisIDString = "W"
            Case Else
                AxisIDString = ""
        End Select
    End Function

    Public Function GetFabRev(ByVal fld As String) As String
        Dim s As String

        ' fld is ByVal, so the caller's string is not changed. For "AB-12" this returns "AB".
        s = ParseNext(fld, "-")
        GetFabRev = s
    End Function

    Public Function ParseNext(ByRef sLine As String, ByRef sDelim As String) As String
        ' parses string until the next instance of 
        ' the delimiter
        Dim pos As Integer
        Dim sFirst As String
        Dim sTail As String
        Dim noquotes As String


        ' Only the first character of the delimiter counts, and an empty delimiter means a space.
        If sDelim = "" Then
            noquotes = " "
        Else : noquotes = Left(sDelim, 1)
        End If
        pos = InStr(sLine, noquotes)

        ' If it finds the delimiter than everything up to and including
        ' it will be the first item. Chomp everything off and return it.
        If pos <> 0 Then
            sFirst = Left$(sLine, pos - 1)

            sTail = Right$(sLine, Len(sLine) - pos)
        Else
            ' if no match, then there is only one item, so return
            ' entire string
            sFirst = sLine
            sTail = ""
        End If

        ' For "AB-12-C" with "-" this returns "AB" and leaves "12-C" in sLine. With no delimiter
        ' the whole line is returned and sLine becomes empty.
        sLine = sTail
        ParseNext = sFirst
    End Function

    Public Function FormatEENum(ByVal number As Double, Optional ByRef FieldSize As Short = 8) As String
        Dim tmpstr As String
        Dim decplaces As Single
        Dim intplaces As Decimal

        intplaces = Int(Math.Abs(number))
        decplaces = Math.Abs(number) - intplaces * 1.0!

        If number < 0 Then
            tmpstr = "-"
        Else
            tmpstr = ""
        End If

        ' The integer part is cut to FieldSize characters, and the fraction gets whatever space is
        ' left.
        If intplaces <> 0 Then tmpstr = tmpstr & Left(CStr(intplaces), FieldSize)


        If FieldSize - Len(tmpstr) > 0 And decplaces <> 0 Then
            ' Example: -3.25 with FieldSize 8 gives "-" plus 3.25 in mask "#.00000", which is "-3.25000". The number
            ' is rounded whole, so 99.9999998 carries into "100.00000" and is cut to the field: "100.0000".
            tmpstr = Left(IIf(number < 0, "-", "") & Format(Math.Abs(number), "#" & Left(".0000000000", FieldSize - Len(tmpstr))), FieldSize)
        End If

        '
        ' Don't let it return null string.
        '
        If tmpstr = "" Then tmpstr = CStr(0)
        FormatEENum = tmpstr
    End Function

    Public Sub ExceptionHandler(ByVal FuncName As String, ByVal ex As Exception, ByVal ErrSource As String)
        Dim s As String
        s = "[" & FuncName & "] " & ex.Message & vbCr & ex.StackTrace & vbCr
        ' The error source is used as the title and the stack trace is included for the operator.
        MyMesgBox(s, MsgBoxStyle.OkOnly, ErrSource)
    End Sub
    Function CLogic(ByVal c As Boolean) As Short

        If c Then
            ' Returns 1 for True, unlike CShort(True), which gives -1.
            CLogic = 1
        Else
            CLogic = 0
        End If
    End Function

    Public Function MyMesgBox(ByRef Prompt As String, Optional ByRef style As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional ByRef title As String = "SweepApp") As MsgBoxResult
        ' When the host application is attached, its message box is used so the dialog follows the
        ' host.
        If QST Is Nothing Then
            MyMesgBox = MsgBox(Prompt, style, title)
        Else
            MyMesgBox = QST.UserMsgBox(Prompt, style, title, 0)
        End If

    End Function


    Public Sub DGVRebind(ByRef dgv As DataGridView)
        ' Does a simple rebind.
        Dim ds As Object
        ds = dgv.DataSource
        ' Clearing and reassigning the same source makes the grid rebuild its rows and columns
        ' from it.
        dgv.DataSource = Nothing
        dgv.DataSource = ds
        dgv.Refresh()
    End Sub

    Public Sub DoubleBufferedDGV(ByRef dgv As DataGridView, ByVal setting As Boolean)
        ' DoubleBuffered is protected on the control, so it can only be set through reflection
        ' with NonPublic.
        dgv.[GetType]().GetProperty("DoubleBuffered", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(dgv, setting, Nothing)
    End Sub

End Module
