' Lists the setup files in the tester's setup directory, preselects the one currently loaded, and
' opens the chosen file through OpenBarSetup. Load fills FileList from disk and copies it into the
' list box. Activated then applies the default selection and opens the file at once if it is the
' only one. The OK button, Enter, a double-click and that auto-open all go through OKButton_Click.
' Cancel and Escape share the exit path. Key-ups count only after the form has seen a KeyDown.
Option Strict Off
Option Explicit On


Friend Class DlgOpenSetup
    Inherits System.Windows.Forms.Form
    Private FileList As List(Of String) = New List(Of String)
    Private AllowKeyUp As Boolean
    ''' <summary>
    ''' Index of the list entry whose path matches objTester.BarSetup; it stays 0 when nothing
    ''' matches.
    ''' </summary>
    Private defselection As Short


    Const errmodID As String = "dlgOpenSetup"
    Const SetupExt As String = "stpx"
    Const oldSetupExt As String = "stp"



    ''' <summary>
    ''' Shows the message, then calls ExitApp before closing the form, so choosing Cancel ends the
    ''' application rather than going on without a setup.
    ''' </summary>
    Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click

        gUserMSGBox("Device Driver is not loaded", MsgBoxStyle.OkOnly, "AlveTec")
        ExitApp()

        Me.Close()
    End Sub


    Private Sub DlgOpenSetup_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        ' The range check stops SetSelected from throwing when the remembered index is past the
        ' end of the list.
        If lstFileList.Items.Count > 0 And defselection < lstFileList.Items.Count Then lstFileList.SetSelected(defselection, True)

        ' With exactly one file, the dialog opens it without waiting for the user.
        If lstFileList.Items.Count = 1 Then
            If lstFileList.Items(0).ToString() <> "" Then
                'Allow a return back from a parameter directory open.
                OKButton_Click(OKButton, New System.EventArgs())
            End If
        End If
    End Sub

    Private Sub DlgOpenSetup_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        'dont allow key release on load
        AllowKeyUp = True
    End Sub

    ''' <summary>
    ''' Enter and Escape are handled on release. They are ignored until a KeyDown has reached this
    ''' form, so releasing a key that was pressed before the form opened does nothing.
    ''' </summary>
    Private Sub DlgOpenSetup_KeyUp(ByVal eventSender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        If AllowKeyUp Then
            Select Case e.KeyCode
                Case System.Windows.Forms.Keys.Enter
                    OKButton_Click(OKButton, New System.EventArgs())
                Case System.Windows.Forms.Keys.Escape
                    CancelButton_Renamed_Click(CancelButton_Renamed, New System.EventArgs())
            End Select
        End If
    End Sub

    Private Sub DlgOpenSetup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        AllowKeyUp = False
        'fill list with *stp files in current \setup directory
        Dim i As Short

        ReadDefaultDirectory()

        'Update the list box with the list of setup files
        lstFileList.Items.Clear()
        ' Items keep the enumeration order, so defselection, counted in that same loop, points at
        ' the matching row.
        For i = 0 To FileList.Count - 1
            lstFileList.Items.Insert(i, FileList(i))
        Next i

        lstFileList.Focus()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Function ReadDefaultDirectory() As Boolean
        ReadDefaultDirectory = False

        Try

            Dim BarSetup As String = objTester.BarSetup
            Dim SetupPath As String = objTester.SetupPath
            Dim i As Short = 0


            ' The trailing "*" lists .stpx files too (Windows also matches them with "*.stp", Mono
            ' does not).
            For Each FoundFile As String In IO.Directory.EnumerateFiles(SetupPath, "*." & oldSetupExt & "*")
                FileList.Add(IO.Path.GetFileName(FoundFile))
                ' The comparison uses the full enumerated path, so BarSetup must hold the path in
                ' exactly that form to match. For example, a match on the third file found sets
                ' defselection to 2.
                If FoundFile = BarSetup Then defselection = i
                i += 1
            Next

        Catch ex As Exception
            ' The error is reported and FileList keeps whatever was added before the failure.
            ExceptionHandler("ReadDefaultDirectory", ex, errmodID)
        End Try

    End Function

    Private Sub lstFileList_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstFileList.DoubleClick
        Dim sFName As String = ""
        If Not lstFileList.SelectedItem Is Nothing Then sFName = lstFileList.SelectedItem.ToString
        If sFName <> "" Then
            'Allow a return back from a parameter directory open.
            OKButton_Click(OKButton, New System.EventArgs())
        End If
    End Sub

    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click

        Dim sFName As String = ""
        If Not lstFileList.SelectedItem Is Nothing Then sFName = lstFileList.SelectedItem.ToString

        If sFName <> "" Then
            ' SetupPath is joined to the file name with no separator added. If OpenBarSetup
            ' returns False, the dialog stays open so another file can be picked.
            If OpenBarSetup(objTester.SetupPath & sFName) Then
                Me.Close()
            End If
        Else
            ' With nothing selected, an empty name is passed. The form then closes whatever the
            ' result, after pending window messages are processed.
            OpenBarSetup("")
            System.Windows.Forms.Application.DoEvents()
            Me.Close()
        End If

    End Sub
End Class
