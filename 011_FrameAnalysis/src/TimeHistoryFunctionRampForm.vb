' Provides a dialog for creating or editing a ramp-shaped time history function, with a point
' table and a ZedGraph plot that update as the inputs change. The caller passes Units to the
' constructor and sets the public fields before showing the form; UserViewOptions is needed
' whenever the grid is filled. On load the text boxes get default or existing values. Each edit is
' validated, and a valid set is pushed into SpecificTimeHistoryFunction, which regenerates its
' points before the grid and graph are redrawn. Option Compare Text makes the "=" string tests
' below case-insensitive.
Option Compare Text
Imports ZedGraph
Imports CommonClasses
Imports StructuralModel
Imports UIDataCreator
Imports GeneralTools

Public Class TimeHistoryFunctionRampForm
    Public Units As Units
    ''' <summary>
    ''' When True, the form edits the function already stored in SpecificTimeHistoryFunction;
    ''' otherwise Load creates a new one.
    ''' </summary>
    Public LoadingForSpecificTimeHistoryFunction As Boolean = False
    Public SpecificTimeHistoryFunction As TimeHistoryFunctionRamp = Nothing
    ''' <summary>
    ''' Default name offered for a new function; it is not used when editing.
    ''' </summary>
    Public Available_TimeHistoryFunction_Name As String
    Public UserViewOptions As UserViewOptions

    ''' <summary>
    ''' Any close without an explicit result, such as the window's close box, is reported to the
    ''' caller as Cancel.
    ''' </summary>
    Private Sub SectionForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'set the dialog result value, if not already set
        If DialogResult = Windows.Forms.DialogResult.None Then DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
    Private Sub TimeHistoryFunctionRampForm_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' These assignments raise TextChanged, but an empty name box flags an error that stops the
        ' handler from using SpecificTimeHistoryFunction, which is still Nothing for a new
        ' function.
        TextBox2.Text = Units.ConvertToString(1.0, Units.ValueType.UnitlessValues)
        TextBox3.Text = Units.ConvertToString(3.0, Units.ValueType.Acceleration)
        TextBox4.Text = Units.ConvertToString(5.0, Units.ValueType.UnitlessValues)
        Label5.Text = Units.Acceleration_string
        If Not LoadingForSpecificTimeHistoryFunction Then
            'a new time history function
            SpecificTimeHistoryFunction = New TimeHistoryFunctionRamp
            ' Setting the name last clears the name error, so TextChanged builds points from the
            ' defaults and fills the grid and graph. For example, ramp 1, amplitude 3 and max time
            ' 5 all pass validation.
            TextBox1.Text = Available_TimeHistoryFunction_Name
        Else
            TextBox2.Text = Units.ConvertToString(SpecificTimeHistoryFunction.RampTime, Units.ValueType.UnitlessValues)
            TextBox3.Text = Units.ConvertToString(SpecificTimeHistoryFunction.Amplitude, Units.ValueType.Acceleration)
            TextBox4.Text = Units.ConvertToString(SpecificTimeHistoryFunction.MaxTime, Units.ValueType.UnitlessValues)
            TextBox1.Text = SpecificTimeHistoryFunction.Name
            FillGrid(SpecificTimeHistoryFunction)
        End If
    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' A function with fewer than two points cannot be drawn or interpolated, so the dialog
        ' stays open and shows a message.
        If SpecificTimeHistoryFunction.Points.Count >= 2 Then
            SpecificTimeHistoryFunction.Name = TextBox1.Text
            If LoadingForSpecificTimeHistoryFunction Then
                SpecificTimeHistoryFunction = SpecificTimeHistoryFunction
            End If
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Else
            MessageBox.Show("At least two points of time history function shall be specified!", "Time history data not specified properly", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    Private Sub ViewOptionsForm_HelpButtonClicked(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        HelpRequest()
        ' Cancelling stops the form from entering the question-mark context-help mode, since the
        ' help file has already been opened.
        e.Cancel = True
    End Sub
    Private Sub ViewOptionsForm_HelpRequested(sender As System.Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        HelpRequest()
    End Sub
    Private Sub HelpRequest()
        Help.ShowHelp(Me, Application.StartupPath & "\FrameAnalysis2D.chm", HelpNavigator.Topic, "Ramp-time-history-function.html")
    End Sub
    Private Sub TextBoxes_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged, TextBox2.TextChanged, TextBox3.TextChanged, TextBox4.TextChanged
        ' Any error, including one on the name, blocks the update, so the function and its points
        ' keep their last valid values.
        GetErrorsTextBoxes()
        If Not ErrorProvider1.HasErrors Then
            With SpecificTimeHistoryFunction
                .RampTime = CDbl(TextBox2.Text)
                .Amplitude = CDbl(TextBox3.Text)
                .MaxTime = CDbl(TextBox4.Text)
                ' CreatePoints is called after all three properties are set, so the points reflect
                ' the current inputs.
                .CreatePoints()
            End With
            FillGrid(SpecificTimeHistoryFunction)
            DrawGraph()
        End If
    End Sub
    Private Sub GetErrorsTextBoxes()
        ' Errors are cleared first because every call rechecks all four boxes from scratch.
        ErrorProvider1.Clear()
        If TextBox1.Text = "" Then
            ErrorProvider1.SetError(TextBox1, "A time history funtion name should be specified!")
        End If
        ' OrElse short-circuits, so CDbl runs only on numeric text and cannot throw here. The ramp
        ' time must be strictly positive.
        If TextBox2.Text = "" OrElse Not IsNumeric(TextBox2.Text) OrElse CDbl(TextBox2.Text) <= 0 Then
            ErrorProvider1.SetError(TextBox2, "Ramp time invalid!")
        End If
        If TextBox3.Text = "" OrElse Not IsNumeric(TextBox3.Text) OrElse CDbl(TextBox3.Text) < 0 Then
            ErrorProvider1.SetError(TextBox3, "Amplitude is invalid!")
        End If
        ' Zero passes this test, but the check below still requires the maximum time to exceed a
        ' positive ramp time.
        If TextBox4.Text = "" OrElse Not IsNumeric(TextBox4.Text) OrElse Not CDbl(TextBox4.Text) >= 0 Then
            ErrorProvider1.SetError(TextBox4, "Maximum time is invalid!")
        End If
        ' Equal values are also rejected. For example, ramp 5 and max 5 flag both boxes, while
        ' ramp 1 and max 5 pass.
        If IsNumeric(TextBox2.Text) And IsNumeric(TextBox4.Text) Then
            If CDbl(TextBox2.Text) >= CDbl(TextBox4.Text) Then
                ErrorProvider1.SetError(TextBox2, "Ramp time cannot be greater than maximum time!")
                ErrorProvider1.SetError(TextBox4, "Maximum time cannot be smaller than ramp time!")
            End If
        End If
    End Sub
    Private Sub ErrorProvider1_Changed(sender As Object, hasErrros As Boolean) Handles ErrorProvider1.Changed
        ' The OK button's state follows only the name box's error; numeric errors instead stop the
        ' points from being rebuilt.
        Button3.Enabled = (ErrorProvider1.GetError(TextBox1) = "")
    End Sub
    Public Sub New(ByVal _units As Units)
        Units = _units
        InitializeComponent()
        ' The handler returns the tooltip text that ZedGraph shows beside the cursor.
        AddHandler ZedGraphControl1.CursorValueEvent, AddressOf CursorValueEvent
        DrawGraph()
    End Sub
    Private Sub FillGrid(thf As TimeHistoryFunction)
        Me.Cursor = Cursors.WaitCursor
        ' Rows and columns are rebuilt on every call, so repeated edits do not stack columns.
        DataGridView1.Rows.Clear()
        DataGridView1.Columns.Clear()
        DataGridView1.Columns.Add("Time", "Time")
        DataGridView1.Columns.Add("Acceleration", "Acceleration")
        DataGridView1.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridView1.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridView1.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DataGridView1.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        ' UserViewOptions must be set before this runs, or this line dereferences Nothing.
        DataGridView1.RowsDefaultCellStyle.ForeColor = UserViewOptions.InformationTextColor
        DataGridView1.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        DataGridView1.Columns(0).DefaultCellStyle.WrapMode = DataGridViewTriState.True
        ' Each point becomes one row in list order, and the index is offset by one because the
        ' points are zero-based.
        For i = 1 To thf.Points.Count
            DataGridView1.Rows.Add({Units.ConvertToString(thf.Points(i - 1).Time, Units.ValueType.UnitlessValues) & " s",
                                    Units.ConvertToString(thf.Points(i - 1).Acceleration, Units.ValueType.Acceleration) & " " & Units.Acceleration_string})
        Next
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub DrawGraph()
        Dim tr_re As New TimeHistory_ResponseSpectrum_FunctionsDataCreator(Units)
        ' Plotting is handed to the shared data creator, which draws the function's points on this
        ' control.
        tr_re.TimeHistoryFunction(SpecificTimeHistoryFunction, ZedGraphControl1, False, 0, 0, "")
    End Sub
    Private Function CursorValueEvent(ByVal sender As Object, ByVal pane As GraphPane, ByVal mousePt As System.Drawing.Point) As String
        Dim CursorString As String
        If Not SpecificTimeHistoryFunction Is Nothing Then
            If SpecificTimeHistoryFunction.Points.Count > 1 Then
                Dim i As Integer
                Dim x1, y1, x2, y2 As Double
                Dim x, y As Double
                Dim yMouse As Double
                Dim ArrowObjX As LineObj
                Dim ArrowObjY As LineObj
                Dim PointsDifference As Double

                'Change selected point from screen to physical units
                ZedGraphControl1.GraphPane.ReverseTransform(mousePt, x, yMouse)
                'Check if mouse point lies between a and b

                Dim PhysicalMousePosition As New Location(x, yMouse, CoordType.AxisXYScale)
                PhysicalMousePosition.Transform(ZedGraphControl1.GraphPane)

                ' The loop scans consecutive point pairs and stops at the first segment whose time
                ' span contains x.
                For i = 1 To SpecificTimeHistoryFunction.Points.Count - 1
                    x1 = SpecificTimeHistoryFunction.Points(i - 1).Time
                    y1 = SpecificTimeHistoryFunction.Points(i - 1).Acceleration
                    x2 = SpecificTimeHistoryFunction.Points(i).Time
                    y2 = SpecificTimeHistoryFunction.Points(i).Acceleration

                    ' For example, points (0, 0) and (1, 3) with x = 0.5 give y = 0 + 3 / 1 * 0.5
                    ' = 1.5.
                    If x >= x1 And x <= x2 Then
                        'linearly interpolate to find data at desired point
                        y = y1 + (y2 - y1) / (x2 - x1) * (x - x1)

                        Dim PhysicalMousePositionMouse As New Location(x, yMouse, CoordType.AxisXYScale)
                        Dim PhysicalMousePositionAccel As New Location(x, y, CoordType.AxisXYScale)
                        Dim mouseValue As PointF = PhysicalMousePositionMouse.Transform(ZedGraphControl1.GraphPane)
                        PointsDifference = Math.Abs(CDbl(PhysicalMousePositionAccel.Transform(ZedGraphControl1.GraphPane).Y - mouseValue.Y))

                        Exit For
                    End If
                Next

                'clear the graph objects
                ZedGraphControl1.GraphPane.GraphObjList.Clear()
                ' y is meaningful only when x lies within the function's time range; outside it,
                ' no lines are drawn and the tooltip is empty.
                If x >= SpecificTimeHistoryFunction.Points(0).Time And x <= SpecificTimeHistoryFunction.Points(SpecificTimeHistoryFunction.Points.Count - 1).Time Then
                    'Draw the projection lines on the graph page
                    Dim xmin, ymin As Double
                    xmin = ZedGraphControl1.GraphPane.XAxis.Scale.Min
                    ymin = ZedGraphControl1.GraphPane.YAxis.Scale.Min
                    ' An arrowhead size of 0 draws a plain dashed line, here from the bottom of
                    ' the axis up to the curve.
                    ArrowObjX = New ArrowObj(Color.Black, 0, x, ymin, x, y)
                    ArrowObjX.Line.Style = Drawing2D.DashStyle.Dash
                    ZedGraphControl1.GraphPane.GraphObjList.Add(ArrowObjX)

                    ' This horizontal line runs from the left axis to the interpolated point.
                    ArrowObjY = New ArrowObj(Color.Black, 0, xmin, y, x, y)
                    ArrowObjY.Line.Style = Drawing2D.DashStyle.Dash
                    ZedGraphControl1.GraphPane.GraphObjList.Add(ArrowObjY)
                    ZedGraphControl1.Invalidate()
                    ZedGraphControl1.Refresh()

                    ' The tooltip shows the cursor time in seconds and the interpolated
                    ' acceleration with its unit label.
                    CursorString = Units.ConvertToString(x, Units.ValueType.UnitlessValues) & " s, " & Units.ConvertToString(y, Units.ValueType.Acceleration) & " " & Units.Acceleration_string
                Else
                    ZedGraphControl1.Refresh()
                    CursorString = ""
                End If

            Else
                CursorString = ""
            End If
        Else
            CursorString = ""
        End If
        Return CursorString
    End Function
End Class
