' Reads a bar's serial number by OCR, measures head resistances for the tester's current
' measurement type, and runs probe-card miscontact detection and recovery. Everything works
' through shared objects: objBar supplies OCR regions and constraints, objTester supplies limits,
' counters and the measurement type, objCont holds the Z height, and FrontEndBoard/QST do the
' electrical reads. Resistance reads are bracketed by QuickBias on and off. MaintainProbeCard
' drives recovery. It uses CheckProbeCardFailed to test contact, moves between sliders, may raise
' Z, and hands the outcome to PerformCustomAction for logging and the configured follow-up. It
' disables EnableProbeCardMaintenance while running and enables it again afterwards.
Imports Quasi97
Imports BarContLib.clsBar
Imports BarSN

Partial Public Class clsMotion

    ''' <summary>
    ''' Builds CurSN from one or more OCR regions and fills PerCharAr with per-character scores.
    ''' Returns "" when suspended or on any exception, because ReadSN is only assigned after every
    ''' region has been read.
    ''' </summary>
    Function ReadSN(Optional ByRef score As Double = 0) As String
        Dim i As Short
        Dim PrevRegLen, CharNo As Short
        ReadSN = ""
        Try
            If GSuspendAll Then Return ""
            With objBar
                ' Mirror flags come from the bar setup and the OCR channel from the tester, so
                ' these must be set before any region is read.
                Call objVideo.PrepareForOCR(.SNHMirror, .SNVMirror, CShort(objTester.OCRChannel))
                Dim NumCharsA(0 To 0) As Double
                Dim NumCharsI As Short
                CurSN = ""
                ' ReadOnce = 0 reads each SN region separately. Otherwise a single multi-row read
                ' is made of region 0.
                If objBar.ReadOnce = 0 Then
                    For i = 0 To objBar.SNRegions.Count - 1
                        Call objVideo.SetOCRRegion(objBar.SNRegions.Item(CInt(i)).X1, objBar.SNRegions.Item(CInt(i)).Y1, objBar.SNRegions.Item(CInt(i)).XSIZE, objBar.SNRegions.Item(CInt(i)).YSIZE)
                        For CharNo = PrevRegLen To PrevRegLen + objBar.SNRegions.Item(CInt(i)).NumChars - 1
                            NumCharsI = -1
                            NumCharsI = objBar.SNMatrix.FindIndex(Function(cell As clsBarSN.SNMatrixE) cell.position = CharNo + 1) 'make sure the current number matches
                            If NumCharsI >= 0 Then
                                ' The first argument counts down within the region. For a
                                ' 6-character region it passes 6 for the first character and 1 for
                                ' the last. A position with no SNMatrix entry leaves that
                                ' character unconstrained.
                                Call objVideo.SetConstraint(objBar.SNRegions.Item(CInt(i)).NumChars - (CharNo - PrevRegLen), objBar.SNMatrix.Item(NumCharsI).CharRow)
                            End If
                        Next CharNo
                        ' Each region's text is prepended, so the string order is the reverse of
                        ' the region order. With regions A (4 chars) then B (3 chars), CurSN is B
                        ' followed by A, while PerCharAr holds A's scores in 0..3 and B's in 4..6.
                        CurSN = objVideo.ReadOCR(objBar.SNRegions.Item(CInt(i)).NumChars, score) + CurSN
                        Call objVideo.GetPerCharScore(NumCharsA)
                        ' ReDim Preserve grows the score array to cover every character read so
                        ' far and keeps earlier regions' scores.
                        ReDim Preserve PerCharAr(0 To PrevRegLen + objBar.SNRegions.Item(CInt(i)).NumChars - 1)
                        ' Scores are copied only when the reader returned exactly one score per
                        ' character of this region. Otherwise this region's slots keep whatever
                        ' value they hold.
                        If UBound(NumCharsA) = objBar.SNRegions.Item(CInt(i)).NumChars - 1 Then
                            For CharNo = PrevRegLen To UBound(PerCharAr)
                                PerCharAr(CharNo) = NumCharsA(CharNo - PrevRegLen)
                            Next CharNo
                        End If
                        ' PrevRegLen is the running character offset, so the next region's matrix
                        ' positions and score slots follow on from this one.
                        PrevRegLen = PrevRegLen + objBar.SNRegions.Item(CInt(i)).NumChars
                    Next i
                Else
                    'Need to consider two rows of serial numbers here
                    Call objVideo.SetOCRRegion(objBar.SNRegions.Item(CInt(i)).X1, objBar.SNRegions.Item(CInt(i)).Y1, objBar.SNRegions.Item(CInt(i)).XSIZE, objBar.SNRegions.Item(CInt(i)).YSIZE)
                    For CharNo = 0 To objBar.SNRegions.Item(0).NumChars - 1
                        NumCharsI = -1
                        NumCharsI = objBar.SNMatrix.FindIndex(Function(cell As clsBarSN.SNMatrixE) cell.position = CharNo + 1) 'make sure the current number matches
                        If NumCharsI >= 0 Then
                            Call objVideo.SetConstraint(objBar.SNRegions.Item(0).NumChars - CharNo, objBar.SNMatrix.Item(NumCharsI).CharRow)
                        End If
                    Next CharNo
                    ' i is not assigned on this branch, so region 0 is used. The row count is
                    ' SNSize divided by region 0's character count, rounded to Short: SNSize 12
                    ' over 6 characters gives 2 rows.
                    CurSN = objVideo.ReadOCRMultiRow(objBar.SNRegions.Item(CInt(i)).NumChars, score, CShort((objBar.SNSize * 1 / objBar.SNRegions.Item(CInt(i)).NumChars)))
                    ' In the multi-row case the reader fills PerCharAr directly, replacing any
                    ' earlier contents.
                    Call objVideo.GetPerCharScore(PerCharAr)
                End If

                ReadSN = CurSN
            End With
        Catch ex As Exception
            Call ExceptionHandler("clsMotion: ReadSN", ex, ErrModID)
        End Try
    End Function
    Sub DetectPalletHeight()
    End Sub
    ''' <summary>
    ''' Returns five strings, of which only index 0 (channel 0) and index 3 (channel 1) are filled.
    ''' Without QST both stay Nothing unless the probe-availability check below marks them "-1".
    ''' </summary>
    Function GetResistance() As String()
        Dim chan As Short
        Dim retVal(4) As String
        Dim res(1) As Double
        If QST IsNot Nothing Then
            ' Bias must be switched on before the reads and is switched off afterwards. With no
            ' Try here, an exception skips QuickBias(False).
            QuickBias(True)
            retVal(0) = "0"
            retVal(0) = "1"
            Select Case objTester.MeasType
                Case clsTester.MeasTypeE.Reader2Pt
                    ' GetBias is scaled by 0.001 for the read. The 2-point reads use pin pair 1,3
                    ' and the 4-point reads use pair 2,4. Results are formatted to one decimal.
                    retVal(0) = CSng(FrontEndBoard.ReadPinPinRes(0, 10, 0.001 * QST.QSTHardware.GetBias(1), 1, 3)).ToString("F1")
                    retVal(3) = CSng(FrontEndBoard.ReadPinPinRes(1, 10, 0.001 * QST.QSTHardware.GetBias(0), 1, 3)).ToString("F1")
                Case clsTester.MeasTypeE.Reader4Pt
                    retVal(0) = CSng(FrontEndBoard.ReadPinPinRes(0, 10, 0.001 * QST.QSTHardware.GetBias(1), 2, 4)).ToString("F1")
                    retVal(3) = CSng(FrontEndBoard.ReadPinPinRes(1, 10, 0.001 * QST.QSTHardware.GetBias(0), 2, 4)).ToString("F1")
                Case clsTester.MeasTypeE.Writer2Pt
                    ' The writer measurement borrows channels 0 and 1 in turn, with PrWrRdMode 0
                    ' and the oscillator off, then restores the caller's channel. It reads pins
                    ' 6,8 at a fixed 0.001.
                    chan = FrontEndBoard.SelectChannel
                    FrontEndBoard.SelectChannel = 0
                    QST.QSTHardware.PrWrRdMode = 0
                    QST.QSTHardware.OscSwitch = False
                    res(0) = FrontEndBoard.ReadPinPinRes(0, 10, 0.001, 6, 8)
                    QST.QSTHardware.PrWrRdMode = 1

                    FrontEndBoard.SelectChannel = 1

                    QST.QSTHardware.PrWrRdMode = 0
                    QST.QSTHardware.OscSwitch = False
                    res(1) = FrontEndBoard.ReadPinPinRes(1, 10, 0.001, 6, 8)
                    QST.QSTHardware.PrWrRdMode = 1
                    FrontEndBoard.SelectChannel = chan
                    ' The raw readings are divided by the system's default write current and shown
                    ' to two decimals.
                    retVal(0) = CSng(res(0) / QST.SystemParameters.DefaultWriteCurrent).ToString("F2")
                    retVal(3) = CSng(res(1) / QST.SystemParameters.DefaultWriteCurrent).ToString("F2")
                Case clsTester.MeasTypeE.DFH2PT
                    ' DFH uses aux bias 0 and 1, while both ELG types use aux bias 2 and 3,
                    ' matching the enables set in QuickBias.
                    retVal(0) = FrontEndBoard.ReadRes(0, 10, 0.001 * FrontEndBoard.AuxBias(0)).ToString("F2")
                    retVal(3) = FrontEndBoard.ReadRes(1, 10, 0.001 * FrontEndBoard.AuxBias(1)).ToString("F2")
                Case clsTester.MeasTypeE.ELGA2PT
                    retVal(0) = FrontEndBoard.ReadRes(0, 10, 0.001 * FrontEndBoard.AuxBias(2)).ToString("F2")
                    retVal(3) = FrontEndBoard.ReadRes(1, 10, 0.001 * FrontEndBoard.AuxBias(3)).ToString("F2")
                Case clsTester.MeasTypeE.ELGB2PT
                    retVal(0) = FrontEndBoard.ReadRes(0, 10, 0.001 * FrontEndBoard.AuxBias(2)).ToString("F2")
                    retVal(3) = FrontEndBoard.ReadRes(1, 10, 0.001 * FrontEndBoard.AuxBias(3)).ToString("F2")
            End Select
            QuickBias(False)
        End If

        ' Bit 0 of ProbesAvailable governs channel 0 and bit 1 governs channel 1. An absent probe
        ' is reported as "-1" whatever was measured.
        If (objTester.ProbesAvailable And 1) = 0 Then retVal(0) = "-1"
        If (objTester.ProbesAvailable And 2) = 0 Then retVal(3) = "-1"
        GetResistance = retVal
    End Function
    ''' <summary>
    ''' Switches the bias path for the current measurement type on or off. Types not listed do
    ''' nothing.
    ''' </summary>
    Private Sub QuickBias(ByRef doOn As Boolean)
        Select Case objTester.MeasType
            Case clsTester.MeasTypeE.Reader2Pt, clsTester.MeasTypeE.Reader4Pt, clsTester.MeasTypeE.Writer2Pt
                ' Reader and writer types release the head ground when bias is turned on and
                ' ground it when bias is turned off.
                FrontEndBoard.FastReadHeadGround(Not doOn)
            Case clsTester.MeasTypeE.DFH2PT
                ' CShort(True) is -1 in Visual Basic, so enabling writes -1 and disabling writes
                ' 0.
                FrontEndBoard.AuxBiasEnable(0) = CShort(doOn)
            Case clsTester.MeasTypeE.ELGA2PT, clsTester.MeasTypeE.ELGB2PT
                FrontEndBoard.AuxBiasEnable(2) = CShort(doOn)
        End Select
    End Sub
    ''' <summary>
    ''' Copies the current bar length and type into the tester's defaults.
    ''' </summary>
    Sub StoreDefaults()
        Try
            objTester.lDefaultBarLength = BarLength
            objTester.lDefaultBarType = BarType
        Catch ex As Exception
            Call ExceptionHandler("StoreDefaults", ex, ErrModID)
        End Try
    End Sub
    ''' <summary>
    ''' Moves the Y axis to the controller's tray position, unless all motion is suspended.
    ''' </summary>
    Sub MoveOverTrays()
        Try
            If GSuspendAll Then Exit Sub
            Call MoveToY(objCont.YTrayLocation, True)
        Catch ex As Exception
            Call ExceptionHandler("Move Over Trays", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Recovery runs in stages, stopping at the first stage where CheckProbeCardFailed returns 0.
    ''' First it reprobes the same slider, then it tries other sliders, then it raises Z by ZHInc
    ''' and tries the original slider and further sliders. The outcome is logged, and counters are
    ''' reset and saved.
    ''' </summary>
    Function MaintainProbeCard() As Boolean
        Dim startingIndex As Short
        Dim failed As Single
        Dim sLidersTried As Short
        Dim MainTainSuccess, reprobemiscontact As Boolean
        Dim CurSlider As clsSliderDescription
        Dim DlgPressKey As New DlgPressKey
        MaintainProbeCard = False
        MainTainSuccess = False
        Try
            If GSuspendAll Then Exit Function
            If (objCont.Present) = False Or objTester.EnableProbeCardMaintenance = 0 Then Exit Function
            If CurrentSlider Is Nothing Then Exit Function
            CurSlider = CurrentSlider
            GenericUserInfoMessage = "Probe miscontact detection in progress."
            ' The dialog is shown non-modally. The message is cleared right after, so the dialog
            ' only sees its text while it is being shown.
            DlgPressKey.Show()
            GenericUserInfoMessage = ""
            startingIndex = CurrentSlider.RC.Y
            ' The starting Z height is kept so it can be restored if every recovery stage fails.
            failed = objCont.ZHeight 'Save the current height
            ' Switched off for the whole run, so a call that reaches this function again returns
            ' at the earlier check without acting. It is set back to True near the end of the Try
            ' block, or in Catch.
            objTester.EnableProbeCardMaintenance = False
            If CheckProbeCardFailed() > 0 Then
                ' The loop starts at 2, counting the first check as try 1. VerifyCredence 3 gives
                ' two reprobes, and 1 or less gives none.
                For sLidersTried = 2 To objTester.VerifyCredence
                    Call MoveToHoldingHeight()
                    Call Probe()
                    If CheckProbeCardFailed() = 0 Then
                        MainTainSuccess = True
                        Exit For
                    End If
                Next sLidersTried
                startingIndex = CurrentSlider.RC.Y
                If MainTainSuccess = False Then
                    For sLidersTried = 2 To objTester.SlidersToTry
                        CurrentSlider = Nothing
                        ' CurrentRow can return Nothing for an empty position. The loop keeps
                        ' advancing until it finds a slider, wrapping at TotalSliders: with 10
                        ' sliders, index 9 moves on to 0.
                        While CurrentSlider Is Nothing
                            CurrentSlider = CurrentRow(startingIndex)
                            startingIndex = (startingIndex + 1) Mod TotalSliders
                        End While
                        Call MoveToSlider()
                        If CheckProbeCardFailed() = 0 Then
                            MainTainSuccess = True
                            Exit For
                        End If
                    Next
                End If

                If (MainTainSuccess = False) Then
                    Call MoveToHoldingHeight()
                    With objTester
                        ' With ZHeight 100, ZHInc 5 and ZHMax 110, Z is raised to 105. With ZHMax
                        ' 104 no raise happens and recovery counts as failed.
                        If objCont.ZHeight + .ZHInc <= .ZHMax Then  'raise the probe unless the increase exceeds zmax
                            Call objCont.Field("ZHeight", objCont.ZHeight + .ZHInc)
                            ' After the raise, the slider the function started on is probed first.
                            CurrentSlider = CurSlider
                            Call MoveToSlider()
                            Call Probe()
                            If CheckProbeCardFailed() > 0 Then
                                ' This walk continues from where the earlier slider walk stopped,
                                ' so it moves on to further sliders.
                                For sLidersTried = 2 To objTester.SlidersToTry
                                    CurrentSlider = Nothing
                                    While CurrentSlider Is Nothing
                                        CurrentSlider = CurrentRow(startingIndex)
                                        startingIndex = (startingIndex + 1) Mod TotalSliders
                                    End While
                                    Call MoveToSlider()
                                    If CheckProbeCardFailed() = 0 Then
                                        reprobemiscontact = True
                                        Exit For
                                    End If
                                Next sLidersTried

                            Else
                                reprobemiscontact = True
                            End If
                        Else
                            reprobemiscontact = False
                        End If
                    End With
                End If
            Else
                MainTainSuccess = True
            End If

            If MainTainSuccess = False Then
                'Call the custom action routine
                Call PerformCustomAction(reprobemiscontact)
                ' A success after raising Z keeps the raised height and resets the counters.
                If reprobemiscontact Then
                    'The muplitple probes worked so reset all the counts
                    'This will perform a reset of all the probe card related counts.
                    objTester.ResetAllCounters()
                Else
                    ' When every stage has failed, the saved Z height is restored, and the
                    ' operator must acknowledge a modal dialog before the function continues.
                    Call objCont.Field("Zheight", failed)

                    DlgPressKey.Close()
                    DlgPressKey = New DlgPressKey
                    GenericUserInfoMessage = "System detected miscontact. Please check your bar and probe card and rerun the test. Press any key to continue."
                    DlgPressKey.ShowDialog()
                    'Wait for the wokcell operator to press a key on the dialog box
                    GenericUserInfoMessage = ""
                End If
            Else
                'The probe card maintenance succeeded so lets rest all the values.
                'This will perform a reset of all the probe card related counts.
                objTester.ResetAllCounters() 'we also need to reset the probe card related counts here.
            End If

            ' Counters are reset on every path that reaches here. The flag is then re-enabled and
            ' the counts are saved.
            objTester.ResetAllCounters() 'This will perform a reset of all the probe card related counts.
            objTester.EnableProbeCardMaintenance = True
            objTester.SaveProbeCardCounts()
            'Save the probe card counts to registry

        Catch ex As Exception
            Call ExceptionHandler("clsMotion: MaintainProbeCard", ex, ErrModID)
            ' On an exception the flag is re-enabled, but counters are neither reset nor saved.
            objTester.EnableProbeCardMaintenance = True
        Finally
            DlgPressKey.Close()
        End Try
    End Function
    ''' <summary>
    ''' Returns 1 when the 2-point reading exceeds the 4-point reading by more than ContactResMax,
    ''' and 0 otherwise. It also returns 0 when suspended, without QST, or after an exception.
    ''' </summary>
    Function CheckProbeCardFailed() As Short
        CheckProbeCardFailed = 0
        'Returns 1 if Higher-Lower > objTester.ContactResMax, 0 if not
        If (GSuspendAll) OrElse QST Is Nothing Then Exit Function
        Try
            Dim ProbeChannel As Short
            ' Channel 0 is used when bit 0 of ProbesAvailable is set; otherwise channel 1.
            If (objTester.ProbesAvailable And (1)) Then
                ProbeChannel = 0
            Else
                ProbeChannel = 1
            End If
            QST.QuasiParameters.ConnectDevice(1)
            ' The 2-point read (pins 1,3) includes contact resistance and the 4-point read (pins
            ' 2,4) does not, so the difference measures contact quality.
            Dim higher As Double = FrontEndBoard.ReadPinPinRes(ProbeChannel, 10, 0.001 * QST.Hardware.GetBias(ProbeChannel), 1, 3)
            Dim lower As Double = FrontEndBoard.ReadPinPinRes(ProbeChannel, 10, 0.001 * QST.Hardware.GetBias(ProbeChannel), 2, 4)
            QST.QuasiParameters.ConnectDevice(0)

            ' With a 2-point reading of 52.0, a 4-point reading of 50.5 and ContactResMax 1.0, the
            ' difference is 1.5, so the result is 1.
            If (higher - lower) > objTester.ContactResMax Then
                CheckProbeCardFailed = 1
            Else
                CheckProbeCardFailed = 0
            End If
        Catch ex As Exception
            Call ExceptionHandler("clsMotion: Check ProbeCardFailed", ex, ErrModID)
        End Try
    End Function

    ''' <summary>
    ''' Logs the maintenance outcome, runs the action chosen by PCAction, and alerts the operator on
    ''' failure. A True argument is logged as "Maintenance Successful".
    ''' </summary>
    Sub PerformCustomAction(ByRef MainTainSuccess As Boolean)
        Dim RecText, LogFilePath As String
        RecText = ""
        Try
            If MainTainSuccess Then
                ' Each record holds the time, the status, the Z height, the slider, bar and tray
                ' counters, and LastCheck, separated by commas.
                RecText = Now() & ", " & "Maintenance Successful" & ", " & objCont.ZHeight & ", " & objTester.SliderCounter & ", " & objTester.BarCounter & ", " & objTester.TrayCounter & ", " & objTester.LastCheck
            Else
                RecText = Now() & ", " & "Miscontact Detected. Correction Failed." & ", " & objCont.ZHeight & ", " & objTester.SliderCounter & ", " & objTester.BarCounter & ", " & objTester.TrayCounter & ", " & objTester.LastCheck
            End If

            LogFilePath = AppDataPath & "\" & "HardwareLog.txt"
            ' StreamWriter with append True adds to HardwareLog.txt and creates the file if it is
            ' absent.
            Using sw As System.IO.StreamWriter = New System.IO.StreamWriter(LogFilePath, True)
                sw.WriteLine(RecText)
            End Using

            ' PCAction 0 appends the same record to the file named by ParameterString, and 1
            ' creates the COM object whose ProgID is ParameterString. Any other value does
            ' nothing.
            Select Case (1 + objTester.PCAction)
                Case 1
                    ' An empty ParameterString leaves the Select here, so nothing is appended.
                    If objTester.ParameterString = "" Then Exit Select
                    Using sw As System.IO.StreamWriter = New System.IO.StreamWriter(objTester.ParameterString, True)
                        sw.WriteLine(RecText)
                    End Using
                Case 2
                    If objTester.ParameterString = "" Then Exit Select
                    CreateObject(objTester.ParameterString, "")
                Case Else
                    'do nothing and return to main program 
            End Select

            ' Only on failure does it show the alignment view and block on the configured warning
            ' message.
            If MainTainSuccess = False Then
                Call objVideo.ShowAlign()
                Call gUserMsgBox(objTester.WarningMessage, MsgBoxStyle.OkOnly, "Probe Card Maintenance")
            End If
        Catch ex As Exception
            Call ExceptionHandler("PerformCustomAction", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Always returns the 4-point resistance through Res. It reports miscontact only when
    ''' SkipHeadOnMiscontact or ReprobeSliderIfFailed is set. If the first read throws, Res keeps
    ''' the caller's value and the result is False.
    ''' </summary>
    Function MisContact(Optional ByRef Res As Single = -10000) As Boolean
        Dim TempRes As Single
        Dim ResArr(1) As Single
        Dim PChan As Short
        MisContact = False
        Try
            ' The probe channel is MRChannel reduced to 0 or 1, and GetBias is divided by 1000 for
            ' the read.
            PChan = CShort(QST.Hardware.MRChannel Mod 2)
            Dim Bias As Single = QST.Hardware.GetBias(PChan) / 1000
            Res = FrontEndBoard.ReadPinPinRes(PChan, 10, Bias, 2, 4)
            If objTester.SkipHeadOnMiscontact <> 0 Or objTester.ReprobeSliderIfFailed <> 0 Then
                Try
                    FrontEndBoard.CheckContact(ResArr(0), ResArr(1))  'checks the contact for both front and/or back sides of each head 
                    ' CheckContact returns both sides, and the one matching the probe channel is
                    ' judged against the range ContactResMin..ContactResMax.
                    Dim resPinPin As Single = IIf(PChan = 0, ResArr(0), ResArr(1))
                    MisContact = (resPinPin > objTester.ContactResMax) Or (resPinPin < objTester.ContactResMin)
                Catch ex As Exception
                    'assume read resistance is valid
                    TempRes = FrontEndBoard.ReadPinPinRes(PChan, 10, Bias, 1, 3)
                    ' Used when CheckContact throws: the 2-point/4-point difference is judged
                    ' instead. With Min 0.1 and Max 5, a difference of 0.05 or 6 is a miscontact,
                    ' and 2 is not.
                    MisContact = (Math.Abs(TempRes - Res) > objTester.ContactResMax) Or (Math.Abs(TempRes - Res) < objTester.ContactResMin)
                End Try
            Else
                MisContact = False
            End If
        Catch ex As Exception
            Call ExceptionHandler("MisContact", ex, ErrModID)
        End Try
    End Function

    ''' <summary>
    ''' Counts the hdSelect entries from 0 through Upperbound(1) whose column-1 value is true.
    ''' Returns 0 without QST or on error.
    ''' </summary>
    Private Function NumberOfUntestedSliders() As Short
        NumberOfUntestedSliders = 0
        Try
            If QST Is Nothing Then Exit Function
            With QST.OptionsParameters.hdSelect
                Dim i, hdTestedRow As Short
                hdTestedRow = 0
                For i = 0 To .Upperbound(1)
                    If .Value(i, 1) Then hdTestedRow += 1
                Next i
                NumberOfUntestedSliders = hdTestedRow
            End With
        Catch ex As Exception
            Call ExceptionHandler("clsMotion: NumberOfUntestedSliders", ex, ErrModID)
        End Try
    End Function

    Sub ChangeAccessGroup(Optional ByRef QuasiSecur As Short = -1, Optional ByRef TechSecure As Short = -1)

    End Sub

    ''' <summary>
    ''' After a vision driver change, the OCR region, font and SN constraints are reapplied from the
    ''' bar setup, and the pad model and shift search region are reloaded when a model is named.
    ''' </summary>
    Private Sub VideoEvents_DriverChangedEvent() Handles VideoEvents.DriverChangedEvent
        With objBar
            'Define ROI for OCR and load fonts and reconstruct the search constraints again on a driver change.
            Call objVideo.SetOCRRegion(.SNPosX, .SNPosY, .SNPosSizeX, .SNPosSizeY)
            Call objVideo.LoadFont(.SNFont)
            Call objVideo.UpdateConstraints(objBar.SNMatrix2dstr)
            If .PadModel <> "" Then
                Call objVideo.LoadModel(.PadModel)
                Call objVideo.FindShiftSearchRegion(objTester.VisionROIX1, objTester.VisionROIY1, objTester.VisionROIX2, objTester.VisionROIY2, 0, 0, 640)
            End If
        End With
    End Sub
End Class
