''' <summary>
''' The results of one cable for the chosen load case or combination, opened from the results
''' canvas by right click. Form1 hands it a copy of the model and of the cable.
''' </summary>
Public Class CableResultsForm
    Inherits Form

    Public Model As StructuralModel.StructuralModel
    Public CableToShow As StructuralModel.Cable
    Public activeLoadCaseCombo As String = ""
    Public minmaxType As StructuralModel.ResultsCaseorCombo.MinMax_Type

    Private Sub CableResultsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = "Cable results: " & activeLoadCaseCombo
    End Sub
End Class
