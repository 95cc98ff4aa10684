' Builds a new Frame3D finite element model from the structural model's materials, sections,
' nodes, members and analysis cases, and stores it in AnalysisModel. Materials and sections are
' converted first because members take their Frame3D counterparts, and nodes are created before
' members because members look up their end nodes in InputNodes. Loads are linked to analysis
' cases only by name: each node or member load becomes a Frame3D load case carrying the analysis
' case name. Every member also gets a generated self-weight case, and the mass source combination
' refers to it by that name. Materials, sections, nodes and members keep a reference to the
' Frame3D object built from them.
Partial Public Class StructuralModel
    Inherits GeneralTools.NotifyPropertyChangedClass
    Implements GeneralTools.IDeepEquals(Of StructuralModel)


    ''' <summary>
    ''' Call again whenever the structural model changes, because AnalysisModel is replaced with a
    ''' fresh Frame3D.Model and no earlier Frame3D objects are reused.
    ''' </summary>
    Public Sub CreateAnalysisModel()
        ' create a list of names
        Dim names As New List(Of String)
        ' Analysis case and load combination names are gathered together because the two generated
        ' names below share one namespace with them.
        For Each lc In AnalysisCases
            names.Add(lc.Name)
        Next
        For Each lc In LoadCombinations
            names.Add(lc.Name)
        Next
        ' Both generated names are chosen against the collected list, so a user case already
        ' called "DEAD" does not merge with the generated self-weight case. The self-weight name
        ' is used for every member's self-weight case and for the mass source combination.
        Dim massSourceLoadName = GeneralTools.Tools.FindNextAvailableName(names, "mass source lc")
        Dim selfWeightLoadName = GeneralTools.Tools.FindNextAvailableName(names, "DEAD")

        ' ==========================================================
        ' creation of Finite Element Model
        ' ==========================================================

        AnalysisModel = New Frame3D.Model

        ' assign consistent units 
        consistentUnits.CreateConsistentMetricUnits()
        ' Converts the model data from the chosen units into consistent metric units. Every value
        ' read from here on is therefore in consistent units. The call is reversed with the
        ' arguments swapped after the model is built; removing either call would feed Frame3D
        ' mixed units or leave the user's data converted.
        ConvertAnalysisModelDataOnly(Me.units, consistentUnits)

        ' Weights are divided by this to get masses. For example, a unit weight gama of 25 with
        ' gravity 9.81 gives a Frame3D density of about 2.548.
        Frame3D.GeneralData.WeightPerMass = Parameters.GravityAcceleration
        ' Self weight is excluded here. Self weight reaches the mass
        ' source only through the generated self weight case added to MassSourceCombination below.
        Frame3D.GeneralData.IncludeAdditionalMassesInMassSource = True
        Frame3D.GeneralData.IncludeLoadsInMassSource = True
        Frame3D.GeneralData.IncludeSelfWeightInMassSource = False
        Frame3D.GeneralData.RigidMultiplier = Parameters.RigidMultiplier

        With AnalysisModel

            ' Each material gets a Frame3D material with density derived from unit weight, as in
            ' the example above. Frame members later receive a clone of it.
            For Each mat In Me.Materials
                Dim fMat As New Frame3D.Material With {.Name = mat.Name,
                                                       .a = mat.aTemp,
                                                       .Density = mat.gama / Parameters.GravityAcceleration,
                                                       .E = mat.E,
                                                       .G = mat.G}
                mat.AnalysisModelMaterial = fMat
            Next

            ' Each section produces both a frame section and a cable section, so one section can
            ' serve either member type. ky and kz are the inverse of the shear coefficient; for
            ' example, a coefficient of 1.2 gives 0.833 in both directions.
            For Each section In Me.ElementSections
                ' frame
                Dim fSec_Frame As New Frame3D.FrameElementSection With {.Name = section.Name,
                                                                        .A = section.A,
                                                                        .h = section.height,
                                                                        .b = section.width,
                                                                        .It = 0.01,
                                                                        .Iy = section.Iy,
                                                                        .Iz = section.Iz,
                                                                        .ky = 1 / section.shearCoefficient,
                                                                        .kz = 1 / section.shearCoefficient}
                section.AnalysisModelSection_Frame = fSec_Frame

                ' Cable
                Dim fSection_Cable As New Frame3D.CableElementSection With {.Name = section.Name,
                                                                            .A = section.A}
                section.AnalysisModelSection_Cable = fSection_Cable.Clone
            Next

            ' ==========================================================
            ' nodes
            ' ==========================================================
            For Each node As Node In Nodes
                ' Every node is placed at z = 0. Translation in Z and rotations about X and Y are
                ' always fixed, so the 3D solver works as a plane frame with only Tx, Ty and Rz
                ' free.
                Dim fNode As New Frame3D.SuperNode(node.ID, node.x, node.y, 0)
                fNode.dof1constraint = node.Supports.supportTx
                fNode.dof2constraint = node.Supports.supportTy
                fNode.dof3constraint = True
                fNode.dof4constraint = True
                fNode.dof5constraint = True
                fNode.dof6constraint = node.Supports.supportRz
                fNode.AdditionalMassTX = node.MassHorizontal
                fNode.AdditionalMassTY = node.MassVertical
                ' Spring stiffnesses are set only on the three free plane DOFs. The fixed DOFs get
                ' zero.
                fNode.Kdof1 = node.Supports.springTx
                fNode.Kdof2 = node.Supports.springTy
                fNode.Kdof3 = 0
                fNode.Kdof4 = 0
                fNode.Kdof5 = 0
                fNode.Kdof6 = node.Supports.springRz
                ' The domain node keeps its Frame3D node so that members below, and any results
                ' code, can reach it.
                node.AnalysisModelNode = fNode

                For Each load In node.Loads
                    ' The Frame3D load case takes the analysis case name. That name is the only
                    ' link between this load and its analysis case, so renaming a case without
                    ' rebuilding the model breaks the match.
                    Dim fLc As New Frame3D.LinearLoadCaseForSuperNode(load.CorrespondingAnalyisCase.Name, Frame3D.LoadCaseType.General)
                    fLc.Px = load.Px
                    fLc.Py = load.Py
                    fLc.Mz = load.Mz
                    fNode.LinearLoadCasesList.Add(fLc)
                Next

                .InputNodes.Add(fNode)
            Next

            ' ==========================================================
            ' members
            ' ==========================================================

            For Each mem As Element In Elements
                ' Only frames and cables are converted. A member of any other type produces no
                ' Frame3D element.
                If mem.Type = ElementType.Frame Then
                    Dim element As Frame = DirectCast(mem, Frame)

                    ' Find returns the first input node matching the element's predicate, or
                    ' Nothing if none matches. Nodes must therefore already be in InputNodes,
                    ' which the node loop above guarantees.
                    Dim anFrom = .InputNodes.Find(AddressOf element.AnalysisNodeFrom)
                    Dim anTo = .InputNodes.Find(AddressOf element.AnalysisNodeTo)
                    Dim rel_i = New Frame3D.MemberReleases
                    ' For each end release, a set flag uses the entered spring stiffness and a
                    ' cleared flag uses zero. The plane directions map to Frame3D axes as Tx to
                    ' local x, Ty to local z, and Rz to rotation about local y.
                    If element.Releases.StartTx = False Then
                        rel_i.ktx = 0
                    Else
                        rel_i.ktx = element.Releases.StartKx
                    End If
                    If element.Releases.StartTy = False Then
                        rel_i.ktz = 0
                    Else
                        rel_i.ktz = element.Releases.StartKy
                    End If
                    If element.Releases.StartRz = False Then
                        rel_i.kry = 0
                    Else
                        rel_i.kry = element.Releases.StartKz
                    End If
                    rel_i.tx = element.Releases.StartTx
                    rel_i.tz = element.Releases.StartTy
                    rel_i.ry = element.Releases.StartRz

                    ' The end-j releases follow the same mapping and zero-stiffness rule as the
                    ' start.
                    Dim rel_j = New Frame3D.MemberReleases
                    If element.Releases.EndTx = False Then
                        rel_j.ktx = 0
                    Else
                        rel_j.ktx = element.Releases.EndKx
                    End If
                    If element.Releases.EndTy = False Then
                        rel_j.ktz = 0
                    Else
                        rel_j.ktz = element.Releases.EndKy
                    End If
                    If element.Releases.EndRz = False Then
                        rel_j.kry = 0
                    Else
                        rel_j.kry = element.Releases.EndKz
                    End If
                    rel_j.tx = element.Releases.EndTx
                    rel_j.tz = element.Releases.EndTy
                    rel_j.ry = element.Releases.EndRz

                    ' get location of the Y-axis
                    Dim LCY As New MathLib.Geometry.XYZ(anFrom.x, anFrom.y, 1)
                    ' The element's section and material references receive clones of the Frame3D
                    ' objects built above. They are found again through ElementSections and
                    ' Materials by the element's matching predicates.
                    element.Section.AnalysisModelSection_Frame = ElementSections.Find(AddressOf element.HasCorrespondingSection).AnalysisModelSection_Frame.Clone()
                    element.Material.AnalysisModelMaterial = Materials.Find(AddressOf element.HasCorrespondingMaterial).AnalysisModelMaterial.Clone()
                    Dim fSectionForOMI = New Frame3D.FrameElementSection
                    With fSectionForOMI
                        ' For minor-axis placement, every pair of axis-dependent properties is
                        ' swapped: width and height, Iy and Iz, ky and kz, and the matching
                        ' stiffness modifiers. For example, b = 0.3 and h = 0.6 become b = 0.6 and
                        ' h = 0.3. Area, torsion and their modifiers stay the same. Otherwise the
                        ' values are copied unchanged.
                        If element.SectionPlacement = Frame.Section_Placement.AboutMinorAxis Then
                            .A = element.Section.AnalysisModelSection_Frame.A
                            .b = element.Section.AnalysisModelSection_Frame.h
                            .h = element.Section.AnalysisModelSection_Frame.b
                            .It = element.Section.AnalysisModelSection_Frame.It
                            .Iy = element.Section.AnalysisModelSection_Frame.Iz
                            .Iz = element.Section.AnalysisModelSection_Frame.Iy
                            .ky = element.Section.AnalysisModelSection_Frame.kz
                            .kz = element.Section.AnalysisModelSection_Frame.ky
                            .StiffnessModifiers.AMod = element.Section.AnalysisModelSection_Frame.StiffnessModifiers.AMod
                            .StiffnessModifiers.ItMod = element.Section.AnalysisModelSection_Frame.StiffnessModifiers.ItMod
                            .StiffnessModifiers.IyMod = element.Section.AnalysisModelSection_Frame.StiffnessModifiers.IzMod
                            .StiffnessModifiers.IzMod = element.Section.AnalysisModelSection_Frame.StiffnessModifiers.IyMod
                            .StiffnessModifiers.VyMod = element.Section.AnalysisModelSection_Frame.StiffnessModifiers.VzMod
                            .StiffnessModifiers.VzMod = element.Section.AnalysisModelSection_Frame.StiffnessModifiers.VyMod
                        Else
                            .A = element.Section.AnalysisModelSection_Frame.A
                            .b = element.Section.AnalysisModelSection_Frame.b
                            .h = element.Section.AnalysisModelSection_Frame.h
                            .It = element.Section.AnalysisModelSection_Frame.It
                            .Iy = element.Section.AnalysisModelSection_Frame.Iy
                            .Iz = element.Section.AnalysisModelSection_Frame.Iz
                            .ky = element.Section.AnalysisModelSection_Frame.ky
                            .kz = element.Section.AnalysisModelSection_Frame.kz
                            .StiffnessModifiers.AMod = element.Section.AnalysisModelSection_Frame.StiffnessModifiers.AMod
                            .StiffnessModifiers.ItMod = element.Section.AnalysisModelSection_Frame.StiffnessModifiers.ItMod
                            .StiffnessModifiers.IyMod = element.Section.AnalysisModelSection_Frame.StiffnessModifiers.IyMod
                            .StiffnessModifiers.IzMod = element.Section.AnalysisModelSection_Frame.StiffnessModifiers.IzMod
                            .StiffnessModifiers.VyMod = element.Section.AnalysisModelSection_Frame.StiffnessModifiers.VyMod
                            .StiffnessModifiers.VzMod = element.Section.AnalysisModelSection_Frame.StiffnessModifiers.VzMod
                        End If
                    End With
                    ' The element is built with the placement-adjusted section, not the shared
                    ' section. The orientation point LCY lies one unit above the start node in
                    ' global Z, which sets the member's local y axis out of the plane.
                    Dim FEM = New Frame3D.FrameSuperElement(element.ID, anFrom, anTo, LCY, element.Material.AnalysisModelMaterial, fSectionForOMI, rel_i, rel_j,
                                                         Parameters.lumpedMassMatrix, Parameters.considerShearEffect)
                    ' The rigid end offsets are passed as lengths along the member axis at each
                    ' end.
                    FEM.RigidOffsetStartDx = element.EndLengthOffsetStart
                    FEM.RigidOffsetEndDx = element.EndLengthOffsetEnd
                    FEM.considerConnectionWithNodesAlongElementLength = element.ConsiderConnectionWithNodesAlongElementLength
                    element.AnalysisModelFrame = FEM

                    ' setup linear statical load cases for element 
                    For Each load_case In element.Loads
                        ' One Frame3D load case is created per element load, named after its
                        ' analysis case so it joins that case's node loads.
                        Dim FloadCase = New Frame3D.LinearLoadCaseForSuperFrameElement(load_case.CorrespondingAnalyisCase.Name,
                                                                                       Frame3D.LoadCaseType.General)
                        ' setup self wight for linear load case
                        If load_case.CorrespondingAnalyisCase.Type = AnalysisCase.AnalysisCaseType.LinearStatic Then
                            Dim [case] = DirectCast(load_case.CorrespondingAnalyisCase, LinearStatic_case)
                            If [case].IncludeSelfWeight Then
                                Dim factor = [case].SelfWeightFactor
                                Dim material = Materials.Find(AddressOf element.HasCorrespondingMaterial)
                                Dim wy = -factor * material.gama * fSectionForOMI.A
                                Dim uLoad = New Frame3D.FrameSuperUniformLoad(0, element.Length, wy, wy, Frame3D.LoadDefinitionFromStartingNode.absolute, Frame3D.LoadCordinateSystem.Global)
                                FloadCase.UniformLoad.UniformLoadsY.Add(uLoad)
                            End If
                        End If

                        Dim distType As Frame3D.LoadDefinitionFromStartingNode
                        Dim cordinateSystem As Frame3D.LoadCordinateSystem

                        ' span loads
                        For Each spanLoad In load_case.SpanLoads
                            ' determine distance type
                            If spanLoad.distanceType = distance_Type.Absolute Then
                                distType = Frame3D.LoadDefinitionFromStartingNode.absolute
                            Else
                                distType = Frame3D.LoadDefinitionFromStartingNode.relative
                            End If
                            ' determine cordinate system type
                            If spanLoad.loadType = Load_Type._Global Then
                                cordinateSystem = Frame3D.LoadCordinateSystem.Global
                            ElseIf spanLoad.loadType = Load_Type._Local Then
                                cordinateSystem = Frame3D.LoadCordinateSystem.Local
                            End If

                            ' point loads in x direction
                            Dim px As New Frame3D.SuperPointLoad(spanLoad.distance, spanLoad.Px, distType, cordinateSystem)
                            FloadCase.PointLoad.PointLoadsX.Add(px)

                            ' point loads in y direction
                            If spanLoad.loadType = Load_Type._Local Then
                                Dim py As New Frame3D.SuperPointLoad(spanLoad.distance, -spanLoad.Py, distType, cordinateSystem)
                                FloadCase.PointLoad.PointLoadsZ.Add(py)
                            Else
                                Dim py = New Frame3D.SuperPointLoad(spanLoad.distance, spanLoad.Py, distType, cordinateSystem)
                                FloadCase.PointLoad.PointLoadsY.Add(py)
                            End If

                            ' moments
                            Dim mz As New Frame3D.SuperPointLoad(spanLoad.distance, spanLoad.Mz, distType, cordinateSystem)
                            ' The plane moment Mz is stored as a moment about local Y, or about
                            ' global Z in the global coordinate system.
                            If spanLoad.loadType = Load_Type._Local Then
                                FloadCase.PointLoad.PointMomentsAboutY.Add(mz)
                            Else
                                FloadCase.PointLoad.PointMomentsAboutZ.Add(mz)
                            End If
                        Next


                        ' temperature
                        FloadCase.UniformLoad.DT_yy = load_case.TemperatureGradient
                        FloadCase.UniformLoad.DTc = load_case.TemperatureDT


                        ' uniform load
                        ' determine cordinate system
                        If load_case.UniformLoad.loadType = Load_Type._Global Then
                            cordinateSystem = Frame3D.LoadCordinateSystem.Global
                        ElseIf load_case.UniformLoad.loadType = Load_Type._Local Then
                            cordinateSystem = Frame3D.LoadCordinateSystem.Local
                        ElseIf load_case.UniformLoad.loadType = Load_Type._GlobalProjected Then
                            cordinateSystem = Frame3D.LoadCordinateSystem.GlobalProjected
                        End If

                        ' create uniform load 
                        Dim uniformLoad1 = New Frame3D.FrameSuperUniformLoad(0, 1, load_case.UniformLoad.load, load_case.UniformLoad.load,
                                                                                      Frame3D.LoadDefinitionFromStartingNode.relative, cordinateSystem)
                        ' Direction X goes to the X list. A local Y load is negated and moved to
                        ' Z, following the same rule as span loads. Global and global-projected Y
                        ' loads go to the Y list as they are.
                        If load_case.UniformLoad.loadDirection = Load_Direction.X Then
                            FloadCase.UniformLoad.UniformLoadsX.Add(uniformLoad1)
                        ElseIf load_case.UniformLoad.loadType = Load_Type._Local Then
                            uniformLoad1.pA *= -1
                            uniformLoad1.pB *= -1
                            FloadCase.UniformLoad.UniformLoadsZ.Add(uniformLoad1)
                        Else
                            FloadCase.UniformLoad.UniformLoadsY.Add(uniformLoad1)
                        End If

                        ' trapezoidal load
                        ' determine load cordinate system
                        If load_case.TrapezoidalLoad.loadType = Load_Type._Global Then
                            cordinateSystem = Frame3D.LoadCordinateSystem.Global
                        ElseIf load_case.TrapezoidalLoad.loadType = Load_Type._Local Then
                            cordinateSystem = Frame3D.LoadCordinateSystem.Local
                        ElseIf load_case.TrapezoidalLoad.loadType = Load_Type._GlobalProjected Then
                            cordinateSystem = Frame3D.LoadCordinateSystem.GlobalProjected
                        End If
                        ' determine load type
                        If load_case.TrapezoidalLoad.distanceType = distance_Type.Absolute Then
                            distType = Frame3D.LoadDefinitionFromStartingNode.absolute
                        Else
                            distType = Frame3D.LoadDefinitionFromStartingNode.relative
                        End If
                        ' The trapezoidal load covers distanceStart to distanceEnd, measured
                        ' absolutely or relative to length, and varies linearly from loadStarting
                        ' to loadEnding. Its direction and sign follow the same rules as the
                        ' uniform load.
                        Dim uniformLoad2 = New Frame3D.FrameSuperUniformLoad(load_case.TrapezoidalLoad.distanceStart, load_case.TrapezoidalLoad.distanceEnd,
                                                                             load_case.TrapezoidalLoad.loadStarting, load_case.TrapezoidalLoad.loadEnding,
                                                                             distType, cordinateSystem)
                        If load_case.TrapezoidalLoad.loadDirection = Load_Direction.X Then
                            FloadCase.UniformLoad.UniformLoadsX.Add(uniformLoad2)
                        ElseIf load_case.TrapezoidalLoad.loadType = Load_Type._Local Then
                            uniformLoad2.pA *= -1
                            uniformLoad2.pB *= -1
                            FloadCase.UniformLoad.UniformLoadsZ.Add(uniformLoad2)
                        Else
                            FloadCase.UniformLoad.UniformLoadsY.Add(uniformLoad2)
                        End If

                        ' The load case is added even when all its values are zero, so every
                        ' analysis case the element belongs to appears on it.
                        FEM.LinearLoadCasesList.Add(FloadCase)
                    Next

                    ' setup self weight load case for the element
                    Dim SW_FLC = New Frame3D.LinearLoadCaseForSuperFrameElement(selfWeightLoadName, Frame3D.LoadCaseType.General)
                    Dim material1 = Materials.Find(AddressOf element.HasCorrespondingMaterial)
                    Dim wy1 = -material1.gama * fSectionForOMI.A
                    Dim uLoad1 = New Frame3D.FrameSuperUniformLoad(0, element.Length, wy1, wy1, Frame3D.LoadDefinitionFromStartingNode.absolute, Frame3D.LoadCordinateSystem.Global)
                    SW_FLC.UniformLoad.UniformLoadsY.Add(uLoad1)
                    FEM.LinearLoadCasesList.Add(SW_FLC)


                    .InputFiniteElements.Add(FEM)
                ElseIf mem.Type = ElementType.Cable Then
                    ' Cables take their material from the element's own reference and the cable
                    ' section from their Section. No placement swap or release applies to them.
                    Dim element = DirectCast(mem, Cable)

                    Dim anFrom = .InputNodes.Find(AddressOf element.AnalysisNodeFrom)
                    Dim anTo = .InputNodes.Find(AddressOf element.AnalysisNodeTo)
                    Dim FCM = New Frame3D.CableSuperElement(element.ID, anFrom, anTo, element.Material.AnalysisModelMaterial, mem.Section.AnalysisModelSection_Cable)
                    ' The pretension and the self-weight used to compute unstressed length are
                    ' copied straight to the Frame3D cable.
                    FCM.PreTensionForce = element.PreTensionForce
                    FCM.SelfWeightLoadForUnstressedLengthCalculation = element.SelfWeightLoadForUnstressedLengthCalculation
                    element.AnalysisModelCable = FCM

                    ' setup linear statical load cases for cable 
                    For Each load_case In element.Loads
                        ' Cable load cases take only a uniform temperature change and uniform
                        ' global X and Y loads from the user. The Z load is always set to the
                        ' fixed value below.
                        Dim FloadCase = New Frame3D.LoadCaseForSuperCableElement(load_case.CorrespondingAnalyisCase.Name, Frame3D.LoadCaseType.General)

                        ' setup uniform load
                        Dim cordinatSystem = Frame3D.LoadCordinateSystem.Global
                        FloadCase.UniformLoad.DTc = load_case.TemperatureDT
                        Dim uLoad = New Frame3D.CableUniformLoad(load_case.UniformLoadGlobalX.load)
                        FloadCase.UniformLoad.UniformLoadsX.Add(uLoad)
                        Dim uLoad2 = New Frame3D.CableUniformLoad(load_case.UniformLoadGlobalY.load)
                        FloadCase.UniformLoad.UniformLoadsY.Add(uLoad2)
                        Dim uLoad3 = New Frame3D.CableUniformLoad(-0.00000000000001)
                        FloadCase.UniformLoad.UniformLoadsZ.Add(uLoad3)

                        FCM.LoadCasesList.Add(FloadCase)
                    Next

                    ' setup self weight load case for the element
                    Dim SW_FLC = New Frame3D.LoadCaseForSuperCableElement(selfWeightLoadName, Frame3D.LoadCaseType.General)
                    ' The cable's self-weight case uses -gama × A along global Y, under the same
                    ' generated name as frames, so the mass source combination covers cables too.
                    Dim uLoad1 = New Frame3D.CableUniformLoad(-element.Material.gama * element.Section.A)
                    SW_FLC.UniformLoad.UniformLoadsY.Add(uLoad1)
                    FCM.LoadCasesList.Add(SW_FLC)


                    .InputFiniteElements.Add(FCM)
                End If

            Next

            ' analysis cases
            ' ==============
            For Each lc In AnalysisCases
                ' Only time history, response spectrum and non-linear static cases create Frame3D
                ' analysis cases in this loop. Other case types reach the analysis only through
                ' the load case names attached to nodes and members.
                If lc.Type = AnalysisCase.AnalysisCaseType.TimeHistory Then
                    ' time history analysis
                    Dim acceleration_case = DirectCast(lc, TimeHistory_case)
                    Dim motionDirection As Frame3D.GroundMotionDirection
                    ' Any direction other than X is treated as Y. Any modal combination other than
                    ' CQC uses SRSS.
                    If acceleration_case.Direction = Direction.X Then
                        motionDirection = Frame3D.GroundMotionDirection.x
                    Else
                        motionDirection = Frame3D.GroundMotionDirection.y
                    End If

                    Dim modeComboType As Frame3D.ModeComboType
                    If acceleration_case.ModalCombination = Modal_Combination_Type.CQC Then
                        modeComboType = Frame3D.ModeComboType.CQC
                    Else
                        modeComboType = Frame3D.ModeComboType.SRSS
                    End If

                    Dim t_case As New Frame3D.TimeHistoryCase(acceleration_case.Name, motionDirection, modeComboType)
                    t_case.steps = acceleration_case.steps
                    t_case.dt = acceleration_case.dt
                    Dim THFunction As New Frame3D.TimeHistoryFunction(acceleration_case.TimeHistoryFunction.Name)
                    ' The arrays are sized Count - 1, so they hold exactly one entry per point. A
                    ' function with no points gives empty arrays. Times and accelerations are
                    ' filled in pairs in point order.
                    ReDim THFunction.TH_t(acceleration_case.TimeHistoryFunction.Points.Count - 1)
                    ReDim THFunction.TH_A(acceleration_case.TimeHistoryFunction.Points.Count - 1)
                    Dim i As Integer = 0
                    For Each timeHist In acceleration_case.TimeHistoryFunction.Points
                        THFunction.TH_t(i) = timeHist.Time
                        THFunction.TH_A(i) = timeHist.Acceleration
                        i += 1
                    Next
                    t_case.THFunction = THFunction
                    .TimeHistoryCases.Add(t_case)
                ElseIf lc.Type = AnalysisCase.AnalysisCaseType.ResponseSpectrum Then
                    ' response spectrum analysis
                    Dim RS_case = DirectCast(lc, ResponseSpectrum_case)
                    Dim motionDirection As Frame3D.GroundMotionDirection
                    ' Direction and modal combination are mapped the same way as for time history
                    ' cases.
                    If RS_case.Direction = Direction.X Then
                        motionDirection = Frame3D.GroundMotionDirection.x
                    Else
                        motionDirection = Frame3D.GroundMotionDirection.y
                    End If

                    Dim modeComboType As Frame3D.ModeComboType
                    If RS_case.ModalCombination = Modal_Combination_Type.CQC Then
                        modeComboType = Frame3D.ModeComboType.CQC
                    Else
                        modeComboType = Frame3D.ModeComboType.SRSS
                    End If

                    Dim RS_fCase = New Frame3D.ResponseSpectrumCase(RS_case.Name, motionDirection, modeComboType)
                    Dim RSFunction As New Frame3D.ResponseSpectrumFunction(RS_case.ResponseSpectrumFunction.Name)
                    ' Periods and accelerations are copied in pairs in point order. For example,
                    ' three points give arrays of length 3, indexed 0 to 2.
                    ReDim RSFunction.RS_T(RS_case.ResponseSpectrumFunction.Points.Count - 1)
                    ReDim RSFunction.RS_A(RS_case.ResponseSpectrumFunction.Points.Count - 1)
                    Dim i As Integer = 0
                    For Each RS_point In RS_case.ResponseSpectrumFunction.Points
                        RSFunction.RS_T(i) = RS_point.Period
                        RSFunction.RS_A(i) = RS_point.Acceleration
                        i += 1
                    Next
                    RS_fCase.RSFunction = RSFunction
                    .ResponseSpectrumCases.Add(RS_fCase)
                ElseIf lc.Type = AnalysisCase.AnalysisCaseType.NonLinearStatic Then
                    ' non-linear staic analysis
                    Dim NL_StaticCase = DirectCast(lc, NonLinearStatic_case)
                    ' Tolerance, load steps and iterations per step come from the global
                    ' parameters, so every non-linear static case shares them.
                    Dim fCase = New Frame3D.GeometricNonLinearCase(NL_StaticCase.Name)
                    fCase.ConvergenceTolerance = Parameters.convergenceTolerance
                    fCase.LoadSteps = Parameters.loadSteps_NL
                    fCase.IterationsPerLoadStep = Parameters.iterationsPerLoadStep_NL

                    Dim updateMetod As Frame3D.GeometricNonLinearCase.UpdateStiffnessMatrixMethod
                    ' The two parameter options map to the matching Frame3D update methods. Any
                    ' other setting means the stiffness matrix is never updated.
                    If Parameters.NL_static_StiffnessMatrixUpdateMethod = ParametersData.NL_static_StiffnessMatrixUpdate_Method.AfterEachIterationInLoadStep Then
                        updateMetod = Frame3D.GeometricNonLinearCase.UpdateStiffnessMatrixMethod.AfterEachIteration
                    ElseIf Parameters.NL_static_StiffnessMatrixUpdateMethod = ParametersData.NL_static_StiffnessMatrixUpdate_Method.AfterEachLoadStep Then
                        updateMetod = Frame3D.GeometricNonLinearCase.UpdateStiffnessMatrixMethod.AfterEachLoadStep
                    Else
                        updateMetod = Frame3D.GeometricNonLinearCase.UpdateStiffnessMatrixMethod.NoUpdate
                    End If
                    fCase.UpdateStiffnessMethod = updateMetod
                    fCase.SaveResultsAtEachLoadStep = True

                    With fCase
                        ' The loads applied in this case become a Frame3D load combination. Its
                        ' items refer to load cases by name.
                        .InputLoadCombo = NL_StaticCase.LoadsApplied.CreateFrame3D_LoadCombination()
                    End With

                    .GeometricNonLinearCases.Add(fCase)
                End If
            Next

            ' mass source load combination
            ' ============================
            If Parameters.MassSource = ParametersData.Mass_Source.SpecifiedLoadsOnly Then
                .MassSourceCombination = Parameters.MassSourceLoadCombination.CreateFrame3D_LoadCombination()
                .MassSourceCombination.name = massSourceLoadName
            ElseIf Parameters.MassSource = ParametersData.Mass_Source.SelfWeightPlusSpecifiedLoads Then
                .MassSourceCombination = Parameters.MassSourceLoadCombination.CreateFrame3D_LoadCombination()
                .MassSourceCombination.name = massSourceLoadName
                .MassSourceCombination.Items.Add(New Frame3D.LoadCaseWithFactor(selfWeightLoadName, 1))
            ElseIf Parameters.MassSource = ParametersData.Mass_Source.SelfWeightOnly Then
                .MassSourceCombination = New Frame3D.LoadCombination(massSourceLoadName, Frame3D.ComboType.Add)
                .MassSourceCombination.Items.Add(New Frame3D.LoadCaseWithFactor(selfWeightLoadName, 1))
            End If

            ' Sets how many modes the modal analysis should find; response spectrum and time
            ' history cases combine these modes.
            .NrOfModesToFind = Parameters.NumberOfModesToFind
        End With

        ' convert analysis model to original chosen units
        ConvertAnalysisModelDataOnly(consistentUnits, units)
    End Sub

End Class
