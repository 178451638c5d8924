' Gives the operator a setup screen for edge reference, OCR and OPA alignment. Combo boxes, check
' boxes and text boxes write straight into the shared objTester settings. Buttons drive the stage
' (objCont, objMotion), the camera (objVideo) and the bar data (objBar). cmdGoOCR stores the head
' returned by MoveToSN in LastHeadPosition, and the OCR find, pixel-position setup and window-size
' calibration all check against it. cmdFindOCR writes a shift into txtOCRresult, cmdOCRSetEDOffset
' copies that into objMotion.CurrentEDOffset, and cmdGoOPA moves using it. Settings reach disk
' only when cmdSave writes the setup file and the bar data.
Imports CalveLor
Friend Class frmEdgeReference
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Prefix passed to ExceptionHandler, so errors caught in this form are tagged with the form's
    ''' name.
    ''' </summary>
    Const ErrModID As String = "frmEdgeReference: "
    ''' <summary>
    ''' Head index reported by the last cmdGoOCR, or -1 from Load until that button has run. It
    ''' seeds LastPosRefHead before each ValidSNnew call and gates cmdSetOCRPixelPos.
    ''' </summary>
    Dim LastHeadPosition As Short
    Private Sub chkOPA_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkOPA.CheckedChanged
        objTester.OPAEnable = chkOPA.Checked

    End Sub

    ''' <summary>
    ''' Like the other combo handlers here, stores the raw SelectedIndex, so the item order in each
    ''' combo must match the numbering objTester expects.
    ''' </summary>
    Private Sub cmbOFAChannel_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbOFAChannel.SelectedIndexChanged
        objTester.OPAVideoChan = cmbOFAChannel.SelectedIndex
    End Sub

    Private Sub cmbOFALED_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbOFALED.SelectedIndexChanged
        objTester.OPALED = cmbOFALED.SelectedIndex
    End Sub
    Private Sub cmbOFAPreceedsOCR_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbOFAPreceedsOCR.SelectedIndexChanged
        objTester.OCROFASequence = cmbOFAPreceedsOCR.SelectedIndex
    End Sub

    Private Sub cmbOPAFailAction_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbOPAFailAction.SelectedIndexChanged
        objTester.OPAFailAction = cmbOPAFailAction.SelectedIndex
    End Sub

    ''' <summary>
    ''' Reuses the shared gfMain form, and creates a new one only when none exists yet or the
    ''' previous one was closed and disposed.
    ''' </summary>
    Private Sub cmdAlignmentMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAlignmentMenu.Click
        If gfMain Is Nothing OrElse gfMain.IsDisposed Then
            gfMain = New frmMain
        End If
        gfMain.Show()
        gfMain.BringToFront()
    End Sub

    ''' <summary>
    ''' Calibrates EDWindowSize from how far the first OCR character moves in the image when Y is
    ''' stepped by a known distance. The step is one tenth of the current window size, for example
    ''' 500 gives 50.
    ''' </summary>
    Private Sub cmdCalibrateOCRWinSize_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCalibrateOCRWinSize.Click
        Dim SearchRes As String = ""
        Dim LastPosSN As String = ""
        Dim LEDarr() As Double = Nothing
        Try
            Dim MaxShift As Single = Math.Abs(objTester.EDWindowSize) / 10
            Dim LastYPos As Single = objCont.CurrentPos(clsController.axis.Y)
            ' LEDarr is filled here and handed back at the end with True, so the same array must
            ' reach both calls.
            objMotion.PrepareLEDForOCR(LEDarr, False)    'No LED Intensity change
            Dim Sign As Short
            ' Sign flips every Y move for reverse-motion bars, and its negation is applied to the
            ' final scale.
            If objBar.ReverseMotion <> 0 Then Sign = -1 Else Sign = 1
            ' Pre-move past the start. With Sign 1 and step 50 the stage visits +50, then samples
            ' at 0, -50, -100 and -150, so each sample is reached moving the same way.
            objCont.MoveToY(LastYPos + Sign * MaxShift)
            Dim Count As Short
            Dim Res As Double, Total As Single = 0
            Dim CharXPos As Double, LastCharXPos As Single
            ' Count 0 only records the reference X. Each later pass divides its total Y offset
            ' from the reference (Count times the step) by its pixel offset from the reference,
            ' giving one distance-per-pixel sample.
            For Count = 0 To 3
                objCont.MoveToY(LastYPos - Count * Sign * MaxShift)
                GTimer.Wait(1000)   '1 sec delay
                objVideo.PrepareForOCR(0, 0, objTester.OCRChannel)

                SearchRes = objMotion.ReadSN(Res)
                lstSeekOutput.Items.Insert(0, "OCR Result is " & SearchRes)
                Dim LastPosRefHead As Short
                ' Reset each pass because ValidSNnew receives this variable and the original head
                ' must be the input every time.
                LastPosRefHead = LastHeadPosition
                If Count = 0 Then
                    LastPosSN = SearchRes
                End If
                ' A pass counts only if the serial is valid, the read score beats SNAcceptScore
                ' and the text matches the first read. On pass 0 the match always holds because
                ' LastPosSN was just set.
                If objBar.ValidSNnew(SearchRes, LastPosRefHead) And Res > objBar.SNAcceptScore And SearchRes = LastPosSN Then
                    CharXPos = objVideo.OCRFirstCharXPos
                    lstSeekOutput.Items.Insert(0, "OCR found at " & CharXPos)
                Else
                    lstSeekOutput.Items.Insert(0, "Could not find the OCR")
                    Exit For
                End If
                If Count >= 1 Then
                    lstSeekOutput.Items.Insert(0, "Scale is " & (MaxShift * Count / (CharXPos - LastCharXPos)).ToString("F3"))
                    Total += MaxShift * Count / (CharXPos - LastCharXPos)
                Else
                    LastCharXPos = CharXPos
                End If
            Next Count
            ' After a full loop Count is 4, and after Exit For it is the failing pass. Either way
            ' Count - 1 samples were summed. Example: a -25 px shift per 50 step gives -2 three
            ' times, so Total becomes -1 * (-6 / 3) = 2 and EDWindowSize becomes 640 * 2 = 1280.
            If Count > 1 Then
                Total = -Sign * (Total / (Count - 1))
                objTester.EDWindowSize = (640 * Total).ToString("F2")
                txtEDWindowSize.Text = objTester.EDWindowSize
            End If
            ' Restores the view and LEDs, then moves through +step back to the start, so the final
            ' approach matches the direction of the first move.
            objVideo.RestoreOriginalView()
            objMotion.PrepareLEDForOCR(LEDarr, True)    'restore LED settings
            objCont.MoveToY(LastYPos + Sign * MaxShift)
            objCont.MoveToY(LastYPos)
        Catch ex As System.Exception
            ExceptionHandler("cmdCalibrateOCRumscale", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Calibrates OPAumScale the same way as the OCR window calibration, but tracks the pattern
    ''' model found by FindShift on the OPA channel instead of OCR text. The step is one tenth of
    ''' the scale times 640, so a scale of 0.5 gives 32.
    ''' </summary>
    Private Sub cmdCalibrateUmScale_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCalibrateUmScale.Click
        Dim CharXPos As Double
        Dim AutoLEDarr() As Double = Nothing
        Try
            Dim MaxShift As Single = CSng(Math.Abs(objTester.OPAumScale * 640)) / 10
            Dim LastYPos As Single = objCont.CurrentPos(clsController.axis.Y)
            objMotion.PrepareLEDforOPA(AutoLEDarr, False)    'No LED Intensity change
            Dim Sign As Short
            If objBar.ReverseMotion <> 0 Then Sign = -1 Else Sign = 1
            objCont.MoveToY(LastYPos + Sign * MaxShift)
            Dim Count As Short
            Dim Total As Single = 0
            Dim LastCharXPos As Single
            For Count = 0 To 3
                objCont.MoveToY(LastYPos - Count * Sign * MaxShift)
                GTimer.Wait(1000)   '1 sec delay
                objVideo.PrepareForOCR(0, 0, objTester.OPAVideoChan)
                ' The search region spans the stored ROI rows over the full 640-pixel width,
                ' matching the X extent that cmdSnSRCHRGN writes into the ROI.
                objVideo.FindShiftSearchRegion(objTester.VisionROIX1, objTester.VisionROIY1, objTester.VisionROIX2, objTester.VisionROIY2, 0, 0, 640)
                ' A failed find stops the loop. If it fails on pass 0, Count stays 0 and
                ' OPAumScale is left unchanged.
                If Not objVideo.FindShift(1, CharXPos, 0, -1) Then
                    CharXPos = 0
                    lstSeekOutput.Items.Insert(0, "Could not find the model")
                    Exit For
                Else
                    lstSeekOutput.Items.Insert(0, "Model found at " & CharXPos)
                End If
                If Count >= 1 Then
                    lstSeekOutput.Items.Insert(0, "Scale is " & (MaxShift * Count / (CharXPos - LastCharXPos)).ToString("F3"))
                    Total += MaxShift * Count / (CharXPos - LastCharXPos)
                Else
                    LastCharXPos = CharXPos
                End If
            Next Count
            ' Averages the Count - 1 samples, flips the sign for reverse motion and rounds to
            ' three decimals before storing.
            If Count > 1 Then
                Total = -Sign * (Total / (Count - 1))
                objTester.OPAumScale = Math.Round(Total, 3)
            End If
            objVideo.RestoreOriginalView()
            objMotion.PrepareLEDforOPA(AutoLEDarr, True)
            objCont.MoveToY(LastYPos + Sign * MaxShift)
            objCont.MoveToY(LastYPos)
            ' Always refreshed from objTester, so the box shows the old value when the calibration
            ' did not produce a new one.
            txtOPAumScale.Text = objTester.OPAumScale
        Catch ex As System.Exception
            ExceptionHandler("cmdCalibrateumScale", ex, ErrModID)
        End Try
    End Sub

    Private Sub cmdCloseForm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCloseForm.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only cmdOCRSetEDOffset is wired here. It copies the shift shown in txtOCRresult into
    ''' CurrentEDOffset, which cmdGoOPA passes to MoveToOPA.
    ''' </summary>
    Private Sub cmdCorrectProbePos_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOCRSetEDOffset.Click
        If eventSender Is cmdOCRSetEDOffset Then
            objMotion.CurrentEDOffset = txtOCRresult.Text
        End If
    End Sub

    ''' <summary>
    ''' Reads the serial at the current position and converts the first character's pixel distance
    ''' from OCRPixelPos into a stage distance. Example: OCRPixelPos 300, character at 280 and
    ''' EDWindowSize 1280 give (300 - 280) * 1280 / 640 = 40.
    ''' </summary>
    Private Sub cmdFindOCR_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFindOCR.Click
        Dim SearchRes As String
        Dim CharXPos As Single
        Dim Res As Double
        Dim PXLShift As Single
        Dim LastPosRefHead As Short
        Dim LEDarr() As Double = Nothing
        ' Called before the Try, while the matching restore sits in Finally, so the LED settings
        ' are put back even when the read throws.
        objMotion.PrepareLEDForOCR(LEDarr, False)    'No LED Intensity change
        Try
            SearchRes = objMotion.ReadSN(Res)
            lstSeekOutput.Items.Insert(0, "OCR Result is " & SearchRes)
            LastPosRefHead = LastHeadPosition
            ' When the serial is not valid, PXLShift stays 0 and the result box shows 0.
            If objBar.ValidSNnew(SearchRes, LastPosRefHead) Then
                lstSeekOutput.Items.Insert(0, "SN is valid for " & LastPosRefHead)
                CharXPos = objVideo.OCRFirstCharXPos
                lstSeekOutput.Items.Insert(0, "PXL Position = " & CharXPos.ToString("F2"))
                PXLShift = (objTester.OCRPixelPos - CharXPos) * (objTester.EDWindowSize / CSng(640))
                lstSeekOutput.Items.Insert(0, "The shift translates to " & PXLShift.ToString("F2"))
                ' ValidSNnew can leave LastPosRefHead at another head than the one GO reported.
                ' The shift is then corrected by whole slider pitches between that head and the
                ' first OCR location head (HDNum - 1, which is 0-based). The sign follows
                ' ReverseMotion.
                If LastHeadPosition <> LastPosRefHead Then
                    Dim LastHead As Single = objBar.BarLength(objMotion.BarLength).OCRLocs(0).HDNum - 1
                    If objBar.ReverseMotion = 0 Then
                        PXLShift -= (LastPosRefHead - LastHead) * objBar.SliderPitch
                    Else
                        PXLShift += (LastPosRefHead - LastHead) * objBar.SliderPitch
                    End If
                    lstSeekOutput.Items.Insert(0, "Different Slider detected. Shift = " & PXLShift.ToString("F2"))
                End If
            End If
            txtOCRresult.Text = CStr(Math.Round(PXLShift, 2))
            objVideo.RestoreOriginalView()
        Catch ex As System.Exception
            ExceptionHandler("cmdFindOCR", ex, ErrModID)
        Finally
            objMotion.PrepareLEDForOCR(LEDarr, True) 'restore LED settings
        End Try
    End Sub

    ''' <summary>
    ''' Finds the OPA model on the OPA video channel and converts its X offset into a distance.
    ''' Example: a model at 100 px gives (320 / 3 - 100) * OPAumScale, which is about 6.67 times the
    ''' scale.
    ''' </summary>
    Private Sub cmdFindOFA_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFindOFA.Click
        Dim XPos As Double, XShift As Single
        Dim AutoLEDarr() As Double = Nothing
        Dim Center As New System.Drawing.Point(320, 240)
        Try
            ' When chkKeepLEDIntensity is checked, the LEDs are neither prepared nor restored, and
            ' AutoLEDarr stays Nothing.
            If Not chkKeepLEDIntensity.Checked Then
                'change LED Intensity
                objMotion.PrepareLEDforOPA(AutoLEDarr, False)
            End If
            objVideo.PrepareForOCR(0, 0, objTester.OPAVideoChan)
            objVideo.FindShiftSearchRegion(objTester.VisionROIX1, objTester.VisionROIY1, objTester.VisionROIX2, objTester.VisionROIY2, 0, 0, 640)

            If Not objVideo.FindShift(1, XPos, 0, -1) Then
                XPos = 0
                lstSeekOutput.Items.Insert(0, "Could not find the model")
                ' "-" marks a failed find, so the box never shows a stale shift.
                txtOPAresult.Text = "-"
            Else
                lstSeekOutput.Items.Insert(0, "Model found at " & XPos)
                XShift = ((Center.X * 1) / 3 - XPos) * objTester.OPAumScale
                lstSeekOutput.Items.Insert(0, "The shift translates to " & XShift)
                txtOPAresult.Text = Math.Round(XShift, 2)
            End If
            objVideo.RestoreOriginalView()
            If Not chkKeepLEDIntensity.Checked Then
                'Set LED to original value
                objMotion.PrepareLEDforOPA(AutoLEDarr, True)
            End If
        Catch ex As System.Exception
            ExceptionHandler("cmdFindOFA", ex, ErrModID)
        End Try
    End Sub
    Private Sub cmdGoOCR_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGoOCR.Click
        ' The head returned here feeds LastHeadPosition, which the OCR find, pixel-position setup
        ' and calibration depend on.
        LastHeadPosition = objMotion.MoveToSN()
        lstSeekOutput.Items.Insert(0, "Head Position = " & LastHeadPosition)
    End Sub

    Private Sub cmdGoOPA_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGoOPA.Click
        ' Z target is OPAZPosition plus BarHeight, the inverse of how cmdSetOPAYPos stores
        ' OPAZPosition. This keeps the stored height relative to the bar.
        objCont.MoveToZ(objTester.OPAZPosition + objBar.BarHeight)
        ' MoveToOPA is called twice for the selected head with the same offset, once with -1 and
        ' then with 0 as the last argument.
        objMotion.MoveToOPA(cmbOPAPosSelect.SelectedIndex, objMotion.CurrentEDOffset, -1)
        objMotion.MoveToOPA(cmbOPAPosSelect.SelectedIndex, objMotion.CurrentEDOffset, 0)
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        ' The button stays disabled while the tester setup file and then the bar data are written.
        cmdSave.Enabled = False
        objTester.WriteToSetupFile()
        objBar.Save("")
        cmdSave.Enabled = True
    End Sub
    ''' <summary>
    ''' Records where the first OCR character sits in the image as OCRPixelPos, the target that
    ''' cmdFindOCR measures shifts against. It works only at the first OCR location head.
    ''' </summary>
    Private Sub cmdSetOCRPixelPos_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetOCRPixelPos.Click
        Dim SearchRes As String
        Dim CharXPos As Single
        Dim Res As Double
        Dim LastPosRefHead As Short   '0 based
        Try
            objVideo.PrepareForOCR(0, 0, objTester.OCRChannel)
            Dim HeadToMove As Short
            HeadToMove = objBar.BarLength(objMotion.BarLength).OCRLocs(0).HDNum - 1
            ' The target pixel is set only when GO! last reported the first OCR location head.
            If LastHeadPosition <> HeadToMove Then
                Dim Msg As String = "Please move to the first slider on the OCR Locations list. The position is not set."
                gUserMSGBox(Msg, vbOKOnly, "Barcont")
                objVideo.RestoreOriginalView()
                Exit Sub
            Else
                SearchRes = objMotion.ReadSN(Res)
                lstSeekOutput.Items.Insert(0, "OCR Result is " & SearchRes)
                LastPosRefHead = LastHeadPosition
                ' OCRPixelPos is updated only for a valid serial. Otherwise the old value stays
                ' and only the log line remains.
                If objBar.ValidSNnew(SearchRes, LastPosRefHead) Then
                    lstSeekOutput.Items.Insert(0, "SN is valid for " & LastPosRefHead)
                    CharXPos = objVideo.OCRFirstCharXPos
                    lstSeekOutput.Items.Insert(0, "PXL Position = " & CharXPos.ToString("F2"))
                    objTester.OCRPixelPos = CharXPos
                End If
            End If
            objVideo.RestoreOriginalView()
        Catch ex As System.Exception
            ExceptionHandler("cmdSetOCRPixelPos", ex, ErrModID)
        End Try
    End Sub

    Private Sub cmdSetOPAYPos_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetOPAYPos.Click
        ' This event will save the current position as the Y test position
        ' Note, other functionality will assum that the OCR is found at
        ' OCR pixel position, and that the edge does not move from that
        ' So make sure nothing else is changing before doing any of the
        ' commands obove

        Dim XPos As Double
        Dim YPos As Double

        Dim HeadOffset As Single
        Dim ActualYStartPos As Single

        Dim DesiredHead As Integer

        Dim Center As New System.Drawing.Point(320, 240)

        ' Answering No only shows a message, but the cmdGoOPA call and text updates at the end
        ' still run, so the stage still moves to the OPA position.
        If MsgBox("Was probe card already aligned and position saved?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            MsgBox("You need to first align the probe card before doing this step")
        Else
            ' CorrectYPosition picks the encoder reading over the commanded Y position as the
            ' reference for OPAdY.
            If objTester.CorrectYPosition Then
                ActualYStartPos = objCont.EncoderDistance(clsController.axis.Y, 32000)
            Else
                ActualYStartPos = objCont.CurrentPos(clsController.axis.Y)
            End If
            ' Stored relative to BarHeight so cmdGoOPA can add it back. This happens before the
            ' head prompt, so cancelling later still keeps the new Z.
            objTester.OPAZPosition = objCont.CurrentPos(clsController.axis.Z) - objBar.BarHeight
            txtOPAZpos.Text = objTester.OPAZPosition

            Dim DefaultHead As String = ""
            If cmbOPAPosSelect.SelectedIndex >= 0 Then DefaultHead = objBar.OPAHeads(cmbOPAPosSelect.SelectedIndex).ToString
            Dim HeadText As String = InputBox("Enter head number crosshair is aligned with (0-based)", "Set OPA XY", DefaultHead)
            ' Non-numeric input, including a cancelled InputBox, leaves the sub before anything
            ' past OPAZPosition changes and skips the move at the end.
            If Not IsNumeric(HeadText) Then Exit Sub
            DesiredHead = CInt(HeadText)

            If MsgBox("Would you like to use existing model? (click No if you want to enter pixel coordinates manually)", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim AutoLEDarr() As Double = Nothing
                Dim bRes As Boolean

                objVideo.FindShiftSearchRegion(objTester.VisionROIX1, objTester.VisionROIY1, objTester.VisionROIX2, objTester.VisionROIY2, 0, 0, 640)

                objMotion.PrepareLEDforOPA(AutoLEDarr, False)

                objVideo.PrepareForOCR(0, 0, objTester.OPAVideoChan)
                bRes = objVideo.FindShift(1, XPos, YPos, -1)
                objMotion.PrepareLEDforOPA(AutoLEDarr, True)
                objVideo.RestoreOriginalView()
                If bRes Then
                    ' Pixel positions become offsets from the image center (320, 240). A model at
                    ' x = 300 gives an X offset of 20.
                    XPos = Center.X - XPos
                    YPos = Center.Y - YPos
                Else
                    lstSeekOutput.Items.Insert(0, "The model can not be found")
                    Exit Sub
                End If
            Else
                ' Val returns 0 for text it cannot read, so a blank or bad entry gives an offset
                ' equal to the full center coordinate, for example 320.
                XPos = Center.X - Val(InputBox("Enter the horizontal pixel position of the left-most pad", "Set OPA XY", Center.X.ToString))
                YPos = Center.Y - Val(InputBox("Enter the vertical pixel position of the left-most pad", "Set OPA XY", Center.Y.ToString))
            End If

            Dim ReverseMotionSgn As Integer
            If objBar.ReverseMotion = 0 Then
                ReverseMotionSgn = +1
            Else
                ReverseMotionSgn = -1
            End If
            ' Stage Y expected for DesiredHead: YTestPositionOffset minus the head's distance from
            ' the bar edge (head index times SliderPitch plus HeadDistanceToEdge), with the sign
            ' set by ReverseMotion.
            HeadOffset = objMotion.YTestPositionOffset _
                - ReverseMotionSgn * (DesiredHead * objBar.SliderPitch _
                + objBar.HeadDistanceToEdge(objMotion.BarType, objMotion.BarLength))

            ' The image X offset maps to the stage dY and the image Y offset maps to dX. Example:
            ' a 20 px X offset at scale 0.5 adds 10 to the difference between the measured and
            ' expected Y.
            objTester.OPAdY = CSng(XPos * objTester.OPAumScale) _
                + (ActualYStartPos - HeadOffset)
            objTester.OPAdX = (YPos * objTester.OPAumScale)

            ' Cleared because the new OPAdY already includes the current position, and a leftover
            ' OCR correction would be applied twice by cmdGoOPA.
            objMotion.CurrentEDOffset = 0

            ' When the head is not in the OPA list, the operator may put it in slot 0, growing an
            ' empty list to one entry. The combo is refreshed whether or not they accept.
            If Not Array.Exists(Of Short)(objBar.OPAHeads, Function(a) a = DesiredHead) Then
                If (MsgBox("Would you like to update OPA Head list to use Hd#" & DesiredHead.ToString & "?", MsgBoxStyle.YesNo)) = MsgBoxResult.Yes Then
                    'replace first position with the desired head
                    If objBar.OPAHeads.Length = 0 Then
                        ReDim Preserve objBar.OPAHeads(0)
                    End If
                    objBar.OPAHeads(0) = DesiredHead
                End If
                RefreshOPAPositions()
            End If
        End If
        ' Moves to the newly stored OPA position so the operator can check the result.
        cmdGoOPA_Click(cmdGoOPA, New System.EventArgs())
        txtOPAdY.Text = objTester.OPAdY
        txtOPAdX.Text = objTester.OPAdX
    End Sub


    ''' <summary>
    ''' Sets the vision ROI from the OCR region's rows only, while X always spans the full 0 to 640
    ''' width.
    ''' </summary>
    Private Sub cmdSnSRCHRGN_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSnSRCHRGN.Click
        ' Set ROI
        Dim LLX As Integer, LLY As Integer
        Dim RRX As Integer, RRY As Integer
        objVideo.GetOCRRegion(LLX, LLY, RRX, RRY)
        objTester.VisionROIX1 = 0
        objTester.VisionROIX2 = 640
        objTester.VisionROIY1 = LLY
        objTester.VisionROIY2 = RRY
        txtROIX1.Text = objTester.VisionROIX1.ToString
        txtROIX2.Text = objTester.VisionROIX2.ToString
        txtROIY1.Text = objTester.VisionROIY1.ToString
        txtROIY2.Text = objTester.VisionROIY2.ToString
    End Sub


    Private Sub frmEdgeReference_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' -1 marks that cmdGoOCR has not run yet in this form instance.
            LastHeadPosition = -1
            ' OCR tab

            cmbOFAChannel.Items.Clear()
            cmbOFAChannel.Items.Insert(0, "Ch 0")
            cmbOFAChannel.Items.Insert(1, "Ch 1")
            cmbOFAChannel.Items.Insert(2, "Ch 2")
            cmbOFAChannel.Items.Insert(3, "Ch 3")
            cmbOFAChannel.Items.Insert(4, "Ch 4")
            cmbOFAChannel.Items.Insert(5, "Ch 5")
            cmbOFAChannel.Items.Insert(6, "Ch 6")
            cmbOFAChannel.Items.Insert(7, "Ch 7")
            Dim Count As Short
            ' Overwrites items 1 to 10 of a list already filled in the designer and leaves item 0
            ' as it is. Item Count takes LED name Count + 1, so item 1 gets Getledname(2).
            For Count = 1 To 10
                cmbOFALED.Items(Count) = objTester.Getledname(Count - 1 + 2)
            Next Count
            ' Each bound box keeps the objTester property name in Tag, shows its current value now
            ' and writes back on Leave through GenericTextLeave.
            BindTextBox(txtEDAcceptScore, "EDAcceptScore")
            BindTextBox(txtEdgeMarker, "EdgeMarker")
            BindTextBox(txtMaxBarShift, "MaxBarShift")
            BindTextBox(txtROIX1, "VisionROIX1")
            BindTextBox(txtROIX2, "VisionROIX2")
            BindTextBox(txtROIY1, "VisionROIY1")
            BindTextBox(txtROIY2, "VisionROIY2")
            BindTextBox(txtOFAMaxShift, "OPAMaxShift") 'bind  OFA Max Shift
            BindTextBox(txtOFANumSliders, "OPANumSliders") 'bind OFA numsliders
            BindTextBox(txtOCRPixelPos, "OCRPixelPos")
            chkHideConfirmAlign.Checked = objTester.SkipConfirmAlignDialog
            chkCorrectbyOCR.Checked = objTester.ApplyOCRtoCurrentED
            chkAssumeNextSlider.Checked = objTester.OPAAssumeNextSlider
            chkOPA.Checked = objTester.OPAEnable
            txtEDWindowSize.Text = objTester.EDWindowSize
            ' Setting SelectedIndex here fires the combo handlers, which write the same values
            ' back to objTester. For cmbEdgeReference this may show the license message.
            cmbOFAChannel.SelectedIndex = objTester.OPAVideoChan
            txtERMoveBack.Text = objTester.ERMoveBack
            txtOPAdY.Text = objTester.OPAdY
            txtOPAdX.Text = objTester.OPAdX
            txtOPAumScale.Text = objTester.OPAumScale
            txtOPAZpos.Text = objTester.OPAZPosition
            txtOPAresult.Text = objMotion.CurrentEDOffset 'OCR correction zero for now
            txtOCRresult.Text = objMotion.CurrentEDOffset 'OCR correction zero for now Check OCR
            txtOPALEDIntensity.Text = objTester.OPALEDIntensity.ToString()
            txtOPASettleTime.Text = objTester.OPASettleTimems.ToString()
            cmbOFAPreceedsOCR.SelectedIndex = objTester.OCROFASequence
            cmbOFALED.SelectedIndex = objTester.OPALED
            cmbFirstEdge.SelectedIndex = objTester.FirstEdge
            cmbOPAFailAction.SelectedIndex = objTester.OPAFailAction
            cmbEdgeReference.SelectedIndex = objTester.EdgeDetectSelection
            ' Refreshes control enabling and the OPA head list after the values are loaded,
            ' because both read objTester and objBar directly.
            Call RefreshEdgeDetectControls()
            Call RefreshOPAPositions()


        Catch ex As System.Exception
            ExceptionHandler("From_load", ex, ErrModID)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the box text through a late-bound property set named by Tag. No numeric check is done
    ''' here, so any conversion is left to that call.
    ''' </summary>
    Private Sub GenericTextLeave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim t As TextBox
        t = eventSender
        CallByName(objTester, t.Tag, CallType.Let, t.Text)
    End Sub
    Private Sub BindTextBox(ByRef t As TextBox, ByVal fld As String)
        t.Tag = fld
        t.Text = CallByName(objTester, t.Tag, CallType.Get).ToString
        AddHandler t.Leave, AddressOf Me.GenericTextLeave
    End Sub


    Private Sub lstSeekOutput_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstSeekOutput.DoubleClick
        lstSeekOutput.Items.Clear()
    End Sub

    ''' <summary>
    ''' The Ed and OCR references need the VL_Pattern license bit. Without it the message is shown
    ''' and the sub exits, so objTester keeps its old mode and the controls are not refreshed, even
    ''' though the combo shows the new choice.
    ''' </summary>
    Private Sub cmbEdgeReference_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbEdgeReference.SelectedIndexChanged
        Select Case Me.cmbEdgeReference.SelectedIndex
            Case clsTester.EdgeDetectSE.Ed, clsTester.EdgeDetectSE.OCR
                If (objVideo.VideoLicenses And VidLic.VL_Pattern) = 0 Then
                    gUserMSGBox("You can not use these edge reference because video application does not have such functionality", MsgBoxStyle.Information, "Barcont")
                    Exit Sub
                Else
                    objTester.EdgeDetectSelection = cmbEdgeReference.SelectedIndex
                End If
            Case Else
                objTester.EdgeDetectSelection = cmbEdgeReference.SelectedIndex
        End Select
        Call RefreshEdgeDetectControls()
    End Sub

    Private Sub cmbFirstEdge_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbFirstEdge.SelectedIndexChanged
        objTester.FirstEdge = cmbFirstEdge.SelectedIndex
    End Sub
    Private Sub RefreshEdgeDetectControls()

        Dim EdgeReferenceSel As Short
        EdgeReferenceSel = objTester.EdgeDetectSelection
        ' The first = assigns and the rest compare, so ERMoveBack is editable only for the ER,
        ' DoubleER and DoubleERBefore modes.
        txtERMoveBack.Enabled = EdgeReferenceSel = clsTester.EdgeDetectSE.ER Or EdgeReferenceSel = clsTester.EdgeDetectSE.DoubleER Or EdgeReferenceSel = clsTester.EdgeDetectSE.DoubleERBefore
        ' The score, marker name and load button are enabled only for the Ed mode, and only with
        ' the pattern license.
        txtEDAcceptScore.Enabled = (EdgeReferenceSel = clsTester.EdgeDetectSE.Ed) And (objVideo.VideoLicenses And VidLic.VL_Pattern) <> 0
        cmdLoadMarker.Enabled = (EdgeReferenceSel = clsTester.EdgeDetectSE.Ed) And (objVideo.VideoLicenses And VidLic.VL_Pattern) <> 0
        txtEdgeMarker.Enabled = (EdgeReferenceSel = clsTester.EdgeDetectSE.Ed) And (objVideo.VideoLicenses And VidLic.VL_Pattern) <> 0
        cmbFirstEdge.Enabled = (EdgeReferenceSel = clsTester.EdgeDetectSE.DoubleER) Or (EdgeReferenceSel = clsTester.EdgeDetectSE.DoubleERBefore) Or (EdgeReferenceSel = clsTester.EdgeDetectSE.ER) Or (EdgeReferenceSel = clsTester.EdgeDetectSE.DoubleERCond)
    End Sub
    ''' <summary>
    ''' Rebuilds the head combo from objBar.OPAHeads with 1-based labels such as "(1) Hd:5", keeping
    ''' the previous selection when it still fits. Example: selection 3 with only two heads left
    ''' becomes 1.
    ''' </summary>
    Private Sub RefreshOPAPositions()
        Try
            Dim iCount As Short, IsSelected As Short
            Dim SList As String
            IsSelected = cmbOPAPosSelect.SelectedIndex
            If IsSelected < 0 Then IsSelected = 0
            cmbOPAPosSelect.Items.Clear()
            ' For an empty OPAHeads, UBound is -1, so no items are added and the clamp below gives
            ' a SelectedIndex of -1, which clears the selection.
            For iCount = 0 To UBound(objBar.OPAHeads)
                SList = "(" & iCount + 1 & ") Hd:" & objBar.OPAHeads(iCount)
                cmbOPAPosSelect.Items.Add(SList)
            Next iCount
            If IsSelected > cmbOPAPosSelect.Items.Count - 1 Then IsSelected = cmbOPAPosSelect.Items.Count - 1
            cmbOPAPosSelect.SelectedIndex = IsSelected
        Catch ex As Exception
            ExceptionHandler("RefreshOPAPositions", ex, ErrModID)
        End Try
    End Sub

    Private Sub txtEDWindowSize_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtEDWindowSize.Leave
        ' Non-numeric text is ignored, leaving objTester unchanged while the box keeps what was
        ' typed.
        If IsNumeric(txtEDWindowSize.Text) Then objTester.EDWindowSize = Single.Parse(txtEDWindowSize.Text)
    End Sub
    Private Sub txtERMoveBack_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtERMoveBack.Leave
        If IsNumeric(txtERMoveBack.Text) Then objTester.ERMoveBack = Single.Parse(txtERMoveBack.Text)
    End Sub
    Private Sub txtOPAdY_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOPAdY.Leave
        If IsNumeric(txtOPAdY.Text) Then objTester.OPAdY = Single.Parse(txtOPAdY.Text)
    End Sub

    Private Sub txtOPAumScale_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOPAumScale.Leave
        If IsNumeric(txtOPAumScale.Text) Then objTester.OPAumScale = Double.Parse(txtOPAumScale.Text)
    End Sub

    Private Sub txtOPAZpos_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOPAZpos.Leave
        If IsNumeric(txtOPAZpos.Text) Then objTester.OPAZPosition = Single.Parse(txtOPAZpos.Text)

    End Sub

    Private Sub txtOPAdx_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOPAdX.Leave
        If IsNumeric(txtOPAdX.Text) Then objTester.OPAdX = Single.Parse(txtOPAdX.Text)
    End Sub

    '3)Hide Confirm Align Dialog when Gage block aligned
    Private Sub chkHideConfirmAlign_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHideConfirmAlign.CheckedChanged
        objTester.SkipConfirmAlignDialog = chkHideConfirmAlign.Checked
    End Sub

    Private Sub chkCorrectByOCR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCorrectbyOCR.CheckedChanged
        objTester.ApplyOCRtoCurrentED = chkCorrectbyOCR.Checked
    End Sub

    '11) Do not automatically move to next slider in OPA window to save time on current OPACon setting

    Private Sub chkAssumeNextSlider_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAssumeNextSlider.CheckedChanged
        objTester.OPAAssumeNextSlider = chkAssumeNextSlider.Checked

    End Sub

    Private Sub txtOPASettleTime_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOPASettleTime.Leave
        If IsNumeric(txtOPASettleTime.Text) Then objTester.OPASettleTimems = Single.Parse(txtOPASettleTime.Text)
        ' Rewritten from objTester so rejected input reverts to the stored value. The LED
        ' intensity box below does the same.
        txtOPASettleTime.Text = objTester.OPASettleTimems.ToString
    End Sub

    Private Sub txtOPALEDIntensity_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOPALEDIntensity.Leave
        If IsNumeric(txtOPALEDIntensity.Text) Then objTester.OPALEDIntensity = Single.Parse(txtOPALEDIntensity.Text)
        txtOPALEDIntensity.Text = objTester.OPALEDIntensity.ToString
    End Sub

    Private Sub cmdModifyHeadList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdModifyHeadList.Click
        tbOPActrl.SelectedTab = tbOPAHeads
    End Sub

    ''' <summary>
    ''' Entering the heads tab reloads the user control's list. Leaving it reloads this form's
    ''' combo, so head edits made there show up here.
    ''' </summary>
    Private Sub tbOPActrl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbOPActrl.SelectedIndexChanged
        If tbOPActrl.SelectedTab Is tbOPAHeads Then
            objUCOPAHeads.RefreshOPAPositions()
        Else
            RefreshOPAPositions()
        End If
    End Sub

    Private Sub objUCOPAHeads_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles objUCOPAHeads.Load

    End Sub

    ''' <summary>
    ''' Both lists are reloaded on each activation, picking up OPAHeads changes made while another
    ''' form had focus.
    ''' </summary>
    Private Sub frmEdgeReference_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        RefreshOPAPositions()
        objUCOPAHeads.RefreshOPAPositions()
    End Sub

    Private Sub txtOPAumScale_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOPAumScale.TextChanged

    End Sub
End Class
