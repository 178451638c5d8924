' Operator-screen event handlers that turn button, checkbox and combo changes into calls on the
' shared objMotion, objCont, objVideo, objBar and QST objects. Several shared flags keep handlers
' from running at the wrong time. LocalUpdate, CMBBarTypeUpdate and timerupdateinprogress let a
' change made by code skip the handler's work. fMainFinished and fOpFinished gate the probe-align
' handler. Every failure is caught locally and passed to ExceptionHandler with a handler name and
' ErrModID, so no exception leaves an event.
Option Strict Off
Option Explicit On

Imports PreampBaseNET
Imports CalveLor.clsController

Imports BarContLib.clsMotion

Partial Friend Class frmOperator
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Private WithEvents sldProbeAlignStep As System.Windows.Forms.TrackBar
    Public WithEvents cmdPrevBar As System.Windows.Forms.Button
    Public WithEvents cmdNextBar As System.Windows.Forms.Button
    Private WithEvents _imgSlot_12 As System.Windows.Forms.PictureBox
    Private WithEvents Image1 As System.Windows.Forms.PictureBox
    Private WithEvents _imgSlot_11 As System.Windows.Forms.PictureBox
    Private WithEvents _imgSlot_10 As System.Windows.Forms.PictureBox
    Private WithEvents _imgSlot_9 As System.Windows.Forms.PictureBox
    Private WithEvents _imgSlot_8 As System.Windows.Forms.PictureBox
    Private WithEvents _imgSlot_7 As System.Windows.Forms.PictureBox
    Private WithEvents _imgSlot_6 As System.Windows.Forms.PictureBox
    Private WithEvents _imgSlot_5 As System.Windows.Forms.PictureBox
    Private WithEvents _imgSlot_4 As System.Windows.Forms.PictureBox
    Private WithEvents _imgSlot_3 As System.Windows.Forms.PictureBox
    Private WithEvents _imgSlot_0 As System.Windows.Forms.PictureBox
    Private WithEvents _imgSlot_2 As System.Windows.Forms.PictureBox
    Private WithEvents _imgSlot_1 As System.Windows.Forms.PictureBox
    Private WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents ImageLst1 As System.Windows.Forms.ImageList
    Public WithEvents cmdSelectOneType As System.Windows.Forms.Button
    Public WithEvents Label6 As System.Windows.Forms.Label

#End Region

    'Label Status As String
    Public WriteOnly Property OperatorStatus() As String
        Set(ByVal Value As String)
            ' Each assignment appends another entry to StatusCol rather than replacing the last
            ' one, and the property cannot be read back.
            Try
                StatusCol.Add(Value)
            Catch ecx As Exception
                ExceptionHandler("OperatorStatus", ecx, ErrModID)
            End Try
        End Set
    End Property


#Region "Private Data"
    Private ImageFlash As Boolean
    Private flag As Short
    Private mTimeLeftMS As Integer
#End Region

#Region "Button Controls"
    Private Sub btnBias_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnBias.CheckedChanged
        Try

            ' Setting btnBias.Checked below raises CheckedChanged again, so LocalUpdate is raised
            ' first and the nested call returns here at once.
            If LocalUpdate Then Exit Sub
            If QST Is Nothing Then Exit Sub
            LocalUpdate = True
            QST.QuasiParameters.ReadBias = btnBias.Checked

            ' The checkbox is set from ReadBias as read back after the write, so it shows what the
            ' parameter holds and not just what was clicked.
            If QST.QuasiParameters.ReadBias Then
                btnBias.Checked = True
            Else
                btnBias.Checked = False
            End If
            LocalUpdate = False
        Catch ex As Exception
            ExceptionHandler("btnBias_Click", ex, ErrModID)
        End Try
    End Sub

    Private Sub btnLenseDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnLenseDown.Click
        ' Clearing fOpFinished makes chkAlignProbeCard_checkedchanged return early until the flag
        ' is set True again.
        fOpFinished = False
        objCont.MoveWLeft(100)   'move objective down
    End Sub
    Private Sub btnLenseUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnLenseUp.Click
        fOpFinished = False
        objCont.MoveWRight(100)    'move objective up
    End Sub

    Private Sub btnOpenSetup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOpenSetup.Click
        Try
            ' The dialog is shown modally, owned by the main module's root form; if QST is Nothing
            ' the resulting exception goes to ExceptionHandler.
            Dim tstf As New DlgOpenSetup
            tstf.ShowDialog(QST.GetMainModNew.RootForm)
        Catch ex As Exception
            ExceptionHandler("btnOpenSetup_Click", ex, ErrModID)
        End Try
    End Sub

    Private Sub btnVideo_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnVideo.CheckedChanged
        ' While a timer-driven refresh is changing the button, the change is not sent to
        ' objVideo.Screen.
        If timerupdateinprogress Then Exit Sub
        Try
            objVideo.Screen = btnVideo.Checked
        Catch ex As Exception
            ExceptionHandler("btnVideo_Click", ex, ErrModID)
        End Try
    End Sub

#End Region

#Region "Bar File Operations"

#Region "Pad Seek"

    Private Sub chkAlignProbeCard_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkAlignProbeCard.CheckedChanged
        ' fResetting is Static, so it keeps its value between events; it is raised only around the
        ' code's own uncheck below so that event is ignored.
        Static fResetting As Boolean
        Try
            ' The handler runs only when both fMainFinished and fOpFinished are True, and clearing
            ' fOpFinished right away stops a second event from entering the body.
            If (Not fMainFinished) Or (Not fOpFinished) Then Exit Sub  'Only one time through
            fOpFinished = False

            If fResetting Then Exit Sub

            If (chkAlignProbeCard.Checked = False) Then

                objMotion.FrontEndPowerON(False)
                objMotion.MoveToHoldingHeight()
                fmeProbeAlign.Visible = False
            Else

                ' Bit 0 of CurrentState must be set before alignment can start. For example, a
                ' state of 6 gives 6 And 1 = 0, so the box is unchecked again; 7 gives 1 and
                ' alignment goes ahead.
                If ((objMotion.CurrentState And 1) = 0) Then

                    gUserMSGBox("Select and load a bar first", MsgBoxStyle.Information, "Barcont")
                    fResetting = True
                    chkAlignProbeCard.Checked = False
                    fResetting = False
                Else

                    ' The front end is powered on and the channel indicators are reset before any
                    ' motion. The slider is then chosen before MoveToSlider runs, and
                    ' CurProbePxTarget is zeroed before the move.
                    objMotion.FrontEndPowerON(True)
                    cmdDetectProbes.Enabled = (Not QST Is Nothing)
                    cmdPadSeek.Enabled = (Not QST Is Nothing)
                    shpProbeAlignCH0.Checked = False
                    shpProbeAlignCH1.Checked = False
                    fmeProbeAlign.Visible = True
                    lblCHRes(0).Text = "-"
                    lblCHRes(1).Text = "-"

                    'Force the bar up to the bottom of the slider
                    objMotion.CurrentSlider = objMotion.GetFirstAvailSlider(-1, -1)

                    objMotion.CurProbePxTarget = 0
                    Call objMotion.MoveToSlider()

                    ' The loop is closed before the contact channels are shown, and UnProbe(1) is
                    ' called after them.
                    objMotion.CloseLoop()
                    Call ShowCurrentConactChannels()
                    objMotion.UnProbe(1)
                    lbldZ.Text = ""
                    OldProbeAlignValue = 0
                End If
            End If


        Catch ex As Exception
            ExceptionHandler("chkAlignProbeCard_click ", ex, ErrModID)

        End Try
    End Sub

#End Region


#Region "Broken Bar"
    Private Sub chkBrokenBar_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBrokenBar.CheckedChanged
        Try

            ' ManualMode and IgnoreAlignmentMode both follow the checkbox, and the frame's
            ' visibility is taken from ManualMode as read back.
            objMotion.ManualMode = chkBrokenBar.Checked
            objCont.IgnoreAlignmentMode = (chkBrokenBar.CheckState <> 0)
            fmeBrokenBar.Visible = objMotion.ManualMode
        Catch ex As Exception
            ExceptionHandler("chkBrokenBar_Click ", ex, ErrModID)
        End Try
    End Sub

#End Region

#End Region

#Region "Lense Control"

    Private Sub chkPxAlign_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPxAlign.CheckedChanged
        ' The same Static array is passed to PrepareLEDforPxAlign with False when Px align is
        ' turned on and with True when it is turned off, so both calls share it across the two
        ' events.
        Static SavedLEDLevels() As Double
        ' Without PxStage the handler stops before any button or stage is touched.
        If PxStage Is Nothing Then
            gUserMSGBox("Barcont failed to locate PxAlign option during software startup. This option is disabled.", MsgBoxStyle.OkOnly, "Barcont")
            Exit Sub
        End If

        Try
            btnLenseUp.Enabled = chkPxAlign.Checked
            btnLenseDown.Enabled = chkPxAlign.Checked
            cmdSavePxAlignTarget.Enabled = chkPxAlign.Checked

            If chkPxAlign.Checked Then
                fmePxAlign.Visible = True
                'Move to Stage
                objMotion.MoveToPxAlign(False)
                objMotion.PrepareLEDforPxAlign(SavedLEDLevels, False)
                objMotion.CurProbePxTarget = 0
                objMotion.MoveToPx(0)
                ' And 7 keeps only the low three bits of PxAlignChan, giving a channel from 0 to
                ' 7; for example, 13 And 7 = 5.
                objVideo.PrepareForOCR(0, 0, objTester.PxAlignChan And 7)
                objVideo.Screen = True
                objVideo.ShowTarget(-1, objTester.PxTargetY)
                tmrPxAlign.Enabled = True

            Else
                fmePxAlign.Visible = False
                tmrPxAlign.Enabled = False

                ' When Px align is turned off, a nonzero ProbePxAlign result warns that no probes
                ' were found. Otherwise an offset over 10 in either direction warns; for example,
                ' -12.4 gives 12.4 > 10 and the message shows -12um. The view and LED levels are
                ' restored in every case.
                If (objMotion.ProbePxAlign() <> 0) Then
                    gUserMSGBox("Cannot detect probes, please check your probe card and redo Px Alignment.", MsgBoxStyle.Critical + MsgBoxStyle.OkCancel, "Barcont")
                ElseIf (Math.Abs(objMotion.CurProbePxTarget) > 10) Then
                    gUserMSGBox("Probes are somewhat far from target (" & CStr(Math.Round(objMotion.CurProbePxTarget)) & "um). If this in error please repeat Px alignment.", MsgBoxStyle.Critical + MsgBoxStyle.OkCancel, "Barcont")
                End If

                objVideo.RestoreOriginalView()
                objMotion.PrepareLEDforPxAlign(SavedLEDLevels, True)

            End If
        Catch ex As Exception
            ExceptionHandler("chkPxAlign", ex, ErrModID)
        End Try

    End Sub

#End Region

#Region "Bar File Operations Methods"

    Private Sub cmbBarLengthType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbBarLengthType.SelectedIndexChanged
        Try
            ' BarLength is written only when the listed length selected differs from it.
            Dim Index As Short = objBar.BarLength.IndexOf(objBar.BarLength.Where(Function(b) b.BUTTONENABLE).ElementAtOrDefault(cmbBarLengthType.SelectedIndex))
            If Index <> objMotion.BarLength Then
                objMotion.BarLength = Index
            End If
        Catch ex As Exception
            ExceptionHandler("cmbBarLengthType_Click ", ex, ErrModID)
        End Try
    End Sub

    Private Sub cmbBarNum_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cmbBarNum_0.SelectedIndexChanged, _cmbBarNum_1.SelectedIndexChanged
        ' One handler serves both bar combos; the sender's position in cmbBarNum tells which tray
        ' image to update.
        Dim Index As Short = Array.IndexOf(cmbBarNum, eventSender)
        Try
            UpdateTrayImage(Index)
        Catch ex As Exception
            ExceptionHandler("cmbBarNum_Click ", ex, ErrModID)
        End Try
    End Sub

    Private Sub cmbBarType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbBarType.SelectedIndexChanged
        Try
            ' While the type list is being filled by code, the selection is not written to
            ' objMotion.
            If CMBBarTypeUpdate Then Exit Sub
            objMotion.BarType = cmbBarType.SelectedIndex
        Catch ex As Exception
            ExceptionHandler("cmbBarType_Click ", ex, ErrModID)
        End Try
    End Sub


    Private Sub cmbStartType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbStartType.SelectedIndexChanged
        Try
            ' Start type 0 enables the total-bars controls and disables tray combo 2, and any
            ' other type does the reverse. This runs before the LocalUpdate check, so a change
            ' made by code still sets the enabled states but does not recount.
            Dim fvis As Boolean = (cmbStartType.SelectedIndex = 0)
            cmdSetTotalBars.Enabled = fvis
            txtTotalBArs.Enabled = fvis
            cmbTrayNum(2).Enabled = Not fvis

            If LocalUpdate Then Exit Sub
            RefreshBarSliderCount()
        Catch ex As Exception
            ExceptionHandler("cmbStartType_click", ex, ErrModID)
        End Try
    End Sub

    Private Sub cmbTestOutcome_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTestOutcome.SelectedIndexChanged
        Try
            If Not LocalUpdate Then RefreshBarSliderCount()
        Catch ex As Exception
            ExceptionHandler("cmbTestOutcome_Click", ex, ErrModID)
        End Try
    End Sub

    Private Sub cmbTrayNum_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cmbTrayNum_2.SelectedIndexChanged, _cmbTrayNum_0.SelectedIndexChanged, _cmbTrayNum_1.SelectedIndexChanged
        ' Tray combos 0 and 1 each have a bar combo that must be refilled, while combo 2 only sets
        ' SortProxy.
        Dim Index As Short = Array.IndexOf(cmbTrayNum, eventSender)
        Try
            If Index < 2 Then
                UpdateTrayImage(Index)
                ' The previous bar selection is kept if it still fits the new tray; for example,
                ' if 5 was selected and the new tray holds 4 bars, the selection falls back to 0.
                Dim ActI As Integer = cmbBarNum(Index).SelectedIndex
                cmbBarNum(Index).Items.Clear()
                Dim I As Short
                ' One item is added per bar, BarsPerTray in all, taken from the first column of
                ' each row of the tray's BarList.
                For I = 0 To TraysList.Item(cmbTrayNum(Index).SelectedIndex).BarsPerTray - 1
                    cmbBarNum(Index).Items.Add(TraysList.Item(cmbTrayNum(Index).SelectedIndex).BarList.Rows(I).Item(0))
                Next I
                If ActI >= 0 And ActI <= cmbBarNum(Index).Items.Count - 1 Then
                    cmbBarNum(Index).SelectedIndex = ActI
                Else
                    cmbBarNum(Index).SelectedIndex = 0
                End If
            Else
                ' A change made by code while LocalUpdate is set leaves SortProxy untouched.
                If Not LocalUpdate Then objMotion.SortProxy = cmbTrayNum(2).SelectedIndex
            End If


        Catch ex As Exception
            ExceptionHandler("cmbTrayNum_click ", ex, ErrModID)
        End Try

    End Sub

#End Region

    Private Sub cmdAbortReplacement_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAbortReplacement.Click
        Try
            ' fOpFinished is cleared before the abort request, and the button is disabled
            ' afterwards so the abort cannot be sent twice from here.
            fOpFinished = False
            objMotion.AbortLocalFunction()
            cmdAbortReplacement.Enabled = False
        Catch ex As Exception
            ExceptionHandler("cmdAbortReplacement_Click", ex, ErrModID)
        End Try
    End Sub


End Class
