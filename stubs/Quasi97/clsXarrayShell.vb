' Stand-in for the Quasi97 host program's clsXarrayShell: a two-dimensional table of values (rows, columns) as the
' host hands out its head selection and grade lists.
Public Class clsXarrayShell
    Private Data(,) As Object

    Public Sub New(ByVal rows As Integer, ByVal columns As Integer)
        ReDim Data(rows - 1, columns - 1)
    End Sub

    Default Public Property Value(ByVal row As Integer, ByVal column As Integer) As Object
        Get
            Return Data(row, column)
        End Get
        Set(ByVal v As Object)
            Data(row, column) = v
        End Set
    End Property

    ''' <summary>The upper bound of dimension 1 (rows) or 2 (columns), as UBound counts them.</summary>
    Public Function Upperbound(ByVal dimension As Integer) As Integer
        Return Data.GetUpperBound(dimension - 1)
    End Function

    ''' <summary>Sets the number of rows, keeping the values of the rows that stay.</summary>
    Public Sub Resize(ByVal rows As Integer)
        Dim n(,) As Object
        ReDim n(rows - 1, Data.GetUpperBound(1))
        For r As Integer = 0 To Math.Min(rows - 1, Data.GetUpperBound(0))
            For c As Integer = 0 To Data.GetUpperBound(1)
                n(r, c) = Data(r, c)
            Next
        Next
        Data = n
    End Sub
End Class
