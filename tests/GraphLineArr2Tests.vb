Imports GraphClass.diagram

Public Class GraphLineArr2Tests
    <Fact>
    Public Sub JaggedSeriesCloseAndYScaledAsX()
        Dim pb As New PictureBox With {.Width = 400, .Height = 300}
        ' Самый длинный ряд - 6 точек: оси X 0..100 и Y 0..50.
        Dim g As New GraphLineArr2(pb) With {
            .arrX = {New Double() {0, 20, 40, 60, 80, 100}, New Double() {10, 50, 90}},
            .arrY = {New Double() {10, 20, 30, 40, 50, 45}, New Double() {5, 35, 15}},
            .GraphLineColor = {Color.Red, Color.Lime}, .GraphPointColor = {Color.Blue, Color.Fuchsia},
            .GraphClose = {False, True}}
        AddHandler pb.Paint, AddressOf g.CreateSome
        Dim bmp = Paint(pb)
        Dim p = At(bmp, 0, 100, 0, 50, 100, 45)
        Assert.True(Near(bmp, p.X, p.Y, Color.Blue))
        p = At(bmp, 0, 100, 0, 50, 90, 15)
        Assert.True(Near(bmp, p.X, p.Y, Color.Fuchsia))
        p = At(bmp, 0, 100, 0, 50, 50, 10)
        Assert.True(Near(bmp, p.X, p.Y, Color.Lime))

        ' Y получает пиксели на единицу от X: (90, 15) лежит на 15 * kx выше оси X.
        g.AxisYScaleAsX = True
        bmp = Paint(pb)
        Dim left = Col(bmp, Color.Black)
        Dim kx = (400 * 0.95 - left) / 100
        Assert.True(Near(bmp, left + 90 * kx, Row(bmp, Color.Black) - 15 * kx, Color.Fuchsia))

        ' Отрицательный ручной шаг не дает отметок; равные Y в авто дают ось 4..6.
        g.AxisYScaleAsX = False
        g.AxisYScaleAuto = False
        g.AxisYStep = -10
        Assert.True(Ends(AddressOf g.CreateSome, pb))
        g.AxisYScaleAuto = True
        g.arrY = {New Double() {5, 5, 5, 5, 5, 5}, New Double() {5, 5, 5}}
        bmp = Paint(pb)
        p = At(bmp, 0, 100, 4, 6, 30, 5)
        Assert.True(Near(bmp, p.X, p.Y, Color.Lime))
    End Sub
End Class
