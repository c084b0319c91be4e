''' <summary>
''' Задает настройки элемента оси
''' </summary>
Public Class GraphLineSet
    ''' <summary>
    ''' Шрифт абциссы
    ''' </summary>
    Public AxisXFont As Font
    ''' <summary>
    ''' Шрифт ординаты
    ''' </summary>
    Public AxisYFont As Font
    ''' <summary>
    ''' Шрифт подписи по оси абсцисс
    ''' </summary>
    Public AxisXNameFont As Font
    ''' <summary>
    ''' Шрифт подписи по оси ординат
    ''' </summary>
    Public AxisYNameFont As Font
    ''' <summary>
    ''' Шрифт подписи диаграммы
    ''' </summary>
    Public GraphNameFont As Font

    Public Sub New()

        ' Этот вызов является обязательным для конструктора форм Windows Forms.
        InitializeComponent()

        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.MaximizeBox = False
        ' Locked after InitializeComponent so the fixed size is the designed one: a client area of
        ' 319 by 359 plus the window frame. Together with the disabled maximize box, the dialog
        ' cannot be resized.
        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size

        'Установляем индексы для стилей линий и шкал
        cbAxXScaleType.SelectedIndex = 0
        ' Every list filled in InitializeComponent has at least one item, so index 0 exists.
        ' Setting index 0 on an empty ComboBox would throw.
        cbAxXGridLineType.SelectedIndex = 0
        cbAxYScaleType.SelectedIndex = 0
        cbAxYGridLineType.SelectedIndex = 0
        cbAxXLineType.SelectedIndex = 0
        cbAxYLineType.SelectedIndex = 0
        cbPointType.SelectedIndex = 0
        cbGraphType.SelectedIndex = 0
        cbAxXLabelPlace.SelectedIndex = 0
        cbAxYLabelPlace.SelectedIndex = 0
    End Sub


    ''' <summary>
    ''' The caller sets the font fields and the colour buttons' BackColor before the form is shown.
    ''' Load copies them into the three preview labels, so values assigned after Load do not reach
    ''' the previews until a dialog changes them.
    ''' </summary>
    Private Sub GraphSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Задаем шрифты подписей на форме
        lbGraphName.Font = GraphNameFont
        ' Colour buttons double as colour storage: each chosen colour is kept only as that
        ' button's BackColor, and is read back from there.
        lbGraphName.ForeColor = btGraphNameColor.BackColor
        lbAxXName.Font = AxisXNameFont
        lbAxXName.ForeColor = btAxXNameColor.BackColor
        lbAxYName.Font = AxisYNameFont
        lbAxYName.ForeColor = btAxYNameColor.BackColor
    End Sub

    ''' <summary>
    ''' Opens with the current colour and stores the new one only on OK. Cancelling the colour
    ''' dialog leaves the button unchanged. The other colour handlers follow the same pattern.
    ''' </summary>
    Private Sub btAxXColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAxXColor.Click
        'Выбираем диалог цвета
        Dim ColorDialog As New ColorDialog()
        'Задаем начальный цвет
        ColorDialog.Color = btAxXColor.BackColor
        'Если изменен цвет
        If ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'Задаем новый цвет диалога
            btAxXColor.BackColor = ColorDialog.Color
        End If
 
    End Sub

    ''' <summary>
    ''' The chosen font is kept in AxisXFont only. Unlike the title fonts, there is no preview label
    ''' to refresh.
    ''' </summary>
    Private Sub btAxXFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAxXFont.Click
        'Выбираем диалог шрифта
        Dim FontDialog As New FontDialog()
        'Задаем начальный шрифт
        FontDialog.Font = AxisXFont
        'Если шрифт изменен
        If FontDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'Задаем новый шрифт
            AxisXFont = FontDialog.Font
        End If
    End Sub

    Private Sub btAxXFontColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAxXFontColor.Click

        'Выбираем диалог цвета
        Dim ColorDialog As New ColorDialog()
        'Задаем начальный цвет
        ColorDialog.Color = btAxXFontColor.BackColor
        'Если изменен цвет
        If ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'Задаем новый цвет диалога
            btAxXFontColor.BackColor = ColorDialog.Color
        End If

    End Sub

    ''' <summary>
    ''' Steps the X axis line thickness in tbAxXWeight by one per arrow click. The scroll bar's own
    ''' Value is never read, and other scroll types such as thumb drags or page clicks change
    ''' nothing. Empty or non-numeric text in tbAxXWeight is reset like a value below the floor.
    ''' </summary>
    Private Sub vsbAxXLineWeight_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsbAxXLineWeight.Scroll
        'Проверяем вводимые значения
        If (Not IsNumeric(tbAxXWeight.Text) OrElse CInt(tbAxXWeight.Text) < 1) Then
            MessageBox.Show("Толщина линии не может быть меньше 1", "ВНИМАНИЕ", MessageBoxButtons.OK)
            tbAxXWeight.Text = "1"
            ' A value below the floor of 1 is reset and that click's step is dropped. For example,
            ' 0 becomes 1 whichever arrow was pressed.
            Exit Sub
        End If

        'В зависимости от нажатой кнопки увеличиваем/уменьшаем толщину
        If e.Type = ScrollEventType.SmallDecrement Then
            ' On a vertical scroll bar the up arrow raises SmallDecrement, so up makes the number
            ' larger: 3 becomes 4. The Integer sum is turned back into text by implicit
            ' conversion.
            tbAxXWeight.Text = CInt(tbAxXWeight.Text) + 1
        End If
        If e.Type = ScrollEventType.SmallIncrement AndAlso CInt(tbAxXWeight.Text) > 1 Then
            ' The down arrow raises SmallIncrement and lowers the value: 3 becomes 2. At the
            ' floor of 1 it does nothing.
            tbAxXWeight.Text = CInt(tbAxXWeight.Text) - 1
        End If
    End Sub

    ''' <summary>
    ''' While automatic scaling is on, the min, max and step boxes are disabled, but their text is
    ''' kept. Unchecking brings back the earlier values. The handler runs only on a change, so the
    ''' boxes start enabled unless Checked is set to True later.
    ''' </summary>
    Private Sub chkbAxXAutoScale_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkbAxXAutoScale.CheckedChanged
        'Отключение элементов редактирования для автоматической шкалы
        If (chkbAxXAutoScale.Checked) Then
            tbAxXMax.Enabled = False
            tbAxXMin.Enabled = False
            tbAxXStep.Enabled = False
        Else
            tbAxXMax.Enabled = True
            tbAxXMin.Enabled = True
            tbAxXStep.Enabled = True
        End If
    End Sub

    Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click
        ' Setting DialogResult on a form shown with ShowDialog closes it after this handler
        ' returns. An enabled number box that holds no number keeps the dialog open instead.
        If Not NumbersEntered({tbAxXMin, tbAxXMax, tbAxXStep, tbAxYMin, tbAxYMax, tbAxYStep, tbAxXWeight, tbAxYWeight,
                               tbAxXTickWeight, tbAxYTickWeight, tbAxXTickLenght, tbAxYTickLenght, tbAxXGridLineWeight,
                               tbAxYGridLineWeight, tbGraphWeight, tbPointWeight}) Then Exit Sub
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' False, with a message and the focus on the box, when an enabled box holds no number. Both
    ''' settings dialogs check their number boxes with it before OK.
    ''' </summary>
    Friend Shared Function NumbersEntered(ByVal boxes As TextBox()) As Boolean
        For Each tb As TextBox In boxes
            If tb.Enabled AndAlso Not IsNumeric(tb.Text) Then
                MessageBox.Show("Значение должно быть числом", "ВНИМАНИЕ", MessageBoxButtons.OK)
                tb.Focus()
                Return False
            End If
        Next
        Return True
    End Function

    Private Sub btApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.None
    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        ' This button reports No, which differs from the Cancel reported when the form is closed
        ' from its title bar. Only OK marks the settings as confirmed.
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()
    End Sub

    ''' <summary>
    ''' Same enable and disable rule as for the X axis, applied to the Y boxes.
    ''' </summary>
    Private Sub chkbAxYAutoScale_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkbAxYAutoScale.CheckedChanged
        'Отключение элементов редактирования для автоматической шкалы
        If (chkbAxYAutoScale.Checked) Then
            tbAxYMax.Enabled = False
            tbAxYMin.Enabled = False
            tbAxYStep.Enabled = False
        Else
            tbAxYMax.Enabled = True
            tbAxYMin.Enabled = True
            tbAxYStep.Enabled = True
        End If
    End Sub

    Private Sub btAxYColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAxYColor.Click
        'Выбираем диалог цвета
        Dim ColorDialog As New ColorDialog()
        'Задаем начальный цвет
        ColorDialog.Color = btAxYColor.BackColor
        'Если изменен цвет
        If ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'Задаем новый цвет диалога
            btAxYColor.BackColor = ColorDialog.Color
        End If

    End Sub

    Private Sub btAxYFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAxYFont.Click
        'Выбираем диалог шрифта
        Dim FontDialog As New FontDialog()
        'Задаем начальный шрифт
        FontDialog.Font = AxisYFont
        'Если шрифт изменен
        If FontDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'Задаем новый шрифт
            AxisYFont = FontDialog.Font
        End If
    End Sub

    Private Sub btAxYFontColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAxYFontColor.Click
        'Выбираем диалог цвета
        Dim ColorDialog As New ColorDialog()
        'Задаем начальный цвет
        ColorDialog.Color = btAxYFontColor.BackColor
        'Если изменен цвет
        If ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'Задаем новый цвет диалога
            btAxYFontColor.BackColor = ColorDialog.Color
        End If
    End Sub

    ''' <summary>
    ''' Same stepping as the X axis handler, for tbAxYWeight, with a floor of 1.
    ''' </summary>
    Private Sub vsbAxYLineWeight_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsbAxYLineWeight.Scroll
        'Проверяем вводимые значения
        If (Not IsNumeric(tbAxYWeight.Text) OrElse CInt(tbAxYWeight.Text) < 1) Then
            MessageBox.Show("Толщина линии не может быть меньше 1", "ВНИМАНИЕ", MessageBoxButtons.OK)
            tbAxYWeight.Text = "1"
            Exit Sub
        End If

        'В зависимости от нажатой кнопки увеличиваем/уменьшаем толщину
        If e.Type = ScrollEventType.SmallDecrement Then
            tbAxYWeight.Text = CInt(tbAxYWeight.Text) + 1
        End If
        If e.Type = ScrollEventType.SmallIncrement AndAlso CInt(tbAxYWeight.Text) > 1 Then
            tbAxYWeight.Text = CInt(tbAxYWeight.Text) - 1
        End If
    End Sub

    Private Sub btBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btBackColor.Click
        'Выбираем диалог цвета
        Dim ColorDialog As New ColorDialog()
        'Задаем начальный цвет
        ColorDialog.Color = btBackColor.BackColor
        'Если изменен цвет
        If ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'Задаем новый цвет диалога
            btBackColor.BackColor = ColorDialog.Color
        End If
    End Sub

    ''' <summary>
    ''' Same stepping for the X tick thickness, with a floor of 1.
    ''' </summary>
    Private Sub vsbAxXTickWeight_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsbAxXTickWeight.Scroll
        'Проверяем вводимые значения
        If (Not IsNumeric(tbAxXTickWeight.Text) OrElse CInt(tbAxXTickWeight.Text) < 1) Then
            MessageBox.Show("Толщина линии не может быть меньше 1", "ВНИМАНИЕ", MessageBoxButtons.OK)
            tbAxXTickWeight.Text = "1"
            Exit Sub
        End If

        'В зависимости от нажатой кнопки увеличиваем/уменьшаем толщину
        If e.Type = ScrollEventType.SmallDecrement Then
            tbAxXTickWeight.Text = CInt(tbAxXTickWeight.Text) + 1
        End If
        If e.Type = ScrollEventType.SmallIncrement AndAlso CInt(tbAxXTickWeight.Text) > 1 Then
            tbAxXTickWeight.Text = CInt(tbAxXTickWeight.Text) - 1
        End If
    End Sub

    ''' <summary>
    ''' Same stepping for the Y tick thickness, with a floor of 1.
    ''' </summary>
    Private Sub vsbAxYTickWeight_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsbAxYTickWeight.Scroll
        'Проверяем вводимые значения
        If (Not IsNumeric(tbAxYTickWeight.Text) OrElse CInt(tbAxYTickWeight.Text) < 1) Then
            MessageBox.Show("Толщина линии не может быть меньше 1", "ВНИМАНИЕ", MessageBoxButtons.OK)
            tbAxYTickWeight.Text = "1"
            Exit Sub
        End If

        'В зависимости от нажатой кнопки увеличиваем/уменьшаем толщину
        If e.Type = ScrollEventType.SmallDecrement Then
            tbAxYTickWeight.Text = CInt(tbAxYTickWeight.Text) + 1
        End If
        If e.Type = ScrollEventType.SmallIncrement AndAlso CInt(tbAxYTickWeight.Text) > 1 Then
            tbAxYTickWeight.Text = CInt(tbAxYTickWeight.Text) - 1
        End If
    End Sub

    ''' <summary>
    ''' Same stepping for the X tick length, with a floor of 2 instead of 1.
    ''' </summary>
    Private Sub vsbAxXTickLenght_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsbAxXTickLenght.Scroll
        'Проверяем вводимые значения
        If (Not IsNumeric(tbAxXTickLenght.Text) OrElse CInt(tbAxXTickLenght.Text) < 2) Then
            MessageBox.Show("Толщина линии не может быть меньше 2", "ВНИМАНИЕ", MessageBoxButtons.OK)
            tbAxXTickLenght.Text = "2"
            Exit Sub
        End If

        'В зависимости от нажатой кнопки увеличиваем/уменьшаем длину
        If e.Type = ScrollEventType.SmallDecrement Then
            tbAxXTickLenght.Text = CInt(tbAxXTickLenght.Text) + 1
        End If
        If e.Type = ScrollEventType.SmallIncrement AndAlso CInt(tbAxXTickLenght.Text) > 2 Then
            tbAxXTickLenght.Text = CInt(tbAxXTickLenght.Text) - 1
        End If
    End Sub

    ''' <summary>
    ''' Same stepping for the Y tick length, with a floor of 2.
    ''' </summary>
    Private Sub vsbAxYTickLenght_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsbAxYTickLenght.Scroll
        'Проверяем вводимые значения
        If (Not IsNumeric(tbAxYTickLenght.Text) OrElse CInt(tbAxYTickLenght.Text) < 2) Then
            MessageBox.Show("Толщина линии не может быть меньше 2", "ВНИМАНИЕ", MessageBoxButtons.OK)
            tbAxYTickLenght.Text = "2"
            Exit Sub
        End If

        'В зависимости от нажатой кнопки увеличиваем/уменьшаем длину
        If e.Type = ScrollEventType.SmallDecrement Then
            tbAxYTickLenght.Text = CInt(tbAxYTickLenght.Text) + 1
        End If
        If e.Type = ScrollEventType.SmallIncrement AndAlso CInt(tbAxYTickLenght.Text) > 2 Then
            tbAxYTickLenght.Text = CInt(tbAxYTickLenght.Text) - 1
        End If
    End Sub

    ''' <summary>
    ''' Same stepping for the plot line thickness, with a floor of 1.
    ''' </summary>
    Private Sub vsbGraphLineWeight_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsbGraphLineWeight.Scroll
        'Проверяем вводимые значения
        If (Not IsNumeric(tbGraphWeight.Text) OrElse CInt(tbGraphWeight.Text) < 1) Then
            MessageBox.Show("Толщина линии не может быть меньше 1", "ВНИМАНИЕ", MessageBoxButtons.OK)
            tbGraphWeight.Text = "1"
            Exit Sub
        End If

        'В зависимости от нажатой кнопки увеличиваем/уменьшаем толщину
        If e.Type = ScrollEventType.SmallDecrement Then
            tbGraphWeight.Text = CInt(tbGraphWeight.Text) + 1
        End If
        If e.Type = ScrollEventType.SmallIncrement AndAlso CInt(tbGraphWeight.Text) > 1 Then
            tbGraphWeight.Text = CInt(tbGraphWeight.Text) - 1
        End If
    End Sub

    ''' <summary>
    ''' Same stepping for the node point size, with a floor of 4: a value of 3 is reset to 4.
    ''' </summary>
    Private Sub vsbGraphPointWeight_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsbGraphPointWeight.Scroll
        'Проверяем вводимые значения
        If (Not IsNumeric(tbPointWeight.Text) OrElse CInt(tbPointWeight.Text) < 4) Then
            MessageBox.Show("Размер точки не может быть меньше 4", "ВНИМАНИЕ", MessageBoxButtons.OK)
            tbPointWeight.Text = "4"
            Exit Sub
        End If

        'В зависимости от нажатой кнопки увеличиваем/уменьшаем размер
        If e.Type = ScrollEventType.SmallDecrement Then
            tbPointWeight.Text = CInt(tbPointWeight.Text) + 1
        End If
        If e.Type = ScrollEventType.SmallIncrement AndAlso CInt(tbPointWeight.Text) > 4 Then
            tbPointWeight.Text = CInt(tbPointWeight.Text) - 1
        End If
    End Sub

    Private Sub btGraphNameColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btGraphNameColor.Click
        'Выбираем диалог цвета
        Dim ColorDialog As New ColorDialog()
        'Задаем начальный цвет
        ColorDialog.Color = btGraphNameColor.BackColor
        'Если изменен цвет
        If ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'Задаем новый цвет диалога
            btGraphNameColor.BackColor = ColorDialog.Color
            ' Title colours also have a preview label, so it is repainted at once. The axis, grid,
            ' tick and point colours have no preview.
            lbGraphName.ForeColor = ColorDialog.Color
        End If
    End Sub

    Private Sub btAxXNameColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAxXNameColor.Click
        'Выбираем диалог цвета
        Dim ColorDialog As New ColorDialog()
        'Задаем начальный цвет
        ColorDialog.Color = btAxXNameColor.BackColor
        'Если изменен цвет
        If ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'Задаем новый цвет диалога
            btAxXNameColor.BackColor = ColorDialog.Color
            ' Keeps the X axis name preview in step with the stored colour.
            lbAxXName.ForeColor = ColorDialog.Color
        End If
    End Sub

    Private Sub btAxYNameColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAxYNameColor.Click
        'Выбираем диалог цвета
        Dim ColorDialog As New ColorDialog()
        'Задаем начальный цвет
        ColorDialog.Color = btAxYNameColor.BackColor
        'Если изменен цвет
        If ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'Задаем новый цвет диалога
            btAxYNameColor.BackColor = ColorDialog.Color
            ' Keeps the Y axis name preview in step with the stored colour.
            lbAxYName.ForeColor = ColorDialog.Color
        End If
    End Sub

    ''' <summary>
    ''' The font is stored in GraphNameFont and then shown on the preview. Cancelling the font
    ''' dialog keeps the previous font.
    ''' </summary>
    Private Sub btGraphNameFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btGraphNameFont.Click
        'Выбираем диалог шрифта
        Dim FontDialog As New FontDialog()
        'Задаем начальный шрифт
        FontDialog.Font = GraphNameFont
        'Если изменен шрифт
        If FontDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'Задаем новый шрифт диалога
            GraphNameFont = FontDialog.Font
            ' The preview label must follow the field, because Load only copied it once.
            lbGraphName.Font = GraphNameFont
        End If
    End Sub

    Private Sub btAxXNameFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAxXNameFont.Click
        'Выбираем диалог шрифта
        Dim FontDialog As New FontDialog()
        'Задаем начальный шрифт
        FontDialog.Font = AxisXNameFont
        'Если изменен шрифт
        If FontDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'Задаем новый шрифт диалога
            AxisXNameFont = FontDialog.Font
            ' Keeps the X axis name preview in step with AxisXNameFont.
            lbAxXName.Font = AxisXNameFont
        End If
    End Sub

    Private Sub btAxYNameFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAxYNameFont.Click
        'Выбираем диалог шрифта
        Dim FontDialog As New FontDialog()
        'Задаем начальный шрифт
        FontDialog.Font = AxisYNameFont
        'Если изменен шрифт
        If FontDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'Задаем новый шрифт диалога
            AxisYNameFont = FontDialog.Font
            ' Keeps the Y axis name preview in step with AxisYNameFont.
            lbAxYName.Font = AxisYNameFont
        End If
    End Sub

    ''' <summary>
    ''' Same stepping for the X grid line thickness, with a floor of 1.
    ''' </summary>
    Private Sub vsbAxXGridLineWeight_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsbAxXGridLineWeight.Scroll
        'Проверяем вводимые значения
        If (Not IsNumeric(tbAxXGridLineWeight.Text) OrElse CInt(tbAxXGridLineWeight.Text) < 1) Then
            MessageBox.Show("Толщина линии не может быть меньше 1", "ВНИМАНИЕ", MessageBoxButtons.OK)
            tbAxXGridLineWeight.Text = "1"
            Exit Sub
        End If

        'В зависимости от нажатой кнопки увеличиваем/уменьшаем толщину
        If e.Type = ScrollEventType.SmallDecrement Then
            tbAxXGridLineWeight.Text = CInt(tbAxXGridLineWeight.Text) + 1
        End If
        If e.Type = ScrollEventType.SmallIncrement AndAlso CInt(tbAxXGridLineWeight.Text) > 1 Then
            tbAxXGridLineWeight.Text = CInt(tbAxXGridLineWeight.Text) - 1
        End If
    End Sub

    ''' <summary>
    ''' Same stepping for the Y grid line thickness, with a floor of 1.
    ''' </summary>
    Private Sub vsbAxYGridLineWeight_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsbAxYGridLineWeight.Scroll
        'Проверяем вводимые значения
        If (Not IsNumeric(tbAxYGridLineWeight.Text) OrElse CInt(tbAxYGridLineWeight.Text) < 1) Then
            MessageBox.Show("Толщина линии не может быть меньше 1", "ВНИМАНИЕ", MessageBoxButtons.OK)
            tbAxYGridLineWeight.Text = "1"
            Exit Sub
        End If

        'В зависимости от нажатой кнопки увеличиваем/уменьшаем толщину
        If e.Type = ScrollEventType.SmallDecrement Then
            tbAxYGridLineWeight.Text = CInt(tbAxYGridLineWeight.Text) + 1
        End If
        If e.Type = ScrollEventType.SmallIncrement AndAlso CInt(tbAxYGridLineWeight.Text) > 1 Then
            tbAxYGridLineWeight.Text = CInt(tbAxYGridLineWeight.Text) - 1
        End If
    End Sub

    Private Sub btAxXGridLineColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAxXGridLineColor.Click
        'Выбираем диалог цвета
        Dim ColorDialog As New ColorDialog()
        'Задаем начальный цвет
        ColorDialog.Color = btAxXGridLineColor.BackColor
        'Если изменен цвет
        If ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'Задаем новый цвет диалога
            btAxXGridLineColor.BackColor = ColorDialog.Color
        End If
    End Sub

    Private Sub btAxYGridLineColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAxYGridLineColor.Click
        'Выбираем диалог цвета
        Dim ColorDialog As New ColorDialog()
        'Задаем начальный цвет
        ColorDialog.Color = btAxYGridLineColor.BackColor
        'Если изменен цвет
        If ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'Задаем новый цвет диалога
            btAxYGridLineColor.BackColor = ColorDialog.Color
        End If
    End Sub

    Private Sub btPointColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPointColor.Click
        'Выбираем диалог цвета
        Dim ColorDialog As New ColorDialog()
        'Задаем начальный цвет
        ColorDialog.Color = btPointColor.BackColor
        'Если изменен цвет
        If ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'Задаем новый цвет диалога
            btPointColor.BackColor = ColorDialog.Color
        End If
    End Sub

    Private Sub btGraphColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btGraphColor.Click
        'Выбираем диалог цвета
        Dim ColorDialog As New ColorDialog()
        'Задаем начальный цвет
        ColorDialog.Color = btGraphColor.BackColor
        'Если изменен цвет
        If ColorDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'Задаем новый цвет диалога
            btGraphColor.BackColor = ColorDialog.Color
        End If
    End Sub
End Class
