' Stand-in for the Quasi97 host program's test sequencer (Application.TestSequencer, which is also the test behind
' QuasiParameters.TestObj("Production", 1)): cycles of a production run, the resistance pre-test limits, the
' production monitors the options register, and the production results of the head under test.
Partial Public Class Application
    Public ReadOnly TestSequencer As New clsTestSeqNET()
End Class

Public Class clsTestSeqNET
    Inherits clsQSTTestNET
    ''' <summary>Cycles of the production run over all selected heads.</summary>
    Public Cycles As Integer = 1
    ''' <summary>The resistance pre-test: on, its bias (mA, 0 takes the read bias) and its limits (ohm).</summary>
    Public PreTestEna As Boolean = True
    Public PreTestAtBias As Single = 0
    Public MinRes As Single = 20
    Public MaxRes As Single = 400
    ''' <summary>Registered monitors by name: the object whose CheckMonitor(name) gives the value.</summary>
    Public ReadOnly Monitors As New Dictionary(Of String, Object)

    Public Sub New()
        TestID = "Production"
    End Sub

    Public Sub RegisterProductionMonitor(ByVal doRegister As Boolean, ByVal name As String, ByVal kind As Short, ByVal owner As Object, ByVal ownerName As String)
        If doRegister Then
            Monitors(name) = owner
        Else
            Monitors.Remove(name)
        End If
    End Sub

    ''' <summary>The value a registered monitor shows now.</summary>
    Public Function MonitorValue(ByVal name As String) As String
        Return CStr(Monitors(name).CheckMonitor(name))
    End Function
End Class
