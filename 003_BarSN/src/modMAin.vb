''' <summary>
''' Shows an exception's message and stack trace, with the source as the message box title.
''' </summary>
Module modMAin

    Public Sub ExceptionHandler(ByVal FuncName As String, ByVal ex As Exception, ByVal ErrSource As String)
        MsgBox("[" & FuncName & "] " & ex.Message & vbCrLf & ex.StackTrace & vbCr, , ErrSource)
    End Sub

End Module
