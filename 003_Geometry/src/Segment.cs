/*
 * Models a 2D segment between P1 and P2 that is either straight or a circular arc around
 * ArcCenter. Bounds, slope, intercept and endpoint angles are recomputed from the public fields on
 * every read, so they follow any later change to the points. An arc runs from theta1 to theta2 by
 * increasing angle, and TotalAngle is that sweep in degrees. The point tests allow ZeroDist or
 * angular slack, and the rotate and translate methods build new segments instead of changing this
 * one.
 */
using System;

namespace Geometry
{
    [Serializable]
    public class Segment
    {
        public Point P1, P2;
        public SegmentType Type;
        public Point ArcCenter;
        public Segment()
        { }
        /// <summary>
        /// Stores the results of Clone on each point rather than the passed objects; ArcCenter
        /// stays null when none is given, and Radius and every arc branch read it.
        /// </summary>
        public Segment(Point _P1, Point _P2, SegmentType _Type, Point _ArcCenter)
        {
            P1 = _P1.Clone();
            P2 = _P2.Clone();
            Type = _Type;
            if (_ArcCenter != null) ArcCenter = _ArcCenter.Clone();
        }
        public Segment(Point _P1, Point _P2) : this(_P1, _P2, SegmentType.Straight, null)
        { }
        public Segment(Point _P1, Point _P2, SegmentType _Type) : this(_P1, _P2, _Type, null)
        { }

        #region Basic Properties
        /// <summary>
        /// Measured from P1 only, so P2 is taken to lie at the same distance from the centre.
        /// </summary>
        public double Radius
        {
            get { return Tools.DistanceBetweenPoints(P1, ArcCenter); }
        }

        public double minx
        {
            get { return Math.Min(P1.x, P2.x); }
        }

        public double miny
        {
            get { return Math.Min(P1.y, P2.y); }
        }

        public double maxx
        {
            get { return Math.Max(P1.x, P2.x); }
        }

        public double maxy
        {
            get { return Math.Max(P1.y, P2.y); }
        }

        public double Dx
        {
            get { return P2.x - P1.x; }
        }

        public double Dy
        {
            get { return P2.y - P1.y; }
        }

        /// <summary>
        /// Division by Dx yields infinity or NaN for a vertical segment, so callers check xEquals
        /// first; for (0,1)-(2,5), lamda is 2 and b is 1.
        /// </summary>
        public double lamda
        {
            get { return (Dy / Dx); }
        }

        public double b
        {
            get { return P1.y - lamda * P1.x; }
        }
        /// <summary>
        /// True when the segment is vertical within ZeroDist; yEquals is the horizontal
        /// counterpart.
        /// </summary>
        public bool xEquals
        {
            get { return Math.Abs(Dx) < GeometricParameters.ZeroDist; }
        }

        public bool yEquals
        {
            get { return Math.Abs(Dy) < GeometricParameters.ZeroDist; }
        }

        public double theta1
        {
            get
            {
                return GetAngleAtPoint(P1);
            }
        }

        public double theta2
        {
            get
            {
                return GetAngleAtPoint(P2);
            }
        }
        #endregion

        /// <summary>
        /// Scales the offset from the centre by Radius and passes it as (y, x) to
        /// Tools.GetAngleInDegrees, so the result depends only on the direction of p from
        /// ArcCenter.
        /// </summary>
        public double GetAngleAtPoint(Point p)
        {
            double x1, y1;
            x1 = (p.x - ArcCenter.x) / Radius;
            y1 = (p.y - ArcCenter.y) / Radius;              
            double theta = Tools.GetAngleInDegrees(y1, x1);
            return theta;
        }
        public double TotalAngle
        {
            get
            {
                return GetAngleFromP1ToPointAtTheta(theta2);
            }
        }
        /// <summary>
        /// Returns the sweep from theta1 to theta going by increasing angle. The tolerance is the
        /// angle, in degrees, that an arc of length ZeroDist subtends at this radius; within it the
        /// result is 360, so TotalAngle never yields 0 and an arc whose ends coincide reads as a
        /// full circle. Example: theta1 = 350 and theta = 10 give alpha = -340, returned as 20.
        /// </summary>
        public double GetAngleFromP1ToPointAtTheta(double theta)
        {
            if (Math.Abs(theta1 - theta) < GeometricParameters.ZeroDist / Radius * 180 / Math.PI) return 360;
            double alpha = theta - theta1;
            if (alpha < 0) return 360 + alpha;
            return alpha;
        }

        #region Point relations
        public bool PointOnSegment(Point p)
        {
            // The vertical case is split off because lamda is undefined there; the other line test
            // measures the error vertically, not perpendicular to the line.
            if (Type == SegmentType.Line)
            {
                if (xEquals) return Math.Abs(p.x - P1.x) < GeometricParameters.ZeroDist && p.y + GeometricParameters.ZeroDist >= miny && p.y - GeometricParameters.ZeroDist <= maxy;
                else return Math.Abs(lamda * p.x + b - p.y) < GeometricParameters.ZeroDist && PointInSegmentCoordinateLimits(p);
            }
            else
            {
                // On the circle if the distance to the centre matches Radius within ZeroDist, then
                // limited to the arc's angular range.
                return Math.Abs(Radius - Math.Sqrt(Math.Pow(p.x - ArcCenter.x, 2) + Math.Pow(p.y - ArcCenter.y, 2))) <= GeometricParameters.ZeroDist && PointInSegmentCoordinateLimits(p);
            }
        }
        /// <summary>
        /// For lines, a bounding-box test with ZeroDist slack that skips an axis with no extent; if
        /// both axes have none, the segment is a point and p must equal P1.
        /// </summary>
        public bool PointInSegmentCoordinateLimits(Point p)
        {

            bool xShcita, yShcita;
            if (Type == SegmentType.Line)
            {
                xShcita = true;
                yShcita = true;
                if (!xEquals) xShcita = p.x + GeometricParameters.ZeroDist >= minx && p.x - GeometricParameters.ZeroDist <= maxx;
                if (!yEquals) yShcita = p.y + GeometricParameters.ZeroDist >= miny && p.y - GeometricParameters.ZeroDist <= maxy;
                if (xEquals && yEquals) return p.Equals(P1);
                if (xShcita) return yShcita;
                else return false;
            }
            else //circle arc
            {

                // A full circle accepts every direction.
                if (TotalAngle == 360) return true;
                double d = Tools.DistanceBetweenPoints(ArcCenter, p);
                double x1, y1;
                // Normalised by p's own distance, not Radius, so only the direction of p matters
                // here.
                x1 = (p.x - ArcCenter.x) / d;
                y1 = (p.y - ArcCenter.y) / d;   
           
                double angle1 = Tools.GetAngleInDegrees(y1, x1);
                double xAngle = GeometricParameters.ZeroAngle; ;
                if (xAngle > 180) xAngle = 360 - xAngle;
                // When theta2 > theta1 the arc does not cross the angle wrap and theta1 +
                // TotalAngle equals theta2; otherwise it wraps, so either condition suffices.
                // Example: theta1 = 300, theta2 = 30, angle1 = 10 passes the second test.
                if (theta2 > theta1)
                {
                    return angle1 + xAngle >= theta1 && angle1 - xAngle <= theta1 + TotalAngle;
                }
                else
                {
                    return angle1 + xAngle >= theta1 || angle1 - xAngle <= theta2;
                }


            }

        }

        /// <summary>
        /// Same test, but also returns d. For lines it is the distance along one axis to the nearer
        /// bounding edge, and the y value replaces the x value when both axes have extent. For arcs
        /// it is the angular distance in degrees to the nearer end, negated when angle1 lies inside
        /// the sweep.
        /// </summary>
        public bool PointInSegmentCoordinateLimits(Point p, out double d)
        {
            d = 0;
            bool xShcita, yShcita;
            if (Type == SegmentType.Line)
            {
                xShcita = true;
                yShcita = true;
                if (!xEquals)
                {
                    xShcita = p.x + GeometricParameters.ZeroDist >= minx && p.x - GeometricParameters.ZeroDist <= maxx;
                    d = Math.Min(Math.Abs(p.x - minx), Math.Abs(p.x - maxx));
                }
                if (!yEquals)
                {
                    yShcita = p.y + GeometricParameters.ZeroDist >= miny && p.y - GeometricParameters.ZeroDist <= maxy;
                    d = Math.Min(Math.Abs(p.y - miny), Math.Abs(p.y - maxy));
                }
                if (xShcita) return yShcita;

                else return false;
            }
            else //circle arc
            {
                if (TotalAngle == 360)
                {
                    return true;
                }
                double dist = Tools.DistanceBetweenPoints(ArcCenter, p);
                double x1, y1, y3;
                x1 = (p.x - ArcCenter.x) / dist;
                y1 = (p.y - ArcCenter.y) / dist;

                // Moving p down by ZeroDist and taking the change in angle gives a tolerance in
                // degrees matched to p's distance from the centre, used here in place of
                // ZeroAngle.
                y3 = (p.y - ArcCenter.y - GeometricParameters.ZeroDist) / dist;


                double angle1 = Tools.GetAngleInDegrees(y1, x1);
                double angle2 = Tools.GetAngleInDegrees(y3, x1);
                double dy = Math.Abs(angle1 - angle2);
                double xAngle = dy;
                if (theta2 > theta1)
                {
                    d = Math.Min(Math.Abs(angle1 - theta1), Math.Abs(angle1 - (theta1 + TotalAngle)));
                    if (angle1 >= theta1 && angle1 <= theta1 + TotalAngle) d = -d;
                    return angle1 + xAngle >= theta1 && angle1 - xAngle <= theta1 + TotalAngle;
                }
                else
                {
                    // Example: theta1 = 300, theta2 = 30, angle1 = 350 gives d = min(50, 320) =
                    // 50, negated to -50 since 350 >= 300.
                    d = Math.Min(Math.Abs(angle1 - theta1), Math.Abs(angle1 - theta2));
                    if (angle1 >= theta1 || angle1 <= theta2) d = -d;
                    return angle1 + xAngle >= theta1 || angle1 - xAngle <= theta2;
                }

            }
        }
        #endregion

        /// <summary>
        /// A ratio of 0 gives P1 and 1 gives P2; values outside [0, 1] extrapolate. For a line,
        /// (0,0)-(4,2) at 0.5 gives (2,1). For an arc the angle is interpolated from theta1 across
        /// TotalAngle, so a full circle at ratio 1 returns to P1.
        /// </summary>
        public Point GetPointRelativeToLength(double ratio)
        {
            if (Type == SegmentType.Line)
            {
                return new Point((1 - ratio) * P1.x + ratio * P2.x, (1 - ratio) * P1.y + ratio * P2.y);
            }
            else //circle
            {
                double theta = theta1 + TotalAngle * ratio;

                double x = Radius * Math.Cos(Math.PI * theta / 180);
                double y = Radius * Math.Sin(Math.PI * theta / 180);

                return new Point(ArcCenter.x + x, ArcCenter.y + y);
            }
        }

        public override bool Equals(object obj)
        {
            // Requires the exact type Segment, so instances of derived classes never compare
            // equal.
            if (obj != null && obj.GetType() == typeof(Segment))
            {
                Segment _s = (Segment)obj;
                if (this.Type != _s.Type) return false;
                if (this.Type == SegmentType.CircleArc)
                {
                    if (!ArcCenter.Equals(_s.ArcCenter) || Math.Abs(_s.Radius - Radius) > GeometricParameters.ZeroDist) return false;
                    // Two full circles with the same centre and radius are equal whatever their
                    // endpoints.
                    if (TotalAngle == 360 && _s.TotalAngle == 360 && Math.Abs(_s.Radius - Radius) <= GeometricParameters.ZeroDist) return true;
                }
                // Endpoints may match in either order.
                return (P1.Equals(_s.P1) && P2.Equals(_s.P2)) || (P1.Equals(_s.P2) && P2.Equals(_s.P1));
            }
            return false;
        }
        /// <summary>
        /// Builds new Points from the coordinates; a Line drops ArcCenter, and any other type
        /// copies its coordinates, so it must be set.
        /// </summary>
        public Segment Clone()
        {
            if (Type == SegmentType.Line)
            {
                return new Segment(new Point(P1.x, P1.y), new Point(P2.x, P2.y), Type, null);
            }
            //arc
            return new Segment(new Point(P1.x, P1.y), new Point(P2.x, P2.y), Type, new Point(ArcCenter.x, ArcCenter.y));
        }

        /// <summary>
        /// Rotates each point with Point.RotateSystem, ArcCenter only for CircleArc, and returns a
        /// new segment while this one stays unchanged.
        /// </summary>
        public Segment RotateSystem(double angleInRad)
        {
            Point _p1 = P1.RotateSystem(angleInRad);
            Point _p2 = P2.RotateSystem(angleInRad);
            Point _arcCenter = null;
            if (Type == SegmentType.CircleArc)
                _arcCenter = ArcCenter.RotateSystem(angleInRad);
            return new Segment(_p1, _p2, Type, _arcCenter);
        }
        /// <summary>
        /// Same pattern as RotateSystem, shifting the origin by (_x, _y).
        /// </summary>
        public Segment TranslateOrigin(double _x, double _y)
        {
            Point _p1 = P1.TranslateOrigin(_x, _y);
            Point _p2 = P2.TranslateOrigin(_x, _y);
            Point _arcCenter = null;
            if (Type == SegmentType.CircleArc)
                _arcCenter = ArcCenter.TranslateOrigin(_x, _y);
            return new Segment(_p1, _p2, Type, _arcCenter);
        }
    }
}
