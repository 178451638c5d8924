' Stand-in for the Quasi97 host program's run parameters (Application.QuasiParameters): security level, the test
' list, device connection, bias display, and the production run that Start sets going. The run sends the handler
' options (the loaded options that implement an iHOption) the host's events in the host's order, measuring each head
' on the stand-in front-end board and grading it against the test sequencer's MinRes..MaxRes.
Partial Public Class Application
    Public ReadOnly QuasiParameters As New clsQuasiParameters(Me)
End Class

Public Class clsQuasiParameters
    Private ReadOnly Host As Application
    Private lTests As Dictionary(Of String, TestShell)
    Private Running As Boolean
    Private lSecurityLevel As Short
    ''' <summary>Set to stop the production run after the current head.</summary>
    Public AbortTest As Boolean
    Public CurrentHead As Short
    ''' <summary>The host shows the read bias and resistance readings.</summary>
    Public ReadBias As Boolean
    ''' <summary>The device is connected to the front-end board.</summary>
    Public DeviceConnected As Boolean = True
    ''' <summary>Every head the production runs graded, with its "Serial Number" and "Comments".</summary>
    Public ReadOnly History As New List(Of ResultNet)

    Friend Sub New(ByVal app As Application)
        Host = app
    End Sub

    ''' <summary>0 production, 1 service; a change is announced as "QUASI97.SECURITYLEVEL".</summary>
    Public Property SecurityLevel As Short
        Get
            Return lSecurityLevel
        End Get
        Set(ByVal value As Short)
            Dim changed As Boolean = value <> lSecurityLevel
            lSecurityLevel = value
            If changed Then Host.QstStatus.Announce("QUASI97.SECURITYLEVEL", CStr(value))
        End Set
    End Property

    ''' <summary>The host's tests by ID: the production test and a transverse test.</summary>
    Public ReadOnly Property TestListLegacy As Dictionary(Of String, TestShell)
        Get
            If lTests Is Nothing Then
                lTests = New Dictionary(Of String, TestShell)
                lTests.Add("Production", New TestShell(Host.TestSequencer))
                lTests.Add("Transverse", New TestShell(New clsQSTTestNET With {.TestID = "Transverse"}))
            End If
            Return lTests
        End Get
    End Property

    Public Function TestObj(ByVal name As String, ByVal instance As Integer) As TestShell
        Return TestListLegacy(name)
    End Function

    ''' <summary>1 connects the device to the front-end board, which then holds the heads now loaded; 0 disconnects it.</summary>
    Public Sub ConnectDevice(ByVal doConnect As Short)
        DeviceConnected = doConnect <> 0
        If DeviceConnected Then Host.Barx2G3Parameters.DeviceConnected()
    End Sub

    ''' <summary>
    ''' True starts the device at once (StartStopDeviceInitiate/Terminate(True)); unless an option refuses, the run then
    ''' goes on from the message loop and Start reads True until it ends. False stops a run after the current head.
    ''' </summary>
    Public Property Start As Boolean
        Get
            Return Running
        End Get
        Set(ByVal value As Boolean)
            If Not value Then
                If Running Then AbortTest = True
                Return
            End If
            If Running Then Return
            Dim opts As List(Of Object) = Host.HOptionManager.Handlers()
            Dim state As Boolean = True
            AbortTest = False
            For Each o As Object In opts
                o.StartStopDeviceInitiate(state)
            Next
            If Not state Then Return
            For Each o As Object In opts
                o.StartStopDeviceTerminate(state)
            Next
            Running = True
            Dim t As New System.Windows.Forms.Timer With {.Interval = 1}
            AddHandler t.Tick, Sub()
                                   t.Stop()
                                   t.Dispose()
                                   Try
                                       RunProduction(opts)
                                   Finally
                                       Running = False
                                   End Try
                               End Sub
            t.Start()
        End Set
    End Property

    ''' <summary>The cycles over the selected heads, then the device stop.</summary>
    Private Sub RunProduction(ByVal opts As List(Of Object))
        For cycle As Integer = 1 To Host.TestSequencer.Cycles
            If AbortTest Then Exit For
            For Each o As Object In opts
                o.ProductionTestEvents_RunTestInitiate()
            Next
            For hd As Short = 0 To CShort(Host.SystemParameters.NumberOfHeads - 1)
                If AbortTest Then Exit For
                If CBool(Host.OptionsParameters.hdSelect(hd, 1)) Then TestHead(opts, hd)
                ' An option may ask to test the device again from its first head.
                If Host.TestSequencer.StartOverProductionTest Then Host.TestSequencer.StartOverProductionTest = False : hd = -1S
            Next
            For Each o As Object In opts
                o.ProductionTestEvents_RunTestTerminate()
            Next
            System.Windows.Forms.Application.DoEvents()
        Next
        Dim state As Boolean = False
        For Each o As Object In opts
            o.StartStopDeviceInitiate(state)
        Next
        For Each o As Object In opts
            o.StartStopDeviceTerminate(state)
        Next
    End Sub

    Private Sub TestHead(ByVal opts As List(Of Object), ByVal hd As Short)
        Dim seq As clsTestSeqNET = Host.TestSequencer
        Dim board As cls2xBarG3 = Host.Barx2G3Parameters
        Dim ch As Short = CShort(Host.OptionsParameters.hdSelect(hd, 5))
        CurrentHead = hd
        Host.SystemParameters.MRChannel = ch
        For Each o As Object In opts
            o.CurrentHeadInitiate(hd)
        Next
        If AbortTest Then Return
        Dim bias As Single = Host.Hardware.GetReadBias(ch)
        For Each o As Object In opts
            o.SetBiasInitiate(ch, bias)
        Next
        Host.Hardware.SetBias(ch, bias)
        Dim readBack As Single = Host.Hardware.GetBias(ch)
        For Each o As Object In opts
            o.GetBiasTerminate(ch, readBack)
        Next
        Dim res As Single = CSng(board.ReadPinPinRes(ch, 10, bias / 1000, 2, 4))
        Dim state As Short = 0
        For Each o As Object In opts
            o.ValidateHeadNew(state, res)
        Next
        ' The production result: grade row 0 within the limits, a failure outside, neither for a skipped head.
        Dim result As New ResultNet
        If state = 0 Then
            result.AddResult("Resistance", res.ToString("F1"), 0)
            If res >= seq.MinRes And res <= seq.MaxRes Then
                result.PASSLIST.Add(0)
                result.Grade = CStr(Host.GradingParameters.GradeNames(0, 0))
            Else
                result.FAILLIST.Add("Resistance")
                result.Grade = "FAIL"
            End If
        Else
            result.Grade = "SKIPPED"
        End If
        seq.colResults.Clear()
        seq.colResults.Add(result)
        If state = 0 Then
            Dim trans As TestShell = TestListLegacy("Transverse")
            Dim tres As New ResultNet
            tres.AddResult("Slope (" & trans.TestPtr.ampunits & "/Oe)", board.HeadSlope(ch).ToString("F1"), 0)
            trans.colResults.Clear()
            trans.colResults.Add(tres)
            Dim idx As Short = 0
            For Each o As Object In opts
                o.SingleTestGradeTestInitiate(trans, idx)
            Next
            For Each o As Object In opts
                o.SingleTestGradeTestTerminate(trans, idx)
            Next
            result.AddResult("Pin Reverse", tres.GetResult("Pin Reverse"), 0)
        End If
        Dim grade As String = result.Grade
        For Each o As Object In opts
            o.GradeHeadTerminate(grade)
        Next
        CountConsecutiveFailures(opts, ch, result.FAILLIST.Count > 0)
        Dim dev As Integer = 0
        For h As Integer = 0 To hd - 1
            If CBool(Host.OptionsParameters.hdSelect(h, 1)) Then dev += 1
        Next
        ' The part ID of the head, as the options may complete it.
        Dim partID As String = CStr(Host.DesignatorsParameters.HdSerNumber(dev, 1))
        For Each o As Object In opts
            o.FillOutPartIDTerminate(hd, partID)
        Next
        Host.DesignatorsParameters.HdSerNumber(dev, 1) = partID
        result.AddResult("Serial Number", Host.DesignatorsParameters.HdSerNumber(dev, 1), 0)
        result.AddResult("Comments", Host.SystemParameters.Comments, 0)
        History.Add(result)
        For Each o As Object In opts
            o.CurrentHeadTerminate(hd)
        Next
    End Sub
End Class
