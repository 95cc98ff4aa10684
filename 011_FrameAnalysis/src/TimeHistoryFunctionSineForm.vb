' Edits a sine time history function in a dialog that returns OK or Cancel. Any change to the
' name, amplitude, period, cycle count or steps-per-cycle box checks all boxes again. When none
' has an error, it writes the values into SpecificTimeHistoryFunction, regenerates its points, and
' refreshes the point grid and the graph. Load fills the boxes with default values for a new
' function, or with the edited function's values. Hovering over the graph interpolates the
' acceleration at the cursor's time and marks it with dashed guide lines.
Option Compare Text

Imports System.ComponentModel
Imports COMMON = CommonClasses
Imports drwCTRL = ZedGraph

Public Class TimeHistoryFunctionSineForm

#Region "Fields and properties"
  Public Units As CommonClasses.Units
  ''' <summary>
  ''' When True, Load fills the boxes from SpecificTimeHistoryFunction, which the caller must have
  ''' set first; when False, Load replaces that field with a new object.
  ''' </summary>
  Public LoadingForSpecificTimeHistoryFunction As Boolean = False
  ''' <summary>
  ''' The object the boxes write into on every valid edit, so the caller reads the result from here
  ''' after OK.
  ''' </summary>
  Public SpecificTimeHistoryFunction As StructuralModel.TimeHistoryFunctionSine = Nothing
  ''' <summary>
  ''' Name put into the name box when a new function is created.
  ''' </summary>
  Public Available_TimeHistoryFunction_Name As String
  ''' <summary>
  ''' FillGrid reads the grid text color from here, so it must be set before the form loads.
  ''' </summary>
  Public UserViewOptions As COMMON.UserViewOptions

#End Region 'Fields and properties

#Region "Private methods"
  ''' <summary>
  ''' Closing by the title bar leaves DialogResult at None; turning that into Cancel lets the caller
  ''' tell it apart from OK.
  ''' </summary>
  Private Sub SectionForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    If Me.DialogResult = Windows.Forms.DialogResult.None Then
      Me.DialogResult = DialogResult.Cancel
    End If
  End Sub
  Private Sub TimeHistoryFunctionSineForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    ' The edited function's values are read before any box is set, because TextChanged may
    ' overwrite them.
    Dim amplitude, period, cycles, steps As Double
    If Me.LoadingForSpecificTimeHistoryFunction Then
      amplitude = Me.SpecificTimeHistoryFunction.Amplitude
      period = Me.SpecificTimeHistoryFunction.Period
      cycles = Me.SpecificTimeHistoryFunction.NumberOfCycles
      steps = Me.SpecificTimeHistoryFunction.NumberOfStepsPerCycle
    End If

    ' During these four assignments the name box is still empty, so each TextChanged finds an
    ' error and writes nothing into the function.
    Me.TextBox3.Text = Me.Units.ConvertToString(3.0, COMMON.Units.ValueType.Acceleration)
    Me.TextBox4.Text = Me.Units.ConvertToString(5.0, COMMON.Units.ValueType.UnitlessValues)
    Me.TextBox5.Text = Me.Units.ConvertToStringInteger(4.0)
    Me.TextBox2.Text = Me.Units.ConvertToStringInteger(16.0)

    Me.Label6.Text = Me.Units.Acceleration_string


    ' Setting the name below fires TextChanged while the other boxes hold the defaults, which
    ' writes those defaults into the edited function. The saved values are then put back, and each
    ' of those assignments regenerates the points and redraws.
    If Me.LoadingForSpecificTimeHistoryFunction Then 'editing data
      Me.TextBox1.Text = Me.SpecificTimeHistoryFunction.Name
      Call Me.FillGrid(Me.SpecificTimeHistoryFunction)

      Me.TextBox3.Text = Me.Units.ConvertToString(amplitude, COMMON.Units.ValueType.Acceleration)
      Me.TextBox4.Text = Me.Units.ConvertToString(period, COMMON.Units.ValueType.UnitlessValues)
      Me.TextBox5.Text = Me.Units.ConvertToStringInteger(cycles)
      Me.TextBox2.Text = Me.Units.ConvertToStringInteger(steps)

    Else
      ' A fresh object is needed before the name is set, since that TextChanged writes the
      ' defaults (3, 5, 4 cycles, 16 steps) into it and builds the first points, grid and graph.
      Me.SpecificTimeHistoryFunction = New StructuralModel.TimeHistoryFunctionSine()
      Me.TextBox1.Text = Me.Available_TimeHistoryFunction_Name


    End If

  End Sub
  Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
    ' OK is refused until the function has at least two points, the least that gives a segment to
    ' plot and interpolate.
    If Me.SpecificTimeHistoryFunction.Points.Count < 2 Then
      MessageBox.Show("At least two points of time history function shall be specified!",
                      "Time history data not specified properly",
                      MessageBoxButtons.OK, MessageBoxIcon.Information)
      Exit Sub
    Else
      Me.SpecificTimeHistoryFunction.Name = Me.TextBox1.Text
      If Not Me.LoadingForSpecificTimeHistoryFunction Then
      Else
        Me.SpecificTimeHistoryFunction = Me.SpecificTimeHistoryFunction
      End If
      ' Setting DialogResult closes the modal dialog with OK.
      Me.DialogResult = DialogResult.OK
    End If
  End Sub
  Private Sub ViewOptionsForm_HelpButtonClicked(sender As Object,
      e As CancelEventArgs) Handles Me.HelpButtonClicked

    HelpRequest()

    'Prevents execution of e.g. HelpRequested.
    e.Cancel = True
  End Sub
  Private Sub ViewOptionsForm_HelpRequested(sender As Object,
      hlpevent As HelpEventArgs) Handles Me.HelpRequested

    HelpRequest()

  End Sub
  ''' <summary>
  ''' Opens the compiled help file expected beside the executable at the sine function topic; both
  ''' F1 and the title-bar help button come through here.
  ''' </summary>
  Private Sub HelpRequest()

    Dim HelpFileFullPath As String
    HelpFileFullPath = Application.StartupPath & "\FrameAnalysis2D.chm"
    Help.ShowHelp(Me, HelpFileFullPath, HelpNavigator.Topic, "Sine-time-history-function.html")

  End Sub

  Private Sub TextBoxes_TextChanged(sender As Object, e As System.EventArgs) Handles TextBox3.TextChanged, TextBox4.TextChanged, TextBox5.TextChanged, TextBox2.TextChanged, TextBox1.TextChanged

    Call Me.GetErrorsTextBoxes()    'check for errors

    ' The assignments below convert the box text to numbers implicitly, so they run only once
    ' every box has passed the checks.
    If Not Me.ErrorProvider1.HasErrors Then
      With Me.SpecificTimeHistoryFunction
        .Amplitude = Me.TextBox3.Text
        .Period = Me.TextBox4.Text
        .NumberOfCycles = Me.TextBox5.Text
        .NumberOfStepsPerCycle = Me.TextBox2.Text
        .CreatePoints()
        Call Me.FillGrid(Me.SpecificTimeHistoryFunction)
        Call Me.DrawGraph()
      End With
    End If
  End Sub
  ''' <summary>
  ''' Clears earlier errors, then checks each box. The name must not be empty, and amplitude and
  ''' period must be numeric and not negative. The cycle count must be numeric and above zero. Steps
  ''' per cycle must be a whole number of at least 8.
  ''' </summary>
  Private Sub GetErrorsTextBoxes()

    Me.ErrorProvider1.Clear()

    If Me.TextBox1.Text = "" Then
      Me.ErrorProvider1.SetError(TextBox1, "A time history funtion name should be specified!")
    End If

    If Me.TextBox3.Text = "" OrElse
        Not IsNumeric(Me.TextBox3.Text) OrElse
        CDbl(Me.TextBox3.Text) < 0 Then
      Me.ErrorProvider1.SetError(TextBox3, "Amplitude is invalid!")
    End If

    If Me.TextBox4.Text = "" OrElse
        Not IsNumeric(Me.TextBox4.Text) OrElse
        CDbl(Me.TextBox4.Text) < 0 Then
      Me.ErrorProvider1.SetError(TextBox4, "Period is invalid!")
    End If

    If Not Me.TextBox5.Text = "" AndAlso
        IsNumeric(Me.TextBox5.Text) AndAlso
        CDbl(Me.TextBox5.Text) > 0 Then
    Else
      Me.ErrorProvider1.SetError(TextBox5, "Number of cycles is invalid!")
    End If

    ' Floor equals Ceiling only for whole numbers: 12.5 gives 12 and 13 and is rejected, while 16
    ' gives 16 both ways and passes.
    If Not Me.TextBox2.Text = "" AndAlso
        IsNumeric(Me.TextBox2.Text) AndAlso
        CDbl(Me.TextBox2.Text) >= 8 AndAlso
        Math.Floor(CDbl(Me.TextBox2.Text)) = Math.Ceiling(CDbl(Me.TextBox2.Text)) Then

    Else
      Me.ErrorProvider1.SetError(TextBox2, "Number of cycles is invalid! It should integer and not less than 8!")
    End If

  End Sub

  ''' <summary>
  ''' The OK button follows only the name box's error. Invalid numeric boxes leave it enabled, but
  ''' the function is then not updated and keeps its last valid points.
  ''' </summary>
  Private Sub ErrorProvider1_Changed(sender As Object, hasErrros As Boolean) Handles ErrorProvider1.Changed
    Me.Button3.Enabled = (Me.ErrorProvider1.GetError(Me.TextBox1) = "")
  End Sub

  ''' <summary>
  ''' Units is stored before InitializeComponent runs. The added handler makes ZedGraph call
  ''' CursorValueEvent as the mouse moves. DrawGraph here runs before any function has been
  ''' assigned.
  ''' </summary>
  Public Sub New(ByVal _units As CommonClasses.Units)

    Units = _units
    ' This call is required by the Windows Form Designer.
    Me.InitializeComponent()
    AddHandler ZedGraphControl1.CursorValueEvent, AddressOf CursorValueEvent
    Me.DrawGraph()
  End Sub

  ''' <summary>
  ''' Rebuilds the columns and rows from scratch on each call, so repeated calls never duplicate
  ''' columns. Times get an " s" suffix and accelerations the current unit string.
  ''' </summary>
  Private Sub FillGrid(ByVal thf As StructuralModel.TimeHistoryFunction)

    Cursor = Cursors.WaitCursor

    DataGridView1.Rows.Clear()
    DataGridView1.Columns.Clear()
    DataGridView1.Columns.Add("Time", "Time")
    DataGridView1.Columns.Add("Acceleration", "Acceleration")

    DataGridView1.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
    DataGridView1.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable

    DataGridView1.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
    DataGridView1.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells

    DataGridView1.RowsDefaultCellStyle.ForeColor = Me.UserViewOptions.InformationTextColor

    DataGridView1.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
    DataGridView1.Columns(0).DefaultCellStyle.WrapMode = DataGridViewTriState.True

    For i = 1 To thf.Points.Count
      DataGridView1.Rows.Add(Me.Units.ConvertToString(thf.Points(i - 1).Time, COMMON.Units.ValueType.UnitlessValues) & " s",
                             Me.Units.ConvertToString(thf.Points(i - 1).Acceleration, COMMON.Units.ValueType.Acceleration) & " " & Me.Units.Acceleration_string)
    Next

    Cursor = Cursors.Default

  End Sub


  ''' <summary>
  ''' Builds a new data creator with the current units on each call and lets it plot
  ''' SpecificTimeHistoryFunction onto ZedGraphControl1.
  ''' </summary>
  Private Sub DrawGraph()
    Dim creator As New UIDataCreator.TimeHistory_ResponseSpectrum_FunctionsDataCreator(Me.Units)
    creator.TimeHistoryFunction(Me.SpecificTimeHistoryFunction,
                                ZedGraphControl1, False, 0, 0, "")
  End Sub


  ''' <summary>
  ''' ZedGraph shows the returned string as the cursor value, so an empty string shows nothing. With
  ''' fewer than two points there is no segment to interpolate.
  ''' </summary>
  Private Function CursorValueEvent(ByVal sender As Object, ByVal pane As ZedGraph.GraphPane, ByVal mousePt As Point) As String

    Dim coordinateString As String

    If (Me.SpecificTimeHistoryFunction Is Nothing) OrElse (Me.SpecificTimeHistoryFunction.Points.Count <= 1) Then

      Return ""

    End If
    Dim x As Double 'time
    Dim mouseY As Double

    ' Converts the mouse pixel position into axis values; x is the time under the cursor.
    Me.ZedGraphControl1.GraphPane.ReverseTransform(mousePt, x, mouseY)

    Dim longLocation As New drwCTRL.Location(x,
                                           mouseY,
                                           drwCTRL.CoordType.AxisXYScale)

    longLocation.Transform(Me.ZedGraphControl1.GraphPane)

    Dim time1, acceleration1 As Double
    Dim time2, acceleration2, y As Double
    Dim shortLinePoint1, shortLinePoint2 As PointF

    ' Finds the first segment whose time span contains x and interpolates linearly. With points
    ' (0, 0) and (0.5, 3), x = 0.25 gives y = 0 + 3 / 0.5 × 0.25 = 1.5. At a time shared by two
    ' segments, the earlier segment is used.
    For ii = 1 To Me.SpecificTimeHistoryFunction.Points.Count - 1
      time1 = Me.SpecificTimeHistoryFunction.Points(ii - 1).Time
      acceleration1 = Me.SpecificTimeHistoryFunction.Points(ii - 1).Acceleration
      time2 = Me.SpecificTimeHistoryFunction.Points(ii).Time
      acceleration2 = Me.SpecificTimeHistoryFunction.Points(ii).Acceleration
      If x >= time1 And x <= time2 Then

        y = acceleration1 + (acceleration2 - acceleration1) / (time2 - time1) * (x - time1)

        shortLinePoint1 = New drwCTRL.Location(x,
                                               mouseY,
                                               drwCTRL.CoordType.AxisXYScale).Transform(Me.ZedGraphControl1.GraphPane)
        shortLinePoint2 = New drwCTRL.Location(x,
                                               y,
                                               drwCTRL.CoordType.AxisXYScale).Transform(Me.ZedGraphControl1.GraphPane)

        Dim yy As Double = Math.Abs(shortLinePoint2.Y - shortLinePoint1.Y)
        Exit For
      End If
    Next

    ' Removes the guide lines of the previous mouse position before new ones are drawn or the
    ' method returns.
    Me.ZedGraphControl1.GraphPane.GraphObjList.Clear()
    ' Outside the function's time range no line is drawn, and the refresh erases the old ones from
    ' the screen.
    If x < Me.SpecificTimeHistoryFunction.Points(0).Time Or
        x > Me.SpecificTimeHistoryFunction.Points(Me.SpecificTimeHistoryFunction.Points.Count - 1).Time Then
      Me.ZedGraphControl1.Refresh()
      Return ""

    End If

    Dim minX As Double = Me.ZedGraphControl1.GraphPane.XAxis.Scale.Min
    Dim minY As Double = Me.ZedGraphControl1.GraphPane.YAxis.Scale.Min

    ' Zero-size arrows draw as plain dashed lines. The first runs up from the bottom of the Y
    ' scale to the curve at x. The second runs across from the left end of the X scale to the same
    ' point.
    Dim line As drwCTRL.LineObj = New drwCTRL.ArrowObj(System.Drawing.Color.Black, 0, x, minY, x, y)
    line.Line.Style = System.Drawing.Drawing2D.DashStyle.Dash
    Me.ZedGraphControl1.GraphPane.GraphObjList.Add(line)

    line = New drwCTRL.ArrowObj(System.Drawing.Color.Black, 0, minX, y, x, y)
    line.Line.Style = System.Drawing.Drawing2D.DashStyle.Dash
    Me.ZedGraphControl1.GraphPane.GraphObjList.Add(line)

    Me.ZedGraphControl1.Invalidate()
    Me.ZedGraphControl1.Refresh()

    ' The time is shown without a unit, followed by the acceleration with the current unit string.
    coordinateString = Units.ConvertToString(x, COMMON.Units.ValueType.UnitlessValues) &
                       ", " &
                       Units.ConvertToString(y, COMMON.Units.ValueType.Acceleration) & " " & Me.Units.Acceleration_string

    Return coordinateString

  End Function
#End Region 'Private methods

End Class
