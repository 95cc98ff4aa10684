Imports StructuralModel

''' <summary>
''' What the frame and cable results windows share: the member alone on a results canvas, drawn
''' with the diagram and the result set chosen above it (a step of the case, or the combination's
''' values, maximum or minimum), and below it a table of its results along it for every set. The
''' mouse on the canvas marks a location on the member and the status line gives its results.
''' </summary>
Public MustInherit Class ElementResultsForm
    Inherits Form

    Public Model As StructuralModel.StructuralModel
    Public activeLoadCaseCombo As String = ""
    Public minmaxType As ResultsCaseorCombo.MinMax_Type

    Friend WithEvents UserControl1 As New DrawControl.UserControl1 With {.Dock = DockStyle.Fill}
    Friend WithEvents ComboBox1 As New ToolStripComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Friend WithEvents ComboBox2 As New ToolStripComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Friend ReadOnly DataGridView1 As New DataGridView With {.Dock = DockStyle.Bottom, .Height = 200, .ReadOnly = True, .AllowUserToAddRows = False,
                                                           .RowHeadersVisible = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
    Friend ReadOnly ToolStripStatusLabel1 As New ToolStripStatusLabel
    Private sets As List(Of KeyValuePair(Of String, ResultsCaseorCombo))

    ''' <summary>The member, as the copy of the model holds it.</summary>
    Protected MustOverride Function Member() As Element
    ''' <summary>The diagrams it has, in the order deformed shape, axial, shear, moment.</summary>
    Protected MustOverride Function Diagrams() As String()
    Protected MustOverride Function Headers() As String()
    Protected MustOverride Function Kinds() As CommonClasses.Units.ValueType()
    ''' <summary>The locations of the table, distances from the starting node in the solver's units.</summary>
    Protected MustOverride Function Locations() As List(Of Double)
    Protected MustOverride Function Values(loc As Double, r As ResultsCaseorCombo) As Double()

    Public Sub New()
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
        MinimizeBox = False
        ClientSize = New Size(760, 560)
        Dim tools As New ToolStrip With {.GripStyle = ToolStripGripStyle.Hidden}
        tools.Items.AddRange({New ToolStripLabel("Results:"), ComboBox1, New ToolStripLabel("Diagram:"), ComboBox2})
        Dim status As New StatusStrip
        status.Items.Add(ToolStripStatusLabel1)
        Controls.Add(UserControl1)
        Controls.Add(DataGridView1)
        Controls.Add(tools)
        AddCloseButton(Me)
        Controls.Add(status)
    End Sub

    Private Sub ElementResultsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim u = Model.units
        With UserControl1
            .Model = Model
            .DrawingParams = Model.DrawingParamsResultsView
            .showOnlyOneElement = True
            .ElementToShowOnly = Member()
        End With
        Dim cols = Headers().ToList
        cols.InsertRange(0, {"", "Location (" & u.Length_string & ")"})
        SetColumns(DataGridView1, cols)
        Dim c = Model.consistentUnits
        sets = ResultSets(Model, activeLoadCaseCombo, minmaxType)
        For Each s In sets
            For Each x In Locations()
                Dim row = Texts(u, Values(x, s.Value), Kinds()).ToList
                row.InsertRange(0, {s.Key, u.ConvertToString(CommonClasses.UnitsConverter.ConvertLength(x, c.Length, u.Length), CommonClasses.Units.ValueType.Length)})
                DataGridView1.Rows.Add(row.ToArray)
            Next
        Next
        ComboBox2.Items.AddRange(Diagrams())
        ComboBox2.SelectedIndex = 1
        ComboBox1.Items.AddRange(sets.Select(Function(s) s.Key).ToArray)
        ComboBox1.SelectedIndex = sets.Count - 1
    End Sub

    ''' <summary>
    ''' Draws the chosen diagram of the chosen set, scaled as the results view scales it.
    ''' </summary>
    Private Sub ShowDiagram(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged, ComboBox2.SelectedIndexChanged
        If ComboBox1.SelectedIndex < 0 Or ComboBox2.SelectedIndex < 0 Then Exit Sub
        Dim r = sets(ComboBox1.SelectedIndex).Value
        With UserControl1.DrawingParams
            .showDeformedShape = ComboBox2.SelectedIndex = 0
            .showAxialForceDiagram = ComboBox2.SelectedIndex = 1
            .showShearForceDiagram = ComboBox2.SelectedIndex = 2
            .showMomentDiagram = ComboBox2.SelectedIndex = 3
            .showReactions = False
            .showModes = False
            .DeformedShapeScale = Model.EstimateDeformedShapeScale(r, .DeformedShapeMaxValuePixels)
            .AxialForceDiagramScale = Model.EstimateAxialForceDiagramScale(r, .AxialForceDiagramMaxValuePixels)
            .ShearForceDiagramScale = Model.EstimateShearForceDiagramScale(r, .ShearForceDiagramMaxValuePixels)
            .MomentDiagramScale = Model.EstimateMomentDiagramScale(r, .MomentDiagramMaxValuePixels)
        End With
        UserControl1.CurrentResults = r
        UserControl1.FullZoom(True)
    End Sub

    ''' <summary>
    ''' The results of the shown set at the location the mouse marks on the member.
    ''' </summary>
    Private Sub UserControl1_CurrentPoint_ResultsLocation_Changed() Handles UserControl1.CurrentPoint_ResultsLocation_Changed
        Dim u = Model.units
        Dim location = UserControl1.CurrentPoint_ResultsLocation.X
        Dim shown = Texts(u, Values(location, sets(ComboBox1.SelectedIndex).Value), Kinds())
        ToolStripStatusLabel1.Text = "At " & u.ConvertToString(CommonClasses.UnitsConverter.ConvertLength(location, Model.consistentUnits.Length, u.Length), CommonClasses.Units.ValueType.Length) & " " & u.Length_string & ": " &
            String.Join(", ", Headers.Select(Function(h, i) h.Split(" "c)(0) & " = " & shown(i)))
    End Sub

End Class
