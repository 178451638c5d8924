''' <summary>
''' Answers the message boxes the code under test shows (a WinForms timer on the test's thread, which fires inside
''' their modal loops): records each message and closes the box with the answer Answer gives for it (OK by default).
''' </summary>
Public Class DialogAnswerer
    Implements IDisposable
    Private ReadOnly Ticker As New System.Windows.Forms.Timer With {.Interval = 20}
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>The answer to a message; Nothing takes the box's first button (OK, Yes, Abort or Retry).</summary>
    Public Answer As Func(Of String, DialogResult?) = Function(m) Nothing
    ''' <summary>Other windows the code waits on: each handler gets every open form once and says whether it acted.</summary>
    Public ReadOnly FormHandlers As New List(Of Func(Of Form, Boolean))
    Private ReadOnly Handled As New HashSet(Of Form)

    Public Sub New()
        AddHandler Ticker.Tick, AddressOf Tick
        Ticker.Start()
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        Const Hidden As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        For Each f As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Visible OrElse Handled.Contains(f) Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                Dim text As String = CStr(f.GetType().GetField("msgbox_text", Hidden).GetValue(f))
                Handled.Add(f)
                Messages.Add(text)
                Dim r As DialogResult? = Answer(text)
                If r Is Nothing Then r = FirstButton(CType(f.GetType().GetField("msgbox_buttons", Hidden).GetValue(f), MessageBoxButtons))
                f.DialogResult = r.Value
            Else
                For Each h As Func(Of Form, Boolean) In FormHandlers
                    If h(f) Then Handled.Add(f) : Exit For
                Next
            End If
        Next
    End Sub

    Private Shared Function FirstButton(ByVal buttons As MessageBoxButtons) As DialogResult
        Select Case buttons
            Case MessageBoxButtons.YesNo, MessageBoxButtons.YesNoCancel
                Return DialogResult.Yes
            Case MessageBoxButtons.AbortRetryIgnore
                Return DialogResult.Abort
            Case MessageBoxButtons.RetryCancel
                Return DialogResult.Retry
            Case Else
                Return DialogResult.OK
        End Select
    End Function

    ''' <summary>Pumps the message loop until done() holds or the time runs out (ms).</summary>
    Public Shared Function WaitFor(ByVal done As Func(Of Boolean), ByVal ms As Integer) As Boolean
        Dim sw As Stopwatch = Stopwatch.StartNew()
        Do Until done()
            If sw.ElapsedMilliseconds > ms Then Return False
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
        Return True
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Stop()
        Ticker.Dispose()
    End Sub
End Class
