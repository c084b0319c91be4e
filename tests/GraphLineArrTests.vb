Imports GraphClass.diagram

''' <summary>
''' xUnit builds a new instance for each test, so every test gets its own PictureBox and graph with
''' the constructor's data and Paint handler.
''' </summary>
Public Class GraphLineArrTests
    ReadOnly pb As New PictureBox With {.Width = 400, .Height = 300}
    ReadOnly g As New GraphLineArr(pb)

    Sub New()
        ' X от 0 до 90 и Y от 0 до 47 по 10 точкам: оси 0..90 и 0..50.
        g.arrX = {0, 10, 20, 30, 40, 50, 60, 70, 80, 90}
        ' Rows are points matching arrX; column 0 is series 0 and column 1 is series 1.
        g.arrY = New Double(,) {{0, 5}, {47, 3}, {10, 8}, {20, 12}, {30, 16}, {40, 20}, {15, 24}, {25, 28}, {35, 32}, {45, 36}}
        g.GraphLineColor = {Color.Red, Color.Lime}
        AddHandler pb.Paint, AddressOf g.CreateSome
    End Sub

    <Fact>
    Public Sub PerSeriesDefaultsAreMadeAtFirstPaintUnlessSet()
        ' Only GraphLineColor is set, so the other per-series arrays must be filled during this
        ' paint with one default per column of arrY. Point colours copy the line colours.
        Dim bmp = Paint(pb)
        Assert.Equal({2, 2}, g.GraphLineWeight)
        Assert.Equal({6, 6}, g.GraphPointWeight)
        Assert.Equal({GraphLineArr.LineType.Solid, GraphLineArr.LineType.Solid}, g.GraphLineType)
        Assert.Equal({True, True}, g.GraphLineOn)
        Assert.Equal({True, True}, g.GraphPointOn)
        Assert.Equal({Color.Red, Color.Lime}, g.GraphLineColor)
        Assert.Equal({Color.Red, Color.Lime}, g.GraphPointColor)
        Dim p = At(bmp, 0, 90, 0, 50, 90, 36)
        Assert.True(Near(bmp, p.X, p.Y, Color.Lime))

        Dim other As New GraphLineArr(pb) With {.arrX = g.arrX, .arrY = g.arrY}
        ' Calling CreateSome directly on a graph with no colours set must still produce one colour
        ' per series.
        other.CreateSome(pb, New PaintEventArgs(Graphics.FromImage(bmp), Rectangle.Empty))
        Assert.Equal(2, other.GraphLineColor.Length)
    End Sub

    <Fact>
    Public Sub ReversedAxesGrowLeftAndDown()
        g.AxisXScaleBack = True
        g.AxisYScaleBack = True
        Dim bmp = Paint(pb)
        ' With both axes reversed, data point (0, 0) of series 0 lands at the top right: x = 0.95
        ' * 400 = 380, y = 0.05 * 300 = 15.
        Assert.True(Near(bmp, 380, 15, Color.Red))
        Dim p = At(bmp, 90, 0, 50, 0, 10, 47)
        Assert.True(Near(bmp, p.X, p.Y, Color.Red))
    End Sub

    <Fact>
    Public Sub ManualBoundsInsetAndAxisLines()
        g.AxisXScaleAuto = False
        g.AxisXMin = 0
        g.AxisXMax = 180
        g.AxisXStep = 0
        g.AxisYScaleAuto = False
        g.AxisYMin = -50
        g.AxisYMax = 50
        g.AxisYStep = 25
        g.AxisXLeftInsetOn = False
        g.AxisXLeftInset = 100
        Dim bmp = Paint(pb)
        ' A manual step of 0 is expected to become 10 for the 0..180 axis, while the explicit Y
        ' step of 25 stays.
        Assert.Equal(10, g.AxisXStep)
        Assert.Equal(25, g.AxisYStep)
        ' With the inset switched off and set to 100, the vertical axis is expected near column
        ' 100.
        Assert.InRange(Col(bmp, Color.Black), 99, 101)
        Dim p = At(bmp, 0, 180, -50, 50, 10, 47)
        Assert.True(Near(bmp, p.X, p.Y, Color.Red))

        g.AxisXLineOn = False
        g.AxisYLineOn = False
        bmp = Paint(pb)
        Assert.True(InRow(bmp, Row(bmp, Color.Black), Color.Black) < 50)
        Assert.True(InCol(bmp, Col(bmp, Color.Black), Color.Black) < 50)

        ' Все Y равны: шаг 0 из нулевого размаха не дает отметок, авто дает ось 4..6 с шагом 1.
        g.AxisXLineOn = True
        g.AxisYLineOn = True
        g.arrY = New Double(,) {{5, 5}, {5, 5}, {5, 5}, {5, 5}, {5, 5}, {5, 5}, {5, 5}, {5, 5}, {5, 5}, {5, 5}}
        g.AxisYStep = 0
        ' Ends runs the drawing on another thread and returns False if it does not finish within
        ' 10 seconds.
        Assert.True(Ends(AddressOf g.CreateSome, pb))
        g.AxisYScaleAuto = True
        bmp = Paint(pb)
        p = At(bmp, 0, 180, 4, 6, 45, 5)
        Assert.True(Near(bmp, p.X, p.Y, Color.Lime))
    End Sub

    <Fact>
    Public Sub RightClickMenuUnlessMenuOff()
        ' A right click at (10, 10) shows the menu unless MenuOff is set. The menu is closed
        ' between clicks, so the second check sees only the effect of MenuOff.
        Dim menu = CType(g.cmSet.Owner, ContextMenuStrip)
        Dim click As New MouseEventArgs(MouseButtons.Right, 1, 10, 10, 0)
        Raise(pb, "OnMouseClick", click)
        Assert.True(menu.Visible)
        menu.Close()
        g.MenuOff = True
        Raise(pb, "OnMouseClick", click)
        Assert.False(menu.Visible)
    End Sub

    <Fact>
    Public Sub GraphCloseJoinsLastPointToFirst()
        ' Треугольник (0,10) (50,50) (100,10) замкнут; второй ряд открыт. Оси 0..100 и 0..100.
        g.arrX = {0, 50, 100}
        g.arrY = New Double(,) {{10, 20}, {50, 40}, {10, 30}}
        g.GraphClose = {True, False}
        Dim bmp = Paint(pb)
        Dim closing = At(bmp, 0, 100, 0, 100, 50, 10)
        ' The open series 1, (0, 20) (50, 40) (100, 30), would close through (50, 25), the
        ' midpoint of (100, 30) and (0, 20), so no lime is expected there.
        Dim open = At(bmp, 0, 100, 0, 100, 50, 25)
        Assert.True(Near(bmp, closing.X, closing.Y, Color.Red))
        Assert.False(Near(bmp, open.X, open.Y, Color.Lime))

        ' Рядов больше, чем точек: GraphClose по умолчанию - один флаг на ряд.
        Dim other As New GraphLineArr(pb) With {.arrX = {0, 1}, .arrY = New Double(,) {{1, 2, 3}, {4, 5, 6}}}
        ' Two rows of three columns mean three series over two points.
        other.CreateSome(pb, New PaintEventArgs(Graphics.FromImage(bmp), Rectangle.Empty))
        Assert.Equal({False, False, False}, other.GraphClose)
    End Sub
End Class
