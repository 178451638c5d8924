Imports System.Reflection
Imports Xunit.Abstractions
Imports Xunit.Sdk

' The tests share the one handler the host started, the simulated boards, the data folders and the open forms:
' one at a time, in name order.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Puts the shipped data in place (the handler's and the motion driver's AppDataPath, the boards' data file beside
''' the program), with the input tray cut to a few sliders, and starts the handler as the host does: the host
''' stand-in creates "GartaVan.Driver" for "Main" (which gets the motion driver and the camera), opens its setup
''' (OpenSetupFileTerminate), choosing the one setup file in the list, and shows its user menu.
''' </summary>
Public Module Rig
    Public ReadOnly AppData As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "Northwind Metrology", "BlazerX5")
    Private ReadOnly Bin As String = AppDomain.CurrentDomain.BaseDirectory
    Public Host As Quasi97.Application
    Private lDriver As Driver

    Private Sub CopyTree(ByVal src As String, ByVal dst As String)
        IO.Directory.CreateDirectory(dst)
        For Each f As String In IO.Directory.GetFiles(src)
            IO.File.Copy(f, IO.Path.Combine(dst, IO.Path.GetFileName(f)), True)
        Next
        For Each d As String In IO.Directory.GetDirectories(src)
            CopyTree(d, IO.Path.Combine(dst, IO.Path.GetFileName(d)))
        Next
    End Sub

    ''' <summary>Sets one setting (ADOUtils layout) of an XML settings file in AppDataPath.</summary>
    Public Sub SetSetting(ByVal file As String, ByVal section As String, ByVal name As String, ByVal value As String)
        Dim fn As String = IO.Path.Combine(AppData, file)
        Dim ds As DataSet = Quasi97.ADOUtils.initXMLDataSet()
        ds.ReadXml(fn)
        Quasi97.ADOUtils.SetXMLitem(ds, section, name, value)
        ds.WriteXml(fn)
    End Sub

    Private Sub PrepareData()
        If IO.Directory.Exists(AppData) Then IO.Directory.Delete(AppData, True)
        CopyTree(IO.Path.Combine(Bin, "GartaVanData"), AppData)
        CopyTree(IO.Path.Combine(Bin, "CalveLorData"), IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "Northwind Instruments", "BlazerX5"))
        IO.File.Copy(IO.Path.Combine(Bin, "Shipped", "usbUCOM.Boards.xml"), IO.Path.Combine(Bin, "usbUCOM.Boards.xml"), True)
        ' Four sliders in the input tray; the operator window confirms a start at once.
        SetSetting("default.strx", "Tray", "SlidersPerXRow", "2")
        SetSetting("default.strx", "Tray", "SlidersPerYRow", "2")
        SetSetting("AlveTec.XML", "Tester Specific", "OperatorWindowTimeOut", "0")
    End Sub

    ''' <summary>The handler the host started and set up, started once for all tests.</summary>
    Public ReadOnly Property Drv As Driver
        Get
            If lDriver Is Nothing Then
                PrepareData()
                Using op As New Answerer
                    op.OnForm = AddressOf ChooseSetup
                    Host = New Quasi97.Application
                    Host.HOptionManager.RegisterFunction("AlignVideo", "AlignVideo.VideoDriver", "AlignVideo")
                    lDriver = CType(Host.HOptionManager.GetPointerByNameNET("GartaVan.Driver", "Main").GetHandle(), Driver)
                    lDriver.OpenSetupFileTerminate("", Nothing)
                    lDriver.ShowUserMenu()
                    StartMessages.AddRange(op.Messages)
                End Using
            End If
            Return lDriver
        End Get
    End Property
    ''' <summary>The messages the start showed.</summary>
    Public ReadOnly StartMessages As New List(Of String)

    ''' <summary>Picks the first setup file in DlgOpenSetup and presses OK.</summary>
    Private Function ChooseSetup(ByVal f As Form) As Boolean
        If f.Name <> "DlgOpenSetup" Then Return False
        Dim lst As ListBox = Ctrl(Of ListBox)(f, "lstFileList")
        If lst.Items.Count = 0 Then Return False
        lst.SelectedIndex = 0
        Ctrl(Of Button)(f, "OKButton").PerformClick()
        Return True
    End Function

    ''' <summary>Every tray map as after a tray change: input trays full, the others empty (and the map files so).</summary>
    Public Sub ResetTrays()
        For Each t As clsTray In TrayTypes
            t.ReadSliderMap(True, True)
        Next
    End Sub

    ''' <summary>Waits until the windows accept the next command (their debounce timers have run out).</summary>
    Public Sub Ready()
        WaitFor(Function() gfOpFinished And gfMainFinished, 5000)
    End Sub

    ''' <summary>Shows a form as its window gaining focus does (no window manager runs here).</summary>
    Public Sub Activate(ByVal f As Form)
        GetType(Form).GetMethod("OnActivated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {EventArgs.Empty})
    End Sub

    ''' <summary>Answers the password window (frmPassword) with the given entry.</summary>
    Public Function TypePassword(ByVal entry As String) As Func(Of Form, Boolean)
        Return Function(f)
                   If f.Name <> "frmPassword" Then Return False
                   Ctrl(Of TextBox)(f, "txtPassword").Text = entry
                   Ctrl(Of Button)(f, "cmdOK").PerformClick()
                   Return True
               End Function
    End Function

    Public Function FindForm(ByVal name As String) As Form
        Return System.Windows.Forms.Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Name = name AndAlso f.Visible)
    End Function

    Public Function Ctrl(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return CType(f.Controls.Find(name, True).First(), T)
    End Function

    ''' <summary>Pumps the message loop until done() holds or the time runs out (ms).</summary>
    Public Function WaitFor(ByVal done As Func(Of Boolean), ByVal ms As Integer) As Boolean
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do Until done()
            If sw.ElapsedMilliseconds > ms Then Return False
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
        Return True
    End Function

    ''' <summary>Calls a form's event handler by name, as the control's event does.</summary>
    Public Sub Raise(ByVal f As Object, ByVal handler As String, Optional ByVal sender As Object = Nothing)
        Try
            Dim m As MethodInfo = f.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
            m.Invoke(f, If(m.GetParameters().Length = 0, Nothing, {sender, EventArgs.Empty}))
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Sub
End Module

''' <summary>
''' Answers the dialogs the code under test shows, from a WinForms timer on the test's thread (it fires inside their
''' modal loops): message boxes (recorded, answered by Answer, OK by default) and any other window the test hands to
''' OnForm (True when handled).
''' </summary>
Public Class Answerer
    Implements IDisposable
    Private ReadOnly Ticker As New System.Windows.Forms.Timer With {.Interval = 20}
    Public ReadOnly Messages As New List(Of String)
    Public Answer As Func(Of String, DialogResult) = Function(m) DialogResult.OK
    Public OnForm As Func(Of Form, Boolean)

    Public Sub New()
        AddHandler Ticker.Tick, AddressOf Tick
        Ticker.Start()
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Visible Then Continue For
            Dim t As Type = f.GetType()
            If t.Name = "MessageBoxForm" Then
                Dim text As String = CStr(t.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                Messages.Add(text)
                f.DialogResult = Answer(text)
            ElseIf OnForm IsNot Nothing Then
                If OnForm(f) Then OnForm = Nothing
            End If
        Next
    End Sub

    ''' <summary>Messages that report an exception the code caught (its ExceptionHandler shows "[routine] ...").</summary>
    Public ReadOnly Property Faults As List(Of String)
        Get
            Return Messages.Where(Function(m) m.StartsWith("[")).ToList()
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Stop()
        Ticker.Dispose()
    End Sub
End Class

''' <summary>Runs the test cases of a class in the order of their names.</summary>
Public Class ByName
    Implements ITestCaseOrderer
    Public Function OrderTestCases(Of TTestCase As ITestCase)(ByVal testCases As IEnumerable(Of TTestCase)) As IEnumerable(Of TTestCase) Implements ITestCaseOrderer.OrderTestCases
        Return testCases.OrderBy(Function(c) c.TestMethod.Method.Name, StringComparer.Ordinal)
    End Function
End Class
