' Lets the operator view and edit the settings of the shared slider-type object and save them.
' Rebind copies the object's values into the controls on load, on every activation and after an
' offset is calculated. Each combo box, the checkbox and every bound text box write their value
' straight back to the object, so the object always holds the edits. Text boxes are linked by
' property name through late-bound CallByName, and the offset buttons derive offsets from live
' machine positions.
Option Explicit On
Partial Friend Class frmSliderSetup
    Inherits System.Windows.Forms.Form

    Private ErrModID As String = "frmSliderSetup"
    Public SelectedBarLength As Short
    Public cmdCalcOCROFFs() As System.Windows.Forms.Button

    Private Sub chkPinReverse_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkPinReverse.CheckedChanged
        ' Slope direction can only be chosen while pin reverse is on, so both slope combos follow
        ' the checkbox state.
        objSliderType.PinReverse = chkPinReverse.Checked
        cmbUpSlope.Enabled = chkPinReverse.Checked
        cmbDownSlope.Enabled = chkPinReverse.Checked
    End Sub

    Private Sub cmdCalcOCROFFs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cmdCalcOCROFFs_0.Click, _cmdCalcOCROFFs_1.Click, _cmdCalcOCROFFs_2.Click, _cmdCalcOCROFFs_3.Click
        ' The sender's position in the button array picks the axis and side. A sender not in the
        ' array gives -1 and falls to Case Else.
        Dim Index As Short = CShort(Array.IndexOf(Me.cmdCalcOCROFFs, eventSender))
        Select Case Index
            Case 0 'calc Y OCR
                ' The offset is the current controller position minus the OCR reference position,
                ' e.g. Y at 12.5 with OCRYPos 10 stores 2.5. Axis 2 is read for Y and axis 3 for
                ' Z.
                objSliderType.YOCROFfsetUP = objCont.CurrentPos(2) - objMotion.OCRYPos
            Case 1 'calc Z OCR
                objSliderType.ZOCROffsetUP = objCont.CurrentPos(3) - objMotion.OCRZPos
            Case 2 'calc Y OCR down
                objSliderType.YOCROFFSETDOWN = objCont.CurrentPos(2) - objMotion.OCRYPos
            Case 3 'calc Z OCR down
                objSliderType.ZOCROFfsetDown = objCont.CurrentPos(3) - objMotion.OCRZPos
            Case Else
                Return
        End Select
        ' Refreshes the text boxes so the newly stored offset shows at once.
        Rebind()
    End Sub

    Private Sub cmdCloseForm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCloseForm.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        ' Disabling the button during the save stops a second click from starting another save.
        cmdSave.Enabled = False
        objSliderType.Save("")
        UpdateProgressBar = Nothing
        cmdSave.Enabled = True
    End Sub

    Private Sub frmBar_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        Me.Text = "Slider Settings - " & objSliderType.Filename
        Rebind()
    End Sub

    Private Sub frmBar_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ProcessAccelerator(Me, eventArgs.KeyCode)
    End Sub

    Private Sub frmBar_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' The array must exist before any offset button is clicked, because the click handler
            ' finds the button by its index here.
            cmdCalcOCROFFs = New System.Windows.Forms.Button() {_cmdCalcOCROFFs_0, _cmdCalcOCROFFs_1, _cmdCalcOCROFFs_2, _cmdCalcOCROFFs_3}
            cmbUpSlope.Items.Clear()
            cmbDownSlope.Items.Clear()
            cmbUpBiasDir.Items.Clear()
            cmbDownBiasDir.Items.Clear()

            ' Item order matters: index 0 is "+" and index 1 is "-", and that index is the value
            ' stored in the object.
            cmbUpSlope.Items.Add("+ (/)")
            cmbUpSlope.Items.Add("- (\)")
            cmbDownSlope.Items.Add("+ (/)")
            cmbDownSlope.Items.Add("- (\)")
            '
            cmbUpBiasDir.Items.Add("Normal")
            cmbUpBiasDir.Items.Add("Invert")
            cmbDownBiasDir.Items.Add("Normal")
            cmbDownBiasDir.Items.Add("Invert")

            ' Set here as well because setting Checked in Rebind only raises CheckedChanged when
            ' the value actually changes.
            cmbUpSlope.Enabled = chkPinReverse.Checked
            cmbDownSlope.Enabled = chkPinReverse.Checked

            Rebind()

        Catch ex As Exception
            ExceptionHandler("FormBar load", ex, ErrModID)
            Return
        End Try

    End Sub

    Private Sub Rebind()
        Try
            ' Setting SelectedIndex raises the combo's change handler, which writes the same value
            ' back. A stored value outside 0 to 1 throws, jumps to the Catch and skips the rest of
            ' the binding.
            cmbUpSlope.SelectedIndex = objSliderType.UpSlope
            cmbDownSlope.SelectedIndex = objSliderType.DownSlope

            cmbUpBiasDir.SelectedIndex = objSliderType.UpHdBiasDir
            cmbDownBiasDir.SelectedIndex = objSliderType.DownHdBiasDir

            chkPinReverse.Checked = objSliderType.PinReverse

            ' Each Tag holds the property name that the Leave handler later writes to.
            BindTextBox(txtSliderSizeX, "SliderSizeX")
            BindTextBox(txtSliderSizeY, "SliderSizeY")
            BindTextBox(txtSliderSizeZ, "SliderSizeZ")

            BindTextBox(txtOperatorDescription, "OperatorDescription")
            BindTextBox(txtDownLabel, "DownLabel")
            BindTextBox(txtUpLabel, "UpLabel")

            BindTextBox(txtYOCROffsetDOWN, "YOCROFFSETDOWN")
            BindTextBox(txtZOCROffsetDOWN, "ZOCROFFSETDOWN")
            BindTextBox(txtYOCROffsetUP, "YOCROFFSETUP")
            BindTextBox(txtZOCROffsetUP, "ZOCROFFSETUP")

        Catch ex As Exception
            ExceptionHandler("FormBar Bind", ex, ErrModID)
            Return
        End Try
    End Sub


    ' generic bound text box leave

    Private Sub GenericTextLeave(ByVal ByEventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Dim txtBox As System.Windows.Forms.TextBox
        txtBox = CType(ByEventSender, System.Windows.Forms.TextBox)
        Try
            ' The text is passed as a string and late binding converts it to the property's type.
            ' If conversion fails, the property keeps its old value while the box still shows the
            ' typed text.
            CallByName(objSliderType, CStr(txtBox.Tag), CallType.Let, txtBox.Text)
        Catch ex As Exception
            ExceptionHandler("FormBar text leave", ex, ErrModID)
        End Try

    End Sub

    'generic text box binder

    Private Sub BindTextBox(ByRef t As System.Windows.Forms.TextBox, ByVal fld As String)
        t.Tag = fld
        t.Text = CStr(CallByName(objSliderType, CStr(t.Tag), CallType.Get).ToString)
        ' Rebind runs on every activation, so removing the handler first keeps each box attached
        ' only once. Removing a handler that was never attached does nothing.
        RemoveHandler t.Leave, AddressOf GenericTextLeave
        AddHandler t.Leave, AddressOf GenericTextLeave
    End Sub


    Private Sub cmbUpBiasDir_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUpBiasDir.SelectedIndexChanged
        ' The combo index is stored directly as a byte, so the list order must match the stored
        ' codes.
        objSliderType.UpHdBiasDir = CByte(cmbUpBiasDir.SelectedIndex)
    End Sub

    Private Sub cmbDownBiasDir_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDownBiasDir.SelectedIndexChanged
        objSliderType.DownHdBiasDir = CByte(cmbDownBiasDir.SelectedIndex)
    End Sub

    Private Sub cmbUpSlope_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUpSlope.SelectedIndexChanged
        objSliderType.UpSlope = CByte(cmbUpSlope.SelectedIndex)
    End Sub

    Private Sub cmbdnpSlope_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDownSlope.SelectedIndexChanged
        objSliderType.DownSlope = CByte(cmbDownSlope.SelectedIndex)
    End Sub


End Class
