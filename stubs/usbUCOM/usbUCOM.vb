' Stand-in for the USB breakout board driver usbUCOM: finds boards, opens one by name and reads and writes its
' 16-bit registers one at a time or as a burst on one address.
Public Class usbUCOM
    Private Board As Object
    Private lDriverName As String = ""

    ''' <summary>Names of the boards attached, from index 1 (index 0 stays empty).</summary>
    Public Sub DetectAll(ByRef DeviceNames() As String)
        DeviceNames = New String() {""}
    End Sub

    Public Sub Initialize(ByVal sDriverName As String)
        lDriverName = sDriverName
        Board = Nothing
    End Sub

    Public ReadOnly Property Present As Boolean
        Get
            Return Board IsNot Nothing
        End Get
    End Property

    Public ReadOnly Property DriverName As String
        Get
            Return lDriverName
        End Get
    End Property

    Public Sub SingleWrite(ByVal Addr As Short, ByVal Data As Short)
    End Sub

    Public Sub SingleRead(ByVal Addr As Short, ByRef Data As Short)
        Data = 0
    End Sub

    Public Sub BurstFifoWrite(ByVal Addr As Short, ByVal Data() As Short)
    End Sub

    Public Sub BurstFifoRead(ByVal Addr As Short, ByRef Data() As Short)
    End Sub
End Class
