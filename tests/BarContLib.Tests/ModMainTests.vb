<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The routines of modMain the jobs rest on, on a tester and bar built from their defaults.</summary>
Public Class ModMainTests
    Implements IDisposable
    Private ReadOnly Saved As Object() = {objTester, objBar, objMotion, QST, TrayTypes.ToList(), TraysList.ToList()}

    Public Sub New()
        SkipReadingFromISITester = True
        objTester = New clsTester
        SkipReadingFromISITester = False
        objBar = New clsBar
        objMotion = Nothing
    End Sub

    <Fact>
    Public Sub OffsetDueToNthSlider_ReachesAGroupOfHeadsFromItsFirstHead()
        objBar.SliderPitch = 1000
        objTester.StepNSliders = 4
        ' Both channels: four heads share one probe-card position.
        objTester.ProbesAvailable = 3
        Assert.Equal(0.0F, OffsetDueToNthSlider(3, True))
        Assert.Equal(-4000.0F, OffsetDueToNthSlider(5, True))
        ' Channel 0 alone serves two heads; channel 1 alone reaches them from half a card before.
        objTester.ProbesAvailable = 1
        Assert.Equal(-2000.0F, OffsetDueToNthSlider(3, True))
        objTester.ProbesAvailable = 2
        Assert.Equal(-2000.0F, OffsetDueToNthSlider(5, True))
        ' The stress card has one contact; reverse motion runs the other way.
        Assert.Equal(-3000.0F, OffsetDueToNthSlider(3, False))
        objBar.ReverseMotion = 1
        Assert.Equal(3000.0F, OffsetDueToNthSlider(3, False))
    End Sub

    <Fact>
    Public Sub TrayListIDX_CountsTraysWithinTheirType()
        TrayTypes.Clear()
        TrayTypes.Add(New clsTray With {.NumberOfTrays = 2})
        TrayTypes.Add(New clsTray With {.NumberOfTrays = 3})
        RedimTrayTypes()
        Assert.Equal(5, TraysList.Count)
        Assert.Equal({0S, 1S, 0S, 1S, 2S}, Enumerable.Range(0, 5).Select(Function(t) TrayListIDX(CShort(t))).ToArray())
    End Sub

    <Fact>
    Public Sub GetGradePurposeNumber_FollowsTheProductionResult()
        QST = New Quasi97.Application
        Dim res As New Quasi97.ResultNet
        QST.TestSequencer.colResults.Add(res)
        Assert.Equal(0S, GetGradePurposeNumber("SKIPPED"))
        res.FAILLIST.Add("Resistance")
        Assert.Equal(3S, GetGradePurposeNumber("FAIL"))
        res.PASSLIST.Add(2)
        Assert.Equal(6S, GetGradePurposeNumber("PASS"))
        QST = Nothing
    End Sub

    ''' <summary>The module's globals back as they were (a started driver's, or none).</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        objTester = CType(Saved(0), clsTester)
        objBar = CType(Saved(1), clsBar)
        objMotion = CType(Saved(2), clsMotion)
        QST = CType(Saved(3), Quasi97.Application)
        TrayTypes.Clear()
        TrayTypes.AddRange(CType(Saved(4), List(Of clsTray)))
        TraysList.Clear()
        TraysList.AddRange(CType(Saved(5), List(Of clsTray)))
    End Sub
End Class
