''' <summary>
''' The public calls of StatCalc: descriptive statistics, grouping into intervals, covariance
''' and correlation.
''' </summary>
Module StatCalcTests
    Public Sub DescriptiveStatistics()
        Dim a = {2.0, 4.0, 4.0, 4.0, 5.0, 5.0, 7.0, 9.0}
        Check.Equal(5.0, StatCalc.SredArif(a), "mean")
        Check.Equal(40.0, StatCalc.Summa(a), "sum")
        Check.Equal(9.0, StatCalc.MaxArr(a), "max")
        Check.Equal(2.0, StatCalc.MinArr(a), "min")
        ' The squared deviations sum to 32, and the variance divides by n - 1.
        Check.Near(32 / 7, StatCalc.Dispersy(a), 0.000000001, "variance")
        Check.Near(32 / 7, StatCalc.Dispersy(a, 5), 0.000000001, "variance about a given mean")
        Check.Near(Math.Sqrt(32 / 7), StatCalc.StandardDeviation(a), 0.000000001, "deviation")
        ' Cubed deviations sum to 42 and fourth powers to 356, both divided by n.
        Dim s = Math.Sqrt(32 / 7)
        Check.Near(42 / (8 * s ^ 3), StatCalc.Asimmetry(a), 0.000000001, "skewness")
        Check.Near(356 / (8 * s ^ 4) - 3, StatCalc.Ekscess(a), 0.000000001, "excess")
        Check.Near(0, StatCalc.Asimmetry({1.0, 2.0, 3.0}), 0.000000001, "symmetric skewness")
        ' Sturges: 1 + 3.322·log10(8) = 4.0 bins, the range 7 split over them.
        Check.Equal(4, StatCalc.IntervalS(a), "Sturges count")
        Check.Near(7 / (1 + 3.322 * Math.Log10(8)), StatCalc.sterdges(a), 0.000000001, "Sturges width")
        Check.Equal(3, StatCalc.IntervalP(a), "square-root count")
    End Sub

    Public Sub GroupingIntoIntervals()
        ' Three intervals of width 3 from 1: [1, 4) holds 1 and 2, [4, 7) is empty, and the
        ' maximum 10 lands in the last one.
        Dim a = {1.0, 2.0, 10.0}
        Dim g = StatCalc.CalcArrOnInter(a, 10, 1, 3)
        Check.Equal("2 0 1", g(0, 0) & " " & g(1, 0) & " " & g(2, 0), "counts")
        Check.Equal("3 0 10", g(0, 1) & " " & g(1, 1) & " " & g(2, 1), "sums")
        Check.Equal(1.5, g(0, 2), "mean of the first interval")
        Check.Near(1, g(2, 4), 0.000000001, "cumulative frequency")
        Check.IsTrue(Double.IsNaN(g(1, 2)), "mean of the empty interval")
        Dim i = StatCalc.CalcArrOnInterI(a, 3)
        Check.Equal("1 4 7 10", i(0, 5) & " " & i(1, 5) & " " & i(2, 5) & " " & i(2, 6), "edges")
        Check.Equal(1.0, StatCalc.CalcArrOnInter(a, 3)(2, 0), "maximum in the last interval")
        ' From 0.1 to 0.3 in thirds the last upper edge rounds to 0.30000000000000004, above the
        ' maximum, which still counts once.
        Dim r = {0.1, 0.2, 0.3}
        For Each h In {StatCalc.CalcArrOnInter(r, 0.3, 0.1, 3), StatCalc.CalcArrOnInter(r, 3), StatCalc.CalcArrOnInterI(r, 3)}
            Check.Equal("1 1 1", h(0, 0) & " " & h(1, 0) & " " & h(2, 0), "counts with a rounded last edge")
        Next
        Check.Near(13 / 3, StatCalc.WeightedMean(a, 10, 1, 3), 0.000000001, "weighted mean with an empty interval")
        Check.Near(13 / 3, StatCalc.WeightedMean({2.0, 1.0}, {1.5, 10.0}), 0.000000001, "weighted mean of counts and means")
    End Sub

    Public Sub CovarianceAndCorrelation()
        Dim x = {1.0, 2.0, 3.0}
        Check.Near(4 / 3, StatCalc.Covariance(x, {2.0, 4.0, 6.0}), 0.000000001, "covariance")
        Dim m(2, 1) As Double
        For r = 0 To 2
            m(r, 0) = x(r)
            m(r, 1) = -2 * x(r)
        Next
        Dim c = StatCalc.CovarianceMatrix(m)
        Check.Near(2 / 3, c(0, 0), 0.000000001, "population variance on the diagonal")
        Check.Near(-4 / 3, c(0, 1), 0.000000001, "covariance of the columns")
        Check.Near(c(0, 1), c(1, 0), 0.000000001, "symmetry")
        Dim k = StatCalc.corrM(m)
        Check.Near(1, k(0, 0), 0.000000001, "correlation with itself")
        Check.Near(-1, k(0, 1), 0.000000001, "correlation of opposite columns")
    End Sub
End Module
