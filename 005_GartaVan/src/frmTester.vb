' Lets a user view and edit the settings held in the shared objTester object. Load copies each
' setting into the form's controls, and change or Leave handlers write edits straight back.
' Checkbox, combo and text box groups are gathered into arrays during Load; their shared handlers
' find the sender's position with Array.IndexOf and turn it into a bit or a channel. SWRefreshing
' stops the LED slider and intensity text box from writing back while code is filling them. Save
' writes everything to the setup file, and the technician password is changed through the shared
' password form.
Imports CalveLor.clsInterconnect
Partial Friend Class frmTester

    ''' <summary>
    ''' True while code is filling the LED intensity controls, so the slider and text handlers do
    ''' not store intensity values the user never entered.
    ''' </summary>
    Private SWRefreshing As Boolean
    ''' <summary>
    ''' Prefix passed to ExceptionHandler with each error from this form.
    ''' </summary>
    Private Const ErrModID As String = "gfTester: "

    ''' <summary>
    ''' Filled in frmTester_Load; the shared handlers read each control's array position to pick its
    ''' bit or channel.
    ''' </summary>
    Public CHKPocket() As CheckBox
    Public chkVacuumSense() As CheckBox
    Public cmbLEDON() As ComboBox
    Public txtVacDelay() As TextBox


    ''' <summary>
    ''' OCR channel and delay inputs are editable only while OCR is on, and the flag is stored at
    ''' once.
    ''' </summary>
    Private Sub chkOCR_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkOCR.CheckedChanged

        Dim ibool As Boolean
        ibool = chkOCR.Checked
        cmbOCRChannel.Enabled = ibool
        txtOCRDelay.Enabled = ibool
        objTester.OCREnable = ibool

    End Sub

    ''' <summary>
    ''' Position 0 maps to bit value 1 and position 1 to bit value 2. The sender's bit is cleared,
    ''' then set again only if the box is checked. Example: PocketsAvailable 3 with box 1 unchecked
    ''' gives 3 And Not 2 = 1.
    ''' </summary>
    Private Sub CHKPocket_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _CHKPocket_0.CheckedChanged, _CHKPocket_1.CheckedChanged
        Dim index, i As Short
        index = Array.IndexOf(CHKPocket, eventSender)
        objTester.PocketsAvailable = objTester.PocketsAvailable And Not (1 << (index And 15))
        If CHKPocket(index).Checked Then
            objTester.PocketsAvailable = objTester.PocketsAvailable Or (1 << (index And 15))
        End If

        ' The user is warned when both bits are clear, but the zero value is still stored.
        If objTester.PocketsAvailable = 0 Then gUserMSGBox("Both channels are disabled, please replace the probe card", MsgBoxStyle.OkOnly, "AlveTec")
        'update q params
        If Not QST Is Nothing Then
            If QST.OptionsParameters.hdSelect.Upperbound(1) >= 1 Then
                For i = 0 To 1
                    QST.OptionsParameters.hdSelect.Value(i, 1) = True
                    QST.OptionsParameters.hdSelect.Value(i, 4) = 0
                    QST.OptionsParameters.hdSelect.Value(i, 5) = i Mod 2
                Next
                ' Channel enable flags follow bits 0 and 1 of the pocket mask.
                QST.Barx2G3Parameters.ChannelEnabled(0) = ((objTester.PocketsAvailable And 1) <> 0)
                QST.Barx2G3Parameters.ChannelEnabled(1) = ((objTester.PocketsAvailable And 2) <> 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Three boxes map to bit values 1, 2 and 4. A box sets its bit when checked and clears it when
    ''' unchecked.
    ''' </summary>
    Private Sub chkVacuumSense_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _chkVacuumSense_0.CheckedChanged, _chkVacuumSense_1.CheckedChanged, _chkVacuumSense_2.CheckedChanged
        Dim index As Short
        index = Array.IndexOf(chkVacuumSense, eventSender)
        If chkVacuumSense(index).Checked Then
            objTester.VacuumSense = objTester.VacuumSense Or (1 << (index And 15))
        Else
            objTester.VacuumSense = objTester.VacuumSense And Not (1 << (index And 15))
        End If
    End Sub

    ''' <summary>
    ''' The stored LED value is SelectedIndex + 1, so entry 3 stores 4. Load reverses this with LED
    ''' - 1. Both LED values go to PowerLEDs after every change, including the changes made during
    ''' Load.
    ''' </summary>
    Private Sub cmbLEDON_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cmbLEDON_0.SelectedIndexChanged, _cmbLEDON_1.SelectedIndexChanged
        Dim index As Short = System.Array.IndexOf(cmbLEDON, eventSender)
        If index = 0 Then
            objTester.LED1 = (2 + cmbLEDON(0).SelectedIndex - 1)
        Else
            objTester.LED2 = (2 + cmbLEDON(1).SelectedIndex - 1)
        End If
        objTester.PowerLEDs(objTester.LED1, objTester.LED2)
    End Sub

    ''' <summary>
    ''' The combo index is stored unchanged as the OCR LED value.
    ''' </summary>
    Private Sub cmbOCRLED_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbOCRLED.SelectedIndexChanged
        objTester.OCRLED = cmbOCRLED.SelectedIndex
    End Sub

    Private Sub cmdCloseForm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCloseForm.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' ReadKeyPress supplies the key. None or Escape leaves the shortcut unchanged. The sender
    ''' button decides which of the three shortcuts and labels is updated.
    ''' </summary>
    Private Sub cmdHotKey_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cmdHotKey_0.Click, _cmdHotKey_1.Click, _cmdHotKey_2.Click
        Dim Keyin As Keys
        Keyin = ReadKeyPress()

        If Keyin <> Keys.None And Keyin <> Keys.Escape Then
            If eventSender Is _cmdHotKey_0 Then
                objTester.VideoShortcutOn = Keyin
                _lblSCut_0.Text = ASCIItoSTR(Keyin).ToString
            ElseIf eventSender Is _cmdHotKey_1 Then
                objTester.VideoShortCutOff = Keyin
                _lblSCut_1.Text = ASCIItoSTR(Keyin).ToString
            ElseIf eventSender Is _cmdHotKey_2 Then
                objTester.fMainSCut = Keyin
                _lblSCut_2.Text = ASCIItoSTR(Keyin).ToString
            End If
        End If
    End Sub


    ''' <summary>
    ''' LED selection entry n maps to LED channel n + 2. SWRefreshing is held so that setting the
    ''' slider does not store an intensity back. The slider works in tenths, so intensity 2.5 puts
    ''' the slider at 25.
    ''' </summary>
    Private Sub cmbLEDSelection_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbLEDSelection.SelectedIndexChanged
        Dim LEDChannel As LEDEnum
        SWRefreshing = True
        LEDChannel = cmbLEDSelection.SelectedIndex + 2
        txtIntensityControl.Text = objTester.LEDIntensity(LEDChannel)
        sldLEDIntensity.Value = (10 * (objTester.LEDIntensity(LEDChannel)))
        txtLEDName.Text = objTester.LEDName(LEDChannel)
        SWRefreshing = False
    End Sub

    ''' <summary>
    ''' The button is disabled and the progress bar is shown while WriteToSetupFile runs.
    ''' UpdateProgressBar points at PBarSave only for the length of the write.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        cmdSave.Enabled = False
        PBarSave.Visible = True
        UpdateProgressBar = PBarSave
        objTester.WriteToSetupFile()
        UpdateProgressBar = Nothing
        PBarSave.Visible = False
        cmdSave.Enabled = True
    End Sub

    ''' <summary>
    ''' With no current password, PasswordEntered is set to "" so the old-password check passes
    ''' without a prompt. The new password is asked for twice and stored only if both entries match.
    ''' The button icon then shows whether a password is set, so matching empty entries clear it.
    ''' </summary>
    Private Sub cmdTechnicianPassword_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTechnicianPassword.Click
        Dim tmppasswd As String
        If gfPassword Is Nothing OrElse gfPassword.IsDisposed Then gfPassword = New frmPassword
        If objTester.TechPassword = "" Then
            PasswordEntered = ""
        Else
            gfPassword.Text = "Confirm Old Password"
            GShowForm(gfPassword)
            ' Keeps processing window messages until gfPasswordDone becomes True, so the password
            ' form can be used while this method waits.
            Do While (Not gfPasswordDone)
                System.Windows.Forms.Application.DoEvents()
            Loop
        End If

        If PasswordEntered = objTester.TechPassword Then
            gfPassword.Text = "Enter New Password for Technician"
            GShowForm(gfPassword)
            Do While (Not gfPasswordDone)
                System.Windows.Forms.Application.DoEvents()
            Loop
            tmppasswd = PasswordEntered
            gfPassword.Text = "Confirm New Password for Technician"
            GShowForm(gfPassword)
            Do While (Not gfPasswordDone)
                System.Windows.Forms.Application.DoEvents()

            Loop
            If tmppasswd = PasswordEntered Then
                objTester.TechPassword = PasswordEntered
                cmdTechnicianPassword.Image = IIf(objTester.TechPassword <> "", My.Resources.Resources.checked, My.Resources.Resources.unchecked)
            Else
                gUserMSGBox("The two passwords did not match. Please try again.", MsgBoxStyle.Exclamation, "AlveTec")
            End If
        Else
            gUserMSGBox("Old Password is incorrect", MsgBoxStyle.Exclamation, "AlveTec")
        End If
        ' Puts back the title the password form uses for normal technician login.
        gfPassword.Text = "Enter Password for Technician Mode"

    End Sub

    Private Sub frmTester_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Keys = eventArgs.KeyCode
        ' Passes key presses to ProcessAccelerator.
        ProcessAccelerator(Me, KeyCode)

    End Sub

    Private Sub frmTester_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim numLEDs As Short
        Dim i As Short
        Try
            ' Set Combo Boxes

            cmbOCRChannel.Items.Clear()
            ' The OCR channel list has eight entries, and SelectedIndex is the OCRChannel value
            ' itself.
            cmbOCRChannel.Items.Insert(0, "Ch 0")
            cmbOCRChannel.Items.Insert(1, "Ch 1")
            cmbOCRChannel.Items.Insert(2, "Ch 2")
            cmbOCRChannel.Items.Insert(3, "Ch 3")
            cmbOCRChannel.Items.Insert(4, "Ch 4")
            cmbOCRChannel.Items.Insert(5, "Ch 5")
            cmbOCRChannel.Items.Insert(6, "Ch 6")
            cmbOCRChannel.Items.Insert(7, "Ch 7")
            cmbOCRBumpOption.Items.Clear()
            cmbOCRBumpOption.Items.Insert(0, "No Bump")
            cmbOCRBumpOption.Items.Insert(1, "Bump W-Stage")
            cmbOCRBumpOption.Items.Insert(2, "Bump in Test Pocket")
            cmbRestoreTrayMap.Items.Clear()
            cmbRestoreTrayMap.Items.Insert(0, "ASK")
            cmbRestoreTrayMap.Items.Insert(1, "LOAD")
            cmbRestoreTrayMap.Items.Insert(2, "RESET")

            ' Relabels every LED entry in the designer lists. Each LEDON combo must hold at least
            ' one more item than cmbLEDSelection, because UpdateLEDCombos writes to position index
            ' + 1.
            numLEDs = cmbLEDSelection.Items.Count - 1
            For i = 0 To numLEDs
                UpdateLEDCombos(i)
            Next i
            ' These boxes are read and written by property name through BindTextBox instead of
            ' having their own Leave handlers.
            BindTextBox(txtSetupFolder, "SetupPath")
            lblTrayFileValue.Text = objTester.TraySetup
            BindTextBox(txtOperWindowTimeOut, "OperatorWindowTimeOut")
            BindTextBox(txtProductionVacuumThresh, "ProductionVacuumThreshold")
            chkSliderSorting.Checked = objTester.SliderSorting
            chkAllowOpToChangeTrayMap.Checked = objTester.AllowOperatorChangeTrayPurpose
            ' Setting SelectedIndex or Checked here fires the matching handlers, which store the
            ' same value back into objTester.
            cmbRestoreTrayMap.SelectedIndex = objTester.RestoreTrayMapOption
            chkShowMainMenu.Checked = objTester.ShowAlignMenuonStartup
            cmbOCRChannel.SelectedIndex = objTester.OCRChannel
            txtOCRDelay.Text = objTester.OCRDelay
            txtVacuumSenseDelay.Text = objTester.VacuumSenseDelay
            txtBlowOffValveDelay.Text = objTester.PutDownDelay
            cmbOCRBumpOption.SelectedIndex = objTester.BumpWStage
            chkOCR.Checked = objTester.OCREnable
            _lblSCut_0.Text = ASCIItoSTR(objTester.VideoShortcutOn)
            _lblSCut_1.Text = ASCIItoSTR(objTester.VideoShortCutOff)
            _lblSCut_2.Text = ASCIItoSTR(objTester.fMainSCut)

            SliderParamBindingSource.DataSource = objTester.SliderParams

            ' The array is built before the Checked assignments because those assignments fire the
            ' handler, and that handler looks up the sender in this array.
            chkVacuumSense = New System.Windows.Forms.CheckBox() {_chkVacuumSense_0, _chkVacuumSense_1, _chkVacuumSense_2}
            For i = 0 To 2
                chkVacuumSense(i).Checked = CBool(objTester.VacuumSense And (1 << i))
            Next i
            ' The Leave handler compares array position with VacDelayEnum values. This order works
            ' only while OnPickUp, OffPocket, OffTrayFinal and OffTrayStarting have the numeric
            ' values 0 to 3.
            txtVacDelay = New System.Windows.Forms.TextBox() {_txtVacDelay_0, _txtVacDelay_1, _txtVacDelay_2, _txtVacDelay_3}
            txtVacDelay(0).Text = objTester.VacuumDelaysMS(clsTester.VacDelayEnum.OnPickUp)
            txtVacDelay(1).Text = objTester.VacuumDelaysMS(clsTester.VacDelayEnum.OffPocket)
            txtVacDelay(2).Text = objTester.VacuumDelaysMS(clsTester.VacDelayEnum.OffTrayFinal)
            txtVacDelay(3).Text = objTester.VacuumDelaysMS(clsTester.VacDelayEnum.OffTrayStarting)
            cmbOCRLED.SelectedIndex = objTester.OCRLED
            cmbOCRChannel.Enabled = objTester.OCREnable
            txtOCRDelay.Enabled = objTester.OCREnable
            'Pocket CH
            CHKPocket = New CheckBox() {_CHKPocket_0, _CHKPocket_1}
            _CHKPocket_0.Checked = CBool(objTester.PocketsAvailable And 1)
            _CHKPocket_1.Checked = CBool(objTester.PocketsAvailable And 2)
            'LED
            cmbLEDSelection.SelectedIndex = 0
            cmbLEDON = New System.Windows.Forms.ComboBox() {_cmbLEDON_0, _cmbLEDON_1}
            ' Reverses the handler mapping. Example: LED1 = 3 selects entry 2. The arrays exist by
            ' now, so the handlers fired here can find their senders.
            _cmbLEDON_0.SelectedIndex = (objTester.LED1 - 2 + 1)
            _cmbLEDON_1.SelectedIndex = (objTester.LED2 - 2 + 1)
            cmdTechnicianPassword.Image = IIf(objTester.TechPassword <> "", My.Resources.Resources.checked, My.Resources.Resources.unchecked)


        Catch ex As Exception
            ' The first exception stops every later setup step in Load and is reported as "Load".
            ExceptionHandler("Load", ex, ErrModID)
        End Try

    End Sub
    ''' <summary>
    ''' Stores the box's text in the objTester property named by its Tag, using late binding. Type
    ''' conversion and any rejection are left to that property, and failures are reported.
    ''' </summary>
    Private Sub GenericTextLeave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim tmptxt As TextBox
        tmptxt = eventSender
        Try
            CallByName(objTester, CStr(tmptxt.Tag), CallType.Let, tmptxt.Text)
        Catch ex As Exception
            ExceptionHandler("GenericTextLeave", ex, ErrModID)
        End Try

    End Sub
    ''' <summary>
    ''' Saves the property name in Tag, shows the property's current value, and attaches
    ''' GenericTextLeave. Binding the same box twice attaches the handler twice.
    ''' </summary>
    Private Sub BindTextBox(ByRef t As TextBox, ByVal fld As String)
        t.Tag = fld
        t.Text = (CallByName(objTester, CStr(t.Tag), CallType.Get, New Object() {})).ToString
        AddHandler t.Leave, AddressOf GenericTextLeave
    End Sub

    Private Sub txtOCRDelay_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOCRDelay.Leave
        Try
            ' Short.Parse throws on empty text, non-numeric text or values outside -32768..32767.
            ' In those cases the error is reported and the stored delay is left unchanged.
            objTester.OCRDelay = Short.Parse(txtOCRDelay.Text)
        Catch ex As Exception
            ExceptionHandler("txtOCRDelay_Leave", ex, ErrModID)
        End Try
    End Sub

    Private Sub txtVacuumSenseDelay_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtVacuumSenseDelay.Leave

        Try
            objTester.VacuumSenseDelay = Short.Parse(txtVacuumSenseDelay.Text)
        Catch ex As Exception
            ExceptionHandler("txtVacuumSenseDelay_Leave", ex, ErrModID)
        End Try

    End Sub

    Private Sub txtBlowOffValveDelay_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBlowOffValveDelay.Leave

        Try
            objTester.PutDownDelay = Short.Parse(txtBlowOffValveDelay.Text)
        Catch ex As Exception
            ExceptionHandler("txtBlowOffValveDelay_Leave", ex, ErrModID)
        End Try

    End Sub

    Private Sub cmbOCRChannel_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbOCRChannel.SelectedIndexChanged
        objTester.OCRChannel = cmbOCRChannel.SelectedIndex
    End Sub

    Private Sub cmbOCRBumpOption_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbOCRBumpOption.SelectedIndexChanged
        objTester.BumpWStage = cmbOCRBumpOption.SelectedIndex
    End Sub

    ''' <summary>
    ''' Both slider events go through one routine. Dragging can raise both events, which only
    ''' repeats the same store.
    ''' </summary>
    Private Sub sldLEDIntensity_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles sldLEDIntensity.ValueChanged
        UpdateLEDIntensity()
    End Sub

    Private Sub sldLEDIntensity_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles sldLEDIntensity.Scroll
        UpdateLEDIntensity()
    End Sub

    ''' <summary>
    ''' Converts slider tenths to intensity, so 37 stores 3.7 for channel SelectedIndex + 2. The
    ''' flag is held while the text box is rewritten.
    ''' </summary>
    Private Sub UpdateLEDIntensity()
        If Not SWRefreshing Then

            objTester.LEDIntensity(cmbLEDSelection.SelectedIndex + 2) = sldLEDIntensity.Value / 10.0F
            SWRefreshing = True
            txtIntensityControl.Text = sldLEDIntensity.Value / 10
            SWRefreshing = False
        End If
    End Sub

    Private Sub txtIntensityControl_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtIntensityControl.Leave
        If Not SWRefreshing Then
            Try
                ' Writing the slider value raises ValueChanged, and UpdateLEDIntensity then stores
                ' the intensity. Example: "4.25" gives 42.5, which converts to 42 under
                ' round-to-even, and the text is rewritten as 4.2. A value outside the slider's
                ' range throws and is reported.
                sldLEDIntensity.Value = Single.Parse(txtIntensityControl.Text) * 10
            Catch ex As Exception
                ExceptionHandler("txtIntensityControl_Leave", ex, ErrModID)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this runs on Leave. It stores the name for channel index + 2, then
    ''' relabels that entry in all three combos.
    ''' </summary>
    Private Sub txtLEDName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtLEDName.Leave
        Dim index As Short
        Try
            index = cmbLEDSelection.SelectedIndex
            objTester.LEDName(index + 2) = txtLEDName.Text
            UpdateLEDCombos(index)

        Catch ex As Exception
            ExceptionHandler("gftester: txtledname_LostFocus", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Non-numeric text is neither stored nor reported. Numeric text is written to the delay and
    ''' then read back, so the box shows the value as the property holds it.
    ''' </summary>
    Private Sub txtVacDelay_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _txtVacDelay_3.Leave, _txtVacDelay_1.Leave, _txtVacDelay_0.Leave, _txtVacDelay_2.Leave
        Dim index As Integer
        index = Array.IndexOf(txtVacDelay, eventSender)
        Try
            If IsNumeric(txtVacDelay(index).Text) Then
                Select Case index
                    Case clsTester.VacDelayEnum.OffPocket
                        objTester.VacuumDelaysMS(clsTester.VacDelayEnum.OffPocket) = txtVacDelay(index).Text
                        txtVacDelay(index).Text = objTester.VacuumDelaysMS(clsTester.VacDelayEnum.OffPocket)
                    Case clsTester.VacDelayEnum.OnPickUp
                        objTester.VacuumDelaysMS(clsTester.VacDelayEnum.OnPickUp) = txtVacDelay(index).Text
                        txtVacDelay(index).Text = objTester.VacuumDelaysMS(clsTester.VacDelayEnum.OnPickUp)
                    Case clsTester.VacDelayEnum.OffTrayFinal
                        objTester.VacuumDelaysMS(clsTester.VacDelayEnum.OffTrayFinal) = txtVacDelay(index).Text
                        txtVacDelay(index).Text = objTester.VacuumDelaysMS(clsTester.VacDelayEnum.OffTrayFinal)
                    Case clsTester.VacDelayEnum.OffTrayStarting
                        objTester.VacuumDelaysMS(clsTester.VacDelayEnum.OffTrayStarting) = txtVacDelay(index).Text
                        txtVacDelay(index).Text = objTester.VacuumDelaysMS(clsTester.VacDelayEnum.OffTrayStarting)
                End Select
            Else
                If txtVacDelay(index).Text <> "" Then
                End If
            End If
        Catch ex As Exception
            ExceptionHandler("txtVacDelay_Change", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a one-based label from the LED name. Example: index 0 with LEDName(2) = "Red" gives
    ''' "1 - Red". The label goes to selection position 0 and to LEDON position 1, and LEDON
    ''' position 0 is left untouched.
    ''' </summary>
    Private Sub UpdateLEDCombos(ByRef newnameindex As Short)

        Dim ledname As String

        ledname = newnameindex + 1 & " - " & objTester.LEDName(newnameindex + 2)
        cmbLEDSelection.Items(newnameindex) = ledname
        _cmbLEDON_0.Items((newnameindex + 1)) = ledname
        _cmbLEDON_1.Items((newnameindex + 1)) = ledname

    End Sub

    Private Sub chkAllowOpToChangeTrayMap_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllowOpToChangeTrayMap.CheckedChanged
        ' Checkbox states are stored directly, and Load's assignments fire these handlers too.
        objTester.AllowOperatorChangeTrayPurpose = chkAllowOpToChangeTrayMap.Checked
    End Sub

    Private Sub chkSliderSorting_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSliderSorting.CheckedChanged
        objTester.SliderSorting = chkSliderSorting.Checked
    End Sub
End Class
