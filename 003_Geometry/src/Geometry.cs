using System;
using System.Collections.Generic;
using System.ComponentModel;

namespace Geometry
{
    /// <summary>
    /// implements NotifyPropertyChanged such that 
    /// each time X or Y property value is changed
    /// the PropertyChanged delegate will notify the binded properties
    /// E.g. a combobox on the UI which is bound to this class
    /// </summary>
    [Serializable]
    public class Point : INotifyPropertyChanged
    {
        double _x;
        double _y;
        /// <summary>
        /// Each set raises PropertyChanged even when the value is unchanged.
        /// </summary>
        public double x { get { return _x; } set { _x = value; NotifyPropertyChanged("x"); } }
        public double y { get { return _y; } set { _y = value; NotifyPropertyChanged("y"); } }

        /// <summary>
        /// the only member of this interface
        /// this is the delegate that has to be called
        /// each time a property changes
        /// </summary>
        [field: NonSerialized]
        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// Now the event is raised
        /// Every bound object will take action accordingly.
        /// </summary>
        /// <param name="info">the name of the changed property</param>
        private void NotifyPropertyChanged(String info)
        {
            // With no subscribers the event is null, so it is skipped.
            if (PropertyChanged != null)
            {
                PropertyChanged(this, new PropertyChangedEventArgs(info));
            }
        }

        /// <summary>
        /// ctor
        /// </summary>
        public Point() { }
        /// <summary>
        /// ctor
        /// </summary>
        public Point(double _x, double _y) { x = _x; y = _y; }
        /// <summary>
        /// Rotates the coordinate axes by the angle, not the point, so the point appears turned the
        /// opposite way. For example, with an angle of pi/2, (1, 0) becomes (0, -1).
        /// </summary>
        public Point RotateSystem(double angleInRad)
        {
            double s = Math.Sin(angleInRad);
            double c = Math.Cos(angleInRad);
            // The result is a new point, so the original is left unchanged.
            Point p = new Point();
            p.x = x * c + y * s;
            p.y = -x * s + y * c;
            return p;
        }
        /// <summary>
        /// This shifts the origin to (_x, _y). For example, the point (5, 3) with origin (2, 1)
        /// becomes (3, 2).
        /// </summary>
        public Point TranslateOrigin(double _x, double _y)
        {
            return new Point(x - _x, y - _y);
        }
        /// <summary>
        /// Two points are equal when both coordinates differ by less than ZeroDist. Only the exact
        /// Point type matches, so an instance of a derived type is never equal.
        /// </summary>
        public override bool Equals(object obj)
        {
            if (obj == null) return false;
            if (obj.GetType() == typeof(Point))
            {
                var p = (Point)obj;
                return Math.Abs(p.x - x) < GeometricParameters.ZeroDist && Math.Abs(p.y - y) < GeometricParameters.ZeroDist;
            }
            return false;
        }
        public Point Clone()
        {
            return new Point(this.x, this.y);
        }
    }

    public class PointCordYComparer : IEqualityComparer<Point>
    {
        bool IEqualityComparer<Point>.Equals(Point p1, Point p2)
        {
            // Points count as equal when their y values differ by less than ZeroDist. The x value
            // is ignored.
            return Math.Abs(p1.y - p2.y) < GeometricParameters.ZeroDist;
        }
        // the GetHashCode method is used to check 
        // to which bucket the object will b placed in the 
        // internal structure of the hash table
        // so the IEqualityComparer implementer uses the same formula
        // to place the object in the same bucket as the "equal" object
        int IEqualityComparer<Point>.GetHashCode(Point p)
        {
            return 0;
        }

        public static int ComparePointsByYCordinate(Point p1, Point p2)
        {
            // This returns 0 only when the whole point matches within tolerance. Otherwise the
            // order is decided by y, and by x when y is the same.
            if (p1.Equals(p2)) return 0;
            if (p1.y > p2.y) return 1;
            if (p1.y < p2.y) return -1;
            return p1.x.CompareTo(p2.x);
        }
    }
    public class _PointCordYComparer : IEqualityComparer<Point>
    {
        bool IEqualityComparer<Point>.Equals(Point p1, Point p2)
        {
            // This version requires exactly equal y values, with no tolerance.
            return p1.y == p2.y;
        }
        // the GetHashCode method is used to check 
        // to which bucket the object will b placed in the 
        // internal structure of the hash table
        // so the IEqualityComparer implementer uses the same formula
        // to place the object in the same bucket as the "equal" object
        int IEqualityComparer<Point>.GetHashCode(Point p)
        {
            return p.y.GetHashCode();
        }

        public static int ComparePointsByYCordinate(Point p1, Point p2)
        {
            if (p1.Equals(p2)) return 0;
            if (p1.y > p2.y) return 1;
            if (p1.y < p2.y) return -1;
            return p1.x.CompareTo(p2.x);
        }
    }

    public class PointCordXComparer : IEqualityComparer<Point>
    {
        bool IEqualityComparer<Point>.Equals(Point p1, Point p2)
        {
            // Points count as equal when their x values differ by less than ZeroDist. The y value
            // is ignored.
            return Math.Abs(p1.x - p2.x) < GeometricParameters.ZeroDist;
        }
        // the GetHashCode method is used to check 
        // to which bucket the object will b placed in the 
        // internal structure of the hash table
        // so the IEqualityComparer implementer uses the same formula
        // to place the object in the same bucket as the "equal" object

        int IEqualityComparer<Geometry.Point>.GetHashCode(Geometry.Point p)
        {
            return 0;
        }

        public static int ComparePointsByXCordinate(Point p1, Point p2)
        {
            // This returns 0 only when the whole point matches within tolerance. Otherwise the
            // order is decided by x, and by y when x is the same.
            if (p1.Equals(p2)) return 0;
            if (p1.x > p2.x) return 1;
            if (p1.x < p2.x) return -1;
            return p1.y.CompareTo(p2.y);
        }
    }

    /// <summary>
    /// Serialized together with its points. The points' event handlers are excluded, so subscribers
    /// are not saved with the data.
    /// </summary>
    [Serializable]
    public class CurviLinearPolygon
    {
        /// <summary>
        /// A value of -1 means no material has been assigned.
        /// </summary>
        public int MaterialIndex = -1;
        public int MaterialSegmentIndex = -1;
        /// <summary>
        /// Indicates whether this CurviPolygon 
        /// is a background (mortar material) element.
        /// </summary>
        public bool IsBackground = false;
        public bool IsReinforcementAndHandleAsConcLoad = false;

        public Point Point1, Point2, Point3, Point4;
        public Point LeftArcCenter, RightArcCenter;
        public List<double> YtoBreak = new List<double>();
        public bool LeftSideCurved, RightSideCurved;
        /// <summary>
        /// A factor that shows how to
        /// traverse the arc points of the left side of this CurviPolygon.
        /// The initial guess is P1->P2. Therefore the guess in normal arc.
        /// The guess for a normal arc is 1 and for a reverse arc is -1.
        /// Can also be zero when it is a straight line.
        /// </summary>
        public int D5 = 0;
        /// <summary>
        /// A factor that shows how to
        /// traverse the arc points of the right side of this CurviPolygon.
        /// The initial guess is P1P2 or P3->P4. Therefore the guess in normal arc for this case.
        /// The guess for a normal arc is 1 and for a reverse arc is -1.
        /// Can also be zero when it is a straight line.
        /// </summary>
        public int D6 = 0;
        /// <summary>
        /// Returns the left segment of this CurviPolygon.
        /// Also gets the D5 factor into consideration.
        /// </summary>
        public Segment LeftSegment
        {
            get
            {
                Segment segment = null;
                if (LeftSideCurved)
                {
                    // Only a factor of 1 keeps the P4->P1 order. Both -1 and 0 on a curved side
                    // give P1->P4, and a straight side is always P4->P1.
                    if (D5 == 1) segment = new Segment(Point4, Point1, SegmentType.CircleArc, LeftArcCenter);
                    else segment = new Segment(Point1, Point4, SegmentType.CircleArc, LeftArcCenter);
                }
                else segment = new Segment(Point4, Point1, SegmentType.Straight, null);
                return segment;
            }
        }
        /// <summary>
        /// Returns the right segment of this CurviPolygon.
        /// Also gets the D6 factor into consideration.
        /// </summary>
        public Segment RightSegment
        {
            get
            {
                Segment segment = null;
                if (RightSideCurved)
                {
                    // Only a factor of 1 gives P2->P3. Both -1 and 0 on a curved side give P3->P2.
                    if (D6 == 1) segment = new Segment(Point2, Point3, SegmentType.CircleArc, RightArcCenter);
                    else segment = new Segment(Point3, Point2, SegmentType.CircleArc, RightArcCenter);
                }
                else segment = new Segment(Point2, Point3, SegmentType.Straight, null);
                return segment;
            }
        }
        public double[,] Integrations = null;
        /// <summary>
        /// When analyzing for the whole x range of variation,
        /// indicates whether the integral value for this strip is calculated.
        /// </summary>
        public bool IntegrCalculatedForAll = false;
        /// <summary>
        /// When analyzing for the x0 range of variation,
        /// indicates whether the integral value for this strip is calculated.
        /// </summary>
        public bool IntegrCalculatedForAxial = false;
        /// <summary>
        /// Works out the traversal factor for each curved side from which side of the straight
        /// chord the arc centre lies on. Call it again after moving corners or centres, because the
        /// segment properties read D5 and D6 and do not recompute them.
        /// </summary>
        public void CalculateD5D6()
        {
            // The factor is reset first so that a straight side, or a side whose end points
            // coincide, reports 0.
            D5 = 0;
            if (LeftSideCurved)
            {
                if (Point1.Equals(Point4))
                {
                    D5 = 0;
                }
                else
                {
                    Segment s = new Segment(Point1, Point4, SegmentType.Straight, null);

                    // A vertical chord has no usable slope, so the centre's x is compared with the
                    // chord's x instead. For example, if the chord lies on x = 0 and the centre is
                    // at x = -2, D5 is -1.
                    if (s.xEquals)
                    {
                        if (LeftArcCenter.x < s.P1.x) D5 = -1;
                        else D5 = 1;
                    }
                    else if (s.lamda < 0)
                    {
                        // This compares the line's height at the centre's x with the centre's y.
                        // The comparison flips for negative slopes so that the same side of the
                        // chord gives the same sign.
                        if (s.lamda * LeftArcCenter.x + s.b > LeftArcCenter.y) D5 = -1;
                        else D5 = 1;
                    }
                    else
                    {
                        if (s.lamda * LeftArcCenter.x + s.b < LeftArcCenter.y) D5 = -1;
                        else D5 = 1;
                    }
                }
            }
            D6 = 0;
            if (RightSideCurved)
            {
                if (Point2.Equals(Point3))
                {
                    D6 = 0;
                }
                else
                {
                    Segment s = new Segment(Point2, Point3, SegmentType.Straight, null);

                    if (s.xEquals)
                    {
                        // The right side tests with the signs mirrored from the left side, so one
                        // arc shape gives opposite factors on the two sides.
                        if (RightArcCenter.x > s.P1.x) D6 = -1;
                        else D6 = 1;
                    }
                    else if (s.lamda < 0)
                    {
                        if (s.lamda * RightArcCenter.x + s.b > RightArcCenter.y) D6 = 1;
                        else D6 = -1;
                    }
                    else
                    {
                        if (s.lamda * RightArcCenter.x + s.b < RightArcCenter.y) D6 = 1;
                        else D6 = -1;
                    }
                }
            }
        }
        /// <summary>
        /// The corner points must be non-null, because they are cloned without a check. Arc centres
        /// may be null, for straight sides.
        /// </summary>
        public CurviLinearPolygon Clone()
        {
            CurviLinearPolygon clonedCurviLinearPolygon = new CurviLinearPolygon();
            clonedCurviLinearPolygon.Point1 = this.Point1.Clone();
            clonedCurviLinearPolygon.Point2 = this.Point2.Clone();
            clonedCurviLinearPolygon.Point3 = this.Point3.Clone();
            clonedCurviLinearPolygon.Point4 = this.Point4.Clone();
            clonedCurviLinearPolygon.MaterialIndex = this.MaterialIndex;
            clonedCurviLinearPolygon.MaterialSegmentIndex = this.MaterialSegmentIndex;
            clonedCurviLinearPolygon.IsBackground = this.IsBackground;
            if (this.LeftArcCenter != null) clonedCurviLinearPolygon.LeftArcCenter = this.LeftArcCenter.Clone();
            if (this.RightArcCenter != null) clonedCurviLinearPolygon.RightArcCenter = this.RightArcCenter.Clone();
            clonedCurviLinearPolygon.D5 = this.D5;
            clonedCurviLinearPolygon.D6 = this.D6;
            clonedCurviLinearPolygon.LeftSideCurved = this.LeftSideCurved;
            clonedCurviLinearPolygon.RightSideCurved = this.RightSideCurved;
            clonedCurviLinearPolygon.IntegrCalculatedForAll = this.IntegrCalculatedForAll;
            clonedCurviLinearPolygon.IntegrCalculatedForAxial = this.IntegrCalculatedForAxial;
            clonedCurviLinearPolygon.IsReinforcementAndHandleAsConcLoad = this.IsReinforcementAndHandleAsConcLoad;
            if (this.Integrations != null)
            {
                // The copy is always 2 by 5, so any value outside that shape is not carried over.
                // The loop counts from 1 and subtracts 1 for the index.
                clonedCurviLinearPolygon.Integrations = new double[2, 5];
                for (int s = 1; s <= 2; s++) for (int j = 1; j <= 5; j++) clonedCurviLinearPolygon.Integrations[s - 1, j - 1] = this.Integrations[s - 1, j - 1];
            }
            return clonedCurviLinearPolygon;
        }
    }
}
