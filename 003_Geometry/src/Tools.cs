using System;
using System.Collections.Generic;
using System.ComponentModel;

namespace Geometry
{
    /// <summary>
    /// Plane geometry of points, straight segments and circle arcs: distances, angles,
    /// intersections, containment, curve fits, mirroring and offsets.
    /// </summary>
    public static class Tools
    {
        public static double DistanceBetweenPoints(Point p1, Point p2)
        {
            return Math.Sqrt(Math.Pow(p2.x - p1.x, 2) + Math.Pow(p2.y - p1.y, 2));
        }

        /// <summary>
        /// Unsigned distance of p from the infinite line through l1 and l2; callers add the side.
        /// </summary>
        public static double DistanceBetweenPointAndLine(Point p, Point l1, Point l2)
        {
            return Math.Abs((l2.x - l1.x) * (l1.y - p.y) - (l1.x - p.x) * (l2.y - l1.y)) / DistanceBetweenPoints(l1, l2);
        }

        /// <summary>
        /// Polar angle of the direction (x, y) in degrees, from 0 up to but not including 360.
        /// </summary>
        public static double GetAngleInDegrees(double y, double x)
        {
            double angle = Math.Atan2(y, x) * 180 / Math.PI;
            if (angle < 0) angle += 360;
            if (angle >= 360) angle -= 360;
            return angle;
        }

        /// <summary>
        /// Intersections of s, straight or arc, with the straight line through line.P1 and line.P2.
        /// An arc can give two points and a tangent gives one, in int1 first. limitToS and
        /// limitToLine keep only points within the limits of that segment; excludeLimits also drops
        /// points on an end point. coincident tells that s is straight and lies on the line: no
        /// points are given, and with both limits the two must overlap. onLimit tells that a point
        /// lies on an end point of s or of line. Returns true when anything is found.
        /// </summary>
        public static bool SegmentLineIntersection(Segment s, Segment line, out Point int1, out Point int2, out bool coincident, bool limitToS, bool limitToLine, bool excludeLimits, out bool onLimit)
        {
            int1 = null;
            int2 = null;
            coincident = false;
            onLimit = false;
            double length = DistanceBetweenPoints(line.P1, line.P2);
            // Unit direction of the line and its left normal.
            double ux = line.Dx / length, uy = line.Dy / length;
            List<Point> hits = new List<Point>();
            if (s.Type == SegmentType.Straight)
            {
                // Signed distances of the ends of s from the line.
                double d1 = (s.P1.y - line.P1.y) * ux - (s.P1.x - line.P1.x) * uy;
                double d2 = (s.P2.y - line.P1.y) * ux - (s.P2.x - line.P1.x) * uy;
                if (Math.Abs(d1 - d2) < GeometricParameters.ZeroDist)
                {
                    if (Math.Abs(d1) >= GeometricParameters.ZeroDist) return false;
                    coincident = true;
                    if (!(limitToS && limitToLine)) return true;
                    return line.PointInSegmentCoordinateLimits(s.P1) || line.PointInSegmentCoordinateLimits(s.P2) || s.PointInSegmentCoordinateLimits(line.P1);
                }
                double t = d1 / (d1 - d2);
                hits.Add(new Point(s.P1.x + t * s.Dx, s.P1.y + t * s.Dy));
            }
            else
            {
                Point c = s.ArcCenter;
                double r = s.Radius;
                double dc = (c.y - line.P1.y) * ux - (c.x - line.P1.x) * uy;
                if (Math.Abs(dc) > r + GeometricParameters.ZeroDist) return false;
                // Foot of the perpendicular from the centre; a tangent touches there.
                Point foot = new Point(c.x + dc * uy, c.y - dc * ux);
                if (Math.Abs(Math.Abs(dc) - r) < GeometricParameters.ZeroDist) hits.Add(foot);
                else
                {
                    double h = Math.Sqrt(r * r - dc * dc);
                    hits.Add(new Point(foot.x - h * ux, foot.y - h * uy));
                    hits.Add(new Point(foot.x + h * ux, foot.y + h * uy));
                }
            }
            List<Point> found = new List<Point>();
            foreach (Point p in hits)
            {
                if (limitToS && !s.PointInSegmentCoordinateLimits(p)) continue;
                if (limitToLine && !line.PointInSegmentCoordinateLimits(p)) continue;
                bool atLimit = IsEndPoint(p, s) || IsEndPoint(p, line);
                if (excludeLimits && atLimit) continue;
                onLimit |= atLimit;
                found.Add(p);
            }
            if (found.Count > 0) int1 = found[0];
            if (found.Count > 1) int2 = found[1];
            return found.Count > 0;
        }

        private static bool IsEndPoint(Point p, Segment s)
        {
            return p.Equals(s.P1) || p.Equals(s.P2);
        }

        /// <summary>
        /// Intersections of two arcs within the limits of both; touching circles give one point.
        /// areSame tells that both lie on one circle: no points are given, and the result says
        /// whether the arcs overlap.
        /// </summary>
        public static bool ArcArcIntersection(Segment a, Segment b, out Point int1, out Point int2, out bool areSame)
        {
            int1 = null;
            int2 = null;
            double d = DistanceBetweenPoints(a.ArcCenter, b.ArcCenter);
            double ra = a.Radius, rb = b.Radius;
            areSame = d < GeometricParameters.ZeroDist && Math.Abs(ra - rb) < GeometricParameters.ZeroDist;
            if (areSame) return a.PointInSegmentCoordinateLimits(b.P1) || a.PointInSegmentCoordinateLimits(b.P2) || b.PointInSegmentCoordinateLimits(a.P1);
            if (d < GeometricParameters.ZeroDist || d > ra + rb + GeometricParameters.ZeroDist || d < Math.Abs(ra - rb) - GeometricParameters.ZeroDist) return false;
            // Distance from a's centre, along the line of centres, to the chord through the points.
            double along = (d * d + ra * ra - rb * rb) / (2 * d);
            double ux = (b.ArcCenter.x - a.ArcCenter.x) / d, uy = (b.ArcCenter.y - a.ArcCenter.y) / d;
            bool touch = Math.Abs(d - ra - rb) < GeometricParameters.ZeroDist || Math.Abs(d - Math.Abs(ra - rb)) < GeometricParameters.ZeroDist;
            double h = touch ? 0 : Math.Sqrt(Math.Max(0, ra * ra - along * along));
            List<Point> found = new List<Point>();
            foreach (double side in touch ? new[] { 0.0 } : new[] { -1.0, 1.0 })
            {
                Point p = new Point(a.ArcCenter.x + along * ux - side * h * uy, a.ArcCenter.y + along * uy + side * h * ux);
                if (a.PointInSegmentCoordinateLimits(p) && b.PointInSegmentCoordinateLimits(p)) found.Add(p);
            }
            if (found.Count > 0) int1 = found[0];
            if (found.Count > 1) int2 = found[1];
            return found.Count > 0;
        }

        /// <summary>
        /// Intersections of two segments of any type within the limits of both, with the flags of
        /// SegmentLineIntersection: a plain crossing sets neither.
        /// </summary>
        public static bool GeneralSegmentIntersection(Segment a, Segment b, out Point int1, out Point int2, out bool coincident, out bool onLimit)
        {
            if (a.Type == SegmentType.CircleArc && b.Type == SegmentType.CircleArc)
            {
                bool found = ArcArcIntersection(a, b, out int1, out int2, out coincident);
                onLimit = (int1 != null && (IsEndPoint(int1, a) || IsEndPoint(int1, b))) || (int2 != null && (IsEndPoint(int2, a) || IsEndPoint(int2, b)));
                return found;
            }
            if (a.Type == SegmentType.CircleArc) return SegmentLineIntersection(a, b, out int1, out int2, out coincident, true, true, false, out onLimit);
            return SegmentLineIntersection(b, a, out int1, out int2, out coincident, true, true, false, out onLimit);
        }

        /// <summary>
        /// Classic intersection of the segments (x1, y1)-(x2, y2) and (x3, y3)-(x4, y4), end points
        /// included; parallel segments have none.
        /// </summary>
        public static bool get_line_intersection(double x1, double y1, double x2, double y2, double x3, double y3, double x4, double y4, out double ix, out double iy)
        {
            ix = 0;
            iy = 0;
            double s1x = x2 - x1, s1y = y2 - y1, s2x = x4 - x3, s2y = y4 - y3;
            double denominator = s1x * s2y - s2x * s1y;
            if (denominator == 0) return false;
            double s = (s1x * (y1 - y3) - s1y * (x1 - x3)) / denominator;
            double t = (s2x * (y1 - y3) - s2y * (x1 - x3)) / denominator;
            if (s < 0 || s > 1 || t < 0 || t > 1) return false;
            ix = x1 + t * s1x;
            iy = y1 + t * s1y;
            return true;
        }

        /// <summary>
        /// The points of arc where the tangent has the direction angle (degrees), with their polar
        /// angles: theta1 lies 90 degrees ahead of angle, theta2 270 degrees; for angle 0 these are
        /// the top and the bottom of the circle. A point off the arc is null unless
        /// ignoreArcLimits.
        /// </summary>
        public static void FindTangent(bool ignoreArcLimits, double angle, Segment arc, out Point p1, out double theta1, out Point p2, out double theta2)
        {
            double nx = -Math.Sin(angle * Math.PI / 180), ny = Math.Cos(angle * Math.PI / 180);
            double r = arc.Radius;
            theta1 = GetAngleInDegrees(ny, nx);
            theta2 = GetAngleInDegrees(-ny, -nx);
            p1 = new Point(arc.ArcCenter.x + r * nx, arc.ArcCenter.y + r * ny);
            p2 = new Point(arc.ArcCenter.x - r * nx, arc.ArcCenter.y - r * ny);
            if (ignoreArcLimits) return;
            if (!arc.PointInSegmentCoordinateLimits(p1)) p1 = null;
            if (!arc.PointInSegmentCoordinateLimits(p2)) p2 = null;
        }

        /// <summary>
        /// True when p lies inside the circle of the arc, not on it.
        /// </summary>
        public static bool PointInsideArcSegment(Segment arc, Point p)
        {
            return DistanceBetweenPoints(arc.ArcCenter, p) < arc.Radius - GeometricParameters.ZeroDist;
        }

        /// <summary>
        /// Ray casting over the closed outline through vertices; a point on an edge is inside.
        /// </summary>
        public static bool PointInsideStraightPolygon(List<Point> vertices, Point p)
        {
            bool inside = false;
            for (int i = 0, j = vertices.Count - 1; i < vertices.Count; j = i++)
            {
                Point a = vertices[i], b = vertices[j];
                if (new Segment(b, a).PointOnSegment(p)) return true;
                if ((a.y > p.y) != (b.y > p.y) && p.x < a.x + (b.x - a.x) * (p.y - a.y) / (b.y - a.y)) inside = !inside;
            }
            return inside;
        }

        /// <summary>
        /// y = a x + b through two points.
        /// </summary>
        public static void FitToLinearCurve(double x1, double y1, double x2, double y2, out double a, out double b)
        {
            a = (y2 - y1) / (x2 - x1);
            b = y1 - a * x1;
        }

        /// <summary>
        /// y = a x^2 + b x + c through three points (from Newton's divided differences).
        /// </summary>
        public static void FitToQuadraticCurve(double x1, double y1, double x2, double y2, double x3, double y3, out double a, out double b, out double c)
        {
            double d12 = (y2 - y1) / (x2 - x1), d23 = (y3 - y2) / (x3 - x2);
            a = (d23 - d12) / (x3 - x1);
            b = d12 - a * (x1 + x2);
            c = y1 - d12 * x1 + a * x1 * x2;
        }

        /// <summary>
        /// y = a x^3 + b x^2 + c x + d through four points (from Newton's divided differences).
        /// </summary>
        public static void FitToCubicCurve(double x1, double y1, double x2, double y2, double x3, double y3, double x4, double y4, out double a, out double b, out double c, out double d)
        {
            double d12 = (y2 - y1) / (x2 - x1), d23 = (y3 - y2) / (x3 - x2), d34 = (y4 - y3) / (x4 - x3);
            double d123 = (d23 - d12) / (x3 - x1), d234 = (d34 - d23) / (x4 - x2);
            a = (d234 - d123) / (x4 - x1);
            b = d123 - a * (x1 + x2 + x3);
            c = d12 - d123 * (x1 + x2) + a * (x1 * x2 + x1 * x3 + x2 * x3);
            d = y1 - d12 * x1 + d123 * x1 * x2 - a * x1 * x2 * x3;
        }

        /// <summary>
        /// Reflection of p across the infinite line through axis.P1 and axis.P2.
        /// </summary>
        public static Point MirrorPointAboutAxis(Point p, Segment axis)
        {
            double t = ((p.x - axis.P1.x) * axis.Dx + (p.y - axis.P1.y) * axis.Dy) / (axis.Dx * axis.Dx + axis.Dy * axis.Dy);
            return new Point(2 * (axis.P1.x + t * axis.Dx) - p.x, 2 * (axis.P1.y + t * axis.Dy) - p.y);
        }

        /// <summary>
        /// The straight segment s moved by distance along its normal: to the left of P1->P2 when
        /// distance is positive, to the right when negative.
        /// </summary>
        public static Segment FindParallelSegmentAtDistance(Segment s, double distance)
        {
            double length = DistanceBetweenPoints(s.P1, s.P2);
            double nx = -s.Dy / length * distance, ny = s.Dx / length * distance;
            return new Segment(new Point(s.P1.x + nx, s.P1.y + ny), new Point(s.P2.x + nx, s.P2.y + ny));
        }

        /// <summary>
        /// p1 + k (p2 - p1): p2 moved along the line from p1 so that its distance is scaled by k.
        /// </summary>
        public static Point FindNewP2AfterScale(Point p1, Point p2, double k)
        {
            return new Point(p1.x + k * (p2.x - p1.x), p1.y + k * (p2.y - p1.y));
        }

        /// <summary>
        /// The two sides of a band around the polyline pts: segsUp at distance up to the left of
        /// its direction, segsDown at distance down to the right, one segment per segment of pts,
        /// joined at mitred corners (also at the start of a closed polyline).
        /// </summary>
        public static void CreatePolygonFromItsCentroidLine(BindingList<Point> pts, double up, double down, out List<Segment> segsUp, out List<Segment> segsDown)
        {
            segsUp = OffsetPolyline(pts, up);
            segsDown = OffsetPolyline(pts, -down);
        }

        private static List<Segment> OffsetPolyline(IList<Point> pts, double distance)
        {
            int n = pts.Count;
            bool closed = pts[0].Equals(pts[n - 1]);
            List<Segment> offsets = new List<Segment>();
            for (int i = 1; i < n; i++) offsets.Add(FindParallelSegmentAtDistance(new Segment(pts[i - 1], pts[i]), distance));
            List<Point> corners = new List<Point>();
            for (int k = 0; k < n; k++)
            {
                Segment before = k > 0 ? offsets[k - 1] : closed ? offsets[n - 2] : null;
                Segment after = k < n - 1 ? offsets[k] : closed ? offsets[0] : null;
                Point corner = null, other;
                bool parallel, onLimit;
                if (before != null && after != null) SegmentLineIntersection(before, after, out corner, out other, out parallel, false, false, false, out onLimit);
                corners.Add(corner ?? (before == null ? after.P1 : before.P2));
            }
            List<Segment> result = new List<Segment>();
            for (int k = 1; k < n; k++) result.Add(new Segment(corners[k - 1], corners[k]));
            return result;
        }
    }
}
