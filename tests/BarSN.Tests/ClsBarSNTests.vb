Imports BarSN

''' <summary>The validator a bar setup names: serials ending in 0 failed, in 5 passed, others untested;
''' a serial starting with "Z" is refused.</summary>
Public Class LastDigitValidator
    Implements iSNValidatorInterf
    Public Shared SetupFile As String
    Public Shared LastSlider As Short
    Public Sub Initialize(ByVal BarSetupFileName As String) Implements iSNValidatorInterf.Initialize
        SetupFile = BarSetupFileName
    End Sub
    Public Function ValidSN(ByRef SN As String, Optional SliderNum As Short = -1) As Boolean Implements iSNValidatorInterf.ValidSN
        LastSlider = SliderNum
        Return Not SN.StartsWith("Z")
    End Function
    Public Function ValidHead(ByRef SN As String) As clsBarSN.SNResult Implements iSNValidatorInterf.ValidHead
        If SN.EndsWith("0") Then Return clsBarSN.SNResult.PART_FAILED
        If SN.EndsWith("5") Then Return clsBarSN.SNResult.PART_PASSED
        Return clsBarSN.SNResult.PART_UNTESTED
    End Function
End Class

Public Class ClsBarSNTests
    ' Serial "XB7": a fixed X, a letter A-C and a digit 0-9, the digit least significant.
    Private Shared Function Setup(ByVal validator As String) As String
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "barsn_" & Guid.NewGuid().ToString("N") & ".stpx")
        IO.File.WriteAllText(file,
"<Settings>
  <Section Name=""System""><Setting Name=""SNValidatorProgram"" Value=""" & validator & """/><Setting Name=""SNSize"" Value=""3""/></Section>
  <Section Name=""SN Related"">
    <Setting Name=""SNMatrix Place 0"" Value=""1""/><Setting Name=""SNMatrix Chars 0"" Value=""0123456789""/><Setting Name=""SNMatrix Inc 0"" Value=""True""/>
    <Setting Name=""SNMatrix Place 1"" Value=""2""/><Setting Name=""SNMatrix Chars 1"" Value=""ABC""/><Setting Name=""SNMatrix Inc 1"" Value=""True""/>
    <Setting Name=""SNMatrix Place 2"" Value=""3""/><Setting Name=""SNMatrix Chars 2"" Value=""X""/><Setting Name=""SNMatrix Inc 2"" Value=""False""/>
  </Section>
  <Section Name=""BarLength1"">
    <Setting Name=""HeadID0"" Value=""H0""/><Setting Name=""HeadID1"" Value=""H1""/><Setting Name=""HeadID1 HasSN"" Value=""False""/>
    <Setting Name=""HeadID2"" Value=""H2""/><Setting Name=""HeadID3"" Value=""Not Found""/>
  </Section>
</Settings>")
        Return file
    End Function

    Private Shared Function Loaded(Optional ByVal validator As String = "BarSNTests.LastDigitValidator") As clsBarSN
        Dim sn As New clsBarSN
        sn.ReadSNSetup(Setup(validator), "1")
        Return sn
    End Function

    <Fact>
    Public Sub SN1_ReadSNSetup_ReadsLayoutHeadIDsAndStartsTheValidator()
        Dim file As String = Setup("BarSNTests.LastDigitValidator")
        Dim sn As New clsBarSN
        sn.ReadSNSetup(file, "1")
        Assert.Equal(3, sn.SNSize)
        Assert.Equal({"0123456789", "ABC", "X"}, sn.SNMatrix.Select(Function(m) m.CharRow).ToArray())
        Assert.Equal({True, True, False}, sn.SNMatrix.Select(Function(m) m.EnableInc).ToArray())
        Assert.Equal(file, LastDigitValidator.SetupFile)
        ' Old callers pass no array: the head labels of bar length 1 are numbered from the scanned serial.
        Dim arr() As String = Nothing
        sn.FillOutSNArray("XB7", 0, arr, {True, True, True, True})
        Assert.Equal({"XB7", "XB8", "XB9", "XC0"}, arr)
    End Sub

    <Fact>
    Public Sub SN2_ValidSN_ChecksLengthAlphabetsThenTheValidator()
        Dim sn As clsBarSN = Loaded()
        Assert.True(sn.ValidSN("XB7"))
        Assert.False(sn.ValidSN("XB77"))   ' length
        Assert.False(sn.ValidSN("XD7"))    ' D is not in ABC
        Assert.False(sn.ValidSN("YB7"))    ' the fixed character must still be in its row
        Assert.True(sn.ValidSNNew("XA1", 4))
        Assert.Equal(4S, LastDigitValidator.LastSlider)
        sn.SNMatrix(2).CharRow = "XZ"
        Assert.False(sn.ValidSNNew("ZA1"))  ' alphabets pass, the validator refuses
    End Sub

    <Fact>
    Public Sub SN3_NeighbourSerials_CountInMixedRadix()
        Dim sn As clsBarSN = Loaded()
        Assert.Equal("XC2", sn.SliderSN(5, "XB7"))
        Assert.Equal("XA9", sn.SliderSN(-8, "XB7"))
        Assert.Equal("", sn.SliderSN(13, "XB7"))   ' 30 needs a fourth letter
        Assert.Equal("", sn.SliderSN(-18, "XB7"))  ' below the lowest serial

        ' Slot 2 was scanned; disabled slot 1 gets no serial and is not counted.
        Dim arr(3) As String
        Dim ena() As Boolean = {True, False, True, True}
        sn.FillOutSNArray("XB7", 2, arr, ena)
        Assert.Equal({"XB6", Nothing, "XB7", "XB8"}, arr)

        ' Only slots with a serial are numbered, from the scanned number minus the raw slot index.
        Dim arr2(3) As String
        Dim ena2() As Boolean = {True, True, True, True}
        sn.FillBarHeadSelect("XB7", 2, arr2, ena2, {True, False, True, True})
        Assert.Equal({"XB5", Nothing, "XB6", "XB7"}, arr2)
        Assert.Equal({False, True, True, True}, ena2)  ' XB5 is already passed
    End Sub

    <Fact>
    Public Sub SN4_ValidHead_FromTheValidatorElseUntested()
        Dim sn As clsBarSN = Loaded()
        Assert.Equal(clsBarSN.SNResult.PART_FAILED, sn.ValidHead("XB0"))
        Assert.Equal(clsBarSN.SNResult.PART_PASSED, sn.ValidHead("XB5"))
        ' A tested head is switched off in the fill.
        Dim arr(1) As String
        Dim ena() As Boolean = {True, True}
        sn.FillOutSNArray("XA9", 0, arr, ena)
        Assert.Equal({True, False}, ena)
        sn.InitSNValidator("")
        Assert.Equal(clsBarSN.SNResult.PART_UNTESTED, sn.ValidHead("XB0"))
    End Sub

    <Fact>
    Public Sub ReadSNSetup_WithoutValidatorName_KeepsTheEarlierValidator()
        Dim sn As clsBarSN = Loaded()
        sn.ReadSNSetup(Setup(""), "1")
        Assert.Equal(clsBarSN.SNResult.PART_FAILED, sn.ValidHead("XB0"))
    End Sub
End Class
