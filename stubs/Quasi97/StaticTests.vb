' Stand-in for the Quasi97 host program's static tests (Application.StaticTests): the non-preamp tests the options
' add, keyed by ID, and the result names they register.
Partial Public Class Application
    Public ReadOnly StaticTests As New clsStaticTests()
End Class

Public Class clsStaticTests
    Public ReadOnly ColnonPreampTests As New clsKeyedTests()
    Public ReadOnly ResultNames As New List(Of String)

    Public Sub RegisterResult(ByVal name As String)
        If Not ResultNames.Contains(name) Then ResultNames.Add(name)
    End Sub
End Class

Public Class clsKeyedTests
    Private ReadOnly Items As New Dictionary(Of String, Object)

    Public Function Contains(ByVal key As String) As Boolean
        Return Items.ContainsKey(key)
    End Function
    Public Sub AddKeyed(ByVal test As Object, ByVal key As String)
        Items.Add(key, test)
    End Sub
    Default Public ReadOnly Property Item(ByVal key As String) As Object
        Get
            Return Items(key)
        End Get
    End Property
    Public ReadOnly Property Count As Integer
        Get
            Return Items.Count
        End Get
    End Property
End Class
