' Stand-in for the Quasi97 host program's regress helper: polynomial least squares.
Partial Public Class regress
    ''' <summary>
    ''' Least squares y = coef(0) + coef(1)*x + ... + coef(order)*x^order over the points x(0..n), y(0..n), with rsq the
    ''' coefficient of determination. Fewer than order + 1 points, or points that fix no such polynomial, give
    ''' err 401 and leave coef unset.
    ''' </summary>
    Public Shared Sub regressionpoly(ByVal x() As Double, ByVal y() As Double, ByVal n As Integer, ByRef coef() As Double, ByVal order As Integer, ByRef rsq As Double, ByRef err As Short)
        err = 0
        If n + 1 < order + 1 Then err = 401 : Return
        ' x is scaled to t = x / xs so the normal equations stay well conditioned; coef(k) = a(k) / xs^k.
        Dim xs As Double = 0
        For i As Integer = 0 To n
            xs = Math.Max(xs, Math.Abs(x(i)))
        Next
        If xs = 0 Then xs = 1
        Dim m As Integer = order + 1
        Dim a(m - 1, m) As Double
        For i As Integer = 0 To n
            Dim t As Double = x(i) / xs
            Dim pw(2 * order) As Double
            pw(0) = 1
            For k As Integer = 1 To 2 * order
                pw(k) = pw(k - 1) * t
            Next
            For r As Integer = 0 To order
                For c As Integer = 0 To order
                    a(r, c) += pw(r + c)
                Next
                a(r, m) += pw(r) * y(i)
            Next
        Next
        ' Gauss-Jordan elimination with partial pivoting.
        For c As Integer = 0 To order
            Dim p As Integer = c
            For r As Integer = c + 1 To order
                If Math.Abs(a(r, c)) > Math.Abs(a(p, c)) Then p = r
            Next
            If Math.Abs(a(p, c)) < 1.0E-300 Then err = 401 : Return
            For k As Integer = 0 To m
                Dim tmp As Double = a(c, k) : a(c, k) = a(p, k) : a(p, k) = tmp
            Next
            For r As Integer = 0 To order
                If r <> c Then
                    Dim f As Double = a(r, c) / a(c, c)
                    For k As Integer = c To m
                        a(r, k) -= f * a(c, k)
                    Next
                End If
            Next
        Next
        If coef Is Nothing OrElse coef.Length < m Then ReDim Preserve coef(order)
        For k As Integer = 0 To order
            coef(k) = a(k, m) / a(k, k) / xs ^ k
        Next
        Dim mean As Double, ssTot As Double, ssRes As Double
        For i As Integer = 0 To n
            mean += y(i) / (n + 1)
        Next
        For i As Integer = 0 To n
            Dim fit As Double = 0
            For k As Integer = order To 0 Step -1
                fit = fit * x(i) + coef(k)
            Next
            ssTot += (y(i) - mean) ^ 2
            ssRes += (y(i) - fit) ^ 2
        Next
        rsq = If(ssTot = 0, 1, 1 - ssRes / ssTot)
    End Sub
End Class
