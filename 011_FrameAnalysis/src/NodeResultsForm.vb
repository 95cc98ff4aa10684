''' <summary>
''' The results of one node for the chosen load case or combination, opened from the results
''' canvas by right click. Form1 hands it a copy of the model and of the node. One row a result
''' set (each step of a case; a combination's values, or its maximum and minimum): the node's
''' displacements and, when it is supported, its reactions.
''' </summary>
Public Class NodeResultsForm
    Inherits Form

    Public Model As StructuralModel.StructuralModel
    Public NodeToShow As StructuralModel.Node
    Public activeLoadCaseCombo As String = ""
    Public minmaxType As StructuralModel.ResultsCaseorCombo.MinMax_Type

    Friend ReadOnly DataGridView1 As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .RowHeadersVisible = False,
                                                           .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}

    Public Sub New()
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
        MinimizeBox = False
        ClientSize = New Size(640, 220)
        Controls.Add(DataGridView1)
        AddCloseButton(Me)
    End Sub

    Private Sub NodeResultsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' the copy's own node, which its elements hold and whose results the solver keeps
        Dim node = Model.Nodes.Find(Function(n) n.ID = NodeToShow.ID)
        Text = "Node " & node.Name & " results: " & activeLoadCaseCombo
        Dim supported As Boolean
        With node.Supports
            supported = .supportTx Or .supportTy Or .supportRz Or .springTx > 0 Or .springTy > 0 Or .springRz > 0
        End With
        Dim headers = NodeHeaders(Model.units).Take(If(supported, 6, 3)).ToList
        headers.Insert(0, "")
        SetColumns(DataGridView1, headers)
        For Each s In ResultSets(Model, activeLoadCaseCombo, minmaxType)
            Dim row = Texts(Model.units, NodeValues(Model, node, s.Value), NodeKinds).Take(headers.Count - 1).ToList
            row.Insert(0, s.Key)
            DataGridView1.Rows.Add(row.ToArray)
        Next
    End Sub
End Class
