Friend Class clsSplineCorrection

    Private Const ErrModID As String = "modSpline: "
    Private Yt() As Double            ' tabela obrobczych drugich pochodnych wyliczona przy zapisywaniu tabeli XArMM, YArUm
    Private Xin() As Double           ' Tablica przechowujaca oryginalne wartosci argumentow ofsetu Y od polozenia X
    Private Yin() As Double           ' Tablica przechowujaca oryginalne wartosci poprawki od ofsetu Y w um


    Public Function TestSplineValue(ByRef Xmm As Double) As Double
        ' Funkcja wylicza wartosc korekcji Yum dla argumentu Xmm przerwy w stosunku do polozenia Y = 0
        Dim CorVal As Double
        Dim ArIndLow As Integer
        Dim ArIndHi As Integer
        Dim InterSpan As Double
        Dim PointDiff As Integer
        Dim FtLow As Double, FtHi As Double
        ArIndLow = 1
        ArIndHi = UBound(Xin)
        Do
            PointDiff = (ArIndHi - ArIndLow)
            If Xin(PointDiff) > Xmm Then
                ArIndHi = PointDiff
            Else
                ArIndLow = PointDiff
            End If
            PointDiff = (ArIndHi - ArIndLow)
        Loop While PointDiff > 1
        InterSpan = Xin(ArIndHi) - Xin(ArIndLow)
        ' FtLow and FtHi always sum to 1, so at either knot the value equals that knot's Yin.
        ' Example: knots at 2 and 4 mm, Xmm = 3 gives FtLow = FtHi = 0.5, and each cubic weight is
        ' 0.125 - 0.5 = -0.375, scaled by 2^2/6.
        FtLow = (Xin(ArIndHi) - Xmm) / InterSpan
        FtHi = (Xmm - Xin(ArIndLow)) / InterSpan
        CorVal = FtLow * Yin(ArIndLow) + FtHi * Yin(ArIndHi) + _
            ((FtLow ^ 3 - FtLow) * Yt(ArIndLow) + (FtHi ^ 3 - FtHi) * Yt(ArIndHi)) * InterSpan ^ 2 / 6
        TestSplineValue = CorVal
    End Function

    Public Function SetSpline(ByRef XArMM() As Double, ByRef YArUm() As Double) As Short
        ' Funkcja wylicza tablice drugich pochodnych YT() do interpolacji korekcji. 
        Dim P As Double, Qn As Double, Sig As Double, Un As Double
        Dim NPT As Integer
        Dim U() As Double       'tymczasowy wielomian do wyliczenia Yt()
        Dim I As Integer
        Dim K As Integer

        NPT = UBound(XArMM)
        ReDim Xin(NPT), Yin(NPT)
        ReDim U(NPT), Yt(NPT)
        ' Only indices 1..NPT are used, so element 0 of the input arrays is never copied.
        For I = 1 To NPT
            Xin(I) = XArMM(I)
            Yin(I) = YArUm(I)
        Next I
        ' Zero second derivative at the first point, together with Qn = Un = 0 at the last point,
        ' makes this a natural spline.
        Yt(1) = 0
        U(1) = 0
        For I = 2 To NPT - 1
            ' Sig is the share of the left interval in the two-interval span. Xin must be strictly
            ' increasing, or this and the slopes below divide by zero.
            Sig = (Xin(I) - Xin(I - 1)) / (Xin(I + 1) - Xin(I - 1))
            P = Sig * Yt(I - 1) + 2
            Yt(I) = (Sig - 1) / P
            U(I) = (Yin(I + 1) - Yin(I)) / (Xin(I + 1) - Xin(I)) - (Yin(I) - Yin(I - 1)) / (Xin(I) - Xin(I - 1))
            U(I) = (6 * U(I) / (Xin(I + 1) - Xin(I - 1)) - Sig * U(I - 1)) / P
        Next I
        Qn = 0
        Un = 0
        Yt(NPT) = ((Un - Qn * U(NPT - 1)) / (Qn * Yt(NPT - 1) + 1))
        For K = NPT - 1 To 0 Step -1
            Yt(K) = Yt(K) * Yt(K + 1) + U(K)
        Next K
        SetSpline = 0
    End Function

    Public Sub FindSplinePoints(ByRef xvals() As Double, ByRef yvals() As Double, _
        ByRef AvgFilter As Short, ByRef SplinePts(,) As Double)
        Try
            ' if AvgFilter > 0 then the yvals are averaged (filtered) before points are searched
            Dim nseg As Int16, i As Integer
            Dim ysum() As Double, avgcount As Int16
            Dim j As Integer
            Dim vslope As Double, yint As Double
            Dim maxdev() As Double, Np() As Short, ndev() As Short
            Dim nextpt As Integer, devmax As Integer
            Dim k As Integer, kint As Integer
            ' first - average the yvals
            ReDim ysum(UBound(xvals))
            ' Each point is averaged with up to AvgFilter neighbours on each side. Near the ends
            ' the window is cut short, e.g. AvgFilter = 1 at i = 1 gives (y1 + y2) / 2.
            If AvgFilter > 0 Then
                For i = 1 To UBound(ysum)
                    ysum(i) = yvals(i)
                    avgcount = 1
                    For j = 1 To AvgFilter
                        If i - j >= 1 Then
                            ysum(i) = ysum(i) + yvals(i - j)
                            avgcount = avgcount + 1
                        End If
                        If i + j <= UBound(yvals) Then
                            ysum(i) = ysum(i) + yvals(i + j)
                            avgcount = avgcount + 1
                        End If
                    Next j
                    ysum(i) = ysum(i) / avgcount
                Next i
            Else
                For i = 1 To UBound(yvals)
                    ysum(i) = yvals(i)
                Next i
            End If
            ' now handle the rest of the points
            ReDim Np(UBound(SplinePts)), maxdev(UBound(SplinePts)), ndev(UBound(SplinePts))
            ' Knot selection starts from the two end points. Each pass adds the point farthest
            ' from its segment's chord.
            Np(1) = 1 : Np(2) = UBound(ysum)
            ' nseg represents the number of segments (must be > Npts)
            nseg = 2
            ' Check all current segments for maximum value of deviation
            Do While nseg < UBound(SplinePts)
                For i = 1 To nseg - 1
                    ' calculate slope and y-int for current segment
                    vslope = (ysum(Np(i + 1)) - ysum(Np(i))) / (xvals(Np(i + 1)) - xvals(Np(i)))
                    yint = ysum(Np(i + 1)) - vslope * xvals(Np(i + 1))
                    maxdev(i) = 0
                    For j = Np(i) To Np(i + 1)
                        If Math.Abs(ysum(j) - (vslope * xvals(j) + yint)) > maxdev(i) Then
                            maxdev(i) = Math.Abs(ysum(j) - (vslope * xvals(j) + yint))
                            ndev(i) = j
                        End If
                    Next j
                Next i
                ' find segment with greatest deviation
                devmax = 1
                For i = 2 To nseg - 1
                    ' Strict comparison keeps the earlier segment on ties.
                    If maxdev(i) > maxdev(devmax) Then devmax = i
                Next i
                ' find first point greater than ndev(devmax)
                For nextpt = 1 To nseg
                    If ndev(devmax) < Np(nextpt) Then Exit For
                Next nextpt
                ' bump the elements of Np() by 1
                For kint = nseg + 1 To nextpt + 1 Step -1
                    Np(kint) = Np(kint - 1)
                Next kint
                Np(nextpt) = ndev(devmax)
                ' increment nseg
                nseg = nseg + 1
            Loop

            ' Output SplinePts() using points suggested by Np()
            For k = 1 To UBound(SplinePts)
                SplinePts(k, 1) = xvals(Np(k))
                SplinePts(k, 2) = ysum(Np(k))
            Next k
        Catch ex As Exception
            ' On error SplinePts may be left partly filled.
            modMain.ExceptionHandler("FindSplinePoints", ex, ErrModID)
        End Try

    End Sub


    Public Sub New()
        ' initialize SplineCorrection class

        Dim Xmm() As Double = {0, 1, 2, 3, 4, 5, 6}
        Dim Yum(6) As Double

        ' All-zero Yum gives all-zero second derivatives, so the correction is zero until
        ' SetSpline is called with measured data.
        SetSpline(Xmm, Yum)
    End Sub

End Class
