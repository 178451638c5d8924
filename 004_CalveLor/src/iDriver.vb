' COM contract for a device driver. Hosts call the dual interface to initialize, detect devices,
' check health, recover and reach the DigIO and Motion objects. The IDispatch interface carries
' progress and string events back to the caller.
Imports System.Runtime.InteropServices
Imports ISAcs
Imports CalveLor.Devs
<ComVisible(True)>
<Guid("A740A260-C326-447E-8A0D-C32154CEF93A")>
<InterfaceType(ComInterfaceType.InterfaceIsIDispatch)>
Public Interface iDriverEvents
    ''' <summary>
    ''' Late-bound event sinks dispatch by these DispId numbers, so renumbering breaks existing
    ''' handlers.
    ''' </summary>
    <DispId(1)>
    Sub UpgdateProgress(ByRef caller As Object, stat As String, prg As Single)
    <DispId(2)>
    Sub StringEvent(ByRef caller As Object, eventType As String, ByRef Params() As String)
End Interface
''' <summary>
''' COM clients bind to this fixed Guid and dual layout, so member order and signatures must stay
''' stable.
''' </summary>
<ComVisible(True)>
<Guid("08C50BC0-3A4E-4482-BF39-8E9B031AACB8")>
<InterfaceType(ComInterfaceType.InterfaceIsDual)>
Public Interface iDriver
    WriteOnly Property NetHostCallBack() As Object

    ReadOnly Property EventInterests As Integer
    ReadOnly Property ID() As String

    Sub AddNotifier(ByRef notobj As Object)
    Sub RemoveNotifier(ByRef notobj As Object)
    Sub DetectAllNew(ByRef DevAr() As String)
    Sub Initialize3(Inst As String, ByRef q As Object)
    ''' <summary>
    ''' Omitting CurrentUser passes "BarCont".
    ''' </summary>
    Function Initialize(Optional ByVal CurrentUser As String = "BarCont") As String
    Sub Terminate()
    Function Recover(ByRef usrDescr As String) As Short
    Function ModalAskbox(ByRef Prompt As String) As Integer
    Sub HardwarePresentLog(ByRef data As Boolean, ByRef Reason As String)
    ReadOnly Property status() As Short
    Function CheckHealth(ByRef usrDescr As String, PartLoadedState As Byte) As Short
    Sub ShowUserMenu()
    Sub ShowDiagnostics()
    Property DigIO() As clsDigIO
    Property Motion() As clsController

End Interface
