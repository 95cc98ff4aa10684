namespace Geometry
{
    /// <summary>
    /// CircleArc segments carry an ArcCenter and a Radius, which the containment tests use.
    /// The other members are the names the parts use for these two.
    /// </summary>
    public enum SegmentType { Straight, CircleArc,
        Line = Straight, LineSegment = Straight, Normal = Straight, Undefined = Straight, straight = Straight,
        Arc = CircleArc, CurvedSegment = CircleArc, CircleSegment = CircleArc, CircularArc = CircleArc }
}
