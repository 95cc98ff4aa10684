Imports StructuralModel

''' <summary>
''' A load combination: its name, its type and the load cases it combines, each with its factor;
''' it may also hold the combinations listed before it, so that none holds itself. OK writes them
''' into Combination.
''' </summary>
Public Class LoadCombinationForm
    Inherits DataDialog

    Public Model As StructuralModel.StructuralModel
    Public Combination As LoadCombination
    Friend ReadOnly NameBox As TextBox
    Friend ReadOnly TypeBox As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Friend ReadOnly CasesGrid As DataGridView
    Private ReadOnly choices As List(Of LoadComboCase)

    Public Sub New(model As StructuralModel.StructuralModel, combination As LoadCombination)
        Text = "Load combination"
        Me.Model = model
        Me.Combination = combination
        NameBox = AddRow("Name", New TextBox With {.Text = combination.Name})
        TypeBox.Items.AddRange([Enum].GetNames(GetType(LoadCombination.LoadCombinationType)))
        TypeBox.SelectedIndex = combination.Type
        AddRow("Type", TypeBox)
        Dim index = model.LoadCombinations.IndexOf(combination)
        If index < 0 Then index = model.LoadCombinations.Count
        choices = model.AnalysisCases.Select(Function(c) New LoadComboCase With {.lcase = c}).Concat(
                  model.LoadCombinations.Take(index).Select(Function(c) New LoadComboCase With {.Type = LoadComboCase.LoadComboCaseType.LoadComco, .lcombo = c})).ToList
        CasesGrid = AddFactorsGrid(choices, combination.Cases)
    End Sub

    Protected Overrides Sub Accept()
        Dim name = RequiredName(NameBox)
        Dim cases = Factors(CasesGrid, choices)
        If cases.Count = 0 Then Refuse(CasesGrid, "At least one load case should be included!")
        If Refused Then Exit Sub
        Combination.Name = name
        Combination.Type = CType(TypeBox.SelectedIndex, LoadCombination.LoadCombinationType)
        Combination.Cases = cases
    End Sub

End Class
