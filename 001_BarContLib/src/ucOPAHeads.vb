Public Class ucOPAHeads

    Private Const ErrMODID As String = "ucOPAHeads"

    Private Sub cmbOPAPosSelect_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstOPAOffsets.SelectedIndexChanged
        ' Index 0 can never be deleted, so at least one entry always remains and the shrink in
        ' cmdDelPos_Click never goes below one element.
        If lstOPAOffsets.SelectedIndex > 0 Then
            cmdDelPos.Enabled = True
        Else
            cmdDelPos.Enabled = False
        End If
    End Sub

    Private Sub cmdAddPos_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAddOffset.Click
        Try
            Dim ndx As Int16 = lstOPAOffsets.SelectedIndex

            'add a temporary item to the list at the index after selected... and then refresh
            lstOPAOffsets.Items.Insert(ndx + 1, "temporary")

            'resize the OPAHeads list
            ReDim Preserve objBar.OPAHeads(UBound(objBar.OPAHeads) + 1)
            ' Shift from the top down so no entry is overwritten before it is copied; slot ndx + 1
            ' keeps a stale copy until SET below overwrites it.
            For i As Short = UBound(objBar.OPAHeads) To ndx + 1 Step -1
                objBar.OPAHeads(i) = objBar.OPAHeads(i - 1)
            Next

            ' Select the new row first, because SET writes to whichever index is selected.
            lstOPAOffsets.SelectedIndex = ndx + 1
            cmdUpdateOPADist_Click(cmdUpdateOPADist, New System.EventArgs())

        Catch ex As Exception
            ExceptionHandler("cmdAddPos", ex, ErrMODID)
        End Try
    End Sub

    Private Sub cmdUpdateOPADist_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUpdateOPADist.Click
        Try
            Dim CurrDist As Single                      'used to hold current y position
            Dim ndx As Short                            'holds the index of the null reading to update
            Dim nHeads As Short                         'used to hold the offset in number of heads (slider increments)
            Dim nMult As Short = objBar.ReverseMotion   'multiplier that includes motion reversal info

            ndx = lstOPAOffsets.SelectedIndex
            'now update the selected null offset
            If objTester.CorrectYPosition Then
                ' this takes care measuring the encoders
                CurrDist = objCont.EncoderDistance(2, 32000)
            Else
                ' this takes care of measuring motor position
                CurrDist = objCont.CurrentPos(2)
            End If

            ' Fix truncates the quotient after the division, so only whole heads are counted.
            ' Example: distance 7.9 with pitch 2 gives 7.9 / 2 = 3.95, stored as 3.
            nHeads = Fix((objMotion.YTestPositionOffset - objBar.HeadOffset(objMotion.BarType, objMotion.BarLength) - (CurrDist - objTester.OPAdY)) / objBar.SliderPitch)

            If objBar.ReverseMotion Then nHeads *= -1
            objBar.OPAHeads(ndx) = nHeads

            RefreshOPAPositions()
        Catch ex As Exception
            ExceptionHandler("cmdUpdateOPADist", ex, ErrMODID)
        End Try
    End Sub

	Function RefreshOPAPositions() As Boolean

		Dim ndx As Int16
		Dim curNdx As Int16
		Dim strCmd As String

		Try

			'identify current null selection to keep selected
			curNdx = lstOPAOffsets.SelectedIndex
			' With nothing selected, fall back to the first entry.
			If curNdx < 0 Then curNdx = 0

			'clear and re-add values to the Offsets list
			lstOPAOffsets.Items.Clear()
            For ndx = 0 To UBound(objBar.OPAHeads)
                ' Labels are 1-based; array indices are 0-based.
                strCmd = "(" & ndx + 1 & ") Hd: " & objBar.OPAHeads(ndx)
                lstOPAOffsets.Items.Add(strCmd)
            Next

			'select to previously selected item, but not out of bounds
			If curNdx > lstOPAOffsets.Items.Count - 1 Then curNdx = lstOPAOffsets.Items.Count - 1
			' Clamping keeps the selection valid after the last entry is deleted.
			lstOPAOffsets.SelectedIndex = curNdx

			Return True
		Catch ex As Exception
			ExceptionHandler("RefreshOPAPositions", ex, ErrMODID)
			Return False
		End Try
	End Function

	Private Sub cmdDelPos_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelPos.Click
        Try
            Dim ndx As Int16        'holds the index of the current null selection
            Dim i As Short          'loop through index of offsets

            ndx = lstOPAOffsets.SelectedIndex
            For i = ndx To UBound(objBar.OPAHeads) - 1
                objBar.OPAHeads(i) = objBar.OPAHeads(i + 1)
            Next
            ReDim Preserve objBar.OPAHeads(UBound(objBar.OPAHeads) - 1)

            RefreshOPAPositions()

        Catch ex As Exception
            ExceptionHandler("cmdDelPos", ex, ErrMODID)
        End Try
    End Sub

End Class
