' Stand-in for the Quasi97 host program's system and options parameters (Application.SystemParameters,
' Application.OptionsParameters): heads, channel under test, comments, head selection, log file.
Partial Public Class Application
    Public ReadOnly SystemParameters As New clsSystemParameters(Me)
    Public ReadOnly OptionsParameters As New clsOptionsParameters()
End Class

Public Class clsSystemParameters
    Private ReadOnly Host As Application
    Private lNumberOfHeads As Short = 2
    ''' <summary>The channel of the head under test.</summary>
    Public MRChannel As Short
    ''' <summary>Free text the host logs with the head's results.</summary>
    Public Comments As String = ""
    ''' <summary>Write current (mA) of the writer tests.</summary>
    Public DefaultWriteCurrent As Single = 40

    Friend Sub New(ByVal app As Application)
        Host = app
    End Sub

    ''' <summary>Heads per device; the head selection table follows it.</summary>
    Public Property NumberOfHeads As Short
        Get
            Return lNumberOfHeads
        End Get
        Set(ByVal value As Short)
            lNumberOfHeads = value
            Host.OptionsParameters.hdSelect.Resize(value)
        End Set
    End Property
End Class

Public Class clsOptionsParameters
    ''' <summary>One row per head: column 1 selects the head, 4 and 5 are its device and channel.</summary>
    Public ReadOnly hdSelect As New clsXarrayShell(2, 6)
    ''' <summary>The production log file.</summary>
    Public LogFileName As String = ""

    Public Sub New()
        For hd As Integer = 0 To 1
            hdSelect(hd, 1) = True
            hdSelect(hd, 4) = 0
            hdSelect(hd, 5) = hd
        Next
    End Sub
End Class
