' Lets the operator view, edit and derive the stress probe card positions held on the shared
' objTester object. Load copies those values into text boxes, and each box writes its value back
' on Leave. The Z button computes the probe Z from live controller axes, while the Y button asks
' for a head number and hands it to objMotion.SetProbeYPosition with the Stress flag temporarily
' added to the motion state. Validate disables bar heads whose computed Y would fall inside the
' safety margin, and Save persists everything through objTester.WriteToSetupFile.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Friend Class frmStressPositions
    Inherits System.Windows.Forms.Form

    Const ErrModID As String = "frmStressPositions: "
    Private Sub cmdCalculateProbeHeight_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCalculateProbeHeight.Click

        Dim msg As String
        Dim title As String
        Dim style As MsgBoxStyle

        msg = "Currently the bar must be at the position of first contact with the probe card and the bar height should have been defined." & vbCrLf & _
              "Press OK to Continue, or CANCEL to keep the current Z Probe Position"

        style = MsgBoxStyle.OkCancel Or MsgBoxStyle.Question
        title = "Barcont"

        If gUserMSGBox(msg, style, title) = MsgBoxResult.Ok Then

            ' The probe Z is taken at the bar's top surface: current Z minus bar height, so Z 12.5
            ' with bar height 2.0 stores 10.5.
            objTester.StressProbeZPos = objCont.CurrentPos(CalveLor.clsController.axis.Z) - objBar.BarHeight

            objTester.StressProbeHeightY = objCont.CurrentPos(CalveLor.clsController.axis.Y)

            txtProbeHeightY.Text = objTester.StressProbeHeightY

            txtProbesHeight.Text = objTester.StressProbeZPos
        End If

        ' This check runs whether or not the user pressed OK, so on Cancel it tests the previously
        ' stored probe Z. The suggested limit adds ZeroPointOffset on top of the sum being
        ' compared.
        If objTester.StressProbeZPos + objBar.BarHeight > objCont.HoldingHeight Then
            ' Here title carries the message text and msg the caption, matching gUserMSGBox's
            ' (text, style, caption) order as used above.
            title = "Your holding height is higher than Probe Position + 0 point Offset. Please change Z Holding Height in Motion Dist Board EEPROM to " & objBar.BarHeight + objTester.StressProbeZPos + objTester.ZeroPointOffset & " or lower."
            style = MsgBoxStyle.Exclamation
            msg = "Barcont"
            gUserMSGBox(title, style, msg)
        End If

    End Sub

    Private Sub cmdCalcYProbePos_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCalcYProbePos.Click

        Dim CurrentState As Short
        Dim bStateSaved As Boolean

        Try
            Dim strInput As String

            CurrentState = objMotion.CurrentState
            ' The flag is set only after the state is captured, so the Catch restores a value that
            ' was actually saved.
            bStateSaved = True

            ' OR adds the Stress bit while keeping every other bit already set in the state.
            objMotion.CurrentState = objMotion.CurrentState Or clsMotion.MOTIONSTATE.Stress

            strInput = InputBox("Please enter the head number of where the ESD Probe Card is contacting now. (0-" & objMotion.TotalSliders - 1 & ")")
            ' An empty reply, which InputBox also returns on Cancel, restores the state and leaves
            ' without calling SetProbeYPosition.
            If strInput = "" Then
                objMotion.CurrentState = CurrentState
                Exit Sub
            End If

            ' Non-numeric text makes Short.Parse throw, and the Catch then restores the state. The
            ' 0 to TotalSliders-1 range appears only in the prompt and is not enforced here.
            objMotion.SetProbeYPosition(Short.Parse(strInput))

            objMotion.CurrentState = CurrentState

            ' Shows StressProbeYPos as it stands after SetProbeYPosition returns.
            txtProbeCardYLocation.Text = objTester.StressProbeYPos

        Catch ex As Exception
            If bStateSaved Then objMotion.CurrentState = CurrentState
            ExceptionHandler("CalcYProbePos", ex, ErrModID)
        End Try
    End Sub

    Private Sub cmdCloseForm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCloseForm.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click

        ' Disabling the button blocks a second save while one runs. The progress bar is exposed
        ' through the shared UpdateProgressBar for the duration, and Finally undoes all three
        ' steps even if the write fails.
        Me.cmdSave.Enabled = False
        Me.PBarSave.Visible = True
        UpdateProgressBar = Me.PBarSave
        Try
            objTester.WriteToSetupFile()
        Catch ex As Exception
            ExceptionHandler("cmdSave_Click", ex, ErrModID)
        Finally
            UpdateProgressBar = Nothing
            Me.PBarSave.Visible = False
            Me.cmdSave.Enabled = True
        End Try

    End Sub

    Private Sub cmdValidateBarSetup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdValidateBarSetup.Click

        Dim i As Short
        Dim dist As Single
        Dim bChangesMade As Boolean

        For i = 0 To objBar.BarLength(objMotion.BarLength).NSLIDERS - 1

            ' Worked example: probe Y 50, ED offset 2, head offset 10 and a slider offset of 3
            ' give dist 45.
            dist = objTester.StressProbeYPos + objMotion.CurrentEDOffset - objBar.HeadOffset(objMotion.BarType, objMotion.BarLength)

            dist += OffsetDueToNthSlider(i, False)

            ' With reverse motion the full bar span is subtracted first. For example, 8 sliders at
            ' pitch 4 turn 45 into 13, which is below a limit of 5 + 10 = 15, so that head is
            ' disabled.
            If objBar.ReverseMotion = 0 Then
                ' Only heads still enabled are counted, so bChangesMade means at least one head
                ' was really switched off. No head is ever re-enabled here.
                If dist < objMotion.YTestPositionOffset + objTester.StressProbeSafetyMargin AndAlso objBar.BarLength(objMotion.BarLength).sliderids(i).HdEnable Then
                    bChangesMade = True
                    objBar.BarLength(objMotion.BarLength).sliderids(i).HdEnable = False       'disable head
                End If
            Else
                If dist - objMotion.TotalSliders * objBar.SliderPitch < (objMotion.YTestPositionOffset + objTester.StressProbeSafetyMargin) AndAlso objBar.BarLength(objMotion.BarLength).sliderids(i).HdEnable Then
                    bChangesMade = True
                    objBar.BarLength(objMotion.BarLength).sliderids(i).HdEnable = False       'disable head
                End If
            End If
        Next i

        Dim msg As String
        Dim title As String
        Dim style As MsgBoxStyle

        If bChangesMade Then
            msg = "Software had to disable some heads in the bar setup. Do you want to update the bar map?" & vbCrLf & _
                  "Please manually check that the bar can not go near the test probe card when stressing."
            style = MsgBoxStyle.YesNo Or MsgBoxStyle.Question
            title = "Barcont"

            ' Answering No leaves the disabled heads changed on objBar in memory without calling
            ' UpdateSliderMap.
            If gUserMSGBox(msg, style, title) = MsgBoxResult.Yes Then
                objMotion.UpdateSliderMap(True, True)
            End If
        Else
            ' The caption and message variables are swapped here in the same way as in the Z
            ' calculation.
            title = "The slider map on the bar is fine to use with stress." & vbCrLf & _
                    "Please manually check that the bar can not go near the test probe card when stressing."

            style = MsgBoxStyle.OkOnly
            msg = "Barcont"
            gUserMSGBox(title, style, msg)
        End If
    End Sub

    Private Sub frmStressPositions_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        ' This is re-evaluated on every activation, so the warning follows changes to
        ' ProbesAvailable made while the form was in the background.
        lblWarning.Visible = objTester.ProbesAvailable < 3
    End Sub

    Private Sub frmStressPositions_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        Try
            ' With Option Strict Off, these numeric properties convert implicitly to text.
            txtProbeCardYLocation.Text = objTester.StressProbeYPos
            txtProbesHeight.Text = objTester.StressProbeZPos
            txtZHeight.Text = objTester.StressProbeZHeight
            txtSafetyMargin.Text = objTester.StressProbeSafetyMargin
            txtMechSettling.Text = objTester.MechanicalSettlingTimeMS
            txtProbeHeightY.Text = objTester.StressProbeHeightY
        Catch ex As Exception
            ExceptionHandler("Form_load", ex, ErrModID)
        End Try
    End Sub

    Private Sub txtProbeCardYLocation_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtProbeCardYLocation.Leave
        ' Values reach objTester only when focus leaves the box. Single.TryParse uses the current
        ' culture's number format.
        Dim v As Single
        If Single.TryParse(txtProbeCardYLocation.Text, v) Then objTester.StressProbeYPos = v
    End Sub

    Private Sub txtProbesHeight_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtProbesHeight.Leave
        Dim v As Single
        ' If parsing fails, objTester keeps its old value while the box keeps showing the rejected
        ' text until the form is reloaded.
        If Single.TryParse(txtProbesHeight.Text, v) Then objTester.StressProbeZPos = v
    End Sub

    Private Sub txtZHeight_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtZHeight.Leave
        Dim v As Single
        If Single.TryParse(txtZHeight.Text, v) Then objTester.StressProbeZHeight = v
    End Sub

    Private Sub txtSafetyMargin_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSafetyMargin.Leave
        Dim v As Single
        If Single.TryParse(txtSafetyMargin.Text, v) Then objTester.StressProbeSafetyMargin = v
    End Sub

    Private Sub txtMechSettling_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMechSettling.Leave
        Dim v As Single
        If Single.TryParse(txtMechSettling.Text, v) Then objTester.MechanicalSettlingTimeMS = v
    End Sub

    Private Sub txtProbeHeightY_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtProbeHeightY.Leave
        Dim v As Single
        If Single.TryParse(txtProbeHeightY.Text, v) Then objTester.StressProbeHeightY = v
    End Sub
End Class
