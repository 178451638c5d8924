' Stand-in for the Quasi97 host program's bias hardware (Application.QSTHardware, also reached as
' Application.Hardware): the bias current per channel and the measurement mode switches.
Partial Public Class Application
    Private lHardware As clsQSTHardware
    Public ReadOnly Property QSTHardware As clsQSTHardware
        Get
            If lHardware Is Nothing Then lHardware = New clsQSTHardware(Me)
            Return lHardware
        End Get
    End Property
    Public ReadOnly Property Hardware As clsQSTHardware
        Get
            Return QSTHardware
        End Get
    End Property
End Class

Public Class clsQSTHardware
    Private ReadOnly Host As Application
    ''' <summary>The read bias (mA) the production test applies on each channel.</summary>
    Public ReadOnly ReadBiasSetting() As Single = {4, 4}
    Private ReadOnly Bias() As Single = {4, 4}
    Public PrWrRdMode As Short
    Public OscSwitch As Boolean

    Friend Sub New(ByVal app As Application)
        Host = app
    End Sub

    ''' <summary>The channel of the head under test.</summary>
    Public ReadOnly Property MRChannel As Short
        Get
            Return Host.SystemParameters.MRChannel
        End Get
    End Property

    ''' <summary>Sets the bias current (mA) of channel 0 or 1; channel 2 sets both.</summary>
    Public Sub SetBias(ByVal channel As Short, ByVal mA As Single)
        If channel = 2 Then
            Bias(0) = mA : Bias(1) = mA
        Else
            Bias(channel) = mA
        End If
    End Sub

    Public Function GetBias(ByVal channel As Short) As Single
        Return Bias(channel)
    End Function

    Public Function GetReadBias(ByVal channel As Short) As Single
        Return ReadBiasSetting(channel)
    End Function
End Class
