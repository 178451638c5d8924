' Stand-in for the curve-fit server behind the COM class "FitUtilityLib.Application": OptimizeModel fits the
' model its caller uses, model 7, y = p(1)*sin(p(2)*x + p(3)) + p(4)*x + p(5) (the sine-plus-linear stage tilt
' correction), by damped least squares (Levenberg-Marquardt) from the start values in p(1..5).
Namespace FitUtilityLib
    Public Class Application
        ''' <summary>Fits model 7 to the points x(i), y(i); p(1..5) in: start values, out: the fit. ErrorCode 1: other model.</summary>
        Public Sub OptimizeModel(ByVal Model As Integer, ByVal x() As Double, ByVal y() As Double, ByRef p() As Double, ByRef RSquared As Double, ByRef ErrorCode As Integer)
            ErrorCode = 0
            If Model <> 7 Then ErrorCode = 1 : Exit Sub
            Dim n As Integer = Math.Min(x.Length, y.Length)
            Dim q(4) As Double
            For k As Integer = 0 To 4
                q(k) = p(k + 1)
            Next
            Dim lambda As Double = 0.001
            Dim cost As Double = Residual(q, x, y, n)
            For iter As Integer = 1 To 500
                Dim a(4, 5) As Double
                For i As Integer = 0 To n - 1
                    Dim s As Double = Math.Sin(q(1) * x(i) + q(2)), c As Double = Math.Cos(q(1) * x(i) + q(2))
                    Dim j() As Double = {s, q(0) * x(i) * c, q(0) * c, x(i), 1}
                    Dim r As Double = y(i) - (q(0) * s + q(3) * x(i) + q(4))
                    For u As Integer = 0 To 4
                        For v As Integer = 0 To 4
                            a(u, v) += j(u) * j(v)
                        Next
                        a(u, 5) += j(u) * r
                    Next
                Next
                For u As Integer = 0 To 4
                    a(u, u) = a(u, u) * (1 + lambda) + 1.0E-12
                Next
                Dim d() As Double = Solve(a)
                Dim trial(4) As Double
                For k As Integer = 0 To 4
                    trial(k) = q(k) + d(k)
                Next
                Dim tc As Double = Residual(trial, x, y, n)
                If tc < cost Then
                    Dim gain As Double = cost - tc
                    q = trial
                    cost = tc
                    lambda = Math.Max(lambda / 10, 1.0E-12)
                    If gain <= 1.0E-14 * (1 + cost) Then Exit For
                Else
                    lambda *= 10
                    If lambda > 1.0E+12 Then Exit For
                End If
            Next
            For k As Integer = 0 To 4
                p(k + 1) = q(k)
            Next
            Dim mean As Double = 0, ssTot As Double = 0
            For i As Integer = 0 To n - 1
                mean += y(i) / n
            Next
            For i As Integer = 0 To n - 1
                ssTot += (y(i) - mean) ^ 2
            Next
            RSquared = If(ssTot = 0, 1, 1 - cost / ssTot)
        End Sub

        Private Shared Function Residual(ByVal q() As Double, ByVal x() As Double, ByVal y() As Double, ByVal n As Integer) As Double
            Dim sum As Double = 0
            For i As Integer = 0 To n - 1
                sum += (y(i) - (q(0) * Math.Sin(q(1) * x(i) + q(2)) + q(3) * x(i) + q(4))) ^ 2
            Next
            Return sum
        End Function

        ''' <summary>Gauss-Jordan elimination with partial pivoting of the 5 x 6 augmented matrix.</summary>
        Private Shared Function Solve(ByVal a(,) As Double) As Double()
            For c As Integer = 0 To 4
                Dim pr As Integer = c
                For r As Integer = c + 1 To 4
                    If Math.Abs(a(r, c)) > Math.Abs(a(pr, c)) Then pr = r
                Next
                For k As Integer = 0 To 5
                    Dim t As Double = a(c, k) : a(c, k) = a(pr, k) : a(pr, k) = t
                Next
                For r As Integer = 0 To 4
                    If r <> c AndAlso a(c, c) <> 0 Then
                        Dim f As Double = a(r, c) / a(c, c)
                        For k As Integer = c To 5
                            a(r, k) -= f * a(c, k)
                        Next
                    End If
                Next
            Next
            Dim d(4) As Double
            For k As Integer = 0 To 4
                d(k) = If(a(k, k) = 0, 0, a(k, 5) / a(k, k))
            Next
            Return d
        End Function
    End Class
End Namespace
