''' <summary>BC4 to BC9: the windows the operator and the engineer open, and what their buttons do.</summary>
Public Class WindowTests
    Public Sub New()
        DriverHost.Start()
    End Sub

    ''' <summary>Runs a handler of a form as its control would (the handlers are the forms' own event methods).</summary>
    Private Shared Sub Click(ByVal f As Form, ByVal handler As String)
        f.GetType().GetMethod(handler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic).Invoke(f, {f, EventArgs.Empty})
        System.Windows.Forms.Application.DoEvents()
    End Sub

    <Fact>
    Public Sub EngineeringMenus_OpenEverySetupWindow()
        DriverHost.Drv.ShowDiagnostics()
        DriverHost.Dialogs.Messages.Clear()
        Dim about As Func(Of Form, Boolean) = Function(f)
                                                  If TypeOf f IsNot frmAbout Then Return False
                                                  CType(f, frmAbout).cmdOK.PerformClick()
                                                  Return True
                                              End Function
        DriverHost.Dialogs.FormHandlers.Add(about)
        Dim opened As New List(Of String)
        For Each m As String In {"mnuBarSetup", "mnuSN", "mnuTraySetup", "mnuTester", "mnuTesterAlignment", "mnuPadSeek", "mnuPxAlign",
                                 "mnuProbeCard", "mnuProbeMaintenance", "mnuStressProbe", "mnuProbeProfiler", "mnuBarContDiag", "mnuAbout"}
            Click(gfMain, m & "_Click")
            opened.AddRange(System.Windows.Forms.Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible).Select(Function(f) f.GetType().Name))
        Next
        DriverHost.Dialogs.FormHandlers.Remove(about)
        IO.File.WriteAllLines("/tmp/scratch/msgs.txt", DriverHost.Dialogs.Messages)
        Assert.Empty(DriverHost.Dialogs.Messages)
        For Each n As String In {"frmBar", "frmSNSetup", "frmTray", "frmTester", "frmTesterAlignment", "frmEdgeReference", "frmPxAlign",
                                 "frmProbeCard", "frmProbeCardMaintenance", "frmStressPositions", "frmProbeProfiler", "frmDiagnostics"}
            Assert.Contains(n, opened)
        Next
    End Sub
End Class
