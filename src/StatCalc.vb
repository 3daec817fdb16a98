''' <summary>
''' Computes descriptive statistics over Double arrays: mean, sum, extremes, bin width and bin
''' count, frequency tables, variance, standard deviation, skewness, kurtosis, weighted means,
''' covariance and correlation. Every member is Shared and keeps no state. The short overloads work
''' out the mean, deviation, min or max themselves through SredArif, StandardDeviation, MinArr and
''' MaxArr. The longer overloads take those values from the caller. WeightedMean reads its input
''' from the explicit-range CalcArrOnInter, and IntervalS or IntervalP can supply the Ninter
''' argument.
''' </summary>
Public Class StatCalc
    ''' <summary>
    ''' Arithmetic mean: the sum divided by the count. An empty array gives 0/0, which is NaN for
    ''' Double rather than an exception.
    ''' </summary>
    Public Shared Function SredArif(ByVal Arr1() As Double) As Double
        Dim summa As Double = 0
        For i As Integer = 0 To Arr1.Length - 1
            summa += Arr1(i)
        Next
        Return summa / Arr1.GetLength(0)
    End Function

    Public Shared Function Summa(ByVal Arr1() As Double) As Double
        Dim total As Double = 0
        For i As Integer = 0 To Arr1.Length - 1
            total += Arr1(i)
        Next
        Return total
    End Function

    ''' <summary>
    ''' Seeds the running maximum with element 0, so an empty array throws IndexOutOfRangeException.
    ''' A NaN element never passes the &lt; test and is skipped unless it sits at index 0.
    ''' </summary>
    Public Shared Function MaxArr(ByVal Arr1() As Double) As Double
        Dim max As Double = Arr1(0)
        For i As Integer = 1 To Arr1.Length - 1
            If max < Arr1(i) Then
                max = Arr1(i)
            End If
        Next
        MaxArr = max
    End Function

    ''' <summary>
    ''' Mirror of MaxArr with the comparison reversed, with the same empty-array and NaN behaviour.
    ''' </summary>
    Public Shared Function MinArr(ByVal Arr1() As Double) As Double
        Dim min As Double = Arr1(0)
        For i As Integer = 1 To Arr1.Length - 1
            If min > Arr1(i) Then
                min = Arr1(i)
            End If
        Next
        MinArr = min
    End Function

    ''' <summary>
    ''' Class width is the range divided by 1 + 3.322·log10(n). For 100 values spanning 0 to 76.44,
    ''' the divisor is 1 + 3.322·2 = 7.644, so the width is 10.
    ''' </summary>
    Public Shared Function sterdges(ByVal Arr1() As Double) As Double
        Return (MaxArr(Arr1) - MinArr(Arr1)) / (1 + 3.322 * Math.Log10(Arr1.Length))
    End Function
    ''' <summary>
    ''' Same formula with the range and count passed in, which spares a caller that already holds
    ''' max and min two more passes over the data.
    ''' </summary>
    Public Shared Function sterdges(ByVal max As Double, ByVal min As Double, ByVal Narray As Integer) As Double
        sterdges = (max - min) / (1 + 3.322 * Math.Log10(Narray))
    End Function

    ''' <summary>
    ''' Bin count from the same log formula, rounded. Math.Round defaults to round-half-to-even, and
    ''' for n = 100 the value 7.644 becomes 8.
    ''' </summary>
    Public Shared Function IntervalS(ByVal Arr1() As Double) As Integer
        Return CInt(Math.Round(1 + 3.322 * Math.Log10(Arr1.Length)))
    End Function

    ''' <summary>
    ''' Square-root bin count: n = 50 gives 7.07, which rounds to 7.
    ''' </summary>
    Public Shared Function IntervalP(ByVal Arr1() As Double) As Integer
        Return CInt(Math.Round(Math.Sqrt(Arr1.Length)))
    End Function

    ''' <summary>
    ''' Builds a table of Ninter equal bins between the given min and max. Bin j covers [min + h·j,
    ''' min + h·(j+1)) with h = (max − min)/Ninter, and values below min or above max land in no
    ''' bin. Columns: 0 count, 1 sum, 2 mean, 3 relative frequency (count over all values, dropped
    ''' ones included), 4 cumulative relative frequency.
    ''' </summary>
    Public Shared Function CalcArrOnInter(ByVal Arr1() As Double, _
                                          ByVal max As Double, _
                                          ByVal min As Double, _
                                          ByVal Ninter As Integer) As Double(,)
        ' With min 0, max 10 and Ninter 5, h is 2, bin 2 covers [4, 6), and the value 10 lands in
        ' bin 4 only through the ElseIf.
        Dim ShagInt As Double = (max - min) / Ninter
        Dim Narr As Integer = Arr1.Length
        Dim res(Ninter - 1, 4) As Double
        For j As Integer = 0 To Ninter - 1
            Dim n As Integer = 0
            Dim summa As Double = 0
            For i As Integer = 0 To Arr1.Length - 1
                If Arr1(i) >= min + ShagInt * j And Arr1(i) < min + ShagInt * (j + 1) Then
                    n += 1
                    summa += Arr1(i)
                ElseIf j = Ninter - 1 And Arr1(i) = max Then
                    ' The maximum equals the upper edge of the last bin and would fail the half-open
                    ' test, so it is added to the last bin here, unless rounding already put it there.
                    n += 1
                    summa += Arr1(i)
                End If
            Next
            ' An empty bin gives 0/0, so its mean is NaN while its count and sum stay 0.
            Dim sredArif As Double = summa / n
            Dim RelFreq As Double = n / Narr
            res(j, 0) = n
            res(j, 1) = summa
            res(j, 2) = sredArif
            res(j, 3) = RelFreq
            ' Column 4 adds the previous row's total, so the last row reaches 1 when every value
            ' fell in some bin.
            If j = 0 Then
                res(j, 4) = RelFreq
            Else
                res(j, 4) = RelFreq + res(j - 1, 4)
            End If
        Next
        Return res
    End Function

    ''' <summary>
    ''' Same table as the overload above, but min and max come from the data, so every value falls
    ''' in a bin. If all values are equal, h is 0, the half-open test never holds, and every value
    ''' goes to the last bin.
    ''' </summary>
    Public Shared Function CalcArrOnInter(ByVal Arr1() As Double, _
                                          ByVal Ninter As Integer) As Double(,)
        Dim min As Double = MinArr(Arr1)
        Dim max As Double = MaxArr(Arr1)
        Dim ShagInt As Double = (max - min) / Ninter
        Dim Narr As Integer = Arr1.Length
        Dim res(Ninter - 1, 4) As Double

        For j As Integer = 0 To Ninter - 1
            Dim n As Integer = 0
            Dim summa As Double = 0

            For i As Integer = 0 To Arr1.Length - 1
                If Arr1(i) >= min + ShagInt * j And Arr1(i) < min + ShagInt * (j + 1) Then
                    n += 1
                    summa += Arr1(i)
                ElseIf j = Ninter - 1 And Arr1(i) = max Then
                    n += 1
                    summa += Arr1(i)
                End If
            Next
            Dim sredArif As Double = summa / n
            Dim RelFreq As Double = n / Narr
            res(j, 0) = n
            res(j, 1) = summa
            res(j, 2) = sredArif
            res(j, 3) = RelFreq
            If j = 0 Then
                res(j, 4) = RelFreq
            Else
                res(j, 4) = RelFreq + res(j - 1, 4)
            End If
        Next
        Return res
    End Function

    ''' <summary>
    ''' Same table as the two-argument CalcArrOnInter, plus columns 5 and 6 holding each bin's lower
    ''' and upper edge.
    ''' </summary>
    Public Shared Function CalcArrOnInterI(ByVal Arr1() As Double, _
                                              ByVal Ninter As Integer) As Double(,)
        Dim min As Double = MinArr(Arr1)
        Dim max As Double = MaxArr(Arr1)
        Dim ShagInt As Double = (max - min) / Ninter
        Dim Narr As Integer = Arr1.Length
        Dim res(Ninter - 1, 6) As Double
        For j As Integer = 0 To Ninter - 1
            Dim n As Integer = 0
            Dim summa As Double = 0
            For i As Integer = 0 To Arr1.Length - 1
                ' The edges depend only on j, so every pass of the inner loop rewrites them with
                ' the same values.
                res(j, 5) = min + ShagInt * j
                res(j, 6) = min + ShagInt * (j + 1)
                If Arr1(i) >= min + ShagInt * j And Arr1(i) < min + ShagInt * (j + 1) Then
                    n += 1
                    summa += Arr1(i)
                ElseIf j = Ninter - 1 And Arr1(i) = max Then
                    n += 1
                    summa += Arr1(i)
                End If
            Next
            Dim sredArif As Double = summa / n
            Dim RelFreq As Double = n / Narr
            res(j, 0) = n
            res(j, 1) = summa
            res(j, 2) = sredArif
            res(j, 3) = RelFreq
            If j = 0 Then
                res(j, 4) = RelFreq
            Else
                res(j, 4) = RelFreq + res(j - 1, 4)
            End If
        Next
        Return res
    End Function

    ''' <summary>
    ''' Sample variance with the n − 1 divisor, taken around a mean the caller supplies. VB's /
    ''' always yields Double, so 1/(n − 1) does not truncate. A single value gives Infinity·0, which
    ''' is NaN.
    ''' </summary>
    Public Shared Function Dispersy(ByVal Arr1() As Double, ByVal srednee As Double) As Double
        Dim res As Double = 0
        For i As Integer = 0 To Arr1.Length - 1
            res += (Arr1(i) - srednee) ^ 2
        Next
        Return 1 / (Arr1.Length - 1) * res
    End Function

    ''' <summary>
    ''' Same calculation, but the mean is computed first, so the array is read twice.
    ''' </summary>
    Public Shared Function Dispersy(ByVal Arr1() As Double) As Double
        Dim res As Double = 0
        Dim srednee As Double = SredArif(Arr1)
        For i As Integer = 0 To Arr1.Length - 1
            res += (Arr1(i) - srednee) ^ 2
        Next
        Return 1 / (Arr1.Length - 1) * res
    End Function

    ''' <summary>
    ''' Square root of the n − 1 sample variance.
    ''' </summary>
    Public Shared Function StandardDeviation(ByVal Arr1() As Double) As Double
        Return Math.Sqrt(Dispersy(Arr1))
    End Function
    Public Shared Function StandardDeviation(ByVal Dispr As Double) As Double
        Return Math.Sqrt(Dispr)
    End Function

    ''' <summary>
    ''' Skewness: the summed cubed deviations divided by n·s³. The one-argument overload passes the
    ''' n − 1 deviation as s, so the numerator averages over n while s uses n − 1.
    ''' </summary>
    Public Shared Function Asimmetry(ByVal Arr1() As Double, ByVal srednee As Double, ByVal SqrtOtkl As Double) As Double
        Dim res As Double = 0
        For i As Integer = 0 To Arr1.Length - 1
            res += (Arr1(i) - srednee) ^ 3
        Next
        Return res / (Arr1.Length * SqrtOtkl ^ 3)
    End Function
    Public Shared Function Asimmetry(ByVal Arr1() As Double) As Double
        Dim res As Double = 0
        Dim srednee As Double = SredArif(Arr1)
        Dim SqrtOtkl As Double = StandardDeviation(Arr1)
        For i As Integer = 0 To Arr1.Length - 1
            res += (Arr1(i) - srednee) ^ 3
        Next
        Return res / (Arr1.Length * SqrtOtkl ^ 3)
    End Function

    ''' <summary>
    ''' Excess kurtosis: the fourth-moment ratio minus 3, so a normal sample gives roughly 0. A
    ''' constant array makes s zero, and 0/0 makes the result NaN.
    ''' </summary>
    Public Shared Function Ekscess(ByVal Arr1() As Double, ByVal srednee As Double, ByVal SqrtOtkl As Double) As Double
        Dim res As Double = 0
        For i As Integer = 0 To Arr1.Length - 1
            res += (Arr1(i) - srednee) ^ 4
        Next
        Return res / (Arr1.Length * SqrtOtkl ^ 4) - 3
    End Function
    Public Shared Function Ekscess(ByVal Arr1() As Double) As Double
        Dim res As Double = 0
        Dim srednee As Double = SredArif(Arr1)
        Dim SqrtOtkl As Double = StandardDeviation(Arr1)
        For i As Integer = 0 To Arr1.Length - 1
            res += (Arr1(i) - srednee) ^ 4
        Next
        Return res / (Arr1.Length * SqrtOtkl ^ 4) - 3
    End Function

    ''' <summary>
    ''' Weighted mean Σ wᵢ·xᵢ / Σ wᵢ over parallel arrays. SredOnInter must be at least as long as
    ''' ChastOnInter, and a zero total weight gives NaN. For example, counts 2 and 3 with means 4
    ''' and 9 give (8 + 27)/5 = 7.
    ''' </summary>
    Public Shared Function WeightedMean(ByVal ChastOnInter As Double(), _
                                  ByVal SredOnInter As Double()) As Double
        Dim res As Double = 0
        Dim summa As Double = 0

        For i As Integer = 0 To ChastOnInter.Length - 1
            res += ChastOnInter(i) * SredOnInter(i)
            summa += ChastOnInter(i)
        Next
        Return res / summa
    End Function
    ''' <summary>
    ''' Bins the data with the explicit-range CalcArrOnInter, then divides the total of the bin sums
    ''' by the total count. The result equals the plain mean of the values inside [min, max].
    ''' </summary>
    Public Shared Function WeightedMean(ByVal Arr1() As Double, _
                                  ByVal max As Double, _
                                  ByVal min As Double, _
                                  ByVal Ninter As Integer) As Double
        Dim ArrInter As Double(,) = CalcArrOnInter(Arr1, max, min, Ninter)
        Dim res As Double = 0
        Dim summa As Double = 0

        For i As Integer = 0 To Ninter - 1
            ' Column 1 holds the bin's sum (its mean times its count), so an empty bin adds 0.
            res += ArrInter(i, 1)
            summa += ArrInter(i, 0)
        Next
        Return res / summa
    End Function

    ''' <summary>
    ''' Population covariance, found as the mean of products minus the product of means, dividing by
    ''' N. N comes from Arr1, so Arr2 needs at least that many elements and any extra are ignored.
    ''' Example: x = 1,2,3 and y = 2,4,6 give 28/3 − 2·4 ≈ 1.333.
    ''' </summary>
    Public Shared Function Covariance(ByVal Arr1() As Double, _
                               ByVal Arr2() As Double) As Double
        Dim N As Integer = Arr1.Length
        Dim res As Double = 0
        For i As Integer = 0 To N - 1
            res += Arr1(i) * Arr2(i)
        Next
        Return res / N - SredArif(Arr1) * SredArif(Arr2)
    End Function

    ''' <summary>
    ''' Rows are observations and columns are variables. res(j, i) is the population covariance of
    ''' columns j and i, so the matrix is symmetric with population variances on the diagonal. Each
    ''' pair, mirrored ones included, is computed from scratch.
    ''' </summary>
    Public Shared Function CovarianceMatrix(ByVal Arr1(,) As Double) As Double(,)
        Dim N As Integer = Arr1.GetLength(0)
        Dim K As Integer = Arr1.GetLength(1)
        Dim res(K - 1, K - 1) As Double
        For j As Integer = 0 To K - 1
            For i As Integer = 0 To K - 1
                Dim r1 As Double = 0
                Dim r2a As Double = 0
                Dim r2b As Double = 0
                For jj As Integer = 0 To N - 1
                    r1 = r1 + Arr1(jj, j) * Arr1(jj, i)
                    r2a = r2a + Arr1(jj, j)
                    r2b = r2b + Arr1(jj, i)
                Next
                ' Same formula as Covariance: E[ab] − E[a]·E[b].
                res(j, i) = r1 / N - r2a / N * (r2b / N)
            Next
        Next
        Return res
    End Function

    ''' <summary>
    ''' Pearson correlation matrix over the columns, using population variances in the denominator.
    ''' The N divisors cancel, and the diagonal is 1 up to rounding. A constant column has a zero
    ''' denominator, giving NaN or an infinity in its row and column.
    ''' </summary>
    Public Shared Function corrM(ByVal Arr1(,) As Double) As Double(,)
        Dim N As Integer = Arr1.GetLength(0)
        Dim K As Integer = Arr1.GetLength(1)
        Dim res(K - 1, K - 1) As Double
        For j As Integer = 0 To K - 1
            For i As Integer = 0 To K - 1
                Dim r1 As Double = 0
                Dim r2a As Double = 0
                Dim r2b As Double = 0
                Dim ra As Double = 0
                Dim sigmaa As Double = 0
                Dim rb As Double = 0
                Dim sigmab As Double = 0
                For jj As Integer = 0 To N - 1
                    r1 = r1 + Arr1(jj, j) * Arr1(jj, i)
                    r2a = r2a + Arr1(jj, j)
                    r2b = r2b + Arr1(jj, i)
                Next

                ' A second pass is needed because the spread is measured about the means, which
                ' are only known once the first pass ends.
                For jj As Integer = 0 To N - 1
                    ra = ra + (Arr1(jj, j) - (r2a / N)) ^ 2
                    rb = rb + (Arr1(jj, i) - (r2b / N)) ^ 2
                Next
                sigmaa = ra / N
                sigmab = rb / N

                res(j, i) = (r1 / N - r2a / N * (r2b / N)) / (Math.Sqrt(sigmaa) * Math.Sqrt(sigmab))
            Next
        Next
        Return res
    End Function
End Class
