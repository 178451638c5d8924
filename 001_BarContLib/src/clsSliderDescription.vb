''' <summary>
''' Holds one slider's tray, position, serial number and status flags. RowColLabel turns the
''' zero-based Tray and RC.X into one-based numbers formatted with the shared FormatVar, so Tray 0
''' and RC.X 4 with "D2" give "01-05".
''' </summary>
Public Class clsSliderDescription
    Public RC As New Point(0, 0)
    Public Tray As Short
    Public SliderSerialNumber As String = "UNKNOWN"
    Public OCRMisread As Boolean = False
    Public TestOutComeNumeric As Short = 0
    Public Marked As Boolean
    Public NotForTesting As Boolean
    Public Shared FormatVar As String = "D2"
    Public ReadOnly Property RowColLabel() As String
        Get
            Return GenerateRowColLabel(Tray, RC.X)
        End Get
    End Property
    Public Shared Function GenerateRowColLabel(ByVal T As Integer, ByVal R As Integer) As String
        Return (T + 1).ToString(FormatVar) & "-" & (R + 1).ToString(FormatVar)
    End Function
    Public Sub New()

    End Sub
    Public Sub New(ByVal t As Short, ByVal pt As Point)
        RC = pt
        Tray = t
    End Sub
End Class
