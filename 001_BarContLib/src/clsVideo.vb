' Wraps a late-bound imaging driver object and forwards calls to it, mostly to driver members of
' the same name. InitializeNew has to run first: it gets the driver from the application object
' passed in, stores its upper-cased ID and its license bits, and raises DriverChangedEvent.
' Terminate detaches the driver again. Most methods return early when no driver is attached, and
' many also require a license bit in VideoLicenses: bit 4 (vSoftOCR9) for OCR, bit 1 for edge
' detection and bit 16 for models and shift search. Skipped functions return zero, False or an
' empty string.
Option Strict Off
Option Explicit On

Public Class clsVideo
    ''' <summary>
    ''' Upper-cased ID of the attached driver, set in InitializeNew and emptied by Terminate.
    ''' </summary>
    Dim lVideoApp As String
    ''' <summary>
    ''' Declared As Object so every member call is resolved at run time, which Option Strict Off
    ''' permits; a wrong member name or argument count fails only when the call runs.
    ''' </summary>
    Dim ObjVideoDriver As Object
    ''' <summary>
    ''' License bit mask read from the driver. For example, 5 passes the bit-1 and bit-4 checks (5
    ''' And 1 = 1, 5 And 4 = 4) but fails the bit-16 check (5 And 16 = 0).
    ''' </summary>
    Public VideoLicenses As Integer
    Public Enum vLicenseBits As Integer
        vSoftOCR9 = 4
    End Enum

    ''' <summary>
    ''' Raised by InitializeNew whenever it is given a non-null application object, even if that
    ''' object returned no driver handle.
    ''' </summary>
    Public Event DriverChangedEvent()

    Public Sub ShowTarget(ByVal xPos As Short, ByVal YPos As Short)
        If ObjVideoDriver Is Nothing Then Exit Sub
        ObjVideoDriver.ShowTarget(xPos, YPos)
    End Sub

    ''' <summary>
    ''' Reads and writes the driver's Screen flag. A driver error gives False on read and is ignored
    ''' on write.
    ''' </summary>
    Public Property Screen() As Boolean
        Get
            Try
                If ObjVideoDriver Is Nothing Then Screen = False : Exit Property
                Screen = ObjVideoDriver.Screen
            Catch Exp As System.Exception
                Screen = False
            End Try
        End Get

        Set(ByVal Value As Boolean)
            Try
                If ObjVideoDriver Is Nothing Then Exit Property
                ObjVideoDriver.Screen = Value
            Catch Exp As System.Exception
            End Try
        End Set
    End Property

    ''' <summary>
    ''' As the Default property, this lets callers index the instance directly with a channel
    ''' number. It returns 0 when no driver is attached.
    ''' </summary>
    Default Public ReadOnly Property LEDNumbyVidChan(ByVal vidchannum As Short) As Short
        Get
            If ObjVideoDriver Is Nothing Then LEDNumbyVidChan = 0 : Exit Property
            LEDNumbyVidChan = ObjVideoDriver.LEDNumbyVidChan(vidchannum)
        End Get
    End Property

    Public WriteOnly Property TesterPTR() As Object
        Set(ByVal Value As Object)
            If ObjVideoDriver Is Nothing Then Exit Property
        End Set
    End Property

    Public Function GrabDirection(ByVal ch As Byte, ByRef YnotX As Boolean) As Byte
        If ObjVideoDriver Is Nothing Then GrabDirection = 0 : Exit Function
        GrabDirection = ObjVideoDriver.GrabDirection(ch, YnotX)
    End Function

    ''' <summary>
    ''' Call this before any other member. Until it succeeds, every forwarding method is skipped.
    ''' </summary>
    Public Sub InitializeNew(ByRef videoAppPtr As Object)
        Try
            ' The driver is cleared first, so a null application object or an error in GetHandle
            ' leaves the class with no driver. VideoLicenses is not cleared here and keeps its
            ' earlier value.
            ObjVideoDriver = Nothing
            If Not videoAppPtr Is Nothing Then
                ObjVideoDriver = videoAppPtr.GetHandle
                If Not ObjVideoDriver Is Nothing Then
                    Me.TesterPTR = objTester
                    ' The ID is stored upper-cased so that later comparisons do not depend on the
                    ' driver's casing.
                    lVideoApp = StrConv(ObjVideoDriver.ID, vbUpperCase)
                    VideoLicenses = ObjVideoDriver.GetLicenses
                End If
                RaiseEvent DriverChangedEvent()
            End If

        Catch ex As System.Exception
            ' Any exception from GetHandle, ID or GetLicenses ends up here. The driver may already
            ' be assigned by then.
            gUserMSGBox("Could Not Find AlignVideo application. Please Make Sure that Imaging Driver is installed and the driver name is spelled correctly", MsgBoxStyle.OkOnly, "Barcont")
        End Try
    End Sub

    ''' <summary>
    ''' If Channel0Based keeps its default of 1, the driver's two-argument overload is called. Any
    ''' other value is passed on as a third argument.
    ''' </summary>
    Public Sub PrepareForOCR(ByRef hmirror As Short, ByRef vmirror As Short, Optional ByRef Channel0Based As Short = 1)
        If ObjVideoDriver Is Nothing Then Exit Sub
        If Channel0Based = 1 Then
            ObjVideoDriver.PrepareForOCR(hmirror, vmirror)
        Else
            ObjVideoDriver.PrepareForOCR(hmirror, vmirror, Channel0Based)
        End If

    End Sub

    Public Sub RestoreOriginalView()
        If ObjVideoDriver Is Nothing Then Exit Sub
        ObjVideoDriver.RestoreOriginalView()
    End Sub

    ''' <summary>
    ''' The returned string is "" when there is no driver or the OCR license bit is clear. Driver
    ''' exceptions are not caught here.
    ''' </summary>
    Public Function ReadOCR(ByRef NumChars As Short, Optional ByRef score As Double = 0.0#) As String
        Dim S As String = ""
        If ObjVideoDriver Is Nothing Or (VideoLicenses And 4) = 0 Then ReadOCR = "" : Exit Function
        ' NumChars is turned into text to seed the ByRef buffer. For example, 8 gives "8", and
        ' whatever Readstring leaves in S becomes the result.
        S = NumChars
        ObjVideoDriver.Readstring(S, score)
        ReadOCR = S
    End Function

    ''' <summary>
    ''' This uses the same buffer seeding as ReadOCR. NumOfStrings is sent to the driver as a
    ''' string, so 1 becomes "1".
    ''' </summary>
    Public Function ReadOCRMultiRow(ByRef NumChars As Short, Optional ByRef score As Double = 0.0#, Optional ByRef NumOfStrings As Short = 1) As String
        Dim S As String = ""
        If ObjVideoDriver Is Nothing Then ReadOCRMultiRow = "" : Exit Function
        S = NumChars
        ObjVideoDriver.Readstrings(S, score, CStr(NumOfStrings))
        ReadOCRMultiRow = S
    End Function

    ''' <summary>
    ''' Safe to call more than once. The driver reference and the ID are dropped even if clearing
    ''' TesterPTR fails, but VideoLicenses is kept.
    ''' </summary>
    Public Sub Terminate()
        If Not ObjVideoDriver Is Nothing Then
            Try
                ' The tester pointer is cleared on the driver before the reference is dropped. An
                ' error here is reported but does not stop the teardown.
                ObjVideoDriver.TesterPTR = Nothing
            Catch Exp As Exception
                ExceptionHandler("Terminate", Exp, "clsVideo")
            End Try
        End If
        ObjVideoDriver = Nothing
        lVideoApp = ""
    End Sub

    Public Sub ShowAlign()
        If ObjVideoDriver Is Nothing Then Exit Sub
        ObjVideoDriver.ShowAlign()
    End Sub

    Public Sub ShowOCR()
        If ObjVideoDriver Is Nothing Or (VideoLicenses And 4) = 0 Then Exit Sub
        ObjVideoDriver.ShowOCR()
    End Sub

    Public Sub SaveScreen(ByRef Filename As String, Optional ByRef barnum As String = "")
        If ObjVideoDriver Is Nothing Then Exit Sub
        ' An empty barnum falls back to Filename. Because barnum is ByRef, a caller's variable
        ' passed here is overwritten with the file name.
        If barnum = "" Then barnum = Filename
        ObjVideoDriver.SaveScreen(Filename, barnum)
    End Sub

    Public Sub ShowControlWindow()
        If ObjVideoDriver Is Nothing Then Exit Sub
        ObjVideoDriver.ShowControlWindow()
    End Sub

    Public Sub GetOCRRegion(ByRef X1 As Integer, ByRef Y1 As Integer, ByRef X2 As Integer, ByRef Y2 As Integer)
        ' With no driver or no OCR license, the ByRef coordinates are returned to the caller
        ' unchanged.
        If ObjVideoDriver Is Nothing Or (VideoLicenses And 4) = 0 Then Exit Sub
        ObjVideoDriver.GetOCRRegion(X1, Y1, X2, Y2)
    End Sub

    Public Sub SetOCRRegion(ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer)
        If ObjVideoDriver Is Nothing Or (VideoLicenses And 4) = 0 Then Exit Sub
        ObjVideoDriver.SetOCRRegion(X1, Y1, X2, Y2)
    End Sub

    Public Sub LoadFont(ByRef Fontname As String)
        If ObjVideoDriver Is Nothing Or (VideoLicenses And 4) = 0 Then Exit Sub

        ObjVideoDriver.LoadFont(Fontname)
    End Sub

    Public Sub UpdateConstraints(ByVal ConMatrix(,) As String)
        If ObjVideoDriver Is Nothing Or (VideoLicenses And 4) = 0 Then Exit Sub
        ObjVideoDriver.UpdateConstraints(ConMatrix)
    End Sub

    Public Function SortedCharList() As String
        If ObjVideoDriver Is Nothing Or (VideoLicenses And 4) = 0 Then SortedCharList = "" : Exit Function
        SortedCharList = ObjVideoDriver.SortedCharList()
    End Function

    Public Function OCRFontFileName() As String
        If ObjVideoDriver Is Nothing Or (VideoLicenses And 4) = 0 Then OCRFontFileName = "" : Exit Function
        OCRFontFileName = ObjVideoDriver.ocrfontfile
    End Function

    Public Function OCRStringSize() As Short
        If ObjVideoDriver Is Nothing Or (VideoLicenses And 4) = 0 Then OCRStringSize = 0 : Exit Function

        ' Driver errors are turned into 0, the same value used for an unlicensed or missing
        ' driver, so callers cannot tell these cases apart.
        Try
            OCRStringSize = ObjVideoDriver.OCRStringSize()
        Catch Exp As System.Exception
            OCRStringSize = 0
        End Try
    End Function

    Public Function SetConstraint(ByRef Index As Short, ByRef value As String) As Short
        If ObjVideoDriver Is Nothing Or (VideoLicenses And 4) = 0 Then SetConstraint = 0 : Exit Function
        SetConstraint = ObjVideoDriver.SetConstraint(Index, value)
    End Function

    Public Sub SetFocus()
        If ObjVideoDriver Is Nothing Then Exit Sub
        ObjVideoDriver.ScreenSetFocus()
    End Sub

    Public Sub ShowUserWindow(ByRef hmir As Short, ByRef vmir As Short, Optional ByRef Channel0Based As Short = 1)
        If ObjVideoDriver Is Nothing Then Exit Sub
        ObjVideoDriver.ShowUserWindow(hmir, vmir, Channel0Based)
    End Sub

    Public Sub GetPerCharScore(ByRef CharAr() As Double)
        If ObjVideoDriver Is Nothing Or (VideoLicenses And 4) = 0 Then Exit Sub

        ObjVideoDriver.GetPerCharScore(CharAr)
    End Sub

    Public Sub PrepareForED(ByRef EdgeChannel As Short)
        If ObjVideoDriver Is Nothing Or (VideoLicenses And 1) = 0 Then Exit Sub
        ' Driver errors are swallowed here, so a failed setup shows up only as later zero results
        ' from EdgeDetect.
        Try
            ObjVideoDriver.PrepareForED(EdgeChannel)
        Catch Exp As System.Exception

        End Try
    End Sub

    ''' <summary>
    ''' The edge result comes back as the return value. The score is written through the ByRef
    ''' argument by the driver. Both missing prerequisites and driver errors yield 0.
    ''' </summary>
    Public Function EdgeDetect(ByRef score As Double) As Double
        If ObjVideoDriver Is Nothing Or (VideoLicenses And 1) = 0 Then EdgeDetect = 0 : Exit Function
        Try
            EdgeDetect = ObjVideoDriver.EdgeDetect(score)
        Catch Exp As System.Exception
            EdgeDetect = 0
        End Try
    End Function

    ''' <summary>
    ''' Errors are reported through ExceptionHandler instead of being swallowed the way PrepareForED
    ''' swallows them.
    ''' </summary>
    Public Sub InitializeED(ByRef MarkerFile As String)
        If ObjVideoDriver Is Nothing Or (VideoLicenses And 1) = 0 Then Exit Sub
        Try
            ObjVideoDriver.InitializeED(MarkerFile)
        Catch Exp As System.Exception
            ExceptionHandler("InitializeED", Exp, "clsVideo")
        End Try
    End Sub

    Public Function OCRFirstCharXPos() As Single
        If ObjVideoDriver Is Nothing Or (VideoLicenses And 4) = 0 Then OCRFirstCharXPos = 0 : Exit Function
        Try
            OCRFirstCharXPos = ObjVideoDriver.OCRFirstCharXPos()
        Catch Exp As System.Exception
            OCRFirstCharXPos = 0
        End Try
    End Function
    ''' <summary>
    ''' Needs license bit 16. An empty path returns quietly without loading anything or reporting an
    ''' error.
    ''' </summary>
    Public Sub LoadModel(ByRef data As String)
        If ObjVideoDriver Is Nothing OrElse (VideoLicenses And 16) = 0 Then Exit Sub
        Try
            ' A missing model file and driver errors are both reported.
            If IO.File.Exists(data) Then
                ObjVideoDriver.LoadModel(data)
            ElseIf data <> "" Then
                ' The throw is caught just below, so a missing file is reported the same way as a
                ' driver failure.
                Throw New IO.FileNotFoundException("Model file not found: " & data, data)
            End If
        Catch Exp As System.Exception
            ExceptionHandler("LoadModel", Exp, "clsVideo")
        End Try
    End Sub
    ''' <summary>
    ''' Optional target and limit values are forwarded as given. MaxShiftPXL defaults to 640, and
    ''' the region corners are ByRef for the driver to fill.
    ''' </summary>
    Public Sub FindShiftSearchRegion(ByRef X1 As Short, ByRef Y1 As Short, ByRef X2 As Short, ByRef Y2 As Short, Optional ByRef TargetX As Single = 0, Optional ByRef TargetY As Single = 0, Optional ByRef MaxShiftPXL As Single = 640)
        If ObjVideoDriver Is Nothing OrElse (VideoLicenses And 16) = 0 Then Exit Sub
        ObjVideoDriver.FindShiftSearchRegion(X1, Y1, X2, Y2, TargetX, TargetY, MaxShiftPXL)
    End Sub
    ''' <summary>
    ''' ModelID defaults to 1 when omitted. The call is skipped without bit 16.
    ''' </summary>
    Public Sub CopyImage(ByRef ImageID As Short, Optional ByRef ModelID As Short = 1)
        If ObjVideoDriver Is Nothing OrElse (VideoLicenses And 16) = 0 Then Exit Sub
        ObjVideoDriver.CopyImage(ImageID, ModelID)
    End Sub

    ''' <summary>
    ''' The driver and license checks are split but have the same result, False. SearchVector
    ''' defaults to -1 and is forwarded unchanged.
    ''' </summary>
    Public Function FindShift(ByRef ModelNum As Short, ByRef CrudeXPxl As Double, ByRef CrudeYPxl As Double, Optional ByVal SearchVector As Short = -1) As Boolean
        If ObjVideoDriver Is Nothing Then FindShift = False : Exit Function
        If (VideoLicenses And 16) = 0 Then FindShift = False : Exit Function

        FindShift = ObjVideoDriver.FindShift(ModelNum, CrudeXPxl, CrudeYPxl, SearchVector)
    End Function

    Public Function FindBlobs(ByRef MaxDevFilter As Double, ByRef CrudeXPxl As Double, ByRef CrudeYPxl As Double) As Boolean
        'Calls the Underlining Function of AVA Axserver or Align video and outputs X & Y Center Of Mass (A blob is a contiguous set of pixels that are within distance in the
        'computed Houg transform (accumulator) )
        If ObjVideoDriver Is Nothing Then FindBlobs = False : Exit Function
        ' Driver exceptions propagate to the caller. Only a missing driver yields False.
        FindBlobs = ObjVideoDriver.FindBlobs(MaxDevFilter, CrudeXPxl, CrudeYPxl)
    End Function

    Public Function FindBlobs2(ByRef method As Short, ByVal signedMaxOffset As Double, ByRef xPos As Double, ByRef YPos As Double) As Boolean
        'Calls the Underlining Function of AVA Axserver or Align video and outputs X & Y Center Of Mass (A blob is a contiguous set of pixels that are within distance in the
        'computed Houg transform (accumulator) )
        If ObjVideoDriver Is Nothing Then FindBlobs2 = False : Exit Function
        ' Unlike FindBlobs, this takes a method selector and a signed offset by value, and it
        ' writes the position into xPos and YPos.
        FindBlobs2 = ObjVideoDriver.FindBlobs2(method, signedMaxOffset, xPos, YPos)
    End Function

    ''' <summary>
    ''' Forwards the driver's LastOPAScore, or 0 with no driver. No license bit is checked.
    ''' </summary>
    Public Function LastOPAScore() As Double
        If ObjVideoDriver Is Nothing Then LastOPAScore = 0# : Exit Function
        LastOPAScore = ObjVideoDriver.LastOPAScore
    End Function

    ''' <summary>
    ''' A missing driver and a driver error both give 0 models.
    ''' </summary>
    Public Function TotalModels() As Short
        If ObjVideoDriver Is Nothing Then TotalModels = 0 : Exit Function

        Try
            TotalModels = ObjVideoDriver.TotalModels
        Catch Exp As System.Exception
            TotalModels = 0
        End Try
    End Function

    ''' <summary>
    ''' Amplitude is passed ByRef to the driver. A missing driver or a driver error both give 0.
    ''' </summary>
    Public Function FindFocus(ByRef Amplitude As Short) As Integer
        If ObjVideoDriver Is Nothing Then FindFocus = 0 : Exit Function
        Try
            FindFocus = ObjVideoDriver.FindFocus(Amplitude)
        Catch Exp As System.Exception
            FindFocus = 0
        End Try
    End Function
End Class
