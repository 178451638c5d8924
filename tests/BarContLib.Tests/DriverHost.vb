''' <summary>
''' The host's part for the tests: puts the shipped data files in the tester's data folder, creates the host
''' stand-in with the camera stand-in as its "AlignVideo" option and lanneVan as its "PxStage", loads BarContLib.Driver as the host does (which
''' starts it on the simulated hardware) and opens its setup. Message boxes are answered by Dialogs.
''' </summary>
Public Class DriverHost
    Public Shared Dialogs As DialogAnswerer
    Public Shared Q As Quasi97.Application
    Public Shared Drv As Driver

    ''' <summary>The repository's root, four folders above the test program.</summary>
    Public Shared ReadOnly Property Root As String
        Get
            Return IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))
        End Get
    End Property

    ''' <summary>Starts the driver unless it runs; the tray map starts afresh.</summary>
    Public Shared Sub Start()
        If Drv IsNot Nothing Then Return
        If Dialogs Is Nothing Then Dialogs = New DialogAnswerer
        Dialogs.Answer = Function(m) If(m.Contains("restore the last tray map"), DialogResult.No, CType(Nothing, DialogResult?))
        Dialogs.FormHandlers.Add(AddressOf OpenFirstSetup)
        Dim data As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "Northwind Instruments", "BlazerX5")
        IO.Directory.CreateDirectory(data)
        For Each src As String In {IO.Path.Combine(Root, "004_CalveLor", "BlazerX5"), IO.Path.Combine(Root, "001_BarContLib", "BlazerX5")}
            For Each f As String In IO.Directory.GetFiles(src, "*", IO.SearchOption.AllDirectories)
                Dim dest As String = IO.Path.Combine(data, f.Substring(src.Length + 1))
                IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(dest))
                IO.File.Copy(f, dest, True)
            Next
        Next
        If IO.Directory.Exists(IO.Path.Combine(data, "Trays")) Then
            For Each f As String In IO.Directory.GetFiles(IO.Path.Combine(data, "Trays"))
                IO.File.Delete(f)
            Next
        End If
        Q = New Quasi97.Application
        Q.HOptionManager.RegisterFunction("AlignVideo", "AlignVideo.VideoDriver", "AlignVideo")
        Q.HOptionManager.RegisterFunction("PxStage", "lanneVan.clsLanneVan", "Host\\COM4")
        Drv = CType(Q.HOptionManager.GetPointerByNameNET("BarContLib.Driver", "").GetHandle(), Driver)
        Drv.OpenSetupFileTerminate("", Nothing)
    End Sub

    ''' <summary>Terminates the driver as the host does when it closes.</summary>
    Public Shared Sub [Stop]()
        If Drv Is Nothing Then Return
        Drv.Terminate()
        Drv = Nothing
    End Sub

    ''' <summary>Runs a handler of a form as its control would (the handlers are the forms' own event methods).</summary>
    Public Shared Sub Click(ByVal f As Form, ByVal handler As String)
        f.GetType().GetMethod(handler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic).Invoke(f, {f, EventArgs.Empty})
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>Activates a window as a window manager does when the operator clicks it (Xvfb alone has none).</summary>
    Public Shared Sub Activate(ByVal f As Form)
        GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, {EventArgs.Empty})
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>The setup dialog: the operator picks the first setup listed.</summary>
    Private Shared Function OpenFirstSetup(ByVal f As Form) As Boolean
        Dim d As DlgOpenSetup = TryCast(f, DlgOpenSetup)
        If d Is Nothing OrElse d.lstFileList.Items.Count = 0 Then Return False
        d.lstFileList.SelectedIndex = 0
        d.OKButton.PerformClick()
        Return True
    End Function
End Class
