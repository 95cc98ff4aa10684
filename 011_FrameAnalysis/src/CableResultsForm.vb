''' <summary>
''' The results of one cable for the chosen load case or combination, opened from the results
''' canvas by right click. Form1 hands it a copy of the model and of the cable. Its table lists the
''' axial force and the displacements at every tenth of its length.
''' </summary>
Public Class CableResultsForm
    Inherits ElementResultsForm

    Public CableToShow As StructuralModel.Cable

    Protected Overrides Function Member() As StructuralModel.Element
        Return Model.Elements.Find(Function(el) TypeOf el Is StructuralModel.Cable AndAlso el.ID = CableToShow.ID)
    End Function

    Protected Overrides Function Diagrams() As String()
        Return {"Deformed shape", "Axial force"}
    End Function

    Protected Overrides Function Headers() As String()
        Return FrameHeaders(Model.units).Where(Function(h, i) i = 0 Or i = 3 Or i = 4).ToArray
    End Function

    Protected Overrides Function Kinds() As CommonClasses.Units.ValueType()
        Return {CommonClasses.Units.ValueType.Force, CommonClasses.Units.ValueType.Displacement, CommonClasses.Units.ValueType.Displacement}
    End Function

    Protected Overrides Function Locations() As List(Of Double)
        Dim length = CommonClasses.UnitsConverter.ConvertLength(Member.Length, Model.units.Length, Model.consistentUnits.Length)
        Return Enumerable.Range(0, 11).Select(Function(i) i * length / 10).ToList
    End Function

    Protected Overrides Function Values(loc As Double, r As StructuralModel.ResultsCaseorCombo) As Double()
        Return CableValues(Model, CType(Member(), StructuralModel.Cable), loc, r)
    End Function

    Private Sub CableResultsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = "Cable " & CableToShow.ID & " results: " & activeLoadCaseCombo
    End Sub
End Class
