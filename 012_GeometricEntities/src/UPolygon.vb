' Builds a U-shaped (channel) cross-section from five dimensions and places it in global
' coordinates using a local and a global cardinal point and a rotation angle. FillPoints writes
' the vertices into Points at fixed indices. CreateSegmentsAndPolygons then reads those indices to
' build the outline polygon, two optional fillet polygons and the edge segments, so it must always
' run after FillPoints. The constructor and every dimension setter run both steps in that order.
' Translate, Rotate and Mirror change Points directly and then rebuild only the segments and
' polygons.
Imports Geometry

<Serializable()> Public Class UPolygon
    Inherits IFigure
    ''' <summary>
    ''' Backing fields read by FillPoints. h is the outline's total height, b its width from the
    ''' web's outer face to the flange tips, tf the flange thickness, tw the web thickness and r the
    ''' radius of the two inner fillets.
    ''' </summary>
    Private _h, _b, _tf, _tw, _r As Double
    Public Property h As Double
        Get
            Return _h
        End Get
        Set(value As Double)
            _h = value
            ' The setters rebuild Points from scratch out of the dimensions, cardinal points and
            ' angle. Any earlier Translate, Rotate or Mirror is therefore lost, because those
            ' methods change only Points.
            Points.Clear()
            FillPoints()
            CreateSegmentsAndPolygons()
        End Set
    End Property
    Public Property b As Double
        Get
            Return _b
        End Get
        Set(value As Double)
            _b = value
            Points.Clear()
            FillPoints()
            CreateSegmentsAndPolygons()
        End Set
    End Property
    Public Property tf As Double
        Get
            Return _tf
        End Get
        Set(value As Double)
            _tf = value
            Points.Clear()
            FillPoints()
            CreateSegmentsAndPolygons()
        End Set
    End Property
    Public Property tw As Double
        Get
            Return _tw
        End Get
        Set(value As Double)
            _tw = value
            Points.Clear()
            FillPoints()
            CreateSegmentsAndPolygons()
        End Set
    End Property
    Public Property r As Double
        Get
            Return _r
        End Get
        Set(value As Double)
            _r = value
            Points.Clear()
            FillPoints()
            CreateSegmentsAndPolygons()
        End Set
    End Property

    Private _CardinalPointGlobal As Geometry.Point
    Public Property CardinalPointGlobal As Geometry.Point
        Get
            Return _CardinalPointGlobal
        End Get
        Set(value As Geometry.Point)
            _CardinalPointGlobal = value
        End Set
    End Property
    Private _CardinalPointLocal As Geometry.Point
    Public Property CardinalPointLocal As Geometry.Point
        Get
            Return _CardinalPointLocal
        End Get
        Set(value As Geometry.Point)
            _CardinalPointLocal = value
        End Set
    End Property
    ''' <summary>
    ''' Set only by the constructor. Rotate does not update it, so a later rebuild uses the original
    ''' angle.
    ''' </summary>
    Private RotationAngleDegrees As Double
    Public CardinalPointIndex As Integer
    ''' <summary>
    ''' Index layout that CreateSegmentsAndPolygons and PointInside depend on: 0 is the local
    ''' origin, 1 to 8 are the outline corners, 9 to 11 and 12 to 14 are the start, end and centre
    ''' of the top and bottom fillets, and 15 and 16 repeat 10 and 12.
    ''' </summary>
    Public Points As New List(Of Point)

    Public Function angle() As Double
        ' Takes the direction of the top outer edge from point 2 to point 3. For an unrotated
        ' section pp is (b, 0) and l is b, so the arguments are (0, 1). If b is 0, both ratios are
        ' NaN.
        Dim l = Geometry.Tools.DistanceBetweenPoints(Points(3), Points(2))
        Dim pp = New Point(Points(3).x - Points(2).x, Points(3).y - Points(2).y)
        Return Geometry.Tools.GetAngleInDegrees(pp.y / l, pp.x / l)
    End Function
    Public Function IsMirror() As Boolean
        Dim p21 As New Point(Points(2).x - Points(0).x, Points(2).y - Points(0).y)
        Dim p31 As New Point(Points(3).x - Points(0).x, Points(3).y - Points(0).y)
        ' Sign of the cross product of 0→2 and 0→3. Unrotated with h = 200 and b = 80, this is
        ' -b·h/2 = -8000, so the result is False. Translation and rotation keep the sign, while a
        ' mirror flips it.
        Return p21.x * p31.y - p21.y * p31.x > 0
    End Function
    Public Sub FillPoints()
        ' Without both cardinal points, Points stays empty. CreateSegmentsAndPolygons then exits
        ' at once, so the figure has no geometry.
        If CardinalPointGlobal Is Nothing Or CardinalPointLocal Is Nothing Then Return
        With Points
            .Add(New Point(0, 0))
            .Add(New Point(-tw / 2, -h / 2))
            .Add(New Point(-tw / 2, +h / 2))
            .Add(New Point(-tw / 2 + b, +h / 2))
            .Add(New Point(-tw / 2 + b, +h / 2 - tf))
            .Add(New Point(+tw / 2, +h / 2 - tf))
            .Add(New Point(+tw / 2, -h / 2 + tf))
            .Add(New Point(-tw / 2 + b, -h / 2 + tf))
            .Add(New Point(-tw / 2 + b, -h / 2))

            ' Top fillet: 9 lies on the flange underside, 10 on the inner web face, and 11 is the
            ' arc centre, r in from both.
            .Add(New Point(+tw / 2 + r, +h / 2 - tf))
            .Add(New Point(+tw / 2, +h / 2 - (r + tf)))
            .Add(New Point(+tw / 2 + r, +h / 2 - (r + tf)))

            .Add(New Point(+tw / 2, -h / 2 + (r + tf)))
            .Add(New Point(+tw / 2 + r, -h / 2 + tf))
            .Add(New Point(+tw / 2 + r, -h / 2 + (r + tf)))

            .Add(New Point(+tw / 2, +h / 2 - tf - r))
            .Add(New Point(+tw / 2, -h / 2 + tf + r))
            .Add(New Point(r, 0))
        End With
        For i = 1 To Points.Count
            ' Shifts by the local cardinal point, rotates by the stored angle, then shifts by the
            ' negated global cardinal point. This is the same pattern Rotate uses about its pivot.
            Points(i - 1) = Points(i - 1).TranslateOrigin(CardinalPointLocal.x, CardinalPointLocal.y) _
                                         .RotateSystem(-RotationAngleDegrees / 180 * Math.PI) _
                                         .TranslateOrigin(-CardinalPointGlobal.x, -CardinalPointGlobal.y)
        Next
    End Sub
    Public Overrides Sub CreateSegmentsAndPolygons()
        If Points.Count = 0 Then Exit Sub
        ' Fresh lists replace the old ones, so repeated calls never accumulate duplicate segments.
        Segments = New List(Of Geometry.Segment)
        EdgeSegments = New List(Of Geometry.Segment)
        Polygons = New List(Of Geometry.Polygon)
        Dim seg, seg1, seg2 As Geometry.Segment
        Dim Poly As Geometry.Polygon
        Dim SegList As New List(Of Geometry.Segment)

        '1. STEG
        Poly = New Geometry.Polygon
        Dim s1 = New Segment(Points(1), Points(2), SegmentType.normal, Nothing)
        ' s4, s5 and s6 (flange undersides and inner web face) go into the polygon but not into
        ' EdgeSegments. Step 4 adds their replacements, which are trimmed at the fillet tangent
        ' points.
        Me.EdgeSegments.Add(s1)
        Dim s2 = New Segment(Points(2), Points(3), SegmentType.normal, Nothing)
        Me.EdgeSegments.Add(s2)
        Dim s3 = New Segment(Points(3), Points(4), SegmentType.normal, Nothing)
        Me.EdgeSegments.Add(s3)
        Dim s4 = New Segment(Points(4), Points(5), SegmentType.normal, Nothing)
        Dim s5 = New Segment(Points(5), Points(6), SegmentType.normal, Nothing)
        Dim s6 = New Segment(Points(6), Points(7), SegmentType.normal, Nothing)
        Dim s7 = New Segment(Points(7), Points(8), SegmentType.normal, Nothing)
        Me.EdgeSegments.Add(s7)
        Dim s8 = New Segment(Points(8), Points(1), SegmentType.normal, Nothing)
        Me.EdgeSegments.Add(s8)
        SegList.Add(s1)
        SegList.Add(s2)
        SegList.Add(s3)
        SegList.Add(s4)
        SegList.Add(s5)
        SegList.Add(s6)
        SegList.Add(s7)
        SegList.Add(s8)
        Poly.Segments = SegList
        Poly.MaterialIndexProperty = Me._MaterialIndexProperty
        Poly.Type = PolygonType.normal
        Me.Polygons.Add(Poly)
        Me.Segments.AddRange(SegList)

        If r > 0 Then
            '2. STEG
            SegList = New List(Of Geometry.Segment)
            Poly = New Geometry.Polygon
            ' Mirroring reverses the winding order of the points. The arc's start and end are
            ' swapped when IsMirror is true so that the arc keeps its relation to centre 11.
            If IsMirror() Then
                seg = New Segment(Points(10), Points(9), SegmentType.arc, Points(11))
                seg1 = New Segment(Points(9), Points(5), SegmentType.normal, Nothing)
                seg2 = New Segment(Points(5), Points(10), SegmentType.normal, Nothing)
            Else
                seg = New Segment(Points(9), Points(10), SegmentType.arc, Points(11))
                seg1 = New Segment(Points(10), Points(5), SegmentType.normal, Nothing)
                seg2 = New Segment(Points(5), Points(9), SegmentType.normal, Nothing)
            End If
            SegList.Add(seg)
            Me.EdgeSegments.Add(seg)
            SegList.Add(seg1)
            SegList.Add(seg2)
            Poly.Segments = SegList
            ' Each fillet polygon is the region between corner 5 (or 6), the two tangent points
            ' and the arc.
            Poly.Type = PolygonType.void
            Poly.MaterialIndexProperty = Me._MaterialIndexProperty
            Me.Polygons.Add(Poly)

            '3. STEG
            SegList = New List(Of Geometry.Segment)
            Poly = New Geometry.Polygon
            If IsMirror() Then
                seg = New Segment(Points(13), Points(12), SegmentType.arc, Points(14))
                seg1 = New Segment(Points(12), Points(6), SegmentType.normal, Nothing)
                seg2 = New Segment(Points(6), Points(13), SegmentType.normal, Nothing)
            Else
                seg = New Segment(Points(12), Points(13), SegmentType.arc, Points(14))
                seg1 = New Segment(Points(13), Points(6), SegmentType.normal, Nothing)
                seg2 = New Segment(Points(6), Points(12), SegmentType.normal, Nothing)
            End If
            SegList.Add(seg)
            Me.EdgeSegments.Add(seg)
            SegList.Add(seg1)
            SegList.Add(seg2)
            Poly.Segments = SegList
            Poly.Type = PolygonType.void
            Poly.MaterialIndexProperty = Me._MaterialIndexProperty
            Me.Polygons.Add(Poly)

            ' Indices 1 and 2 hold the fillets only because the outline was added first and both
            ' fillets follow in order.
            Segments.AddRange(Polygons(1).Segments)
            Segments.AddRange(Polygons(2).Segments)
        End If

        '4. STEG
        seg = New Segment(Points(9), Points(4), SegmentType.normal, Nothing)
        seg1 = New Segment(Points(13), Points(7), SegmentType.normal, Nothing)
        seg2 = New Segment(Points(15), Points(16), SegmentType.normal, Nothing)
        ' When r is 0, point 9 coincides with 4's neighbour 5, and 13 and 15/16 coincide with 6
        ' and 5/6. The three segments then equal s4, s6 and s5, and the edge still covers the full
        ' inner outline.
        EdgeSegments.Add(seg)
        EdgeSegments.Add(seg1)
        EdgeSegments.Add(seg2)

    End Sub
    Public Overrides Function PointInside(p As Geometry.Point) As Boolean
        For Each poly In Polygons
            If poly.PointInside(p) Then Return True
        Next
        ' Points exactly on the lines separating the outline from a fillet polygon (corner to
        ' tangent point) are accepted through these explicit on-segment checks.
        If r > 0 Then
            Dim s1 = New Geometry.Segment(Points(15), Points(5), SegmentType.normal, Nothing)
            Dim s2 = New Geometry.Segment(Points(5), Points(9), SegmentType.normal, Nothing)

            Dim s3 = New Geometry.Segment(Points(16), Points(6), SegmentType.normal, Nothing)
            Dim s4 = New Geometry.Segment(Points(6), Points(13), SegmentType.normal, Nothing)

            If s1.PointOnSegment(p) Or s2.PointOnSegment(p) Or s3.PointOnSegment(p) Or s4.PointOnSegment(p) Then Return True
        End If
        Return False
    End Function
    Public Sub New(ByVal __h As Double, ByVal __b As Double, ByVal __tf As Double, ByVal __tw As Double, ByVal __r As Double, _
                   ByVal __CardinalPointGlobal As Point, ByVal __CardinalPointLocal As Point, ByVal __RotationAngleDegrees As Double)
        ' Backing fields are assigned directly so that the points are built once, after the
        ' cardinal points and angle are known. The setters would have rebuilt the figure five
        ' times, each time with no cardinal points.
        _h = __h
        _b = __b
        _tf = __tf
        _tw = __tw
        _r = __r
        Me.CardinalPointGlobal = __CardinalPointGlobal
        Me.CardinalPointLocal = __CardinalPointLocal
        Me.RotationAngleDegrees = __RotationAngleDegrees
        FillPoints()
        CreateSegmentsAndPolygons()
    End Sub
    Public Overrides Sub Translate(ByVal dx As Double, ByVal dy As Double)
        ' TranslateOrigin(-dx, -dy) moves each point by (dx, dy). The cardinal points are left
        ' unchanged.
        For i = 1 To Points.Count
            Points(i - 1) = Points(i - 1).TranslateOrigin(-dx, -dy)
        Next
        Me.CreateSegmentsAndPolygons()
    End Sub
    Public Overrides Sub Rotate(aboutPoint As Geometry.Point, angleDegrees As Double)
        Dim phi = angleDegrees / 180 * Math.PI
        For i = 1 To Points.Count
            ' Each point is moved into a system centred on the pivot, rotated, and moved back.
            Points(i - 1) = Points(i - 1).TranslateOrigin(aboutPoint.x, aboutPoint.y).RotateSystem(-phi).TranslateOrigin(-aboutPoint.x, -aboutPoint.y).Clone
        Next
        CreateSegmentsAndPolygons()
    End Sub
    Public Overrides Sub Mirror(aboutAxis As SingleSegment)
        For i = 1 To Points.Count
            ' After this, IsMirror returns the opposite value, which flips the fillet arc
            ' directions on the rebuild that follows.
            Points(i - 1) = Geometry.Tools.MirrorPointAboutAxis(Points(i - 1), aboutAxis.Seg)
        Next
        CreateSegmentsAndPolygons()
    End Sub

    Public Overrides Function Clone() As Object
        Dim obj = New UPolygon(h, b, tf, tw, r, If(Me.CardinalPointGlobal Is Nothing, Nothing, Me.CardinalPointGlobal.Clone), If(Me.CardinalPointLocal Is Nothing, Nothing, Me.CardinalPointLocal.Clone), Me.RotationAngleDegrees)
        obj.MaterialIndexProperty = Me.MaterialIndexProperty
        ' Copying Points keeps any transforms already applied, which the constructor alone would
        ' discard. The copy is a new list, so replacing entries in one figure does not affect the
        ' other.
        obj.Points = New List(Of Point)(Me.Points)
        obj.CreateSegmentsAndPolygons()
        obj.UserDims = UserDims
        obj.Name = Me.Name
        obj.Regulation = Me.Regulation
        obj.GlobalCardinalPoint = Me.GlobalCardinalPoint
        obj.CardinalPointIndex = Me.CardinalPointIndex
        Return obj
    End Function

    Public Overrides Sub Draw(ByVal g As System.Drawing.Graphics, ByVal Pen As System.Drawing.Pen, ByVal Brush As System.Drawing.Brush)
        DrawPolygonsAndEdges(g, Pen, Brush)
    End Sub

End Class
