''' <summary>
''' Modal settings form for a chart's axes, titles, grid and per-series line and point styles.
''' Chosen colors live in the BackColor of their picker buttons and fonts live in public fields.
''' Per-series weights, colors and line types live in five arrays that the caller assigns through
''' the properties before showing the form. Selecting a row in CheckedListBox1 or CheckedListBox2
''' loads that row's values into the shared editors, and each editor's change handler writes back
''' into the array slot of the currently selected row. The three buttons set DialogResult, after
''' which the caller reads the arrays and fonts back.
''' </summary>
Public Class GraphLainArrSet
    ''' <summary>
    ''' The caller sets these fonts before showing the form, and the font picker handlers replace
    ''' them. Load copies the three title fonts onto the preview labels; the two axis fonts have no
    ''' preview.
    ''' </summary>
    Public AxisXFont As Font
    Public AxisYFont As Font
    Public AxisXNameFont As Font
    Public AxisYNameFont As Font
    Public GraphNameFont As Font
    ''' <summary>
    ''' Per-series arrays that run parallel to list rows. GLC, GLT and GLW are indexed by the
    ''' selected row of CheckedListBox1, and GPC and GPW by the selected row of CheckedListBox2.
    ''' Each array needs an entry for every row of its list, because the selection handlers index
    ''' them directly.
    ''' </summary>
    Dim GLC As Color()
    Dim GPC As Color()
    Dim GLT As Integer()
    Dim GLW As Integer()
    Dim GPW As Integer()

''' <summary>
''' Each setter keeps a copy of the array it is given, so edits made while the dialog is open stay
''' in the dialog and reach the caller only when it reads them back after "Да".
''' </summary>
Public Property GraphLineColor() As Color()
        Get
            ' The getter hands back the dialog's own array rather than a copy, so reading it after
            ' the form closes sees every write made by the change handlers below.
            Return GLC
        End Get
        Set(ByVal value As Color())
            GLC = value.Clone
        End Set
    End Property

    Public Property GraphPointColor() As Color()
        Get
            Return GPC
        End Get
        Set(ByVal value As Color())
            GPC = value.Clone
        End Set
    End Property
    Public Property GraphLineWeight() As Integer()
        Get
            Return GLW
        End Get
        Set(ByVal value As Integer())
            GLW = value.Clone
        End Set
    End Property

    Public Property GraphPointWeight() As Integer()
        Get
            Return GPW
        End Get
        Set(ByVal value As Integer())
            GPW = value.Clone
        End Set
    End Property

    ''' <summary>
    ''' Each GLT entry is an item index of cbGraphLineType; the list selection handler and the combo
    ''' handler copy it in both directions.
    ''' </summary>
    Public Property GraphLineType() As Integer()
        Get
            Return GLT
        End Get
        Set(ByVal value As Integer())
            GLT = value.Clone
        End Set
    End Property
    ''' <summary>
    ''' The combo boxes start on their first item. The caller fills the weight boxes with
    ''' integers; the arrow handlers reset text that is not a number.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Pinning both size limits to the designer size, with MaximizeBox off, keeps the form at
        ' one fixed size.
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.MaximizeBox = False
        Me.MaximumSize = Me.Size
        Me.MinimumSize = Me.Size
        ' For cbGraphLineType this assignment also raises its SelectedIndexChanged handler, before
        ' the caller has assigned GLT.
        cbAxXScaleType.SelectedIndex = 0
        cbAxXGridLineType.SelectedIndex = 0
        cbAxYScaleType.SelectedIndex = 0
        cbAxYGridLineType.SelectedIndex = 0
        cbAxXLineType.SelectedIndex = 0
        cbAxYLineType.SelectedIndex = 0
        cbPointType.SelectedIndex = 0
        cbGraphLineType.SelectedIndex = 0
        cbAxXLabelPlace.SelectedIndex = 0
        cbAxYLabelPlace.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' Load runs when the form is first shown, so the caller must set the three title fonts and the
    ''' name color buttons' BackColor beforehand for the previews to start from those values.
    ''' </summary>
    Private Sub GraphLainArrSet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lbGraphName.Font = GraphNameFont
        lbGraphName.ForeColor = btGraphNameColor.BackColor
        lbAxXName.Font = AxisXNameFont
        lbAxXName.ForeColor = btAxXNameColor.BackColor
        lbAxYName.Font = AxisYNameFont
        lbAxYName.ForeColor = btAxYNameColor.BackColor
    End Sub

    ''' <summary>
    ''' Color pickers keep their result only in the button's BackColor. The dialog opens on the
    ''' current color, and cancelling it leaves the button unchanged.
    ''' </summary>
    Private Sub btAxXColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAxXColor.Click
        Dim cd As New ColorDialog
        cd.Color = btAxXColor.BackColor
        If cd.ShowDialog = Windows.Forms.DialogResult.OK Then btAxXColor.BackColor = cd.Color

    End Sub

    ''' <summary>
    ''' Only the field changes here, since no preview label shows the tick-label font; cancelling
    ''' the dialog keeps the previous font.
    ''' </summary>
    Private Sub btAxXFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAxXFont.Click
        Dim fd As New FontDialog
        fd.Font = AxisXFont
        If fd.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
        AxisXFont = fd.Font
    End Sub

    Private Sub btAxXFontColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAxXFontColor.Click
        Dim cd As New ColorDialog
        cd.Color = btAxXFontColor.BackColor
        If cd.ShowDialog = Windows.Forms.DialogResult.OK Then btAxXFontColor.BackColor = cd.Color

    End Sub

    Private Sub vsbAxXLineWeight_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsbAxXLineWeight.Scroll
        ' A value below the floor, or text that is not a number, shows the message and is reset
        ' to 1 without stepping. The down arrow stops at the floor. The other weight handlers
        ' follow the same pattern.
        If Not IsNumeric(tbAxXWeight.Text) OrElse CInt(tbAxXWeight.Text) < 1 Then
            MessageBox.Show("Толщина линии не может быть меньше 1", "ВНИМАНИЕ", MessageBoxButtons.OK)
            tbAxXWeight.Text = "1"
            Exit Sub
        End If
        ' On a vertical scroll bar the up arrow raises SmallDecrement and the down arrow raises
        ' SmallIncrement, so up adds one and down subtracts one. Starting from "3", up gives "4"
        ' and down gives "2"; at "1" a down click leaves the value as it is. Page and thumb moves
        ' fall through both tests and change nothing.
        If e.Type = ScrollEventType.SmallDecrement Then tbAxXWeight.Text = CInt(tbAxXWeight.Text) + 1
        If e.Type = ScrollEventType.SmallIncrement AndAlso CInt(tbAxXWeight.Text) > 1 Then tbAxXWeight.Text = CInt(tbAxXWeight.Text) - 1
    End Sub

    ''' <summary>
    ''' Checking auto scale disables the X range boxes, and btOK_Click lets disabled boxes through
    ''' without a number.
    ''' </summary>
    Private Sub chkbAxXAutoScale_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkbAxXAutoScale.CheckedChanged
        If chkbAxXAutoScale.Checked Then
            tbAxXMax.Enabled = False
            tbAxXMin.Enabled = False
            tbAxXStep.Enabled = False
        Else
            tbAxXMax.Enabled = True
            tbAxXMin.Enabled = True
            tbAxXStep.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Setting DialogResult on a modal form closes it, so the caller sees OK, Yes for apply, or No
    ''' for cancel. Closing the form from its title bar returns Cancel. An enabled number box that
    ''' holds no number keeps the dialog open instead.
    ''' </summary>
    Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click
        ' tbGraphWeight and tbPointWeight are not in this list; their values have already been
        ' copied into GLW and GPW as they were typed.
        If Not GraphLineSet.NumbersEntered({tbAxXMin, tbAxXMax, tbAxXStep, tbAxYMin, tbAxYMax, tbAxYStep, tbAxXWeight,
                                            tbAxYWeight, tbAxXTickWeight, tbAxYTickWeight, tbAxXTickLenght, tbAxYTickLenght,
                                            tbAxXGridLineWeight, tbAxYGridLineWeight}) Then Exit Sub
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.DialogResult = Windows.Forms.DialogResult.Yes
    End Sub

    ''' <summary>
    ''' Mirrors the X auto scale handler for the Y range boxes.
    ''' </summary>
    Private Sub chkbAxYAutoScale_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkbAxYAutoScale.CheckedChanged
        If chkbAxYAutoScale.Checked Then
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
        Dim cd As New ColorDialog
        cd.Color = btAxYColor.BackColor
        If cd.ShowDialog = Windows.Forms.DialogResult.OK Then btAxYColor.BackColor = cd.Color

    End Sub

    ''' <summary>
    ''' As with the X axis font, only the field is updated, because nothing previews this font.
    ''' </summary>
    Private Sub btAxYFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAxYFont.Click
        Dim fd As New FontDialog
        fd.Font = AxisYFont
        If fd.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
        AxisYFont = fd.Font

    End Sub

    Private Sub btAxYFontColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAxYFontColor.Click
        Dim cd As New ColorDialog
        cd.Color = btAxYFontColor.BackColor
        If cd.ShowDialog = Windows.Forms.DialogResult.OK Then btAxYFontColor.BackColor = cd.Color

    End Sub

    ''' <summary>
    ''' Uses the same floor of 1 and the same arrow directions as the X line weight.
    ''' </summary>
    Private Sub vsbAxYLineWeight_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsbAxYLineWeight.Scroll
        If Not IsNumeric(tbAxYWeight.Text) OrElse CInt(tbAxYWeight.Text) < 1 Then
            MessageBox.Show("Толщина линии не может быть меньше 1", "ВНИМАНИЕ", MessageBoxButtons.OK)
            tbAxYWeight.Text = "1"
            Exit Sub
        End If
        If e.Type = ScrollEventType.SmallDecrement Then tbAxYWeight.Text = CInt(tbAxYWeight.Text) + 1
        If e.Type = ScrollEventType.SmallIncrement AndAlso CInt(tbAxYWeight.Text) > 1 Then tbAxYWeight.Text = CInt(tbAxYWeight.Text) - 1
    End Sub

    ''' <summary>
    ''' The chart background color exists only as this button's BackColor.
    ''' </summary>
    Private Sub btBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btBackColor.Click
        Dim cd As New ColorDialog
        cd.Color = btBackColor.BackColor
        If cd.ShowDialog = Windows.Forms.DialogResult.OK Then btBackColor.BackColor = cd.Color

    End Sub

    ''' <summary>
    ''' Tick weight keeps the floor of 1, like the line weights.
    ''' </summary>
    Private Sub vsbAxXTickWeight_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsbAxXTickWeight.Scroll
        If Not IsNumeric(tbAxXTickWeight.Text) OrElse CInt(tbAxXTickWeight.Text) < 1 Then
            MessageBox.Show("Толщина линии не может быть меньше 1", "ВНИМАНИЕ", MessageBoxButtons.OK)
            tbAxXTickWeight.Text = "1"
            Exit Sub
        End If
        If e.Type = ScrollEventType.SmallDecrement Then tbAxXTickWeight.Text = CInt(tbAxXTickWeight.Text) + 1
        If e.Type = ScrollEventType.SmallIncrement AndAlso CInt(tbAxXTickWeight.Text) > 1 Then tbAxXTickWeight.Text = CInt(tbAxXTickWeight.Text) - 1
    End Sub

    Private Sub vsbAxYTickWeight_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsbAxYTickWeight.Scroll
        If Not IsNumeric(tbAxYTickWeight.Text) OrElse CInt(tbAxYTickWeight.Text) < 1 Then
            MessageBox.Show("Толщина линии не может быть меньше 1", "ВНИМАНИЕ", MessageBoxButtons.OK)
            tbAxYTickWeight.Text = "1"
            Exit Sub
        End If
        If e.Type = ScrollEventType.SmallDecrement Then tbAxYTickWeight.Text = CInt(tbAxYTickWeight.Text) + 1
        If e.Type = ScrollEventType.SmallIncrement AndAlso CInt(tbAxYTickWeight.Text) > 1 Then tbAxYTickWeight.Text = CInt(tbAxYTickWeight.Text) - 1
    End Sub

    ''' <summary>
    ''' Tick length has a floor of 2. Text below 2, or text that is not a number, resets to "2", and
    ''' the down arrow stops at 2; from "2" the up arrow gives "3".
    ''' </summary>
    Private Sub vsbAxXTickLenght_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsbAxXTickLenght.Scroll
        If Not IsNumeric(tbAxXTickLenght.Text) OrElse CInt(tbAxXTickLenght.Text) < 2 Then
            MessageBox.Show("Толщина линии не может быть меньше 2", "ВНИМАНИЕ", MessageBoxButtons.OK)
            tbAxXTickLenght.Text = "2"
            Exit Sub
        End If
        If e.Type = ScrollEventType.SmallDecrement Then tbAxXTickLenght.Text = CInt(tbAxXTickLenght.Text) + 1
        If e.Type = ScrollEventType.SmallIncrement AndAlso CInt(tbAxXTickLenght.Text) > 2 Then tbAxXTickLenght.Text = CInt(tbAxXTickLenght.Text) - 1
    End Sub

    Private Sub vsbAxYTickLenght_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsbAxYTickLenght.Scroll
        If Not IsNumeric(tbAxYTickLenght.Text) OrElse CInt(tbAxYTickLenght.Text) < 2 Then
            MessageBox.Show("Толщина линии не может быть меньше 2", "ВНИМАНИЕ", MessageBoxButtons.OK)
            tbAxYTickLenght.Text = "2"
            Exit Sub
        End If
        If e.Type = ScrollEventType.SmallDecrement Then tbAxYTickLenght.Text = CInt(tbAxYTickLenght.Text) + 1
        If e.Type = ScrollEventType.SmallIncrement AndAlso CInt(tbAxYTickLenght.Text) > 2 Then tbAxYTickLenght.Text = CInt(tbAxYTickLenght.Text) - 1
    End Sub

    Private Sub vsbGraphLineWeight_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsbGraphLineWeight.Scroll
        If Not IsNumeric(tbGraphWeight.Text) OrElse CInt(tbGraphWeight.Text) < 1 Then
            MessageBox.Show("Толщина линии не может быть меньше 1", "ВНИМАНИЕ", MessageBoxButtons.OK)
            tbGraphWeight.Text = "1"
            Exit Sub
        End If
        If e.Type = ScrollEventType.SmallDecrement Then tbGraphWeight.Text = CInt(tbGraphWeight.Text) + 1
        If e.Type = ScrollEventType.SmallIncrement AndAlso CInt(tbGraphWeight.Text) > 1 Then tbGraphWeight.Text = CInt(tbGraphWeight.Text) - 1

    End Sub

    ''' <summary>
    ''' Point size has a floor of 4. Starting from "4", up gives "5", while down leaves "4".
    ''' </summary>
    Private Sub vsbGraphPointWeight_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsbGraphPointWeight.Scroll
        If Not IsNumeric(tbPointWeight.Text) OrElse CInt(tbPointWeight.Text) < 4 Then
            MessageBox.Show("Размер точки не может быть меньше 4", "ВНИМАНИЕ", MessageBoxButtons.OK)
            tbPointWeight.Text = "4"
            Exit Sub
        End If
        If e.Type = ScrollEventType.SmallDecrement Then tbPointWeight.Text = CInt(tbPointWeight.Text) + 1
        If e.Type = ScrollEventType.SmallIncrement AndAlso CInt(tbPointWeight.Text) > 4 Then tbPointWeight.Text = CInt(tbPointWeight.Text) - 1

    End Sub

    ''' <summary>
    ''' Name color pickers also recolor the matching preview label, which Load first colored from
    ''' this same button.
    ''' </summary>
    Private Sub btGraphNameColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btGraphNameColor.Click
        Dim cd As New ColorDialog
        cd.Color = btGraphNameColor.BackColor
        If cd.ShowDialog = Windows.Forms.DialogResult.OK Then
            btGraphNameColor.BackColor = cd.Color
            lbGraphName.ForeColor = cd.Color
        End If
    End Sub

    Private Sub btAxXNameColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAxXNameColor.Click
        Dim cd As New ColorDialog
        cd.Color = btAxXNameColor.BackColor
        If cd.ShowDialog = Windows.Forms.DialogResult.OK Then
            btAxXNameColor.BackColor = cd.Color
            lbAxXName.ForeColor = cd.Color
        End If
    End Sub

    Private Sub btAxYNameColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAxYNameColor.Click
        Dim cd As New ColorDialog
        cd.Color = btAxYNameColor.BackColor
        If cd.ShowDialog = Windows.Forms.DialogResult.OK Then
            btAxYNameColor.BackColor = cd.Color
            lbAxYName.ForeColor = cd.Color
        End If
    End Sub

    ''' <summary>
    ''' Title font pickers update both the field and the preview label, so the label shows the font
    ''' the caller will read.
    ''' </summary>
    Private Sub btGraphNameFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btGraphNameFont.Click
        Dim fd As New FontDialog
        fd.Font = GraphNameFont
        If fd.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
        GraphNameFont = fd.Font
        lbGraphName.Font = GraphNameFont
    End Sub

    Private Sub btAxXNameFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAxXNameFont.Click
        Dim fd As New FontDialog
        fd.Font = AxisXNameFont
        If fd.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
        AxisXNameFont = fd.Font
        lbAxXName.Font = AxisXNameFont
    End Sub

    Private Sub btAxYNameFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAxYNameFont.Click
        Dim fd As New FontDialog
        fd.Font = AxisYNameFont
        If fd.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
        AxisYNameFont = fd.Font
        lbAxYName.Font = AxisYNameFont

    End Sub

    ''' <summary>
    ''' Grid line weights follow the floor-of-1 pattern of the other line weights.
    ''' </summary>
    Private Sub vsbAxXGridLineWeight_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsbAxXGridLineWeight.Scroll
        If Not IsNumeric(tbAxXGridLineWeight.Text) OrElse CInt(tbAxXGridLineWeight.Text) < 1 Then
            MessageBox.Show("Толщина линии не может быть меньше 1", "ВНИМАНИЕ", MessageBoxButtons.OK)
            tbAxXGridLineWeight.Text = "1"
            Exit Sub
        End If
        If e.Type = ScrollEventType.SmallDecrement Then tbAxXGridLineWeight.Text = CInt(tbAxXGridLineWeight.Text) + 1
        If e.Type = ScrollEventType.SmallIncrement AndAlso CInt(tbAxXGridLineWeight.Text) > 1 Then tbAxXGridLineWeight.Text = CInt(tbAxXGridLineWeight.Text) - 1
    End Sub

    Private Sub vsbAxYGridLineWeight_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles vsbAxYGridLineWeight.Scroll
        If Not IsNumeric(tbAxYGridLineWeight.Text) OrElse CInt(tbAxYGridLineWeight.Text) < 1 Then
            MessageBox.Show("Толщина линии не может быть меньше 1", "ВНИМАНИЕ", MessageBoxButtons.OK)
            tbAxYGridLineWeight.Text = "1"
            Exit Sub
        End If
        If e.Type = ScrollEventType.SmallDecrement Then tbAxYGridLineWeight.Text = CInt(tbAxYGridLineWeight.Text) + 1
        If e.Type = ScrollEventType.SmallIncrement AndAlso CInt(tbAxYGridLineWeight.Text) > 1 Then tbAxYGridLineWeight.Text = CInt(tbAxYGridLineWeight.Text) - 1
    End Sub

    ''' <summary>
    ''' Grid line colors are held only in the buttons' BackColor.
    ''' </summary>
    Private Sub btAxXGridLineColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAxXGridLineColor.Click
        Dim cd As New ColorDialog
        cd.Color = btAxXGridLineColor.BackColor
        If cd.ShowDialog = Windows.Forms.DialogResult.OK Then btAxXGridLineColor.BackColor = cd.Color
    End Sub

    Private Sub btAxYGridLineColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAxYGridLineColor.Click
        Dim cd As New ColorDialog
        cd.Color = btAxYGridLineColor.BackColor
        If cd.ShowDialog = Windows.Forms.DialogResult.OK Then btAxYGridLineColor.BackColor = cd.Color
    End Sub

    ''' <summary>
    ''' Changing this BackColor raises btPointColor_BackColorChanged, which stores the color in GPC
    ''' for the selected point row.
    ''' </summary>
    Private Sub btPointColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPointColor.Click
        Dim cd As New ColorDialog
        cd.Color = btPointColor.BackColor
        If cd.ShowDialog = Windows.Forms.DialogResult.OK Then btPointColor.BackColor = cd.Color
    End Sub


    ''' <summary>
    ''' Changing this BackColor raises btGraphColor_BackColorChanged, which stores the color in GLC
    ''' for the selected line row.
    ''' </summary>
    Private Sub btGraphColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btGraphColor.Click
        Dim cd As New ColorDialog
        cd.Color = btGraphColor.BackColor
        If cd.ShowDialog = Windows.Forms.DialogResult.OK Then btGraphColor.BackColor = cd.Color
    End Sub

    ''' <summary>
    ''' By the time this runs the new row is already selected, so the write-back handlers fired by
    ''' these three assignments store each value into the same row it came from. With GLW(2) = 5,
    ''' picking row 2 sets the text to "5", and tbGraphWeight_TextChanged writes 5 back to GLW(2).
    ''' The line type goes through the combo handler and the color through the BackColor handler in
    ''' the same way.
    ''' </summary>
    Private Sub CheckedListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedListBox1.SelectedIndexChanged
        tbGraphWeight.Text = GLW(CheckedListBox1.SelectedIndex)
        cbGraphLineType.SelectedIndex = GLT(CheckedListBox1.SelectedIndex)
        btGraphColor.BackColor = GLC(CheckedListBox1.SelectedIndex)
    End Sub
    ''' <summary>
    ''' Point rows load only a size and a color; cbPointType is shared across all rows and is not
    ''' stored per row.
    ''' </summary>
    Private Sub CheckedListBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedListBox2.SelectedIndexChanged
        tbPointWeight.Text = GPW(CheckedListBox2.SelectedIndex)
        btPointColor.BackColor = GPC(CheckedListBox2.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Typing writes straight into the selected line row. If CInt cannot convert the text, no row
    ''' is selected, or GLW is not yet assigned, the exception is discarded and the slot keeps its
    ''' old value. Any text that does convert is stored as given, including values below the arrow
    ''' floor of 1.
    ''' </summary>
    Private Sub tbGraphWeight_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbGraphWeight.TextChanged
        Try
            GLW(CheckedListBox1.SelectedIndex) = CInt(tbGraphWeight.Text)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Works the same way as the line weight handler, but for GPW and the selected point row;
    ''' values below 4 that convert are stored as typed.
    ''' </summary>
    Private Sub tbPointWeight_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPointWeight.TextChanged
        Try
            GPW(CheckedListBox2.SelectedIndex) = CInt(tbPointWeight.Text)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs on every change to the button color, whether it comes from the color dialog or from
    ''' loading a row, and copies it into GLC for the selected row. Failures are discarded, as in
    ''' the weight handler.
    ''' </summary>
    Private Sub btGraphColor_BackColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btGraphColor.BackColorChanged
        Try
            GLC(CheckedListBox1.SelectedIndex) = btGraphColor.BackColor
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Copies the point color into GPC for the selected point row, discarding failures in the same
    ''' way.
    ''' </summary>
    Private Sub btPointColor_BackColorChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPointColor.BackColorChanged
        Try
            GPC(CheckedListBox2.SelectedIndex) = btPointColor.BackColor
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Stores the combo's item index as the selected row's line type. The constructor's initial
    ''' selection reaches this handler before GLT exists, and the Catch drops that failure.
    ''' </summary>
    Private Sub cbGraphLineType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbGraphLineType.SelectedIndexChanged
        Try
            GLT(CheckedListBox1.SelectedIndex) = cbGraphLineType.SelectedIndex
        Catch ex As Exception

        End Try
    End Sub
End Class
