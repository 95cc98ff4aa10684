' Provides a dialog for editing a triangular time history function, which it shows as a point grid
' and a graph. The caller passes Units to the constructor and sets UserViewOptions. It then either
' supplies a function with LoadingForSpecificTimeHistoryFunction set, or supplies a default name
' for a new one. Each valid edit of the four text boxes is written into
' SpecificTimeHistoryFunction, its points are regenerated, and the grid and graph are rebuilt from
' them. The graph's cursor handler interpolates between those points to report the value under the
' mouse and draw guide lines, and OK accepts only when at least two points exist.
Option Compare Text

Imports CommonClasses.Units
Imports CommonClasses
Imports System.ComponentModel
Imports ZedGraph
Imports UIDataCreator
Imports StructuralModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Public Class TimeHistoryFunctionTriangularForm

    'these properties should be specified from out side
    Public Units As CommonClasses.Units
    ''' <summary>
    ''' Load reads this to choose between showing the supplied function and creating a new one.
    ''' </summary>
    Public LoadingForSpecificTimeHistoryFunction As Boolean = False
    ''' <summary>
    ''' The shared object that every valid text box edit writes into, and which the caller reads
    ''' after OK. Load replaces it with a new instance when not editing an existing function.
    ''' </summary>
    Public SpecificTimeHistoryFunction As TimeHistoryFunctionTriangular = Nothing
    ''' <summary>
    ''' Name shown in TextBox1 when a new function is created.
    ''' </summary>
    Public Available_TimeHistoryFunction_Name As String
    ''' <summary>
    ''' FillGrid reads InformationTextColor from this, so it must be set before the form loads.
    ''' </summary>
    Public UserViewOptions As UserViewOptions


    ''' <summary>
    ''' A close without an explicit result, such as the title bar button, is reported as Cancel so
    ''' that only Button3 yields OK.
    ''' </summary>
    Private Sub SectionForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If DialogResult = Windows.Forms.DialogResult.None Then
            DialogResult = Windows.Forms.DialogResult.Cancel
        End If
    End Sub
    Private Sub TimeHistoryFunctionTriangularForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        'set text of labels for user defined units
        TextBox3.Text = Units.ConvertToString(3.0#, ValueType.Acceleration)
        TextBox4.Text = Units.ConvertToString(5.0#, ValueType.UnitlessValues)
        TextBox5.Text = Units.ConvertToStringInteger(4)
        Label7.Text = Units.Acceleration_string
        If LoadingForSpecificTimeHistoryFunction Then
            'fill controls with previously saved data
            FillGrid(SpecificTimeHistoryFunction)
            TextBox3.Text = Units.ConvertToString(SpecificTimeHistoryFunction.Amplitude, ValueType.Acceleration)
            TextBox4.Text = Units.ConvertToString(SpecificTimeHistoryFunction.Period, ValueType.UnitlessValues)
            TextBox5.Text = Units.ConvertToStringInteger(SpecificTimeHistoryFunction.NumberOfCycles)
            ' The name is set last. Once it is non-empty, its TextChanged event validates all four
            ' boxes and, if they are valid, rebuilds the points, grid and graph from them.
            TextBox1.Text = SpecificTimeHistoryFunction.Name
        Else
            SpecificTimeHistoryFunction = New TimeHistoryFunctionTriangular
            TextBox1.Text = Available_TimeHistoryFunction_Name
        End If

    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' CreatePoints output must give at least two points, which is the minimum a time history
        ' function needs.
        If Not SpecificTimeHistoryFunction.Points.Count >= 2 Then
            MessageBox.Show("At least two points of time history function shall be specified!", _
       "Time history data not specified properly", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        SpecificTimeHistoryFunction.Name = TextBox1.Text
        If Not LoadingForSpecificTimeHistoryFunction Then
        Else
            SpecificTimeHistoryFunction = SpecificTimeHistoryFunction
        End If
        ' Setting DialogResult closes the modal dialog with OK, and the caller then reads
        ' SpecificTimeHistoryFunction.
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    Private Sub ViewOptionsForm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        HelpRequest()
        ' Cancelling stops the default help-button behaviour, so only the help file topic opens.
        e.Cancel = True
    End Sub
    Private Sub ViewOptionsForm_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        HelpRequest()
    End Sub
    Private Sub HelpRequest()

        ' The help file is expected in the application's startup folder.
        System.Windows.Forms.Help.ShowHelp(Me, Application.StartupPath & "\FrameAnalysis2D.chm", HelpNavigator.Topic, "Triangular-time-history-function.html")

    End Sub

#Region "Textboxes"

    ''' <summary>
    ''' One handler serves all four boxes, so any edit recomputes the whole function from the
    ''' current text.
    ''' </summary>
    Private Sub TextBoxes_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox5.TextChanged, TextBox4.TextChanged, TextBox3.TextChanged, TextBox1.TextChanged
        GetErrorsTextBoxes()
        ' On any input error the function keeps its last valid values, and the grid and graph are
        ' left unchanged.
        If ErrorProvider1.HasErrors Then Exit Sub
        With SpecificTimeHistoryFunction
            ' The text is converted implicitly to numbers; validation has already confirmed that
            ' each value is numeric.
            .Amplitude = TextBox3.Text
            .Period = TextBox4.Text
            .NumberOfCycles = TextBox5.Text
            .CreatePoints()
            FillGrid(SpecificTimeHistoryFunction)
            DrawGraph()
        End With
    End Sub
    Private Sub GetErrorsTextBoxes()
        ' check for errors
        ErrorProvider1.Clear()

        If TextBox1.Text = "" Then
            ErrorProvider1.SetError(TextBox1, "A time history funtion name should be specified!")
        End If

        ' OrElse short-circuits, so CDbl runs only on numeric text. An amplitude of zero is
        ' accepted, but the period must be strictly positive.
        If TextBox3.Text = "" OrElse Not IsNumeric(TextBox3.Text) OrElse CDbl(TextBox3.Text) < 0 Then
            ErrorProvider1.SetError(TextBox3, "Amplitude is invalid!")
        End If

        If TextBox4.Text = "" OrElse Not IsNumeric(TextBox4.Text) OrElse CDbl(TextBox4.Text) <= 0 Then
            ErrorProvider1.SetError(TextBox4, "Period is invalid!")
        End If

        ' The number of cycles must be a positive whole number. For example, 2.5 gives floor 2 and
        ' ceiling 3, which differ, so it is rejected.
        If TextBox5.Text = "" OrElse _
             Not (IsNumeric(TextBox5.Text)) OrElse _
             (CDbl(TextBox5.Text) <= 0.0#) _
             OrElse (Math.Floor(CDbl(TextBox5.Text)) <> Math.Ceiling(CDbl(TextBox5.Text))) Then

            ErrorProvider1.SetError(TextBox5, "Number of cycles is invalid!")
        End If


    End Sub
    Private Sub ErrorProvider1_Changed(ByVal sender As Object, ByVal hasErrros As Boolean) Handles ErrorProvider1.Changed
        ' The OK button's enabled state follows only the name box's error, not the numeric boxes.
        Button3.Enabled = (ErrorProvider1.GetError(TextBox1) = "")
    End Sub

#End Region

#Region "Drawing"
    ''' <summary>
    ''' Units is assigned before InitializeComponent, and the cursor handler is registered before
    ''' the first draw.
    ''' </summary>
    Public Sub New(ByVal _units As CommonClasses.Units)
        Me.Units = _units

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        AddHandler ZedGraphControl1.CursorValueEvent, AddressOf Me.CursorValueEvent
        DrawGraph()

    End Sub
    Private Sub FillGrid(ByVal thf As TimeHistoryFunction)

        ' The columns are rebuilt on every call, so the grid always mirrors the current point list
        ' exactly.
        Me.Cursor = Cursors.WaitCursor

        DataGridView1.Rows.Clear()
        DataGridView1.Columns.Clear()
        DataGridView1.Columns.Add("Time", "Time")
        DataGridView1.Columns.Add("Acceleration", "Acceleration")
        DataGridView1.Columns.Item(0).SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridView1.Columns.Item(1).SortMode = DataGridViewColumnSortMode.NotSortable

        DataGridView1.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DataGridView1.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells

        DataGridView1.RowsDefaultCellStyle.ForeColor = UserViewOptions.InformationTextColor
        DataGridView1.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        DataGridView1.Columns(0).DefaultCellStyle.WrapMode = DataGridViewTriState.True

        ' The loop runs from 1 to the count and indexes with i - 1, giving one row per point in
        ' list order. Time is shown in seconds and acceleration in the user's unit.
        For i As Integer = 1 To thf.Points.Count
            DataGridView1.Rows.Add(Units.ConvertToString(thf.Points(i - 1).Time, ValueType.UnitlessValues) & " s", _
                                   Units.ConvertToString(thf.Points(i - 1).Acceleration, ValueType.Acceleration) & " " & _
                                   Units.Acceleration_string)
        Next
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub DrawGraph()
        ' A new data creator is made on each redraw, and it draws the current function into
        ' ZedGraphControl1.
        Dim data As New TimeHistory_ResponseSpectrum_FunctionsDataCreator(Units)
        data.TimeHistoryFunction(SpecificTimeHistoryFunction, ZedGraphControl1, False, 0, 0, "")
    End Sub
    ''' <summary>
    ''' Returns the text shown as the cursor value. It returns an empty string when there is no
    ''' function or fewer than two points, since no segment exists to interpolate.
    ''' </summary>
    Private Function CursorValueEvent(ByVal sender As Object, ByVal pane As GraphPane, ByVal mousePt As Point) As String
        If SpecificTimeHistoryFunction Is Nothing Then Return ""
        If SpecificTimeHistoryFunction.Points.Count <= 1 Then Return ""
        ' Add time Value for the current Mouse Location
        Dim xValue As Double
        Dim yValue As Double

        ' Converts the mouse pixel position into axis values; xValue is the time under the cursor.
        Me.ZedGraphControl1.GraphPane.ReverseTransform(mousePt, xValue, yValue)
        Dim chartPt As Location = New Location(xValue, yValue, CoordType.AxisXYScale)
        chartPt.Transform(ZedGraphControl1.GraphPane)

        Dim X1 As Double = xValue
        Dim iSearch As Integer

        ' Interpolate for Y1 using the values in (xStart, yStart), and (xEnd, yEnd)
        Dim xStart As Double
        Dim xEnd As Double
        Dim yStart As Double
        Dim yEnd As Double
        Dim Y1 As Double
        ' Scans segments in order and uses the first one containing X1 for linear interpolation.
        ' For example, with points (0, 0) and (1.25, 3) and X1 = 0.5, Y1 = 0 + 3 / 1.25 * 0.5 =
        ' 1.2.
        For iSearch = 1 To SpecificTimeHistoryFunction.Points.Count - 1
            xStart = SpecificTimeHistoryFunction.Points(iSearch - 1).Time
            yStart = SpecificTimeHistoryFunction.Points(iSearch - 1).Acceleration
            xEnd = SpecificTimeHistoryFunction.Points(iSearch).Time
            yEnd = SpecificTimeHistoryFunction.Points(iSearch).Acceleration
            If X1 >= xStart And X1 <= xEnd Then
                Y1 = yStart + (yEnd - yStart) / (xEnd - xStart) * (X1 - xStart)

                Dim ChartPt1 As Location = New Location(X1, yValue, CoordType.AxisXYScale)
                Dim ChartPt2 As Location = New Location(X1, Y1, CoordType.AxisXYScale)
                Dim ptPixel1 As PointF = ChartPt1.Transform(Me.ZedGraphControl1.GraphPane)
                Dim ptPixel2 As PointF = ChartPt2.Transform(Me.ZedGraphControl1.GraphPane)
                Dim yPix As Double = Math.Abs(ptPixel2.Y - ptPixel1.Y)

                Exit For
            End If
        Next

        ' Add arrow objects to the chart 
        Me.ZedGraphControl1.GraphPane.GraphObjList.Clear()

        ' Outside the first-to-last time range no segment matched, so the guides just cleared stay
        ' removed and an empty string is returned.
        If Not (X1 >= SpecificTimeHistoryFunction.Points(0).Time And X1 <= SpecificTimeHistoryFunction.Points(SpecificTimeHistoryFunction.Points.Count - 1).Time) Then
            'refresh graph
            Me.ZedGraphControl1.Refresh()
            Return ""
        End If

        ' The axis minimums anchor the guide lines, which run from each axis to the interpolated
        ' point on the curve.
        Dim xmin As Double = Me.ZedGraphControl1.GraphPane.XAxis.Scale.Min
        Dim ymin As Double = Me.ZedGraphControl1.GraphPane.YAxis.Scale.Min
        ' Draw arrows for vertical line
        Dim aVert As LineObj = New ArrowObj(Color.Black, 0, X1, ymin, X1, Y1)
        aVert.Line.Style = DashStyle.Dash
        ' The graph object list is cleared on every cursor move, so only the current pair of guide
        ' arrows is ever shown.
        Me.ZedGraphControl1.GraphPane.GraphObjList.Add(aVert)
        ' Draw arrows for horizontal line
        Dim aHoriz As LineObj = New ArrowObj(Color.Black, 0, xmin, Y1, X1, Y1)
        aHoriz.Line.Style = DashStyle.Dash
        Me.ZedGraphControl1.GraphPane.GraphObjList.Add(aHoriz)
        ' Refresh 
        Me.ZedGraphControl1.Invalidate()
        Me.ZedGraphControl1.Refresh()

        ' Formats the cursor text as time, then acceleration with its unit label.
        Return Units.ConvertToString(X1, ValueType.UnitlessValues) & ", " & Units.ConvertToString(Y1, ValueType.Acceleration) & _
        " " & Units.Acceleration_string

    End Function

#End Region

End Class
