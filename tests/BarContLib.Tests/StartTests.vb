''' <summary>BC1 and BC2: the driver as the host starts it, opens its setup, asks its state and ends it.</summary>
Public Class StartTests
    Public Sub New()
        DriverHost.Start()
    End Sub

    <Fact>
    Public Sub Start_BringsUpHardwareSetupsAndOperatorWindow()
        Dim d As Driver = DriverHost.Drv
        Assert.True(d.Initialized)
        Assert.True(objCont.Present)
        Assert.Equal(0S, d.Status)
        Assert.Equal(2, TraysList.Count)
        Assert.Equal(4S, objMotion.TotalSliders)
        Assert.DoesNotContain(DriverHost.Dialogs.Messages, Function(m) m.StartsWith("["))
        d.ShowUserMenu()
        Assert.True(gFROperator.Visible)
    End Sub
End Class
