/*
 * Cuts each input polygon into horizontal strips, after rotating it by the neutral-axis angle, and
 * turns each filled stretch of a strip into a four-cornered curvilinear piece. Create runs
 * CreateFromOnePolygon for each polygon. That method either builds a full-circle ring directly or
 * asks CalculateYPoints for the sorted heights where the outline changes, then calls
 * CreateBetween2YPoints for each pair of neighbouring heights. Results first go into per-polygon
 * slots and are merged in polygon order at the end of Create. The bounds minx..maxy are shared
 * across polygons and widened by each one, and CalculateYPoints also splits arcs of the rotated
 * outline in place at the heights it adds.
 */
using System.Linq;
using System;
using System.Collections.Generic;
namespace Geometry
{
    /// <summary>
    /// Fill Polygons, call Create, then read CLPolygons, PointsY and the four bounds; every Create
    /// call rebuilds these outputs from scratch.
    /// </summary>
    public class CLPolygonsCreator
    {
        /// <summary>
        /// Input outlines; a polygon's position plus one is the number CreateFromOnePolygon
        /// receives, and its IsReinforcement flag is read again when results are merged.
        /// </summary>
        public List<Polygon> Polygons = new List<Polygon>();
        /// <summary>
        /// After Create, holds the strip heights of all polygons, concatenated in polygon order;
        /// only each point's y matters, and x may be a vertex's x or 0.
        /// </summary>
        public List<Point> PointsY = new List<Point>();
        /// <summary>
        /// Overall bounding box in the rotated frame; Create resets it to inverted extremes and
        /// each polygon then widens it with margins far larger than the shape itself.
        /// </summary>
        public double minx;
        public double maxx;
        public double miny;
        public double maxy;
        /// <summary>
        /// Output pieces, replaced by a new list on each Create; null until Create has run once.
        /// </summary>
        public List<CurviLinearPolygon> CLPolygons;
        /// <summary>
        /// Collects the heights where the rotated outline needs a strip boundary: every vertex and
        /// the points Tools.FindTangent gives for each arc, with Y-duplicates dropped through
        /// PointCordYComparer. It also splits partial arcs at those points inside rotated.Segments
        /// and returns padded bounds through the out parameters.
        /// </summary>
        private List<Point> CalculateYPoints(Polygon rotated, out double _minx, out double _maxx, out double _miny, out double _maxy)
        {
            // Start from inverted extremes so the first vertex sets every bound.
            _miny = double.MaxValue;
            _maxy = double.MinValue;
            _minx = double.MaxValue;
            _maxx = double.MinValue;
            List<Point> PointsY = new List<Point>();
            // R ends as the radius of the last circle-arc segment in the list, or 0 if there is
            // none.
            double R = 0;
            foreach (Segment s in rotated.Segments)
            {
                if (s.Type == SegmentType.CircleArc)
                {
                    R = s.Radius;
                }
            }
            double MaxRadius;
            foreach (Point P in rotated.GetPoints)
            {
                // The margin grows with the vertex's distance from the origin plus three arc
                // radii. Example: vertex (2, 0) with R = 1 gives MaxRadius 2, so minx takes 2 - 6
                // - 3 = -7 and maxx takes 2 + 6 + 3 = 11.
                MaxRadius = Math.Sqrt(P.x * P.x + P.y * P.y);
                _minx = Math.Min(_minx, P.x - 3 * MaxRadius - 3 * R);
                _maxx = Math.Max(_maxx, P.x + 3 * MaxRadius + 3 * R);
                _miny = Math.Min(_miny, P.y - 3 * MaxRadius - 3 * R);
                _maxy = Math.Max(_maxy, P.y + 3 * MaxRadius + 3 * R);
                // A polygon made of one whole-circle arc adds no vertex heights; only the arc
                // points found below are used for it.
                if (!(rotated.Segments.Count == 1 && rotated.Segments[0].Type == SegmentType.CircleArc && rotated.Segments[0].TotalAngle == 360))
                {
                    // A vertex whose Y matches a height already listed is skipped, so a shared
                    // height gives a single strip boundary.
                    if (!PointsY.Contains(P, new PointCordYComparer()))
                    {
                        PointsY.Add(P);
                    }
                }
            }
            // Splits are only recorded here and applied after the loop, so rotated.Segments is not
            // changed while it is being enumerated.
            List<Segment> newSegments = new List<Segment>();
            List<Segment> segmentsToRemove = new List<Segment>();
            List<int> SegmentCOunts = new List<int>();
            double TangentAngleTheta;
            double TangentAngle;
            foreach (Segment s in rotated.Segments)
            {
                if (s.Type == SegmentType.CircleArc)
                {
                    Point P1 = null;
                    Point P2 = null;
                    // P1 and P2 can each come back null; each non-null one becomes a height and a
                    // possible split point.
                    Tools.FindTangent(false, 0, s, out P1, out TangentAngleTheta, out P2, out TangentAngle);
                    if (P1 != null && !PointsY.Contains(P1, new PointCordYComparer()))
                    {
                        PointsY.Add(P1);
                    }
                    if (P2 != null && !PointsY.Contains(P2, new PointCordYComparer()))
                    {
                        PointsY.Add(P2);
                    }
                    // Whole circles are never split; only their FindTangent points are added as
                    // heights.
                    if (s.TotalAngle < 360)
                    {
                        if (P1 != null && P2 != null)
                        {
                            // Adds a height halfway between the two points, so the arc's span
                            // between them is cut into two strips. Example: points at y = 4 and y
                            // = -2 add a height at y = 1.
                            Point T = new Point(0, (P1.y + P2.y) / 2);
                            if (!PointsY.Contains(T, new PointCordYComparer()))
                            {
                                PointsY.Add(T);
                            }
                        }
                        // A point equal to an arc end needs no split; otherwise the arc is
                        // replaced by two arcs about the same centre that meet at that point.
                        if (P1 != null && P2 == null)
                        {
                            if (!(P1.Equals(s.P1) || P1.Equals(s.P2)))
                            {
                                segmentsToRemove.Add(s);
                                Segment News = new Segment(s.P1, P1, SegmentType.CircleArc, s.ArcCenter);
                                Segment NewS = new Segment(P1, s.P2, SegmentType.CircleArc, s.ArcCenter);
                                newSegments.Add(News);
                                newSegments.Add(NewS);
                                SegmentCOunts.Add(2);
                            }
                        }
                        else if (P1 == null && P2 != null)
                        {
                            if (!(P2.Equals(s.P1) || P2.Equals(s.P2)))
                            {
                                segmentsToRemove.Add(s);
                                Segment News = new Segment(s.P1, P2, SegmentType.CircleArc, s.ArcCenter);
                                Segment NewS = new Segment(P2, s.P2, SegmentType.CircleArc, s.ArcCenter);
                                newSegments.Add(News);
                                newSegments.Add(NewS);
                                SegmentCOunts.Add(2);
                            }
                        }
                        else if (P1 != null && P2 != null)
                        {
                            // When both points lie strictly inside the arc, they are ordered by
                            // angle from s.P1, so the three pieces run s.P1, first point, second
                            // point, s.P2 in the arc's own direction.
                            if (!(P1.Equals(s.P1) || P1.Equals(s.P2) || P2.Equals(s.P1) || P2.Equals(s.P2)))
                            {
                                double theta1 = s.GetAngleAtPoint(P1);
                                double Total1 = s.GetAngleFromP1ToPointAtTheta(theta1);
                                double theta2 = s.GetAngleAtPoint(P2);
                                double Total2 = s.GetAngleFromP1ToPointAtTheta(theta2);
                                if (Total1 < Total2)
                                {
                                    segmentsToRemove.Add(s);
                                    Segment NewS1 = new Segment(s.P1, P1, SegmentType.CircleArc, s.ArcCenter);
                                    Segment NewS2 = new Segment(P1, P2, SegmentType.CircleArc, s.ArcCenter);
                                    Segment NewS3 = new Segment(P2, s.P2, SegmentType.CircleArc, s.ArcCenter);
                                    newSegments.Add(NewS1);
                                    newSegments.Add(NewS2);
                                    newSegments.Add(NewS3);
                                    SegmentCOunts.Add(3);
                                }
                                else
                                {
                                    segmentsToRemove.Add(s);
                                    Segment NewS1 = new Segment(s.P1, P2, SegmentType.CircleArc, s.ArcCenter);
                                    Segment NewS2 = new Segment(P2, P1, SegmentType.CircleArc, s.ArcCenter);
                                    Segment NewS3 = new Segment(P1, s.P2, SegmentType.CircleArc, s.ArcCenter);
                                    newSegments.Add(NewS1);
                                    newSegments.Add(NewS2);
                                    newSegments.Add(NewS3);
                                    SegmentCOunts.Add(3);
                                }
                            }
                            else if (!(P2.Equals(s.P1) || P2.Equals(s.P2)))
                            {
                                segmentsToRemove.Add(s);
                                Segment News = new Segment(s.P1, P2, SegmentType.CircleArc, s.ArcCenter);
                                Segment NewS = new Segment(P2, s.P2, SegmentType.CircleArc, s.ArcCenter);
                                newSegments.Add(News);
                                newSegments.Add(NewS);
                                SegmentCOunts.Add(2);
                            }
                            else if (!(P1.Equals(s.P1) || P1.Equals(s.P2)))
                            {
                                segmentsToRemove.Add(s);
                                Segment News = new Segment(s.P1, P1, SegmentType.CircleArc, s.ArcCenter);
                                Segment NewS = new Segment(P1, s.P2, SegmentType.CircleArc, s.ArcCenter);
                                newSegments.Add(News);
                                newSegments.Add(NewS);
                                SegmentCOunts.Add(2);
                            }
                        }
                    }
                }
            }
            // segmentsToRemove and SegmentCOunts are filled in step, one entry per split arc.
            // count walks newSegments, taking 2 or 3 pieces per entry. The pieces take the arc's
            // place in the list, so the outline keeps its order.
            int count = 0;
            int j2 = 0;
            foreach (Segment s in segmentsToRemove)
            {
                // The position is looked up per arc because earlier insertions shift the later
                // entries.
                int i = rotated.Segments.IndexOf(s);
                if (i >= 0)
                {
                    rotated.Segments.RemoveAt(i);
                    for (int k = 1; k <= SegmentCOunts[j2]; k++)
                    {
                        rotated.Segments.Insert(i + k - 1, newSegments[count]);
                        count += 1;
                    }
                }
                j2 += 1;
            }

            // After this pair of calls, the heights run in the reverse of
            // ComparePointsByYCordinate's order, and CreateFromOnePolygon pairs neighbours in that
            // order.
            PointsY.Sort(PointCordYComparer.ComparePointsByYCordinate);
            PointsY.Reverse();
            return PointsY;
        }

        /// <summary>
        /// Rebuilds CLPolygons, PointsY and the bounds from Polygons for the given axis angle,
        /// processing each polygon into its own slot before merging. HandleReinforcementsAsPoints
        /// only affects polygons flagged IsReinforcement.
        /// </summary>
        public void Create(double _NeutralAxisAngle, bool HandleReinforcementsAsPoints, bool parallel)
        {
            // Bounds are reset here and only widened in CreateFromOnePolygon, so they cover
            // exactly this call's polygons.
            minx = double.MaxValue;
            maxx = double.MinValue;
            miny = double.MaxValue;
            maxy = double.MinValue;
            // Stored in a field because CreateFromOnePolygon receives only the polygon's number.
            NeutralAxisAngle = _NeutralAxisAngle;
            int n = Polygons.Count;
            // One slot per polygon, filled at index i - 1; with no polygons both arrays are empty
            // and every output ends up empty.
            TempCLPolygons = new List<CurviLinearPolygon>[n];
            TempPointsY = new List<Point>[n];
            // Numbers here are 1-based; CreateFromOnePolygon subtracts one.
            for (int i = 1; i < n + 1; i++)
            {
                CreateFromOnePolygon(i);
            }
            CLPolygons = new List<CurviLinearPolygon>();
            PointsY.Clear();
            for (int i = 1; i <= n; i++)
            {
                foreach (CurviLinearPolygon cl in TempCLPolygons[i - 1])
                {
                    // Every piece of a reinforcement polygon takes the caller's flag; pieces of
                    // all other polygons get false.
                    cl.IsReinforcementAndHandleAsConcLoad = Polygons[i - 1].IsReinforcement ? HandleReinforcementsAsPoints : false;
                }
                CLPolygons.AddRange(TempCLPolygons[i - 1]);
                // PointsY is cleared above, so only heights from this call are in the list.
                PointsY.AddRange(TempPointsY[i - 1]);
            }
        }

        /// <summary>
        /// Per-polygon piece lists indexed by polygon position, filled during Create.
        /// </summary>
        private List<CurviLinearPolygon>[] TempCLPolygons;
        /// <summary>
        /// Angle by which every polygon is rotated before slicing.
        /// </summary>
        private double NeutralAxisAngle;
        /// <summary>
        /// Per-polygon strip heights, kept in step with TempCLPolygons.
        /// </summary>
        private List<Point>[] TempPointsY;

        /// <summary>
        /// Rotates polygon number i (1-based), slices it, stores its pieces and heights in slot i -
        /// 1 and widens the shared bounds.
        /// </summary>
        private void CreateFromOnePolygon(int i)
        {
            Polygon Polygon = this.Polygons[i - 1];
            Polygon rotated = Polygon.RotateSystem(NeutralAxisAngle);
            TempCLPolygons[i - 1] = new List<CurviLinearPolygon>();
            TempPointsY[i - 1] = new List<Point>();
            double _minx, _maxx, _miny, _maxy;
            // A DoubleArc polygon that has a 360-degree arc is built as a ring between its
            // smallest and largest arc radius, with no strip slicing.
            bool IsCircular = false;
            if (rotated.Type == PolygonType.DoubleArc)
            {
                foreach (Segment s in rotated.Segments)
                {
                    if (s.Type == SegmentType.CircleArc)
                    {
                        if (s.TotalAngle == 360)
                        {
                            IsCircular = true;
                            break;
                        }
                    }
                }
                if (IsCircular)
                {
                    double Rmin = double.MaxValue;
                    double Rmax = double.MinValue;
                    // Rmin and Rmax span all arc radii, but Center comes from the last arc seen,
                    // and both circles use that one centre.
                    Point Center = null;
                    foreach (Segment s in rotated.Segments)
                    {
                        if (s.Type == SegmentType.CircleArc)
                        {
                            Rmin = Math.Min(Rmin, s.Radius);
                            Rmax = Math.Max(Rmax, s.Radius);
                            Center = s.ArcCenter;
                        }
                    }
                    // Outer disk of radius Rmax: its bottom and top corners each appear twice, and
                    // both sides curve about Center.
                    CurviLinearPolygon CL1 = new CurviLinearPolygon();
                    CL1.MaterialIndex = rotated.MaterialIndexProperty;
                    CL1.LeftSideCurved = true;
                    CL1.LeftArcCenter = Center;
                    CL1.RightSideCurved = true;
                    CL1.RightArcCenter = Center;
                    CL1.Point1 = new Point(Center.x, Center.y - Rmax);
                    CL1.Point2 = new Point(Center.x, Center.y - Rmax);
                    CL1.Point3 = new Point(Center.x, Center.y + Rmax);
                    CL1.Point4 = new Point(Center.x, Center.y + Rmax);
                    CL1.CalculateD5D6();
                    // Inner disk of radius Rmin, built the same way; the material branch below
                    // marks it IsBackground.
                    CurviLinearPolygon CL2 = new CurviLinearPolygon();
                    CL2.MaterialIndex = rotated.MaterialIndexProperty;
                    CL2.LeftSideCurved = true;
                    CL2.LeftArcCenter = Center;
                    CL2.RightSideCurved = true;
                    CL2.RightArcCenter = Center;
                    CL2.Point1 = new Point(Center.x, Center.y - Rmin);
                    CL2.Point2 = new Point(Center.x, Center.y - Rmin);
                    CL2.Point3 = new Point(Center.x, Center.y + Rmin);
                    CL2.Point4 = new Point(Center.x, Center.y + Rmin);
                    CL2.CalculateD5D6();
                    // A negative material index leaves out the ring's own pair, and the background
                    // pair is tested separately, so a ring can yield 0, 2 or 4 pieces.
                    if (rotated.MaterialIndexProperty >= 0)
                    {
                        CL1.MaterialIndex = rotated.MaterialIndexProperty;
                        CL1.IsBackground = false;
                        CL2.MaterialIndex = rotated.MaterialIndexProperty;
                        CL2.IsBackground = true;
                        TempCLPolygons[i - 1].Add(CL1);
                        TempCLPolygons[i - 1].Add(CL2);
                    }
                    if (rotated.BackgroundMaterialIndexProperty > -1)
                    {
                        // CL3 copies CL1 and CL4 copies CL2 with the background material, but
                        // their IsBackground flags are the reverse of CL1/CL2. D5 and D6 are
                        // copied, so CalculateD5D6 is not run again.
                        CurviLinearPolygon CL3 = new CurviLinearPolygon();
                        CL3.LeftArcCenter = CL1.LeftArcCenter.Clone();
                        CL3.LeftSideCurved = CL1.LeftSideCurved;
                        CL3.Point1 = CL1.Point1.Clone();
                        CL3.Point2 = CL1.Point2.Clone();
                        CL3.Point3 = CL1.Point3.Clone();
                        CL3.Point4 = CL1.Point4.Clone();
                        CL3.RightArcCenter = CL1.RightArcCenter;
                        CL3.RightSideCurved = CL1.RightSideCurved;
                        CL3.D5 = CL1.D5;
                        CL3.D6 = CL1.D6;
                        CL3.MaterialIndex = rotated.BackgroundMaterialIndexProperty;
                        CL3.IsBackground = true;
                        CurviLinearPolygon CL4 = new CurviLinearPolygon();
                        CL4.LeftArcCenter = CL2.LeftArcCenter.Clone();
                        CL4.LeftSideCurved = CL2.LeftSideCurved;
                        CL4.Point1 = CL2.Point1.Clone();
                        CL4.Point2 = CL2.Point2.Clone();
                        CL4.Point3 = CL2.Point3.Clone();
                        CL4.Point4 = CL2.Point4.Clone();
                        CL4.RightArcCenter = CL2.RightArcCenter;
                        CL4.RightSideCurved = CL2.RightSideCurved;
                        CL4.D5 = CL2.D5;
                        CL4.D6 = CL2.D6;
                        CL4.MaterialIndex = rotated.BackgroundMaterialIndexProperty;
                        CL4.IsBackground = false;
                        TempCLPolygons[i - 1].Add(CL3);
                        TempCLPolygons[i - 1].Add(CL4);
                    }
                    // Ring bounds use a margin of five times Rmax. Example: centre (0, 0) and Rmax
                    // = 2 give x and y from -10 to 10, and these two heights are the ring's only
                    // PointsY entries.
                    double _maxx1 = Center.x + 5 * Rmax;
                    double _minx1 = Center.x - 5 * Rmax;
                    double _maxy1 = Center.y + 5 * Rmax;
                    double _miny1 = Center.y - 5 * Rmax;
                    TempPointsY[i - 1].Add(new Point(0, _miny1));
                    TempPointsY[i - 1].Add(new Point(0, _maxy1));
                    minx = Math.Min(minx, _minx1);
                    maxx = Math.Max(maxx, _maxx1);
                    miny = Math.Min(miny, _miny1);
                    maxy = Math.Max(maxy, _maxy1);
                    // Returns early, so CalculateYPoints never runs for rings and their arcs stay
                    // unsplit.
                    return;
                }
            }
            // The returned list becomes this polygon's slot, and CalculateYPoints has already
            // split rotated.Segments before the strips below are built.
            List<Point> PointsY1 = CalculateYPoints(rotated, out _minx, out _maxx, out _miny, out _maxy);
            this.TempPointsY[i - 1] = PointsY1;
            minx = Math.Min(minx, _minx);
            maxx = Math.Max(maxx, _maxx);
            miny = Math.Min(miny, _miny);
            maxy = Math.Max(maxy, _maxy);
            // N heights give N - 1 strips, one per neighbouring pair, and fewer than two heights
            // give no pieces. The earlier height is passed first, so it becomes the line for
            // Point3/Point4.
            int j;
            for (j = 2; j < PointsY1.Count + 1; j++)
            {
                double y;
                double _y;
                y = PointsY1[j - 2].y;
                _y = PointsY1[j - 1].y;
                TempCLPolygons[i - 1].AddRange(this.CreateBetween2YPoints(y, _y, rotated, _minx, _maxx, _miny, _maxy));
            }
        }

        /// <summary>
        /// Builds the pieces of one strip between the heights _y and y. A horizontal line at the
        /// mid height finds the boundary crossings. Each neighbouring pair of crossings whose
        /// midpoint lies inside the polygon becomes one piece, with corners where the two crossed
        /// segments meet the lines at y and _y.
        /// </summary>
        private List<CurviLinearPolygon> CreateBetween2YPoints(double _y, double y, Polygon rotated, double minx, double maxx, double miny, double maxy)
        {
            List<CurviLinearPolygon> results = new List<CurviLinearPolygon>();
            // The lines reach 100 ZeroDist past the padded bounds at both ends, so they extend
            // past the whole outline.
            Segment LowSegment = new Segment(new Point(minx - 100 * GeometricParameters.ZeroDist, y), new Point(maxx + 100 * GeometricParameters.ZeroDist, y), SegmentType.Straight, null);
            Segment HighSegment = new Segment(new Point(minx - 100 * GeometricParameters.ZeroDist, _y), new Point(maxx + 100 * GeometricParameters.ZeroDist, _y), SegmentType.Straight, null);
            List<Segment> Temp1 = new List<Segment>();
            List<Segment> Local = new List<Segment>();
            // The mid height lies strictly between two neighbouring boundary heights, and the code
            // treats Local as holding, at each index, the segment that crossing lies on.
            double Mean = (y + _y) / 2;
            Segment MiddleHorizontalSegment = new Segment(new Point(minx - 100 * GeometricParameters.ZeroDist, Mean), new Point(maxx + 100 * GeometricParameters.ZeroDist, Mean), SegmentType.Straight, null);
            List<Point> Intersections = rotated.GetIntersectionsWithStraightLine(MiddleHorizontalSegment, out Temp1, out Local);
            int j;
            int count = Intersections.Count;
            // Insertion sort by x. Each move also moves the matching Local segment as a clone, so
            // every crossing keeps its own segment. Example: x order 5, 1, 3 becomes 1, 3, 5.
            for (j = 1; j < count; j++)
            {
                Point P1;
                Segment Loc;
                int k;
                if (!(Intersections[j - 1].x <= Intersections[j].x))
                {
                    P1 = Intersections[j];
                    Loc = Local[j].Clone();
                    for (k = j - 1; k >= 0; k += -1)
                    {
                        if (Intersections[k].x <= P1.x)
                        {
                            break;
                        }
                        Intersections[k + 1] = new Point(Intersections[k].x, Intersections[k].y);
                        Local[k + 1] = Local[k].Clone();
                    }
                    Intersections[k + 1] = new Point(P1.x, P1.y);
                    Local[k + 1] = Loc.Clone();
                }
            }
            int l = 0;
            Point p1 = null;
            Point p2 = null;
            // Walks neighbouring crossings: p1 is the previous crossing and p2 the current one,
            // and Local[l - 1] and Local[l] are the left and right sides of the candidate piece.
            foreach (Point P in Intersections)
            {
                if (l > 0)
                {
                    Polygon Poly = null;
                    p2 = Intersections[l];
                    // The midpoint between two crossings on the mid line decides whether that gap
                    // is filled; empty gaps are skipped by this test rather than by pairing
                    // crossings two by two.
                    Point PIn = new Point((p2.x + p1.x) / 2, (y + _y) / 2);
                    List<Polygon> Temp = new List<Polygon>();
                    if (rotated.PointInside(PIn))
                    {
                        Temp.Add(rotated);
                    }
                    // Temp holds at most rotated itself, so this nesting check compares no two
                    // polygons and marks nothing; Poly ends as rotated when the midpoint is
                    // inside, else null.
                    int q = 0;
                    int w = 0;
                    bool[] Remove = new bool[Temp.Count];
                    foreach (Polygon P0 in Temp)
                    {
                        w = 0;
                        foreach (Polygon P0j in Temp)
                        {
                            if (!(q == w))
                            {
                                if (P0.PolygonInsidePolygon(P0j))
                                {
                                    Remove[w] = true;
                                }
                                w++;
                            }
                            else
                            {
                                w++;
                                continue;
                            }
                        }
                        q++;
                    }
                    for (int k = 1; k <= Temp.Count; k++)
                    {
                        if (!Remove[k - 1])
                        {
                            Poly = Temp[k - 1];
                            break;
                        }
                    }
                    if (Poly != null)
                    {
                        CurviLinearPolygon CL = new CurviLinearPolygon();
                        CL.IsBackground = false;
                        Point pL1L = null;
                        Point pL1H = null;
                        bool IsPoint1A = true;
                        bool B = false;
                        bool Found = false;
                        Point pL1 = null;
                        // Point1 is where the left side meets the line at y. Up to two hits can
                        // come back: a single hit is taken, otherwise the one inside the segment's
                        // coordinate limits. If both or neither are inside, the one with the
                        // smaller angle from PointInSegmentCoordinateLimits is taken.
                        Tools.SegmentLineIntersection(Local[l - 1], LowSegment, out pL1L, out pL1H, out B, false, false, false, out Found);
                        if (pL1L != null && pL1H == null)
                        {
                            pL1 = pL1L;
                        }
                        else if (pL1L == null && pL1H != null)
                        {
                            pL1 = pL1H;
                        }
                        else if (pL1L != null && pL1H != null)
                        {
                            bool Bl = Local[l - 1].PointInSegmentCoordinateLimits(pL1L);
                            bool Bh = Local[l - 1].PointInSegmentCoordinateLimits(pL1H);
                            if (Bl && !Bh)
                            {
                                pL1 = pL1L;
                            }
                            else if (Bh && !Bl)
                            {
                                pL1 = pL1H;
                            }
                            else
                            {
                                Local[l - 1].PointInSegmentCoordinateLimits(pL1L, out double thetal1);
                                Local[l - 1].PointInSegmentCoordinateLimits(pL1H, out double thetah1);
                                if (thetal1 < thetah1)
                                {
                                    pL1 = pL1L;
                                }
                                else
                                {
                                    pL1 = pL1H;
                                }
                            }
                        }
                        // A missing corner clears IsPoint1A and the piece is dropped below; the
                        // other three corners follow the same rule.
                        if (pL1 == null)
                        {
                            IsPoint1A = false;
                        }
                        else
                        {
                            CL.Point1 = pL1.Clone();
                        }
                        Point pL2 = null;
                        // Point2 is where the right side meets the line at y, chosen by the same
                        // rules.
                        Tools.SegmentLineIntersection(Local[l - 1 + 1], LowSegment, out pL1L, out pL1H, out B, false, false, false, out Found);
                        if (pL1L != null && pL1H == null)
                        {
                            pL2 = pL1L;
                        }
                        else if (pL1L == null && pL1H != null)
                        {
                            pL2 = pL1H;
                        }
                        else if (pL1L != null && pL1H != null)
                        {
                            bool Bl = Local[l - 1 + 1].PointInSegmentCoordinateLimits(pL1L);
                            bool Bh = Local[l - 1 + 1].PointInSegmentCoordinateLimits(pL1H);
                            if (Bl && !Bh)
                            {
                                pL2 = pL1L;
                            }
                            else if (Bh && !Bl)
                            {
                                pL2 = pL1H;
                            }
                            else
                            {
                                Local[l - 1 + 1].PointInSegmentCoordinateLimits(pL1L, out double thetal1);
                                Local[l - 1 + 1].PointInSegmentCoordinateLimits(pL1H, out double thetah1);
                                if (thetal1 < thetah1)
                                {
                                    pL2 = pL1L;
                                }
                                else
                                {
                                    pL2 = pL1H;
                                }
                            }
                        }
                        if (pL2 == null)
                        {
                            IsPoint1A = false;
                        }
                        else
                        {
                            CL.Point2 = pL2.Clone();
                        }
                        Point pL3 = null;
                        // Point3 is where the right side meets the line at _y.
                        Tools.SegmentLineIntersection(Local[l - 1 + 1], HighSegment, out pL1L, out pL1H, out B, false, false, false, out Found);
                        if (pL1L != null && pL1H == null)
                        {
                            pL3 = pL1L;
                        }
                        else if (pL1L == null && pL1H != null)
                        {
                            pL3 = pL1H;
                        }
                        else if (pL1L != null && pL1H != null)
                        {
                            bool Bl = Local[l - 1 + 1].PointInSegmentCoordinateLimits(pL1L);
                            bool Bh = Local[l - 1 + 1].PointInSegmentCoordinateLimits(pL1H);
                            if (Bl && !Bh)
                            {
                                pL3 = pL1L;
                            }
                            else if (Bh && !Bl)
                            {
                                pL3 = pL1H;
                            }
                            else
                            {
                                Local[l - 1 + 1].PointInSegmentCoordinateLimits(pL1L, out double thetal1);
                                Local[l - 1 + 1].PointInSegmentCoordinateLimits(pL1H, out double thetah1);
                                if (thetal1 < thetah1)
                                {
                                    pL3 = pL1L;
                                }
                                else
                                {
                                    pL3 = pL1H;
                                }
                            }
                        }
                        if (pL3 == null)
                        {
                            IsPoint1A = false;
                        }
                        else
                        {
                            CL.Point3 = pL3.Clone();
                        }
                        Point pL4 = null;
                        // Point4 is where the left side meets the line at _y, so the corners run
                        // 1, 2, 3, 4 around the piece.
                        Tools.SegmentLineIntersection(Local[l - 1], HighSegment, out pL1L, out pL1H, out B, false, false, false, out Found);
                        if (pL1L != null && pL1H == null)
                        {
                            pL4 = pL1L;
                        }
                        else if (pL1L == null && pL1H != null)
                        {
                            pL4 = pL1H;
                        }
                        else if (pL1L != null && pL1H != null)
                        {
                            bool Bl = Local[l - 1].PointInSegmentCoordinateLimits(pL1L);
                            bool Bh = Local[l - 1].PointInSegmentCoordinateLimits(pL1H);
                            if (Bl && !Bh)
                            {
                                pL4 = pL1L;
                            }
                            else if (Bh && !Bl)
                            {
                                pL4 = pL1H;
                            }
                            else
                            {
                                Local[l - 1].PointInSegmentCoordinateLimits(pL1L, out double thetal1);
                                Local[l - 1].PointInSegmentCoordinateLimits(pL1H, out double thetah1);
                                if (thetal1 < thetah1)
                                {
                                    pL4 = pL1L;
                                }
                                else
                                {
                                    pL4 = pL1H;
                                }
                            }
                        }
                        if (pL4 == null)
                        {
                            IsPoint1A = false;
                        }
                        else
                        {
                            CL.Point4 = pL4.Clone();
                        }
                        // When all corners exist, ye is Point1's height and ys1 is Point3's; a
                        // piece whose two corner pairs share one height has no thickness and is
                        // skipped.
                        double ye = 0;
                        double ys1 = 1;
                        if (pL1 == null && pL2 == null || pL3 == null && pL4 == null)
                        {
                            IsPoint1A = false;
                        }
                        else
                        {
                            if (pL1 == null)
                            {
                                ye = pL2.y;
                            }
                            else
                            {
                                ye = pL1.y;
                            }
                            if (pL3 == null)
                            {
                                ys1 = pL4.y;
                            }
                            else
                            {
                                ys1 = pL3.y;
                            }
                        }
                        // Also skips a piece with two straight sides whose left and right corners
                        // coincide in x on both lines, so it has no width.
                        if (IsPoint1A && ys1 != ye)
                        {
                            if (!(pL1.x == pL2.x && (pL3.x == pL4.x & Local[l - 1].Type == SegmentType.Straight) & Local[l].Type == SegmentType.Straight))
                            {
                                // A side is curved where its bounding segment is an arc, and then
                                // uses that arc's centre; D5 and D6 are computed only after all
                                // corners and sides are set.
                                CL.MaterialIndex = Poly.MaterialIndexProperty;
                                CL.LeftSideCurved = Local[l - 1].Type == SegmentType.CircleArc;
                                CL.LeftArcCenter = Local[l - 1].ArcCenter;
                                CL.RightSideCurved = Local[l].Type == SegmentType.CircleArc;
                                CL.RightArcCenter = Local[l].ArcCenter;
                                CL.CalculateD5D6();
                                // CL is kept only for a non-negative material index, but it still
                                // serves as the template for the background copy.
                                if (Poly.MaterialIndexProperty >= 0)
                                {
                                    results.Add(CL);
                                }
                                if (rotated.BackgroundMaterialIndexProperty > -1)
                                {
                                    // The background copy takes the same corners, sides and D5/D6,
                                    // with the background material and IsBackground set; arc
                                    // centres are cloned only when present.
                                    CurviLinearPolygon B1 = new CurviLinearPolygon();
                                    B1.Point1 = CL.Point1.Clone();
                                    B1.Point2 = CL.Point2.Clone();
                                    B1.Point3 = CL.Point3.Clone();
                                    B1.Point4 = CL.Point4.Clone();
                                    B1.MaterialIndex = rotated.BackgroundMaterialIndexProperty;
                                    B1.MaterialSegmentIndex = CL.MaterialSegmentIndex;
                                    B1.IsBackground = true;
                                    if (CL.LeftArcCenter != null)
                                    {
                                        B1.LeftArcCenter = CL.LeftArcCenter.Clone();
                                    }
                                    if (CL.RightArcCenter != null)
                                    {
                                        B1.RightArcCenter = CL.RightArcCenter.Clone();
                                    }
                                    B1.D5 = CL.D5;
                                    B1.D6 = CL.D6;
                                    B1.LeftSideCurved = CL.LeftSideCurved;
                                    B1.RightSideCurved = CL.RightSideCurved;
                                    results.Add(B1);
                                }
                            }
                        }
                    }
                }
                // p1 trails the loop so the next pass pairs it with the following crossing; the
                // first crossing only sets p1.
                p1 = Intersections[l];
                l++;
            }
            return results;
        }
    }
}
