' A dialog for building or editing a user-defined time history function, held as a list of
' time/acceleration points in SpecificTimeHistoryFunction. The caller sets Units through the
' constructor, and sets LoadingForSpecificTimeHistoryFunction, SpecificTimeHistoryFunction or
' Available_TimeHistoryFunction_Name, and UserViewOptions before showing the form. The add, modify
' and delete buttons change Points directly, then call FillGrid and DrawGraph to rebuild the grid
' and the ZedGraph plot. The grid always mirrors Points in list order, so a selected row index is
' used as a list index. Option Compare Text makes string comparisons here, such as the empty-text
' checks, case-insensitive.
Option Compare Text
Imports CommonClasses
Imports StructuralModel
Imports UIDataCreator
Public Class TimeHistoryFunctionUserDefinedForm

    Public Units As Units
    Public LoadingForSpecificTimeHistoryFunction As Boolean = False
    Public SpecificTimeHistoryFunction As TimeHistoryFunctionUserDefined = Nothing
    Public Available_TimeHistoryFunction_Name As String
    Public UserViewOptions As UserViewOptions

    Private Sub SectionForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' A close with no result set, such as from the title-bar button, is reported as Cancel, so
        ' the caller can treat only OK as accepted.
        If DialogResult = DialogResult.None Then
            DialogResult = DialogResult.Cancel
        End If

    End Sub

    Private Sub TimeHistoryFunctionUserDefinedForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The input boxes start at time 0 and acceleration 0, formatted by the current unit
        ' settings, so validation passes at once.
        Me.TextBox2.Text = Units.ConvertToString(0.0, Units.ValueType.UnitlessValues)
        Me.TextBox3.Text = Units.ConvertToString(0.0, Units.ValueType.Acceleration)
        Me.Label4.Text = Units.Acceleration_string

        If LoadingForSpecificTimeHistoryFunction = False Then
            ' In create mode an empty function is made here, with the name the caller suggested;
            ' the caller's object is not used.
            SpecificTimeHistoryFunction = New TimeHistoryFunctionUserDefined
            TextBox1.Text = Available_TimeHistoryFunction_Name
        Else
            TextBox1.Text = SpecificTimeHistoryFunction.Name
            FillGrid(SpecificTimeHistoryFunction)
            ' Selecting the first row raises SelectionChanged, which copies that point into the
            ' time and acceleration boxes.
            If SpecificTimeHistoryFunction.Points.Count > 0 Then
                DataGridView1.Rows(0).Selected = True
            End If
            DrawGraph()
        End If

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        ' A function needs at least two points to be accepted. The name is copied only at this
        ' step, so typing in TextBox1 alone does not change the object.
        If SpecificTimeHistoryFunction.Points.Count >= 2 Then
            SpecificTimeHistoryFunction.Name = TextBox1.Text
            If LoadingForSpecificTimeHistoryFunction = True Then
                SpecificTimeHistoryFunction = SpecificTimeHistoryFunction
            End If
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Else
            System.Windows.Forms.MessageBox.Show("At least two points of time history function shall be specified!", "Time history data not specified properly", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
        End If

    End Sub

    Private Sub ViewOptionsForm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked

        HelpRequest()
        ' Cancelling stops the form's default context-help handling after the help file has been
        ' opened.
        e.Cancel = True

    End Sub

    Private Sub ViewOptionsForm_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested

        HelpRequest()

    End Sub

    Private Sub HelpRequest()

        System.Windows.Forms.Help.ShowHelp(Me, System.Windows.Forms.Application.StartupPath + "\FrameAnalysis2D.chm", System.Windows.Forms.HelpNavigator.Topic, "User-defined-time-history-function.html")

    End Sub

    Private Sub TextBoxes12345_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged, TextBox2.TextChanged, TextBox3.TextChanged

        ' Each edit revalidates all three boxes; ErrorProvider1_Changed then re-enables the
        ' buttons to match.
        GetErrorsTextBoxes()

    End Sub

    Private Sub GetErrorsTextBoxes()

        'Clear all error
        ErrorProvider1.Clear()

        'Name
        If (TextBox1.Text = "") Then
            ErrorProvider1.SetError(TextBox1, "A time history funtion name should be specified!")
        End If
        'Time
        If (TextBox2.Text = "") OrElse (Not IsNumeric(TextBox2.Text)) OrElse CDbl(TextBox2.Text) < 0 Then
            ErrorProvider1.SetError(TextBox2, "Time value is invalid!")
        End If
        'Acceleration
        If (TextBox3.Text = "") OrElse (Not IsNumeric(TextBox3.Text)) Then
            ErrorProvider1.SetError(TextBox3, "Acceleration value is invalid!")
        End If

    End Sub

    Private Sub ErrorProvider1_Changed(ByVal sender As Object, ByVal hasErrros As Boolean) Handles ErrorProvider1.Changed

        ' Fix the Ok button
        Me.Button3.Enabled = (Me.ErrorProvider1.GetError(TextBox1) = "")
        Me.Button4.Enabled = (Me.ErrorProvider1.GetError(TextBox2) = "") And (Me.ErrorProvider1.GetError(TextBox3) = "")
        Me.Button5.Enabled = (Me.ErrorProvider1.GetError(TextBox2) = "") And (Me.ErrorProvider1.GetError(TextBox3) = "") And (DataGridView1.SelectedRows.Count > 0)

    End Sub

    Public Sub New(ByVal _units As Units)

        Units = _units

        InitializeComponent()

        ' The graph control calls CursorValueEvent as the mouse moves and shows the returned
        ' string as the cursor readout.
        AddHandler ZedGraphControl1.CursorValueEvent, AddressOf CursorValueEvent
        DrawGraph()

    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        Dim ti As Double = CDbl(TextBox2.Text)
        Dim acc As Double = CDbl(TextBox3.Text)

        ' FindIndex returns -1 when no point has exactly this time, so duplicate times are refused
        ' by exact Double equality.
        If SpecificTimeHistoryFunction.Points.FindIndex(Function(u) (u.Time = ti)) <= -1 Then

            SpecificTimeHistoryFunction.Points.Add(New TimeHistoryPoint(ti, acc))
            SpecificTimeHistoryFunction.Sort()

            FillGrid(SpecificTimeHistoryFunction)

            ' The index is looked up again because Sort may have moved the new point. Example:
            ' with points at 0 and 2, adding 1 places it at index 1, and that row is scrolled to
            ' and selected.
            Dim i As Integer = SpecificTimeHistoryFunction.Points.FindIndex(Function(u) (u.Time = ti))
            DataGridView1.FirstDisplayedScrollingRowIndex = i
            DataGridView1.Rows(i).Selected = True
            DataGridView1.Invalidate()

            DrawGraph()

        Else

            System.Windows.Forms.MessageBox.Show("Specified time exists!", "Cannot add data", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information)

        End If

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        Dim ti As Double = CDbl(TextBox2.Text)
        Dim acc As Double = CDbl(TextBox3.Text)
        ' Row index equals list index because FillGrid adds rows in list order and the columns are
        ' not sortable.
        Dim i As Integer = DataGridView1.SelectedRows(0).Index
        For j As Integer = 0 To SpecificTimeHistoryFunction.Points.Count - 1
            ' The edited point itself is skipped, so changing only the acceleration at an
            ' unchanged time is allowed.
            If j <> i Then
                If SpecificTimeHistoryFunction.Points(j).Time = ti Then
                    System.Windows.Forms.MessageBox.Show("Specified time exists!", "Cannot add data", System.Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        Next

        ' The existing point object is changed in place, then re-sorted and found again by its new
        ' time.
        SpecificTimeHistoryFunction.Points(i).Time = ti
        SpecificTimeHistoryFunction.Points(i).Acceleration = acc
        SpecificTimeHistoryFunction.Sort()

        FillGrid(SpecificTimeHistoryFunction)
        DataGridView1.Refresh()
        i = SpecificTimeHistoryFunction.Points.FindIndex(Function(u) (u.Time = ti))
        DataGridView1.FirstDisplayedScrollingRowIndex = i
        DataGridView1.Rows(i).Selected = True
        DataGridView1.Invalidate()

        DrawGraph()

    End Sub

    Private Sub DataGridView1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged

        Button5.Enabled = (DataGridView1.SelectedRows.Count > 0)
        Button6.Enabled = (DataGridView1.SelectedRows.Count > 0)
        If DataGridView1.SelectedRows.Count > 0 Then
            ' The boxes receive the raw numbers converted to text, not the unit-formatted grid
            ' strings, which carry suffixes and could not be parsed back.
            TextBox2.Text = SpecificTimeHistoryFunction.Points(DataGridView1.SelectedRows(0).Index).Time
            TextBox3.Text = SpecificTimeHistoryFunction.Points(DataGridView1.SelectedRows(0).Index).Acceleration
        End If

    End Sub

    Private Sub FillGrid(ByVal thf As TimeHistoryFunction)

        Me.Cursor = Cursors.WaitCursor

        ' Columns are rebuilt on every call. Cells hold display strings only, so Points, not the
        ' grid, stays the source of data.
        DataGridView1.Rows.Clear()
        DataGridView1.Columns.Clear()
        DataGridView1.Columns.Add("Time", "Time")
        DataGridView1.Columns.Add("Acceleration", "Acceleration")

        ' Sorting by header is disabled so that row order keeps matching Points order.
        DataGridView1.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridView1.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridView1.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DataGridView1.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        ' UserViewOptions must be set before the first fill, since its text colour is read here.
        DataGridView1.RowsDefaultCellStyle.ForeColor = UserViewOptions.InformationTextColor
        DataGridView1.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        DataGridView1.Columns(0).DefaultCellStyle.WrapMode = DataGridViewTriState.True

        ' The loop runs from 1 with i - 1 as the list index; an empty list adds no rows.
        For i As Integer = 1 To thf.Points.Count
            DataGridView1.Rows.Add(New Object() {Units.ConvertToString(thf.Points(i - 1).Time, Units.ValueType.UnitlessValues) + " s", _
                                                 Units.ConvertToString(thf.Points(i - 1).Acceleration, Units.ValueType.Acceleration) + " " + Units.Acceleration_string})
        Next

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

        Dim i As Integer = DataGridView1.SelectedRows(0).Index

        SpecificTimeHistoryFunction.Points.RemoveAt(i)
        FillGrid(SpecificTimeHistoryFunction)
        If DataGridView1.Rows.Count > 0 Then
            ' The row before the deleted one is selected. Example: deleting index 3 of 5 selects
            ' row 2, and deleting index 0 selects the new row 0. An emptied list selects nothing.
            DataGridView1.Rows(Math.Max(i - 1, 0)).Selected = True
            DataGridView1.FirstDisplayedScrollingRowIndex = Math.Max(i - 1, 0)
            DataGridView1.Invalidate()
        End If

        DrawGraph()

    End Sub

    Private Sub DrawGraph()

        'Time history function
        Dim thdc As New TimeHistory_ResponseSpectrum_FunctionsDataCreator(Units)
        ' A new data creator is built on each call and redraws the whole function into
        ' ZedGraphControl1.
        thdc.TimeHistoryFunction(SpecificTimeHistoryFunction, ZedGraphControl1, False, 0, 0, "")

    End Sub

    Private Function CursorValueEvent(ByVal sender As Object, ByVal pane As ZedGraph.GraphPane, ByVal mousePt As System.Drawing.Point) As String

        ' Interpolation needs at least one segment, so fewer than two points yields an empty
        ' readout.
        If Not SpecificTimeHistoryFunction Is Nothing AndAlso SpecificTimeHistoryFunction.Points.Count > 1 Then
            Dim xval As Double
            Dim yy As Double
            Dim y As Double

            ' The mouse pixel is converted to axis values; xval is the time under the cursor.
            ZedGraphControl1.GraphPane.ReverseTransform(mousePt, xval, yy)
            Dim loc As ZedGraph.Location = New ZedGraph.Location(xval, yy, ZedGraph.CoordType.AxisXYScale)
            loc.Transform(ZedGraphControl1.GraphPane)

            Dim t1, t2, y1, y2 As Double
            For j As Integer = 1 To SpecificTimeHistoryFunction.Points.Count - 1
                t1 = SpecificTimeHistoryFunction.Points(j - 1).Time
                y1 = SpecificTimeHistoryFunction.Points(j - 1).Acceleration
                t2 = SpecificTimeHistoryFunction.Points(j).Time
                y2 = SpecificTimeHistoryFunction.Points(j).Acceleration
                If xval >= t1 And xval <= t2 Then
                    ' Linear interpolation inside the segment that holds xval. Example: with
                    ' points (0, 0) and (2, 4), xval = 0.5 gives y = 0 + 4 / 2 × 0.5 = 1.
                    y = y1 + (y2 - y1) / (t2 - t1) * (xval - t1)
                    Dim locMouse As ZedGraph.Location = New ZedGraph.Location(xval, yy, ZedGraph.CoordType.AxisXYScale)
                    Dim locCurve As ZedGraph.Location = New ZedGraph.Location(xval, y, ZedGraph.CoordType.AxisXYScale)
                    Dim ptMouse As System.Drawing.PointF = locMouse.Transform(Me.ZedGraphControl1.GraphPane)
                    Dim ptCurve As System.Drawing.PointF = locCurve.Transform(Me.ZedGraphControl1.GraphPane)
                    Dim distance As Double = Math.Abs(ptCurve.Y - ptMouse.Y)
                    Exit For
                End If
            Next

            ' Guide lines from the previous mouse position are removed first, so only the current
            ' ones are drawn.
            ZedGraphControl1.GraphPane.GraphObjList.Clear()

            ' Guides and a readout are produced only while the cursor lies between the first and
            ' last point times; outside that range the plot is refreshed and an empty string is
            ' returned.
            If xval >= SpecificTimeHistoryFunction.Points(0).Time And xval <= SpecificTimeHistoryFunction.Points(SpecificTimeHistoryFunction.Points.Count - 1).Time Then

                Dim xmin2 As Double = ZedGraphControl1.GraphPane.XAxis.Scale.Min
                Dim ymin2 As Double = ZedGraphControl1.GraphPane.YAxis.Scale.Min

                ' The dashed lines run from the bottom of the X axis up to the curve, then across
                ' from the Y axis minimum, marking the interpolated point.
                Dim arrowObj As ZedGraph.LineObj = New ZedGraph.ArrowObj(Color.Black, 0, xval, ymin2, xval, y)
                arrowObj.Line.Style = Drawing2D.DashStyle.Dash
                ZedGraphControl1.GraphPane.GraphObjList.Add(arrowObj)

                Dim arrowObj2 As ZedGraph.LineObj = New ZedGraph.ArrowObj(Color.Black, 0, xmin2, y, xval, y)
                arrowObj2.Line.Style = Drawing2D.DashStyle.Dash
                ZedGraphControl1.GraphPane.GraphObjList.Add(arrowObj2)

                ZedGraphControl1.Invalidate()
                ZedGraphControl1.Refresh()

                ' The readout is "time, acceleration unit"; the time carries no unit suffix here.
                Return Units.ConvertToString(xval, Units.ValueType.UnitlessValues) & ", " & Units.ConvertToString(y, Units.ValueType.Acceleration) & " " & Units.Acceleration_string

            Else

                ZedGraphControl1.Refresh()

            End If

            Return ""

        End If

        Return ""

    End Function

End Class
