Imports GraphClass

''' <summary>
''' Ожидаемые числа посчитаны вручную по малым выборкам.
''' </summary>
Public Class StatCalcTests
    ' Среднее 5, сумма 40; отклонения -3, -1, -1, -1, 0, 0, 2, 4: квадраты 32, кубы 42, четвертые
    ' степени 356.
    ReadOnly Data As Double() = {2, 4, 4, 4, 5, 5, 7, 9}

    <Fact>
    Public Sub Descriptive()
        Assert.Equal(5, StatCalc.SredArif(Data))
        Assert.Equal(40, StatCalc.Summa(Data))
        Assert.Equal(9, StatCalc.MaxArr(Data))
        Assert.Equal(2, StatCalc.MinArr(Data))
        ' Dispersy divides by n - 1 = 7, and the overload given the mean 5 must match. The third
        ' argument of Assert.Equal compares to 12 decimal places.
        Assert.Equal(32 / 7, StatCalc.Dispersy(Data), 12)
        Assert.Equal(32 / 7, StatCalc.Dispersy(Data, 5), 12)
        Assert.Equal(Math.Sqrt(32 / 7), StatCalc.SqtOtkl(Data), 12)
        ' Skewness is the sum of cubed deviations over n times the cubed standard deviation, with
        ' the variance taken over n - 1; excess is the fourth-power sum over n s^4, minus 3.
        Assert.Equal(42 / (8 * Math.Pow(32 / 7, 1.5)), StatCalc.Asimmetry(Data), 12)
        Assert.Equal(356 / (8 * Math.Pow(32 / 7, 2)) - 3, StatCalc.Ekscess(Data), 12)

        Dim m(,) As Double = {{1, 8}, {5, -2}, {3, 4}}
        ' With a column index, only that column is searched: column 1 is 8, -2, 4 and column 0 is
        ' 1, 5, 3. Without an index, the whole matrix is searched.
        Assert.Equal(8, StatCalc.MaxArr(m, 1))
        Assert.Equal(1, StatCalc.MinArr(m, 0))
        Assert.Equal(8, StatCalc.MaxArr(m))
        Assert.Equal(-2, StatCalc.MinArr(m))
        Dim jagged()() As Double = {New Double() {1}, New Double() {7, -3, 2}}
        Assert.Equal(7, StatCalc.MaxArr(jagged))
        Assert.Equal(-3, StatCalc.MinArr(jagged))
        Dim cube(,,) As Double = {{{1, 2}, {3, 4}}, {{-5, 6}, {7, 0}}}
        Assert.Equal(7, StatCalc.MaxArr(cube))
        Assert.Equal(-5, StatCalc.MinArr(cube))
    End Sub

    <Fact>
    Public Sub Grouping()
        Dim a As Double() = {1, 2, 3, 5, 6, 8, 9, 10, 10, 10}
        ' n = 10: 1 + 3.322 * log10(10) = 4.322, sqrt(10) = 3.16.
        Assert.Equal(9 / 4.322, StatCalc.sterdges(a), 12)
        Assert.Equal(9 / 4.322, StatCalc.sterdges(10, 1, 10), 12)
        ' The tests expect 4 intervals from 4.322 and 3 from 3.16.
        Assert.Equal(4, StatCalc.IntervalS(a))
        Assert.Equal(3, StatCalc.IntervalP(a))
        ' Три интервала по 3 от 1 до 10: {1, 2, 3}, {5, 6}, {8, 9, 10, 10, 10}.
        Dim r = StatCalc.CalcArrOnInterI(a, 3)
        ' Columns are count, sum, mean, relative frequency, cumulative frequency, lower bound and
        ' upper bound. Row 0 gives sum 1 + 2 + 3 = 6, mean 2, 3 of 10 = 0.3, interval 1..4.
        Assert.Equal({3.0, 6, 2, 0.3, 0.3, 1, 4}, Enumerable.Range(0, 7).Select(Function(c) r(0, c)))
        Assert.Equal({2.0, 11, 5.5, 0.2, 0.5, 4, 7}, Enumerable.Range(0, 7).Select(Function(c) r(1, c)))
        Assert.Equal({5.0, 47, 9.4, 0.5, 1, 7, 10}, Enumerable.Range(0, 7).Select(Function(c) r(2, c)))
        Dim r2 = StatCalc.CalcArrOnInter(a, 3)
        ' CalcArrOnInter keeps only the first five columns; Cast reads the 3 by 5 result row by
        ' row.
        Assert.Equal(Enumerable.Range(0, 15).Select(Function(i) r(i \ 5, i Mod 5)), r2.Cast(Of Double))
        ' Interval means are weighted by counts: (3 * 2 + 2 * 5.5 + 5 * 9.4) / 10 = 64 / 10.
        Assert.Equal(6.4, StatCalc.SredVz({3, 2, 5}, {2, 5.5, 9.4}), 12)
        Assert.Equal(6.4, StatCalc.SredVz(a, 10, 1, 3), 12)
        ' Пустой средний интервал (среднее NaN) не портит среднее взвешенное.
        Assert.Equal(5.5, StatCalc.SredVz({1, 2, 9, 10}, 10, 1, 3), 12)
        Assert.Equal(5.5, StatCalc.SredVz({2, 0, 2}, {1.5, Double.NaN, 9.5}), 12)
    End Sub

    <Fact>
    Public Sub IntervalsAreHalfOpenWithTheMaximumInTheLast()
        ' Границы 0, 2, 4, 6, 8, 10: значение на границе идет в верхний интервал, 10 - в последний,
        ' -1 и 11 вне заданных границ не попадают никуда.
        Dim r = StatCalc.CalcArrOnInter({-1, 0, 2, 4, 6, 8, 10, 11}, 10, 0, 5)
        Assert.Equal({1.0, 1, 1, 1, 2}, Enumerable.Range(0, 5).Select(Function(j) r(j, 0)))
        ' Column 4 of the last row is cumulative frequency: 6 counted values out of 8 given, since
        ' -1 and 11 are left out.
        Assert.Equal(6 / 8, r(4, 4), 12)
        ' 0.1 + (0.3 - 0.1) / 3 * 3 чуть больше 0.3, но максимум считается один раз.
        Dim b As Double() = {0.1, 0.2, 0.3}
        For Each r In {StatCalc.CalcArrOnInter(b, 0.3, 0.1, 3), StatCalc.CalcArrOnInter(b, 3), StatCalc.CalcArrOnInterI(b, 3)}
            Assert.Equal({1.0, 1, 1}, Enumerable.Range(0, 3).Select(Function(j) r(j, 0)))
        Next
    End Sub

    ''' <summary>
    ''' Compares a matrix row by row against a flat list of expected values.
    ''' </summary>
    Shared Sub Same(expected As Double(), actual As Double(,))
        Assert.Equal(expected.Length, actual.Length)
        For i = 0 To expected.Length - 1
            Assert.Equal(expected(i), actual(i \ 2, i Mod 2), 12)
        Next
    End Sub

    <Fact>
    Public Sub Relations()
        ' Столбцы a = 1, 2, 3 и b = 2, 1, 5: средние 2 и 8/3, ковариация 19/3 - 16/3 = 1,
        ' дисперсии (деление на n) 2/3 и 26/9.
        Dim t(,) As Double = {{1, 2}, {2, 1}, {3, 5}}
        Assert.Equal(1, StatCalc.cov({1, 2, 3}, {2, 1, 5}), 12)
        Same({2 / 3, 1, 1, 26 / 9}, StatCalc.covM(t))
        ' Correlation is covariance over the product of standard deviations, both dividing by n.
        Dim rab = 1 / Math.Sqrt(2 / 3 * 26 / 9)
        Same({1, rab, rab, 1}, StatCalc.corrM(t))
    End Sub

    <Fact>
    Public Sub DispersyDividesByNMinusOneCovarianceByN()
        Dim x As Double() = {1, 2, 3}
        ' The sum of squared deviations is 2: Dispersy gives 2 / 2, while cov and covM give 2 / 3.
        Assert.Equal(1, StatCalc.Dispersy(x), 12)
        Assert.Equal(2 / 3, StatCalc.cov(x, x), 12)
        Assert.Equal(2 / 3, StatCalc.covM(New Double(,) {{1}, {2}, {3}})(0, 0), 12)
    End Sub
End Class
