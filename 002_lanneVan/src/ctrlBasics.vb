' A Windows Forms user control for reading and moving the focal position of an assigned device
' object. Setting owndev stores the device, raises owndevChange and refreshes the shown positions
' and a status colour; Load does the same refresh. Each button handler does nothing until a device
' is set; otherwise it calls the device, then reuses the Get Position handler to redisplay the
' current and sensor positions. Value is a separate Boolean that raises ValueChange on every set.
Option Strict Off
Option Explicit On

'**********************************************************************
'* bellaRen PZT visual control basic controls ver 1.0
'**********************************************************************
<System.Runtime.InteropServices.ComVisible(True), _
 System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Partial Public Class ctrlBasics
    Inherits System.Windows.Forms.UserControl

    Event ValueChange()
    Event owndevChange()
    Dim OwnerDevice As clsLanneVan

    '********************* property definitions *********************
    Const m_def_Value As Short = 0
    Dim m_Value As Boolean

    Private Sub cmdGetPos_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGetPos.Click
        If Not OwnerDevice Is Nothing Then
            txtCurPos.Text = OwnerDevice.GetPosition
            txtSensorPos.Text = OwnerDevice.GetSensorPosition
        End If
    End Sub

    Private Sub cmdMoveToPos_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMoveToPos.Click
        If Not OwnerDevice Is Nothing Then
            ' Val reads the leading number in the text, so "12.5mm" requests 12.5 and text with no
            ' leading number requests 0.
            OwnerDevice.SetFocalPosition(CSng(Val(txtMoveToPos.Text)))
            cmdGetPos_Click(cmdGetPos, New System.EventArgs)
        End If
    End Sub

    Private Sub cmdStepLess_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStepLess.Click
        If Not OwnerDevice Is Nothing Then
            ' The step is relative to the position the device reports now: at 10 with step "2.5"
            ' this requests 7.5.
            OwnerDevice.SetFocalPosition(CSng(OwnerDevice.GetPosition - Val(txtStep.Text)))
            cmdGetPos_Click(cmdGetPos, New System.EventArgs)
        End If
    End Sub

    Private Sub cmdStepMore_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStepMore.Click
        If Not OwnerDevice Is Nothing Then
            ' Same as the step-down button with the sign reversed: at 10 with step "2.5" this
            ' requests 12.5.
            OwnerDevice.SetFocalPosition(CSng(OwnerDevice.GetPosition + Val(txtStep.Text)))
            cmdGetPos_Click(cmdGetPos, New System.EventArgs)
        End If
    End Sub

    Private Sub Terminate()
        OwnerDevice = Nothing
    End Sub

    Public Property Value() As Boolean
        Get
            Value = m_Value
        End Get
        Set(ByVal Value As Boolean)
            m_Value = Value


            ' Raised on every set, even when the new value equals the old one.
            RaiseEvent ValueChange()
        End Set
    End Property

    Public Property owndev() As Object

        Get
            owndev = OwnerDevice
        End Get


        Set(ByVal Value As Object)
            ' With Option Strict Off, a value that is not a clsLanneVan fails here at run time.
            OwnerDevice = Value

            RaiseEvent owndevChange()

            ' Clearing the device skips the refresh, so the last positions and status colour stay
            ' on screen.
            If Not Value Is Nothing Then updatecurrentstatus()
        End Set
    End Property

    Private Sub ctrlBasics_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        updatecurrentstatus()

    End Sub

    Private Sub updatecurrentstatus()
        ' Safe to call first, because the position handler itself returns without a device.
        cmdGetPos_Click(cmdGetPos, New System.EventArgs)
        If Not OwnerDevice Is Nothing Then
            ' Absence is tested first, so an absent device shows red even if StageMismatch is also
            ' true.
            If OwnerDevice.Present = False Then
                shpStatus.ForeColor = System.Drawing.Color.Red
            ElseIf OwnerDevice.StageMismatch Then
                shpStatus.ForeColor = System.Drawing.Color.Yellow
            Else
                shpStatus.ForeColor = System.Drawing.Color.Lime
            End If
            shpStatus.Refresh()
        End If
    End Sub

End Class
