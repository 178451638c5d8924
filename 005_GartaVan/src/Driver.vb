' Adapts the slider-handling hardware to the host test application: it implements the host's
' option interface, brings up motion, vacuum, trays and video, and reacts to host test events.
' Host calls arrive in a fixed order: Initialize3 stores the host object and runs
' HardwareInitialize, then OpenSetupFileTerminate loads per-setup slider settings, and test, grade
' and head events follow during production. Most handlers return at once while the shared
' IgnoreQSTEvents flag is set. Module-level objects (objMotion, objCont, objTester, objSliderType,
' objVideo) are created during initialization and shared by every handler. Terminate saves state,
' switches outputs off and releases them.
Imports System.IO

Public Class Driver
    Implements Quasi97.iHOption

#Region "Interface Requirements"
    Private Const ErrModID As String = "Driver: "

    ''' <summary>
    ''' Bit flags the host reads from Status; values can be combined with Or.
    ''' </summary>
    Enum HDWOptStat As Short
        Missing = 1
        DeadUnrec = 2
        Suspended = 4
        SkipCheckHealth = 8
        AppBusy = 16
    End Enum

    WriteOnly Property NetHostCallBack As Object Implements Quasi97.iHOption.NetHostCallBack
        Set(value As Object)
        End Set
    End Property

    Public ReadOnly Property ID As String Implements Quasi97.iHOption.ID
        Get
            Return "GartaVan.Driver"
        End Get
    End Property

    Public ReadOnly Property AutomationEvents As clsMotion
        Get
            Return objMotion
        End Get
    End Property

    Public ReadOnly Property SliderParams As clsSlider
        Get
            Return objSliderType
        End Get
    End Property

    Public ReadOnly Property TesterParams As clsTester
        Get
            Return objTester
        End Get
    End Property

    Public ReadOnly Property TrayParams As clsTray
        Get
            Return TrayTypes(0)
        End Get
    End Property

    ''' <summary>
    ''' Builds the health word from flags, for example no low-level driver and no controller gives 1
    ''' Or 2 = 3; when GSuspendAll is set the result is plain Suspended (4), replacing any other
    ''' bits.
    ''' </summary>
    ReadOnly Property Status As Short Implements Quasi97.iHOption.Status
        Get
            Status = 0
            If llDriver Is Nothing Then Status = Status Or HDWOptStat.Missing
            If objCont Is Nothing OrElse Not objCont.Present Then Status = Status Or HDWOptStat.DeadUnrec
            If GSuspendAll Then Status = HDWOptStat.Suspended
        End Get
    End Property

    ''' <summary>
    ''' Hands the host a two-entry device list, an empty first entry followed by "Main".
    ''' </summary>
    Public Sub DetectAllNew(ByRef DevAr() As String) Implements Quasi97.iHOption.DetectAllNew
        Try
            DevAr = New String() {"", "Main"}

        Catch ex As Exception
            ExceptionHandler("DetectAll", ex, ErrModID)
        End Try
    End Sub

    Public Sub NotifyOptionsUpdated() Implements Quasi97.iHOption.NotifyOptionsUpdated
        'DO NOT DELETE
    End Sub

    ''' <summary>
    ''' When bit 16 of the low-level driver's LastStatus is set it returns 0 at once without
    ''' touching the vacuum; otherwise it reads vacuum feedback and pushes it to both forms.
    ''' </summary>
    Public Function CheckHealth(ByRef usrdescr As String, PartLoadedState As Byte) As Short Implements Quasi97.iHOption.CheckHealth
        If (llDriver.LastStatus And 16) <> 0 Then
            CheckHealth = 0
            Exit Function
        End If
        Dim RetVal As Short
        RetVal = objCont.BkBoard.VacuumSense(-1, False)
        ' The diagnostics form may never have been shown or may have been closed, so it is updated
        ' only while it exists and is not disposed; it also mirrors GSuspendAll into its abort
        ' checkbox.
        If gfMain IsNot Nothing AndAlso Not gfMain.IsDisposed Then
            gfMain.RefreshVacFeedback(RetVal)
            gfMain.chkGlobalAbort.Checked = GSuspendAll
        End If
        gfOperator.RefreshVacFeedback(RetVal)
    End Function

    ''' <summary>
    ''' Recovery runs only while everything is suspended; otherwise the function returns its default
    ''' of 0.
    ''' </summary>
    Public Function Recover(ByRef usrdescr As String) As Short Implements Quasi97.iHOption.Recover
        If GSuspendAll Then
            Recover = objMotion.RecoverFromDriverFault()
        End If
    End Function

    Public Sub ShowUserMenu() Implements Quasi97.iHOption.ShowUserMenu
        GShowForm(gfOperator)
    End Sub

    Public Sub ShowDiagnostics() Implements Quasi97.iHOption.ShowDiagnostics
        GShowForm(gfMain)
    End Sub

    ''' <summary>
    ''' Late-bound listeners that receive progress text; each must expose settable Message and
    ''' Progress members.
    ''' </summary>
    Dim Notifiers As New List(Of Object)

    ''' <summary>
    ''' Duplicate registrations are ignored, so a listener is updated once per call however often it
    ''' is added.
    ''' </summary>
    Public Sub AddNotifier(ByRef notobj As Object) Implements Quasi97.iHOption.AddNotifier
        If Not Notifiers.Contains(notobj) Then Notifiers.Add(notobj)
    End Sub

    Public Sub RemoveNotifier(ByRef notobj As Object) Implements Quasi97.iHOption.RemoveNotifier
        If Notifiers.Contains(notobj) Then Notifiers.Remove(notobj)
    End Sub

    ''' <summary>
    ''' The Try wraps the whole loop, so an exception thrown by one listener also skips every
    ''' listener after it.
    ''' </summary>
    Public Sub UpdateUserFeedback(lastUserFeeback As String, prg As Single)
        Try
            For Each nt As Object In Notifiers
                nt.Message = lastUserFeeback
                nt.Progress = prg
            Next
        Catch ex As Exception
            ExceptionHandler("UpdateUserFeedback", ex, ErrModID)
        End Try

    End Sub ' UpdateUserFeedback

#End Region

    ''' <summary>
    ''' ctr counts completed stages (1 to 4) and is appended to the error text, so a failure report
    ''' shows how far initialization got.
    ''' </summary>
    Public Sub HardwareInitialize()
        Dim i As Short
        Dim j As Short
        Dim LLHand As Object
        Dim ctr As Short
        Dim videoModel As Object

        Try
            gfOpFinished = True
            gfMainFinished = True

            UpdateUserFeedback("Initializing Hardware", 0)
            Application.DoEvents()
            ctr += 1 '1

            ' Looks up the low-level driver option registered under the host by name; without it
            ' the method still loads settings and video, but objCont stays Nothing and all
            ' controller steps below are skipped.
            llDriver = CType(QST.HOptionManager.GetPointerByNameNET("CalveLor.Driver", "Slider"), Quasi97.clsHardwareOption)
            If llDriver Is Nothing Then
                UpdateUserFeedback("CalveLor.Driver Slider instance is missing", 0)
            Else
                If llDriver.GetHandle IsNot Nothing Then
                    LLHand = llDriver.GetHandle
                    LLHand.AddNotifier(GStat)

                    UpdateUserFeedback("Connecting to Motion Controller", 0)
                    ctr += 1 '2
                    hdw = LLHand.DigIO
                    objCont = LLHand.Motion
                    ctr += 1 '3
                    AdaptHDWEEPROM()

                    ' Encoder checking stays off (0) during startup and is set to 30 only after
                    ' homing further down.
                    objCont.EnableEncoderCheck = 0
                    GlobalMeasUnits = CType(objCont.MeasUnits, Short)
                    objCont.BkBoard.LowPowerMode(0) = False
                    System.Threading.Thread.Sleep(200)
                End If
                LLHand = Nothing
            End If


            UpdateUserFeedback("Loading Settings", 0)
            Application.DoEvents()

            objTester = New clsTester
            objTray = New clsTray

            UpdateUserFeedback("Initializing Video", 0)
            Application.DoEvents()

            ' The first tray object is added before the loop, so for TotalTrayTypes = 3 the loop
            ' calls AddTrayType twice; with 1 or fewer it adds none. RedimTrays then runs on the
            ' complete list.
            TrayTypes.Add(objTray)
            objSliderType = New clsSlider
            objTray.OpenTray()

            j = objTray.TotalTrayTypes
            For i = 2 To j
                AddTrayType()

            Next

            RedimTrays()
            OpenBarSetup(objTester.BarSetup)

            videoModel = Nothing
            ' Video model lookup has its own Try, so a missing alignment-video option leaves
            ' videoModel as Nothing and initialization continues.
            Try
                videoModel = QST.HOptionManager.GetPointerByFunctionNET("AlignVideo")
            Catch
                videoModel = Nothing
            End Try


            objVideo.InitializeNew(videoModel)


            objTester.CheckLicenses(objVideo.VideoLicenses) 'video.dll must be initialized before calling CheckLicense

            objMotion = New clsMotion
            ' After an abnormal last run with a controller present, each vacuum position is probed
            ' to find parts still held; CurrentState gets bit 1 for the arm, 2 for slot 0 and 4
            ' for slot 1, so parts on the arm and slot 1 give 5.
            If Not objTester.LastRunExitNormal And Not (objCont Is Nothing) Then
                objMotion.ArmVacuum(False) = clsMotion.ArmVacuumEnum.ontray
                ' Waits the configured sense delay after switching arm vacuum, before reading the
                ' sensor.
                System.Threading.Thread.Sleep(objTester.VacuumSenseDelay)
                If objCont.BkBoard.VacuumSense(8, True) <> 0 Then
                    objMotion.CurrentState = objMotion.CurrentState Or 1
                    objMotion.CurrentSlider = New clsSliderDescription
                Else
                    ' No part detected on the arm, so its vacuum is changed to stopblow.
                    objMotion.ArmVacuum(False) = clsMotion.ArmVacuumEnum.stopblow
                End If

                objCont.BkBoard.MultipleVacuum(7) = 1
                GTimer.Wait(CSng(objTester.VacuumSenseDelay))
                If objCont.BkBoard.VacuumSense(6, False) <> 0 Then
                    objMotion(0) = New clsSliderDescription
                    objMotion.CurrentState = objMotion.CurrentState Or 2
                Else
                    ' Vacuum on a position that holds nothing is switched back off, leaving vacuum
                    ' only where a part was found.
                    objCont.BkBoard.MultipleVacuum(7) = 0
                End If

                objCont.BkBoard.MultipleVacuum(6) = 1
                GTimer.Wait(CSng(objTester.VacuumSenseDelay))
                If objCont.BkBoard.VacuumSense(7, False) <> 0 Then
                    objMotion(1) = New clsSliderDescription
                    objMotion.CurrentState = objMotion.CurrentState Or 4
                Else
                    objCont.BkBoard.MultipleVacuum(6) = 0
                End If
            End If

            ctr += 1 '4
            If Not (objCont Is Nothing) Then

                Dim safetyStatus As Short = objCont.BkBoard.CheckSafetyStatus()
                Application.DoEvents()
                ' Homing is attempted only when the safety check returns 0.
                If safetyStatus = 0 Then
                    UpdateUserFeedback("Finding Home", 0)
                    ' And binds tighter than Or here, so the condition is (marker file exists And
                    ' feature bit 2 clear) Or AlignmentMode; in that case the user is asked before
                    ' homing, otherwise homing runs with True and no prompt.
                    If File.Exists("c:\BlazerDg.txt") And ((objCont.Features And 2) = 0) Or objCont.AlignmentMode Then

                        If objCont.Present Then

                            If GUserMSGBox("FindHomes?", MsgBoxStyle.YesNo, "AlveTec") = MsgBoxResult.Yes Then
                                FindHomeOverRide(False)
                            End If
                        End If
                    Else
                        FindHomeOverRide(True)
                    End If
                End If
                objCont.EnableEncoderCheck = 30
                ' The same condition forces AlignmentMode on, so later code sees alignment mode
                ' whenever the prompted homing path was taken.
                If File.Exists("c:\BlazerDg.txt") And ((objCont.Features And 2) = 0) Or objCont.AlignmentMode Then
                    objCont.AlignmentMode = True
                End If

            End If

            objSliderType.InitSNUtility()

            ' Loads the vision model and search region after video was initialized above, using
            ' values from the tester settings loaded earlier.
            objVideo.LoadModel(objTester.VisionModelFile)
            objVideo.FindShiftSearchRegion(objTester.VisionROIX1, objTester.VisionROIY1, objTester.VisionROIX2, objTester.VisionROIY2)

        Catch ex As Exception
            ExceptionHandler("HardwareInitialize " & ctr, ex, ErrModID)
        End Try

    End Sub ' HardwareInitialize

#Region "Quasi 97 Module Required Events"

    ''' <summary>
    ''' Order matters: QST must be set before initModMainVars and HardwareInitialize, since later
    ''' steps call into the host through it.
    ''' </summary>
    Sub Initialize3(str_Renamed As String, ByRef q As Object) Implements Quasi97.iHOption.Initialize3
        Try
            QST = CType(q, Quasi97.Application)
            initModMainVars()

            GetAppDataPath()
            HardwareInitialize()
            Dim version() As String = QST.AppVersion.Split("."c)
            ' Major and minor are combined as major*100+minor and compared with 720: "7.20" gives
            ' 720 and passes, "7.19" gives 719 and stops. This check runs after HardwareInitialize
            ' has already completed.
            If (Single.Parse(version(0)) * 100 + Single.Parse(version(1))) < 720 Then
                GUserMSGBox("Quasi97 version 7.16.0 or later is required. AlveTec will now stop", MsgBoxStyle.OkOnly, "AlveTec")
                QST = Nothing
                Exit Sub
            End If
            ' AllowClose is False while the operator form is in use; Terminate sets it True before
            ' closing the form.
            gfOperator = New frmOperator()
            gfOperator.AllowClose = False

            gfOperator.UpdateTabs()
            objTester.WriteLastRunStatus(True)
        Catch ex As Exception
            ExceptionHandler("Initialize", ex, ErrModID)
        End Try
    End Sub

    Sub FillOutPartIDTerminate(ByRef HeadNum As Short, ByRef partid As String) Implements Quasi97.iHOption.FillOutPartIDTerminate
        If IgnoreQSTEvents Then Exit Sub

    End Sub

    ''' <summary>
    ''' Flips bias polarity per slider type: with SliderType 1 and UpHdBiasDir 1, a request of 2.5
    ''' becomes -2.5. Other slider types pass unchanged.
    ''' </summary>
    Sub SetBiasInitiate(ByRef chan As Short, ByRef Bias As Single) Implements Quasi97.iHOption.SetBiasInitiate
        If IgnoreQSTEvents Then Exit Sub
        Select Case objMotion.SliderType
            Case 0
                If objSliderType.DownHdBiasDir = 1 Then
                    Bias = -1 * Bias
                End If
            Case 1
                If objSliderType.UpHdBiasDir = 1 Then
                    Bias = -1 * Bias
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Applies the same sign rule as SetBiasInitiate to read-back values, so the host sees bias in
    ''' its own polarity on both set and get.
    ''' </summary>
    Sub GetBiasTerminate(ByRef chan As Short, ByRef Bias As Single) Implements Quasi97.iHOption.GetBiasTerminate
        If IgnoreQSTEvents Then Exit Sub
        Select Case objMotion.SliderType
            Case 0
                If objSliderType.DownHdBiasDir = 1 Then
                    Bias = -1 * Bias
                End If
            Case 1
                If objSliderType.UpHdBiasDir = 1 Then
                    Bias = -1 * Bias
                End If
        End Select
    End Sub

    Sub DisplayResultsInitiate(ByRef FuncPTR As Object) Implements Quasi97.iHOption.DisplayResultsInitiate

    End Sub

    Sub FailureThresholdFlag(ByRef state As Short) Implements Quasi97.iHOption.FailureThresholdFlag
        If IgnoreQSTEvents Then Exit Sub

    End Sub

    Sub ProductionFormKeyDown(KeyCode As Short, Shift As Short) Implements Quasi97.iHOption.ProductionFormKeyDown
        If IgnoreQSTEvents Then Exit Sub

        ' Turns the host's key code and shift mask into a Windows Forms Keys value by moving the
        ' mask into the modifier bits: KeyCode 65 with Shift 2 gives 65 Or 131072, which is
        ' Keys.Control Or Keys.A.
        ProcessAccelerator(gfOperator, CType(KeyCode Or (CLng(Shift) << 16), Keys))
    End Sub

    Sub ValidateHeadNew(ByRef state As Short, ByRef Res As Single) Implements Quasi97.iHOption.ValidateHeadNew
        If IgnoreQSTEvents Then Exit Sub

        objMotion.ValidateHead(state, Res)
    End Sub

    Sub ProductionTestEvents_RunTestInitiate() Implements Quasi97.iHOption.ProductionTestEvents_RunTestInitiate
        ' Only tests started by the motion sequence (Startinprogress) are tracked; tests started
        ' elsewhere leave ProductionTestStarted untouched.
        If IgnoreQSTEvents Or Not objMotion.Startinprogress Then Exit Sub

        objMotion.ProductionTestStarted = True
    End Sub

    Sub ProductionTestEvents_RunTestTerminate() Implements Quasi97.iHOption.ProductionTestEvents_RunTestTerminate
        If IgnoreQSTEvents Or Not objMotion.Startinprogress Then Exit Sub

        ' At security level 0 with fewer than 3 pockets, the device is disconnected and the last
        ' pocket's motion stopped: 1 pocket stops index 0, 2 pockets stop index 1, and 0 pockets
        ' only disconnect.
        If QST.QuasiParameters.SecurityLevel = 0 And objTester.PocketsAvailable < 3 Then
            QST.QuasiParameters.ConnectDevice(0)
            If objTester.PocketsAvailable = 1 Then
                objMotion.StopMotion(0)
            ElseIf objTester.PocketsAvailable = 2 Then
                objMotion.StopMotion(1)
            End If
        End If
        objMotion.ProductionTestStarted = False
    End Sub

    Sub AbortTestInitiate(ByRef aborted As Boolean) Implements Quasi97.iHOption.AbortTestInitiate
        If AbortNotNeeded Or IgnoreQSTEvents Or Not aborted Then Exit Sub

    End Sub

    Sub CloseLogFileInitiate(ByRef Filename As String, ByRef Abort As Boolean) Implements Quasi97.iHOption.CloseLogFileInitiate
        If IgnoreQSTEvents Then Exit Sub

    End Sub

    Sub LogResultsInitiate(ByRef Abort As Boolean) Implements Quasi97.iHOption.LogResultsInitiate
        'DO NOT DELETE
    End Sub

    Sub CurrentHeadInitiate(ByRef hd As Short) Implements Quasi97.iHOption.CurrentHeadInitiate
        If IgnoreQSTEvents Then Exit Sub
        objMotion.QuasiEvents_CurrentHeadInitiate(hd)
    End Sub

    Sub LoginInitiate() Implements Quasi97.iHOption.LoginInitiate

    End Sub

    ''' <summary>
    ''' NewTestInfo is created outside the Try so it exists before the early return and any
    ''' exception.
    ''' </summary>
    Sub OpenSetupFileTerminate(ByRef Filename As String, ByRef DB As Object) Implements Quasi97.iHOption.OpenSetupFileTerminate
        Dim NewTestInfo As New clsInfoTest

        Try
            ' AbortNotNeeded is set only after this guard, so it stays unchanged while host events
            ' are ignored.
            If IgnoreQSTEvents Then Exit Sub

            AbortNotNeeded = True

            Dim dlgsetup As New DlgOpenSetup
            ' The setup dialog is modal over the host's root form; the font, constraints and SN
            ' utility below are refreshed only after it closes.
            dlgsetup.ShowDialog(QST.GetMainModNew.RootForm)

            objVideo.LoadFont(objSliderType.SNFont)
            objSliderType.RefreshConstraints()

            objSliderType.InitSNUtility()

            ' The test is added to the host's keyed collection only if its ID is absent, so
            ' reopening setups never adds a duplicate, but Initialize still runs each time.
            If Not QST.StaticTests.ColnonPreampTests.Contains(NewTestInfo.ID) Then QST.StaticTests.ColnonPreampTests.AddKeyed(NewTestInfo, NewTestInfo.ID)
            NewTestInfo.Initialize(QST.StaticTests)

            ' *********** DO NOT DELETE !!!! *************************
            FrontEndBoard = QST.Barx2G3Parameters


            RegisterPinReverse(objSliderType.PinReverse)

            ' Forces a two-head configuration with head 0 current, then restores the tray map and
            ' registers the OCR monitor for the new setup.
            QST.SystemParameters.NumberOfHeads = 2
            QST.OptionsParameters.hdSelect(0, 1) = True
            QST.QuasiParameters.CurrentHead = 0
            RestoreTrayMap()
            RegisterMonitors(True)
        Catch ex As Exception
            ExceptionHandler("Driver:OpensetupFileTerminate", ex, ErrModID)
        End Try

    End Sub

    Sub OpenLogFileTerminate(ByRef Filename As String) Implements Quasi97.iHOption.OpenLogFileTerminate
        If IgnoreQSTEvents Then Exit Sub
    End Sub

    Sub OpenTextLogFileInitiate(ByRef Filename As String, ByRef Abort As Boolean) Implements Quasi97.iHOption.OpenTextLogFileInitiate

        If IgnoreQSTEvents Then Exit Sub
    End Sub

    Sub StartStopDeviceInitiate(ByRef state As Boolean) Implements Quasi97.iHOption.StartStopDeviceInitiate
        If IgnoreQSTEvents Then Exit Sub
        objMotion.QuasiEvents_StartStopDeviceInitiate(state)

    End Sub

    Sub StartStopDeviceTerminate(ByRef state As Boolean) Implements Quasi97.iHOption.StartStopDeviceTerminate
        If IgnoreQSTEvents Then Exit Sub
        objMotion.QuasiEvents_StartStopDeviceTerminate(state)
    End Sub

    ''' <summary>
    ''' Looks up the slider description for the current MR channel; when none is held there the
    ''' grade is not recorded.
    ''' </summary>
    Sub GradeHeadTerminate(ByRef GradeHead As String) Implements Quasi97.iHOption.GradeHeadTerminate
        Dim federr As clsSliderDescription

        If IgnoreQSTEvents Then Exit Sub

        federr = objMotion(QST.SystemParameters.MRChannel)
        If federr IsNot Nothing Then
            federr.TestOutCome = GradeHead

            ' The text grade is turned into a numeric purpose that picks the slider's new tray
            ' position, which fills DestTray and DestRC used in the comment below.
            federr.TestOutComeNumeric = GetGradePurposeNumber(GradeHead)
            Trays(federr.Tray).SetSliderNewPosition(federr.TestOutComeNumeric, federr)
            ' The comment holds six semicolon-separated fields: source tray name, source X, source
            ' Y, destination tray name, destination X, destination Y.
            QST.SystemParameters.Comments = GetOneTray(federr.Tray).name & ";" & federr.RC.X.ToString & ";" & federr.RC.Y.ToString & ";" & GetOneTray(federr.DestTray).name & ";" & federr.DestRC.X.ToString & ";" & federr.DestRC.Y.ToString

        End If
    End Sub


    Sub ShowDeviceSetupMenu() Implements Quasi97.iHOption.ShowDeviceSetupMenu
        Try
            If IgnoreQSTEvents Then Exit Sub
            ' Security level 0 opens operator page 0, level 1 opens page 2, and any other level
            ' does nothing.
            Select Case QST.QuasiParameters.SecurityLevel
                Case 0
                    gfOperator.ToggleForm(True, 0)
                Case 1
                    gfOperator.ToggleForm(True, 2)
            End Select
        Catch ex As Exception
            ExceptionHandler("ShowDeviceSetupMenu", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' This gets called once when exiting the program and possibly more often to later.
    ''' </summary>
    Sub Terminate() Implements Quasi97.iHOption.Terminate
        Dim i As Short


        ' Defaults are stored and last-run status written only when motion exists; True is written
        ' when parts are still held (CurrentState > 0) or the controller is absent, False
        ' otherwise.
        If objMotion IsNot Nothing Then
            objMotion.StoreDefaults()
            If Not (objTester Is Nothing) And Not (objCont Is Nothing) Then
                If (objMotion.CurrentState > 0) Or Not objCont.Present Then
                    objTester.WriteLastRunStatus(True)
                Else
                    objTester.WriteLastRunStatus(False)
                End If
                objTester.SaveProbeCardCounts()
            End If
        End If

        If Not objCont Is Nothing Then
            For i = 2 To 11
                objCont.SetLEDIntensity(CType(CByte(i), CalveLor.clsInterconnect.LEDEnum), 0)
            Next i
        End If

        ' Video shuts down before the notifier is removed and the monitor unregistered, and the
        ' operator form closes before the controller's pressure and vacuum are switched off.
        objVideo.Terminate()

        If Not (llDriver Is Nothing) Then
            llDriver.GetHandle.RemoveNotifier(GStat)
        End If

        If QST IsNot Nothing Then RegisterMonitors(False)
        If gfOperator IsNot Nothing Then
            gfOperator.AllowClose = True
            gfOperator.Close()
        End If

        If Not objCont Is Nothing Then
            For i = 2 To 7
                objCont.SetLEDIntensity(CType(CByte(i), CalveLor.clsInterconnect.LEDEnum), 0)
            Next i
        End If

        If Not objCont Is Nothing Then
            objCont.MainPressureActivated = False
            objCont.BkBoard.MultipleVacuum(8) = 0
            objCont.BkBoard.MultipleVacuum(12) = 0
        End If
        ' References are cleared after all hardware outputs are off, so nothing above runs against
        ' a released controller.
        hdw = Nothing
        objCont = Nothing
        llDriver = Nothing

        ExitApp()
    End Sub

    ''' <summary>
    ''' Registration needs a test sequencer; without one the monitor is neither added nor removed.
    ''' </summary>
    Private Sub RegisterMonitors(ByRef doRegister As Boolean)
        If QST.TestSequencer IsNot Nothing Then
            ' Passes Me under the label "OCR Score", the same label CheckMonitor answers for.
            QST.TestSequencer.RegisterProductionMonitor(doRegister, "OCR Score", 6, Me, "AlveTec")
        End If
    End Sub

    ''' <summary>
    ''' Returns the last OCR score with two decimals, for example 87.456 gives "87.46"; any other
    ''' monitor name yields an empty string.
    ''' </summary>
    Public Function CheckMonitor(monName As String) As String
        Select Case monName
            Case "OCR Score"
                CheckMonitor = objMotion.LastOCRScore.ToString("F2")
            Case Else
                CheckMonitor = ""
        End Select
    End Function


#End Region

    Sub SingleTestGradeTestInitiate(ByRef TestObj As Object, ByRef RsltIDX As Short) Implements Quasi97.iHOption.SingleTestGradeTestInitiate
        Dim BarsStatus As Object
        ' Pin-reverse grading is off when PinReverse is 0, and only the "Transverse" test is
        ' examined.
        If IgnoreQSTEvents Or objSliderType.PinReverse = 0 Then Exit Sub
        If TestObj.TestID <> "Transverse" Then Exit Sub
        If TestObj.colResults.count = 0 Then Exit Sub 'Abort occurred most likely

        Try
            Dim theResult As String
            Dim resName As String
            Dim rcitm As Object
            Dim slope As String
            theResult = "0"


            rcitm = TestObj.colResults.Item(RsltIDX)
            Dim resNames As Collection = TestObj.colResultNames

            BarsStatus = rcitm
            resName = "Pin Reverse"

            ' The slope result name depends on amplitude units: units containing "Ohm" read the
            ' mOhm slope, all others the uV slope.
            If InStr(TestObj.testptr.ampunits.ToString, "Ohm") Then
                slope = CStr(BarsStatus.GetResult("Slope (mOhm/Oe)"))
            Else
                slope = CStr(BarsStatus.GetResult("Slope (uV/Oe)"))
            End If

            ' The result is "1" when the measured slope sign opposes the slider type's normal
            ' direction: NormalSlope 0 with slope -0.4 flags, NormalSlope 1 with slope 0.4 flags.
            ' An empty slope gives Val 0 and never flags.
            If objSliderType.NormalSlope(objMotion.SliderType) = 0 And Val(slope) < 0 Then
                theResult = "1"
            ElseIf objSliderType.NormalSlope(objMotion.SliderType) = 1 And Val(slope) > 0 Then
                theResult = "1"
            End If

            ' The result is added only when not already present, so an existing Pin Reverse value
            ' is kept.
            If BarsStatus.GetResult(resName) = "" Then
                BarsStatus.AddResult(resName, theResult, 1)
            End If


        Catch ex As Exception
            ExceptionHandler("AddPinReverseResult", ex, ErrModID)
        End Try
    End Sub

    Sub SingleTestGradeTestTerminate(ByRef TestObj As Object, ByRef RsltIDX As Short) Implements Quasi97.iHOption.SingleTestGradeTestTerminate

    End Sub

    Public Property ModuleInterfaceclass As String = "" Implements Quasi97.iHOption.ModuleInterfaceclass

    Sub ConnectHead(ByRef doConnect As Byte) Implements Quasi97.iHOption.ConnectHead

    End Sub

    Sub CurrentHeadTerminate(hdNum As Short) Implements Quasi97.iHOption.CurrentHeadTerminate

    End Sub

    ''' <summary>
    ''' The host reads this fixed interest value; it is constant for the module's lifetime.
    ''' </summary>
    Public ReadOnly Property EventInterests As Integer Implements Quasi97.iHOption.EventInterests
        Get
            Return 3
        End Get
    End Property

    Sub GetChannels(ByRef Channels() As Short) Implements Quasi97.iHOption.GetChannels

    End Sub

    Function GetNewProperties2(ByRef propDetails(,) As String) As Object Implements Quasi97.iHOption.GetNewProperties2
        Return Nothing
    End Function

    Sub SetChannels(ByRef Channels() As Short) Implements Quasi97.iHOption.SetChannels

    End Sub

    Sub SetupOpenClose(DoOpen As Boolean) Implements Quasi97.iHOption.SetupOpenClose

    End Sub

    Sub StartStop(ByRef doStart As Boolean) Implements Quasi97.iHOption.StartStop

    End Sub

    Public ReadOnly Property UserControl As String Implements Quasi97.iHOption.UserControl
        Get
            Return ""
        End Get
    End Property

End Class
