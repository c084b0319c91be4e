' Draws several data series as line charts on a PictureBox, with axes, ticks, grid lines, value
' labels, a title and axis names, and shows a right-click menu whose settings dialog edits how the
' chart looks. Callers set the jagged X and Y arrays and any appearance properties, then route the
' PictureBox's Paint event to CreateSome. CreateSome fills in missing per-series settings, works
' out axis bounds and pixel scales, and draws the whole chart. The settings handler copies the
' private fields into the dialog and, on OK, copies the edited values back into the same fields
' and repaints, so painting and editing share one set of state. The dialog reads the per-series
' on/off arrays by index, so it needs a paint to have run first or those arrays to have been set
' through their properties.
Imports System.Drawing.Drawing2D

Namespace diagram
Public Class GraphLineArr2

    ''' <summary>
    ''' The PictureBox supplies the drawing size through its Width and Height on each paint.
    ''' WithEvents lets CM_sh handle its mouse clicks.
    ''' </summary>
    Private WithEvents pb As PictureBox

    ''' <summary>
    ''' Most of these fields back the public properties and also hold what the settings dialog
    ''' edits. The fields ending in () hold one entry per series, indexed like the outer index of Y.
    ''' stX, stY, DlX and DlY are scratch values rewritten on every paint. tstX and tstY are the
    ''' mark steps, and AxXMin through AxYMax are the axis bounds, which auto mode recomputes on
    ''' every paint.
    ''' </summary>
    Private X()() As Double, Y()() As Double, MaxX, MinX, MaxY, MinY As Double, NGraph As Integer,
        AxXColor, AxYColor As Color, GrLineColor() As Color, BColor As Color, FontXColor, FontYColor As Color,
        AxXGridColor, AxYGridColor, AxXTiсkMajorColor, AxYTiсkMajorColor As Color, GrPointColor() As Color,
        GrNameColor, AxXNameColor, AxYNameColor As Color, AxXWeight, AxYLineWeight As Integer, GrLineWeight() As Integer,
        AxXGridWeight, AxYGridWeight As Integer, GrPointWeight() As Integer, AxXTiсkMajorWeight, AxXTiсkMinorWeight,
        AxYTiсkMajorWeight, AxYTiсkMinorWeight, AxXTiсkMajorLenght, TiсkMinorXLenght, AxYTiсkMajorLenght,
        TiсkMinorYLenght As Integer, AxXTiсkPlace As TiсkXPlace, AxYTiсkPlace As TiсkYPlace,
        AxXScaleAuto, AxYScaleAuto, AxXTiсkMajorOn, AutoTiсkXMinor, AxYTiсkMajorOn, AutoTiсkYMinor,
        AxXGridMajorOn, GridXMinor, AxYGridMajorOn, GridYMinor,
        AxXLabelMajorOn, AxYLabelMajorOn, GrLineOn() As Boolean, GrPointOn() As Boolean, GrClose() As Boolean,
        AxXScaleBack, AxYScaleBack, AxXLeftInsetAuto, AxYScaleAsX, AxXScaleAsY, MnOff,
        AxXLineOn, AxYLineOn As Boolean, AxXLeftInset As Single,
        AxXFont, AxYFont, GrNameFont, AxXNameFont, AxYNameFont As Font,
        AxXScale, AxYScale As ScaleType, GrLineType() As LineType, GraphName, AxXName, AxYName As String,
        DlY, stY, tstY, AxYMin, AxYMax, HatchY, DlX, stX, tstX, AxXMin, AxXMax, HatchX As Double


    ''' <summary>
    ''' The outer index picks a series and the inner index a point. CreateSome pairs X(i)(n) with
    ''' Y(i)(n) and walks X(i) for the point count, so each Y(i) must be at least as long as its
    ''' X(i), and X needs at least as many series as Y.
    ''' </summary>
    Public Property arrX() As Double()()
        Get
            arrX = X
        End Get
        Set(ByVal Value As Double()())
            X = Value
            ArrColor()
        End Set
    End Property

    ''' <summary>
    ''' The number of series everywhere in this class comes from Y.GetLength(0). This covers the
    ''' per-series defaults, the drawing loop and the settings dialog's lists.
    ''' </summary>
    Public Property arrY() As Double()()
        Get
            arrY = Y
        End Get
        Set(ByVal Value As Double()())
            Y = Value
        End Set
    End Property

    Public Property AxisXScaleType() As ScaleType
        Get
            AxisXScaleType = AxXScale
        End Get
        Set(ByVal value As ScaleType)
            AxXScale = value
        End Set
    End Property
    Public Property AxisYScaleType() As ScaleType
        Get
            AxisYScaleType = AxYScale
        End Get
        Set(ByVal value As ScaleType)
            AxYScale = value
        End Set
    End Property
    ''' <summary>
    ''' CreateSome assigns each entry straight to Pen.DashStyle, so the numeric values of LineType
    ''' decide the dash pattern. When left Nothing, the first paint fills every entry with Solid.
    ''' </summary>
    Public Property GraphLineType() As LineType()
        Get
            GraphLineType = GrLineType
        End Get
        Set(ByVal value() As LineType)
            GrLineType = value
        End Set
    End Property
    ''' <summary>
    ''' When left Nothing, the first paint picks a random known colour for each series. A supplied
    ''' array is used as is, so it needs one entry per series.
    ''' </summary>
    Public Property GraphLineColor() As Color()
        Get
            GraphLineColor = GrLineColor
        End Get
        Set(ByVal value() As Color)
            GrLineColor = value
        End Set
    End Property
    ''' <summary>
    ''' When left Nothing, the first paint copies the line colours, so points match their lines
    ''' unless they are set separately.
    ''' </summary>
    Public Property GraphPointColor() As Color()
        Get
            GraphPointColor = GrPointColor
        End Get
        Set(ByVal value() As Color)
            GrPointColor = value
        End Set
    End Property
    Public Property AxisXColor() As Color
        Get
            AxisXColor = AxXColor
        End Get
        Set(ByVal value As Color)
            AxXColor = value
        End Set
    End Property
    Public Property AxisYColor() As Color
        Get
            AxisYColor = AxYColor
        End Get
        Set(ByVal value As Color)
            AxYColor = value
        End Set
    End Property
    Public Property BackColor() As Color
        Get
            BackColor = BColor
        End Get
        Set(ByVal value As Color)
            BColor = value
        End Set
    End Property
    Public Property AxisXGridColor() As Color
        Get
            AxisXGridColor = AxXGridColor
        End Get
        Set(ByVal value As Color)
            AxXGridColor = value
        End Set
    End Property
    Public Property AxisYGridColor() As Color
        Get
            AxisYGridColor = AxYGridColor
        End Get
        Set(ByVal value As Color)
            AxYGridColor = value
        End Set
    End Property
    Public Property AxisXTiсkMajorColor() As Color
        Get
            AxisXTiсkMajorColor = AxXTiсkMajorColor
        End Get
        Set(ByVal value As Color)
            AxXTiсkMajorColor = value
        End Set
    End Property
    Public Property AxisYTiсkMajorColor() As Color
        Get
            AxisYTiсkMajorColor = AxYTiсkMajorColor
        End Get
        Set(ByVal value As Color)
            AxYTiсkMajorColor = value
        End Set
    End Property
    Public Property GraphNameColor() As Color
        Get
            GraphNameColor = GrNameColor
        End Get
        Set(ByVal value As Color)
            GrNameColor = value
        End Set
    End Property
    Public Property AxisXNameColor() As Color
        Get
            AxisXNameColor = AxXNameColor
        End Get
        Set(ByVal value As Color)
            AxXNameColor = value
        End Set
    End Property
    Public Property AxisYNameColor() As Color
        Get
            AxisYNameColor = AxYNameColor
        End Get
        Set(ByVal value As Color)
            AxYNameColor = value
        End Set
    End Property
    Public Property GraphLineOn() As Boolean()
        Get
            GraphLineOn = GrLineOn
        End Get
        Set(ByVal value() As Boolean)
            GrLineOn = value
        End Set
    End Property
    Public Property GraphPointOn() As Boolean()
        Get
            GraphPointOn = GrPointOn
        End Get
        Set(ByVal value() As Boolean)
            GrPointOn = value
        End Set
    End Property
    ''' <summary>
    ''' When True, every paint replaces AxisXMin, AxisXMax and AxisXStep with values derived from
    ''' the data, so values set by hand are kept only while this is False.
    ''' </summary>
    Public Property AxisXScaleAuto() As Boolean
        Get
            AxisXScaleAuto = AxXScaleAuto
        End Get
        Set(ByVal value As Boolean)
            AxXScaleAuto = value
        End Set
    End Property
    Public Property AxisYScaleAuto() As Boolean
        Get
            AxisYScaleAuto = AxYScaleAuto
        End Get
        Set(ByVal value As Boolean)
            AxYScaleAuto = value
        End Set
    End Property
    Public Property AxisXTiсkMajorOn() As Boolean
        Get
            AxisXTiсkMajorOn = AxXTiсkMajorOn
        End Get
        Set(ByVal value As Boolean)
            AxXTiсkMajorOn = value
        End Set
    End Property
    Public Property AxisYTiсkMajorOn() As Boolean
        Get
            AxisYTiсkMajorOn = AxYTiсkMajorOn
        End Get
        Set(ByVal value As Boolean)
            AxYTiсkMajorOn = value
        End Set
    End Property
    Public Property AxisXLabelMajorOn() As Boolean
        Get
            AxisXLabelMajorOn = AxXLabelMajorOn
        End Get
        Set(ByVal value As Boolean)
            AxXLabelMajorOn = value
        End Set
    End Property
    Public Property AxisYLabelMajorOn() As Boolean
        Get
            AxisYLabelMajorOn = AxYLabelMajorOn
        End Get
        Set(ByVal value As Boolean)
            AxYLabelMajorOn = value
        End Set
    End Property
    Public Property AxisXGridMajorOn() As Boolean
        Get
            AxisXGridMajorOn = AxXGridMajorOn
        End Get
        Set(ByVal value As Boolean)
            AxXGridMajorOn = value
        End Set
    End Property
    Public Property AxisYGridMajorOn() As Boolean
        Get
            AxisYGridMajorOn = AxYGridMajorOn
        End Get
        Set(ByVal value As Boolean)
            AxYGridMajorOn = value
        End Set
    End Property
    Public Property AxisXLineWeight() As Integer
        Get
            AxisXLineWeight = AxXWeight
        End Get
        Set(ByVal value As Integer)
            AxXWeight = value
        End Set
    End Property
    Public Property AxisYLineWeight() As Integer
        Get
            AxisYLineWeight = AxYLineWeight
        End Get
        Set(ByVal value As Integer)
            AxYLineWeight = value
        End Set
    End Property
    Public Property AxisXGridWeight() As Integer
        Get
            AxisXGridWeight = AxXGridWeight
        End Get
        Set(ByVal value As Integer)
            AxXGridWeight = value
        End Set
    End Property
    Public Property AxisYGridWeight() As Integer
        Get
            AxisYGridWeight = AxYGridWeight
        End Get
        Set(ByVal value As Integer)
            AxYGridWeight = value
        End Set
    End Property
    Public Property AxisXTiсkMajorWeight() As Integer
        Get
            AxisXTiсkMajorWeight = AxXTiсkMajorWeight
        End Get
        Set(ByVal value As Integer)
            AxXTiсkMajorWeight = value
        End Set
    End Property
    Public Property AxisXTiсkMinorWeight() As Integer
        Get
            AxisXTiсkMinorWeight = AxXTiсkMinorWeight
        End Get
        Set(ByVal value As Integer)
            AxXTiсkMinorWeight = value
        End Set
    End Property
    Public Property AxisYTiсkMajorWeight() As Integer
        Get
            AxisYTiсkMajorWeight = AxYTiсkMajorWeight
        End Get
        Set(ByVal value As Integer)
            AxYTiсkMajorWeight = value
        End Set
    End Property
    Public Property AxisYTiсkMinorWeight() As Integer
        Get
            AxisYTiсkMinorWeight = AxYTiсkMinorWeight
        End Get
        Set(ByVal value As Integer)
            AxYTiсkMinorWeight = value
        End Set
    End Property
    Public Property AxisXTiсkMajorLenght() As Integer
        Get
            AxisXTiсkMajorLenght = AxXTiсkMajorLenght
        End Get
        Set(ByVal value As Integer)
            AxXTiсkMajorLenght = value
        End Set
    End Property
    Public Property AxisXTiсkMinorLenght() As Integer
        Get
            AxisXTiсkMinorLenght = TiсkMinorXLenght
        End Get
        Set(ByVal value As Integer)
            TiсkMinorXLenght = value
        End Set
    End Property
    Public Property AxisYTiсkMajorLenght() As Integer
        Get
            AxisYTiсkMajorLenght = AxYTiсkMajorLenght
        End Get
        Set(ByVal value As Integer)
            AxYTiсkMajorLenght = value
        End Set
    End Property
    Public Property AxisYTiсkMinorLenght() As Integer
        Get
            AxisYTiсkMinorLenght = TiсkMinorYLenght
        End Get
        Set(ByVal value As Integer)
            TiсkMinorYLenght = value
        End Set
    End Property
    Public Property AxisXTiсkPlace() As TiсkXPlace
        Get
            AxisXTiсkPlace = AxXTiсkPlace
        End Get
        Set(ByVal value As TiсkXPlace)
            AxXTiсkPlace = value
        End Set
    End Property
    Public Property AxisYTiсkPlace() As TiсkYPlace
        Get
            AxisYTiсkPlace = AxYTiсkPlace
        End Get
        Set(ByVal value As TiсkYPlace)
            AxYTiсkPlace = value
        End Set
    End Property
    Public Property GraphLineWeight() As Integer()
        Get
            GraphLineWeight = GrLineWeight
        End Get
        Set(ByVal value() As Integer)
            GrLineWeight = value
        End Set
    End Property
    Public Property GraphPointWeight() As Integer()
        Get
            GraphPointWeight = GrPointWeight
        End Get
        Set(ByVal value() As Integer)
            GrPointWeight = value
        End Set
    End Property
    Public Property AxisXFont() As Font
        Get
            AxisXFont = AxXFont
        End Get
        Set(ByVal value As Font)
            AxXFont = value
        End Set
    End Property
    Public Property AxisYFont() As Font
        Get
            AxisYFont = AxYFont
        End Get
        Set(ByVal value As Font)
            AxYFont = value
        End Set
    End Property
    Public Property GraphNameFont() As Font
        Get
            GraphNameFont = GrNameFont
        End Get
        Set(ByVal value As Font)
            GrNameFont = value
        End Set
    End Property
    Public Property AxisXNameFont() As Font
        Get
            AxisXNameFont = AxXNameFont
        End Get
        Set(ByVal value As Font)
            AxXNameFont = value
        End Set
    End Property
    Public Property AxisYNameFont() As Font
        Get
            AxisYNameFont = AxYNameFont
        End Get
        Set(ByVal value As Font)
            AxYNameFont = value
        End Set
    End Property
    ''' <summary>
    ''' A step of 0 with auto scaling off makes the next paint derive a step from the data while
    ''' keeping the manual bounds.
    ''' </summary>
    Public Property AxisYStep As Double
        Get
            AxisYStep = tstY
        End Get
        Set(value As Double)
            tstY = value
        End Set
    End Property
    Public Property AxisYMax As Double
        Get
            AxisYMax = AxYMax
        End Get
        Set(value As Double)
            AxYMax = value
        End Set
    End Property
    Public Property AxisYMin As Double
        Get
            AxisYMin = AxYMin
        End Get
        Set(value As Double)
            AxYMin = value
        End Set
    End Property
    Public Property AxisXStep As Double
        Get
            AxisXStep = tstX
        End Get
        Set(value As Double)
            tstX = value
        End Set
    End Property
    Public Property AxisXMax As Double
        Get

            AxisXMax = AxXMax
        End Get
        Set(value As Double)
            AxXMax = value
        End Set
    End Property
    Public Property AxisXMin As Double
        Get
            AxisXMin = AxXMin
        End Get
        Set(value As Double)
            AxXMin = value
        End Set
    End Property
    ''' <summary>
    ''' For a series flagged True, CreateSome adds a segment from its first point to its last, but
    ''' only when that series' line is also on.
    ''' </summary>
    Public Property GraphClose() As Boolean()
        Get
            GraphClose = GrClose
        End Get
        Set(ByVal value() As Boolean)
            GrClose = value
        End Set
    End Property
    Public Property AxisXScaleBack() As Boolean
        Get
            AxisXScaleBack = AxXScaleBack
        End Get
        Set(ByVal value As Boolean)
            AxXScaleBack = value
        End Set
    End Property
    Public Property AxisYScaleBack() As Boolean
        Get
            AxisYScaleBack = AxYScaleBack
        End Get
        Set(ByVal value As Boolean)
            AxYScaleBack = value
        End Set
    End Property
    ''' <summary>
    ''' In auto mode each paint writes the computed left margin here, so reading it returns the
    ''' margin from the last paint.
    ''' </summary>
    Public Property AxisXLeftInset() As Single
        Get
            AxisXLeftInset = AxXLeftInset
        End Get
        Set(ByVal value As Single)
            AxXLeftInset = value
        End Set
    End Property
    Public Property AxisXLeftInsetAuto() As Boolean
        Get
            AxisXLeftInsetAuto = AxXLeftInsetAuto
        End Get
        Set(ByVal value As Boolean)
            AxXLeftInsetAuto = value
        End Set
    End Property
    Public Property AxisXScaleAsY() As Boolean
        Get
            AxisXScaleAsY = AxXScaleAsY
        End Get
        Set(ByVal value As Boolean)
            AxXScaleAsY = value
        End Set
    End Property
    ''' <summary>
    ''' When True, the Y scale copies the X pixels-per-unit and the Y marks use the X step, so one
    ''' unit spans the same length on both axes.
    ''' </summary>
    Public Property AxisYScaleAsX() As Boolean
        Get
            AxisYScaleAsX = AxYScaleAsX
        End Get
        Set(ByVal value As Boolean)
            AxYScaleAsX = value
        End Set
    End Property
    ''' <summary>
    ''' When True, right clicks no longer open the context menu.
    ''' </summary>
    Public Property MenuOff() As Boolean
        Get
            MenuOff = MnOff
        End Get
        Set(ByVal value As Boolean)
            MnOff = value
        End Set
    End Property
    Public Property AxisXLineOn() As Boolean
        Get
            AxisXLineOn = AxXLineOn
        End Get
        Set(ByVal value As Boolean)
            AxXLineOn = value
        End Set
    End Property
    Public Property AxisYLineOn() As Boolean
        Get
            AxisYLineOn = AxYLineOn
        End Get
        Set(ByVal value As Boolean)
            AxYLineOn = value
        End Set
    End Property


    ''' <summary>
    ''' Returns every KnownColor member, in enum order, as a Color. The list includes entries with
    ''' alpha 0, which the colour picker in CreateSome rejects.
    ''' </summary>
    Private Shared Function ArrColor() As Color()
        Dim ArrC() As Color = [Enum].GetValues(GetType(KnownColor)).OfType(Of KnownColor).Select(Function(kc) Color.FromKnownColor(kc)).ToArray
        Return ArrC
    End Function

    ''' <summary>
    ''' This menu is shown by CM_sh. Its settings item opens the dialog handled in cmSet_Click.
    ''' </summary>
    Private cm As New ContextMenuStrip
    Public WithEvents cmSave As New ToolStripMenuItem
    Public WithEvents cmSet As New ToolStripMenuItem
    Public WithEvents cmPrint As New ToolStripMenuItem

    ''' <summary>
    ''' Sets the defaults for a new chart: auto scaling on both axes, axis lines, major ticks,
    ''' labels and grids all on, and weights of 1. CreateSome has the Paint signature but no Handles
    ''' clause, so it runs only if the caller attaches it to the PictureBox's Paint event.
    ''' </summary>
    Sub New(ByVal pb1 As PictureBox)
        pb = pb1
        cmSave.Text = "Сохранить"
        cmSet.Text = "Настройки"
        cmPrint.Text = "Печать"
        cm.Items.AddRange(New ToolStripItem() {cmSet, cmSave, cmPrint})
        ' Of the three menu items, only the settings item is enabled.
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
        ' Tick colours copy the axis colours once, here. Later changes to AxisXColor or AxisYColor
        ' leave the tick colours as they were.
        AxXTiсkMajorColor = AxXColor
        AxYTiсkMajorColor = AxYColor
        GrNameColor = Color.Black
        AxXNameColor = Color.Black
        AxYNameColor = Color.Black

        ' With the automatic left inset on, the left margin follows the width of the Y labels.
        AxXLeftInsetAuto = True
        AxXLeftInset = 0
        AxYScaleAsX = False
        AxXScaleAsY = False
    End Sub
    ''' <summary>
    ''' Fills the settings dialog from the current fields and shows it modally. On OK, it copies
    ''' every edited value back and repaints. Y must be set, and GrLineOn, GrPointOn and the
    ''' per-series weight, colour and type arrays must already exist, because they are read by index
    ''' here.
    ''' </summary>
    Private Sub cmSet_Click(sender As Object, e As EventArgs) Handles cmSet.Click
        Dim frm As New GraphLainArrSet

        ' Each list gets one entry per series, in series order, so list index i is series i when
        ' the checks are read back.
        Dim LineChLstBx(Y.GetLength(0) - 1) As String

        Dim PointChLstBx(Y.GetLength(0) - 1) As String

        For i = 0 To Y.GetLength(0) - 1
            LineChLstBx(i) = "График " & i
            PointChLstBx(i) = "Точки графика " & i
        Next

        frm.CheckedListBox1.Items.AddRange(LineChLstBx)
        frm.CheckedListBox2.Items.AddRange(PointChLstBx)
        For i = 0 To Y.GetLength(0) - 1
            ' Shows each series' current line and point switches as check marks.
            frm.CheckedListBox1.SetItemChecked(i, GrLineOn(i))
            frm.CheckedListBox2.SetItemChecked(i, GrPointOn(i))
        Next

        ' The single-value editors show series 0. The whole arrays are passed on the next lines so
        ' the dialog can switch between series.
        frm.tbGraphWeight.Text = GraphLineWeight(0)
        frm.tbPointWeight.Text = GraphPointWeight(0)
        frm.btGraphColor.BackColor = GraphLineColor(0)
        frm.btPointColor.BackColor = GraphPointColor(0)
        ' SelectedIndex is set from the enum value, so the combo box items must follow the
        ' LineType order, Solid through DashDotDot.
        frm.cbGraphLineType.SelectedIndex = GraphLineType(0)
        frm.GraphLineColor = GraphLineColor
        frm.GraphPointColor = GraphPointColor
        frm.GraphPointWeight = GraphPointWeight
        frm.GraphLineWeight = GraphLineWeight
        frm.GraphLineType = GraphLineType

        frm.chkbAxXAutoScale.Checked = AxXScaleAuto
        ' Bounds and steps are shown even in auto mode. They then hold the values computed by the
        ' last paint.
        frm.tbAxXMin.Text = AxXMin
        frm.tbAxXMax.Text = AxXMax
        frm.tbAxXStep.Text = tstX
        frm.tbAxXWeight.Text = AxXWeight
        frm.btAxXColor.BackColor = AxXColor
        frm.AxisXFont = AxXFont
        frm.btAxXFontColor.BackColor = FontXColor

        frm.chkbAxYAutoScale.Checked = AxYScaleAuto
        frm.tbAxYMin.Text = AxYMin
        frm.tbAxYMax.Text = AxYMax
        frm.tbAxYStep.Text = tstY
        frm.tbAxYWeight.Text = AxYLineWeight
        frm.btAxYColor.BackColor = AxYColor
        frm.AxisYFont = AxYFont
        frm.btAxYFontColor.BackColor = FontYColor

        frm.btBackColor.BackColor = BColor

        frm.chkbAxXTickMajor.Checked = AxXTiсkMajorOn
        frm.chkbAxYTickMajor.Checked = AxYTiсkMajorOn
        frm.tbAxXTickWeight.Text = AxXTiсkMajorWeight
        frm.tbAxYTickWeight.Text = AxYTiсkMajorWeight
        frm.tbAxXTickLenght.Text = AxXTiсkMajorLenght
        frm.tbAxYTickLenght.Text = AxYTiсkMajorLenght
        frm.btAxXTickColor.BackColor = AxXTiсkMajorColor
        frm.btAxYTickColor.BackColor = AxYTiсkMajorColor
        ' The tick-place combo boxes map index to enum value, in the order Down, Middle, Up for X
        ' and Left, Middle, Right for Y.
        frm.cbAxXTickPlace.SelectedIndex = AxXTiсkPlace
        frm.cbAxYTickPlace.SelectedIndex = AxYTiсkPlace

        frm.chkbAxXTextMajor.Checked = AxXLabelMajorOn
        frm.chkbAxYTextMajor.Checked = AxYLabelMajorOn

        frm.tbGraphName.Text = GraphName

        frm.tbAxXName.Text = AxXName
        frm.tbAxYName.Text = AxYName

        frm.btGraphNameColor.BackColor = GrNameColor
        frm.btAxXNameColor.BackColor = AxXNameColor
        frm.btAxYNameColor.BackColor = AxYNameColor

        frm.GraphNameFont = GrNameFont
        frm.AxisXNameFont = AxXNameFont
        frm.AxisYNameFont = AxYNameFont

        frm.chkbGridAxXOn.Checked = AxXGridMajorOn
        frm.chkbGridAxYOn.Checked = AxYGridMajorOn

        frm.tbAxXGridLineWeight.Text = AxXGridWeight
        frm.tbAxYGridLineWeight.Text = AxYGridWeight

        frm.btAxXGridLineColor.BackColor = AxXGridColor
        frm.btAxYGridLineColor.BackColor = AxYGridColor

        ' Selects the first series in both lists, matching the series 0 values loaded above.
        frm.CheckedListBox1.SelectedIndex = 0

        frm.CheckedListBox2.SelectedIndex = 0

        ' The dialog is modal, so nothing below runs until it closes.
        frm.ShowDialog()

        ' Any result other than OK leaves all fields untouched.
        If frm.DialogResult = System.Windows.Forms.DialogResult.OK Then

            AxXScaleAuto = frm.chkbAxXAutoScale.Checked
            If AxXScaleAuto = False Then
                ' The text boxes convert by implicit conversion; the dialog's "Да" takes only
                ' numbers in them. The bounds are read only in manual mode, since auto mode
                ' recomputes them on the next paint.
                tstX = frm.tbAxXStep.Text
                AxXMin = frm.tbAxXMin.Text
                AxXMax = frm.tbAxXMax.Text
            End If
            ' Weights, lengths and colours are copied back in both scale modes. Only the bounds
            ' and step depend on the auto flag.
            AxXWeight = frm.tbAxXWeight.Text
            AxXColor = frm.btAxXColor.BackColor
            AxXFont = frm.AxisXFont
            FontXColor = frm.btAxXFontColor.BackColor

            AxYScaleAuto = frm.chkbAxYAutoScale.Checked

            If AxYScaleAuto = False Then
                tstY = frm.tbAxYStep.Text
                AxYMin = frm.tbAxYMin.Text
                AxYMax = frm.tbAxYMax.Text
            End If
            AxYLineWeight = frm.tbAxYWeight.Text
            AxYColor = frm.btAxYColor.BackColor
            AxYFont = frm.AxisYFont
            FontYColor = frm.btAxYFontColor.BackColor

            BColor = frm.btBackColor.BackColor

            AxXTiсkMajorOn = frm.chkbAxXTickMajor.Checked
            AxYTiсkMajorOn = frm.chkbAxYTickMajor.Checked
            AxXTiсkMajorWeight = frm.tbAxXTickWeight.Text
            AxYTiсkMajorWeight = frm.tbAxYTickWeight.Text
            AxXTiсkMajorLenght = frm.tbAxXTickLenght.Text
            AxYTiсkMajorLenght = frm.tbAxYTickLenght.Text
            AxXTiсkMajorColor = frm.btAxXTickColor.BackColor
            AxYTiсkMajorColor = frm.btAxYTickColor.BackColor
            ' SelectedIndex is converted implicitly to the enum, so the combo box order must match
            ' the enum values.
            AxXTiсkPlace = frm.cbAxXTickPlace.SelectedIndex
            AxYTiсkPlace = frm.cbAxYTickPlace.SelectedIndex

            AxXLabelMajorOn = frm.chkbAxXTextMajor.Checked
            AxYLabelMajorOn = frm.chkbAxYTextMajor.Checked


            ' The check states are read by list index, which matches the series index set up
            ' above.
            For i = 0 To Y.GetLength(0) - 1
                GrLineOn(i) = frm.CheckedListBox1.GetItemChecked(i)
            Next


            For i = 0 To Y.GetLength(0) - 1
                GrPointOn(i) = frm.CheckedListBox2.GetItemChecked(i)
            Next

            ' The per-series arrays are taken back from the dialog, so whatever it edited replaces
            ' the arrays used for drawing.
            GraphLineColor = frm.GraphLineColor
            GraphPointColor = frm.GraphPointColor
            GraphPointWeight = frm.GraphPointWeight
            GraphLineWeight = frm.GraphLineWeight
            GraphLineType = frm.GraphLineType

            GraphName = frm.tbGraphName.Text

            AxXName = frm.tbAxXName.Text
            AxYName = frm.tbAxYName.Text


            GrNameColor = frm.btGraphNameColor.BackColor
            AxXNameColor = frm.btAxXNameColor.BackColor
            AxYNameColor = frm.btAxYNameColor.BackColor


            GrNameFont = frm.GraphNameFont
            AxXNameFont = frm.AxisXNameFont
            AxYNameFont = frm.AxisYNameFont

            AxXGridMajorOn = frm.chkbGridAxXOn.Checked
            AxYGridMajorOn = frm.chkbGridAxYOn.Checked

            AxXGridWeight = frm.tbAxXGridLineWeight.Text
            AxYGridWeight = frm.tbAxYGridLineWeight.Text

            AxXGridColor = frm.btAxXGridLineColor.BackColor
            AxYGridColor = frm.btAxYGridLineColor.BackColor

            ' Refresh makes the PictureBox repaint at once, so the new settings show on the next
            ' paint.
            pb.Refresh()
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here on
        ' both the OK and cancel paths.
        frm.Dispose()
    End Sub


    ''' <summary>
    ''' Paints the whole chart in this order: defaults for missing per-series arrays, background,
    ''' data bounds, axis scales, margins, pixel mapping, axis lines, Y marks, X marks, series, then
    ''' the title and axis names. A data value v maps to pixel x = v * kx - deltaX and y = -v * ky -
    ''' deltaY. Every mark, label and point uses this mapping.
    ''' </summary>
    Public Sub CreateSome(ByVal sender As Object, ByVal e As PaintEventArgs)
        Dim g As Graphics

        Dim HeightP, WidthP, LN As Integer, kx, ky As Double, InsetTop, InsetBottom, InsetLeft,
        InsetRight As Single,
        stYMinSt, stYMaxSt, StLabelX, StHatchX As SizeF, deltaX, deltaY As Double,
        ArrColor1() As Color,
        LoopCount As Integer, LoopCount1 As Integer, NStep As Integer, StGraphName, LNameSize_X,
        LNameSize_Y As SizeF, GraphPen As Pen, CsAsY As Double
        ' Each missing per-series array is created at the length of Y's series count and filled
        ' with a default. An array supplied through a property is kept as is, so it must have an
        ' entry for each series.
        If GrLineType Is Nothing Then
            ReDim GrLineType(Y.GetLength(0) - 1)
            For k = 0 To Y.GetLength(0) - 1
                GrLineType(k) = LineType.Solid
            Next
        End If
        If GrLineWeight Is Nothing Then
            ReDim GrLineWeight(Y.GetLength(0) - 1)
            For k = 0 To Y.GetLength(0) - 1
                GrLineWeight(k) = 2
            Next
        End If
        If GrPointWeight Is Nothing Then
            ReDim GrPointWeight(Y.GetLength(0) - 1)
            For k = 0 To Y.GetLength(0) - 1
                GrPointWeight(k) = 6
            Next
        End If
        ' A random known colour is drawn for each series, and the draw is retried until the colour
        ' is opaque and differs from the background.
        If GrLineColor Is Nothing Then
            ReDim GrLineColor(Y.GetLength(0) - 1)
            ArrColor1 = ArrColor()
            Randomize()
            For k = 0 To Y.GetLength(0) - 1
                ' CInt rounds, so the index runs from 1 to 173; entry 0 is never picked, nor is a
                ' transparent colour or the background colour.
                Do
                    GrLineColor(k) = ArrColor1(CInt(172 * Rnd() + 1))
                Loop While GrLineColor(k).A = 0 Or GrLineColor(k).ToArgb = BColor.ToArgb
            Next
        End If
        ' Point colours are copied from the line colours filled just above, so this block must
        ' stay after the line-colour block.
        If GrPointColor Is Nothing Then
            ReDim GrPointColor(Y.GetLength(0) - 1)
            For k = 0 To Y.GetLength(0) - 1
                GrPointColor(k) = GrLineColor(k)
            Next
        End If
        If GrLineOn Is Nothing Then
            ReDim GrLineOn(Y.GetLength(0) - 1)
            For k = 0 To Y.GetLength(0) - 1
                GrLineOn(k) = True
            Next
        End If
        If GrPointOn Is Nothing Then
            ReDim GrPointOn(Y.GetLength(0) - 1)
            For k = 0 To Y.GetLength(0) - 1
                GrPointOn(k) = True
            Next
        End If
        ' Series are open by default, with no segment from the last point back to the first.
        If GrClose Is Nothing Then
            ReDim GrClose(Y.GetLength(0) - 1)
            For k = 0 To Y.GetLength(0) - 1
                GrClose(k) = False
            Next
        End If
        g = e.Graphics


        ' Everything below is in pixels, with smoothing on for lines, ellipses and text.
        With g
            .Clear(BColor)
            .PageUnit = GraphicsUnit.Pixel
            .SmoothingMode = SmoothingMode.HighQuality
            .PixelOffsetMode = PixelOffsetMode.HighQuality
        End With
        HeightP = pb.Height
        WidthP = pb.Width
        ' MaxX, MinX, MaxY and MinY come from StatCalc applied to the whole jagged arrays. DlX and
        ' DlY are the data spans that auto scaling divides up.
        MaxX = StatCalc.MaxArr(X)
        MinX = StatCalc.MinArr(X)
        MaxY = StatCalc.MaxArr(Y)
        MinY = StatCalc.MinArr(Y)
        DlX = MaxX - MinX
        DlY = MaxY - MinY

        ' LN becomes the length of the longest Y series. It starts at 1, so empty series never
        ' make the step divide by zero.
        LN = 1
        For LoopCount1 = 0 To Y.GetLength(0) - 1
            If LN < Y(LoopCount1).GetLength(0) Then LN = Y(LoopCount1).GetLength(0)
        Next
        If AxYScaleAuto Then
            stY = DlY / LN
            ' Rounds the raw step up to a power of ten. With MinY 3, MaxY 47 and LN 10: stY = 4.4,
            ' Log10 is 0.64, the ceiling is 1, so tstY = 10, and the axis runs from 0 to 50. With
            ' all values equal, Log10(0) is negative infinity and tstY comes out 0, so such values
            ' get an axis of step 1 from one below to one above.
            tstY = 10 ^ Math.Ceiling(Math.Log10(stY))
            AxYMin = tstY * Math.Floor(MinY / tstY)
            AxYMax = tstY * Math.Ceiling(MaxY / tstY)
            If DlY = 0 Then tstY = 1 : AxYMin = Math.Floor(MinY) - 1 : AxYMax = AxYMin + 2
        End If
        If AxXScaleAuto Then
            stX = DlX / LN
            ' Same rounding as on Y. With MinX 0, MaxX 9 and LN 10, stX is 0.9 and Log10 gives
            ' about -0.05, whose ceiling is 0. So tstX = 1 and the axis runs from 0 to 9.
            tstX = 10 ^ Math.Ceiling(Math.Log10(stX))
            AxXMin = tstX * Math.Floor(MinX / tstX)
            AxXMax = tstX * Math.Ceiling(MaxX / tstX)
            If DlX = 0 Then tstX = 1 : AxXMin = Math.Floor(MinX) - 1 : AxXMax = AxXMin + 2
        End If
        ' In manual mode a step of 0 is replaced by the data-derived step, while the manual bounds
        ' are kept.
        If AxYScaleAuto = False And (tstY = 0) Then
            stY = DlY / LN
            tstY = 10 ^ Math.Ceiling(Math.Log10(stY))
        End If
        If AxXScaleAuto = False And (tstX = 0) Then
            stX = DlX / LN
            tstX = 10 ^ Math.Ceiling(Math.Log10(stX))
        End If

        ' MeasureString receives a Double, which is converted to text implicitly. The wider of the
        ' min and max labels sets the left margin, and the height of the max label centres each Y
        ' label on its mark.
        stYMaxSt = g.MeasureString(AxYMax, AxYFont)
        stYMinSt = g.MeasureString(AxYMin, AxYFont)

        If AxYLabelMajorOn Then
            ' The auto margin fits the widest Y label plus one major tick. Storing it in
            ' AxXLeftInset makes the last value readable through AxisXLeftInset.
            If AxXLeftInsetAuto = True Then
                InsetLeft = Math.Max(stYMaxSt.Width, stYMinSt.Width) + AxYTiсkMajorLenght
                AxXLeftInset = InsetLeft
            Else
                InsetLeft = AxXLeftInset

            End If
        Else
            ' Without Y labels, the left margin is 5% of the width. The right margin on the next
            ' line is always 5%.
            InsetLeft = WidthP * 0.05
        End If
        InsetRight = WidthP * 0.05
        ' The bottom margin holds one label line, measured in the X font, plus one tick length.
        StLabelX = g.MeasureString(AxYMin, AxXFont)

        If AxXLabelMajorOn Then

            InsetBottom = StLabelX.Height + AxXTiсkMajorLenght
        Else
            InsetBottom = HeightP * 0.05
        End If
        ' With a title, the top margin is its height plus one pixel. Without one, it is 5% of the
        ' height.
        StGraphName = g.MeasureString(GraphName, GrNameFont)
        If GraphName <> "" Then
            InsetTop = StGraphName.Height + 1
        Else
            InsetTop = HeightP * 0.05
        End If

        ' kx is pixels per X unit over the plot width. Normally deltaX places AxXMin at InsetLeft.
        ' With width 400, InsetLeft 40, InsetRight 20 and an axis from 0 to 50, kx = 340 / 50 =
        ' 6.8, and v = 25 lands at 25 * 6.8 + 40 = 210. When reversed, kx is negative and AxXMin
        ' sits at the right edge.
        If AxXScaleBack = True Then
            kx = -(WidthP - InsetLeft - InsetRight) / (AxXMax - AxXMin)
            deltaX = AxXMin * kx - (WidthP - InsetRight)
        Else
            kx = (WidthP - InsetLeft - InsetRight) / (AxXMax - AxXMin)
            deltaX = AxXMin * kx - InsetLeft
        End If

        ' Screen y grows downward, hence the minus in -v * ky. Normally deltaY puts AxYMin on the
        ' bottom axis line. With height 300, both insets 20 and an axis from 0 to 50, ky = 260 /
        ' 50 = 5.2, so v = 50 maps to 280 - 260 = 20, the top inset.
        If AxYScaleBack = True Then

            If AxYScaleAsX = False Then
                ky = -(HeightP - InsetBottom - InsetTop) / (AxYMax - AxYMin)
            Else
                ' With AxYScaleAsX, ky copies kx's size instead of fitting the Y range, so AxYMax
                ' no longer has to land on the top inset.
                ky = -kx
            End If

            ' Reversed: ky is negative, so AxYMin is drawn at InsetTop and larger values move
            ' down.
            deltaY = -AxYMin * ky - InsetTop
        Else

            If AxYScaleAsX = False Then
                ky = (HeightP - InsetBottom - InsetTop) / (AxYMax - AxYMin)

            Else
                ky = kx
            End If
            deltaY = -AxYMin * ky - (HeightP - InsetBottom)
        End If


        ' The axis lines follow the bottom and left edges of the plot area, not the zero values of
        ' the data.
        If AxXLineOn = True Then
            g.DrawLine(New Pen(AxXColor, AxXWeight), InsetLeft, HeightP - InsetBottom, WidthP - InsetRight, _
                            HeightP - InsetBottom)
        End If

        If AxYLineOn = True Then
            g.DrawLine(New Pen(AxYColor, AxYLineWeight), InsetLeft, HeightP - InsetBottom, InsetLeft, InsetTop)
        End If


        NStep = 0

        HatchY = AxYMin
        ' With AxYScaleAsX the Y marks use the X step, so the grid cells match the shared scale.
        If AxYScaleAsX = False Then
            CsAsY = tstY
        Else
            CsAsY = tstX
        End If

        ' The test looks at the previous mark, so the body still reaches AxYMax. Range 0 to 50
        ' with step 10 draws 0, 10, 20, 30, 40 and 50, six marks. Mark 0 is drawn at NStep 0
        ' because HatchY is recomputed before use. A step that is not above 0 draws no marks.
        While (CsAsY > 0 AndAlso HatchY + CsAsY <= AxYMax)
            ' Each mark is AxYMin plus NStep steps, not a running sum, so rounding does not build
            ' up from one mark to the next.
            HatchY = AxYMin + CsAsY * NStep
            ' Mark 0 gets no grid line because it lies on the X axis line.
            If (NStep > 0 AndAlso AxYGridMajorOn = True) Then
                g.DrawLine(New Pen(AxYGridColor, AxYGridWeight), InsetLeft, CSng(-HatchY * ky - deltaY), _
                    WidthP - InsetRight, CSng(-HatchY * ky - deltaY))
            End If
            If AxYTiсkMajorOn = True Then

                ' Left puts the tick outside the plot, Right puts it inside, and Middle centres it
                ' on the Y axis line.
                If AxYTiсkPlace = TiсkYPlace.Left Then
                    g.DrawLine(New Pen(AxYTiсkMajorColor, AxYTiсkMajorWeight), _
                            InsetLeft - AxYTiсkMajorLenght, CSng(-HatchY * ky - deltaY), InsetLeft, CSng(-HatchY * ky - deltaY))
                End If

                If AxYTiсkPlace = TiсkYPlace.Middle Then
                    g.DrawLine(New Pen(AxYTiсkMajorColor, AxYTiсkMajorWeight), _
                            CSng(InsetLeft - AxYTiсkMajorLenght / 2), CSng(-HatchY * ky - deltaY), CSng(InsetLeft + AxYTiсkMajorLenght / 2), CSng(-HatchY * ky - deltaY))

                End If

                If AxYTiсkPlace = TiсkYPlace.Right Then

                    g.DrawLine(New Pen(AxYTiсkMajorColor, AxYTiсkMajorWeight), _
                            InsetLeft + AxYTiсkMajorLenght, CSng(-HatchY * ky - deltaY), InsetLeft, CSng(-HatchY * ky - deltaY))

                End If
            End If

            If AxYLabelMajorOn = True Then
                ' Y labels start at x = 0 in the left margin and are centred vertically on their
                ' mark.
                g.DrawString(HatchY, AxYFont, New SolidBrush(FontYColor), 0, _
                        -HatchY * ky - deltaY - stYMaxSt.Height / 2)

            End If
            NStep = NStep + 1
        End While

        ' The X marks repeat the Y logic with tstX. NStep is reset because the Y loop left it at
        ' its final count.
        NStep = 0

        HatchX = AxXMin

        While (tstX > 0 AndAlso HatchX + tstX <= AxXMax)
            HatchX = AxXMin + tstX * NStep
            If (NStep > 0 AndAlso AxXGridMajorOn = True) Then
                g.DrawLine(New Pen(AxXGridColor, AxXGridWeight), CSng(HatchX * kx - deltaX), _
                            HeightP - InsetBottom, CSng(HatchX * kx - deltaX), InsetTop)
            End If
            If AxXTiсkMajorOn Then
                ' Down puts the tick below the axis into the bottom margin, Up puts it into the
                ' plot, and Middle centres it on the line.
                If AxXTiсkPlace = TiсkXPlace.Down Then
                    g.DrawLine(New Pen(AxXTiсkMajorColor, AxXTiсkMajorWeight), _
                            CSng(HatchX * kx - deltaX), HeightP - InsetBottom + AxXTiсkMajorLenght, CSng(HatchX * kx - deltaX), _
                            HeightP - InsetBottom)
                End If
                If AxXTiсkPlace = TiсkXPlace.Middle Then
                    g.DrawLine(New Pen(AxXTiсkMajorColor, AxXTiсkMajorWeight), _
                            CSng(HatchX * kx - deltaX), CSng(HeightP - InsetBottom + AxXTiсkMajorLenght / 2), CSng(HatchX * kx - deltaX), _
                            CSng(HeightP - InsetBottom - AxXTiсkMajorLenght / 2))

                End If
                If AxXTiсkPlace = TiсkXPlace.Up Then

                    g.DrawLine(New Pen(AxXTiсkMajorColor, AxXTiсkMajorWeight), _
                            CSng(HatchX * kx - deltaX), HeightP - InsetBottom - AxXTiсkMajorLenght, CSng(HatchX * kx - deltaX), _
                            HeightP - InsetBottom)
                End If
            End If

            ' Each X label is measured at its own width so it can be centred on its tick.
            StHatchX = g.MeasureString(HatchX, AxXFont)
            If AxXLabelMajorOn = True Then
                ' Labels are centred on their tick and sit in the bottom band, StLabelX.Height above
                ' the lower edge.
                g.DrawString(HatchX, AxXFont, New SolidBrush(FontXColor), HatchX * kx - deltaX - StHatchX.Width / 2, _
                    HeightP - StLabelX.Height)
            End If

            NStep = NStep + 1
        End While

        ' Each series gets its own pen from its per-series weight, colour and dash entries.
        For LoopCount = 0 To Y.GetLength(0) - 1
            GraphPen = New Pen(GrLineColor(LoopCount), GrLineWeight(LoopCount))
            ' LineType values 0 to 4 match DashStyle Solid, Dash, Dot, DashDot and DashDotDot, so
            ' the assignment picks the same pattern.
            GraphPen.DashStyle = GrLineType(LoopCount)

            If GrLineOn(LoopCount) = True Then
                ' Draws a segment from point n to point n + 1. A series with one point draws no
                ' line, and only its dot appears.
                For NStep = 0 To X(LoopCount).GetLength(0) - 2
                    g.DrawLine(GraphPen, CSng(X(LoopCount)(NStep) * kx - deltaX), _
                            CSng(-Y(LoopCount)(NStep) * ky - deltaY), CSng(X(LoopCount)(NStep + 1) * kx - deltaX), _
                            CSng(-Y(LoopCount)(NStep + 1) * ky - deltaY))
                Next
                ' The closing segment joins the first point to the last. Y's own length picks the
                ' last Y value.
                If GrClose(LoopCount) = True Then
                    g.DrawLine(GraphPen, CSng(X(LoopCount)(0) * kx - deltaX), _
                            CSng(-Y(LoopCount)(0) * ky - deltaY), CSng(X(LoopCount)(X(LoopCount).GetLength(0) - 1) * kx - deltaX), _
                            CSng(-Y(LoopCount)(Y(LoopCount).GetLength(0) - 1) * ky - deltaY))

                End If
            End If

            If GrPointOn(LoopCount) = True Then
                Dim PointBrush As New SolidBrush(GrPointColor(LoopCount))
                ' Each point is a filled circle whose diameter is the point weight, centred on the
                ' mapped coordinate by shifting it half the diameter left and up.
                For NStep = 0 To X(LoopCount).GetLength(0) - 1
                    g.FillEllipse(PointBrush, CSng(X(LoopCount)(NStep) * kx - deltaX) _
                            - CSng(GrPointWeight(LoopCount) / 2), CSng(-Y(LoopCount)(NStep) * ky - deltaY) - _
                            CSng(GrPointWeight(LoopCount) / 2), GrPointWeight(LoopCount), GrPointWeight(LoopCount))
                Next
                PointBrush.Dispose()
            End If

        Next

        ' The title is centred horizontally at the very top, inside the top margin sized for it.
        If GraphName <> "" Then
            g.DrawString(GraphName, GrNameFont, New SolidBrush(GrNameColor), WidthP / 2 - _
                    StGraphName.Width / 2, 0)
        End If

        ' The X axis name is right-aligned to the plot's right edge and sits just above the X axis
        ' line.
        If AxXName <> "" Then
            LNameSize_X = g.MeasureString(AxXName, AxXNameFont)
            g.DrawString(AxXName, AxXNameFont, New SolidBrush(AxXNameColor), WidthP - InsetRight - LNameSize_X.Width, _
            HeightP - InsetBottom - LNameSize_X.Height)

        End If

        ' The Y axis name sits at the top-left corner of the plot area, inside the axes.
        If AxYName <> "" Then
            LNameSize_Y = g.MeasureString(AxYName, AxYNameFont)
            g.DrawString(AxYName, AxYNameFont, New SolidBrush(AxYNameColor), InsetLeft, InsetTop)
        End If

    End Sub
    ''' <summary>
    ''' Right clicks open the menu at the mouse position. Cursor.Position is in screen coordinates,
    ''' which is what ContextMenuStrip.Show(Point) expects.
    ''' </summary>
    Private Sub CM_sh(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pb.MouseClick

        If e.Button = MouseButtons.Right And Not MenuOff Then
            cm.Show(Cursor.Position)
        End If

    End Sub

    Private Sub GrSave()
    End Sub

    Public Enum LineType
        Solid = 0
        Dash = 1
        Dot = 2
        DashDot = 3
        DashDotDot = 4
    End Enum

    ''' <summary>
    ''' Selects where Y ticks sit relative to the Y axis line: to its left, across it, or to its
    ''' right into the plot.
    ''' </summary>
    Public Enum TiсkYPlace
        Left = 0
        Middle = 1
        Right = 2
    End Enum

    ''' <summary>
    ''' Selects where X ticks sit relative to the X axis line: below it, across it, or above it into
    ''' the plot.
    ''' </summary>
    Public Enum TiсkXPlace
        Down = 0
        Middle = 1
        Up = 2
    End Enum
    Public Enum ScaleType
        Ln = 0
        Log10 = 1
        Line = 2
        Exp = 3
    End Enum
End Class
End Namespace
