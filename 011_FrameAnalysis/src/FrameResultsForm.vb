''' <summary>
''' The results of one frame for the chosen load case or combination, opened from the results
''' canvas by right click. Form1 hands it a copy of the model and of the frame.
''' </summary>
Public Class FrameResultsForm
    Inherits Form

    Public Model As StructuralModel.StructuralModel
    Public FrameToShow As StructuralModel.Frame
    Public activeLoadCaseCombo As String = ""
    Public minmaxType As StructuralModel.ResultsCaseorCombo.MinMax_Type

    Private Sub FrameResultsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = "Frame results: " & activeLoadCaseCombo
    End Sub
End Class
