Imports System.ComponentModel
Imports Geometry
Imports GeometricEntities

Public Class GeometricEntitiesTests

    Private Shared Function P(x As Double, y As Double) As Geometry.Point
        Return New Geometry.Point(x, y)
    End Function

    ' 0.3 x 0.5 centred on (cx, cy).
    Private Shared Function Rectangle(cx As Double, cy As Double) As PointPolygon
        ' The corners run counterclockwise from the bottom left, giving an area of 0.3 × 0.5 =
        ' 0.15.
        Return New PointPolygon(New BindingList(Of Geometry.Point) From {
            P(cx - 0.15, cy - 0.25), P(cx + 0.15, cy - 0.25), P(cx + 0.15, cy + 0.25), P(cx - 0.15, cy + 0.25)},
            PointPolygon.PointPolygonType.Rectangle)
    End Function

    Private Shared Function CornerBars() As ReinforcementRectangle
        Dim units = New Parameters.Units().CreateConsistentMetricUnits()
        Dim bar As New Parameters.ReinforcementRebar("Φ20", 0.02)
        Dim bars As New ReinforcementRectangle(P(-0.15, -0.25), P(0.15, 0.25), bar, units)
        bars.cornerRebar = bar
        bars.RebarNrHorizontal = 0
        bars.RebarNrVertical = 0
        ' With no intermediate bars, only the corner bars are left; an offset of 0.05 puts their
        ' centres at x = ±(0.15 - 0.05) = ±0.1 and y = ±(0.25 - 0.05) = ±0.2.
        bars.OffsetToRebarCenter = 0.05
        bars.MaterialIndexProperty = 1
        Return bars
    End Function

    <Fact>
    Public Sub Shapes_AreaAgainstHandValues()
        Assert.Equal(0.15, Rectangle(0, 0).Area, 9)
        ' An area of π·0.01 is π·0.1², so the 0.2 passed here acts as a diameter.
        Assert.Equal(Math.PI * 0.01, New Circle(P(1, 1), 0.2, New Parameters.Units).Area, 9)
        ' Quarter of a ring between radii 0.1 and 0.2.
        Dim ring As New DoubleArcPolygon(P(0, 0), P(0.2, 0), P(0, 0.2), P(0.1, 0), P(0, 0.1), DoubleArcPolygon.ArcDirection.CounterClockwise)
        Assert.Equal(Math.PI * (0.04 - 0.01) / 4, ring.Area, 9)
        ' Hollow 0.3 x 0.5, wall 0.02: 0.15 - 0.26 * 0.46 = 0.0304; then 0.02 outer corners cut
        ' off and 0.04 fillets added in the hole, each (1 - π/4) r². Giving it a material keeps the hole.
        Dim o = P(0, 0)
        Dim hollow As New RHSPolygon(0.5, 0.3, 0.02, 0, 0, o, o, 0)
        hollow.MaterialIndexProperty = 2
        Assert.Equal(0.0304, hollow.Area, 9)
        Dim rounded As New RHSPolygon(0.5, 0.3, 0.02, 0.04, 0.02, o, o, 0)
        ' The fillet term is 4 × 0.2146 × (0.0016 - 0.0004) ≈ 0.00103, giving about 0.03143 in
        ' total.
        Assert.Equal(0.0304 + 4 * (1 - Math.PI / 4) * (0.04 ^ 2 - 0.02 ^ 2), rounded.Area, 9)
    End Sub

    <Fact>
    Public Sub Shapes_PointInsideFollowsTranslateRotateMirrorButNotTheClone()
        Dim r = Rectangle(0, 0)
        Dim copy = CType(r.Clone(), PointPolygon)
        Assert.True(r.PointInside(P(0.1, 0.2)))
        ' After the move, r spans x from 0.85 to 1.15, so (0.1, 0.2) is outside it and (1.1, 0.2)
        ' is inside.
        r.Translate(1, 0)
        Assert.False(r.PointInside(P(0.1, 0.2)))
        Assert.True(r.PointInside(P(1.1, 0.2)))
        Assert.True(copy.PointInside(P(0.1, 0.2)))
        ' A quarter turn about (1, 0) lays the rectangle on its side.
        r.Rotate(P(1, 0), 90)
        ' Turned about its own centre (1, 0), the rectangle now spans x from 0.75 to 1.25 and y
        ' from -0.15 to 0.15.
        Assert.True(r.PointInside(P(1.2, 0.1)))
        Assert.False(r.PointInside(P(1.1, 0.2)))
        ' Mirroring in the line x = 0 moves it to x from -1.25 to -0.75, and its area stays 0.15.
        r.Mirror(New SingleSegment(New Segment(P(0, -1), P(0, 1))))
        Assert.True(r.PointInside(P(-1.2, 0.1)))
        Assert.Equal(0.15, r.Area, 9)
    End Sub

    <Fact>
    Public Sub ReinforcementRectangle_CornerBarsKeepTheirOwnCentres()
        Dim bars = CornerBars()
        ' Rounding to 9 places lets the tuples be compared exactly despite floating-point error in
        ' the centres.
        Dim centres = bars.Circles.Select(Function(c) (Math.Round(c.Center.x, 9), Math.Round(c.Center.y, 9))).ToList()
        Assert.Equal({(-0.1, 0.2), (0.1, 0.2), (-0.1, -0.2), (0.1, -0.2)}, centres)
        Assert.All(bars.Polygons, Sub(pol) Assert.True(pol.IsReinforcement AndAlso pol.MaterialIndexProperty = 1))
        ' Each bar has area π·0.01², so the 0.02 given to the rebar is also a diameter.
        Assert.Equal(4 * Math.PI * 0.0001, bars.Area, 9)
        ' (0.105, -0.2) is 0.005 from the bar centre (0.1, -0.2), inside its 0.01 radius.
        Assert.True(bars.PointInside(P(0.105, -0.2)))
        Assert.False(bars.PointInside(P(0, 0)))
    End Sub

    <Fact>
    Public Sub GeometricData_HitTestPrefersBarsAndSplitsThePolygons()
        Dim data As New GeometricData
        data.Figures.Add(Rectangle(0, 0))
        data.Figures.Add(CornerBars())
        ' The result is the figure's index: (0.1, 0.2) lies in both the rectangle (index 0) and a
        ' bar (index 1), and the bars win; a point in neither figure gives -1.
        Assert.Equal(1, data.HitTestPolygon(P(0.1, 0.2), True))
        Assert.Equal(0, data.HitTestPolygon(P(0, 0), True))
        Assert.Equal(-1, data.HitTestPolygon(P(1, 1), True))
        ' The concrete rectangle is the one non-reinforcement polygon, and the four bar circles
        ' are the reinforcement ones.
        Assert.Single(data.PolygonsForCLCreatorHoles_NonReinforcement)
        Assert.Equal(4, data.PolygonsForCLCreatorHoles_Reinforcement.Count)
        Dim copy = CType(data.Clone(), GeometricData)
        Assert.True(copy.DeepEquals(data))
        ' Moving a figure of the copy breaks equality, so the clone does not share its figures
        ' with the original.
        copy.Figures(0).Translate(0.1, 0)
        Assert.False(copy.DeepEquals(data))
    End Sub

    <Fact>
    Public Sub Draw_FillsTheShapeWithTheBrushButNotItsHole()
        Using bmp As New Bitmap(100, 100), g = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            ' 150 pixels a metre, y up, origin in the middle.
            g.Transform = New Drawing2D.Matrix(150, 0, 0, -150, 50, 50)
            Dim o = P(0, 0)
            Call New RHSPolygon(0.5, 0.3, 0.02, 0, 0, o, o, 0).Draw(g, Pens.Black, Brushes.Red)
            Dim bar As New Circle(P(0, 0.1), 0.04, New Parameters.Units) With {.IsReinforcement = True, .DrawReinforcementScaled = True}
            bar.Draw(g, Pens.Black, Brushes.Blue)
            ' Pixel 29 is at x ≈ -0.14, inside the wall; pixel 40 is at x ≈ -0.067, in the hole;
            ' and pixel 90 is at x ≈ 0.27, outside the section.
            Assert.Equal(Color.Red.ToArgb(), bmp.GetPixel(50 - 21, 50).ToArgb())
            Assert.Equal(Color.White.ToArgb(), bmp.GetPixel(50 - 10, 50).ToArgb())
            Assert.Equal(Color.White.ToArgb(), bmp.GetPixel(90, 50).ToArgb())
            ' The bar centre (0, 0.1) maps to pixel (50, 35).
            Assert.Equal(Color.Blue.ToArgb(), bmp.GetPixel(50, 50 - 15).ToArgb())
            ' The outer edge, x = -0.15, with the pen.
            Assert.Contains(Color.Black.ToArgb(), Enumerable.Range(26, 4).Select(Function(x) bmp.GetPixel(x, 30).ToArgb()))
        End Using
    End Sub

End Class
