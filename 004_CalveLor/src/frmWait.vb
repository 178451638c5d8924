Friend Class frmWait
    Inherits System.Windows.Forms.Form
    '
    ' This form displays a "Please wait....." type message while a
    ' system reset is taking place.
    ' It's main function is one of a courtesy to the operator who
    ' must come and start the tester up again.
    '
    Private TimeCounts As Integer
    Public DisplayProgress As Boolean
    Public UserResponse As MsgBoxResult


    ''' <summary>
    ''' The buttons only record the choice and neither closes the form, so the caller must read
    ''' UserResponse and close it.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        UserResponse = MsgBoxResult.Cancel
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        UserResponse = MsgBoxResult.Ok
    End Sub

    Private Sub frmWait_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        TimeCounts = 0
        ' Nothing is zero, which is no MsgBoxResult member, so an answer from an earlier showing
        ' is cleared.
        UserResponse = Nothing
    End Sub

    Private Sub frmWait_FormClosing(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
        pb1.Value = 100 '100% done
        ' Any close that did not follow OK reads as Cancel, including a close from code. Closing
        ' is never blocked because Cancel is written back unchanged.
        If UserResponse <> MsgBoxResult.Ok Then
            '
            ' This displays by default, so if they closed it....
            '
            UserResponse = MsgBoxResult.Cancel
        End If
        eventArgs.Cancel = Cancel
    End Sub


    Private Sub tmrMain_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tmrMain.Tick
        ' TimeCounts runs 0 to 149 and wraps. With the default 100 ms timer interval that is about
        ' 15 seconds per cycle.
        TimeCounts = (TimeCounts + 1) Mod 150
        ' Without progress the bar jumps between 0 and 100 every 10 ticks. With progress it fills
        ' linearly, e.g. 75 ticks gives 50.
        If Not DisplayProgress Then
            ' For a message "general" display the progress bar scooting back and forth
            pb1.Value = ((TimeCounts \ 10) Mod 2) * 100
        Else
            pb1.Value = 100.0! * (TimeCounts / 150.0!)
        End If
    End Sub

    Public Sub UserMessage(ByRef data As String, ByRef currentapp As String)
        Label1.Text = data
        Me.Text = currentapp + " 4xDriver Fault"
    End Sub

    Public Sub DisplayButtons(ByRef data As Boolean)
        cmdCancel.Visible = data
        cmdOK.Visible = data
    End Sub

End Class
