' Lets the user pick a bar setup file from the tester's setup folder and opens it through the main
' form. On load, ReadDefaultDirectory fills FileList with the file names and records which one
' matches the setup being tested. Load copies the names into the list box, and Activated
' preselects the match and, when exactly one file is listed, opens it at once. OK, Enter and
' double-click all open the selected name joined to SetupPath. The keyboard shortcuts act only
' after a KeyDown has reached the form.
Option Explicit On
Option Strict On

Imports System.IO

Friend Class DlgOpenSetup
	
    Private FileList As New List(Of String)
	''' <summary>
	''' Set by KeyDown and cleared on Load, so a KeyUp with no KeyDown on this form before it, such
	''' as the release of a key pressed before the dialog opened, triggers nothing.
	''' </summary>
	Dim AllowKeyUp As Boolean
	''' <summary>
	''' Position of the tested setup in FileList; stays zero when no file matches.
	''' </summary>
	Dim defselection As Short
	Dim defFile As String = ""
	
	Private Const errmodID As String = "dlgOpenSetup"
	Private Const SetupExt As String = "stpx"
	Private Const oldSetupExt As String = "stp"
	
	Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
		Dim temp As String
		temp = ""

		' Cancel opens with an empty path. The dialog closes itself only when that call returns
		' False, after telling the user no setup was loaded.
		If Not gfMain.OpenBarSetup(temp) Then
			temp = "Bar setup has not been loaded"
			gUserMSGBox(temp, MsgBoxStyle.OkOnly, "Barcont")
			Me.Close()
		End If
	End Sub

	
	Private Sub DlgOpenSetup_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		' Keeps SetSelected from being given an index at or past the end of the list.
		If Me.lstFileList.Items.Count > 0 And defselection < Me.lstFileList.Items.Count Then
			lstFileList.SetSelected(defselection, True)
		End If
		' With a single file there is nothing to choose, so it is opened as if OK were pressed.
		If Me.lstFileList.Items.Count = 1 Then
            If CStr(Me.lstFileList.Items.Item(0).ToString) <> "" Then
                OKButton_Click(OKButton, New System.EventArgs())
            End If
		End If
	End Sub

	
	Private Sub DlgOpenSetup_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        AllowKeyUp = True
	End Sub

	Private Sub DlgOpenSetup_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
		Dim KeyCode As Keys = eventArgs.KeyCode
		
		If AllowKeyUp Then
			Select Case KeyCode
				
				Case System.Windows.Forms.Keys.Return
                    OKButton_Click(OKButton, New System.EventArgs())

				Case System.Windows.Forms.Keys.Escape
					CancelButton_Renamed_Click(CancelButton_Renamed, New System.EventArgs())
			End Select
		End If
	End Sub
	
	Private Sub DlgOpenSetup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		AllowKeyUp = False
        Dim temp As String
        Dim i As Short
		
		ReadDefaultDirectory()
		lstFileList.Items.Clear()
        ' With an empty FileList this runs from 0 to -1 and adds nothing.
        For i = 0 To CShort(FileList.Count - 1)
            temp = CStr(FileList(i))
            Me.lstFileList.Items.Insert(i, temp)
        Next i
        If defFile <> "" Then
            ' Looks the matched name up in the list box so the index refers to the displayed item.
            defselection = CShort(lstFileList.Items.IndexOf(defFile))
        End If
		lstFileList.Focus()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
	
    Private Function ReadDefaultDirectory() As Boolean
        Dim i As Short
	
        ReadDefaultDirectory = False

        Try
            With objTester

                Dim cur_setup As String = .BarSetup 'tested setup
                Dim setupDir As String = .SetupPath
                Dim setupFile As String

                i = 0
                ' The pattern takes .stp and longer extensions such as .stpx, as a three-letter
                ' extension pattern does on Windows.
                For Each setupFile In IO.Directory.EnumerateFiles(setupDir, "*.stp*")

                    FileList.Add(Path.GetFileName(setupFile))
                    ' EnumerateFiles yields full paths, so this matches only when BarSetup holds
                    ' the same full path string.
                    If setupFile = cur_setup Then
                        defselection = i
                        defFile = Path.GetFileName(setupFile)
                    End If
                    ' i advances once per file, so it always equals that file's index in FileList.
                    i = CShort(i + 1)
                Next setupFile 
            End With
        Catch ex As Exception

            ' On failure, such as a missing folder, FileList keeps whatever was added before the
            ' error. The function returns False in every case.
            ExceptionHandler("ReadDefaultDirectory", ex, errmodID)
        End Try
    End Function	

    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click

        Dim temp As String = ""
        If Me.lstFileList.SelectedItem IsNot Nothing Then
            temp = Me.lstFileList.SelectedItem.ToString()
        End If

        If temp <> "" Then

            ' The dialog closes only when the main form reports that the setup opened; otherwise
            ' it stays open for another choice.
            If gfMain.OpenBarSetup(objTester.SetupPath & "\" & temp) Then
                ' Runs the BarLength setter with its current value before the slider map is
                ' refreshed for the new setup.
                objMotion.BarLength = objMotion.BarLength
                objMotion.UpdateSliderMap(False, True)
                Me.Close()

            End If
        Else
            ' With no selection, an empty path is opened, its result is ignored, and the dialog
            ' always closes.
            gfMain.OpenBarSetup("")
            objMotion.BarLength = objMotion.BarLength
            objMotion.UpdateSliderMap(False, True)
            System.Windows.Forms.Application.DoEvents()
            Me.Close()
        End If
    End Sub

    Private Sub lstFileList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFileList.DoubleClick

        Dim temp As String = ""
        If Me.lstFileList.SelectedItem IsNot Nothing Then
            temp = Me.lstFileList.SelectedItem.ToString()
        End If

        If temp <> "" Then
            OKButton_Click(OKButton, New System.EventArgs())
        End If

    End Sub

End Class
