''' <summary>
''' The results of one node for the chosen load case or combination, opened from the results
''' canvas by right click. Form1 hands it a copy of the model and of the node.
''' </summary>
Public Class NodeResultsForm
    Inherits Form

    Public Model As StructuralModel.StructuralModel
    Public NodeToShow As StructuralModel.Node
    Public activeLoadCaseCombo As String = ""
    Public minmaxType As StructuralModel.ResultsCaseorCombo.MinMax_Type

    Private Sub NodeResultsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = "Node results: " & activeLoadCaseCombo
    End Sub
End Class
