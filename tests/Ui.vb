Imports System.Reflection

''' <summary>
''' Приемы тестов: график рисуется в Bitmap через событие Paint, модальное окно получает ответ по
''' таймеру, элементы окон ищутся по имени.
''' </summary>
Module Ui
    Public ReadOnly Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Function Paint(pb As PictureBox) As Bitmap
        Dim bmp As New Bitmap(pb.Width, pb.Height)
        pb.DrawToBitmap(bmp, New Rectangle(0, 0, pb.Width, pb.Height))
        Return bmp
    End Function

    ''' <summary>
    ''' Выполняет trigger; модальное окно, которое он откроет, получает act и должно быть им закрыто.
    ''' Сбой внутри act закрывает окно и повторяется после trigger.
    ''' </summary>
    Sub Answer(act As Action(Of Form), trigger As Action)
        Dim failure As Exception = Nothing
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim f As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                               If f Is Nothing OrElse Not f.Modal Then Return
                               t.Stop()
                               Try
                                   act(f)
                               Catch ex As Exception
                                   failure = ex
                                   f.Close()
                               End Try
                           End Sub
        t.Start()
        trigger()
        t.Stop()
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' Открывает окно настроек пунктом меню, как правый щелчок и "Настройки", задает в нем
    ''' значения и нажимает кнопку button.
    ''' </summary>
    Sub Settings(item As ToolStripMenuItem, act As Action(Of Form), button As String)
        Answer(Sub(f)
                   act(f)
                   Ctl(Of Button)(f, button).PerformClick()
               End Sub, AddressOf item.PerformClick)
    End Sub

    Function Ctl(Of T As Control)(f As Control, name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>
    ''' Вызывает защищенный обработчик элемента (OnClick, OnScroll) так, как его вызывает щелчок.
    ''' </summary>
    Sub Raise(c As Control, method As String, e As EventArgs)
        c.GetType.GetMethod(method, Hidden).Invoke(c, {e})
    End Sub

    ''' <summary>
    ''' Диалог цвета или шрифта, показанный формой f: выбирает value и нажимает OK.
    ''' </summary>
    Sub Choose(f As Form, prop As String, value As Object)
        Dim dlg As Object = f.GetType.GetField("owner", Hidden).GetValue(f)
        dlg.GetType.GetProperty(prop).SetValue(dlg, value)
        f.Controls.OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
    End Sub

    ''' <summary>
    ''' Текст окна сообщения; окно закрывается его кнопкой.
    ''' </summary>
    Function CloseMessage(f As Form) As String
        Dim text As String = f.GetType.GetField("msgbox_text", Hidden).GetValue(f)
        f.Controls.OfType(Of Button).First().PerformClick()
        Return text
    End Function

    ''' <summary>
    ''' Текст окна сообщения, которое откроет trigger, или Nothing, если окна не было.
    ''' </summary>
    Function MessageOf(trigger As Action) As String
        Dim text As String = Nothing
        Answer(Sub(f) text = CloseMessage(f), trigger)
        Return text
    End Function

    ''' <summary>
    ''' Рисует график в другом потоке: False, если рисование не кончилось за 10 секунд.
    ''' </summary>
    Function Ends(paint As PaintEventHandler, pb As PictureBox) As Boolean
        Dim bmp As New Bitmap(pb.Width, pb.Height)
        Return Task.Run(Sub() paint(pb, New PaintEventArgs(Graphics.FromImage(bmp), Rectangle.Empty))).Wait(10000)
    End Function

    ''' <summary>
    ''' Есть ли цвет c в точке (x, y) или рядом с ней, на 1 пиксель в любую сторону.
    ''' </summary>
    Function Near(bmp As Bitmap, x As Double, y As Double, c As Color) As Boolean
        For dx = -1 To 1
            For dy = -1 To 1
                If bmp.GetPixel(CInt(x) + dx, CInt(y) + dy).ToArgb = c.ToArgb Then Return True
            Next
        Next
        Return False
    End Function

    ''' <summary>
    ''' Пиксель точки данных (x, y) при осях от xmin до xmax и от ymin до ymax. Оси находятся на
    ''' рисунке по цвету; правый край поля - 95% ширины, верхний - 5% высоты (без названия).
    ''' </summary>
    Function At(bmp As Bitmap, xmin As Double, xmax As Double, ymin As Double, ymax As Double, x As Double, y As Double) As PointF
        Dim left As Integer = Col(bmp, Color.Black), bottom As Integer = Row(bmp, Color.Black)
        Return New PointF(left + (x - xmin) / (xmax - xmin) * (bmp.Width * 0.95 - left),
                          bottom - (y - ymin) / (ymax - ymin) * (bottom - bmp.Height * 0.05))
    End Function

    Function Count(bmp As Bitmap, c As Color) As Integer
        Return Enumerable.Range(0, bmp.Height).Sum(Function(y) InRow(bmp, y, c))
    End Function

    ''' <summary>
    ''' Строка (или столбец) с наибольшим числом пикселей цвета c, например ось.
    ''' </summary>
    Function Row(bmp As Bitmap, c As Color) As Integer
        Return Enumerable.Range(0, bmp.Height).OrderByDescending(Function(y) InRow(bmp, y, c)).First()
    End Function

    Function InRow(bmp As Bitmap, y As Integer, c As Color) As Integer
        For x = 0 To bmp.Width - 1
            If bmp.GetPixel(x, y).ToArgb = c.ToArgb Then InRow += 1
        Next
    End Function

    Function Col(bmp As Bitmap, c As Color) As Integer
        Return Enumerable.Range(0, bmp.Width).OrderByDescending(Function(x) InCol(bmp, x, c)).First()
    End Function

    Function InCol(bmp As Bitmap, x As Integer, c As Color) As Integer
        For y = 0 To bmp.Height - 1
            If bmp.GetPixel(x, y).ToArgb = c.ToArgb Then InCol += 1
        Next
    End Function
End Module
