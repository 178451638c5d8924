' Wraps a late-bound imaging driver object that InitializeNew gets from the GetHandle call of the
' object passed to it. Most members first check that the driver is present, then forward the call
' unchanged. When there is no driver, they return an empty string, 0 or False, or do nothing. The
' model-finding calls (FindShift, FindShiftSearchRegion, LoadModel, TotalModels, CopyImage) also
' need the MODELFINDER bit in VideoLicenses. InitializeNew must run before any call can reach the
' driver, and Terminate cuts them all off again.
Imports System.IO
Public Class clsVideo
    ''' <summary>
    ''' Each value is a single bit, so VideoLicenses can hold several at once and each one is tested
    ''' with And. For example, 24 holds JPEG (8) and MODELFINDER (16), and 24 And 16 gives 16, which
    ''' is nonzero, so the model calls go ahead.
    ''' </summary>
    Enum LicenseEnum
        IMAGE_ANALYSIS = 1
        MACHINE_VISION = 2
        ID_OCR = 4
        JPEG = 8
        MODELFINDER = 16
    End Enum
    ''' <summary>
    ''' Holds the driver's ID in upper case; InitializeNew sets it and Terminate clears it.
    ''' </summary>
    Private lVideoApp As String
    ''' <summary>
    ''' Typed as Object, so every member call on it is resolved at run time; Nothing here means no
    ''' driver, and every guard in the class tests it.
    ''' </summary>
    Private ObjVideoDriver As Object
    ''' <summary>
    ''' A bitmask read from the driver's GetLicenses; being public, it can also be changed from
    ''' outside, and the model-finding guards read it on every call.
    ''' </summary>
    Public VideoLicenses As Integer

    Public Property Screen() As Boolean
        Get
            ' Gives False both when the screen is off and when there is no driver; Present tells
            ' these two cases apart.
            If ObjVideoDriver Is Nothing Then Screen = False Else Screen = ObjVideoDriver.Screen
        End Get
        Set(ByVal value As Boolean)
            If Not ObjVideoDriver Is Nothing Then ObjVideoDriver.Screen = value
        End Set
    End Property
    Public WriteOnly Property CrossHair() As Boolean
        Set(ByVal value As Boolean)
            If Not ObjVideoDriver Is Nothing Then ObjVideoDriver.CrossHair = CLogic(value)
        End Set
    End Property

    Public Function Present() As Boolean
        Present = Not ObjVideoDriver Is Nothing
    End Function

    ''' <summary>
    ''' Clears the driver first, so a Nothing argument leaves the class with no driver and shows no
    ''' message. A Nothing handle or an exception shows the message box. An exception thrown after
    ''' GetHandle has returned leaves ObjVideoDriver set and VideoLicenses unchanged.
    ''' </summary>
    Public Sub InitializeNew(ByRef videoAppPtr As Object)
        Try
            ObjVideoDriver = Nothing
            If Not videoAppPtr Is Nothing Then
                ObjVideoDriver = videoAppPtr.GetHandle
                If Not ObjVideoDriver Is Nothing Then
                    ' Hands objTester to the driver before its ID and licenses are read.
                    ObjVideoDriver.TesterPTR = objTester
                    lVideoApp = StrConv(ObjVideoDriver.ID, vbUpperCase)
                    VideoLicenses = ObjVideoDriver.GetLicenses
                Else
                    gUserMSGBox("Could Not Find AlignVideo application. Please Make Sure that Imaging Driver is installed and the driver name is spelled correctly", , "AlveTec")
                End If
            End If
        Catch ex As Exception
            gUserMSGBox("Could Not Find AlignVideo application. Please Make Sure that Imaging Driver is installed and the driver name is spelled correctly", , "AlveTec")
        End Try
    End Sub
    Public Sub RestoreOriginalView()
        If Not ObjVideoDriver Is Nothing Then ObjVideoDriver.RestoreOriginalView()
    End Sub
    ''' <summary>
    ''' The character count goes to Readstring as text in the return variable, e.g. NumChars 8 sends
    ''' "8"; the function returns whatever the driver leaves in that by-reference variable, and
    ''' score comes back the same way.
    ''' </summary>
    Public Function ReadOCR(ByRef NumChars As Short, Optional ByRef score As Double = 0) As String
        If ObjVideoDriver Is Nothing Then
            ReadOCR = "" : Exit Function
        End If
        ReadOCR = CStr(NumChars)
        ObjVideoDriver.Readstring(ReadOCR, score)
    End Function
    Public Function ReadOCRMultiRow(ByRef NumChars As Short, Optional ByRef score As Double = 0, Optional ByRef NumOfStrings As Short = 1) As String
        If ObjVideoDriver Is Nothing Then
            ReadOCRMultiRow = "" : Exit Function
        End If
        ' As in ReadOCR, with the row count also sent as text, one row by default.
        ReadOCRMultiRow = CStr(NumChars)
        ObjVideoDriver.Readstrings(ReadOCRMultiRow, score, CStr(NumOfStrings))
    End Function
    ''' <summary>
    ''' Afterwards Present is False and each guarded call does nothing; VideoLicenses keeps its
    ''' value, but the model calls still stop at the driver check.
    ''' </summary>
    Public Sub Terminate()
        ObjVideoDriver = Nothing : lVideoApp = ""
    End Sub
    Public Sub ShowAlign()
        If Not ObjVideoDriver Is Nothing Then ObjVideoDriver.ShowAlign()
    End Sub
    Public Sub ShowOCR(Optional ByRef VideoChan As Short = 1)
        If Not ObjVideoDriver Is Nothing Then ObjVideoDriver.ShowOCR(VideoChan)
    End Sub
    Public Sub SaveScreen(ByRef Filename As String, Optional ByRef barnum As String = "")
        If Not ObjVideoDriver Is Nothing Then
            ' Because barnum is ByRef, a caller that passes an empty variable gets Filename
            ' written back into it.
            If barnum = "" Then barnum = Filename
            ObjVideoDriver.SaveScreen(Filename, barnum)
        End If
    End Sub
    Public Sub ShowControlWindow()
        If Not ObjVideoDriver Is Nothing Then ObjVideoDriver.ShowControlWindow()
    End Sub
    Public Sub GetOCRRegion(ByRef X1 As Integer, ByRef Y1 As Integer, ByRef X2 As Integer, ByRef Y2 As Integer)
        If Not ObjVideoDriver Is Nothing Then ObjVideoDriver.GetOCRRegion(X1, Y1, X2, Y2)
    End Sub
    Public Sub SetOCRRegion(ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer)
        If Not ObjVideoDriver Is Nothing Then ObjVideoDriver.SetOCRRegion(X1, Y1, X2, Y2)
    End Sub
    Public Sub LoadFont(ByRef Fontname As String)
        If Not ObjVideoDriver Is Nothing Then ObjVideoDriver.LoadFont(Fontname)
    End Sub
    Public Sub UpdateConstraints(ByVal ConMatrix As String(,))
        If Not ObjVideoDriver Is Nothing Then ObjVideoDriver.UpdateConstraints(ConMatrix)
    End Sub
    ''' <summary>
    ''' Empty when there is no driver.
    ''' </summary>
    Public Function SortedCharList() As String
        If ObjVideoDriver Is Nothing Then
            SortedCharList = "" : Exit Function
        End If
        SortedCharList = ObjVideoDriver.SortedCharList
    End Function
    Public Function OCRFontFileName() As String
        If ObjVideoDriver Is Nothing Then
            OCRFontFileName = "" : Exit Function
        End If
        OCRFontFileName = ObjVideoDriver.ocrfontfile
    End Function
    Public Sub SetOCRStringSize(ByRef data As Short)
        If Not ObjVideoDriver Is Nothing Then ObjVideoDriver.SetOCRStringSize(data)
    End Sub
    ''' <summary>
    ''' Gives 0 when there is no driver, the same as OCRStringSize.
    ''' </summary>
    Public Function MaxOCRStringSize() As Short
        If ObjVideoDriver Is Nothing Then
            MaxOCRStringSize = 0 : Exit Function
        End If
        MaxOCRStringSize = ObjVideoDriver.MaxOCRStringSize
    End Function
    Public Function OCRStringSize() As Short
        If ObjVideoDriver Is Nothing Then
            OCRStringSize = 0 : Exit Function
        End If
        OCRStringSize = ObjVideoDriver.OCRStringSize
    End Function
    ''' <summary>
    ''' Gives 0 when there is no driver; otherwise the driver's own Short result.
    ''' </summary>
    Public Function SetConstraint(ByRef index As Short, ByRef value As String) As Short
        If ObjVideoDriver Is Nothing Then
            SetConstraint = 0 : Exit Function
        End If
        SetConstraint = ObjVideoDriver.SetConstraint(index, value)
    End Function
    Public Sub SetFocus()
        If Not ObjVideoDriver Is Nothing Then ObjVideoDriver.ScreenSetFocus()
    End Sub
    Public Sub ShowUserWindow(ByRef hmir As Short, ByRef vmir As Short, Optional ByRef UserChan As Short = 2)
        If Not ObjVideoDriver Is Nothing Then ObjVideoDriver.ShowUserWindow(hmir, vmir, UserChan)
    End Sub
    Public Sub GetPerCharScore(ByRef CharAr() As Double)
        If Not ObjVideoDriver Is Nothing Then ObjVideoDriver.GetPerCharScore(CharAr)
    End Sub
    Public Sub PrepareForOCR(ByRef hmirror As Short, ByRef vmirror As Short, Optional ByRef Channel0Based As Short = 1)
        If ObjVideoDriver Is Nothing Then Exit Sub
        ' With the default channel 1, the two-argument form is called and the driver chooses the
        ' channel itself; any other value, e.g. 0, is passed explicitly as a third argument.
        If Channel0Based = 1 Then
            ObjVideoDriver.PrepareForOCR(hmirror, vmirror)
        Else
            ObjVideoDriver.PrepareForOCR(hmirror, vmirror, Channel0Based)
        End If
    End Sub
    ''' <summary>
    ''' Gives False with no driver or without the MODELFINDER bit; otherwise the driver's result,
    ''' with the crude X and Y passed by reference and SearchVector passed as given, -1 by default.
    ''' </summary>
    Public Function FindShift(ByRef ModelNum As Short, ByRef CrudeXPxl As Double, ByRef CrudeYPxl As Double, Optional ByVal SearchVector As Short = -1) As Boolean
        If ObjVideoDriver Is Nothing Then FindShift = False : Exit Function
        If (VideoLicenses And LicenseEnum.MODELFINDER) = 0 Then FindShift = False : Exit Function
        FindShift = ObjVideoDriver.FindShift(ModelNum, CrudeXPxl, CrudeYPxl, SearchVector)
    End Function
    ''' <summary>
    ''' The defaults (target 0,0 and a maximum shift of 640 pixels) are passed on; without the
    ''' license nothing happens and no error is raised.
    ''' </summary>
    Public Sub FindShiftSearchRegion(ByRef X1 As Short, ByRef Y1 As Short, ByRef X2 As Short, ByRef Y2 As Short, Optional ByRef TargetX As Single = 0.0, Optional ByRef TargetY As Single = 0.0, Optional ByRef MaxShiftPXL As Single = 640.0)
        If ObjVideoDriver Is Nothing Then Exit Sub
        If (VideoLicenses And LicenseEnum.MODELFINDER) = 0 Then Exit Sub
        ObjVideoDriver.FindShiftSearchRegion(X1, Y1, X2, Y2, TargetX, TargetY, MaxShiftPXL)
    End Sub
    Public Sub LoadModel(ByRef data As String)

        If ObjVideoDriver Is Nothing Then Exit Sub
        If (VideoLicenses And LicenseEnum.MODELFINDER) = 0 Then Exit Sub
        ' A path that does not exist is skipped without any notice, so the driver only ever
        ' receives paths to files that exist.
        If System.IO.File.Exists(data) = False Then Exit Sub

        ObjVideoDriver.LoadModel(data)

    End Sub
    ''' <summary>
    ''' Gives 0 with no driver or no license, so 0 alone does not show that no models are loaded.
    ''' </summary>
    Public Function TotalModels() As Short
        If ObjVideoDriver Is Nothing Then TotalModels = 0 : Exit Function
        If (VideoLicenses And LicenseEnum.MODELFINDER) = 0 Then TotalModels = 0 : Exit Function
        TotalModels = ObjVideoDriver.TotalModels
    End Function
    ''' <summary>
    ''' Model 1 is used unless a ModelID is given.
    ''' </summary>
    Public Sub CopyImage(ByRef ImageID As Short, Optional ByRef ModelID As Short = 1)
        If ObjVideoDriver Is Nothing Then Exit Sub
        If (VideoLicenses And LicenseEnum.MODELFINDER) = 0 Then Exit Sub
        ObjVideoDriver.CopyImage(ImageID, ModelID)
    End Sub
End Class
