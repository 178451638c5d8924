' Acts as a COM-visible driver that builds a controller and a digital IO object in Initialize3 and
' tears them down in Terminate. It forwards hardware, alignment, feedback and diagnostic-form
' events two ways: to .NET subscribers through StringEvent or UpgdateProgress, and to every
' registered notifier object through late-bound calls. Initialize or Initialize3 must run before
' any member that reads Motion, and Terminate sets Motion and DigIO back to Nothing. Most methods
' catch their own exceptions and pass them to ExceptionHandler with a method tag and ErrModID.
Option Explicit On
Imports Quasi97
<System.Runtime.InteropServices.ComVisible(True), System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDispatch)> <System.Runtime.InteropServices.Guid("CB200FBB-AC04-4BBA-B5A6-1E121E1DDD83"), System.Runtime.InteropServices.ComSourceInterfaces(GetType(iDriverEvents)), System.Runtime.InteropServices.ComDefaultInterface(GetType(iDriver))>
Public Class Driver
    Implements iDriver
    ''' <summary>
    ''' Assigning through the DigIO property rewires the Handles lDigIO handlers to the new object,
    ''' and assigning Nothing detaches them, as Terminate does.
    ''' </summary>
    Private WithEvents lDigIO As clsDigIO
    Private WithEvents lMotion As clsController
    Dim WithEvents DiagMenu As frmDiagnostic
    ''' <summary>
    ''' Prefix passed to ExceptionHandler along with each method's tag.
    ''' </summary>
    Private Const ErrModID As String = "Driver: "
    ''' <summary>
    ''' Bit flags, so interests combine with Or.
    ''' </summary>
    Private Enum eEventInt
        eCheckHealth = 1
        eRecover = 2
        eStartStop = 4
        eConnectHead = 8
    End Enum

    ''' <summary>
    ''' Notifiers are called late-bound, so each needs DoEvent and writable message and progress
    ''' members, or the call throws into the surrounding Catch.
    ''' </summary>
    Private Notifier As New List(Of Object)

    ''' <summary>
    ''' Built in Initialize3 as "CALVELOR-" plus the instance name, and not read elsewhere in this
    ''' class.
    ''' </summary>
    Dim ProjectStatAppIdentifier As String

    Property Motion As clsController Implements iDriver.Motion
        Get
            Return lMotion
        End Get
        Set(ByVal value As clsController)
            lMotion = value
        End Set
    End Property

    Property DigIO As clsDigIO Implements iDriver.DigIO
        Get
            Return lDigIO
        End Get
        Set(ByVal value As clsDigIO)
            lDigIO = value
        End Set
    End Property
#Region "Events"


    ''' <summary>
    ''' Raised only from DigIO_UserFeedbackChanged with the feedback text and progress value.
    ''' </summary>
    Public Event UpgdateProgress As onnewProgress
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Delegate Sub onnewProgress(ByRef caller As Object, ByVal stat As String, ByVal prg As Single)

    ''' <summary>
    ''' The eventType string names the event, and Params carries its values as strings.
    ''' </summary>
    Public Event StringEvent As onStringEvent
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Delegate Sub onStringEvent(ByRef caller As Object, eventType As String, ByRef Params() As String)

    ''' <summary>
    ''' The value is ignored.
    ''' </summary>
    WriteOnly Property NetHostCallBack As Object Implements iDriver.NetHostCallBack
        Set(value As Object)
            'thanks, but don't need that callback here (as of current release of iDriver)
        End Set
    End Property

    ReadOnly Property EventInterests As Integer Implements iDriver.EventInterests
        Get
            ' 1 Or 2 gives 3, so the host is told of interest in health checks and recovery but
            ' not in start/stop or head connection.
            Return eEventInt.eCheckHealth Or eEventInt.eRecover
        End Get
    End Property

    ReadOnly Property ID As String Implements iDriver.ID
        Get
            Return "CalveLor.Driver"
        End Get
    End Property

    ''' <summary>
    ''' The Contains check stops one object being registered twice, so each notifier gets each event
    ''' once.
    ''' </summary>
    Sub AddNotifier(ByRef notobj As Object) Implements iDriver.AddNotifier
        If Not Notifier.Contains(notobj) Then
            Notifier.Add(notobj)
        End If
    End Sub

    ''' <summary>
    ''' Removing an object that was never added does nothing.
    ''' </summary>
    Sub RemoveNotifier(ByRef notobj As Object) Implements iDriver.RemoveNotifier
        If Notifier.Contains(notobj) Then
            Notifier.Remove(notobj)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' A new usbUCOM is made on every call, and DetectAll fills DevAr. An exception is only logged,
    ''' so DevAr may come back unchanged.
    ''' </summary>
    Sub DetectAllNew(ByRef DevAr() As String) Implements iDriver.DetectAllNew
        Try
            Dim lHw As New usbUCOM
            lHw.DetectAll(DevAr)
        Catch ex As Exception
            ExceptionHandler("DetectAll", ex, ErrModID)
        End Try
    End Sub
    Sub Initialize3(ByVal Inst As String, ByRef q As Object) Implements iDriver.Initialize3
        Try
            ' Sets AppDataPath, which HardwarePresentLog later uses for its log files.
            GetAppDataPath()
            ' Initialize passes Nothing here.
            QST = q
            ProjectStatAppIdentifier = "CALVELOR-" + Inst
            Motion = New clsController
            Me.DigIO = New clsDigIO
            ' The controller receives the DigIO instance created on the line above.
            Motion.ClassInitialize(Inst, Me.DigIO)
            If Motion.Present Then
                ' Reports EEPROM fields 0, 2 and 1, in that order, separated by spaces.
                Motion.DigIO.UserFeedback = "Motion Distribution Found " & Motion.BkBoard.mainEEPROM.EEGetField(0) & " " & Motion.BkBoard.mainEEPROM.EEGetField(2) & " " & Motion.BkBoard.mainEEPROM.EEGetField(1)
            Else
                Motion.DigIO.UserFeedback = "Motion Distribution Not Found "
            End If
            Dim msg As String = ""
            ' The safety check runs only when hardware is present, and its message is not used
            ' afterwards.
            If Motion.Present Then Motion.BkBoard.CheckSafetyStatus(msg)
            ' The flag passed is whether bit 32 of Features is set.
            Motion.BkBoard.ReadTemperatureC((Motion.Features And 32) <> 0)
            Me.DigIO.SuspendAll = 0
            Motion.BoardInitialize()
            Motion.BkBoard.InitDefaultPositionerEEPROM()
            Motion.BkBoard.LowPowerMode(0) = False
            Motion.DigIO.KeepUserBusyFlag = False
            Dim abc = Motion.TesterGeneration()
        Catch ex As Exception
            ' A failure at any step skips all later steps, which can leave Motion only partly
            ' initialized.
            ExceptionHandler("Initialize2", ex, ErrModID)
        End Try
    End Sub
    ''' <summary>
    ''' CurrentUser is passed as the instance name, so the default gives the identifier
    ''' "CALVELOR-BarCont". The return value is always empty.
    ''' </summary>
    Function Initialize(Optional ByVal CurrentUser As String = "BarCont") As String Implements iDriver.Initialize
        Initialize3(CurrentUser, Nothing)
        Return ""
    End Function

    Sub Terminate() Implements iDriver.Terminate
        Try
            gAskBox.AllowUnload = True
            gAskBox.Close()
            ' The form is released only if it exists and is not disposed; its Motion is cleared
            ' before Close.
            If DiagMenu Is Nothing = False AndAlso DiagMenu.IsDisposed = False Then
                DiagMenu.Motion = Nothing
                DiagMenu.Close()
                DiagMenu = Nothing
            End If
            gFrmPrint.Close()
            If gFrmWait.IsDisposed = False Then
                gFrmWait.Close()
            End If
            ' Lets the pending close messages be processed before the stages are shut down.
            System.Windows.Forms.Application.DoEvents()
            ' Motion can be Nothing if Initialize3 failed early or Terminate has already run.
            If Me.Motion Is Nothing = False Then
                Motion.ShutDownStages(True)
                Motion.DigIO.Reset_Renamed(True)
            End If
            ' Setting these to Nothing also detaches the WithEvents handlers.
            DigIO = Nothing
            Motion = Nothing
            Notifier.Clear()
        Catch ex As Exception
            ExceptionHandler("Terminate", ex, ErrModID)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the result of ProcessSafetyProblem, or 0 if an exception occurs before it returns.
    ''' The reset is then set to True and back to False.
    ''' </summary>
    Function Recover(ByRef usrDescr As String) As Short Implements iDriver.Recover
        Recover = 0
        Try
            Recover = Motion.DigIO.UsbIO.ProcessSafetyProblem(usrDescr, Motion.DigIO.CurrentUser)
            Motion.DigIO.Reset_Renamed(True)
            Motion.DigIO.Reset_Renamed(False)
            Me.DigIO.SuspendAll = 0
            If gFrmWait.IsDisposed = False Then
                gFrmWait.Close()
            End If
        Catch ex As Exception
            ExceptionHandler("Recover", ex, ErrModID)
        End Try
    End Function
    ''' <summary>
    ''' Passes straight through to AskBox and returns its result.
    ''' </summary>
    Function ModalAskbox(ByRef Prompt As String) As Integer Implements iDriver.ModalAskbox
        Return AskBox(Prompt)
    End Function
    Private Sub DiagMenu_EEPROMUpdated() Handles DiagMenu.EEPROMUpdated
        Try
            If Me.Motion.DigIO.UsbIO IsNot Nothing Then
                ' Field 21 is parsed as hex, and bit value 2 sets InterlockDesign. For example
                ' "03" gives 3 And 2 = 2, so True, while "01" gives False. A non-hex field throws,
                ' which also skips the notifications below.
                Motion.DigIO.UsbIO.InterlockDesign = (Integer.Parse(Motion.BkBoard.mainEEPROM.EEGetField(21), Globalization.NumberStyles.HexNumber) And 2) <> 0
            End If
            RaiseEvent StringEvent(Me, "EEPROMUpdated", New String() {""})
            For Each o As Object In Notifier
                o.DoEvent(Me, "EEPROMUpdated")
            Next
        Catch ex As Exception
            ExceptionHandler("EEPROMUpdated", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Logs like the DigIO and Motion handlers but, unlike them, raises no abort flag when data is
    ''' False.
    ''' </summary>
    Private Sub DiagMenu_HardwarePresentLog(ByRef data As Boolean, ByRef Reason As String) Handles DiagMenu.HardwarePresentLog
        Try
            HardwarePresentLog(data, Reason)
        Catch ex As Exception
            ExceptionHandler("HardwarePresentLog", ex, ErrModID)
        End Try
    End Sub

    Private Sub DiagMenu_ProcessAccelerator(ByVal keyCode As Integer, ByVal shift As Boolean) Handles DiagMenu.ProcessAccelerator
        Try
            ' Both values go to StringEvent as strings; the notifiers receive the raw values.
            RaiseEvent StringEvent(Me, "ProcessAccelerator", New String() {keyCode.ToString, CLogic(shift).ToString})
            For Each o As Object In Notifier
                o.DoEvent(Me, "ProcessAccelerator", keyCode, shift)
            Next
        Catch ex As Exception
            ExceptionHandler("ProcessAccelerator", ex, ErrModID)
        End Try
    End Sub

    Private Sub DigIO_HardwarePresentLog(ByRef data As Boolean, ByRef Reason As String) Handles lDigIO.HardwarePresentLog
        Try
            HardwarePresentLog(data, Reason)
            ' Losing hardware also sends SuspendFlag True to all listeners.
            If (data = False) Then DigIO_RaiseAbortFlag(True)
        Catch ex As Exception
            ExceptionHandler("Digio_HardwarePresentLog", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' A True report only sets Motion.Present and returns, with no log entry or notification. A
    ''' False report appends to HardwareLog.txt, then notifies listeners, then clears Present unless
    ''' SupressHardwareErrors is set.
    ''' </summary>
    Sub HardwarePresentLog(ByRef data As Boolean, ByRef Reason As String) Implements iDriver.HardwarePresentLog
        If data = True Then
            Motion.Present = data 'Allow Present True Conversion all the time a Reason.
            Return
        End If
        Dim fn As String = AppDataPath + "\HardwareLog.txt"
        Try
            ' Once the log passes 1,000,000 bytes it is renamed to _HardwareLog.txt, replacing any
            ' earlier backup, so at most two log files exist.
            If IO.File.Exists(fn) = True AndAlso New IO.FileInfo(fn).Length > 1000000 Then
                If IO.File.Exists(AppDataPath + "\_HardwareLog.txt") = True Then
                    IO.File.Delete(AppDataPath + "\_HardwareLog.txt")
                End If
                IO.File.Move(fn, AppDataPath + "\_HardwareLog.txt")
            End If
            Using writer As IO.StreamWriter = New IO.StreamWriter(fn, True)
                myWriteline(writer, Now() & " | " & Motion.BkBoard.mainEEPROM.EEGetField(3) & " | " & Reason)
            End Using
        Catch ex As Exception
            ExceptionHandler("HardwarePresentLog_0", ex, ErrModID)
        End Try
        ' A separate Try means the notifications still run if the log write failed.
        Try
            ' data is always False here, so the single parameter is the text of False.
            RaiseEvent StringEvent(Me, "HardwarePresent", New String() {data})
            For Each o As Object In Notifier
                o.DoEvent(Me, "HardwarePresent", data)
            Next
            If (Not Motion.DigIO.SupressHardwareErrors) Then
                Motion.Present = data
            End If
        Catch ex As Exception
            ExceptionHandler("HardwarePresentLog", ex, ErrModID)
        End Try
    End Sub

    Private Sub DigIO_NotifyAlignmentMode(ByRef almode As Boolean) Handles lDigIO.NotifyAlignmentMode
        Try
            RaiseEvent StringEvent(Me, "AlignModeAction", New String() {almode.ToString})
            For Each o As Object In Notifier
                o.DoEvent(Me, "AlignModeAction", almode)
            Next
        Catch ex As Exception
            ExceptionHandler("Digio_NotifyAlignmentMode", ex, ErrModID)
        End Try
    End Sub

    Private Sub DigIO_RaiseAbortFlag(ByRef DoAbort As Boolean) Handles lDigIO.RaiseAbortFlag
        Try
            RaiseEvent StringEvent(Me, "SuspendFlag", New String() {DoAbort.ToString})
            For Each o As Object In Notifier
                o.DoEvent(Me, "SuspendFlag", DoAbort)
            Next
        Catch ex As Exception
            ExceptionHandler("SuspendFlag", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Notifiers get the feedback by having their message and progress members set, not through
    ''' DoEvent.
    ''' </summary>
    Private Sub DigIO_UserFeedbackChanged(ByRef lastUserFeeback As String, ByRef prg As Single) Handles lDigIO.UserFeedbackChanged
        Dim o As Object
        Try
            RaiseEvent UpgdateProgress(Me, lastUserFeeback, prg)
            For Each o In Notifier
                o.message = lastUserFeeback
                o.progress = prg
            Next
        Catch ex As Exception
            ExceptionHandler("LastUserFeedback", ex, ErrModID)
        End Try
    End Sub

    Private Sub Motion_AlignModeCancel(ByRef c_all As Boolean) Handles lMotion.AlignModeCancel
        Try
            RaiseEvent StringEvent(Me, "AlignModeCancel", New String() {c_all.ToString})
            For Each o As Object In Notifier
                o.DoEvent(Me, "AlignModeCancel", c_all)
            Next
        Catch ex As Exception
            ExceptionHandler("AlignModecancel", ex, ErrModID)
        End Try
    End Sub

    Private Sub Motion_HardwarePresentLog(ByRef data As Boolean, ByRef Reason As String) Handles lMotion.HardwarePresentLog
        Try
            HardwarePresentLog(data, Reason)
            If (data = False) Then DigIO_RaiseAbortFlag(True)
        Catch ex As Exception
            ExceptionHandler("Motion_HardwarePresentLog", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Not wrapped in Try, so reading this before Initialize3 or after Terminate throws to the
    ''' caller.
    ''' </summary>
    ReadOnly Property status As Short Implements iDriver.status
        Get
            status = Me.Motion.HDWState
        End Get
    End Property

    ''' <summary>
    ''' Performs no action.
    ''' </summary>
    Sub NotifyOptionsUpdated()

    End Sub
    ''' <summary>
    ''' Motion.CheckHealth fills usrDescr by reference.
    ''' </summary>
    Function CheckHealth(ByRef usrDescr As String, ByVal PartLoadedState As Byte) As Short Implements iDriver.CheckHealth
        ' Returns the safety status from Motion.CheckHealth, or 0 when it throws; the exception
        ' only reaches ExceptionHandler.
        CheckHealth = 0
        Try
            CheckHealth = Motion.CheckHealth(usrDescr)
        Catch ex As Exception
            ExceptionHandler("CheckHealth", ex, ErrModID)
        End Try
    End Function

    ''' <summary>
    ''' The existing form is reused unless it is missing or disposed. Motion is assigned on every
    ''' call so the form uses the current controller.
    ''' </summary>
    Sub ShowUserMenu() Implements iDriver.ShowUserMenu
        If DiagMenu Is Nothing OrElse DiagMenu.IsDisposed Then DiagMenu = New frmDiagnostic
        DiagMenu.Motion = Motion
        gShowForm(DiagMenu)
        If DiagMenu.WindowState = FormWindowState.Minimized Then
            DiagMenu.WindowState = FormWindowState.Normal
        End If
        DiagMenu.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the same form as ShowUserMenu.
    ''' </summary>
    Sub ShowDiagnostics() Implements iDriver.ShowDiagnostics
        ShowUserMenu()
    End Sub

    ''' <summary>
    ''' Status updates from the controller are received and ignored.
    ''' </summary>
    Private Sub Motion_UpdateStatusApp(ByVal stat As String, ByVal value As String) Handles lMotion.UpdateStatusApp

    End Sub

    ''' <summary>
    ''' Has no Implements clause and an empty body, as do the members that follow.
    ''' </summary>
    Sub ConnectHead(ByRef doConnect As Byte)

    End Sub

    Sub CurrentHeadInitiate(ByRef hdnum As Short)

    End Sub

    Sub CurrentHeadTerminate(ByVal hdNum As Short)

    End Sub


    Sub GetChannels(ByRef Channels() As Short)

    End Sub

    ''' <summary>
    ''' Always returns Nothing and leaves propDetails untouched.
    ''' </summary>
    Function GetNewProperties2(ByRef propDetails(,) As String) As Object

        Return Nothing

    End Function


    Sub SetChannels(ByRef Channels() As Short)

    End Sub
    Sub SetupOpenClose(ByVal DoOpen As Boolean)

    End Sub

    Sub StartStop(ByRef doStart As Boolean)
    End Sub

    ''' <summary>
    ''' Always returns an empty string.
    ''' </summary>
    ReadOnly Property UserControl As String
        Get
            Return ""
        End Get
    End Property


End Class
