''' <summary>
''' Lets an operator confirm or correct a serial number read by OCR. On load it reads the serial
''' number and shows the text, its score and a per-character view, and OK is enabled only while
''' objBar.ValidSNnew accepts the text box. Next moves to a serial number position through MoveToSN
''' and repeats the read. OK passes the edited text and the head number back through objMotion.
''' Cancel clears CurSN. Closing by any route calls PrepareLEDForOCR with sVector and True, saves
''' the window position in objTester and sets UserSNReady True.
''' </summary>
Friend Class frmInputSN
    Inherits System.Windows.Forms.Form

    Private Const ErrModID As String = "frmInputSN"
    ''' <summary>
    ''' Head number returned with the text on OK; it is seeded from UserOCRHeadNum on load and
    ''' replaced by each Next.
    ''' </summary>
    Dim HeadNum As Short
    Dim LScore As Double
    ''' <summary>
    ''' Kept as a field so the array passed with False on load is the same one passed with True on
    ''' closing.
    ''' </summary>
    Dim sVector() As Double


    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ' FormClosing still sets UserSNReady True afterwards, so a cancelled form reports ready
        ' with an empty CurSN.
        objMotion.CurSN = ""
        Me.Close()

    End Sub

    Private Sub cmdFindFocus_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFindFocus.Click
        objMotion.RefocusOCR(False)
    End Sub

    Private Sub cmdNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNext.Click
        Dim LVector() As Double = Nothing

        Try
            HeadNum = objMotion.MoveToSN
            objVideo.PrepareForOCR((objBar.SNHMirror), (objBar.SNVMirror), (objTester.OCRChannel))
            ' Waits OCRDelay between PrepareForOCR and the read.
            GTimer.Wait(objTester.OCRDelay)
            objMotion.ReadSN(LScore)
            objVideo.RestoreOriginalView()
            objMotion.PrepareLEDForOCR(LVector, False)
            objVideo.ShowUserWindow((objBar.SNHMirror), (objBar.SNVMirror), (objTester.OCRChannel))
            txtSN.Text = objMotion.CurSN
            If objBar.ValidSNnew((txtSN.Text), -1) Then
                lblSNInvalid.Text = "VALID"
                cmdOK.Enabled = True
            Else
                lblSNInvalid.Text = "INVALID"
                cmdOK.Enabled = False
            End If
            ' Two decimals, so a score of 87.456 shows as "87.46".
            txtSNScore.Text = LScore.ToString("F2")
            ShowCurrentSN()

        Catch ex As Exception
            ExceptionHandler("cmdNext_Click", ex, ErrModID)

        End Try

    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Try
            objMotion.CurSN = txtSN.Text
            objMotion.UserOCRHeadNum = HeadNum
            objMotion.UserSNReady = True
            Me.Close()

        Catch ex As Exception
            ExceptionHandler("cmdNext_Click", ex, ErrModID)

        End Try

    End Sub

    Private Sub frmInputSN_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim LVector() As Double = Nothing

        Try
            Me.Location = New Point(objTester.tfisnleft, objTester.tfisntop)
            HeadNum = objMotion.UserOCRHeadNum
            objMotion.PrepareLEDForOCR(sVector, False)
            ' Cleared before the read; only OK or closing sets it True again.
            objMotion.UserSNReady = False
            objMotion.ReadSN(LScore)
            objVideo.RestoreOriginalView()
            objMotion.PrepareLEDForOCR(LVector, False)
            objVideo.ShowUserWindow((objBar.SNHMirror), _
                            (objBar.SNVMirror), (objTester.OCRChannel))
            txtSN.Text = objMotion.CurSN
            txtSNScore.Text = LScore.ToString("F2")
            If objBar.ValidSNnew((txtSN.Text), -1) = False Then
                lblSNInvalid.Text = "INVALID"
                cmdOK.Enabled = False
            Else
                lblSNInvalid.Text = "VALID"
                cmdOK.Enabled = True
            End If
            ShowCurrentSN()

        Catch ex As Exception
            ExceptionHandler("cmdNext_Click", ex, ErrModID)

        End Try
    End Sub

    Private Sub frmInputSN_FormClosing(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancel is read and written back unchanged, so this handler never stops the form from
        ' closing.
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason

        objMotion.PrepareLEDForOCR(sVector, True)
        objTester.tfisnleft = Me.Left
        objTester.tfisntop = Me.Top
        objMotion.UserSNReady = True

        eventArgs.Cancel = Cancel
    End Sub

    Sub ShowCurrentSN()
        Dim str As String
        Dim icount As Short
        Dim i As Short

        str = ""

        ' Each PerCharAr index maps to the SNMatrix entry whose position is index plus one. With
        ' no such entry the character is skipped, so the label can be shorter than CurSN. A value
        ' below that entry's Grade shows "?". For example, CurSN "A1B" with a low value at index 1
        ' shows "A?B".
        For icount = 0 To UBound(PerCharAr)
            i = objBar.SNMatrix.FindIndex(Function(s) s.position = (1 + icount))
            If i >= 0 Then
                If PerCharAr(icount) < objBar.SNMatrix(i).Grade Then
                    str = str & "?"
                Else
                    str = str & Mid(objMotion.CurSN, 1 + icount, 1)
                End If
            End If
        Next

        lblReadSN.Text = str

    End Sub
    Private Sub txtSN_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSN.TextChanged
        Try
            ' Runs on every edit, including the assignments to txtSN made in load and Next.
            If objBar.ValidSNnew((txtSN.Text), -1) = False Then
                lblSNInvalid.Text = "INVALID"
                cmdOK.Enabled = False
            Else
                lblSNInvalid.Text = "VALID"
                cmdOK.Enabled = True
            End If

        Catch ex As Exception
            ExceptionHandler("cmdNext_Click", ex, ErrModID)
        End Try

    End Sub

End Class
