' Edits a standard response spectrum function defined by three periods and three accelerations,
' and shows the resulting points in a grid and a graph. Every edit to any box runs validation.
' Only when all boxes pass are the values written into the model, its points regenerated, the grid
' refilled and the graph redrawn, so the model holds the last fully valid set. Units comes in
' through the constructor and UserViewOptions must be set before the form loads; to edit an
' existing function the caller also sets the loading flag and the function. Hovering over the
' graph reads off the interpolated acceleration at the cursor's period, and OK is accepted only
' with at least two points.
Option Compare Text
Imports System.Windows.Forms
Imports ZedGraph
Imports System.Drawing

Public Class ResponseSpectrumFunctionStandardForm
    Public Units As CommonClasses.Units
    ''' <summary>
    ''' When True, Load edits the object already in SpecificResponseSpectrumFunction. When False,
    ''' Load replaces it with a new object and uses Available_ResponseSpectrumFunction_Name as the
    ''' starting name.
    ''' </summary>
    Public LoadingForSpecificResponseSpectrumFunction As Boolean = False
    Public SpecificResponseSpectrumFunction As StructuralModel.ResponseSpectrumFunctionStandard = Nothing
    Public Available_ResponseSpectrumFunction_Name As String
    Public UserViewOptions As CommonClasses.UserViewOptions

    Private Sub ResponseSpectrumFunctionStandardForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Any close that did not go through OK reaches the caller as Cancel rather than None.
        If Me.DialogResult = Windows.Forms.DialogResult.None Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
    End Sub

    Private Sub ResponseSpectrumFunctionStandardForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Label6.Text = Units.Acceleration_string
        Label10.Text = Units.Acceleration_string
        Label13.Text = Units.Acceleration_string

        ' The acceleration defaults below are given in consistent metric units and converted to
        ' the user's acceleration unit, so the boxes show the same physical values whatever Units
        ' selects. The three period defaults are in seconds and are not converted.
        Dim sd As New CommonClasses.Units
        sd.CreateConsistentMetricUnits()

        TextBox4.Text = Units.ConvertToString(CommonClasses.UnitsConverter.ConvertAcceleration(0.96, sd.Acceleration, Units.Acceleration), CommonClasses.Units.ValueType.Acceleration)
        TextBox3.Text = Units.ConvertToString(0.2, CommonClasses.Units.ValueType.UnitlessValues)
        TextBox2.Text = Units.ConvertToString(CommonClasses.UnitsConverter.ConvertAcceleration(2.4, sd.Acceleration, Units.Acceleration), CommonClasses.Units.ValueType.Acceleration)
        TextBox6.Text = Units.ConvertToString(0.4, CommonClasses.Units.ValueType.UnitlessValues)
        TextBox7.Text = Units.ConvertToString(1.0, CommonClasses.Units.ValueType.UnitlessValues)
        TextBox8.Text = Units.ConvertToString(CommonClasses.UnitsConverter.ConvertAcceleration(0.2, sd.Acceleration, Units.Acceleration), CommonClasses.Units.ValueType.Acceleration)

        ' In this branch the defaults above were written while the model was still Nothing.
        ' Setting the name afterwards is the first edit that passes validation, so it copies the
        ' defaults into the new object and builds its points, grid and graph. If the supplied name
        ' is empty, the name box stays in error and the new object is not updated from the
        ' defaults.
        If LoadingForSpecificResponseSpectrumFunction = False Then
            SpecificResponseSpectrumFunction = New StructuralModel.ResponseSpectrumFunctionStandard
            TextBox1.Text = Available_ResponseSpectrumFunction_Name
        Else
            ' Shows the stored points first. The name assignment below then rebuilds them through
            ' CreatePoints from the reloaded parameters.
            FillGrid(SpecificResponseSpectrumFunction)

            ' The name box is still empty here, so these assignments leave the model untouched.
            ' The name is set last, when all six boxes hold the stored values.
            TextBox4.Text = Units.ConvertToString(SpecificResponseSpectrumFunction.AccelerationPoint1, CommonClasses.Units.ValueType.Acceleration)
            TextBox3.Text = Units.ConvertToString(SpecificResponseSpectrumFunction.PeriodPlateauStart, CommonClasses.Units.ValueType.UnitlessValues)
            TextBox2.Text = Units.ConvertToString(SpecificResponseSpectrumFunction.AccelerationPlateau, CommonClasses.Units.ValueType.Acceleration)
            TextBox6.Text = Units.ConvertToString(SpecificResponseSpectrumFunction.PeriodPlateauEnd, CommonClasses.Units.ValueType.UnitlessValues)
            TextBox7.Text = Units.ConvertToString(SpecificResponseSpectrumFunction.PeriodEnd, CommonClasses.Units.ValueType.UnitlessValues)
            TextBox8.Text = Units.ConvertToString(SpecificResponseSpectrumFunction.AccelerationEnd, CommonClasses.Units.ValueType.Acceleration)
            TextBox1.Text = SpecificResponseSpectrumFunction.Name

        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' The name is written to the model only here. The six parameters were already written to
        ' the object on each valid edit, so a cancelled dialog still leaves those changed.
        If SpecificResponseSpectrumFunction.Points.Count < 2 Then
            MessageBox.Show("At least two points of response spectrum function shall be specified!", "Response spectrum data not specified properly", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Else
            SpecificResponseSpectrumFunction.Name = TextBox1.Text
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub TextBoxes_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged, TextBox4.TextChanged, TextBox3.TextChanged, TextBox2.TextChanged, TextBox6.TextChanged, TextBox7.TextChanged, TextBox8.TextChanged
        GetErrorsTextBoxes()
        ' On any error nothing is written, and the grid and graph keep showing the last valid set.
        If ErrorProvider1.HasErrors = False Then
            With SpecificResponseSpectrumFunction
                ' The text is converted implicitly to the property types. Validation just above
                ' guarantees every box is numeric at this point.
                .AccelerationPoint1 = TextBox4.Text
                .PeriodPlateauStart = TextBox3.Text
                .AccelerationPlateau = TextBox2.Text
                .PeriodPlateauEnd = TextBox6.Text
                .PeriodEnd = TextBox7.Text
                .AccelerationEnd = TextBox8.Text

                ' FillGrid reads Points, so CreatePoints must run after all six properties are set
                ' and before the grid is refilled.
                .CreatePoints()

                FillGrid(SpecificResponseSpectrumFunction)

                DrawGraph()

            End With
        End If
    End Sub

    Private Sub GetErrorsTextBoxes()
        ' All marks are cleared first so each pass reflects only the current text.
        ErrorProvider1.Clear()

        If TextBox1.Text = "" Then
            ErrorProvider1.SetError(TextBox1, "A response spectrum funtion name should be specified!")
        End If
        ' OrElse stops at the first true test, so the comparison against 0 is reached only for
        ' text that IsNumeric accepted. Empty or non-numeric text is flagged without being
        ' converted.
        If TextBox4.Text = "" OrElse IsNumeric(TextBox4.Text) = False OrElse TextBox4.Text < 0 Then
            ErrorProvider1.SetError(TextBox4, "Acceleration is invalid!")
        End If
        If TextBox3.Text = "" OrElse IsNumeric(TextBox3.Text) = False OrElse TextBox3.Text < 0 Then
            ErrorProvider1.SetError(TextBox3, "Period is invalid!")
        End If
        ' The plateau acceleration must be strictly above zero, while the other accelerations and
        ' the periods may be zero.
        If TextBox2.Text = "" OrElse IsNumeric(TextBox2.Text) = False OrElse TextBox2.Text <= 0 Then
            ErrorProvider1.SetError(TextBox2, "Acceleration is invalid!")
        End If
        If TextBox6.Text = "" OrElse IsNumeric(TextBox6.Text) = False OrElse TextBox6.Text < 0 Then
            ErrorProvider1.SetError(TextBox6, "Period is invalid!")
        End If

        If TextBox7.Text = "" OrElse IsNumeric(TextBox7.Text) = False OrElse TextBox7.Text < 0 Then
            ErrorProvider1.SetError(TextBox7, "Period is invalid!")
        End If

        If TextBox8.Text = "" OrElse IsNumeric(TextBox8.Text) = False OrElse TextBox8.Text < 0 Then
            ErrorProvider1.SetError(TextBox8, "Acceleration is invalid!")
        End If

        ' Order checks run only when all three periods parse. Each check marks both boxes but
        ' keeps any message already there, and equal periods pass because the tests use strict
        ' greater-than. For example, a plateau start of 0.5 with a plateau end of 0.4 flags both
        ' boxes, while 0.2, 0.4 and 1.0 flag nothing.
        If IsNumeric(TextBox3.Text) And IsNumeric(TextBox6.Text) And IsNumeric(TextBox7.Text) Then
            If CDbl(TextBox3.Text) > CDbl(TextBox6.Text) Then
                If ErrorProvider1.HasErrors(TextBox3) = False Then
                    ErrorProvider1.SetError(TextBox3, "Plateau ending period shall be greater than starting")
                End If
                If ErrorProvider1.HasErrors(TextBox6) = False Then
                    ErrorProvider1.SetError(TextBox6, "Plateau ending period shall be greater than starting")
                End If
            End If
            ' This check runs even if the first one failed, so TextBox6 may already carry the
            ' plateau message and then keeps it.
            If CDbl(TextBox6.Text) > CDbl(TextBox7.Text) Then
                If ErrorProvider1.HasErrors(TextBox6) = False Then
                    ErrorProvider1.SetError(TextBox6, "Ending period shall be greater than plateau ending period")
                End If
                If ErrorProvider1.HasErrors(TextBox7) = False Then
                    ErrorProvider1.SetError(TextBox7, "Ending period shall be greater than plateau ending period")
                End If
            End If
        End If
    End Sub

    Private Sub ErrorProvider1_Changed(ByVal sender As Object, ByVal hasErrros As Boolean) Handles ErrorProvider1.Changed
        ' Any error disables OK, since the model keeps the points from the last valid input.
        Button3.Enabled = (ErrorProvider1.HasErrors = False)
    End Sub

    ''' <summary>
    ''' Load and FillGrid format every value through Units. The DrawGraph call below runs before any
    ''' function is assigned, so it receives SpecificResponseSpectrumFunction as Nothing.
    ''' </summary>
    Public Sub New(ByVal _units As CommonClasses.Units)

        Units = _units

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        AddHandler ZedGraphControl1.CursorValueEvent, AddressOf Me.CursorValueEvent
        DrawGraph()

    End Sub

    ''' <summary>
    ''' Rebuilds both columns and all rows on every call, one row per point in list order. Sorting
    ''' is disabled so the rows stay in point order. UserViewOptions must be set before the first
    ''' call.
    ''' </summary>
    Private Sub FillGrid(ByVal thf As StructuralModel.ResponseSpectrumFunction)
        Me.Cursor = Cursors.WaitCursor
        Me.DataGridView1.Rows.Clear()
        Me.DataGridView1.Columns.Clear()

        DataGridView1.Columns.Add("Period", "Period")
        DataGridView1.Columns.Add("Acceleration", "Acceleration")

        DataGridView1.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridView1.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable

        DataGridView1.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DataGridView1.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells

        DataGridView1.RowsDefaultCellStyle.ForeColor = UserViewOptions.InformationTextColor

        DataGridView1.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        DataGridView1.Columns(0).DefaultCellStyle.WrapMode = DataGridViewTriState.True

        For i As Integer = 1 To thf.Points.Count
            DataGridView1.Rows.Add(New Object() {Units.ConvertToString(thf.Points(i - 1).Period, CommonClasses.Units.ValueType.UnitlessValues) & " s", Units.ConvertToString(thf.Points(i - 1).Acceleration, CommonClasses.Units.ValueType.Acceleration) & " " & Units.Acceleration_string})
        Next

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub DrawGraph()
        ' A new data creator is built with the current Units on each redraw and is handed the
        ' function and the graph control.
        Dim resp As New UIDataCreator.TimeHistory_ResponseSpectrum_FunctionsDataCreator(Units)

        resp.ResponseSpectrumFunction(SpecificResponseSpectrumFunction, ZedGraphControl1, False, 0, 0, "")

    End Sub

    ''' <summary>
    ''' The graph control calls this on mouse moves. The returned text is what the control shows for
    ''' the cursor, and an empty string shows nothing.
    ''' </summary>
    Private Function CursorValueEvent(ByVal sender As Object, ByVal pane As GraphPane, ByVal mousePt As System.Drawing.Point) As String

        Dim Par As String

        If (SpecificResponseSpectrumFunction IsNot Nothing) Then
            If (SpecificResponseSpectrumFunction.Points.Count > 1) Then


                Dim xPT As Double
                Dim yPT As Double
                ' Converts the mouse pixel position to axis values: xPT is a period and yPT an
                ' acceleration.
                ZedGraphControl1.GraphPane.ReverseTransform(mousePt, xPT, yPT)

                Dim Loc As New Location(xPT, yPT, ZedGraph.CoordType.AxisXYScale)
                Loc.Transform(ZedGraphControl1.GraphPane)

                Dim i As Integer
                Dim A_i As Double
                Dim A_f As Double
                Dim P_i As Double
                Dim P_f As Double
                Dim Aoint As Double
                ' Scans consecutive point pairs and uses the first pair whose period range holds
                ' xPT, interpolating linearly. For example, points (0.2 s, 2.4) and (0.4 s, 1.2)
                ' with the cursor at 0.3 s give 2.4 + (1.2 - 2.4) / 0.2 × 0.1 = 1.8.
                For i = 1 To SpecificResponseSpectrumFunction.Points.Count - 1
                    P_i = SpecificResponseSpectrumFunction.Points(i - 1).Period
                    A_i = SpecificResponseSpectrumFunction.Points(i - 1).Acceleration
                    P_f = SpecificResponseSpectrumFunction.Points(i).Period
                    A_f = SpecificResponseSpectrumFunction.Points(i).Acceleration
                    If xPT >= P_i And xPT <= P_f Then
                        Aoint = A_i + (A_f - A_i) / (P_f - P_i) * (xPT - P_i)

                        Dim Loc1 As New Location(xPT, yPT, ZedGraph.CoordType.AxisXYScale)
                        Dim Loc2 As New Location(xPT, Aoint, ZedGraph.CoordType.AxisXYScale)

                        Dim pnt1 As PointF = Loc1.Transform(ZedGraphControl1.GraphPane)
                        Dim pnt2 As PointF = Loc2.Transform(ZedGraphControl1.GraphPane)

                        Dim A As Double = Math.Abs(pnt2.Y - pnt1.Y)
                        Exit For
                    End If
                Next i

                ' Every graph object is cleared on each move, so only the current guide lines
                ' remain.
                ZedGraphControl1.GraphPane.GraphObjList.Clear()
                ' Guides are drawn only between the first and the last point's period. Outside
                ' that range, the refresh removes the old guides and the text is empty.
                If xPT >= SpecificResponseSpectrumFunction.Points(0).Period And xPT <= SpecificResponseSpectrumFunction.Points(SpecificResponseSpectrumFunction.Points.Count - 1).Period Then
                    Dim lxmin As Double = ZedGraphControl1.GraphPane.XAxis.Scale.Min
                    Dim lymin As Double = ZedGraphControl1.GraphPane.YAxis.Scale.Min

                    ' Two dashed lines with zero head size meet at the interpolated point: one
                    ' rises from the y axis minimum, the other runs across from the x axis
                    ' minimum.
                    Dim ArrowObj1 As GraphObj = New ArrowObj(Color.Black, 0.0F, xPT, lymin, xPT, Aoint)
                    CType(ArrowObj1, ArrowObj).Line.Style = Drawing2D.DashStyle.Dash
                    ZedGraphControl1.GraphPane.GraphObjList.Add(ArrowObj1)

                    Dim ArrowObj2 As GraphObj = New ArrowObj(Color.Black, 0.0F, lxmin, Aoint, xPT, Aoint)
                    CType(ArrowObj2, ArrowObj).Line.Style = Drawing2D.DashStyle.Dash
                    ZedGraphControl1.GraphPane.GraphObjList.Add(ArrowObj2)

                    ZedGraphControl1.Invalidate()
                    ZedGraphControl1.Refresh()

                    ' Uses the same formatting as the grid rows: the period with " s" and the
                    ' acceleration with its unit label.
                    Par = Units.ConvertToString(xPT, CommonClasses.Units.ValueType.UnitlessValues) & " s" & ", " & Units.ConvertToString(Aoint, CommonClasses.Units.ValueType.Acceleration) & " " & Units.Acceleration_string
                Else
                    ZedGraphControl1.Refresh()
                    Par = ""
                End If
            Else
                Par = ""
            End If
        Else
            Par = ""
        End If
        Return Par

    End Function

    Private Sub ViewOptionsForm_HelpButtonClicked(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        HelpRequest()
        ' Cancelling stops the form's built-in help-button handling after the help file is shown.
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Handles F1 the same way as the title-bar help button.
    ''' </summary>
    Private Sub ViewOptionsForm_HelpRequested(sender As Object, hlpevent As HelpEventArgs) Handles Me.HelpRequested
        HelpRequest()
    End Sub

    Private Sub HelpRequest()
        ' The help file is looked up beside the executable and opened at this form's topic.
        Help.ShowHelp(Me, Application.StartupPath & "\FrameAnalysis2D.chm",
                        HelpNavigator.Topic,
                        "Standard-response-spectrum-function.html")
    End Sub

End Class
