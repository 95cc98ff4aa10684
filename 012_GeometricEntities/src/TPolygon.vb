' Builds a T-shaped outline from height h, top width b, top thickness tf, stem width tw and
' optional inner corner radius r. It is placed through a local and a global reference point and a
' rotation angle. FillPoints computes 18 points and maps them into place.
' CreateSegmentsAndPolygons turns them into one solid polygon, plus two arc_void corner polygons
' when r > 0. Setting h, b, tf, tw or r clears Points and runs both steps again. Translate, Rotate
' and Mirror move Points only, so a later parameter change rebuilds from the unmoved placement.
Imports Geometry

<Serializable> Public Class TPolygon
    Inherits IFigure
    ''' <summary>
    ''' Indices are fixed by FillPoints: 0 is the middle of the stem base, 1 to 8 the outline
    ''' corners in order around, 9 to 14 the two corner arcs with centers 11 and 14, 15 and 16
    ''' repeat the positions of 9 and 13, and 17 lies r along the base.
    ''' </summary>
    Public Points As New List(Of Point)
    Private _h, _b, _tf, _tw, _r As Double
    Private _CardinalPointGlobal, _CardinalPointLocal As Point
    ''' <summary>
    ''' Used only by FillPoints; Rotate does not change it.
    ''' </summary>
    Private RotationAngleDegrees As Double
    Public CardinalPointIndex As Integer

    Public Property h() As Double
        Get
            Return _h
        End Get
        Set(ByVal value As Double)
            _h = value
            ' FillPoints only appends, so without this Clear the list would grow past 18 and the
            ' fixed indices would still read the old shape.
            Points.Clear()
            FillPoints()
            CreateSegmentsAndPolygons()
        End Set
    End Property
    Public Property b() As Double
        Get
            Return _b
        End Get
        Set(ByVal value As Double)
            _b = value
            Points.Clear()
            FillPoints()
            CreateSegmentsAndPolygons()
        End Set
    End Property
    Public Property tf() As Double
        Get
            Return _tf
        End Get
        Set(ByVal value As Double)
            _tf = value
            Points.Clear()
            FillPoints()
            CreateSegmentsAndPolygons()
        End Set
    End Property
    Public Property tw() As Double
        Get
            Return _tw
        End Get
        Set(ByVal value As Double)
            _tw = value
            Points.Clear()
            FillPoints()
            CreateSegmentsAndPolygons()
        End Set
    End Property
    Public Property r() As Double
        Get
            Return _r
        End Get
        Set(ByVal value As Double)
            _r = value
            Points.Clear()
            FillPoints()
            CreateSegmentsAndPolygons()
        End Set
    End Property
    Public Property CardinalPointGlobal() As Point
        Get
            Return _CardinalPointGlobal
        End Get
        Set(ByVal value As Point)
            _CardinalPointGlobal = value
        End Set
    End Property
    Public Property CardinalPointLocal() As Point
        Get
            Return _CardinalPointLocal
        End Get
        Set(ByVal value As Point)
            _CardinalPointLocal = value
        End Set
    End Property

    ''' <summary>
    ''' Gives the direction of the top edge from point 1 to point 8 in degrees, passed as its
    ''' normalized sine and cosine. Unrotated, the vector is (b, 0), giving arguments (0, 1). Points
    ''' 1 and 8 must differ, or the division is by zero.
    ''' </summary>
    Public Function angle() As Double
        Dim normP1_P8 As Double = Tools.DistanceBetweenPoints(Points(1), Points(8))
        Dim V18 As New Point(Points(8).x - Points(1).x, Points(8).y - Points(1).y)
        Return Tools.GetAngleInDegrees(V18.y / normP1_P8, V18.x / normP1_P8)
    End Function
    ''' <summary>
    ''' Sign of the cross product of the vectors from point 0 to points 1 and 8. Unrotated these are
    ''' (-b/2, h) and (b/2, h), giving -b*h and False; a mirror flips the sign, while rotation and
    ''' translation keep it.
    ''' </summary>
    Public Function IsMirror() As Boolean
        Dim U01 As New Point(Points(1).x - Points(0).x, Points(1).y - Points(0).y)
        Dim V18 As New Point(Points(8).x - Points(0).x, Points(8).y - Points(0).y)
        Return U01.x * V18.y - U01.y * V18.x > 0
    End Function
    ''' <summary>
    ''' Appends only when both reference points are set. Example with h 0.5, b 0.3, tf 0.05, tw
    ''' 0.02, r 0.01: point 3 is (-0.01, 0.45), point 9 is (-0.01, 0.44), point 10 is (-0.02, 0.45)
    ''' and arc center 11 is (-0.02, 0.44).
    ''' </summary>
    Public Sub FillPoints()
        If CardinalPointGlobal Is Nothing Or CardinalPointLocal Is Nothing Then Exit Sub
        With Points
            .Add(New Point(0, 0))
            .Add(New Point(-b / 2, h))
            .Add(New Point(-b / 2, h - tf))
            .Add(New Point(-tw / 2, h - tf))
            .Add(New Point(-tw / 2, 0))
            .Add(New Point(tw / 2, 0))
            .Add(New Point(tw / 2, h - tf))
            .Add(New Point(b / 2, h - tf))
            .Add(New Point(b / 2, h))
            .Add(New Point(-tw / 2, h - (r + tf)))
            .Add(New Point(-tw / 2 - r, h - tf))
            .Add(New Point(-tw / 2 - r, h - (r + tf)))
            .Add(New Point(tw / 2 + r, h - tf))
            .Add(New Point(tw / 2, h - (r + tf)))
            .Add(New Point(tw / 2 + r, h - (r + tf)))
            .Add(New Point(-tw / 2, h - tf - r))
            .Add(New Point(tw / 2, h - tf - r))
            .Add(New Point(r, 0))
        End With
        For ip As Integer = 1 To Points.Count
            Points(ip - 1) = Points(ip - 1).TranslateOrigin(CardinalPointLocal.x, CardinalPointLocal.y).RotateSystem(-RotationAngleDegrees / 180 * Math.PI).TranslateOrigin(-CardinalPointGlobal.x, -CardinalPointGlobal.y)
        Next
    End Sub

    ''' <summary>
    ''' Empty Points, as when a reference point was Nothing, leaves the previous lists in place.
    ''' </summary>
    Public Overrides Sub CreateSegmentsAndPolygons()
        If Points.Count = 0 Then Exit Sub
        Segments = New List(Of Geometry.Segment)
        EdgeSegments = New List(Of Geometry.Segment)
        Polygons = New List(Of Geometry.Polygon)
        Dim U01, U23, U45, U67, U89 As Segment
        Dim thisPoly As Polygon
        Dim PolySegments As New List(Of Segment)
        Dim seg16, seg25, seg34, seg47, seg58 As Segment
        thisPoly = New Polygon
        ' Eight lines run around points 1 to 8 and back to 1; only 1-2, 4-5, 7-8 and 8-1 become
        ' edges.
        U01 = New Segment(Points(1), Points(2), SegmentType.line)
        EdgeSegments.Add(U01)
        U23 = New Segment(Points(2), Points(3), SegmentType.line)
        U45 = New Segment(Points(3), Points(4), SegmentType.line)
        U67 = New Segment(Points(4), Points(5), SegmentType.line)
        EdgeSegments.Add(U67)
        U89 = New Segment(Points(5), Points(6), SegmentType.line)
        Dim seg67 As New Segment(Points(6), Points(7), SegmentType.line)
        seg47 = New Segment(Points(7), Points(8), SegmentType.line)
        EdgeSegments.Add(seg47)
        seg58 = New Segment(Points(8), Points(1), SegmentType.line)
        EdgeSegments.Add(seg58)
        PolySegments.Add(U01)
        PolySegments.Add(U23)
        PolySegments.Add(U45)
        PolySegments.Add(U67)
        PolySegments.Add(U89)
        PolySegments.Add(seg67)
        PolySegments.Add(seg47)
        PolySegments.Add(seg58)
        thisPoly.Segments = PolySegments
        thisPoly.MaterialIndexProperty = _MaterialIndexProperty
        thisPoly.Type = PolygonType.solid
        Polygons.Add(thisPoly)
        Segments.AddRange(PolySegments)
        ' Each inner corner gets a three-sided region: an arc between the tangent points around
        ' center 11 or 14, and two lines through corner 3 or 6.
        If r > 0 Then   'PolyA1
            Dim seg11 As Segment, seg12 As Segment, seg13 As Segment
            Dim thisPoly1 As Polygon
            Dim PolySegments1 As New List(Of Segment)
            thisPoly1 = New Polygon
            ' The arc endpoints swap when IsMirror is True, because a mirror reverses the order in
            ' which the outline runs.
            If IsMirror() Then
                seg11 = New Segment(Points(10), Points(9), SegmentType.arc, Points(11))
                seg12 = New Segment(Points(9), Points(3), SegmentType.line)
                seg13 = New Segment(Points(3), Points(10), SegmentType.line)
            Else
                seg11 = New Segment(Points(9), Points(10), SegmentType.arc, Points(11))
                seg12 = New Segment(Points(10), Points(3), SegmentType.line)
                seg13 = New Segment(Points(3), Points(9), SegmentType.line)
            End If
            PolySegments1.Add(seg11)
            ' Only the arc is an edge; the two lines lie along sides of the main outline.
            EdgeSegments.Add(seg11)
            PolySegments1.Add(seg12)
            PolySegments1.Add(seg13)
            thisPoly1.Segments = PolySegments1
            thisPoly1.Type = PolygonType.arc_void
            thisPoly1.MaterialIndexProperty = _MaterialIndexProperty
            Polygons.Add(thisPoly1)

            'PolyA2
            Dim seg21 As Segment, seg22 As Segment, seg23 As Segment
            Dim thisPoly2 As Polygon
            Dim PolySegments2 As New List(Of Segment)
            thisPoly2 = New Polygon
            If IsMirror() Then
                seg21 = New Segment(Points(13), Points(12), SegmentType.arc, Points(14))
                seg22 = New Segment(Points(12), Points(6), SegmentType.line)
                seg23 = New Segment(Points(6), Points(13), SegmentType.line)
            Else
                seg21 = New Segment(Points(12), Points(13), SegmentType.arc, Points(14))
                seg22 = New Segment(Points(13), Points(6), SegmentType.line)
                seg23 = New Segment(Points(6), Points(12), SegmentType.line)
            End If
            PolySegments2.Add(seg21)
            EdgeSegments.Add(seg21)
            PolySegments2.Add(seg22)
            PolySegments2.Add(seg23)
            thisPoly2.Segments = PolySegments2
            thisPoly2.Type = PolygonType.arc_void
            thisPoly2.MaterialIndexProperty = _MaterialIndexProperty
            Polygons.Add(thisPoly2)

            Segments.AddRange(PolySegments1)
            Segments.AddRange(PolySegments2)
        End If

        ' Four more edges join the outline to the arc ends, e.g. 2 to 10 under the bar and 15 to 4
        ' down the stem. They are added even when r is 0, where 10 and 15 both fall on point 3.
        seg16 = New Segment(Points(2), Points(10), SegmentType.line)
        seg25 = New Segment(Points(15), Points(4), SegmentType.line)
        seg34 = New Segment(Points(7), Points(12), SegmentType.line)
        ' Reusing seg47 leaves the segment already added to the lists unchanged.
        seg47 = New Segment(Points(16), Points(5), SegmentType.line)
        EdgeSegments.Add(seg16)
        EdgeSegments.Add(seg25)
        EdgeSegments.Add(seg34)
        EdgeSegments.Add(seg47)

    End Sub
    Public Overrides Function PointInside(ByVal p As Point) As Boolean
        For Each poly As Polygon In Polygons
            If poly.PointInside(p) Then Return True
        Next
        If r > 0 Then
            Dim seg03 As New Segment(Points(15), Points(3), SegmentType.line)
            Dim seg06 As New Segment(Points(16), Points(6), SegmentType.line)
            Dim seg116 As New Segment(Points(3), Points(10), SegmentType.line)
            Dim seg346 As New Segment(Points(6), Points(12), SegmentType.line)
            If seg03.PointOnSegment(p) Or seg06.PointOnSegment(p) Or seg116.PointOnSegment(p) Or seg346.PointOnSegment(p) Then Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' The reference points must be assigned before FillPoints, which does nothing while either is
    ''' Nothing.
    ''' </summary>
    Public Sub New(ByVal __h As Double, ByVal __b As Double, ByVal __tf As Double, ByVal __tw As Double, ByVal __r As Double, ByVal __CardinalPointGlobal As Point, ByVal __CardinalPointLocal As Point, ByVal __RotationAngleDegrees As Double)
        _h = __h
        _b = __b
        _tf = __tf
        _tw = __tw
        _r = __r
        CardinalPointGlobal = __CardinalPointGlobal
        CardinalPointLocal = __CardinalPointLocal
        RotationAngleDegrees = __RotationAngleDegrees
        FillPoints()
        CreateSegmentsAndPolygons()
    End Sub

    Public Overrides Sub Translate(ByVal dx As Double, ByVal dy As Double)
        For ip As Integer = 1 To Points.Count
            Points(ip - 1) = Points(ip - 1).TranslateOrigin(-dx, -dy)
        Next
        CreateSegmentsAndPolygons()
    End Sub
    Public Overrides Sub Rotate(ByVal aboutPoint As Point, ByVal angleDegrees As Double)
        ' For example, 90 degrees becomes pi/2; each point turns about aboutPoint by shifting the
        ' origin there, rotating by the negative angle and shifting back.
        Dim angleRadians As Double = angleDegrees / 180 * Math.PI
        For ip As Integer = 1 To Points.Count
            Points(ip - 1) = Points(ip - 1).TranslateOrigin(aboutPoint.x, aboutPoint.y).RotateSystem(-angleRadians).TranslateOrigin(-aboutPoint.x, -aboutPoint.y).Clone
        Next
        CreateSegmentsAndPolygons()
    End Sub
    Public Overrides Sub Mirror(ByVal aboutAxis As SingleSegment)
        For ip As Integer = 1 To Points.Count
            Points(ip - 1) = Tools.MirrorPointAboutAxis(Points(ip - 1), aboutAxis.Seg)
        Next
        CreateSegmentsAndPolygons()
    End Sub
    ''' <summary>
    ''' The constructor rebuilds from the parameters, which would lose any earlier Translate, Rotate
    ''' or Mirror; copying Points restores the current placement before the second rebuild.
    ''' </summary>
    Public Overrides Function Clone() As Object
        Dim nf As TPolygon
        nf = New TPolygon(h, b, tf, tw, r, CardinalPointGlobal.Clone, CardinalPointLocal.Clone(), RotationAngleDegrees)
        nf.MaterialIndexProperty = MaterialIndexProperty
        nf.Points = New List(Of Point)(Points)
        nf.CreateSegmentsAndPolygons()
        nf.UserDims = UserDims
        nf.Name = Name
        nf.Regulation = Regulation
        nf.GlobalCardinalPoint = GlobalCardinalPoint
        nf.CardinalPointIndex = CardinalPointIndex
        Return nf
    End Function

    Public Overrides Sub Draw(ByVal g As System.Drawing.Graphics, ByVal Pen As System.Drawing.Pen, ByVal Brush As System.Drawing.Brush)
        DrawPolygonsAndEdges(g, Pen, Brush)
    End Sub

End Class
