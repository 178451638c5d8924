' Hosts a set of selectable machine diagnostics and runs the one whose radio button was last
' checked. MethLUT maps each test radio button to its routine. btnRunTest_Click locks the
' controls, clears DiagAbort, starts the elapsed-time clock and invokes the chosen routine. Each
' routine calls postTestComplete when it finishes to unlock the controls, except the production
' run, which returns at once and is driven by a one-second timer until PostProductionRun. Aborting
' sets DiagAbort, which the loops poll between steps, and calls AbortFunc when one is installed.
' The magnet meter is read over com232, which is created in the GroupBox2 double-click handler.
Option Explicit On
Imports System.IO.Ports

Friend Class frmDiagnostics

    ''' <summary>
    ''' Control arrays are filled in frmDiagnostics_Load from the designer controls, and click
    ''' handlers find their slot with Array.IndexOf; slot 0 of pBar and txtCurPos is Nothing, so
    ''' indices 1 to 3 line up with X, Y and Z.
    ''' </summary>
    Public cmdPos() As System.Windows.Forms.Button
    Public cmdY() As System.Windows.Forms.Button
    Public pBar() As System.Windows.Forms.ProgressBar
    Public txtCurPos() As System.Windows.Forms.TextBox
    Public txtX() As System.Windows.Forms.TextBox
    Public txtY() As System.Windows.Forms.TextBox
    Public txtZ() As System.Windows.Forms.TextBox


    ''' <summary>
    ''' Serial link to the meter, built in GroupBox2_DoubleClick and opened and closed around each
    ''' measurement or profile run; until it is created, Open on it raises and lands in the caller's
    ''' Catch.
    ''' </summary>
    Public WithEvents com232 As SerialPort
    ''' <summary>
    ''' Cleared at the start of every run in btnRunTest_Click and set by cmdAbortTest_Click; the
    ''' test loops call Application.DoEvents so an abort click can be processed while they run.
    ''' </summary>
    Private DiagAbort As Boolean = False
    ''' <summary>
    ''' The keys are also the set of buttons that btnRunTest_Click disables during a run.
    ''' </summary>
    Private MethLUT As New Dictionary(Of RadioButton, MethodInvoker)
    ''' <summary>
    ''' Always one of the MethLUT keys (rbMechDemo after Load), so btnRunTest_Click can index
    ''' MethLUT with it directly.
    ''' </summary>
    Private curSel As RadioButton


    Private Const ErrModID As String = "frmDiagnostics:"

    ''' <summary>
    ''' Set only by tstRunProduction (to prodRunAbort) and cleared by PostProductionRun, so an abort
    ''' reaches the production sequencer only while a production run is active.
    ''' </summary>
    Private AbortFunc As MethodInvoker

    ''' <summary>
    ''' CheckedChanged fires for the button being unchecked as well as the one being checked, so
    ''' only the checked one updates curSel; the profiler shows its own tab and every other test
    ''' shares tbCommon.
    ''' </summary>
    Private Sub rbClick(sender As Object, e As EventArgs)
        Dim x As RadioButton = DirectCast(sender, RadioButton)
        If x.Checked Then
            curSel = x
            If x Is rbMagnetProfiler Then
                tabCtrl.SelectedTab = tbProfiler
            Else
                tabCtrl.SelectedTab = tbCommon
            End If
        End If
    End Sub

    Private Sub chkDebug_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkDebug.CheckedChanged

        objTester.OPADebug = CBool(chkDebug.Checked)

    End Sub

    Private Sub chkLogForDiag_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkLogForDiag.CheckedChanged

        objMotion.logFineYPositions = CBool(chkLogForDiag.Checked)

    End Sub

    ''' <summary>
    ''' The valves are prepared before the main-pressure flag changes, with a half-second pause in
    ''' between, in both directions.
    ''' </summary>
    Private Sub chkMainPressure_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkMainPressure.CheckedChanged

        PrepareValvesForNormalOp(CBool(chkMainPressure.CheckState))
        Threading.Thread.Sleep(500)
        objCont.MainPressureActivated = CBool(chkMainPressure.CheckState)

    End Sub

    Private Sub chkRespondToQSTEvents_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRespondToQSTEvents.CheckedChanged

        IgnoreQSTEvents = CBool(chkRespondToQSTEvents.CheckState)

    End Sub

    Private Sub chkStoreFailedOPA_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkStoreFailedOPA.CheckedChanged

        objTester.OPAScreenshots = CBool(chkStoreFailedOPA.Checked)

    End Sub

    ''' <summary>
    ''' Also called from FormClosing, so closing the form stops any running loop and signals the
    ''' production sequencer when AbortFunc is set.
    ''' </summary>
    Private Sub cmdAbortTest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbortTest.Click

        DiagAbort = True

        If Not AbortFunc Is Nothing Then
            AbortFunc.Invoke()
        End If

    End Sub

    Private Sub cmdCloseLoop_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCloseLoop.Click

        ' Closes the Y loop at whatever Y position the controller currently reports; the remaining
        ' arguments are fixed.
        objCont.CloseLoop(CShort(BOARD_Y), objCont.CurrentPos(BOARD_Y), 0, False, 0)

    End Sub

    Private Sub cmdConfirmAlign_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdConfirmAlign.Click

        gfConfirmAlignment.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' Cycles bars endlessly: the starting tray map is snapshotted, then each pass rebuilds the bar
    ''' list, loads each bar, probes it and steps through its sliders, and after all bars the map is
    ''' restored from the snapshot so the next pass sees the same bars. It ends on abort or suspend
    ''' (checked after each slider), when no bars are found, or when loading fails with the hold
    ''' sensor at TRAY_LOOP.
    ''' </summary>
    Private Sub tstMechDemo()
        Dim t, b, s As Short
        Dim tries As Integer
        Dim baselist(,,) As clsSliderDescription
        Dim workslider As clsSliderDescription
        ' txtNumCycles shows "inf" during the demo; Finally puts the user's value back on every
        ' exit path, including the Exit Sub lines.
        Dim savedTestIterations As String = txtNumCycles.Text
        Try
            txtNumCycles.Text = "inf"


            If Not IO.Directory.Exists(DocPath & "\" & "PxAlignImage") And chkPxAlign.Checked Then
                IO.Directory.CreateDirectory(DocPath & "\" & "PxAlignImage")
            End If

            ' write head
            Using MyFile As New System.IO.StreamWriter(DocPath & "\" & "mechdemo.csv", True)

                Dim outputstr As String

                ' The file is opened in append mode, so each run with pixel alignment on adds
                ' another header line before its rows.
                If chkPxAlign.Checked Then
                    outputstr = "Date,Row,Score,ProbePx,BarPxOffset,BarPxSlope"
                    MyFile.WriteLine(outputstr)    ' Write out a line to MyFile
                End If


                ' Snapshot dimensions come from the first tray type; positions with no slider stay
                ' Nothing and are later restored as empty positions.
                ReDim baselist(TrayTypes(0).NumberOfTrays - 1, TrayTypes(0).BarsPerTray - 1, objMotion.TotalSliders - 1)
                For t = 0 To UBound(baselist, 1)
                    For b = 0 To UBound(baselist, 2)
                        For s = 0 To UBound(baselist, 3)
                            If objMotion.GetSlider(t, New Point(b, s)) IsNot Nothing Then
                                baselist(t, b, s) = New clsSliderDescription
                                baselist(t, b, s).Tray = t
                                baselist(t, b, s).RC.X = b
                                baselist(t, b, s).RC.Y = s
                                baselist(t, b, s).TestOutComeNumeric = objMotion.GetSlider(t, New Point(b, s)).TestOutComeNumeric
                            End If
                        Next
                    Next
                Next

                tries = 0
                While Not DiagAbort
                    Call objMotion.BuildBarDB(1)

                    ' BuildBarDB(1) finding nothing to test ends the demo outright; Using and
                    ' Finally still close the file and restore the controls.
                    If objMotion.BarsLeftToTest <> 0 Then
                        Do While objMotion.BarsLeftToTest > 0
                            workslider = objMotion.RequestProductionSlider(False)

                            objMotion.CurrentSlider = workslider

                            ' When StartMotion fails and the hold sensor is not TRAY_LOOP, the
                            ' loop just requests another slider on its next pass without counting
                            ' a try.
                            If objMotion.StartMotion(0) Then

                                If chkPxAlign.Checked Then
                                    outputstr = Now() & "," & workslider.RC.X & "," & objMotion.PxAlignScore & "," & objMotion.CurProbePxTarget & "," & objMotion.CurBarPxOffset & "," & objMotion.CurBarPxSlope
                                    MyFile.WriteLine(outputstr)    ' Write out a line to MyFile
                                End If

                                objMotion.Probe()

                                ' Starts at the requested slider's row index and runs to the end
                                ' of the row; if the row has no slider at some index, the previous
                                ' slider stays current and is moved to again.
                                For s = workslider.RC.Y To objMotion.TotalSliders - 1

                                    ' Pick the next slider in line of the current row.
                                    If objMotion.GetCurRowSlider(s) IsNot Nothing Then
                                        objMotion.CurrentSlider = objMotion.GetCurRowSlider(s)
                                    End If

                                    ' Test target
                                    objMotion.MoveToSlider()
                                    UpdateElapsedTime()

                                    ' Screenshots are taken at the first, middle and last slider
                                    ' only; with TotalSliders = 10 that is s = 0, s = 5 (10 \ 2)
                                    ' and s = 9.
                                    If chkPxAlign.Checked And (s = 0 Or s = objMotion.TotalSliders - 1 Or s = objMotion.TotalSliders \ 2) Then
                                        objVideo.PrepareForOCR(0, 0, 0)
                                        objVideo.SaveScreen(DocPath & "\PxAlignImage\" & Now().ToString("hh-mm-ss") & ".bmp", CStr(workslider.RC.X))
                                        objVideo.RestoreOriginalView()
                                    End If
                                    ' Handle any user operations
                                    Application.DoEvents()
                                    ' Checked after every slider move so an abort stops mid-row;
                                    ' StopMotion runs before leaving so the bar is not left under
                                    ' motion.
                                    If DiagAbort Or GSuspendAll Then
                                        objMotion.StopMotion()
                                        Exit Sub
                                    End If
                                Next s

                                objMotion.ModifyCurRow(True)

                                objMotion.StopMotion()
                                ' tries counts completed rows only and is shown in txtCurCycle
                                ' below.
                                tries = tries + 1
                            Else
                                If objTester.HoldSensor = clsTester.OPADevice.TRAY_LOOP Then
                                    Exit Sub
                                End If
                                UpdateElapsedTime()
                            End If

                            txtCurCycle.Text = CStr(tries)

                            Application.DoEvents()
                        Loop

                        ' With IO tray selection the bar goes back to the input trays before the
                        ' tray map is rebuilt.
                        If TrayTypes(0).IOTraySelection = frmTray.IOTRAYSEL.IO Then
                            objMotion.ReplaceBarToInputTrays()
                        End If

                        ' Each position gets a fresh clsSliderDescription carrying the snapshotted
                        ' outcome, so outcomes written during the pass do not carry into the next
                        ' pass.
                        For t = 0 To UBound(baselist, 1)
                            For b = 0 To UBound(baselist, 2)
                                For s = 0 To UBound(baselist, 3)
                                    Dim loc As New Point(b, s)
                                    If Not baselist(t, b, s) Is Nothing Then
                                        workslider = New clsSliderDescription
                                        workslider.Tray = t
                                        workslider.RC = loc
                                        workslider.TestOutComeNumeric = baselist(t, b, s).TestOutComeNumeric
                                        objMotion.SetSlider(t, loc, workslider)
                                    Else
                                        objMotion.SetSlider(t, loc, Nothing)
                                    End If
                                Next
                            Next
                        Next

                    Else    ' nothing found to test
                        Exit Sub
                    End If
                End While

                ' Reached only when DiagAbort stops the outer loop at its top; CurrentState is a
                ' bit set, so the And tests the loaded bit.
                If objMotion.CurrentState And clsMotion.MOTIONSTATE.loaded Then
                    objMotion.StopMotion()      ' Turn the vacuum OFF
                End If
            End Using

        Catch ex As Exception
            ExceptionHandler("MechDemo", ex, ErrModID)

        Finally
            txtNumCycles.Text = savedTestIterations
            postTestComplete()
        End Try

    End Sub


    ''' <summary>
    ''' Runs only with a bar loaded: asks for a magnet value, then seeks pads at each 1-based slider
    ''' number in txtSlider (separated by ";") with front-end power on, appending one CSV row per
    ''' run and showing the results in lstPadSeek. The slider that was current beforehand is
    ''' restored at the end and on error.
    ''' </summary>
    Private Sub tstPadSeek()
        Dim v As String
        Dim pad() As Single
        Dim savedslider As clsSliderDescription
        Dim QST() As String
        Dim padnum As Short
        Dim firsttime As Boolean
        Dim ln1, ln2 As String


        Try
            If objMotion.CurrentState And clsMotion.MOTIONSTATE.loaded Then

                ' The local QST string array hides the QST object that the production run uses.
                savedslider = objMotion.CurrentSlider
                ' Init
                QST = Split(txtSlider.Text, ";")
                lstPadSeek.Items.Clear()

                lstPadSeek.Items.Insert(0, "starting cmdDiagOPA_Click")
                v = InputBox("Enter Magnet Resistance or temperature", , "0")
                ' Tested before the StreamWriter below creates the file in append mode, so the
                ' header row is written only for a new file.
                If Not IO.File.Exists(DocPath & "\" & "debugOPA.csv") Then
                    firsttime = True
                End If

                Using MyFile As New System.IO.StreamWriter(DocPath & "\" & "debugOPA.csv", True)
                    objMotion.FrontEndPowerON(True)

                    ln1 = "Time,Bar#,Mag RES,OPA OFFSET,OPA PITCH"
                    ln2 = Now.ToString("hh.mm.ss") & "," & objMotion.CurrentSlider.RC.X & "," & v & "," & gfMain.lblCurOffset.Text & "," & gfMain.lblSliderPitchEff.Text

                    ' One slot per entry; entries that are skipped leave their slot at 0.
                    ReDim pad(UBound(QST))

                    For padnum = 0 To UBound(QST)

                        ' Entries whose Val is 0 are skipped, e.g. "3;0;7" seeks at sliders 3 and
                        ' 7 only; a seeked entry must also parse as a whole number for Short.Parse
                        ' below, or the run drops into Catch.
                        If Val(QST(CInt(padnum))) Then

                            ln1 = ln1 & ",PAD OFFSET @ " & QST(CInt(padnum))

                            ' Converts the 1-based entry to a row index, e.g. "3" selects
                            ' GetCurRowSlider(2).
                            objMotion.CurrentSlider = objMotion.GetCurRowSlider(CShort(Short.Parse(QST(CInt(padnum))) - 1))

                            objMotion.MoveToSlider()

                            objMotion.SeekPads(pad(padnum), lstPadSeek)

                            ln2 = ln2 & "," & CStr(pad(padnum))
                            ' An abort still lets the partial row be written, with the pads
                            ' measured so far.
                            If DiagAbort Then
                                Exit For
                            End If
                        End If

                    Next
                    objMotion.FrontEndPowerON(False)

                    If firsttime Then
                        MyFile.WriteLine(ln1)   ' write top of .csv file.
                    End If

                    MyFile.WriteLine(ln2)

                    ' Each line is inserted at index 0, so the list reads newest first and the
                    ' summary appears above the per-pad lines.
                    lstPadSeek.Items.Insert(0, "Time " & (Now).ToString("hh.mm.ss"))
                    lstPadSeek.Items.Insert(0, "MagRes - " & CStr(v))
                    lstPadSeek.Items.Insert(0, "OPA Offs " & gfMain.lblCurOffset.Text)
                    lstPadSeek.Items.Insert(0, "OPA Pitch " & gfMain.lblSliderPitchEff.Text)

                    For padnum = 0 To UBound(pad)
                        lstPadSeek.Items.Insert(0, "Pad Seek#" & padnum.ToString & " " & CStr(pad(padnum)))
                    Next

                    lstPadSeek.Items.Insert(0, "Done cmdDiagOPA_Click")

                    'restore suspended slider last used prior to out of band read
                    objMotion.CurrentSlider = savedslider
                End Using
            End If

        Catch ex As Exception
            ' savedslider is set only after the loaded check passes, so power-off and restore are
            ' skipped when the failure came before that.
            If savedslider IsNot Nothing Then
                objMotion.FrontEndPowerON(False)
                objMotion.CurrentSlider = savedslider
            End If
            ExceptionHandler("cmdDiagOPA_Click", ex, ErrModID)
        Finally
            postTestComplete()
        End Try
    End Sub

    ''' <summary>
    ''' After confirmation, zeroes positioner EEPROM fields 0 to 95 and sends them, writes a fixed
    ''' set of values into the main EEPROM and sends it, rebuilds the tester settings and writes the
    ''' setup file, then exits the application. The button is disabled while the prompt is open.
    ''' </summary>
    Private Sub cmdFactoryReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFactoryReset.Click
        Dim resp As MsgBoxResult
        Dim x As Short

        Try

            cmdFactoryReset.Enabled = False

            resp = gUserMSGBox("Warning! This will reset all positions in the eeprom to factory defaults. This procedure should be done if: " & vbCrLf & _
                "* eeprom became corrupted" & vbCrLf & _
                "* eeprom was replaced" & vbCrLf & _
                "* tester is undergoing conversion from slider to bar" & vbCrLf & _
                "Complete tester realignment will be necessary. Do you wish to continue and reset all positions?", _
                MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, _
                "Barcont")

            If resp = MsgBoxResult.Yes Then

                For x = 0 To 95
                    objCont.BkBoard.PositionerEERPROM.EESetField(x, "0")
                Next x

                objCont.BkBoard.PositionerEERPROM.EESend()


                With objCont.BkBoard.mainEEPROM
                    .EESetField(4, "#1230")
                    .EESetField(11, "1990")
                    .EESetField(21, "0")
                    .EESetField(5, "00")
                    .EESetField(20, "BarCont")
                    .EESetField(6, "0")
                    .EESetField(7, "0")
                    .EESetField(22, "05BC")
                    .EESetField(8, "0")
                    .EESetField(13, "100000")
                    .EESetField(9, "70000")
                    .EESetField(12, "130000")
                    .EESetField(16, "0")
                    .EESetField(14, "0")
                    .EESetField(15, "0")
                    .EESetField(10, "1000")
                    .EESetField(18, "60")
                    .EESetField(17, "0")
                    .EESend()
                End With

                ' The flag is raised only around the clsTester constructor and lowered straight
                ' after, so it affects that construction alone.
                SkipReadingFromISITester = True
                objTester = New clsTester
                SkipReadingFromISITester = False
                objTester.WriteToSetupFile()

                Call modMain.ExitApp()

            End If
            ' Reached only when the user answers No, because a Yes ends with ExitApp.
            cmdFactoryReset.Enabled = True

        Catch ex As Exception
            ExceptionHandler("cmdFactoryReset", ex, ErrModID)
        End Try

    End Sub

    Private Sub cmdFindHomes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFindHomes.Click

        cmdFindHomes.Enabled = False

        ' Home search with the override argument set to False; the button stays disabled until it
        ' returns.
        FindHomeOverride(False)

        Cursor.Current = Cursors.Default

        cmdFindHomes.Enabled = True

    End Sub


    Private Sub cmdMeasure_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMeasure.Click

        Try
            ' The port is held open only for one reading.
            com232.Open()
            txtMeasure.Text = MagnetMeasure()
            com232.Close()
        Catch ex As Exception
            ExceptionHandler("MagnetMeasure", ex, ErrModID)
        End Try

    End Sub

    ''' <summary>
    ''' With no bar loaded, finds the first tray and bar holding an available slider, confirms with
    ''' the user and picks it, then places and re-picks it at every enabled bar position of the tray
    ''' in random order, finally placing it at the last position visited.
    ''' </summary>
    Private Sub tstOneTrayTest()

        Dim s As Short
        Dim rndBars() As Short
        Dim bars As New List(Of Integer)

        Try
            If objMotion.CurrentState And clsMotion.MOTIONSTATE.loaded Then
                gUserMSGBox("Unload a bar first", MsgBoxStyle.OkOnly, "Barcont")
                Exit Sub
            End If

            Dim b, t As Short

            ' Cleared so the search loops can use CurrentSlider both as the result and as the
            ' signal to leave the outer tray loop.
            objMotion.CurrentSlider = Nothing

            For t = 0 To TrayTypes(0).NumberOfTrays - 1 'now loop thru trays
                For b = 0 To TrayTypes(0).BarsPerTray - 1
                    If Not objMotion.GetFirstAvailSlider(t, b) Is Nothing Then
                        If gUserMSGBox("Found Tray " & 1 + t & " Bar " & 1 + b & ". Click OK to proceed.", MsgBoxStyle.OkCancel, "Barcont") = MsgBoxResult.Cancel Then
                            Exit Sub
                        Else
                            objMotion.CurrentSlider = objMotion.GetFirstAvailSlider(t, b)
                            Exit For
                        End If
                    End If
                Next
                If Not objMotion.CurrentSlider Is Nothing Then
                    Exit For
                End If
            Next
            If objMotion.CurrentSlider Is Nothing Then
                gUserMSGBox("No bars enabled in the tray map.", MsgBoxStyle.Exclamation, "Barcont")
                Exit Sub
            End If

            'remove next line if continue on is to be supported
            objMotion.Pick()

            ' save the bar list, remove from the row any bars that that are not enabled.

            For b = 0 To TrayTypes(0).BarsPerTray - 1
                ' Column 1 of the bar list row marks whether that bar position is enabled.
                If TrayTypes(0).BarList.Rows(b)(1) Then
                    bars.Add(b)
                End If
            Next

            ' With no enabled bars this makes an empty array, the visit loop is skipped, and the
            ' final Place returns the bar to where it was picked.
            ReDim rndBars(bars.Count - 1)
            s = 0
            While bars.Count > 0
                ' Draws without replacement: Rnd() * 16000 is truncated and reduced modulo the
                ' remaining count, e.g. Rnd() = 0.5 with 3 bars left gives 8000 Mod 3 = 2.
                Dim a As Short = CShort(Int(Rnd() * 16000) Mod bars.Count)

                rndBars(s) = CShort(bars(a))
                bars.RemoveAt(a)

                s = CShort(s + 1)

            End While

            For s = 0 To UBound(rndBars)
                Application.DoEvents()
                If DiagAbort Then Exit For
                ' Place works from the current slider's RC, so changing X retargets the bar
                ' position; after the loop X keeps the last shuffled value, which the closing
                ' Place uses.
                objMotion.CurrentSlider.RC.X = rndBars(s)

                objMotion.Place()
                UpdateElapsedTime()
                ' Handle any user operations
                Application.DoEvents()
                objMotion.Pick()
            Next

            objMotion.Place()
        Catch ex As Exception
            ExceptionHandler("tstOneTrayTest", ex, ErrModID)
        Finally
            postTestComplete()
        End Try

    End Sub

    Private Sub cmdPos_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cmdPos_3.Click, _cmdPos_2.Click, _cmdPos_1.Click, _cmdPos_0.Click

        ' The captured X and Z pairs become the four region points that tstMagnetProfile reads.
        Dim index As Short = CShort(Array.IndexOf(cmdPos, eventSender))

        txtX(index).Text = CStr(objCont.CurrentPos(BOARD_X))
        txtZ(index).Text = CStr(objCont.CurrentPos(BOARD_Z))

    End Sub

    ''' <summary>
    ''' Moves to 250 random sliders of the current row, stopping early on abort or suspend.
    ''' </summary>
    Private Sub tstRandomSlidertest()
        Try
            Dim tries As Short
            Dim index As Short
            Dim tmr As Date = Now
            For tries = 1 To 250
                ' A positive argument makes Rnd return the next number in its sequence; the index
                ' is Int(Rnd * 10000 Mod TotalSliders), e.g. 0.12345 gives 1234.5 Mod 10 = 4.5,
                ' which Int makes 4.
                index = CShort(Int(Rnd(tmr.ToOADate) * 10000 Mod objMotion.TotalSliders))
                objMotion.CurrentSlider = objMotion.GetCurRowSlider(index)
                objMotion.MoveToSlider()
                UpdateElapsedTime()
                Application.DoEvents()
                txtCurCycle.Text = CStr(tries)
                If (DiagAbort) Or (GSuspendAll) Then Exit For
            Next tries
        Catch ex As Exception
            ExceptionHandler("cmdrandomslidertest", ex, ErrModID)
        Finally
            postTestComplete()
        End Try
    End Sub

    ''' <summary>
    ''' Disabled until tstRunProduction starts a run; each tick decides whether to wait, start
    ''' another cycle or finish.
    ''' </summary>
    Private WithEvents tmrPollforProductionDone As New System.Windows.Forms.Timer With {.Interval = 1000, .Enabled = False}
    ''' <summary>
    ''' Starts a multi-cycle production run without blocking: it snapshots slider outcomes into
    ''' GhostSliderMap, cuts the operator window timeout to 1 while saving the old value, resets the
    ''' cycle count, installs prodRunAbort and starts the poll timer. Without a QST object the
    ''' controls are unlocked at once and nothing runs.
    ''' </summary>
    Public Sub tstRunProduction()

        If QST Is Nothing Then
            postTestComplete()
            Exit Sub
        End If

        Try

            ReDim GhostSliderMap(0 To CInt(TrayTypes(0).NumberOfTrays) - 1, 0 To CInt(TrayTypes(0).BarsPerTray) - 1, 0 To objMotion.TotalSliders - 1)
            For X As Short = 0 To UBound(GhostSliderMap, 1)
                For Y As Short = 0 To UBound(GhostSliderMap, 2)
                    For Z As Short = 0 To UBound(GhostSliderMap, 3)
                        If Not objMotion.GetSlider(X, New Point(Y, Z)) Is Nothing Then
                            GhostSliderMap(X, Y, Z) = objMotion.GetSlider(X, New Point(Y, Z)).TestOutComeNumeric
                        End If
                    Next
                Next
            Next

            ' Restored in PostProductionRun, which ends every run that gets past this point.
            SavedOperatorWindowTimeOut = objTester.OperatorWindowTimeOut
            objTester.OperatorWindowTimeOut = 1
            txtCurCycle.Text = "0"
            AbortFunc = AddressOf prodRunAbort
            tmrPollforProductionDone.Enabled = True


        Catch ex As Exception
            ExceptionHandler("cmdRunProduction", ex, ErrModID)
            postTestComplete()
        End Try

    End Sub

    ''' <summary>
    ''' QuasiAbortByBarcont is true only while AbortTest is being set, and AbortTest is set only if
    ''' it is not already set.
    ''' </summary>
    Public Sub prodRunAbort()
        QuasiAbortByBarcont = True

        If Not QST.QuasiParameters.AbortTest Then
            QST.QuasiParameters.AbortTest = True

        End If

        QuasiAbortByBarcont = False

    End Sub

    ''' <summary>
    ''' The timer is disabled first so a slow tick cannot overlap the next, and it is re-armed only
    ''' on the paths that continue the run. Example with txtNumCycles = "3": idle ticks start cycles
    ''' 1, 2 and 3, ticks during a start just wait, and the next idle tick finds 3 &lt; 3 false and
    ''' finishes.
    ''' </summary>
    Private Sub tmrPollforProductionDone_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrPollforProductionDone.Tick

        tmrPollforProductionDone.Enabled = False

        UpdateElapsedTime()

        If DiagAbort Or GSuspendAll Then
            prodRunAbort()

        ElseIf objMotion.StartInProgress Then
            tmrPollforProductionDone.Enabled = True
            Exit Sub

        ElseIf (CShort(Short.Parse(txtCurCycle.Text)) < CShort(Short.Parse(txtNumCycles.Text))) Then


            ' Each cycle begins from the outcomes captured when the run started.
            ResetToGhostMap()


            ' Setting Start hands the next cycle to the QST sequencer; ticks then wait while
            ' objMotion reports StartInProgress.
            QST.QuasiParameters.Start = True
            txtCurCycle.Text = CShort((CShort(txtCurCycle.Text)) + 1).ToString

            ' If an abort arrived during this tick, the run ends here through PostProductionRun.
            If Not DiagAbort Then
                tmrPollforProductionDone.Enabled = True
                Exit Sub
            End If
        End If
        PostProductionRun()
    End Sub
    ''' <summary>
    ''' Test outcome per tray, bar and slider captured by tstRunProduction; positions with no slider
    ''' at capture time stay 0.
    ''' </summary>
    Private GhostSliderMap(,,) As Short
    Private SavedOperatorWindowTimeOut As Double
    ''' <summary>
    ''' Only sliders that still exist are reset, and none are recreated, unlike the rebuild in
    ''' tstMechDemo.
    ''' </summary>
    Private Sub ResetToGhostMap()
        If TrayTypes(0).IOTraySelection = frmTray.IOTRAYSEL.IO Then
            objMotion.ReplaceBarToInputTrays()
        End If
        For t As Short = 0 To UBound(GhostSliderMap, 1)
            For b As Short = 0 To UBound(GhostSliderMap, 2)
                For s As Short = 0 To UBound(GhostSliderMap, 3)
                    If Not objMotion.GetSlider(t, New Point(b, s)) Is Nothing Then
                        objMotion.GetSlider(t, New Point(b, s)).TestOutComeNumeric = GhostSliderMap(t, b, s)
                    End If
                Next
            Next
        Next
    End Sub
    ''' <summary>
    ''' Clearing AbortFunc keeps later abort clicks from reaching QST after the run is over.
    ''' </summary>
    Public Sub PostProductionRun()
        ' The saved timeout is a Double and is narrowed back with CInt.
        objTester.OperatorWindowTimeOut = CInt(SavedOperatorWindowTimeOut)

        AbortFunc = Nothing
        postTestComplete()

    End Sub
    ''' <summary>
    ''' Profiles the magnet field over a grid: four captured X/Z points and a Y range bound the
    ''' scan, and one step size is used on all three axes. Y is the outer loop, then Z, then X. Grid
    ''' points inside the skip condition are written as 0 without moving; the others move X, wait
    ''' the settle time and read the meter. Each finished Z row is appended to magnetprofile.csv.
    ''' </summary>
    Private Sub tstMagnetProfile()

        Dim x, y, z As Single
        Dim region(3, 1) As Single
        Dim yrange(1) As Single
        Dim xstp As Single
        Dim responsive As Boolean
        Dim settle As Single
        Dim outputstr As String

        Try
            com232.Open()

            ' region(i, 0) is the X and region(i, 1) the Z of captured point i; points 0 and 1
            ' give the X scan limits and Z park centre, point 3 and point 2 the Z scan start and
            ' end.
            For i As Short = 0 To 3
                region(i, 0) = Single.Parse(txtX(i).Text)
                region(i, 1) = Single.Parse(txtZ(i).Text)
            Next i
            yrange(0) = Single.Parse(txtY(0).Text)
            yrange(1) = Single.Parse(txtY(1).Text)


            xstp = Single.Parse(txtXYZStep.Text)

            settle = Single.Parse(txtSettle.Text)

            ' Parks Z and X midway between points 0 and 1 before scanning, e.g. Z0 = 10 and Z1 =
            ' 30 park at 20.
            objCont.MoveToZ((region(0, 1) + (region(1, 1) - region(0, 1)) / 2))
            objCont.MoveToX((region(0, 0) + (region(1, 0) - region(0, 0)) / 2))

            Using MyFile As New System.IO.StreamWriter(DocPath & "\" & "magnetprofile.csv", True)

                ' write head

                outputstr = "Y,Z\X,"
                ' Header lists the X columns, e.g. X from 0 to 5 in steps of 2 gives
                ' "Y,Z\X,0,2,4,".
                x = region(0, 0)
                While x <= region(1, 0)
                    outputstr = outputstr & CStr(x) & ","
                    x = x + xstp
                End While
                MyFile.WriteLine(outputstr)    ' Write out a line to MyFile
            End Using


            ' Y climbs from txtY(1) to txtY(0), so txtY(1) must hold the lower value or no rows
            ' are scanned.
            y = yrange(1)
            While ((y <= yrange(0)) And (Not DiagAbort))

                objCont.MoveToZ((region(0, 1) + (region(1, 1) - region(0, 1)) / 2))
                objCont.MoveToY(y)
                ' Z climbs from point 3's Z to point 2's Z.
                z = region(3, 1)
                While ((z <= region(2, 1)) And (Not DiagAbort))

                    ' X is re-centred before each Z change so the move to a new Z starts from the
                    ' middle of the X range.
                    objCont.MoveToX((region(0, 0) + (region(1, 0) - region(0, 0)) / 2))
                    objCont.MoveToZ(z)

                    x = region(0, 0)
                    outputstr = CStr(y) & "," & CStr(z) & ","

                    While ((x <= region(1, 0)) And (Not DiagAbort))
                        txtCurPos(1).Text = CStr(x)
                        txtCurPos(2).Text = CStr(y)
                        txtCurPos(3).Text = CStr(z)
                        ' Each progress bar is updated only when its axis range is non-zero, which
                        ' avoids dividing by zero.
                        If region(1, 0) - region(0, 0) <> 0 Then
                            pBar(1).Value = CInt(100 * (x - region(0, 0)) / (region(1, 0) - region(0, 0)))
                        End If
                        If yrange(0) - yrange(1) <> 0 Then
                            pBar(2).Value = CInt(100 * (y - yrange(1)) / (yrange(0) - yrange(1)))
                        End If
                        If region(2, 1) - region(3, 1) <> 0 Then
                            pBar(3).Value = CInt(100 * (z - region(3, 1)) / (region(2, 1) - region(3, 1)))
                        End If


                        Application.DoEvents()

                        responsive = False
                        ' Points are skipped when z is below point 1's Z or above point 0's Z, and
                        ' x is above point 3's X or below point 2's X; e.g. with those limits at
                        ' 10, 30, 15 and 5, z = 35 and x = 20 is written as 0, while z = 20 is
                        ' measured.
                        If ((z < region(1, 1) Or z > region(0, 1)) And (x > region(3, 0) Or x < region(2, 0))) Then
                            responsive = True
                        End If
                        If responsive Then
                            outputstr = outputstr & "0" & ","
                        Else

                            ' Set Magnet
                            objCont.MoveToX(x)
                            UpdateElapsedTime()

                            ' Settle time is in milliseconds, taken from txtSettle.
                            System.Threading.Thread.Sleep(CInt(settle))
                            outputstr = outputstr & MagnetMeasure() & ","

                        End If
                        x = x + xstp

                    End While
                    ' Reopening in append mode per row keeps each finished row on disk even if a
                    ' later row fails.
                    Using MyFile As New System.IO.StreamWriter(DocPath & "\" & "magnetprofile.csv", True)
                        MyFile.WriteLine(outputstr)    ' Write out a line to MyFile
                    End Using
                    ' Z and Y advance by the same step as X.
                    z = z + xstp
                End While
                y = y + xstp

            End While

        Catch ex As Exception
            ExceptionHandler("cmdStartMagnetProfile", ex, ErrModID)

        Finally
            ' The port is closed on every exit path, including abort and error.
            com232.Close()
            postTestComplete()
        End Try

    End Sub


    ''' <summary>
    ''' Sends the meter query and returns the parsed reply; the caller must have opened com232.
    ''' </summary>
    Public Function MagnetMeasure() As String
        Return FlukeRead("VAL?")
    End Function

    Private Sub cmdY_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cmdY_1.Click, _cmdY_0.Click

        ' The two captured Y values become the Y scan range for the profiler.
        Dim index As Short = CShort(Array.IndexOf(cmdY, eventSender))

        txtY(index).Text = CStr(objCont.CurrentPos(BOARD_Y))

    End Sub

    Private Sub frmDiagnostics_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        cmdAbortTest_Click(cmdAbortTest, New System.EventArgs)
    End Sub

    Public Sub DefaultProcessAccel(ByVal eventSender As Object, ByVal eventArgs As KeyEventArgs) Handles MyBase.KeyDown
        ' CShort of the Shift state gives -1 when Shift is held and 0 otherwise.
        ProcessAccelerator(Me, eventArgs.KeyCode, CShort(My.Computer.Keyboard.ShiftKeyDown))
    End Sub

    ''' <summary>
    ''' Builds the control arrays, registers the test routines, hides the profiler tab and loads the
    ''' checkboxes and pad list from the current settings.
    ''' </summary>
    Private Sub frmDiagnostics_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            cmdPos = New System.Windows.Forms.Button() {_cmdPos_0, _cmdPos_1, _cmdPos_2, _cmdPos_3}
            cmdY = New System.Windows.Forms.Button() {_cmdY_0, _cmdY_1}
            ' Slot 0 is left empty so the X, Y and Z entries sit at indices 1 to 3.
            pBar = New System.Windows.Forms.ProgressBar() {Nothing, _pBar_1, _pBar_2, _pBar_3}
            txtCurPos = New System.Windows.Forms.TextBox() {Nothing, _txtCurPos_1, _txtCurPos_2, _txtCurPos_3}
            txtX = New System.Windows.Forms.TextBox() {_txtX_0, _txtX_1, _txtX_2, _txtX_3}
            txtY = New System.Windows.Forms.TextBox() {_txtY_0, _txtY_1}
            txtZ = New System.Windows.Forms.TextBox() {_txtZ_0, _txtZ_1, _txtZ_2, _txtZ_3}

            curSel = rbMechDemo

            MethLUT.Clear()
            MethLUT.Add(rbMechDemo, AddressOf tstMechDemo)
            MethLUT.Add(rbOneTrayPosTest, AddressOf tstOneTrayTest)
            MethLUT.Add(rbProducionTest, AddressOf tstRunProduction)
            MethLUT.Add(rbMagnetProfiler, AddressOf tstMagnetProfile)
            MethLUT.Add(rbRandomSliderTest, AddressOf tstRandomSlidertest)
            MethLUT.Add(rbPadSeek, AddressOf tstPadSeek)

            ' Handlers are attached only after MethLUT is filled, since the keys are the buttons
            ' to hook.
            For Each x As RadioButton In MethLUT.Keys
                AddHandler x.CheckedChanged, AddressOf rbClick
            Next
            ' The profiler tab stays hidden until GroupBox2 is double-clicked.
            tabCtrl.TabPages.Remove(tbProfiler)

            chkDebug.Checked = objTester.OPADebug
            chkStoreFailedOPA.Checked = objTester.OPAScreenshots
            txtSlider.Text = gTempDoPadSeekDuringTest

        Catch ex As Exception
            ExceptionHandler("Load", ex, ErrModID)
        End Try

    End Sub
    Private Sub cmdTestVacuumSense_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTestVacuumSense.Click
        cmdTestVacuumSense.Enabled = False
        ' The message box result is ignored; only the pass or fail text matters.
        If objMotion.TestforPneumaticsFail Then
            gUserMSGBox("Basic pneumatics Test FAILED!", MsgBoxStyle.OkCancel, "Barcont")
        Else
            gUserMSGBox("Basic pneumatics Test PASSED!", MsgBoxStyle.OkCancel, "Barcont")
        End If
        cmdTestVacuumSense.Enabled = True
    End Sub

    ''' <summary>
    ''' Reads one reply from the meter: pending input is drained, the command is written, and after
    ''' a fixed 100 ms wait whatever has arrived is passed to ParseNext with vbCrLf. On an exception
    ''' the error is reported and an empty string is returned.
    ''' </summary>
    Public Function FlukeRead(ByRef command_Renamed As String) As String
        Dim result As String = ""
        Try

            ' The loop body is empty because the condition itself reads and discards input until
            ' nothing is pending, so stale bytes cannot be taken as the reply.
            Do
            Loop While com232.ReadExisting <> ""

            ' WriteLine ends the command with the port's NewLine, which is set to vbCr when com232
            ' is created.
            com232.WriteLine(command_Renamed)
            System.Threading.Thread.Sleep(100)

            ' Only bytes that arrived within the 100 ms wait are seen; a slower reply is read by
            ' the next drain instead.
            Dim str1 As String = com232.ReadExisting
            Dim s As String = vbCrLf
            result = ParseNext(str1, s)


        Catch ex As Exception
            ExceptionHandler("FlukeRead", ex, ErrModID)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Sends a command without reading any reply.
    ''' </summary>
    Public Sub FlukeWrite(ByRef command_Renamed As String)
        com232.WriteLine(command_Renamed)

    End Sub

    ''' <summary>
    ''' Mirrors the pad list into gTempDoPadSeekDuringTest, with a leading space added when
    ''' chkPxAlign is checked.
    ''' </summary>
    Private Sub txtSlider_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSlider.TextChanged
        If chkPxAlign.Checked Then
            gTempDoPadSeekDuringTest = " " & txtSlider.Text
        Else
            gTempDoPadSeekDuringTest = txtSlider.Text
        End If
    End Sub


    ''' <summary>
    ''' Only buttons that were enabled are disabled and recorded in lsRB, so postTestComplete
    ''' re-enables exactly those and leaves the others as they were.
    ''' </summary>
    Private Sub btnRunTest_Click(sender As System.Object, e As System.EventArgs) Handles btnRunTest.Click


        lsRB.Clear()
        For Each r In MethLUT.Keys
            If r.Enabled Then
                r.Enabled = False
                lsRB.Add(r)
            End If
        Next
        Try
            DiagAbort = False
            btnRunTest.Enabled = False
            ' The abort button is enabled exactly while the run button is disabled.
            cmdAbortTest.Enabled = Not btnRunTest.Enabled
            grpCommands.Enabled = False
            StartRunTest = Now
            ' For every test but the production run this returns only after the routine's own
            ' Finally has called postTestComplete.
            MethLUT(curSel).Invoke()

        Catch ex As Exception
            ExceptionHandler("btnRunTest", ex, ErrModID)
            postTestComplete()
        End Try

    End Sub

    Private StartRunTest As DateTime
    ''' <summary>
    ''' Shown as days.hours:minutes:seconds since btnRunTest_Click, e.g. 1 h 2 min 3 s gives
    ''' "0.01:02:03".
    ''' </summary>
    Public Sub UpdateElapsedTime()
        txtElapsed.Text = (Now - StartRunTest).ToString("d\.hh\:mm\:ss")

    End Sub
    ''' <summary>
    ''' Called once per run from each routine's exit path, from PostProductionRun, or from
    ''' btnRunTest_Click when starting fails.
    ''' </summary>
    Public Sub postTestComplete()
        For Each b In lsRB
            b.Enabled = True
        Next
        btnRunTest.Enabled = True
        cmdAbortTest.Enabled = Not btnRunTest.Enabled
        grpCommands.Enabled = True
    End Sub

    ''' <summary>
    ''' Buttons disabled by the current run, rebuilt at the start of each run.
    ''' </summary>
    Private lsRB As New List(Of RadioButton)

    ''' <summary>
    ''' Reveals the profiler button and tab and creates the meter port at 9600 baud, 8 data bits, no
    ''' parity and one stop bit with carriage-return line ends; each double-click replaces com232
    ''' with a new port object.
    ''' </summary>
    Private Sub GroupBox2_DoubleClick(sender As System.Object, e As System.EventArgs) Handles GroupBox2.DoubleClick

        rbMagnetProfiler.Visible = True
        If Not tabCtrl.TabPages.Contains(tbProfiler) Then
            tabCtrl.TabPages.Add(tbProfiler)

        End If
        com232 = New SerialPort("COM1", 9600, Parity.None, 8, StopBits.One) With {.NewLine = vbCr}


    End Sub

    Private Sub GroupBox2_Enter(sender As System.Object, e As System.EventArgs) Handles GroupBox2.Enter

    End Sub

    Private Sub rbMagnetProfiler_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbMagnetProfiler.CheckedChanged

    End Sub

    Private Sub _txtCurPos_1_TextChanged(sender As System.Object, e As System.EventArgs) Handles _txtCurPos_1.TextChanged

    End Sub
End Class
