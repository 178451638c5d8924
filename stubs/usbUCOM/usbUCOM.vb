' Stand-in for the USB breakout board driver usbUCOM: finds the boards attached (simulated ones, see
' BreakoutBoard.vb), opens one by name and reads and writes its 16-bit registers one at a time or as a burst on
' one address.
Public Class usbUCOM
    Private Board As BreakoutBoard
    Private lDriverName As String = ""

    ''' <summary>Names of the boards attached, from index 1 (index 0 stays empty).</summary>
    Public Sub DetectAll(ByRef DeviceNames() As String)
        Dim names As New List(Of String) From {""}
        names.AddRange(BreakoutBoard.Names())
        DeviceNames = names.ToArray()
    End Sub

    Public Sub Initialize(ByVal sDriverName As String)
        lDriverName = sDriverName
        Board = BreakoutBoard.Find(sDriverName)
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
        If Board IsNot Nothing Then Board.Write(Addr, Data And &HFFFF)
    End Sub

    Public Sub SingleRead(ByVal Addr As Short, ByRef Data As Short)
        Data = If(Board Is Nothing, 0S, ToShort(Board.Read(Addr)))
    End Sub

    Public Sub BurstFifoWrite(ByVal Addr As Short, ByVal Data() As Short)
        If Board Is Nothing Then Exit Sub
        For Each d As Short In Data
            Board.Write(Addr, d And &HFFFF)
        Next
    End Sub

    Public Sub BurstFifoRead(ByVal Addr As Short, ByRef Data() As Short)
        If Board Is Nothing Then Exit Sub
        For i As Integer = 0 To Data.Length - 1
            Data(i) = ToShort(Board.Read(Addr))
        Next
    End Sub

    Private Shared Function ToShort(ByVal v As Integer) As Short
        Return CShort(If(v > &H7FFF, v - &H10000, v))
    End Function
End Class
