' Fills a FastReport template from a DataSet and either shows it in the form's preview control or
' prints it, with page setup available through the same control.
Imports FastReport

Partial Friend Class frmPrintPreview
    Inherits System.Windows.Forms.Form

    Private fReport As Report = New Report
    Private Const errmodid As String = "frmPrintPreview: "

    Public Sub ShowReport(ByVal ReportModel As String, ByRef dset As DataSet, ByVal preview As Boolean, ByVal pagenum As Short)
        Dim i As Short
        Try

            ' Attached before Prepare so the prepared pages appear in this form's preview.
            fReport.Preview = RepPreview
            fReport.Load(ReportModel)

            fReport.RegisterData(dset)

            fReport.Prepare()

            ' Advances pagenum pages; 0 leaves the first page shown, 2 calls Next twice.
            For i = 0 To pagenum - 1
                RepPreview.Next()
            Next i

            If preview = True Then
                fReport.Show()
            Else
                fReport.Print()
            End If

        Catch ex As Exception
            ExceptionHandler("ShowReport", ex, errmodid)
        End Try
    End Sub

    Public Sub ShowPageDialog()
        Try
            RepPreview.PageSetup()
        Catch ex As Exception
            ExceptionHandler("ShowPageDialog", ex, errmodid)
        End Try
    End Sub
End Class
