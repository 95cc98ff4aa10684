' Builds a closed shape from a center and four boundary points. When point C sits at the center
' the shape is a sector; otherwise it is a band bounded by two arcs about the same center joined
' by two lines. Every property setter, as well as Translate, Rotate and Mirror, rebuilds the
' segment lists and the main polygon through CreateSegmentsAndPolygons, so the geometry follows
' from the five points and Direction. Hit testing and drawing then go through those polygons.
Imports Geometry

<Serializable()> _
Public Class DoubleArcPolygon
    Inherits IFigure

    Private _DoubleArcCenter As Point
    Public Property DoubleArcCenter() As Point
        Get
            Return _DoubleArcCenter
        End Get
        Set(ByVal value As Point)
            _DoubleArcCenter = value
            CreateSegmentsAndPolygons()
        End Set
    End Property

    Private _DoubleArcPointA As Point
    Public Property DoubleArcPointA() As Point
        Get
            Return _DoubleArcPointA
        End Get
        Set(ByVal value As Point)
            _DoubleArcPointA = value
            CreateSegmentsAndPolygons()
        End Set
    End Property

    Private _DoubleArcPointB As Point
    Public Property DoubleArcPointB() As Point
        Get
            Return _DoubleArcPointB
        End Get
        Set(ByVal value As Point)
            _DoubleArcPointB = value
            CreateSegmentsAndPolygons()
        End Set
    End Property

    Private _DoubleArcPointC As Point
    Public Property DoubleArcPointC() As Point
        Get
            Return _DoubleArcPointC
        End Get
        Set(ByVal value As Point)
            _DoubleArcPointC = value
            CreateSegmentsAndPolygons()
        End Set
    End Property

    Private _DoubleArcPointD As Point
    Public Property DoubleArcPointD() As Point
        Get
            Return _DoubleArcPointD
        End Get
        Set(ByVal value As Point)
            _DoubleArcPointD = value
            CreateSegmentsAndPolygons()
        End Set
    End Property
    Public Enum ArcDirection
        Clockwise
        CounterClockwise
    End Enum

    Private _Direction As ArcDirection
    Public Property Direction() As ArcDirection
        Get
            Return _Direction
        End Get
        Set(ByVal value As ArcDirection)
            _Direction = value
            CreateSegmentsAndPolygons()
        End Set
    End Property

    Public Point1Fixed As Boolean
    Public Point2Fixed As Boolean

    Public Overrides Sub CreateSegmentsAndPolygons()
        Dim P1 As Point
        Dim P2 As Point
        Dim P3 As Point
        Dim P4 As Point
        ' Direction only decides point order: for Clockwise A swaps with B and C with D, so the
        ' arcs below are built from P1 to P2 and from P3 to P4 either way.
        If Direction = ArcDirection.CounterClockwise Then
            P1 = DoubleArcPointA.Clone
            P2 = DoubleArcPointB.Clone
            P3 = DoubleArcPointC.Clone
            P4 = DoubleArcPointD.Clone
        Else
            P1 = DoubleArcPointB.Clone
            P2 = DoubleArcPointA.Clone
            P3 = DoubleArcPointD.Clone
            P4 = DoubleArcPointC.Clone
        End If

        ' Fresh lists on each call, so nothing from an earlier build survives.
        Segments = New List(Of Segment)
        EdgeSegments = New List(Of Segment)
        Polygons = New List(Of Polygon)
        ' C within ZeroDist of the center is the sector case; point D is not used here. If A and B
        ' also coincide only one arc is kept, otherwise the outline runs P2 to center to P1 and
        ' back along the arc P1 to P2.
        If Tools.DistanceBetweenPoints(P3, DoubleArcCenter) < GeometricParameters.ZeroDist Then
            If Tools.DistanceBetweenPoints(P1, P2) < GeometricParameters.ZeroDist Then
                Dim s As New Segment(P1, P2, SegmentType.Arc, DoubleArcCenter)
                Segments.Add(s)
                EdgeSegments.Add(s)
            Else
                Dim ArcSegment As Segment
                Dim LineSegment1 As New Segment(P2, DoubleArcCenter, SegmentType.Line, Nothing)
                Dim LineSegment2 As New Segment(DoubleArcCenter, P1, SegmentType.Line, Nothing)
                Segments.Add(LineSegment1)
                EdgeSegments.Add(LineSegment1)
                Segments.Add(LineSegment2)
                EdgeSegments.Add(LineSegment2)
                ArcSegment = New Segment(P1, P2, SegmentType.Arc, DoubleArcCenter)
                Segments.Add(ArcSegment)
                EdgeSegments.Add(ArcSegment)
            End If
        Else
            ' Band case: the outline is line P3 to P1, arc P1 to P2, line P2 to P4, arc P3 to P4;
            ' when P1 equals P2 both lines are left out and only the two arcs remain.
            If Not P1.Equals(P2) Then
                Dim LineSegment3 As New Segment(P3, P1, SegmentType.Line, Nothing)
                Segments.Add(LineSegment3)
                EdgeSegments.Add(LineSegment3)
            End If
            Dim ArcSegment1 As New Segment(P1, P2, SegmentType.Arc, DoubleArcCenter)
            Segments.Add(ArcSegment1)
            EdgeSegments.Add(ArcSegment1)
            If Not P1.Equals(P2) Then
                Dim LineSegment4 As New Segment(P2, P4, SegmentType.Line, Nothing)
                Segments.Add(LineSegment4)
                EdgeSegments.Add(LineSegment4)
            End If
            Dim ArcSegment2 As New Segment(P3, P4, SegmentType.Arc, DoubleArcCenter)
            Segments.Add(ArcSegment2)
            EdgeSegments.Add(ArcSegment2)
        End If

        ' A single main polygon is built over the same Segments list and takes the current
        ' material index.
        Dim Poly1 As New Polygon
        Poly1.Type = PolygonType.MainPolygon
        Poly1.Segments = Segments
        Poly1.MaterialIndexProperty = _MaterialIndexProperty
        Polygons.Add(Poly1)
    End Sub

    ''' <summary>
    ''' True as soon as any polygon contains the point, False when none does.
    ''' </summary>
    Public Overrides Function PointInside(ByVal p As Point) As Boolean
        For Each Poly As Polygon In Polygons
            If Poly.PointInside(p) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Backing fields are set directly so the shape is built once at the end rather than once per
    ''' setter.
    ''' </summary>
    Public Sub New(ByVal __DoubleArcCenter As Point, ByVal __DoubleArcPointA As Point, ByVal __DoubleArcPointB As Point, ByVal __DoubleArcPointC As Point, ByVal __DoubleArcPointD As Point, ByVal __Direction As ArcDirection)
        _DoubleArcCenter = __DoubleArcCenter
        _DoubleArcPointA = __DoubleArcPointA
        _DoubleArcPointB = __DoubleArcPointB
        _DoubleArcPointC = __DoubleArcPointC
        _DoubleArcPointD = __DoubleArcPointD
        _Direction = __Direction

        CreateSegmentsAndPolygons()
    End Sub

    ''' <summary>
    ''' Moves all five points by shifting the coordinate origin by -dx, -dy, writing the backing
    ''' fields so that only one rebuild follows.
    ''' </summary>
    Public Overrides Sub Translate(ByVal dx As Double, ByVal dy As Double)
        _DoubleArcCenter = _DoubleArcCenter.TranslateOrigin(-dx, -dy)
        _DoubleArcPointA = _DoubleArcPointA.TranslateOrigin(-dx, -dy)
        _DoubleArcPointB = _DoubleArcPointB.TranslateOrigin(-dx, -dy)
        _DoubleArcPointC = _DoubleArcPointC.TranslateOrigin(-dx, -dy)
        _DoubleArcPointD = _DoubleArcPointD.TranslateOrigin(-dx, -dy)
        CreateSegmentsAndPolygons()
    End Sub

    ''' <summary>
    ''' Each point is taken relative to aboutPoint, the coordinate system is rotated by the negated
    ''' angle, and the origin is moved back, turning the point about aboutPoint.
    ''' </summary>
    Public Overrides Sub Rotate(ByVal aboutPoint As Geometry.Point, ByVal angleDegrees As Double)
        Dim angleInRad As Double = (angleDegrees / 180) * Math.PI
        _DoubleArcCenter = _DoubleArcCenter.TranslateOrigin(aboutPoint.x, aboutPoint.y).RotateSystem(-angleInRad).TranslateOrigin(-aboutPoint.x, -aboutPoint.y)
        _DoubleArcPointA = _DoubleArcPointA.TranslateOrigin(aboutPoint.x, aboutPoint.y).RotateSystem(-angleInRad).TranslateOrigin(-aboutPoint.x, -aboutPoint.y)
        _DoubleArcPointB = _DoubleArcPointB.TranslateOrigin(aboutPoint.x, aboutPoint.y).RotateSystem(-angleInRad).TranslateOrigin(-aboutPoint.x, -aboutPoint.y)
        _DoubleArcPointC = _DoubleArcPointC.TranslateOrigin(aboutPoint.x, aboutPoint.y).RotateSystem(-angleInRad).TranslateOrigin(-aboutPoint.x, -aboutPoint.y)
        _DoubleArcPointD = _DoubleArcPointD.TranslateOrigin(aboutPoint.x, aboutPoint.y).RotateSystem(-angleInRad).TranslateOrigin(-aboutPoint.x, -aboutPoint.y)
        CreateSegmentsAndPolygons()
    End Sub

    ''' <summary>
    ''' A reflection reverses orientation, so mirrored A and B trade places, as do C and D, which
    ''' lets Direction stay unchanged for the reflected shape.
    ''' </summary>
    Public Overrides Sub Mirror(ByVal aboutAxis As SingleSegment)
        _DoubleArcCenter = Tools.MirrorPointAboutAxis(_DoubleArcCenter, aboutAxis.Seg)
        Dim PointA_mirr As Point = Tools.MirrorPointAboutAxis(_DoubleArcPointA, aboutAxis.Seg)
        Dim PointB_mirr As Point = Tools.MirrorPointAboutAxis(_DoubleArcPointB, aboutAxis.Seg)
        Dim PointC_mirr As Point = Tools.MirrorPointAboutAxis(_DoubleArcPointC, aboutAxis.Seg)
        Dim PointD_mirr As Point = Tools.MirrorPointAboutAxis(_DoubleArcPointD, aboutAxis.Seg)

        _DoubleArcPointA = PointB_mirr.Clone
        _DoubleArcPointB = PointA_mirr.Clone
        _DoubleArcPointC = PointD_mirr.Clone
        _DoubleArcPointD = PointC_mirr.Clone
        CreateSegmentsAndPolygons()
    End Sub

    ''' <summary>
    ''' The constructor rebuilds the segments; the material index and both fixed flags are not
    ''' constructor arguments and are copied afterwards.
    ''' </summary>
    Public Overrides Function Clone() As Object
        Dim ArcSector As New DoubleArcPolygon(DoubleArcCenter.Clone, DoubleArcPointA.Clone, DoubleArcPointB.Clone, DoubleArcPointC.Clone, DoubleArcPointD.Clone, Direction)
        ArcSector.MaterialIndexProperty = MaterialIndexProperty
        ArcSector.Point1Fixed = Point1Fixed
        ArcSector.Point2Fixed = Point2Fixed

        Return ArcSector
    End Function

    Public Overrides Sub Draw(ByVal g As System.Drawing.Graphics, ByVal Pen As System.Drawing.Pen, ByVal Brush As System.Drawing.Brush)
        DrawPolygonsAndEdges(g, Pen, Brush)
    End Sub

End Class
