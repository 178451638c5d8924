' Stand-in for the Quasi97 host program's front-end board (the 2xBar G3 preamp board) and its parameters
' (Application.Barx2G3Parameters). It simulates the heads wired to its two channels: each connection of the device
' (QuasiParameters.ConnectDevice(1)) puts a new head from a fixed pseudo-random sequence on every enabled channel,
' and the board measures that head.
Partial Public Class Application
    Public ReadOnly Barx2G3Parameters As New cls2xBarG3()
End Class

Public Class cls2xBarG3
    Private ReadOnly Rnd As New Random(97)
    Private ReadOnly lChannelEnabled() As Boolean = {True, True}
    Private ReadOnly lReadBias(2) As Boolean
    ''' <summary>Reader resistance (ohm) of the head on each channel.</summary>
    Public ReadOnly HeadResistance(1) As Double
    ''' <summary>Transfer-curve slope (uV/Oe) of the head on each channel; its sign is the pin polarity.</summary>
    Public ReadOnly HeadSlope(1) As Double
    ''' <summary>Lead and contact resistance that the outer pin pair (1,3) adds to the head.</summary>
    Public ContactResistance As Double = 2.5
    ''' <summary>Writer resistance (ohm) seen on pins 6 and 8.</summary>
    Public WriterResistance As Double = 8
    ''' <summary>The range new reader heads are drawn from (ohm).</summary>
    Public HeadResistanceMin As Double = 10, HeadResistanceMax As Double = 500
    Private lAuxBias(3) As Single
    Private lAuxBiasEnable(3) As Short
    Private GroundedHeads As Boolean

    Public Sub New()
        NewHead(0)
        NewHead(1)
    End Sub

    ''' <summary>Puts the next head of the sequence on channel ch.</summary>
    Public Sub NewHead(ByVal ch As Integer)
        HeadResistance(ch) = Math.Round(HeadResistanceMin + Rnd.NextDouble() * (HeadResistanceMax - HeadResistanceMin), 1)
        HeadSlope(ch) = Math.Round((Rnd.NextDouble() - 0.2) * 1000, 1)
    End Sub

    Friend Sub DeviceConnected()
        For ch As Integer = 0 To 1
            If lChannelEnabled(ch) Then NewHead(ch)
        Next
    End Sub

    Public Property ChannelEnabled(ByVal ch As Integer) As Boolean
        Get
            Return lChannelEnabled(ch)
        End Get
        Set(ByVal value As Boolean)
            lChannelEnabled(ch) = value
        End Set
    End Property

    Public Property ReadBias(ByVal ch As Integer) As Boolean
        Get
            Return lReadBias(ch)
        End Get
        Set(ByVal value As Boolean)
            lReadBias(ch) = value
        End Set
    End Property

    Public Property SelectChannel As Short

    Public Property AuxBias(ByVal idx As Integer) As Single
        Get
            Return lAuxBias(idx)
        End Get
        Set(ByVal value As Single)
            lAuxBias(idx) = value
        End Set
    End Property

    Public Property AuxBiasEnable(ByVal idx As Integer) As Short
        Get
            Return lAuxBiasEnable(idx)
        End Get
        Set(ByVal value As Short)
            lAuxBiasEnable(idx) = value
        End Set
    End Property

    ''' <summary>True grounds the heads (no reading possible), False releases them for a fast reading.</summary>
    Public Sub FastReadHeadGround(ByVal ground As Boolean)
        GroundedHeads = ground
    End Sub

    ''' <summary>
    ''' Resistance (ohm) between two pins of channel ch at the current amps, averaged over n readings: pins 2,4 read the
    ''' head, 1,3 the head plus its leads, 6,8 the writer. A channel that is off, or no current, reads open (1E6).
    ''' </summary>
    Public Function ReadPinPinRes(ByVal ch As Integer, ByVal n As Integer, ByVal amps As Double, ByVal pinA As Integer, ByVal pinB As Integer) As Double
        If ch < 0 Or ch > 1 OrElse amps = 0 Then Return 1000000.0
        Select Case pinA * 10 + pinB
            Case 13, 31
                Return HeadResistance(ch) + ContactResistance
            Case 68, 86
                Return WriterResistance
            Case Else
                Return HeadResistance(ch)
        End Select
    End Function

    ''' <summary>Reader resistance (ohm) of channel ch at the current amps, averaged over n readings.</summary>
    Public Function ReadRes(ByVal ch As Integer, ByVal n As Integer, ByVal amps As Double) As Double
        Return ReadPinPinRes(ch, n, amps, 2, 4)
    End Function
End Class
