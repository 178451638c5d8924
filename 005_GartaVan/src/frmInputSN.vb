' Lets the operator confirm or correct a serial number that is read automatically when the form
' loads, and shows the read score and a masked copy of the read text. Validity is rechecked on
' every edit and enables or disables OK. The result goes back through objMotion.CurSN.
' objMotion.UserSNReady is cleared on load and set again on every close, so waiting code can poll
' it.
Option Strict Off
Option Explicit On
Partial Friend Class frmInputSN
	Inherits System.Windows.Forms.Form
	
	Dim LScore As Double
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		objMotion.CurSN = ""
		objMotion.UserSNReady = True
		Me.Close()
	End Sub
	
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		' Text that fails ValidSN is not accepted, and the dialog stays open.
		If objSliderType.ValidSN((txtSN.Text)) Then
			objMotion.CurSN = txtSN.Text
			objMotion.UserSNReady = True
			Me.Close()
		End If
	End Sub
	
	Private Sub frmInputSN_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Me.Location = New System.Drawing.Point(objTester.gfInputSNLeft, objTester.gfInputSNTop)
		
		objMotion.UserSNReady = False
		
		objMotion.ReadSN(LScore, False)
		objVideo.RestoreOriginalView()
		
		objVideo.ShowUserWindow(CLogic(objSliderType.SNHMirror), CLogic(objSliderType.SNVMirror), (objTester.OCRChannel))
		txtSN.Text = objMotion.CurSN
		
		txtSNScore.Text = LScore.ToString("F2")
		
		If Not objSliderType.ValidSN((txtSN.Text)) Then
			lblSNInvalid.Text = "INVALID"
			cmdOK.Enabled = False
		Else
			lblSNInvalid.Text = "VALID"
			cmdOK.Enabled = True
		End If
		
		' This must run before CurSN is cleared below, because it takes its characters from CurSN.
		ShowCurrentSN()
		
		' Clearing here means that closing without OK leaves an empty serial number.
		objMotion.CurSN = ""
		
	End Sub
	
	Private Sub frmInputSN_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim cancel As Boolean = eventArgs.Cancel
        Dim unloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason

        objTester.gfInputSNLeft = Me.Left
		objTester.gfInputSNTop = Me.Top
		objMotion.UserSNReady = True
        ' The original Cancel value is written back, so closing is never blocked.
        eventArgs.Cancel = cancel
    End Sub
	
	Private Sub txtSN_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSN.TextChanged
		
		If Not objSliderType.ValidSN((txtSN.Text)) Then
			lblSNInvalid.Text = "INVALID"
			cmdOK.Enabled = False
		Else
			lblSNInvalid.Text = "VALID"
			cmdOK.Enabled = True
		End If
		
	End Sub
	
	Public Sub ShowCurrentSN()
		
		Dim LIdx As Short
		Dim LStr As String
		Dim LRow As Short
		
		LStr = ""
		For LIdx = 0 To UBound(PerCharAr)
			LRow = -1
			LRow = objSliderType.SNMatrix.FindIndex(Function(match) match.position = CShort(1 + LIdx))
			
			If LRow >= 0 Then
				' SNMatrix positions are 1-based, so index 0 matches position 1. For example, a
				' per-character score of 0.4 against a grade of 0.6 shows "?". Indexes with no
				' matrix entry add nothing.
				If PerCharAr(LIdx) < objSliderType.SNMatrix(LRow).Grade Then
					LStr = LStr & "?"
				Else
					LStr = LStr & objMotion.CurSN.Chars(LIdx)
				End If
			End If
		Next LIdx
		
		lblReadSN.Text = LStr
		
	End Sub
End Class
