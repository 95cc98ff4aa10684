using System;
using System.Collections.Generic;

namespace MathLib
{
    /// <summary>
    /// Points in space and in plan, and the distance, line and polygon functions the model uses.
    /// </summary>
    public static class Geometry
    {
        [Serializable]
        public struct XYZ
        {
            public double x;
            public double y;
            public double z;

            public XYZ(double _x, double _y, double _z)
            {
                x = _x;
                y = _y;
                z = _z;
            }

            public double Magnitude()
            {
                return Math.Sqrt(x * x + y * y + z * z);
            }
        }

        [Serializable]
        public struct XY
        {
            public double x;
            public double y;
        }

        internal static double Distance(XYZ a, XYZ b)
        {
            return new XYZ(b.x - a.x, b.y - a.y, b.z - a.z).Magnitude();
        }

        /// <summary>
        /// Distance of the projections of a and b on the plane "yz", "xz" or "xy"; e.g. (0,0,0) to
        /// (3,0,4) on "yz" gives 4.
        /// </summary>
        internal static double ProjectedDistance(XYZ a, XYZ b, string plane)
        {
            XYZ d = new XYZ(b.x - a.x, b.y - a.y, b.z - a.z);
            if (plane == "yz") d.x = 0;
            else if (plane == "xz") d.y = 0;
            else if (plane == "xy") d.z = 0;
            return d.Magnitude();
        }

        /// <summary>
        /// True when p lies on the segment p1-p2 within eps; pos is then its distance from p1.
        /// </summary>
        internal static bool PointOn3DLine(XYZ p1, XYZ p2, XYZ p, double eps, out double pos)
        {
            double length = Distance(p1, p2);
            XYZ e = new XYZ((p2.x - p1.x) / length, (p2.y - p1.y) / length, (p2.z - p1.z) / length);
            pos = (p.x - p1.x) * e.x + (p.y - p1.y) * e.y + (p.z - p1.z) * e.z;
            XYZ foot = new XYZ(p1.x + pos * e.x, p1.y + pos * e.y, p1.z + pos * e.z);
            return Distance(foot, p) <= eps && pos >= -eps && pos <= length + eps;
        }

        /// <summary>
        /// True when the infinite lines p1-p2 and p3-p4 meet, that is when their closest points lie
        /// within eps; pCross is then the point halfway between them. Parallel lines do not meet.
        /// </summary>
        internal static bool LineLineIntersect(XYZ p1, XYZ p2, XYZ p3, XYZ p4, double eps, out XYZ pCross)
        {
            pCross = new XYZ();
            XYZ d1 = new XYZ(p2.x - p1.x, p2.y - p1.y, p2.z - p1.z);
            XYZ d2 = new XYZ(p4.x - p3.x, p4.y - p3.y, p4.z - p3.z);
            XYZ r = new XYZ(p1.x - p3.x, p1.y - p3.y, p1.z - p3.z);

            double a = d1.x * d1.x + d1.y * d1.y + d1.z * d1.z;
            double b = d1.x * d2.x + d1.y * d2.y + d1.z * d2.z;
            double c = d2.x * d2.x + d2.y * d2.y + d2.z * d2.z;
            double d = d1.x * r.x + d1.y * r.y + d1.z * r.z;
            double f = d2.x * r.x + d2.y * r.y + d2.z * r.z;
            double denom = a * c - b * b;
            if (Math.Abs(denom) <= eps * eps * a * c)
                return false;

            double s = (b * f - c * d) / denom;
            double t = (a * f - b * d) / denom;
            XYZ q1 = new XYZ(p1.x + s * d1.x, p1.y + s * d1.y, p1.z + s * d1.z);
            XYZ q2 = new XYZ(p3.x + t * d2.x, p3.y + t * d2.y, p3.z + t * d2.z);
            if (Distance(q1, q2) > eps)
                return false;

            pCross = new XYZ((q1.x + q2.x) / 2, (q1.y + q2.y) / 2, (q1.z + q2.z) / 2);
            return true;
        }

        /// <summary>
        /// Twice the signed area term of edge i of the polygon (shoelace formula).
        /// </summary>
        private static double Cross(List<XY> pts, int i)
        {
            XY p = pts[i];
            XY q = pts[(i + 1) % pts.Count];
            return p.x * q.y - q.x * p.y;
        }

        private static double SignedArea(List<XY> pts)
        {
            double area = 0;
            for (int i = 0; i < pts.Count; i++)
                area += Cross(pts, i);
            return area / 2;
        }

        internal static double PolygonArea(List<XY> pts)
        {
            return Math.Abs(SignedArea(pts));
        }

        internal static XY PolygonCentroid(List<XY> pts)
        {
            double area = SignedArea(pts);
            XY c = new XY();
            for (int i = 0; i < pts.Count; i++)
            {
                XY q = pts[(i + 1) % pts.Count];
                c.x += (pts[i].x + q.x) * Cross(pts, i);
                c.y += (pts[i].y + q.y) * Cross(pts, i);
            }
            c.x /= 6 * area;
            c.y /= 6 * area;
            return c;
        }

        /// <summary>
        /// Polar mass moment of inertia about the point "about" of a uniform lamina of the given
        /// total mass: the polar area moment about the origin, moved to the centroid and then to
        /// the point, times mass / area.
        /// </summary>
        internal static double PolygonMassInertiaMomentZ(List<XY> pts, XY about, double mass)
        {
            double area = SignedArea(pts);
            double Io = 0;
            for (int i = 0; i < pts.Count; i++)
            {
                XY p = pts[i];
                XY q = pts[(i + 1) % pts.Count];
                Io += Cross(pts, i) * (p.x * p.x + p.x * q.x + q.x * q.x + p.y * p.y + p.y * q.y + q.y * q.y);
            }
            Io /= 12;

            XY c = PolygonCentroid(pts);
            double Ic = Io - area * (c.x * c.x + c.y * c.y);
            double Iabout = Ic + area * (Math.Pow(about.x - c.x, 2) + Math.Pow(about.y - c.y, 2));
            return Iabout * mass / area;
        }

        /// <summary>
        /// Point-in-polygon by ray casting; a point on an edge counts as inside when onEdgeCounts
        /// is true.
        /// </summary>
        internal static bool InsidePolygon(List<XY> pts, XY p, bool onEdgeCounts)
        {
            bool inside = false;
            for (int i = 0; i < pts.Count; i++)
            {
                XY a = pts[i];
                XY b = pts[(i + 1) % pts.Count];

                double cross = (b.x - a.x) * (p.y - a.y) - (b.y - a.y) * (p.x - a.x);
                if (Math.Abs(cross) <= 1e-12 && p.x >= Math.Min(a.x, b.x) && p.x <= Math.Max(a.x, b.x)
                    && p.y >= Math.Min(a.y, b.y) && p.y <= Math.Max(a.y, b.y))
                    return onEdgeCounts;

                if ((a.y > p.y) != (b.y > p.y) && p.x < a.x + (p.y - a.y) * (b.x - a.x) / (b.y - a.y))
                    inside = !inside;
            }
            return inside;
        }
    }
}
