' Stand-in for the Quasi97 host program's regress helper: least-squares fits.
Partial Public Class regress
    ''' <summary>
    ''' Quadratic least squares y = p0*x^2 + p1*x + p2 over the points x(1..n), y(1..n), with rsq the coefficient
    ''' of determination. Fewer than 3 points, or points that fix no parabola, give err 401 and leave the fit unset.
    ''' </summary>
    Public Shared Sub RegressionQ(ByVal x() As Double, ByVal y() As Double, ByVal n As Integer, ByRef p0 As Double, ByRef p1 As Double, ByRef p2 As Double, ByRef rsq As Double, ByRef err As Short)
        err = 0
        If n < 3 Then err = 401 : Return
        ' Normal equations of the sums S(x^k) and S(x^k*y).
        Dim s(4) As Double, t(2) As Double
        For i As Integer = 1 To n
            Dim xk As Double = 1
            For k As Integer = 0 To 4
                s(k) += xk
                If k <= 2 Then t(k) += xk * y(i)
                xk *= x(i)
            Next
        Next
        Dim m(,) As Double = {{s(4), s(3), s(2), t(2)}, {s(3), s(2), s(1), t(1)}, {s(2), s(1), s(0), t(0)}}
        For c As Integer = 0 To 2
            Dim p As Integer = c
            For r As Integer = c + 1 To 2
                If Math.Abs(m(r, c)) > Math.Abs(m(p, c)) Then p = r
            Next
            If Math.Abs(m(p, c)) < 1.0E-300 Then err = 401 : Return
            For k As Integer = 0 To 3
                Dim tmp As Double = m(c, k) : m(c, k) = m(p, k) : m(p, k) = tmp
            Next
            For r As Integer = 0 To 2
                If r <> c Then
                    Dim f As Double = m(r, c) / m(c, c)
                    For k As Integer = c To 3
                        m(r, k) -= f * m(c, k)
                    Next
                End If
            Next
        Next
        p0 = m(0, 3) / m(0, 0)
        p1 = m(1, 3) / m(1, 1)
        p2 = m(2, 3) / m(2, 2)
        Dim mean As Double = t(0) / n, ssTot As Double, ssRes As Double
        For i As Integer = 1 To n
            ssTot += (y(i) - mean) ^ 2
            ssRes += (y(i) - (p0 * x(i) ^ 2 + p1 * x(i) + p2)) ^ 2
        Next
        rsq = If(ssTot = 0, 1, 1 - ssRes / ssTot)
    End Sub
End Class
