' Edits a user-defined response spectrum function, which is a name plus a list of period and
' acceleration points. Points typed into the period and acceleration boxes are added to or updated
' in SpecificResponseSpectrumFunction and re-sorted, then copied into the grid by FillGrid and
' plotted by DrawGraph. Selecting a grid row copies that point back into the boxes. ErrorProvider
' validation decides which buttons are enabled. The caller passes Units to the constructor and
' sets UserViewOptions (read by FillGrid) and the loading fields before showing the form, then
' reads SpecificResponseSpectrumFunction back after an OK result.
Option Compare Text

Imports ZedGraph

Public Class ResponseSpectrumFunctionUserDefinedForm
    Public Units As CommonClasses.Units
    ''' <summary>
    ''' When True, Load shows the existing SpecificResponseSpectrumFunction for editing; otherwise
    ''' Load creates an empty function named from Available_ResponseSpectrumFunction_Name.
    ''' </summary>
    Public LoadingForSpecificResponseSpectrumFunction As Boolean = False
    ''' <summary>
    ''' Add, update and delete all change this object directly, and the caller reads it after OK.
    ''' </summary>
    Public SpecificResponseSpectrumFunction As StructuralModel.ResponseSpectrumFunctionUserDefined = Nothing
    Public Available_ResponseSpectrumFunction_Name As String
    Public UserViewOptions As CommonClasses.UserViewOptions
    ''' <summary>
    ''' Closing without a result, for example with the title bar close box, is reported as Cancel,
    ''' so callers only need to test for OK.
    ''' </summary>
    Private Sub SectionForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.None Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
    End Sub

    Private Sub ResponseSpectrumFunctionUserDefinedForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Seeds the entry boxes with zero formatted in the current units, so the validators see
        ' numeric text from the start.
        TextBox2.Text = Units.ConvertToString(0, CommonClasses.Units.ValueType.UnitlessValues)
        TextBox3.Text = Units.ConvertToString(0, CommonClasses.Units.ValueType.Acceleration)
        Label5.Text = Units.Acceleration_string
        If LoadingForSpecificResponseSpectrumFunction = True Then
            TextBox1.Text = SpecificResponseSpectrumFunction.Name
            ' Grid rows follow the order of Points, so throughout the form a row index is also a
            ' point index.
            FillGrid(SpecificResponseSpectrumFunction)
            If SpecificResponseSpectrumFunction.Points.Count > 0 Then
                DataGridView1.Rows(0).Selected = True
            End If
            DrawGraph()
        Else
            SpecificResponseSpectrumFunction = New StructuralModel.ResponseSpectrumFunctionUserDefined
            TextBox1.Text = Available_ResponseSpectrumFunction_Name
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Fewer than two points cannot form a single segment, so the dialog stays open and no
        ' result is set.
        If SpecificResponseSpectrumFunction.Points.Count < 2 Then
            MessageBox.Show("At least two points of response spectrum function shall be specified!", "Response spectrum data not specified properly", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        SpecificResponseSpectrumFunction.Name = TextBox1.Text
        If LoadingForSpecificResponseSpectrumFunction = True Then
            SpecificResponseSpectrumFunction = (SpecificResponseSpectrumFunction)
        End If
        ' Setting DialogResult on a modal form closes it and returns OK to the caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub TextBoxes12345_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged, TextBox2.TextChanged, TextBox3.TextChanged
        GetErrorsTextBoxes()
    End Sub
    ''' <summary>
    ''' Runs on every text change and checks all three boxes. It clears first so messages from
    ''' earlier edits do not linger. The name only has to be non-empty. The period must be numeric
    ''' and not negative. The acceleration must be numeric but may be negative.
    ''' </summary>
    Private Sub GetErrorsTextBoxes()
        ErrorProvider1.Clear()

        If TextBox1.Text = "" Then
            ErrorProvider1.SetError(TextBox1, "A response spectrum funtion name should be specified!")
        End If

        If TextBox2.Text <> "" Then
            If Not IsNumeric(TextBox2.Text) Then
                ErrorProvider1.SetError(TextBox2, "Period value is invalid!")
            ElseIf CDbl(TextBox2.Text) < 0 Then
                ErrorProvider1.SetError(TextBox2, "Period value is invalid!")
            End If
        Else
            ErrorProvider1.SetError(TextBox2, "Period value is invalid!")
        End If

        If TextBox3.Text <> "" Then
            If Not IsNumeric(TextBox3.Text) Then
                ErrorProvider1.SetError(TextBox3, "Acceleration value is invalid!")
            End If
        Else
            ErrorProvider1.SetError(TextBox3, "Acceleration value is invalid!")
        End If
    End Sub


    ''' <summary>
    ''' Buttons follow each box's error text. OK needs a valid name. Add needs a valid period and
    ''' acceleration. Update additionally needs a selected row.
    ''' </summary>
    Private Sub ErrorProvider1_Changed(ByVal sender As Object, ByVal hasErrros As Boolean) Handles ErrorProvider1.Changed
        Button3.Enabled = (ErrorProvider1.GetError(TextBox1) = "")
        Button4.Enabled = (ErrorProvider1.GetError(TextBox2) = "") And (ErrorProvider1.GetError(TextBox3) = "")
        Button5.Enabled = (ErrorProvider1.GetError(TextBox2) = "") And (ErrorProvider1.GetError(TextBox3) = "") And DataGridView1.SelectedRows.Count > 0
    End Sub
    Public Sub New(ByVal _units As CommonClasses.Units)

        ' Units is stored before the designer setup because Load, FillGrid, DrawGraph and the
        ' cursor text all format values through it.
        Units = _units
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        AddHandler ZedGraphControl1.CursorValueEvent, AddressOf CursorValueEvent
        DrawGraph()
    End Sub

    ''' <summary>
    ''' Adds a point only when no existing point has exactly the same period; periods are compared
    ''' as doubles, so 1.0 and 1.0000001 are distinct. After Sort, the new point is found again by
    ''' period so the grid can scroll to and select it. For example, with points at 0.5 and 2.0,
    ''' adding 1.0 lands at index 1.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim period As Double = CDbl(TextBox2.Text)
        Dim Acceleration As Double = CDbl(TextBox3.Text)

        If SpecificResponseSpectrumFunction.Points.FindIndex(Function(u) u.Period = period) <= -1 Then
            SpecificResponseSpectrumFunction.Points.Add(New StructuralModel.ResponseSpectrumPoint(period, Acceleration))
            SpecificResponseSpectrumFunction.Sort()
            FillGrid(SpecificResponseSpectrumFunction)
            Dim index As Integer = SpecificResponseSpectrumFunction.Points.FindIndex(Function(u) u.Period = period)
            DataGridView1.FirstDisplayedScrollingRowIndex = index
            DataGridView1.Rows(index).Selected = True
            DataGridView1.Invalidate()
        Else
            MessageBox.Show("Specified period exists!", "Cannot add data", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        DrawGraph()

    End Sub

    ''' <summary>
    ''' Overwrites the selected point in place. The duplicate check skips index k, so a point may
    ''' keep its own period while only its acceleration changes. Moving row 2 to a period already
    ''' held by row 0 is refused.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        Dim period As Double = CDbl(TextBox2.Text)
        Dim Acceleration As Double = CDbl(TextBox3.Text)
        Dim k As Integer = DataGridView1.SelectedRows(0).Index

        For i As Integer = 0 To SpecificResponseSpectrumFunction.Points.Count - 1
            If i <> k Then
                If SpecificResponseSpectrumFunction.Points(i).Period = period Then
                    MessageBox.Show("Specified period exists!", "Cannot add data", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        Next
        SpecificResponseSpectrumFunction.Points(k).Period = period
        SpecificResponseSpectrumFunction.Points(k).Acceleration = Acceleration

        ' A changed period can move the point within the list, so the list is re-sorted and the
        ' grid rebuilt, and the row is found by period rather than by k.
        SpecificResponseSpectrumFunction.Sort()
        FillGrid(SpecificResponseSpectrumFunction)
        DataGridView1.Refresh()
        Dim index As Integer = SpecificResponseSpectrumFunction.Points.FindIndex(Function(u) u.Period = period)
        DataGridView1.FirstDisplayedScrollingRowIndex = index
        DataGridView1.Rows(index).Selected = True
        DataGridView1.Invalidate()
        DrawGraph()
    End Sub

    ''' <summary>
    ''' Update and Delete need a selected row. The grid row index is used directly as the index into
    ''' Points.
    ''' </summary>
    Private Sub DataGridView1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        Button5.Enabled = DataGridView1.SelectedRows.Count > 0
        Button6.Enabled = DataGridView1.SelectedRows.Count > 0

        If DataGridView1.SelectedRows.Count > 0 Then
            ' Raw doubles are written here, not unit-formatted text. Setting the text also fires
            ' TextChanged, which revalidates both boxes.
            TextBox2.Text = SpecificResponseSpectrumFunction.Points(DataGridView1.SelectedRows(0).Index).Period
            TextBox3.Text = SpecificResponseSpectrumFunction.Points(DataGridView1.SelectedRows(0).Index).Acceleration
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds columns and rows from scratch on each call. Cells hold display strings with unit
    ''' suffixes, so values are always read back from Points and never parsed from the grid.
    ''' </summary>
    Private Sub FillGrid(ByVal thf As StructuralModel.ResponseSpectrumFunction)
        Me.Cursor = Cursors.WaitCursor
        DataGridView1.Rows.Clear()
        DataGridView1.Columns.Clear()
        DataGridView1.Columns.Add("Period", "Period")
        DataGridView1.Columns.Add("Acceleration", "Acceleration")

        DataGridView1.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridView1.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable

        DataGridView1.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DataGridView1.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells

        DataGridView1.RowsDefaultCellStyle.ForeColor = UserViewOptions.InformationTextColor

        DataGridView1.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        DataGridView1.Columns(0).DefaultCellStyle.WrapMode = DataGridViewTriState.True

        ' The loop counts from 1, so i - 1 is the index into Points.
        For i As Integer = 1 To thf.Points.Count
            DataGridView1.Rows.Add(New Object() {Units.ConvertToString(thf.Points(i - 1).Period, CommonClasses.Units.ValueType.UnitlessValues) + " s", Units.ConvertToString(thf.Points(i - 1).Acceleration, CommonClasses.Units.ValueType.Acceleration) + " " + Units.Acceleration_string})
        Next

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' After removal the selection moves to the previous row, or to row 0 if the first row was
    ''' deleted. For example, deleting index 3 selects 2, and deleting 0 selects the new row 0.
    ''' Nothing is selected once the list is empty.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim selectedrowindex As Integer = DataGridView1.SelectedRows(0).Index
        SpecificResponseSpectrumFunction.Points.RemoveAt(selectedrowindex)
        FillGrid(SpecificResponseSpectrumFunction)
        If DataGridView1.Rows.Count > 0 Then
            DataGridView1.Rows(Math.Max(selectedrowindex - 1, 0)).Selected = True
            DataGridView1.FirstDisplayedScrollingRowIndex = Math.Max(selectedrowindex - 1, 0)
            DataGridView1.Invalidate()
        End If
        DrawGraph()

    End Sub

    ''' <summary>
    ''' Redraws the whole chart from the current function through the shared data creator; every
    ''' edit and Load call this.
    ''' </summary>
    Private Sub DrawGraph()
        Dim dc As New UIDataCreator.TimeHistory_ResponseSpectrum_FunctionsDataCreator(Me.Units)
        dc.ResponseSpectrumFunction(SpecificResponseSpectrumFunction, ZedGraphControl1, False, 0.0, 0, "")
    End Sub

    ''' <summary>
    ''' Converts the mouse position to axis values, finds the first segment whose period range
    ''' contains x, and interpolates linearly. For example, with points (0.5, 2.0) and (1.0, 1.0), x
    ''' = 0.75 gives 2.0 + (-1.0 / 0.5) * 0.25 = 1.5. This relies on Points being sorted by
    ''' ascending period, which add and update maintain. The returned text is the value the chart
    ''' shows for the cursor.
    ''' </summary>
    Private Function CursorValueEvent(ByVal sender As Object, ByVal pane As GraphPane, ByVal mousePt As System.Drawing.Point) As String
        Dim yCurve As Double
        If SpecificResponseSpectrumFunction IsNot Nothing Then

            If SpecificResponseSpectrumFunction.Points.Count > 1 Then
                Dim x As Double, y As Double, Ly As Double, Dy As Double
                Dim bf As LineObj, rb As LineObj

                ZedGraphControl1.GraphPane.ReverseTransform(mousePt, x, y)

                Dim loc As New ZedGraph.Location(x, y, CoordType.AxisXYScale)
                loc.Transform(ZedGraphControl1.GraphPane)
                Dim X1 As Double, Y1 As Double, X2 As Double, Y2 As Double
                For i As Integer = 1 To SpecificResponseSpectrumFunction.Points.Count - 1
                    X1 = SpecificResponseSpectrumFunction.Points(i - 1).Period
                    Y1 = SpecificResponseSpectrumFunction.Points(i - 1).Acceleration
                    X2 = SpecificResponseSpectrumFunction.Points(i).Period
                    Y2 = SpecificResponseSpectrumFunction.Points(i).Acceleration
                    ' At a period shared by two segments, the left segment matches first and ends
                    ' the search.
                    If x >= X1 And x <= X2 Then
                        yCurve = Y1 + (Y2 - Y1) / (X2 - X1) * (x - X1)
                        Dim mouseLoc As New ZedGraph.Location(x, y, CoordType.AxisXYScale)
                        Dim curveLoc As New ZedGraph.Location(x, yCurve, CoordType.AxisXYScale)
                        Dim mousePoint As System.Drawing.PointF = mouseLoc.Transform(ZedGraphControl1.GraphPane)
                        Math.Abs(CDbl(curveLoc.Transform(ZedGraphControl1.GraphPane).Y - mousePoint.Y))
                        Exit For
                    End If
                Next

                If True Then
                    ' Old guide lines are removed on every mouse move so only the current pair is
                    ' drawn.
                    ZedGraphControl1.GraphPane.GraphObjList.Clear()
                    If x >= SpecificResponseSpectrumFunction.Points(0).Period And x <= SpecificResponseSpectrumFunction.Points(SpecificResponseSpectrumFunction.Points.Count - 1).Period Then
                        Ly = ZedGraphControl1.GraphPane.XAxis.Scale.Min
                        Dy = ZedGraphControl1.GraphPane.YAxis.Scale.Min
                        ' A dashed vertical line runs from the bottom of the y axis up to the
                        ' curve, and a dashed horizontal line runs from the x axis minimum across
                        ' to it.
                        bf = New ArrowObj(Color.Black, 0, x, Dy, x, yCurve)
                        bf.Line.Style = System.Drawing.Drawing2D.DashStyle.Dash
                        ZedGraphControl1.GraphPane.GraphObjList.Add(bf)
                        rb = New ArrowObj(Color.Black, 0, Ly, yCurve, x, yCurve)
                        rb.Line.Style = System.Drawing.Drawing2D.DashStyle.Dash
                        ZedGraphControl1.GraphPane.GraphObjList.Add(rb)

                        ZedGraphControl1.Invalidate()
                        ZedGraphControl1.Refresh()

                        Return Units.ConvertToString(x, CommonClasses.Units.ValueType.UnitlessValues) + " s, " + Units.ConvertToString(yCurve, CommonClasses.Units.ValueType.Acceleration) + " " + Units.Acceleration_string
                    Else
                        ZedGraphControl1.Refresh()
                        Return ""
                    End If
                End If

            End If
        End If
        Return ""
    End Function

    ''' <summary>
    ''' The title bar help button opens the same topic as F1. Cancelling the event stops Windows
    ''' Forms from entering its context-help cursor mode.
    ''' </summary>
    Private Sub ViewOptionsForm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        HelpRequest()
        e.Cancel = True
    End Sub
    Private Sub ViewOptionsForm_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        HelpRequest()
    End Sub
    Private Sub HelpRequest()
        ' The help file is looked up in the application's startup folder.
        Help.ShowHelp(Me, System.Windows.Forms.Application.StartupPath + "\FrameAnalysis2D.chm", HelpNavigator.Topic, "User-defined-response-spectrum-function.html")
    End Sub
End Class
