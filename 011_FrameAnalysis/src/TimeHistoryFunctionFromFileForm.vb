' A dialog for creating or editing a time history function whose points are read from a text file.
' The constructor hooks the graph's cursor callback. The Load handler either shows an existing
' function or starts an empty one. The file button parses time/acceleration pairs, sorts them,
' then redraws the graph and rebuilds the grid. SpecificTimeHistoryFunction is the shared state
' read by the grid, the graph, the cursor readout and the OK button, so callers set it, the mode
' flag and UserViewOptions before showing the form, and read it back after OK.
Option Compare Text
Imports ZedGraph
Imports System.ComponentModel
Imports CommonClasses
Imports System.IO
Imports UIDataCreator

Public Class TimeHistoryFunctionFromFileForm


#Region "Fields"
    Public Units As Units
    ''' <summary>
    ''' When True, Load shows SpecificTimeHistoryFunction, which must already be assigned; when
    ''' False, Load creates a new empty function.
    ''' </summary>
    Public LoadingForSpecificTimeHistoryFunction As Boolean = False
    Public SpecificTimeHistoryFunction As StructuralModel.TimeHistoryFunctionFromFile = Nothing
    ''' <summary>
    ''' Name placed in the name box when a new function is being created.
    ''' </summary>
    Public Available_TimeHistoryFunction_Name As String
    ''' <summary>
    ''' Read by FillGrid for the row text colour, so it must be set before Load in edit mode or
    ''' before a file is read.
    ''' </summary>
    Public UserViewOptions As UserViewOptions
#End Region

    Private Sub SectionForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing from the title bar leaves DialogResult as None; mapping it to Cancel gives the
        ' caller a definite result.
        If DialogResult = Windows.Forms.DialogResult.None Then DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub TimeHistoryFunctionFromFileForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If LoadingForSpecificTimeHistoryFunction Then
            TextBox1.Text = SpecificTimeHistoryFunction.Name

            FillGrid(SpecificTimeHistoryFunction)

            ' Rows(0) exists only if points were added, so the guard avoids an index error on an
            ' empty function.
            If SpecificTimeHistoryFunction.Points.Count > 0 Then DataGridView1.Rows(0).Selected = True

            DrawGraph()

        Else
            ' A new empty function lets the file reader and the OK check work on an object from
            ' the start.
            SpecificTimeHistoryFunction = New StructuralModel.TimeHistoryFunctionFromFile
            TextBox1.Text = Available_TimeHistoryFunction_Name
        End If

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' The name is stored and OK returned only with two or more points; otherwise the dialog
        ' stays open.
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

    Private Sub ViewOptionsForm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        HelpRequest()
        ' Cancelling stops the form from entering its question-mark cursor mode after the help
        ' file has been opened.
        e.Cancel = True
    End Sub

    Private Sub ViewOptionsForm_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        HelpRequest()
    End Sub

    Private Sub HelpRequest()
        System.Windows.Forms.Help.ShowHelp(Me, Application.StartupPath & "\FrameAnalysis2D.chm", HelpNavigator.Topic, "Time-history-function-from-file.html")
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        GetErrorsTextBoxes()
    End Sub

    Private Sub GetErrorsTextBoxes()
        ErrorProvider1.Clear()
        If TextBox1.Text = "" Then
            ErrorProvider1.SetError(TextBox1, "A time history funtion name should be specified!")
        End If
    End Sub


    Private Sub ErrorProvider1_Changed(ByVal sender As Object, ByVal hasErrros As Boolean) Handles ErrorProvider1.Changed
        ' Runs whenever the error provider changes, so an empty name disables OK until text is
        ' entered again.
        Button3.Enabled = (ErrorProvider1.GetError(TextBox1) = "")
    End Sub

    Public Sub New(ByVal _units As Units)

        ' Units is assigned before InitializeComponent and DrawGraph because graph drawing and the
        ' cursor readout convert values with it.
        Units = _units

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        AddHandler ZedGraphControl1.CursorValueEvent, New ZedGraph.ZedGraphControl.CursorValueHandler(AddressOf CursorValueEvent)

        DrawGraph()
    End Sub

    ''' <summary>
    ''' Columns are cleared and re-added on each call, so repeated file loads never duplicate them;
    ''' the grid only displays text and is not read back.
    ''' </summary>
    Private Sub FillGrid(ByVal thf As StructuralModel.TimeHistoryFunction)

        Me.Cursor = Cursors.WaitCursor

        DataGridView1.Rows.Clear()
        DataGridView1.Columns.Clear()

        'Create Columns for the DataGridView1
        DataGridView1.Columns.Add("Time", "Time")
        DataGridView1.Columns.Add("Acceleration", "Acceleration")

        DataGridView1.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridView1.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable

        DataGridView1.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DataGridView1.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells

        DataGridView1.RowsDefaultCellStyle.ForeColor = UserViewOptions.InformationTextColor
        DataGridView1.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        DataGridView1.Columns(0).DefaultCellStyle.WrapMode = DataGridViewTriState.True

        ' Each point becomes one row of formatted strings, with time suffixed by " s" and
        ' acceleration in the current unit; two points give two rows.
        For i As Integer = 1 To thf.Points.Count
            DataGridView1.Rows.Add(New Object() { _
            Units.ConvertToString(thf.Points(i - 1).Time, Units.ValueType.UnitlessValues) & " s", _
            Units.ConvertToString(thf.Points(i - 1).Acceleration, Units.ValueType.Acceleration) & " " & Units.Acceleration_string})
        Next

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        OpenFileDialog1.Title = "Open Time History Function file"
        OpenFileDialog1.Filter = "Open Time History Function files (*.txt)|*.txt|All files |*.*"
        OpenFileDialog1.FileName = ""

        If OpenFileDialog1.ShowDialog = DialogResult.OK Then

            Dim potenialTimeHistoryFunction As StructuralModel.TimeHistoryFunction

            ' The previous state is held here and reassigned if a line or the whole file fails to
            ' parse.
            potenialTimeHistoryFunction = SpecificTimeHistoryFunction.Clone

            SpecificTimeHistoryFunction.Points.Clear()

            Dim myStream As StreamReader = Nothing

            Try
                'Create a new instance of the reader (read-only)
                myStream = New StreamReader(OpenFileDialog1.FileName)

                Dim line As String
                Dim line_count As Integer = 1

                While Not myStream.EndOfStream
                    line = myStream.ReadLine
                    ' A valid line splits into exactly two tokens: "0.01;0.2" passes, but "0.01 ;
                    ' 0.2" gives four tokens (with empty ones) and a blank line gives one, so both
                    ' are rejected.
                    Dim tokens() As String = line.Split(New Char() {ControlChars.Tab, " ", ";"c})
                    If tokens.GetLength(0) = 2 Then
                        ' CDbl follows the current culture; non-numeric text throws, which lands
                        ' in the Catch and restores the held function.
                        Dim t As Double = CDbl(tokens(0).Trim(New Char() {" "c}))
                        Dim a As Double = CDbl(tokens(1).Trim(New Char() {" "c}))
                        SpecificTimeHistoryFunction.Points.Add(New StructuralModel.TimeHistoryPoint(t, a))
                        ' Counts accepted lines only, so the number shown on failure is the
                        ' 1-based position of the bad line.
                        line_count += 1
                    Else
                        MessageBox.Show("Error reading line " & line_count.ToString & ":" & vbCrLf & line, "Error reading line", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' Exit Sub skips the redraw and grid refill, but the Finally block still
                        ' runs.
                        SpecificTimeHistoryFunction = potenialTimeHistoryFunction
                        myStream.Close()
                        Exit Sub
                    End If
                End While

                ' Sorting puts the points in time order, which the cursor interpolation relies on
                ' when it scans consecutive pairs.
                SpecificTimeHistoryFunction.Sort()

            Catch Exp As Exception
                ' Let the user know what went wrong.
                MessageBox.Show("Error reading file! " & Exp.Message, "Error reading file", MessageBoxButtons.OK, MessageBoxIcon.Error)
                SpecificTimeHistoryFunction = potenialTimeHistoryFunction
            Finally
                If myStream IsNot Nothing Then myStream.Close()
            End Try

            ' Reached after both success and a caught exception, so the display always reflects
            ' whichever function is now current.
            DrawGraph()
            FillGrid(SpecificTimeHistoryFunction)
        Else
            Exit Sub
        End If

    End Sub


    Private Sub DrawGraph()
        Dim thD = New TimeHistory_ResponseSpectrum_FunctionsDataCreator(Units)
        thD.TimeHistoryFunction(SpecificTimeHistoryFunction, ZedGraphControl1, False, 0, 0, "")
    End Sub

    ''' <summary>
    ''' Builds the cursor tooltip: the mouse pixel is mapped to axis values, the acceleration is
    ''' linearly interpolated between neighbouring points, and dashed guide lines are drawn to that
    ''' point on the curve.
    ''' </summary>
    Private Function CursorValueEvent(ByVal sender As Object, ByVal pane As GraphPane, ByVal mousePt As Point) As String

        Dim xPos, yPos, yAxis As Double

        If SpecificTimeHistoryFunction Is Nothing Then Return ""

        If SpecificTimeHistoryFunction.Points.Count > 1 Then

            ' xPos and yAxis receive the axis values under the mouse; only xPos drives the
            ' interpolation.
            ZedGraphControl1.GraphPane.ReverseTransform(mousePt, xPos, yAxis)
            Dim test1 As New Location(xPos, yAxis, CoordType.AxisXYScale)
            Dim test As PointF = test1.Transform(ZedGraphControl1.GraphPane)


            For i As Integer = 1 To SpecificTimeHistoryFunction.Points.Count - 1
                Dim x1 = SpecificTimeHistoryFunction.Points(i - 1).Time
                Dim y1 = SpecificTimeHistoryFunction.Points(i - 1).Acceleration

                Dim x2 = SpecificTimeHistoryFunction.Points(i).Time
                Dim y2 = SpecificTimeHistoryFunction.Points(i).Acceleration

                ' The first segment containing xPos wins, so a time shared by two segments uses
                ' the earlier one. With points (0,0) and (1,2) and xPos 0.25, yPos = 0 + 2/1 ×
                ' 0.25 = 0.5.
                If xPos >= x1 And xPos <= x2 Then
                    yPos = y1 + (y2 - y1) / (x2 - x1) * (xPos - x1)
                    Dim p1 As New Location(xPos, yAxis, CoordType.AxisXYScale)
                    Dim p2 As New Location(xPos, yPos, CoordType.AxisXYScale)
                    Dim pt1 As PointF = p1.Transform(ZedGraphControl1.GraphPane)
                    Dim pt2 As PointF = p2.Transform(ZedGraphControl1.GraphPane)
                    Dim dist As Double = Math.Abs(CDbl(pt2.Y - pt1.Y))
                    Exit For
                End If
            Next

            ' Guide lines from the previous mouse position are removed on every call, so only the
            ' current pair is shown.
            ZedGraphControl1.GraphPane.GraphObjList.Clear()

            ' Outside the first-to-last time range there is no interpolated value, so no lines are
            ' drawn and an empty string suppresses the tooltip.
            If xPos >= SpecificTimeHistoryFunction.Points(0).Time And xPos <= SpecificTimeHistoryFunction.Points(SpecificTimeHistoryFunction.Points.Count - 1).Time Then

                Dim xmin As Double = ZedGraphControl1.GraphPane.XAxis.Scale.Min
                Dim ymin As Double = ZedGraphControl1.GraphPane.YAxis.Scale.Min

                ' Vertical dashed line from the bottom of the visible Y scale up to the curve; a
                ' size of 0 draws no arrowhead.
                Dim arrow As LineObj = New ArrowObj(System.Drawing.Color.Black, 0.0F, xPos, ymin, xPos, yPos)
                arrow.Line.Style = Drawing2D.DashStyle.Dash
                ZedGraphControl1.GraphPane.GraphObjList.Add(arrow)

                ' Horizontal dashed line from the left edge of the visible X scale across to the
                ' same curve point.
                Dim arrow2 As LineObj = New ArrowObj(System.Drawing.Color.Black, 0.0F, xmin, yPos, xPos, yPos)
                arrow2.Line.Style = Drawing2D.DashStyle.Dash
                ZedGraphControl1.GraphPane.GraphObjList.Add(arrow2)
                ZedGraphControl1.Invalidate()

                ZedGraphControl1.Refresh()
                ' The tooltip shows time in seconds and acceleration in the current unit, for
                ' example "0.25 s, 0.5" followed by the unit text.
                Return Units.ConvertToString(xPos, Units.ValueType.UnitlessValues) & " s, " & Units.ConvertToString(yPos, Units.ValueType.Acceleration) & " " & Units.Acceleration_string
            Else
                ZedGraphControl1.Refresh()
                Return ""
            End If
        Else
            ' With fewer than two points there is no segment to interpolate along, so no tooltip
            ' is shown.
            Return ""
        End If
    End Function

End Class
