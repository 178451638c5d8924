' Stand-in for the Quasi97 host program's designators (Application.DesignatorsParameters): the text the host logs
' for each head of the device, by column (1 the head's serial number, 2 its location).
Partial Public Class Application
    Public ReadOnly DesignatorsParameters As New clsDesignatorsParameters(Me)
End Class

Public Class clsDesignatorsParameters
    Private ReadOnly Host As Application
    Private Designators(,) As String

    Friend Sub New(ByVal app As Application)
        Host = app
    End Sub

    ''' <summary>Clears the table and sizes it to the host's heads.</summary>
    Public Sub RedimDesignators()
        ReDim Designators(Math.Max(Host.SystemParameters.NumberOfHeads, 1) - 1, 4)
    End Sub

    Public Property HdSerNumber(ByVal dev As Integer, ByVal column As Integer) As String
        Get
            If Designators Is Nothing Then RedimDesignators()
            Return Designators(dev, column)
        End Get
        Set(ByVal value As String)
            If Designators Is Nothing Then RedimDesignators()
            Designators(dev, column) = value
        End Set
    End Property
End Class
