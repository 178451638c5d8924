' Stand-in for the host's PreampBaseNET.iPreampTest: a test an option adds to the host's static tests. The host
' keys it by ID and hands Initialize the test object on which it registers its result names.
Public Interface iPreampTest
    ReadOnly Property ID() As String
    Sub Initialize(ByRef test As Object)
End Interface
