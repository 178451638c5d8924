' The form edits the probe-alignment settings held on objTester and runs alignment diagnostics
' through objMotion, objVideo and the PxStage hardware option. On Load it copies the settings into
' the controls and places the stage's own user control on the form. From then on, change and Leave
' events write each edit straight back to objTester, with two packed bit fields shared by several
' handlers. The buttons seek the pad edge, align, calibrate the scale, log a stage move test to
' CSV, and save the settings to EEPROM and the setup file.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Friend Class frmPxAlign
	Inherits System.Windows.Forms.Form
	
	
	'User control for diagnostic tests and operations
    Const ErrModID As String = "frmPxAlign: "
    ''' <summary>
    ''' Holds the stage's user control, created in Load from the class the PxStage hardware option
    ''' names; it stays Nothing when no such option exists.
    ''' </summary>
    Private pxControl As Control
	
	Private Sub chkUseOPAforX_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUseOPAforX.CheckedChanged
		' AutoProbeAlign is a bit field: bit 0 is the enable flag and bit 1 (value 2) is this
		' flag. Mask 13 (binary 1101) clears only bit 1, so checked sets 2 and unchecked leaves it
		' clear.
		objTester.AutoProbeAlign = (objTester.AutoProbeAlign And 13) Or (2 * Math.Abs(CInt(chkUseOPAforX.CheckState)))
	End Sub
	
    Private Sub cmbDetectionMethod_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDetectionMethod.SelectedIndexChanged
        ' The list index is stored as the detect method itself, so the combo's item order must
        ' match the ePXDetectMethod values; Load sets the index back from the same property.
        objTester.PxAlignDetectMethod = cmbDetectionMethod.SelectedIndex()
	End Sub
	
	
    Private Sub cmbPxChanLED_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbPxChanLED.SelectedIndexChanged
        ' PxAlignChan keeps the channel in bits 0-2 (mask 7) and an LED code in bits 3-6 (mask
        ' 120); And binds tighter than Or. Index i stores code i+1, e.g. index 3 gives 8*4 = 32.
        objTester.PxAlignChan = objTester.PxAlignChan And 7 Or 8 * CShort((cmbPxChanLED.SelectedIndex - 1 + 2))
	End Sub
	
    Private Sub cmbPxChannel_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbPxChannel.SelectedIndexChanged
        ' Mask 120 keeps the LED code in bits 3-6 while the channel index 0-7 replaces the low
        ' three bits.
        objTester.PxAlignChan = (objTester.PxAlignChan And 120) Or CShort(cmbPxChannel.SelectedIndex)
    End Sub


    Private Sub cmdCloseForm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCloseForm.Click
        Me.Close()
	End Sub

    ''' <summary>
    ''' Moves the stage to the alignment position, then prepares the LED. The False argument matches
    ''' the preparing call the test handlers make before they run.
    ''' </summary>
    Private Sub cmdMoveToPxAlign_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMoveToPxAlign.Click
        Dim armldr As Double() = Nothing
        objMotion.MoveToPxAlign(False)
        objMotion.PrepareLEDforPxAlign(armldr, False)
    End Sub

    Private Sub cmdPadSeek_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPadSeek.Click
        Dim tmpfloat As Single
        Try
            ' The front end is powered only for the seek, and the Finally turns it off on every
            ' path. A bad number in either text box throws from Single.Parse after power-on, is
            ' reported, and still powers down.
            objMotion.FrontEndPowerON(True)
            objMotion.PxPadSeek(tmpfloat, lstSeekOutput, _
                Single.Parse(txtPxStep.Text), Single.Parse(txtPxMaxOffs.Text))
        Catch ex As System.Exception
            ExceptionHandler("cmdPadSeek_Click", ex, ErrModID)
            Exit Sub
        Finally
            objMotion.FrontEndPowerON(False)
        End Try
        ' Exit Sub in the Catch skips these lines when the seek fails. Each insert goes to the
        ' top, so the edge line ends up above its "---" separator.
        lstSeekOutput.Items.Insert(0, "---")
        lstSeekOutput.Items.Insert(0, "Edge @" & tmpfloat)
    End Sub

    Private Sub cmdPxAlign_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPxAlign.Click
        Dim ts As Single
        ts = objTester.PXMinScore
        objTester.PXMinScore = 0
        ' A missing licence bit only warns; the alignment below still runs.
        If (objVideo.VideoLicenses And 1) = 0 Then
            gUserMSGBox("Image Analysis license is missing. Unable to do blob detect", MsgBoxStyle.OkOnly, "Barcont")
        End If
        ' ProbePxAlign returns 0 on success, and only then is the target, rounded to 0.1, shown.
        If objMotion.ProbePxAlign <> 0 Then
            txtFoundPxProbe.Text = "N/A"
        Else
            txtFoundPxProbe.Text = Math.Round((objMotion.CurProbePxTarget), 1)
        End If

        objTester.PXMinScore = ts
        lstSeekOutput.Items.Insert(0, txtFoundPxProbe.Text & "um (" & Math.Round(LastPxAlignScore, 0) & "%)")
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Try

            ' The button stays disabled and the shared UpdateProgressBar points at this bar only
            ' during the save; Finally resets all three even on error. If the EEPROM copy throws,
            ' the setup file is not written.
            cmdSave.Enabled = False
            PBarSave.Visible = True
            UpdateProgressBar = PBarSave
            objCont.CopyFieldsToEEprom(0)
            objTester.WriteToSetupFile()
        Catch ex As System.Exception
            ExceptionHandler("cmdSave_Click", ex, ErrModID)
        Finally
            UpdateProgressBar = Nothing
            PBarSave.Visible = False
            cmdSave.Enabled = True
        End Try
    End Sub

    Private Sub cmdShowTarget_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdShowTarget.Click
        objVideo.ShowTarget(-1, objTester.PxTargetY)
    End Sub

    Private Sub frmPxAlign_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Short

        Try


            ' Option Strict Off lets these numeric properties be assigned to Text without explicit
            ' conversion.
            txtProbesTargetY.Text = objTester.PxTargetY
            txtProbeAlignScale.Text = objTester.ProbeAlignScale
            ' Setting Checked or SelectedIndex here raises the matching change handlers, which
            ' write the same bits back. This leaves the packed values unchanged.
            chkEnableProbeAlign.Checked = (objTester.AutoProbeAlign And 1)
            chkUseOPAforX.Checked = (objTester.AutoProbeAlign And 2)
            PxLEDPercent.Text = objTester.PxLEDPower
            txtMinScore.Text = objTester.PXMinScore
            cmbDetectionMethod.SelectedIndex = objTester.PxAlignDetectMethod
            txtMaxOffset.Text = objTester.PxAlignMaxOffset

            With cmbPxChannel
                .Items.Clear()
                .Items.Insert(0, "Ch 0")
                .Items.Insert(1, "Ch 1")
                .Items.Insert(2, "Ch 2")
                .Items.Insert(3, "Ch 3")
                .Items.Insert(4, "Ch 4")
                .Items.Insert(5, "Ch 5")
                .Items.Insert(6, "Ch 6")
                .Items.Insert(7, "Ch 7")
            End With

            ' Only items 1-10 are relabelled, so the designer list must already hold at least 11
            ' items; otherwise the assignment throws and is reported by the Catch. Item i shows
            ' LED code i+1, matching the code the LED handler stores for index i.
            For i = 1 To 10
                cmbPxChanLED.Items(i) = objTester.Getledname(CShort(i - 1 + 2))
            Next i

            cmbPxChannel.SelectedIndex = objTester.PxAlignChan And 7
            ' Decodes the packed channel, e.g. PxAlignChan = 37: 37 And 7 = 5 selects channel 5.
            ' 37 And 120 = 32, and 32 \ 8 - 2 + 1 = 3 selects LED index 3, which stores code 4
            ' again.
            cmbPxChanLED.SelectedIndex = (objTester.PxAlignChan And 120) \ 8 - 2 + 1
        Catch ex As Exception
            ExceptionHandler("Form_Load", ex, ErrModID)
        End Try
        ' A separate Try keeps a settings error from stopping the stage control from loading, and
        ' the reverse.
        Try
            ' The warning label stays visible unless a hardware option registered for "PxStage" is
            ' found and its control loads.
            Dim hopt As Quasi97.clsHardwareOption = QST.HOptionManager.GetPointerByFunctionNET("PxStage")
            lblPxAlignWarning.Visible = True
            If Not hopt Is Nothing Then
                ' The control class is created by name from the assembly that defines the handle's
                ' type. If the object is not a Control, DirectCast throws and the Catch reports
                ' it.
                pxControl = DirectCast( _
                    System.Activator.CreateInstance( _
                     hopt.GetHandle().GetType.Assembly.FullName, _
                     hopt.GetUserControlClass()).Unwrap(), _
             Control)
                ' The shared PxStage is set here; the calibrate handler checks it for Nothing,
                ' while the model and move test handlers call it directly.
                PxStage = hopt.GetHandle()
                Me.Controls.Add(pxControl)
                With pxControl
                    ' owndev is reached late-bound through CObj, which Option Strict Off allows. A
                    ' control without that member throws at run time.
                    CObj(pxControl).owndev = PxStage
                    ' The control takes the warning label's place, and the label is hidden only
                    ' after the control was set up.
                    .Location = lblPxAlignWarning.Location
                    .Size = New Point(3000, 1500)
                    .Visible = True
                    lblPxAlignWarning.Visible = False
                End With
            End If


        Catch ex As System.Exception
            ExceptionHandler("PxAlign", ex, ErrModID)
        End Try
    End Sub

    Private Sub chkEnableProbeAlign_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnableProbeAlign.CheckedChanged
        ' Mask 14 (binary 1110) keeps bits 1-3 and puts the checkbox state into bit 0.
        objTester.AutoProbeAlign = (objTester.AutoProbeAlign And 14) Or Math.Abs(CInt(chkEnableProbeAlign.CheckState))
    End Sub

    ''' <summary>
    ''' Set by the abort button and checked by the move test loop once per cycle; DoEvents in that
    ''' loop lets the click be handled.
    ''' </summary>
    Private localAbortFlag As Boolean

    Private Sub cmdAbortPx_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbortPx.Click
        localAbortFlag = True
    End Sub

    Private Sub cmdCalibrateUmScale_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCalibrateUmScale.Click
        Dim scalepos() As Single = New Single(1) {}
        Dim ipos As Single
        Dim ft As Single
        Dim curscale As Single
        Dim j As Short
        Dim x0 As Double
        Dim y0 As Double
        Dim detectmethod As Short
        Dim arminf() As Double = Nothing

        Dim trgt As Single
        Dim ledPrepared As Boolean = False
        Try
            ' Exit Sub inside the Try still runs Finally, but ledPrepared is False, so nothing is
            ' restored.
            If PxStage Is Nothing Then
                MsgBox("Px Stage was not found. Please check Quasi97 settings and retry.", MsgBoxStyle.Critical)
                Exit Sub
            End If
            scalepos(0) = Single.Parse(txtPxTestFrom.Text)
            scalepos(1) = Single.Parse(txtPxTestTo.Text)
            ' A quarter of the range gives five equally spaced positions for j = 0 to 4, e.g. From
            ' 0 To 8 gives ft = 2 and stops 0, 2, 4, 6, 8.
            ft = (scalepos(1) - scalepos(0)) / 4
            trgt = scalepos(0)
            objMotion.PrepareLEDforPxAlign(arminf, False)
            ledPrepared = True

            ' The search target is the maximum offset, with its sign set by the grab direction of
            ' the selected channel. It is divided by the current scale when that is nonzero, which
            ' turns it into image units.
            If ObjVideo.GrabDirection(objTester.PxAlignChan And 7, True) Then
                trgt = -objTester.PxAlignMaxOffset
            Else
                trgt = objTester.PxAlignMaxOffset
            End If
            If objTester.ProbeAlignScale Then
                trgt = trgt / Math.Abs(objTester.ProbeAlignScale)
            End If

            ' Maps the stored method to the code FindBlobs2 takes; any other value leaves
            ' detectmethod at 0.
            Select Case objTester.PxAlignDetectMethod
                Case clsTester.ePXDetectMethod.maxrow
                    detectmethod = 0
                Case clsTester.ePXDetectMethod.ScanFirst
                    detectmethod = 1
                Case clsTester.ePXDetectMethod.twoPtScan
                    detectmethod = 3
            End Select

            j = 0
            curscale = 0
            Do While j < 5
                'reposition
                objMotion.MoveToPx(scalepos(0) + (j * ft))
                ' Waits one second after each move before grabbing an image.
                GTimer.Wait(1000)
                ObjVideo.PrepareForOCR(0, 0, objTester.PxAlignChan And 7)
                ObjVideo.FindShiftSearchRegion(0, 0, 640, 480, 0, 0, 640)
                If Not ObjVideo.FindBlobs2(detectmethod, trgt, x0, y0) Then
                    lstSeekOutput.Items.Insert(0, "Could not find the model")
                    Exit Do
                End If
                lstSeekOutput.Items.Insert(0, "Model found at " & Math.Round(y0, 2))
                ' The first found position is the reference; each later one gives stage travel
                ' over image shift. For example, ft = 2, j = 1 and y0 - ipos = 10 give 0.2.
                If j >= 1 Then
                    lstSeekOutput.Items.Insert(0, "Scale is " & Math.Round((ft * j / (y0 - ipos)), 3))
                    curscale = curscale + (ft * j / (y0 - ipos))
                Else
                    ipos = y0
                End If
                j = j + 1
            Loop
            ' If the model is lost, the loop stops early and the average uses only the pairs
            ' found. With j = 1 there is no pair, and the stored scale is kept.
            If j > 1 Then
                curscale = curscale / (j - 1)
                ' The average is rounded through a three-decimal string and converted back by the
                ' property assignment under Option Strict Off.
                objTester.ProbeAlignScale = (curscale.ToString("F3"))
                txtProbeAlignScale.Text = objTester.ProbeAlignScale
            End If
        Catch ex As System.Exception
            ExceptionHandler("cmdCalibrateScale", ex, ErrModID)
        Finally
            ' View, LED and stage are restored once the LED has been prepared.
            If ledPrepared Then
                ObjVideo.RestoreOriginalView()
                objMotion.PrepareLEDforPxAlign(arminf, True)
                objMotion.MoveToPx(scalepos(0))
            End If
        End Try
    End Sub

    Private Sub cmdRememberModel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRememberModel.Click
        Try
            ' The target is zeroed before the stage moves to 0 and alignment runs; if alignment
            ' fails it stays 0.
            objTester.PxTargetY = 0

            PxStage.MoveToPos(0)
            If objMotion.ProbePxAlign() = 0 Then
                ' Turns the found target back into image units by dividing by the scale, and
                ' stores it with its sign reversed.
                objTester.PxTargetY = -objMotion.CurProbePxTarget / objTester.ProbeAlignScale
            End If
            objMotion.CurProbePxTarget = 0
            PxStage.MoveToPos(0)
            txtProbesTargetY.Text = objTester.PxTargetY
        Catch ex As System.Exception
            ExceptionHandler("cmdRememberModel", ex, ErrModID)
        End Try
    End Sub

    Private Sub lstSeekOutput_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstSeekOutput.DoubleClick
        If MsgBox("Do you wish to clear this?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            lstSeekOutput.Items.Clear()
        End If
    End Sub

    Private Sub PxLEDPercent_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PxLEDPercent.Leave
        Try
            objTester.PxLEDPower = Short.Parse(PxLEDPercent.Text)
        Catch ex As Exception
            ExceptionHandler("PxLEDPercent", ex, ErrModID)
        End Try
    End Sub

    Private Sub txtMaxOffset_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMaxOffset.Leave
        Try
            objTester.PxAlignMaxOffset = Single.Parse(txtMaxOffset.Text)
        Catch ex As Exception
            ExceptionHandler("txtMaxOffset", ex, ErrModID)
        End Try
    End Sub

    Private Sub txtMinScore_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMinScore.Leave
        Try
            objTester.PXMinScore = Short.Parse(txtMinScore.Text)
        Catch ex As Exception
            ExceptionHandler("txtMinScore", ex, ErrModID)
        End Try
    End Sub

    Private Sub txtProbesTargetY_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtProbesTargetY.Leave
        Try
            objTester.PxTargetY = Single.Parse(txtProbesTargetY.Text)
        Catch ex As Exception
            ExceptionHandler("txtProbesTargetY", ex, ErrModID)
        End Try
    End Sub

    Private Sub cmdTestPx_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTestPx.Click
        Dim cycles As Short
        Dim pxpos(1) As Single
        Dim i As Short
        Dim pzt As Single
        Dim armldr As Double() = Nothing

        Try
            ' Val returns 0 for non-numeric text, and then the loop body never runs.
            cycles = Val(txtPxCycles.Text)
            pxpos(0) = Single.Parse(txtPxTestFrom.Text)
            pxpos(1) = Single.Parse(txtPxTestTo.Text)

            localAbortFlag = False
            objMotion.PrepareLEDforPxAlign(armldr, False)

            ' Appends to PxMoveTest.csv under DocPath and writes a header row on every run.
            Using fn As New IO.StreamWriter(DocPath & "\PxMoveTest.csv", True)
                fn.WriteLine("Date,Cycle,PZT Commanded,PZT Sensed,OPA X,OPA Y")

                For i = 1 To cycles
                    If chkSaw.CheckState Then
                        ' Saw mode steps (To - From) / cycles from From and never reaches To. For
                        ' example, 0 to 10 over 5 cycles gives 0, 2, 4, 6, 8.
                        pzt = pxpos(0) + ((i - 1) * ((pxpos(1) - pxpos(0)) / cycles))
                        objMotion.MoveToPx(pzt)
                        PXSubTest(fn, i, pzt, PxStage.GetSensorPosition())
                    ElseIf chkPxTestRandom.CheckState Then
                        ' Rnd returns a value in [0, 1), so the position lies between From and
                        ' just short of To.
                        pzt = pxpos(0) + (Rnd() * (pxpos(1) - pxpos(0)))
                        objMotion.MoveToPx(pzt)
                        PXSubTest(fn, i, pzt, PxStage.GetSensorPosition())
                    Else
                        ' The default mode visits both ends, so each cycle writes two rows.
                        objMotion.MoveToPx(pxpos(0))
                        PXSubTest(fn, i, pxpos(0), PxStage.GetSensorPosition())
                        objMotion.MoveToPx(pxpos(1))
                        PXSubTest(fn, i, pxpos(1), PxStage.GetSensorPosition())
                    End If
                    ' Shows the cycle count during the run; Finally writes back the requested
                    ' number of cycles.
                    txtPxCycles.Text = (i).ToString
                    System.Windows.Forms.Application.DoEvents()
                    If localAbortFlag Then Exit For
                Next i
            End Using

        Catch ex As System.Exception
            ExceptionHandler("cmdTestPx_Click", ex, ErrModID)
        Finally
            txtPxCycles.Text = cycles
            ' The LED is restored even when the test throws or is aborted.
            objMotion.PrepareLEDforPxAlign(armldr, True)
        End Try
    End Sub

    Private Sub txtProbeAlignScale_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtProbeAlignScale.Leave
        Try
            objTester.ProbeAlignScale = Single.Parse((txtProbeAlignScale.Text))
        Catch ex As Exception
            ExceptionHandler("txtProbeAlignScale", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Offset subtracted from the found X in PXSubTest.
    ''' </summary>
    Private PxTargetX As Single
    Private Sub PXSubTest(ByRef fn As System.IO.StreamWriter, ByVal cycle As Short, ByVal pztpos As Double, ByVal sensepos As Double)
        Dim x0 As Double
        Dim y0 As Double
        Dim detectmethod As Short
        Select Case objTester.PxAlignDetectMethod
            Case clsTester.ePXDetectMethod.maxrow
                detectmethod = 0
            Case clsTester.ePXDetectMethod.ScanFirst
                detectmethod = 1
            Case clsTester.ePXDetectMethod.twoPtScan
                detectmethod = 3
        End Select
        objVideo.PrepareForOCR(0, 0, objTester.PxAlignChan And 7)
        ' Waits the configured delay after preparing the image before searching for the blob.
        GTimer.Wait(objTester.OCRDelay)
        If Not objVideo.FindBlobs2(detectmethod, 10, x0, y0) Then
            ' A failed search still writes a row, with N/A in both image columns, so every move is
            ' logged.
            fn.WriteLine(Now.ToString & "," & cycle & "," & pztpos & "," & sensepos & ",N/A,N/A,")
            Exit Sub
        End If
        ' Offsets from the stored target are converted by the scale into the same units as the
        ' stage columns. The trailing comma adds an empty last column.
        y0 = (y0 - objTester.PxTargetY) * objTester.ProbeAlignScale
        x0 = (x0 - PxTargetX) * objTester.ProbeAlignScale

        fn.WriteLine(Now.ToString & "," & cycle & "," & pztpos & "," & sensepos & "," & x0 & "," & y0 & ",")
    End Sub
End Class
