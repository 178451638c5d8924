' Stand-in for the Quasi97 host program's designators (Application.DesignatorsParameters): the text the host logs
' for each head of the device, by column (1 the head's serial number, 2 its location).
Partial Public Class Application
    Public ReadOnly DesignatorsParameters As New clsDesignatorsParameters(Me)
End Class

Public Class clsDesignatorsParameters
    Private ReadOnly Host As Application
    Private Designators As clsXarrayShell

    Friend Sub New(ByVal app As Application)
        Host = app
    End Sub

    ''' <summary>Clears the table and sizes it to the host's heads.</summary>
    Public Sub RedimDesignators()
        Dim rows As Integer = Math.Max(Host.SystemParameters.NumberOfHeads, 1)
        If Designators Is Nothing Then Designators = New clsXarrayShell(rows, 5)
        Designators.Resize(rows)
        For r As Integer = 0 To rows - 1
            For c As Integer = 0 To 4
                Designators(r, c) = Nothing
            Next
        Next
    End Sub

    ''' <summary>The table by device and column; HdSerNumber(dev, column) reads or sets one entry.</summary>
    Public ReadOnly Property HdSerNumber As clsXarrayShell
        Get
            If Designators Is Nothing Then RedimDesignators()
            Return Designators
        End Get
    End Property
End Class
