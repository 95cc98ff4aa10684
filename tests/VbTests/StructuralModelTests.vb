Imports StructuralModel
Imports CommonClasses

Public Class StructuralModelTests

    ' Models are made the way the program makes them: AddDefaultData, nodes and frames numbered in
    ' turn with the model's units and the current load case, then SyncFramesCablesAndNodesWithLoads.
    Private Shared Function AddNode(m As StructuralModel.StructuralModel, x As Double, y As Double) As Node
        Dim n As New Node With {.x = x, .y = y, .Units = m.units, .ID = m.Nodes.Count + 1, .CurrentLoadCase = m.AnalysisCases(0)}
        m.Nodes.Add(n)
        Return n
    End Function

    Private Shared Function AddFrame(m As StructuralModel.StructuralModel, a As Node, b As Node) As Frame
        Dim f As New Frame With {.startingNode = a, .endingNode = b, .Units = m.units, .ID = m.Elements.Count + 1,
                                 .Material = m.Materials(0), .Section = m.ElementSections(0), .CurrentLoadCase = m.AnalysisCases(0)}
        m.Elements.Add(f)
        m.SyncFramesCablesAndNodesWithLoads()
        Return f
    End Function

    ' A 6 m simply supported beam with 10 kN/m downwards in "Load case 1".
    Private Shared Function Beam() As StructuralModel.StructuralModel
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
    Private Shared Sub Analyse(m As StructuralModel.StructuralModel)
        For Each c In m.AnalysisCases : c.maxStep = 1 : Next
        m.CreateAnalysisModel()
        m.Calculate()
    End Sub

    Private Shared Function CaseResults(m As StructuralModel.StructuralModel, caseNr As Integer) As ResultsCaseorCombo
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
            ' 3.234 px/mm puts the deflected mid span 70 px below the member
            f.DrawDeformed(g, CSng(m.EstimateDeformedShapeScale(f.CurrentResults, 70)))
            Assert.NotEqual(Color.White.ToArgb, bmp.GetPixel(200, 170).ToArgb)
            ' the moment of 45 kNm at 2 px/kNm, positive below the member: its outline reaches y = 190
            Assert.Equal(Color.White.ToArgb, bmp.GetPixel(200, 190).ToArgb)
            f.DrawDiagram(g, Element.diagramType.Moment, 2)
            Assert.Equal(m.UserViewOptions.DiagramMaxValuesColor.ToArgb, bmp.GetPixel(200, 190).ToArgb)
        End Using
    End Sub
End Class
