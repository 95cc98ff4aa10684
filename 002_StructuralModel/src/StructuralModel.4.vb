' Builds and maintains the result diagrams stored on each element of the structural model. It also
' converts model data between unit systems and compares two models part by part. FillDiagramPoints
' walks every Frame and Cable element and samples stations along it. At each station it queries
' the element's analysis-model object for modes, analysis-case steps and load combinations, and
' appends DiagramPointSet objects to the element's diagram lists.
' FillDiagramPointsForASpecificLoadCombination and ClearDiagramPointsForASpecificLoadCombination
' add and remove the sets of one combination, so clearing before refilling keeps one set per
' combination. ConvertAllData converts view and annotation data and then hands the analysis data
' to ConvertAnalysisModelDataOnly, while DeepEquals stops at the first differing part and records
' which part it was in occuredChangeInModel.
Imports GeneralTools
Imports CommonClasses

Partial Class StructuralModel
    Inherits NotifyPropertyChangedClass
    Implements IDeepEquals(Of StructuralModel)

#Region "Public Properties"
#End Region
#Region "Public Variables"
#End Region
#Region "Declarations"
#End Region

#Region "Methods Public"
    ''' <summary>
    ''' Appends diagram sets to each Frame and Cable without clearing anything first, so a second
    ''' call keeps the earlier sets and adds a full new copy beside them. Elements of any other type
    ''' get no sets. Every value is read from the element's analysis-model object, so results must
    ''' already be there when this runs.
    ''' </summary>
    Public Sub FillDiagramPoints()
        ' Each element is routed by its Type tag and then cast, so the tag must match the
        ' element's actual class or the cast fails.
        For Each elem As Element In Elements
            If elem.Type = ElementType.Frame Then
                Dim myFrame = CType(elem, Frame)
                ' One station per 0.15 m of length, with a floor of 3. The length is first
                ' converted from the model's length unit to metres, so the spacing does not change
                ' with units. Example: a 3 m frame gives 3 / 0.15 = 20 stations, and a 0.3 m frame
                ' gives 2, which is raised to 3. The Double result is rounded when stored in the
                ' Integer, so 1 m gives 6.67, stored as 7.
                Dim nPoints As Integer = Math.Max(UnitsConverter.ConvertLength(myFrame.Length, Me.units.Length, UnitsEnums.Length.m) / 0.15, 3)
                ' This same list object becomes Locs of every set built for this frame, so all its
                ' sets share one list of stations.
                Dim pts As List(Of Double) = myFrame.GetPtsToReport(nPoints)
                ' Six-slot buffers are reused for every query. Each result is cloned before it is
                ' stored, because storing the buffer itself would leave every entry pointing at
                ' the last values written.
                Dim pts_min(0 To 5), pts_max(0 To 5) As Double
                Dim diagramPts As DiagramPointSet
                'forMode Shapes
                For i = 1 To AnalysisModel.ModesFound
                    ' One set per mode, numbered from 1 to ModesFound, with StepNr carrying the
                    ' mode number; when no modes were found this loop adds nothing.
                    diagramPts = New DiagramPointSet
                    With diagramPts
                        .case_or_combo.type = ResultsCaseorCombo.ResultsType.ShowModes
                        .Locs = pts
                        .case_or_combo.StepNr = i
                    End With
                    For Each loc In pts
                        ' Fills pts_min and pts_max with the modal displacement values at this
                        ' station for mode i.
                        myFrame.AnalysisModelFrame.GetModalDisplacements(loc, pts_min, pts_max, i)
                        diagramPts.pts_min.Add(pts_min.Clone)
                        diagramPts.pts_max.Add(pts_max.Clone)
                    Next
                    myFrame.diagramPts_Modes.Add(diagramPts)
                Next
                'For Analysis Cases
                For Each ac In AnalysisCases
                    ' Each step of each analysis case gets its own four sets, tagged with the case
                    ' and that step number.
                    For Each st As Integer In ac.Steps

                        ' Deformed shape, axial force, shear force and moment each get a separate
                        ' set, built with identical tags and the same stations.
                        Dim diagramPts_deformed = New DiagramPointSet, diagramPts_AxialForce = New DiagramPointSet, diagramPts_ShearForce = New DiagramPointSet, diagramPts_Moment = New DiagramPointSet
                        With diagramPts_deformed
                            .case_or_combo.type = ResultsCaseorCombo.ResultsType.AnalysisCase
                            .case_or_combo.AnalysisCase = ac
                            .case_or_combo.StepNr = st
                            .Locs = pts
                        End With
                        With diagramPts_AxialForce
                            .case_or_combo.type = ResultsCaseorCombo.ResultsType.AnalysisCase
                            .case_or_combo.AnalysisCase = ac
                            .case_or_combo.StepNr = st
                            .Locs = pts
                        End With
                        With diagramPts_ShearForce
                            .case_or_combo.type = ResultsCaseorCombo.ResultsType.AnalysisCase
                            .case_or_combo.AnalysisCase = ac
                            .case_or_combo.StepNr = st
                            .Locs = pts
                        End With
                        With diagramPts_Moment
                            .case_or_combo.type = ResultsCaseorCombo.ResultsType.AnalysisCase
                            .case_or_combo.AnalysisCase = ac
                            .case_or_combo.StepNr = st
                            .Locs = pts
                        End With
                        For Each loc In pts
                            ' Displacements and internal forces are read into the same buffers one
                            ' after the other, so the displacement values must be cloned before
                            ' the force query overwrites them.
                            myFrame.AnalysisModelFrame.GetDisplacementsForLoadCase_2DFA(loc, ac.Name, pts_min, pts_max, st)
                            diagramPts_deformed.pts_min.Add(pts_min.Clone)
                            diagramPts_deformed.pts_max.Add(pts_max.Clone)
                            ' One internal-force query serves three diagrams. The axial, shear and
                            ' moment sets each receive their own clone of the whole six-value
                            ' array rather than a single component.
                            myFrame.AnalysisModelFrame.GetInternalForcesForLoadCase_2DFA(loc, ac.Name, pts_min, pts_max, st)
                            diagramPts_AxialForce.pts_min.Add(pts_min.Clone)
                            diagramPts_AxialForce.pts_max.Add(pts_max.Clone)
                            diagramPts_ShearForce.pts_min.Add(pts_min.Clone)
                            diagramPts_ShearForce.pts_max.Add(pts_max.Clone)
                            diagramPts_Moment.pts_min.Add(pts_min.Clone)
                            diagramPts_Moment.pts_max.Add(pts_max.Clone)
                        Next
                        ' Sets are added only after every station is filled, so each stored set
                        ' holds one min array and one max array per entry of Locs.
                        myFrame.diagramPts_Deformed.Add(diagramPts_deformed)
                        myFrame.diagramPts_AxialForce.Add(diagramPts_AxialForce)
                        myFrame.diagramPts_ShearForce.Add(diagramPts_ShearForce)
                        myFrame.diagramPts_Moment.Add(diagramPts_Moment)
                    Next
                Next
                'For Load Combinations
                For Each lc In LoadCombinations
                    ' Combinations have no steps here. StepNr is fixed at 1, and the set carries
                    ' the combination instead of an analysis case.
                    Dim diagramPts_deformed = New DiagramPointSet, diagramPts_AxialForce = New DiagramPointSet, diagramPts_ShearForce = New DiagramPointSet, diagramPts_Moment = New DiagramPointSet
                    With diagramPts_deformed
                        .case_or_combo.type = ResultsCaseorCombo.ResultsType.LoadCombination
                        .case_or_combo.LoadCombination = lc
                        .Locs = pts
                        .case_or_combo.StepNr = 1
                    End With
                    With diagramPts_AxialForce
                        .case_or_combo.type = ResultsCaseorCombo.ResultsType.LoadCombination
                        .case_or_combo.LoadCombination = lc
                        .Locs = pts
                        .case_or_combo.StepNr = 1
                    End With
                    With diagramPts_ShearForce
                        .case_or_combo.type = ResultsCaseorCombo.ResultsType.LoadCombination
                        .case_or_combo.LoadCombination = lc
                        .Locs = pts
                        .case_or_combo.StepNr = 1
                    End With
                    With diagramPts_Moment
                        .case_or_combo.type = ResultsCaseorCombo.ResultsType.LoadCombination
                        .case_or_combo.LoadCombination = lc
                        .Locs = pts
                        .case_or_combo.StepNr = 1
                    End With
                    For Each loc In pts
                        ' The combination is passed in the form returned by
                        ' CreateFrame3D_LoadCombination, which is requested again for each query.
                        myFrame.AnalysisModelFrame.GetDisplacementsForLoadCombination_2DFA(loc, lc.CreateFrame3D_LoadCombination, pts_min, pts_max)
                        diagramPts_deformed.pts_min.Add(pts_min.Clone)
                        diagramPts_deformed.pts_max.Add(pts_max.Clone)
                        myFrame.AnalysisModelFrame.GetInternalForcesForLoadCombination_2DFA(loc, lc.CreateFrame3D_LoadCombination, pts_min, pts_max)
                        diagramPts_AxialForce.pts_min.Add(pts_min.Clone)
                        diagramPts_AxialForce.pts_max.Add(pts_max.Clone)
                        diagramPts_ShearForce.pts_min.Add(pts_min.Clone)
                        diagramPts_ShearForce.pts_max.Add(pts_max.Clone)
                        diagramPts_Moment.pts_min.Add(pts_min.Clone)
                        diagramPts_Moment.pts_max.Add(pts_max.Clone)
                    Next
                    myFrame.diagramPts_Deformed.Add(diagramPts_deformed)
                    myFrame.diagramPts_AxialForce.Add(diagramPts_AxialForce)
                    myFrame.diagramPts_ShearForce.Add(diagramPts_ShearForce)
                    myFrame.diagramPts_Moment.Add(diagramPts_Moment)
                Next
            End If
            If elem.Type = ElementType.Cable Then
                Dim myCable = CType(elem, Cable)
                ' Same sampling rule as for frames: one station per 0.15 m in metres, at least 3.
                Dim nPoints As Integer = Math.Max(UnitsConverter.ConvertLength(myCable.Length, Me.units.Length, UnitsEnums.Length.m) / 0.15, 3)
                Dim pts As List(Of Double) = myCable.GetPtsToReport(nPoints)
                ' Cable results hold a single value per station, so the buffers have one slot.
                ' thetaP and thetaPb are only passed through to the queries and are never stored
                ' in a set.
                Dim pts_min(0 To 0), pts_max(0 To 0), thetaP(0 To 0), thetaPb(0 To 0) As Double
                Dim diagramPts As DiagramPointSet
                'forMode Shapes
                For i = 1 To AnalysisModel.ModesFound
                    ' Cable mode sets follow the frame rule of one set per mode, with one value
                    ' per station.
                    diagramPts = New DiagramPointSet
                    With diagramPts
                        .case_or_combo.type = ResultsCaseorCombo.ResultsType.ShowModes
                        .Locs = pts
                        .case_or_combo.StepNr = i
                    End With
                    For Each loc In pts
                        myCable.AnalysisModelCable.GetModalDisplacements(loc, pts_min, pts_max, i, thetaP)
                        diagramPts.pts_min.Add(pts_min.Clone)
                        diagramPts.pts_max.Add(pts_max.Clone)
                    Next
                    myCable.diagramPts_Modes.Add(diagramPts)
                Next
                'For Analysis Cases
                For Each ac In AnalysisCases
                    For Each st As Integer In ac.Steps

                        Dim diagramPts_deformed = New DiagramPointSet, diagramPts_AxialForce = New DiagramPointSet
                        With diagramPts_deformed
                            .case_or_combo.type = ResultsCaseorCombo.ResultsType.AnalysisCase
                            .case_or_combo.AnalysisCase = ac
                            .case_or_combo.StepNr = st
                            .Locs = pts
                        End With
                        With diagramPts_AxialForce
                            .case_or_combo.type = ResultsCaseorCombo.ResultsType.AnalysisCase
                            .case_or_combo.AnalysisCase = ac
                            .case_or_combo.StepNr = st
                            .Locs = pts
                        End With
                        For Each loc In pts
                            ' The 1.0 argument is passed as is to the deformation query, and the
                            ' deformation values are cloned into the deformed set.
                            myCable.AnalysisModelCable.GetElementDeformationForLoadCase(loc, ac.Name, 1.0, pts_min, pts_max, st, thetaP, thetaPb)
                            diagramPts_deformed.pts_min.Add(pts_min.Clone)
                            diagramPts_deformed.pts_max.Add(pts_max.Clone)
                            Dim minAxialF As Double, maxAxialF As Double
                            ' Axial force comes back as two scalars. They are wrapped in new
                            ' one-element arrays so the axial set has the same
                            ' one-array-per-station layout as the deformed set.
                            myCable.AnalysisModelCable.GetAxialForceForLoadCase(loc, ac.Name, minAxialF, maxAxialF, st)
                            Dim pts_min_2(0 To 0), pts_max_2(0 To 0) As Double
                            pts_min_2(0) = minAxialF
                            pts_max_2(0) = maxAxialF
                            diagramPts_AxialForce.pts_min.Add(pts_min_2.Clone)
                            diagramPts_AxialForce.pts_max.Add(pts_max_2.Clone)
                        Next
                        myCable.diagramPts_Deformed.Add(diagramPts_deformed)
                        myCable.diagramPts_AxialForce.Add(diagramPts_AxialForce)
                    Next
                Next
                'For Load Combinations
                For Each lc In LoadCombinations
                    ' Cables get only a deformed set and an axial-force set for each combination.
                    Dim diagramPts_deformed = New DiagramPointSet, diagramPts_AxialForce = New DiagramPointSet
                    With diagramPts_deformed
                        .case_or_combo.type = ResultsCaseorCombo.ResultsType.LoadCombination
                        .case_or_combo.LoadCombination = lc
                        .Locs = pts
                        .case_or_combo.StepNr = 1
                    End With
                    With diagramPts_AxialForce
                        .case_or_combo.type = ResultsCaseorCombo.ResultsType.LoadCombination
                        .case_or_combo.LoadCombination = lc
                        .Locs = pts
                        .case_or_combo.StepNr = 1
                    End With
                    For Each loc In pts
                        ' Same pattern as the analysis-case branch, but without a step argument.
                        myCable.AnalysisModelCable.GetElementDeformationForLoadCombination(loc, lc.CreateFrame3D_LoadCombination, pts_min, pts_max, thetaP, thetaPb)
                        diagramPts_deformed.pts_min.Add(pts_min.Clone)
                        diagramPts_deformed.pts_max.Add(pts_max.Clone)
                        Dim minAxialF As Double, maxAxialF As Double
                        myCable.AnalysisModelCable.GetAxialForceForLoadCombination(loc, lc.CreateFrame3D_LoadCombination, minAxialF, maxAxialF)
                        Dim pts_min_2(0 To 0), pts_max_2(0 To 0) As Double
                        pts_min_2(0) = minAxialF
                        pts_max_2(0) = maxAxialF
                        diagramPts_AxialForce.pts_min.Add(pts_min_2.Clone)
                        diagramPts_AxialForce.pts_max.Add(pts_max_2.Clone)
                    Next
                    myCable.diagramPts_Deformed.Add(diagramPts_deformed)
                    myCable.diagramPts_AxialForce.Add(diagramPts_AxialForce)
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Adds sets for the single combination lC to every Frame and Cable, using the same sampling
    ''' and layout as the combination branch of FillDiagramPoints. No mode or analysis-case sets are
    ''' built. Existing sets for lC are not removed, so call
    ''' ClearDiagramPointsForASpecificLoadCombination first when its results change, or the element
    ''' lists will hold two sets for lC.
    ''' </summary>
    Public Sub FillDiagramPointsForASpecificLoadCombination(lC As LoadCombination)
        For Each elem As Element In Elements
            If elem.Type = ElementType.Frame Then
                Dim myFrame = CType(elem, Frame)
                Dim nPoints As Integer = Math.Max(UnitsConverter.ConvertLength(myFrame.Length, Me.units.Length, UnitsEnums.Length.m) / 0.15, 3)
                Dim pts As List(Of Double) = myFrame.GetPtsToReport(nPoints)
                Dim pts_min(0 To 5), pts_max(0 To 5) As Double
                'For Load Combinations
                Dim diagramPts_deformed = New DiagramPointSet, diagramPts_AxialForce = New DiagramPointSet, diagramPts_ShearForce = New DiagramPointSet, diagramPts_Moment = New DiagramPointSet
                With diagramPts_deformed
                    .case_or_combo.type = ResultsCaseorCombo.ResultsType.LoadCombination
                    .case_or_combo.LoadCombination = lC
                    .Locs = pts
                    .case_or_combo.StepNr = 1
                End With
                With diagramPts_AxialForce
                    .case_or_combo.type = ResultsCaseorCombo.ResultsType.LoadCombination
                    .case_or_combo.LoadCombination = lC
                    .Locs = pts
                    .case_or_combo.StepNr = 1
                End With
                With diagramPts_ShearForce
                    .case_or_combo.type = ResultsCaseorCombo.ResultsType.LoadCombination
                    .case_or_combo.LoadCombination = lC
                    .Locs = pts
                    .case_or_combo.StepNr = 1
                End With
                With diagramPts_Moment
                    .case_or_combo.type = ResultsCaseorCombo.ResultsType.LoadCombination
                    .case_or_combo.LoadCombination = lC
                    .Locs = pts
                    .case_or_combo.StepNr = 1
                End With
                For Each loc In pts
                    ' Displacements are cloned before the internal-force query reuses the same
                    ' buffers.
                    myFrame.AnalysisModelFrame.GetDisplacementsForLoadCombination_2DFA(loc, lC.CreateFrame3D_LoadCombination, pts_min, pts_max)
                    diagramPts_deformed.pts_min.Add(pts_min.Clone)
                    diagramPts_deformed.pts_max.Add(pts_max.Clone)
                    ' All three force sets get a clone of the full six-value result.
                    myFrame.AnalysisModelFrame.GetInternalForcesForLoadCombination_2DFA(loc, lC.CreateFrame3D_LoadCombination, pts_min, pts_max)
                    diagramPts_AxialForce.pts_min.Add(pts_min.Clone)
                    diagramPts_AxialForce.pts_max.Add(pts_max.Clone)
                    diagramPts_ShearForce.pts_min.Add(pts_min.Clone)
                    diagramPts_ShearForce.pts_max.Add(pts_max.Clone)
                    diagramPts_Moment.pts_min.Add(pts_min.Clone)
                    diagramPts_Moment.pts_max.Add(pts_max.Clone)
                Next
                ' The four new sets are appended after any sets already in the frame's lists.
                myFrame.diagramPts_Deformed.Add(diagramPts_deformed)
                myFrame.diagramPts_AxialForce.Add(diagramPts_AxialForce)
                myFrame.diagramPts_ShearForce.Add(diagramPts_ShearForce)
                myFrame.diagramPts_Moment.Add(diagramPts_Moment)
            End If
            If elem.Type = ElementType.Cable Then
                Dim myCable = CType(elem, Cable)
                Dim nPoints As Integer = Math.Max(UnitsConverter.ConvertLength(myCable.Length, Me.units.Length, UnitsEnums.Length.m) / 0.15, 3)
                Dim pts As List(Of Double) = myCable.GetPtsToReport(nPoints)
                Dim pts_min(0 To 0), pts_max(0 To 0), thetaP(0 To 0), thetaPb(0 To 0) As Double
                'For Load Combinations
                Dim diagramPts_deformed = New DiagramPointSet, diagramPts_AxialForce = New DiagramPointSet
                With diagramPts_deformed
                    .case_or_combo.type = ResultsCaseorCombo.ResultsType.LoadCombination
                    .case_or_combo.LoadCombination = lC
                    .Locs = pts
                    .case_or_combo.StepNr = 1
                End With
                With diagramPts_AxialForce
                    .case_or_combo.type = ResultsCaseorCombo.ResultsType.LoadCombination
                    .case_or_combo.LoadCombination = lC
                    .Locs = pts
                    .case_or_combo.StepNr = 1
                End With
                For Each loc In pts
                    ' Cable deformation is stored with one value per station, in the same shape as
                    ' in FillDiagramPoints.
                    myCable.AnalysisModelCable.GetElementDeformationForLoadCombination(loc, lC.CreateFrame3D_LoadCombination, pts_min, pts_max, thetaP, thetaPb)
                    diagramPts_deformed.pts_min.Add(pts_min.Clone)
                    diagramPts_deformed.pts_max.Add(pts_max.Clone)
                    Dim minAxialF As Double, maxAxialF As Double
                    myCable.AnalysisModelCable.GetAxialForceForLoadCombination(loc, lC.CreateFrame3D_LoadCombination, minAxialF, maxAxialF)
                    Dim pts_min_2(0 To 0), pts_max_2(0 To 0) As Double
                    pts_min_2(0) = minAxialF
                    pts_max_2(0) = maxAxialF
                    diagramPts_AxialForce.pts_min.Add(pts_min_2.Clone)
                    diagramPts_AxialForce.pts_max.Add(pts_max_2.Clone)
                Next
                ' Both new sets are appended after any sets already in the cable's lists.
                myCable.diagramPts_Deformed.Add(diagramPts_deformed)
                myCable.diagramPts_AxialForce.Add(diagramPts_AxialForce)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Removes from each Frame and Cable every set whose case_or_combo refers to the same
    ''' LoadCombination object as lC. The match is by reference (Is), so an equal combination held
    ''' in a different object is not matched. Mode lists are searched too, and so are the shear and
    ''' moment lists of frames.
    ''' </summary>
    Public Sub ClearDiagramPointsForASpecificLoadCombination(lC As LoadCombination)
        For Each elem As Element In Elements
            If elem.Type = ElementType.Frame Then
                Dim myFrame = CType(elem, Frame)
                myFrame.diagramPts_AxialForce.RemoveAll(Function(w) w.case_or_combo.LoadCombination Is lC)
                myFrame.diagramPts_Deformed.RemoveAll(Function(w) w.case_or_combo.LoadCombination Is lC)
                myFrame.diagramPts_Modes.RemoveAll(Function(w) w.case_or_combo.LoadCombination Is lC)
                myFrame.diagramPts_Moment.RemoveAll(Function(w) w.case_or_combo.LoadCombination Is lC)
                myFrame.diagramPts_ShearForce.RemoveAll(Function(w) w.case_or_combo.LoadCombination Is lC)
            End If
            If elem.Type = ElementType.Cable Then
                Dim myCable = CType(elem, Cable)
                myCable.diagramPts_AxialForce.RemoveAll(Function(w) w.case_or_combo.LoadCombination Is lC)
                myCable.diagramPts_Deformed.RemoveAll(Function(w) w.case_or_combo.LoadCombination Is lC)
                myCable.diagramPts_Modes.RemoveAll(Function(w) w.case_or_combo.LoadCombination Is lC)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Converts view settings, both drawing-parameter objects, dimension lines and labels from
    ''' oldUnits to newUnits, then the analysis data.
    ''' </summary>
    Public Sub ConvertAllData(oldUnits As CommonClasses.Units, newUnits As CommonClasses.Units)
        UserViewOptions.ConvertData(oldUnits, newUnits)
        DrawingParamsModelView.ConvertData(oldUnits, newUnits)
        DrawingParamsResultsView.ConvertData(oldUnits, newUnits)
        For Each dimLine In DimensionLines
            dimLine.ConvertData(oldUnits, newUnits)
        Next
        For Each label In Labels
            label.ConvertData(oldUnits, newUnits)
        Next
        ' The analysis-side data goes through the private helper, which does not touch view
        ' options, drawing parameters, dimension lines or labels.
        ConvertAnalysisModelDataOnly(oldUnits, newUnits)
    End Sub
    ''' <summary>
    ''' Compares this model with v part by part and returns False at the first part that differs,
    ''' after writing the matching occuredChange value to this model's occuredChangeInModel. The
    ''' order of checks therefore decides which change is recorded when several parts differ: units
    ''' first, then analysis cases, dimension lines, elements, frame stations, and so on down to
    ''' AnalysisComplete. When every part matches it returns True and leaves occuredChangeInModel
    ''' unchanged.
    ''' </summary>
    Public Function DeepEquals(v As StructuralModel) As Boolean Implements IDeepEquals(Of StructuralModel).DeepEquals
        Dim other As StructuralModel = v
        If Not (other.units.DeepEquals(units)) Then
            occuredChangeInModel = occuredChange.Units
            Return False
        End If
        ' List comparisons go through Tools.CompareLists, with the item type given explicitly.
        If Not (Tools.CompareLists(Of AnalysisCase)(other.AnalysisCases, AnalysisCases)) Then
            occuredChangeInModel = occuredChange.AnalysisCases
            Return False
        End If
        If Not (Tools.CompareLists(Of DimensionLine)(other.DimensionLines, DimensionLines)) Then
            occuredChangeInModel = occuredChange.DimensionLines
            Return False
        End If
        If Not (Tools.CompareLists(Of Element)(other.Elements, Elements)) Then
            occuredChangeInModel = occuredChange.Elements
            Return False
        End If
        'so all elements are same type and pass this
        For i = 1 To other.Elements.Count
            ' Each element is cast to Frame and paired with the element at the same index in this
            ' model. This depends on the element comparison above having passed. An element that
            ' is not a Frame is skipped here.
            If other.Elements(i - 1).Type = ElementType.Frame AndAlso Not (Tools.CompareLists_ofDouble(CType(other.Elements(i - 1), Frame).Stations_User_consistentUnits, CType(Me.Elements(i - 1), Frame).Stations_User_consistentUnits)) Then
                ' A difference in a frame's user stations is recorded as UserStationsFrames,
                ' separately from a difference in the Elements list itself.
                occuredChangeInModel = occuredChange.UserStationsFrames
                Return False
            End If
        Next
        If Not (Tools.CompareLists(Of Label)(other.Labels, Labels)) Then
            occuredChangeInModel = occuredChange.Labels
            Return False
        End If
        If Not (Tools.CompareLists(Of LoadCombination)(other.LoadCombinations, LoadCombinations)) Then
            occuredChangeInModel = occuredChange.LoadCombinations
            Return False
        End If
        If Not (Tools.CompareLists(Of TimeHistoryFunction)(other.TimeHistoryFunctions, TimeHistoryFunctions)) Then
            occuredChangeInModel = occuredChange.TimeHistoryFunctions
            Return False
        End If
        If Not (Tools.CompareLists(Of ResponseSpectrumFunction)(other.ResponseSpectrumFunctions, ResponseSpectrumFunctions)) Then
            occuredChangeInModel = occuredChange.ResponseSpectrumFunctions
            Return False
        End If
        If Not (Tools.CompareLists(Of Material)(other.Materials, Materials)) Then
            occuredChangeInModel = occuredChange.Materials
            Return False
        End If
        If Not (Tools.CompareLists(Of Node)(other.Nodes, Nodes)) Then
            occuredChangeInModel = occuredChange.Nodes
            Return False
        End If
        ' Parameters, ProjectInfo and the view objects are single objects, so they are compared
        ' through their own DeepEquals rather than through a list comparison.
        If Not (other.Parameters.DeepEquals(Parameters)) Then
            occuredChangeInModel = occuredChange.Parameters
            Return False
        End If
        If Not (other.ProjectInfo.DeepEquals(ProjectInfo)) Then
            occuredChangeInModel = occuredChange.ProjectInfo
            Return False
        End If
        If Not (Tools.CompareLists(Of ElementSection)(other.ElementSections, ElementSections)) Then
            occuredChangeInModel = occuredChange.Sections
            Return False
        End If
        If Not (other.UserViewOptions.DeepEquals(UserViewOptions)) Then
            occuredChangeInModel = occuredChange.UserViewOptions
            Return False
        End If
        If Not (other.DrawingParamsModelView.DeepEquals(DrawingParamsModelView)) Then
            occuredChangeInModel = occuredChange.DrawingParamsModelView
            Return False
        End If
        If Not (other.DrawingParamsResultsView.DeepEquals(DrawingParamsResultsView)) Then
            occuredChangeInModel = occuredChange.DrawingParamsResultsView
            Return False
        End If
        ' Results are compared only through the AnalysisComplete flag.
        If Not (other.AnalysisComplete = AnalysisComplete) Then
            occuredChangeInModel = occuredChange.AnalysisResults
            Return False
        End If
        'if all pass then
        other = Nothing
        Return True
    End Function
    ''' <summary>
    ''' Each call adds another subscription, so units_Changed runs once per call for each units property
    ''' change.
    ''' </summary>
    Public Sub Add_Handler()
        ' The cast to NotifyPropertyChangedClass gives access to its PropertyChanged event, and
        ' units_Changed is attached as the handler.
        AddHandler CType(units, NotifyPropertyChangedClass).PropertyChanged, AddressOf units_Changed
    End Sub
#End Region
#Region "Methods Private"
    ''' <summary>
    ''' Converts each collection of analysis data in turn from oldUnits to newUnits, then
    ''' Parameters. Each item converts itself through its own ConvertData.
    ''' </summary>
    Private Sub ConvertAnalysisModelDataOnly(oldUnits As CommonClasses.Units, newUnits As CommonClasses.Units)
        For Each mat In Materials
            mat.ConvertData(oldUnits, newUnits)
        Next
        For Each elemsec In ElementSections
            elemsec.ConvertData(oldUnits, newUnits)
        Next
        For Each node In Nodes
            node.ConvertData(oldUnits, newUnits)
        Next
        For Each elem In Elements
            elem.ConvertData(oldUnits, newUnits)
        Next
        For Each thFunc In TimeHistoryFunctions
            thFunc.ConvertData(oldUnits, newUnits)
        Next
        For Each rsFunc In ResponseSpectrumFunctions
            rsFunc.ConvertData(oldUnits, newUnits)
        Next
        Parameters.ConvertData(oldUnits, newUnits)
    End Sub
    ''' <summary>
    ''' Assigns the model's current units object to each analysis case, dimension line, element,
    ''' section, label, material and node, and to Parameters, so all of them refer to the same Units
    ''' instance as the model.
    ''' </summary>
    Private Sub units_PossibleUnitsChange()
        For Each ac In AnalysisCases : ac.Units = units : Next
        For Each dimL In DimensionLines : dimL.Units = units : Next
        For Each elem In Elements : elem.Units = units : Next
        For Each elemsec In ElementSections : elemsec.Units = units : Next
        For Each label In Labels : label.Units = units : Next
        For Each mat In Materials : mat.Units = units : Next
        For Each node In Nodes : node.Units = units : Next
        Parameters.Units = units
    End Sub
#End Region

End Class
