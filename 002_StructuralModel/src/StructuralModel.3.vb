' Runs the structural analysis and then prepares what the drawing code needs to show its results.
' Calculate solves the analysis model, checks the results for NaN values and very large
' displacements, and records where frames cross each other before the diagram points are rebuilt.
' The Estimate*Scale functions turn the largest sampled displacement, force or moment into a scale
' factor that makes that peak a given number of pixels long. Each of them takes its peak from a
' per-element maxX_Element helper, and all of them answer 0 unless AnalysisComplete was set by an
' earlier Calculate. ClearDiagramPoints empties the cached diagram lists that Calculate refills.
Imports StructuralModel.ResultsCaseorCombo

Imports GeneralTools
Imports Frame3D

Imports System.Linq

Imports CommonClasses
Imports Geometry
Imports System.Math

Partial Public Class StructuralModel
    Inherits NotifyPropertyChangedClass
    Implements IDeepEquals(Of StructuralModel)

    ''' <summary>
    ''' Solves the model and sets DispsNan, VeryLargeDisps, InvalidModesFound and AnalysisComplete,
    ''' which the scale functions and callers read afterwards.
    ''' </summary>
    Public Sub Calculate()

        ' The three flags are reset first so that flags from an earlier run do not carry over when
        ' this solve is clean.
        DispsNan = False
        VeryLargeDisps = False
        InvalidModesFound = False

        AnalysisInfo = AnalysisModel.Solve() 'holds info on whether an unstable structure or duplicate node number was encountered

        ' The result checks run only when the solver reported no problem, so a failed solve leaves
        ' all three flags False.
        If AnalysisInfo = Frame3D.Model.ResultsInfo.Nothing Then 'there was no problem while solving the linear model

            'check to see if any particularly large displacements occured
            Dim isVeryLargeDisps As Boolean = False
            ' Starts at Double.MinValue, so a model with no analysis cases or nodes keeps this
            ' below the threshold and VeryLargeDisps stays False.
            Dim maxDisp As Double = Double.MinValue
            For Each ac As AnalysisCase In AnalysisCases
                For Each supNd As Frame3D.SuperNode In AnalysisModel.InputNodes
                    Dim disps As Double()
                    Dim rots As Double()
                    ' Reads step 1 of each analysis case only. Both the translation and the
                    ' rotation outputs feed one shared maximum.
                    supNd.GetNodalDisplacementsForLoadCase(ac.Name, disps, rots, 1)

                    maxDisp = Math.Max(maxDisp, Math.Abs(disps(0)))
                    maxDisp = Math.Max(maxDisp, Math.Abs(disps(1)))
                    maxDisp = Math.Max(maxDisp, Math.Abs(disps(2)))
                    maxDisp = Math.Max(maxDisp, Math.Abs(rots(0)))
                    maxDisp = Math.Max(maxDisp, Math.Abs(rots(1)))
                    maxDisp = Math.Max(maxDisp, Math.Abs(rots(2)))
                    maxDisp = Math.Max(maxDisp, Math.Abs(disps(3)))
                    maxDisp = Math.Max(maxDisp, Math.Abs(disps(4)))
                    maxDisp = Math.Max(maxDisp, Math.Abs(disps(5)))


                    ' A NaN in any of the first three components of either array marks the
                    ' solution as unusable, and that later blocks AnalysisComplete.
                    If Double.IsNaN(disps(0)) Or
                       Double.IsNaN(disps(1)) Or
                       Double.IsNaN(disps(2)) Or
                       Double.IsNaN(rots(0)) Or
                       Double.IsNaN(rots(1)) Or
                       Double.IsNaN(rots(2)) Then

                        DispsNan = True
                    End If

                    ' Modal results are checked only for mode 1, and only when the solver found at
                    ' least one mode. A NaN here sets InvalidModesFound but does not stop the
                    ' analysis from completing.
                    If AnalysisModel.ModesFound > 0 Then
                        supNd.GetModalDisplacements(disps, rots, 1)
                        If Double.IsNaN(disps(0)) Or
                           Double.IsNaN(disps(1)) Or
                           Double.IsNaN(disps(2)) Or
                           Double.IsNaN(rots(0)) Or
                           Double.IsNaN(rots(1)) Or
                           Double.IsNaN(rots(2)) Then

                            InvalidModesFound = True
                        End If
                    End If
                Next
            Next
            ' The threshold compares one absolute value, whether translation or rotation, in
            ' solver units. For example, a largest component of 12.3 sets VeryLargeDisps, while
            ' 9.9 does not. This flag does not affect AnalysisComplete.
            If maxDisp > 10.0 Then
                VeryLargeDisps = True
            End If
        End If

        ' Post-processing needs both a clean solve and no NaN displacements. Any other outcome
        ' leaves AnalysisComplete False, and every Estimate*Scale function then returns 0.
        If AnalysisInfo = Frame3D.Model.ResultsInfo.Nothing And Not DispsNan Then

            'for each element with ConsiderConnectionWithNodesAlongElementLength = true
            'add the intersections with nodes
            'then, get the internal forces for every element
            For Each el As Frame In Elements.FindAll(Function(x As Element) If(x.Type = ElementType.Frame, True, False))

                ' A new list is built for every frame, so a frame that does not consider
                ' connections along its length receives an empty list and no old intersections.
                Dim intersections = New List(Of Double)
                If el.ConsiderConnectionWithNodesAlongElementLength Then
                    ' The candidate list holds every frame, including el itself, and tests it
                    ' against el in plan (x, y) coordinates.
                    For Each xel As Frame In Elements.FindAll(Function(x As Element) If(x.Type = ElementType.Frame, True, False))
                        Dim inT1, inT2 As Double
                        inT1 = 0
                        inT2 = 0
                        ' get_line_intersection returns the crossing point through inT1 and inT2,
                        ' which are reset to 0 before each call.
                        If Geometry.Tools.get_line_intersection(el.startingNode.x, el.startingNode.y, el.endingNode.x, el.endingNode.y, xel.startingNode.x, xel.startingNode.y, xel.endingNode.x, xel.endingNode.y, inT1, inT2) Then

                            ' The crossing is stored as a distance from el's starting node,
                            ' converted from the model's length unit to metres. For example, in a
                            ' model drawn in mm, a crossing 2500 from the start is stored as 2.5.
                            Dim dist = Geometry.Tools.DistanceBetweenPoints(el.startingNode.getPoint, New Geometry.Point(inT1, inT2))

                            dist = UnitsConverter.ConvertLength(dist, units.Length, UnitsEnums.Length.m)
                            intersections.Add(dist)
                        End If
                    Next
                End If
                el.intersections = intersections
                ' The intersection distances are handed to getStations so the frame's result
                ' stations include those points.
                el.getStations(intersections)
            Next

            ' The old diagram points are cleared before FillDiagramPoints runs, so points from the
            ' previous solve cannot mix with the new ones.
            ClearDiagramPoints()
            FillDiagramPoints()

            AnalysisComplete = True
        Else
            AnalysisComplete = False
        End If

    End Sub

    ''' <summary>
    ''' Returns pixels per unit of displacement: maxD_pxls divided by the largest displacement found
    ''' at nodes and along elements. For example, with maxD_pxls = 50 and a peak of 0.02 the result
    ''' is 2500.
    ''' </summary>
    Public Function EstimateDeformedShapeScale(results As ResultsCaseorCombo, ByVal maxD_pxls As Integer) As Double

        ' In a function returning Double, Return Nothing yields 0, the same value returned when
        ' every sampled displacement is zero.
        If results.AnalysisCase Is Nothing And results.LoadCombination Is Nothing Then Return Nothing

        If Not Me.AnalysisComplete Then Return Nothing

        ' Solver results come in consistent metric units. They are converted to the user's units
        ' before comparison, so the scale is expressed per displayed unit.
        Dim modelUnits As New CommonClasses.Units
        modelUnits.CreateConsistentMetricUnits()

        Dim scaleDisp = 1.0
        scaleDisp = UnitsConverter.ConvertLength(1, modelUnits.Length, units.Length)

        Dim maxD = 0.0
        For Each nd As Node In Nodes

            Dim disps(), rots() As Double
            ' An analysis case is read at results.StepNr. A load combination is rebuilt as a
            ' Frame3D combination on every node.
            If results.type = ResultsType.AnalysisCase Then
                nd.AnalysisModelNode.GetNodalDisplacementsForLoadCase(results.AnalysisCase.Name, disps, rots, results.StepNr)
            Else
                nd.AnalysisModelNode.GetNodalDisplacementsForLoadCombination(results.LoadCombination.CreateFrame3D_LoadCombination(), disps, rots)
            End If

            disps(0) = UnitsConverter.ConvertLength(disps(0), modelUnits.Length_Displacements, units.Length_Displacements)
            disps(1) = UnitsConverter.ConvertLength(disps(1), modelUnits.Length_Displacements, units.Length_Displacements)
            disps(5) = UnitsConverter.ConvertAngle(disps(5), modelUnits.Angle, units.Angle)

            rots(0) = UnitsConverter.ConvertLength(rots(0), modelUnits.Length_Displacements, units.Length_Displacements)
            rots(1) = UnitsConverter.ConvertLength(rots(1), modelUnits.Length_Displacements, units.Length_Displacements)
            rots(5) = UnitsConverter.ConvertAngle(rots(5), modelUnits.Angle, units.Angle)


            ' d1 is the planar magnitude of the first output array and d2 that of the second.
            ' Which one counts depends on minmaxType.
            Dim d1 = Math.Sqrt(disps(0) ^ 2 + disps(1) ^ 2)
            Dim d2 = Math.Sqrt(rots(0) ^ 2 + rots(1) ^ 2)

            ' showMin counts only d1, showMax counts only d2, and showMinAndMax counts both. Any
            ' other minmaxType value leaves maxD at 0 for nodes.
            If results.minmaxType = MinMax_Type.showMin Or results.minmaxType = MinMax_Type.showMinAndMax Then maxD = Math.Max(maxD, d1)
            If results.minmaxType = MinMax_Type.showMax Or results.minmaxType = MinMax_Type.showMinAndMax Then maxD = Math.Max(maxD, d2)

        Next

        ' The node peaks are combined with peaks sampled inside each element, so bending between
        ' nodes can set the scale.
        For Each el As Element In Elements

            maxD = Math.Max(maxD, maxD_Element(el, results))

        Next

        ' A zero peak returns 0 instead of dividing by zero.
        If maxD = 0 Then Return 0

        Return maxD_pxls / maxD

    End Function

    ''' <summary>
    ''' Samples one element at evenly spaced stations and returns the largest displacement magnitude
    ''' there, converted to the user's displacement unit. Every element that is not a Frame is cast
    ''' to Cable.
    ''' </summary>
    Public Function maxD_Element(ByVal el As Element, ByVal results As ResultsCaseorCombo) As Double
        Dim modelUnits As New CommonClasses.Units
        modelUnits.CreateConsistentMetricUnits()

        Dim scaleDisp = 1.0
        scaleDisp = UnitsConverter.ConvertLength(1, modelUnits.Length, units.Length)

        Dim maxD = 0.0

        If el.Type = ElementType.Frame Then

            Dim elF = DirectCast(el, Frame)
            ' Stations are about 0.5 length units apart, with at least 3. The Double is rounded on
            ' conversion to Integer. For example, a 10 m frame gives 20 intervals, and a 1 m frame
            ' is raised from 2 to 3.
            Dim noOfPts As Integer = Math.Max(elF.Length / scaleDisp / 0.5, 3)

            ' The loop bound is inclusive, so there are noOfPts + 1 samples and both element ends
            ' are included.
            For i As Integer = 0 To noOfPts

                ' t_Local runs from 0 to the full length measured in model units. For example,
                ' with 20 intervals on a 10 m frame, i = 5 gives t_Local = 2.5.
                Dim t_Local = i / noOfPts * elF.Length / scaleDisp
                Dim disps(), rots() As Double

                If results.type = ResultsType.AnalysisCase Then
                    elF.AnalysisModelFrame.GetDisplacementsForLoadCase_2DFA(t_Local, results.AnalysisCase.Name, disps, rots, results.StepNr)
                Else
                    elF.AnalysisModelFrame.GetDisplacementsForLoadCombination_2DFA(t_Local, results.LoadCombination.CreateFrame3D_LoadCombination(), disps, rots)
                End If

                ' Only components 0 and 2 are converted, because those are the only ones used for
                ' the frame's in-plane magnitudes below.
                disps(0) = UnitsConverter.ConvertLength(disps(0), modelUnits.Length_Displacements, units.Length_Displacements)
                disps(2) = UnitsConverter.ConvertLength(disps(2), modelUnits.Length_Displacements, units.Length_Displacements)
                rots(0) = UnitsConverter.ConvertLength(rots(0), modelUnits.Length_Displacements, units.Length_Displacements)
                rots(2) = UnitsConverter.ConvertLength(rots(2), modelUnits.Length_Displacements, units.Length_Displacements)

                Dim d1 = Math.Sqrt(disps(0) ^ 2 + disps(2) ^ 2)
                Dim d2 = Math.Sqrt(rots(0) ^ 2 + rots(2) ^ 2)

                ' The same minmaxType selection as at the nodes applies: d1 for showMin, d2 for
                ' showMax, and both for showMinAndMax.
                If results.minmaxType = MinMax_Type.showMin Or results.minmaxType = MinMax_Type.showMinAndMax Then maxD = Math.Max(maxD, d1)
                If results.minmaxType = MinMax_Type.showMax Or results.minmaxType = MinMax_Type.showMinAndMax Then maxD = Math.Max(maxD, d2)

            Next

        Else

            ' Cables use the same station spacing as frames but report local-axis results. Only
            ' the local arrays are read, using components 0 and 1.
            Dim elC = DirectCast(el, Cable)
            Dim noOfPts As Integer = Math.Max(elC.Length / scaleDisp / 0.5, 3)

            For i As Integer = 0 To noOfPts

                Dim t_Local = i / noOfPts * elC.Length / scaleDisp
                Dim disps(), rots(), dispsLocal(), rotsLocal() As Double

                If results.type = ResultsType.AnalysisCase Then
                    ' The fixed 1.0 passed here is an argument to the cable's deformation query.
                    ' The global disps and rots outputs are not used afterwards.
                    elC.AnalysisModelCable.GetElementDeformationForLoadCase(t_Local, results.AnalysisCase.Name, 1.0, disps, rots, results.StepNr, dispsLocal, rotsLocal)
                Else
                    elC.AnalysisModelCable.GetElementDeformationForLoadCombination(t_Local, results.LoadCombination.CreateFrame3D_LoadCombination(), disps, rots, dispsLocal, rotsLocal)
                End If

                dispsLocal(0) = UnitsConverter.ConvertLength(dispsLocal(0), modelUnits.Length_Displacements, units.Length_Displacements)
                dispsLocal(1) = UnitsConverter.ConvertLength(dispsLocal(1), modelUnits.Length_Displacements, units.Length_Displacements)
                rotsLocal(0) = UnitsConverter.ConvertLength(rotsLocal(0), modelUnits.Length_Displacements, units.Length_Displacements)
                rotsLocal(1) = UnitsConverter.ConvertLength(rotsLocal(1), modelUnits.Length_Displacements, units.Length_Displacements)

                Dim d1 = Math.Sqrt(dispsLocal(0) ^ 2 + dispsLocal(1) ^ 2)
                Dim d2 = Math.Sqrt(rotsLocal(0) ^ 2 + rotsLocal(1) ^ 2)

                If results.minmaxType = MinMax_Type.showMin Or results.minmaxType = MinMax_Type.showMinAndMax Then maxD = Math.Max(maxD, d1)
                If results.minmaxType = MinMax_Type.showMax Or results.minmaxType = MinMax_Type.showMinAndMax Then maxD = Math.Max(maxD, d2)

            Next

        End If

        Return maxD
    End Function

    ''' <summary>
    ''' Returns maxD_pxls divided by the largest axial value sampled over all elements, or 0 when
    ''' that value is zero or the analysis is incomplete.
    ''' </summary>
    Public Function EstimateAxialForceDiagramScale(ByVal results As ResultsCaseorCombo, ByVal maxD_pxls As Integer) As Double

        If results.AnalysisCase Is Nothing And results.LoadCombination Is Nothing Then Return Nothing

        If Not Me.AnalysisComplete Then Return Nothing

        Dim modelUnits As New CommonClasses.Units
        modelUnits.CreateConsistentMetricUnits()

        Dim scaleDisp = 1.0
        scaleDisp = UnitsConverter.ConvertLength(1, modelUnits.Length, units.Length)

        Dim maxD = 0.0

        For Each el As Element In Elements

            maxD = Math.Max(maxD, maxN_Element(el, results))

        Next

        If maxD = 0 Then Return 0

        Return maxD_pxls / maxD

    End Function

    ''' <summary>
    ''' Samples component 0 of each frame's internal force outputs, or both scalar outputs of a
    ''' cable, at stations spaced as in maxD_Element. It returns the largest absolute value in the
    ''' user's force unit.
    ''' </summary>
    Public Function maxN_Element(ByVal el As Element, ByVal results As ResultsCaseorCombo) As Double

        Dim modelUnits As New CommonClasses.Units
        modelUnits.CreateConsistentMetricUnits()

        Dim scaleDisp = 1.0
        scaleDisp = UnitsConverter.ConvertLength(1, modelUnits.Length, units.Length)

        Dim maxD = 0.0

        If el.Type = ElementType.Frame Then

            Dim elF = DirectCast(el, Frame)
            Dim noOfPts As Integer = Math.Max(elF.Length / scaleDisp / 0.5, 3)

            For i As Integer = 0 To noOfPts

                Dim t_Local = i / noOfPts * elF.Length / scaleDisp
                Dim forces(), moments() As Double

                ' For load cases the result is read at results.StepNr. Combinations are rebuilt
                ' through CreateFrame3D_LoadCombination at every station.
                If results.type = ResultsType.AnalysisCase Then
                    elF.AnalysisModelFrame.GetInternalForcesForLoadCase_2DFA(t_Local, results.AnalysisCase.Name, forces, moments, results.StepNr)
                Else
                    elF.AnalysisModelFrame.GetInternalForcesForLoadCombination_2DFA(t_Local, results.LoadCombination.CreateFrame3D_LoadCombination(), forces, moments)
                End If

                forces(0) = UnitsConverter.ConvertForce(forces(0), modelUnits.Force, units.Force)
                moments(0) = UnitsConverter.ConvertForce(moments(0), modelUnits.Force, units.Force)

                Dim f1 = Math.Abs(forces(0))
                Dim f2 = Math.Abs(moments(0))

                ' f1 counts for showMin and f2 for showMax, and both count for showMinAndMax.
                ' Absolute values are used, so tension and compression peaks are treated alike.
                If results.minmaxType = MinMax_Type.showMin Or results.minmaxType = MinMax_Type.showMinAndMax Then maxD = Math.Max(maxD, f1)
                If results.minmaxType = MinMax_Type.showMax Or results.minmaxType = MinMax_Type.showMinAndMax Then maxD = Math.Max(maxD, f2)

            Next
        Else
            ' Cables return two scalars for the axial force instead of arrays, and each is
            ' converted and compared separately.
            Dim elC = DirectCast(el, Cable)
            Dim noOfPts As Integer = Math.Max(elC.Length / scaleDisp / 0.5, 3)

            For i As Integer = 0 To noOfPts

                Dim t_Local = i / noOfPts * elC.Length / scaleDisp
                Dim forces, forceMag As Double

                If results.type = ResultsType.AnalysisCase Then
                    elC.AnalysisModelCable.GetAxialForceForLoadCase(t_Local, results.AnalysisCase.Name, forces, forceMag, results.StepNr)
                Else
                    elC.AnalysisModelCable.GetAxialForceForLoadCombination(t_Local, results.LoadCombination.CreateFrame3D_LoadCombination(), forces, forceMag)
                End If

                forces = UnitsConverter.ConvertForce(forces, modelUnits.Force, units.Force)
                forceMag = UnitsConverter.ConvertForce(forceMag, modelUnits.Force, units.Force)

                Dim f1 = Math.Abs(forces)
                Dim f2 = Math.Abs(forceMag)

                If results.minmaxType = MinMax_Type.showMin Or results.minmaxType = MinMax_Type.showMinAndMax Then maxD = Math.Max(maxD, f1)
                If results.minmaxType = MinMax_Type.showMax Or results.minmaxType = MinMax_Type.showMinAndMax Then maxD = Math.Max(maxD, f2)

            Next
        End If
        Return maxD
    End Function

    ''' <summary>
    ''' Returns maxD_pxls divided by the largest value from maxV_Element over all elements, or 0
    ''' when nothing is found.
    ''' </summary>
    Public Function EstimateShearForceDiagramScale(ByVal results As ResultsCaseorCombo, ByVal maxD_pxls As Integer) As Double

        If results.AnalysisCase Is Nothing And results.LoadCombination Is Nothing Then Return Nothing

        If Not Me.AnalysisComplete Then Return Nothing

        Dim modelUnits As New CommonClasses.Units
        modelUnits.CreateConsistentMetricUnits()

        Dim scaleDisp = 1.0
        scaleDisp = UnitsConverter.ConvertLength(1, modelUnits.Length, units.Length)

        Dim maxD = 0.0

        For Each el As Element In Elements

            maxD = Math.Max(maxD, maxV_Element(el, results))

        Next

        If maxD = 0 Then Return 0

        Return maxD_pxls / maxD

    End Function

    ''' <summary>
    ''' Samples component 2 of the frame force outputs along each frame. Elements that are not
    ''' frames add nothing, so a model made only of cables gives 0.
    ''' </summary>
    Public Function maxV_Element(ByVal el As Element, ByVal results As ResultsCaseorCombo) As Double
        Dim modelUnits As New CommonClasses.Units
        modelUnits.CreateConsistentMetricUnits()

        Dim scaleDisp = 1.0
        scaleDisp = UnitsConverter.ConvertLength(1, modelUnits.Length, units.Length)

        Dim maxD = 0.0

        If el.Type = ElementType.Frame Then

            Dim elF = DirectCast(el, Frame)
            Dim noOfPts As Integer = Math.Max(elF.Length / scaleDisp / 0.5, 3)

            For i As Integer = 0 To noOfPts

                Dim t_Local = i / noOfPts * elF.Length / scaleDisp
                Dim forces(), moments() As Double

                If results.type = ResultsType.AnalysisCase Then
                    elF.AnalysisModelFrame.GetInternalForcesForLoadCase_2DFA(t_Local, results.AnalysisCase.Name, forces, moments, results.StepNr)
                Else
                    elF.AnalysisModelFrame.GetInternalForcesForLoadCombination_2DFA(t_Local, results.LoadCombination.CreateFrame3D_LoadCombination(), forces, moments)
                End If

                ' Both arrays are converted with the force unit, and their absolute values are
                ' then selected by minmaxType as in the other helpers.
                forces(2) = UnitsConverter.ConvertForce(forces(2), modelUnits.Force, units.Force)
                moments(2) = UnitsConverter.ConvertForce(moments(2), modelUnits.Force, units.Force)

                Dim f1 = Math.Abs(forces(2))
                Dim f2 = Math.Abs(moments(2))

                If results.minmaxType = MinMax_Type.showMin Or results.minmaxType = MinMax_Type.showMinAndMax Then maxD = Math.Max(maxD, f1)
                If results.minmaxType = MinMax_Type.showMax Or results.minmaxType = MinMax_Type.showMinAndMax Then maxD = Math.Max(maxD, f2)

            Next

        End If
        Return maxD
    End Function

    ''' <summary>
    ''' Returns maxD_pxls divided by the largest value from maxM_Element over all elements, or 0
    ''' when nothing is found.
    ''' </summary>
    Public Function EstimateMomentDiagramScale(ByVal results As ResultsCaseorCombo, ByVal maxD_pxls As Integer) As Double

        If results.AnalysisCase Is Nothing And results.LoadCombination Is Nothing Then Return Nothing

        If Not Me.AnalysisComplete Then Return Nothing

        Dim modelUnits As New CommonClasses.Units
        modelUnits.CreateConsistentMetricUnits()

        Dim scaleDisp = 1.0
        scaleDisp = UnitsConverter.ConvertLength(1, modelUnits.Length, units.Length)

        Dim maxD = 0.0

        For Each el As Element In Elements

            maxD = Math.Max(maxD, maxM_Element(el, results))

        Next

        If maxD = 0 Then Return 0

        Return maxD_pxls / maxD

    End Function

    ''' <summary>
    ''' Samples component 4 of the frame force outputs, converted with the moment unit pair. Cables
    ''' and other non-frame elements return 0.
    ''' </summary>
    Public Function maxM_Element(ByVal el As Element, ByVal results As ResultsCaseorCombo) As Double

        Dim modelUnits As New CommonClasses.Units
        modelUnits.CreateConsistentMetricUnits()

        Dim scaleDisp = 1.0
        scaleDisp = UnitsConverter.ConvertLength(1, modelUnits.Length, units.Length)

        Dim maxD = 0.0

        If el.Type = ElementType.Frame Then

            Dim elF = DirectCast(el, Frame)
            Dim noOfPts As Integer = Math.Max(elF.Length / scaleDisp / 0.5, 3)

            For i As Integer = 0 To noOfPts

                Dim t_Local = i / noOfPts * elF.Length / scaleDisp
                Dim forces(), moments() As Double

                If results.type = ResultsType.AnalysisCase Then
                    elF.AnalysisModelFrame.GetInternalForcesForLoadCase_2DFA(t_Local, results.AnalysisCase.Name, forces, moments, results.StepNr)
                Else
                    elF.AnalysisModelFrame.GetInternalForcesForLoadCombination_2DFA(t_Local, results.LoadCombination.CreateFrame3D_LoadCombination(), forces, moments)
                End If

                ' ConvertMoment takes force and length units for both the source and the target,
                ' so a change in either unit changes the result.
                forces(4) = UnitsConverter.ConvertMoment(forces(4), modelUnits.Moment_Force, modelUnits.Moment_Length, units.Moment_Force, units.Moment_Length)
                moments(4) = UnitsConverter.ConvertMoment(moments(4), modelUnits.Moment_Force, modelUnits.Moment_Length, units.Moment_Force, units.Moment_Length)

                Dim f1 = Math.Abs(forces(4))
                Dim f2 = Math.Abs(moments(4))

                If results.minmaxType = MinMax_Type.showMin Or results.minmaxType = MinMax_Type.showMinAndMax Then maxD = Math.Max(maxD, f1)
                If results.minmaxType = MinMax_Type.showMax Or results.minmaxType = MinMax_Type.showMinAndMax Then maxD = Math.Max(maxD, f2)

            Next

        End If
        Return maxD
    End Function

    ''' <summary>
    ''' Returns maxD_pxls divided by the largest modal displacement for the given mode number. It
    ''' uses no unit conversion and ignores minmaxType.
    ''' </summary>
    Public Function EstimateModesScale(ByVal mode As Integer, ByVal maxD_pxls As Integer) As Double

        If Not Me.AnalysisComplete Then Return Nothing
        ' This returns 0 when the solver found no modes, so it never queries modal results that do
        ' not exist.
        If AnalysisModel.ModesFound = 0 Then Return Nothing

        Dim modelUnits As New CommonClasses.Units
        modelUnits.CreateConsistentMetricUnits()

        Dim scaleDisp = 1.0
        scaleDisp = UnitsConverter.ConvertLength(1, modelUnits.Length, units.Length)

        Dim maxD = 0.0
        For Each nd As Node In Nodes

            Dim disps(), rots() As Double
            ' Node peaks use the planar magnitude of components 0 and 1 of the first output array.
            nd.AnalysisModelNode.GetModalDisplacements(disps, rots, mode)

            Dim d1 = Math.Sqrt(disps(0) ^ 2 + disps(1) ^ 2)
            maxD = Math.Max(maxD, d1)
        Next

        For Each el As Element In Elements

            ' Frames are sampled along their length with the same station count rule as the other
            ' helpers. Every other element type goes through the cable branch.
            If el.Type = ElementType.Frame Then


                Dim elF = DirectCast(el, Frame)
                ' Length is divided by scaleDisp here, so stations are about 0.5 m apart and t is
                ' passed in metres.
                Dim noOfPts As Integer = Math.Max(elF.Length / scaleDisp / 0.5, 3)

                For i As Integer = 0 To noOfPts

                    Dim t = i / noOfPts * elF.Length / scaleDisp
                    Dim disps(), rots() As Double

                    elF.AnalysisModelFrame.GetModalDisplacements(t, disps, rots, mode)

                    ' Frame modal displacements use components 0 and 2, matching the in-plane pair
                    ' used in maxD_Element.
                    Dim d = Math.Sqrt(disps(0) ^ 2 + disps(2) ^ 2)

                    maxD = Math.Max(maxD, d)

                Next

            Else

                Dim elC = DirectCast(el, Cable)
                Dim noOfPts As Integer = Math.Max(elC.Length / scaleDisp / 0.5, 3)

                For i As Integer = 0 To noOfPts

                    Dim t = i / noOfPts * elC.Length / scaleDisp
                    Dim disps(), rots(), modalDisps() As Double

                    ' For cables only the fourth output array is used, through its components 0
                    ' and 1.
                    elC.AnalysisModelCable.GetModalDisplacements(t, disps, rots, mode, modalDisps)

                    Dim d = Math.Sqrt(modalDisps(0) ^ 2 + modalDisps(1) ^ 2)

                    maxD = Math.Max(maxD, d)

                Next

            End If

        Next

        ' A zero modal peak returns 0 rather than infinity.
        If maxD = 0 Then Return 0

        Return maxD_pxls / maxD

    End Function

    ''' <summary>
    ''' Empties the cached diagram lists on every element so a later fill starts clean. Calculate
    ''' calls this just before FillDiagramPoints.
    ''' </summary>
    Public Sub ClearDiagramPoints()
        For Each el As Element In Elements
            ' Frames hold five diagram lists: modes, deformed shape, axial force, moment and
            ' shear.
            If el.Type = ElementType.Frame Then

                Dim elF = DirectCast(el, Frame)

                elF.diagramPts_Modes.Clear()

                elF.diagramPts_Deformed.Clear()

                elF.diagramPts_AxialForce.Clear()

                elF.diagramPts_Moment.Clear()

                elF.diagramPts_ShearForce.Clear()

            End If

            ' Cables hold only modes, deformed shape and axial force lists. Elements of any other
            ' type are left untouched.
            If el.Type = ElementType.Cable Then

                Dim elC = DirectCast(el, Cable)

                elC.diagramPts_Modes.Clear()

                elC.diagramPts_Deformed.Clear()

                elC.diagramPts_AxialForce.Clear()


            End If

        Next
    End Sub

End Class
