Partial Public Class clsMotion

    ''' <summary>
    ''' Gives every slider of the current row its serial number, counted along the bar from the SN
    ''' that head HeadNum carries (BarSN numbers only the heads that have one). EnableHeads then
    ''' hands the row's serial numbers to the host's designators.
    ''' </summary>
    Public Sub FillDesignators(ByVal SN As String, ByVal HeadNum As Short)
        Try
            If BarLength < 0 Then Exit Sub
            Dim ids As List(Of clsBar.sldID) = objBar.BarLength(BarLength).sliderids
            Dim SNs(ids.Count - 1, 1) As String
            Dim FillArr(ids.Count - 1) As String
            Dim EnableAr(ids.Count - 1) As Boolean
            Dim HasSNAr(ids.Count - 1) As Boolean
            Dim i As Short
            For i = 0 To ids.Count - 1
                EnableAr(i) = ids(i).HdEnable
                HasSNAr(i) = ids(i).hasSN
                SNs(i, 0) = ids(i).HdLabel
            Next
            RaiseEvent FillDesignatorsInitiate(SNs)
            objBar.FillOutSNArray(SN, HeadNum, FillArr, EnableAr, HasSNAr)
            For i = 0 To ids.Count - 1
                If HasSNAr(i) Then
                    SNs(i, 1) = FillArr(i)
                    If i <= UBound(CurrentRow) AndAlso CurrentRow(i) IsNot Nothing Then CurrentRow(i).SliderSerialNumber = FillArr(i)
                End If
            Next
            RaiseEvent FillDesignatorsTerminate(SNs)
        Catch ex As Exception
            ExceptionHandler("FillDesignators", ex, ErrModID)
        End Try
    End Sub

End Class
