' Stand-in for the Quasi97 host program's iHOption interface, with the members and signatures that
' 005_GartaVan's Driver implements (the host calls its options late-bound).
Public Interface iHOption
    WriteOnly Property NetHostCallBack() As Object
    ReadOnly Property ID() As String
    ReadOnly Property Status() As Short
    Sub DetectAllNew(ByRef DevAr() As String)
    Sub NotifyOptionsUpdated()
    Function CheckHealth(ByRef usrdescr As String, ByVal PartLoadedState As Byte) As Short
    Function Recover(ByRef usrdescr As String) As Short
    Sub ShowUserMenu()
    Sub ShowDiagnostics()
    Sub AddNotifier(ByRef notobj As Object)
    Sub RemoveNotifier(ByRef notobj As Object)
    Sub Initialize3(ByVal str_Renamed As String, ByRef q As Object)
    Sub FillOutPartIDTerminate(ByRef HeadNum As Short, ByRef partid As String)
    Sub SetBiasInitiate(ByRef chan As Short, ByRef Bias As Single)
    Sub GetBiasTerminate(ByRef chan As Short, ByRef Bias As Single)
    Sub DisplayResultsInitiate(ByRef FuncPTR As Object)
    Sub FailureThresholdFlag(ByRef state As Short)
    Sub ProductionFormKeyDown(ByVal KeyCode As Short, ByVal Shift As Short)
    Sub ValidateHeadNew(ByRef state As Short, ByRef Res As Single)
    Sub ProductionTestEvents_RunTestInitiate()
    Sub ProductionTestEvents_RunTestTerminate()
    Sub AbortTestInitiate(ByRef aborted As Boolean)
    Sub CloseLogFileInitiate(ByRef Filename As String, ByRef Abort As Boolean)
    Sub LogResultsInitiate(ByRef Abort As Boolean)
    Sub CurrentHeadInitiate(ByRef hd As Short)
    Sub LoginInitiate()
    Sub OpenSetupFileTerminate(ByRef Filename As String, ByRef DB As Object)
    Sub OpenLogFileTerminate(ByRef Filename As String)
    Sub OpenTextLogFileInitiate(ByRef Filename As String, ByRef Abort As Boolean)
    Sub StartStopDeviceInitiate(ByRef state As Boolean)
    Sub StartStopDeviceTerminate(ByRef state As Boolean)
    Sub GradeHeadTerminate(ByRef GradeHead As String)
    Sub ShowDeviceSetupMenu()
    Sub Terminate()
    Sub SingleTestGradeTestInitiate(ByRef TestObj As Object, ByRef RsltIDX As Short)
    Sub SingleTestGradeTestTerminate(ByRef TestObj As Object, ByRef RsltIDX As Short)
    Property ModuleInterfaceclass() As String
    Sub ConnectHead(ByRef doConnect As Byte)
    Sub CurrentHeadTerminate(ByVal hdNum As Short)
    ReadOnly Property EventInterests() As Integer
    Sub GetChannels(ByRef Channels() As Short)
    Function GetNewProperties2(ByRef propDetails(,) As String) As Object
    Sub SetChannels(ByRef Channels() As Short)
    Sub SetupOpenClose(ByVal DoOpen As Boolean)
    Sub StartStop(ByRef doStart As Boolean)
    ReadOnly Property UserControl() As String
End Interface
