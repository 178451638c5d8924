' Keeps an in-memory image of a serial EEPROM as a table of 8-character fields, each row holding a
' label, a value to write and the value last read. EESend backs the write values up to a shared
' XML file and then clocks every field out over the DigIO serial lines. Before sending, EESetCRC
' pads each value and stores a CRC of the image in the row at CRCField. EEReceive clocks the
' fields back into the read column, and EECRCValidate checks them against that stored CRC and sets
' Initialized. The write column can be saved to a per-ID XML file, which loads back into the read
' column, with older .DAT files converted on load. Rows must be added with AddItem, and DigIO, the
' bit numbers and CSBit set, before any hardware call.
Option Strict Off
Option Explicit On


Imports System.IO
Imports Quasi97

<System.Runtime.InteropServices.ComVisible(True)> <System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> Public Class EEPROM

    ''' <summary>
    ''' Command bytes sent as the first 8 bits of a chip-select cycle; only EEWREN, EEWRITE and
    ''' EEREAD are sent by this class.
    ''' </summary>
    Enum EEOPCODES
        EEWREN = &H6S  'write Enable
        EEWRDI = &H4S  'write disable
        EERDSR = &H5S  'read status
        EEWRSR = &H1S  'write STATUS
        EEREAD = &H3S  'read data
        EEWRITE = &H2S  'write data
        EEWRHIADDR = &HAS  'write high ADDRESS BIT byte 256 address
        EERDHIADDR = &HBS  'read high ADDRESS BIT byte 256 address
    End Enum
    ' EEPROM array holds what is to be written to EEPROM and what was last read from EEPROM
    Public EEImg As New DataTable
    ''' <summary>
    ''' Value left in Initialized by EECRCValidate after each chip read.
    ''' </summary>
    Enum eeInit As Short
        EEINITSUCCESS = 1
        EEINITFAILED = 2
    End Enum

    Const ErrModID As String = "clsEEPROM: "
    Const EEFIELDWIDTH As Short = 8
    Const EEDEPTH As Short = 256

    ''' <summary>
    ''' Number of 8-byte fields EEReceive reads at most and that EEErase pads the image to; 32
    ''' fields cover 256 bytes.
    ''' </summary>
    Public MaxFields As Short = 32
    Public HiADDR As Short '   inadvertedely left shifts a 0 into the sign bit of many byte
    Public bigEEPROM As Boolean '   defines large or small byte EEPROM

    '   Shared Bus handling
    Public DigIO As clsDigIO
    Private mvarCSBitHigh As Integer '  Chip select is active high
    Private mvarCSBitLow As Integer '  Chip select is active low
    ''' <summary>
    ''' Bits of register 34 used as chip select; mvarCSBitHigh is written to assert it and
    ''' mvarCSBitLow to release it.
    ''' </summary>
    Private mvarCSBitMask As Integer
    Public InvertSDEN As Boolean ' Used to manipulate HDW output for NOT SDEN

    Const oldExt As String = ".DAT"
    Const newExt As String = ".xml"
    Private _CRCField As Short
    Private _SOBit As Short
    Private _SIBit As Short
    Private _SCKBit As Short
    Private _EEAddr As Short
    Private _ID As String
    Private _Initialized As eeInit

    ''' <summary>
    ''' Row index of the field holding the CRC text; that row is left out of the CRC and must exist
    ''' before EESend or EEReceive.
    ''' </summary>
    Property CRCField() As Short
        Get
            CRCField = _CRCField
        End Get
        Set(ByVal Value As Short)
            _CRCField = Value
        End Set
    End Property
    ''' <summary>
    ''' The assert and release values are chosen from InvertSDEN at the moment of assignment, so
    ''' InvertSDEN must be set first; with InvertSDEN True, asserting writes 0 and releasing writes
    ''' the mask.
    ''' </summary>
    Property CSBit() As Integer
        Get
            CSBit = mvarCSBitMask
        End Get
        Set(ByVal Value As Integer)
            If InvertSDEN Then
                mvarCSBitHigh = 0
                mvarCSBitLow = Value
            Else
                mvarCSBitHigh = Value
                mvarCSBitLow = 0
            End If
            mvarCSBitMask = Value
        End Set
    End Property
    Property SOBit() As Short
        Get
            SOBit = _SOBit
        End Get
        Set(ByVal Value As Short)
            _SOBit = Value
        End Set
    End Property
    Property SIBit() As Short
        Get
            SIBit = _SIBit
        End Get
        Set(ByVal Value As Short)
            _SIBit = Value
        End Set
    End Property
    Property SCKBit() As Short
        Get
            SCKBit = _SCKBit
        End Get
        Set(ByVal Value As Short)
            _SCKBit = Value
        End Set
    End Property
    Property EEAddr() As Short
        Get
            EEAddr = _EEAddr
        End Get
        Set(ByVal Value As Short)
            _EEAddr = Value
        End Set
    End Property
    Property ID() As String
        Get
            ID = _ID
        End Get
        Set(ByVal Value As String)
            _ID = Value
        End Set
    End Property
    Property Initialized() As eeInit
        Get
            Initialized = _Initialized
        End Get
        Set(ByVal Value As eeInit)
            _Initialized = Value
        End Set
    End Property

    '   Read data from EEPROM image to File
    Public Sub EERead_FromFile()
        Dim filename As String
        Dim _ID As String = ID
        Dim i As Short
        ' Strips spaces, slashes and brackets from the ID to form the file name; every file method
        ' repeats this so they agree on the name.
        For Each s As String In {" ", "/", "\", "[", "]"}
            StripCharFromString(_ID, s)
        Next
        filename = AppDataPath & "\EEPROMS\" & _ID
        Try

            'Convert old to XML config
            If File.Exists(filename & newExt) Then
                ' The XML file takes priority, and its values go into the Read column, so they are
                ' handled like a chip read.
                Dim dsSettings As New DataSet
                dsSettings.ReadXml(filename & newExt)
                ' Single quotes in the ID are doubled so the filter expression stays valid; only
                ' the first matching Section row is used.
                Dim sectionRow As DataRow() = dsSettings.Tables("Section").Select("Name='" & _ID.Replace("'", "''") & "'")
                If sectionRow.Length > 0 Then
                    Dim settingRows As DataRow() = dsSettings.Tables("Setting").Select("Section_Id='" & sectionRow(0)("Section_Id").ToString() & "'")
                    For Each rec In settingRows

                        ' Each setting's Name is the row index written by EEWrite_ToFile; indices
                        ' beyond the image are skipped, while a non-numeric name throws and ends
                        ' the load in the handler.
                        i = Short.Parse(rec("Name").ToString())
                        If i < EEImg.Rows.Count Then
                            EEImg.Rows(i).Item(2) = rec("Value")
                        End If
                    Next
                End If
            ElseIf File.Exists(filename & oldExt) Then
                ' Legacy format: one value per line, applied to rows in order until the file or
                ' the image runs out.
                Using sr As New StreamReader(filename & oldExt)
                    i = 0
                    Do While Not sr.EndOfStream And i < EEImg.Rows.Count
                        EEImg.Rows(i).Item(2) = sr.ReadLine
                        i += 1
                    Loop
                End Using
                ' Rewrites the legacy data as XML under the same name and deletes the .DAT file,
                ' so later loads take the XML branch.
                Dim dsLegacy = ADOUtils.initXMLDataSet()
                For i = 0 To EEImg.Rows.Count - 1 Step 1
                    ADOUtils.SetXMLitem(dsLegacy, _ID, i.ToString, EEImg.Rows(i).Item(2).ToString, EEImg.Rows(i).Item(0).ToString)
                Next
                dsLegacy.WriteXml(filename & newExt)
                File.Delete(filename & oldExt)
            End If


        Catch ex As Exception
            ExceptionHandler("EERead_FromFile", ex, ErrModID)
        End Try

    End Sub

    '   Write data from EEPROM image to File
    Public Sub EEWrite_ToFile()
        Dim _ID As String = ID
        For Each s As String In {" ", "/", "\", "[", "]"}
            StripCharFromString(_ID, s)
        Next
        If Not System.IO.Directory.Exists(AppDataPath & "\EEPROMS") Then
            System.IO.Directory.CreateDirectory(AppDataPath & "\EEPROMS")
        End If
        Try
            Dim filename As String
            filename = AppDataPath & "\EEPROMS\" & _ID & newExt
            Dim i As Short


            'New Xml
            Dim dsSettings = ADOUtils.initXMLDataSet()

            ' Saves the Write column keyed by row index with the label alongside, replacing any
            ' earlier file.
            For i = 0 To EEImg.Rows.Count - 1 Step 1
                ADOUtils.SetXMLitem(dsSettings, _ID, i.ToString, EEImg.Rows(i).Item(1).ToString, EEImg.Rows(i).Item(0).ToString)
            Next
            dsSettings.WriteXml(filename)

        Catch ex As Exception
            ExceptionHandler("EEWrite_ToFile ", ex, ErrModID)
        End Try

    End Sub

    '   Write data from EEPROM image to backup File
    Public Sub BackUPEEPROM()
        Dim _ID As String = ID
        Dim i As Short
        Try
            For Each s As String In {" ", "/", "\", "[", "]"}
                StripCharFromString(_ID, s)
            Next

            If Not System.IO.Directory.Exists(AppDataPath & "\EEPROMS") Then
                System.IO.Directory.CreateDirectory(AppDataPath & "\EEPROMS")
            End If
            Dim filename As String
            ' One backup file shared by every EEPROM object; its existing contents are loaded
            ' first so other IDs' sections are kept.
            filename = AppDataPath & "\EEPROMS\AllBlazer.xml"
            Dim dsSettings As DataSet
            If System.IO.File.Exists(filename) Then
                dsSettings = New DataSet()
                dsSettings.ReadXml(filename, XmlReadMode.Auto)
            Else
                dsSettings = ADOUtils.initXMLDataSet()
            End If

            For i = 0 To EEImg.Rows.Count - 1 Step 1
                ' Unlike EEWrite_ToFile, entries here are keyed by field label rather than by row
                ' index.
                ADOUtils.SetXMLitem(dsSettings, _ID, EEImg.Rows(i).Item(0).ToString, EEImg.Rows(i).Item(1).ToString)
            Next
            dsSettings.WriteXml(filename)
        Catch ex As Exception
            ExceptionHandler("BackUPEEPROM", ex, ErrModID)
        End Try

    End Sub
    ''' <summary>
    ''' Fills only the Read column; EEImageCopyReadToWrite is needed to make the restored values the
    ''' ones written.
    ''' </summary>
    Public Sub RestoreEEPROM()
        EERead_FromFile()
    End Sub

    ''' <summary>
    ''' Read starts as -1, which matches neither blank pattern, so a field never read is not treated
    ''' as erased.
    ''' </summary>
    Public Sub AddItem(ByVal name As String, ByVal Defvalue As String)

        Try
            With EEImg.Rows.Add
                .Item(0) = name
                .Item(1) = Defvalue
                .Item(2) = -1
            End With

        Catch ex As Exception
            ExceptionHandler("AddItem", ex, ErrModID)
        End Try

    End Sub

    ''' <summary>
    ''' The backup records the Write values as they stand, before EESetCRC pads them and updates the
    ''' CRC field.
    ''' </summary>
    Public Sub EESend()
        BackUPEEPROM()
        EESendUSBHdw()
    End Sub

    ''' <summary>
    ''' charnum is 1-based; positions past the Write value's length give a space, e.g. Write "AB"
    ''' with charnum 3 returns 32.
    ''' </summary>
    Public Function GetCharMy(ByVal fieldnum As Short, ByVal charnum As Short) As Byte
        charnum = charnum - 1
        If charnum < Len(EEImg.Rows(fieldnum).Item(1)) Then
            GetCharMy = Asc(EEImg.Rows(fieldnum).Item(1).ToString.Chars(charnum))
        Else
            GetCharMy = Asc(" ")
        End If
    End Function


    '   Output data and clocking from EEPROM image
    Public Sub EESendUSBHdw()
        Dim ByteBuf(79) As Short
        Dim i, fieldIdx, ByteIdx, curEEsize As Short
        Dim testByte As Short
        Dim EEpromBuf(7) As Short
        Dim BitBuf(63) As Byte

        Try
            ' Pads every Write value to 8 characters and refreshes the CRC row before anything is
            ' sent.
            EESetCRC()
            ByteIdx = 0


            ' Puts EEAddr into the bits under mask 15 of register 34 for the whole transfer; the
            ' same bits are cleared to 0 at the end.
            DigIO.SetRegBits(34, 15, EEAddr)

            For fieldIdx = 0 To EEImg.Rows.Count - 1
                'send 8 bytes in a field
                DigIO.SetRegBits(34, mvarCSBitMask, mvarCSBitHigh)
                ' Each field gets its own write-enable command in a separate chip-select cycle
                ' before the WRITE command.
                DigIO.SerialWrite(SIBit, SCKBit, 8, EEOPCODES.EEWREN)
                DigIO.SetRegBits(34, mvarCSBitMask, mvarCSBitLow)

                'send address of this field
                DigIO.SetRegBits(34, mvarCSBitMask, mvarCSBitHigh)
                DigIO.SerialWrite(SIBit, SCKBit, 8, EEOPCODES.EEWRITE)

                ' The address is the field's byte offset: field 3 is at 24, sent as 8 bits, or as
                ' 16 bits 256*HiADDR+24 when bigEEPROM is set.
                If bigEEPROM Then
                    DigIO.SerialWrite(SIBit, SCKBit, 16, (256 * HiADDR) + ByteIdx)
                Else
                    DigIO.SerialWrite(SIBit, SCKBit, 8, ByteIdx)
                End If


                'load array with field and fill to 8 characters
                For i = 1 To 8
                    For testByte = 0 To 7
                        ' Unpacks each character MSB first into 64 one-bit entries: "A" (65,
                        ' binary 01000001) becomes 0,1,0,0,0,0,0,1.
                        BitBuf((i - 1) * 8 + testByte) = IIf((1 << (7 - testByte)) And GetCharMy(fieldIdx, i), 1, 0)
                    Next
                Next
                DigIO.UsbIO.SerialWriteBuffer(BitBuf)
                '   Disable EEPROM by pulling SDI low
                DigIO.SetRegBits(34, mvarCSBitMask, mvarCSBitLow)
                ' Waits 10 ms after releasing chip select before the next field's commands.
                System.Threading.Thread.Sleep(10)
                ByteIdx += 8 '  point to first byte in next field
                curEEsize += 8 '  Count up size of data sent
            Next
            DigIO.SetRegBits(34, 15, 0)
        Catch ex As Exception
            ExceptionHandler("EESend", ex, ErrModID)
        End Try

    End Sub

    ''' <summary>
    ''' With eepromfromfile set, the Read column is filled from the saved file instead of the chip.
    ''' </summary>
    Public Sub EEReceive(Optional ByVal eepromfromfile As Boolean = False)
        If eepromfromfile Then
            EERead_FromFile()
            Return
        End If
        Dim BuffStartAddress As Short
        Dim fieldIdx, ByteIdx As Short
        Dim bytenum As Short
        Try
            Dim testByte, curbyte As Short
            Dim theField As String
            Dim BitBuf(63) As Byte
            Dim EEpromBuf(16) As Short
            Dim lastStartFieldIDX = -1
            Dim destPos As Integer

            DigIO.SetRegBits(34, 15, EEAddr)

            ' Chip select is released then asserted so the READ command starts a fresh cycle.
            DigIO.SetRegBits(34, mvarCSBitMask, mvarCSBitLow)
            DigIO.SetRegBits(34, mvarCSBitMask, mvarCSBitHigh)
            DigIO.SerialWrite(SIBit, SCKBit, 8, EEOPCODES.EEREAD)

            'load buffer with page high addess
            ByteIdx = 0
            ' ByteIdx is 0 here, so the low byte of BuffStartAddress is 0 and the loop below runs
            ' at most MaxFields times.
            BuffStartAddress = (256 * HiADDR) + ByteIdx

            If bigEEPROM Then
                DigIO.SerialWrite(SIBit, SCKBit, 16, (256 * HiADDR) + ByteIdx)
            Else
                DigIO.SerialWrite(SIBit, SCKBit, 8, ByteIdx)

            End If
            destPos = 0

            ' Rows labelled with "[" were added by an earlier read, so the index ends just before
            ' the first of them, or at the last row if there are none.
            For lastStartFieldIDX = 0 To EEImg.Rows.Count - 1
                If EEImg.Rows(lastStartFieldIDX)(0).ToString.StartsWith("[") Then
                    Exit For
                End If
            Next
            lastStartFieldIDX = lastStartFieldIDX - 1

            ' Only one READ command and start address are sent; each pass clocks the next 64 bits
            ' without re-addressing.
            For fieldIdx = 0 To Me.MaxFields - (BuffStartAddress And &HFF%) \ 8 - 1
                ByteIdx = fieldIdx * 8 '  ByteIdx= address
                theField = ""
                ' Lets the UI process events during a long read when KeepUserBusyFlag is set.
                If DigIO.KeepUserBusyFlag Then
                    System.Windows.Forms.Application.DoEvents()
                End If
                '   Read one field at a time
                DigIO.UsbIO.SerialReadBuffer(BitBuf)

                For bytenum = 0 To 7
                    curbyte = 0
                    For testByte = 0 To 7
                        ' Rebuilds each byte MSB first, the reverse of the packing in
                        ' EESendUSBHdw.
                        If BitBuf(bytenum * 8 + testByte) Then
                            curbyte = curbyte Or (1 << (7 - testByte And 15))
                        End If
                    Next
                    theField = theField & Chr(curbyte)
                Next
                ' And binds tighter than Or: defined fields are always stored, and past them
                ' reading continues only while a field is neither all 0 nor all 255 bytes; the
                ' first blank extra field ends the read.
                If fieldIdx <= lastStartFieldIDX Or theField <> STRING0 And theField <> STRING255 Then
                    If fieldIdx >= EEImg.Rows.Count Then
                        Dim row As DataRow
                        row = EEImg.Rows.Add
                        ' Extra fields found on the chip get a bracketed label such as "[12]",
                        ' which later marks them for EEErase and the next EEReceive.
                        row(0) = "[" & fieldIdx & "]"
                        row(2) = theField
                    Else
                        EEImg.Rows(fieldIdx).Item(2) = theField
                    End If
                Else
                    Exit For
                End If
            Next

            DigIO.SetRegBits(34, mvarCSBitMask, mvarCSBitLow)

            DigIO.SetRegBits(34, 15, 0)
            EECRCValidate()

        Catch ex As Exception
            ExceptionHandler("EEReceive", ex, ErrModID)
        End Try

    End Sub

    ''' <summary>
    ''' Column order matters: the rest of the class reaches label, write and read values by
    ''' positions 0, 1 and 2.
    ''' </summary>
    Public Sub New()
        With EEImg.Columns
            .Clear()
            .Add("Field", GetType(System.String))
            .Add("Write", GetType(System.String))
            .Add("Read", GetType(System.String))
        End With

    End Sub

    'Verifies EEPROM image CRC
    Private Function EECRCValidate() As Boolean
        Dim t As String
        Dim j As Short
        Dim ImageString As String = ""
        Dim ImageCRC As Integer
        Dim PresetCRC As Integer

        ' For a blank CRC field the image counts as valid only if row 0's first read character
        ' lies above space and below 127.
        EECRCValidate = False '   Initialize to not initiated
        '   CRC field is all 1's (not initialized)
        If EEImg.Rows(CRCField).Item(2).ToString = STRING255 Or EEImg.Rows(CRCField).Item(2).ToString = STRING0 Then
            '   if first character is a space then it is initialized
            If Asc(Left(EEImg.Rows(0).Item(2), 1)) > Asc(" ") And Asc(Left(EEImg.Rows(0).Item(2), 1)) < Asc(Chr(127)) Then
                EECRCValidate = True
            End If
        Else ' normal case where some field is initialized
            ' Same preset as EESetCRC; the data is the trimmed Read values of every field except
            ' the CRC row and all-255 fields.
            PresetCRC = &HFFF
            For j = 0 To EEImg.Rows.Count - 1
                If j <> CRCField And EEGetReadField(j) <> STRING255 Then '  Will the EE have not been initialized
                    ImageString = ImageString & EEGetReadField(j)
                End If
            Next
            ImageCRC = CalcCRC(ImageString, Len(ImageString), PresetCRC)
            t = EEImg.Rows(CRCField).Item(2).ToString
            ' The CRC row holds the number as text (Str adds a leading space); a non-numeric value
            ' fails validation.
            If IsNumeric(t) Then
                If Int32.Parse(t) = ImageCRC Then
                    EECRCValidate = True
                End If
            End If

        End If
        If EECRCValidate Then
            Initialized = eeInit.EEINITSUCCESS
        Else
            Initialized = eeInit.EEINITFAILED

        End If

    End Function

    ''' <summary>
    ''' A bad index, above the row count or negative, ends in ExceptionHandler and returns an empty
    ''' string; results are trimmed.
    ''' </summary>
    Public Function EEGetField(ByRef idx As Short) As String

        Try
            If idx > EEImg.Rows.Count - 1 Then
                Throw New Exception("Invalid EE Field Idx: " & idx)
            Else
                EEGetField = Trim(EEImg.Rows(idx).Item(1))
            End If

        Catch Ex As Exception
            ExceptionHandler("EEGetField", Ex, ErrModID)
            EEGetField = ""
        End Try

    End Function
    '   Updates complete read image with write image
    Public Sub EEImageCopyReadToWrite()
        Try
            ' Rows whose read value is all 255 bytes keep their Write value.
            For i As Short = 0 To EEImg.Rows.Count - 1
                If EEImg.Rows(i).Item(2).ToString <> STRING255 Then
                    EEImg.Rows(i).Item(1) = EEImg.Rows(i).Item(2)
                End If
            Next

        Catch Ex As Exception
            ExceptionHandler("EEImageCopyReadToWrite", Ex, ErrModID)
        End Try

    End Sub

    Private Sub EESetCRC()
        Dim ImageData As String = ""      'Data over which CRC is calculated
        Dim ImageCRC As Integer   'Calculated CRC
        Dim StartCRC As Integer         'Initial CRC value
        Dim ch As String

        ' Values longer than 8 characters are cut to 8 and shorter ones padded, e.g. "AB" becomes
        ' "AB" plus six spaces.
        For i As Short = 0 To EEImg.Rows.Count - 1
            ch = ""
            For byteindex As Short = 1 To EEFIELDWIDTH
                'Pack field with blanks to 8 bytes if shorter
                If byteindex <= Len(EEImg.Rows(i).Item(1)) Then
                    ch = ch & Mid(EEImg.Rows(i).Item(1), byteindex, 1)
                Else
                    ch = ch & " "
                End If
            Next
            EEImg.Rows(i).Item(1) = ch
        Next
        'Calculate Image CRC Field
        StartCRC = &HFFF

        ' The CRC covers the padded Write values of every row except CRCField, joined in row
        ' order.
        For i As Short = 0 To EEImg.Rows.Count - 1
            'Is Field numeric? If yes then convert to string
            If IsNumeric(EEImg.Rows(i).Item(1)) Then
                EEImg.Rows(i).Item(1) = CStr(EEImg.Rows(i).Item(1))
            End If
            If i <> CRCField Then
                ImageData = ImageData & EEImg.Rows(i).Item(1)
            End If

        Next
        'Return calculated CRC value as INTEGER (2 bytes) in Imagecrc
        ImageCRC = CalcCRC(ImageData, Len(ImageData), StartCRC)
        'convert number to string
        If Not noCRC Then
            ' With noCRC set, as during EEErase, the CRC row keeps its current Write value.
            EEImg.Rows(CRCField).Item(1) = Str(ImageCRC)
        End If


    End Sub
    ''' <summary>
    ''' Case-insensitive match on the label; the first match wins and -1 means none.
    ''' </summary>
    Public Function FieldIDX(ByVal fldName As String) As Short
        fldName = fldName.ToUpper
        For i As Integer = 0 To EEImg.Rows.Count - 1
            If EEImg.Rows(i)(0).ToString.ToUpper = fldName Then
                Return i
            End If
        Next
        Return -1
    End Function
    ''' <summary>
    ''' The getter returns "not found" for a bad index, but the setter does no range check.
    ''' </summary>
    Default Property EEFieldLabel(ByVal idx As Short) As String
        Get
            If idx < 0 Or idx >= EEImg.Rows.Count Then
                Return "not found"
            End If
            Return EEImg.Rows(idx).Item(0).ToString
        End Get
        Set(ByVal value As String)
            EEImg.Rows(idx).Item(0) = value
        End Set
    End Property
    ''' <summary>
    ''' The value is stored as given; padding and truncation to 8 characters happen later in
    ''' EESetCRC.
    ''' </summary>
    Public Sub EESetField(ByRef idx As Short, ByVal val_Renamed As String)
        Try
            If idx > EEImg.Rows.Count - 1 Then
                Throw New Exception("Invalid EE Field Idx: " & idx)
            Else
                EEImg.Rows(idx).Item(1) = val_Renamed
            End If

        Catch Ex As Exception
            ExceptionHandler("EESetField", Ex, ErrModID)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the trimmed Read value, or an empty string after ExceptionHandler for a bad index.
    ''' </summary>
    Public Function EEGetReadField(ByVal idx As Short) As String
        Try
            If idx > EEImg.Rows.Count - 1 Then
                Throw New Exception("Invalid EE Field Idx: " & idx)
            Else
                EEGetReadField = Trim(EEImg.Rows(idx).Item(2))
            End If

        Catch Ex As Exception
            ExceptionHandler("EEGetReadField", Ex, ErrModID)
            EEGetReadField = ""
        End Try

    End Function
    ''' <summary>
    ''' Whole-field patterns for an unwritten or erased 8-byte field, compared against full field
    ''' values.
    ''' </summary>
    Dim STRING0 As String = New String(Chr(0), 8)
    Dim STRING255 As String = New String(Chr(255), 8)
    ''' <summary>
    ''' True only while EEErase sends, so EESetCRC leaves the CRC row blank.
    ''' </summary>
    Private noCRC As Boolean
    'this just blanks the eeprom 
    Public Sub EEErase()
        Try
            Dim tmp As New DataTable
            Dim dr As DataRow
            ' Keeps a copy so labels and Write values can be put back after the blank values are
            ' sent.
            tmp = EEImg.Copy()
            For Each dr In EEImg.Rows
                dr(1) = STRING255
            Next
            ' Pads the table to MaxFields rows so unused chip fields are blanked too.
            Do While EEImg.Rows.Count < MaxFields
                EEImg.Rows.Add("", STRING255)
            Loop
            noCRC = True 'so it doesn't calc CRC
            ' EESend also runs BackUPEEPROM, so the backup file receives the all-255 values.
            EESend()
            noCRC = False
            EEImg.Rows.Clear()
            ' put back tmp without the added fields
            For i As Short = 0 To tmp.Rows.Count - 1
                ' Copying stops at the first bracketed row, so any rows after it are dropped as
                ' well.
                If tmp.Rows(i)(0).ToString.StartsWith("[") Then Exit For
                EEImg.Rows.Add(tmp.Rows(i).ItemArray)
            Next

        Catch Ex As Exception
            ExceptionHandler("EEErase ", Ex, ErrModID)
        End Try

    End Sub


End Class
