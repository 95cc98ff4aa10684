Imports StructuralModel

''' <summary>
''' Analysis ▸ Results tables: the results of the cases and combinations chosen on the left as a
''' table: node displacements, support reactions, or frame forces and displacements at the frames'
''' results locations; each step of a case, and a combination's values or its maximum and minimum.
''' </summary>
Public Class ResultsTablesForm
    Inherits Form

    Public Model As StructuralModel.StructuralModel

    ''' <summary>
    ''' MultiExtended lets Shift and Ctrl pick several cases and combinations at once.
    ''' </summary>
    Friend WithEvents ListBox1 As New ListBox With {.Dock = DockStyle.Left, .Width = 170, .SelectionMode = SelectionMode.MultiExtended, .IntegralHeight = False}
    Friend WithEvents ComboBox1 As New ComboBox With {.Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList}
    Friend ReadOnly DataGridView1 As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .RowHeadersVisible = False,
                                                           .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}

    Public Sub New()
        Text = "Results tables"
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
        MinimizeBox = False
        ClientSize = New Size(900, 520)
        ' The Fill grid is added first so it takes only the space left by the docked list, box and
        ' close bar.
        Controls.Add(DataGridView1)
        Controls.Add(ListBox1)
        Controls.Add(ComboBox1)
        AddCloseButton(Me)
    End Sub

    Private Sub ResultsTablesForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Case names come before combination names, and ResultSets looks a name up among the cases
        ' first.
        ListBox1.Items.AddRange(Model.AnalysisCases.Select(Function(c) c.Name).Concat(Model.LoadCombinations.Select(Function(c) c.Name)).ToArray)
        For i = 0 To ListBox1.Items.Count - 1
            ' Each SetSelected raises FillTable, which returns early while ComboBox1 has no
            ' selection. The first table is built when index 0 is set below.
            ListBox1.SetSelected(i, True)
        Next
        ComboBox1.Items.AddRange({"Node displacements", "Support reactions", "Frame forces and displacements"})
        ComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The whole table is rebuilt on every change of table kind or selection.
    ''' </summary>
    Private Sub FillTable(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged, ListBox1.SelectedIndexChanged
        If ComboBox1.SelectedIndex < 0 Then Exit Sub
        Dim u = Model.units
        Dim table = ComboBox1.SelectedIndex
        ' "Load" holds the case or combination name. The unnamed column holds the set label: Step
        ' n, Value, Max or Min.
        Dim headers As New List(Of String) From {"Load", ""}
        Select Case table
            ' NodeHeaders lists three displacements then three reactions, so Take(3) and Skip(3)
            ' split them, as the rows do below.
            Case 0 : headers.Add("Node") : headers.AddRange(NodeHeaders(u).Take(3))
            Case 1 : headers.Add("Node") : headers.AddRange(NodeHeaders(u).Skip(3))
            Case Else : headers.AddRange({"Frame", "Location (" & u.Length_string & ")"}) : headers.AddRange(FrameHeaders(u))
        End Select
        ' Rows are cleared before SetColumns changes the column count.
        DataGridView1.Rows.Clear()
        SetColumns(DataGridView1, headers)
        For Each name As String In ListBox1.SelectedItems
            ' showMinAndMax gives a ranged combination one Max row and one Min row per node or
            ' location.
            For Each s In ResultSets(Model, name, ResultsCaseorCombo.MinMax_Type.showMinAndMax)
                Dim first = {name, s.Key}
                If table = 2 Then
                    For Each f In Model.Elements.OfType(Of Frame)
                        ' Stations are in the solver's units: they are converted only for the
                        ' Location text and are passed unconverted to FrameValues.
                        For Each x In f.Stations_User_consistentUnits
                            Dim at = u.ConvertToString(CommonClasses.UnitsConverter.ConvertLength(x, Model.consistentUnits.Length, u.Length), CommonClasses.Units.ValueType.Length)
                            DataGridView1.Rows.Add(first.Concat({CStr(f.ID), at}).Concat(Texts(u, FrameValues(Model, f, x, s.Value), FrameKinds)).ToArray)
                        Next
                    Next
                Else
                    For Each n In Model.Nodes
                        With n.Supports
                            ' The reactions table lists only nodes with a restraint or a positive
                            ' spring, the same test NodeResultsForm uses.
                            If table = 1 And Not (.supportTx Or .supportTy Or .supportRz Or .springTx > 0 Or .springTy > 0 Or .springRz > 0) Then Continue For
                        End With
                        Dim values = Texts(u, NodeValues(Model, n, s.Value), NodeKinds)
                        DataGridView1.Rows.Add(first.Concat({n.Name}).Concat(If(table = 0, values.Take(3), values.Skip(3))).ToArray)
                    Next
                End If
            Next
        Next
    End Sub

End Class
