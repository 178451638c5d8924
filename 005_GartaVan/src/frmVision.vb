' Windows form for setting up the nozzle camera's vision: it loads a model file, sets the search
' region, calibrates the pixel scale, records fiducial target positions and measures the camera
' working distance above a tray. Settings are read from and written to objTester, and cmdSave
' persists them with WriteToSetupFile. Scale calibration is a two-step sequence: cmdRememberXY
' stores a stage position and the model's pixel position in the form fields, then cmdCalcScale
' compares a second measurement against them. Text boxes bound by BindTextBox write back to the
' objTester property named in their Tag when focus leaves them.
Option Strict Off
Option Explicit On

Imports CalveLor
Imports System.Drawing

Imports ISIServdotNet

Friend Class frmVision
    Inherits System.Windows.Forms.Form
    Private Const ErrModID As String = "frmVision:"

    ''' <summary>
    ''' Reference point for scale calibration. cmdRememberXY fills these with the stage X/Y and the
    ''' model's pixel X/Y, and cmdCalcScale measures against them. They start at zero until
    ''' cmdRememberXY runs.
    ''' </summary>
    Dim XumforScaleCalc As Single
    Dim YumForScaleCalc As Single
    Dim XPxlForScaleCalc As Double
    Dim YPxlForScaleCalc As Double

    Dim TestRow As Short ' artifact from previous function.
    Dim TestCol As Short 'same as above.

    Dim RandomShiftX As Single
    Dim RandomShiftY As Single

    Private Sub cmbNozzleChan_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbNozzleChan.SelectedIndexChanged
        ' The combo's SelectedIndex is used directly as the video channel number. Setting the
        ' combo during Load also runs this handler, which writes the same value back.
        objTester.NozzleVideoChannel = cmbNozzleChan.SelectedIndex
    End Sub

    Private Sub cmdCalcScale_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCalcScale.Click
        Dim ModelX, ModelY As Double
        With objVideo

            ' Select a region so to create model
            .FindShiftSearchRegion(objTester.VisionROIX1, objTester.VisionROIY1, objTester.VisionROIX2, objTester.VisionROIY2, 0, 0, 640)
            ' I select a region which does not contain the model but on which the model will not be found.
            ' Thus I get the right scale reading with the model at upper left corner only ...
            ' Grab current pixmap into out buffer
            .PrepareForOCR(0, 0, objTester.NozzleVideoChannel)
            'Find model and reset buffer.  resetting the buffer is very important.
            ' May be I should take the approach anyway..
            If Not .FindShift(objTester.VisionModelList(0).ModelNum, ModelX, ModelY, 3) Then
                gUserMSGBox("Could not find the model", MsgBoxStyle.SystemModal, "AlveTec")
            Else
                ' Scale is stage travel divided by pixel travel between the remembered point and
                ' now. Example: stage X was 1000 and is now 1500, and the model moved from pixel
                ' 100 to 350, so the scale is |500/250| = 2 per pixel. Abs drops the sign, so the
                ' image axis direction does not matter. A zero pixel change would divide by zero,
                ' so it is reported instead and the old scale is kept.
                If (ModelX - XPxlForScaleCalc) <> 0 Then
                    objTester.VisionXum_PXL = Math.Abs((objCont.CurrentPos(1) - XumforScaleCalc) / (ModelX - XPxlForScaleCalc))
                Else
                    gUserMSGBox("The stage did not move on X", MsgBoxStyle.SystemModal, "AlveTec")
                End If

                If (ModelY - YPxlForScaleCalc) <> 0 Then
                    objTester.VisionYum_PXL = Math.Abs((objCont.CurrentPos(2) - YumForScaleCalc) / (ModelY - YPxlForScaleCalc))
                Else
                    gUserMSGBox("The stage did not move on Y", MsgBoxStyle.SystemModal, "AlveTec")
                End If

            End If

            ' Runs whether or not the model was found, so the boxes show the new scale or the
            ' unchanged previous one.
            txtxumPXL.Text = objTester.VisionXum_PXL
            txtyumPXL.Text = objTester.VisionYum_PXL
            .RestoreOriginalView()
        End With

    End Sub

    Private Sub cmdCalibration_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCalibration.Click
        Dim CurrX, CurrY As Single
        Dim TargX, TargY As Double
        Dim tempRow As Short

        ' The selected grid row picks which entry of VisionModelList is calibrated. With no
        ' current cell, -1 makes the user choose first.
        If tdbTrayAlign.CurrentCell Is Nothing Then
            tempRow = -1
        Else
            tempRow = tdbTrayAlign.CurrentCell.RowIndex
        End If
        If tempRow < 0 Then
            gUserMSGBox("Please select the corner first.", MsgBoxStyle.OkOnly, "AlveTec")
        Else
            CurrX = objCont.CurrentPos(1)
            CurrY = objCont.CurrentPos(2)
            ' Center the NozzleCamera on the fiducial model
            objCont.MoveToX(CurrX + objSliderType.SliderSizeX / 2)
            ' Offsets by half the slider size to put the camera over the fiducial, then restores
            ' CurrX/CurrY below. The return move runs even if the model is not found.
            objCont.MoveToY(CurrY + objSliderType.SliderSizeY / 2)

            ' Select a region so to create model
            objVideo.FindShiftSearchRegion(objTester.VisionROIX1, objTester.VisionROIY1, objTester.VisionROIX2, objTester.VisionROIY2, 0, 0, 640)
            ' I select a region which does not contain the model but on which the model will not be found.
            ' Thus I get the right scale reading with the model at upper left corner only ...
            ' Grab current pixmap into out buffer
            objVideo.PrepareForOCR(0, 0, objTester.NozzleVideoChannel)

            'Find model and reset buffer.  resetting the buffer is very important.
            ' May be I should take the approach anyway..
            If Not objVideo.FindShift(objTester.VisionModelList(tempRow).ModelNum, TargX, TargY, 3) Then
                gUserMSGBox("Could not find the model", MsgBoxStyle.SystemModal, "AlveTec")
            Else
                ' save new targ coord
                objTester.VisionModelList(tempRow).Targ = New PointF(TargX, TargY)
            End If

            ' Move back to the original X/Y coord, now rememberd as CurrX, CurrY 
            objCont.MoveToX(CurrX)
            objCont.MoveToY(CurrY)

        End If

    End Sub

    Private Sub cmdCameraToNozzle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCameraToNozzle.Click
        Dim CamX, CamY As Single
        Dim SelectedTray As clsTray
        Dim Index, Tempindex As Short

        With objMotion
            CamX = .CurrentPosition(axis.X) + objTester.NozzleCameraOffsetX
            CamY = .CurrentPosition(axis.Y) + objTester.NozzleCameraOffsetY
        End With
        ' Finds the first tray whose footprint contains the camera point. Index counts the trays
        ' passed before a match, so after Exit For it equals the matching tray, and it reaches
        ' Trays.Count when none match. Each axis is tested in both bound orders, so trays with
        ' negative pitch also pass. Example: XPosition 100, 10 columns, pitch -5 gives a span of
        ' 50..100, and CamX 70 passes the second test.
        For Tempindex = 0 To (Trays.Count - 1)
            SelectedTray = Trays(Tempindex)
            If ((CamX >= GetOneTray(Tempindex).XPosition And CamX <= (GetOneTray(Tempindex).XPosition + SelectedTray.Columns * SelectedTray.XSliderPitch)) Or (CamX <= GetOneTray(Tempindex).XPosition And CamX >= (GetOneTray(Tempindex).XPosition + SelectedTray.Columns * SelectedTray.XSliderPitch))) And ((CamY >= GetOneTray(Tempindex).yPosition And CamY <= (GetOneTray(Tempindex).yPosition + SelectedTray.Rows * SelectedTray.YSliderPitch)) Or (CamY <= GetOneTray(Tempindex).yPosition And CamY >= (GetOneTray(Tempindex).yPosition + SelectedTray.Rows * SelectedTray.YSliderPitch))) Then
                Exit For
            Else
                Index = Index + 1
            End If
        Next Tempindex
        If Index >= Trays.Count Then
            gUserMSGBox("The nozzle camera is not above any defined tray. Please check your position and tray again.", MsgBoxStyle.Information, "AlveTec")
            Exit Sub
        End If
        With objCont
            ' Inverse of the formula in cmdWorkingDistance_Click. Example: table Z 10000, tray
            ' 2000, slider 300, working distance 2700 gives a target Z of 5000, the height at
            ' which that distance was measured.
            .MoveToZ(objMotion.TrayTableZPosition - objTray.ZtrayHeight - objSliderType.SliderSizeZ - objTester.WorkingDistance)
        End With
    End Sub

    Private Sub cmdCloseForm_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCloseForm.Click
        Me.Close()
    End Sub

    Private Sub cmdOpenModelFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOpenModelFile.Click

        Try
            Dim ModelFile As String = ""
            Dim dlgOpen As New OpenFileDialog()
            dlgOpen.RestoreDirectory = False
            dlgOpen.Title = "Open Model File"
            dlgOpen.Filter = "Matrox Model Files (*.mmf)|*.mmf| All Files (*.*)|*.*"
            ' A failure while showing the dialog is treated the same as Cancel. An empty name then
            ' ends the handler before anything is loaded.
            Try
                If dlgOpen.ShowDialog() = DialogResult.OK Then ModelFile = dlgOpen.FileName
            Catch
                ModelFile = ""
            End Try
            dlgOpen = Nothing
            If ModelFile = "" Then Exit Sub

            ' After loading, the search region is applied again, the grid is rebuilt from the new
            ' model count and the selected model's image is redrawn.
            objVideo.LoadModel(ModelFile)

            ' Select a region so to create model
            objVideo.FindShiftSearchRegion(objTester.VisionROIX1, objTester.VisionROIY1, objTester.VisionROIX2, objTester.VisionROIY2, 0, 0, 640)

            objTester.VisionModelFile = ModelFile
            bindmodels()
            RefreshImage()


        Catch ex As Exception
            ExceptionHandler("cmdOpenOCRFont", ex, ErrModID)
        End Try


    End Sub


    ''' <summary>
    ''' First step of scale calibration, always using model 0. If the model is not found, the stage
    ''' reference is reset to zero.
    ''' </summary>
    Private Sub cmdRememberXY_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRememberXY.Click
        With objVideo
            ' Grab current pixmap into out buffer
            .PrepareForOCR(0, 0, objTester.NozzleVideoChannel)
            'Find model and reset buffer.  resetting the buffer is very important.
            If Not .FindShift(objTester.VisionModelList(0).ModelNum, XPxlForScaleCalc, YPxlForScaleCalc, 3) Then
                XumforScaleCalc = 0
                YumForScaleCalc = 0
                gUserMSGBox("Could not find the model", MsgBoxStyle.SystemModal, "AlveTec")
            Else
                XumforScaleCalc = objCont.CurrentPos(1)
                YumForScaleCalc = objCont.CurrentPos(2)
            End If
            objVideo.RestoreOriginalView()
        End With


    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        ' Greys out the button while the setup file is written.
        cmdSave.Enabled = 0
        objTester.WriteToSetupFile()
        cmdSave.Enabled = 1
    End Sub

    Private Sub cmdSnSRCHRGN_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSnSRCHRGN.Click
        ' New in ver 2.0, we import the Search region from the buffer with the OCR model.
        Dim ROIX1 As Integer
        Dim ROIY1 As Integer
        Dim ROIX2 As Integer
        Dim ROIY2 As Integer
        ' Takes the region from the video object's OCR buffer and copies it into the objTester
        ' settings. The ROI text boxes bound at Load are not refreshed here.
        objVideo.GetOCRRegion(ROIX1, ROIY1, ROIX2, ROIY2)
        objTester.VisionROIX1 = ROIX1
        objTester.VisionROIY1 = ROIY1
        objTester.VisionROIX2 = ROIX2
        objTester.VisionROIY2 = ROIY2
    End Sub

    Private Sub cmdWorkingDistance_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdWorkingDistance.Click
        Dim CamX, CamY As Single
        Dim SelectedTray As clsTray
        Dim Index As Short
        Dim Tempindex As Short

        With objMotion
            CamX = .CurrentPosition(axis.X) + objTester.NozzleCameraOffsetX
            CamY = .CurrentPosition(axis.Y) + objTester.NozzleCameraOffsetY
        End With
        For Tempindex = 0 To (Trays.Count - 1)
            SelectedTray = Trays(Tempindex)
            If ((CamX >= GetOneTray(Tempindex).XPosition And CamX <= (GetOneTray(Tempindex).XPosition + SelectedTray.Columns * SelectedTray.XSliderPitch)) Or (CamX <= GetOneTray(Tempindex).XPosition And CamX >= (GetOneTray(Tempindex).XPosition + SelectedTray.Columns * SelectedTray.XSliderPitch))) And ((CamY >= GetOneTray(Tempindex).yPosition And CamY <= (GetOneTray(Tempindex).yPosition + SelectedTray.Rows * SelectedTray.YSliderPitch)) Or (CamY <= GetOneTray(Tempindex).yPosition And CamY >= (GetOneTray(Tempindex).yPosition + SelectedTray.Rows * SelectedTray.YSliderPitch))) Then
                Exit For
            Else
                Index = Index + 1
            End If
        Next Tempindex
        If Index >= Trays.Count Then
            gUserMSGBox("The nozzle camera is not above any defined tray. Please check your position and tray again.", MsgBoxStyle.Information, "AlveTec")
            Exit Sub
        End If
        ' Working distance is the gap from the current Z to the slider top: table Z minus tray
        ' height minus slider height minus current Z. Example: 10000 - 2000 - 300 - 5000 = 2700.
        objTester.WorkingDistance = objMotion.TrayTableZPosition - objTray.ZtrayHeight - objSliderType.SliderSizeZ - objMotion.CurrentPosition(axis.Z)
        txtWorkingDistance.Text = objTester.WorkingDistance
    End Sub

    Private Sub GenericTextLeave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim tempTB As TextBox
        ' Implicit cast from Object, allowed by Option Strict Off. The Tag holds the objTester
        ' property name set by BindTextBox. CallByName assigns the text to that property, and
        ' conversion errors go to ExceptionHandler.
        tempTB = eventSender
        Try
            CallByName(objTester, tempTB.Tag, CallType.Let, tempTB.Text)
        Catch ex As Exception
            ExceptionHandler("GenericTextLeave", ex, ErrModID)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the property name in Tag, shows its current value, and hooks Leave for write-back.
    ''' Each call adds another handler, so binding the same box twice would write twice.
    ''' </summary>
    Private Sub BindTextBox(ByRef t As TextBox, ByVal fld As String)
        t.Tag = fld
        t.Text = CallByName(objTester, t.Tag, CallType.Get).ToString()
        AddHandler t.Leave, AddressOf GenericTextLeave
    End Sub
    Private Sub frmVision_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            BindTextBox(txtModelFile, "VisionModelFile")
            BindTextBox(txtROIX1, "VisionROIX1")
            BindTextBox(txtROIX2, "VisionROIX2")
            BindTextBox(txtROIY1, "VisionROIY1")
            BindTextBox(txtROIY2, "VisionROIY2")
            chkReverseY.Checked = objTester.ReverseYforTrayAlign
            txtxumPXL.Text = objTester.VisionXum_PXL
            txtyumPXL.Text = objTester.VisionYum_PXL
            txtWorkingDistance.Text = objTester.WorkingDistance
            ' This binding is replaced by bindmodels a few lines later. Grid row indexes are then
            ' used as VisionModelList indexes elsewhere.
            tdbTrayAlign.DataSource = objTester.VisionModelList
            ' Assigning SelectedIndex raises cmbNozzleChan_SelectedIndexChanged.
            cmbNozzleChan.SelectedIndex = objTester.NozzleVideoChannel
            bindmodels()
        Catch ex As Exception
            ExceptionHandler("gfTrayAlignmentSetup:gf_Load", ex, ErrModID)
        End Try
    End Sub
    Private Sub txtxumpxl_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtxumPXL.Leave
        ' Empty or non-numeric text is ignored.
        Dim Value As Single
        If Single.TryParse(txtxumPXL.Text, Value) Then objTester.VisionXum_PXL = Value
    End Sub

    Private Sub txtyumpxl_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtyumPXL.Leave
        Dim Value As Single
        If Single.TryParse(txtyumPXL.Text, Value) Then objTester.VisionYum_PXL = Value
    End Sub
    Private Sub txtWorkingDistance_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtWorkingDistance.Leave
        Dim Value As Single
        If Single.TryParse(txtWorkingDistance.Text, Value) Then objTester.WorkingDistance = Value
    End Sub

    Public Sub RefreshImage()
        If tdbTrayAlign.CurrentCell Is Nothing Then Return
        Dim indexModel As Short = tdbTrayAlign.CurrentCell.RowIndex
        imgModel.Image = Nothing
        Try
            ' The clipboard is cleared first so that ContainsImage only reports what CopyImage
            ' placed there. Any earlier clipboard content is lost. Exceptions are swallowed, which
            ' leaves the picture empty.
            My.Computer.Clipboard.Clear()
            objVideo.CopyImage(0, objTester.VisionModelList(indexModel).ModelNum)
            If My.Computer.Clipboard.ContainsImage() Then
                imgModel.Image = My.Computer.Clipboard.GetData(DataFormats.Bitmap)
            End If
        Catch ex As Exception

        End Try


    End Sub

    Private Sub bindmodels()
        Dim mydata As New DataTable
        With mydata.Columns
            .Clear()
            ' One Short column holding model numbers 1..TotalModels. AutoGenerateColumns is False,
            ' so the grid keeps its designer columns. With zero models there are no rows, and
            ' RefreshImage returns early because no cell is current.
            .Add("V", GetType(Short))
        End With
        mydata.Rows.Clear()
        tdbTrayAlign.AutoGenerateColumns = False

        For i As Short = 1 To objVideo.TotalModels
            mydata.Rows.Add(i)
        Next
        tdbTrayAlign.DataSource = mydata
    End Sub

    Private Sub tdbTrayAlign_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tdbTrayAlign.CurrentCellChanged
        RefreshImage()
    End Sub

    Private Sub tdbTrayAlign_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles tdbTrayAlign.DataError
        ' Handling DataError stops the grid from showing its default error dialog for bad cell
        ' values.
        e.Cancel = False
    End Sub
End Class
