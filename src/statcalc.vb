Public Class StatCalc
    ''' <summary>
    ''' Поиск среднего арифмитического 
    ''' </summary>
    ''' <param name="Arr1">исходный массив</param>
    Public Shared Function SredArif(ByVal Arr1() As Double) As Double
        Dim Summ As Double
        Dim i As Integer
        Summ = 0
        For i = 0 To Arr1.Length - 1
            Summ = Summ + Arr1(i)
        Next i
        ' An empty array gives 0 / 0, which is NaN rather than an exception.
        Return Summ / (Arr1.GetLength(0))
    End Function

    ''' <summary>
    ''' Сумма всех элементов массива
    ''' </summary>
    ''' <param name="Arr1">исходный массив</param>
    ''' <returns>сумма всех элементов массива</returns>
    ''' <remarks>Одномерный массив</remarks>
    Public Shared Function Summa(ByVal Arr1() As Double) As Double
        Dim S As Double
        Dim i As Integer
        S = 0
        For i = 0 To Arr1.Length - 1
            S = S + Arr1(i)
        Next i
        Return S
    End Function

    ''' <summary>
    ''' Максимальное значение в одномерном массиве
    ''' </summary>
    ''' <param name="Arr1">исходный одномерный массив</param>
    ''' <returns>максимальное значение в массиве</returns>
    ''' <remarks>Одномерный массив</remarks>
    Public Shared Function MaxArr(ByVal Arr1() As Double) As Double
        Dim i As Integer
        Dim max As Double
        ' Element 0 seeds the search, so an empty array throws IndexOutOfRangeException. A NaN at
        ' index 0 is returned, since every comparison with NaN is false, and a NaN elsewhere is
        ' skipped.
        max = Arr1(0)
        For i = 1 To Arr1.Length - 1
            If max < Arr1(i) Then max = Arr1(i)
        Next
        Return max
    End Function

    ''' <summary>
    ''' Минимальное значение в одномерном массиве
    ''' </summary>
    ''' <param name="Arr1">исходный одномерный массив</param>
    ''' <returns>минимальное значение в массиве</returns>
    ''' <remarks>Одномерный массив</remarks>
    Public Shared Function MinArr(ByVal Arr1() As Double) As Double
        Dim i As Integer
        Dim min As Double
        min = Arr1(0)
        For i = 1 To Arr1.GetLength(0) - 1
            If min > Arr1(i) Then min = Arr1(i)
        Next
        Return min
    End Function

    ''' <summary>
    ''' Максимальное значение в массиве 2-х мерном массиве по конкретной колонке
    ''' </summary>
    ''' <param name="Arr1">исходный 2-х мерный массив</param>
    ''' <param name="N">индекс колонки</param>
    ''' <returns>наибольшее число в массиве</returns>
    ''' <remarks>двухмерный массив</remarks>
    Public Shared Function MaxArr(ByVal Arr1(,) As Double, ByVal N As Integer) As Double
        Dim i As Integer
        Dim max As Double
        ' N must be a valid column index, and the array needs at least one row.
        max = Arr1(0, N)
        For i = 1 To Arr1.GetLength(0) - 1
            If max < Arr1(i, N) Then max = Arr1(i, N)
        Next
        Return max
    End Function

    ''' <summary>
    ''' Поиск минимального значения в 2-х мерном массиве по конкретному столбцу
    ''' </summary>
    ''' <param name="Arr1">исходный 2-х мерный массив</param>
    ''' <param name="N">индекс колонки</param>
    ''' <returns>наименьшее число в массиве</returns>
    ''' <remarks>двухмерный массив</remarks>
    Public Shared Function MinArr(ByVal Arr1(,) As Double, ByVal N As Integer) As Double
        Dim i As Integer
        Dim min As Double
        min = Arr1(0, N)
        For i = 1 To Arr1.GetLength(0) - 1
            If min > Arr1(i, N) Then min = Arr1(i, N)
        Next
        Return min
    End Function

    ''' <summary>
    ''' Поиск максимального значения в 2-х мерном массиве
    ''' </summary>
    ''' <param name="Arr1">исходный 2-х мерный массив</param>
    ''' <returns>наибольшее число в массиве</returns>
    Public Shared Function MaxArr(ByVal Arr1(,) As Double) As Double
        Dim i, J As Integer
        Dim max As Double
        max = Arr1(0, 0)
        For J = 0 To Arr1.GetLength(1) - 1
            For i = 0 To Arr1.GetLength(0) - 1
                If max < Arr1(i, J) Then max = Arr1(i, J)
            Next
        Next
        Return max
    End Function

    ''' <summary>
    ''' Поиск минимального значения в 2-х мерном массиве
    ''' </summary>
    ''' <param name="Arr1">исходный 2-х мерный массив</param>
    ''' <returns>наименьшее число в массиве</returns>
    Public Shared Function MinArr(ByVal Arr1(,) As Double) As Double
        Dim i, J As Integer
        Dim min As Double
        min = Arr1(0, 0)
        For J = 0 To Arr1.GetLength(1) - 1
            For i = 0 To Arr1.GetLength(0) - 1
                If min > Arr1(i, J) Then min = Arr1(i, J)
            Next
        Next
        Return min
    End Function

    ''' <summary>
    ''' Поиск макс.значения в 2-х мерном массиве
    ''' </summary>
    ''' <param name="Arr1">исходный 2-х мерный массив</param>
    ''' <returns>наибольшее число в массиве</returns>
    ''' <remarks>Двумерный массив массивов</remarks>
    Public Shared Function MaxArr(ByVal Arr1()() As Double) As Double
        Dim i, J As Integer
        Dim max As Double
        ' Rows may differ in length, but row 0 must not be empty because it seeds the search.
        max = Arr1(0)(0)
        For J = 0 To Arr1.GetLength(0) - 1
            For i = 0 To Arr1(J).GetLength(0) - 1
                If max < Arr1(J)(i) Then max = Arr1(J)(i)
            Next
        Next
        Return max
    End Function

    ''' <summary>
    ''' Нахождение минимального значения в 2-х мерном массиве
    ''' </summary>
    ''' <param name="Arr1">исходный 2-х мерный массив</param>
    ''' <returns>минимальное значение массива</returns>
    ''' <remarks>двумерные массивы массивов</remarks>
    Public Shared Function MinArr(ByVal Arr1()() As Double) As Double
        Dim i, J As Integer
        Dim min As Double
        min = Arr1(0)(0)
        For J = 0 To Arr1.GetLength(0) - 1
            For i = 0 To Arr1(J).GetLength(0) - 1
                If min > Arr1(J)(i) Then min = Arr1(J)(i)
            Next
        Next
        Return min
    End Function

    ''' <summary>
    ''' Нахождение максимального значения в 3-х массиве
    ''' </summary>
    ''' <param name="Arr1">исходный 3-х мерный массив</param>
    ''' <returns>наибольшее значение массива</returns>
    ''' <remarks>Трёхмерные массивы массивов</remarks>
    Public Shared Function MaxArr(ByVal Arr1(,,) As Double) As Double
        Dim i, J, k As Integer
        Dim max As Double
        ' Every dimension must have length of at least 1.
        max = Arr1(0, 0, 0)
        For k = 0 To Arr1.GetLength(2) - 1
            For J = 0 To Arr1.GetLength(1) - 1
                For i = 0 To Arr1.GetLength(0) - 1
                    If max < Arr1(i, J, k) Then max = Arr1(i, J, k)
                Next
            Next
        Next
        Return max
    End Function

    ''' <summary>
    ''' Нахождение наименьшего значения в 3-х мерном массиве
    ''' </summary>
    ''' <param name="Arr1">исходный 3-й мерный массив</param>
    ''' <returns>наимньшее число в массиве</returns>
    ''' <remarks>трёхмерные массивы массивов</remarks>
    Public Shared Function MinArr(ByVal Arr1(,,) As Double) As Double
        Dim i, J, k As Integer
        Dim min As Double
        min = Arr1(0, 0, 0)
        For k = 0 To Arr1.GetLength(2) - 1
            For J = 0 To Arr1.GetLength(1) - 1
                For i = 0 To Arr1.GetLength(0) - 1
                    If min > Arr1(i, J, k) Then min = Arr1(i, J, k)
                Next
            Next
        Next
        Return min
    End Function

    ''' <summary>
    ''' Вычисление ширины интервала по формуле Стреджесса
    ''' </summary>
    ''' <param name="Arr1">исходный одномерный массив</param>
    ''' <returns>шириина интервала</returns>
    Public Shared Function sterdges(ByVal Arr1() As Double) As Double
        Dim sterres As Double
        ' Sturges' rule: 1 + 3.322*log10(n) is close to 1 + log2(n). With n = 100 the divisor is
        ' 7.644 and is not rounded, so with range 76.44 the width is 10, while IntervalS gives 8
        ' intervals covering 80.
        sterres = (MaxArr(Arr1) - MinArr(Arr1)) / (1 + 3.322 * Math.Log10((Arr1.Length)))
        Return sterres
    End Function

    ''' <summary>
    ''' Вычисление ширины интервала по формуле Стреджесса
    ''' </summary>
    ''' <param name="max">максимальное значение</param>
    ''' <param name="min">минимальное значение</param>
    ''' <param name="Narray">длина массива</param>
    ''' <returns>ширина интервала</returns>
    Public Shared Function sterdges(ByVal max As Double, ByVal min As Double, ByVal Narray As Integer) As Double
        Dim sterres As Double
        ' Narray must be at least 1. With 1, log10 is 0 and the width equals the whole range.
        sterres = (max - min) / (1 + 3.322 * Math.Log10((Narray)))
        Return sterres
    End Function

    ''' <summary>
    ''' Вычисление количества интервалов по формуле Старджеса
    ''' </summary>
    ''' <param name="Arr1">исходный одномерный массив</param>
    ''' <returns>количество интервалов</returns>
    Public Shared Function IntervalS(ByVal Arr1() As Double) As Integer
        ' With n = 100 this is Round(7.644) = 8. An empty array gives log10(0) = negative
        ' infinity, which CInt cannot convert.
        IntervalS = CInt(Math.Round(1 + 3.322 * Math.Log10((Arr1.Length))))
    End Function

    ''' <summary>
    ''' Вычисление количества интервалов по формуле Пирсона
    ''' </summary>
    ''' <param name="Arr1">исходный одномерный массив</param>
    ''' <returns>количество интервалов</returns>
    Public Shared Function IntervalP(ByVal Arr1() As Double) As Integer
        ' Pearson's rule: with n = 50, Sqrt gives 7.07, which rounds to 7.
        IntervalP = CInt(Math.Round(Math.Sqrt(Arr1.Length)))
    End Function

    ''' <summary>
    ''' Вычисляются количество элементов интервала, среднее значение в каждом интервале, доля каждого интервала, накопленая 
    ''' </summary>
    ''' <param name="Arr1">исходный одномерный массив</param>
    ''' <param name="max">максимальное значение массива</param>
    ''' <param name="min">минимальное значение массива</param>
    ''' <param name="Ninter">количество интервалов</param>
    ''' <returns>двумерный массив, где каждая строка - отдельный интервал, каждая колонка имеет своё значение
    '''1-я колонка - количество значений, попавших в соотвествующий интервал
    '''2-я колонка - сумма значений, попавших в интервал
    '''3-я колонка - среднее арифмитическое значение попавших в интервал значений
    '''4-я колонка - доля значений, попавших в интервал
    '''5-я колонка - накопленные относительные частоты 
    '''</returns>
    Public Shared Function CalcArrOnInter(ByVal Arr1() As Double, ByVal max As Double, ByVal min As Double, ByVal Ninter As Integer) As Double(,)
        ' The caller supplies min and max, so values outside [min, max] fall in no interval.
        ' Counts then sum to less than the array length, and the last cumulative share stays below
        ' 1.
        Dim i, J, k, Narr As Integer
        Dim SredVz, Sum, Udel As Double
        Dim Inter As Double
        Inter = (max - min) / Ninter
        Narr = Arr1.Length
        ' Ninter must be at least 1. Zero gives an empty result, and the loop below does no work.
        Dim arres(Ninter - 1, 4) As Double
        For J = 0 To Ninter - 1
            k = 0
            Sum = 0
            For i = 0 To Arr1.Length - 1
                ' Each interval is half-open, [min + Inter*J, min + Inter*(J+1)), so a value on an
                ' inner boundary is counted only in the upper interval. With min 0, max 10 and
                ' Ninter 5, Inter is 2: 4 goes to interval 2, not interval 1.
                If Arr1(i) >= min + Inter * (J) And Arr1(i) < min + Inter * (J + 1) Then
                    k = k + 1
                    Sum = Sum + Arr1(i)
                    ' The half-open rule would leave max out of every interval, so the last interval
                    ' also takes values equal to max, once, even where rounding puts its end above
                    ' max. When max equals min, Inter is 0, every half-open interval is empty, and
                    ' all values land in the last row.
                ElseIf J = Ninter - 1 And Arr1(i) = max Then
                    k = k + 1
                    Sum = Sum + Arr1(i)
                End If
            Next i
            ' An interval with no values divides 0 by 0, so its mean column is NaN, while its
            ' count and share are 0.
            SredVz = Sum / k
            Udel = k / Narr
            arres(J, 0) = k
            arres(J, 1) = Sum
            arres(J, 2) = SredVz
            arres(J, 3) = Udel
            If J = 0 Then
                arres(J, 4) = Udel
            Else
                ' Column 4 is a running total of the shares. When every value lies in [min, max],
                ' the last row reaches 1, apart from floating-point rounding.
                arres(J, 4) = Udel + arres(J - 1, 4)
            End If
        Next J
        Return arres
    End Function

    ''' <summary>
    ''' Вычисляются количество элементов интервала, среднее значение в каждом интервале, доля каждого интервала, накопленая 
    ''' </summary>
    ''' <param name="Arr1">исходный одномерный массив</param>
    ''' <param name="Ninter">количество интервалов</param>
    ''' <returns>двумерный массив, где каждая строка - отдельный интервал, каждая колонка имеет своё значение
    '''1-я колонка - количество значений, попавших в соотвествующий интервал
    '''2-я колонка - сумма значений, попавших в интервал
    '''3-я колонка - среднее арифмитическое значение попавших в интервал значений
    '''4-я колонка - доля значений, попавших в интервал
    '''5-я колонка - накопленные относительные частоты 
    '''</returns>
    Public Shared Function CalcArrOnInter(ByVal Arr1() As Double, ByVal Ninter As Integer) As Double(,)
        Dim i, J, k, Narr As Integer
        ' Here min and max come from the array itself, so every value falls in some interval.
        Dim min As Double = MinArr(Arr1)
        Dim max As Double = MaxArr(Arr1)
        Dim SredVz, Sum, Udel As Double
        Dim Inter As Double
        Inter = (max - min) / Ninter
        Narr = Arr1.Length
        Dim arres(Ninter - 1, 4) As Double
        For J = 0 To Ninter - 1
            k = 0
            Sum = 0
            For i = 0 To Arr1.Length - 1
                If Arr1(i) >= min + Inter * (J) And Arr1(i) < min + Inter * (J + 1) Then
                    k = k + 1
                    Sum = Sum + Arr1(i)
                ElseIf J = Ninter - 1 And Arr1(i) = max Then
                    k = k + 1
                    Sum = Sum + Arr1(i)
                End If
            Next i
            SredVz = Sum / k
            Udel = k / Narr
            arres(J, 0) = k
            arres(J, 1) = Sum
            arres(J, 2) = SredVz
            arres(J, 3) = Udel
            If J = 0 Then
                arres(J, 4) = Udel
            Else
                arres(J, 4) = Udel + arres(J - 1, 4)
            End If
        Next J
        Return arres
    End Function
    ''' <summary>
    ''' Вычисляются количество элементов интервала, среднее значение в каждом интервале, доля каждого интервала, накопленая 
    ''' </summary>
    ''' <param name="Arr1">исходный одномерный массив</param>
    ''' <param name="Ninter">количество интервалов</param>
    ''' <returns>двумерный массив, где каждая строка - отдельный интервал, каждая колонка имеет своё значение
    '''1-я колонка - количество значений, попавших в соотвествующий интервал
    '''2-я колонка - сумма значений, попавших в интервал
    '''3-я колонка - среднее арифмитическое значение попавших в интервал значений
    '''4-я колонка - доля значений, попавших в интервал
    '''5-я колонка - накопленные относительные частоты 
    '''6-я колонка - начало интервала
    '''7-я колонка - конец интервала
    '''</returns>
    Public Shared Function CalcArrOnInterI(ByVal Arr1() As Double, ByVal Ninter As Integer) As Double(,)
        Dim i, J, k, Narr As Integer
        Dim min As Double = MinArr(Arr1)
        Dim max As Double = MaxArr(Arr1)
        Dim SredVz, Sum, Udel As Double
        Dim Inter As Double
        Inter = (max - min) / Ninter
        Narr = Arr1.Length
        Dim arres(Ninter - 1, 6) As Double
        For J = 0 To Ninter - 1
            k = 0
            Sum = 0
            For i = 0 To Arr1.Length - 1
                ' Columns 5 and 6 hold the same bounds used in the test below, so a row's limits
                ' match the values it counted.
                arres(J, 5) = min + Inter * (J)
                arres(J, 6) = min + Inter * (J + 1)
                If Arr1(i) >= min + Inter * (J) And Arr1(i) < min + Inter * (J + 1) Then
                    k = k + 1
                    Sum = Sum + Arr1(i)
                ElseIf J = Ninter - 1 And Arr1(i) = max Then
                    k = k + 1
                    Sum = Sum + Arr1(i)
                End If
            Next i
            SredVz = Sum / k
            Udel = k / Narr
            arres(J, 0) = k
            arres(J, 1) = Sum
            arres(J, 2) = SredVz
            arres(J, 3) = Udel
            If J = 0 Then
                arres(J, 4) = Udel
            Else
                arres(J, 4) = Udel + arres(J - 1, 4)
            End If
        Next J
        Return arres
    End Function
    ''' <summary>
    ''' Вычисление дисперсии
    ''' </summary>
    ''' <param name="Arr1">исходный одномерный массив</param>
    ''' <param name="srednee">среднее значение массива</param>
    ''' <returns>дисперсия</returns>
    Public Shared Function Dispersy(ByVal Arr1() As Double, ByVal srednee As Double) As Double
        ' The result is a variance only when srednee is the mean of Arr1; any other value adds its
        ' squared offset to every term.
        Dim disp, SumKvRazn As Double
        Dim i As Integer
        SumKvRazn = 0
        For i = 0 To Arr1.Length - 1
            SumKvRazn = SumKvRazn + Math.Pow((Arr1(i) - srednee), 2)
        Next i
        ' The divisor is n - 1, which makes this the sample variance. With one element it is 0
        ' times infinity, which is NaN. Values 1, 2, 3 with mean 2 give 2 / 2 = 1.
        disp = 1 / (Arr1.Length - 1) * SumKvRazn
        Return disp
    End Function

    ''' <summary>
    ''' Вычисление дисперсии
    ''' </summary>
    ''' <param name="Arr1">исходный одномерный массив</param>
    ''' <returns>дисперсия</returns>
    Public Shared Function Dispersy(ByVal Arr1() As Double) As Double
        Dim disp, SumKvRazn, Sred As Double
        Dim i As Integer
        SumKvRazn = 0
        Sred = SredArif(Arr1)
        For i = 0 To Arr1.Length - 1
            SumKvRazn = SumKvRazn + Math.Pow((Arr1(i) - Sred), 2)
        Next i
        disp = 1 / (Arr1.Length - 1) * SumKvRazn
        Return disp
    End Function

    ''' <summary>
    ''' Поиск среднего квадратичного отклонения
    ''' </summary>
    ''' <param name="Arr1">исходный одномерный массив</param>
    ''' <returns>среднее квадратичное отклонение</returns>
    Public Shared Function SqtOtkl(ByVal Arr1() As Double) As Double
        Return Math.Sqrt(Dispersy(Arr1))
    End Function

    ''' <summary>
    ''' Поиск среднего квадратичного отклонения
    ''' </summary>
    ''' <param name="Dispr">дисперчия</param>
    ''' <returns>среднее квадратичное отклонение</returns>
    Public Shared Function SqtOtkl(ByVal Dispr As Double) As Double
        Return Math.Sqrt(Dispr)
    End Function

    ''' <summary>
    ''' Поиск коэф. ассиметрии
    ''' </summary>
    ''' <param name="Arr1">исходный одномерный массив</param>
    ''' <param name="srednee">среднее значение</param>
    ''' <param name="SqrtOtkl">среднее квадратичное отклонение</param>
    Public Shared Function Asimmetry(ByVal Arr1() As Double, ByVal srednee As Double, ByVal SqrtOtkl As Double) As Double
        Dim Summ As Double
        Dim i As Integer
        Summ = 0
        For i = 0 To Arr1.Length - 1
            Summ = Summ + Math.Pow((Arr1(i) - srednee), 3)
        Next
        ' The third central moment is divided by n, while the caller's SqrtOtkl may be taken from
        ' the n - 1 variance. A constant array gives 0 / 0, which is NaN.
        Return Summ / (Arr1.Length * Math.Pow(SqrtOtkl, 3))
    End Function

    ''' <summary>
    ''' Поиск коэффициента ассиметрии
    ''' </summary>
    ''' <param name="Arr1">исходный одномерный массив</param>
    ''' <returns>коэф. ассиметрии</returns>
    Public Shared Function Asimmetry(ByVal Arr1() As Double) As Double
        Dim Summ, AverArif, SqtOt As Double
        Dim i As Integer
        Summ = 0
        AverArif = SredArif(Arr1)
        ' SqtOtkl uses the n - 1 variance from Dispersy, so this differs from the pure moment
        ' ratio for small n.
        SqtOt = SqtOtkl(Arr1)
        For i = 0 To Arr1.Length - 1
            Summ = Summ + Math.Pow((Arr1(i) - AverArif), 3)
        Next
        Return Summ / (Arr1.Length * Math.Pow(SqtOt, 3))
    End Function

    ''' <summary>
    ''' Поиск эксцесса
    ''' </summary>
    ''' <param name="Arr1">исходный одномерный массив</param>
    ''' <param name="srednee">беденное среднее значение одномерного массива</param>
    ''' <param name="SqrtOtkl">среднее квадратичное отклонение</param>
    Public Shared Function Ekscess(ByVal Arr1() As Double, ByVal srednee As Double, ByVal SqrtOtkl As Double) As Double
        Dim Summ As Double
        Dim i As Integer
        Summ = 0
        For i = 0 To Arr1.Length - 1
            Summ = Summ + Math.Pow((Arr1(i) - srednee), 4)
        Next
        ' Subtracting 3 makes a normal distribution score about 0 rather than 3. A zero standard
        ' deviation gives NaN.
        Return Summ / (Arr1.Length * Math.Pow(SqrtOtkl, 4)) - 3
    End Function

    ''' <summary>
    ''' Поиск эксцесса
    ''' </summary>
    ''' <param name="Arr1">исходный одномерный массив</param>
    ''' <returns>эксцесс</returns>
    Public Shared Function Ekscess(ByVal Arr1() As Double) As Double
        Dim Summ, AverArif, SqtOt As Double
        Dim i As Integer
        Summ = 0
        AverArif = SredArif(Arr1)
        SqtOt = SqtOtkl(Arr1)
        For i = 0 To Arr1.Length - 1
            Summ = Summ + Math.Pow((Arr1(i) - AverArif), 4)
        Next
        Return Summ / (Arr1.Length * Math.Pow(SqtOt, 4)) - 3
    End Function

    ''' <summary>
    ''' Вычисление среднего взвешенного
    ''' </summary>
    ''' <param name="ChastOnInter">массив частот</param>
    ''' <param name="SredOnInter">массив средних значений</param>
    ''' <returns>среднее взвешенное</returns>
    Public Shared Function SredVz(ByVal ChastOnInter() As Double, ByVal SredOnInter() As Double) As Double
        Dim SumVz, SumChast As Double
        Dim i As Integer
        SumVz = 0
        SumChast = 0
        For i = 0 To ChastOnInter.Length - 1
            If ChastOnInter(i) <> 0 Then SumVz = SumVz + ChastOnInter(i) * SredOnInter(i)
            SumChast = SumChast + ChastOnInter(i)
        Next
        ' Each mean is weighted by its frequency, so the result is the overall mean of the grouped
        ' values. An interval of frequency 0 is left out, as its mean may be NaN. All-zero
        ' frequencies give NaN.
        Return SumVz / SumChast
    End Function

    ''' <summary>
    ''' поиск среднего взвешенного
    ''' </summary>
    ''' <param name="Arr1">исходный одномерный массив</param>
    ''' <param name="max">макс. значение массива</param>
    ''' <param name="min">мин. значение массива</param>
    ''' <param name="Ninter">количество интервалов</param>
    ''' <returns>среднее взвешенное</returns>
    Public Shared Function SredVz(ByVal Arr1() As Double, ByVal max As Double, ByVal min As Double, ByVal Ninter As Integer) As Double
        Dim SumVz, SumChast As Double
        Dim i As Integer
        Dim arrres(,) As Double
        ' Column 2 holds interval means and column 0 holds counts. Their product restores each
        ' interval's sum; an empty interval, whose mean is NaN, is left out.
        arrres = CalcArrOnInter(Arr1, max, min, Ninter)
        SumVz = 0
        SumChast = 0
        For i = 0 To Ninter - 1
            If arrres(i, 0) <> 0 Then SumVz = SumVz + arrres(i, 2) * arrres(i, 0)
            SumChast = SumChast + arrres(i, 0)
        Next
        Return SumVz / SumChast
    End Function

    ''' <summary>
    ''' Вычисление ковариации
    ''' </summary>
    ''' <param name="Arr1">первый массив значений строки таблицы</param>
    ''' <param name="Arr2">второй массив значений строки таблицы</param>
    ''' <returns>ковариация</returns>
    ''' <remarks>полученный результат в последствии используется для 
    ''' создания матрицы ковариации</remarks>
    Public Shared Function cov(ByVal Arr1() As Double, ByVal Arr2() As Double) As Double

        Dim N, i As Integer
        Dim covariation As Double

        N = Arr1.Length

        covariation = 0

        For i = 0 To N - 1
            covariation = covariation + Arr1(i) * Arr2(i)

        Next

        ' This is the population covariance, E[XY] - E[X]E[Y], divided by n, not n - 1. Only the
        ' first Arr1.Length items of Arr2 are read, so Arr2 must be at least that long. X = 1,2,3
        ' and Y = 2,4,6 give 28/3 - 2*4 = 4/3.
        Return covariation / N - SredArif(Arr1) * SredArif(Arr2)

    End Function

    ''' <summary>
    ''' Формирование матрицы ковариации
    ''' </summary>
    ''' <param name="Arr1">входная 2-х мерный массив значений таблицы</param>
    ''' <returns>матрица ковариации</returns>
    Public Shared Function covM(ByVal Arr1(,) As Double) As Double(,)

        Dim i, J, K, N, M As Integer

        Dim res As Double(,)

        Dim sumA, sumB1, sumB2 As Double

        ' Rows are observations and columns are variables, so the result is M by M.
        N = Arr1.GetLength(0)

        M = Arr1.GetLength(1)

        ReDim res(M - 1, M - 1)

        For i = 0 To M - 1

            For J = 0 To M - 1

                sumA = 0

                sumB1 = 0

                sumB2 = 0

                For K = 0 To N - 1

                    sumA = sumA + Arr1(K, i) * Arr1(K, J)

                    sumB1 = sumB1 + Arr1(K, i)

                    sumB2 = sumB2 + Arr1(K, J)

                Next

                ' The matrix is symmetric, and its diagonal holds each column's variance divided
                ' by N, not N - 1 as in Dispersy.
                res(i, J) = sumA / N - sumB1 / N * (sumB2 / N)

            Next

        Next

        Return res

    End Function

    ''' <summary>
    ''' Формирование матрицы корреляции
    ''' </summary>
    ''' <param name="Arr1">входная 2-х мерный массив значений таблицы</param>
    ''' <returns>матрица корреляции</returns>
    Public Shared Function corrM(ByVal Arr1(,) As Double) As Double(,)

        Dim i, J, K, N, M As Integer

        Dim res As Double(,)

        Dim sumA, sumB1, sumB2, sumC1, sumC2 As Double

        N = Arr1.GetLength(0)

        M = Arr1.GetLength(1)

        ReDim res(M - 1, M - 1)

        For i = 0 To M - 1

            For J = 0 To M - 1

                sumA = 0

                sumB1 = 0

                sumB2 = 0

                sumC1 = 0

                sumC2 = 0

                For K = 0 To N - 1

                    sumA = sumA + Arr1(K, i) * Arr1(K, J)

                    sumB1 = sumB1 + Arr1(K, i)

                    sumB2 = sumB2 + Arr1(K, J)

                Next

                For K = 0 To N - 1

                    ' The column means must be complete before these deviations are taken, which
                    ' is why there is a second pass over the rows.
                    sumC1 = sumC1 + Math.Pow(Arr1(K, i) - sumB1 / N, 2)

                    sumC2 = sumC2 + Math.Pow(Arr1(K, J) - sumB2 / N, 2)

                Next

                sumC1 = sumC1 / N

                sumC2 = sumC2 / N

                ' Population covariance is divided by the product of population standard
                ' deviations, so the diagonal is 1. A constant column gives 0 / 0, which is NaN,
                ' in its row and column.
                res(i, J) = (sumA / N - sumB1 / N * (sumB2 / N)) / (Math.Sqrt(sumC1) * Math.Sqrt(sumC2))

            Next

        Next

        Return res

    End Function
End Class
