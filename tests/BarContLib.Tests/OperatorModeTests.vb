''' <summary>BC4: the operator window's special modes (broken bar, resort).</summary>
Public Class OperatorModeTests
    Public Sub New()
        DriverHost.Start()
    End Sub

    Private Shared Sub Ready()
        Assert.True(DialogAnswerer.WaitFor(Function() fOpFinished And fMainFinished, 5000))
    End Sub

    <Fact>
    Public Sub BrokenBar_LoadsByHandTestsTheChosenSlidersAndUnloads()
        Dim q As Quasi97.Application = DriverHost.Q
        For r As Integer = 0 To 3
            TrayTypes(0).BarList.Rows(r)(1) = True
        Next
        objMotion.UpdateSliderMap(True, True)
        q.QuasiParameters.History.Clear()
        DriverHost.Drv.ShowUserMenu()
        DriverHost.Activate(gFROperator)
        DriverHost.Dialogs.Messages.Clear()
        gFROperator.chkBrokenBar.Checked = True
        Try
            Assert.True(objMotion.ManualMode)
            gFROperator._cmbTrayNum_1.SelectedIndex = 0
            gFROperator._cmbBarNum_1.SelectedIndex = 2
            Ready()
            DriverHost.Click(gFROperator, "cmdManualLoad_Click")
            ' The bar is taken as loaded and raised without a pick.
            Assert.Equal(3S, objMotion.CurrentState)
            Assert.Null(objMotion.GetSlider(0, New Point(2, 0)))
            ' The operator tests sliders 1 to 2 of it.
            gFROperator.txtSliderNumber.Text = "1"
            DriverHost.Click(gFROperator, "txtSliderNumber_Leave")
            gFROperator.txtEnd.Text = "2"
            DriverHost.Click(gFROperator, "txtEnd_Leave")
            Ready()
            DriverHost.Click(gFROperator, "cmdManualStart_Click")
            Assert.True(DialogAnswerer.WaitFor(Function() Not q.QuasiParameters.Start, 120000))
            Assert.Equal(2, q.QuasiParameters.History.Count)
            Assert.Equal(3S, objMotion.CurrentState)
            Ready()
            DriverHost.Click(gFROperator, "cmdManualUnload_Click")
            Assert.Equal(0S, objMotion.CurrentState)
            ' Back at its place with the two outcomes (a pass grade purpose is 4 on, a failure 3); the others not to test.
            For c As Integer = 0 To 3
                Dim expected As Short = 0
                If c = 1 Or c = 2 Then expected = If(q.QuasiParameters.History(c - 1).Grade = "FAIL", 3S, 4S)
                Assert.Equal(expected, objMotion.GetSlider(0, New Point(2, c)).TestOutComeNumeric)
            Next
            Assert.Empty(DriverHost.Dialogs.Messages)
        Finally
            gFROperator.chkBrokenBar.Checked = False
        End Try
        Assert.False(objMotion.ManualMode)
    End Sub

    <Fact>
    Public Sub Resort_RefusesBarsMarkedInTheLastTray()
        For r As Integer = 0 To 3
            TrayTypes(0).BarList.Rows(r)(1) = True
        Next
        objMotion.UpdateSliderMap(True, True)
        DriverHost.Drv.ShowUserMenu()
        DriverHost.Activate(gFROperator)
        DriverHost.Dialogs.Messages.Clear()
        ' The input tray type has one tray, so a bar marked for resorting there has no tray to go to (bar names are "Bar n").
        objMotion.GetSlider(0, New Point(1, 0)).Marked = True
        Try
            Ready()
            DriverHost.Click(gFROperator, "CMDResort_Click")
        Finally
            objMotion.GetSlider(0, New Point(1, 0)).Marked = False
        End Try
        Assert.Equal({"Can not sort Tray 1 Bar Bar 2. There are one or more bars selected for sorting in the last tray. Please change the selection of correct the slider map before continue."}, DriverHost.Dialogs.Messages)
        Assert.False(gFROperator.cmdAbortReplacement.Enabled)
        Assert.NotNull(objMotion.GetSlider(0, New Point(1, 0)))
    End Sub
End Class
