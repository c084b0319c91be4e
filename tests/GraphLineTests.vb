Imports GraphClass.diagram

Public Class GraphLineTests
    ReadOnly pb As New PictureBox With {.Width = 400, .Height = 300}
    ReadOnly g As New GraphLine(pb)

    Sub New()
        ' X от 5 до 95 и Y от 3 до 47 по 10 точкам: шаги 10, оси 0..100 и 0..50.
        g.arrX = {5, 15, 25, 35, 45, 55, 65, 75, 85, 95}
        g.arrY = {3, 47, 10, 20, 30, 40, 15, 25, 35, 45}
        AddHandler pb.Paint, AddressOf g.CreateOne
    End Sub

    ''' <summary>
    ''' Pt maps a data point with the X axis fixed at 0..100; ymax is raised to 100 once the dialog
    ''' sets a manual Y maximum.
    ''' </summary>
    Function Pt(bmp As Bitmap, x As Double, y As Double, Optional ymax As Double = 50) As PointF
        Return At(bmp, 0, 100, 0, ymax, x, y)
    End Function

    <Fact>
    Public Sub DrawsBackgroundAxesAutoScaleLineAndPoints()
        Dim bmp = Paint(pb)
        ' Pixel (395, 5) lies right of 380 and above 15, outside the plot area, so it shows the
        ' background colour.
        Assert.Equal(Color.LightYellow.ToArgb, bmp.GetPixel(395, 5).ToArgb)
        Assert.True(InRow(bmp, Row(bmp, Color.Black), Color.Black) > 300)
        Assert.True(InCol(bmp, Col(bmp, Color.Black), Color.Black) > 200)
        For Each p In {Pt(bmp, 5, 3), Pt(bmp, 15, 47), Pt(bmp, 95, 45)}
            Assert.True(Near(bmp, p.X, p.Y, Color.DarkBlue))
        Next
        ' (20, 28.5) is the midpoint of the dark red segment from (15, 47) to (25, 10): (47 + 10)
        ' / 2 = 28.5.
        Dim m = Pt(bmp, 20, 28.5)
        Assert.True(Near(bmp, m.X, m.Y, Color.DarkRed))

        ' Равные значения получают ось с шагом 1 от единицы ниже до единицы выше.
        g.arrY = {5, 5, 5, 5, 5, 5, 5, 5, 5, 5}
        ' MessageOf returns Nothing when no message box was shown.
        Assert.Null(MessageOf(Sub() bmp = Paint(pb)))
        m = At(bmp, 0, 100, 4, 6, 50, 5)
        Assert.True(Near(bmp, m.X, m.Y, Color.DarkRed))
    End Sub

    <Fact>
    Public Sub SettingsOkAppliesAndCancelChangesNothing()
        Paint(pb)
        Settings(g.cmSet, Sub(f)
                              Assert.True(Ctl(Of CheckBox)(f, "chkbAxYAutoScale").Checked)
                              Assert.Equal("50", Ctl(Of TextBox)(f, "tbAxYMax").Text)
                              Assert.Equal("10", Ctl(Of TextBox)(f, "tbAxXStep").Text)
                              Ctl(Of CheckBox)(f, "chkbAxYAutoScale").Checked = False
                              Ctl(Of TextBox)(f, "tbAxYMax").Text = "100"
                              Ctl(Of Button)(f, "btPointColor").BackColor = Color.Red
                              ' Unchecking chkbGraphOn is why no dark red line pixels are expected
                              ' after OK.
                              Ctl(Of CheckBox)(f, "chkbGraphOn").Checked = False
                              ' Не число: ОК оставляет окно открытым.
                              Ctl(Of TextBox)(f, "tbAxYStep").Text = "abc"
                              ' OK shows the message and keeps the window open, so the text can be
                              ' corrected and Settings then presses OK again.
                              Assert.Equal("Значение должно быть числом", MessageOf(Sub() Ctl(Of Button)(f, "btOK").PerformClick()))
                              Ctl(Of TextBox)(f, "tbAxYStep").Text = "0"
                          End Sub, "btOK")
        ' Шаг 0 не дает отметок, но рисование кончается.
        Assert.True(Ends(AddressOf g.CreateOne, pb))
        Dim bmp = Paint(pb)
        Dim p = Pt(bmp, 15, 47, 100)
        Assert.True(Near(bmp, p.X, p.Y, Color.Red))
        Assert.Equal(0, Count(bmp, Color.DarkRed))

        ' Cancel must discard the green background chosen in the dialog.
        Settings(g.cmSet, Sub(f) Ctl(Of Button)(f, "btBackColor").BackColor = Color.Green, "btCancel")
        Assert.Equal(Color.LightYellow.ToArgb, Paint(pb).GetPixel(395, 5).ToArgb)
    End Sub

    <Fact>
    Public Sub FailedDrawingShowsMessage()
        ' Empty data makes drawing fail, and the graph reports this in a message box, which Answer
        ' reads and closes.
        g.arrX = {}
        g.arrY = {}
        Dim text As String = Nothing
        Answer(Sub(f) text = CloseMessage(f), Sub() Paint(pb))
        Assert.Equal("Неизвестная ошибка при построении графика.", text)
    End Sub
End Class
