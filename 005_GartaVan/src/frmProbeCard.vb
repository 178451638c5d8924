' A Windows Forms dialog that views and edits probe card maintenance settings held on the shared
' objTester and objMotion objects, and drives the probe contact and resistance hardware through
' QST. Load fills three combo boxes with fixed lists and selects the stored indexes. It binds many
' text boxes to objTester properties by storing each property name in the box's Tag and reading or
' writing it through CallByName. Edits go back to the shared objects on Leave, CheckedChanged or
' SelectedIndexChanged, and Save writes the setup file and then the EEPROM. RefreshCounters shows
' elapsed-time and counter values on Activated, on each timer tick and after a reset.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Interaction
Imports PreampBaseCollection

Friend Class frmProbeCard
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Module name passed to ExceptionHandler so that reported errors show which form raised them.
    ''' </summary>
    Const ErrModID As String = "frmProbeCard"
    Private Sub chkEnableCheck_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkEnableCheck.CheckedChanged
        ' Both Load and the user raise this event, and each time frameMaintain's visibility
        ' follows the stored setting.
        objTester.EnableProbeCardMaintenance = CType(eventSender, CheckBox).Checked
        frameMaintain.Visible = chkEnableCheck.Checked
    End Sub

    ''' <summary>
    ''' Unchecking re-enables each channel only if its bit is set in objTester.PocketsAvailable: bit
    ''' 1 for channel 0 and bit 2 for channel 1. For example, PocketsAvailable = 2 leaves channel 0
    ''' off and channel 1 on. Checking forces both channels on, applies objTester.Bias at index 2
    ''' and takes one resistance reading, whose result is discarded.
    ''' </summary>
    Private Sub chkQSTReadBias_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkQSTReadBias.CheckedChanged
        If Not QST Is Nothing Then
            If chkQSTReadBias.Checked = False Then 'if checked =0 the bias could not be read!
                QST.Barx2G3Parameters.ChannelEnabled(0) = ((objTester.PocketsAvailable And 1) <> 0)
                QST.Barx2G3Parameters.ChannelEnabled(1) = ((objTester.PocketsAvailable And 2) <> 0)
                QST.QuasiParameters.ReadBias = False
            Else
                QST.Barx2G3Parameters.ChannelEnabled(0) = True
                QST.Barx2G3Parameters.ChannelEnabled(1) = True
                QST.QuasiParameters.ReadBias = True
                QST.QSTHardware.SetBias(2, objTester.Bias)
                objMotion.GetResistance()
            End If
        End If
    End Sub
    Private Sub chkRetestSlider_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRetestSlider.CheckedChanged
        objTester.ReprobeSliderIfFailed = CType(eventSender, CheckBox).Checked
        ' The credence box is only editable while reprobing of failed sliders is turned on.
        txtCredence.Enabled = chkRetestSlider.Checked

    End Sub

    Private Sub cmdCalculateProbeHeight_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCalculateProbeHeight.Click
        ' The location is taken from entry 4 of objCont.CurrentPos minus the slider X size. For
        ' example, 12.5 - 1.2 gives 11.3, which is also copied to the text box.
        objMotion.WProbeLocation = objCont.CurrentPos(4) - objSliderType.SliderSizeX
        txtProbesPos.Text = objMotion.WProbeLocation

    End Sub
    Private Sub cmdCloseForm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCloseForm.Click
        Me.Close()
    End Sub

    Private Sub cmdFindFirstContact_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFindFirstContact.Click
        Dim Ret As Short
        ' The ReadBias check only blocks the search when QST exists; without QST the search runs
        ' anyway.
        If Not QST Is Nothing Then
            If Not QST.QuasiParameters.ReadBias Then
                gUserMSGBox("Turn enable power on checkBox first.", MsgBoxStyle.OkOnly, "AlveTec")
                Exit Sub
            End If
        End If
        ' Disabling the button stops a second search from starting while FindFirstContact is
        ' running.
        cmdFindFirstContact.Enabled = False
        Ret = objMotion.FindFirstContact((0), 2, 4)
        ' A non-zero return means a contact was found; zero only re-enables the button.
        If Ret <> 0 Then
            'contact detected
            gUserMSGBox("Contact Detected", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "AlveTec")
            ' The OR adds the probing flag and keeps any state bits already set.
            objMotion.CurrentState = objMotion.CurrentState Or clsMotion.MOTIONSTATE.probing 'insure that this is done every time a bar is changed.
        End If
        cmdFindFirstContact.Enabled = True
        ' Activating the form raises its Activated event, which also refreshes the counter labels.
        Me.Activate()
    End Sub

    Private Sub cmdReadResistance_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReadResistance.Click
        Dim Resistance() As String
        If Not QST Is Nothing Then
            If Not QST.QuasiParameters.ReadBias Then
                gUserMSGBox("Turn enable power on checkBox first.", MsgBoxStyle.OkOnly, "AlveTec")
                Exit Sub
            End If
        End If
        ' The shared flag is True only for the duration of this one GetResistance call and is
        ' cleared right after it.
        ProbeAlignResistanceMeasure = True
        Resistance = objMotion.GetResistance
        ' Only elements 0 and 3 of the returned array are shown, so the array must have at least
        ' four entries.
        _lblRes_0.Text = Resistance(0)
        _lblRes_1.Text = Resistance(3)
        ProbeAlignResistanceMeasure = False
    End Sub

    Private Sub cmdReset_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReset.Click
        Dim ResetCount As Microsoft.VisualBasic.MsgBoxResult
        ResetCount = gUserMSGBox("Warning! Your Hardware Maintenance file will be overwritten. Do you want to continue?", MsgBoxStyle.YesNo, "AlveTec")
        ' Any answer other than No continues with the reset.
        If ResetCount <> MsgBoxResult.No Then
            ' The StreamWriter is opened in append mode, so the reset marker and a fresh column
            ' header are added to the end of HardwareLog.txt.
            Using LogFile As New System.IO.StreamWriter(AppDataPath & "\HardwareLog.txt", True)
                LogFile.WriteLine(VB.Now & " ----------RESET---------- ")
                LogFile.WriteLine("Date, Record, ZHeight, Sliders, Bars, Trays, Time")
            End Using
            objTester.ResetAllCounters()
            ' The Activated handler is called directly so the labels show the zeroed counters at
            ' once.
            frmProbeCard_Activated(Me, New EventArgs())
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        cmdCloseForm.Enabled = False
        cmdSave.Enabled = False
        ' PBarSave is exposed through the shared UpdateProgressBar only while the save runs.
        PBarSave.Visible = True
        UpdateProgressBar = PBarSave
        Try
            'Save to setup file
            objTester.WriteToSetupFile()
            'Save to EEprom
            If Not (objCont Is Nothing) Then
                objCont.CopyFieldsToEEprom(0)
                objCont.BkBoard.mainEEPROM.EESend()
            End If
        Finally
            UpdateProgressBar = Nothing
            PBarSave.Visible = False
            cmdCloseForm.Enabled = True
            cmdSave.Enabled = True
        End Try
    End Sub

    Private Sub frmProbeCard_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        RefreshCounters()
    End Sub

    Private Sub frmProbeCard_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ProcessAccelerator(Me, eventArgs.KeyCode)
    End Sub

    Private Sub frmProbeCard_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            'populate combobox for time parameters
            cmbTimeVars.Items.Clear()
            cmbTimeVars.Items.Add("Slider")
            cmbTimeVars.Items.Add("Minute")
            cmbTimeVars.Items.Add("Hour")
            cmbTimeVars.Items.Add("Day")
            'populate combobox for action to be taken
            cmbAction.Items.Clear()
            cmbAction.Items.Add("Create File Name")
            cmbAction.Items.Add("Run Application")
            'populate combobox for the type of measurement to take
            cmbMeasType.Items.Clear()
            cmbMeasType.Items.Add("Reader 2-pt")
            cmbMeasType.Items.Add("Reader 4-pt")
            cmbMeasType.Items.Add("Writer 2-pt")
            cmbMeasType.Items.Add("AUX 2-pt")
            cmbMeasType.Items.Add("ELGA 2-pt")
            cmbMeasType.Items.Add("ELGB 2-pt")

            ' Setting these check boxes raises their CheckedChanged handlers, which write the same
            ' values back to objTester.
            chkRetestSlider.Checked = (objTester.ReprobeSliderIfFailed)
            chkEnableMiscontactSkip.Checked = (objTester.SkipHeadOnMiscontact)
            chkEnableCheck.Checked = (objTester.EnableProbeCardMaintenance)

            'set combos to current choices saved
            cmbMeasType.SelectedIndex = objTester.MeasType
            cmbTimeVars.SelectedIndex = objTester.ProbeLifeTime
            cmbAction.SelectedIndex = objTester.PCAction
            'set text values
            BindTextBox(txtInterval, "VerificationInterval")
            BindTextBox(txtCredence, "VerifyCredence")
            BindTextBox(txtResMin, "ResMin")
            BindTextBox(txtResMax, "ResMax")
            BindTextBox(txtContactMax, "ContactResMax")
            BindTextBox(txtContactMin, "ContactResMin")
            BindTextBox(txtMaximumdistance, "Find1ContactMaxDistance")
            BindTextBox(txtStepSize, "Find1ContactStepSize")
            BindTextBox(txtWarningMessage, "WarningMessage")
            BindTextBox(txtActionString, "ParameterString")
            BindTextBox(txtBias, "Bias")
            BindTextBox(txtVariation, "MaxResistanceVariation")
            BindTextBox(txtWOffsetForProbeAlign, "WOffsetForProbeAlign")
            BindTextBox(txtZeroPointOffset, "ZeroPointOFfset")

            txtProbesPos.Text = objMotion.WProbeLocation
            txtOverDrive.Text = objMotion.ProbeOverDrive
            ' Without QST the two hardware buttons keep their designer state. The Finally block
            ' still sets frameMaintain.
            If QST Is Nothing Then Exit Sub
            cmdReadResistance.Enabled = True
            cmdFindFirstContact.Enabled = True
        Catch ex As Exception
            ExceptionHandler("Load", ex, ErrModID)
        Finally
            frameMaintain.Visible = objTester.EnableProbeCardMaintenance
        End Try
    End Sub

    ''' <summary>
    ''' The raw text is assigned to the property named in the Tag, so converting and checking the
    ''' value is left to objTester's setter. Any exception is reported instead of being thrown from
    ''' the event.
    ''' </summary>
    Private Sub GenericTextLeave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim Text As System.Windows.Forms.TextBox = CType(eventSender, TextBox)
        'changing the val automatically updates and validates it
        Try
            CallByName(objTester, CStr(Text.Tag), CallType.Let, Text.Text)
        Catch ex As Exception
            ExceptionHandler("GenericTextLeave", ex, ErrModID)
        End Try
    End Sub

    Private Sub BindTextBox(ByRef t As System.Windows.Forms.TextBox, ByVal fld As String)
        t.Tag = fld
        ' The current property value is read by name and shown as text before the Leave handler is
        ' attached.
        t.Text = CallByName(objTester, CStr(t.Tag), CallType.Get).ToString
        AddHandler t.Leave, AddressOf GenericTextLeave
    End Sub

    ''' <summary>
    ''' This box is also bound in Load, so leaving it sets the property twice. Empty or
    ''' non-numeric text is ignored here.
    ''' </summary>
    Private Sub txtWOffsetForProbeAlign_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtWOffsetForProbeAlign.Leave
        Dim Value As Single
        If Single.TryParse(txtWOffsetForProbeAlign.Text, Value) Then objTester.WOffsetForProbeAlign = Value
    End Sub

    ''' <summary>
    ''' txtZeroPointOffset is also bound in Load, so leaving it makes GenericTextLeave assign the
    ''' text as well. This handler assigns only when the text parses as a Single.
    ''' </summary>
    Private Sub txtZeroPointOffset_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZeroPointOffset.Leave
        Dim Value As Single
        If Single.TryParse(txtZeroPointOffset.Text, Value) Then objTester.ZeroPointOFfset = Value
    End Sub

    'make this public so the verification routine can call it when appropriate
    Public Sub RefreshCounters()
        ' Load current record of slider and barheight to last maintence labels
        Dim DTNow As Date
        ' One captured time is used so that all three elapsed values are measured from the same
        ' instant.
        DTNow = VB.Now
        _lblLastMainten_0.Text = CStr(objTester.SliderCH0Counter)
        _lblLastMainten_1.Text = CStr(objTester.SliderCH1Counter)
        ' Each label holds the total elapsed time in its own unit, rounded by CInt, not a
        ' remainder. For example, 90 minutes shows 90 minutes, 2 hours (1.5 rounds to the even 2)
        ' and 0 days.
        _lblLastMainten_2.Text = CInt(DTNow.Subtract(objTester.LastCheck).TotalMinutes).ToString
        _lblLastMainten_3.Text = CInt(DTNow.Subtract(objTester.LastCheck).TotalHours).ToString
        _lblLastMainten_4.Text = CInt(DTNow.Subtract(objTester.LastCheck).TotalDays).ToString
    End Sub

    Private Sub tmrProbeLifetime_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrProbeLifetime.Tick
        RefreshCounters()
    End Sub

    ''' <summary>
    ''' txtBias is also bound in Load, so GenericTextLeave assigns the text too.
    ''' </summary>
    Private Sub txtBias_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBias.Leave
        'update our quasi bias when changed here...
        If IsNumeric(txtBias.Text) Then CallByName(objTester, "Bias", CallType.Let, txtBias.Text)
        ' The bias is pushed to QST index 2 even when the text was not numeric. In that case the
        ' unchanged objTester.Bias is sent.
        If Not QST Is Nothing Then
            QST.QSTHardware.SetBias(2, objTester.Bias)
        End If
    End Sub

    Private Sub txtOverDrive_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOverDrive.Leave
        ' Empty or non-numeric text is ignored.
        If IsNumeric(txtOverDrive.Text) Then objMotion.ProbeOverDrive = CSng(txtOverDrive.Text)
    End Sub

    ''' <summary>
    ''' This box is not bound in Load. Non-numeric or empty text leaves WProbeLocation unchanged.
    ''' </summary>
    Private Sub txtProbesPos_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtProbesPos.Leave
        If IsNumeric(txtProbesPos.Text) Then objMotion.WProbeLocation = CSng(txtProbesPos.Text)
    End Sub

    ''' <summary>
    ''' Applies the same bias to QST indexes 0 and 1, the second converted to Single. QST must not
    ''' be Nothing because there is no check here.
    ''' </summary>
    Private Sub SetBias(ByVal Bias As Double)
        QST.QSTHardware.SetBias(0, Bias)
        QST.QSTHardware.SetBias(1, CSng(Bias))
    End Sub

    Private Sub chkEnableMiscontactSkip_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableMiscontactSkip.CheckedChanged
        objTester.SkipHeadOnMiscontact = CType(sender, CheckBox).Checked
    End Sub

    Private Sub cmbMeasType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMeasType.SelectedIndexChanged
        ' The stored value is the list position from Load, from 0 for "Reader 2-pt" to 5 for "ELGB
        ' 2-pt".
        objTester.MeasType = cmbMeasType.SelectedIndex
    End Sub

    Private Sub cmbTimeVars_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTimeVars.SelectedIndexChanged
        ' 0 to 3 map to Slider, Minute, Hour and Day, in the order added in Load.
        objTester.ProbeLifeTime = cmbTimeVars.SelectedIndex
    End Sub

    Private Sub cmbAction_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAction.SelectedIndexChanged
        ' 0 means "Create File Name" and 1 means "Run Application", as added in Load.
        objTester.PCAction = cmbAction.SelectedIndex
    End Sub
    Private Sub txtProbesPos_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProbesPos.TextChanged

    End Sub
End Class
