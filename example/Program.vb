Imports GraphClass
Imports GraphClass.diagram

Module Program
    ' Одно окно с тремя графиками; меню по правой кнопке и окна настроек дает сама библиотека.
    Sub Main()
        Dim frm As New Form With {.Text = "GraphClass", .ClientSize = New Size(900, 320)}
        Dim pb1 As New PictureBox With {.Bounds = New Rectangle(0, 0, 300, 320)}
        Dim pb2 As New PictureBox With {.Bounds = New Rectangle(300, 0, 300, 320)}
        Dim pb3 As New PictureBox With {.Bounds = New Rectangle(600, 0, 300, 320)}
        frm.Controls.AddRange({pb1, pb2, pb3})

        ' Частоты по интервалам: X - начало интервала, Y - количество значений.
        Dim sample() As Double = {2.1, 3.4, 3.9, 4.2, 4.8, 5.1, 5.5, 6.0, 6.3, 7.7, 8.2, 9.6}
        ' Each of the 4 result rows describes one interval, with its lower bound in column 5 and
        ' its count in column 0, so the loop must run over exactly as many rows as intervals
        ' requested.
        Dim inter(,) As Double = StatCalc.CalcArrOnInterI(sample, 4)
        Dim hx(3), hy(3) As Double
        For i As Integer = 0 To 3
            hx(i) = inter(i, 5)
            hy(i) = inter(i, 0)
        Next
        Dim g1 As New GraphLine(pb1)
        g1.arrX = hx
        g1.arrY = hy
        AddHandler pb1.Paint, AddressOf g1.CreateOne

        Dim g2 As New GraphLineArr(pb2)
        g2.arrX = {0, 1, 2, 3, 4, 5}
        ' Rows pair with the arrX values and columns are series: six rows for six X values, two
        ' series.
        g2.arrY = New Double(,) {{1, 5}, {3, 4}, {2, 6}, {6, 3}, {4, 7}, {8, 2}}
        AddHandler pb2.Paint, AddressOf g2.CreateSome

        Dim g3 As New GraphLineArr2(pb3)
        ' Each series carries its own X and Y arrays of equal length, so series may differ in
        ' point count (5 and 3 here).
        g3.arrX = {New Double() {0, 2, 4, 6, 8}, New Double() {1, 3, 5}}
        g3.arrY = {New Double() {1, 4, 2, 5, 3}, New Double() {6, 2, 7}}
        AddHandler pb3.Paint, AddressOf g3.CreateSome

        Application.Run(frm)
    End Sub
End Module
