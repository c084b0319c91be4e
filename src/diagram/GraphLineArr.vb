Namespace diagram
''' <summary>
''' Draws several series from one shared X array and a Y(point, series) matrix into pb. CreateSome
''' has the signature of a Paint handler and does all drawing. arrX and arrY must be set before it
''' runs.
''' </summary>
Public Class GraphLineArr
    Private WithEvents pb As PictureBox   'поле pb графика
    ''' <summary>
    ''' X(j) is the X value of row j of Y, for every series.
    ''' </summary>
    Private X() As Double   'массив координат X - должен иметь размер Y(i).size(j)
    ''' <summary>
    ''' Y(j, i) is point j of series i: rows are points, columns are series.
    ''' </summary>
    Private Y(,) As Double  'массив координат Y
    Private MaxX, MinX, MaxY, MinY As Double 'границы окна координат по минимальным и максимальным значениям X и Y
    Private NGraph As Integer   'кол-во графиков
    Private AxXColor, AxYColor As System.Drawing.Color   'цвета осей (название по ОХ и ОY)
    Private GrLineColor() As System.Drawing.Color   'цвет линий i-го графика
    Private BColor, FontXColor, FontYColor As System.Drawing.Color      'цвет фона
    Private AxXGridColor, AxYGridColor As System.Drawing.Color  'цвет сетки осей
    Private AxXTiсkMajorColor, AxYTiсkMajorColor As System.Drawing.Color 'цвет пометок основных (и вспомогательных) делений осей
    Private GrPointColor() As System.Drawing.Color  'цвет точек i-го графика
    Private GrNameColor, AxXNameColor, AxYNameColor As System.Drawing.Color  'цвет полей ввода основных надписей
    Private AxXWeight, AxYLineWeight As Integer 'толщина осей координат (линий основных)
    Private GrLineWeight() As Integer   'толщина линий i-го графика
    Private AxXGridWeight, AxYGridWeight As Integer 'толщина линий сетки по  ОХ и ОY
    Private GrPointWeight() As Integer   'диаметр точек графика = 2*толщине
    Private AxXTiсkMajorWeight, AxXTiсkMinorWeight, AxYTiсkMajorWeight, AxYTiсkMinorWeight As Integer  'толщина линий делений основных, вспомогательных
    Private AxXTiсkMajorLenght, TiсkMinorXLenght, AxYTiсkMajorLenght, TiсkMinorYLenght As Integer 'длины пометок основных, вспомогательных делений
    Private AxXTiсkPlace As TiсkXPlace  'расположение меток деления по ОХ
    Private AxYTiсkPlace As TiсkYPlace  'расположение меток деления по ОУ
    Private AxXScaleAuto, AxYScaleAuto As Boolean  'авто(неавто) задание величины шага деления по ОХ и ОY
    Private AxXTiсkMajorOn, AutoTiсkXMinor, AxYTiсkMajorOn, AutoTiсkYMinor As Boolean   'вкл(выкл) вывода меток основных (или вспомогательных) делений по ОХ и ОY
    Private AxXGridMajorOn, GridXMinor, AxYGridMajorOn, GridYMinor As Boolean   'вкл(выкл) вывода линий основных (или вспомогательных) делений сетки по ОХ и ОY
    Private AxXLabelMajorOn, AxYLabelMajorOn As Boolean    'вкл(выкл) вывода  пояснительных надписей меток деления по ОХ и ОY
    Private GrLineOn() As Boolean   'вкл(выкл) вывода линий i-го тренда
    Private GrPointOn() As Boolean   'вкл(выкл) вывода точек i-го тренда
    Private GrClose() As Boolean 'замыкание ломаной т.последней с первой для i-го графика 
    Private AxXScaleBack, AxYScaleBack, AxXLeftInsetAuto, MnOff As Boolean  'задание направления увеличения значений по осям
    Private AxXLineOn, AxYLineOn As Boolean 'вывод осей координат по X и Y
    Private AxXLeftInset As Single  'длина отступа от левого края окна
    Private AxXFont, AxYFont, GrNameFont, AxXNameFont, AxYNameFont As System.Drawing.Font   'шрифт меток осей координат 
    Public Enum ScaleType
        Ln
        Log10
        Line
        Exp
    End Enum
    Public Enum LineType
        Solid
        Dash
        Dot
        DashDot
        DashDotDot
    End Enum
    Public Enum TiсkXPlace
        Down
        Middle
        Up
    End Enum
    Public Enum TiсkYPlace
        Left
        Middle
        Right
    End Enum
    Private cm As New ContextMenuStrip
    Public WithEvents cmSave As New ToolStripMenuItem
    Public WithEvents cmSet As New ToolStripMenuItem
    Public WithEvents cmPrint As New ToolStripMenuItem
    Private AxXScale, AxYScale As ScaleType 'вид шкалы по ОХ(ОY)
    Private GrLineType() As LineType    'вид линий i-го графика
    Private GraphName, AxXName, AxYName As String   'название графика, оси X и оси Y
    Private DlY, stY, tstY, AxYMin, AxYMax, HatchY, DlX, stX, tstX, AxXMin, AxXMax, HatchX As Double    'deltaY, шаг в единицах измерения по ОУ, округленный шаг в единицах измерения по OY, push to axis Y,..

    ''' <summary>
    ''' Save and Print are shown disabled.
    ''' </summary>
    Sub New(ByVal pb1 As PictureBox)
        pb = pb1

        cmSave.Text = "Сохранить"
        cmSet.Text = "Настройки"
        cmPrint.Text = "Печать"

        cm.Items.AddRange({cmSet, cmSave, cmPrint})
        cmSave.Enabled = False
        cmPrint.Enabled = False

        AxXScaleAuto = True
        AxYScaleAuto = True
        AxXWeight = 1
        AxYLineWeight = 1
        AxXGridWeight = 1
        AxYGridWeight = 1
        AxXTiсkMajorWeight = 1
        AxXTiсkMinorWeight = 1
        AxYTiсkMajorWeight = 1
        AxYTiсkMinorWeight = 1
        AxXTiсkMajorLenght = 3
        AxYTiсkMajorLenght = 3
        AxXTiсkPlace = TiсkXPlace.Down
        AxYTiсkPlace = TiсkYPlace.Left
        AxXLineOn = True
        AxYLineOn = True
        AxXTiсkMajorOn = True
        AxYTiсkMajorOn = True
        AutoTiсkXMinor = False
        AutoTiсkYMinor = False
        AxXLabelMajorOn = True
        AxYLabelMajorOn = True
        AxXGridMajorOn = True
        AxYGridMajorOn = True
        AxXScaleBack = False
        AxYScaleBack = False

        AxXFont = New Font("Times", 10, FontStyle.Bold)
        AxYFont = New Font("Times", 10, FontStyle.Bold)
        GrNameFont = New Font("Times", 12, FontStyle.Bold)
        AxXNameFont = New Font("Times", 10, FontStyle.Bold)
        AxYNameFont = New Font("Times", 10, FontStyle.Bold)
        FontXColor = Color.DarkBlue
        FontYColor = Color.DarkBlue
        AxXColor = Color.Black
        AxYColor = Color.Black
        BColor = Color.LightYellow
        AxXGridColor = Color.LightGray
        AxYGridColor = Color.LightGray
        ' Tick colours copy the axis colours only here. Later changes through AxisXColor or
        ' AxisYColor do not reach the ticks.
        AxXTiсkMajorColor = AxXColor
        AxYTiсkMajorColor = AxYColor
        GrNameColor = Color.Black
        AxXNameColor = Color.Black
        AxYNameColor = Color.Black
        AxXLeftInsetAuto = True
        AxXLeftInset = 0
    End Sub

    ''' <summary>
    ''' Returns every KnownColor as a Color, in enum order, system colours included. This is the
    ''' pool for random line colours.
    ''' </summary>
    Private Shared Function ArrColor() As Color()  'задание произвольных цветов для линии данных
        Dim KnownColorValues() As KnownColor = CType([Enum].GetValues(GetType(KnownColor)), KnownColor())
        Dim SomeRandomColors As Color() = _
                Array.ConvertAll(Of KnownColor, Color)( _
                    KnownColorValues, _
                    New Converter(Of KnownColor, Color)(AddressOf Color.FromKnownColor) _
                )
        Return SomeRandomColors
    End Function

    Public Property arrX() As Double()
        Get
            arrX = X
        End Get
        Set(ByVal value As Double())
            X = value
        End Set
    End Property    'заполнение массивов X(i) и Y(i)
    Public Property arrY() As Double(,)
        Get
            arrY = Y
        End Get
        Set(ByVal value As Double(,))
            Y = value
        End Set
    End Property    'заполнение массивов X(i) и Y(i)
    Public Property AxisXScaleType() As ScaleType  'вид шкалы по ОХ
        Get
            Return AxXScale
        End Get
        Set(ByVal value As ScaleType)
            AxXScale = value
        End Set
    End Property
    Public Property AxisYScaleType() As ScaleType   'вид шкалы по ОY
        Get
            Return AxYScale
        End Get
        Set(ByVal value As ScaleType)
            AxYScale = value
        End Set
    End Property
    Public Property GraphLineType() As LineType()  'вид линий графиков
        Get
            Return GrLineType
        End Get
        Set(ByVal value As LineType())
            GrLineType = value
        End Set
    End Property
    Public Property GraphLineColor() As Color()    'цвета графиков
        Get
            Return GrLineColor
        End Get
        Set(ByVal value As Color())
            GrLineColor = value
        End Set
    End Property
    Public Property GraphPointColor() As Color()   'цвета точек графиков
        Get
            Return GrPointColor
        End Get
        Set(ByVal value As Color())
            GrPointColor = value
        End Set
    End Property
    Public Property AxisXColor() As Color
        Get
            Return AxXColor
        End Get
        Set(ByVal value As Color)
            AxXColor = value
        End Set
    End Property
    Public Property AxisYColor() As Color
        Get
            Return AxYColor
        End Get
        Set(ByVal value As Color)
            AxYColor = value
        End Set
    End Property
    Public Property BackColor() As Color    'цвет фона окна
        Get
            Return BColor
        End Get
        Set(ByVal value As Color)
            BColor = value
        End Set
    End Property
    Public Property AxisXGridColor() As Color   'цвет линий сетки по OX
        Get
            Return AxXGridColor
        End Get
        Set(ByVal value As Color)
            AxXGridColor = value
        End Set
    End Property
    Public Property AxisYGridColor() As Color   'цвет линий сетки по OY
        Get
            Return AxYGridColor
        End Get
        Set(ByVal value As Color)
            AxYGridColor = value
        End Set
    End Property
    Public Property AxisXTiсkMajorColor() As Color   'цвет линий сетки основных делений по OX
        Get
            Return AxXTiсkMajorColor
        End Get
        Set(ByVal value As Color)
            AxXTiсkMajorColor = value
        End Set
    End Property
    Public Property AxisYTiсkMajorColor() As Color   'цвет линий сетки основных делений по OY
        Get
            Return AxYTiсkMajorColor
        End Get
        Set(ByVal value As Color)
            AxYTiсkMajorColor = value
        End Set
    End Property
    Public Property GraphNameColor() As Color   'цвет основной надписи графика
        Get
            Return GrNameColor
        End Get
        Set(ByVal value As Color)
            GrNameColor = value
        End Set
    End Property
    Public Property AxisXNameColor() As Color   'цвет основной надписи OX
        Get
            Return AxXNameColor
        End Get
        Set(ByVal value As Color)
            AxXNameColor = value
        End Set
    End Property
    Public Property AxisYNameColor() As Color   'цвет основной надписи OY
        Get
            Return AxYNameColor
        End Get
        Set(ByVal value As Color)
            AxYNameColor = value
        End Set
    End Property
    Public Property GraphLineOn() As Boolean()  'вкл(выкл) вывода линий i-го тренда
        Get
            Return GrLineOn
        End Get
        Set(ByVal value As Boolean())
            GrLineOn = value
        End Set
    End Property
    Public Property GraphPointOn() As Boolean() 'вкл(выкл) вывода точек i-го тренда
        Get
            Return GrPointOn
        End Get
        Set(ByVal value As Boolean())
            GrPointOn = value
        End Set
    End Property
    Public Property AxisXScaleAuto() As Boolean 'авто(вкл) Шкалы по ОХ
        Get
            Return AxXScaleAuto
        End Get
        Set(ByVal value As Boolean)
            AxXScaleAuto = value
        End Set
    End Property
    Public Property AxisYScaleAuto() As Boolean 'авто(вкл) Шкалы по ОY
        Get
            Return AxYScaleAuto
        End Get
        Set(ByVal value As Boolean)
            AxYScaleAuto = value
        End Set
    End Property
    Public Property AxisXTiсkMajorOn() As Boolean
        Get
            Return AxXTiсkMajorOn
        End Get
        Set(ByVal value As Boolean)
            AxXTiсkMajorOn = value
        End Set
    End Property    'вкл(выкл) вывода меток основных(или вспомогательных) делений по ОХ
    Public Property AxisYTiсkMajorOn() As Boolean
        Get
            Return AxYTiсkMajorOn
        End Get
        Set(ByVal value As Boolean)
            AxYTiсkMajorOn = value
        End Set
    End Property    'вкл(выкл) вывода меток основных(или вспомогательных) делений по ОY
    Public Property AxisXLabelMajorOn() As Boolean
        Get
            Return AxXLabelMajorOn
        End Get
        Set(ByVal value As Boolean)
            AxXLabelMajorOn = value
        End Set
    End Property    'вкл(выкл) вывода пояснительных НАДПИСЕЙ, поясняющих основные(или вспомогательные) деления по ОХ
    Public Property AxisYLabelMajorOn() As Boolean
        Get
            Return AxYLabelMajorOn
        End Get
        Set(ByVal value As Boolean)
            AxYLabelMajorOn = value
        End Set
    End Property    'вкл(выкл) вывода пояснительных НАДПИСЕЙ, поясняющих основные(или вспомогательные) деления по ОY
    Public Property AxisXGridMajorOn() As Boolean
        Get
            Return AxXGridMajorOn
        End Get
        Set(ByVal value As Boolean)
            AxXGridMajorOn = value
        End Set
    End Property

    Public Property AxisYGridMajorOn() As Boolean
        Get
            Return AxYGridMajorOn
        End Get
        Set(ByVal value As Boolean)
            AxYGridMajorOn = value
        End Set
    End Property

    Public Property AxisXLineWeight() As Integer
        Get
            Return AxXWeight
        End Get
        Set(ByVal value As Integer)
            AxXWeight = value
        End Set
    End Property    'толщина оси ОХ
    Public Property AxisYLineWeight() As Integer
        Get
            Return AxYLineWeight
        End Get     'толщина оси ОY
        Set(ByVal value As Integer)
            AxYLineWeight = value
        End Set
    End Property
    Public Property AxisXGridWeight() As Integer
        Get
            Return AxXGridWeight
        End Get
        Set(ByVal value As Integer)
            AxXGridWeight = value
        End Set
    End Property     'толщина линий сетки основных делений по ОХ
    Public Property AxisYGridWeight() As Integer
        Get
            Return AxYGridWeight
        End Get
        Set(ByVal value As Integer)
            AxYGridWeight = value
        End Set
    End Property     'толщина линий сетки основных делений по ОY
    Public Property AxisXTiсkMajorWeight() As Integer
        Get
            Return AxXTiсkMajorWeight
        End Get
        Set(ByVal value As Integer)
            AxXTiсkMajorWeight = value
        End Set
    End Property     'толщина линий основного деления по ОХ
    Public Property AxisXTiсkMinorWeight() As Integer
        Get
            Return AxXTiсkMinorWeight
        End Get
        Set(ByVal value As Integer)
            AxXTiсkMinorWeight = value
        End Set
    End Property    'толщина линий вспомогательного деления по ОХ
    Public Property AxisYTiсkMajorWeight() As Integer
        Get
            Return AxYTiсkMajorWeight
        End Get
        Set(ByVal value As Integer)
            AxYTiсkMajorWeight = value
        End Set
    End Property     'толщина линий основного деления по ОY
    Public Property AxisYTiсkMinorWeight() As Integer
        Get
            Return AxYTiсkMinorWeight
        End Get
        Set(ByVal value As Integer)
            AxYTiсkMinorWeight = value
        End Set
    End Property     'толщина линий вспомогательного деления по ОY
    Public Property AxisXTiсkMajorLenght() As Integer
        Get
            Return AxXTiсkMajorLenght
        End Get
        Set(ByVal value As Integer)
            AxXTiсkMajorLenght = value
        End Set
    End Property     'длина пометки на оси ОХ
    Public Property AxisXTiсkMinorLenght() As Integer
        Get
            Return TiсkMinorXLenght
        End Get
        Set(ByVal value As Integer)
            TiсkMinorXLenght = value
        End Set
    End Property     'длина вспомогательной пометки на оси ОХ
    Public Property AxisYTiсkMajorLenght() As Integer
        Get
            Return AxYTiсkMajorLenght
        End Get
        Set(ByVal value As Integer)
            AxYTiсkMajorLenght = value
        End Set
    End Property     'длина пометки на оси ОY
    Public Property AxisYTiсkMinorLenght() As Integer
        Get
            Return TiсkMinorYLenght
        End Get
        Set(ByVal value As Integer)
            TiсkMinorYLenght = value
        End Set
    End Property     'длина вспомогательной пометки на оси ОY
    Public Property AxisXTiсkPlace() As TiсkXPlace
        Get
            Return AxXTiсkPlace
        End Get
        Set(ByVal value As TiсkXPlace)
            AxXTiсkPlace = value
        End Set
    End Property   'расположение основных пометок на оси ОХ
    Public Property AxisYTiсkPlace() As TiсkYPlace
        Get
            Return AxYTiсkPlace
        End Get
        Set(ByVal value As TiсkYPlace)
            AxYTiсkPlace = value
        End Set
    End Property   'расположение основных пометок на оси ОY
    Public Property GraphLineWeight() As Integer()   'толщина линий графиков
        Get
            Return GrLineWeight
        End Get
        Set(ByVal value As Integer())
            GrLineWeight = value
        End Set
    End Property
    Public Property GraphPointWeight() As Integer()  'толщина точек графиков
        Get
            Return GrPointWeight
        End Get
        Set(ByVal value As Integer())
            GrPointWeight = value
        End Set
    End Property
    Public Property AxisXFont() As Font 'шрифт для пометок ОХ
        Get
            Return AxXFont
        End Get
        Set(ByVal value As Font)
            AxXFont = value
        End Set
    End Property
    Public Property AxisYFont() As Font 'шрифт для пометок ОY
        Get
            Return AxYFont
        End Get
        Set(ByVal value As Font)
            AxYFont = value
        End Set
    End Property
    Public Property GraphNameFont() As Font 'шрифт для основной надписи графика
        Get
            Return GrNameFont
        End Get
        Set(ByVal value As Font)
            GrNameFont = value
        End Set
    End Property
    Public Property AxisXNameFont() As Font 'шрифт для основной надписи ОХ
        Get
            Return AxXNameFont
        End Get
        Set(ByVal value As Font)
            AxXNameFont = value
        End Set
    End Property
    Public Property AxisYNameFont() As Font 'шрифт для основной надписи ОY
        Get
            Return AxYNameFont
        End Get
        Set(ByVal value As Font)
            AxYNameFont = value
        End Set
    End Property
    ''' <summary>
    ''' In auto mode this is recomputed on every paint.
    ''' </summary>
    Public Property AxisYStep() As Double
        Get
            Return tstY
        End Get
        Set(ByVal value As Double)
            tstY = value
        End Set
    End Property    'шаг деления по ОY 
    Public Property AxisYMax() As Double
        Get
            Return AxYMax
        End Get
        Set(ByVal value As Double)
            AxYMax = value
        End Set
    End Property    'Max значение для оси ОY
    Public Property AxisYMin() As Double
        Get
            Return AxYMin
        End Get
        Set(ByVal value As Double)
            AxYMin = value
        End Set
    End Property    'Минимальное значение для оси ОY
    Public Property AxisXStep() As Double
        Get
            Return tstX
        End Get
        Set(ByVal value As Double)
            tstX = value
        End Set
    End Property    'шаг деления по ОХ
    Public Property AxisXMax() As Double
        Get
            Return AxXMax
        End Get
        Set(ByVal value As Double)
            AxXMax = value
        End Set
    End Property    'Max значение для оси ОХ
    Public Property AxisXMin() As Double
        Get
            Return AxXMin
        End Get
        Set(ByVal value As Double)
            AxXMin = value
        End Set
    End Property    'Min значение оси ОХ
    Public Property GraphClose() As Boolean()
        Get
            Return GrClose
        End Get
        Set(ByVal value As Boolean())
            GrClose = value
        End Set
    End Property    'замыкание последней точки с первой
    Public Property AxisXScaleBack() As Boolean
        Get
            Return AxXScaleBack
        End Get
        Set(ByVal value As Boolean)
            AxXScaleBack = value
        End Set
    End Property    'задание направления увеличения значений по OX
    Public Property AxisYScaleBack() As Boolean
        Get
            Return AxYScaleBack
        End Get
        Set(ByVal value As Boolean)
            AxYScaleBack = value
        End Set
    End Property    'задание направления увеличения значений по OY
    ''' <summary>
    ''' When AxisXLeftInsetOn is True and Y labels are shown, each paint overwrites this value with
    ''' the computed inset.
    ''' </summary>
    Public Property AxisXLeftInset() As Single
        Get
            Return AxXLeftInset
        End Get
        Set(ByVal value As Single)
            AxXLeftInset = value
        End Set
    End Property     'длина отступа от левого края окна
    Public Property AxisXLeftInsetOn() As Boolean
        Get
            Return AxXLeftInsetAuto
        End Get
        Set(ByVal value As Boolean)
            AxXLeftInsetAuto = value
        End Set
    End Property     'автоматич вычисление левого отступа
    ''' <summary>
    ''' True stops the right-click menu from opening.
    ''' </summary>
    Public Property MenuOff() As Boolean
        Get
            Return MnOff
        End Get
        Set(ByVal value As Boolean)
            MnOff = value
        End Set
    End Property    'показывать ли меню при щелчке на графике
    Public Property AxisXLineOn() As Boolean
        Get
            Return AxXLineOn
        End Get
        Set(ByVal value As Boolean)
            AxXLineOn = value
        End Set
    End Property    'показывать ли ось ОХ на графике
    Public Property AxisYLineOn() As Boolean
        Get
            Return AxYLineOn
        End Get
        Set(ByVal value As Boolean)
            AxYLineOn = value
        End Set
    End Property    'показывать ли ось ОY на графике
    Public Sub CreateSome(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)  'рисуем график *** Drawing the graph
        'цвета по умочанию 
        If GrLineType Is Nothing Then
            ' Each per-series array is created only when it is Nothing, sized by Y.GetLength(1),
            ' the series count. An array set by the caller is used as given and needs one entry
            ' per series.
            ReDim GrLineType(Y.GetLength(1) - 1)
            For k As Integer = 0 To Y.GetLength(1) - 1
                GrLineType(k) = LineType.Solid
            Next
        End If
        If GrLineWeight Is Nothing Then
            ReDim GrLineWeight(Y.GetLength(1) - 1)
            For k As Integer = 0 To Y.GetLength(1) - 1
                GrLineWeight(k) = 2
            Next
        End If
        If GrPointWeight Is Nothing Then
            ReDim GrPointWeight(Y.GetLength(1) - 1)
            For k As Integer = 0 To Y.GetLength(1) - 1
                GrPointWeight(k) = 6
            Next
        End If
        If GrLineColor Is Nothing Then
            ReDim GrLineColor(Y.GetLength(1) - 1) 'определяем массив цветов с ранд выбором
            Dim SomeRandomColors1 = ArrColor()
            Randomize()
            For k As Integer = 0 To Y.GetLength(1) - 1
                ' CInt rounds 172*Rnd()+1 to an Integer from 1 to 173, so ArrColor() must return
                ' at least 174 colours. Any KnownColor but a transparent one or the background
                ' colour can be picked, system colours included, and two series may get the same
                ' colour. Randomize() seeds from the system timer, so colours differ between runs.
                Do
                    GrLineColor(k) = SomeRandomColors1(CInt(172 * Rnd() + 1))
                Loop While GrLineColor(k).A = 0 Or GrLineColor(k).ToArgb = BColor.ToArgb
            Next
        End If
        If GrPointColor Is Nothing Then
            ReDim GrPointColor(Y.GetLength(1) - 1)
            For k As Integer = 0 To Y.GetLength(1) - 1
                ' Point colours copy line colours, so the line colour block above has to run
                ' first.
                GrPointColor(k) = GrLineColor(k)
            Next
        End If

        If GrLineOn Is Nothing Then
            ReDim GrLineOn(Y.GetLength(1) - 1)
            For j As Integer = 0 To Y.GetLength(1) - 1
                GrLineOn(j) = True
            Next
        End If
        If GrPointOn Is Nothing Then
            ReDim GrPointOn(Y.GetLength(1) - 1)
            For j As Integer = 0 To Y.GetLength(1) - 1
                GrPointOn(j) = True
            Next
        End If

        If GrClose Is Nothing Then
            ReDim GrClose(Y.GetLength(1) - 1)
            For k As Integer = 0 To Y.GetLength(1) - 1
                GrClose(k) = False
            Next
        End If

        ' Drawing goes through e.Graphics, so sender is not used.
        Dim scG As Graphics = e.Graphics 'ссылка на объект Graphics, переданный в обработчик

        'фон задаем

        With scG
            .Clear(BColor)
            ' Pixel units keep the insets and the pb Width and Height in the same unit.
            .PageUnit = GraphicsUnit.Pixel  'unit
            .SmoothingMode = Drawing2D.SmoothingMode.HighQuality 'сглаживание линий
            .PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
        End With

        ' The whole PictureBox size is used rather than the clip rectangle of the paint event, so
        ' the full chart is laid out on every paint.
        Dim DataHeight As Integer = pb.Height
        Dim DataWidth As Integer = pb.Width

        ' Bounds are taken over all series together, so every series shares one X scale and one Y
        ' scale.
        MaxX = StatCalc.MaxArr(X)
        MinX = StatCalc.MinArr(X)
        MaxY = StatCalc.MaxArr(Y)
        MinY = StatCalc.MinArr(Y)
        DlX = MaxX - MinX
        DlY = MaxY - MinY
        ' In auto mode AxYMin, AxYMax and tstY are overwritten on every paint. Values set through
        ' AxisYMin, AxisYMax and AxisYStep only hold while AxisYScaleAuto is False.
        If AxYScaleAuto Then
            ' The auto step is the data range divided by the point count, rounded up to a power of
            ' ten. Example: Y from 3 to 47 over 10 points gives stY 4.4 and tstY 10, so the axis
            ' runs from 0 to 50. The range is widened outwards to whole steps, so every value lies
            ' between AxYMin and AxYMax. Equal values, with no range, get an axis of step 1 from
            ' one below to one above.
            stY = DlY / Y.GetLength(0)
            tstY = 10 ^ (Math.Ceiling(Math.Log10(stY))) 'округление шага

            'новые макс и мин значения для оси Y
            AxYMin = tstY * Math.Floor(MinY / tstY) '"толкаем" первую отметку на оси Y
            AxYMax = tstY * Math.Ceiling(MaxY / tstY)
            If DlY = 0 Then tstY = 1 : AxYMin = Math.Floor(MinY) - 1 : AxYMax = AxYMin + 2
        End If
        If AxXScaleAuto Then
            ' X uses the same rounding, divided by the number of X values. Example: X from 0 to
            ' 100 over 11 points gives stX about 9.09 and tstX 10, so the axis runs from 0 to 100.
            stX = DlX / X.GetLength(0)
            tstX = 10 ^ (Math.Ceiling(Math.Log10(stX))) 'round shag

            AxXMin = tstX * Math.Floor(MinX / tstX) '"push" the first mark to X axis
            AxXMax = tstX * Math.Ceiling(MaxX / tstX) '*** Carry the last mark to X axis
            If DlX = 0 Then tstX = 1 : AxXMin = Math.Floor(MinX) - 1 : AxXMax = AxXMin + 2
        End If

        'if not auto and the step is zero, compute the step
        If Not (AxYScaleAuto) And tstY = 0 Then
            stY = DlY / Y.GetLength(0)
            tstY = 10 ^ (Math.Ceiling(Math.Log10(stY)))
        End If
        If Not (AxXScaleAuto) And tstX = 0 Then
            stX = DlX / X.GetLength(0)
            tstX = 10 ^ (Math.Ceiling(Math.Log10(stX)))
        End If

        ' Numbers are turned into text with the current culture, the same way the tick labels are
        ' drawn, so the measured width follows the drawn format.
        Dim stringSizeMax As SizeF = scG.MeasureString(AxYMax, AxYFont)    'габариты строки надписи Max YAxis 
        Dim stringSizeMin As SizeF = scG.MeasureString(AxYMin, AxYFont)   'dimensions Min YAxis 

        'задаем отступы окна под надписи
        Dim stringSizeLabelX As SizeF

        Dim LeftInset As Single     'отступ от левого края окна
        Dim RightInset As Single     'отступ от правого
        Dim BottomInset As Single     'отступ от нижнего
        Dim TopInset As Single      'отступ от верхнего

        If AxYLabelMajorOn Then
            If AxXLeftInsetAuto Then
                ' Only the AxYMin and AxYMax labels are measured, taken as the widest Y labels.
                ' The result is written back to AxXLeftInset, so AxisXLeftInset reports the inset
                ' last used.
                LeftInset = Math.Max(stringSizeMax.Width, stringSizeMin.Width) + AxYTiсkMajorLenght
                AxXLeftInset = LeftInset
            Else
                LeftInset = AxXLeftInset
            End If
        Else
            ' Without Y labels the left margin is a fixed 5% of the width, and AxXLeftInset is
            ' left unchanged.
            LeftInset = DataWidth * 0.05
        End If
        'leave 5% space to the right corner and top 
        RightInset = DataWidth * 0.05
        ' Only the height matters here. One line of AxXFont text is reserved under the X axis for
        ' the labels, plus the tick length.
        stringSizeLabelX = scG.MeasureString(AxYMin, AxXFont)    'габариты строки надписи шрифтом оси X
        If AxXLabelMajorOn Then
            BottomInset = stringSizeLabelX.Height + AxXTiсkMajorLenght
        Else
            BottomInset = DataHeight * 0.05
        End If
        Dim stringSizeGr As SizeF = scG.MeasureString(GraphName, GrNameFont)   'dimensions of string caption Graph 
        If GraphName <> "" Then 'если имеется название графика, то
            ' The title occupies the top band. Without a title the top margin is 5% of the height.
            TopInset = stringSizeGr.Height + 1
        Else
            TopInset = DataHeight * 0.05
        End If

        Dim multX, multY, deltaX, deltaY As Double  'коэф. ОХ деление на ОY, смещение по  ОХ от оси ОY

        ' Maps data to pixels as x = X*multX - deltaX. Normally AxXMin lands on LeftInset and
        ' AxXMax on DataWidth - RightInset. Example: width 400, LeftInset 40, RightInset 20,
        ' AxXMin 0 and AxXMax 50 give multX 6.8 and deltaX -40, so X = 25 is drawn at pixel 210.
        ' When reversed, multX is negative and AxXMin lands at 95% of the width instead.
        If AxXScaleBack Then
            multX = -(DataWidth - LeftInset - RightInset) _
                    / (AxXMax - AxXMin)
            deltaX = AxXMin * multX - (DataWidth - RightInset)
        Else
            multX = (DataWidth - LeftInset - RightInset) _
                                / (AxXMax - AxXMin)
            deltaX = AxXMin * multX - LeftInset
        End If
        ' Maps data to pixels as y = -Y*multY - deltaY. The minus sign makes larger values go up,
        ' because screen y grows downwards. Normally AxYMin lands on the X axis line at DataHeight
        ' - BottomInset and AxYMax on TopInset. When reversed, multY is negative and AxYMin lands
        ' on TopInset.
        If AxYScaleBack Then
            multY = -(DataHeight - BottomInset - TopInset) _
                        / (AxYMax - AxYMin)
            deltaY = -AxYMin * multY - TopInset
        Else
            multY = (DataHeight - BottomInset - TopInset) _
                                    / (AxYMax - AxYMin)
            deltaY = -AxYMin * multY - (DataHeight - BottomInset)
        End If
        'Draw the scale
        If AxXLineOn Then
            ' The X axis is drawn along the bottom of the plot area, not at Y = 0. The Y axis is
            ' drawn along the left inset, not at X = 0.
            scG.DrawLine(New Pen(AxXColor, AxXWeight), LeftInset, (DataHeight - BottomInset), _
                         DataWidth - RightInset, (DataHeight - BottomInset))    'Draw ОХ
        End If

        If AxYLineOn Then
            scG.DrawLine(New Pen(AxYColor, AxYLineWeight), LeftInset, (DataHeight - BottomInset), _
                         LeftInset, TopInset)                                      'Draw ОY
        End If

        Dim i As Integer 'счетчик цикла(количество меток, поместившихся на графике)

        i = 0
        HatchY = AxYMin
        ' The test uses the previous mark, so a mark equal to AxYMax is still drawn. With AxYMin
        ' 0, AxYMax 50 and step 10 the marks are 0, 10, 20, 30, 40 and 50. Each mark is computed
        ' as AxYMin + step * i rather than summed, so rounding does not build up. If the step does
        ' not divide the range, the last mark is the highest one below AxYMax: for 0 to 45 it is
        ' 40. A step that is not above 0 draws no marks.
        While tstY > 0 And HatchY + tstY <= AxYMax
            HatchY = AxYMin + tstY * i
            '*** Drawing the internal gridline OY
            If i > 0 Then
                ' Horizontal grid lines are switched by AxYGridMajorOn and take AxYGridColor and
                ' AxYGridWeight. They end with the X axis, at DataWidth - RightInset.
                If AxYGridMajorOn Then
                    scG.DrawLine(New Pen(AxYGridColor, AxYGridWeight), LeftInset, _
                                 CSng(-HatchY * multY - deltaY), DataWidth - RightInset, _
                                 CSng(-HatchY * multY - deltaY))
                End If
            End If

            If AxYTiсkMajorOn Then
                '*** Drawing the principle strokes on the OY on the left side of the hatch values
                If AxYTiсkPlace = TiсkYPlace.Left Then
                    ' Left ticks stick out into the left margin, Middle ticks straddle the axis,
                    ' and Right ticks point into the plot area.
                    scG.DrawLine(New Pen(AxYTiсkMajorColor, AxYTiсkMajorWeight), LeftInset - AxYTiсkMajorLenght, _
                                CSng(-HatchY * multY - deltaY), LeftInset, _
                                CSng(-HatchY * multY - deltaY))
                End If
                '*** Drawing the principle strokes on the OY in middle of the hatch values
                If AxYTiсkPlace = TiсkYPlace.Middle Then
                    scG.DrawLine(New Pen(AxYTiсkMajorColor, AxYTiсkMajorWeight), CSng(LeftInset - AxYTiсkMajorLenght / 2), _
                                CSng(-HatchY * multY - deltaY), CSng(LeftInset + AxYTiсkMajorLenght / 2), _
                                CSng(-HatchY * multY - deltaY))
                End If
                '*** Drawing the principle strokes on the OY on the right side of the hatch values
                If AxYTiсkPlace = TiсkYPlace.Right Then
                    scG.DrawLine(New Pen(AxYTiсkMajorColor, AxYTiсkMajorWeight), LeftInset + AxYTiсkMajorLenght, _
                                CSng(-HatchY * multY - deltaY), LeftInset, _
                                CSng(-HatchY * multY - deltaY))
                End If
            End If
            '*** Insert the labels "Y" axes with values tick marks
            If AxYLabelMajorOn Then
                ' Y labels start at the left edge of the PictureBox. They are centred vertically
                ' on their mark using the height of the AxYMax label.
                scG.DrawString(HatchY, AxYFont, New SolidBrush(FontYColor), 0, _
                            (-HatchY * multY - deltaY) - stringSizeMax.Height / 2)
            End If

            i = i + 1 '*** Increment the loop counter
        End While    'HatchY & +Y

        i = 0
        HatchX = AxXMin
        While (tstX > 0 And HatchX + tstX <= AxXMax)
            HatchX = AxXMin + tstX * i
            '*** Drawing the internal gridlines OX
            If i > 0 Then
                ' Vertical grid lines are switched by AxXGridMajorOn and take AxXGridColor and
                ' AxXGridWeight.
                If AxXGridMajorOn Then
                    scG.DrawLine(New Pen(AxXGridColor, AxXGridWeight), CSng(HatchX * multX - deltaX), _
                                (DataHeight - BottomInset), CSng(HatchX * multX - deltaX), _
                                TopInset)
                End If
            End If

            If AxXTiсkMajorOn Then

                ' Down ticks hang below the axis into the label band. Up ticks point into the plot
                ' area.
                If AxXTiсkPlace = TiсkXPlace.Down Then
                    '*** Drawing the principle strokes on the OX in down side of the hatch values
                    scG.DrawLine(New Pen(AxXTiсkMajorColor, AxXTiсkMajorWeight), CSng(HatchX * multX - deltaX), _
                                (DataHeight - BottomInset) + AxXTiсkMajorLenght, CSng(HatchX * multX - deltaX), _
                                (DataHeight - BottomInset))
                End If
                If AxXTiсkPlace = TiсkXPlace.Middle Then
                    '*** Drawing the principle strokes on the OX and in middle the hatch values
                    scG.DrawLine(New Pen(AxXTiсkMajorColor, AxXTiсkMajorWeight), CSng(HatchX * multX - deltaX), _
                                CSng((DataHeight - BottomInset) + AxXTiсkMajorLenght / 2), CSng(HatchX * multX - deltaX), _
                                CSng((DataHeight - BottomInset) - AxXTiсkMajorLenght / 2))
                End If
                If AxXTiсkPlace = TiсkXPlace.Up Then
                    '*** Drawing the principle strokes on the OX in the side of the value graph
                    scG.DrawLine(New Pen(AxXTiсkMajorColor, AxXTiсkMajorWeight), CSng(HatchX * multX - deltaX), _
                                (DataHeight - BottomInset) - AxXTiсkMajorLenght, CSng(HatchX * multX - deltaX), _
                                (DataHeight - BottomInset))
                End If
            End If
            Dim charSize As SizeF = scG.MeasureString(HatchX, AxXFont)   'dimension of caption ОХ
            '*** Insert the labels "X" axes with values tick marks
            If AxXLabelMajorOn Then
                ' X labels are centred under their mark and sit at the bottom edge, inside the
                ' band reserved by BottomInset.
                scG.DrawString(HatchX, AxXFont, New SolidBrush(FontXColor), HatchX * multX - deltaX - charSize.Width / 2, _
                            DataHeight - stringSizeLabelX.Height)
            End If

            i = i + 1 '*** Increment the loop counter
        End While    'HatchX & +x


        '*** Draw the graph
        For i = 0 To Y.GetLength(1) - 1
            'draw a line between the points i-th graph
            Dim GraphPen As New Pen(GrLineColor(i), GrLineWeight(i))
            ' The cast relies on LineType listing Solid, Dash, Dot, DashDot, DashDotDot in the
            ' same order as Drawing2D.DashStyle. Reordering or inserting members changes the drawn
            ' style.
            GraphPen.DashStyle = CType(GrLineType(i), Drawing2D.DashStyle)

            If GrLineOn(i) Then
                ' One segment is drawn per neighbouring pair, so the loop stops one short of the
                ' last point. A series with a single point draws no line. In manual mode, points
                ' outside AxYMin..AxYMax are drawn beyond the axes, since nothing here clips them.
                For j As Integer = 0 To X.GetLength(0) - 2
                    scG.DrawLine(GraphPen, CSng(X(j) * multX - deltaX), CSng(-Y(j, i) * multY - deltaY), CSng(X(j + 1) * _
                    multX - deltaX), CSng(-Y(j + 1, i) * multY - deltaY))
                Next
                'замыкание последней точки с первой
                If GrClose(i) Then
                    scG.DrawLine(GraphPen, CSng(X(0) * multX - deltaX), CSng(-Y(0, i) * multY - deltaY), CSng(X(X.GetLength(0) - 1) * _
                    multX - deltaX), CSng(-Y(X.GetLength(0) - 1, i) * multY - deltaY))
                End If
            End If

            'Draw the point of trending
            If GrPointOn(i) Then
                Dim PointBrush As New SolidBrush(GrPointColor(i))
                For j As Integer = 0 To X.GetLength(0) - 1
                    ' GrPointWeight is the dot diameter in pixels. Half of it is subtracted from
                    ' both coordinates so the dot is centred on the data point.
                    scG.FillEllipse(PointBrush, CSng(X(j) * multX - deltaX - GrPointWeight(i) / 2), CSng(-Y(j, i) _
                                * multY - deltaY - GrPointWeight(i) / 2), GrPointWeight(i), GrPointWeight(i))
                Next
                PointBrush.Dispose()
            End If
        Next

        If GraphName <> "" Then  'if there is a graph name, then
            ' The title is centred horizontally at the very top.
            scG.DrawString(GraphName, GrNameFont, New SolidBrush(GrNameColor), DataWidth / 2 - _
                        stringSizeGr.Width / 2, 0)
        End If
        If AxXName <> "" Then
            Dim stringSizeOx As SizeF = scG.MeasureString(AxXName, AxXNameFont)   'dimensions of the string label of the OX
            ' The X axis name is right-aligned at 95% of the width and sits just above the X axis
            ' line.
            scG.DrawString(AxXName, AxXNameFont, New SolidBrush(AxXNameColor), DataWidth - RightInset - _
               stringSizeOx.Width, (DataHeight - BottomInset) - stringSizeOx.Height)    'label of the OX above the axis
        End If
        If AxYName <> "" Then
            Dim stringSizeOy As SizeF = scG.MeasureString(AxYName, AxYNameFont)   'dimensions of the string label of the OY
            ' The Y axis name is drawn inside the plot area, at its top-left corner.
            scG.DrawString(AxYName, AxYNameFont, New SolidBrush(AxYNameColor), LeftInset, _
                            TopInset)    'label of the OY at the top of the axis
        End If

    End Sub

    '+вкл(выкл)меню
    Private Sub CM_sh(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pb.MouseClick
        ' Cursor.Position is in screen coordinates, which is what ContextMenuStrip.Show(Point)
        ' takes. The menu is not assigned to pb, so it only appears through this handler, and
        ' MenuOff suppresses it.
        If e.Button = Windows.Forms.MouseButtons.Right And MnOff = False Then
            cm.Show(Cursor.Position)
        End If

    End Sub
    'настройки
    Private Sub cmSet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmSet.Click
        ' The dialog reads the per-series arrays at index 0. At least one series must exist, and
        ' CreateSome must have run once to create the default arrays.
        Dim fr1 As New GraphLainArrSet
        ' Series names are numbered from 0, matching the column index in Y.
        Dim strline(Y.GetLength(1) - 1), strp(Y.GetLength(1) - 1) As String
        For i As Integer = 0 To Y.GetLength(1) - 1
            strline(i) = "График " & i
            strp(i) = "Точки графика " & i
        Next
        fr1.CheckedListBox1.Items.AddRange(strline)
        fr1.CheckedListBox2.Items.AddRange(strp)
        For i As Integer = 0 To Y.GetLength(1) - 1
            fr1.CheckedListBox1.SetItemChecked(i, GrLineOn(i))
            fr1.CheckedListBox2.SetItemChecked(i, GrPointOn(i))
        Next
        ' The single-value fields start with series 0, matching the item selected below.
        fr1.tbGraphWeight.Text = GraphLineWeight(0)
        fr1.tbPointWeight.Text = GraphPointWeight(0)
        fr1.btGraphColor.BackColor = GraphLineColor(0)
        fr1.btPointColor.BackColor = GraphPointColor(0)
        fr1.cbGraphLineType.SelectedIndex = GraphLineType(0)

        fr1.GraphLineColor = GraphLineColor

        fr1.GraphPointColor = GraphPointColor

        fr1.GraphPointWeight = GraphPointWeight


        fr1.GraphLineWeight = GraphLineWeight

        fr1.GraphLineType = GraphLineType

        fr1.chkbAxXAutoScale.Checked = AxXScaleAuto
        fr1.tbAxXMin.Text = AxXMin
        fr1.tbAxXMax.Text = AxXMax
        fr1.tbAxXStep.Text = tstX
        fr1.tbAxXWeight.Text = AxXWeight
        fr1.btAxXColor.BackColor = AxXColor
        fr1.AxisXFont = AxXFont
        fr1.btAxXFontColor.BackColor = FontXColor

        fr1.chkbAxYAutoScale.Checked = AxYScaleAuto
        fr1.tbAxYMin.Text = AxYMin
        fr1.tbAxYMax.Text = AxYMax
        fr1.tbAxYStep.Text = tstY
        fr1.tbAxYWeight.Text = AxYLineWeight
        fr1.btAxYColor.BackColor = AxYColor
        fr1.AxisYFont = AxYFont
        fr1.btAxYFontColor.BackColor = FontYColor
        fr1.btBackColor.BackColor = BColor

        fr1.chkbAxXTickMajor.Checked = AxXTiсkMajorOn
        fr1.chkbAxYTickMajor.Checked = AxYTiсkMajorOn
        fr1.tbAxXTickWeight.Text = AxXTiсkMajorWeight
        fr1.tbAxYTickWeight.Text = AxYTiсkMajorWeight
        fr1.tbAxXTickLenght.Text = AxXTiсkMajorLenght
        fr1.tbAxYTickLenght.Text = AxYTiсkMajorLenght
        fr1.btAxXTickColor.BackColor = AxXTiсkMajorColor
        fr1.btAxYTickColor.BackColor = AxYTiсkMajorColor
        fr1.cbAxXTickPlace.SelectedIndex = AxXTiсkPlace
        fr1.cbAxYTickPlace.SelectedIndex = AxYTiсkPlace
        fr1.chkbAxXTextMajor.Checked = AxXLabelMajorOn
        fr1.chkbAxYTextMajor.Checked = AxYLabelMajorOn

        fr1.tbGraphName.Text = GraphName
        fr1.tbAxXName.Text = AxXName
        fr1.tbAxYName.Text = AxYName
        fr1.btGraphNameColor.BackColor = GrNameColor
        fr1.btAxXNameColor.BackColor = AxXNameColor
        fr1.btAxYNameColor.BackColor = AxYNameColor
        fr1.GraphNameFont = GrNameFont
        fr1.AxisXNameFont = AxXNameFont
        fr1.AxisYNameFont = AxYNameFont

        fr1.chkbGridAxXOn.Checked = AxXGridMajorOn
        fr1.chkbGridAxYOn.Checked = AxYGridMajorOn
        fr1.tbAxXGridLineWeight.Text = AxXGridWeight
        fr1.tbAxYGridLineWeight.Text = AxYGridWeight
        fr1.btAxXGridLineColor.BackColor = AxXGridColor
        fr1.btAxYGridLineColor.BackColor = AxYGridColor

        fr1.CheckedListBox1.SelectedIndex = 0   'без выбора объекта не записать его значения в поля класса графики
        fr1.CheckedListBox2.SelectedIndex = 0
        fr1.ShowDialog()

        If fr1.DialogResult = DialogResult.OK Then

            ' Everything below is read only on OK; any other result leaves the chart untouched.
            AxXScaleAuto = fr1.chkbAxXAutoScale.Checked
            If AxXScaleAuto Then
                ' Auto mode reuses DlX, MinX and MaxX from the last paint; the next paint
                ' recomputes them anyway.
                stX = DlX / X.GetLength(0)
                tstX = 10 ^ (Math.Ceiling(Math.Log10(stX)))

                'новые макс и мин значения для оси X
                AxXMin = tstX * Math.Floor(MinX / tstX) '"толкаем" первую отметку на оси X
                AxXMax = tstX * Math.Ceiling(MaxX / tstX) '*** Донести последнюю точку до конца оси ОХ
            Else
                ' Implicit text-to-number conversion uses the current culture. The dialog's "Да"
                ' takes only numbers in these boxes.
                tstX = fr1.tbAxXStep.Text
                AxXMin = fr1.tbAxXMin.Text
                AxXMax = fr1.tbAxXMax.Text
            End If
            AxXWeight = fr1.tbAxXWeight.Text
            AxXColor = fr1.btAxXColor.BackColor
            AxXFont = fr1.AxisXFont
            FontXColor = fr1.btAxXFontColor.BackColor

            AxYScaleAuto = fr1.chkbAxYAutoScale.Checked
            If AxYScaleAuto Then
                stY = DlY / Y.GetLength(0)
                tstY = 10 ^ (Math.Ceiling(Math.Log10(stY)))

                'новые макс и мин значения для оси Y
                AxYMin = tstY * Math.Floor(MinY / tstY) '"толкаем" первую отметку на оси Y
                AxYMax = tstY * Math.Ceiling(MaxY / tstY)
            Else
                tstY = fr1.tbAxYStep.Text
                AxYMin = fr1.tbAxYMin.Text
                AxYMax = fr1.tbAxYMax.Text
            End If
            AxYLineWeight = fr1.tbAxYWeight.Text
            AxYColor = fr1.btAxYColor.BackColor
            AxYFont = fr1.AxisYFont
            FontYColor = fr1.btAxYFontColor.BackColor
            BColor = fr1.btBackColor.BackColor
            AxXTiсkMajorOn = fr1.chkbAxXTickMajor.Checked
            AxYTiсkMajorOn = fr1.chkbAxYTickMajor.Checked
            AxXTiсkMajorWeight = fr1.tbAxXTickWeight.Text
            AxYTiсkMajorWeight = fr1.tbAxYTickWeight.Text
            AxXTiсkMajorLenght = fr1.tbAxXTickLenght.Text
            AxYTiсkMajorLenght = fr1.tbAxYTickLenght.Text
            AxXTiсkMajorColor = fr1.btAxXTickColor.BackColor
            AxYTiсkMajorColor = fr1.btAxYTickColor.BackColor
            ' SelectedIndex is cast to the enum, so the combo items must follow the TiсkXPlace and
            ' TiсkYPlace order.
            AxXTiсkPlace = fr1.cbAxXTickPlace.SelectedIndex
            AxYTiсkPlace = fr1.cbAxYTickPlace.SelectedIndex
            AxXLabelMajorOn = fr1.chkbAxXTextMajor.Checked
            AxYLabelMajorOn = fr1.chkbAxYTextMajor.Checked

            ' GrLineOn and GrPointOn are updated in place by index, so their length must still
            ' equal the series count.
            For i As Integer = 0 To Y.GetLength(1) - 1
                GrLineOn(i) = fr1.CheckedListBox1.GetItemChecked(i)
            Next
            For i As Integer = 0 To Y.GetLength(1) - 1
                GrPointOn(i) = fr1.CheckedListBox2.GetItemChecked(i)
            Next

            GraphLineColor = fr1.GraphLineColor
            GraphPointColor = fr1.GraphPointColor

            GraphPointWeight = fr1.GraphPointWeight
            GraphLineWeight = fr1.GraphLineWeight
            GraphLineType = fr1.GraphLineType
            GraphName = fr1.tbGraphName.Text
            AxXName = fr1.tbAxXName.Text
            AxYName = fr1.tbAxYName.Text
            GrNameColor = fr1.btGraphNameColor.BackColor
            AxXNameColor = fr1.btAxXNameColor.BackColor
            AxYNameColor = fr1.btAxYNameColor.BackColor
            GrNameFont = fr1.GraphNameFont
            AxXNameFont = fr1.AxisXNameFont
            AxYNameFont = fr1.AxisYNameFont
            AxXGridMajorOn = fr1.chkbGridAxXOn.Checked
            AxYGridMajorOn = fr1.chkbGridAxYOn.Checked
            AxXGridWeight = fr1.tbAxXGridLineWeight.Text
            AxYGridWeight = fr1.tbAxYGridLineWeight.Text
            AxXGridColor = fr1.btAxXGridLineColor.BackColor
            AxYGridColor = fr1.btAxYGridLineColor.BackColor

            ' Refresh repaints pb at once so the new settings show.
            pb.Refresh()
        End If
        fr1.Dispose()

    End Sub

    Private Sub GrSave()

    End Sub


End Class
End Namespace
