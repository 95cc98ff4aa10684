' Edits a cosine time history function in a dialog: five text boxes feed a
' TimeHistoryFunctionCosine, whose generated points are shown in a grid and a ZedGraph chart. Each
' text change runs validation, and only when no box has an error are the values written to the
' function, the points regenerated and both views redrawn. The caller sets Units through the
' constructor and must assign UserViewOptions, the loading flag and either the function or a
' default name before the form loads. On OK the caller reads the edited function back from
' SpecificTimeHistoryFunction.
Option Compare Text

Imports CommonClasses
Imports StructuralModel
Imports System.ComponentModel
Imports ZedGraph
Imports UIDataCreator

Public Class TimeHistoryFunctionCosineForm

  Public Units As Units
  ''' <summary>
  ''' False makes the form build a new function named from Available_TimeHistoryFunction_Name; True
  ''' edits the object the caller placed in SpecificTimeHistoryFunction.
  ''' </summary>
  Public LoadingForSpecificTimeHistoryFunction As Boolean
  ''' <summary>
  ''' Every valid text change edits this object in place, so in edit mode the caller's object is
  ''' changed even if the dialog is later cancelled.
  ''' </summary>
  Public SpecificTimeHistoryFunction As TimeHistoryFunctionCosine
  Public Available_TimeHistoryFunction_Name As String
  ''' <summary>
  ''' FillGrid reads its text colour from here, so it must be assigned before the form loads.
  ''' </summary>
  Public UserViewOptions As UserViewOptions

  Private Sub SectionForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    ' Closing through the title bar leaves DialogResult at None, so it is mapped to Cancel to give
    ' callers a definite result.
    If Me.DialogResult = Windows.Forms.DialogResult.None Then Me.DialogResult = Windows.Forms.DialogResult.Cancel
  End Sub

  Private Sub TimeHistoryFunctionCosineForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load


    ' Filling these boxes raises TextChanged, but the name box is still empty here, so validation
    ' flags it and the update that would touch the not yet created function is skipped.
    Me.TextBox3.Text = Me.Units.ConvertToString(3, Units.ValueType.Acceleration)
    Me.TextBox4.Text = Me.Units.ConvertToString(5, Units.ValueType.UnitlessValues)
    Me.TextBox5.Text = Me.Units.ConvertToStringInteger(4)
    Me.TextBox2.Text = Me.Units.ConvertToStringInteger(16)

    Me.Label6.Text = Me.Units.Acceleration_string

    If Me.LoadingForSpecificTimeHistoryFunction = False Then
      Me.SpecificTimeHistoryFunction = New TimeHistoryFunctionCosine
      Me.TextBox1.Text = Me.Available_TimeHistoryFunction_Name
    Else
      'Keep the stored values, the text boxes overwrite them while they are filled
      Dim amplitude As Double = Me.SpecificTimeHistoryFunction.Amplitude
      Dim period As Double = Me.SpecificTimeHistoryFunction.Period
      Dim numberOfCycles As Double = Me.SpecificTimeHistoryFunction.NumberOfCycles
      Dim numberOfStepsPerCycle As Double = Me.SpecificTimeHistoryFunction.NumberOfStepsPerCycle
      Me.TextBox1.Text = Me.SpecificTimeHistoryFunction.Name
      FillGrid(Me.SpecificTimeHistoryFunction)
      Me.TextBox3.Text = Me.Units.ConvertToString(amplitude, Units.ValueType.Acceleration)
      Me.TextBox4.Text = Me.Units.ConvertToString(period, Units.ValueType.UnitlessValues)
      Me.TextBox5.Text = Me.Units.ConvertToStringInteger(numberOfCycles)
      Me.TextBox2.Text = Me.Units.ConvertToStringInteger(numberOfStepsPerCycle)
    End If

  End Sub

  Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
    ' A valid number of cycles of at least one and at least eight steps per cycle should give more
    ' than one point, so this mainly guards a function whose points were never generated.
    If Me.SpecificTimeHistoryFunction.Points.Count < 2 Then
      MessageBox.Show("At least two points of time history function shall be specified!", "Time history data not specified properly", MessageBoxButtons.OK, MessageBoxIcon.Information)
      Exit Sub
    End If

    Me.SpecificTimeHistoryFunction.Name = TextBox1.Text

    If Me.LoadingForSpecificTimeHistoryFunction = True Then
      Me.SpecificTimeHistoryFunction = Me.SpecificTimeHistoryFunction
    End If

    'Update the Libraries
    Me.DialogResult = Windows.Forms.DialogResult.OK
  End Sub

  Private Sub ViewOptionsForm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
    HelpRequest()
    ' Cancelling stops the form from entering its default help-cursor mode after the help file has
    ' already been opened.
    e.Cancel = True
  End Sub

  Private Sub ViewOptionsForm_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
    HelpRequest()
  End Sub

  Private Sub HelpRequest()
    System.Windows.Forms.Help.ShowHelp(Me, Application.StartupPath & "\FrameAnalysis2D.chm", HelpNavigator.Topic, "Cosine-time-history-function.html")
  End Sub

#Region "Error Providers"

  Private Sub TextBoxes_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox1.TextChanged, TextBox3.TextChanged, TextBox4.TextChanged, TextBox5.TextChanged, TextBox2.TextChanged

    'Get errors
    GetErrorsTextBoxes()

    'Update graph and grid if there are no errors:
    If ErrorProvider1.HasErrors = False Then
      ' Validation has already proved these texts numeric and, for cycles and steps, whole, so the
      ' conversions cannot fail here.
      With Me.SpecificTimeHistoryFunction
        .Amplitude = CDbl(Me.TextBox3.Text)
        .Period = CDbl(Me.TextBox4.Text)
        .NumberOfCycles = CInt(Me.TextBox5.Text)
        .NumberOfStepsPerCycle = CInt(Me.TextBox2.Text)
      End With
      Me.SpecificTimeHistoryFunction.CreatePoints()
      FillGrid(Me.SpecificTimeHistoryFunction)
      DrawGraph()
    End If

  End Sub

  Private Sub GetErrorsTextBoxes()

    ' Clearing first means each run reports only the errors in the current texts.
    ErrorProvider1.Clear()

    'TextBox1
    '--------
    'Shall have a name
    If TextBox1.Text = "" Then ErrorProvider1.SetError(TextBox1, "A time history funtion name should be specified!")

    'TextBox3
    '--------
    'Shall have a value and be non negative
    If TextBox3.Text <> "" AndAlso IsNumeric(TextBox3.Text) = True Then
      ' Zero is allowed for amplitude and period; only negative values are rejected.
      If CDbl(TextBox3.Text) < 0 Then
        ErrorProvider1.SetError(TextBox3, "Amplitude is invalid!")
      End If
    Else
      ErrorProvider1.SetError(TextBox3, "Amplitude is invalid!")
    End If

    'TextBox4
    '--------
    'Shall have a value and be non negative
    If TextBox4.Text <> "" AndAlso IsNumeric(TextBox4.Text) = True Then
      If CDbl(TextBox4.Text) < 0 Then
        ErrorProvider1.SetError(TextBox4, "Period is invalid!")
      End If
    Else
      ErrorProvider1.SetError(TextBox4, "Period is invalid!")
    End If

    'TextBox5
    '--------
    'Shall be a positive integer value
    If TextBox5.Text <> "" AndAlso IsNumeric(TextBox5.Text) = True Then
      If CDbl(TextBox5.Text) <= 0 Then
        ErrorProvider1.SetError(TextBox5, "Number of cycles is invalid!")
      Else
        ' Floor and ceiling differ only for a fractional value, e.g. "2.5" gives 2 and 3 and is
        ' rejected, while "3" passes.
        If Math.Floor(CDbl(TextBox5.Text)) <> Math.Ceiling(CDbl(TextBox5.Text)) Then
          ErrorProvider1.SetError(TextBox5, "Number of cycles is invalid!")
        End If
      End If
    Else
      ErrorProvider1.SetError(TextBox5, "Number of cycles is invalid!")
    End If

    'TextBox2
    '--------
    'Shall be a integer value no less than 8
    If TextBox2.Text <> "" AndAlso IsNumeric(TextBox2.Text) = True Then
      ' For example "7.9" fails this minimum and "8.5" passes it but fails the whole-number test
      ' below.
      If CDbl(TextBox2.Text) < 8 Then
        ErrorProvider1.SetError(TextBox2, "Number of cycles is invalid! It should integer and not less than 8!")
      Else
        If Math.Floor(CDbl(TextBox2.Text)) <> Math.Ceiling(CDbl(TextBox2.Text)) Then
          ErrorProvider1.SetError(TextBox2, "Number of cycles is invalid! It should integer and not less than 8!")
        End If
      End If
    Else
      ErrorProvider1.SetError(TextBox2, "Number of cycles is invalid! It should integer and not less than 8!")
    End If

  End Sub

  Private Sub ErrorProvider1_Changed(ByVal sender As Object, ByVal hasErrros As Boolean) Handles ErrorProvider1.Changed

    ' Only the name box decides whether OK is enabled; the numeric boxes act through the HasErrors
    ' check that blocks updating the function.
    Button3.Enabled = (ErrorProvider1.GetError(TextBox1) = "")

  End Sub
#End Region

  Public Sub New(ByVal _units As Units)

    ' These defaults are set before InitializeComponent so that any event raised while the
    ' designer controls are built sees a consistent state.
    LoadingForSpecificTimeHistoryFunction = False
    SpecificTimeHistoryFunction = Nothing
    Me.Units = _units

    ' This call is required by the Windows Form Designer.
    InitializeComponent()

    ' ZedGraph shows whatever string CursorValueEvent returns as the cursor tooltip.
    AddHandler ZedGraphControl1.CursorValueEvent, AddressOf Me.CursorValueEvent

    DrawGraph()

  End Sub

#Region "Grid"

  Private Sub FillGrid(ByVal thf As TimeHistoryFunction)

    Me.Cursor = Windows.Forms.Cursors.WaitCursor
    ' The grid is rebuilt from scratch on every call, so the columns are recreated together with
    ' the rows.
    DataGridView1.Rows.Clear()
    DataGridView1.Columns.Clear()

    ' Define the columns to be displayed
    DataGridView1.Columns.Add("Time", "Time")
    DataGridView1.Columns.Add("Acceleration", "Acceleration")
    DataGridView1.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
    DataGridView1.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
    DataGridView1.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
    DataGridView1.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells

    DataGridView1.RowsDefaultCellStyle.ForeColor = Me.UserViewOptions.InformationTextColor
    DataGridView1.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
    DataGridView1.Columns(0).DefaultCellStyle.WrapMode = DataGridViewTriState.True

    For i As Int32 = 1 To thf.Points.Count
      ' The loop counts from 1, so i - 1 is the zero-based point index; times get a fixed " s"
      ' suffix and accelerations the unit label.
      DataGridView1.Rows.Add(New Object() {Me.Units.ConvertToString(thf.Points(i - 1).Time, Units.ValueType.UnitlessValues) & " s", Me.Units.ConvertToString(thf.Points(i - 1).Acceleration, Units.ValueType.Acceleration) & " " & Me.Units.Acceleration_string})
    Next

    Me.Cursor = Windows.Forms.Cursors.Default

  End Sub

#End Region

#Region "Graph"

  Private Sub DrawGraph()

    ' A new creator is made on every redraw so it always formats with the current Units.
    Dim directLoadsDataCreator As New TimeHistory_ResponseSpectrum_FunctionsDataCreator(Me.Units)
    directLoadsDataCreator.TimeHistoryFunction(Me.SpecificTimeHistoryFunction, ZedGraphControl1, False, 0, 0, "")

  End Sub

  Private Function CursorValueEvent(sender As Object, pane As GraphPane, mousePt As Point) As String

    ' The constructor draws before any function exists, so the tooltip must cope with Nothing.
    If Me.SpecificTimeHistoryFunction Is Nothing Then Return ""

    Dim yp, xm, ym As Double
    Dim x1, x2, y1, y2 As Double
    Dim ind As Integer

    If Me.SpecificTimeHistoryFunction.Points.Count > 1 Then

      'Get mouse coord values
      ZedGraphControl1.GraphPane.ReverseTransform(mousePt, xm, ym)
      Dim loc As New Location(xm, ym, CoordType.AxisXYScale)
      loc.Transform(ZedGraphControl1.GraphPane)

      'Find points
      For ind = 1 To Me.SpecificTimeHistoryFunction.Points.Count - 1
        x1 = Me.SpecificTimeHistoryFunction.Points(ind - 1).Time
        y1 = Me.SpecificTimeHistoryFunction.Points(ind - 1).Acceleration
        x2 = Me.SpecificTimeHistoryFunction.Points(ind).Time
        y2 = Me.SpecificTimeHistoryFunction.Points(ind).Acceleration
        ' The first segment whose time span contains xm is used, and yp is linearly interpolated
        ' on it; e.g. points (0, 0) and (0.5, 3) with xm = 0.25 give yp = 0 + 3 / 0.5 * 0.25 =
        ' 1.5.
        If xm >= x1 And xm <= x2 Then
          'Perform calculations
          yp = y1 + (y2 - y1) / (x2 - x1) * (xm - x1)

          Dim loc1 As New Location(xm, ym, CoordType.AxisXYScale)
          Dim loc2 As New Location(xm, yp, CoordType.AxisXYScale)
          Dim c As PointF = loc1.Transform(ZedGraphControl1.GraphPane)
          Dim co As PointF = loc2.Transform(ZedGraphControl1.GraphPane)
          Dim dy As Double = Math.Abs(co.Y - c.Y)
          Exit For
        End If
      Next
    Else
      Return ""
    End If

    'Clear object list
    ZedGraphControl1.GraphPane.GraphObjList.Clear()

    ' Outside the first and last point times no segment matched and yp is meaningless, so the
    ' chart is just refreshed without lines and no text is shown.
    If Not (xm >= Me.SpecificTimeHistoryFunction.Points(0).Time And xm <= Me.SpecificTimeHistoryFunction.Points(Me.SpecificTimeHistoryFunction.Points.Count - 1).Time) Then
      ZedGraphControl1.Refresh()
      Return ""
    End If

    'Show intersection object
    Dim min_xm As Double = ZedGraphControl1.GraphPane.XAxis.Scale.Min
    Dim min_ym As Double = ZedGraphControl1.GraphPane.YAxis.Scale.Min
    Dim lineObj As LineObj
    ' The first dashed line runs up from the bottom of the Y scale to the curve and the second
    ' runs across from the left edge of the X scale to it, marking where the cursor time meets the
    ' curve.
    lineObj = New ArrowObj(Color.Black, 0, xm, min_ym, xm, yp)
    lineObj.Line.Style = Drawing2D.DashStyle.Dash
    ZedGraphControl1.GraphPane.GraphObjList.Add(lineObj)
    lineObj = New ArrowObj(Color.Black, 0, min_xm, yp, xm, yp)
    lineObj.Line.Style = Drawing2D.DashStyle.Dash
    ZedGraphControl1.GraphPane.GraphObjList.Add(lineObj)

    ZedGraphControl1.Invalidate()
    ZedGraphControl1.Refresh()

    ' For the example above the tooltip reads the time 0.25 followed by " s, " and then 1.5 with
    ' the acceleration unit label.
    Return Me.Units.ConvertToString(xm, Units.ValueType.UnitlessValues) & " s, " & Me.Units.ConvertToString(yp, Units.ValueType.Acceleration) & " " & Me.Units.Acceleration_string

  End Function

#End Region

End Class
