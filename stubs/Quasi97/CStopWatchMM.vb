' Stand-in for the Quasi97 host program's CStopWatchMM: a millisecond stopwatch with waits.
Public Class CStopWatchMM
    Private ReadOnly sw As Stopwatch = Stopwatch.StartNew()

    Public Sub Reset()
        sw.Restart()
    End Sub
    Public Sub StartTiming()
        sw.Start()
    End Sub
    Public Sub StopTiming()
        sw.Stop()
    End Sub
    ''' <summary>Milliseconds since the last Reset.</summary>
    Public ReadOnly Property ElapsedTime As Long
        Get
            Return sw.ElapsedMilliseconds
        End Get
    End Property
    Public ReadOnly Property ElapsedTimems As Double
        Get
            Return sw.Elapsed.TotalMilliseconds
        End Get
    End Property
    Public Sub Wait(ms As Double)
        If ms > 0 Then Threading.Thread.Sleep(CInt(ms))
    End Sub
    Public Sub WaitDoEvents(ms As Double)
        Dim w As Stopwatch = Stopwatch.StartNew()
        Do
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(1)
        Loop While w.ElapsedMilliseconds < ms
    End Sub
End Class
