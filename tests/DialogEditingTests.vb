''' <summary>
''' Кнопки цвета и шрифта, стрелки у чисел и "Авто" в обоих окнах настроек.
''' </summary>
Public Class DialogEditingTests
    ''' <summary>
    ''' Both settings windows expose the same control names, so every test below runs the same steps
    ''' on each; both start with the same X axis name font.
    ''' </summary>
    Shared Function Dialogs() As Form()
        Dim f1 As New GraphLineSet
        f1.AxisXNameFont = New Font("Times", 10, FontStyle.Bold)
        Dim f2 As New GraphLainArrSet
        f2.AxisXNameFont = f1.AxisXNameFont
        Return {f1, f2}
    End Function

    <Fact>
    Public Sub ColourAndFontButtonsKeepTheChoice()
        For Each f In Dialogs()
            f.Show()
            ' The timer in Answer catches the colour dialog opened by the click, and Choose sets
            ' its Color and presses OK. Colours are compared by ToArgb because Color equality also
            ' compares whether a colour is named.
            Answer(Sub(d) Choose(d, "Color", Color.Red), Sub() Raise(Ctl(Of Button)(f, "btGraphColor"), "OnClick", EventArgs.Empty))
            Assert.Equal(Color.Red.ToArgb, Ctl(Of Button)(f, "btGraphColor").BackColor.ToArgb)
            Answer(Sub(d) Choose(d, "Font", New Font("DejaVu Sans", 20)), Sub() Raise(Ctl(Of Button)(f, "btAxXNameFont"), "OnClick", EventArgs.Empty))
            ' The chosen font appears on the X axis name label, not on the button that opened the
            ' dialog.
            Assert.Equal(20, Ctl(Of Label)(f, "lbAxXName").Font.Size)
            ' Closing each window matters because Answer acts on the last form in
            ' Application.OpenForms.
            f.Close()
        Next
    End Sub

    ' Полоса прокрутки, ее поле и наименьшее допустимое значение.
    ReadOnly Steppers As (String, String, Integer)() = {
        ("vsbAxXLineWeight", "tbAxXWeight", 1), ("vsbAxYLineWeight", "tbAxYWeight", 1),
        ("vsbAxXTickWeight", "tbAxXTickWeight", 1), ("vsbAxYTickWeight", "tbAxYTickWeight", 1),
        ("vsbAxXTickLenght", "tbAxXTickLenght", 2), ("vsbAxYTickLenght", "tbAxYTickLenght", 2),
        ("vsbGraphLineWeight", "tbGraphWeight", 1), ("vsbGraphPointWeight", "tbPointWeight", 4),
        ("vsbAxXGridLineWeight", "tbAxXGridLineWeight", 1), ("vsbAxYGridLineWeight", "tbAxYGridLineWeight", 1)}

    <Fact>
    Public Sub ArrowsStepAndValuesUnderTheFloorAreReset()
        For Each f In Dialogs()
            For Each s In Steppers
                ' With floor 1, the box starts at 3. The decrement arrow raises it to 4, the
                ' increment arrow lowers it back to 3, and three more increments give 2, 1, 1.
                Dim bar = Ctl(Of ScrollBar)(f, s.Item1), box = Ctl(Of TextBox)(f, s.Item2), floor = s.Item3
                box.Text = floor + 2
                Raise(bar, "OnScroll", New ScrollEventArgs(ScrollEventType.SmallDecrement, 0))
                Assert.Equal(CStr(floor + 3), box.Text)
                Raise(bar, "OnScroll", New ScrollEventArgs(ScrollEventType.SmallIncrement, 0))
                Assert.Equal(CStr(floor + 2), box.Text)
                ' Стрелка вниз доводит до нижней границы и дальше ничего не меняет.
                For n = 1 To 3
                    Raise(bar, "OnScroll", New ScrollEventArgs(ScrollEventType.SmallIncrement, 0))
                Next
                Assert.Equal(CStr(floor), box.Text)
                ' Число ниже границы и пустое поле сбрасываются к ней с сообщением.
                For Each value In {CStr(floor - 1), ""}
                    box.Text = value
                    ' MessageOf closes the message box and returns its text; afterwards the box
                    ' must hold the floor again.
                    Assert.EndsWith("не может быть меньше " & floor, MessageOf(Sub() Raise(bar, "OnScroll", New ScrollEventArgs(ScrollEventType.SmallIncrement, 0))))
                    Assert.Equal(CStr(floor), box.Text)
                Next
            Next
        Next
    End Sub

    <Fact>
    Public Sub AutoScaleDisablesMinMaxAndStep()
        For Each f In Dialogs()
            For Each axis In {"X", "Y"}
                Dim auto = Ctl(Of CheckBox)(f, "chkbAx" & axis & "AutoScale")
                Dim boxes = {"Min", "Max", "Step"}.Select(Function(n) Ctl(Of TextBox)(f, "tbAx" & axis & n))
                ' Both directions are checked, so the boxes must be disabled by checking and
                ' enabled again by unchecking.
                auto.Checked = True
                Assert.All(boxes, Sub(b) Assert.False(b.Enabled))
                auto.Checked = False
                Assert.All(boxes, Sub(b) Assert.True(b.Enabled))
            Next
        Next
    End Sub
End Class
