' Stand-in for the Quasi97 host program's iHOption interface, with the members and signatures that
' 001_BarContLib's Driver implements (the host calls its options late-bound).
Public Interface iHOption
    Property NetHostCallBack() As Object
    ReadOnly Property ID() As String
    ReadOnly Property Initialized() As Boolean
    Property CurrentDeviceMap() As String
    Sub AddNotifier(ByRef notobj As Object)
    Sub RemoveNotifier(ByRef notobj As Object)
    ReadOnly Property EventInterests() As Integer
    ReadOnly Property Status() As Short
    Sub DetectAllNew(ByRef DevAr() As String)
    Sub NotifyOptionsUpdated()
    Function CheckHealth(ByRef usrdescr As String, ByVal PartLoadedState As Byte) As Short
    Function Recover(ByRef usrdescr As String) As Short
    Sub ShowUserMenu()
    Sub ShowDiagnostics()
    Sub Initialize3(ByVal str_Renamed As String, ByRef q As Object)
    Sub FillOutPartIDTerminate(ByRef HeadNum As Short, ByRef partid As String)
    Sub SetBiasInitiate(ByVal chan As Short, ByRef Bias As Single)
    Sub GetBiasTerminate(ByVal chan As Short, ByRef Bias As Single)
    Sub DisplayResultsInitiate(ByRef FuncPTR As Object)
    Sub FailureThresholdFlag(ByRef state As Short)
    Sub ProductionFormKeyDown(ByVal KeyCode As System.Windows.Forms.Keys, ByRef Shift As Short)
    Sub ValidateHeadNew(ByRef state As Short, ByRef Res As Single)
    Sub ProductionTestEvents_RunTestInitiate()
    Sub ProductionTestEvents_RunTestTerminate()
    Sub AbortTestInitiate(ByRef aborted As Boolean)
    Sub CloseLogFileInitiate(ByRef Filename As String, ByRef Abort As Boolean)
    Sub LogResultsInitiate(ByRef Abort As Boolean)
    Sub LoginInitiate()
    Sub OpenSetupFileTerminate(ByRef Filename As String, ByRef DB As Object)
    Sub OpenLogFileTerminate(ByVal Filename As String)
    Sub OpenTextLogFileInitiate(ByVal Filename As String, ByRef Abort As Boolean)
    Sub StartStopDeviceInitiate(ByRef state As Boolean)
    Sub StartStopDeviceTerminate(ByRef state As Boolean)
    Sub ShowDeviceSetupMenu()
    Sub UpdateUserFeedback(ByVal lastUserFeeback As String, Optional ByVal prg As Single = 0)
    Sub Terminate()
    Sub GradeHeadTerminate(ByVal GradeHead As String)
    Sub SingleTestGradeTestInitiate(ByRef TestObj As Object, ByVal RsltIDX As Short)
    Sub SingleTestGradeTestTerminate(ByRef TestObj As Object, ByRef RsltIDX As Short)
    Sub LoadOnTest()
    Sub LoadOnStress()
    Sub RetestSlider()
    Sub GetDeviceMaps(ByRef mp() As String)
    Sub ConnectHead(ByRef doConnect As Byte)
    Sub CurrentHeadInitiate(ByRef hdnum As Short)
    Sub CurrentHeadTerminate(ByVal hdNum As Short)
    Sub GetChannels(ByRef Channels() As Short)
    Function GetNewProperties2(ByRef propDetails(,) As String) As Object
    Sub SetChannels(ByRef Channels() As Short)
    Sub SetupOpenClose(ByVal DoOpen As Boolean)
    Sub StartStop(ByRef doStart As Boolean)
    ReadOnly Property UserControl() As String
    Property ModuleInterfaceclass() As String
End Interface
