Imports BarSN

''' <summary>A serial-number validator a slider setup names: serials ending in 0 are failed parts, in 5 passed parts,
''' others untested; a serial starting with "Z" is refused.</summary>
Public Class EndDigitValidator
    Implements iSNValidatorInterf
    ''' <summary>
    ''' Keeps no state, so the setup file name passed in goes unused.
    ''' </summary>
    Public Sub Initialize(ByVal BarSetupFileName As String) Implements iSNValidatorInterf.Initialize
    End Sub
    ''' <summary>
    ''' Only a leading "Z" is refused and SliderNum is ignored, so in the tests "ZX123456" fails
    ''' here even though it fits the layout.
    ''' </summary>
    Public Function ValidSN(ByRef SN As String, Optional SliderNum As Short = -1) As Boolean Implements iSNValidatorInterf.ValidSN
        Return Not SN.StartsWith("Z")
    End Function
    ''' <summary>
    ''' The last character alone decides: "AX123450" gives PART_FAILED, "AX123455" PART_PASSED, and
    ''' "AX123451" or any other ending PART_UNTESTED.
    ''' </summary>
    Public Function ValidHead(ByRef SN As String) As clsBarSN.SNResult Implements iSNValidatorInterf.ValidHead
        If SN.EndsWith("0") Then Return clsBarSN.SNResult.PART_FAILED
        If SN.EndsWith("5") Then Return clsBarSN.SNResult.PART_PASSED
        Return clsBarSN.SNResult.PART_UNTESTED
    End Function
End Class

''' <summary>clsSlider: the slider setup file and the serial numbers it describes.</summary>
Public Class SliderSetupTests
    Implements IDisposable
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own temp folder, created in
    ''' the constructor and deleted with its contents in Dispose.
    ''' </summary>
    Private ReadOnly Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "gartavan_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        IO.Directory.CreateDirectory(Dir)
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        IO.Directory.Delete(Dir, True)
    End Sub

    ' Serial "ZZ123456" style: two letters, then six digits, the digits incrementing; two OCR regions of 2 and 6.
    Private Function Setup(ByVal name As String, Optional ByVal validator As String = "") As String
        Dim f As String = IO.Path.Combine(Dir, name & ".stpx")
        Dim sn As String = ""
        ' Entries 0 to 5 take digits and increment, and entries 6 and 7 take "ABCXYZ" and do not;
        ' Place is the entry index plus one, and the Boolean prints as True or False.
        For i As Integer = 0 To 7
            sn &= String.Format("<Setting Name=""SNMatrix Place {0}"" Value=""{1}""/><Setting Name=""SNMatrix Chars {0}"" Value=""{2}""/><Setting Name=""SNMatrix Inc {0}"" Value=""{3}""/>",
                                i, i + 1, If(i < 6, "0123456789", "ABCXYZ"), i < 6)
        Next
        ' With no validator argument the SNValidatorProgram setting is written empty.
        IO.File.WriteAllText(f,
"<Settings>
  <Section Name=""System""><Setting Name=""SNSize"" Value=""8""/><Setting Name=""SliderSizeX"" Value=""1235""/><Setting Name=""SliderSizeZ"" Value=""300""/>
    <Setting Name=""DownHdBiasDir"" Value=""1""/><Setting Name=""SNValidatorProgram"" Value=""" & validator & """/><Setting Name=""OperatorDescription"" Value=""?""/></Section>
  <Section Name=""SNRegion""><Setting Name=""NumChars0"" Value=""2""/><Setting Name=""EndX0"" Value=""100""/>
    <Setting Name=""NumChars1"" Value=""6""/><Setting Name=""StartX1"" Value=""100""/><Setting Name=""EndX1"" Value=""300""/></Section>
  <Section Name=""SN Related"">" & sn & "</Section>
</Settings>")
        Return f
    End Function

    <Fact>
    Public Sub ReadsTheSliderSetupFile()
        Dim s As New clsSlider
        Dim f As String = Setup("Femto")
        s.ReadFromSetupFile(f)
        ' Backslashes are turned into forward slashes before the path is compared with the one
        ' written.
        Assert.Equal(f, s.Filename.Replace("\", "/"))
        Assert.Equal(1235.0F, s.SliderSizeX)
        Assert.Equal(300.0F, s.SliderSizeZ)
        ' The file gives no SliderSizeY, so the expected 700 comes from clsSlider itself.
        Assert.Equal(700.0F, s.SliderSizeY)
        Assert.Equal(1, CInt(s.DownHdBiasDir))
        Assert.Equal({2, 6}, s.SNRegions.Select(Function(r) CInt(r.NumChars)).ToArray())
        ' X1 of the second region comes from StartX1 = 100.
        Assert.Equal(100, CInt(s.SNRegions(1).X1))
        Assert.Equal(8, s.SNMatrix.Count)
        Assert.Equal("ABCXYZ", s.SNMatrix(7).CharRow)
        ' The "?" description becomes the file's name.
        Assert.Equal("Femto", s.OperatorDescription)
    End Sub

    <Fact>
    Public Sub ConvertsAnOldSetupBeforeReadingIt()
        Dim stp As String = IO.Path.Combine(Dir, "Old.stp")
        ' The old layout is INI-style, with sections in brackets and name=value lines.
        IO.File.WriteAllLines(stp, {"[System]", "SNSize=3", "SliderSizeY=640", "UpLabel=TOP", "[SN Related]", "SNMatrix Chars 0=0123456789", "SNMatrix Inc 0=True"})
        Dim s As New clsSlider
        s.ReadFromSetupFile(stp)
        ' Reading it writes Old.stpx beside it and keeps the old file as Old._backupstp.
        Assert.Equal(IO.Path.Combine(Dir, "Old.stpx"), s.Filename.Replace("\", "/"))
        Assert.True(IO.File.Exists(s.Filename))
        Assert.True(IO.File.Exists(IO.Path.Combine(Dir, "Old._backupstp")))
        Assert.Equal(640.0F, s.SliderSizeY)
        Assert.Equal("TOP", s.UpLabel)
        ' SNSize=3 yields three matrix entries, although the file lists only entry 0.
        Assert.Equal(3, s.SNMatrix.Count)
    End Sub

    <Fact>
    Public Sub SavedSetupReadsBack()
        Dim s As New clsSlider
        s.ReadFromSetupFile(Setup("Femto"))
        ' These values differ from the file, so reading them back shows that Save wrote them.
        s.SNAcceptScore = 82.5
        s.SNRegions(0).Y1 = 40
        s.SNMatrix(0).Grade = 60
        Dim copy As String = IO.Path.Combine(Dir, "Copy.stpx")
        s.Save(copy)
        Dim r As New clsSlider
        r.ReadFromSetupFile(copy)
        Assert.Equal(82.5, r.SNAcceptScore)
        Assert.Equal(40, CInt(r.SNRegions(0).Y1))
        Assert.Equal(60.0F, r.SNMatrix(0).Grade)
        ' A value left untouched must survive the save as well.
        Assert.Equal(1, CInt(r.DownHdBiasDir))
    End Sub

    <Fact>
    Public Sub ValidatesSerialsAgainstTheLayoutAndTheValidator()
        Dim s As New clsSlider
        ' The validator is named by its type; InitSNUtility loads it and must run before ValidSN
        ' or ValidHead.
        s.ReadFromSetupFile(Setup("Femto", "GartaVanTests.EndDigitValidator"))
        s.InitSNUtility()
        Assert.True(s.ValidSN("AX123456"))
        Assert.False(s.ValidSN("AX12345"))      ' too short
        Assert.False(s.ValidSN("AX12345Q"))     ' a letter where a digit belongs
        Assert.False(s.ValidSN("ZX123456"))     ' refused by the validator
        Assert.Equal(clsBarSN.SNResult.PART_FAILED, s.ValidHead("AX123450"))
        ' "AX123451" fits the layout, and its final 1 makes the validator answer untested.
        Assert.Equal(clsBarSN.SNResult.PART_UNTESTED, s.ValidHead("AX123451"))
    End Sub

    <Fact>
    Public Sub FillsTheReadSerialIntoTheLastEntry()
        Dim s As New clsSlider
        s.ReadFromSetupFile(Setup("Femto"))
        ' With one entry, the read serial fills it as it stands.
        Dim one() As String = {""}
        s.FillOutSNArray("AX123456", one)
        Assert.Equal("AX123456", one(0))
        Dim two() As String = {"", ""}
        s.FillOutSNArray("AX123456", two)
        ' With two entries, the read serial goes last and the entry before it gets the serial one
        ' lower.
        Assert.Equal({"AX123455", "AX123456"}, two)
    End Sub
End Class
