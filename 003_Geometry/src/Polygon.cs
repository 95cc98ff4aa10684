using System;
using System.Collections.Generic;
using System.Linq;

namespace Geometry
{
    /// <summary>
    /// The members after the first three are the names the section shapes use for them.
    /// </summary>
    public enum PolygonType {Normal, InvertedArc, DoubleArc,
        Primitive = Normal, ConcretePolygon = Normal, Main = Normal, solid = Normal, Rebar = Normal, Polygon = Normal,
        Fillet = InvertedArc, ReinforcementPolygon = InvertedArc, In = InvertedArc, arc_void = InvertedArc, @void = InvertedArc,
        MainPolygon = DoubleArc}   
    [Serializable]
    public class Polygon
    {
        #region Variables/properties
        /// <summary>
        /// Material index used to tag this polygon when it is triangulated; Clone and the transform
        /// methods carry it over to the new polygon.
        /// </summary>
        public int MaterialIndexProperty;//Property number of the polygon. Property of a polygon is a material index triangulatio program's terminology.
        public PolygonType Type; //normal or inverted; if inverted the polygon is only composed of an arc.
        public int sides { get { return Segments.Count; } }
        public List<Segment> Segments = new List<Segment>();
        public bool IsReinforcement;        
        /// <summary>
        /// Stays -1 until set elsewhere. Equals compares it, while Equals_onlyGeometryCheck ignores
        /// it.
        /// </summary>
        public int BackgroundMaterialIndexProperty = -1;//points to the material in which the current polygon is located; set internally in functions ExtractPolygonsFromPolylines and UpdateBackgroundMaterial
        public bool KeepConstantDuringDesign;
        public double GrowFactor = 1;
        #endregion

        #region Constructors
        public Polygon()
        {
        }
        /// <summary>
        /// The list is copied, so adding or removing segments later does not touch the caller's
        /// list, but the Segment objects themselves are shared.
        /// </summary>
        public Polygon(List<Segment> _Segments, int _Property, PolygonType _Type)
        {
            Segments.Clear();
            Segments = new List<Segment>(_Segments);
            MaterialIndexProperty = _Property;
            Type = _Type;
        }        
        #endregion

        #region Polygon properties
        /// <summary>
        /// Gets all the vertices (points) of a polygon. Preserves clockwise or counter-clockwise order of the points as the segments where defined.
        /// </summary>
        public List<Point> GetPoints
        {
            get
            {
                List<Point> TempPoints = new List<Point>();
                foreach (Segment s in Segments)
                {
                    // Contains uses Point equality, so a vertex shared by two consecutive segments
                    // is listed once. Each point keeps the position where it first appears, so the
                    // order follows the segment order.
                    if (TempPoints.Contains(s.P1) == false)
                    {
                        TempPoints.Add(s.P1);
                    }
                    if (TempPoints.Contains(s.P2) == false)
                    {
                        TempPoints.Add(s.P2);
                    }
                }
                return TempPoints;
            }
        }

        /// <summary>
        /// Gets all the vertices (points) of a polygon. Preserves clockwise or counter-clockwise order of the points as the segments where defined.
        /// </summary>
        public List<Point> _GetPoints
        {
            get
            {
                // Unlike GetPoints, this takes only the start point of each segment and does not
                // remove duplicates. The count always equals sides, which is what the indexing in
                // SignedAreaStraightEdges relies on.
                List<Point> TempPoints = new List<Point>();
                foreach (Segment s in Segments)
                {
                    {
                        TempPoints.Add(s.P1);
                    }                 
                }
                return TempPoints;
            }
        }

        /// <summary>
        /// Gets all polygon points, ordered in a counter-clockwise manner.
        /// </summary>
        public List<Point> GetPointsCounterClockwise
        {
            get
            {
                // Only straight edges are used to decide the orientation, so for a polygon of one
                // arc or two points the area is 0 and the order stays as it is.
                List<Point> TempPoints = GetPoints;
                if (SignedAreaStraightEdges() < 0)
                {
                    TempPoints.Reverse();
                }
                return TempPoints;
            }
        }

        /// <summary>
        /// Returns the crossing points along with a parallel list of the segments they lie on. An
        /// arc can add two points, and its segment then appears twice. Segments that overlap the
        /// line add no points and go to CoincidentLines.
        /// </summary>
        public List<Point> GetIntersectionsWithStraightLine(Segment StraightLine, out List<Segment> CoincidentLines, out List<Segment> IntersectedSegments)
        {
            if (StraightLine.Type != SegmentType.Straight)
            {
                throw new Exception("Error!");
            }
            CoincidentLines = new List<Segment>();
            IntersectedSegments = new List<Segment>();
            List<Point> TempPoints = new List<Point>();
            bool AreCoincident;
            Point Int1 = null, Int2 = null;
            bool OnLimit;
            foreach (Segment s in Segments)
            {
                if (Tools.SegmentLineIntersection(s, StraightLine, out Int1, out Int2, out AreCoincident, true, true, false, out OnLimit) == true)  //lines are the same in a segment
                {
                    if (AreCoincident == false)
                    {
                        if (Int1 != null)
                        {
                            TempPoints.Add(Int1);
                            IntersectedSegments.Add(s);
                        }
                        if (Int2 != null)
                        {
                            TempPoints.Add(Int2);
                            IntersectedSegments.Add(s);
                        }
                    }
                    else
                    {
                        CoincidentLines.Add(s);
                    }
                }
            }
            return TempPoints;
        }

        /// <summary>
        /// Function to determine if point is located within this polygon using the ray-casting algorithm. Point on polygon boundaries is considered as inside.
        /// Only works with convex polygons. Works with standard non-intersecting polygon (sides==4) and arcs (sides==1).
        /// </summary>
        /// <param name="p">Point to be tested.</param>
        /// <returns></returns>
        public bool PointInside(Point p)
        {
            // Uses the start point of every segment, so each arc counts only as the straight chord
            // between its end points.
            List<Point> TempPoints = this._GetPoints;
            if (Type == PolygonType.Normal)
            {
                if (Tools.PointInsideStraightPolygon(TempPoints, p))
                {
                    foreach (Segment s in this.Segments)
                    {
                        if (s.Type == SegmentType.CircleArc)
                        {
                            // If the midpoint of an arc falls inside the chord polygon, the arc
                            // bulges inward. A point inside the circle of that arc is then cut
                            // away from the shape.
                            Point PoinRelativeToArcSegment = s.GetPointRelativeToLength(0.5);
                            if (Tools.PointInsideStraightPolygon(TempPoints, PoinRelativeToArcSegment) == true)
                            {
                                if (Tools.PointInsideArcSegment(s, p) == true) 
                                {
                                    return false;//concave arc
                                }
                            }
                        }
                    }
                    return true;
                }
                else 
                {
                    foreach (Segment s in this.Segments)
                    {
                        if (s.Type == SegmentType.CircleArc)
                        {
                            //here, use the tested point to turn segment in another polygon
                            //this is important to check if the point is within a normal polygon that has inverted arc edges
                            //inverted because they do not count with it properly because it may be outside the defined arc and therefore out of these boundaries
                            List<Segment> Temp1 = new List<Segment>();
                            // Rebuilds the chord polygon from straight edges, closing the last
                            // vertex back to the first, so a point on a chord counts as inside.
                            for (int i = 0; i < TempPoints.Count; i++)
                            {
                                if (i > 0)
                                {
                                    Segment ss = new Segment(TempPoints[i - 1], TempPoints[i], SegmentType.Straight, null);
                                    Temp1.Add(ss);
                                }
                            }
                            Segment s2 = new Segment(TempPoints[TempPoints.Count - 1], TempPoints[0], SegmentType.Straight, null);
                            Temp1.Add(s2);
                            Polygon PolygonToBeTested = new Polygon(Temp1, 0, PolygonType.Normal);
                            PolygonToBeTested.PointOnPolygonEdges(p);
                            if (PolygonToBeTested.PointOnPolygonEdges(p) == true)
                            {
                                return true;                                
                            }
                            else if (Tools.PointInsideStraightPolygon(TempPoints, p) == false
                                && Tools.PointInsideArcSegment(s, p) == true)
                            {
                                return true;//point is inside concave arc with respect to the polygon
                            }
                        }
                    }
                    return false;
                }
            }
            else if (Type == PolygonType.InvertedArc)
            {
                // An inverted arc shape is the chord region with the circle of the arc removed.
                // Any point inside that circle is outside the shape.
                foreach (Segment s in this.Segments)
                {
                    if (s.Type == SegmentType.CircleArc)
                    {
                        if (Tools.PointInsideArcSegment(s, p) == true)
                        {
                            return false;//invertedarc
                        }
                    }
                }
                //point is not inside the defining arc, it is therefore on the other side of the arc line
                //now, use the tested point to turn segment in another polygon, works after the previos if, which is executed before
                List<Segment> Temp1 = new List<Segment>();
                for (int i = 0; i < TempPoints.Count; i++)
                {
                    if (i > 0)
                    {
                        Segment ss = new Segment(TempPoints[i - 1], TempPoints[i], SegmentType.Straight, null);
                        Temp1.Add(ss);
                    }                    
                }
                Segment s2 = new Segment(TempPoints[TempPoints.Count - 1], TempPoints[0], SegmentType.Straight, null);
                Temp1.Add(s2);
                Polygon PolygonToBeTested = new Polygon(Temp1, 0, PolygonType.Normal);
                // This recursion always terminates because the rebuilt polygon is Normal and has
                // only straight edges.
                if (PolygonToBeTested.PointInside(p) == true)
                {
                    return true;
                }
                return false;
            }
            else if (Type == PolygonType.DoubleArc)
            {
                // An annular sector bounded by arcs. If every arc has the same radius, the inner
                // radius becomes 0 and the shape is treated as a full sector. Two arcs with radii
                // 2 and 5 give the band 2 < r < 5.
                double MinR = double.MaxValue;
                double MaxR = double.MinValue;
                bool FirstIteration = false;
                double FirstR = 0;
                bool IsRCoonstant = false;
                foreach(Segment s in this.Segments)
                {
                    if (s.Type == SegmentType.CircleArc)
                    {
                        MinR = Math.Min(MinR, s.Radius);
                        MaxR = Math.Max(MaxR, s.Radius);
                        if (FirstIteration == false)
                        {
                            FirstIteration = true;
                            FirstR = s.Radius;
                        }
                        else
                        {
                            if (s.Radius != FirstR)
                            {
                                IsRCoonstant = true;
                            }
                        }
                    }
                }
                if (IsRCoonstant == false)
                {
                    MinR = 0;
                }
                // When all arcs share one radius, MinR was reset to 0 above, so this only returns
                // early when that radius is itself 0, or when there are no arcs at all, since both
                // stay at their start values only in the loop's absence... both bounds compare
                // equal only in that radius-0 case.
                if (MinR == MaxR)
                {
                    return false;
                }
                double r = 0;
                foreach(Segment s in this.Segments)
                {
                    if (s.Type == SegmentType.CircleArc)
                    {
                        // The distance is measured from the centre of the first arc, so all arcs
                        // are assumed to share one centre.
                        r = Tools.DistanceBetweenPoints(s.ArcCenter, p);
                        break;
                    }
                }
                bool InsideIncrement = false;
                if (MinR == 0)
                {
                    InsideIncrement = r < MaxR;
                }
                else
                {
                    InsideIncrement = r < MaxR && r > MinR;
                }
                if (InsideIncrement == true)
                {
                    foreach(Segment ss in this.Segments)
                    {
                        if (ss.Type == SegmentType.CircleArc && ss.PointInSegmentCoordinateLimits(p))
                        {
                            return true;
                        }
                    }
                }
                return false;
            }
            return false;
        }

        /// <summary>
        /// Determines if a point is coincident with any of the polygon edges (segments).
        /// </summary>
        /// <param name="p">Point to be tested.</param>
        /// <returns></returns>
        public bool PointOnPolygonEdges(Point p)
        {
            foreach (Segment s in Segments)
            {
                    if (s.PointOnSegment(p))
                    {
                        return true;
                    }                
            }
            return false;
        }
        /// <summary>
        /// Function to determine if Polygon lies straight within a different Polygon. Uses the GetPoints methods for all polygon points, then the PointInside method to assess if all points are within the Outer polygon.
        /// With added specific case for completely circular polygons - this can be assessed in HD format by dividing the arc into triangles, however, there is not need to do it.
        /// </summary>
        /// <param name="OutPolygon">Outside polygon parameter</param>
        /// <returns></returns>
        public bool PolygonInsidePolygon(Polygon OutPolygon)
        {
            //circular case
            if (this.Segments.Count == 1 && OutPolygon.Segments.Count == 1)
            {
                // Two full circles: if they do not cross and the outer one contains the inner
                // centre and has the larger radius, the inner circle lies inside. With AreSame,
                // crossings are ignored and the radius check decides.
                if (this.Segments[0].Type == SegmentType.CircleArc && OutPolygon.Segments[0].Type == SegmentType.CircleArc)
                {
                    Point Int1 = null;//if the arcs are inside each other and they touch
                    Point Int2 = null;//if the arcs are intersecting
                    bool AreSame;
                    bool intersection = Tools.ArcArcIntersection(this.Segments[0], OutPolygon.Segments[0], out Int1, out Int2, out AreSame); //there is more than one way how to implement this - radil, distance between centers, or straight line intersection - here we are using direct point intersection
                    if (AreSame == false)
                    {
                        if (intersection == true)
                        {
                            return false;
                        }
                    }                    
                    if(OutPolygon.PointInside(this.Segments[0].ArcCenter) == true && OutPolygon.Segments[0].Radius>this.Segments[0].Radius)
                    {
                        return true;
                    }
                    return false;
                }
            }
            //General case - steps: get points in and out, iterate for every point and if inside, pass to next point, if outside, end iteration and return false
            List<Point> TempPoints = GetPoints;
            // Arc midpoints are added because the end points alone would miss an arc that bulges
            // outside OutPolygon.
            foreach(Segment s in Segments)
            {
                if (s.Type == SegmentType.CircleArc)
                {
                    Point PoinRelativeToArcSegment = s.GetPointRelativeToLength(0.5);
                    if (TempPoints.Contains(PoinRelativeToArcSegment) == false) 
                    {
                        TempPoints.Add(PoinRelativeToArcSegment);
                    }                    
                }
            }
            foreach (Point p in TempPoints)
            {
                if (OutPolygon.PointInside(p) == false)
                {
                    return false;//Arcs are evaluated by PointOnPolygonEdges function already, addition of the mid-point module was required in this case
                }
            }
            return true;
        }

        /// <summary>
        /// Method tells you if the polygon should be interpeted as clockwise or counter-clockwise based on the order of vertices (nodes). 
        /// Method computes the area of the polygon ignoring the arcs (uses only straight edges).
        /// Value greater than 0 is counter-clockwise, while value less than 0 is clock-wise. Value equal to 0 is degenerated polygon (or a line).
        /// </summary>
        public double SignedAreaStraightEdges()//arcs are ignored not handled in the calculation
        {
            double Area = 0;            
            int TempCount = sides;
            // Needs at least three distinct vertices; otherwise the area is 0. This is the
            // shoelace formula over the chords: the square (0,0),(1,0),(1,1),(0,1) gives +1, and
            // the reverse order gives -1.
            if (this.GetPoints.Count > 2)
            {
                for (int i = 1; i <= TempCount; i++)
                {
                    Point p1 = null;
                    if (i == TempCount)
                    {
                        p1 = this._GetPoints[0];
                    }
                    else
                    {
                        p1 = this._GetPoints[i];
                    }
                    double p1x = p1.x;
                    double p1y = p1.y;
                    Point p2 = this._GetPoints[i - 1];
                    Area = Area + 0.5 * (p2.x * p1y - p1x * p2.y);
                }
            }
            return Area;
        }

        /// <summary>
        /// Returns a new polygon and leaves this one unchanged. Only the material and background
        /// indices are carried over; IsReinforcement, KeepConstantDuringDesign and GrowFactor are
        /// reset to their defaults.
        /// </summary>
        public Polygon RotateSystem(double angleInRad)
        {
            List<Segment> TempSegments = new List<Segment>();
            foreach (Segment s in this.Segments)
            {
                TempSegments.Add(s.RotateSystem(angleInRad));
            }
            Polygon TempPolygon = new Polygon(TempSegments, MaterialIndexProperty, Type);
            TempPolygon.BackgroundMaterialIndexProperty = this.BackgroundMaterialIndexProperty;
            return TempPolygon;
        }

        public Polygon TranslateOrigin(double _x, double _y)
        {
            List<Segment> TempSegments = new List<Segment>();
            foreach (Segment s in this.Segments)
            {
                TempSegments.Add(s.TranslateOrigin(_x, _y));
            }
            Polygon TempPolygon = new Polygon(TempSegments, MaterialIndexProperty, Type);
            TempPolygon.BackgroundMaterialIndexProperty = this.BackgroundMaterialIndexProperty;
            return TempPolygon;
        }
        /// <summary>
        /// No cating of any class or object, real shift of any linked coordinate.
        /// </summary>
        /// <param name="_x"></param>
        /// <param name="_y"></param>
        public void TranslateOrigin2(double _x, double _y)
        {
            // Moves the existing point objects themselves, so any other segment or polygon sharing
            // a point also moves. A point shared by two segments of this polygon is shifted only
            // once.
            List<Point> Moved = new List<Point>();
            foreach (Segment s in this.Segments)
            {
                ShiftOnce(s.P1, _x, _y, Moved);
                ShiftOnce(s.P2, _x, _y, Moved);
                if (s.Type == SegmentType.CircleArc)
                {
                    ShiftOnce(s.ArcCenter, _x, _y, Moved);
                }
            }
        }

        private static void ShiftOnce(Point p, double _x, double _y, List<Point> Moved)
        {
            if (Moved.Any(m => ReferenceEquals(m, p)))
            {
                return;
            }
            Moved.Add(p);
            p.x -= _x;
            p.y -= _y;
        }
        /// <summary>
        /// Two polygons are considered equal if their segments are the same. They can have different materials or references and still be equal.
        /// </summary>
        public override bool Equals(object obj)
        {
            if (obj != null && obj.GetType() == typeof(Polygon))
            {
                Polygon TempPolygon = (Polygon)obj;
                // The background material is also compared, unlike in Equals_onlyGeometryCheck.
                // The segment order is not compared, but duplicates are not counted either.
                // GetHashCode is not overridden, so hash-based collections do not follow this
                // equality.
                if (TempPolygon.sides != this.sides || TempPolygon.BackgroundMaterialIndexProperty != this.BackgroundMaterialIndexProperty)
                {
                    return false;
                }
                foreach (Segment s in this.Segments)
                {
                    if (TempPolygon.Segments.Contains(s) == false)
                    {
                        return false;
                    }
                }
                return true;
            }
            return false;
        }

        /// <summary>
        /// Two polygons are considered equal if their segments are the same. They can have different materials or references and still be equal.
        /// Method ignores the BackgroundMaterialIndex property - used in NURBS.
        /// </summary>
        public bool Equals_onlyGeometryCheck(object obj)
        {
            // Same check as Equals but without BackgroundMaterialIndexProperty.
            if (obj != null && obj.GetType() == typeof(Polygon))
            {
                Polygon TempPolygon = (Polygon)obj;
                if (TempPolygon.sides != this.sides)
                {
                    return false;
                }
                foreach (Segment s in this.Segments)
                {
                    if (TempPolygon.Segments.Contains(s) == false)
                    {
                        return false;
                    }
                }
                return true;
            }
            return false;
        }

        /// <summary>
        /// Important to note that the clone methods are executed by deep copy, individual segments are cloned. This is one of the important features for a cloned class
        /// to be completely independent on the source data.
        /// </summary>
        public Polygon Clone()
        {

            List<Segment> TempSegments = new List<Segment>();
            foreach (Segment s in this.Segments)
            {
                    TempSegments.Add(s.Clone());                
            }
            Polygon TempPolygon = new Polygon(TempSegments, MaterialIndexProperty, Type);
            TempPolygon.BackgroundMaterialIndexProperty = this.BackgroundMaterialIndexProperty;
            TempPolygon.IsReinforcement = this.IsReinforcement;
            TempPolygon.KeepConstantDuringDesign = this.KeepConstantDuringDesign;
            // Unlike RotateSystem and TranslateOrigin, all flags are copied here.
            TempPolygon.GrowFactor = GrowFactor;
            return TempPolygon;
        }
        #endregion

    }
}
