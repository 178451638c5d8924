' Edits the serial-number OCR settings held on the shared objSliderType object. objVideo supplies
' the font, the OCR region and the character list, and objMotion runs trial reads. Rebind copies
' the settings into the controls and points two binding sources at the live SNMatrix and SNRegions
' lists. The handlers write values back on CheckedChanged or Leave, and they refresh a grid with
' ResetBindings whenever they change a list directly. Load must fill optScreenshots before Rebind
' indexes it.
Option Strict Off
Option Explicit On

Imports BarSN.clsBarSN

Friend Class frmSNSetup
    Private ErrModID As String = "frmSNSetup"
    ''' <summary>
    ''' Maps the two screenshot radio buttons to the index stored in SNTakeShots. It is filled in
    ''' Load.
    ''' </summary>
    Dim optScreenshots() As RadioButton
    ''' <summary>
    ''' Set while CellEndEdit rewrites the region list, so any re-entrant call exits at once instead
    ''' of rebalancing again.
    ''' </summary>
    Dim noRecursiveness As Boolean = False


    Private Sub cmdAllowAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAllowAll.Click
        Dim selectedRow As Int16

        If grdSNMAtrix.CurrentCell Is Nothing Then Exit Sub 'if no data, get out

        ' The current row picks the SNMatrix entry, and its CharRow is replaced with the whole
        ' sorted character list from objVideo.
        selectedRow = grdSNMAtrix.CurrentCell.RowIndex
        objSliderType.SNMatrix(selectedRow).CharRow = objVideo.SortedCharList()
        ' Passing False refreshes the values without rebuilding the columns. This is needed
        ' because the list item changed outside the binding source.
        SNMatrixEBindingSource.ResetBindings(metadataChanged:=False)
    End Sub

    Private Sub cmdCloseForm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCloseForm.Click

        Me.Close()
        Exit Sub

    End Sub

    Private Sub cmdOpenOCRFont_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOpenOCRFont.Click

        Try

            Dim fullfile As String = ""
            Dim dlgCommonDialogOpen As New OpenFileDialog

            dlgCommonDialogOpen.RestoreDirectory = False
            dlgCommonDialogOpen.Title = "Open OCR Font"
            dlgCommonDialogOpen.Filter = "OCR Font Files (*.mfo)|*.mfo| All Files (*.*)|*.*"
            dlgCommonDialogOpen.ShowDialog()

            ' A cancelled dialog leaves FileName empty, so the font stays unchanged; Finally still
            ' resets the cursor.
            If Len(dlgCommonDialogOpen.FileName) = 0 Then
                Exit Sub
            Else
                fullfile = dlgCommonDialogOpen.FileName
            End If
            dlgCommonDialogOpen = Nothing

            'Save Setting and load in font data structure
            objVideo.LoadFont((fullfile))
            ' If LoadFont throws, both the constraint refresh and the SNFont update are skipped,
            ' so the stored path stays on the old font.
            objSliderType.RefreshConstraints()
            objSliderType.SNFont = fullfile
            SNMatrixEBindingSource.ResetBindings(metadataChanged:=False)

        Catch enException As Exception
            ExceptionHandler("gfSNSetup: cmdOpenOCRFont", enException, ErrModID)
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub cmdReadOCR_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdReadOCR.Click

        Dim score As Double

        Try

            Dim readSN As String
            readSN = objMotion.ReadSN(score, False)

            txtSN.Text = readSN
            ' Option Strict Off lets the Double convert to text implicitly. The label shows
            ' whatever value ReadSN left in score.
            lblOCRScore.Text = score

        Catch ex As Exception
            ExceptionHandler("cmdReadOCR", ex, ErrModID)
        End Try

    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        ' The button is disabled for the duration of the save, so a second click cannot start
        ' another save.
        cmdSave.Enabled = False

        objSliderType.Save("")
        UpdateProgressBar = Nothing

        cmdSave.Enabled = True
    End Sub

    Private Sub cmdSnSRCHRGN_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSnSRCHRGN.Click

        ' rg(3) has four slots, 0 to 3, holding X1, Y1, XSIZE and YSIZE in that order.
        Dim rg(3) As Int32
        Dim selectedRow As Int32
        If grdSNRegions.CurrentCell Is Nothing Then Return

        objVideo.GetOCRRegion(rg(0), rg(1), rg(2), rg(3))

        selectedRow = grdSNRegions.CurrentCell.RowIndex
        With objSliderType.SNRegions
            .Item(selectedRow).X1 = rg(0)
            .Item(selectedRow).Y1 = rg(1)
            .Item(selectedRow).XSIZE = rg(2)
            .Item(selectedRow).YSIZE = rg(3)
        End With
        SNRegionBindingSource.ResetBindings(metadataChanged:=False)
    End Sub

    Private Sub frmSNSetup_Activated(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        ' Activated runs each time the form regains focus, so Rebind picks up settings changed
        ' elsewhere.
        Me.Text = "Serial Numbers" & " - " & objSliderType.FileName
        txtOCRFont.Text = objVideo.OCRFontFileName
        Call Rebind()

    End Sub

    Private Sub frmSNSetup_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim Keycode As Keys = eventArgs.KeyCode
        ProcessAccelerator(Me, Keycode)

    End Sub

    Private Sub frmSNSetup_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' ReDim with 1 gives two slots, one for each radio button.
        ReDim optScreenshots(1)

        optScreenshots(0) = _optScreenshots_0
        optScreenshots(1) = _optScreenshots_1

        Call Rebind()
    End Sub

    Private Sub optScreenshots_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optScreenshots_1.CheckedChanged, _optScreenshots_0.CheckedChanged

        If CType(eventSender, RadioButton).Checked Then
            ' Unchecking the other button also raises this event, so only the newly checked sender
            ' is used; its array position, 0 or 1, becomes SNTakeShots.
            Dim Index As Integer = Array.IndexOf(optScreenshots, eventSender)

            objSliderType.SNTakeShots = Index
        End If
    End Sub

    Private Sub Rebind()
        chkVMirror.Checked = objSliderType.SNVMirror
        chkHMirror.Checked = objSliderType.SNHMirror
        ' F2 shows two decimals, so 0.8 appears as 0.80.
        txtAcceptScore.Text = objSliderType.SNAcceptScore.ToString("F2")
        txtOCRFont.Text = objSliderType.SNFont
        txtSNValidateProg.Text = objSliderType.SNValidatorProgram
        txtTotalCharacters.Text = objSliderType.SNSize.ToString
        chkReadOnce.Checked = objSliderType.ReadOnce

        ' SNTakeShots must be 0 or 1, or indexing fails. Checking the button raises
        ' CheckedChanged, which writes the same value back.
        optScreenshots(objSliderType.SNTakeShots).Checked = True

        ' The grids bind to the live lists, so cell edits go straight into objSliderType.
        SNMatrixEBindingSource.DataSource = objSliderType.SNMatrix
        SNRegionBindingSource.DataSource = objSliderType.SNRegions

    End Sub

    Private Sub chkVMirror_checkedChanged() Handles chkVMirror.CheckedChanged
        objSliderType.SNVMirror = chkVMirror.Checked()
    End Sub

    Private Sub chkhMirror_checkedChanged() Handles chkHMirror.CheckedChanged
        objSliderType.SNHMirror = chkHMirror.Checked()
    End Sub

    Private Sub txtacceptscore_checkedChanged() Handles txtAcceptScore.Leave
        Dim score As Double
        ' Non-numeric text is ignored and the previous score is kept.
        If Double.TryParse(txtAcceptScore.Text, score) Then objSliderType.SNAcceptScore = score
    End Sub

    Private Sub txtocrfont_checkedChanged() Handles txtOCRFont.Leave
        objSliderType.SNFont = txtOCRFont.Text
    End Sub

    Private Sub txtsnvalidate_checkedChanged() Handles txtSNValidateProg.Leave
        objSliderType.SNValidatorProgram = txtSNValidateProg.Text
    End Sub

    Private Sub txttotalchars_checkedChanged() Handles txtTotalCharacters.Leave
        Dim size As Int16
        ' Text outside the Int16 range, such as 40000, fails to parse and leaves SNSize unchanged.
        If Int16.TryParse(txtTotalCharacters.Text, size) Then objSliderType.SNSize = size
    End Sub

    Private Sub chkreadonce_checkedChanged() Handles chkReadOnce.CheckedChanged
        objSliderType.ReadOnce = chkReadOnce.Checked
    End Sub

    ''' <summary>
    ''' This handler is wired to the same Leave event as txtsnvalidate_checkedChanged.
    ''' </summary>
    Private Sub txtSNValidateProg_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSNValidateProg.Leave

        objSliderType.InitSNUtility()

    End Sub

    Private Sub txtTotalCharacters_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTotalCharacters.Leave
        Dim size As Int16
        If Not Int16.TryParse(txtTotalCharacters.Text, size) Then Exit Sub
        objSliderType.SNSize = size
        ' After the new size is stored, the matrix is resized and its grid is refreshed.
        objSliderType.UpdateSNMatrix()
        SNMatrixEBindingSource.ResetBindings(False)
    End Sub

    Private Sub grdMultipleRows_CellEndEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdSNRegions.CellEndEdit
        If noRecursiveness Then Exit Sub
        ' Only edits to column 0 trigger rebalancing of the character counts.
        If e.ColumnIndex <> 0 Then Exit Sub
        noRecursiveness = True
        Try
            With objSliderType.SNRegions
                ' charCount starts at 0 on every call and accumulates NumChars region by region.
                Dim charCount As Int16
                Dim idx As Int32
                'Adjust Regions with max character count per region
                For idx = 0 To .Count - 1 'sn regions
                    charCount += .Item(idx).NumChars
                    ' The region that reaches SNSize is trimmed to the remainder. With SNSize 10
                    ' and counts 6, 6, 3, idx 1 gives charCount 12, its NumChars becomes 10 - 6 =
                    ' 4, and the loop exits with idx at 1.
                    If charCount >= objSliderType.SNSize Then
                        .Item(idx).NumChars = objSliderType.SNSize - (charCount - .Item(idx).NumChars)
                        Exit For
                    End If
                Next idx
                ' When the loop finishes without reaching SNSize, idx ends at Count. With counts
                ' 3, 3 and SNSize 10, a new region covering 640x480 with 4 characters is added.
                If charCount < objSliderType.SNSize Then 'add up regions if needed
                    Dim New_TrN As New clsSlider.SNRegion
                    New_TrN.NumChars = objSliderType.SNSize - charCount
                    New_TrN.X1 = 0
                    New_TrN.Y1 = 0
                    New_TrN.XSIZE = 640
                    New_TrN.YSIZE = 480
                    .Add(New_TrN)
                    SNRegionBindingSource.ResetBindings(metadataChanged:=False)
                ElseIf charCount > objSliderType.SNSize Or idx < .Count - 1 Then 'remove regions if needed
                    While idx < .Count - 1
                        .RemoveAt(idx + 1)
                    End While
                    SNRegionBindingSource.ResetBindings(metadataChanged:=False)
                End If
            End With
        Catch ex As Exception
            ExceptionHandler("grdSNRegions", ex, ErrModID)
        Finally
            ' The flag is cleared even when an exception occurs, so later edits still rebalance.
            noRecursiveness = False
        End Try

    End Sub


    Private Sub grdMultipleRows_DataError(sender As Object, e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles grdSNRegions.DataError, grdSNMAtrix.DataError
        ' Grid binding errors from either grid are reported with that grid's name as the context.
        ExceptionHandler(CType(sender, DataGridView).Name, e.Exception, ErrModID)
    End Sub

End Class
