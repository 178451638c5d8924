' A Windows Forms dialog that edits the probe card maintenance settings held on the shared
' objTester object and shows its running counters. Load fills the two combo boxes and the text
' boxes from objTester and then starts a timer. Each timer tick, like each activation, calls
' RefreshCounters to redraw the six counter labels. The check box and the combo boxes write to
' objTester as soon as they change, while each text box writes back only when focus leaves it.
' Save writes objTester to its setup file and sends the controller fields to EEPROM, and Reset
' appends a marker to the hardware log before clearing the counters.
Option Strict Off
Option Explicit On

Partial Friend Class frmProbeCardMaintenance
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Load fills this array with the six counter labels so RefreshCounters can address them by
    ''' index; until Load runs it stays Nothing.
    ''' </summary>
    Public lblLastMainten() As System.Windows.Forms.Label 'array of labels
    Const ErrModID As String = "frmProbeCardMaintenance: "

#Region "Check Box Events"
	''' <summary>
	''' The frame's visibility and the stored flag are set from the same Checked value, so the two
	''' stay in step.
	''' </summary>
	Private Sub chkEnableCheck_Checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnableCheck.CheckedChanged
        Try
            frameMaintain.Visible = chkEnableCheck.Checked
            objTester.EnableProbeCardMaintenance = chkEnableCheck.Checked
        Catch ex As Exception
            ExceptionHandler("chkEnableCheck", ex, ErrModID)
        End Try
	End Sub
#End Region

#Region "Combo Box Events"
	Private Sub cmbAction_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbAction.SelectedIndexChanged
        ' The list index is stored as-is, so the item order added in Load (0 = Create File Name, 1
        ' = Run Application) must match what PCAction expects.
        objTester.PCAction = cmbAction.SelectedIndex
	End Sub

	Private Sub cmbTimeVars_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTimeVars.SelectedIndexChanged
        ' The index is cast to clsTester.FreqEnum, so the seven items added in Load must stay in
        ' the enum's order, from Slider at 0 to Month at 6.
        objTester.VerFreqVar = CType(cmbTimeVars.SelectedIndex, clsTester.FreqEnum)
	End Sub
#End Region

#Region "Command Button Events"
	Private Sub cmdCloseForm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCloseForm.Click
		Me.Close()
	End Sub
	
    ''' <summary>
    ''' The button is disabled so Save cannot be re-entered. The progress bar is handed to
    ''' UpdateProgressBar for the write routines to report into, and Finally clears that reference
    ''' and restores the button even when a step throws.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Try
            cmdSave.Enabled = False
            PBarSave.Visible = True
            UpdateProgressBar = PBarSave
            objTester.WriteToSetupFile()
            ' The controller fields are copied into the EEPROM image (argument 0) after the setup
            ' file is written; EESend then transmits that image.
            objCont.CopyFieldsToEEprom(0)
            objCont.BkBoard.mainEEPROM.EESend()
        Catch ex As Exception
            ExceptionHandler("cmdSave_Click", ex, ErrModID)
        Finally
            UpdateProgressBar = Nothing
            PBarSave.Visible = False
            cmdSave.Enabled = True
        End Try
    End Sub
#End Region

#Region "Form Events"
    Private Sub frmProbeCardMaintenance_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        RefreshCounters()
    End Sub
    
	Private Sub frmProbeCardMaintenance_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
            lblLastMainten = New Windows.Forms.Label() {_lblLastMainten_0, _lblLastMainten_1, _lblLastMainten_2, _lblLastMainten_3, _lblLastMainten_4, _lblLastMainten_5}
            cmbTimeVars.Items.Clear()
            cmbTimeVars.Items.Add("Slider")
            cmbTimeVars.Items.Add("Bar")
            cmbTimeVars.Items.Add("Tray")
            cmbTimeVars.Items.Add("Minute")
            cmbTimeVars.Items.Add("Hour")
            cmbTimeVars.Items.Add("Day")
            cmbTimeVars.Items.Add("Month")

            cmbAction.Items.Clear()
            cmbAction.Items.Add("Create File Name")
            cmbAction.Items.Add("Run Application")

            ' Setting SelectedIndex raises the SelectedIndexChanged handlers, which write the same
            ' value back to objTester. A stored value outside the list's range throws, and
            ' ExceptionHandler receives it.
            cmbTimeVars.SelectedIndex = objTester.VerFreqVar
            cmbAction.SelectedIndex = objTester.PCAction
            txtZHeightMin.Text = objTester.ZHMin
            txtVerSliders.Text = objTester.SlidersToTry
            txtWarningMessage.Text = objTester.WarningMessage
            txtActionString.Text = objTester.ParameterString
            chkEnableCheck.Checked = objTester.EnableProbeCardMaintenance
            txtZHeightLimit.Text = objTester.ZHMax
            txtZHeightInc.Text = objTester.ZHInc
            txtInterval.Text = objTester.VerInterval
            ' Visibility is set explicitly here because CheckedChanged does not fire when the
            ' assigned value equals the current one.
            frameMaintain.Visible = chkEnableCheck.Checked
            tmrRefresh.Enabled = True
        Catch ex As Exception
            ExceptionHandler("Load", ex, ErrModID)
        End Try
    End Sub
    ''' <summary>
    ''' The three part counters are shown as stored. Elapsed time since LastCheck is shown in whole
    ''' minutes, hours and days, each taken from the minute difference by integer division; for
    ''' example, 3000 minutes shows 3000, 50 and 2.
    ''' </summary>
    Public Sub RefreshCounters()
        ' Now is read once so all three elapsed values are measured against the same instant.
        Dim dtNow As Date = Now

        Try
            lblLastMainten(0).Text = objTester.SliderCounter
            lblLastMainten(1).Text = objTester.BarCounter
            lblLastMainten(2).Text = objTester.TrayCounter
            lblLastMainten(3).Text = DateDiff(DateInterval.Minute, objTester.LastCheck, dtNow)
            lblLastMainten(4).Text = DateDiff(DateInterval.Minute, objTester.LastCheck, dtNow) \ 60
            lblLastMainten(5).Text = DateDiff(DateInterval.Minute, objTester.LastCheck, dtNow) \ 1440
        Catch ex As Exception
            ExceptionHandler("RefreshCounters", ex, ErrModID)
        End Try
    End Sub

	Private Sub tmrRefresh_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrRefresh.Tick
		Try
            RefreshCounters()
        Catch ex As Exception
            ExceptionHandler("TmrRefresh", ex, ErrModID)
        End Try
	End Sub
#End Region

	Private Sub cmdReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReset.Click
        Try
            ' Answering No returns before the log or the counters are touched.
            If gUserMSGBox("Warning! Your Hardware Maintenance file will be overwritten. Do you want to continue?", MsgBoxStyle.YesNo, "Barcont") = MsgBoxResult.No Then Return
            ' The True argument opens the log in append mode, so earlier records stay and a RESET
            ' marker and a fresh column header follow them.
            Using sw As System.IO.StreamWriter = New System.IO.StreamWriter(AppDataPath & "\HardwareLog.txt", True)
                sw.WriteLine(Now & " ----------RESET---------- ")
                sw.WriteLine("Date, Record, ZHeight, Sliders, Bars, Trays, Time")
            End Using
            objTester.ResetAllCounters()
            ' Calling the Activated handler directly reruns RefreshCounters, so the labels show
            ' the cleared values at once.
            frmProbeCardMaintenance_Activated(Me, New EventArgs())
        Catch ex As Exception
            ExceptionHandler("cmdReset_click", ex, ErrModID)
        End Try
	End Sub

    ''' <summary>
    ''' With Option Strict Off the text is converted implicitly to the property's type. If that
    ''' conversion throws, the assignment does not happen and the error goes to ExceptionHandler.
    ''' </summary>
    Private Sub txtZHeightMin_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZHeightMin.Leave
        Try
            objTester.ZHMin = txtZHeightMin.Text
        Catch ex As Exception
            ExceptionHandler("txtZHeightMin", ex, ErrModID)
        End Try
    End Sub

    Private Sub txtVerSliders_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVerSliders.Leave
        Try
            objTester.SlidersToTry = txtVerSliders.Text
        Catch ex As Exception
            ExceptionHandler("txtVerSliders", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' The text is copied unchanged, and unlike most of the other Leave handlers there is no Try
    ''' block.
    ''' </summary>
    Private Sub txtWarningMessage_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWarningMessage.Leave
        objTester.WarningMessage = txtWarningMessage.Text
    End Sub

    Private Sub txtActionString_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtActionString.Leave
        objTester.ParameterString = txtActionString.Text
    End Sub

    Private Sub txtZHeightLimit_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZHeightLimit.Leave
        Try
            objTester.ZHMax = txtZHeightLimit.Text
        Catch ex As Exception
            ExceptionHandler("txtZHeightLimit", ex, ErrModID)
        End Try
    End Sub

    Private Sub txtZHeightInc_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtZHeightInc.Leave
        Try
            objTester.ZHInc = txtZHeightInc.Text
        Catch ex As Exception
            ExceptionHandler("txtZHeightInc", ex, ErrModID)
        End Try
    End Sub

    Private Sub txtInterval_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtInterval.Leave
        Try
            objTester.VerInterval = txtInterval.Text
        Catch ex As Exception
            ExceptionHandler("txtInterval", ex, ErrModID)
        End Try
    End Sub
End Class
