' Partial piece of the main form that syncs the align (service) mode checkbox, draws a 13-cell
' tray map around the selected bar, and handles the menu items for opening tray and bar setup
' files. UpdateTrayImage reads the tray and bar combo boxes, TraysList and objMotion's slider
' lookups to choose each imgSlot picture. The bar-file handler reloads the setup and then rebuilds
' objMotion's slider map.
Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

    'Constants

    Private Enum ImgLstRef
        ''' <summary>
        ''' Each value is an index into ImageLst1, so its order must match the images stored there.
        ''' </summary>
        Slot = 0
        BlackBar = 1
        BrokenBar = 2
        LeftTray = 3
        RightTray = 4
    End Enum


    Private Enum GP
        Relative = 0
        absolute = 1
        Encoders = 2
        EncoderDist = 3
        Steps = 4
        OCR_BAR = 5
        EncError = 6
    End Enum

    Public Sub AlignModeControls(ByRef Servicemode As Boolean)
        Try
            If Servicemode Then
                chkAlignMode.Checked = True
                ' Called directly so the handler runs even when Checked already had this value,
                ' since CheckedChanged only fires on an actual change.
                chkAlignMode_checkedchanged(chkAlignMode, New System.EventArgs())
            Else
                chkAlignMode.Checked = False
                chkAlignMode_checkedchanged(chkAlignMode, New System.EventArgs())
            End If

        Catch ex As Exception

            ExceptionHandler("frmMain:  AlignModeControls", ex, ErrModID)

        End Try
    End Sub

    'Updates the Tray map image with the assocaited graphic for the bar slot or a blank if empty
    Public Sub UpdateTrayImage()

        Dim T As Short      'Slot slider index
        Dim j As Short      'Tray  index
        Dim BarSel As Short
        Dim i As Short
        BarSel = CShort(cmbBarNum.SelectedIndex)
        T = 0
        j = CShort(cmbTrayNum.SelectedIndex)

        ' SelectedIndex is -1 when either combo box has no selection.
        If BarSel < 0 Or j < 0 Then Exit Sub

        Try
            ' This is a window of bars from six before to six after the selection, mapped in order
            ' to imgSlot(0..12). For example, with BarSel=0, cells 0–4 are hidden, cell 5 is the
            ' left tray end and cell 6 is bar 0.
            For i = BarSel - 6 To BarSel + 6

                ' Bars are numbered 0 to BarsPerTray-1, so -1 and BarsPerTray draw the tray ends.
                If i < -1 Or i > TraysList(j).BarsPerTray Then
                    imgSlot(T).Visible = False

                ElseIf i = -1 Then
                    imgSlot(T).Visible = True
                    imgSlot(T).Image = ImageLst1.Images(CInt(ImgLstRef.LeftTray))
                ElseIf i = (TraysList(j).BarsPerTray) Then
                    imgSlot(T).Visible = True
                    imgSlot(T).Image = ImageLst1.Images(CInt(ImgLstRef.RightTray))

                Else
                    imgSlot(T).Visible = True
                    ' A returned slider means the slot holds a bar; Nothing shows an empty slot.
                    If objMotion.GetFirstAvailSlider(CShort(cmbTrayNum.SelectedIndex), i) IsNot Nothing Then
                        ' When the tray's IOTraySelection is 1 outside manual mode, the bar just
                        ' before the selection is shown as broken.
                        If TraysList(j).IOTraySelection = 1 _
                            And i = BarSel - 1 _
                            And objMotion.ManualMode = False Then

                            imgSlot(T).Image = ImageLst1.Images(CInt(ImgLstRef.BrokenBar))
                        Else
                            imgSlot(T).Image = ImageLst1.Images(CInt(ImgLstRef.BlackBar))
                        End If
                    Else
                        imgSlot(T).Image = ImageLst1.Images(CInt(ImgLstRef.Slot))
                    End If
                End If

                T = CShort(T + 1)
            Next
        Catch ex As Exception
            ExceptionHandler("UpdateTrayImage", ex, ErrModID)
        End Try
    End Sub

    Private Sub mnuTrayOpen1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTrayOpen1.Click
        Dim ErrMsg As String

        ErrMsg = ""

        OpenTrayFile(ErrMsg)

    End Sub

    Private Sub mnuOpenBarFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpenBarFile.Click
        Dim ErrMsg As String

        ErrMsg = ""
        OpenBarSetup(ErrMsg)
        objMotion.BarLength = objMotion.BarLength
        ' The slider map is rebuilt after the new bar setup is loaded.
        objMotion.UpdateSliderMap(False)

    End Sub

    Private Function Centerscreen() As Point
        Dim AppPt As Point

        ' The result is the working-area origin plus half its size, using integer division. For
        ' example, (0,0) with 1920x1040 gives (960,520).
        AppPt = Point.Add(My.Computer.Screen.WorkingArea.Location, _
            New Size( _
                My.Computer.Screen.WorkingArea.Size.Width \ 2, _
                My.Computer.Screen.WorkingArea.Size.Height \ 2))

        Return (AppPt)
    End Function

End Class
