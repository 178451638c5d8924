' Implements the host's option interface so the bar-handling motion system can be plugged into the
' Quasi97 platform. The host calls Initialize3, which checks the host version, ensures a Trays
' folder exists and runs HardwareInitialize. HardwareInitialize takes the digital I/O and motion
' objects from the CalveLor.Driver option and builds the tester, tray, bar, video and motion
' objects in that order. After that, most host events (bias, grading, production runs, log files,
' setup open) are forwarded to objMotion, objBar or objTester, and most handlers return early
' while IgnoreQSTEvents is set. State is shared through module-level globals such as QST, objCont,
' objMotion and the forms, and Terminate saves that state and releases it.
Imports System.Math
Imports System.IO


Public Class Driver
    Implements Quasi97.iHOption

#Region " Variables and constants "

    ''' <summary>
    ''' Created anew on each setup open in OpenSetupFileTerminate and added to the host's
    ''' ColnonPreampTests under its ID; Terminate looks it up by that ID to remove it.
    ''' </summary>
    Private InfoTest As clsInfoTest

    Private Const ErrModID As String = "Driver: "
    ''' <summary>
    ''' Bit flags that Status combines with Or, so each condition has its own bit; for example,
    ''' Missing plus DeadUnrec gives 3. SkipCheckHealth and AppBusy are not set anywhere in this
    ''' class.
    ''' </summary>
    Private Enum HDWOptStat As Short
        Missing = 1
        DeadUnrec = 2
        Suspended = 4
        SkipCheckHealth = 8
        AppBusy = 16
    End Enum
    ''' <summary>
    ''' Late-bound objects that UpdateUserFeedback writes Message and Progress to; AddNotifier and
    ''' RemoveNotifier keep each object in the list at most once.
    ''' </summary>
    Private Notifiers As New List(Of Object)

    ''' <summary>
    ''' Backing field for ModuleInterfaceclass; the value is only stored and returned.
    ''' </summary>
    Private _ModuleInterfaceclass As String = ""

#End Region

#Region " Properties "

    Public Sub New()

    End Sub

    ''' <summary>
    ''' The getter returns Nothing and the setter discards the value.
    ''' </summary>
    Public Property NetHostCallBack() As Object Implements Quasi97.iHOption.NetHostCallBack
        Get

        End Get
        Set(ByVal Value As Object)

        End Set
    End Property

    Public ReadOnly Property ID() As String Implements Quasi97.iHOption.ID
        Get
            ' Fixed identifier reported to the host for this option.
            Return "Barcont.Driver"
        End Get
    End Property

    ''' <summary>
    ''' Exposes objMotion, which stays Nothing until HardwareInitialize reaches the line that
    ''' creates it.
    ''' </summary>
    Public ReadOnly Property AutomationEvents() As BarContLib.clsMotion
        Get
            Return objMotion
        End Get
    End Property

    Public ReadOnly Property Initialized() As Boolean Implements Quasi97.iHOption.Initialized
        Get
            ' Set at the end of Initialize3 from VerifyTesterConfig(False); it stays False if
            ' Initialize3 throws before that point.
            Return clsDriverInitialized
        End Get
    End Property

    Public ReadOnly Property TrayInfo() As BarContLib.clsTray
        Get
            ' HardwareInitialize adds objTray as the first TrayTypes entry, so before that runs
            ' there is no entry 0 to return.
            Return TrayTypes.Item(0)
        End Get
    End Property

    Public ReadOnly Property BarInfo() As BarContLib.clsBar
        Get
            Return objBar
        End Get
    End Property

    Public ReadOnly Property TesterInfo() As BarContLib.clsTester
        Get
            Return objTester
        End Get
    End Property

    Public ReadOnly Property VideoPtr() As BarContLib.clsVideo
        Get
            Return objVideo
        End Get
    End Property

    'This property is used to get or set the name of the last requested device map.
    Public Property CurrentDeviceMap() As String Implements Quasi97.iHOption.CurrentDeviceMap
        Get
            ' Reports "RestoreMap" whatever was last set, because that is the only map the setter
            ' accepts.
            CurrentDeviceMap = "RestoreMap"
        End Get
        Set(ByVal Value As String)
            ' Only "RestoreMap" is accepted and it re-runs UpdateSliderMap(False, False). Any
            ' other name throws, including "dummy", which GetDeviceMaps also lists.
            If Value = "RestoreMap" Then
                objMotion.UpdateSliderMap(False, False)
            Else
                Throw New Exception("BarcontLib - Unknown Device Map")
            End If
        End Set
    End Property

    Public Sub AddNotifier(ByRef notobj As Object) Implements Quasi97.iHOption.AddNotifier
        ' The Contains check prevents duplicates, so each notifier gets one update per
        ' UpdateUserFeedback call.
        If Not Notifiers.Contains(notobj) Then
            Notifiers.Add(notobj)
        End If

    End Sub

    Public Sub RemoveNotifier(ByRef notobj As Object) Implements Quasi97.iHOption.RemoveNotifier
        ' Removing an object that was never added does nothing.
        If Notifiers.Contains(notobj) Then
            Notifiers.Remove(notobj)
        End If
    End Sub


    Public ReadOnly Property EventInterests() As Integer Implements Quasi97.iHOption.EventInterests
        Get
            ' Fixed interest mask reported to the host; 3 sets the two lowest bits.
            Return 3
        End Get
    End Property

    ''' <summary>
    ''' hdwInitState counts completed stages so the catch can report how far initialization got. For
    ''' example, a failure in GetPointerByNameNET reports 3, and a failure in AdaptHDWEEPROM reports
    ''' 5.
    ''' </summary>
    Public Sub HardwareInitialize()
        Dim hdwInitState As Int16 = 0
        Dim i As Short
        Try
            fOpFinished = True
            fMainFinished = True

            hdwInitState += 1
            hdwInitState += 1  'This should be 2. by definition(What am I initializing first?) Control driver. The motion
            UpdateUserFeedback("Initializing Hardware", 0)
            ' DoEvents lets notifier forms repaint the message during this long blocking sequence.
            System.Windows.Forms.Application.DoEvents()
            hdwInitState += 1
            ' If the slider driver option is not found, the hardware block is skipped but
            ' initialization continues; later steps test objCont for Nothing because of this.
            llDriver = QST.HOptionManager.GetPointerByNameNET("CalveLor.Driver", "BarCont")

            If llDriver Is Nothing Then
                UpdateUserFeedback("CalveLor.Driver Slider instance is missing", 0)
            Else
                ' GStat is registered with the slider driver here; Terminate removes it again.
                CType(llDriver.GetHandle, CalveLor.Driver).AddNotifier(GStat)

                hdwInitState += 1

                'Base the control stuff on the 1st sliders present in the system.
                hdw = CType(llDriver.GetHandle, CalveLor.Driver).DigIO
                ' hdw and objCont both come from the same driver handle.
                objCont = CType(llDriver.GetHandle, CalveLor.Driver).Motion

                hdwInitState += 1

                'Fix the possibility that we changed the controller.
                AdaptHDWEEPROM()

                'Control driver 010605
                objCont.EnableEncoderCheck = False
                ' The controller's measurement units are copied into the global used by the rest
                ' of the module.
                GlobalMeasUnits = objCont.MeasUnits
                objCont.BkBoard.LowPowerMode() = False

                'Allow encoder and valves to power up.
                GTimer.Wait(200)
                ' Runs after the 200 ms wait so the valves are set only once power is up;
                ' Terminate calls it with False.
                PrepareValvesForNormalOp(True)
            End If

            hdwInitState += 1
            UpdateUserFeedback("Loading Settings", 0)
            System.Windows.Forms.Application.DoEvents()

            'Note: Test the motion, Find home.. after initializing the driver in case they need it.
            objTester = New BarContLib.clsTester
            ' objTray becomes entry 0 of TrayTypes, and its TotalTrayTypes decides how many more
            ' entries are added below.
            objTray = New clsTray
            objBar = New clsBar
            objTray.OpenTray("")

            'Check and load PxStage interface if stage control feature enabled
            Try
                Dim llPxStage As Object
                llPxStage = Nothing
                ' The PxStage module is optional; any lookup exception is swallowed and PxStage
                ' keeps its previous value.
                llPxStage = QST.HOptionManager.GetPointerByFunctionNET("PxStage")
                If Not llPxStage Is Nothing Then
                    PxStage = llPxStage.GetHandle
                End If
            Catch ex As Exception
                ' ignore error this is a optional module
            End Try

            'Add the max number of trays.
            TrayTypes.Add(objTray)
            ' Calls AddTrayType once for each tray type after the first. For example,
            ' TotalTrayTypes = 4 gives three calls, and a value below 2 gives none.
            For i = 2 To objTray.TotalTrayTypes
                AddTrayType("")
            Next
            ' Runs once, after all tray types have been added.
            RedimTrayTypes()

            hdwInitState += 1
            UpdateUserFeedback("Initializing Video", 0)
            System.Windows.Forms.Application.DoEvents()

            Dim llVideo As Object
            llVideo = Nothing
            Try
                ' A failed lookup leaves llVideo as Nothing, and that Nothing is then passed to
                ' InitializeNew.
                llVideo = QST.HOptionManager.GetPointerByFunctionNET("AlignVideo")
            Catch ex As Exception
                'no video
            End Try

            objVideo.InitializeNew(llVideo)

            'Once the hardware has been initialized make sure that the device version is correct
            objTester.CheckLicenses(objVideo.VideoLicenses)

            ' objMotion is created only here, so the forwarding handlers below that dereference it
            ' depend on this line having run.
            objMotion = New BarContLib.clsMotion

            hdwInitState += 1
            ' The serial-number utility is initialized after objMotion exists and before the bar
            ' setup is opened on the main form.
            objBar.InitSNUtility()

            gfMain.OpenBarSetup(objTester.BarSetup)
            hdwInitState += 1

            'Make sure the machine is still calibrated to the Qusi97 defined units. This is important
            'due to the possibility that the user did not set the default machine units properly in the
            'last system session.
            objMotion.UpdateSliderMap(True, False)

            ' Alignment mode is switched on when the file exists and Features bit 2 is clear, or
            ' when the controller is already in alignment mode. The same test is repeated before
            ' find-home, so setting it here makes that later test true.
            If Not objCont Is Nothing Then
                'Control driver 010605
                If (File.Exists("c:\BlazerDg.txt") And (objCont.Features _
                   And 2) = 0) Or objCont.AlignmentMode Then
                    objCont.AlignmentMode = True
                End If
            End If

            hdwInitState += 1
            ' Vacuum goes on before the tester check. If the check fails, the sub exits without
            ' reaching the step that turns it off.
            objMotion.Vacuum = True

            'Check Tester Configuration
            If VerifyTesterConfig(True) = False Then
                UpdateUserFeedback("Blazer X5 no longer supported. BarCont will close")
                DisableMotion = True
                DisableMotionTasks()
                Exit Sub
            End If

            hdwInitState += 1


            'Prompt the user for FindHomes
            'Control driver 010605
            If Not objCont Is Nothing Then
                ' Homing is attempted only when CheckSafetyStatus returns 0; the encoder,
                ' pressure, LED and bar checks below run either way.
                Dim safetyStat As Short = objCont.BkBoard.CheckSafetyStatus("")
                Windows.Forms.Application.DoEvents()
                If safetyStat = 0 Then
                    Dim myReply As MsgBoxResult
                    UpdateUserFeedback("Finding Home")
                    ' In alignment mode the user is asked, and FindHomeOverride(False) runs only
                    ' on Yes with the controller present. Otherwise FindHomeOverride(True) runs
                    ' without asking.
                    If (File.Exists("c:\BlazerDg.txt") And (objCont.Features _
                       And 2) = 0) Or objCont.AlignmentMode Then
                        If objCont.Present Then
                            myReply = _
                                gUserMSGBox("FindHomes?", MsgBoxStyle.YesNo, "Barcont")
                            If myReply = MsgBoxResult.Yes Then FindHomeOverride(False)
                        End If
                    Else
                        FindHomeOverride(True)
                    End If
                End If

                objCont.EnableEncoderCheck = 14
                'Control driver 010605
                objCont.MainPressureActivated = True
                objTester.RefreshLEDIntensity()

                'Control driver 010605
                hdwInitState += 1
                ' With the controller absent, a failure message is shown. With a bar on the holder
                ' and a nonzero HoldSensor, the user is told to unload and the vacuum stays on.
                ' Otherwise the vacuum is released.
                If objCont.Present = False Then
                    gUserMSGBox("Hardware FAILED", MsgBoxStyle.SystemModal, "Barcont")
                ElseIf objMotion.BarOnHolder And objTester.HoldSensor <> 0 Then
                    gUserMSGBox("Bar was detected on the gripper, please unload the bar using operator menu when ready.", _
                        MsgBoxStyle.OkCancel, "Barcont")
                Else
                    objMotion.Vacuum = False
                End If
            End If
        Catch ex As Exception
            ' Every failure is routed to ExceptionHandler, and the message carries the stage
            ' count.
            ExceptionHandler(ErrModID & "HardwareInitialize " & hdwInitState, ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Combines the flag bits. For example, a missing driver plus objCont Nothing gives 1 Or 2 = 3.
    ''' GSuspendAll replaces the whole value with 4 instead of adding that bit.
    ''' </summary>
    Public ReadOnly Property Status() As Short Implements Quasi97.iHOption.Status
        Get
            Dim Stat As Int16 = 0

            'See if the the motion controller has been paced in the Quasi97 test heads.
            If llDriver Is Nothing Then Stat = Stat Or HDWOptStat.Missing

            'See if the there is any communication with the controller.
            'Control driver 010605
            If objCont Is Nothing OrElse (objCont.Present = False) Then Stat = Stat Or HDWOptStat.DeadUnrec

            If GSuspendAll Then
                Stat = HDWOptStat.Suspended
            End If

            Return Stat
        End Get
    End Property


    Public Sub DetectAllNew(ByRef DevAr() As String) Implements Quasi97.iHOption.DetectAllNew

        Try

            ' ReDim(1) gives two slots, reporting an empty name and "Main" as the detected
            ' devices.
            ReDim DevAr(1)
            DevAr(0) = ""
            DevAr(1) = "Main"

        Catch ex As Exception
            ExceptionHandler(ErrModID & "DetectAllNew", ex, ErrModID)
        End Try
    End Sub

    Public Sub NotifyOptionsUpdated() Implements Quasi97.iHOption.NotifyOptionsUpdated

    End Sub


#End Region

#Region "Methods"
    ''' <summary>
    ''' Refreshes the bar-on-holder indicator on both forms only when the driver exists and bit 16
    ''' of its LastStatus is clear. Stat is not changed, so the function returns 0; usrdescr and
    ''' PartLoadedState are not used.
    ''' </summary>
    Public Function CheckHealth(ByRef usrdescr As String, ByVal PartLoadedState As Byte) As Short Implements Quasi97.iHOption.CheckHealth

        Dim Stat As Integer = 0


        'Control driver 010605
        If llDriver IsNot Nothing AndAlso (llDriver.LastStatus And 16) = 0 Then
            Dim tempb As Boolean = objMotion.BarOnHolder
            ' The IsDisposed checks avoid writing to forms the user has closed; ShowUserMenu and
            ' ShowDiagnostics recreate them.
            If Not gfMain.IsDisposed Then gfMain.shpBarOnHolder.Checked = tempb
            If Not gFROperator.IsDisposed Then gFROperator.shpBarOnHolder.Checked = tempb
        End If

        Return Stat

    End Function

    Public Function Recover(ByRef usrdescr As String) As Short Implements Quasi97.iHOption.Recover

        Dim myStat As Short

        ' Recovery from a driver fault runs only while GSuspendAll is set; otherwise the default 0
        ' is returned.
        If GSuspendAll = True Then
            myStat = objMotion.RecoverFromDriverFault()
        End If

        Return myStat

    End Function


    Public Sub ShowUserMenu() Implements Quasi97.iHOption.ShowUserMenu

        ' DisableMotion is set by HardwareInitialize when the tester configuration check fails.
        If DisableMotion Then
            MsgBox("This module is not supported on this system")
            Exit Sub
        End If
        ' A closed form is recreated, then shown, brought to front and selected so it takes focus.
        If gFROperator.IsDisposed Then gFROperator = New BarContLib.frmOperator

        gFROperator.Show()
        gFROperator.BringToFront()
        gFROperator.Select()
    End Sub

    Public Sub ShowDiagnostics() Implements Quasi97.iHOption.ShowDiagnostics
        If DisableMotion Then
            MsgBox("This module is not supported on this system")
            Exit Sub
        End If
        If gfMain.IsDisposed Then gfMain = New BarContLib.frmMain
        gfMain.Show()
        gfMain.BringToFront()
        gfMain.Select()
    End Sub

	' start initialization of the driver
	Sub Initialize3(ByVal str_Renamed As String, ByRef q As Object) Implements Quasi97.iHOption.Initialize3
		' Order matters here: QST must be assigned and the version accepted before the data path,
		' hardware and operator form are touched.
		Try
            QST = q
            Dim vers() As String = QST.AppVersion.Split("."c)
            ' Major times 100 plus minor. For example, "7.16.0" gives 716 and passes, while
            ' "7.9.2" gives 709 and stops initialization with QST cleared.
            If Single.Parse(vers(0)) * 100 + Single.Parse(vers(1)) < 716 Then
                gUserMSGBox("Quasi97 version 7.16.0 or later is required. Barcont will now stop", MsgBoxStyle.OkOnly, "Barcont")
                QST = Nothing
                Exit Sub
            End If

            ' QSTEventLog records whether a host object is present.
            If QST Is Nothing Then
                QSTEventLog = False
            Else
                QSTEventLog = True
            End If


            ' GetAppDataPath sets AppDataPath, so the Trays subfolder exists before
            ' HardwareInitialize opens the tray.
            GetAppDataPath()
            If Not Directory.Exists(AppDataPath & "\Trays") Then
                Directory.CreateDirectory(AppDataPath & "\Trays")
            End If

            ' HardwareInitialize catches its own errors, so Initialize3 carries on with the
            ' operator form even if hardware setup stopped partway.
            HardwareInitialize()

            ' Stays False until Terminate sets it True just before closing the form.
            gFROperator.AllowClose = False
            'The code here makes the tabs appear depending on the login.

            gFROperator.UpdateTabs()

            ' The run status is written as True at start-up; Terminate rewrites it as True or
            ' False from the motion state.
            objTester.WriteLastRunStatus(True)
            ' Initialized reports the result of this second, non-interactive configuration check.
            If VerifyTesterConfig(False) Then
                clsDriverInitialized = True
            Else
                clsDriverInitialized = False
            End If
        Catch ex As Exception
            ExceptionHandler("Initialize", ex, ErrModID)
        End Try
    End Sub

    Public Sub FillOutPartIDTerminate(ByRef HeadNum As Short, ByRef partid As String) Implements Quasi97.iHOption.FillOutPartIDTerminate
        ' The ByRef part ID and head number are passed to FillDesignators, which can change the ID
        ' the host sees.
        If IgnoreQSTEvents = True Then Exit Sub
        'Filling out part ID at both ends
        objMotion.FillDesignators(partid, HeadNum)
    End Sub

    ''' <summary>
    ''' When ProbeAlignResistanceMeasure is set, the tester's bias replaces the host's. The sign is
    ''' then flipped if the current bar type's direction is 1; for example, 5 on a DOWN bar with
    ''' DownHdBiasDir = 1 becomes -5. Other bar types are left unchanged.
    ''' </summary>
    Public Sub SetBiasInitiate(ByVal chan As Short, ByRef Bias As Single) Implements Quasi97.iHOption.SetBiasInitiate
        Try
            If IgnoreQSTEvents = True Then Exit Sub
            If ProbeAlignResistanceMeasure Then
                Bias = objTester.Bias
            End If

            Select Case objMotion.BarType
                Case clsBar.HeadType.DOWN
                    If objBar.DownHdBiasDir = 1 Then Bias = -1 * Bias
                Case clsBar.HeadType.UP
                    If objBar.UpHdBiasDir = 1 Then Bias = -1 * Bias
            End Select
        Catch ex As Exception
            ExceptionHandler("SetBiasInitiate", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same substitution and sign rule as SetBiasInitiate to the value read back, so
    ''' both directions stay consistent. Here the IgnoreQSTEvents check sits outside the Try.
    ''' </summary>
    Public Sub GetBiasTerminate(ByVal chan As Short, ByRef Bias As Single) Implements Quasi97.iHOption.GetBiasTerminate
        If IgnoreQSTEvents = True Then Exit Sub
        Try
            If ProbeAlignResistanceMeasure Then
                Bias = objTester.Bias
            End If
            Select Case objMotion.BarType
                Case clsBar.HeadType.DOWN
                    If objBar.DownHdBiasDir = 1 Then Bias = -1 * Bias
                Case clsBar.HeadType.UP
                    If objBar.UpHdBiasDir = 1 Then Bias = -1 * Bias
            End Select
        Catch ex As Exception
            ExceptionHandler("GetBiasTerminate", ex, ErrModID)
        End Try
    End Sub

    Public Sub DisplayResultsInitiate(ByRef FuncPTR As Object) Implements Quasi97.iHOption.DisplayResultsInitiate

    End Sub

    'Sub that is triggered when an atttempt is made to set the failure state flag for 1 to 4 channels. We can modify the value of the flag or prevent
    'the failure state flag from tripping by changing the sign of the value of state before returning to the driver.
    Public Sub FailureThresholdFlag(ByRef state As Short) Implements Quasi97.iHOption.FailureThresholdFlag
        Dim reply As Short


        Try
            ' Nothing runs when host events are ignored or the tester is set to skip the alignment
            ' dialog.
            If IgnoreQSTEvents Or objTester.SkipConfirmAlignDialog = True Then Exit Sub
            'In this message we tell the user that quasi97 considers that the modulo of the number of consecutive sliders tested have failed and we
            'recommend re-alignment
            '*****************************************************************************************************************************
            If state > 0 And QST.OptionsParameters.EnabConsecutiveFailure Then
                'Before we prompt the user to confirm alignment, we go to the unprobed position and allow the user to replace the bar
                Dim myThresh As Short = QST.OptionsParameters.FailureCount(state - 1)
                ' The device is disconnected and the bar lifted while the user checks alignment;
                ' Probe and ConnectDevice(1) at the end restore both.
                QST.QuasiParameters.ConnectDevice(0)
                objMotion.UnProbe(1)

                If gfConfirmAlignment.IsDisposed Then gfConfirmAlignment = New frmConfirmAlignment
                ' state is a 1-based channel, so the count is read from index state - 1. For
                ' example, state = 2 reads FailureCount(1) and the message shows CH 1.
                gfConfirmAlignment.ShowMessage( _
                "Quasi97 shows that " & myThresh & " consecutive sliders on" & _
                " CH " & (state - 1) & " failed. " & "Please confirm alignment and click to continue.")
                gfConfirmAlignment.Show()

                'Wait until we get a response from the user
                gfrConfirmAlignUR = 0  'Set the result to zero before showing dlg
                ' Busy-waits while pumping messages so the dialog's buttons can set
                ' gfrConfirmAlignUR to a nonzero choice.
                Do While gfrConfirmAlignUR = 0
                    System.Windows.Forms.Application.DoEvents()
                Loop

                'The gfrConfirmAlignUR has four possible values, according to the user's choice
                reply = gfrConfirmAlignUR
                ' Continue (2) and restart (3) reset the channel's failure count and set state to
                ' 0. Restart also flags the production test to start over. Abort (1) leaves state
                ' as it was. Every choice then reprobes and reconnects.
                Select Case reply
                    Case 1
                        'User selects Abort
                        objMotion.AbortProductionTest()
                    Case 2
                        'User selects continue
                        QST.OptionsParameters.FailureCount(state - 1) = 0
                        state = 0
                    Case 3
                        'User selects restart, we also reprobe but the first slider is retested
                        QST.OptionsParameters.FailureCount(state - 1) = 0
                        state = 0
                        ProdTestObj.StartOverProductionTest = True
                    Case Else
                        'Shall not happen
                End Select

                ' Reprobing happens after the user's choice, whichever it was.
                objMotion.Probe()
                QST.QuasiParameters.ConnectDevice(1)
            End If

            'This is a temporary patch to prevent Barcont from chocking at a config problem at the beginning of the lot
            'This verification should be made at the beginning of the lot.
            objMotion.MaintainProbeCard()

        Catch ex As Exception
            ExceptionHandler("Driver:FailureThresholdFlag", ex, ErrModID)
        End Try
    End Sub

    Public Sub ProductionFormKeyDown(ByVal KeyCode As System.Windows.Forms.Keys, ByRef Shift As Short) Implements Quasi97.iHOption.ProductionFormKeyDown

        If IgnoreQSTEvents = True Then Exit Sub
        ' Keys from the host's production form are handled through the operator form's
        ' accelerators.
        ProcessAccelerator(gFROperator, KeyCode, Shift)

    End Sub

    Public Sub ValidateHeadNew(ByRef state As Short, ByRef Res As Single) Implements Quasi97.iHOption.ValidateHeadNew
        If IgnoreQSTEvents = True Then Exit Sub
        ' ValidateHead receives state and Res by reference and can change what the host receives.
        objMotion.ValidateHead(state, Res)
    End Sub

    Public Sub ProductionTestEvents_RunTestInitiate() Implements Quasi97.iHOption.ProductionTestEvents_RunTestInitiate
        ' Run-test events are forwarded only while objMotion reports a start in progress.
        If IgnoreQSTEvents = True Or objMotion.StartInProgress = False Then Exit Sub
        objMotion.ProductionTestEvents_RunTestInitiate()
    End Sub

    Public Sub ProductionTestEvents_RunTestTerminate() Implements Quasi97.iHOption.ProductionTestEvents_RunTestTerminate
        If IgnoreQSTEvents = True Or objMotion.StartInProgress = False Then Exit Sub
		objMotion.ProductionTestEvents_RunTestTerminate()
	End Sub

    Public Sub AbortTestInitiate(ByRef aborted As Boolean) Implements Quasi97.iHOption.AbortTestInitiate
    End Sub

    Public Sub CloseLogFileInitiate(ByRef Filename As String, ByRef Abort As Boolean) Implements Quasi97.iHOption.CloseLogFileInitiate
    End Sub

    Public Sub LogResultsInitiate(ByRef Abort As Boolean) Implements Quasi97.iHOption.LogResultsInitiate
    End Sub

    ''' <summary>
    ''' Also reached through the private interface method iHOption_CurrentHeadInitiate, which
    ''' delegates here.
    ''' </summary>
    Public Sub CurrentHeadInitiate(ByRef hd As Short)
        If IgnoreQSTEvents = True Then Exit Sub
        objMotion.QuasiEvents_CurrentHeadInitiate(hd)
    End Sub

    Public Sub LoginInitiate() Implements Quasi97.iHOption.LoginInitiate
    End Sub

    Public Sub OpenSetupFileTerminate(ByRef Filename As String, ByRef DB As Object) Implements Quasi97.iHOption.OpenSetupFileTerminate
        Try
            If IgnoreQSTEvents Or QST Is Nothing Then Exit Sub
            Try
                ' AbortNotNeeded is True when adaptive normalization parameters exist; if reading
                ' them throws, the flag keeps its previous value.
                AbortNotNeeded = QST.Normalization.AdaptiveParams IsNot Nothing
            Catch ex As Exception

            End Try

            Dim vers() As String = QST.AppVersion.Split("."c)
            ' Major times 100 plus minor plus patch/100. For example, "4.7.4" gives 400 + 7 + 0.04
            ' = 407.04 and passes, while "4.7.3" gives 407.03 and shows the warning. Setup loading
            ' continues in both cases.
            If Conversion.Val(vers(0)) * 100 + Conversion.Val(vers(1)) + Conversion.Val(vers(2)) / 100 < 407.04 Then
                gUserMSGBox("There is a known compatibility problem with this version of Quasi97. Please upgrade Quasi97 to version 4.7.04.", MsgBoxStyle.Critical, "Barcont")
            End If

            ' A fresh info test is created for each setup opened.
            InfoTest = New clsInfoTest

            'Init and map amp board
            FrontEndBoard = QST.Barx2G3Parameters
            Dim opn As New DlgOpenSetup
            ' Shown modally over the host's root form, so the lines below run only after the
            ' dialog closes.
            opn.ShowDialog(QST.GetMainModNew.RootForm)
            ' The bar must reference the video object before the bar's serial-number font is
            ' loaded into it.
            objBar.VideoRef = objVideo
            objVideo.LoadFont(objBar.SNFont)
            'make sure the constraints are adjusting correctly
            objBar.RefreshConstraints()
            'Don't allow bar serial numbers initialization and the Goto position setup if they require templates.
            'This is done because some systems have a template which when stored it is changed by only one operation.

            If QST.OptionsParameters.LogFileName <> "" Then
                objMotion.OpenTextLogFileInitiate(QST.OptionsParameters.LogFileName, False)
            End If


            'When loading a bar, Quasi97 does not check the present tray type
            'We need to set for the 1st time the ratio the first time.
            objMotion.BarLength = objMotion.BarLength
            objMotion.BarType = objMotion.BarType

            RegisterPinReverse(objBar.PinReverse)
            ' The info test is added to the host collection under its ID before it is initialized
            ' against that collection.
            QST.StaticTests.ColnonPreampTests.AddKeyed(InfoTest, InfoTest.ID)
            InfoTest.Initialize(QST.StaticTests)

            ' ProdTestObj must be set before RegisterMonitors, which does nothing while it is
            ' Nothing.
            ProdTestObj = CType(QST.QuasiParameters.TestObj("Production", 1).TestPtr, Quasi97.clsTestSeqNET)
            RestoreTrayMap()
            RegisterMonitors(True)
        Catch ex As Exception
            ExceptionHandler("OpenSetupFileTerminate", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Registers or unregisters the same five monitor names; they must match the Case labels in
    ''' CheckMonitor.
    ''' </summary>
    Private Sub RegisterMonitors(ByVal doRegister As Boolean)
        If ProdTestObj IsNot Nothing Then
            With ProdTestObj
                .RegisterProductionMonitor(doRegister, "OCR Score", 6, Me, "Barcont")
                .RegisterProductionMonitor(doRegister, "OPA Score", 6, Me, "Barcont")
                .RegisterProductionMonitor(doRegister, "OPA Offset", 6, Me, "Barcont")
                .RegisterProductionMonitor(doRegister, "OPA Pitch", 6, Me, "Barcont")
                .RegisterProductionMonitor(doRegister, "Encoder Temperature", 6, Me, "Barcont")
            End With
        End If
    End Sub

    ''' <summary>
    ''' Returns the formatted value for a registered monitor name, and "" for any other name.
    ''' </summary>
    Public Function CheckMonitor(ByVal monName As String) As String
        Select Case monName
            Case "OCR Score"
                Return LASTOCRScore.ToString("F2")

            Case "OPA Score"
                Return LastOPAScore.ToString("F2")

            Case "OPA Offset"
                Return objMotion.CurrentEDOffset.ToString("F1")

            Case "OPA Pitch"
                ' Total pitch drift across the bar. For example, SliderPitch 1.2 with
                ' PitchCorrection 0.998 and 50 sliders gives (1.2024 - 1.2) × 50 ≈ 0.12, rounded
                ' to 0.1.
                Return Math.Round((objBar.SliderPitch / objMotion.PitchCorrection - objBar.SliderPitch) * objMotion.TotalSliders, 1)

            Case "Encoder Temperature"
                Return LastEncTemperature.ToString("F2")

            Case Else
                Return ""
        End Select

    End Function

    Public Sub OpenLogFileTerminate(ByVal Filename As String) Implements Quasi97.iHOption.OpenLogFileTerminate
        If IgnoreQSTEvents = True Then Exit Sub
        'The following allows the user to rev any Windows language changes to file extensions
        Try
            ' A four-character extension is stripped when the fourth character from the end is a
            ' dot. For example, "run01.txt" becomes "run01", while "run01.data" is kept whole.
            If Mid(Right(Filename, 4), 1, 1) = "." Then
                objLogDataLogFile = Left(Filename, Len(Filename) - 4)
            Else
                objLogDataLogFile = Filename
            End If
        Catch ex As Exception
            ExceptionHandler("Driver:OpenLogFileTerminate", ex, ErrModID)
        End Try
    End Sub

    Public Sub OpenTextLogFileInitiate(ByVal Filename As String, ByRef Abort As Boolean) Implements Quasi97.iHOption.OpenTextLogFileInitiate
        If IgnoreQSTEvents = True Then Exit Sub
        ' The ByRef Abort flag is passed on, so objMotion can cancel the host's log opening.
        objMotion.OpenTextLogFileInitiate(Filename, Abort)
    End Sub

    Public Sub StartStopDeviceInitiate(ByRef state As Boolean) Implements Quasi97.iHOption.StartStopDeviceInitiate
        If IgnoreQSTEvents = True Then Exit Sub
        ' The ByRef state goes to objMotion, which can change whether the device start/stop
        ' proceeds.
        objMotion.QuasiEvents_StartStopDeviceInitiate(state)
    End Sub

    Public Sub StartStopDeviceTerminate(ByRef state As Boolean) Implements Quasi97.iHOption.StartStopDeviceTerminate
        If IgnoreQSTEvents = True Then Exit Sub
        objMotion.QuasiEvents_StartStopDeviceTerminate(state)
	End Sub

	Public Sub ShowDeviceSetupMenu() Implements Quasi97.iHOption.ShowDeviceSetupMenu
		Try
            If IgnoreQSTEvents = True Then Exit Sub
            ' Security level 0 opens operator page 0 and level 1 opens page 2; any other level
            ' only brings the form to front.
            Select Case (QST.QuasiParameters.SecurityLevel)
                Case 0
                    gFROperator.ToggleForm(True, 0)
                Case 1
                    gFROperator.ToggleForm(True, 2)
            End Select

            gFROperator.Select()
            gFROperator.BringToFront()
        Catch ex As Exception
			ExceptionHandler("Driver:ShowDeviceSetupMenu", ex, ErrModID)
		End Try
	End Sub

	Public Sub UpdateUserFeedback(ByVal lastUserFeeback As String, Optional ByVal prg As Single = 0) Implements Quasi97.iHOption.UpdateUserFeedback
        Dim obj As Object

        ' Each notifier is updated in its own Try, so one failing object does not stop the others;
        ' Message and Progress are late-bound.
        For Each obj In Notifiers
            Try
                obj.Message = lastUserFeeback
                obj.Progress = prg
            Catch ex As Exception
                ExceptionHandler("UpdateUserFeedback", ex, ErrModID)
            End Try
        Next
    End Sub

    Public Sub Terminate() Implements Quasi97.iHOption.Terminate
        Try
            Dim i As Integer

            ' Scans the host collection from 1 for the first entry whose ID matches InfoTest and
            ' removes that entry.
            If Not InfoTest Is Nothing And Not QST Is Nothing Then
                If Not QST.StaticTests Is Nothing Then
                    If Not QST.StaticTests.ColnonPreampTests Is Nothing Then
                        Dim el As Integer = QST.StaticTests.ColnonPreampTests.Count
                        For i = 1 To el
                            If QST.StaticTests.ColnonPreampTests(i).ID = InfoTest.ID Then
                                QST.StaticTests.ColnonPreampTests.Remove(i.ToString)
                                Exit For
                            End If
                        Next
                    End If
                End If
            End If
            InfoTest = Nothing

            ' AllowClose is raised first so the operator form accepts the Close call.
            gFROperator.AllowClose = True
            gFROperator.NID.Visible = False
            gFROperator.Close()

            If Not objMotion Is Nothing Then
                'Copy control to the registry
                objMotion.StoreDefaults()

                If Not objTester Is Nothing And Not objCont Is Nothing Then
                    'Verify the number of passes
                    If objMotion.CurrentState > 0 Or Not objCont.Present Then  'Will be set to not running
                        objTester.WriteLastRunStatus(True)
                    Else
                        objTester.WriteLastRunStatus(False)
                    End If

                    'This takes in consideration the total number of sliders
                    objTester.SaveProbeCardCounts()
                End If

            End If
            If Not objCont Is Nothing Then
                ' Switches LED channels 2 to 11 off, ten channels in all.
                For i = 2 To 11
                    objCont.SetLEDIntensity(i, 0)
                Next

                ' Puts the valves into their shutdown setting, pairing with the True call made
                ' during initialization.
                PrepareValvesForNormalOp(False)
            End If

            If Not objMotion Is Nothing Then
                ' Tells objMotion the application is exiting before the video and controller
                ' references are cleared.
                objMotion.NotifyApplicationExit()
            End If

            ' The bar's video reference is cleared before the video object terminates.
            objBar.VideoRef = Nothing
            If Not objVideo Is Nothing Then objVideo.Terminate()

            'Control driver 010605
            If Not llDriver Is Nothing Then llDriver.GetHandle.RemoveNotifier(GStat)

            ' Unregistering uses ProdTestObj from the last setup open and does nothing if no setup
            ' was opened.
            RegisterMonitors(False)

            If Not PxStage Is Nothing Then
                PxStage = Nothing
            End If

            ' References are released only after every step above has used them, then ExitApp
            ' runs.
            hdw = Nothing
            objCont = Nothing
            llDriver = Nothing
            ExitApp()

        Catch ex As Exception
            ExceptionHandler("Terminate", ex, ErrModID)
        End Try
    End Sub

    Public Sub GradeHeadTerminate(ByVal GradeHead As String) Implements Quasi97.iHOption.GradeHeadTerminate
        Dim sliderdes As clsSliderDescription
        Dim headnum As Short

        If IgnoreQSTEvents = True Then Exit Sub
        Try
            'Use Quasi97's function to determine the head number
            headnum = QST.QuasiParameters.CurrentHead
            ' The host's current head selects the slider in the current row; if there is none, the
            ' grade is dropped.
            sliderdes = objMotion.GetCurRowSlider(headnum)
            If sliderdes Is Nothing Then Exit Sub
            ' The grade text is converted to a number and stored on the slider description.
            sliderdes.TestOutComeNumeric = GetGradePurposeNumber(GradeHead)
        Catch ex As Exception
            ExceptionHandler("GradeHeadTerminate", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Pin-reverse results are added only when PinReverse is nonzero and only for the Transverse
    ''' test.
    ''' </summary>
    Public Sub SingleTestGradeTestInitiate(ByRef TestObj As Object, ByVal RsltIDX As Short) Implements Quasi97.iHOption.SingleTestGradeTestInitiate
        'Determine if the slider is being graded in reverse.
        '***************************************************

        If IgnoreQSTEvents = True Or objBar.PinReverse = 0 Then Exit Sub

        'Only check for pin reverse on transverse
        If TestObj.TestID <> "Transverse" Then Exit Sub
        '***************************************************

        Try


            Dim addRes As String

            ' PinReverseType 0 reports "0"/"1", and any other type reports "No"/"Yes".
            If objBar.PinReverseType = 0 Then
                addRes = "0"
            Else
                addRes = "No"
            End If

            Dim myslope As String
            With CType(CType(TestObj, Quasi97.TestShell).TestPtr, Quasi97.clsQSTTestNET).colResults(RsltIDX)
                ' The slope column is chosen by whether the amplifier units text contains "Ohm".
                If InStr(TestObj.testptr.ampunits.ToString, "Ohm") <> 0 Then
                    myslope = CType(.GetResult("Slope (mOhm/Oe)"), String)
                Else
                    myslope = CType(.GetResult("Slope (uV/Oe)"), String)
                End If

                ' NormalSlope 0 flags negative slopes and 1 flags positive ones. For example,
                ' NormalSlope 0 with slope "-2.5" gives "1", or "Yes" for type 1. A zero or
                ' non-numeric slope, which Val reads as 0, is never flagged.
                If objBar.NormalSlope(objMotion.BarType) = 0 And Val(myslope) < 0 Then
                    addRes = "1"
                ElseIf objBar.NormalSlope(objMotion.BarType) = 1 And Val(myslope) > 0 Then
                    addRes = "1"
                End If

                If objBar.PinReverseType = 1 And addRes = "1" Then
                    addRes = "Yes"
                End If

                ' The pin-reverse value is appended to the same result row that was graded.
                Call .AddResult2("Pin Reverse", addRes, 1, False)
            End With
        Catch ex As Exception
            ExceptionHandler("SingleTestGradeTestInitiate", ex, ErrModID)
        End Try


    End Sub

    Public Sub SingleTestGradeTestTerminate(ByRef TestObj As Object, ByRef RsltIDX As Short) Implements Quasi97.iHOption.SingleTestGradeTestTerminate

    End Sub

    Public Sub LoadOnTest() Implements Quasi97.iHOption.LoadOnTest

        ' Loading for a test is delegated entirely to objMotion.
        objMotion.LoadOnTest()

    End Sub

    Public Sub LoadOnStress() Implements Quasi97.iHOption.LoadOnStress

        ' Loading for a stress run is delegated entirely to objMotion.
        objMotion.LoadOnStress()

    End Sub

    ' This sub is executed when the retest slider option is selected in the operator menu (Quasi97 browser). See the operator menu
    ' retest button to view the code which implements this option.
    Public Sub RetestSlider() Implements Quasi97.iHOption.RetestSlider
        If Not QST Is Nothing Then

            Try
                ' Retesting needs both bits 1 and 4 of CurrentState (mask 5); for example, a state
                ' of 7 passes and 4 does not.
                If (objMotion.CurrentState And 5) <> 5 Then Exit Sub
                'Setup the device in case it is disabled

                QST.QuasiParameters.ConnectDevice(0)
                ' Option 0 only lifts and reprobes the same slider. Any other value unloads,
                ' reloads and moves back to the slider before probing.
                If objTester.RepeatabilityReprobeOption = 0 Then
                    objMotion.UnProbe(0)
                    'reprobing
                    objMotion.Probe()
                Else
                    objMotion.UnloadBar()
                    objMotion.LoadBar()
                    objMotion.MoveToSlider()
                    objMotion.Probe()
                End If
                QST.QuasiParameters.ConnectDevice(1)
            Catch ex As Exception
                ExceptionHandler("Driver:RetestSlider", ex, ErrModID)
            End Try
        End If
    End Sub

    Public Sub GetDeviceMaps(ByRef mp() As String) Implements Quasi97.iHOption.GetDeviceMaps

        ' Two slots: "RestoreMap", which the CurrentDeviceMap setter accepts, and "dummy", which
        ' it rejects.
        ReDim mp(1)
        mp(0) = "RestoreMap"
        mp(1) = "dummy"

    End Sub

    Public Sub ConnectHead(ByRef doConnect As Byte) Implements Quasi97.iHOption.ConnectHead
    End Sub

    ''' <summary>
    ''' Private interface method that delegates to the public CurrentHeadInitiate.
    ''' </summary>
    Private Sub iHOption_CurrentHeadInitiate(ByRef hdnum As Short) Implements Quasi97.iHOption.CurrentHeadInitiate
        CurrentHeadInitiate(hdnum)
    End Sub

    Public Sub CurrentHeadTerminate(ByVal hdNum As Short) Implements Quasi97.iHOption.CurrentHeadTerminate
    End Sub

    Public Sub GetChannels(ByRef Channels() As Short) Implements Quasi97.iHOption.GetChannels
    End Sub

    Public Overloads Function GetNewProperties2(ByRef propDetails(,) As String) As Object Implements Quasi97.iHOption.GetNewProperties2

        ' No extra properties are offered, so the host receives Nothing.
        Return Nothing

    End Function

	Public Sub SetChannels(ByRef Channels() As Short) Implements Quasi97.iHOption.SetChannels
	End Sub

	Public Sub SetupOpenClose(ByVal DoOpen As Boolean) Implements Quasi97.iHOption.SetupOpenClose
		'The Barcont code will be setup in compliance with the
		'Quasi97 2.03 changes - 11/98
	End Sub


	Public Sub StartStop(ByRef doStart As Boolean) Implements Quasi97.iHOption.StartStop
		'The Barcont code will be setup in compliance with the
		'Quasi97 2.03 changes - 11/98
	End Sub


	Public ReadOnly Property UserControl() As String Implements Quasi97.iHOption.UserControl
		Get
			' No user control is offered, so an empty name is returned.
			Return ""
		End Get
    End Property

    Public Property ModuleInterfaceclass() As String Implements Quasi97.iHOption.ModuleInterfaceclass
        Get
            ' Returns whatever the host last assigned, or "" if nothing was assigned.
            Return _ModuleInterfaceclass
        End Get
        Set(ByVal value As String)
            _ModuleInterfaceclass = value
        End Set
    End Property

#End Region

End Class
