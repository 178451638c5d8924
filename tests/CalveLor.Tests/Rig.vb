Imports System.Reflection
Imports Xunit.Abstractions
Imports Xunit.Sdk

' The tests share the simulated boards, the data folder and the open forms: one at a time, jobs first, each class
' in the order of its test names (the last one terminates the shared driver).
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
<Assembly: TestCollectionOrderer("CalveLorTests.ByName", "CalveLorTests")>

''' <summary>
''' Puts the shipped data in place (AppDataPath as the driver builds it, and the boards' data file beside the
''' program), starts one driver for instance "BarCont" through the host stand-in's option manager, as the
''' handlers get it, and sets the boards' switch inputs as an operator would, by editing the boards' data file.
''' </summary>
Public Module Rig
    Public ReadOnly AppData As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "Northwind Instruments", "BlazerX5")
    Public ReadOnly DocData As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "Northwind Instruments", "BlazerX5")
    Private ReadOnly Bin As String = AppDomain.CurrentDomain.BaseDirectory
    Private ReadOnly BoardFile As String = IO.Path.Combine(Bin, "usbUCOM.Boards.xml")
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

    ''' <summary>The shipped data, put in place once per run before the first board access.</summary>
    Public Sub PrepareData()
        Static done As Boolean
        If done Then Return
        done = True
        CopyTree(IO.Path.Combine(Bin, "BlazerX5"), AppData)
        IO.File.Copy(IO.Path.Combine(Bin, "Shipped", "usbUCOM.Boards.xml"), BoardFile, True)
    End Sub

    ''' <summary>A driver for the instance, created and initialized by the host stand-in.</summary>
    Public Function NewDriver(ByVal instance As String) As Driver
        PrepareData()
        Dim host As New Quasi97.Application
        Return CType(host.HOptionManager.GetPointerByNameNET("CalveLor.Driver", instance).GetHandle(), Driver)
    End Function

    ''' <summary>The "BarCont" driver the tests share, started once.</summary>
    Public ReadOnly Property Drv As Driver
        Get
            If lDriver Is Nothing Then lDriver = NewDriver("BarCont")
            Return lDriver
        End Get
    End Property

    Public ReadOnly Property Ctl As clsController
        Get
            Return Drv.Motion
        End Get
    End Property

    ''' <summary>Sets switch inputs of board Ezusb-0 in the boards' data file (e.g. "EmergencyStop", "1").</summary>
    Public Sub SetInput(ByVal name As String, ByVal value As String)
        Dim doc As XDocument = XDocument.Load(BoardFile)
        doc.Root.Elements("Board").First(Function(b) CStr(b.Attribute("Name")) = "Ezusb-0").SetAttributeValue(name, value)
        doc.Save(BoardFile)
        IO.File.SetLastWriteTimeUtc(BoardFile, Date.UtcNow.AddSeconds(1))
    End Sub

    ''' <summary>All switch inputs back to normal and the temperature as shipped.</summary>
    Public Sub NormalInputs()
        For Each n As String In {"EmergencyStop", "CoverOpen", "ServiceKey", "DriverPowerOff"}
            SetInput(n, "0")
        Next
        SetInput("TemperatureC", "23.25")
    End Sub

    ''' <summary>The lines of the hardware log (AppDataPath\HardwareLog.txt).</summary>
    Public Function HardwareLog() As String()
        Dim fn As String = IO.Path.Combine(AppData, "HardwareLog.txt")
        Return If(IO.File.Exists(fn), IO.File.ReadAllLines(fn), New String() {})
    End Function

    Public Function FindForm(ByVal typeName As String) As Form
        Return System.Windows.Forms.Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = typeName AndAlso f.Visible)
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
End Module

''' <summary>
''' Answers the dialogs the code under test shows, from a WinForms timer on the test's thread (it fires inside their
''' modal loops): message boxes (recorded, answered by Answer, OK by default), the input box (Typing is typed and
''' OK pressed) and any
''' other window the test hands to OnForm.
''' </summary>
Public Class Answerer
    Implements IDisposable
    Private ReadOnly Ticker As New System.Windows.Forms.Timer With {.Interval = 20}
    Public ReadOnly Messages As New List(Of String)
    Public Answer As Func(Of String, DialogResult) = Function(m) DialogResult.OK
    Public Typing As String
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
            ElseIf t Is GetType(Form) AndAlso f.AcceptButton IsNot Nothing AndAlso Typing IsNot Nothing Then
                f.Controls.OfType(Of TextBox)().First().Text = Typing
                Typing = Nothing
                f.AcceptButton.PerformClick()
            ElseIf OnForm IsNot Nothing Then
                If OnForm(f) Then OnForm = Nothing
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Stop()
        Ticker.Dispose()
    End Sub
End Class

''' <summary>Runs the test classes, and the test cases of a class, in the order of their names.</summary>
Public Class ByName
    Implements ITestCaseOrderer, ITestCollectionOrderer
    Public Function OrderTestCollections(ByVal collections As IEnumerable(Of ITestCollection)) As IEnumerable(Of ITestCollection) Implements ITestCollectionOrderer.OrderTestCollections
        Return collections.OrderBy(Function(c) c.DisplayName, StringComparer.Ordinal)
    End Function
    Public Function OrderTestCases(Of TTestCase As ITestCase)(ByVal testCases As IEnumerable(Of TTestCase)) As IEnumerable(Of TTestCase) Implements ITestCaseOrderer.OrderTestCases
        Return testCases.OrderBy(Function(c) c.TestMethod.Method.Name, StringComparer.Ordinal)
    End Function
End Class
