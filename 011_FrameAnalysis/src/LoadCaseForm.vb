Imports StructuralModel
Imports CaseType = StructuralModel.AnalysisCase.AnalysisCaseType

''' <summary>
''' A load case of the type it is given: its name; the self weight of a linear static case; the
''' linear static cases that a non-linear static (P-Δ) case applies, with their factors; the
''' function, direction and modal combination of a response-spectrum or time-history case, and
''' the steps of a time-history case. OK writes them into LoadCase.
''' </summary>
Public Class LoadCaseForm
    Inherits DataDialog

    Public Model As StructuralModel.StructuralModel
    Public LoadCase As AnalysisCase
    Friend ReadOnly NameBox As TextBox
    Friend ReadOnly SelfWeightBox As CheckBox
    ''' <summary>
    ''' The controls of the other case types stay Nothing. Each is read in Accept only under the
    ''' branch for its own type.
    ''' </summary>
    Friend ReadOnly SelfWeightFactorBox, StepsBox, TimeStepBox As TextBox
    Friend ReadOnly LoadsGrid As DataGridView
    Friend ReadOnly FunctionBox, DirectionBox, CombinationBox As ComboBox
    ''' <summary>
    ''' The linear static cases offered to a non-linear static case. The list is built in New and
    ''' used again in Accept, so the rows of the factors grid and the cases read back from it keep
    ''' the same order.
    ''' </summary>
    Private ReadOnly choices As List(Of LoadComboCase)

    Public Sub New(model As StructuralModel.StructuralModel, loadCase As AnalysisCase)
        Text = "Load case: " & loadCase.Type_string
        Me.Model = model
        Me.LoadCase = loadCase
        NameBox = AddRow("Name", New TextBox With {.Text = loadCase.Name})
        Select Case loadCase.Type
            Case CaseType.LinearStatic
                ' The self weight of the model's own self-weight case is given.
                Dim c = DirectCast(loadCase, LinearStatic_case)
                ' When the case's self weight is read-only, both controls are disabled, so Accept
                ' writes back the values they started with.
                SelfWeightBox = AddRow("Include self weight", New CheckBox With {.Checked = c.IncludeSelfWeight, .Enabled = Not c.isReadonlySelfWeight})
                SelfWeightFactorBox = AddRow("Self weight factor", New TextBox With {.Text = CStr(c.SelfWeightFactor), .Enabled = Not c.isReadonlySelfWeight})
            Case CaseType.NonLinearStatic
                ' Only linear static cases are offered, so a non-linear static case can never
                ' apply itself or another non-linear case.
                choices = model.AnalysisCases.Where(Function(c) c.Type = CaseType.LinearStatic).Select(Function(c) New LoadComboCase With {.lcase = c}).ToList
                LoadsGrid = AddFactorsGrid(choices, DirectCast(loadCase, NonLinearStatic_case).LoadsApplied.Cases)
            Case CaseType.ResponseSpectrum
                With DirectCast(loadCase, ResponseSpectrum_case)
                    ' The selection is the position of the case's function in the model's list,
                    ' which is also the order of the names. IndexOf gives -1 when the case has no
                    ' function there, so nothing is selected and Accept refuses.
                    FunctionBox = AddRow("Response spectrum function", NewList(model.ResponseSpectrumFunctions.Select(Function(f) f.Name), model.ResponseSpectrumFunctions.IndexOf(.ResponseSpectrumFunction)))
                    ' The enum's value is used as the list index here and in Accept, so names and
                    ' values line up only while the values run 0, 1, 2 in declaration order.
                    DirectionBox = AddRow("Direction", NewList([Enum].GetNames(GetType(Direction)), .Direction))
                    CombinationBox = AddRow("Modal combination", NewList([Enum].GetNames(GetType(Modal_Combination_Type)), .ModalCombination))
                End With
            Case CaseType.TimeHistory
                With DirectCast(loadCase, TimeHistory_case)
                    FunctionBox = AddRow("Time history function", NewList(model.TimeHistoryFunctions.Select(Function(f) f.Name), model.TimeHistoryFunctions.IndexOf(.TimeHistoryFunction)))
                    DirectionBox = AddRow("Direction", NewList([Enum].GetNames(GetType(Direction)), .Direction))
                    CombinationBox = AddRow("Modal combination", NewList([Enum].GetNames(GetType(Modal_Combination_Type)), .ModalCombination))
                    StepsBox = AddRow("Number of steps", New TextBox)
                    TimeStepBox = AddRow("Time step", New TextBox, "sec")
                    StepsBox.Text = CStr(.steps)
                    TimeStepBox.Text = CStr(.dt)
                End With
        End Select
    End Sub

    Private Shared Function NewList(items As IEnumerable(Of String), selected As Integer) As ComboBox
        Dim list As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        list.Items.AddRange(items.ToArray)
        ' An index past the end gives no selection. For example, with 3 items, an index of 3
        ' becomes -1.
        list.SelectedIndex = If(selected < list.Items.Count, selected, -1)
        Return list
    End Function

    Protected Overrides Sub Accept()
        ' Every input is checked first. LoadCase is changed only when nothing was refused, so a
        ' refused dialog leaves the case untouched.
        Dim name = RequiredName(NameBox)
        Dim factor, timeStep As Double
        Dim steps As Integer
        Dim loads As List(Of LoadComboCase) = Nothing
        Select Case LoadCase.Type
            Case CaseType.LinearStatic
                factor = Number(SelfWeightFactorBox)
            Case CaseType.NonLinearStatic
                loads = Factors(LoadsGrid, choices)
            Case Else
                ' Response-spectrum and time-history cases need a function; the direction and
                ' modal combination lists are not checked.
                If FunctionBox.SelectedIndex < 0 Then Refuse(FunctionBox, "A function should be specified!")
                If LoadCase.Type = CaseType.TimeHistory Then
                    ' Steps must be a whole number of at least 1: 200 passes, while 0 or 2.5 is
                    ' refused. The time step must be above zero.
                    steps = CInt(Number(StepsBox, Function(v) v >= 1 AndAlso v = Math.Floor(v)))
                    timeStep = Number(TimeStepBox, Function(v) v > 0)
                End If
        End Select
        If Refused Then Exit Sub
        LoadCase.Name = name
        Select Case LoadCase.Type
            Case CaseType.LinearStatic
                With DirectCast(LoadCase, LinearStatic_case)
                    .IncludeSelfWeight = SelfWeightBox.Checked
                    .SelfWeightFactor = factor
                End With
            Case CaseType.NonLinearStatic
                DirectCast(LoadCase, NonLinearStatic_case).LoadsApplied.Cases = loads
            Case CaseType.ResponseSpectrum
                With DirectCast(LoadCase, ResponseSpectrum_case)
                    ' The selected index maps straight back into the model's list, because the box
                    ' was filled in that list's order.
                    .ResponseSpectrumFunction = Model.ResponseSpectrumFunctions(FunctionBox.SelectedIndex)
                    .Direction = CType(DirectionBox.SelectedIndex, Direction)
                    .ModalCombination = CType(CombinationBox.SelectedIndex, Modal_Combination_Type)
                End With
            Case CaseType.TimeHistory
                With DirectCast(LoadCase, TimeHistory_case)
                    .TimeHistoryFunction = Model.TimeHistoryFunctions(FunctionBox.SelectedIndex)
                    .Direction = CType(DirectionBox.SelectedIndex, Direction)
                    .ModalCombination = CType(CombinationBox.SelectedIndex, Modal_Combination_Type)
                    .steps = steps
                    .dt = timeStep
                End With
        End Select
    End Sub

End Class
