' Edits a response spectrum function made of period–acceleration points, either an existing one
' passed in or a new empty one created on load. Points come only from a text file: each line is
' split into two numbers, added to the function and sorted, then shown in the grid (FillGrid) and
' the plot (DrawGraph). The OK button accepts only two or more points and copies the name from
' TextBox1. A ZedGraph cursor handler interpolates the curve under the mouse and draws dashed
' guide lines. Callers set Units through the constructor, and must set the edit flag, the function
' or default name, and UserViewOptions before the form loads.
Option Compare Text
Imports System.ComponentModel
Imports CommonClasses
Imports ZedGraph

Public Class ResponseSpectrumFunctionFromFileForm
    Public Units As Units
    ''' <summary>
    ''' True means edit SpecificResponseSpectrumFunction as passed in; False means Load replaces it
    ''' with a new empty function.
    ''' </summary>
    Public LoadingForSpecificResponseSpectrumFunction As Boolean = False
    ''' <summary>
    ''' The function this form fills; after OK the caller reads the result from here.
    ''' </summary>
    Public SpecificResponseSpectrumFunction As StructuralModel.ResponseSpectrumFunctionFromFile = Nothing
    ''' <summary>
    ''' Initial name shown in TextBox1 when a new function is being created.
    ''' </summary>
    Public Available_ResponseSpectrumFunction_Name As String
    Public UserViewOptions As UserViewOptions
    Private Sub SectionForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A DialogResult of 0 is None, meaning no button set it; closing that way is reported to
        ' the caller as Cancel.
        If Me.DialogResult = 0 Then
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        End If
    End Sub
    Private Sub ResponseSpectrumFunctionFromFileForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        If LoadingForSpecificResponseSpectrumFunction Then
            TextBox1.Text = SpecificResponseSpectrumFunction.Name
            FillGrid(SpecificResponseSpectrumFunction)
            ' An empty function leaves the grid with no rows, so Rows(0) would fail without this
            ' check.
            If SpecificResponseSpectrumFunction.Points.Count > 0 Then
                DataGridView1.Rows(0).Selected = True
                DrawGraph()
            End If
        Else
            ' A fresh object gives the file loader and the OK button something to fill, since the
            ' field starts as Nothing.
            SpecificResponseSpectrumFunction = New StructuralModel.ResponseSpectrumFunctionFromFile()
            TextBox1.Text = Available_ResponseSpectrumFunction_Name
        End If

    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        ' Fewer than two points cannot form a single segment for interpolation. The name is copied
        ' only once this check passes.
        If SpecificResponseSpectrumFunction.Points.Count < 2 Then
            MessageBox.Show("At least two points of response spectrum function shall be specified!", "Response spectrum data not specified properly", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else
            SpecificResponseSpectrumFunction.Name = TextBox1.Text
        End If

        If LoadingForSpecificResponseSpectrumFunction Then
            SpecificResponseSpectrumFunction = SpecificResponseSpectrumFunction
        End If


        ' Setting DialogResult on a modal form closes it.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK


    End Sub
    Private Sub ViewOptionsForm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked

        HelpRequest()
        ' Cancelling stops the default help-cursor mode after the help file has been opened.
        e.Cancel = True

    End Sub
    Private Sub ViewOptionsForm_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested

        HelpRequest()

    End Sub
    Private Sub HelpRequest()

        ' The help file is looked up next to the running executable.
        Help.ShowHelp(Me, System.Windows.Forms.Application.StartupPath & "\FrameAnalysis2D.chm", HelpNavigator.Topic, "Response-spectrum-function-from-file.html")

    End Sub
    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

        Call GetErrorsTextBoxes()

    End Sub
    Private Sub GetErrorsTextBoxes()

        ErrorProvider1.Clear()

        ' An empty name sets an error, and the ErrorProvider Changed handler then disables the OK
        ' button.
        If TextBox1.Text = "" Then
            ErrorProvider1.SetError(TextBox1, "A response spectrum funtion name should be specified!")
        End If

    End Sub
    Private Sub ErrorProvider1_Changed(ByVal sender As Object, ByVal hasErrros As Boolean) Handles ErrorProvider1.Changed

        ' OK is enabled exactly when TextBox1 carries no error text.
        Button3.Enabled = (ErrorProvider1.GetError(TextBox1) = "")

    End Sub
    Public Sub New(ByVal _units As Units)

        ' Units is assigned before DrawGraph runs below, because the graph data creator is built
        ' from it.
        Units = _units

        InitializeComponent()

        ' ZedGraph calls this handler to get the text it shows for the cursor position.
        AddHandler Me.ZedGraphControl1.CursorValueEvent, AddressOf CursorValueEvent

        Call DrawGraph()

    End Sub
    ''' <summary>
    ''' Rebuilds columns and rows from scratch on each call, so it can be used for both the first
    ''' fill and a reload.
    ''' </summary>
    Private Sub FillGrid(ByVal thf As StructuralModel.ResponseSpectrumFunction)

        Me.Cursor = Cursors.WaitCursor

        DataGridView1.Rows.Clear()
        DataGridView1.Columns.Clear()

        Dim NumberOfPoints As Integer = thf.Points.Count

        DataGridView1.Columns.Add("Period", "Period")
        DataGridView1.Columns.Add("Acceleration", "Acceleration")
        DataGridView1.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridView1.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridView1.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DataGridView1.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        ' UserViewOptions must be assigned before any call, or this line fails.
        DataGridView1.RowsDefaultCellStyle.ForeColor = UserViewOptions.InformationTextColor
        DataGridView1.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        DataGridView1.Columns(0).DefaultCellStyle.WrapMode = DataGridViewTriState.True

        For i As Integer = 1 To NumberOfPoints

            ' Period is formatted as a unitless value with " s" appended. Acceleration is
            ' converted to the current units and labelled with their acceleration string.
            DataGridView1.Rows.Add(Units.ConvertToString(thf.Points(i - 1).Period, Units.ValueType.UnitlessValues) & " s", _
                                   Units.ConvertToString(thf.Points(i - 1).Acceleration, Units.ValueType.Acceleration) & " " & Units.Acceleration_string)

        Next

        Me.Cursor = Cursors.Default

    End Sub
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        OpenFileDialog1.Title = "Open Response Spectrum Function file"
        OpenFileDialog1.Filter = "Open Response Spectrum Function files (*.txt)|*.txt|All files |*.*"
        OpenFileDialog1.FileName = ""

        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

            ' The clone is restored whenever a line cannot be parsed, so a bad file leaves the
            ' previous points in place.
            Dim rsf_backup As StructuralModel.ResponseSpectrumFunction = SpecificResponseSpectrumFunction.Clone

            Dim sf As System.IO.StreamReader = Nothing
            Try
                sf = New System.IO.StreamReader(OpenFileDialog1.FileName)
            Catch exc As Exception
                MessageBox.Show("Error reading file! " & exc.Message, "Error reading file", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            ' A loaded file replaces the existing points instead of appending to them.
            SpecificResponseSpectrumFunction.Points.Clear()

            Try

                Dim csv_line As String
                Dim line_number As Integer = 1
                Dim dataread() As String
                Dim period, acc As Double
                Do While Not sf.EndOfStream

                    csv_line = sf.ReadLine
                    ' Each tab, space or semicolon separates a field, so "0.5;1.2" yields two
                    ' fields. "0.5  1.2" with two spaces yields three fields (one empty), and a
                    ' trailing separator also adds an empty field.
                    dataread = csv_line.Split(ControlChars.Tab, " "c, ";"c)
                    ' Any line without exactly two fields aborts the whole load. Exit Sub still
                    ' runs the Finally block and skips the grid and graph refresh, which still
                    ' show the restored data.
                    If dataread.GetLength(0) <> 2 Then
                        MessageBox.Show("Error reading line " & line_number.ToString & ":" & vbCrLf & csv_line, "Error reading line", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        SpecificResponseSpectrumFunction = rsf_backup
                        sf.Close()
                        Exit Sub
                    End If
                    ' CDbl parses with the current culture. Text that is not a number throws and
                    ' is handled by the Catch below.
                    period = CDbl(dataread(0).Trim(" "c))
                    acc = CDbl(dataread(1).Trim(" "c))
                    SpecificResponseSpectrumFunction.Points.Add(New StructuralModel.ResponseSpectrumPoint(period, acc))
                    line_number += 1

                Loop

                ' Sorting happens once, after every line has been read. CursorValueEvent treats
                ' consecutive points as segments of increasing period.
                SpecificResponseSpectrumFunction.Sort()

            Catch exc As Exception
                MessageBox.Show("Error reading file! " & exc.Message, "Error reading file", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Any read or conversion error restores the backup. Execution then continues to
                ' refresh the grid and graph.
                SpecificResponseSpectrumFunction = rsf_backup
            Finally
                sf.Close()
            End Try

            ' Runs after both success and caught errors, so the display always matches the points
            ' now held.
            FillGrid(SpecificResponseSpectrumFunction)

            DrawGraph()

        End If

    End Sub
    Private Sub DrawGraph()

        Dim D As New UIDataCreator.TimeHistory_ResponseSpectrum_FunctionsDataCreator(Units)

        D.ResponseSpectrumFunction(SpecificResponseSpectrumFunction, ZedGraphControl1, False, 0, 0, "")

    End Sub
    ''' <summary>
    ''' Returns the label for the cursor position, or an empty string when no value applies.
    ''' </summary>
    Private Function CursorValueEvent(ByVal sender As Object, ByVal pane As GraphPane, ByVal mousePt As Point) As String

        If SpecificResponseSpectrumFunction IsNot Nothing Then

            Dim x, y, x1, y1, x2, y2 As Double
            Dim ypoint As Double

            If SpecificResponseSpectrumFunction.Points.Count > 1 Then

                ' Converts the mouse pixel position to axis values in x and y.
                ZedGraphControl1.GraphPane.ReverseTransform(mousePt, x, y)

                ' To know what is y at current x I user ZedGraph's Location object
                Dim locPt As New ZedGraph.Location(x, y, CoordType.AxisXYScale)
                locPt.Transform(ZedGraphControl1.GraphPane)

                ' Uses the first segment whose periods bracket x and interpolates linearly. For
                ' example, points (0.5, 2) and (1.0, 1) at x = 0.8 give 2 + (1 − 2)/0.5 × 0.3 =
                ' 1.4.
                For i As Integer = 1 To SpecificResponseSpectrumFunction.Points.Count - 1
                    x1 = SpecificResponseSpectrumFunction.Points(i - 1).Period
                    y1 = SpecificResponseSpectrumFunction.Points(i - 1).Acceleration
                    x2 = SpecificResponseSpectrumFunction.Points(i).Period
                    y2 = SpecificResponseSpectrumFunction.Points(i).Acceleration
                    If (x >= x1 And x <= x2) Then
                        ypoint = y1 + (y2 - y1) / (x2 - x1) * (x - x1)
                        Dim locPtN As New ZedGraph.Location(x, y, CoordType.AxisXYScale)
                        Dim PP As New ZedGraph.Location(x, ypoint, CoordType.AxisXYScale)
                        Dim P_1, P_2 As PointF
                        P_1 = locPtN.Transform(ZedGraphControl1.GraphPane)
                        P_2 = PP.Transform(ZedGraphControl1.GraphPane)
                        Dim dy As Double = System.Math.Abs(P_2.Y - P_1.Y)
                        Exit For
                    End If
                Next

            Else
                Return ""

            End If

            ' delete all arrows and add two new ones
            ZedGraphControl1.GraphPane.GraphObjList.Clear()

            ' Guide lines are drawn only between the first and last period. Outside that range
            ' ypoint is never assigned.
            If x >= SpecificResponseSpectrumFunction.Points(0).Period And x <= SpecificResponseSpectrumFunction.Points(SpecificResponseSpectrumFunction.Points.Count - 1).Period Then

                Dim arrow1 As LineObj
                Dim arrow2 As LineObj
                Dim x_min As Double 'X_at_the_lower_end_of_the_graph_window
                Dim y_min As Double ' Y_at_the_lower_end_of_the_graph_window
                ' The axis minima let both guide lines start at the lower and left edges of the
                ' plot area.
                x_min = ZedGraphControl1.GraphPane.XAxis.Scale.Min
                y_min = ZedGraphControl1.GraphPane.YAxis.Scale.Min

                ' create a vertical arrow
                arrow1 = New ArrowObj(Color.Black, 0, x, y_min, x, ypoint)
                ' Disable the arrow head (make it an simple line)
                arrow1.Line.Style = Drawing2D.DashStyle.Dash
                ' Add the arrow to the GraphObjList so it gets drawn
                ZedGraphControl1.GraphPane.GraphObjList.Add(arrow1)

                ' create a horizontal arrow
                arrow2 = New ArrowObj(Color.Black, 0, x_min, ypoint, x, ypoint)
                ' Disable the arrow head (make it an simple line)
                arrow2.Line.Style = Drawing2D.DashStyle.Dash
                ' Add the arrow to the GraphObjList so it gets drawn
                ZedGraphControl1.GraphPane.GraphObjList.Add(arrow2)


                ' Invalidate plus Refresh repaints right away, so the lines follow the mouse.
                ZedGraphControl1.Invalidate()
                ZedGraphControl1.Refresh()

                ' Returns the same format as the grid: period in seconds, then acceleration in
                ' current units.
                Return Units.ConvertToString(x, Units.ValueType.UnitlessValues) & " s, " & Units.ConvertToString(ypoint, Units.ValueType.Acceleration) & " " & Units.Acceleration_string

            Else
                ' The overlay list was already cleared above, so this repaint removes any old
                ' guide lines.
                ZedGraphControl1.Refresh()
                Return ""
            End If

        Else

            Return ""

        End If

    End Function

End Class
