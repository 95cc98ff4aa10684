' Models an L-shaped outline with dimensions h, b, t and r as twelve points: six outline corners
' plus, when r is positive, a rounded inner corner whose arc becomes a separate reinforcement
' polygon. The constructor places the local points through the two cardinal points and a rotation
' via FillPoints. After that, Points is the geometry's only source: Translate, Rotate and Mirror
' move Points directly, and every change ends in CreateSegmentsAndPolygons. Changing a dimension
' calls RebuildPoints, which regenerates the shape and re-applies the placement, direction and
' handedness read back from Points.
Imports Geometry

<Serializable()> _
Partial Public Class LPolygon
    Inherits IFigure

    Private _h As Double
    Private _b As Double
    Private _t As Double
    Private _r As Double
    Private _CardinalPointGlobal As Point
    Private _CardinalPointLocal As Point
    ''' <summary>
    ''' Read by FillPoints and passed on by Clone; Rotate changes Points but not this field.
    ''' </summary>
    Private RotationAngleDegrees As Double
    Public CardinalPointIndex As Integer
    ''' <summary>
    ''' Local layout: indices 0 to 5 are the outline corners in order, 6 and 7 the arc ends, 8
    ''' repeats the inner corner (t,t), 9 is the arc center, and 10 and 11 are (r,r) and (r,0).
    ''' </summary>
    Public Points As New List(Of Point)

    Public Property h() As Double
        Get
            Return _h
        End Get
        Set(ByVal Value As Double)
            ' The field is written before RebuildPoints so the rebuilt points use the new value;
            ' the other dimension setters follow the same order.
            _h = Value
            RebuildPoints()
            CreateSegmentsAndPolygons()
        End Set
    End Property
    Public Property b() As Double
        Get
            Return _b
        End Get
        Set(ByVal Value As Double)
            _b = Value
            RebuildPoints()
            CreateSegmentsAndPolygons()
        End Set
    End Property
    Public Property t() As Double
        Get
            Return _t
        End Get
        Set(ByVal Value As Double)
            _t = Value
            RebuildPoints()
            CreateSegmentsAndPolygons()
        End Set
    End Property
    Public Property r() As Double
        Get
            Return _r
        End Get
        Set(ByVal Value As Double)
            _r = Value
            RebuildPoints()
            CreateSegmentsAndPolygons()
        End Set
    End Property
    Public Property CardinalPointGlobal() As Point
        Get
            Return _CardinalPointGlobal
        End Get
        Set(ByVal Value As Point)
            _CardinalPointGlobal = Value
        End Set
    End Property
    Public Property CardinalPointLocal() As Point
        Get
            Return _CardinalPointLocal
        End Get
        Set(ByVal Value As Point)
            _CardinalPointLocal = Value
        End Set
    End Property
    ''' <summary>
    ''' Direction of the leg from Points(0) to Points(5), passed as the unit vector's y and x
    ''' components; with b zero the two points coincide and both components are NaN.
    ''' </summary>
    Public Function angle() As Double
        Dim hip As Double = DistanceBetweenPoints(Points(0), Points(5))
        Dim dx As New Point(Points(5).x - Points(0).x, Points(5).y - Points(0).y)
        Return GetAngleInDegrees(dx.y / hip, dx.x / hip)
    End Function
    ''' <summary>
    ''' Uses the sign of the cross product of Points(1)-Points(0) with Points(2)-Points(0).
    ''' Unmirrored local points give (0,h)×(t,h) = -h·t, which is negative for positive h and t;
    ''' negated x gives +h·t. Rotation keeps the sign and reflection flips it.
    ''' </summary>
    Public Function IsMirror() As Boolean
        Dim dif1 As New Point(Points(1).x - Points(0).x, Points(1).y - Points(0).y)
        Dim dif2 As New Point(Points(2).x - Points(0).x, Points(2).y - Points(0).y)
        Return dif1.x * dif2.y - dif1.y * dif2.x > 0
    End Function
    ''' <summary>
    ''' Exits with Points empty when either cardinal point is missing, and CreateSegmentsAndPolygons
    ''' then does nothing. Points are appended, so the list is expected to start empty.
    ''' </summary>
    Public Sub FillPoints(Optional ByVal mirror As Boolean = False)
        If CardinalPointGlobal Is Nothing Then Exit Sub
        If CardinalPointLocal Is Nothing Then Exit Sub
        With Points
            .Add(New Point(0, 0))
            .Add(New Point(0, h))
            .Add(New Point(t, h))
            .Add(New Point(t, t))
            .Add(New Point(b, t))
            .Add(New Point(b, 0))
            .Add(New Point(t, t + r))
            .Add(New Point(t + r, t))
            .Add(New Point(t, t))
            .Add(New Point(t + r, t + r))
            .Add(New Point(r, r))
            .Add(New Point(r, 0))
        End With
        ' Negates x on the Point objects themselves, reflecting the local shape across its y axis
        ' before placement.
        If mirror Then
            For Each p As Point In Points
                p.x = -p.x
            Next
        End If
        For i As Integer = 1 To Points.Count
            ' Shifts each point so CardinalPointLocal is the origin, turns it by
            ' RotationAngleDegrees and moves it onto CardinalPointGlobal. With both cardinal
            ' points at (0,0) and a zero angle, the local coordinates are kept.
            Points(i - 1) = Points(i - 1).TranslateOrigin(CardinalPointLocal.x, CardinalPointLocal.y).RotateSystem(-RotationAngleDegrees / 180 * Math.PI).TranslateOrigin(-CardinalPointGlobal.x, -CardinalPointGlobal.y)
        Next
    End Sub
    ''' <summary>
    ''' Recomputes Points from the current dimensions, keeping the placement, rotation and
    ''' mirroring of the existing points.
    ''' </summary>
    Private Sub RebuildPoints()
        ' Nothing is rebuilt while Points is empty, as when FillPoints exited early.
        If Points.Count = 0 Then Exit Sub
        Dim origin As Point = Points(0)
        ' The frame comes from the current points: origin Points(0), unit axis e toward Points(5),
        ' and s = -1 for a mirrored shape.
        Dim len As Double = DistanceBetweenPoints(Points(0), Points(5))
        Dim ex As Double = (Points(5).x - origin.x) / len
        Dim ey As Double = (Points(5).y - origin.y) / len
        Dim s As Double = If(IsMirror(), -1.0, 1.0)
        ' An unplaced, unrotated, unmirrored copy supplies the local coordinates for the new
        ' dimensions.
        Dim unitShape As New LPolygon(h, b, t, r, New Point(0, 0), New Point(0, 0), 0)
        Dim newPoints As New List(Of Point)
        For Each p As Point In unitShape.Points
            ' Maps local (x, y) to origin + x·e + s·y·(-ey, ex). For a mirrored, unrotated shape,
            ' e is (-1,0) and s is -1, so (x, y) goes to (origin.x - x, origin.y + y) and the
            ' reflection is kept.
            newPoints.Add(New Point(origin.x + p.x * ex - s * p.y * ey, origin.y + p.x * ey + s * p.y * ex))
        Next
        Points = newPoints
    End Sub
    ''' <summary>
    ''' The concrete polygon is the outline 0-1-2-3-4-5-0. Its inner sides 2-3 and 3-4 go into
    ''' Segments but not EdgeSegments, which receive SubsideLeft and SubsideRight at the end
    ''' instead.
    ''' </summary>
    Public Overrides Sub CreateSegmentsAndPolygons()
        If Points.Count = 0 Then Exit Sub
        Segments = New List(Of Segment)
        EdgeSegments = New List(Of Segment)
        Polygons = New List(Of Polygon)

        Dim m1Seg, m2Seg As Segment
        Dim ArcSeg As Segment
        Dim PolygonSegsList As New List(Of Segment)
        Dim p1 As New Polygon
        Dim Segment1, Segment2, Segment3, Segment4, Segment5, Segment6 As Segment
        Segment1 = New Segment(Points(0), Points(1), SegmentType.Undefined, Nothing) : EdgeSegments.Add(Segment1)
        Segment2 = New Segment(Points(1), Points(2), SegmentType.Undefined, Nothing) : EdgeSegments.Add(Segment2)
        Segment3 = New Segment(Points(2), Points(3), SegmentType.Undefined, Nothing)
        Segment4 = New Segment(Points(3), Points(4), SegmentType.Undefined, Nothing)
        Segment5 = New Segment(Points(4), Points(5), SegmentType.Undefined, Nothing) : EdgeSegments.Add(Segment5)
        Segment6 = New Segment(Points(5), Points(0), SegmentType.Undefined, Nothing) : EdgeSegments.Add(Segment6)
        PolygonSegsList.Add(Segment1)
        PolygonSegsList.Add(Segment2)
        PolygonSegsList.Add(Segment3)
        PolygonSegsList.Add(Segment4)
        PolygonSegsList.Add(Segment5)
        PolygonSegsList.Add(Segment6)
        p1.Segments = PolygonSegsList
        p1.MaterialIndexProperty = _MaterialIndexProperty
        p1.Type = PolygonType.ConcretePolygon
        Polygons.Add(p1)
        Segments.AddRange(PolygonSegsList)
        If r > 0 Then
            Dim ReinfPolygonSegsList As New List(Of Segment)
            Dim p2 As New Polygon
            ' A mirrored shape takes the arc ends in reverse order, matching the reversed
            ' orientation IsMirror reports. Despite the names, m1Seg is the arc around Points(9)
            ' and ArcSeg is the straight side back to the arc's start.
            If IsMirror() Then
                m1Seg = New Segment(Points(7), Points(6), SegmentType.CircleSegment, Points(9))
                m2Seg = New Segment(Points(6), Points(3), SegmentType.Undefined, Nothing)
                ArcSeg = New Segment(Points(3), Points(7), SegmentType.Undefined, Nothing)
            Else
                m1Seg = New Segment(Points(6), Points(7), SegmentType.CircleSegment, Points(9))
                m2Seg = New Segment(Points(7), Points(3), SegmentType.Undefined, Nothing)
                ArcSeg = New Segment(Points(3), Points(6), SegmentType.Undefined, Nothing)
            End If
            ' Only the arc joins EdgeSegments; its two straight sides to the inner corner
            ' Points(3) do not.
            ReinfPolygonSegsList.Add(m1Seg) : EdgeSegments.Add(m1Seg)
            ReinfPolygonSegsList.Add(m2Seg)
            ReinfPolygonSegsList.Add(ArcSeg)
            p2.Segments = ReinfPolygonSegsList
            p2.Type = PolygonType.ReinforcementPolygon
            p2.MaterialIndexProperty = _MaterialIndexProperty
            Polygons.Add(p2)
            Segments.AddRange(ReinfPolygonSegsList)
        End If

        Dim SubsideLeft, SubsideRight As Segment
        ' These run from outline corners 2 and 4 to the arc ends. With r = 0, Points 6 and 7 both
        ' equal (t,t), so they coincide with the concrete polygon's inner sides.
        SubsideLeft = New Segment(Points(2), Points(6), SegmentType.Undefined, Nothing)
        SubsideRight = New Segment(Points(7), Points(4), SegmentType.Undefined, Nothing)
        EdgeSegments.Add(SubsideLeft)
        EdgeSegments.Add(SubsideRight)
    End Sub

    Public Overrides Function PointInside(ByVal p As Point) As Boolean
        For Each pol In Polygons
            If pol.PointInside(p) Then Return True
        Next
        ' Points lying on the reinforcement polygon's two straight sides also count as inside.
        If r > 0 Then
            Dim segLeft As New Segment(Points(3), Points(6), SegmentType.Undefined, Nothing)
            Dim segRight As New Segment(Points(3), Points(7), SegmentType.Undefined, Nothing)
            If segLeft.PointOnSegment(p) Or segRight.PointOnSegment(p) Then Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Backing fields are written directly, which skips the setters' rebuilds. FillPoints must run
    ''' before CreateSegmentsAndPolygons, which does nothing while Points is empty.
    ''' </summary>
    Public Sub New(ByVal __h As Double, ByVal __b As Double, ByVal __t As Double, ByVal __r As Double, ByVal __CardinalPointGlobal As Point, ByVal __CardinalPointLocal As Point, ByVal __RotationAngleDegrees As Double, Optional ByVal mirror As Boolean = False)
        _h = __h
        _b = __b
        _t = __t
        _r = __r
        CardinalPointGlobal = __CardinalPointGlobal
        CardinalPointLocal = __CardinalPointLocal
        RotationAngleDegrees = __RotationAngleDegrees
        FillPoints(mirror)
        CreateSegmentsAndPolygons()
    End Sub

    Public Overrides Sub Translate(ByVal dx As Double, ByVal dy As Double)
        ' Moves every point by (dx, dy); the cardinal points and RotationAngleDegrees keep their
        ' values.
        For i As Integer = 1 To Points.Count
            Points(i - 1) = Points(i - 1).TranslateOrigin(-dx, -dy)
        Next
        CreateSegmentsAndPolygons()
    End Sub

    Public Overrides Sub Rotate(ByVal aboutPoint As Point, ByVal angleDegrees As Double)
        Dim angleRadians As Double = angleDegrees / 180 * Math.PI
        For i As Integer = 1 To Points.Count
            Points(i - 1) = Points(i - 1).TranslateOrigin(aboutPoint.x, aboutPoint.y).RotateSystem(-angleRadians).TranslateOrigin(-aboutPoint.x, -aboutPoint.y).Clone
        Next
        CreateSegmentsAndPolygons()
    End Sub

    Public Overrides Sub Mirror(ByVal aboutAxis As SingleSegment)
        For i As Integer = 1 To Points.Count
            ' Reflecting every point flips IsMirror, so later rebuilds and RebuildPoints follow
            ' the new handedness.
            Points(i - 1) = MirrorPointAboutAxis(Points(i - 1), aboutAxis.Seg)
        Next
        CreateSegmentsAndPolygons()
    End Sub

    Public Overrides Function Clone() As Object
        ' The constructor rebuilds from the original placement. Points is then replaced by a new
        ' list holding the same Point references, so the copy matches any transforms applied
        ' since, and the segments are regenerated from it.
        Dim Pol As New LPolygon(Me.h, Me.b, Me.t, Me.r, Me.CardinalPointGlobal.Clone, Me.CardinalPointLocal.Clone, Me.RotationAngleDegrees, False)
        Pol.MaterialIndexProperty = Me.MaterialIndexProperty
        Pol.Points = New List(Of Point)(Me.Points)
        Pol.CreateSegmentsAndPolygons()
        Pol.UserDims = Me.UserDims
        Pol.Name = Me.Name
        Pol.Regulation = Me.Regulation
        Pol.GlobalCardinalPoint = Me.GlobalCardinalPoint
        Pol.CardinalPointIndex = Me.CardinalPointIndex
        Return Pol
    End Function

    Public Overrides Sub Draw(ByVal g As System.Drawing.Graphics, ByVal Pen As System.Drawing.Pen, ByVal Brush As System.Drawing.Brush)
        DrawPolygonsAndEdges(g, Pen, Brush)
    End Sub

End Class
