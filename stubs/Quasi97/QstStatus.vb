' Stand-in for the Quasi97 host program's status object (Application.QstStatus): the status line the options write
' and the named status values the host announces to the options (StatusChanged), e.g. "QUASI97.SECURITYLEVEL".
Partial Public Class Application
    Public ReadOnly QstStatus As New clsQstStatus()
End Class

Public Class clsQstStatus
    Public Event StatusChanged(ByVal StatName As String, ByVal StatValue As String)
    ''' <summary>The host's status line.</summary>
    Public Message As String = ""

    ''' <summary>Tells the options that a named status value changed.</summary>
    Public Sub Announce(ByVal StatName As String, ByVal StatValue As String)
        RaiseEvent StatusChanged(StatName, StatValue)
    End Sub
End Class
