' Stand-in for the external encoder behind the COM class "ISIExtEnc.Application" (a device: an interferometer
' on the Y stage). It measures the travel of the simulated Y stage on the motion board stand-in (FlexMotion32.dll,
' board 1, axis 2) since Initialize or StartMeasurement: 1.5625 um per motor step (10 mm per 6400-step
' revolution, the Y stage of the shipped Setup.xbct) plus the stage's lead screw error, 2 um once per 10 mm
' turn and 10 um per 100 mm of travel, which the motor's own encoder cannot see. It keeps the readings of a
' measurement run to give a six-point fit of the error against the expected position.
Namespace ISIExtEnc
    Public Class Application
        Private Declare Function flex_read_pos_rtn Lib "FlexMotion32.dll" (ByVal boardID As Short, ByVal axis As Short, ByRef position As Integer) As Integer
        Private Const BoardID As Short = 1
        Private Const AxisID As Short = 2
        Private Const MicronsPerStep As Double = 1.5625
        Private Zero As Integer
        Private ReadOnly Readings As New List(Of Double())
        Private Window As Form
        Private Readout As Label

        Private Function StageSteps() As Integer
            Dim pos As Integer
            flex_read_pos_rtn(BoardID, AxisID, pos)
            Return pos
        End Function

        ''' <summary>Where the stage really is, in mm, for a motor position in steps.</summary>
        Private Shared Function StageMM(ByVal steps As Integer) As Double
            Dim nominal As Double = steps * MicronsPerStep / 1000.0
            Return nominal + (2.0 * Math.Sin(2 * Math.PI * nominal / 10.0) + 0.1 * nominal) / 1000.0
        End Function

        Public Sub Initialize()
            Zero = StageSteps()
            Readings.Clear()
        End Sub

        ''' <summary>A new run: the position now is the zero and earlier readings are dropped.</summary>
        Public Sub StartMeasurement()
            Initialize()
        End Sub

        ''' <summary>The stage travel in mm; AtPos (mm) is the position expected there, kept with the reading.</summary>
        Public Function Measure(ByVal AtPos As Single, ByVal EncErr As Single) As Double
            Dim mm As Double = StageMM(StageSteps()) - StageMM(Zero)
            Readings.Add({AtPos, mm})
            Show("Position " & mm.ToString("F4") & " mm, expected " & AtPos.ToString("F4") & " mm")
            Return mm
        End Function

        ''' <summary>
        ''' Six points over the run: segX(1 + 2k) = expected position in mm, segX(2 + 2k) = measured minus expected
        ''' in um, taken between the nearest readings.
        ''' </summary>
        Public Sub getFit(ByRef segX() As Double)
            If segX Is Nothing OrElse segX.Length < 13 Then ReDim Preserve segX(12)
            Dim pts = Readings.OrderBy(Function(r) r(0)).ToList()
            If pts.Count < 2 Then Exit Sub
            Dim x0 As Double = pts.First()(0), x1 As Double = pts.Last()(0)
            For k As Integer = 0 To 5
                Dim x As Double = x0 + k * (x1 - x0) / 5
                Dim j As Integer = 1
                While j < pts.Count - 1 AndAlso pts(j)(0) < x
                    j += 1
                End While
                Dim a = pts(j - 1), b = pts(j)
                Dim ea As Double = (a(1) - a(0)) * 1000, eb As Double = (b(1) - b(0)) * 1000
                segX(1 + 2 * k) = x
                segX(2 + 2 * k) = If(b(0) = a(0), ea, ea + (eb - ea) * (x - a(0)) / (b(0) - a(0)))
            Next
        End Sub

        ''' <summary>Shows the fit points (segX(1..12) as getFit fills them); they are not changed.</summary>
        Public Sub showfit(ByRef segX() As Double)
            Dim text As String = "Fit points (mm; um):"
            For k As Integer = 0 To 5
                text &= vbCrLf & segX(1 + 2 * k).ToString("F3") & "; " & segX(2 + 2 * k).ToString("F3")
            Next
            Show(text)
        End Sub

        ''' <summary>A window with the last reading.</summary>
        Public Sub ShowDiagnostics()
            If Window Is Nothing OrElse Window.IsDisposed Then
                Window = New Form With {.Text = "External Encoder", .Width = 320, .Height = 200}
                Readout = New Label With {.Dock = DockStyle.Fill}
                Window.Controls.Add(Readout)
            End If
            Show("Position " & (StageMM(StageSteps()) - StageMM(Zero)).ToString("F4") & " mm")
            Window.Show()
        End Sub

        Private Sub Show(ByVal text As String)
            If Readout IsNot Nothing AndAlso Not Readout.IsDisposed Then Readout.Text = text
        End Sub
    End Class
End Namespace
