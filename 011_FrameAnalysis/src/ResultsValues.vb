Imports StructuralModel
Imports CommonClasses

''' <summary>
''' The analysis results of a node, frame or cable in the model's units, read from the solver as
''' the results view's diagrams and reactions read them; the results windows and tables show them.
''' </summary>
Friend Module ResultsValues

    ''' <summary>
    ''' The result sets of the case or combination of that name, each with its label: every step
    ''' of a case; a combination's values, or, where it gives a range (an envelope, or time-history
    ''' or response-spectrum results in it), its maximum and minimum as minmax asks.
    ''' </summary>
    Friend Function ResultSets(m As StructuralModel.StructuralModel, name As String, minmax As ResultsCaseorCombo.MinMax_Type) As List(Of KeyValuePair(Of String, ResultsCaseorCombo))
        Dim sets As New List(Of KeyValuePair(Of String, ResultsCaseorCombo))
        Dim analysisCase = m.AnalysisCases.Find(Function(c) c.Name = name)
        If analysisCase IsNot Nothing Then
            For Each i In analysisCase.Steps
                sets.Add(New KeyValuePair(Of String, ResultsCaseorCombo)("Step " & i, New ResultsCaseorCombo With {
                         .type = ResultsCaseorCombo.ResultsType.AnalysisCase, .AnalysisCase = analysisCase, .StepNr = i}))
            Next
            Return sets
        End If
        Dim combo = m.LoadCombinations.Find(Function(c) c.Name = name)
        If combo Is Nothing Then Return sets
        Dim hasRange = combo.Type = LoadCombination.LoadCombinationType.Envelope OrElse m.LoadCombination_ContainsTimeHistoryOrResponseSpectrumCase(combo)
        For Each extreme In {ResultsCaseorCombo.MinMax_Type.showMax, ResultsCaseorCombo.MinMax_Type.showMin}
            If hasRange And minmax <> ResultsCaseorCombo.MinMax_Type.showMinAndMax And minmax <> extreme Then Continue For
            If Not hasRange And extreme = ResultsCaseorCombo.MinMax_Type.showMin Then Continue For
            sets.Add(New KeyValuePair(Of String, ResultsCaseorCombo)(If(Not hasRange, "Value", If(extreme = ResultsCaseorCombo.MinMax_Type.showMax, "Max", "Min")),
                     New ResultsCaseorCombo With {.type = ResultsCaseorCombo.ResultsType.LoadCombination, .LoadCombination = combo, .StepNr = 1, .minmaxType = extreme}))
        Next
        Return sets
    End Function

    ''' <summary>
    ''' A node's displacements ux, uy, rz and its reactions Fx, Fy, Mz (restraints and springs).
    ''' </summary>
    Friend Function NodeValues(m As StructuralModel.StructuralModel, n As Node, r As ResultsCaseorCombo) As Double()
        Dim dMin(), dMax(), rMin(), rMax(), sMin(), sMax() As Double
        If r.type = ResultsCaseorCombo.ResultsType.AnalysisCase Then
            n.AnalysisModelNode.GetNodalDisplacementsForLoadCase(r.AnalysisCase.Name, dMin, dMax, r.StepNr)
            n.AnalysisModelNode.GetReactionsForLoadCase(r.AnalysisCase.Name, rMin, rMax, r.StepNr)
            n.AnalysisModelNode.GetSpringReactionsForLoadCase(r.AnalysisCase.Name, sMin, sMax, r.StepNr)
        Else
            Dim combo = r.LoadCombination.CreateFrame3D_LoadCombination()
            n.AnalysisModelNode.GetNodalDisplacementsForLoadCombination(combo, dMin, dMax)
            n.AnalysisModelNode.GetReactionsForLoadCombination(combo, rMin, rMax)
            n.AnalysisModelNode.GetSpringReactionsForLoadCombination(combo, sMin, sMax)
        End If
        Dim useMin = r.minmaxType = ResultsCaseorCombo.MinMax_Type.showMin
        Dim d = If(useMin, dMin, dMax), f = If(useMin, rMin, rMax), s = If(useMin, sMin, sMax)
        Dim c = m.consistentUnits, u = m.units
        Return {UnitsConverter.ConvertLength(d(0), c.Length_Displacements, u.Length_Displacements),
                UnitsConverter.ConvertLength(d(1), c.Length_Displacements, u.Length_Displacements),
                UnitsConverter.ConvertAngle(d(5), c.Angle, u.Angle),
                UnitsConverter.ConvertForce(f(0) + s(0), c.Force, u.Force),
                UnitsConverter.ConvertForce(f(1) + s(1), c.Force, u.Force),
                UnitsConverter.ConvertMoment(f(5) + s(5), c.Moment_Force, c.Moment_Length, u.Moment_Force, u.Moment_Length)}
    End Function

    ''' <summary>
    ''' A frame's N, V, M and its displacements ux, uy (along and across it) and rz at loc, a
    ''' distance from its starting node in the solver's units.
    ''' </summary>
    Friend Function FrameValues(m As StructuralModel.StructuralModel, f As Frame, loc As Double, r As ResultsCaseorCombo) As Double()
        Dim fMin(), fMax(), dMin(), dMax() As Double
        If r.type = ResultsCaseorCombo.ResultsType.AnalysisCase Then
            f.AnalysisModelFrame.GetInternalForcesForLoadCase_2DFA(loc, r.AnalysisCase.Name, fMin, fMax, r.StepNr)
            f.AnalysisModelFrame.GetDisplacementsForLoadCase_2DFA(loc, r.AnalysisCase.Name, dMin, dMax, r.StepNr)
        Else
            Dim combo = r.LoadCombination.CreateFrame3D_LoadCombination()
            f.AnalysisModelFrame.GetInternalForcesForLoadCombination_2DFA(loc, combo, fMin, fMax)
            f.AnalysisModelFrame.GetDisplacementsForLoadCombination_2DFA(loc, combo, dMin, dMax)
        End If
        Dim useMin = r.minmaxType = ResultsCaseorCombo.MinMax_Type.showMin
        Dim forces = If(useMin, fMin, fMax), d = If(useMin, dMin, dMax)
        Dim c = m.consistentUnits, u = m.units
        Return {UnitsConverter.ConvertForce(forces(0), c.Force, u.Force),
                UnitsConverter.ConvertForce(forces(2), c.Force, u.Force),
                UnitsConverter.ConvertMoment(forces(4), c.Moment_Force, c.Moment_Length, u.Moment_Force, u.Moment_Length),
                UnitsConverter.ConvertLength(d(0), c.Length_Displacements, u.Length_Displacements),
                UnitsConverter.ConvertLength(d(2), c.Length_Displacements, u.Length_Displacements),
                UnitsConverter.ConvertAngle(d(4), c.Angle, u.Angle)}
    End Function

    ''' <summary>
    ''' A cable's axial force N and its displacements ux, uy at loc (as for a frame).
    ''' </summary>
    Friend Function CableValues(m As StructuralModel.StructuralModel, cable As Cable, loc As Double, r As ResultsCaseorCombo) As Double()
        Dim nMin, nMax As Double
        Dim dMin(), dMax(), distMin(), distMax() As Double
        If r.type = ResultsCaseorCombo.ResultsType.AnalysisCase Then
            cable.AnalysisModelCable.GetAxialForceForLoadCase(loc, r.AnalysisCase.Name, nMin, nMax, r.StepNr)
            cable.AnalysisModelCable.GetElementDeformationForLoadCase(loc, r.AnalysisCase.Name, 1, dMin, dMax, r.StepNr, distMin, distMax)
        Else
            Dim combo = r.LoadCombination.CreateFrame3D_LoadCombination()
            cable.AnalysisModelCable.GetAxialForceForLoadCombination(loc, combo, nMin, nMax)
            cable.AnalysisModelCable.GetElementDeformationForLoadCombination(loc, combo, dMin, dMax, distMin, distMax)
        End If
        Dim useMin = r.minmaxType = ResultsCaseorCombo.MinMax_Type.showMin
        Dim d = If(useMin, dMin, dMax)
        Dim c = m.consistentUnits, u = m.units
        Return {UnitsConverter.ConvertForce(If(useMin, nMin, nMax), c.Force, u.Force),
                UnitsConverter.ConvertLength(d(0), c.Length_Displacements, u.Length_Displacements),
                UnitsConverter.ConvertLength(d(2), c.Length_Displacements, u.Length_Displacements)}
    End Function

    ''' <summary>
    ''' The column headers of those values, with the model's units.
    ''' </summary>
    Friend Function NodeHeaders(u As Units) As String()
        Return {"ux (" & u.Length_Displacements_string & ")", "uy (" & u.Length_Displacements_string & ")", "rz (" & u.Angle_string & ")",
                "Fx (" & u.Force_string & ")", "Fy (" & u.Force_string & ")", "Mz (" & u.Moment_string & ")"}
    End Function

    Friend Function FrameHeaders(u As Units) As String()
        Return {"N (" & u.Force_string & ")", "V (" & u.Force_string & ")", "M (" & u.Moment_string & ")",
                "ux (" & u.Length_Displacements_string & ")", "uy (" & u.Length_Displacements_string & ")", "rz (" & u.Angle_string & ")"}
    End Function

    ''' <summary>
    ''' Values as the model's units write them: forces, moments, displacements or rotations by the
    ''' kinds given, one a value.
    ''' </summary>
    Friend Function Texts(u As Units, values() As Double, kinds() As Units.ValueType) As String()
        Return values.Select(Function(v, i) u.ConvertToString(v, kinds(i))).ToArray
    End Function

    Friend ReadOnly NodeKinds As Units.ValueType() = {Units.ValueType.Displacement, Units.ValueType.Displacement, Units.ValueType.Rotation,
                                                      Units.ValueType.Force, Units.ValueType.Force, Units.ValueType.Moment}
    Friend ReadOnly FrameKinds As Units.ValueType() = {Units.ValueType.Force, Units.ValueType.Force, Units.ValueType.Moment,
                                                       Units.ValueType.Displacement, Units.ValueType.Displacement, Units.ValueType.Rotation}

    ''' <summary>
    ''' The columns of a results table, in the order given, not sortable.
    ''' </summary>
    Friend Sub SetColumns(grid As DataGridView, headers As IList(Of String))
        grid.ColumnCount = headers.Count
        For i = 0 To headers.Count - 1
            grid.Columns(i).HeaderText = headers(i)
            grid.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub

    ''' <summary>
    ''' A Close button at the bottom of a results window, also its Esc.
    ''' </summary>
    Friend Sub AddCloseButton(form As Form)
        Dim closeButton As New Button With {.Text = "Close", .DialogResult = DialogResult.Cancel}
        Dim bottom As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
        bottom.Controls.Add(closeButton)
        form.CancelButton = closeButton
        form.Controls.Add(bottom)
    End Sub

End Module
