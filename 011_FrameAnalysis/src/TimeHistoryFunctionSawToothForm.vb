' Dialog for editing a saw-tooth time history function from a name, ramp time, amplitude, period
' and number of cycles. Every edit revalidates all five boxes. Only a fully valid set is written
' into SpecificTimeHistoryFunction, which then rebuilds its points; the grid and the ZedGraph plot
' are refreshed from those points. The caller passes Units to the constructor and sets
' UserViewOptions, the loading flag, and either an existing function or a default name before
' showing the form. It then reads SpecificTimeHistoryFunction back after an OK result. Hovering
' over the plot shows the interpolated value at the cursor, with dashed guide lines.
Option Compare Text

Imports CommonClasses
Imports StructuralModel
Imports ZedGraph

Public Class TimeHistoryFunctionSawToothForm


#Region " Variables "

    ''' <summary>
    ''' Assigned in the constructor and used to format every value shown in the boxes, the grid and
    ''' the cursor readout.
    ''' </summary>
    Public Units As Units
    ''' <summary>
    ''' When True, Load edits the function supplied in SpecificTimeHistoryFunction; when False, Load
    ''' creates a new one.
    ''' </summary>
    Public LoadingForSpecificTimeHistoryFunction As Boolean = False
    ''' <summary>
    ''' The object the text boxes write into; its Points feed the grid, the graph and the cursor
    ''' readout.
    ''' </summary>
    Public SpecificTimeHistoryFunction As TimeHistoryFunctionSawTooth = Nothing
    Public Available_TimeHistoryFunction_Name As String
    ''' <summary>
    ''' Must be set before Load, because the first valid update calls FillGrid, which reads
    ''' InformationTextColor.
    ''' </summary>
    Public UserViewOptions As UserViewOptions
#End Region

    ''' <summary>
    ''' Closing from the title bar leaves DialogResult at None, so it is mapped to Cancel for the
    ''' caller.
    ''' </summary>
    Private Sub SectionForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.None Then Me.DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

    Private Sub TimeHistoryFunctionsawtoothForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Defaults are ramp 1, amplitude 3, period 5 and 4 cycles; they reach the function only
        ' once a name makes the whole set valid.
        TextBox2.Text = Units.ConvertToString(1, Units.ValueType.UnitlessValues)
        TextBox3.Text = Units.ConvertToString(3, Units.ValueType.Acceleration)
        TextBox4.Text = Units.ConvertToString(5, Units.ValueType.UnitlessValues)
        TextBox5.Text = Units.ConvertToStringInteger(4)
        Label7.Text = Units.Acceleration_string

        ' The new function must exist before the name is filled, because that TextChanged writes
        ' into it.
        If LoadingForSpecificTimeHistoryFunction = False Then
            SpecificTimeHistoryFunction = New TimeHistoryFunctionSawTooth()
            TextBox1.Text = Available_TimeHistoryFunction_Name
        Else
            With SpecificTimeHistoryFunction
                ' The name is set last: until then the empty name box stops TextChanged, so the
                ' loaded values reach their boxes before the points are rebuilt from them.
                FillGrid(SpecificTimeHistoryFunction)
                TextBox2.Text = Units.ConvertToString(.RampTime, Units.ValueType.UnitlessValues)
                TextBox3.Text = Units.ConvertToString(.Amplitude, Units.ValueType.Acceleration)
                TextBox4.Text = Units.ConvertToString(.Period, Units.ValueType.UnitlessValues)
                TextBox5.Text = Units.ConvertToStringInteger(.NumberOfCycles)
                TextBox1.Text = .Name
            End With

        End If

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Points come only from CreatePoints, so a function that was never given a valid set may
        ' have too few to plot or interpolate.
        If SpecificTimeHistoryFunction.Points.Count < 2 Then
            MessageBox.Show("At least two points of time history function shall be specified!", "Time history data not specified properly", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        With SpecificTimeHistoryFunction
            .Name = TextBox1.Text
            If LoadingForSpecificTimeHistoryFunction = True Then
                'if imported time history function dont save custom saw tooth
                SpecificTimeHistoryFunction = SpecificTimeHistoryFunction
            End If

        End With


        ' Setting DialogResult closes the modal dialog; the function already holds the last valid
        ' values written by TextChanged.
        Me.DialogResult = DialogResult.OK
    End Sub

#Region "Helprequets and Loading and closing of form"
    ''' <summary>
    ''' Cancelling stops the default help-cursor mode, so the title-bar help button opens the help
    ''' file directly.
    ''' </summary>
    Private Sub ViewOptionsForm_HelpButtonClicked(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        HelpRequest()
        e.Cancel = True
    End Sub

    Private Sub ViewOptionsForm_HelpRequested(ByVal sender As System.Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
        HelpRequest()
    End Sub

    Private Sub HelpRequest()
        Help.ShowHelp(Me, Application.StartupPath & "\FrameAnalysis2D.chm", HelpNavigator.Topic, "Saw-tooth-time-history-function.html")
    End Sub
#End Region

    ''' <summary>
    ''' One handler serves all five boxes; a rejected edit leaves the function at its last valid
    ''' values.
    ''' </summary>
    Private Sub TextBoxes_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged, TextBox2.TextChanged, TextBox3.TextChanged, TextBox4.TextChanged, TextBox5.TextChanged
        Call GetErrorsTextBoxes()
        If ErrorProvider1.HasErrors() = True Then Exit Sub

        With SpecificTimeHistoryFunction
            ' The box strings are converted implicitly on assignment; the validation above has
            ' already confirmed they are numeric.
            .RampTime = TextBox2.Text
            .Amplitude = TextBox3.Text
            .Period = TextBox4.Text
            .NumberOfCycles = TextBox5.Text
            ' CreatePoints must run before FillGrid and DrawGraph, because both read the
            ' regenerated Points.
            .CreatePoints()
            FillGrid(SpecificTimeHistoryFunction)
            Call DrawGraph()
        End With
    End Sub

    Private Sub GetErrorsTextBoxes()
        ' Clearing first removes stale errors, so HasErrors reflects only the current contents.
        ErrorProvider1.Clear()

        If TextBox1.Text = "" Then ErrorProvider1.SetError(TextBox1, "A time history funtion name should be specified!")
        ' Ramp time and the number of cycles must be strictly positive; amplitude and period may
        ' be zero.
        If TextBox2.Text = "" OrElse IsNumeric(TextBox2.Text) = False OrElse CDbl(TextBox2.Text) <= 0 Then ErrorProvider1.SetError(TextBox2, "Ramp time invalid!")
        If TextBox3.Text = "" OrElse IsNumeric(TextBox3.Text) = False OrElse CDbl(TextBox3.Text) < 0 Then ErrorProvider1.SetError(TextBox3, "Amplitude is invalid!")
        If TextBox4.Text = "" OrElse IsNumeric(TextBox4.Text) = False OrElse CDbl(TextBox4.Text) < 0 Then ErrorProvider1.SetError(TextBox4, "Period is invalid!")
        ' Cycles must also be whole: for "2.5", Floor gives 2 and Ceiling gives 3, so the box is
        ' flagged.
        If TextBox5.Text = "" OrElse IsNumeric(TextBox5.Text) = False OrElse CDbl(TextBox5.Text) <= 0 OrElse Math.Floor(CDbl(TextBox5.Text)) <> Math.Ceiling(CDbl(TextBox5.Text)) Then ErrorProvider1.SetError(TextBox5, "Number of cycles is invalid!")

        If IsNumeric(TextBox2.Text) = True And IsNumeric(TextBox4.Text) = True Then
            ' Equality is rejected too: a ramp of 5 with a period of 5 flags both boxes.
            If CDbl(TextBox2.Text) >= CDbl(TextBox4.Text) Then
                ErrorProvider1.SetError(TextBox2, "Ramp time cannot be greater than period!")
                ErrorProvider1.SetError(TextBox4, "Period cannot be smaller than ramp time!")
            End If
        End If
    End Sub

    Private Sub ErrorProvider1_Changed(ByVal sender As Object, ByVal hasErrros As System.Boolean) Handles ErrorProvider1.Changed
        ' Only the name error disables OK; numeric errors leave it enabled, and the point-count
        ' check in the OK handler still applies.
        Button3.Enabled = ErrorProvider1.GetError(TextBox1) = ""
    End Sub

    ''' <summary>
    ''' Units is assigned before InitializeComponent. The handler's returned string is what ZedGraph
    ''' shows as the cursor value.
    ''' </summary>
    Sub New(_units As CommonClasses.Units)
        Units = _units
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        AddHandler Me.ZedGraphControl1.CursorValueEvent, AddressOf CursorValueEvent
        Call DrawGraph()
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    ''' <summary>
    ''' Rebuilds both columns and all rows from scratch on every call, so the grid always mirrors
    ''' the current Points.
    ''' </summary>
    Private Sub FillGrid(ByVal thf As TimeHistoryFunction)
        Me.Cursor = Cursors.WaitCursor
        'Initialize DataGridView

        DataGridView1.Rows.Clear()
        DataGridView1.Columns.Clear()
        DataGridView1.Columns.Add("Time", "Time")
        DataGridView1.Columns.Add("Acceleration", "Acceleration")
        DataGridView1.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridView1.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable

        DataGridView1.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DataGridView1.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        DataGridView1.RowsDefaultCellStyle.ForeColor = UserViewOptions.InformationTextColor
        DataGridView1.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        DataGridView1.Columns(0).DefaultCellStyle.WrapMode = DataGridViewTriState.True

        ' The loop is 1-based, so each row reads Points(i - 1).
        For i As Integer = 1 To thf.Points.Count
            DataGridView1.Rows.Add(New Object() { _
                                   Units.ConvertToString(thf.Points(i - 1).Time, Units.ValueType.UnitlessValues) + " s", _
                                   Units.ConvertToString(thf.Points(i - 1).Acceleration, Units.ValueType.Acceleration) + " " + Units.Acceleration_string _
                                    })

        Next

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub DrawGraph()
        With New UIDataCreator.TimeHistory_ResponseSpectrum_FunctionsDataCreator(Units)
            .TimeHistoryFunction(SpecificTimeHistoryFunction, ZedGraphControl1, False, 0, 0, "")
        End With
    End Sub

    ''' <summary>
    ''' Converts the mouse position to a time, interpolates the acceleration there, and draws dashed
    ''' guides to both axes.
    ''' </summary>
    Private Function CursorValueEvent(ByVal sender As Object, ByVal pane As GraphPane, ByVal mousePt As Point) As String
        Dim d1 As Double 'time
        Dim d2 As Double 'acc

        If SpecificTimeHistoryFunction Is Nothing Then Return ""

        If SpecificTimeHistoryFunction.Points.Count > 1 Then
            Dim x As Double

            ' ReverseTransform turns the mouse pixel into axis values; d1 receives the time and x
            ' receives the vertical axis value.
            ZedGraphControl1.GraphPane.ReverseTransform(mousePt, d1, x)
            Dim pt As Location = New Location(d1, x, CoordType.AxisXYScale)
            Dim pixPt As PointF = pt.Transform(ZedGraphControl1.GraphPane)

            ' The first segment whose time range contains d1 is used, so at a shared point time
            ' the earlier segment wins.
            For i As Integer = 1 To SpecificTimeHistoryFunction.Points.Count - 1
                Dim d1_1 As Double 'time
                Dim d2_1 As Double 'acc
                Dim d1_2 As Double 'time
                Dim d2_2 As Double 'acc
                d1_1 = SpecificTimeHistoryFunction.Points(i - 1).Time
                d2_1 = SpecificTimeHistoryFunction.Points(i - 1).Acceleration
                d1_2 = SpecificTimeHistoryFunction.Points(i).Time
                d2_2 = SpecificTimeHistoryFunction.Points(i).Acceleration

                If d1 >= d1_1 And d1 <= d1_2 Then
                    ' Linear interpolation: for points (0, 0) and (1, 3) with d1 = 0.4, d2 = 0 + 3
                    ' / 1 * 0.4 = 1.2.
                    d2 = d2_1 + (d2_2 - d2_1) / (d1_2 - d1_1) * (d1 - d1_1)
                    Dim pt1 As Location = New Location(d1, x, CoordType.AxisXYScale)
                    Dim pt2 As Location = New Location(d1, d2, CoordType.AxisXYScale)
                    Dim pixPt1 As PointF = pt1.Transform(ZedGraphControl1.GraphPane)
                    Dim pixPt2 As PointF = pt2.Transform(ZedGraphControl1.GraphPane)

                    Dim h As Double = Math.Abs(pixPt2.Y - pixPt1.Y)
                    Exit For
                End If
            Next

            Dim line, line2 As LineObj

            ' Every graph object is cleared on each move, so only the current guide lines remain.
            ZedGraphControl1.GraphPane.GraphObjList.Clear()

            ' Outside the first-to-last point time span, no guides are drawn and an empty string
            ' hides the readout.
            If d1 >= SpecificTimeHistoryFunction.Points(0).Time And d1 <= SpecificTimeHistoryFunction.Points(SpecificTimeHistoryFunction.Points.Count - 1).Time Then
                Dim xMin As Double = ZedGraphControl1.GraphPane.XAxis.Scale.Min
                Dim yMin As Double = ZedGraphControl1.GraphPane.YAxis.Scale.Min

                ' A zero arrow size makes ArrowObj a plain line: vertical from the x axis minimum
                ' up to the curve.
                line = New ArrowObj(Color.Black, 0, d1, yMin, d1, d2)
                line.Line.Style = Drawing2D.DashStyle.Dash
                ZedGraphControl1.GraphPane.GraphObjList.Add(line)

                ' A horizontal guide from the left edge of the x scale to the interpolated point.
                line2 = New ArrowObj(Color.Black, 0, xMin, d2, d1, d2)
                line2.Line.Style = Drawing2D.DashStyle.Dash
                ZedGraphControl1.GraphPane.GraphObjList.Add(line2)

                ' Invalidate followed by Refresh repaints at once, so the guides follow the mouse.
                ZedGraphControl1.Invalidate()
                ZedGraphControl1.Refresh()

                ' The readout has the form "time, acceleration unit", for example "0.4, 1.2"
                ' followed by the acceleration unit string.
                Return Units.ConvertToString(d1, Units.ValueType.UnitlessValues) + ", " + Units.ConvertToString(d2, Units.ValueType.Acceleration) + " " + Units.Acceleration_string
            Else
                ' Repaints so that guides cleared above disappear when the cursor leaves the time
                ' span.
                ZedGraphControl1.Refresh()
                Return ""
            End If
        Else
            Return ""
        End If

    End Function


End Class
