/*
 * Checks polygons, segments and intersection tools of a geometry library on small shapes whose
 * answers are known by hand: area and containment with arc edges, arc angles across 0°, line, arc
 * and segment intersections, strip decomposition by CLPolygonsCreator, curve fits, mirroring,
 * scaling and offsets. Arcs run counterclockwise from P1 to P2 about the given centre, and an arc
 * whose two end points coincide is a full circle. StripArea and Side recompute each strip's area
 * independently, so the strips can be summed and compared with the exact area of the shape.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using Geometry;
using Xunit;

public class GeometryTests
{
    static Point P(double x, double y) => new Point(x, y);
    static Segment Arc(Point p1, Point p2, Point centre) => new Segment(p1, p2, SegmentType.CircleArc, centre);
    static Polygon Shape(params Segment[] segments) => new Polygon(segments.ToList(), 0, PolygonType.Normal);

    // A 2 x 1 rectangle whose right side is a half circle bulging out (counter-clockwise).
    static Polygon DShape() => Shape(new Segment(P(0, 0), P(2, 0)), Arc(P(2, 0), P(2, 1), P(2, 0.5)), new Segment(P(2, 1), P(0, 1)), new Segment(P(0, 1), P(0, 0)));

    [Fact]
    public void Polygon_AreaAndPointInside_WithStraightAndArcEdges()
    {
        Polygon d = DShape();
        // Only the straight chords between vertices count, so the bulge is left out and the 2 x 1
        // rectangle gives 2, positive because it runs counterclockwise.
        Assert.Equal(2, d.SignedAreaStraightEdges(), 9);
        Assert.True(d.PointInside(P(1, 0.5)));
        // The bulge has radius 0.5 and reaches x = 2.5, so 2.4 is inside and 2.6 outside. A point
        // on the left edge counts as inside.
        Assert.True(d.PointInside(P(2.4, 0.5)));
        Assert.True(d.PointInside(P(0, 0.3)));
        Assert.False(d.PointInside(P(2.6, 0.5)));
        Assert.False(d.PointInside(P(1, 1.2)));

        // Clockwise, with the left side a half circle biting in.
        Polygon bitten = Shape(Arc(P(0, 0), P(0, 1), P(0, 0.5)), new Segment(P(0, 1), P(2, 1)), new Segment(P(2, 1), P(2, 0)), new Segment(P(2, 0), P(0, 0)));
        Assert.Equal(-2, bitten.SignedAreaStraightEdges(), 9);
        // 0.3 lies within the bite of radius 0.5, so it is outside the shape, while 0.7 lies
        // beyond the bite.
        Assert.False(bitten.PointInside(P(0.3, 0.5)));
        Assert.True(bitten.PointInside(P(0.7, 0.5)));

        // A circle of radius 3 at the origin, radius 0.5 at (1, 0) lying wholly inside it, and
        // radius 1 at (2.5, 0) reaching x = 3.5, past the big circle.
        Polygon big = Shape(Arc(P(3, 0), P(3, 0), P(0, 0))), small = Shape(Arc(P(1.5, 0), P(1.5, 0), P(1, 0))), crossing = Shape(Arc(P(3.5, 0), P(3.5, 0), P(2.5, 0)));
        Assert.True(small.PolygonInsidePolygon(big));
        Assert.False(crossing.PolygonInsidePolygon(big));
    }

    [Fact]
    public void Segment_AnglesOfAnArcAcrossZeroDegrees()
    {
        // The arc runs from -10° to +10°. Its start is reported as 350°, and its total angle of
        // 20° spans the 0° direction.
        Segment arc = Arc(P(Math.Cos(-Math.PI / 18), Math.Sin(-Math.PI / 18)), P(Math.Cos(Math.PI / 18), Math.Sin(Math.PI / 18)), P(0, 0));
        Assert.Equal(350, arc.theta1, 9);
        Assert.Equal(20, arc.TotalAngle, 9);
        Assert.True(arc.PointOnSegment(P(1, 0)));
        // (-1, 0) is on the arc's circle but outside its angular range.
        Assert.False(arc.PointOnSegment(P(-1, 0)));
        Assert.Equal(270, Tools.GetAngleInDegrees(-1, 0), 9);
        Assert.Equal(3, Tools.DistanceBetweenPointAndLine(P(1, -3), P(0, 0), P(5, 0)), 9);
    }

    [Fact]
    public void SegmentLineIntersection_CrossingLimitsTangentAndCoincident()
    {
        Point i1, i2;
        bool coincident, onLimit;
        Segment diagonal = new Segment(P(0, 0), P(1, 1)), line = new Segment(P(0, 4), P(4, 0));
        // The diagonal stops at (1, 1), short of x + y = 4, so the meeting point (2, 2) is found
        // only when the limit flags are off.
        Assert.False(Tools.SegmentLineIntersection(diagonal, line, out i1, out i2, out coincident, true, true, false, out onLimit));
        Assert.True(Tools.SegmentLineIntersection(diagonal, line, out i1, out i2, out coincident, false, false, false, out onLimit));
        Assert.Equal(P(2, 2), i1);
        Assert.Null(i2);

        // Collinear overlapping segments return true and set coincident. Collinear segments with a
        // gap return false.
        Assert.True(Tools.SegmentLineIntersection(new Segment(P(0, 0), P(2, 0)), new Segment(P(1, 0), P(3, 0)), out i1, out i2, out coincident, true, true, false, out onLimit));
        Assert.True(coincident);
        Assert.False(Tools.SegmentLineIntersection(new Segment(P(0, 0), P(2, 0)), new Segment(P(3, 0), P(4, 0)), out i1, out i2, out coincident, true, true, false, out onLimit));

        // The segments touch only at the end point (1, 0); the third flag set true rejects such
        // end-point contacts.
        Assert.True(Tools.SegmentLineIntersection(new Segment(P(0, 0), P(1, 0)), new Segment(P(1, 0), P(1, 1)), out i1, out i2, out coincident, true, true, false, out onLimit));
        Assert.True(onLimit);
        Assert.False(Tools.SegmentLineIntersection(new Segment(P(0, 0), P(1, 0)), new Segment(P(1, 0), P(1, 1)), out i1, out i2, out coincident, true, true, true, out onLimit));

        Segment circle = Arc(P(1, 0), P(1, 0), P(0, 0)), upperHalf = Arc(P(1, 0), P(-1, 0), P(0, 0));
        // y = 0.6 cuts the unit circle at x = ±0.8, returned in ascending x.
        Assert.True(Tools.SegmentLineIntersection(circle, new Segment(P(-5, 0.6), P(5, 0.6)), out i1, out i2, out coincident, false, false, false, out onLimit));
        Assert.Equal(P(-0.8, 0.6), i1);
        Assert.Equal(P(0.8, 0.6), i2);
        // The tangent line y = 1 touches at a single point, so i2 stays null.
        Assert.True(Tools.SegmentLineIntersection(circle, new Segment(P(-5, 1), P(5, 1)), out i1, out i2, out coincident, false, false, false, out onLimit));
        Assert.Equal(P(0, 1), i1);
        Assert.Null(i2);
        // y = -0.6 cuts the circle but not the upper half, so limiting to the first segment gives
        // false.
        Assert.False(Tools.SegmentLineIntersection(upperHalf, new Segment(P(-5, -0.6), P(5, -0.6)), out i1, out i2, out coincident, true, false, false, out onLimit));
    }

    [Fact]
    public void ArcArcAndSegmentIntersections()
    {
        Point i1, i2;
        bool same, onLimit;
        Segment unit = Arc(P(1, 0), P(1, 0), P(0, 0));
        // Unit circles with centres 1 apart meet at x = 0.5, y = ±√0.75.
        Assert.True(Tools.ArcArcIntersection(unit, Arc(P(2, 0), P(2, 0), P(1, 0)), out i1, out i2, out same));
        Assert.Equal(P(0.5, -Math.Sqrt(0.75)), i1);
        Assert.Equal(P(0.5, Math.Sqrt(0.75)), i2);
        // Centres 2 apart make the circles touch at the single point (1, 0).
        Assert.True(Tools.ArcArcIntersection(unit, Arc(P(3, 0), P(3, 0), P(2, 0)), out i1, out i2, out same));
        Assert.Equal(P(1, 0), i1);
        Assert.Null(i2);
        // The same unit circle, only started at another point, is reported as the same curve.
        Assert.True(Tools.ArcArcIntersection(unit, Arc(P(0, 1), P(0, 1), P(0, 0)), out i1, out i2, out same));
        Assert.True(same);
        Assert.False(Tools.ArcArcIntersection(unit, Arc(P(5, 0), P(5, 0), P(4, 0)), out i1, out i2, out same));

        // The arc from (0, 1) counterclockwise to (0, -1) is the left half of the unit circle,
        // which y = 0.6 meets at x = -0.8.
        Assert.True(Tools.GeneralSegmentIntersection(new Segment(P(-2, 0.6), P(0, 0.6)), Arc(P(0, 1), P(0, -1), P(0, 0)), out i1, out i2, out same, out onLimit));
        Assert.Equal(P(-0.8, 0.6), i1);
        Assert.False(same || onLimit);

        double x, y;
        Assert.True(Tools.get_line_intersection(0, 0, 2, 2, 0, 2, 2, 0, out x, out y));
        Assert.Equal(1, x, 9);
        // The first segment stops at (1, 1), before reaching x + y = 4. The last pair are
        // parallel.
        Assert.False(Tools.get_line_intersection(0, 0, 1, 1, 0, 4, 4, 0, out x, out y));
        Assert.False(Tools.get_line_intersection(0, 0, 1, 0, 0, 1, 1, 1, out x, out y));
    }

    // Area of a strip by Green's theorem: each side adds its chord term, and an arc also the
    // circular segment between chord and arc, with the sign of the direction it is walked in.
    static double StripArea(CurviLinearPolygon c) =>
        Side(new Segment(c.Point1, c.Point2), c.Point1) + Side(c.RightSegment, c.Point2) + Side(new Segment(c.Point3, c.Point4), c.Point3) + Side(c.LeftSegment, c.Point4);

    static double Side(Segment s, Point from)
    {
        // For a chord, the Green's theorem term is half the cross product of its ends.
        double area = 0.5 * (s.P1.x * s.P2.y - s.P2.x * s.P1.y);
        double angle = s.Type == SegmentType.CircleArc ? s.TotalAngle * Math.PI / 180 : 0;
        // An arc adds the circular segment R²/2 (θ - sin θ). A half circle of radius 0.5 gives
        // 0.125 π = π/8, the arc part of the D-shape's expected area.
        area += 0.5 * (angle == 0 ? 0 : s.Radius * s.Radius) * (angle - Math.Sin(angle));
        // A side walked from P2 to P1 contributes the negated term.
        return s.P1.Equals(from) ? area : -area;
    }

    [Theory]
    [InlineData(0, 2)]
    [InlineData(1, Math.PI * 0.49)]
    [InlineData(2, 2 + Math.PI / 8)]
    public void CLPolygonsCreator_StripsSumToTheExactArea(int shape, double area)
    {
        // Shape 0 is a 2 x 1 rectangle of area 2, shape 1 a circle of radius 0.7 with area 0.49 π,
        // and shape 2 the D-shape, 2 + π/8.
        Polygon polygon = shape == 0 ? Shape(new Segment(P(1, 1), P(3, 1)), new Segment(P(3, 1), P(3, 2)), new Segment(P(3, 2), P(1, 2)), new Segment(P(1, 2), P(1, 1)))
            : shape == 1 ? Shape(Arc(P(1.7, -1), P(1.7, -1), P(1, -1))) : DShape();
        CLPolygonsCreator creator = new CLPolygonsCreator();
        creator.Polygons.Add(polygon);
        creator.Create(0.5, false, false);
        Assert.Equal(area, creator.CLPolygons.Sum(StripArea), 9);
    }

    [Fact]
    public void CurveFits_PassThroughTheGivenPoints()
    {
        double a, b, c, d;
        // The line through (1, 5) and (3, 9) is y = 2x + 3.
        Tools.FitToLinearCurve(1, 5, 3, 9, out a, out b);
        Assert.Equal(new[] { 2.0, 3 }, new[] { a, b }.Select(v => Math.Round(v, 9)));
        // y = 2x² - 3x + 1 passes through (0, 1), (2, 3) and (-1, 6), with coefficients listed
        // from the highest power down.
        Tools.FitToQuadraticCurve(0, 1, 2, 3, -1, 6, out a, out b, out c);
        Assert.Equal(new[] { 2.0, -3, 1 }, new[] { a, b, c }.Select(v => Math.Round(v, 9)));
        // y = x³ + 3x - 4 gives -4, 0, 10 and -8 at x = 0, 1, 2 and -1.
        Tools.FitToCubicCurve(0, -4, 1, 0, 2, 10, -1, -8, out a, out b, out c, out d);
        Assert.Equal(new[] { 1.0, 0, 3, -4 }, new[] { a, b, c, d }.Select(v => Math.Round(v, 9)));
    }

    [Fact]
    public void MirrorScaleAndParallelOffset()
    {
        Segment diagonal = new Segment(P(0, 0), P(1, 1));
        // Mirroring about y = x swaps the coordinates: (3, -1) becomes (-1, 3).
        Assert.Equal(P(-1, 3), Tools.MirrorPointAboutAxis(P(3, -1), diagonal));
        // P2 is moved along P1→P2 so that the distance doubles: (2, 2) becomes (3, 3).
        Assert.Equal(P(3, 3), Tools.FindNewP2AfterScale(P(1, 1), P(2, 2), 2));

        // A positive distance offsets to the left of the direction of travel (y = +1), and a
        // negative one to the right (y = -2).
        Segment left = Tools.FindParallelSegmentAtDistance(new Segment(P(0, 0), P(4, 0)), 1);
        Assert.Equal(P(0, 1), left.P1);
        Assert.Equal(P(4, -2), Tools.FindParallelSegmentAtDistance(new Segment(P(0, 0), P(4, 0)), -2).P2);

        // An L-shaped polyline: the two sides meet at mitred corners.
        Tools.CreatePolygonFromItsCentroidLine(new BindingList<Point> { P(0, 0), P(4, 0), P(4, 3) }, 0.5, 1, out List<Segment> up, out List<Segment> down);
        Assert.Equal(new[] { P(0, 0.5), P(3.5, 0.5), P(3.5, 3) }, new[] { up[0].P1, up[1].P1, up[1].P2 });
        Assert.Equal(new[] { P(0, -1), P(5, -1), P(5, 3) }, new[] { down[0].P1, down[1].P1, down[1].P2 });
    }
}
