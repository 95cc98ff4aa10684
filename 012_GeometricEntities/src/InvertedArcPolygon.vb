' Builds a reinforcement region bounded by a circular arc about a center and by two straight lines
' through the square corner beyond that arc. Its inputs are the center, one arc end A and a
' turning direction. Every setter, the constructor and each transform rewrite those inputs, then
' call CreateSegmentsAndPolygons, which regenerates Segments, EdgeSegments and the single polygon
' from scratch. PointInside and Draw read only that generated geometry. _OtherArcPoint, also
' recomputed there, lets Mirror rebuild the shape from its far arc end.
Imports Geometry

<Serializable()> _
Partial Public Class InvertedArcPolygon
    Inherits IFigure

    Private _InvertedArcCenter As Point
    Private _InvertedArcPointA As Point
    Private _Direction As InvertedArcDirection
    ''' <summary>
    ''' Set on each rebuild to the arc end that is not A, and read only by Mirror.
    ''' </summary>
    Private _OtherArcPoint As Point

    Public Property InvertedArcCenter() As Point
        Get
            Return _InvertedArcCenter
        End Get
        Set(ByVal Value As Point)
            _InvertedArcCenter = Value
            CreateSegmentsAndPolygons()
        End Set
    End Property
    Public Property InvertedArcPointA() As Point
        Get
            Return _InvertedArcPointA
        End Get
        Set(ByVal Value As Point)
            _InvertedArcPointA = Value
            CreateSegmentsAndPolygons()
        End Set
    End Property
    Public Property Direction() As InvertedArcDirection
        Get
            Return _Direction
        End Get
        Set(ByVal Value As InvertedArcDirection)
            _Direction = Value
            CreateSegmentsAndPolygons()
        End Set
    End Property

    Public Enum InvertedArcDirection
        Clockwise
        CounterClockwise
    End Enum

    ''' <summary>
    ''' Worked example: with center (0,0) and A (10,0), R is 10 and the angle is 0. Counterclockwise
    ''' gives the arc from (10,0) to (0,10), then lines to the corner (10,10) and back to A.
    ''' Clockwise gives the arc from (0,-10) to (10,0), then lines to (10,-10) and back to (0,-10).
    ''' </summary>
    Public Overrides Sub CreateSegmentsAndPolygons()
        Segments = New List(Of Segment)
        EdgeSegments = New List(Of Segment)
        Polygons = New List(Of Polygon)
        Dim M1, M2, M3, M4 As Point
        ' A must differ from the center: with R = 0 both unit components become 0/0 and the angle
        ' is undefined.
        Dim R As Double = DistanceBetweenPoints(InvertedArcCenter, InvertedArcPointA)
        Dim dxA As Double = (InvertedArcPointA.x - InvertedArcCenter.x) / R
        Dim dyA As Double = (InvertedArcPointA.y - InvertedArcCenter.y) / R
        Dim alfaRAd As Double = Math.PI * GetAngleInDegrees(dyA, dxA) / 180
        Dim InvertedArcPointAPrima As Point = InvertedArcPointA.Clone
        ' For clockwise, A' is A turned a quarter turn clockwise about the center: (0,-R) is
        ' rotated by A's angle and shifted onto the center, so A itself becomes the arc's other
        ' end.
        If Direction = InvertedArcDirection.Clockwise Then
            InvertedArcPointAPrima = New Point(0, -R)
            InvertedArcPointAPrima = InvertedArcPointAPrima.RotateSystem(-alfaRAd)
            InvertedArcPointAPrima = InvertedArcPointAPrima.TranslateOrigin(-InvertedArcCenter.x, -InvertedArcCenter.y)
        End If
        M1 = InvertedArcPointAPrima.RotateSystem(alfaRAd)
        ' M2 is the corner in the frame where A lies on the x axis; rotating it by the angle and
        ' shifting it by the center gives the global corner M4.
        M2 = New Point(R, R)
        If Direction = InvertedArcDirection.Clockwise Then
            M2 = New Point(R, -R)
        End If
        M3 = M2.RotateSystem(-alfaRAd)
        M4 = M3.TranslateOrigin(-InvertedArcCenter.x, -InvertedArcCenter.y)
        Dim OtherArcPoint As Point = New Point(0, R)
        If Direction = InvertedArcDirection.Clockwise Then
            OtherArcPoint = New Point(R, 0)
        End If
        Dim OtherArcPointPrima As Point = OtherArcPoint.RotateSystem(-alfaRAd)
        Dim OtherArcPointBis As Point = OtherArcPointPrima.TranslateOrigin(-InvertedArcCenter.x, -InvertedArcCenter.y)
        _OtherArcPoint = OtherArcPointBis
        ' In both directions this leaves _OtherArcPoint on the arc end other than A.
        If Direction = InvertedArcDirection.Clockwise Then _OtherArcPoint = InvertedArcPointAPrima

        ' The arc, the line to the corner and the line back follow each other end to start, so the
        ' segment list forms a closed loop.
        Dim Segment1 As New Segment(InvertedArcPointAPrima, OtherArcPointBis, SegmentType.CircleSegment, InvertedArcCenter)
        Segments.Add(Segment1) : EdgeSegments.Add(Segment1)
        Dim Segment2 As New Segment(OtherArcPointBis, M4, SegmentType.Undefined, Nothing)
        Segments.Add(Segment2) : EdgeSegments.Add(Segment2)
        Dim Segment3 As New Segment(M4, InvertedArcPointAPrima, SegmentType.Undefined, Nothing)
        Segments.Add(Segment3) : EdgeSegments.Add(Segment3)

        Dim p As New Polygon
        p.Type = PolygonType.ReinforcementPolygon
        p.Segments = Segments
        p.MaterialIndexProperty = _MaterialIndexProperty
        Polygons.Add(p)
    End Sub

    Public Overrides Function PointInside(ByVal p As Point) As Boolean
        For Each pol In Polygons
            If pol.PointInside(p) Then Return True
        Next
        Return False
    End Function

    Public Sub New(ByVal __InvertedArcCenter As Point, ByVal __InvertedArcPointA As Point, ByVal __Direction As InvertedArcDirection)
        _InvertedArcCenter = __InvertedArcCenter
        _InvertedArcPointA = __InvertedArcPointA
        _Direction = __Direction
        CreateSegmentsAndPolygons()
    End Sub

    Public Overrides Sub Translate(ByVal dx As Double, ByVal dy As Double)
        ' TranslateOrigin with negated offsets moves each point by (dx, dy); Direction needs no
        ' change.
        _InvertedArcCenter = _InvertedArcCenter.TranslateOrigin(-dx, -dy)
        _InvertedArcPointA = _InvertedArcPointA.TranslateOrigin(-dx, -dy)
        CreateSegmentsAndPolygons()
    End Sub

    Public Overrides Sub Rotate(ByVal aboutPoint As Point, ByVal angleDegrees As Double)
        Dim angleRadians As Double = angleDegrees / 180 * Math.PI
        ' A rotation keeps the turning sense, so Direction is left as it is.
        _InvertedArcCenter = _InvertedArcCenter.TranslateOrigin(aboutPoint.x, aboutPoint.y).RotateSystem(-angleRadians).TranslateOrigin(-aboutPoint.x, -aboutPoint.y)
        _InvertedArcPointA = _InvertedArcPointA.TranslateOrigin(aboutPoint.x, aboutPoint.y).RotateSystem(-angleRadians).TranslateOrigin(-aboutPoint.x, -aboutPoint.y)
        CreateSegmentsAndPolygons()
    End Sub

    Public Overrides Sub Mirror(ByVal aboutAxis As SingleSegment)
        ' A reflection reverses turning sense, so keeping Direction and taking the mirrored far
        ' end as the new A reproduces the mirrored region. For example, the counterclockwise case
        ' with far end (0,10), reflected across the y axis, yields A (0,10), far end (-10,0) and
        ' corner (-10,10).
        _InvertedArcCenter = MirrorPointAboutAxis(_InvertedArcCenter, aboutAxis.Seg)
        _InvertedArcPointA = MirrorPointAboutAxis(_OtherArcPoint, aboutAxis.Seg)
        CreateSegmentsAndPolygons()
    End Sub

    Public Overrides Function Clone() As Object
        ' The copy is built from cloned inputs through the constructor; the material index is
        ' copied separately.
        Dim Pol As New InvertedArcPolygon(Me.InvertedArcCenter.Clone, Me.InvertedArcPointA.Clone, Me.Direction)
        Pol.MaterialIndexProperty = Me.MaterialIndexProperty
        Return Pol
    End Function

    Public Overrides Sub Draw(ByVal g As System.Drawing.Graphics, ByVal Pen As System.Drawing.Pen, ByVal Brush As System.Drawing.Brush)
        DrawPolygonsAndEdges(g, Pen, Brush)
    End Sub

End Class
