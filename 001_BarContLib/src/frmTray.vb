' Edits the tray setup used for bar handling. A tray type is picked in cmbTrayType, its clsTray
' becomes TrayPtr, and Bind copies that tray's values into the text boxes, the bar grid and the
' sort criteria grid. Each text box writes its value back on Leave. Edits that change the bar
' layout rebuild the bar list and refresh the slider map through objMotion. Some settings live
' only on the first entry of TrayTypes or TraysList, whichever type is selected, and Save writes
' every tray type.
Option Strict On
Option Explicit On
Friend Class frmTray
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Tray type currently being edited, set from cmbTrayType; Bind and every Leave handler read
    ''' and write this object.
    ''' </summary>
    Private TrayPtr As clsTray
    Private Const ErrModID As String = "frmTray: "
    ''' <summary>
    ''' Copy/paste helper attached to grdSortCriteria in Load and held for the form's lifetime.
    ''' </summary>
    Private EnhGrid As Quasi97.clsGridCopyPaste

    ''' <summary>
    ''' Values line up with the positions of cmbTrayConfig, whose index is stored directly as
    ''' IOTraySelection: 0 is "Random" and 1 is "Sequential".
    ''' </summary>
    Public Enum IOTRAYSEL As Short
        univers = 0
        IO = 1
    End Enum


    Private Sub chkLogDisabledBars_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkLogDisabledBars.CheckedChanged
        ' Stored on the first tray type, not on TrayPtr, so it acts as a single shared setting.
        TrayTypes.Item(0).LogDisabledBars = chkLogDisabledBars.Checked
    End Sub


    Private Sub chkRearrange_checkedchanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkRearrange.CheckedChanged
        TrayPtr.RearrangeForSort = chkRearrange.Checked
    End Sub


    Private Sub cmbDefProxy_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbDefProxy.SelectedIndexChanged
        ' DefSortProxy is kept on the first entry of TraysList; the combo index is the tray index,
        ' as built by ShowDefProxy.
        TraysList.Item(0).DefSortProxy = CShort(cmbDefProxy.SelectedIndex)
    End Sub


    Private Sub cmbTrayConfig_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTrayConfig.SelectedIndexChanged
        Try
            Dim myidx As Short
            myidx = CShort(cmbTrayConfig.SelectedIndex)

            TrayPtr.IOTraySelection = CByte(cmbTrayConfig.SelectedIndex)
            ' Caution applies only in Random mode when the rounded pitch minus the slot width is
            ' no more than the bar holder width; for example, with a pitch of 30.6 (rounded to 31)
            ' and a slot width of 10, the clearance is 21, so the label shows whenever BHWidth is
            ' 21 or more.
            lblCaution.Visible = (TrayPtr.IOTraySelection = 0 And CInt(TrayPtr.BarStep) - TrayPtr.SlotWidth <= BHWidth())

            ' The access mode changes the bar list layout, so the list, the grid columns and the
            ' slider map are rebuilt in that order.
            TrayPtr.UpdateBarList()
            ResizeTDBBars()
            objMotion.UpdateSliderMap(False, False)

        Catch ex As Exception
            ExceptionHandler("cmbTrayConfig", ex, ErrModID)
        End Try


    End Sub


    Private Sub cmbTrayType_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTrayType.SelectedIndexChanged
        ' Switching the pointer first is required because Bind and every later handler act on
        ' TrayPtr.
        TrayPtr = TrayTypes.Item(cmbTrayType.SelectedIndex)

        Bind()


 
        ' Index 0 is the TEST tray: its sort criteria are locked and only it may rearrange for
        ' sort; every SORT type gets an editable criteria grid instead.
        If cmbTrayType.SelectedIndex = 0 Then
                grdSortCriteria.Enabled = False
                chkLogDisabledBars.Enabled = True
                chkRearrange.Enabled = True
                grdSortCriteria.AllowUserToAddRows = False
                grdSortCriteria.AllowUserToDeleteRows = False
            Else
                grdSortCriteria.Enabled = True
                chkLogDisabledBars.Enabled = True
                grdSortCriteria.AllowUserToAddRows = True
                grdSortCriteria.AllowUserToDeleteRows = True
                chkRearrange.Enabled = False
        End If
        lblCaution.Visible = (TrayPtr.IOTraySelection = 0 And CInt(TrayPtr.BarStep) - TrayPtr.SlotWidth <= BHWidth())


    End Sub

    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        ' *** Get the number of Operator Tray Types
        TrayTypes.Item(0).TotalTrayTypes = CShort(TrayTypes.Item(0).TotalTrayTypes + 1)
        ' *** Add a new Tray Item to the list 
        Dim newtrayindex As Short
        ' The total is raised before AddTrayType, so the new label uses the updated count; for
        ' example, with TEST, SORT 1 and SORT 2 the total goes from 3 to 4 and the new entry reads
        ' "SORT 3".
        newtrayindex = AddTrayType("")
        cmbTrayType.Items.Insert(newtrayindex - 1, "SORT " & CStr(TrayTypes.Item(0).TotalTrayTypes - 1))
        ' At least one tray type must remain, so Remove is enabled only while more than one
        ' exists.
        cmdRemove.Enabled = TrayTypes.Item(0).TotalTrayTypes > 1

        objMotion.UpdateSliderMap(True, False)
        ShowDefProxy()
    End Sub

    Private Sub cmdAlignmentMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAlignmentMenu.Click
        If gfMain Is Nothing OrElse gfMain.IsDisposed Then gfMain = New frmMain
        gfMain.Show()
        gfMain.BringToFront()
    End Sub

    Private Sub cmdCheckDomains_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCheckDomains.Click
        ' ***
        ' ***  COMMENTS: Checks if the Tray bar destinations are OK
        ' ***

        If Not TrayPtr.CheckBarList() Then
            gUserMSGBox("No Errors Found", MsgBoxStyle.OkCancel, "Barcont")
        End If


    End Sub


    Private Sub cmdCloseForm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCloseForm.Click

        Me.Close()

    End Sub


    Private Sub cmdFillInput_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cmdFillInput_0.Click, _cmdFillInput_1.Click
        Dim curBin As Short
        Dim curColIdx As Short
        Dim ColStep As Single
        Dim curVal As Single
        curColIdx = CShort(tdbBars.CurrentCell.ColumnIndex)

        Activate()

        ' Only bar columns from index 2 onward are filled, which matches the columns that
        ' ResizeTDBBars autosizes.
        If curColIdx < 2 Or curColIdx > TrayPtr.BarList.Columns.Count - 1 Then Exit Sub
        ColStep = TrayPtr.BarStep
        curVal = Single.Parse(TrayPtr.BarList.Rows(tdbBars.CurrentCell.RowIndex)(CInt(curColIdx)).ToString)
        Dim CurRow As Short = CShort(tdbBars.CurrentCell.RowIndex)

        ' Button 0 counts down and button 1 counts up from the current cell; for example, with a
        ' value of 100, a BarStep of 25 and the cursor on row 2, button 0 writes 75 to row 3, 50
        ' to row 4, and so on to the last row.
        If eventSender Is _cmdFillInput_0 Then
            For curBin = CShort(CurRow + 1) To CShort(TrayPtr.BarList.Rows.Count - 1)
                ' Writes go to the BarList table, and the bound grid displays them.
                TrayPtr.BarList.Rows(CInt(curBin))(CInt(curColIdx)) = curVal - (CShort(curBin - CurRow) * ColStep)
            Next
        Else
            For curBin = CShort(CurRow + 1) To CShort(TrayPtr.BarList.Rows.Count - 1)
                TrayPtr.BarList.Rows(CInt(curBin))(CInt(curColIdx)) = curVal + (CShort(curBin - CurRow) * ColStep)
            Next
        End If

    End Sub


    Private Sub cmdPalletHeight_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPalletHeight.Click
        ' Pallet offset is taken from the current axis 3 position; for example, a tray bottom of
        ' 500 and an axis reading of 120 give 380.
        TrayPtr.PalletOffset = objCont.TrayBottomPos - objMotion(3)

    End Sub


    Private Sub cmdRemove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemove.Click

        RemoveTrayType()
        TrayTypes.Item(0).TotalTrayTypes = CShort(TrayTypes.Item(0).TotalTrayTypes - 1)
        ' Only the last combo entry is dropped, because labels are numbered by position.
        cmbTrayType.Items.RemoveAt(cmbTrayType.Items.Count - 1)

        cmdRemove.Enabled = TrayTypes.Item(0).TotalTrayTypes > 1

        objMotion.UpdateSliderMap(True, False)
        ' If the removed entry was selected, the combo is left with no selection, so it falls back
        ' to TEST.
        If cmbTrayType.SelectedIndex < 0 Then cmbTrayType.SelectedIndex = 0
        ShowDefProxy()

    End Sub


    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        ' This local shadows the field, so saving does not change which tray type the form is
        ' editing.
        Dim TrayPtr As clsTray

        cmdSave.Enabled = False
        PBarSave.Visible = True
        ' Save reports progress through the shared UpdateProgressBar, so it is pointed at this bar
        ' only for the duration of the loop.
        UpdateProgressBar = PBarSave
        Dim i As Short
        For i = 0 To CShort(TrayTypes.Count - 1)
            TrayPtr = TrayTypes.Item(i)
            TrayPtr.Save("")
        Next

        UpdateProgressBar = Nothing
        PBarSave.Visible = False
        cmdSave.Enabled = True
    End Sub


  
   
    Public Sub DefaultProcessAccel(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ProcessAccelerator(Me, eventArgs.KeyCode, CLogic(My.Computer.Keyboard.ShiftKeyDown))
    End Sub


    Private Sub frmTray_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Short
        Dim dt As New DataTable
        ' *** Fills the Bar Spaces with the highest and lowest position and also calculates the Offset from home of the Lowest

        Try
            ' The access mode items are added only once, so reloading the form does not duplicate
            ' them.
            If cmbTrayConfig.Items.Count = 0 Then
                cmbTrayConfig.Items.Add("Random")
                cmbTrayConfig.Items.Add("Sequential")
            End If
            TrayPtr = TrayTypes.Item(0)

            txtOperatorDescription.Text = TrayPtr.OperatorDescription
            ShowDefProxy()

            ' *** Display Operator Tray Types +1 for TEST and PROXY
            cmbTrayType.Items.Clear()
            cmbTrayType.Items.Add("TEST")
            ' Entry 0 is always TEST, and the remaining TotalTrayTypes-1 entries are numbered SORT
            ' 1 upward.
            For i = 1 To CShort(TrayTypes.Item(0).TotalTrayTypes - 1)
                cmbTrayType.Items.Add("SORT " & i.ToString)
            Next
            ' Moving the selection from -1 to 0 raises cmbTrayType_SelectedIndexChanged, which is
            ' then called again explicitly below.
            cmbTrayType.SelectedIndex = 0

            cmdRemove.Enabled = TrayTypes.Count > 1

            grdSortCriteria.AutoGenerateColumns = False

            DoubleBufferedDGV(grdSortCriteria, True)
            ' Fills dt with the V/DispV pairs that the Purpose combo column uses for its stored
            ' value and displayed text.
            TrayPtr.GetSliderPurposeList(dt)     ' Prepare 'For data exchange between the combobox DataSource And 'the join column 

            With Me.colPurpose
                .ValueMember = "V"
                .DisplayMember = "DispV"
                .DataSource = dt
            End With

            cmbTrayType_SelectedIndexChanged(cmbTrayType, New System.EventArgs())

            Me.Text = "Tray Setup - " & objTester.TraySetup

            Bind()

            EnhGrid = New Quasi97.clsGridCopyPaste(Me.grdSortCriteria)
          

        Catch ex As Exception
            ExceptionHandler("Load", ex, ErrModID)
        End Try

    End Sub


    Private Sub lblCaution_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblCaution.Click
        gUserMSGBox("Existing Bar lifter is incapable to safely load and unload bars with this pitch. It is recommended to use sequential access mode.", MsgBoxStyle.OkOnly, "Barcont")

    End Sub


    Private Sub tdbBars_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles tdbBars.Leave
        objMotion.UpdateSliderMap(False, False)
    End Sub




    ' *** Binds The Text Boxes and Combo Boxes from Tray Table  ***


    Private Sub Bind()
        With TrayPtr

            txtPalletOffset.Text = CStr(.PalletOffset)
            txtBarPerTray.Text = CStr(.BarsPerTray)

            txtTrayPitch.Text = CStr(.BarStep)
            ' Setting a different index raises cmbTrayConfig_SelectedIndexChanged, which stores
            ' the same value back and rebuilds the bar list.
            cmbTrayConfig.SelectedIndex = CInt(.IOTraySelection)
            txtNTrays.Text = CStr(.NumberOfTrays)
            txtBarSlotWidth.Text = CStr(.SlotWidth)
            txtYBarUnloadOffset.Text = CStr(.BarUnloadOffset)
            chkLogDisabledBars.Checked = .LogDisabledBars
            chkRearrange.Checked = .RearrangeForSort


        End With

        tdbBars.DataSource = TrayPtr.BarList
        SortCritBindingSource.DataSource = TrayPtr.SortCriteria
        ResizeTDBBars()

        lblCaution.Visible = (TrayPtr.IOTraySelection = 0 And CInt(TrayPtr.BarStep) - TrayPtr.SlotWidth <= BHWidth())
    End Sub


    Private Sub txtBarPerTray_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBarPerTray.Leave
        Try
            ' A parse failure goes to ExceptionHandler and leaves the stored value and the bar
            ' list unchanged.
            TrayPtr.BarsPerTray = Short.Parse(txtBarPerTray.Text)
            TrayPtr.UpdateBarList()
            ResizeTDBBars()
            objMotion.UpdateSliderMap(False, False)
        Catch ex As Exception
            ExceptionHandler("txtBarPerTray", ex, ErrModID)
        End Try
    End Sub


    Private Sub txtBarSlotWidth_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtBarSlotWidth.Leave
        Try
            ' The caution label below is recomputed even when parsing fails, using the slot width
            ' still stored.
            TrayPtr.SlotWidth = Single.Parse(txtBarSlotWidth.Text)
        Catch ex As Exception
            ExceptionHandler("txtBarSlotWidth", ex, ErrModID)
        End Try
        lblCaution.Visible = (TrayPtr.IOTraySelection = 0 And CInt(TrayPtr.BarStep) - TrayPtr.SlotWidth <= objCont.BarHolderWidth)
    End Sub


    Private Sub txtNTrays_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNTrays.Leave
        Try

            ' The tray count affects the tray types, the slider map and the proxy list, so all of
            ' them are rebuilt after the bar list.
            TrayPtr.NumberOfTrays = Short.Parse(txtNTrays.Text)
            TrayPtr.UpdateBarList()
            ResizeTDBBars()
            RedimTrayTypes()
            objMotion.UpdateSliderMap(True, True)
            ShowDefProxy()
        Catch ex As Exception
            ExceptionHandler("txtNTrays ", ex, ErrModID)

        End Try

    End Sub

    Private Sub ResizeTDBBars()
        Dim i As Integer
        ' Columns 0 and 1 keep their own sizing; only the per-tray bar columns are autosized.
        For i = 2 To tdbBars.ColumnCount - 1
            tdbBars.Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Next


    End Sub


    Private Sub txtOperatorDescription_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtOperatorDescription.Leave
        TrayTypes.Item(0).OperatorDescription = txtOperatorDescription.Text
    End Sub

    Private Sub txtPalletOffset_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtPalletOffset.Leave
        Try
            TrayPtr.PalletOffset = Single.Parse(txtPalletOffset.Text)
        Catch ex As Exception
            ExceptionHandler("txtPalletOffset", ex, ErrModID)
        End Try
    End Sub


    Private Function BHWidth() As Single


        If objCont Is Nothing Then
            ' Fallback width of 2000 is used when objCont is not set, which makes the caution
            ' condition easy to meet.
            BHWidth = 2000.0!
        Else
            BHWidth = objCont.BarHolderWidth
        End If

    End Function


    Private Sub txtTrayPitch_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTrayPitch.Leave

        Try
            TrayPtr.BarStep = Single.Parse(txtTrayPitch.Text)
        Catch ex As Exception
            ExceptionHandler("txtTrayPitch", ex, ErrModID)
        End Try
        lblCaution.Visible = (TrayPtr.IOTraySelection = 0 And CInt(TrayPtr.BarStep) - TrayPtr.SlotWidth <= BHWidth())

    End Sub

    Private Sub txtYBarUnloadOffset_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtYBarUnloadOffset.Leave
        Try
            TrayPtr.BarUnloadOffset = Single.Parse(txtYBarUnloadOffset.Text)
        Catch ex As Exception
            ExceptionHandler("txtYBarUnloadOffset", ex, ErrModID)
        End Try
    End Sub

    Public Sub ShowDefProxy()
        Dim i As Short
        ' Clearing resets the selection to -1, so the SelectedIndex assignment below always raises
        ' cmbDefProxy_SelectedIndexChanged and writes DefSortProxy back.
        cmbDefProxy.Items.Clear()
        For i = 0 To CShort(TraysList.Count - 1)
            ' Trays with a nonzero offset are labelled with an "S" prefix; for example, offsets 0,
            ' 5 and 0 give the labels "0", "S1" and "2".
            If TraysList.Item(i).TrayOFFSET = 0 Then
                cmbDefProxy.Items.Add(i.ToString)
            Else
                cmbDefProxy.Items.Add("S" & i.ToString)
            End If
        Next
        ' A saved proxy past the end of the list is replaced by 0, and that 0 is stored through
        ' the change handler.
        If TraysList.Item(0).DefSortProxy < cmbDefProxy.Items.Count Then
            cmbDefProxy.SelectedIndex = CInt(TraysList.Item(0).DefSortProxy)
        Else
            cmbDefProxy.SelectedIndex = 0
        End If
    End Sub


    Private Sub grdSortCriteria_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles grdSortCriteria.DataError
        ' Handling this event suppresses the grid's default error dialog for bad cell values in
        ' the sort criteria.
        e.Cancel = True
    End Sub

    Private Sub tdbBars_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles tdbBars.CellContentClick

    End Sub
End Class
