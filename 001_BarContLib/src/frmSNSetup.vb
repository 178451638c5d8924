' Windows Forms screen for editing the serial-number reading settings held on the shared objBar
' object, using objMotion to move, set LEDs and read, and objVideo for fonts, regions and
' character lists. Rebind runs on Load and on Activated, storing each property name in a control's
' Tag, reading it with CallByName and attaching a Leave handler that writes the value back by the
' same name. The two grids are bound to objBar.SNMatrix and objBar.SNRegions, and code that
' changes those lists calls ResetBindings so the grids redraw. On closing, the character matrix is
' pushed to objVideo's constraints.
Option Strict Off
Option Explicit On
Friend Class frmSNSetup
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Passed with each handler's name to ExceptionHandler to identify where an error came from.
	''' </summary>
	Const ErrModID As String = "frmSNSetup: "
	
	Private Sub cmbScreenShots_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbScreenShots.SelectedIndexChanged
		' The list position itself is stored, and Rebind sets SelectedIndex back from it, so the
		' list order must match the stored values.
		objBar.SNTakeShots = cmbScreenShots.SelectedIndex
		Exit Sub
	End Sub

	Private Sub cmdMoveToSN_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdMoveToSN.Click
		objMotion.MoveToSN()
	End Sub
	
	Private Sub cmdTestSN_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdTestSN.Click
		Dim VisibleSN As String
		Dim CorSlider As Short
		
		Try
			
			' Validation runs before the slider field is parsed, so non-numeric slider text makes
			' CShort throw and ends in the Catch below.
			If Not objBar.ValidSNnew((txtSNTest.Text), -1) Then
				gUserMSGBox(txtSNTest.Text & " number is invalid, please check your setup.", vbOKOnly, "Barcont")
			Else
				VisibleSN = Me.txtSNTest.Text
                ' The box holds a 1-based slider number (clamped on Leave), converted here to
                ' zero-based, so 3 becomes 2.
                CorSlider = CShort(txtTestCorSlider.Text) - 1
				ShowSN(VisibleSN, CorSlider)
			End If
		Catch e As Exception
			ExceptionHandler("cmdTestSN_Click", e, ErrModID)
		End Try
	End Sub
	
	''' <summary>
	''' Builds one row per slider id of the current bar length, with serial strings filled by
	''' FillOutSNArray from the visible number and slider index, and shows them in a separate grid
	''' form.
	''' </summary>
	Public Sub ShowSN(ByRef VisibleSN As String, ByRef CorSlider As Short)
		Dim s As Short
		Dim dt As DataTable = New DataTable
		
		Try
			
			With dt.Columns
				.Clear()
				.Add("Hd", GetType(Short))
				.Add("SN", GetType(String))
				.Add("Enable", GetType(Boolean))
				.Add("HasSN", GetType(Boolean))
			End With
			dt.Rows.Clear()
			Dim CurrentLen As Short = objMotion.BarLength
			'this situation should not occur, however, there could be some instances when the Barcode number of sliders could change by accident in the database resulting in different
			'numSliders vs sliderids count
			If (objBar.BarLength(CurrentLen).NSLIDERS <> objBar.BarLength(CurrentLen).sliderids.Count) Then
				objBar.RedimBarLength(CurrentLen)
			End If
			Dim SNstr() As String = Nothing
			Dim HasSN() As Boolean
			Dim Enable() As Boolean
			With objBar.BarLength(CurrentLen).sliderids
				' With an empty sliderids list the bound is -1, the arrays are empty, the loops do
				' not run and an empty table is shown.
				ReDim HasSN(.Count - 1)
				ReDim Enable(.Count - 1)
				ReDim SNstr(.Count - 1)
                For s = 0 To UBound(Enable)
                    HasSN(s) = .Item(s).hasSN
                    Enable(s) = .Item(s).HdEnable
                Next
				' SNstr is filled in place by this call; Enable and HasSN are the snapshots taken
				' just above.
				objBar.FillOutSNArray(VisibleSN, CorSlider, SNstr, Enable, HasSN)
	            For s = 0 To UBound(Enable)
	                ' Head numbers are shown 1-based (s + 1); Enable and HasSN are read again from
	                ' the items rather than from the arrays.
	                dt.Rows.Add(s + 1, SNstr(s), .Item(s).HdEnable, .Item(s).hasSN)
	            Next
            End With

            Dim obj As New frmGenericTDB
            ' Four column attributes are given, in the same order as the four table columns.
            obj.SetGrid("SN", dt, New frmGenericTDB.ColAttributes() {New frmGenericTDB.ColAttributes(True, "Hd", -1), New frmGenericTDB.ColAttributes(True, "SN", -1), New frmGenericTDB.ColAttributes(True, "Enable", -1), New frmGenericTDB.ColAttributes(True, "Has SN", 0)}, Nothing, Nothing)
            obj.Show()
        Catch e As Exception
            ExceptionHandler("ShowSN", e, ErrModID)
        End Try
	End Sub
	
	Private Sub txtTestCorSlider_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTestCorSlider.Leave
		' Val gives 0 for non-numeric text, so such text becomes 1; values above TotalSliders are
		' cut down to it, e.g. 20 becomes 12 when there are 12.
		If Val(txtTestCorSlider.Text) < 1 Then
			txtTestCorSlider.Text = CStr(1)
		End If
		If Val(txtTestCorSlider.Text) > objMotion.TotalSliders Then
			txtTestCorSlider.Text = CStr(objMotion.TotalSliders)
		End If
	End Sub
	
	Private Sub cmdAllowAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAllowAll.Click
		
		Dim i As Short
		' Only the selected row is replaced with objVideo's full sorted character list;
		' ResetBindings makes the grid show the changed item.
		If tdbgAllowedChars.CurrentCell IsNot Nothing Then
			i = tdbgAllowedChars.CurrentCell.RowIndex
			objBar.SNMatrix.Item(i).CharRow = objVideo.SortedCharList
			SNMatrixEBindingSource.ResetBindings(False)
		End If
	End Sub
	
	Private Sub cmdCloseForm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCloseForm.Click
		Me.Close()
	End Sub
	
	Private Sub cmdOpenOCRFont_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOpenOCRFont.Click
		
		Try
			Dim FullFileName As String = ""
			
			Dim obj As New OpenFileDialog
			obj.RestoreDirectory = False
			obj.Title = "Open"
			obj.Filter = "OCR Font Files (*.mfo)|*.mfo| All Files (*.*)|*.*"
			obj.ShowDialog(Me)
			
			' A cancelled dialog leaves FileName empty, so nothing is changed.
			If Len(obj.FileName) = 0 Then
				Exit Sub
			End If
			
			FullFileName = obj.FileName
			obj = Nothing
			' Order matters: the path is stored, the font loaded into the video object, then
			' constraints refreshed from it and the grid redrawn.
			objBar.SNFont = FullFileName
			objVideo.LoadFont(FullFileName)
			objBar.RefreshConstraints()
			SNMatrixEBindingSource.ResetBindings(False)
			
		Catch e As Exception
			ExceptionHandler("cmdOpenOCRFont", e, ErrModID)
		Finally
			' Remove any waiting cursor
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		End Try
	End Sub
	
	Private Sub cmdReadOCR_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReadOCR.Click
		Dim s As Double
		Dim x As String
		Dim LEDIntensity() As Double = Nothing
		Try
			' The same LEDIntensity array goes to both calls, so whatever the first call stores
			' there is what the second call receives. The second call runs even if ReadSN
			' throws.
			If Not chkKeepLEDIntensity.Checked Then
				objMotion.PrepareLEDForOCR(LEDIntensity, False)
			End If
			Try
				' The score shown comes from s after this call, formatted to two decimals, so
				' 0.876 shows as 0.88.
				x = objMotion.ReadSN(s)
			Finally
				If Not chkKeepLEDIntensity.Checked Then
					objMotion.PrepareLEDForOCR(LEDIntensity, True)
				End If
			End Try
            txtSN.Text = x
            lblOCRScore.Text = s.ToString("F2")

        Catch e As Exception
            ExceptionHandler("cmdReadOCR", e, ErrModID)
		End Try
	End Sub
	
	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
		' The button stays disabled and the global UpdateProgressBar points to PBarSave only while
		' Save runs; Finally restores both even if Save throws.
		cmdSave.Enabled = False
		PBarSave.Visible = True
		UpdateProgressBar = PBarSave
		Try
			objBar.Save("")
		Catch e As Exception
			ExceptionHandler("cmdSave_Click", e, ErrModID)
		Finally
			UpdateProgressBar = Nothing
			PBarSave.Visible = False
			cmdSave.Enabled = True
		End Try
	End Sub

	Private Sub cmdSnSRCHRGN_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSnSRCHRGN.Click
        ' Holds X1, Y1, XSIZE and YSIZE as returned by GetOCRRegion, copied to the selected region
        ' row.
        Dim x(3) As Integer
        If grdMultipleRows.CurrentCell IsNot Nothing Then
            objVideo.GetOCRRegion(x(0), x(1), x(2), x(3))
            Dim row As Integer
            row = grdMultipleRows.CurrentCell.RowIndex
            With objBar.SNRegions
                .Item(row).X1 = x(0)
                .Item(row).Y1 = x(1)
                .Item(row).XSIZE = x(2)
                .Item(row).YSIZE = x(3)
            End With
            SNRegionBindingSource.ResetBindings(False)
        End If
    End Sub
	
	
	Private Sub frmSNSetup_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		' After Rebind throws, the flag is set, so the next activation returns without rebinding
		' and clears it.
		Static previouslyactivated As Boolean
		If previouslyactivated = True Then
			previouslyactivated = False
			Exit Sub
		Else
			Try
				Me.Text = "Serial Numbers - " & objBar.Filename
				txtOCRFont.Text = objVideo.OCRFontFileName
				Rebind()
			Catch
				previouslyactivated = True
			End Try
		End If
	End Sub
	
	
	Public Sub DefaultProcessAccel(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		' CShort turns the Shift state into -1 for pressed and 0 for not pressed.
		ProcessAccelerator(Me, eventArgs.KeyCode, CShort(My.Computer.Keyboard.ShiftKeyDown))
	End Sub
	
	Private Sub frmSNSetup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Rebind()
	End Sub
	
	Private Sub frmSNSetup_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		Try
			' Errors here are reported under the name "Unload".
			objVideo.UpdateConstraints(objBar.SNMatrix2dstr())
		Catch e As Exception
			ExceptionHandler("Unload", e, ErrModID)
		End Try
	End Sub
	
	
	Private Sub BindCheckBox(ByRef t As CheckBox, ByVal fld As String)
		
		t.Tag = fld
		' Late-bound read of the property named in Tag; removing the handler before adding it
		' keeps one handler however often Rebind runs.
		t.Checked = CBool(CallByName(objBar, t.Tag, CallType.Get))
		RemoveHandler t.Leave, AddressOf GenericCheckBoxChanged
		AddHandler t.Leave, AddressOf GenericCheckBoxChanged
	End Sub
	
	Private Sub GenericCheckBoxChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim t As CheckBox = CType(eventSender, CheckBox)
		' The value reaches objBar only when the box loses focus, not on each click.
		CallByName(objBar, t.Tag, CallType.Let, t.Checked)
	End Sub
	
	Private Sub Rebind()
        BindCheckBox(chkVMirror, "SNVMirror")
        BindCheckBox(chkHMirror, "SNHMirror")
        BindTextBox(txtAcceptScore, "SNAcceptScore")
        BindTextBox(txtOCRFont, "SNFont")
        BindTextBox(txtSNValidateProg, "SNValidatorProgram")

        ' This box also has txtTotalCharacters_Leave, so both handlers run when it loses focus.
        BindTextBox(txtTotalCharacters, "SNSize")
		
		BindCheckBox(chkReadOnce, "ReadOnce")
		cmbScreenShots.SelectedIndex = objBar.SNTakeShots
		
		SNMatrixEBindingSource.DataSource = objBar.SNMatrix
		SNRegionBindingSource.DataSource = objBar.SNRegions
	End Sub
	
	Private Sub GenericTextLeave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim t As TextBox = CType(eventSender, TextBox)
        Try
            ' A value the property cannot take is reported through ExceptionHandler and the box
            ' keeps its text.
            CallByName(objBar, t.Tag, CallType.Let, t.Text)
        Catch e As Exception
            ExceptionHandler("GenericTextLeave", e, ErrModID)
        End Try
    End Sub
	
	Private Sub BindTextBox(ByRef t As TextBox, ByVal fld As String)
		
		t.Tag = fld
		t.Text = CallByName(objBar, t.Tag, CallType.Get).ToString()
		RemoveHandler t.Leave, AddressOf GenericTextLeave
		AddHandler t.Leave, AddressOf GenericTextLeave
	End Sub
	
	Private Sub txtSNValidateProg_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSNValidateProg.Leave
		' Rebind also attaches GenericTextLeave to this box, so the property is written again;
		' InitSNUtility runs after this explicit write and sees the new value.
		GenericTextLeave(eventSender, eventArgs)
		objBar.InitSNUtility()
	End Sub
	
    Private Sub txtTotalCharacters_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTotalCharacters.Leave
        Dim newSize As Short
        ' Non-numeric or out-of-range text reverts to the stored size.
        If Not Int16.TryParse(txtTotalCharacters.Text, newSize) Then
            txtTotalCharacters.Text = CStr(objBar.SNSize)
            Exit Sub
        End If
        objBar.SNSize = newSize
        ' Force SNMatrix to exactly match itsASCII value.  
        ' ie. add 'blank' spaces for padding, or 'delete' any characters that are 
        ' out of bounds, due to a smaller SN size
        While objBar.SNMatrix.Count > objBar.SNSize
            ' Shrinking from 10 to 8 removes the last two entries; growing from 8 to 10 adds two
            ' new ones below.
            objBar.SNMatrix.RemoveAt(objBar.SNMatrix.Count - 1)
        End While
        While objBar.SNMatrix.Count < objBar.SNSize
            objBar.SNMatrix.Add(New BarSN.clsBarSN.SNMatrixE)
        End While
        objBar.UpdateSNMatrix()
        SNMatrixEBindingSource.ResetBindings(False)
    End Sub

    ''' <summary>
    ''' Set while regions are being rebalanced so CellEndEdit events raised by the rebinding return
    ''' at once.
    ''' </summary>
    Private noRecursiveness As Boolean = False
    Private Sub grdMultipleRows_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdMultipleRows.CellEndEdit
        If noRecursiveness = True Then Exit Sub
        ' Only edits in the first column rebalance the regions.
        If e.ColumnIndex = 0 Then
            noRecursiveness = True
            Try
                Dim row As Integer
                Dim accumWidth As Int16

                With objBar.SNRegions
                    ' Sums NumChars until the total reaches SNSize and trims the crossing row,
                    ' e.g. size 10 with 4, 5, 3 sums to 12 at row 2, which becomes 1.
                    For row = 0 To objBar.SNRegions.Count - 1
                        accumWidth += objBar.SNRegions.Item(row).NumChars
                        If accumWidth >= objBar.SNSize Then
                            objBar.SNRegions.Item(row).NumChars -= accumWidth - objBar.SNSize
                            Exit For
                        End If
                    Next
                    ' Without an early exit row equals Count; a shortfall gets a new full-frame
                    ' region, e.g. 4 and 3 with size 10 adds one of 3.
                    If accumWidth < objBar.SNSize Then
                        Dim sec As New clsBar.SNRegion
                        sec.NumChars = objBar.SNSize - accumWidth
                        sec.X1 = 0
                        sec.Y1 = 0
                        sec.XSIZE = 640
                        sec.YSIZE = 480
                        objBar.SNRegions.Add(sec)
                        SNRegionBindingSource.ResetBindings(False)
                    ElseIf accumWidth > objBar.SNSize Or row < .Count - 1 Then
                        While row < objBar.SNRegions.Count - 1
                            objBar.SNRegions.RemoveAt(row + 1)
                        End While
                        SNRegionBindingSource.ResetBindings(False)
                    End If
                End With
            Catch ex As Exception
                ExceptionHandler("frmSNSetup", ex, ErrModID)
            Finally
                noRecursiveness = False
            End Try
        End If
    End Sub

    Private Sub grdMultipleRows_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles grdMultipleRows.DataError, tdbgAllowedChars.DataError
        ' Shared by both grids, so the grid's name identifies which one failed.
        ExceptionHandler(CType(sender, DataGridView).Name, e.Exception, ErrModID)
    End Sub

    Private Sub tdbgAllowedChars_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles tdbgAllowedChars.CellContentClick

    End Sub

    Private Sub txtTotalCharacters_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTotalCharacters.TextChanged

    End Sub
End Class
