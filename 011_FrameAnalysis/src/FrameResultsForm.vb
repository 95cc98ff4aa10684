''' <summary>
''' The results of one frame for the chosen load case or combination, opened from the results
''' canvas by right click. Form1 hands it a copy of the model and of the frame. Its table lists
''' N, V, M and the displacements at the frame's results locations.
''' </summary>
Public Class FrameResultsForm
    Inherits ElementResultsForm

    Public FrameToShow As StructuralModel.Frame

    Protected Overrides Function Member() As StructuralModel.Element
        Return Model.Elements.Find(Function(el) TypeOf el Is StructuralModel.Frame AndAlso el.ID = FrameToShow.ID)
    End Function

    Protected Overrides Function Diagrams() As String()
        Return {"Deformed shape", "Axial force", "Shear force", "Bending moment"}
    End Function

    Protected Overrides Function Headers() As String()
        Return FrameHeaders(Model.units)
    End Function

    Protected Overrides Function Kinds() As CommonClasses.Units.ValueType()
        Return FrameKinds
    End Function

    Protected Overrides Function Locations() As List(Of Double)
        Return CType(Member(), StructuralModel.Frame).Stations_User_consistentUnits
    End Function

    Protected Overrides Function Values(loc As Double, r As StructuralModel.ResultsCaseorCombo) As Double()
        Return FrameValues(Model, CType(Member(), StructuralModel.Frame), loc, r)
    End Function

    Private Sub FrameResultsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = "Frame " & FrameToShow.ID & " results: " & activeLoadCaseCombo
    End Sub
End Class
