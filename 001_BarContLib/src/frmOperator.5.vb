' Handles operator-form events: refreshing controls when a tab is chosen, showing the form from
' NID clicks, and resetting the sliders of one test outcome to untested across all trays. The
' operator tab fills cmbTestOutcome with "DEFAULT" ahead of the purpose list, which is why the
' reset handler subtracts one from the selected index. Tab changes and the reset both finish with
' RefreshBarSliderCount. Exceptions are passed to ExceptionHandler with ErrModID and end the
' handler.
Option Strict Off
Option Explicit On

Partial Friend Class frmOperator
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only Slot is given a value, so the rest count up from it: BlackBar is 1 and RightTray is 4.
    ''' </summary>
    Enum ImgLstRef As Integer
        Slot = 0
        BlackBar
        BrokenBar
        LeftTray
        RightTray
    End Enum

    ''' <summary>
    ''' Values are explicit and not consecutive (1, 4, 6, 8), so they are not positions 0 to 3.
    ''' </summary>
    Enum STATBAR As Integer
        strstatus = 1 'status bar message panel
        SN = 4
        bar = 6
        Tray = 8
    End Enum

    Private Sub TabMoreFeatures_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles TabMoreFeatures.SelectedIndexChanged
        Dim dt As DataTable = New DataTable
        Dim CNT, tray As Short
        Try
            If TabMoreFeatures.SelectedTab Is tbPNLEng Then
                tray = 0
                UpdateTrayImage(tray)
            ElseIf TabMoreFeatures.SelectedTab Is tbPNLoperator Then
                UpdateTabs()
                ' Each row's DispV follows the "DEFAULT" entry, so row 0 of dt ends up at combo
                ' index 1.
                TrayTypes(0).GetSliderPurposeList(dt)
                ' LocalUpdate stays True while the combo is refilled and cmbStartType's handler is
                ' replayed, and is cleared only afterwards.
                LocalUpdate = True
                cmbTestOutcome.Items.Clear()
                cmbTestOutcome.Items.Add("DEFAULT")
                For CNT = 0 To dt.Rows.Count - 1
                    cmbTestOutcome.Items.Add(dt.Rows(CNT)("DispV"))
                Next
                cmbTestOutcome.SelectedIndex = 0
                cmbStartType_SelectedIndexChanged(cmbStartType, New System.EventArgs())
                LocalUpdate = False

                RefreshBarSliderCount()

                ' Close stays disabled unless QST exists and its security level is eAmmity.
                btnClose.Enabled = False
                If Not QST Is Nothing Then
                    btnClose.Enabled = (QST.QuasiParameters.SecurityLevel = ESecurityLevels.eAmmity)
                End If
            ElseIf TabMoreFeatures.SelectedTab Is tbPNLSpecial Then
                UpdateTabs()

                fmeBrokenBar.Visible = objMotion.ManualMode
                RefreshBarSliderCount()
                ' Resort and map are enabled only when tray 0's IOTraySelection is IO.
                CMDResort.Enabled = TrayTypes(0).IOTraySelection = frmTray.IOTRAYSEL.IO
                cmdMap.Enabled = TrayTypes(0).IOTraySelection = frmTray.IOTRAYSEL.IO
            ElseIf TabMoreFeatures.SelectedTab Is tbPNLService Then
                ' btnBias mirrors ReadBias; with no QST its state is left as it was.
                If Not QST Is Nothing Then
                    If QST.QuasiParameters.ReadBias Then
                        btnBias.Checked = True
                    Else
                        btnBias.Checked = False
                    End If
                End If
            End If
        Catch ex As Exception
            ExceptionHandler("tabmorefeatures_PageShown", ex, ErrModID)
            Exit Sub
        End Try
    End Sub

    Private Sub NID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NID.Click
        Me.Show()
        Exit Sub
    End Sub

    Private Sub NID_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles NID.MouseDoubleClick
        ' Unlike a single click, a double click does nothing while DisableMotion is set.
        If DisableMotion Then Exit Sub
        Me.Show()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectOneType.Click

        ' Index 0 ("DEFAULT") gives -1, and index 3 gives outcome 2.
        Dim Outcome As Short = cmbTestOutcome.SelectedIndex - 1
        Dim DoDeselectUntested As Boolean = False
        Try
            If gUserMSGBox("This will change sliders of selected test outcome to untested, do you wish to continue?", _
                        MsgBoxStyle.YesNo, "Barcont") = MsgBoxResult.No Then Exit Sub
            If gUserMSGBox("Do you wish to deselect all untested sliders?", _
                  MsgBoxStyle.YesNo, "Barcont") = MsgBoxResult.Yes Then DoDeselectUntested = True

            ' Every tray in TraysList is scanned with objTray's bar row count and TotalSliders
            ' slots; positions where GetSlider returns Nothing are skipped.
            For traycnt As Integer = 0 To TraysList.Count - 1
                For BarCNT As Integer = 0 To objTray.BarList.Rows.Count - 1
                    For SliderCNT As Integer = 0 To objMotion.TotalSliders - 1
                        Dim obj As clsSliderDescription = objMotion.GetSlider(CShort(traycnt), New Point(BarCNT, SliderCNT))
                        If Not obj Is Nothing Then
                            ' With outcome 3 and deselect chosen, a slider at 3 becomes 1 and one
                            ' already at 1 becomes 0. Because of the ElseIf, a slider just moved
                            ' to 1 is not cleared in the same pass. If the chosen outcome is 1,
                            ' matching sliders take the first branch and are never deselected.
                            If obj.TestOutComeNumeric = Outcome Then
                                obj.TestOutComeNumeric = 1
                            ElseIf obj.TestOutComeNumeric = 1 And DoDeselectUntested Then
                                obj.TestOutComeNumeric = 0
                            End If

                        End If
                    Next SliderCNT
                Next BarCNT
            Next traycnt
            ' Counts and the tray 0 image are redrawn once, after all sliders have changed.
            RefreshBarSliderCount()
            UpdateTrayImage(CShort(0))
        Catch ex As Exception
            ExceptionHandler("cmdSelectOntType", ex, ErrModID)
            Exit Sub
        End Try
    End Sub

    Private Sub _sdrYStep_1_Scroll(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles sldBBStep.Scroll

    End Sub

    Private Sub frmOperator_DragLeave(sender As Object, e As System.EventArgs) Handles Me.DragLeave

    End Sub
End Class
