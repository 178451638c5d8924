' Stand-in for the camera/vision driver the host serves as the "AlignVideo" hardware option (the handlers reach it
' through the option's GetHandle). It simulates the camera: a live view window with its mode (align, OCR, user),
' channel, mirrors, crosshair and OCR region, an OCR font with its character constraints, models and saved frames.
' It carries no licence (GetLicenses = 0): OCR reads nothing and the model finder finds nothing.
Public Class VideoDriver
    ''' <summary>The characters of the driver's built-in OCR font.</summary>
    Private Const FontChars As String = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ"
    Private Const MaxChars As Short = 32
    Private ReadOnly View As New VideoWindow
    Private ReadOnly Constraints As New Dictionary(Of Short, String)
    Private ReadOnly Models As New List(Of String)
    Private lFontFile As String = "Default.mfo"
    Private lStringSize As Short = 10
    ''' <summary>The tester object of the handler that uses the camera.</summary>
    Public TesterPTR As Object

    Public ReadOnly Property ID As String
        Get
            Return "AlignVideo"
        End Get
    End Property

    ''' <summary>Licence bits (1 image analysis, 2 machine vision, 4 OCR, 8 JPEG, 16 model finder): none.</summary>
    Public Function GetLicenses() As Integer
        Return 0
    End Function

    Public Sub Initialize3(ByVal instance As String, ByRef host As Object)
    End Sub
    Public ReadOnly Property Status As Short
        Get
            Return 0
        End Get
    End Property
    Public Sub ShowUserMenu()
        ShowControlWindow()
    End Sub
    Public Sub ShowDiagnostics()
        ShowControlWindow()
    End Sub

    ''' <summary>The live view window is shown.</summary>
    Public Property Screen As Boolean
        Get
            Return View.Visible
        End Get
        Set(ByVal value As Boolean)
            View.Visible = value
        End Set
    End Property
    Public WriteOnly Property CrossHair As Short
        Set(ByVal value As Short)
            View.CrossHair = value <> 0
            View.Invalidate()
        End Set
    End Property
    Public Sub ScreenSetFocus()
        If View.Visible Then View.Activate()
    End Sub

    Public Sub ShowAlign()
        View.SetMode("Align", View.Channel, False, False)
    End Sub
    Public Sub ShowOCR(ByVal channel As Short)
        View.SetMode("OCR", channel, View.HMirror, View.VMirror)
    End Sub
    Public Sub ShowUserWindow(ByVal hmirror As Short, ByVal vmirror As Short, ByVal channel As Short)
        View.SetMode("User", channel, hmirror <> 0, vmirror <> 0)
        View.Visible = True
    End Sub
    Public Sub ShowControlWindow()
        View.Visible = True
        View.Activate()
    End Sub
    Public Sub PrepareForOCR(ByVal hmirror As Short, ByVal vmirror As Short, Optional ByVal channel As Short = 1)
        View.SetMode("OCR", channel, hmirror <> 0, vmirror <> 0)
    End Sub
    ''' <summary>Back to the align view on the channel in use.</summary>
    Public Sub RestoreOriginalView()
        View.SetMode("Align", View.Channel, False, False)
    End Sub

    ''' <summary>Saves the current frame as a bitmap.</summary>
    Public Sub SaveScreen(ByVal file As String, ByVal name As String)
        Using bmp As New Drawing.Bitmap(640, 480)
            Using g As Drawing.Graphics = Drawing.Graphics.FromImage(bmp)
                View.DrawFrame(g, name)
            End Using
            bmp.Save(file, Drawing.Imaging.ImageFormat.Bmp)
        End Using
    End Sub

    Public Sub GetOCRRegion(ByRef x1 As Integer, ByRef y1 As Integer, ByRef x2 As Integer, ByRef y2 As Integer)
        x1 = View.OCRRegion.X : y1 = View.OCRRegion.Y : x2 = View.OCRRegion.Width : y2 = View.OCRRegion.Height
    End Sub
    Public Sub SetOCRRegion(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
        View.OCRRegion = New Drawing.Rectangle(x1, y1, x2, y2)
        View.Invalidate()
    End Sub

    ''' <summary>Loads an OCR font; constraints set for the previous font are dropped.</summary>
    Public Sub LoadFont(ByVal file As String)
        lFontFile = file
        Constraints.Clear()
    End Sub
    Public ReadOnly Property ocrfontfile As String
        Get
            Return lFontFile
        End Get
    End Property
    Public Function SortedCharList() As String
        Return FontChars
    End Function

    ''' <summary>Restricts character position index (1 = last character) to chars; every char must be in the font.</summary>
    Public Function SetConstraint(ByVal index As Short, ByVal chars As String) As Short
        For Each c As Char In chars
            If FontChars.IndexOf(c) < 0 Then Throw New ArgumentException("'" & c & "' is not in font " & lFontFile)
        Next
        Constraints(index) = chars
        Return 0
    End Function
    ''' <summary>Rows of (position, characters, ...) as the handlers keep their SN matrix.</summary>
    Public Sub UpdateConstraints(ByVal matrix As String(,))
        For r As Integer = 0 To matrix.GetUpperBound(0)
            SetConstraint(CShort(lStringSize - CShort(matrix(r, 0)) + 1), matrix(r, 1))
        Next
    End Sub
    Public Sub SetOCRStringSize(ByVal size As Short)
        lStringSize = Math.Min(size, MaxChars)
    End Sub
    Public ReadOnly Property MaxOCRStringSize As Short
        Get
            Return MaxChars
        End Get
    End Property
    Public ReadOnly Property OCRStringSize As Short
        Get
            Return lStringSize
        End Get
    End Property

    ''' <summary>Reads a string in the OCR region; without the OCR licence nothing is read (empty, score 0).</summary>
    Public Sub Readstring(ByRef text As String, ByRef score As Double)
        text = ""
        score = 0
    End Sub
    Public Sub Readstrings(ByRef text As String, ByRef score As Double, ByVal rows As String)
        Readstring(text, score)
    End Sub
    ''' <summary>The per-character scores of the last read: none.</summary>
    Public Sub GetPerCharScore(ByRef scores() As Double)
        scores = New Double() {}
    End Sub

    ''' <summary>Loads a model file for the model finder.</summary>
    Public Sub LoadModel(ByVal file As String)
        Models.Add(file)
    End Sub
    Public ReadOnly Property TotalModels As Short
        Get
            Return CShort(Models.Count)
        End Get
    End Property
    ''' <summary>Makes the current frame model modelID.</summary>
    Public Sub CopyImage(ByVal imageID As Short, ByVal modelID As Short)
        Models.Add("image " & imageID)
    End Sub
    Public Sub FindShiftSearchRegion(ByVal x1 As Short, ByVal y1 As Short, ByVal x2 As Short, ByVal y2 As Short, ByVal targetX As Single, ByVal targetY As Single, ByVal maxShift As Single)
        View.SearchRegion = Drawing.Rectangle.FromLTRB(x1, y1, x2, y2)
    End Sub
    ''' <summary>Looks for a model in the search region; without the model-finder licence nothing is found.</summary>
    Public Function FindShift(ByVal model As Short, ByRef xPxl As Double, ByRef yPxl As Double, ByVal searchVector As Short) As Boolean
        Return False
    End Function
End Class
