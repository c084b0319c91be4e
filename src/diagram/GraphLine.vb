#Region "Imports"

Imports System.Windows.Forms
Imports System.Drawing

#End Region

Namespace diagram
''' <summary>
''' Создает простой график с использованием переданного в виде координат массива.
''' </summary>
Public Class GraphLine

#Region "Поля"

    Private WithEvents pb As PictureBox
    Private X(), Y() As Double     'Массивы координат графика.
    Private MaxX, MinX, MaxY, MinY As Double     'Максимальные и минимальные значения координат для вычисления относительного масштаба.
    Private NGraph As Integer             'Количество графиков

#Region "Настраиваемые свойства"
#Region "Цвета"

    Private AxisXColor As Color      'Ось X.
    Private AxisYColor As Color      'Ось Y.
    Private GraphLineColor As Color  'Линия графика.
    Private BackColor As Color       'Фон.
    Private FontXColor As Color      'Шрифт на оси Х.
    Private FontYColor As Color      'Шрифт на оси Y.
    Private GridXColor As Color      'Сетка по ОХ.
    Private GridYColor As Color      'Сетка по ОY.
    Private TiсkMajorXColor As Color  'Отметки (главные) на оси X.
    Private TiсkMajorYColor As Color  'Отметки (главные) на оси Y.
    Private GraphPointColor As Color  'цвет Точек
    Private GraphNameColor As Color   'цвет названия графика
    Private AxisXNameColor As Color   'цвет названия осей
    Private AxisYNameColor As Color

#End Region
#Region "Размеры (Weight - ширина, Lenght - длина, Place - расположение)"

    Private AxisXWeight As Integer ' толщина осей
    Private AxisYWeight As Integer
    Private GraphLineWeight As Integer   'толщина линии графика
    Private GridXWeight As Integer          'толщина линий сетки
    Private GridYWeight As Integer
    Private GraphPointWeight As Integer     'размер точек
    Private TiсkMajorXWeight As Integer     'толщина основных засечек
    Private TiсkMinorXWeight As Integer
    Private TiсkMajorYWeight As Integer     'толщина основных засечек
    Private TiсkMinorYWeight As Integer
    Private TiсkMajorXLenght As Integer     'длина основных засечек
    Private TiсkMinorXLenght As Integer
    Private TiсkMajorYLenght As Integer     'длина основных засечек
    Private TiсkMinorYLenght As Integer
    Private TiсkXPlace As Integer           'Расположение засечек
    Private TiсkYPlace As Integer

#End Region
#Region "Настройки (Критерии)"

    Private AutoScaleX As Boolean          'автоматический расчет мастштаба графика
    Private AutoScaleY As Boolean
    Private AutoTiсkXMajor As Boolean      'Автоматический расчет осевых отметок
    Private AutoTiсkXMinor As Boolean
    Private AutoTiсkYMajor As Boolean
    Private AutoTiсkYMinor As Boolean
    Private GridXMajorOn As Boolean             'Сетка на графике вкл/выкл (Major или Minor)
    Private GridXMinor As Boolean
    Private GridYMajorOn As Boolean
    Private GridYMinor As Boolean
    Private LabelXMajorOn As Boolean       'Обозначение значения (главные засечки)
    Private LabelYMajorOn As Boolean
    Private GraphLineOn As Boolean          ' наличие линии на графике
    Private GraphPointOn As Boolean         ' наличие точк на графике
    Private AxisXFont As Font             'Шрифт на оси.
    Private AxisYFont As Font             'Шрифт на оси.
    Private GraphNameFont As Font         'шрифт названия графика
    Private AxXNameFont As Font           'шрифт названия осей
    Private AxYNameFont As Font

    Private ScX As ScaleType
    Private ScY As ScaleType

#End Region

    Dim cm As ContextMenuStrip = New ContextMenuStrip  'контекстное меню
    Public WithEvents cmSave As ToolStripMenuItem = New ToolStripMenuItem

    Public WithEvents cmSet As ToolStripMenuItem = New ToolStripMenuItem
    Public WithEvents cmPrint As ToolStripMenuItem = New ToolStripMenuItem

#End Region
#Region "Переменные"

    Dim GraphName As String    'название графика
    Dim AxXName As String   'оя х и у
    Dim AxYName As String

    Dim DlY As Double   'расчет минимальных и текущих значений осей
    Dim stY As Double
    Dim tstY As Double
    Dim AxYMin As Double
    Dim AxYMax As Double
    Dim HatchY As Double

    Dim DlX As Double
    Dim stX As Double
    Dim tstX As Double
    Dim AxXMin As Double
    Dim AxXMax As Double
    Dim HatchX As Double

#End Region
#End Region
#Region "Конструктор"

    Public Sub New(ByVal pb1 As PictureBox)
        pb = pb1
        With cmSave
            .Text = "Сохранить"
        End With

        With cmSet
            .Text = "Настройки"
        End With

        With cmPrint
            .Text = "Печать"
        End With

        cm.Items.AddRange(New ToolStripItem() {cmSet, cmSave, cmPrint})
        ' Only Settings is enabled, because Save and Print have no handlers here.
        cmSave.Enabled = False
        cmPrint.Enabled = False   'недоступно, так как функционал не реализован
        AxisXWeight = 1
        AxisYWeight = 1
        GraphLineWeight = 2
        GraphPointWeight = 6
        GridXWeight = 1
        GridYWeight = 1
        TiсkMajorXWeight = 1
        TiсkMinorXWeight = 1
        TiсkMajorYWeight = 1
        TiсkMinorYWeight = 1
        TiсkMajorXLenght = 3
        TiсkMajorYLenght = 3
        ' Minor ticks are two pixels shorter than the major ones, which makes them 1 px by
        ' default. This is set only here, so a later change to the major length does not carry
        ' over.
        TiсkMinorXLenght = TiсkMajorXLenght - 2
        TiсkMinorYLenght = TiсkMajorYLenght - 2
        TiсkXPlace = 0
        TiсkYPlace = 0
        AutoScaleX = True
        AutoScaleY = True
        GraphLineOn = True
        GraphPointOn = True
        AutoTiсkXMajor = True
        AutoTiсkYMajor = True
        AutoTiсkXMinor = False
        AutoTiсkYMinor = False
        LabelXMajorOn = True
        LabelYMajorOn = True
        GridXMajorOn = True
        GridYMajorOn = True
        AxisXFont = New Font("Times", 10, FontStyle.Bold)
        AxisYFont = New Font("Times", 10, FontStyle.Bold)
        GraphNameFont = New Font("Times", 12, FontStyle.Bold)
        AxXNameFont = New Font("Times", 10, FontStyle.Bold)
        AxYNameFont = New Font("Times", 10, FontStyle.Bold)

        GraphLineColor = Color.DarkRed
        GraphPointColor = Color.DarkBlue
        FontXColor = Color.DarkBlue
        FontYColor = Color.DarkBlue
        AxisXColor = Color.Black
        AxisYColor = Color.Black
        BackColor = Color.LightYellow
        GridXColor = Color.LightGray
        GridYColor = Color.LightGray

        ' The tick colors copy the axis colors once. Changing an axis color later leaves the ticks
        ' as they were.
        TiсkMajorXColor = AxisXColor
        TiсkMajorYColor = AxisYColor

        GraphNameColor = Color.Black
        AxisXNameColor = Color.Black
        AxisYNameColor = Color.Black


    End Sub
#End Region
#Region "Контекстное меню"

    Private Sub cmSet_Click(sender As Object, e As EventArgs) Handles cmSet.Click

        Dim GLS As GraphLineSet = New GraphLineSet
        GLS.chkbAxXAutoScale.Checked = AutoScaleX
        GLS.tbAxXMin.Text = AxXMin
        GLS.tbAxXMax.Text = AxXMax
        GLS.tbAxXStep.Text = tstX
        GLS.tbAxXWeight.Text = AxisXWeight
        GLS.btAxXColor.BackColor = AxisXColor
        GLS.AxisXFont = AxisXFont
        GLS.btAxXFontColor.BackColor = FontXColor

        GLS.chkbAxYAutoScale.Checked = AutoScaleY
        GLS.tbAxYMin.Text = AxYMin
        GLS.tbAxYMax.Text = AxYMax
        GLS.tbAxYStep.Text = tstY
        GLS.tbAxYWeight.Text = AxisYWeight
        GLS.btAxYColor.BackColor = AxisYColor
        GLS.AxisYFont = AxisYFont
        GLS.btAxYFontColor.BackColor = FontYColor

        GLS.btBackColor.BackColor = BackColor
        GLS.chkbAxXTickMajor.Checked = AutoTiсkXMajor
        GLS.chkbAxYTickMajor.Checked = AutoTiсkYMajor

        GLS.tbAxXTickWeight.Text = TiсkMajorXWeight
        GLS.tbAxYTickWeight.Text = TiсkMajorYWeight
        GLS.tbAxXTickLenght.Text = TiсkMajorXLenght
        GLS.tbAxYTickLenght.Text = TiсkMajorYLenght
        GLS.btAxXTickColor.BackColor = TiсkMajorXColor
        GLS.btAxYTickColor.BackColor = TiсkMajorYColor
        GLS.cbAxXTickPlace.SelectedIndex = TiсkXPlace
        GLS.cbAxYTickPlace.SelectedIndex = TiсkYPlace

        GLS.chkbAxXTextMajor.Checked = LabelXMajorOn
        GLS.chkbAxYTextMajor.Checked = LabelYMajorOn

        GLS.chkbGraphOn.Checked = GraphLineOn
        GLS.tbGraphWeight.Text = GraphLineWeight
        GLS.btGraphColor.BackColor = GraphLineColor

        GLS.chkbPointOn.Checked = GraphPointOn
        GLS.tbPointWeight.Text = GraphPointWeight
        GLS.btPointColor.BackColor = GraphPointColor
        GLS.tbGraphName.Text = GraphName
        GLS.tbAxXName.Text = AxXName
        GLS.tbAxYName.Text = AxYName
        GLS.btGraphNameColor.BackColor = GraphNameColor
        GLS.btAxXNameColor.BackColor = AxisXNameColor
        GLS.btAxYNameColor.BackColor = AxisYNameColor
        GLS.GraphNameFont = GraphNameFont
        GLS.AxisXNameFont = AxXNameFont
        GLS.AxisYNameFont = AxYNameFont

        GLS.chkbGridAxXOn.Checked = GridXMajorOn
        GLS.chkbGridAxYOn.Checked = GridYMajorOn
        GLS.tbAxXGridLineWeight.Text = GridXWeight
        GLS.tbAxYGridLineWeight.Text = GridYWeight
        GLS.btAxXGridLineColor.BackColor = GridXColor
        GLS.btAxYGridLineColor.BackColor = GridYColor


        If GLS.ShowDialog() = Windows.Forms.DialogResult.OK Then
            AutoScaleX = GLS.chkbAxXAutoScale.Checked
            If AutoScaleX = True Then
                ' The auto bounds reuse DlX and DlY from the last CreateOne pass, so the picture
                ' box must have been painted at least once before the settings are applied. The
                ' next repaint computes the bounds again anyway.
                stX = DlX / X.GetLength(0)
                tstX = 10 ^ (Math.Ceiling(Math.Log10(stX)))
                AxXMin = tstX * Math.Floor(MinX / tstX)
                AxXMax = tstX * Math.Ceiling(MaxX / tstX)

            Else
                ' The text boxes are converted to numbers implicitly. The dialog's OK takes only
                ' numbers in them.
                tstX = GLS.tbAxXStep.Text
                AxXMin = GLS.tbAxXMin.Text
                AxXMax = GLS.tbAxXMax.Text

            End If

            AxisXWeight = GLS.tbAxXWeight.Text
            AxisXColor = GLS.btAxXColor.BackColor
            AxisXFont = GLS.AxisXFont
            FontXColor = GLS.btAxXFontColor.BackColor

            AutoScaleY = GLS.chkbAxYAutoScale.Checked
            If AutoScaleY = True Then
                stY = DlY / Y.GetLength(0)
                tstY = 10 ^ (Math.Ceiling(Math.Log10(stY)))
                AxYMin = tstY * Math.Floor(MinY / tstY)
                AxYMax = tstY * Math.Ceiling(MaxY / tstY)

            Else
                tstY = GLS.tbAxYStep.Text
                AxYMin = GLS.tbAxYMin.Text
                AxYMax = GLS.tbAxYMax.Text

            End If
            AxisYWeight = GLS.tbAxYWeight.Text
            AxisYColor = GLS.btAxYColor.BackColor
            AxisYFont = GLS.AxisYFont
            FontYColor = GLS.btAxYFontColor.BackColor

            BackColor = GLS.btBackColor.BackColor

            AutoTiсkXMajor = GLS.chkbAxXTickMajor.Checked
            AutoTiсkYMajor = GLS.chkbAxYTickMajor.Checked

            TiсkMajorXWeight = GLS.tbAxXTickWeight.Text
            TiсkMajorYWeight = GLS.tbAxYTickWeight.Text
            TiсkMajorXLenght = GLS.tbAxXTickLenght.Text
            TiсkMajorYLenght = GLS.tbAxYTickLenght.Text
            TiсkMajorXColor = GLS.btAxXTickColor.BackColor
            TiсkMajorYColor = GLS.btAxYTickColor.BackColor
            TiсkXPlace = GLS.cbAxXTickPlace.SelectedIndex
            TiсkYPlace = GLS.cbAxYTickPlace.SelectedIndex

            LabelXMajorOn = GLS.chkbAxXTextMajor.Checked
            LabelYMajorOn = GLS.chkbAxYTextMajor.Checked

            GraphLineOn = GLS.chkbGraphOn.Checked
            GraphLineWeight = GLS.tbGraphWeight.Text
            GraphLineColor = GLS.btGraphColor.BackColor

            GraphPointOn = GLS.chkbPointOn.Checked
            GraphPointWeight = GLS.tbPointWeight.Text
            GraphPointColor = GLS.btPointColor.BackColor

            GraphName = GLS.tbGraphName.Text
            AxXName = GLS.tbAxXName.Text
            AxYName = GLS.tbAxYName.Text
            GraphNameColor = GLS.btGraphNameColor.BackColor
            AxisXNameColor = GLS.btAxXNameColor.BackColor
            AxisYNameColor = GLS.btAxYNameColor.BackColor
            GraphNameFont = GLS.GraphNameFont
            AxXNameFont = GLS.AxisXNameFont
            AxYNameFont = GLS.AxisYNameFont

            GridXMajorOn = GLS.chkbGridAxXOn.Checked
            GridYMajorOn = GLS.chkbGridAxYOn.Checked
            GridXWeight = GLS.tbAxXGridLineWeight.Text
            GridYWeight = GLS.tbAxYGridLineWeight.Text
            GridXColor = GLS.btAxXGridLineColor.BackColor
            GridYColor = GLS.btAxYGridLineColor.BackColor

            ' The refresh comes last so that the repaint sees every setting taken from the dialog.
            pb.Refresh()
        End If
        GLS.Dispose()

    End Sub


#End Region
#Region "Свойства"

    Public Property arrX As Double()
        Set(value As Double())
            X = value
        End Set
        Get
            Return X
        End Get
    End Property

    Public Property arrY As Double()
        Set(value As Double())
            Y = value
        End Set
        Get
            Return Y
        End Get
    End Property

    Public Property GraphCount As Integer         'свойство график персонально. Содержит номер(-N) в массиве графиков.
        Set(value As Integer)
            NGraph = value
        End Set
        Get
            Return NGraph
        End Get
    End Property

    Public Property ScaleX As ScaleType        'свойство график персонального масштаба. Содержит тип маштаба Ln, Log10, Line, Exp.
        Set(value As ScaleType)
            ScX = value

        End Set
        Get
            Return ScX

        End Get
    End Property

    Public Property ScaleY As ScaleType        'свойство график персонального масштаба. Содержит тип маштаба Ln, Log10, Line, Exp.
        Set(value As ScaleType)
            ScY = value

        End Set
        Get
            Return ScY

        End Get
    End Property

    Public Property ScaleXAuto As Boolean      'отрицательный ответ означает ручные настройки
        Get
            Return AutoScaleX
        End Get
        Set(value As Boolean)
            AutoScaleX = value
        End Set
    End Property

    Public Property ScaleYAuto As Boolean      'отрицательный ответ означает ручные настройки
        Get
            Return AutoScaleY
        End Get
        Set(value As Boolean)
            AutoScaleY = value
        End Set
    End Property


#End Region
#Region "Функция построения"


    ''' <summary>
    ''' Подпрограмма построения графика.
    ''' </summary>
    ''' <remarks>Не точно координирует в соответствии с отсчетами координатной сетки.</remarks>
    Public Sub CreateOne(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)

        ' Any exception while drawing ends up in the Catch, so the picture keeps whatever was
        ' drawn before the failing step. Because this runs on every repaint, the message box can
        ' appear again each time.
        Try
            Dim g As Graphics = e.Graphics
            With g
                .Clear(BackColor)
                .PageUnit = GraphicsUnit.Pixel
                .SmoothingMode = Drawing2D.SmoothingMode.HighQuality
                .PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
            End With
            Dim pbhigh, i, pbwidth As Integer
            Dim factorY, factorX As Double
            Dim WStarX, WstarY As Double
            Dim ASizeymin, ASizeymax, ASizeX, ASizeGrName As SizeF
            Dim IndentRight, IndentLeft, IndentBottom, IndentTop As Single
            'Проверка/расчет оси координат.
            pbhigh = pb.Height  'Сохраняем высоту PictureBox в локальную переменную.
            pbwidth = pb.Width
            ' The extremes are taken again on every paint, so replacing arrX or arrY only needs a
            ' repaint.
            MaxX = StatCalc.MaxArr(X)
            MinX = StatCalc.MinArr(X)
            MaxY = StatCalc.MaxArr(Y)
            MinY = StatCalc.MinArr(Y)

            DlX = MaxX - MinX
            DlY = MaxY - MinY

            If AutoScaleY = True Then
                ' Auto scale: the average spacing between points is rounded up to a power of ten,
                ' and the bounds are snapped outward to multiples of that step. For example, Y
                ' from 3 to 47 over 10 points gives stY = 4.4, tstY = 10^ceil(0.64) = 10, and an
                ' axis of 0..50. With no spread Log10 gets 0 and the step and bounds stop being
                ' finite numbers, so equal values get an axis of step 1 from one below to one above.
                stY = DlY / Y.GetLength(0)
                tstY = 10 ^ (Math.Ceiling(Math.Log10(stY)))
                AxYMin = tstY * Math.Floor(MinY / tstY)
                AxYMax = tstY * Math.Ceiling(MaxY / tstY)
                If DlY = 0 Then tstY = 1 : AxYMin = Math.Floor(MinY) - 1 : AxYMax = AxYMin + 2

            End If

            If AutoScaleX = True Then
                stX = DlX / X.GetLength(0)
                tstX = 10 ^ (Math.Ceiling(Math.Log10(stX)))
                AxXMin = tstX * Math.Floor(MinX / tstX)
                AxXMax = tstX * Math.Ceiling(MaxX / tstX)
                If DlX = 0 Then tstX = 1 : AxXMin = Math.Floor(MinX) - 1 : AxXMax = AxXMin + 2

            End If

            ' A Double passed to MeasureString is converted to text with the current culture, the
            ' same way the labels are drawn.
            ASizeymax = g.MeasureString(AxYMax, AxisYFont)
            ASizeymin = g.MeasureString(AxYMin, AxisYFont)
            ' The left margin is the wider of the min and max labels plus the tick length, so the
            ' labels drawn at x = 0 end where the tick begins. Without labels the margin falls
            ' back to 5% of the width.
            If LabelYMajorOn = True Then   'Смещение координатной оси, отступ слева для оси 
                IndentLeft = Math.Max(ASizeymax.Width, ASizeymin.Width) + TiсkMajorYLenght
            Else : IndentLeft = pbwidth * 0.05
            End If
            IndentRight = pbwidth * 0.05

            ASizeX = g.MeasureString(AxYMin, AxisXFont)
            If LabelXMajorOn = True Then  'Смещение координатной оси+(Шаг-1), отступ снизу для оси
                IndentBottom = ASizeX.Height + TiсkMajorXLenght
            Else : IndentBottom = pbhigh * 0.05
            End If

            ASizeGrName = g.MeasureString(GraphName, GraphNameFont)
            ' The top margin leaves room for the title height plus one pixel, or 5% of the height
            ' when there is no title.
            If GraphName <> "" Then  'Смещение координатной оси, отступ сверху для оси при наличии и отсутствии надписи на оси
                IndentTop = ASizeGrName.Height + 1
            Else : IndentTop = pbhigh * 0.05
            End If

            'Определяем смасштабируем координатную сетку с учетом введенных максимальных и минимальных значений.
            factorX = (pbwidth - IndentLeft - IndentRight) / (AxXMax - AxXMin)
            ' Pixels per data unit: the space left after the margins divided by the axis span. The
            ' manual min and max from the settings dialog must differ, or this divides by zero.
            factorY = (pbhigh - IndentBottom - IndentTop) / (AxYMax - AxYMin)
            'Параллельный перенос начала координат на величину начала координатных осей.(Wstar и Wy)
            WStarX = AxXMin * factorX - IndentLeft  ' на сколько в лево ехать 
            ' Screen position is X*factorX - WStarX = IndentLeft + (X - AxXMin)*factorX, and
            ' -Y*factorY - WstarY = (pbhigh - IndentBottom) - (Y - AxYMin)*factorY. Y is negated
            ' because GDI+ y grows downward, so AxYMin lands on the X axis and AxYMax at the top
            ' margin IndentTop. For example, with pbwidth 400, IndentLeft 30, IndentRight 20 and an
            ' axis of 0..50, factorX is 350/50 = 7 and X = 10 is drawn at 30 + 70 = 100 px.
            WstarY = -AxYMin * factorY - (pbhigh - IndentBottom)  ' на сколько верх ехать

            'Ось Х
            g.DrawLine(New Pen(AxisXColor, AxisXWeight), IndentLeft, pbhigh - IndentBottom, pbwidth - IndentRight, pbhigh - IndentBottom)
            'Ось У
            g.DrawLine(New Pen(AxisYColor, AxisYWeight), IndentLeft, pbhigh - IndentBottom, IndentLeft, IndentTop)
            'Основные засечки и подпись на осях. 

            'Оси красим, затем засечки примерно на точке вставляем
            i = 0
            HatchY = AxYMin
            ' The test uses the previous HatchY, so the loop still draws the mark equal to AxYMax.
            ' For 0..50 with step 10 it draws 0, 10, ..., 50, which is six marks with the first at
            ' i = 0. A step that is not above 0 draws no marks.
            While tstY > 0 AndAlso HatchY + tstY <= AxYMax
                HatchY = AxYMin + tstY * i

                ' No grid line at i = 0, because that line would sit on the X axis itself.
                If i > 0 Then
                    'Координатная сетка.
                    If GridYMajorOn = True Then  ' по сетке Y 
                        g.DrawLine(New Pen(GridYColor, GridYWeight), IndentLeft, CSng(-HatchY * factorY - WstarY), pbwidth - IndentRight, CSng(-HatchY * factorY - WstarY))
                    End If

                End If
                If AutoTiсkYMajor = True Then
                    ' TiсkYPlace 0 draws the tick outside (left of the axis), 1 draws it centred
                    ' across the axis, and 2 draws it inside the plot. The X ticks use the same
                    ' codes, with 0 meaning below the axis.
                    If TiсkYPlace = 0 Then
                        g.DrawLine(New Pen(TiсkMajorYColor, TiсkMajorYWeight), IndentLeft - TiсkMajorYLenght, CSng(-HatchY * factorY - WstarY), IndentLeft, CSng(-HatchY * factorY - WstarY))
                    End If

                    If TiсkYPlace = 1 Then
                        g.DrawLine(New Pen(TiсkMajorYColor, TiсkMajorYWeight), CSng(IndentLeft - TiсkMajorYLenght / 2), CSng(-HatchY * factorY - WstarY), CSng(IndentLeft + TiсkMajorYLenght / 2), CSng(-HatchY * factorY - WstarY))
                    End If

                    If TiсkYPlace = 2 Then
                        g.DrawLine(New Pen(TiсkMajorYColor, TiсkMajorYWeight), IndentLeft + TiсkMajorYLenght, CSng(-HatchY * factorY - WstarY), IndentLeft, CSng(-HatchY * factorY - WstarY))
                    End If

                End If

                If LabelYMajorOn = True Then
                    ' Labels are centred vertically on their tick using half the height of the max
                    ' label.
                    g.DrawString(HatchY, AxisYFont, New SolidBrush(FontYColor), 0, -HatchY * factorY - WstarY - ASizeymax.Height / 2)

                End If
                i += 1
            End While


            i = 0
            HatchX = AxXMin

            While tstX > 0 AndAlso HatchX + tstX <= AxXMax

                HatchX = AxXMin + tstX * i
                If i > 0 Then
                    'Координатная сетка.
                    If GridXMajorOn = True Then
                        g.DrawLine(New Pen(GridXColor, GridXWeight), CSng(HatchX * factorX - WStarX), pbhigh - IndentBottom, CSng(HatchX * factorX - WStarX), IndentTop)
                    End If

                End If

                If AutoTiсkXMajor = True Then

                    If TiсkXPlace = 0 Then
                        g.DrawLine(New Pen(TiсkMajorXColor, TiсkMajorXWeight), CSng(HatchX * factorX - WStarX), pbhigh - IndentBottom + TiсkMajorXLenght, CSng(HatchX * factorX - WStarX), pbhigh - IndentBottom)
                    End If

                    If TiсkXPlace = 1 Then
                        g.DrawLine(New Pen(TiсkMajorXColor, TiсkMajorXWeight), CSng(HatchX * factorX - WStarX), CSng(pbhigh - IndentBottom + TiсkMajorXLenght / 2), CSng(HatchX * factorX - WStarX), CSng(pbhigh - IndentBottom - TiсkMajorXLenght / 2))
                    End If

                    If TiсkXPlace = 2 Then
                        g.DrawLine(New Pen(TiсkMajorXColor, TiсkMajorXWeight), CSng(HatchX * factorX - WStarX), pbhigh - IndentBottom - TiсkMajorXLenght, CSng(HatchX * factorX - WStarX), pbhigh - IndentBottom)

                    End If
                End If

                If LabelXMajorOn Then
                    g.DrawString(HatchX, AxisXFont, New SolidBrush(FontXColor), HatchX * factorX - WStarX - g.MeasureString(HatchX, AxisXFont).Width / 2, pbhigh - ASizeX.Height)

                End If


                i += 1
            End While


            'Сама линия.
            If GraphLineOn = True Then
                ' Segments join each point to the next, so a single point draws no line. Y is
                ' indexed by the length of X, so arrY must have at least as many elements as arrX.
                For i = 0 To X.GetLength(0) - 2
                    g.DrawLine(New Pen(GraphLineColor, GraphLineWeight), CSng(X(i) * factorX - WStarX), CSng(-Y(i) * factorY - WstarY), CSng(X(i + 1) * factorX - WStarX), CSng(-Y(i + 1) * factorY - WstarY))
                Next
            End If

            If GraphPointOn = True Then
                For i = 0 To X.GetLength(0) - 1
                    ' The ellipse is shifted by half its size so that it is centred on the data
                    ' point.
                    g.FillEllipse(New SolidBrush(GraphPointColor), CSng(X(i) * factorX - WStarX - GraphPointWeight / 2), CSng(-Y(i) * factorY - WstarY - GraphPointWeight / 2), GraphPointWeight, GraphPointWeight)

                Next

            End If


            'название Графика
            If GraphName <> "" Then
                ' The title is centred horizontally in the top band reserved by IndentTop.
                g.DrawString(GraphName, GraphNameFont, New SolidBrush(GraphNameColor), pbwidth / 2 - ASizeGrName.Width / 2, 0)

            End If

            'название оси Х

            If AxXName <> "" Then
                Dim ASizeAxXName As SizeF = g.MeasureString(AxXName, AxXNameFont)
                ' The X axis name is right-aligned at 95% of the width and sits just above the X
                ' axis.
                g.DrawString(AxXName, AxXNameFont, New SolidBrush(AxisXNameColor), pbwidth - IndentRight - ASizeAxXName.Width, pbhigh - IndentBottom - ASizeAxXName.Height)

            End If
            'название оси у
            If AxYName <> "" Then
                ' The Y axis name is drawn at the top-left corner of the plot area, next to the
                ' top of the Y axis.
                g.DrawString(AxYName, AxYNameFont, New SolidBrush(AxisYNameColor), IndentLeft, IndentTop)

            End If

        Catch
            MessageBox.Show("Неизвестная ошибка при построении графика.", "ОШИБКА!!!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#End Region

#Region "Тип Масштабов"

    Public Enum ScaleType
        Ln      'по заисляется ln
        Log10   'по заисляется log10
        Line    'ничего не выисляется
        Exp     'по выисляется exp
    End Enum
#End Region

#Region "Показать контекстное меню"

    Private Sub CM_sh(sender As Object, e As MouseEventArgs) Handles pb.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' The menu is not attached to the picture box, so it is shown here by hand at the
            ' cursor's screen position on a right click.
            cm.Show(Cursor.Position)
        End If

    End Sub
#End Region


#Region "Сохранение графика в картинке по формату"
    Private Sub GrSave()

    End Sub
#End Region

End Class
End Namespace
