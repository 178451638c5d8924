' Shows a modal-style message box with three buttons that map to Yes, No and Cancel. Clicking a
' button hides the form instead of closing it, so the caller can still read FormRetValue
' afterward. Load must run first: it fills the cmdProceed array that the Click and Escape handlers
' look buttons up in, and it restores the position saved in the registry. Closing always reports
' Cancel, and it only goes through when AllowUnload is set; the position is saved at that point.
Option Strict Off
Option Explicit On

Imports VELVOVOServ.asciiEncoding

Friend Class FrmMSG
    Inherits System.Windows.Forms.Form

    Public AllowUnload As Boolean
    Public FormRetValue As MsgBoxResult
    Public cmdProceed() As System.Windows.Forms.Button

    Private KeyDownDetected As Boolean = False
    ''' <summary>
    ''' The sender's index in cmdProceed picks the result: 0 gives Yes, 1 gives No, 2 gives Cancel.
    ''' A sender not in the array gives -1 and leaves FormRetValue unchanged.
    ''' </summary>
    Private Sub cmdProceed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cmdProceed_0.Click, _cmdProceed_1.Click, _cmdProceed_2.Click
        Select Case Array.IndexOf(cmdProceed, eventSender)
            Case 0
                FormRetValue = MsgBoxResult.Yes
            Case 1
                FormRetValue = MsgBoxResult.No
            Case 2
                FormRetValue = MsgBoxResult.Cancel
        End Select
        Me.Hide()
    End Sub

    Private Sub FrmMSG_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    End Sub

    Private Sub FrmMSG_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Dim KeyCode As System.Windows.Forms.Keys = eventArgs.KeyCode
        Select Case KeyCode
            ' Escape acts exactly like the third button, so the result is Cancel and the form
            ' hides.
            Case System.Windows.Forms.Keys.Escape
                cmdProceed_Click(cmdProceed(2), _
                      New System.EventArgs())
        End Select
    End Sub

    Private Sub FrmMSG_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ReDim cmdProceed(2)
        cmdProceed(0) = _cmdProceed_0
        cmdProceed(1) = _cmdProceed_1
        cmdProceed(2) = _cmdProceed_2

        Dim frmLeft As Integer, frmTop As Integer
        ' The -1 default means no position was saved, so the checks below fail and the default
        ' position stays. For example, a saved Left of 900 with a 200-wide form on a 1024-wide
        ' screen gives 1100, which is not less than 1024, so Left is left alone.
        frmLeft = GetSetting("LLMtnDriver", "FrmMSG Settings", "Left", CStr(-1))
        frmTop = GetSetting("LLMtnDriver", "FrmMSG Settings", "Top", CStr(-1))

        'if the coords were set, ensure that at least part of the form will be visible, otherwise leave default position
        If ((frmLeft >= 0) And (frmLeft + Me.Width) < Screen.PrimaryScreen.Bounds.Width) Then Me.Left = frmLeft
        If ((frmTop >= 0) And (frmTop + Me.Height) < Screen.PrimaryScreen.Bounds.Height) Then Me.Top = frmTop
    End Sub

    Private Sub FrmMSG_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        ' Any close, whatever its reason, counts as Cancel.
        FormRetValue = MsgBoxResult.Cancel
        ' The close is refused unless AllowUnload is True, and the position is saved only when the
        ' close is allowed.
        Cancel = (Not AllowUnload)
        If Not Cancel Then
            SaveSetting("LLMtnDriver", "FrmMSG Settings", "Left", CStr(Me.Left))
            SaveSetting("LLMtnDriver", "FrmMSG Settings", "Top", CStr(Me.Top))
        End If
        eventArgs.Cancel = Cancel
    End Sub
End Class
