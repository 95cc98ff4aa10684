namespace Geometry
{
    /// <summary>
    /// CircleArc segments carry an ArcCenter and a Radius, which the containment tests use.
    /// </summary>
    public enum SegmentType { Straight, CircleArc}
}
