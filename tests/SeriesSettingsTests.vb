Imports GraphClass.diagram

''' <summary>
''' Окно GraphLainArrSet, открытое из GraphLineArr и GraphLineArr2.
''' </summary>
Public Class SeriesSettingsTests
    ReadOnly pb As New PictureBox With {.Width = 400, .Height = 300}
    ReadOnly g As New GraphLineArr(pb)

    Sub New()
        g.arrX = {0, 10, 20, 30, 40, 50, 60, 70, 80, 90}
        g.arrY = New Double(,) {{0, 5}, {47, 3}, {10, 8}, {20, 12}, {30, 16}, {40, 20}, {15, 24}, {25, 28}, {35, 32}, {45, 36}}
        g.GraphLineColor = {Color.Red, Color.Lime}
        g.GraphPointColor = {Color.Blue, Color.Fuchsia}
        ' Different weights let the test see that selecting series 1 loads 5, not series 0's 2.
        g.GraphLineWeight = {2, 5}
        AddHandler pb.Paint, AddressOf g.CreateSome
        ' Painting here fills the unset per-series arrays before any dialog reads them.
        Paint(pb)
    End Sub

    Shared Function List(f As Form, name As String) As CheckedListBox
        Return Ctl(Of CheckedListBox)(f, name)
    End Function

    <Fact>
    Public Sub ListsSwitchSeriesAndSelectionLoadsEditors()
        Settings(g.cmSet, Sub(f)
                              ' Items are named by series index.
                              Assert.Equal({"График 0", "График 1"}, List(f, "CheckedListBox1").Items.Cast(Of String))
                              List(f, "CheckedListBox1").SelectedIndex = 1
                              Assert.Equal("5", Ctl(Of TextBox)(f, "tbGraphWeight").Text)
                              Assert.Equal(Color.Lime, Ctl(Of Button)(f, "btGraphColor").BackColor)
                              ' The first list is expected to switch lines and the second to
                              ' switch points. Series 0 loses its red line but keeps its blue
                              ' points, and series 1 loses its fuchsia points but keeps its lime
                              ' line.
                              List(f, "CheckedListBox1").SetItemChecked(0, False)
                              List(f, "CheckedListBox2").SetItemChecked(1, False)
                          End Sub, "btOK")
        Dim bmp = Paint(pb)
        Assert.Equal(0, Count(bmp, Color.Red))
        Assert.Equal(0, Count(bmp, Color.Fuchsia))
        Assert.True(Count(bmp, Color.Blue) > 0)
        Assert.True(Count(bmp, Color.Lime) > 0)
    End Sub

    ''' <summary>
    ''' Edits only series 1; combo index 1 is expected to become LineType.Dash.
    ''' </summary>
    Shared Sub EditSeries1(f As Form)
        List(f, "CheckedListBox1").SelectedIndex = 1
        Ctl(Of Button)(f, "btGraphColor").BackColor = Color.Orange
        Ctl(Of TextBox)(f, "tbGraphWeight").Text = "7"
        Ctl(Of ComboBox)(f, "cbGraphLineType").SelectedIndex = 1
    End Sub

    <Fact>
    Public Sub SeriesEditIsKeptByYesAndDroppedByCancel()
        ' Cancel must leave all three arrays as the constructor set them and draw no orange.
        Settings(g.cmSet, AddressOf EditSeries1, "btCancel")
        Assert.Equal({Color.Red, Color.Lime}, g.GraphLineColor)
        Assert.Equal({2, 5}, g.GraphLineWeight)
        Assert.Equal(GraphLineArr.LineType.Solid, g.GraphLineType(1))
        Assert.Equal(0, Count(Paint(pb), Color.Orange))

        ' OK changes only index 1 of each array.
        Settings(g.cmSet, AddressOf EditSeries1, "btOK")
        Assert.Equal({Color.Red, Color.Orange}, g.GraphLineColor)
        Assert.Equal({2, 7}, g.GraphLineWeight)
        Assert.Equal(GraphLineArr.LineType.Dash, g.GraphLineType(1))
        Assert.True(Count(Paint(pb), Color.Orange) > 0)
    End Sub

    <Fact>
    Public Sub GraphLineArr2SeriesSettings()
        Dim g2 As New GraphLineArr2(pb)
        g2.arrX = {New Double() {0, 20, 40, 60, 80, 100}, New Double() {10, 50, 90}}
        g2.arrY = {New Double() {10, 20, 30, 40, 50, 45}, New Double() {5, 35, 15}}
        g2.GraphLineColor = {Color.Red, Color.Lime}
        g2.GraphPointColor = {Color.Blue, Color.Fuchsia}
        ' Detaching the first graph leaves g2 as the only one drawing in the shared box.
        RemoveHandler pb.Paint, AddressOf g.CreateSome
        AddHandler pb.Paint, AddressOf g2.CreateSome
        Paint(pb)
        Settings(g2.cmSet, Sub(f)
                               Assert.Equal({"График 0", "График 1"}, List(f, "CheckedListBox1").Items.Cast(Of String))
                               EditSeries1(f)
                               List(f, "CheckedListBox2").SetItemChecked(0, False)
                               ' Не число: "Да" оставляет окно открытым.
                               Ctl(Of TextBox)(f, "tbAxXWeight").Text = "abc"
                               ' An invalid axis weight blocks OK with a message, the same rule as
                               ' in the single-series window.
                               Assert.Equal("Значение должно быть числом", MessageOf(Sub() Ctl(Of Button)(f, "btOK").PerformClick()))
                               Ctl(Of TextBox)(f, "tbAxXWeight").Text = "1"
                           End Sub, "btOK")
        Dim bmp = Paint(pb)
        ' Lime is gone because series 1 was recoloured orange, and blue is gone because series 0
        ' points were unchecked in the second list.
        Assert.Equal(0, Count(bmp, Color.Lime))
        Assert.Equal(0, Count(bmp, Color.Blue))
        Assert.True(Count(bmp, Color.Orange) > 0)
        ' Series 0 keeps the default weight 2 made at the first paint; series 1 takes the edited
        ' 7.
        Assert.Equal({2, 7}, g2.GraphLineWeight)
    End Sub
End Class
