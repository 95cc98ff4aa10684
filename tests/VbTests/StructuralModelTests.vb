Imports StructuralModel
Imports CommonClasses

Public Class StructuralModelTests

    ' Models are made the way the program makes them: AddDefaultData, nodes and frames numbered in
    ' turn with the model's units and the current load case, then SyncFramesCablesAndNodesWithLoads.
    Friend Shared Function AddNode(m As StructuralModel.StructuralModel, x As Double, y As Double) As Node
        Dim n As New Node With {.x = x, .y = y, .Units = m.units, .ID = m.Nodes.Count + 1, .CurrentLoadCase = m.AnalysisCases(0)}
        m.Nodes.Add(n)
        Return n
    End Function

    Friend Shared Function AddFrame(m As StructuralModel.StructuralModel, a As Node, b As Node) As Frame
        Dim f As New Frame With {.startingNode = a, .endingNode = b, .Units = m.units, .ID = m.Elements.Count + 1,
                                 .Material = m.Materials(0), .Section = m.ElementSections(0), .CurrentLoadCase = m.AnalysisCases(0)}
        m.Elements.Add(f)
        m.SyncFramesCablesAndNodesWithLoads()
        Return f
    End Function

    ' A 6 m simply supported beam with 10 kN/m downwards in "Load case 1".
    Friend Shared Function Beam() As StructuralModel.StructuralModel
        Dim m As New StructuralModel.StructuralModel
        m.AddDefaultData()
        Dim f = AddFrame(m, AddNode(m, 0, 0), AddNode(m, 6, 0))
        f.startingNode.Supports.supportTx = True
        f.startingNode.Supports.supportTy = True
        f.endingNode.Supports.supportTy = True
        f.Loads(0).UniformLoad.loadType = Load_Type._Global
        f.Loads(0).UniformLoad.load = -10
        Return m
    End Function

    ' As the program's Calculate: one step per static case, then build and solve.
    Friend Shared Sub Analyse(m As StructuralModel.StructuralModel)
        For Each c In m.AnalysisCases : c.maxStep = 1 : Next
        m.CreateAnalysisModel()
        m.Calculate()
    End Sub

    Friend Shared Function CaseResults(m As StructuralModel.StructuralModel, caseNr As Integer) As ResultsCaseorCombo
        Return New ResultsCaseorCombo With {.type = ResultsCaseorCombo.ResultsType.AnalysisCase, .AnalysisCase = m.AnalysisCases(caseNr), .StepNr = 1}
    End Function

    <Fact>
    Public Sub Calculate_SimplySupportedBeam_GivesTheHandResults()
        Dim m = Beam()
        Analyse(m)
        Assert.True(m.AnalysisComplete)
        Dim f = DirectCast(m.Elements(0), Frame)
        ' moment qL²/8 = 45 kNm at mid span, shear ±qL/2 = 30 kN at the ends
        Dim moments = f.diagramPts_Moment(0)
        Dim mid = moments.Locs.FindIndex(Function(x) Math.Abs(x - 3) < 0.000001)
        Assert.Equal(45, moments.pts_max(mid)(4), 6)
        Assert.Equal(45, moments.pts_max.Max(Function(p) p(4)), 6)
        Assert.Equal(30, f.diagramPts_ShearForce(0).pts_max(0)(2), 6)
        Assert.Equal(-30, f.diagramPts_ShearForce(0).pts_max.Last()(2), 6)
        ' deflection 5qL⁴/(384EI) with the default steel (210 GPa) and H section (3712.6 cm4): 21.644 mm
        Assert.Equal(-0.021644, f.diagramPts_Deformed(0).pts_max(mid)(2), 6)
        Dim rMin(), rMax() As Double
        For Each n In m.Nodes
            n.AnalysisModelNode.GetReactionsForLoadCase("Load case 1", rMin, rMax, 1)
            Assert.Equal(30, rMax(1), 6)
        Next
        ' the scales fit the largest value to the pixels asked for
        Assert.Equal(70 / 21.644, m.EstimateDeformedShapeScale(CaseResults(m, 0), 70), 3)
        Assert.Equal(90 / 45, m.EstimateMomentDiagramScale(CaseResults(m, 0), 90), 6)
        Assert.Equal(90 / 30, m.EstimateShearForceDiagramScale(CaseResults(m, 0), 90), 6)
    End Sub

    <Fact>
    Public Sub Calculate_ReportsItsProgressThroughTheModelsEvents()
        ' the analysis window's handlers: messages to its text box, steps to its progress bar
        Dim messages As New List(Of String)
        Dim steps As Integer
        Dim m = Beam()
        AddHandler m.Calc_mesg, Sub(msg) messages.Add(msg)
        AddHandler m.Increment_ProgressBar, Sub(n) steps += n
        For Each c In m.AnalysisCases : c.maxStep = 1 : Next
        m.CreateAnalysisModel()
        Dim progressBarMaximum = m.AnalysisModel.GetProgressBarSteps
        m.Calculate()
        Assert.Equal(progressBarMaximum, steps)
        Assert.Equal("Analysis completed", messages.Last())
    End Sub

    <Fact>
    Public Sub Calculate_TwoBarTruss_GivesTheStaticReactionsAndAxialForces()
        ' bars from (0,0) and (8,0) to (4,3), pinned at both ends, 100 kN down at the apex
        Dim m As New StructuralModel.StructuralModel
        m.AddDefaultData()
        Dim a = AddNode(m, 0, 0), b = AddNode(m, 8, 0), c = AddNode(m, 4, 3)
        For Each f In {AddFrame(m, a, c), AddFrame(m, c, b)}
            f.Releases.StartRz = True
            f.Releases.EndRz = True
        Next
        For Each n In {a, b}
            n.Supports.supportTx = True
            n.Supports.supportTy = True
        Next
        c.Loads(0).Py = -100
        Analyse(m)
        Assert.True(m.AnalysisComplete)
        ' each bar: N = 100 / (2 · 3/5) = 83.33 kN compression; supports: 50 kN up, 66.67 kN inwards
        Dim rMin(), rMax() As Double
        a.AnalysisModelNode.GetReactionsForLoadCase("Load case 1", rMin, rMax, 1)
        Assert.Equal(66.6667, rMax(0), 3)
        Assert.Equal(50, rMax(1), 6)
        b.AnalysisModelNode.GetReactionsForLoadCase("Load case 1", rMin, rMax, 1)
        Assert.Equal(-66.6667, rMax(0), 3)
        For Each f As Frame In m.Elements
            Assert.All(f.diagramPts_AxialForce(0).pts_max, Sub(p) Assert.Equal(-83.3333, p(0), 3))
            Assert.All(f.diagramPts_Moment(0).pts_max, Sub(p) Assert.Equal(0, p(4), 6))
        Next
    End Sub

    <Fact>
    Public Sub Calculate_CablesHungFromTwoSupports_CarryTheLoadInTension()
        ' the truss turned upside down in cables: 83.33 kN tension; the apex sinks N·L/(EA)/sinθ = 0.605 mm
        Dim m As New StructuralModel.StructuralModel
        m.AddDefaultData()
        Dim a = AddNode(m, 0, 0), b = AddNode(m, 8, 0), c = AddNode(m, 4, -3)
        For Each ends In {({a, c}), ({c, b})}
            m.Elements.Add(New Cable With {.startingNode = ends(0), .endingNode = ends(1), .Units = m.units, .ID = m.Elements.Count + 1,
                                           .Material = m.Materials(0), .Section = m.ElementSections(0)})
        Next
        m.SyncFramesCablesAndNodesWithLoads()
        For Each n In m.Nodes
            n.Supports.supportTx = n IsNot c
            n.Supports.supportTy = n IsNot c
            n.Supports.supportRz = True
        Next
        c.Loads(0).Py = -100
        Analyse(m)
        For Each cable As Cable In m.Elements
            Assert.All(cable.diagramPts_AxialForce(0).pts_max, Sub(p) Assert.Equal(83.3333, p(0), 3))
        Next
        Assert.Equal(-0.000605, DirectCast(m.Elements(0), Cable).diagramPts_Deformed(0).pts_max.Last()(0), 6)
    End Sub

    <Fact>
    Public Sub Calculate_Combination_AddsTheFactoredCasesAndTheSelfWeight()
        Dim m = Beam()
        Dim combo As New LoadCombination With {.Name = "ULS", .Type = LoadCombination.LoadCombinationType.Add}
        combo.Cases.Add(New LoadComboCase With {.lcase = m.AnalysisCases(0), .factor = 1.5})
        combo.Cases.Add(New LoadComboCase With {.lcase = m.AnalysisCases(1), .factor = 1.0})
        m.LoadCombinations.Add(combo)
        Analyse(m)
        ' self weight 78.5 kN/m3 · 54.68 cm2 = 0.4292 kN/m gives 1.9316 kNm; 1.5 · 45 + 1.9316 = 69.4316
        Dim f = DirectCast(m.Elements(0), Frame)
        Dim selfWeight = f.diagramPts_Moment.Find(Function(s) s.case_or_combo.NameOfCaseOrCombo = "Self weight")
        Assert.Equal(1.9316, selfWeight.pts_max.Max(Function(p) p(4)), 4)
        Dim uls = f.diagramPts_Moment.Find(Function(s) s.case_or_combo.type = ResultsCaseorCombo.ResultsType.LoadCombination)
        Assert.Equal(69.4316, uls.pts_max.Max(Function(p) p(4)), 4)
        ' the model's own data is back in its units after the analysis model was built in kN and m
        Assert.Equal(6, f.endingNode.x)
        Assert.Equal(54.681239802369085, f.Section.A, 9)
        Assert.Equal(-10, f.Loads(0).UniformLoad.load)
    End Sub

    <Fact>
    Public Sub Calculate_SpanMomentInGlobalAxes_IsCarriedByACouple()
        ' 60 kNm in the plane at mid span of the 6 m beam, without its uniform load: ±60 / 6 = 10 kN
        Dim m = Beam()
        Dim f = DirectCast(m.Elements(0), Frame)
        f.Loads(0).UniformLoad.load = 0
        f.Loads(0).SpanLoads.Add(New SpanLoad With {.distance = 0.5, .distanceType = distance_Type.Relative, .loadType = Load_Type._Global, .Mz = 60})
        Analyse(m)
        Dim rMin(), rStart(), rEnd() As Double
        f.startingNode.AnalysisModelNode.GetReactionsForLoadCase("Load case 1", rMin, rStart, 1)
        f.endingNode.AnalysisModelNode.GetReactionsForLoadCase("Load case 1", rMin, rEnd, 1)
        Assert.Equal(10, Math.Abs(rStart(1)), 6)
        Assert.Equal(-rStart(1), rEnd(1), 6)
    End Sub

    <Fact>
    Public Sub Calculate_NodeMassOnACantilever_GivesThePeriodOfItsSpring()
        ' a 3 m column fixed at its foot with 10 t at its top and no load as mass: T = 2π√(m·L³/(3EI))
        Dim m As New StructuralModel.StructuralModel
        m.AddDefaultData()
        Dim f = AddFrame(m, AddNode(m, 0, 0), AddNode(m, 0, 3))
        With f.startingNode.Supports : .supportTx = True : .supportTy = True : .supportRz = True : End With
        f.endingNode.MassHorizontal = 10
        f.endingNode.MassVertical = 10
        m.Parameters.MassSource = ParametersData.Mass_Source.SpecifiedLoadsOnly
        Dim spectrum As New ResponseSpectrumFunctionUserDefined With {.Name = "Sa"}
        spectrum.Points.Add(New ResponseSpectrumPoint(0, 1))
        spectrum.Points.Add(New ResponseSpectrumPoint(10, 1))
        m.AnalysisCases.Add(New ResponseSpectrum_case With {.Name = "RS", .ResponseSpectrumFunction = spectrum})
        Analyse(m)
        Assert.Equal(2 * Math.PI * Math.Sqrt(10 * 27 / (3 * 210000000.0 * 0.000037126)), m.AnalysisModel.Periods(0), 3)
    End Sub

    ' The beam with a trapezoidal load from 1 to 4 m, a point load, an end release and a nodal load.
    Private Shared Function LoadedBeam() As StructuralModel.StructuralModel
        Dim m = Beam()
        m.ProjectInfo._Date = New Date(2024, 5, 1, 10, 30, 0)
        Dim f = DirectCast(m.Elements(0), Frame)
        With f.Loads(0).TrapezoidalLoad
            .distanceType = distance_Type.Absolute
            .distanceStart = 1 : .distanceEnd = 4 : .loadStarting = -2 : .loadEnding = -6
        End With
        f.Loads(0).SpanLoads.Add(New SpanLoad With {.distance = 0.5, .distanceType = distance_Type.Relative, .Py = -8, .description = "P"})
        f.Releases.EndRz = True
        f.Releases.EndKz = 1000
        f.endingNode.Loads(0).Px = 5
        Return m
    End Function

    <Fact>
    Public Sub ExportImportTextFile_GivesAnEqualModel()
        Dim m = LoadedBeam()
        Dim file = IO.Path.GetTempFileName()
        m.ExportToTextFile(file)
        Dim imported As New StructuralModel.StructuralModel
        Dim version As String = Nothing
        imported.ImportTextFile(file, version)
        IO.File.Delete(file)
        Assert.True(imported.DeepEquals(m), imported.occuredChangeInModel.ToString)
        Dim f = DirectCast(imported.Elements(0), Frame)
        Assert.Equal(4, f.Loads(0).TrapezoidalLoad.distanceEnd)
        Assert.Same(imported.Nodes(1), f.endingNode)
        Assert.Same(imported.Materials(0), f.Material)
        Assert.Same(imported.AnalysisCases(0), imported.Nodes(1).Loads(0).CorrespondingAnalyisCase)
    End Sub

    <Fact>
    Public Sub ImportTextFile_NodeWithoutFrame_IsInvalidGeometry()
        Dim m = Beam()
        AddNode(m, 3, 3)
        Dim file = IO.Path.GetTempFileName()
        m.ExportToTextFile(file)
        Dim ex = Assert.Throws(Of Exception)(Sub() Call New StructuralModel.StructuralModel().ImportTextFile(file, ""))
        IO.File.Delete(file)
        Assert.Equal("Invalid geometry imported, please check model!", ex.Message)
    End Sub

    <Fact>
    Public Sub CloneAndDeepEquals_SeeTheChangeOfOneLoad()
        Dim m = LoadedBeam()
        ' a second frame of the other material and section, so Clone must relink by name
        Dim f2 = AddFrame(m, m.Nodes(1), AddNode(m, 6, 3))
        f2.Material = m.Materials(1)
        f2.Section = m.ElementSections(1)
        ' and a cable, which has no frame stations to compare
        m.Elements.Add(New Cable With {.startingNode = f2.endingNode, .endingNode = AddNode(m, 8, 3), .Units = m.units, .ID = m.Elements.Count + 1,
                                       .Material = m.Materials(0), .Section = m.ElementSections(0)})
        m.SyncFramesCablesAndNodesWithLoads()
        Dim c = m.Clone()
        Assert.True(c.DeepEquals(m))
        Assert.Same(c.Materials(1), c.Elements(1).Material)
        Assert.Same(c.ElementSections(1), c.Elements(1).Section)
        Assert.Same(c.Nodes(1), c.Elements(1).startingNode)
        ' the loads' cases are the copy's, as SyncFramesCablesAndNodesWithLoads matches them by reference
        Assert.Same(c.AnalysisCases(0), c.Nodes(1).Loads(0).CorrespondingAnalyisCase)
        Assert.Same(c.AnalysisCases(0), DirectCast(c.Elements(0), Frame).Loads(0).CorrespondingAnalyisCase)
        DirectCast(c.Elements(0), Frame).Loads(0).UniformLoad.load = -11
        Assert.False(c.DeepEquals(m))
        Assert.Equal(StructuralModel.StructuralModel.occuredChange.Elements, c.occuredChangeInModel)
    End Sub

    <Fact>
    Public Sub ConvertAllData_ToUsUnitsAndBack()
        Dim m = LoadedBeam()
        Dim before = m.Clone()
        ' as the program changes the units: the old ones cloned, the model's units set in place
        Dim oldUnits = m.units.Clone
        m.units.Set_US_Units()
        m.ConvertAllData(oldUnits, m.units)
        Dim f = DirectCast(m.Elements(0), Frame)
        Assert.Equal(6 / 0.3048, f.endingNode.x, 6)
        Assert.Equal(-10 * 0.224809 * 0.3048, f.Loads(0).UniformLoad.load, 4)
        Assert.Equal(210 * 145.0377, m.Materials(0).E, 1)
        Assert.Equal(1000 * 0.224809 / 0.3048, f.Releases.EndKz, 2)
        oldUnits = m.units.Clone
        m.units.Set_Metric_Units()
        m.ConvertAllData(oldUnits, m.units)
        ' the view settings compare lengths exactly, and a length back from feet differs in the
        ' last bits: they are checked here and then left out of the comparison
        Assert.Equal(1.0, m.UserViewOptions.GridDistance, 12)
        Assert.Equal(16.0, m.DrawingParamsResultsView.xmax, 12)
        m.UserViewOptions = before.UserViewOptions
        m.DrawingParamsModelView = before.DrawingParamsModelView
        m.DrawingParamsResultsView = before.DrawingParamsResultsView
        Assert.True(m.DeepEquals(before), m.occuredChangeInModel.ToString)
    End Sub

    <Fact>
    Public Sub SelectAllAndClearSelection_ReachEveryEntity()
        Dim m = Beam()
        m.DimensionLines.Add(New DimensionLine(0, 0, 6, 0, "6", Color.Green, Color.Green, Color.Red, Color.Red, 1, Nothing, 6, DimensionLine.DimensionLineType.Linear_Hor))
        m.Labels.Add(New StructuralModel.Label("A", Color.Blue, Color.Blue, Color.Red, Color.Red, Nothing))
        m.selectAll()
        Assert.All(m.DrawingEntities, Sub(e) Assert.True(e.Selected))
        Assert.Equal(5, m.DrawingEntities.Count)
        m.clearSelection()
        Assert.All(m.DrawingEntities, Sub(e) Assert.False(e.Selected))
    End Sub

    ' The canvas's world transform: x from -1 to 7 m and y from -3 to 2 m on 400 x 250 pixels, y upwards.
    Private Shared Function Canvas(bmp As Bitmap) As Graphics
        Dim g = Graphics.FromImage(bmp)
        g.Clear(Color.White)
        g.Transform = New Drawing2D.Matrix(50, 0, 0, -50, 50, 100)
        Return g
    End Function

    ' What the canvas passes on to a frame from the user's view options.
    Private Shared Sub ViewOptions(f As Frame, v As UserViewOptions)
        f.FrameElementFillColor1 = v.FrameElementFillColor1 : f.FrameElementFillColor2 = v.FrameElementFillColor2
        f.FrameElementBorderColor = v.FrameElementBorderColor : f.FrameElementAxisColor = v.FrameElementAxisColor
        f.Supports_Color = v.Supports_Color : f.SupportsFont = v.SupportsFont
        f.Node_Color = v.Node_Color : f.Node_CircleDiameter = v.Node_CircleDiameter
        f.FrameLoadArrowColor = v.FrameLoadArrowColor : f.FrameLoadTextColor = v.FrameLoadTextColor : f.FrameLoadFont = v.FrameLoadFont
        f.FrameTextFont = v.FrameTextFont : f.FrameTextColor = v.FrameTextColor : f.FrameValuesFont = v.FrameValuesFont
        f.DiagramMaxValuesColor = v.DiagramMaxValuesColor : f.DiagramMinValuesColor = v.DiagramMinValuesColor
        f.DeformedShapeThickness = v.DeformedShapeThickness : f.ForceDiagramThickness = v.ForceDiagramThickness
        f.positiveDiagram = v.positiveDiagram
    End Sub

    <Fact>
    Public Sub Draw_BeamWithResults_PaintsTheFrameItsLoadsAndItsDiagrams()
        Dim m = Beam()
        Analyse(m)
        Dim f = DirectCast(m.Elements(0), Frame)
        ViewOptions(f, m.UserViewOptions)
        f.CurrentResults = CaseResults(m, 0)
        Using bmp As New Bitmap(400, 250), g = Canvas(bmp)
            f.Draw(g)
            ' the member runs along device y = 100 from x = 50 to 350; its load arrows stand above it
            Assert.NotEqual(Color.White.ToArgb, bmp.GetPixel(200, 100).ToArgb)
            Assert.NotEqual(Color.White.ToArgb, bmp.GetPixel(200, 80).ToArgb)
            Assert.Equal(Color.White.ToArgb, bmp.GetPixel(200, 140).ToArgb)
            ' the pinned support's line, 3 px below the left node, in the supports colour
            Assert.Equal(m.UserViewOptions.Supports_Color.ToArgb, bmp.GetPixel(45, 103).ToArgb)
            ' 3.234 px/mm puts the deflected mid span 70 px below the member
            f.DrawDeformed(g, CSng(m.EstimateDeformedShapeScale(f.CurrentResults, 70)))
            Assert.NotEqual(Color.White.ToArgb, bmp.GetPixel(200, 170).ToArgb)
            ' the moment of 45 kNm at 2 px/kNm, positive below the member: its outline reaches y = 190
            Assert.Equal(Color.White.ToArgb, bmp.GetPixel(200, 190).ToArgb)
            f.DrawDiagram(g, Element.diagramType.Moment, 2)
            Assert.Equal(m.UserViewOptions.DiagramMaxValuesColor.ToArgb, bmp.GetPixel(200, 190).ToArgb)
        End Using
    End Sub

    <Fact>
    Public Sub Draw_LabelAndDimensionLine_PaintInPixelsAndTheLabelTakesItsBounds()
        Dim v As New UserViewOptions
        Dim dimLine As New DimensionLine(0, 0, 6, 0, "6.00", Color.Green, Color.Green, Color.Red, Color.Red, 1, v.DimensionLineTextFont, 8,
                                         DimensionLine.DimensionLineType.Linear_Hor, , , True, -1, 1)
        dimLine.Pstart_dimLine = New Geometry.Point(0, -1)
        dimLine.Pend_dimLine = New Geometry.Point(6, -1)
        Dim lbl As New StructuralModel.Label("Beam", Color.Blue, Color.Blue, Color.Red, Color.Red, v.LabelTextFont)
        lbl.ArrowPoint = New Geometry.Point(3, 0)
        lbl.LabelCenterPoint = New Geometry.Point(4, 1)
        Using bmp As New Bitmap(400, 250), g = Canvas(bmp)
            dimLine.Draw(g)
            lbl.Draw(g)
            ' the dimension line along y = -1 m (device 150) and its extension line at x = 0 (device 50)
            Assert.Equal(Color.Green.ToArgb, bmp.GetPixel(200, 150).ToArgb)
            Assert.Equal(Color.Green.ToArgb, bmp.GetPixel(50, 125).ToArgb)
            ' the leader runs from the box centre (250, 50) to the arrow point (200, 100)
            Assert.Equal(Color.Blue.ToArgb, bmp.GetPixel(215, 85).ToArgb)
        End Using
        ' the label's bounds hold its box around (4, 1) and its arrow point
        Assert.True(lbl.HitTest(New PointF(4, 1), 0))
        Assert.True(lbl.HitTest(New PointF(3.2, 0.1), 0))
        Assert.False(lbl.HitTest(New PointF(5, 0), 0))
    End Sub
End Class
