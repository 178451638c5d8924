' Drives a two-pocket slider handler that takes sliders from tray cells in a fixed order, picks
' each one up with a vacuum nozzle and can read its serial number by OCR. It then loads the slider
' into test pocket 0 or 1, probes it, and later unloads it and blows it off into a destination
' cell. Almost every method reads and updates CurrentState, a bit set defined by MOTIONSTATE: 1
' means a slider is on the nozzle, 2 and 4 mean the channel 0 and 1 pockets are loaded, and 8
' means probing. Together with CurrentSlider for the nozzle and a two-slot pocket array, this
' records where each slider is. A production run flows from the start handler through
' BuildSliderDB and RequestProductionSlider, and then the current-head handler alternates
' StartMotion and StopMotion per channel. Most motion calls return at once while the global
' GSuspendAll flag is set, and the manual sort modes reuse PickUp, the serial read and PutDown.
Option Explicit On

Imports CalveLor
Imports BarSN
Imports System.Drawing
Imports System.Windows.Forms
Imports Quasi97
Imports PreampBaseNET


Public Class clsMotion

#Region "Declarations"


    ''' <summary>
    ''' One entry parsed from a sort file by OpenSortFile. TrayNum, RowNum and ColNum are 1-based as
    ''' written in the file, and SortFileFunc subtracts 1 before using them. A TrayNum of 0 matches
    ''' any destination tray. A RowNum of -1 marks a line without row and column, and SortFileFunc
    ''' then picks the next open cell instead.
    ''' </summary>
    Public Structure SortListType
        Public partid As String
        Public TrayNum As Short
        Public RowNum As Short
        Public ColNum As Short
    End Structure

    ''' <summary>
    ''' Single-bit masks for a 16-bit register word, combined with Or to build a value. Addr is zero
    ''' and so adds no bit, and the &amp;H8000S member sets the sign bit of the Short.
    ''' </summary>
    Private Enum New2xBarReg0 As Short

        Addr = &H0S
        nPGND = &H8000S   'Not used
        nDAR = &H4000S   'Not used
        nDAL = &H2000S
        nWriteBiasCntl = &H400S
        EnableHead1 = &H200S
        EnableHead0 = &H100S
        nUp = &H80S
        Mode1bit = &H20S
        Mode0bit = &H40S
        LGAIN = &H10S
        MuxA2 = &H8S    'Not Used
        nAC1EN = &H4S
        nPOn = &H2S
    End Enum

    ''' <summary>
    ''' Three voice-coil levels with the same names as the interconnect enum the motion code passes
    ''' to the controller: 0, 1 and 2.
    ''' </summary>
    Public Enum VCOnEnum As Short
        VCOff = 0
        VCNeuteral = 1
        vchigh = 2
    End Enum

    ''' <summary>
    ''' QuasiEvents_CurrentHeadInitiate loads and swaps sliders only while this is True. The
    ''' constructor clears it, and so does every call of the start handler.
    ''' </summary>
    Public ProductionTestStarted As Boolean
    ''' <summary>
    ''' Counts consecutive pickups in which the nozzle sensor did not confirm the slider. It is
    ''' reset to 0 on a confirmed pickup and wraps at 16000. Once it passes a non-negative
    ''' ProductionVacuumThreshold, PickUp exhausts the slider list.
    ''' </summary>
    Public ProductionVacuumCounter As Short
    ''' <summary>
    ''' Ordered list of sliders for the current run, built by BuildSliderDB. Its upper bound is the
    ''' last valid index, and when nothing matched it keeps a single empty (Nothing) element.
    ''' </summary>
    Private SliderTestOrder() As clsSliderDescription
    ''' <summary>
    ''' RequestProductionSlider sets this to -1 on reset, so the first request returns element 0.
    ''' SlidersLeftTotest subtracts it from the array's upper bound.
    ''' </summary>
    Private RequestSliderCounter As Short ' number (0 based) of the last slider returned when test runs
    ''' <summary>
    ''' Entries of the loaded sort file. When SortUniqueIDs is set, SortFileFunc removes each entry
    ''' once it has been matched, so a part ID is used only once.
    ''' </summary>
    Public SortListCol As List(Of SortListType)

#End Region
    ''' <summary>
    ''' Prefix passed to ExceptionHandler so that logged errors show which module raised them.
    ''' </summary>
    Private Const ErrModID As String = "clsMotion: "

    Public ArmHiding As Boolean

    ''' <summary>
    ''' Scans the trays and fills SliderTestOrder with the occupied cells that pass the filters, in
    ''' each tray's picking order. A negative lTrayPurpose disables both the tray and the outcome
    ''' filter; otherwise a slider's TestOutComeNumeric must equal it. MarkedOnly keeps only marked
    ''' sliders. SingleSourceTray is 1-based, and 0 scans all trays. The method finishes by
    ''' resetting the request counter, so the next RequestProductionSlider call returns the first
    ''' entry.
    ''' </summary>
    Public Sub BuildSliderDB(Optional ByRef lTrayPurpose As Short = 1, Optional ByRef MarkedOnly As Boolean = False, Optional ByRef SingleSourceTray As Short = 0)
        Dim row As Short, col As Short, i As Short, j As Short,
                pos As Point,
                 NewTray As Boolean, firstTray As Short, LastTray As Short,
                p As clsSliderDescription
        ' Starts with room for 16001 entries (indexes 0 to 16000). The array is trimmed to the
        ' real count after the scan.
        ReDim SliderTestOrder(16000)
        ' A SingleSourceTray of 0 scans every tray. For example, 3 restricts the scan to tray
        ' index 2 only, because firstTray and LastTray are then both 2.
        If SingleSourceTray = 0 Then
            firstTray = 0
            LastTray = CShort(Trays.Count - 1)
        Else
            firstTray = CShort(SingleSourceTray - 1)
            LastTray = firstTray
        End If
        For i = firstTray To LastTray
            Dim CTray As clsTray
            CTray = Trays(i)
            ' The tray-level filter runs first. A negative purpose accepts every tray; otherwise
            ' the tray's own TrayPurpose answer decides whether its cells are scanned.
            If (lTrayPurpose < 0) Or CTray.TrayPurpose(i, -1) Then
                ' With Row as the most significant order, the outer loop walks rows and the column
                ' changes fastest. A 2x3 tray gives (0,0), (0,1), (0,2), (1,0) and so on. The
                ' point holds the row in X and the column in Y.
                If CTray.TestSeqMSB = clsTray.ePickLSB.Row Then
                    For row = 0 To CTray.Rows - 1
                        For col = 0 To CTray.Columns - 1
                            pos = New Point(row, col)
                            ' Empty cells return Nothing and are skipped. Only occupied cells
                            ' reach the outcome and marked filters.
                            If CTray.GetSliderState(i, pos) IsNot Nothing Then
                                p = CTray.GetSliderState(i, pos)
                                ' The outcome test and the marked test must both pass. When
                                ' MarkedOnly is False, the second test is always True.
                                If ((lTrayPurpose < 0) Or p.TestOutComeNumeric = lTrayPurpose) AndAlso ((MarkedOnly And p.Marked) Or Not MarkedOnly) Then
                                    ' The destination starts equal to the source, so a later
                                    ' PutDown returns the slider to its own cell unless sorting or
                                    ' outcome handling changes DestTray and DestRC.
                                    p.Tray = i
                                    p.DestTray = i
                                    p.RC = pos
                                    p.DestRC = pos
                                    SliderTestOrder(j) = p
                                    j = CShort(j + 1)
                                End If
                            End If
                        Next
                    Next
                Else
                    ' For any other picking order, the outer loop walks columns and the row
                    ' changes fastest: (0,0), (1,0), (2,0), then (0,1).
                    For col = 0 To CTray.Columns - 1
                        For row = 0 To CTray.Rows - 1
                            pos = New Point(row, col)
                            If CTray.GetSliderState(i, pos) IsNot Nothing Then
                                p = CTray.GetSliderState(i, pos)
                                If ((lTrayPurpose < 0) Or p.TestOutComeNumeric = lTrayPurpose) AndAlso ((MarkedOnly And p.Marked) Or Not MarkedOnly) Then
                                    p.Tray = i
                                    p.DestTray = i
                                    p.RC = pos
                                    p.DestRC = pos
                                    SliderTestOrder(j) = p
                                    j = CShort(j + 1)
                                End If
                            End If
                        Next
                    Next
                End If
            End If
        Next i
        ' With nothing found, the array keeps one Nothing slot. A reset followed by one request
        ' moves the counter to 0, so SlidersLeftTotest gives 0 - 0 = 0. With 5 matches the upper
        ' bound is 4 and the counter is -1, so 5 are reported left.
        If j = 0 Then
            ReDim Preserve SliderTestOrder(0)
            RequestProductionSlider(True)
            RequestProductionSlider()
        Else
            ReDim Preserve SliderTestOrder(j - 1)
            RequestProductionSlider(True)
        End If
    End Sub

    ''' <summary>
    ''' Default indexer over the two pocket slots: 0 is channel 0 and 1 is channel 1. Any other
    ''' index is outside the two-element backing array.
    ''' </summary>
    Default Public Property SliderOfPocket(ByVal index As Short) As clsSliderDescription
        Get
            Return lSliderOfPocket(index)
        End Get
        Set(ByVal MyValue As clsSliderDescription)
            lSliderOfPocket(index) = MyValue
        End Set
    End Property

    ''' <summary>
    ''' Every assignment raises MotionStateChanged, even when the value does not change. Code that
    ''' ORs in or masks out a single bit therefore notifies listeners each time.
    ''' </summary>
    Public Property CurrentState As Short
        Get
            Return lCurrentState
        End Get
        Set(ByVal Value As Short)
            lCurrentState = Value
            RaiseEvent MotionStateChanged(lCurrentState)
        End Set
    End Property

    Public Property SliderType As Byte
        Get
            Return _SliderType
        End Get
        Set(ByVal Value As Byte)
            _SliderType = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads or writes one valve through the back board's MultipleVacuum, indexed by the enum
    ''' value. The getter reports 0 without a controller. The setter silently does nothing while
    ''' suspended or without a controller, and raises PneumaticsChanged only after a write.
    ''' </summary>
    Public Property Valve(vacidx As USBValveDef) As Short
        Get
            Dim retval As Short
            If objCont Is Nothing Then
                retval = 0
            Else
                retval = objCont.BkBoard.MultipleVacuum(CShort(vacidx))
            End If
            Return retval
        End Get

        Set(ByVal Value As Short)
            Try
                If GSuspendAll Then Exit Property
                If objCont Is Nothing Then Exit Property
                objCont.BkBoard.MultipleVacuum(CShort(vacidx)) = Value
                RaiseEvent PneumaticsChanged()
            Catch ex As Exception
                ExceptionHandler("Let valve", ex, ErrModID)
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Holds a display text only; no hardware is touched.
    ''' </summary>
    Public Property DispStatus() As String
        Get
            DispStatus = lDispStatus
        End Get
        Set(ByVal MyValue As String)
            Try
                lDispStatus = MyValue
            Catch ex As Exception
                ExceptionHandler(ErrModID & "DispStatus", ex, ErrModID)
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Sets the nozzle vacuum to one of four states by driving two valves, and the choice of valves
    ''' depends on bit 0 of the controller's Features. The getter returns the last state commanded
    ''' here, not a sensor reading. IgnoreSenses only affects the ontray case, where it skips the
    ''' pocket check.
    ''' </summary>
    Public Property ArmVacuum(Optional ByVal IgnoreSenses As Boolean = False) As ArmVacuumEnum
        Get
            Return mvarVacuumState
        End Get
        Set(ByVal Value As ArmVacuumEnum)
            If GSuspendAll Then Exit Property
            If objCont Is Nothing Then Exit Property
            ' Before the nozzle vacuum switches on, CheckPockets confirms that every pocket marked
            ' loaded still senses its slider. It may show dialogs, so the suspend flag is tested
            ' again afterwards.
            If (Not (IgnoreSenses) And Value = ArmVacuumEnum.ontray) Then
                CheckPockets()
            End If
            If GSuspendAll Then Exit Property
            ' When Features bit 0 is set, Vac_nBlow and ConnectPressure form the pair. Otherwise
            ' MainVacuum and Vac_nBlow do, with different on and off patterns for each state.
            If (objCont.Features And 1) <> 0 Then
                Select Case Value
                    Case ArmVacuumEnum.ontray
                        Valve(USBValveDef.Vac_nBlow) = 1
                        Valve(USBValveDef.ConnectPressure) = 0
                    Case ArmVacuumEnum.OffPocket
                        Valve(USBValveDef.Vac_nBlow) = 0
                        ' For both release states the first valve closes, then the code waits
                        ' PutDownDelay, then the second valve changes. The two valves therefore
                        ' never switch at the same instant.
                        GTimer.Wait(CSng(objTester.PutDownDelay))
                        Valve(USBValveDef.ConnectPressure) = 1
                    Case ArmVacuumEnum.offtray
                        Valve(USBValveDef.Vac_nBlow) = 0
                        GTimer.Wait(CSng(objTester.PutDownDelay))
                        Valve(USBValveDef.ConnectPressure) = 1
                    Case ArmVacuumEnum.stopblow
                        Valve(USBValveDef.Vac_nBlow) = 0
                        Valve(USBValveDef.ConnectPressure) = 0

                End Select
            Else

                Select Case Value
                    Case ArmVacuumEnum.ontray
                        Valve(USBValveDef.MainVacuum) = 1
                        Valve(USBValveDef.Vac_nBlow) = 1
                    Case ArmVacuumEnum.OffPocket
                        Valve(USBValveDef.MainVacuum) = 0
                        GTimer.Wait(CSng(objTester.PutDownDelay))
                        Valve(USBValveDef.Vac_nBlow) = 0
                    Case ArmVacuumEnum.offtray
                        Valve(USBValveDef.MainVacuum) = 0
                        GTimer.Wait(CSng(objTester.PutDownDelay))
                        Valve(USBValveDef.Vac_nBlow) = 0
                    Case ArmVacuumEnum.stopblow
                        Valve(USBValveDef.MainVacuum) = 0
                        Valve(USBValveDef.Vac_nBlow) = 1
                End Select
            End If
            ' The state is stored only after the valves have been set. An early exit for suspend
            ' or a missing controller leaves the previous state recorded.
            mvarVacuumState = Value
            RaiseEvent PneumaticsChanged()
        End Set
    End Property

    ''' <summary>
    ''' Each position property below reads a controller field and writes it back by name through
    ''' objCont.Field. Most getters use objCont without a null check; WProbeLocation and
    ''' ProbeOverDrive return 0 when there is no controller.
    ''' </summary>
    Public Property OCRYPos() As Single
        Get
            Return objCont.EdgeRefYPos
        End Get
        Set(ByVal MyValue As Single)
            objCont.Field("EdgeRefYPos", MyValue)
        End Set
    End Property

    Public Property OCRZPos() As Single
        Get
            OCRZPos = objCont.EdgeRefZPos
        End Get
        Set(ByVal MyValue As Single)
            objCont.Field("EdgeRefZPos", MyValue)
        End Set
    End Property

    ''' <summary>
    ''' The pocket 1 Y reference is kept in the controller field YTrayLocation. LoadSlider,
    ''' UnloadSlider and BumpInTestPocket add half the slider height to it.
    ''' </summary>
    Public Property YPocket1Pos() As Single
        Get
            YPocket1Pos = objCont.YTrayLocation
        End Get
        Set(ByVal MyValue As Single)
            objCont.Field("YTrayLocation", MyValue)
        End Set
    End Property

    ''' <summary>
    ''' The pocket 0 Y reference is kept in the controller field BarHolderWidth. The pocket motions
    ''' subtract half the slider height from it.
    ''' </summary>
    Public Property YPocket0Pos() As Single
        Get
            YPocket0Pos = objCont.BarHolderWidth
        End Get
        Set(ByVal MyValue As Single)
            objCont.Field("BarHolderWidth", MyValue)
        End Set
    End Property

    ''' <summary>
    ''' The pocket Z reference is kept in the controller field OCRHeight. The slider height and
    ''' slider parameters are subtracted from it to reach the pocket depths.
    ''' </summary>
    Public Property ZPocketPos() As Single
        Get
            ZPocketPos = objCont.OCRHeight
        End Get
        Set(ByVal MyValue As Single)
            objCont.Field("OCRHeight", MyValue)
        End Set
    End Property

    ''' <summary>
    ''' The pocket W location is kept in the controller field ZPark. Pocket motions add half the
    ''' slider's X size to it.
    ''' </summary>
    Public Property WPocketLocation() As Single
        Get
            WPocketLocation = objCont.ZPark
        End Get
        Set(ByVal MyValue As Single)
            objCont.Field("ZPark", MyValue)
        End Set
    End Property

    ''' <summary>
    ''' The probe W location is kept in the controller field YPark. Probe and UnProbe add the
    ''' slider's X size and an overdrive or offset to it.
    ''' </summary>
    Public Property WProbeLocation() As Single
        Get
            If objCont Is Nothing Then
                WProbeLocation = 0
            Else
                WProbeLocation = objCont.YPark
            End If
        End Get
        Set(ByVal MyValue As Single)
            objCont.Field("YPark", MyValue)
        End Set
    End Property

    ''' <summary>
    ''' The probing overdrive is kept in the controller field ZHeight. It is used once subtracted,
    ''' for contact, and twice added, as the slow-motion boundary.
    ''' </summary>
    Public Property ProbeOverDrive() As Single
        Get
            If objCont Is Nothing Then
                ProbeOverDrive = 0
            Else
                ProbeOverDrive = objCont.ZHeight
            End If
        End Get
        Set(ByVal MyValue As Single)
            objCont.Field("ZHeight", MyValue)
        End Set
    End Property

    ''' <summary>
    ''' The tray table Z reference. Tray heights, slider height, overdrive and blow-off offsets are
    ''' subtracted from it for every tray descent.
    ''' </summary>
    Public Property TrayTableZPosition() As Single
        Get
            TrayTableZPosition = objCont.TrayBottomPos
        End Get
        Set(ByVal MyValue As Single)
            objCont.Field("TrayBottomPos", MyValue)
        End Set
    End Property

    ''' <summary>
    ''' The safe Z used between moves. Pocket work starts and ends here, while tray approaches use
    ''' MoveToVariableHoldHeight instead.
    ''' </summary>
    Private Property HoldingHeight() As Single
        Get
            Return objCont.HoldingHeight
        End Get
        Set(ByVal MyValue As Single)
            objCont.Field("HoldingHeight", MyValue)
        End Set
    End Property

    ''' <summary>
    ''' Axis numbers follow the controller: 1 is X, 2 is Y, 3 is Z and 4 is W, matching the
    ''' MoveToX/Y/Z/W helpers. Any other number returns 0.
    ''' </summary>
    Public ReadOnly Property CurrentPosition(ByVal axs As Short) As Single
        Get
            Select Case axs
                Case 1
                    CurrentPosition = objCont.CurrentPos(1)
                Case 2
                    CurrentPosition = objCont.CurrentPos(2)
                Case 3
                    CurrentPosition = objCont.CurrentPos(3)
                Case 4
                    CurrentPosition = objCont.CurrentPos(4)
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Brings the slider assigned to a channel into its test pocket. It returns True when that
    ''' pocket already held a slider or the load succeeded. It picks the slider from the tray,
    ''' optionally reads and checks its serial number, and then calls LoadSlider. An exception
    ''' returns the default False.
    ''' </summary>
    Public Function StartMotion(ByRef channel As Short) As Boolean

        Dim score As Double
        Dim MoveTO As Boolean
        Dim clk As New CStopWatchMM
        If GSuspendAll Then
            StartMotion = False
            Exit Function
        End If
        StartMotion = False
        Try
            ' A missing slider, or one with a negative row, means nothing is assigned to this
            ' channel, so there is nothing to load.
            If Me.SliderOfPocket(channel) Is Nothing Then
                StartMotion = False
                Exit Function
            End If
            If Me.SliderOfPocket(channel).RC.X < 0 Then
                StartMotion = False
                Exit Function
            End If
            'remove item from tray map
            With Trays(Me.SliderOfPocket(channel).Tray)
                .SetSliderState(Me.SliderOfPocket(channel).Tray, Me.SliderOfPocket(channel).RC, Nothing)
            End With
            ' Channel 0 uses state bit 2 and channel 1 uses bit 4. If the bit is already set, the
            ' pocket holds a slider and the method skips straight to MoveTO = True.
            If (((channel = 0) And ((CurrentState And &H2S) = 0)) Or ((channel = 1) And ((CurrentState And &H4S) = 0))) Then
                'if channel specific slider not loaded
                Dim loaded As Boolean = ((CurrentState And &H1S) > 0)
                Call UnProbe()
                ' Starts the W stage toward the pocket with IndependentMove, the same call
                ' PreparePockets uses when asked not to wait, so the pickup can proceed meanwhile.
                objCont.IndependentMove(4, WPocketLocation + objTester.SliderParams(8).Value)
                If Not loaded Then
                    Me.CurrentSlider = Me.SliderOfPocket(channel)
                    ' The channel number is passed as ForChannel, and in PickUp that decides the
                    ' sign of the Y pickup offset.
                    loaded = PickUp(channel, True, False) 'pickup the slider to test 
                End If

                If loaded Then
                    If objTester.OCREnable Then
                        ' The existing comment explains the move; ReadSN then stores the serial
                        ' and the OCR outcome on CurrentSlider because TestIsRunning is True.
                        MoveToSN() 'move off the slider to avoid the edge hangover
                        ReadSN(score, True)
                        Dim sn As String
                        sn = Me.CurrentSlider.SliderSerialNumber
                        ' An unreadable serial is given outcome 2, the purpose BuildSliderDB uses
                        ' for an OCR reject rerun. With sorting on, it is also assigned a new cell
                        ' for that purpose.
                        If Me.CurrentSlider.TestOutCome = "OCR STOP" Then
                            Me.CurrentSlider.TestOutComeNumeric = 2
                            If objTester.SliderSorting Then
                                Trays(Me.SliderOfPocket(channel).Tray).SetSliderNewPosition(2, Me.CurrentSlider)
                            End If
                            MoveTO = False
                        Else
                            ' The C++ code does the PARTS passing logic
                            Dim result As BarSN.clsBarSN.SNResult = objSliderType.ValidHead(sn)
                            ' The result of ValidHead decides whether to test. A failed part gets
                            ' outcome 3, and any result at or above PASSPART is skipped with
                            ' outcome (result - 2) + 4. For example, a result of 3 gives the text
                            ' "Part Passed 1" and the numeric outcome 5.
                            Select Case result
                                Case BarSN.clsBarSN.SNResult.PART_FAILED
                                    Me.CurrentSlider.TestOutCome = "Skipped - Part Failed"
                                    Me.CurrentSlider.TestOutComeNumeric = 3
                                    Trays(Me.SliderOfPocket(channel).Tray).SetSliderNewPosition(3, Me.CurrentSlider)
                                    ' Skipped sliders stay on the nozzle with MoveTO False. The
                                    ' caller's StopMotion then sees bit 1 and puts them down at
                                    ' their destination.
                                    MoveTO = False
                                Case Is >= Quasi97.clsSerialNum2xBar.SNResult.PASSPART
                                    Me.CurrentSlider.TestOutCome = "Skipped - Part Passed " & CStr(result - 2)
                                    Me.CurrentSlider.TestOutComeNumeric = CShort((result - 2) + 4)
                                    Trays(Me.SliderOfPocket(channel).Tray).SetSliderNewPosition(4, Me.CurrentSlider)
                                    MoveTO = False
                                Case Else
                                    MoveTO = LoadSlider(channel) 'move the slider into the test pocket
                            End Select
                        End If
                    Else
                        MoveTO = LoadSlider(channel) 'move the slider into the test pocket
                    End If 'If objTester.OCREnable Then
                Else
                    MoveTO = False
                End If
            Else
                MoveTO = True
            End If
            ' The status line shows tray, row and column 1-based. For example, tray index 0 at
            ' point (2,4) reads "1, 3, 5".
            If MoveTO Then gfOperator.OperatorStatus = Me.SliderOfPocket(channel).Tray + 1 & ", " & Me.SliderOfPocket(channel).RC.X + 1 & ", " & Me.SliderOfPocket(channel).RC.Y + 1 & " CH" & channel & " Load Complete"
            ' Refreshes the serial-number designators, so the test side sees the pocket's new
            ' slider or an empty entry.
            FillDesignators()

            Return MoveTO
        Catch ex As Exception
            ExceptionHandler("StartMotion", ex, ErrModID)
        End Try
    End Function


    ''' <summary>
    ''' Clears a channel after its test. If a slider is still on the nozzle (a load that failed or
    ''' was skipped), it is simply put down at its destination. Otherwise, when this channel's
    ''' pocket is loaded, the slider is unloaded, the other pocket is reprobed if it is still
    ''' loaded, and the slider is put down. A negative channel or an unassigned slot returns at
    ''' once.
    ''' </summary>
    Public Sub StopMotion(ByRef channel As Short)
        Try
            If GSuspendAll Then Exit Sub
            If channel < 0 Or Me.SliderOfPocket(channel) Is Nothing Then Exit Sub
            If Me.SliderOfPocket(channel).RC.X < 0 Then Exit Sub
            If ((CurrentState And &H1S) > 0) Then
                ' MoveToSlider with False travels to DestTray and DestRC rather than the source
                ' cell.
                Call MoveToSlider(Me.CurrentSlider, False)
                objSliderType.AddEndNotificationForRemoteSN()
                PutDown()
            ElseIf ((channel = 1) And ((CurrentState And &H4S) > 0)) Or ((channel = 0) And ((CurrentState And &H2) > 0)) Then
                ' Reports the source cell, the outcome and the destination cell, all 1-based,
                ' before the slider leaves the pocket.
                gfOperator.OperatorStatus = Me.SliderOfPocket(channel).Tray + 1 & ", " & Me.SliderOfPocket(channel).RC.X + 1 & ", " & Me.SliderOfPocket(channel).RC.Y + 1 & " Test Complete - " & Me.SliderOfPocket(channel).TestOutCome & " --> " & Me.SliderOfPocket(channel).DestTray + 1 & ", " & Me.SliderOfPocket(channel).DestRC.X + 1 & ", " & Me.SliderOfPocket(channel).DestRC.Y + 1

                Call UnProbe()
                Call UnloadSlider(channel)
                ' If either pocket bit is still set after the unload, the remaining slider is
                ' probed again without waiting, so its test can continue.
                If (CurrentState And &H4S) <> 0 Or (CurrentState And &H2S) <> 0 Then
                    Call Probe(True)
                End If
                If Me.CurrentSlider IsNot Nothing Then
                    Call MoveToSlider(Me.CurrentSlider, False)
                    objSliderType.AddEndNotificationForRemoteSN()
                    Call PutDown()
                End If
            End If
        Catch ex As Exception
            ExceptionHandler("StopMotion", ex, ErrModID)
        End Try

    End Sub

    ''' <summary>
    ''' Restores the machine after a driver fault. It returns 0 when a start or a form is busy, or
    ''' when recovery ran, and returns 1 when nothing was suspended or driver status bit value 4 is
    ''' still set. Recovery clears the suspend flag, pushes valves and coil settings back out,
    ''' resets the stages, homes, and then asks the operator about each slider recorded in the saved
    ''' state.
    ''' </summary>
    Public Function RecoverFromDriverFault() As Short
        RecoverFromDriverFault = 0
        Try
            If (Startinprogress) Or Not (gfOpFinished) Or Not (gfMainFinished) Then
                RecoverFromDriverFault = 0
                Exit Function
            End If

            If GSuspendAll And ((llDriver.LastStatus And 4) = 0) Then
                GSuspendAll = False
                'First save the states
                Dim lastq As Short
                ' The state is saved before homing, so the later prompts reflect where sliders
                ' were when the fault happened.
                lastq = objMotion.CurrentState
                ' Writing each valve with its own value re-sends the board's current setting and
                ' raises PneumaticsChanged. Reassigning ArmVacuum re-applies the last commanded
                ' nozzle state, and for ontray that also runs CheckPockets.
                objMotion.Valve(USBValveDef.Pocket0) = objMotion.Valve(USBValveDef.Pocket0)
                objMotion.Valve(USBValveDef.Pocket1) = objMotion.Valve(USBValveDef.Pocket1)
                objMotion.ArmVacuum() = objMotion.ArmVacuum()
                'enable_bypass
                objCont.BkBoard.EnableNozzleSensor(True)
                'At MainPressure put siliders - no pressure
                objCont.SetVoiceCoilCurrent(CalveLor.clsInterconnect.VCOnEnum.VCNeuteral, objTester.VoiceCoilPullPercent)
                objCont.SetVoiceCoilCurrent(CalveLor.clsInterconnect.VCOnEnum.vchigh, 100)
                objCont.IntrConnect.VoiceCoil = objCont.IntrConnect.VoiceCoil
                objTester.RefreshLEDIntensity()
                'Now shut off the current to the stages

                objCont.LowCurrent(0) = True
                ' Low current and low power mode are on only around the motor phase search and the
                ' stage shutdown, and both are switched back off right after.
                objCont.BkBoard.LowPowerMode(CShort(0)) = True

                objCont.SafeFindMotorPhase(1)
                objCont.ShutDownStages(False)
                objCont.LowCurrent(0) = False
                objCont.BkBoard.LowPowerMode(0) = False
                objCont.MainPressureActivated = True
                objTester.RefreshLEDIntensity()

                ' Homing overrides are requested unless the controller is in alignment mode.
                FindHomeOverRide(Not objCont.AlignmentMode)

                ' Each prompt corresponds to one MOTIONSTATE bit of the saved state. A yes either
                ' puts down the nozzle slider or unloads that channel's pocket and puts the slider
                ' down.
                If (lastq And MOTIONSTATE.LOADED) > 0 Then
                    If (gUserMSGBox("Do you want to put down the slider?", MsgBoxStyle.YesNo, "AlveTec") = MsgBoxResult.Yes) Then
                        objMotion.PutDown()
                    End If
                End If

                If (lastq And MOTIONSTATE.ch0loaded) > 0 Then
                    If (gUserMSGBox("Do you want to unload CH0?", MsgBoxStyle.YesNo, "AlveTec") = MsgBoxResult.Yes) Then
                        objMotion.UnloadSlider(0)
                        objMotion.PutDown()
                    End If
                End If

                If (lastq And MOTIONSTATE.ch1loaded) > 0 Then
                    If (gUserMSGBox("Do you want to unload CH1?", MsgBoxStyle.YesNo, "AlveTec") = MsgBoxResult.Yes) Then
                        objMotion.UnloadSlider(1)
                        objMotion.PutDown()
                    End If
                End If
            Else
                RecoverFromDriverFault = 1
            End If
            Return RecoverFromDriverFault

        Catch ex As Exception
            ExceptionHandler("RecoverFromDriverFault", ex, ErrModID)
        End Try
    End Function

    ''' <summary>
    ''' Sets the sort defaults, restores the slider type and sort settings from the tester,
    ''' subscribes to status events, and brings the pneumatics and voice coil to their starting
    ''' state. The two main pressure valves are written before the controller check, and the Valve
    ''' setter itself does nothing without a controller.
    ''' </summary>
    Public Sub New()
        Dim i As Short

        SliderType = 0
        Try


            ' New sort runs treat each sort-file part ID as usable once, removing matched entries.
            Me.SortUniqueIDs = True
            Me.ProductionTestStarted = False
            ReDim SliderTestOrder(16000)
            Call Me.RestoreDefaults()
            ' Assigning the WithEvents field hooks StatObj_StatusChanged to the test software's
            ' status object.
            If QST IsNot Nothing Then StatObj = QST.QstStatus
            SortSourceTray = 1
            SortDestTray = 1
            'ernable_main_pressure_to_make_sure_that_vacuum_has_clean air
            Me.Valve(USBValveDef.MainPressure) = 1
            Me.Valve(USBValveDef.MainPressureToVac) = 1
            If objCont Is Nothing Then Exit Sub
            ' The same Features bit 0 split as in ArmVacuum chooses the idle valve pattern for the
            ' nozzle.
            If (objCont.Features And 1) <> 0 Then
                Me.Valve(USBValveDef.ConnectPressure) = 0
                Me.Valve(USBValveDef.MainVacuum) = 1
                Me.Valve(USBValveDef.Vac_nBlow) = 0
            Else

                Me.Valve(USBValveDef.ConnectPressure) = 0
                Me.Valve(USBValveDef.MainVacuum) = 0
                Me.Valve(USBValveDef.Vac_nBlow) = 1


            End If
            objCont.BkBoard.EnableNozzleSensor(True)

            'At MainPressure put sliders - no pressure
            objCont.SetVoiceCoilCurrent(CalveLor.clsInterconnect.VCOnEnum.VCNeuteral, objTester.VoiceCoilPullPercent)
            objCont.SetVoiceCoilCurrent(CalveLor.clsInterconnect.VCOnEnum.vchigh, 100)
            objCont.IntrConnect.VoiceCoil = CalveLor.clsInterconnect.VCOnEnum.vchigh

            ' Waits 200 ms after the voice coil and valve setup before main pressure is flagged
            ' active.
            System.Threading.Thread.Sleep(200)
            objCont.MainPressureActivated = True
        Catch ex As Exception
            ExceptionHandler("New", ex, ErrModID)
        End Try
    End Sub


    ''' <summary>
    ''' Moves the nozzle slider into the pocket for chan and confirms it by vacuum sensing. The loop
    ''' makes two passes. On a failed first pass the slider is unloaded back onto the nozzle and
    ''' loaded again. On a failed second pass the operator is asked (with the hold sensor), or the
    ''' slider is returned to the tray. The pocket bit for chan is set in every path, so later
    ''' unloads see the slider.
    ''' </summary>
    Public Function LoadSlider(ByRef chan As Short) As Boolean
        Dim status As Short
        Dim i As Short
        Dim sensedSlider As Short
        Dim clk As CStopWatchMM = New CStopWatchMM()
        Dim mayhaveAslider As Boolean
        If GSuspendAll Then Return False
        LoadSlider = False
        Try
            objCont.IntrConnect.VoiceCoil = CalveLor.clsInterconnect.VCOnEnum.vchigh


            ' The other pocket is sensed before loading. If it sensed vacuum before and not
            ' afterwards, the load counts as failed, even when this pocket senses correctly.
            mayhaveAslider = PocketSense(CShort((chan + 1) Mod 2))
            While i < 2
                i = CShort(i + 1)
                ' Motion happens only while bit 1 shows a slider on the nozzle. On the second pass
                ' after a success this block is skipped and only the sensing runs again.
                If (CurrentState And &H1S) > 0 Then

                    MoveToZ(HoldingHeight)


                    objCont.IndependentMove(4, WPocketLocation + objSliderType.SliderSizeX / 2 + objTester.SliderParams(8).Value)

                    ' Channel 0 is approached from the lower Y side, subtracting from the pocket 0
                    ' reference. Channel 1 is approached from the higher side, adding to the
                    ' pocket 1 reference.
                    If chan = 0 Then
                        MoveToY(YPocket0Pos - objSliderType.SliderSizeY / 2 - objTester.SliderParams(7).Value)
                        MoveToW(WPocketLocation + objSliderType.SliderSizeX / 2 + objTester.SliderParams(8).Value)
                        CheckArmSense()
                        If GSuspendAll Then
                            Return False
                        End If
                        ' The sequence descends above the pocket with a clearance of slider
                        ' parameter 9, then enters in W and Y, nudges by parameters 11 and 10, and
                        ' finally sinks by parameter 12. With ZPocketPos 5000, a slider Z of 200
                        ' and parameter 9 at 100, the first Z is 4700; with parameter 12 at 30,
                        ' the final Z is 4830.
                        MoveToZ(ZPocketPos - objSliderType.SliderSizeZ - objTester.SliderParams(9).Value)  'move down in to the pocket
                        ' A positive sensed value from CheckCapSense only shows a warning. Motion
                        ' continues either way.
                        Call CheckCapSense(0, sensedSlider) ' just a sanity check
                        If sensedSlider > 0 Then gUserMSGBox("There is slider in the pocket already", MsgBoxStyle.SystemModal, "AlveTec")

                        MoveToW(WPocketLocation + objSliderType.SliderSizeX / 2) 'move into the pocket
                        MoveToY(YPocket0Pos - objSliderType.SliderSizeY / 2)
                        MoveToW(WPocketLocation + objSliderType.SliderSizeX / 2 - objTester.SliderParams(11).Value)  'move into the pocketw
                        MoveToY(YPocket0Pos - objSliderType.SliderSizeY / 2 + objTester.SliderParams(10).Value)  'move into the pocket
                        'Open the pocket
                        MoveToZ(ZPocketPos - objSliderType.SliderSizeZ + objTester.SliderParams(12).Value)  'move down TO THE BOTTOM OF THE POCKET
                        ' The pocket vacuum opens while the nozzle still holds the slider, before
                        ' the nozzle releases it.
                        Valve(USBValveDef.Pocket0) = 1
                        status = 2
                    Else
                        MoveToY(YPocket1Pos + objSliderType.SliderSizeY / 2 + objTester.SliderParams(7).Value)
                        MoveToW(WPocketLocation + objSliderType.SliderSizeX / 2 + objTester.SliderParams(8).Value)
                        CheckArmSense()

                        If GSuspendAll Then
                            Return False
                        End If
                        MoveToZ(ZPocketPos - objSliderType.SliderSizeZ - objTester.SliderParams(9).Value)  'move down in to the pocket
                        Call CheckCapSense(0, sensedSlider) ' just a sanity check
                        If sensedSlider > 0 Then gUserMSGBox("There is slider in the pocket already", MsgBoxStyle.SystemModal, "AlveTec")
                        MoveToW(WPocketLocation + objSliderType.SliderSizeX / 2) 'move into the pocket
                        MoveToY(YPocket1Pos + objSliderType.SliderSizeY / 2)
                        MoveToW(WPocketLocation + objSliderType.SliderSizeX / 2 - objTester.SliderParams(11).Value)  'move into the pocketw
                        MoveToY(YPocket1Pos + objSliderType.SliderSizeY / 2 - objTester.SliderParams(10).Value)  'move into the pocket
                        MoveToZ(ZPocketPos - objSliderType.SliderSizeZ + objTester.SliderParams(12).Value)  ' move down
                        Valve(USBValveDef.Pocket1) = 1
                        status = 4
                    End If
                    ' The nozzle releases the slider into the pocket and the stopwatch restarts,
                    ' so the sensing window below is measured from the release.
                    ArmVacuum() = ArmVacuumEnum.OffPocket
                    clk.Reset()
                    GTimer.Wait(CSng(objTester(clsTester.VacDelayEnum.OffPocket)))
                    ' Ownership passes from the nozzle to the pocket slot. The pickup XY offset is
                    ' cleared, CurrentSlider becomes Nothing and bit 1 is cleared. The pocket bit
                    ' is set only after sensing.
                    Me.CurrentSlider.XYOffset = New PointF(0, 0)
                    Me.SliderOfPocket(chan) = Me.CurrentSlider
                    Me.CurrentSlider = Nothing
                    CurrentState = CurrentState And Not CShort(1)
                End If
                ' Polls until VacuumSenseDelay ms have passed since the release.
                ' LastPocketSensorTime records the first time this pocket sensed vacuum, and stays
                ' 0 if it never did.
                If objTester.ProductionVacuumSense Or objTester.HoldSensor Then
                    Dim sensed As Boolean
                    sensed = False
                    'Loaded slider is expected
                    LastPocketSensorTime = 0
                    Do While clk.ElapsedTimems < objTester.VacuumSenseDelay
                        If Not (sensed) And PocketSense(chan) Then
                            LastPocketSensorTime = clk.ElapsedTimems
                            sensed = True
                        End If
                    Loop
                    ' The load counts as failed if this pocket does not sense vacuum, or if the
                    ' other pocket lost vacuum during the load.
                    If (mayhaveAslider And Not PocketSense(CShort(1 - chan))) Or Not (PocketSense(chan)) Then
                        CurrentState = CurrentState Or status
                        ' On the first pass, UnloadSlider with sensing ignored puts the slider
                        ' back on the nozzle (bit 1), so the second pass can retry the motion.
                        If i = 1 Then
                            Call UnloadSlider(chan, True)
                        ElseIf objTester.HoldSensor Then
                            ' With the hold sensor on the second pass, Retry returns True and
                            ' Cancel returns False. The loop ends either way because i has reached
                            ' 2.
                            LoadSlider = Not (gUserMSGBox("Could Not Load CH" & chan, MsgBoxStyle.RetryCancel Or MsgBoxStyle.Exclamation Or MsgBoxStyle.SystemModal, "AlveTec") = MsgBoxResult.Cancel)
                        ElseIf objTester.ProductionVacuumSense Then
                            Call UnloadSlider(chan, True)
                            Call PutDown(False)
                            LoadSlider = False
                        End If
                    Else

                        LoadSlider = True
                        CurrentState = CurrentState Or status
                    End If
                Else
                    LoadSlider = True
                    CurrentState = CurrentState Or status
                End If
            End While
            ' Runs after every pass, so the nozzle is raised and blowing stops whatever the
            ' outcome.
            MoveToZ(HoldingHeight)
            ArmVacuum() = ArmVacuumEnum.stopblow


            Return LoadSlider

        Catch ex As Exception
            ExceptionHandler("LoadSlider", ex, ErrModID)
        End Try
    End Function


    ''' <summary>
    ''' Lifts the slider from chan's pocket back onto the nozzle, with up to two pickup attempts
    ''' confirmed by the nozzle sensor. It returns False at once if a slider is already on the
    ''' nozzle. If neither pocket bit is set, status stays False and the failure path runs. On
    ''' success it sets bit 1, clears the pocket bit and moves the slider from the pocket slot to
    ''' CurrentSlider.
    ''' </summary>
    Public Function UnloadSlider(ByRef chan As Short, Optional ByRef IgnoreSenses As Boolean = False) As Boolean
        Dim status As Boolean
        Dim sensedSlider As Short
        Dim clk As CStopWatchMM = New CStopWatchMM()
        Dim i As Short
        If GSuspendAll Then Return False
        UnloadSlider = False
        Try
            If (CurrentState And &H1S) > 0 Then
                Return False
            End If
            If ((CurrentState And &H2S) > 0) Or ((CurrentState And &H4S) > 0) Then
                ' Turn vacuum off first
                ArmVacuum() = ArmVacuumEnum.stopblow
                ' up the nozzle
                MoveToZ(HoldingHeight)

                ' The existing comment gives the reason; UnProbe also clears bit 8, and
                ' PreparePockets moves W back to the pocket location.
                Call UnProbe() ' unprobed to prevent pressure sensing
                'Move the table so the pocket used last time is under the nozzle
                Call PreparePockets()

                ' i starts at 1 and the loop runs while i is below 3, so there are two attempts.
                ' Setting i to 3 ends the loop early.
                i = 1
                status = True
                ' Pre-check with sensing enabled. If the pocket vacuum was off it is switched on
                ' and watched for VacuumSenseDelay ms. An empty pocket then asks the operator, and
                ' No clears the pocket bit and valve and skips the unload.
                If ((objTester.HoldSensor) Or (objTester.ProductionVacuumSense)) And Not (IgnoreSenses) Then
                    If Valve(If(chan = 0, USBValveDef.Pocket0, USBValveDef.Pocket1)) = 0 Then
                        Valve(If(chan = 0, USBValveDef.Pocket0, USBValveDef.Pocket1)) = 1
                        Dim sensed As Boolean
                        sensed = False
                        LastPocketSensorTime = 0
                        Do While clk.ElapsedTimems < objTester.VacuumSenseDelay
                            If PocketSense(chan) And Not sensed Then
                                sensed = True
                                LastPocketSensorTime = clk.ElapsedTimems
                            End If
                        Loop
                    End If
                    If Not (PocketSense(chan)) Then
                        If gUserMSGBox("Pocket channel " & chan & " is empty before trying to unload. Unload anyway?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.SystemModal, "AlveTec") = MsgBoxResult.No Then
                            If chan = 0 Then
                                CurrentState = CurrentState And Not CShort(2)
                                Valve(USBValveDef.Pocket0) = 0
                            Else
                                CurrentState = CurrentState And Not CShort(4)
                                Valve(USBValveDef.Pocket1) = 0
                            End If
                            i = 3
                            status = False
                        End If
                    End If
                End If

                While i < 3
                    'Move to  the pocket

                    If chan = 0 Then
                        ' The nozzle centres over the pocket, drops to slider parameter 16 with
                        ' the voice coil neutral, and measures deflection against that same
                        ' parameter. A negative result warns of two sliders and a positive one
                        ' warns of an empty pocket; both are messages only.
                        MoveToY(YPocket0Pos - objSliderType.SliderSizeY / 2)  'move into the pocket
                        objCont.IntrConnect.VoiceCoil = CalveLor.clsInterconnect.VCOnEnum.VCNeuteral
                        MoveToZ(ZPocketPos - objSliderType.SliderSizeZ + objTester.SliderParams(16).Value)  'move down
                        CheckCapSense(objTester.SliderParams(16).Value, sensedSlider) 'check to see is there is a slider
                        If sensedSlider < 0 Then
                            gUserMSGBox("There are two sliders on the nozzle.", MsgBoxStyle.SystemModal, "AlveTec")
                        ElseIf sensedSlider > 0 Then
                            gUserMSGBox("There is no slider in the test pocket. ", MsgBoxStyle.SystemModal, "AlveTec")
                        End If

                        ' The pocket vacuum closes before the nozzle vacuum opens, so the slider
                        ' is not held by both. IgnoreSenses is passed on so that ArmVacuum skips
                        ' the pocket check when sensing is ignored.
                        Valve(USBValveDef.Pocket0) = 0
                        ArmVacuum(IgnoreSenses) = ArmVacuumEnum.ontray
                        clk.Reset()
                        GTimer.Wait(CSng(objTester(clsTester.VacDelayEnum.OnPickUp)))
                        If GSuspendAll Then
                            Return False
                        End If
                        ' Leaves the pocket in the reverse order of loading: Z by parameter 13, W
                        ' out by parameter 15, then Y out by parameter 14 away from the pocket
                        ' side.
                        MoveToZ(ZPocketPos - objSliderType.SliderSizeZ - objTester.SliderParams(13).Value)  'move down in to the pocket
                        MoveToW(WPocketLocation + objSliderType.SliderSizeX / 2 + objTester.SliderParams(15).Value)  'move out of the pocket
                        MoveToY(YPocket0Pos - objSliderType.SliderSizeY / 2 - objTester.SliderParams(14).Value)  'move out of the pocket

                    Else
                        MoveToY(YPocket1Pos + objSliderType.SliderSizeY / 2)  'move into the pocket
                        objCont.IntrConnect.VoiceCoil = CalveLor.clsInterconnect.VCOnEnum.VCNeuteral
                        MoveToZ(ZPocketPos - objSliderType.SliderSizeZ + objTester.SliderParams(16).Value)  'move down
                        CheckCapSense(objTester.SliderParams(16).Value, sensedSlider) 'check to see is there is a slider
                        If sensedSlider < 0 Then
                            gUserMSGBox("There are two sliders on the nozzle.", MsgBoxStyle.SystemModal, "AlveTec")
                        ElseIf sensedSlider > 0 Then
                            gUserMSGBox("There is no slider in the test pocket. ", MsgBoxStyle.SystemModal, "AlveTec")
                        End If
                        Valve(USBValveDef.Pocket1) = 0
                        ArmVacuum(IgnoreSenses) = ArmVacuumEnum.ontray
                        clk.Reset()
                        GTimer.Wait(CSng(objTester(clsTester.VacDelayEnum.OnPickUp)))
                        If GSuspendAll Then
                            Return False
                        End If

                        MoveToZ(ZPocketPos - objSliderType.SliderSizeZ - objTester.SliderParams(13).Value)  'move down in to the pocket
                        MoveToW(WPocketLocation + objSliderType.SliderSizeX / 2 + objTester.SliderParams(15).Value)  'move out of the pocket
                        MoveToY(YPocket1Pos + objSliderType.SliderSizeY / 2 + objTester.SliderParams(14).Value)  'move of of the pocket
                    End If
                    MoveToZ(HoldingHeight)
                    objCont.IntrConnect.VoiceCoil = CalveLor.clsInterconnect.VCOnEnum.vchigh 'Only positive voltage is to be present untill the next load
                    'check to see that vacuum sensor is off
                    If Not IgnoreSenses And (objTester.ProductionVacuumSense Or objTester.HoldSensor) Then
                        Dim sensed As Boolean
                        sensed = False
                        LastNozzleSensorTime = 0
                        Do While clk.ElapsedTimems < objTester.VacuumSenseDelay
                            If Not ArmSense() And Not sensed Then
                                sensed = True
                                LastNozzleSensorTime = clk.ElapsedTimems
                            End If
                        Loop

                        status = ArmSense()
                        If status Then
                            i = 3
                        Else
                            'vacuum is not turned off
                            ArmVacuum() = ArmVacuumEnum.stopblow
                            i = CShort(i + 1)
                        End If
                    Else
                        i = 3
                    End If
                End While
            End If
            'load the slider out of the pocket
            If status Then
                If chan = 0 Then
                    CurrentState = CShort((CurrentState Or &H1S) And Not &H2S)
                Else
                    CurrentState = CShort((CurrentState Or &H1S) And Not &H4S)
                End If
                Me.CurrentSlider = Me.SliderOfPocket(chan)
                Me.SliderOfPocket(chan) = Nothing
            Else
                HideArm()
                If objTester.HoldSensor Then
                    gUserMSGBox("Could not Unload pocket channel " & chan & ". Please make sure that the pocket is empty and click OK to continue", MsgBoxStyle.OkCancel Or MsgBoxStyle.Information Or MsgBoxStyle.SystemModal, "AlveTec")
                End If
                ' Failure path. Masking with 3 clears bits 1 and 2, and masking with 5 clears bits
                ' 1 and 4. The pocket slot is emptied without giving the slider to the nozzle.
                If chan = 0 Then
                    CurrentState = CurrentState And Not CShort(3)
                Else
                    CurrentState = CurrentState And Not CShort(5)
                End If
                Me.SliderOfPocket(chan) = Nothing

            End If
            UnloadSlider = status
            ' Each failed unload appends a line to FailHistory.csv through LogVacSenseFail.
            If Not status Then LogVacSenseFail("UnloadSlider")
            If CurrentSlider IsNot Nothing Then
                LogTrayResultsForDebug(Now() & ": UnloadSlider" & ":Tray= " & CurrentSlider.Tray & ", RC= " & CurrentSlider.RC.ToString & ", Testoutcome = " & CurrentSlider.TestOutCome & ", SlidersLeftTotest= " & SlidersLeftTotest() & vbCrLf)
            Else
                LogTrayResultsForDebug(Now() & ": UnloadSlider" & ":CurrentSlider = Nothing" & ", SlidersLeftTotest= " & SlidersLeftTotest() & vbCrLf)
            End If
        Catch ex As Exception
            ExceptionHandler("UnloadSlider", ex, ErrModID)
        End Try
    End Function

    ''' <summary>
    ''' Moves W to the pocket location plus half the slider's X size, optionally without waiting,
    ''' and clears the probing bit 8 even if no probe was active.
    ''' </summary>
    Public Sub PreparePockets(Optional ByRef Dontwait As Boolean = False)
        If GSuspendAll Then Exit Sub
        If Dontwait Then
            objCont.IndependentMove(4, WPocketLocation + objSliderType.SliderSizeX / 2)
        Else
            MoveToW(WPocketLocation + objSliderType.SliderSizeX / 2)
        End If
        CurrentState = CurrentState And Not CShort(8)
    End Sub

    ''' <summary>
    ''' Steps FromSlider.RC back by one cell in the tray's picking order and moves to it. The passed
    ''' slider's RC is changed in place. In Row order Y steps down and wraps to the last Y of the
    ''' previous X: from (2,0) in a tray with 4 columns it goes to (1,3). At the first cell it stays
    ''' at (0,0).
    ''' </summary>
    Public Sub MoveToPreviousSlider(ByRef FromSlider As clsSliderDescription)
        Dim row As Short
        Dim col As Short
        Dim i As Short
        Dim j As Short
        Dim finished As Boolean
        Dim firstRow As Short
        Dim firstCol As Short
        If GSuspendAll Then Exit Sub
        If Trays(FromSlider.Tray).TestSeqMSB = clsTray.ePickLSB.Row Then
            firstCol = CShort(FromSlider.RC.X)
            firstRow = CShort(FromSlider.RC.Y - 1)

            For col = firstCol To 0 Step -1
                FromSlider.RC.X = col
                For row = firstRow To 0 Step -1
                    FromSlider.RC.Y = row
                    finished = True
                    Exit For
                Next row
                If finished Then Exit For
                firstRow = CShort(Trays(FromSlider.Tray).Columns - 1)
            Next col
        Else
            ' In the other order X steps down and wraps to the last X of the previous Y. For
            ' example, (0,2) in a tray with 3 rows goes to (2,1).
            firstCol = CShort(FromSlider.RC.X - 1)
            firstRow = CShort(FromSlider.RC.Y)
            For row = firstRow To 0 Step -1
                FromSlider.RC.Y = row
                For col = firstCol To 0 Step -1
                    FromSlider.RC.X = col
                    finished = True
                    Exit For
                Next col
                If finished Then Exit For
                firstCol = CShort(Trays(FromSlider.Tray).Rows - 1)
            Next row
        End If
        MoveToSlider(FromSlider)

    End Sub

    ''' <summary>
    ''' Steps FromSlider.RC forward one cell in picking order and moves there, changing RC in place.
    ''' In Row order Y steps up and wraps to Y 0 on the next X: in a 3x4 tray, (0,3) goes to (1,0).
    ''' At the last cell RC stays where it was.
    ''' </summary>
    Public Sub MoveToNextSlider(ByRef FromSlider As clsSliderDescription)
        Dim row As Short
        Dim col As Short
        Dim i As Short
        Dim j As Short
        Dim finished As Boolean
        Dim firstRow As Short
        Dim firstCol As Short
        If GSuspendAll Then Exit Sub
        If Trays(FromSlider.Tray).TestSeqMSB = clsTray.ePickLSB.Row Then
            firstCol = CShort(FromSlider.RC.X)
            firstRow = CShort(FromSlider.RC.Y + 1)

            For col = firstCol To Trays(FromSlider.Tray).Rows - 1
                FromSlider.RC.X = col
                For row = firstRow To Trays(FromSlider.Tray).Columns - 1
                    FromSlider.RC.Y = row
                    finished = True
                    Exit For
                Next row
                If finished Then Exit For
                firstRow = 0
            Next col
        Else
            ' In the other order X steps up and wraps to X 0 on the next Y. For example, with 3
            ' rows, (2,1) goes to (0,2).
            firstRow = CShort(FromSlider.RC.Y)
            firstCol = CShort(FromSlider.RC.X + 1)
            For row = firstRow To Trays(FromSlider.Tray).Columns - 1
                FromSlider.RC.Y = row
                For col = firstCol To Trays(FromSlider.Tray).Rows - 1
                    FromSlider.RC.X = col
                    finished = True
                    Exit For
                Next col
                If finished Then Exit For
                firstCol = 0
            Next row
        End If
        MoveToSlider(FromSlider)
    End Sub

    ''' <summary>
    ''' GoToSource picks the source cell (Tray, RC). False picks the destination (DestTray, DestRC),
    ''' which is the one used before a put-down.
    ''' </summary>
    Public Sub MoveToSlider(ByRef SliderDef As clsSliderDescription, Optional ByVal GoToSource As Boolean = True)
        If GSuspendAll Then Exit Sub
        If SliderDef Is Nothing Then Exit Sub
        If GoToSource Then
            Call MoveToNthSlider(SliderDef.RC, SliderDef.Tray)
        Else
            Call MoveToNthSlider(SliderDef.DestRC, SliderDef.DestTray)
        End If
    End Sub

    ''' <summary>
    ''' Centres the nozzle, or the camera when ForLooking is set, over a tray cell. The cell corner
    ''' from FindXYSliderPosition is shifted by half the pocket size. For example, a corner at
    ''' (1000, 2000) with a 500x400 pocket gives (1250, 2200). Out-of-range cells and trays return
    ''' without moving. The tray cover check and the hold-height move run before the XY travel.
    ''' </summary>
    Public Sub MoveToNthSlider(ByVal rc As Point, ByRef TrayNum As Short, Optional ByRef ForLooking As Boolean = False)
        Dim smallX0 As Single
        Dim smallY0 As Single
        Dim Pos As PointF
        If objCont Is Nothing Then Exit Sub
        If GSuspendAll Then Exit Sub
        Try
            If (rc.X < 0) Or rc.X >= Trays(TrayNum).Rows Then Exit Sub
            If (rc.Y < 0) Or rc.Y >= Trays(TrayNum).Columns Then Exit Sub
            If TrayNum < 0 Or TrayNum >= Trays.Count Then Exit Sub

            Trays(TrayNum).FindXYSliderPosition(TrayNum, rc, Pos)
            smallX0 = Pos.X + Trays(TrayNum).PocketSizeX / 2
            smallY0 = Pos.Y + Trays(TrayNum).PocketSizeY / 2
            If ForLooking Then
                ' Subtracting the nozzle-to-camera offset places the camera, rather than the
                ' nozzle, over the cell.
                smallX0 = smallX0 - objTester.NozzleCameraOffsetX
                smallY0 = smallY0 - objTester.NozzleCameraOffsetY
            End If
            CheckTrayCover(TrayNum)

            MoveToVariableHoldHeight()
            ' X is started first with IndependentMove, then Y, then X is commanded again to its
            ' final position.
            objCont.IndependentMove(1, smallX0)
            MoveToY(smallY0)
            MoveToX(smallX0)

        Catch ex As Exception
            ExceptionHandler("Move To Nth Slider", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Drives W onto the loaded pocket's slider and sets bit 8. The probe-card counter advances
    ''' only when not already probing. Without a loaded pocket nothing moves and bit 8 stays
    ''' unchanged. The waiting approach is fast to size + 2*overdrive, then slow to size -
    ''' overdrive. For example, with a probe location of 10000, size 1200 and overdrive 50, that is
    ''' 11300 and then 11150. With Dontwait a single move goes to size + ZeroPointOFfset.
    ''' </summary>
    Public Sub Probe(Optional ByRef Dontwait As Boolean = False)
        Try
            If GSuspendAll Then Exit Sub
            If (CurrentState And 8) = 0 Then
                IncrementProbeCardCounter()
            End If
            If ((CurrentState And &H2S) > 0) Or ((CurrentState And &H4S) > 0) Then
                If Dontwait Then
                    objCont.IndependentMove(4, WProbeLocation + objSliderType.SliderSizeX + objTester.ZeroPointOFfset)
                Else
                    MoveToW(WProbeLocation + objSliderType.SliderSizeX + 2 * ProbeOverDrive)
                    objCont.SetSlowestSpeeds(16, True)
                    MoveToW(WProbeLocation + objSliderType.SliderSizeX - ProbeOverDrive)
                    objCont.SetSlowestSpeeds(16, False)
                End If
                CurrentState = CurrentState Or CShort(8)
                ' When ProbeCardTime reports the card's lifetime as expired, PerformCustomAction
                ' logs it and may abort the run.
                If ProbeCardTime() = True Then
                    PerformCustomAction()
                End If
            End If
        Catch ex As Exception
            ExceptionHandler("Probe", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Backs W off the slider and clears bit 8. It does nothing if bit 8 is clear. If W is inside
    ''' the contact zone, it first moves back out to size + 2*overdrive at the slowest speed,
    ''' mirroring Probe's slow approach. It then moves to the standoff given by ZeroPointOFfset, or
    ''' by the probe-align offset when forAlign is set.
    ''' </summary>
    Public Sub UnProbe(Optional ByRef forAlign As Boolean = False)
        Try
            If GSuspendAll Then Exit Sub
            If (CurrentState And CShort(8)) = 0 Then Exit Sub
            If CurrentPosition(4) < WProbeLocation + objSliderType.SliderSizeX + 2 * ProbeOverDrive Then
                objCont.SetSlowestSpeeds(16, True)
                MoveToW(WProbeLocation + objSliderType.SliderSizeX + 2 * ProbeOverDrive)
                objCont.SetSlowestSpeeds(16, False)
            End If
            MoveToW(WProbeLocation + objSliderType.SliderSizeX + CSng(IIf(forAlign, objTester.WOffsetForProbeAlign, objTester.ZeroPointOFfset)))
            CurrentState = CurrentState And Not CShort(8)
        Catch ex As Exception
            ExceptionHandler("UnProbe", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' The axis helpers round the target with FormatPos and skip the move when the axis already
    ''' reports that exact position, so repeated commands cost no motion. Errors go to
    ''' ExceptionHandler rather than to the caller.
    ''' </summary>
    Private Sub MoveToW(ByRef data As Single)
        Dim Retval As Single
        Try
            Retval = data
            If GSuspendAll Then Exit Sub
            Retval = FormatPos(Retval)
            If objCont.CurrentPos(4) = Retval Then Exit Sub
            objCont.MoveToW(Retval)
        Catch ex As Exception
            ExceptionHandler("Move To W", ex, ErrModID)
        End Try
    End Sub

    Private Sub MoveToX(ByRef data As Single)
        Dim Retval As Single
        If GSuspendAll Then Exit Sub
        Try
            Retval = data
            Retval = FormatPos(Retval)
            If objCont.CurrentPos(1) = Retval Then Exit Sub
            objCont.MoveToX(Retval)
        Catch ex As Exception
            ExceptionHandler("Move To X", ex, ErrModID)
        End Try
    End Sub

    Private Sub MoveToY(ByRef data As Single)
        Dim Retval As Single
        Try
            If GSuspendAll Then Exit Sub
            Retval = data
            Retval = FormatPos(Retval)
            If objCont.CurrentPos(2) = Retval Then Exit Sub
            objCont.MoveToY(Retval)
        Catch ex As Exception
            ExceptionHandler("Move To Y", ex, ErrModID)
        End Try
    End Sub

    Private Sub MoveToZ(ByRef data As Single)
        Dim Retval As Single
        Try
            If GSuspendAll Then Exit Sub
            Retval = data
            Retval = FormatPos(Retval)
            If objCont.CurrentPos(3) = Retval Then Exit Sub
            objCont.MoveToZ(Retval)
        Catch ex As Exception
            ExceptionHandler("Move To Z", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Presents the nozzle slider to the OCR camera. BumpWStage 2 hands off entirely to
    ''' BumpInTestPocket. Stage 1 first pushes the slider against the OCR bump position in Y and
    ''' then W, each followed by a back-off of UpOffset, and zeroes XYOffset so that a later PutDown
    ''' adds no pickup offset. Stages 0 and 1 then move to the OCR Y and Z with the up or down
    ''' slider offsets.
    ''' </summary>
    Public Sub MoveToSN()
        Dim UpOffset As Single
        ' The back-off is 25 when MeasUnits is 0 and 1 otherwise.
        If objTester.MeasUnits = 0 Then
            UpOffset = 25
        Else
            UpOffset = 1
        End If
        If objTester.BumpWStage = 2 Then
            BumpInTestPocket()
            Exit Sub
        End If
        If Not GSuspendAll Then
            MoveToZ(HoldingHeight)

            If objTester.BumpWStage = 1 Then
                'prepare for bump
                'first lift to the hold height
                'Then prepare to bump from the working finger
                'down into the pocket to the correct height
                'move the w by the slider short dimension (to avoid the carry on dispenser
                'prepare for bump in the pocket for the third finger
                MoveToW(objTester.OCRBumpW + objSliderType.SliderSizeX)
                MoveToY(objTester.OCRBumpY + objSliderType.SliderSizeY)
                MoveToZ(objTester.OCRBumpZ)
                MoveToY(objTester.OCRBumpY + objSliderType.SliderSizeY / 2)
                MoveToY(objTester.OCRBumpY + objSliderType.SliderSizeY / 2 + UpOffset)
                MoveToW(objTester.OCRBumpW + objSliderType.SliderSizeX / 2)
                MoveToW(objTester.OCRBumpW + objSliderType.SliderSizeX / 2 + UpOffset)
                If CurrentSlider IsNot Nothing Then Me.CurrentSlider.XYOffset = New PointF(0, 0)
            End If
            If objTester.BumpWStage = 0 Or objTester.BumpWStage = 1 Then

                ' SliderType 1 selects the UP offsets, and any other type selects the DOWN
                ' offsets.
                If SliderType = 1 Then
                    MoveToY(OCRYPos + objSliderType.YOCROFfsetUP)
                Else
                    MoveToY(OCRYPos + objSliderType.YOCROFFSETDOWN)
                End If

                If SliderType = 1 Then
                    MoveToZ(OCRZPos + objSliderType.ZOCROffsetUP)
                Else
                    MoveToZ(OCRZPos + objSliderType.ZOCROFfsetDown)
                End If

            End If
            objVideo.PrepareForOCR(CLogic(objSliderType.SNHMirror), CLogic(objSliderType.SNVMirror), objTester.OCRChannel)

            ' The wait lets the camera settle before ReadSN grabs the image.
            GTimer.Wait(CSng(objTester.OCRDelay))
        End If
    End Sub



    ''' <summary>
    ''' Runs when the test side moves to head hd during a production run. The channel to test next
    ''' is hd Mod 2: channel 0 for even heads, channel 1 for odd. The other channel is the one to
    ''' clear. The channel is loaded, retrying with the next slider until one loads or none remain.
    ''' With two pockets, the other channel is then unloaded and its next slider is prefetched under
    ''' the nozzle before probing. Only the tested channel is enabled afterwards. If no load
    ''' succeeds, the Finally block sets AbortTest.
    ''' </summary>
    Public Sub QuasiEvents_CurrentHeadInitiate(ByRef hd As Short)
        Dim deviceStopped As Boolean
        Dim prevChannel As Short
        Dim newChannel As Short
        Dim sliderloaded As Boolean
        Dim logstr As String = ""
        Try
            If (GSuspendAll) Then Exit Sub
            If (hd Mod 2 = 0) Then
                prevChannel = 0
                newChannel = 1
            Else
                prevChannel = 1
                newChannel = 0
            End If


            'changed the logic to do two sliders per arm
            'ask them if there is a problem to switchover

            If (Startinprogress = True) Then
                ' Work happens only for a selected head during a started run, and security level 0
                ' is the only level that moves sliders.
                If (CBool(QST.OptionsParameters.hdSelect((hd), 1)) = True) Then
                    Select Case (QST.QuasiParameters.SecurityLevel)
                        Case 0

                            ' If the channel to test already has its pocket loaded, the handler
                            ' returns without any connect calls.
                            If ((prevChannel = 0) And ((CurrentState And 2) <> 0)) Or ((prevChannel = 1) And ((CurrentState And 4) <> 0)) Then Exit Sub
                            'both slidera in pockets
                            If ProductionTestStarted Then
                                ' ConnectDevice(0) is called before any motion. ConnectDevice(1)
                                ' is reached only after a successful load with no abort.
                                QST.QuasiParameters.ConnectDevice(0)
                                If Not (QST.QuasiParameters.AbortTest) Then
                                    sliderloaded = StartMotion(prevChannel)
                                    logstr = logstr & " , Slider1Loaded = " & sliderloaded
                                    Reprobes = 0
                                    ' Each failed start puts down whatever is on the nozzle,
                                    ' assigns the next slider and tries again. DoEvents keeps the
                                    ' UI responsive and lets an abort request end the loop.
                                    Do While Not sliderloaded And (SlidersLeftTotest() > 0) And Not GSuspendAll And Not QST.QuasiParameters.AbortTest
                                        StopMotion(prevChannel)
                                        Me.SliderOfPocket(prevChannel) = RequestProductionSlider()
                                        sliderloaded = StartMotion(prevChannel)
                                        logstr = logstr & " , Slider2Loaded = " & sliderloaded
                                        System.Windows.Forms.Application.DoEvents()
                                    Loop
                                End If
                                ' A final failure returns any leftover slider to its tray and
                                ' marks the device stopped, which the Finally block turns into an
                                ' abort.
                                If Not sliderloaded Then
                                    'unlaod and put down first 
                                    StopMotion(prevChannel)
                                    deviceStopped = True
                                End If
                                If Me.SliderOfPocket(prevChannel) Is Nothing Then
                                    logstr = logstr & ", SliderOfPocket = Nothing"
                                Else
                                    logstr = logstr & ", Tray= " & Me.SliderOfPocket(prevChannel).Tray & ", RC= " & Me.SliderOfPocket(prevChannel).RC.ToString & ", Testoutcome = " & Me.SliderOfPocket(prevChannel).TestOutCome
                                End If
                                LogTrayResultsForDebug(Now() & ": CurrentHead: " & logstr & ", SlidersLeftTotest= " & SlidersLeftTotest() & vbCrLf)
                                'two slider style
                                If objTester.PocketsAvailable = &H3 Then

                                    ' With both pockets in use (mask 3), the channel that just
                                    ' finished is unloaded first and the remaining pocket is
                                    ' reprobed at once.
                                    StopMotion(newChannel)
                                    Probe(True)
                                    If Not (QST.QuasiParameters.AbortTest) And Not (deviceStopped) Then
                                        Me.SliderOfPocket(newChannel) = RequestProductionSlider()
                                        If Me.SliderOfPocket(newChannel) IsNot Nothing Then
                                            'read the SN of the pocket
                                            If (Trays(Me.SliderOfPocket(newChannel).Tray).LocateX <> 0) Or (Trays(Me.SliderOfPocket(newChannel).Tray).LocateY <> 0) Then
                                                MoveToNthSlider(Me.SliderOfPocket(newChannel).RC, Me.SliderOfPocket(newChannel).Tray, True)
                                            Else
                                                MoveToSlider(SliderOfPocket(newChannel))
                                            End If
                                        End If
                                        Probe()
                                    End If
                                Else
                                    'one slider style
                                    Probe()

                                End If
                                ' Only the freshly loaded channel is enabled for the next
                                ' measurement, and the other is disabled.
                                If Not (deviceStopped Or QST.QuasiParameters.AbortTest) Then
                                    QST.Barx2G3Parameters.ChannelEnabled(prevChannel) = True
                                    QST.Barx2G3Parameters.ChannelEnabled(newChannel) = False


                                    QST.QuasiParameters.ConnectDevice(1)
                                End If
                            End If
                        ' At security level 1 both channels are enabled and no motion takes place.
                        Case 1
                            QST.Barx2G3Parameters.ChannelEnabled(prevChannel) = True
                            QST.Barx2G3Parameters.ChannelEnabled(newChannel) = True


                    End Select
                End If
            End If
        Catch ex As Exception
            ExceptionHandler("QuasiEvents_CurrentHeadInitiate", ex, ErrModID)
        Finally
            ' AbortTest is set only once. This runs even when an exception left deviceStopped set.
            If deviceStopped And Not QST.QuasiParameters.AbortTest Then QST.QuasiParameters.AbortTest = True
        End Try
    End Sub

    ' this is the common initalization for satrt/stop
    Public Sub QuasiEvents_StartStopDeviceInitiate(ByRef state As Boolean)
        Dim clk As New CStopWatchMM
        Dim hd As Short, newhd As Short
        If GSuspendAll Then Exit Sub
        Try
            ' Cleared on every call. No code in this class sets it True again, so
            ' CurrentHeadInitiate's loading depends on code elsewhere.
            ProductionTestStarted = False

            If (state = True) Then
                If Not gfProductionTestComplete Is Nothing AndAlso Not gfProductionTestComplete.IsDisposed Then
                    gfProductionTestComplete.Close()
                End If

                QST.QuasiParameters.AbortTest = False
                If (objTester.PocketsAvailable = 0) Then
                    gUserMSGBox("Both channels are disabled. Please enabled at least one channel And restart the test.", MsgBoxStyle.SystemModal Or MsgBoxStyle.Critical, "AlveTec")
                    state = False
                    Exit Sub
                End If

                ' Bit hd of PocketsAvailable enables head hd. For example, a value of 2 disables
                ' head 0 and enables head 1.
                For hd = 0 To (QST.OptionsParameters.hdSelect.Upperbound(1))
                    If (objTester.PocketsAvailable And (1 << hd)) Then
                        QST.OptionsParameters.hdSelect(hd, 1) = True
                        QST.OptionsParameters.hdSelect(hd, 4) = 0
                        QST.OptionsParameters.hdSelect(hd, 5) = hd Mod 2
                        QST.Barx2G3Parameters.ChannelEnabled(hd) = True
                    Else
                        QST.OptionsParameters.hdSelect(hd, 1) = False
                        QST.Barx2G3Parameters.ChannelEnabled(hd) = False
                    End If
                Next hd

                ' Only a value of exactly 2 (channel 1 alone) starts at head 1. Values 1 and 3
                ' start at head 0.
                If (objTester.PocketsAvailable = 2) Then
                    newhd = 1
                Else
                    newhd = 0
                End If
                QST.QuasiParameters.CurrentHead = newhd
                Startinprogress = True
                QST.DesignatorsParameters.RedimDesignators()

                Select Case (QST.QuasiParameters.SecurityLevel)
                    Case 0
                        If (objCont.AlignmentMode) Then
                            gUserMSGBox("Production test Is Not allowed In the alignment mode. Please remove the Service Key", MsgBoxStyle.SystemModal Or MsgBoxStyle.Critical Or MsgBoxStyle.Exclamation, "AlveTec")
                            state = False
                            Startinprogress = False
                            Exit Sub
                        End If

                        If Not gfOperator.FormOperatorTestStartInProgress Then
                            gfOperator.StartConfirm = False
                            gfOperator.ToggleForm(True, 0)
                            clk.Reset()
                            ' A negative timeout waits until the operator closes the form. A
                            ' positive one waits up to that many seconds and then auto-confirms.
                            ' With 0 the loop never runs and the check below confirms at once,
                            ' since 0 >= 0.
                            While gfOperator.Visible And ((objTester.OperatorWindowTimeOut < 0) Or ((objTester.OperatorWindowTimeOut > 0) And (clk.ElapsedTime < 1000 * objTester.OperatorWindowTimeOut)))
                                gfOperator.ShowTimeLeft_MS(CInt(1000 * objTester.OperatorWindowTimeOut - clk.ElapsedTime))
                                System.Windows.Forms.Application.DoEvents()
                            End While
                            If (objTester.OperatorWindowTimeOut >= 0) And (clk.ElapsedTime >= 1000 * objTester.OperatorWindowTimeOut) Then
                                gfOperator.StartConfirm = True
                            End If

                            gfOperator.ToggleForm(False, 0)
                        End If
                        objSliderType.ReadTemporaryConstraints(True)
                        ' A slider left in either pocket blocks the start, so the run begins with
                        ' both pockets empty.
                        If (CurrentState And &H2S) <> 0 Or (CurrentState And &H4S) <> 0 Then
                            gUserMSGBox("There Is a slider In one Of the pockets. Please unload the slider first", , "AlveTec")
                            state = False
                            Exit Sub
                        End If
                        If Not gfOperator.StartConfirm Then
                            state = False
                            Exit Sub
                        End If
                        ' The pneumatic self-test runs only when one of the sensing options is
                        ' enabled. If the operator chooses to abort, the start is cancelled.
                        If (objTester.HoldSensor) Or (objTester.ProductionVacuumSense) Or (objTester.ConfirmSuccessfulBlowOff) Then
                            If TestforPneumaticsFail() Then
                                state = False
                                Exit Sub
                            End If
                        End If

                        Me.SliderOfPocket(0) = Nothing
                        Me.SliderOfPocket(1) = Nothing

                        ' A normal run builds the list from outcome 1. The OCR reject rerun uses
                        ' outcome 2, the value StartMotion gives to "OCR STOP" sliders.
                        If Not (RerunOCRRejectTrayMode) Then
                            BuildSliderDB(1)
                        Else
                            BuildSliderDB(2)
                        End If
                        SliderType = SliderType
                        ' An empty list shows the completion form with an already-tested message
                        ' and cancels the start.
                        If (SlidersLeftTotest() <= 0) Then
                            If gfProductionTestComplete Is Nothing OrElse gfProductionTestComplete.IsDisposed Then gfProductionTestComplete = New frmProductionComplete
                            gfProductionTestComplete.MainMessage.Text = "All the sliders are already tested."
                            GShowForm(Of frmProductionComplete)(gfProductionTestComplete)
                            state = False
                            Exit Sub
                        End If


                        ' The first slider goes to the starting head's pocket slot, and the cycle
                        ' count is set high enough for a long run.
                        Me.SliderOfPocket(newhd) = RequestProductionSlider()
                        QST.TestSequencer.Cycles = 10000

                    ' Service level runs one cycle on a slider already in a pocket, probing it.
                    ' With both pockets empty the start is cancelled.
                    Case 1 ' Service 1
                        QST.Barx2G3Parameters.ChannelEnabled(0) = True
                        QST.Barx2G3Parameters.ChannelEnabled(1) = True

                        QST.TestSequencer.Cycles = 1
                        If (CurrentState And &H2S) > 0 Or (CurrentState And &H4S) > 0 Then
                            SliderType = SliderType
                            Probe()
                        Else
                            gUserMSGBox("Please load a slider into one Of the test pockets first.", , "AlveTec")
                            state = False
                        End If

                End Select
                ' The tray map files are refreshed for either security level once the start has
                ' not been refused.
                UpdateTrayMapMainFileALL()
            End If
        Catch ex As Exception
            ExceptionHandler("QuasiEvents_StartStopDeviceInitiate", ex, ErrModID)
        End Try

    End Sub

    ''' <summary>
    ''' Checks the nozzle and pocket sensors against an empty nozzle and empty pockets. Each wrong
    ''' reading asks the operator whether to abort, and a yes returns True at once. Bit 0 of EEPROM
    ''' field 6 skips the closed-valve pocket checks. The nozzle is checked with its vacuum on, then
    ''' each pocket with only its own valve open. Both pocket valves end closed.
    ''' </summary>
    Public Function TestforPneumaticsFail() As Boolean

        ArmVacuum(False) = ArmVacuumEnum.OffPocket
        ArmVacuum(False) = ArmVacuumEnum.stopblow
        Valve(USBValveDef.Pocket0) = 0
        Valve(USBValveDef.Pocket1) = 0

        ' LPKEEP is bit 0 of EEPROM field 6. When it is 1, the two closed-valve pocket checks
        ' below are skipped.
        Dim LPKEEP As Integer = CShort(objCont.WEEPROM.EEGetField(6)) And 1
        If (objCont.Features And 1) <> 0 Then
            If Not (ArmSense()) Then
                If gUserMSGBox("The vacuum sensor shows that there Is no slider On the nozzle With vacuum valve closed. Do you want To abort the test?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, "AlveTec") = MsgBoxResult.Yes Then
                    Return True
                End If
            End If
        End If
        If LPKEEP = 0 And Not (PocketSense(0)) Then
            If gUserMSGBox("The test pocket 0 vacuum sensor shows that there Is no vacuum. Do you want To abort the test?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, "AlveTec") = MsgBoxResult.Yes Then
                Return True
            End If
        End If

        If LPKEEP = 0 And Not (PocketSense(1)) Then
            If gUserMSGBox("The test pocket 1 vacuum sensor shows that there Is no vacuum. Do you want To abort the test?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, "AlveTec") = MsgBoxResult.Yes Then
                Return True
            End If
        End If
        ArmVacuum(False) = ArmVacuumEnum.ontray
        ' Each open-valve check waits 500 ms longer than the normal sensing window before reading.
        GTimer.Wait(CSng(objTester.VacuumSenseDelay + 500))
        If ArmSense() Then
            If gUserMSGBox("The vacuum sensor shows that there Is a slider On the nozzle With vacuum turned On. Do you want To abort the test?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, "AlveTec") = MsgBoxResult.Yes Then
                Return True
            End If
        End If

        ArmVacuum(False) = ArmVacuumEnum.OffPocket
        ArmVacuum(False) = ArmVacuumEnum.stopblow
        Valve(USBValveDef.Pocket0) = 1
        GTimer.Wait(CSng(objTester.VacuumSenseDelay + 500))
        If (PocketSense(0)) Then
            If gUserMSGBox("The test pocket 0 vacuum sensor shows that there Is a slider, but there should Not be. Do you want To abort the test?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, "AlveTec") = MsgBoxResult.Yes Then
                Return True
            End If
        End If
        Valve(USBValveDef.Pocket0) = 0
        Valve(USBValveDef.Pocket1) = 1
        GTimer.Wait(CSng(objTester.VacuumSenseDelay + 500))
        If (PocketSense(1)) Then
            If gUserMSGBox("The test pocket 1 vacuum sensor shows that there Is a slider, but there should Not be. Do you want to abort the test?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, "AlveTec") = MsgBoxResult.Yes Then
                Return True
            End If
        End If
        Valve(USBValveDef.Pocket1) = 0
        Return False
    End Function

    ''' <summary>
    ''' Entries still to hand out: the upper bound minus the counter. For example, 5 entries give 4
    ''' - (-1) = 5 after a reset. The counter keeps growing past the end, so this can go negative,
    ''' which is why callers test &lt;= 0.
    ''' </summary>
    Public Function SlidersLeftTotest() As Short
        SlidersLeftTotest = CShort(UBound(SliderTestOrder) - Me.RequestSliderCounter)
    End Function

    ''' <summary>
    ''' Returns the next slider in SliderTestOrder, or Nothing past the end. Reset sets the counter
    ''' to -1 and returns Nothing without handing anything out. The counter advances on every
    ''' non-reset call, even past the end.
    ''' </summary>
    Public Function RequestProductionSlider(Optional ByRef Reset_Renamed As Boolean = False) As clsSliderDescription
        Dim threeball As Short
        RequestProductionSlider = Nothing
        Try

            If Reset_Renamed = True Then
                Me.RequestSliderCounter = -1
                RequestProductionSlider = Nothing
                Exit Function
            End If
            Me.RequestSliderCounter = CShort(Me.RequestSliderCounter + 1)
            If Me.RequestSliderCounter <= UBound(SliderTestOrder) Then
                RequestProductionSlider = SliderTestOrder(Me.RequestSliderCounter)
            Else
                RequestProductionSlider = Nothing
            End If
        Catch ex As Exception
            ExceptionHandler(ErrModID & "RequestProcutionSlider", ex, ErrModID)
        End Try

    End Function

    ''' <summary>
    ''' Ends a run when state becomes False, but only if a start was in progress. Production clears
    ''' both channels, hides the arm and shows the completion form: green when no sliders are left,
    ''' red when aborted. It also flags any OCR rejects outside rerun mode and leaves rerun mode
    ''' when it was set. Service level just unprobes and parks W.
    ''' </summary>
    Public Sub QuasiEvents_StartStopDeviceTerminate(ByRef state As Boolean)

        Dim existBadOCR As Boolean
        Try

            If (True = (state = False)) Then
                If (Not (Startinprogress)) Then
                    Exit Sub
                End If
                Startinprogress = False

                Select Case (QST.QuasiParameters.SecurityLevel)
                    Case 0

                        StopMotion(0)
                        StopMotion(1)
                        HideArm()
                        If gfProductionTestComplete Is Nothing OrElse gfProductionTestComplete.IsDisposed Then
                            gfProductionTestComplete = New frmProductionComplete
                        End If
                        If Me.SlidersLeftTotest <= 0 Then
                            gfProductionTestComplete.MainMessage.ForeColor = Color.Green
                            gfProductionTestComplete.MainMessage.Text = "Production Test COMPLETE"
                        Else
                            gfProductionTestComplete.MainMessage.ForeColor = Color.Red
                            gfProductionTestComplete.MainMessage.Text = "Production Test ABORTED"
                        End If
                        gfProductionTestComplete.lblOCRRejectTray.Visible = False
                        If Not RerunOCRRejectTrayMode Then
                            For i As Short = 0 To Trays.Count - 1
                                ' The reject label is shown when any tray holds sliders of purpose
                                ' 2, the OCR reject outcome.
                                If Trays(i).SlidersOfPurpose(i, 2) > 0 Then
                                    existBadOCR = True
                                    Exit For
                                End If
                            Next i
                            gfProductionTestComplete.lblOCRRejectTray.Visible = existBadOCR
                        Else
                            RerunOCRRejectTrayMode = False
                        End If
                        GShowForm(Of frmProductionComplete)(gfProductionTestComplete)
                        gfProductionTestComplete.TopMost = True

                    Case 1
                        Call UnProbe()
                        Call PreparePockets()
                End Select
                ' Pairs with ReadTemporaryConstraints(True) in the start handler.
                objSliderType.ReadTemporaryConstraints(False)
            End If


        Catch ex As Exception
            ExceptionHandler("StartStopTerminate", ex, ErrModID)
        End Try


    End Sub




    ''' <summary>
    ''' Reads the serial number of the nozzle slider with the camera and returns it, also storing it
    ''' in CurSN. Per-character scores go to PerCharAr, and any character or the overall score below
    ''' its limit marks a reject. During a test a reject may ask the operator, save an image for
    ''' remote reading, or mark the slider "OCR STOP". The OCR LEDs are set up first and restored in
    ''' Finally.
    ''' </summary>
    Public Function ReadSN(Optional ByRef score As Double = 0, Optional ByVal TestIsRunning As Boolean = False) As String


        Dim t1X As Short, t1Y As Short, XX As Double, YY As Double
        Dim numberofchars As Short

        Dim OCRRejecT As Boolean
        Dim ScoreReject As Boolean
        Dim i As Short
        Dim rowOffset As Short
        Dim index As Short
        Dim ocrstr2 As String
        Dim ocrstr As String
        Dim perchar() As Double
        Dim LEDSetting As Double()

        If (GSuspendAll) Then
            Return ""
        End If
        Call PrepareLEDForOCR(LEDSetting, False)
        Try
            With objSliderType


                objVideo.PrepareForOCR(CLogic(.SNHMirror), CLogic(.SNVMirror), objTester.OCRChannel)

                objVideo.PrepareForOCR(CLogic(.SNHMirror), CLogic(.SNVMirror), objTester.OCRChannel)

                rowOffset = 0
                ReDim perchar(0)
                CurSN = ""
                ' In multi-region mode each region is read separately with its own character
                ' count, and the text of later regions is placed in front of the earlier text.
                If Not objSliderType.ReadOnce Then
                    For i = 0 To CShort(objSliderType.SNRegions.Count - 1)
                        With objSliderType.SNRegions(i)


                            objVideo.SetOCRRegion(.X1, .Y1, .XSIZE, .YSIZE)

                            For t1X = rowOffset To rowOffset + .NumChars - 1
                                ' Constraints are numbered from the end of the region. In a
                                ' 6-character region, file position 1 gets constraint index 6 and
                                ' position 6 gets index 1. SNMatrix positions are 1-based across
                                ' all regions.
                                index = CShort(objSliderType.SNMatrix.FindIndex(Function(a) a.position = t1X + 1))
                                If index >= 0 Then objVideo.SetConstraint(CShort(.NumChars - (t1X - rowOffset)), objSliderType.SNMatrix(index).CharRow)
                            Next t1X
                            CurSN = objVideo.ReadOCR(.NumChars, score) & CurSN
                            objVideo.GetPerCharScore(perchar)
                            ' PerCharAr grows by each region's count. Scores are copied only when
                            ' the reader returned exactly NumChars values; otherwise the new slots
                            ' keep their defaults.
                            ReDim Preserve PerCharAr(rowOffset + .NumChars - 1)
                            If UBound(perchar) = .NumChars - 1 Then
                                For t1X = rowOffset To UBound(PerCharAr)
                                    PerCharAr(t1X) = perchar(t1X - rowOffset)
                                Next
                            End If

                            rowOffset = CShort(rowOffset + .NumChars)
                        End With

                    Next
                Else
                    ' ReadOnce mode reads the first region as several rows in one call. It passes
                    ' the serial size divided by the region's character count, and the reader
                    ' fills PerCharAr directly.
                    objVideo.SetOCRRegion(objSliderType.SNRegions(0).X1, objSliderType.SNRegions(0).Y1, objSliderType.SNRegions(0).XSIZE, objSliderType.SNRegions(0).YSIZE)

                    For t1X = 0 To objSliderType.SNRegions(0).NumChars - 1
                        index = CShort(objSliderType.SNMatrix.FindIndex(Function(a) a.position = t1X + 1))
                        If index >= 0 Then objVideo.SetConstraint(CShort(objSliderType.SNRegions(0).NumChars - t1X), objSliderType.SNMatrix(index).CharRow)
                    Next t1X
                    CurSN = objVideo.ReadOCRMultiRow(objSliderType.SNRegions(0).NumChars, score, objSliderType.SNSize / objSliderType.SNRegions(0).NumChars)
                    objVideo.GetPerCharScore(PerCharAr)
                End If

                ' Any character scoring below its SNMatrix grade rejects the read. Positions
                ' without a matrix entry are not graded.
                For i = 0 To UBound(PerCharAr)
                    index = CShort(objSliderType.SNMatrix.FindIndex(Function(a) a.position = i + 1))
                    If index <= UBound(PerCharAr) And index >= 0 Then
                        If PerCharAr(i) < Val(objSliderType.SNMatrix(index).Grade) Then
                            ScoreReject = True
                            Exit For
                        End If
                    End If
                Next
                ScoreReject = ScoreReject Or (score < .SNAcceptScore)
                ' Outside a test (TestIsRunning False) a reject changes nothing here, and the
                ' caller decides. SNTakeShots 0 asks the operator unless sorting outside rerun
                ' mode. SNTakeShots 1 saves a screenshot for remote reading. Any other value
                ' leaves the outcome as it was.
                If TestIsRunning And (ScoreReject Or (Not (objSliderType.ValidSN(CurSN)))) Then
                    If .SNTakeShots = 0 Then
                        ' The operator is asked when not sorting, or always in rerun mode. With
                        ' sorting outside rerun mode the serial becomes empty and the result is
                        ' "OCR STOP".
                        If Not (RerunOCRRejectTrayMode) And Not objTester.SliderSorting Or RerunOCRRejectTrayMode Then
                            LastOCRScore = score
                            objVideo.Screen = True
                            objVideo.SetFocus()
                            GShowForm(Of frmInputSN)(gfInputSN)
                            gfInputSN.Activate()
                            ' Spins with DoEvents until UserSNReady becomes True. Whatever CurSN
                            ' holds afterwards decides the outcome, and an empty string means
                            ' STOP.
                            While Not (UserSNReady)
                                System.Windows.Forms.Application.DoEvents()
                            End While
                        Else
                            CurSN = ""
                        End If
                        If CurSN <> "" Then
                            OCRRejecT = False
                            If Me.CurrentSlider IsNot Nothing Then Me.CurrentSlider.TestOutCome = "OCR PROCEED"
                        Else
                            OCRRejecT = True
                            If Me.CurrentSlider IsNot Nothing Then Me.CurrentSlider.TestOutCome = "OCR STOP"
                        End If

                    ElseIf ((.SNTakeShots = 1) And (QST IsNot Nothing)) Then
                        If Not (objTester.SliderSorting) And Not (RerunOCRRejectTrayMode) Or RerunOCRRejectTrayMode Then
                            ' The image is saved as GenericSN plus .bmp next to the log file, and
                            ' any older file with that name is deleted first. If the remote
                            ' registration fails, the new image is deleted again.
                            ocrstr2 = IO.Path.GetDirectoryName(QST.OptionsParameters.LogFileName)
                            ocrstr = .GenericSN
                            If IO.File.Exists(ocrstr2 & "\" & ocrstr & ".bmp") Then
                                IO.File.Delete(ocrstr2 & "\" & ocrstr & ".bmp")
                            End If
                            If ocrstr2 <> "" Then
                                objVideo.SaveScreen(ocrstr2 & "\" & ocrstr & ".bmp", ocrstr)
                            End If

                            If Not (.AddInstructionsForRemoteSN(ocrstr, CurSN, CShort(score))) Then
                                IO.File.Delete(ocrstr2 & "\" & ocrstr & ".bmp")
                            End If
                            ' The generic name stands in as the serial. The read is marked a
                            ' misread, but the test proceeds, so the remote result can be matched
                            ' later.
                            CurSN = ocrstr
                            OCRRejecT = True

                            If Me.CurrentSlider IsNot Nothing Then Me.CurrentSlider.TestOutCome = "OCR PROCEED"
                        Else
                            OCRRejecT = True
                            If Me.CurrentSlider IsNot Nothing Then Me.CurrentSlider.TestOutCome = "OCR STOP"
                        End If
                    End If

                Else
                    OCRRejecT = False
                    If Me.CurrentSlider IsNot Nothing Then Me.CurrentSlider.TestOutCome = "OCR PROCEED"
                End If
                LastOCRScore = score
                ' The serial and misread flag are written to the slider only during a test. The
                ' status line uses 1-based tray, row and column.
                If Me.CurrentSlider IsNot Nothing And TestIsRunning Then
                    Me.CurrentSlider.SliderSerialNumber = CurSN
                    Me.CurrentSlider.OCRMisread = OCRRejecT
                    If OCRRejecT Then
                        gfOperator.OperatorStatus = 1 + Me.CurrentSlider.Tray & ", " & 1 + Me.CurrentSlider.RC.X & ", " & 1 + Me.CurrentSlider.RC.Y & " OCR FAIL  - " & CurSN
                    Else
                        gfOperator.OperatorStatus = 1 + Me.CurrentSlider.Tray & ", " & 1 + Me.CurrentSlider.RC.X & ", " & 1 + Me.CurrentSlider.RC.Y & " OCR OK  - " & CurSN
                    End If
                End If

            End With

            objVideo.RestoreOriginalView()
            ' The ByRef score is rounded to two decimals for the caller after all threshold checks
            ' have used the full value.
            score = System.Math.Round(score, 2)
            Return CurSN


        Catch ex As Exception
            ExceptionHandler("ReadSN", ex, ErrModID)
            Return ""
        Finally
            Call PrepareLEDForOCR(LEDSetting, True)

        End Try

    End Function


    ''' <summary>
    ''' Called with dorestore False before OCR to capture the LED power pair and the intensity of
    ''' the first LED into a three-slot array, and with True afterwards to put them back. A nonzero
    ''' OCRLED switches LED OCRLED + 1 with 0. For example, OCRLED 1 gives PowerLEDs(2, 0). The
    ''' restore call depends on the array filled by the capture call.
    ''' </summary>
    Friend Sub PrepareLEDForOCR(ByRef settingsVector() As Double, ByRef dorestore As Boolean)
        If dorestore Then
            objTester.PowerLEDs(CShort(settingsVector(0)), CShort(settingsVector(1)))
            objCont.SetLEDIntensity(CShort(settingsVector(0)), CShort(settingsVector(2)))
        Else

            ReDim settingsVector(2)
            settingsVector(0) = objTester.PowerLEDsCurrent(0)
            settingsVector(1) = objTester.PowerLEDsCurrent(1)
            settingsVector(2) = objTester.LEDIntensity(CShort(settingsVector(0)))
            If objTester.OCRLED <> 0 Then
                objTester.PowerLEDs(objTester.OCRLED - 1 + 2, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Measures one resistance per channel as text with one decimal. Slot 0 is channel 0 and slot 3
    ''' is channel 1, while slots 1 and 2 stay Nothing. A disabled pocket reports "-1". Without the
    ''' test software loaded only those "-1" entries are filled. Biases are converted from mA to A
    ''' by multiplying by 0.001.
    ''' </summary>
    Public Function GetResistance() As String()
        Dim tempres() As String = {"", "", "", ""}
        Dim temp As Short
        Dim amps(1) As Double
        Dim res(3) As String
        If Not (QST Is Nothing) Then
            QuickBias(True)
            Select Case objTester.MeasType
                Case 0 'front
                    ' The front setting measures across pins 1 and 3, and the back setting across
                    ' pins 2 and 4. Each channel uses the bias of the opposite index.
                    res(0) = CSng(FrontEndBoard.ReadPinPinRes(0, 10, 0.001F * QST.QSTHardware.GetBias(1), 1, 3)).ToString("F1")
                    res(3) = CSng(FrontEndBoard.ReadPinPinRes(1, 10, 0.001F * QST.QSTHardware.GetBias(0), 1, 3)).ToString("F1")
                Case 1 'back
                    res(0) = CSng(FrontEndBoard.ReadPinPinRes(0, 10, 0.001F * QST.QSTHardware.GetBias(1), 2, 4)).ToString("F1")
                    res(3) = CSng(FrontEndBoard.ReadPinPinRes(1, 10, 0.001F * QST.QSTHardware.GetBias(0), 2, 4)).ToString("F1")
                ' The "both" setting measures each channel at 0.001 across pins 6 and 8 and
                ' divides by the default write current. It switches the board channel and mode
                ' around each reading and restores the previous channel at the end.
                Case 2 'both
                    temp = FrontEndBoard.SelectChannel

                    FrontEndBoard.SelectChannel = 0
                    QST.QSTHardware.PrWrRdMode = 0
                    QST.QSTHardware.OscSwitch = False
                    amps(0) = CDbl(FrontEndBoard.ReadPinPinRes(0, 10, 0.001F, 6, 8))
                    QST.QSTHardware.PrWrRdMode = 1
                    FrontEndBoard.SelectChannel = 1
                    QST.QSTHardware.PrWrRdMode = 0
                    QST.QSTHardware.OscSwitch = False
                    amps(1) = CDbl(FrontEndBoard.ReadPinPinRes(1, 10, 0.001F, 6, 8))
                    QST.QSTHardware.PrWrRdMode = 1
                    FrontEndBoard.SelectChannel = temp
                    res(0) = (amps(0) / QST.SystemParameters.DefaultWriteCurrent).ToString("F1")
                    res(3) = (amps(1) / QST.SystemParameters.DefaultWriteCurrent).ToString("F1")
                Case 3 'aux

                    res(0) = FrontEndBoard.ReadRes(0, 10, 0.001F * FrontEndBoard.AuxBias(0)).ToString("F1")
                    res(3) = FrontEndBoard.ReadRes(1, 10, 0.001F * FrontEndBoard.AuxBias(1)).ToString("F1")
                Case 4
                    res(0) = FrontEndBoard.ReadRes(0, 10, 0.001F * FrontEndBoard.AuxBias(2)).ToString("F1")
                    res(3) = FrontEndBoard.ReadRes(1, 10, 0.001F * FrontEndBoard.AuxBias(3)).ToString("F1")
                Case 5
                    res(0) = FrontEndBoard.ReadRes(0, 10, 0.001F * FrontEndBoard.AuxBias(2)).ToString("F1")
                    res(3) = FrontEndBoard.ReadRes(1, 10, 0.001F * FrontEndBoard.AuxBias(3)).ToString("F1")
            End Select

            QuickBias(False)

        End If
        If (objTester.PocketsAvailable And &H1) = 0 Then res(0) = CStr(-1)
        If (objTester.PocketsAvailable And &H2) = 0 Then res(3) = CStr(-1)

        GetResistance = res

    End Function

    ''' <summary>
    ''' Switches the quick measuring bias for the current measurement type. Types 0 to 2 toggle the
    ''' head ground with the flag inverted, type 3 uses aux bias 0, and types 4 and 5 use aux bias
    ''' 2. CShort(True) is -1 in Visual Basic, so on writes -1 and off writes 0.
    ''' </summary>
    Private Sub QuickBias(ByRef doOn As Boolean)
        Select Case objTester.MeasType
            Case 0, 1, 2
                FrontEndBoard.FastReadHeadGround(Not doOn)
            Case 3
                FrontEndBoard.AuxBiasEnable(0) = CShort(doOn)
            Case 4, 5
                FrontEndBoard.AuxBiasEnable(2) = CShort(doOn)
        End Select
    End Sub

    ''' <summary>
    ''' Loads the slider type and sort settings from the tester defaults; StoreDefaults below writes
    ''' the same three values back.
    ''' </summary>
    Public Sub RestoreDefaults()
        SliderType = objTester.lDefaultSliderType
        SortOption = objTester.DefaultSortType
        SortReadPartID = objTester.DefaultSortReclassify
    End Sub

    Public Sub StoreDefaults()
        objTester.DefaultSortType = SortOption
        objTester.DefaultSortReclassify = SortReadPartID
        objTester.lDefaultSliderType = SliderType
    End Sub

    ''' <summary>
    ''' Parks the arm at the hide position, raising Z before any XY travel. Re-dimensioning
    ''' CoverDetectHistory without Preserve zeroes every entry, so each tray's cover is checked
    ''' again on the next approach.
    ''' </summary>
    Public Sub HideArm()
        Try
            If GSuspendAll Then Exit Sub
            ReDim CoverDetectHistory(UBound(CoverDetectHistory))
            MoveToZ(objTester.HideArmZ)
            objCont.IndependentMove(1, objTester.HideArmX)
            MoveToY(objTester.HideArmY)
            MoveToX(objTester.HideArmX)
        Catch ex As Exception
            ExceptionHandler("Hide Arm", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Flags a miscontact when the difference between the back-pin reading (pins 1 and 3) and Res
    ''' (pins 2 and 4) falls outside the window from ContactResMin to ContactResMax. For example,
    ''' Res 50 and back 48 give 2, which passes for a window of 1 to 5. A Res of -10000 means
    ''' measure it here; the bias is converted from mA to A by dividing by 1000.
    ''' </summary>
    Public Function MisContact(Optional ByRef Res As Single = -10000) As Boolean
        Dim BackResistance As Single
        Dim Amp As Single
        MisContact = False
        Try
            Dim channel As Short = QST.Hardware.MRChannel
            Amp = QST.Hardware.GetBias(channel) / 1000
            If Res = -10000 Then Res = CSng(QST.Barx2G3Parameters.ReadPinPinRes(channel, 10, Amp, 2, 4))
            BackResistance = CSng(QST.Barx2G3Parameters.ReadPinPinRes(channel, 10, Amp, 1, 3))
            If (Math.Abs(BackResistance - Res) > objTester.ContactResMax) Or (Math.Abs(BackResistance - Res) < objTester.ContactResMin) Then
                MisContact = True
            Else
                MisContact = False
            End If

        Catch ex As Exception
            ExceptionHandler("MisContact", ex, ErrModID)
        End Try
    End Function

    ''' <summary>
    ''' Publishes each pocket's serial and tray locations to the test designators. devno counts only
    ''' selected heads, so if head 0 is not selected, channel 1's data goes to designator 0. With
    ''' OCR on and a good read, the first element of the filled-out serial array is used; otherwise
    ''' the raw serial is. Field 2 reads "source tray;X;Y;destination tray;X;Y".
    ''' </summary>
    Public Sub FillDesignators()
        Dim devno As Short
        Dim sn As String
        Dim retval(0) As String
        Try
            If QST Is Nothing Then Exit Sub
            devno = 0

            If CBool(QST.OptionsParameters.hdSelect(0, 1)) Then
                If Me.SliderOfPocket(0) IsNot Nothing Then
                    sn = Me.lSliderOfPocket(0).SliderSerialNumber

                    If Not (Me.lSliderOfPocket(0).OCRMisread) And (objTester.OCREnable) Then
                        retval(0) = ""
                        objSliderType.FillOutSNArray(sn, retval)
                        QST.DesignatorsParameters.HdSerNumber(devno, 1) = retval(0)
                    Else
                        QST.DesignatorsParameters.HdSerNumber(devno, 1) = sn
                    End If
                    With Me.lSliderOfPocket(0)
                        QST.DesignatorsParameters.HdSerNumber(devno, 2) = GetOneTray(.Tray).name & ";" & .RC.X & ";" & .RC.Y & ";" & GetOneTray(.DestTray).name & ";" & .DestRC.X & ";" & .DestRC.Y
                    End With
                Else
                    QST.DesignatorsParameters.HdSerNumber(devno, 1) = ""
                End If
                devno = devno + 1
            End If

            If CBool(QST.OptionsParameters.hdSelect(1, 1)) Then
                If Me.SliderOfPocket(1) IsNot Nothing Then

                    sn = Me.lSliderOfPocket(1).SliderSerialNumber

                    If Not (Me.lSliderOfPocket(1).OCRMisread) And (objTester.OCREnable) Then
                        retval(0) = ""
                        objSliderType.FillOutSNArray(sn, retval)
                        QST.DesignatorsParameters.HdSerNumber(devno, 1) = retval(0)
                    Else
                        QST.DesignatorsParameters.HdSerNumber(devno, 1) = sn
                    End If
                    With Me.lSliderOfPocket(1)
                        QST.DesignatorsParameters.HdSerNumber(devno, 2) = GetOneTray(.Tray).name & ";" & .RC.X & ";" & .RC.Y & ";" & GetOneTray(.DestTray).name & ";" & .DestRC.X & ";" & .DestRC.Y
                    End With

                Else
                    QST.DesignatorsParameters.HdSerNumber(devno, 1) = ""
                End If
            End If
        Catch ex As Exception
            ExceptionHandler("FillDesignators", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Assigned in the constructor from the test software's status object, so the handler below
    ''' receives its StatusChanged events.
    ''' </summary>
    Private WithEvents StatObj As Quasi97.clsQstStatus

    ''' <summary>
    ''' A security-level change reapplies the technician password. The override status clears
    ''' PasswordEntered when its value is 0 and sets it otherwise, and both cases refresh the
    ''' operator tabs.
    ''' </summary>
    Private Sub StatObj_StatusChanged(ByVal StatName As String, ByVal StatValue As String) Handles StatObj.StatusChanged

        Select Case StatName
            Case "QUASI97.SECURITYLEVEL"
                PasswordEntered = objTester.TechPassword
                gfOperator.UpdateTabs()
            Case "ALVETEC.TECHPASSWORDOVERRIDE"
                If (Val(StatValue) = 0) Then
                    PasswordEntered = ""
                Else
                    PasswordEntered = objTester.TechPassword
                End If
                gfOperator.UpdateTabs()

        End Select

    End Sub

    ''' <summary>
    ''' Picks CurrentSlider from its tray cell onto the nozzle and returns True once bit 1 is set.
    ''' It does nothing, returning False, when a slider is already on the nozzle. The cell position
    ''' may be refined by vision through LocateSlider. The nozzle lands with an offset or bumps
    ''' within the pocket play, and records the slider's XY offset for PutDown. Vacuum sensing
    ''' confirms the pick, and the source cell is cleared from the map either way.
    ''' </summary>
    Public Function PickUp(Optional ByRef ForChannel As Short = -1, Optional ByRef DoXOffset As Boolean = True, Optional ByRef Force As Boolean = False) As Boolean
        Dim sensedSlider As Short
        Dim pos As PointF
        Dim bumpInTray As Short
        Dim tray As clsTray
        Dim xPlay As Single, yPlay As Single, xOffset As Single, yOffset As Single, deflection As Single
        Dim clk As New CStopWatchMM
        If GSuspendAll Then Return False
        If CurrentSlider Is Nothing Then Return False
        PickUp = False
        tray = Trays(CurrentSlider.Tray)
        bumpInTray = CShort(tray.InTrayBumpOption)
        ' Play is pocket size minus slider size. For example, a 600 pocket with a 500 slider gives
        ' 100. When the slider parameter is not an override, the offset is the play plus that
        ' parameter: 100 + 20 = 120. When it is an override, the parameter alone is used.
        xPlay = tray.PocketSizeX - objSliderType.SliderSizeX
        yPlay = tray.PocketSizeY - objSliderType.SliderSizeY
        If Not objTester.SliderParams(3).Override Then
            yOffset = tray.PocketSizeY - objSliderType.SliderSizeY + objTester.SliderParams(3).Value
        Else
            yOffset = objTester.SliderParams(3).Value
        End If
        If Not objTester.SliderParams(2).Override Then
            xOffset = tray.PocketSizeX - objSliderType.SliderSizeX + objTester.SliderParams(2).Value
        Else
            xOffset = objTester.SliderParams(2).Value
        End If
        ' And binds tighter than Or, so Y stays positive for channel 1, or when not forced with
        ' OCR and BumpWStage 1. Every other case negates it: channel 0 turns 120 into -120.
        ' ForChannel -1 removes the Y offset, and DoXOffset False removes the X offset.
        If Not (ForChannel = 1 Or Not Force And (objTester.BumpWStage = 1 And objTester.OCREnable)) Then
            yPlay = -yPlay
            yOffset = -yOffset
        End If
        If Not DoXOffset Then xOffset = 0
        If ForChannel = -1 Then yOffset = 0
        If (CurrentState And 1) = 0 Then
            ArmVacuum() = ArmVacuumEnum.stopblow
            MoveToVariableHoldHeight()
            If Not LocateSlider(pos) Then
                PickUp = False
            Else
                Dim sensed As Boolean
                Dim waitMs As Integer
                If objTester.ProductionVacuumSense Or objTester.HoldSensor Then
                    ' Refuses to pick when a pocket valve is open but its pocket senses nothing,
                    ' since a slider the state treats as loaded is missing.
                    If Valve(USBValveDef.Pocket0) <> 0 And Not PocketSense(0) Or Valve(USBValveDef.Pocket1) <> 0 And Not PocketSense(1) Then
                        If objTester.HoldSensor Then
                            gUserMSGBox("Slider is missing from the testpocket, but the vacuum is on. Unable to proceed.", MsgBoxStyle.OkOnly, "AlveTec")
                        End If
                        Return False
                    End If
                End If
                If bumpInTray <> 0 Then
                    objCont.IndependentMove(1, pos.X + tray.PocketSizeX / 2)
                    objCont.MoveToY(pos.Y + tray.PocketSizeY / 2)
                    MoveToX(pos.X + tray.PocketSizeX / 2)
                Else
                    objCont.IndependentMove(1, pos.X + tray.PocketSizeX / 2 + xOffset)
                    objCont.MoveToY(pos.Y + tray.PocketSizeY / 2 + yOffset)
                    MoveToX(pos.X + tray.PocketSizeX / 2 + xOffset)
                End If
                objCont.IntrConnect.VoiceCoil = CalveLor.clsInterconnect.VCOnEnum.VCNeuteral
                ' Lands with the tray overdrive. CheckCapSense returns the deflection beyond that
                ' overdrive, and the next Z targets subtract it.
                MoveToZ(TrayTableZPosition - tray.ZtrayHeight - objSliderType.SliderSizeZ + tray.TrayOverDrive)
                deflection = CheckCapSense(tray.TrayOverDrive, sensedSlider)
                ArmVacuum() = ArmVacuumEnum.ontray
                clk.Reset()
                ' The tray map file is updated during the vacuum delay. Only the remaining time is
                ' slept: an OnPickUp of 300 ms with 120 ms spent sleeps 180 ms.
                tray.UpdateTrayMapFiles(CurrentSlider, True, False, Nothing)
                waitMs = CInt(objTester(clsTester.VacDelayEnum.OnPickUp) - clk.ElapsedTimems)
                If waitMs > 0 Then
                    System.Threading.Thread.Sleep(waitMs)
                End If
                If Not GSuspendAll Then
                    If bumpInTray <> 0 Then
                        ' Bump mode scrubs the slider against the pocket walls: Y to half the play
                        ' and then to the offset before centring, and X to half the play and then
                        ' to the offset.
                        MoveToZ(TrayTableZPosition - tray.ZtrayHeight - objSliderType.SliderSizeZ - objTester.SliderParams(4).Value - deflection)
                        MoveToY(pos.Y + tray.PocketSizeY / 2 - yPlay / 2)
                        MoveToY(pos.Y + tray.PocketSizeY / 2 + yOffset)
                        MoveToY(pos.Y + tray.PocketSizeY / 2)
                        MoveToX(pos.X + tray.PocketSizeX / 2 - xPlay / 2)
                        MoveToX(pos.X + tray.PocketSizeX / 2 + xOffset)
                    Else
                        ' Without bumping, Z rises to the blow-off offset at the slowest speed so
                        ' the slider is lifted gently.
                        objCont.SetSlowestSpeeds(8, True)
                        MoveToZ(TrayTableZPosition - tray.ZtrayHeight - objSliderType.SliderSizeZ - tray.Blowoffoffset)
                        objCont.SetSlowestSpeeds(8, False)
                    End If
                    ' Records how far the nozzle ended from the cell centre. PutDown adds this
                    ' back, so the slider lands with the same offset in its destination cell.
                    CurrentSlider.XYOffset = New PointF(objCont.CurrentPos(1) - (pos.X + tray.PocketSizeX / 2), objCont.CurrentPos(2) - (pos.Y + tray.PocketSizeY / 2))
                    MoveToZ(HoldingHeight)
                    objCont.IntrConnect.VoiceCoil = CalveLor.clsInterconnect.VCOnEnum.vchigh
                    ' With sensing on, the nozzle sensor is polled for VacuumSenseDelay ms from
                    ' the pickup. The hold sensor may prompt the operator, and the final reading
                    ' decides whether bit 1 is set.
                    If objTester.ProductionVacuumSense Or objTester.HoldSensor Then
                        sensed = False
                        Do While clk.ElapsedTimems < objTester.VacuumSenseDelay
                            If Not ArmSense() And Not sensed Then
                                sensed = True
                                LastNozzleSensorTime = clk.ElapsedTimems
                            End If
                        Loop
                        If objTester.HoldSensor Then
                            CheckArmSense()
                        End If
                        If ArmSense() Then
                            ProductionVacuumCounter = 0
                            CurrentState = CurrentState Or CShort(1)
                            tray.SetSliderState(CurrentSlider.Tray, CurrentSlider.RC, Nothing)
                        Else
                            ProductionVacuumCounter = CShort((ProductionVacuumCounter + 1) Mod 16000)
                            If objTester.ProductionVacuumThreshold >= 0 And ProductionVacuumCounter > objTester.ProductionVacuumThreshold Then
                                gUserMSGBox("Production Vacuum Sense Threshold was reached. Restart the Test", MsgBoxStyle.Critical Or MsgBoxStyle.SystemModal, "AlveTec")
                                ' Jumping the counter to the last index makes SlidersLeftTotest 0
                                ' and later requests return Nothing, which ends the production
                                ' loops.
                                RequestSliderCounter = CShort(UBound(SliderTestOrder))
                                ProductionVacuumCounter = 0
                            End If
                            ArmVacuum() = ArmVacuumEnum.stopblow
                            tray.SetSliderState(CurrentSlider.Tray, CurrentSlider.RC, Nothing)
                        End If
                    Else
                        CurrentState = CurrentState Or CShort(1)
                        tray.SetSliderState(CurrentSlider.Tray, CurrentSlider.RC, Nothing)
                    End If
                End If
                PickUp = (CurrentState And 1) <> 0
                If objTester.LogCapSenseAdjustment Then
                    Using sw As New IO.StreamWriter(DocPath & "\SliderDeflection.csv", True)
                        sw.WriteLine("Pickup, " & CurrentSlider.RC.X & "," & CurrentSlider.RC.Y & "," & deflection)
                    End Using
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Places CurrentSlider into its destination cell and clears bit 1. The slider descends with
    ''' the overdrive, blows off in two stages at half and then full blow-off offset, optionally
    ''' scrapes the slider off sideways, and optionally confirms that the nozzle is empty.
    ''' CurrentSlider is set to Nothing at the end. Any path not marked done is logged as a
    ''' vacuum-sense failure.
    ''' </summary>
    Public Function PutDown(Optional ByRef ForceScrapeOff As Boolean = False) As Boolean
        Dim done As Boolean
        Dim deflection As Single
        Dim sensedSlider As Short
        Dim pos As PointF
        Dim clk As New CStopWatchMM
        Dim tray As clsTray = Nothing
        Dim lClk As New CStopWatchMM
        If GSuspendAll Then Return False
        If CurrentSlider Is Nothing Then Return False
        PutDown = False
        Dim sensed As Boolean
        Dim waitMs As Integer
        If (CurrentState And 1) > 0 Then
            tray = Trays(CurrentSlider.DestTray)
            MoveToVariableHoldHeight()
            MoveToSlider(CurrentSlider, False)
            CheckArmSense()
            If GSuspendAll Then
                Return False
            End If
            objCont.IntrConnect.VoiceCoil = CalveLor.clsInterconnect.VCOnEnum.VCNeuteral
            CheckTrayCover(CurrentSlider.DestTray)
            tray.FindXYSliderPosition(CurrentSlider.DestTray, CurrentSlider.DestRC, pos)
            ' The pickup XY offset is added to the cell centre so the slider keeps its position
            ' relative to the nozzle.
            MoveToX(pos.X + tray.PocketSizeX / 2 + CurrentSlider.XYOffset.X)
            MoveToY(pos.Y + tray.PocketSizeY / 2 + CurrentSlider.XYOffset.Y)
            MoveToZ(TrayTableZPosition - tray.ZtrayHeight - objSliderType.SliderSizeZ + tray.TrayOverDrive)
            deflection = CheckCapSense(tray.TrayOverDrive, sensedSlider)
            ' For example, table Z 10000, tray height 2000, deflection 10, slider Z 200 and
            ' blow-off offset 100 give 7740 here and 7690 at the full blow-off below.
            MoveToZ(TrayTableZPosition - tray.ZtrayHeight - deflection - objSliderType.SliderSizeZ - tray.Blowoffoffset / 2)
            ArmVacuum() = ArmVacuumEnum.offtray
            clk.Reset()
            ' Busy-waits OffTrayStarting ms after blowing starts before lowering to the full
            ' blow-off height.
            Do
            Loop Until clk.ElapsedTimems >= objTester(clsTester.VacDelayEnum.OffTrayStarting)
            MoveToZ(TrayTableZPosition - tray.ZtrayHeight - deflection - objSliderType.SliderSizeZ - tray.Blowoffoffset)
            ' A tray with the scratch-off option forces the scrape. Because the parameter is
            ' ByRef, a caller's variable is set True as well.
            If tray.ScratchSliderOffOption Then
                ForceScrapeOff = True
            End If
            If ForceScrapeOff Then
                objCont.IntrConnect.VoiceCoil = CalveLor.clsInterconnect.VCOnEnum.vchigh
                MoveToX(pos.X + tray.PocketSizeX / 2 - tray.ScrapeOffX)
                MoveToY(pos.Y + tray.PocketSizeY / 2 - tray.YDistanceForSliderScratchOff)
            End If
            clk.Reset()
            ' As in PickUp, the map file is written inside the final blow-off delay and only the
            ' remainder is slept.
            tray.UpdateTrayMapFiles(CurrentSlider, False, True, Nothing)
            waitMs = CInt(objTester(clsTester.VacDelayEnum.OffTrayFinal) - clk.ElapsedTimems)
            If waitMs > 0 Then
                System.Threading.Thread.Sleep(waitMs)
            End If
            ArmVacuum() = ArmVacuumEnum.stopblow
            If GSuspendAll Then
                Return False
            End If
            MoveToVariableHoldHeight()
            ' Confirmation reapplies nozzle vacuum to test for a stuck slider. The hold sensor
            ' warns only. Production sensing tries once more from the shifted offsets and warns if
            ' the slider still sticks.
            If objTester.ConfirmSuccessfulBlowOff Then
                If objTester.HoldSensor Then
                    ArmVacuum() = ArmVacuumEnum.ontray
                    clk.Reset()
                    sensed = False
                    Do While clk.ElapsedTimems < objTester.VacuumSenseDelay
                        If Not ArmSense() And Not sensed Then
                            sensed = True
                            LastNozzleSensorTime = clk.ElapsedTimems
                        End If
                    Loop
                    If ArmSense() Then
                        gUserMSGBox("Unable to blow off the slider.", MsgBoxStyle.OkCancel Or MsgBoxStyle.Exclamation Or MsgBoxStyle.SystemModal, "AlveTec")
                    End If
                    ArmVacuum() = ArmVacuumEnum.stopblow
                ElseIf objTester.ProductionVacuumSense Then
                    ArmVacuum() = ArmVacuumEnum.ontray
                    GTimer.Wait(CSng(objTester.VacuumSenseDelay))
                    If ArmSense() Then
                        MoveToZ(TrayTableZPosition - tray.ZtrayHeight - deflection - objSliderType.SliderSizeZ)
                        ArmVacuum() = ArmVacuumEnum.stopblow
                        objCont.MoveToX(pos.X + tray.PocketSizeX / 2 + objTester.SliderParams(2).Value)
                        objCont.MoveToY(pos.Y + tray.PocketSizeY / 2 + objTester.SliderParams(3).Value)
                        ArmVacuum() = ArmVacuumEnum.offtray
                        GTimer.Wait(CSng(objTester(clsTester.VacDelayEnum.OffTrayStarting)))
                        MoveToZ(TrayTableZPosition - tray.ZtrayHeight - deflection - objSliderType.SliderSizeZ - tray.Blowoffoffset)
                        GTimer.Wait(CSng(objTester(clsTester.VacDelayEnum.OffTrayFinal)))
                        MoveToZ(HoldingHeight)
                        ArmVacuum() = ArmVacuumEnum.ontray
                        GTimer.Wait(CSng(objTester.VacuumSenseDelay))
                        If ArmSense() Then
                            gUserMSGBox("Unable to blow off the slider.", MsgBoxStyle.OkCancel Or MsgBoxStyle.Exclamation Or MsgBoxStyle.SystemModal, "AlveTec")
                        End If
                    End If
                    ArmVacuum() = ArmVacuumEnum.stopblow
                End If
            End If
            done = True
            ' Only the destination fields of LastSliderBlownOff are kept.
            LastSliderBlownOff.DestTray = CurrentSlider.DestTray
            LastSliderBlownOff.DestRC.X = CurrentSlider.DestRC.X
            LastSliderBlownOff.DestRC.Y = CurrentSlider.DestRC.Y
            objCont.IntrConnect.VoiceCoil = CalveLor.clsInterconnect.VCOnEnum.vchigh
            If done Then
                CurrentState = CurrentState And Not CShort(1)
            End If
        End If
        ' Writes the slider into its destination cell in the tray map, and the map files are
        ' updated again when done.
        tray.SetSliderState(CurrentSlider.DestTray, CurrentSlider.DestRC, CurrentSlider)
        If done Then
            tray.UpdateTrayMapFiles(CurrentSlider, False, True, Nothing)
        End If
        If objTester.LogCapSenseAdjustment Then
            Using sw As New IO.StreamWriter(DocPath & "\SliderDeflection.csv", True)
                sw.WriteLine("PutDown, " & CurrentSlider.RC.X & "," & CurrentSlider.RC.Y & "," & deflection)
            End Using
        End If
        CurrentSlider = Nothing
        PutDown = done
        If Not done Then LogVacSenseFail("PutDown")
    End Function

    ''' <summary>
    ''' Appends the date, the time and the given text to FailHistory.csv in the documents path. The
    ''' ", " prefix adds an empty column before the text.
    ''' </summary>
    Private Sub LogVacSenseFail(ByRef data As String)
        Using sw As New IO.StreamWriter(DocPath & "\FailHistory.csv", True)
            sw.WriteLine(String.Join(",", New String() {CStr(Today), CStr(TimeOfDay), ", " & data}))
        End Using
    End Sub

    ''' <summary>
    ''' True when the pocket's vacuum sensor reads nonzero. Channels other than 0 and 1, or a
    ''' missing controller, give False.
    ''' </summary>
    Public Function PocketSense(ByRef channel As Short) As Boolean
        If objCont Is Nothing Then Return False
        Select Case channel
            Case 0
                Return objCont.BkBoard.VacuumSense(USBSenseDef.Pocket0, False) <> 0
            Case 1
                Return objCont.BkBoard.VacuumSense(USBSenseDef.Pocket1, False) <> 0
        End Select
        Return False
    End Function

    ''' <summary>
    ''' True when the nozzle's vacuum sensor reads nonzero. PickUp treats True as a slider held.
    ''' </summary>
    Public Function ArmSense() As Boolean
        Return objCont.BkBoard.VacuumSense(USBSenseDef.VacuumSensor, False) <> 0
    End Function

    ''' <summary>
    ''' With the hold sensor and no slider sensed, keeps prompting until the operator stops choosing
    ''' Retry or the sensor recovers. Cancel clears bit 1. It returns True only when a prompt was
    ''' shown, because answer stays 0 otherwise.
    ''' </summary>
    Public Function CheckArmSense() As Boolean
        Dim answer As Short
        If GSuspendAll Then Return False
        If objTester.HoldSensor And Not ArmSense() Then
            Do
                answer = CShort(gUserMSGBox("There is no slider on the arm. Retry?", MsgBoxStyle.RetryCancel, "AlveTec"))
            Loop Until answer <> MsgBoxResult.Retry Or ArmSense()
        End If
        If answer = MsgBoxResult.Cancel Then
            CurrentState = CurrentState And Not CShort(1)
        End If
        Return answer <> 0
    End Function

    ''' <summary>
    ''' The same prompt loop as CheckArmSense for each loaded pocket whose sensor reads empty.
    ''' Cancel clears that pocket's bit. The return value reflects the last prompt shown, or False
    ''' if none was shown.
    ''' </summary>
    Public Function CheckPockets() As Boolean
        Dim answer As Short
        If objTester.HoldSensor Then
            If Not PocketSense(0) And (CurrentState And 2) <> 0 Then
                Do
                    answer = CShort(gUserMSGBox("Slider is not present in the pocket CH 0. Retry?", MsgBoxStyle.RetryCancel, "AlveTec"))
                Loop Until answer <> MsgBoxResult.Retry Or PocketSense(0)
                If answer = MsgBoxResult.Cancel Then
                    CurrentState = CurrentState And Not CShort(2)
                End If
            End If
            If Not PocketSense(1) And (CurrentState And 4) <> 0 Then
                Do
                    answer = CShort(gUserMSGBox("Slider is not present in the pocket CH 1. Retry?", MsgBoxStyle.RetryCancel, "AlveTec"))
                Loop Until answer <> MsgBoxResult.Retry Or PocketSense(1)
                If answer = MsgBoxResult.Cancel Then
                    CurrentState = CurrentState And Not CShort(4)
                End If
            End If
        End If
        Return answer <> 0
    End Function

    ''' <summary>
    ''' Steps W right until either channel's resistance is in range, stopping before the maximum
    ''' distance is exceeded. With a step of 5 and a maximum of 100 that is at most 20 steps. It
    ''' then samples five times, jogging W left and right by ZeroPointOFfset between samples. If the
    ''' spread is within twice the allowed variation, bit 1 marks channel 0 in range and bit 2 marks
    ''' channel 1, so the result is 0 to 3.
    ''' </summary>
    Public Function FindFirstContact(Optional ByRef stype As Short = 0, Optional ByRef Pin1 As Short = 2, Optional ByRef pin2 As Short = 4) As Short
        Dim firstIdx As Short, resIdx As Short, contacts As Short
        Dim k As Short
        Dim r As Single
        Dim res() As String = {"", "", "", ""}
        FindFirstContact = 0
        Try
            ' Set for the duration of the search and cleared in Finally.
            ProbeAlignResistanceMeasure = True
            Dim distance As Single
            Dim maxRes As Double, minRes As Double
            Dim startPos As Single
            If QST Is Nothing Then
                gUserMSGBox("Load Quasi97 First", MsgBoxStyle.OkOnly, "AlveTec")
                Return 0
            End If
            distance = 0
            Do
                objCont.MoveWRight(objTester.Find1ContactStepSize)
                FindInResistanceArray(GetResistance(), objTester.ResMin, objTester.ResMax, firstIdx, resIdx)
                distance = distance + objTester.Find1ContactStepSize
            Loop Until distance + objTester.Find1ContactStepSize > objTester.Find1ContactMaxDistance Or firstIdx >= 0
            maxRes = -100
            minRes = 10000000.0
            If firstIdx >= 0 Then
                startPos = objCont.CurrentPos(4)
                For k = 1 To 5
                    res = GetResistance()
                    r = CSng(res(resIdx))
                    If r < minRes Then minRes = r
                    If r > maxRes Then maxRes = r
                    objCont.MoveWLeft(objTester.ZeroPointOFfset)
                    objCont.MoveWRight(objTester.ZeroPointOFfset)
                Next k
                ' The in-range check uses the last of the five readings, and only when the five
                ' samples agree within the spread limit.
                If maxRes - minRes <= 2 * objTester.MaxResistanceVariation Then
                    If CDbl(res(0)) >= objTester.ResMin And CDbl(res(0)) <= objTester.ResMax Then
                        contacts = contacts Or CShort(1)
                    End If
                    If CDbl(res(3)) >= objTester.ResMin And CDbl(res(3)) <= objTester.ResMax Then
                        contacts = contacts Or CShort(2)
                    End If
                End If
            End If
            FindFirstContact = contacts
        Catch ex As Exception
            ExceptionHandler("DetectZeroPoint", ex, ErrModID)
        Finally
            ProbeAlignResistanceMeasure = False
            Cursor.Current = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Lowers the nozzle until its capacitive sensor changes. Coarse steps compare each reading
    ''' with the previous one, and a change of more than CapSenseRepeatability after scaling by 1000
    ''' counts as contact. The search then backs up 1.5 coarse steps and fine-steps the same
    ''' distance, comparing against the reading taken after backing up. A rounded reading of 0 or 5
    ''' aborts as a dead sensor. Progress lines are inserted at the top of StatStr, and
    ''' Startinprogress is restored in Finally.
    ''' </summary>
    Public Function FindNozzleFirstContact(ByRef NozzleSenseAvg As Short, ByRef StatStr As ListBox, Optional ByRef SkipCoarseFind As Boolean = False) As Boolean
        Dim travel As Single
        Dim wasInProgress As Boolean
        FindNozzleFirstContact = False
        Try
            wasInProgress = Startinprogress
            Startinprogress = True
            StatStr.Items(0) = "Preparing for Find Point of Contact..."
            Dim lastSense As Single
            Dim startZ As Single = objCont.CurrentPos(3)
            lastSense = objCont.NozzleSense(True, 100)
            StatStr.Items.Insert(0, "Initial Position: " & startZ & " | Sensor Output " & Math.Round(lastSense, 3))
            Dim sense As Single
            Dim touched As Boolean
            Dim stepSize As Single
            If Math.Round(lastSense, 2) = 0 Or Math.Round(lastSense, 2) = 5 Then
                gUserMSGBox("Nozzle Sensor is not working.", MsgBoxStyle.OkOnly, "AlveTec")
                Return False
            End If
            stepSize = objTester.CapSenseCoarseStep
            touched = False
            ' For example, a coarse step of 20 with a maximum distance of 200 allows at most 10
            ' steps.
            While Not touched And travel + stepSize <= objTester.CapSenseMaxDistance
                travel = travel + stepSize
                objCont.MoveDown(stepSize)
                sense = objCont.NozzleSense(True, NozzleSenseAvg)
                touched = Math.Abs(sense - lastSense) * 1000 > objTester.CapSenseRepeatability
                StatStr.Items.Insert(0, "Current Position: " & startZ + travel & " | Sensor Output " & Math.Round(sense, 3))
                System.Windows.Forms.Application.DoEvents()
                lastSense = sense
            End While
            If touched Then
                travel = 0
                objCont.MoveUp(CSng(1.5 * objTester.CapSenseCoarseStep))
                GTimer.Wait(CSng(objTester.CapSenseCalibrationDelay))
                touched = False
                lastSense = objCont.NozzleSense(True, NozzleSenseAvg)
                sense = lastSense
                StatStr.Items.Insert(0, "Begining of Fine Stepping  | Sensor Output " & Math.Round(lastSense, 3))
                While Not touched And travel < 1.5 * objTester.CapSenseCoarseStep
                    objCont.MoveDown(objTester.CapSenseFineStep)
                    travel = travel + objTester.CapSenseFineStep
                    sense = objCont.NozzleSense(True, NozzleSenseAvg)
                    StatStr.Items.Insert(0, "Current Position: " & objCont.CurrentPos(3) & " | Sensor Output " & Math.Round(sense, 3))
                    System.Windows.Forms.Application.DoEvents()
                    touched = Math.Abs(sense - lastSense) * 1000 > objTester.CapSenseRepeatability
                End While
                FindNozzleFirstContact = touched
            Else
                FindNozzleFirstContact = False
            End If
        Catch ex As Exception
            ExceptionHandler("FindNozzleFirstContact", ex, ErrModID)
        Finally
            Startinprogress = wasInProgress
        End Try
    End Function

    ''' <summary>
    ''' Returns the nozzle sensor reading minus ExpectedDeflection, or 0 when pickups do not rely on
    ''' the capacitive sensor. With two-slider detection on, a deflection above the slider Z times
    ''' NozzleSense2Slider/100 sets SensedSlider to -1, and one below minus NozzleSenseNoSlider
    ''' percent sets it to 1. Otherwise SensedSlider is left as the caller set it. For example, a
    ''' slider Z of 230 at 50% gives a threshold of 115.
    ''' </summary>
    Public Function CheckCapSense(ByRef ExpectedDeflection As Single, Optional ByRef SensedSlider As Short = 0) As Single
        Dim deflection As Single
        CheckCapSense = 0
        Try
            If Not objTester.RelyOnCapSenseForPickup Then
                deflection = 0
            Else
                deflection = objCont.NozzleSense(False, 10) - ExpectedDeflection
            End If
            If deflection > objSliderType.SliderSizeZ * objTester.NozzleSense2Slider / 100 And objTester.DetectTwoSlidersOnNozzle Then
                SensedSlider = -1
            ElseIf deflection < -1 * (objSliderType.SliderSizeZ * objTester.NozzleSenseNoSlider / 100) And objTester.DetectTwoSlidersOnNozzle Then
                SensedSlider = 1
            End If
            CheckCapSense = deflection
        Catch ex As Exception
            ExceptionHandler("CheckCapSense", ex, ErrModID)
        End Try
    End Function

    ''' <summary>
    ''' Checks contact quality for the pocket under measurement, in production only and with that
    ''' pocket loaded. With reprobing enabled it resets state to 0 and reseats the slider up to
    ''' VerifyCredence times while it is miscontacted or its resistance is out of range. Each reseat
    ''' unprobes, unloads, loads, reprobes and measures again at the saved bias. state 1 tells the
    ''' caller to skip the head.
    ''' </summary>
    Public Sub ValidateHead(ByRef state As Short, ByRef Res As Single)
        Try
            If GSuspendAll Or QST.QuasiParameters.SecurityLevel <> 0 Then Exit Sub
            Dim tries As Short
            Dim miscontacted As Boolean, badRes As Boolean
            Dim channel As Short = QST.Hardware.MRChannel
            If channel = 0 And (CurrentState And 2) = 0 Or channel = 1 And (CurrentState And 4) = 0 Then Exit Sub
            ' The bias is the pretest bias when that is nonzero, else the channel's read bias. It
            ' is captured once and reused for each reseat measurement.
            If objTester.ReprobeSliderIfFailed Then
                state = 0
                badRes = QST.TestSequencer.PreTestEna And (Res < QST.TestSequencer.MinRes Or Res > QST.TestSequencer.MaxRes)
                Dim bias As Single
                If QST.TestSequencer.PreTestEna Then
                    miscontacted = MisContact(Res)
                Else
                    miscontacted = MisContact()
                End If
                If QST.TestSequencer.PreTestAtBias <> 0 Then
                    bias = QST.TestSequencer.PreTestAtBias
                Else
                    bias = QST.Hardware.GetReadBias(channel)
                End If
                tries = 0
                While tries < objTester.VerifyCredence And (miscontacted Or badRes)
                    ' Read bias 2 is turned off during the reseat motion and back on before the
                    ' new measurement.
                    QST.Barx2G3Parameters.ReadBias(2) = False
                    UnProbe(False)
                    UnloadSlider(channel, False)
                    LoadSlider(channel)
                    Probe(False)
                    Reprobes = CShort(Reprobes + 1)
                    QST.Barx2G3Parameters.ReadBias(2) = True
                    QST.Hardware.SetBias(channel, bias)
                    Res = CSng(QST.Barx2G3Parameters.ReadPinPinRes(channel, 10, bias / 1000, 2, 4))
                    badRes = Res < QST.TestSequencer.MinRes Or Res > QST.TestSequencer.MaxRes
                    miscontacted = MisContact(Res)
                    tries = CShort(tries + 1)
                End While
                If objTester.SkipHeadOnMiscontact And miscontacted Then
                    state = 1
                End If
                If QST.TestSequencer.PreTestEna And badRes Then
                    state = 1
                End If
            ElseIf objTester.SkipHeadOnMiscontact And MisContact(Res) Then
                state = 1
            End If
        Catch ex As Exception
            ExceptionHandler("ValidateHead", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Always logs probe-card expiry to HardwareLog. PCAction -1 appends to the file at
    ''' ParameterString, and 0 creates the object it names. An empty ParameterString leaves the
    ''' Select, so nothing is appended or created.
    ''' </summary>
    Public Sub PerformCustomAction()
        Try
            Dim path As String
            ' The log line holds the time, the expiry text, the controller's ZHeight, both channel
            ' slider counters and the last check value.
            Dim msg As String = CStr(Now) & ", Probe Card Lifetime has expired., " & objCont.ZHeight & ", " & objTester.SliderCH0Counter & ", " & objTester.SliderCH1Counter & ", " & objTester.LastCheck
            path = AppDataPath & "\HardwareLog.txt"
            Using sw As New IO.StreamWriter(path, True)
                sw.WriteLine(msg)
            End Using
            Select Case objTester.PCAction
                Case -1
                    If objTester.ParameterString = "" Then Exit Select
                    path = objTester.ParameterString
                    Using sw As New IO.StreamWriter(path, True)
                        sw.WriteLine(msg)
                    End Using
                Case 0
                    If objTester.ParameterString = "" Then Exit Select
                    CreateObject(objTester.ParameterString, "")
            End Select
            ' During a run the completion form is prepared with the warning text and the test is
            ' aborted through AbortTest.
            If QST IsNot Nothing And Startinprogress Then
                If gfProductionTestComplete Is Nothing OrElse gfProductionTestComplete.IsDisposed Then
                    gfProductionTestComplete = New frmProductionComplete
                End If
                gfProductionTestComplete.MainMessage.Text = "Test Aborted." & vbCrLf & objTester.WarningMessage
                AbortProductionTest()
            End If
        Catch ex As Exception
            ExceptionHandler("PerformCustomAction", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Used when BumpWStage is 2 and a slider is on the nozzle. The slider is pushed against an
    ''' empty pocket and then moved to the OCR position. Pocket 0 is used when it is empty and the
    ''' pickup X offset is negative, pocket 1 when it is empty and the Y offset is positive;
    ''' otherwise a message reports that no pocket is free. XYOffset is zeroed because the bump
    ''' resets the slider's position on the nozzle.
    ''' </summary>
    Public Sub BumpInTestPocket()
        Dim UpOffset As Single
        If objTester.MeasUnits = 0 Then
            UpOffset = 25
        Else
            UpOffset = 1
        End If
        If Not GSuspendAll AndAlso (CurrentState And 1) > 0 Then
            MoveToZ(HoldingHeight)
            If (CurrentState And 2) = 0 And CurrentSlider.XYOffset.X < 0 Then
                MoveToY(YPocket0Pos - objTester.SliderParams(7).Value - objSliderType.SliderSizeY / 2)
                MoveToW(WPocketLocation + objTester.SliderParams(8).Value + objSliderType.SliderSizeX / 2)
                MoveToZ(ZPocketPos - objSliderType.SliderSizeZ - objTester.SliderParams(9).Value)
                MoveToY(YPocket0Pos - objSliderType.SliderSizeY / 2 - objTester.SliderParams(10).Value)
                MoveToW(WPocketLocation + objSliderType.SliderSizeX / 2 + objTester.SliderParams(11).Value)
                MoveToY(YPocket0Pos - objSliderType.SliderSizeY / 2)
                MoveToY(YPocket0Pos - objSliderType.SliderSizeY / 2 - UpOffset)
                MoveToW(WPocketLocation + objSliderType.SliderSizeX / 2)
                MoveToW(WPocketLocation + objTester.SliderParams(8).Value + objSliderType.SliderSizeX / 2)
            ElseIf (CurrentState And 4) = 0 And CurrentSlider.XYOffset.Y > 0 Then
                MoveToY(YPocket1Pos + objTester.SliderParams(7).Value + objSliderType.SliderSizeY / 2)
                MoveToW(WPocketLocation + objTester.SliderParams(8).Value + objSliderType.SliderSizeX / 2)
                MoveToZ(ZPocketPos - objSliderType.SliderSizeZ - objTester.SliderParams(9).Value)
                MoveToY(YPocket1Pos + objSliderType.SliderSizeY / 2 + objTester.SliderParams(10).Value)
                MoveToW(WPocketLocation + objSliderType.SliderSizeX / 2 + objTester.SliderParams(11).Value)
                MoveToY(YPocket1Pos + objSliderType.SliderSizeY / 2)
                MoveToY(YPocket1Pos + objSliderType.SliderSizeY / 2 + UpOffset)
                MoveToW(WPocketLocation + objSliderType.SliderSizeX / 2)
                MoveToW(WPocketLocation + objTester.SliderParams(8).Value + objSliderType.SliderSizeX / 2)
            Else
                gUserMSGBox("Can't bump, all pockets are full.", MsgBoxStyle.SystemModal, "AlveTec")
            End If
            MoveToZ(HoldingHeight)
            MoveToY(OCRYPos)
            If CurrentSlider IsNot Nothing Then CurrentSlider.XYOffset = New PointF(0, 0)
            MoveToZ(OCRZPos)
            objVideo.PrepareForOCR(CLogic(objSliderType.SNHMirror), CLogic(objSliderType.SNVMirror), objTester.OCRChannel)
            System.Threading.Thread.Sleep(objTester.OCRDelay)
        End If
    End Sub

    ''' <summary>
    ''' Loads a sort file with one entry per line: part ID, tray, and an optional row and column,
    ''' all separated by commas. An empty row field gives RowNum -1, and the column is not read, so
    ''' ColNum keeps the previous line's value. A missing file keeps the old list. A parse error
    ''' goes to the handler with the list partly filled and SortFileName unchanged.
    ''' </summary>
    Public Sub OpenSortFile(ByRef Filename As String)
        Dim line As String, rowStr As String, colStr As String
        Dim item As SortListType
        Try
            If Filename = "" Or Not IO.File.Exists(Filename) Then Exit Sub
            SortListCol = New List(Of SortListType)
            Using reader As New IO.StreamReader(Filename)
                While Not reader.EndOfStream
                    line = reader.ReadLine()
                    item.partid = ParseNext(line, ",")
                    item.TrayNum = Short.Parse(ParseNext(line, ","))
                    rowStr = ParseNext(line, ",")
                    item.RowNum = -1
                    If rowStr <> "" Then
                        item.RowNum = Short.Parse(rowStr)
                        colStr = ParseNext(line, ",")
                        item.ColNum = Short.Parse(colStr)
                    End If
                    SortListCol.Add(item)
                End While
                SortFileName = Filename
            End Using
        Catch ex As Exception
            ExceptionHandler("OpenSortFile", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Dispatches one manual sort step by SortOption, and each step moves at most one slider. A
    ''' False result tells the caller to stop.
    ''' </summary>
    Public Function ManualSort() As Boolean
        ManualSort = False
        Try
            Select Case SortOption
                Case SortOptEnum.Verify
                    ManualSort = SortVerify()
                Case SortOptEnum.RowCol
                    ManualSort = SortRowCol()
                Case SortOptEnum.SortFile
                    ManualSort = SortFileFunc()
                Case Else
                    ManualSort = False
            End Select
        Catch ex As Exception
            ExceptionHandler("ManualSort", ex, ErrModID)
        End Try
    End Function

    ''' <summary>
    ''' Picks up the next listed slider, reads its ID and puts it back at its destination, which is
    ''' its own cell from BuildSliderDB. A good read clears Marked. It returns False only when the
    ''' list is exhausted.
    ''' </summary>
    Public Function SortVerify() As Boolean
        Me.CurrentSlider = RequestProductionSlider()
        If CurrentSlider Is Nothing Then Return False
        If PickUp(1, True, False) Then
            If SortReadSN() Then
                CurrentSlider.Marked = False
            End If
            PutDown(False)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Moves the next slider to the first open cell of SortDestTray, which is 1-based. A failed
    ''' read, or a full destination, puts the slider down at its current destination instead. A full
    ''' destination also returns False after a message.
    ''' </summary>
    Public Function SortRowCol() As Boolean
        Dim destPos As Point
        Dim destTray As Short
        Me.CurrentSlider = RequestProductionSlider()
        If CurrentSlider Is Nothing Then Return False
        If PickUp(1, True, False) Then
            Dim readOk As Boolean = SortReadSN()
            destTray = CShort(SortDestTray - 1)
            If readOk Then
                If GetOpenTrayPosition_ALL(-1, destTray, destPos) Then
                    CurrentSlider.DestTray = destTray
                    CurrentSlider.DestRC = destPos
                    CurrentSlider.Marked = False
                    PutDown(False)
                    Return True
                End If
                gUserMSGBox("Not enough cells in destination tray.", MsgBoxStyle.SystemModal, "AlveTec")
                SortRowCol = False
                PutDown(False)
                Exit Function
            End If
            PutDown(False)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Sorts by file in two stages. Stage 0 searches the file entries in order for a marked slider
    ''' with a matching serial that passes the tray filter. When none remains, the stage switches to
    ''' 1, which, if part IDs are read, takes the remaining marked sliders in list order. The picked
    ''' slider's ID is read and matched against the file to choose its tray and cell.
    ''' </summary>
    Public Function SortFileFunc() As Boolean
        Dim destPos As Point
        SortFileFunc = False
        If SortListCol.Count = 0 Then Return False
        Try
            CurrentSlider = Nothing
            Dim destTray As Short, k As Short
            Dim entry As SortListType
            Dim j As Short
            If SortFileStage = 0 Then
                For k = 0 To CShort(SortListCol.Count - 1)
                    entry = SortListCol(k)
                    For j = 0 To CShort(UBound(SliderTestOrder))
                        ' The tray filter passes when the entry's tray equals SortDestTray, or
                        ' when either value is 0, which means any tray.
                        If SliderTestOrder(j).SliderSerialNumber = entry.partid And SliderTestOrder(j).Marked AndAlso (entry.TrayNum = SortDestTray Or SortDestTray = 0 Or entry.TrayNum = 0) Then
                            CurrentSlider = SliderTestOrder(j)
                            Exit For
                        End If
                    Next j
                    If CurrentSlider IsNot Nothing Then Exit For
                Next k
                If CurrentSlider Is Nothing Then
                    SortFileStage = 1
                End If
            End If
            If SortFileStage = 1 And Not SortReadPartID Then
                Return False
            End If
            If SortFileStage = 1 Then
                Do
                    Me.CurrentSlider = RequestProductionSlider()
                    If CurrentSlider Is Nothing Then
                        Return False
                    End If
                Loop Until CurrentSlider.Marked
            End If
            If PickUp(1, True, False) Then
                Dim readOk As Boolean = SortReadSN()
                destTray = SortDestTray
                If readOk Then
                    For k = 0 To CShort(SortListCol.Count - 1)
                        If CurrentSlider.SliderSerialNumber = SortListCol(k).partid Then
                            If SortListCol(k).TrayNum = SortDestTray Or SortDestTray = 0 Or SortListCol(k).TrayNum = 0 Then
                                ' The entry's own tray wins when it is nonzero. Otherwise
                                ' SortDestTray is used, converted to 0-based.
                                If SortListCol(k).TrayNum > 0 Then
                                    destTray = CShort(SortListCol(k).TrayNum - 1)
                                Else
                                    destTray = CShort(SortDestTray - 1)
                                End If
                                ' Entries without a row or column go to the next open cell of that
                                ' tray.
                                If SortListCol(k).RowNum < 0 Or SortListCol(k).ColNum < 0 Then
                                    If GetOpenTrayPosition_ALL(-1, destTray, destPos) Then
                                        CurrentSlider.DestTray = destTray
                                        CurrentSlider.DestRC = destPos
                                        CurrentSlider.Marked = False
                                        If SortUniqueIDs Then SortListCol.RemoveAt(k)
                                        Exit For
                                    End If
                                    gUserMSGBox("Not enough cells in destination tray.", MsgBoxStyle.SystemModal, "AlveTec")
                                    PutDown(False)
                                    Return False
                                End If
                                ' File rows and columns are 1-based. Row 3, column 2 is cell (2,1)
                                ' and is used only if it is empty.
                                If Trays(destTray).GetSliderState(destTray, New Point(CShort(SortListCol(k).RowNum - 1), CShort(SortListCol(k).ColNum - 1))) Is Nothing Then
                                    CurrentSlider.DestTray = destTray
                                    CurrentSlider.DestRC.X = CShort(SortListCol(k).RowNum - 1)
                                    CurrentSlider.DestRC.Y = CShort(SortListCol(k).ColNum - 1)
                                    CurrentSlider.Marked = False
                                    If SortUniqueIDs Then SortListCol.RemoveAt(k)
                                    Exit For
                                End If
                                gUserMSGBox("The target location for the slider is busy ( " & destTray + 1 & ", " & SortListCol(k).RowNum & ", " & SortListCol(k).ColNum & "). Please review your tray map.", MsgBoxStyle.SystemModal, "AlveTec")
                                PutDown(False)
                                Return False
                            End If
                            If SortUniqueIDs Then SortListCol.RemoveAt(k)
                            Exit For
                        End If
                    Next k
                End If
                If CurrentSlider IsNot Nothing Then
                    PutDown(False)
                End If
            End If
            SortFileFunc = True
        Catch ex As Exception
            ExceptionHandler("SortFileFunc", ex, ErrModID)
        End Try
    End Function

    ''' <summary>
    ''' Reads and validates the ID of the nozzle slider for sorting, with Startinprogress held True
    ''' meanwhile. It does the same per-character and overall score checks as ReadSN, asks the
    ''' operator if configured, and stores element 1 of the filled-out serial array or "UNREADABLE".
    ''' If part IDs are not read, it returns True without reading.
    ''' </summary>
    Private Function SortReadSN() As Boolean
        Dim readOk As Boolean
        Dim index As Short
        Dim OCRRejecT As Boolean
        Dim score As Double
        Dim snArray() As String = {"", ""}
        Dim wasInProgress As Boolean = Startinprogress
        Dim k As Short
        Startinprogress = True
        If SortReadPartID Then
            MoveToSN()
            ReadSN(score, False)
            For k = 0 To CShort(UBound(PerCharAr))
                index = CShort(objSliderType.SNMatrix.FindIndex(Function(a) a.position = k + 1))
                If index <= UBound(PerCharAr) And index >= 0 AndAlso PerCharAr(k) < objSliderType.SNMatrix(index).Grade Then
                    OCRRejecT = True
                    Exit For
                End If
            Next k
            OCRRejecT = OCRRejecT Or (score < objSliderType.SNAcceptScore)
            If OCRRejecT Or Not objSliderType.ValidSN(CurSN) Then
                If objTester.DefaultSortAskOperator Then
                    LastOCRScore = score
                    objVideo.Screen = True
                    objVideo.SetFocus()
                    GShowForm(Of frmInputSN)(gfInputSN)
                    gfInputSN.Activate()
                    While Not (UserSNReady)
                        System.Windows.Forms.Application.DoEvents()
                    End While
                    If CurSN <> "" Then
                        readOk = True
                        objSliderType.FillOutSNArray(CurSN, snArray)
                        If CurrentSlider IsNot Nothing Then CurrentSlider.SliderSerialNumber = snArray(1)
                    Else
                        readOk = False
                        If CurrentSlider IsNot Nothing Then CurrentSlider.SliderSerialNumber = "UNREADABLE"
                    End If
                Else
                    readOk = False
                    If CurrentSlider IsNot Nothing Then CurrentSlider.SliderSerialNumber = "UNREADABLE"
                End If
            Else
                readOk = True
                objSliderType.FillOutSNArray(CurSN, snArray)
                If CurrentSlider IsNot Nothing Then CurrentSlider.SliderSerialNumber = snArray(1)
            End If
        Else
            readOk = True
        End If
        Startinprogress = wasInProgress
        Return readOk
    End Function

    ''' <summary>
    ''' Returns the pick position of CurrentSlider's cell in RetXY. Without a locate flag the
    ''' nominal corner is used. Otherwise the camera is placed over the expected slider centre and
    ''' the pixel shift of the vision model is converted with the micrometre-per-pixel factors. For
    ''' example, 10 px at 2.5 per pixel is +25. Only the located axes are then corrected. A failed
    ''' search clears the cell from the map and returns False.
    ''' </summary>
    Public Function LocateSlider(ByRef RetXY As PointF) As Boolean
        If CurrentSlider Is Nothing Then Return False
        Dim camX As Single, camY As Single, expectX As Single, expectY As Single, targX As Single, targY As Single
        Dim foundX As Double, foundY As Double
        Dim tray As clsTray = Trays(CurrentSlider.Tray)
        CheckTrayCover(CurrentSlider.Tray)
        tray.FindXYSliderPosition(CurrentSlider.Tray, CurrentSlider.RC, RetXY)
        If Not tray.LocateX And Not tray.LocateY Then
            LocateSlider = True
        Else
            objTester.PowerLEDs(5, objTester.LED2)
            objVideo.FindShiftSearchRegion(objTester.VisionROIX1, objTester.VisionROIY1, objTester.VisionROIX2, objTester.VisionROIY2, 0, 0, 640)
            MoveToVariableHoldHeight()
            camX = RetXY.X + objSliderType.SliderSizeX / 2 - objTester.NozzleCameraOffsetX
            camY = RetXY.Y + objSliderType.SliderSizeY / 2 - objTester.NozzleCameraOffsetY
            objCont.IndependentMove(1, camX)
            MoveToY(camY)
            MoveToX(camX)
            MoveToZ(TrayTableZPosition - objTray.ZtrayHeight - objSliderType.SliderSizeZ - objTester.WorkingDistance)
            targX = objTester.VisionModelList(0).Targ.X
            targY = objTester.VisionModelList(0).Targ.Y
            foundX = targX
            foundY = targY
            expectX = CSng(camX + (foundX - targX) * objTester.VisionXum_PXL)
            expectY = CSng(camY + (foundY - targY) * objTester.VisionYum_PXL)
            objVideo.PrepareForOCR(0, 0, objTester.NozzleVideoChannel)
            If objVideo.FindShift(objTester.VisionModelList(0).ModelNum, foundX, foundY, 3) Then
                expectX = CSng(expectX + (foundX - targX) * objTester.VisionXum_PXL)
                expectY = CSng(expectY + (foundY - targY) * objTester.VisionYum_PXL)
                If tray.LocateX Then
                    RetXY.X = expectX - (objSliderType.SliderSizeX / 2 - objTester.NozzleCameraOffsetX)
                End If
                If tray.LocateY Then
                    RetXY.Y = expectY - (objSliderType.SliderSizeY / 2 - objTester.NozzleCameraOffsetY)
                End If
                LocateSlider = True
            Else
                LocateSlider = False
                tray.SetSliderState(CurrentSlider.Tray, CurrentSlider.RC, Nothing)
            End If
            objTester.PowerLEDs(objTester.LED1, objTester.LED2)
        End If
    End Function

    ''' <summary>
    ''' Chooses a safe Z for tray travel from the lowest ZtrayHeight among Trays(0) and TrayTypes 1
    ''' onward. At or beyond the OCR Y position, Z is changed only when it is numerically above the
    ''' clearance of table Z minus minimum height minus working distance. Elsewhere it goes to
    ''' HoldingHeight.
    ''' </summary>
    Public Sub MoveToVariableHoldHeight()
        Dim k As Short
        Dim minHeight As Single = Trays(0).ZtrayHeight
        For k = 1 To CShort(TrayTypes.Count - 1)
            If TrayTypes(k).ZtrayHeight < minHeight Then
                minHeight = TrayTypes(k).ZtrayHeight
            End If
        Next k
        If objCont IsNot Nothing Then
            If objCont.CurrentPos(2) >= OCRYPos Then
                If objCont.CurrentPos(3) > TrayTableZPosition - minHeight - objTester.WorkingDistance Then
                    objCont.MoveToZ(TrayTableZPosition - minHeight - objTester.WorkingDistance)
                End If
            Else
                objCont.MoveToZ(HoldingHeight)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets AbortTest only if it is not already set.
    ''' </summary>
    Public Sub AbortProductionTest()
        If Not QST.QuasiParameters.AbortTest Then
            QST.QuasiParameters.AbortTest = True
        End If
    End Sub

    Public Sub CheckForTrayCovers()
    End Sub

    ''' <summary>
    ''' Checks once per tray, until HideArm resets the history, whether a cover is on the tray. Near
    ''' the tray's first cell, with the voice coil off, the nozzle sensor is compared before and
    ''' after descending to the cover-detect depth, and a change above the threshold after scaling
    ''' by 1000 means a cover. The history entry is set before the result is known. The voice coil
    ''' and Startinprogress are restored at the end.
    ''' </summary>
    Public Sub CheckTrayCover(ByRef traynum0 As Short)
        Dim i As Short
        Dim pos As PointF
        If objTester.TrayCoverCheck AndAlso CoverDetectHistory(traynum0) = 0 Then
            Dim coverTouched As Boolean
            Dim lastVoiceCoil As Short = CShort(objCont.IntrConnect.VoiceCoil)
            Dim senseBefore As Single, senseAfter As Single, startZ As Single
            Dim startX As Single, startY As Single
            Dim wasInProgress As Boolean
            objCont.CompleteSimpleMove(1)
            startX = objCont.CurrentPos(1)
            startY = objCont.CurrentPos(2)
            startZ = objCont.CurrentPos(3)
            wasInProgress = Startinprogress
            Startinprogress = True
            If gfProductionTestComplete Is Nothing OrElse gfProductionTestComplete.IsDisposed Then
                gfProductionTestComplete = New frmProductionComplete
            End If
            gfProductionTestComplete.MainMessage.Text = "Detecting Cover on tray " & traynum0 + 1
            gfProductionTestComplete.lblOCRRejectTray.Text = ""
            gfProductionTestComplete.lblOCRRejectTray.Visible = True
            gfProductionTestComplete.TopMost = True
            objCont.MoveToZ(objTester.HideArmZ)
            Trays(i).FindXYSliderPosition(traynum0, New Point(0, 0), pos)
            objCont.IndependentMove(1, pos.X)
            objCont.MoveToY(pos.Y)
            objCont.MoveToX(pos.X)
            objCont.IntrConnect.VoiceCoil = CalveLor.clsInterconnect.VCOnEnum.VCOff
            senseBefore = objCont.NozzleSense(True, 10)
            objCont.MoveToZ(TrayTableZPosition - Trays(traynum0).ZtrayHeight - Trays(traynum0).CoverDetectOffset)
            senseAfter = objCont.NozzleSense(True, 10)
            coverTouched = Math.Abs(senseAfter - senseBefore) * 1000 > objTester.CoverTouchThreshold
            gfProductionTestComplete.lblOCRRejectTray.Text = senseBefore & " - " & senseAfter & "=" & Math.Abs(1000 * (senseAfter - senseBefore))
            CoverDetectHistory(traynum0) = 1
            ' On a detected cover the arm is parked and the event is logged through the driver's
            ' hardware log. Otherwise Z returns to its starting value.
            If coverTouched Then
                objCont.MoveToZ(objTester.HideArmZ)
                objCont.MoveToY(objTester.HideArmY)
                gUserMSGBox("Please remove the cover(s) from tray(s) " & traynum0 + 1 & " and restart the software", MsgBoxStyle.MsgBoxSetForeground, "AlveTec")
                llDriver.GetHandle().HardwarePresentLog(False, "Tray was not removed prior to running the test")
            Else
                objCont.MoveToZ(startZ)
            End If
            objCont.IntrConnect.VoiceCoil = CType(lastVoiceCoil, CalveLor.clsInterconnect.VCOnEnum)
            If gfProductionTestComplete IsNot Nothing AndAlso Not gfProductionTestComplete.IsDisposed Then
                gfProductionTestComplete.Close()
            End If
            Startinprogress = wasInProgress
        End If
    End Sub

    ''' <summary>
    ''' Nozzle vacuum states handled by the ArmVacuum setter. The numeric values are also what the
    ''' getter returns from the stored state.
    ''' </summary>
    Public Enum ArmVacuumEnum
        stopblow = 0
        ontray = 1
        OffPocket = 2
        offtray = 3

    End Enum

    Public Enum SortOptEnum
        Verify = 0
        RowCol = 1
        SortFile = 2
    End Enum

    Public Enum HeadValid
        GOOD = 1
        BADRES = 2
        BADCONTACT = 3
    End Enum

    Public Enum HeadValidState As Short
        GOOD = 0
        BAD = 1
    End Enum

    ''' <summary>
    ''' Bits of CurrentState. Several can be set at once: 7 means a slider on the nozzle and both
    ''' pockets loaded.
    ''' </summary>
    Public Enum MOTIONSTATE As Short
        idle = 0
        LOADED = 1
        ch0loaded = 2
        ch1loaded = 4
        probing = 8
    End Enum

    ''' <summary>
    ''' Milliseconds from the start of a sensing window to the first qualifying sensor reading; 0
    ''' when none occurred.
    ''' </summary>
    Public LastNozzleSensorTime As Single
    Public LastPocketSensorTime As Single

    Public Event PneumaticsChanged()
    Public Event MotionStateChanged(ByVal state As Short)


    ''' <summary>
    ''' Valve indexes passed to the back board's MultipleVacuum.
    ''' </summary>
    Public Enum USBValveDef As Short
        ConnectPressure = 0
        Vac_nBlow = 1
        MirrorSolenoid = 2
        Pocket1 = 6
        Pocket0 = 7
        MainPressure = 8
        MainVacuum = 10
        MainPressureToVac = 12
    End Enum

    ''' <summary>
    ''' Sensor indexes passed to the back board's VacuumSense.
    ''' </summary>
    Public Enum USBSenseDef As Short
        Pocket0 = 6
        Pocket1 = 7
        VacuumSensor = 8
        PressureSensor = 10
    End Enum

    Public SortOption As SortOptEnum
    Public SortReadPartID As Boolean
    Public SortSourceTray As Short
    ''' <summary>
    ''' SortSourceTray and SortDestTray are 1-based. A destination of 0 lets sort-file entries go to
    ''' their own trays.
    ''' </summary>
    Public SortDestTray As Short
    Public SortTestOutcome As Short
    Public SortFileName As String
    Public SortUniqueIDs As Boolean
    ''' <summary>
    ''' 0 while matching sort-file entries; 1 once only marked sliders from the list remain.
    ''' </summary>
    Public SortFileStage As Short
    Private LastSliderBlownOff As New clsSliderDescription
    Private lCurrentState As Short
    Private lDispStatus As String
    Private mvarVacuumState As ArmVacuumEnum
    ''' <summary>
    ''' Busy flag shared across the program. Several helpers set it True temporarily and then
    ''' restore the earlier value.
    ''' </summary>
    Public Startinprogress As Boolean
    Private CompleteTestInProgress As Boolean
    Public CurSN As String
    Public LastOCRScore As Double
    ''' <summary>
    ''' ReadSN and SortReadSN wait in a DoEvents loop until this becomes True.
    ''' </summary>
    Public UserSNReady As Boolean
    ''' <summary>
    ''' The slider currently held, or about to be picked, by the nozzle. It is Nothing after a
    ''' put-down or a load into a pocket.
    ''' </summary>
    Public CurrentSlider As clsSliderDescription
    Public RerunOCRRejectTrayMode As Boolean
    Public Reprobes As Short
    ''' <summary>
    ''' Backing store for the default indexer: slot 0 for channel 0 and slot 1 for channel 1.
    ''' </summary>
    Private lSliderOfPocket(1) As clsSliderDescription
    Private _SliderType As Byte

End Class
