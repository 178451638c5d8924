' Stand-in for the Quasi97 host program's test objects: a test in the host's list (TestShell), its results
' (clsQSTTestNET, one ResultNet per head) and the serial-number verdicts of its part-ID check (clsSerialNum2xBar).
Public Class TestShell
    Public TestID As String
    Public ReadOnly TestPtr As clsQSTTestNET

    Public Sub New(ByVal test As clsQSTTestNET)
        TestPtr = test
        TestID = test.TestID
    End Sub

    ''' <summary>Adds a result column to the test (the option that adds it computes it).</summary>
    Public Sub RegisterResult(ByVal name As String, ByVal byOption As Boolean)
        If Not TestPtr.colResultNames.Contains(name) Then TestPtr.colResultNames.Add(name, name)
    End Sub

    Public ReadOnly Property colResults As List(Of ResultNet)
        Get
            Return TestPtr.colResults
        End Get
    End Property
    Public ReadOnly Property colResultNames As Microsoft.VisualBasic.Collection
        Get
            Return TestPtr.colResultNames
        End Get
    End Property
End Class

Public Class clsQSTTestNET
    Public TestID As String = ""
    ''' <summary>The unit of the test's amplitude results.</summary>
    Public ampunits As String = "uV"
    ''' <summary>The results of the head under test, one entry per measurement.</summary>
    Public ReadOnly colResults As New List(Of ResultNet)
    Public ReadOnly colResultNames As New Microsoft.VisualBasic.Collection()
End Class

''' <summary>One head's named results and its grade.</summary>
Public Class InfoCols
    Public Grade As String = ""
    Private ReadOnly Values As New Dictionary(Of String, String)

    ''' <summary>The value of a named result, or "" when there is none.</summary>
    Public Function GetResult(ByVal name As String) As String
        If Values.ContainsKey(name) Then Return Values(name)
        Return ""
    End Function
    Public Sub AddResult(ByVal name As String, ByVal value As String, ByVal kind As Short)
        Values(name) = value
    End Sub
End Class

''' <summary>A head's result with the grades it passed (0-based rows of the grade names) and the limits it failed.</summary>
Public Class ResultNet
    Inherits InfoCols
    Public ReadOnly PASSLIST As New Microsoft.VisualBasic.Collection()
    Public ReadOnly FAILLIST As New Microsoft.VisualBasic.Collection()
End Class

Public Class clsSerialNum2xBar
    ''' <summary>Validator verdicts from PASSPART on mean a part already passed: PASSPART + k is pass class k + 1.</summary>
    Public Enum SNResult
        PASSPART = 3
    End Enum
End Class
