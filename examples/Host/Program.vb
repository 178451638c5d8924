' Host.exe <ProgID> [instance]: creates the Quasi97 host stand-in, asks its option manager for that hardware
' option (which runs the option's Initialize3), shows the option's user menu, and runs the message loop until the
' host window closes. The host window offers the option's user menu and diagnostics, as the host's menu does.
Module Program
    Sub Main(ByVal args() As String)
        If args.Length < 1 Then
            Console.Error.WriteLine("usage: Host.exe <ProgID> [instance]")
            Environment.Exit(2)
        End If
        System.Windows.Forms.Application.EnableVisualStyles()
        Dim qst As New Quasi97.Application
        Dim opt As Quasi97.clsHardwareOption = qst.HOptionManager.GetPointerByNameNET(args(0), If(args.Length > 1, args(1), ""))
        If opt Is Nothing Then
            Console.Error.WriteLine("no class " & args(0))
            Environment.Exit(1)
        End If
        ' A handler (an option with the host's iHOption) opens its setup once the options are loaded, as the host does.
        If opt.GetHandle().GetType().GetInterface("iHOption") IsNot Nothing Then opt.GetHandle().OpenSetupFileTerminate("", Nothing)
        Dim frm As New Form With {.Text = "Host: " & args(0), .Width = 260, .Height = 90}
        Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Fill}
        Dim userMenu As New Button With {.Text = "User Menu", .AutoSize = True}
        Dim diag As New Button With {.Text = "Diagnostics", .AutoSize = True}
        AddHandler userMenu.Click, Sub() opt.ShowUserMenu()
        AddHandler diag.Click, Sub() opt.ShowDiagnostics()
        bar.Controls.AddRange({userMenu, diag})
        frm.Controls.Add(bar)
        AddHandler frm.Shown, Sub() opt.ShowUserMenu()
        AddHandler frm.FormClosed, Sub() opt.GetHandle().Terminate()
        System.Windows.Forms.Application.Run(frm)
    End Sub
End Module
