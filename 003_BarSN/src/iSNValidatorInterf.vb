''' <summary>
''' Contract for the external validator; ReadSNSetup initializes it with the setup path.
''' </summary>
Public Interface iSNValidatorInterf
    Function ValidSN(ByRef SN As String, Optional SliderNum As Short = -1) As Boolean
    Function ValidHead(ByRef SN As String) As clsBarSN.SNResult
    Sub Initialize(ByVal BarSetupFileName As String)
End Interface
