Imports GraphClass.diagram

''' <summary>
''' Столбец "Абсцисс" сетки управляет вертикальными линиями у отметок X, "Ординат" -
''' горизонтальными у отметок Y: включение, толщина и цвет.
''' </summary>
Public Class GridTests
    ''' <summary>
    ''' Each test gets a fresh 400 by 300 box and attaches one graph type to it.
    ''' </summary>
    ReadOnly pb As New PictureBox With {.Width = 400, .Height = 300}

    ' Красные вертикальные линии есть, выключенных зеленых горизонтальных нет.
    Sub AssertRedColumnsOnly()
        Dim bmp = Paint(pb)
        ' A red column longer than 150 pixels, with no row holding 50 red pixels, means the X grid
        ' draws vertical lines only. No lime at all means the Y grid is off.
        Assert.True(InCol(bmp, Col(bmp, Color.Red), Color.Red) > 150)
        Assert.True(InRow(bmp, Row(bmp, Color.Red), Color.Red) < 50)
        Assert.Equal(0, Count(bmp, Color.Lime))
    End Sub

    <Fact>
    Public Sub GraphLineGridFromDialog()
        Dim g As New GraphLine(pb) With {.arrX = {5, 15, 25, 35, 45, 55, 65, 75, 85, 95}, .arrY = {3, 47, 10, 20, 30, 40, 15, 25, 35, 45}}
        AddHandler pb.Paint, AddressOf g.CreateOne
        Paint(pb)
        Settings(g.cmSet, Sub(f)
                              Ctl(Of Button)(f, "btAxXGridLineColor").BackColor = Color.Red
                              Ctl(Of TextBox)(f, "tbAxXGridLineWeight").Text = "3"
                              Ctl(Of Button)(f, "btAxYGridLineColor").BackColor = Color.Lime
                              Ctl(Of TextBox)(f, "tbAxYGridLineWeight").Text = "3"
                              ' Unchecking this box is expected to give the same picture as
                              ' AxisYGridMajorOn = False in the two tests below.
                              Ctl(Of CheckBox)(f, "chkbGridAxYOn").Checked = False
                          End Sub, "btOK")
        AssertRedColumnsOnly()
    End Sub

    <Fact>
    Public Sub GraphLineArrGrid()
        ' One series as a three-by-one array, drawn in blue so its line never counts as red or
        ' lime grid.
        Dim g As New GraphLineArr(pb) With {.arrX = {0, 50, 100}, .arrY = New Double(,) {{10}, {50}, {30}},
            .GraphLineColor = {Color.Blue}, .AxisXGridColor = Color.Red, .AxisXGridWeight = 3,
            .AxisYGridColor = Color.Lime, .AxisYGridWeight = 3, .AxisYGridMajorOn = False}
        AddHandler pb.Paint, AddressOf g.CreateSome
        AssertRedColumnsOnly()
    End Sub

    <Fact>
    Public Sub GraphLineArr2Grid()
        ' The same single series in jagged form, with the same grid settings.
        Dim g As New GraphLineArr2(pb) With {.arrX = {New Double() {0, 50, 100}}, .arrY = {New Double() {10, 50, 30}},
            .GraphLineColor = {Color.Blue}, .AxisXGridColor = Color.Red, .AxisXGridWeight = 3,
            .AxisYGridColor = Color.Lime, .AxisYGridWeight = 3, .AxisYGridMajorOn = False}
        AddHandler pb.Paint, AddressOf g.CreateSome
        AssertRedColumnsOnly()
    End Sub
End Class
