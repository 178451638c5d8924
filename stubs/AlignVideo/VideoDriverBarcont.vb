' Stand-in for the camera/vision driver's members that only the bar handler (001_BarContLib) calls: the target mark
' on the live view, the grab direction of a channel, the blob finder of the pad alignment and the score of its last
' search. Without the image-analysis licence the blob finder finds nothing.
Partial Public Class VideoDriver
    Private lTarget As Drawing.Point
    Private lLastScore As Double

    ''' <summary>Marks a target at pixel (x, y) on the live view; the crosshair shows it.</summary>
    Public Sub ShowTarget(ByVal x As Short, ByVal y As Short)
        lTarget = New Drawing.Point(x, y)
        View.CrossHair = True
        View.Invalidate()
    End Sub

    ''' <summary>
    ''' How channel ch's image lies on the stage: 0, its rows run along the stage axis the caller names (YnotX) as
    ''' on every channel of this camera.
    ''' </summary>
    Public Function GrabDirection(ByVal ch As Byte, ByRef YnotX As Boolean) As Byte
        Return 0
    End Function

    ''' <summary>Looks for the pads' blobs (method, within signedMaxOffset); without the licence nothing is found.</summary>
    Public Function FindBlobs2(ByVal method As Short, ByVal signedMaxOffset As Double, ByRef xPos As Double, ByRef yPos As Double) As Boolean
        lLastScore = 0
        Return False
    End Function

    ''' <summary>The score (0 to 25) of the last blob search.</summary>
    Public ReadOnly Property LastOPAScore As Double
        Get
            Return lLastScore
        End Get
    End Property
End Class
