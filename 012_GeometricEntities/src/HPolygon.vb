' Builds an I/H-shaped cross-section from height h, flange width b, flange thickness tf, web
' thickness tw and fillet radius r. FillPoints lays a fixed-index list of construction points
' around a local cardinal point, rotates them by the construction angle and places them at the
' global cardinal point. CreateSegmentsAndPolygons then turns that list into one primitive outline
' polygon plus four fillet polygons when r > 0, along with the edge segments used for drawing.
' Every dimension setter and every transform rewrites Points first and then calls
' CreateSegmentsAndPolygons, because the segments and polygons are built only from the current
' Points entries.
Imports Geometry

<Serializable()> Partial Public Class HPolygon
    Inherits IFigure
    Private _h As Double
    Public Property h() As Double
        Get
            Return _h
        End Get
        Set(ByVal value As Double)
            _h = value
            ' Points is rebuilt from the cardinal points and the construction angle, so an earlier
            ' Translate, Rotate or Mirror is not carried into the new shape; the same holds for
            ' the other four dimension setters.
            Points.Clear()
            FillPoints()
            CreateSegmentsAndPolygons()
        End Set
    End Property

    Private _b As Double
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

    Private _tf As Double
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

    Private _tw As Double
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

    Private _r As Double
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

    Private _CardinalPointGlobal As Point
    ''' <summary>
    ''' Setting a cardinal point does not rebuild Points; it takes effect at the next dimension
    ''' change, and Clone passes a clone of it to the new figure.
    ''' </summary>
    Public Property CardinalPointGlobal() As Point
        Get
            Return _CardinalPointGlobal
        End Get
        Set(ByVal value As Point)
            _CardinalPointGlobal = value
        End Set
    End Property

    Private _CardinalPointLocal As Point
    Public Property CardinalPointLocal() As Point
        Get
            Return _CardinalPointLocal
        End Get
        Set(ByVal value As Point)
            _CardinalPointLocal = value
        End Set
    End Property

    ''' <summary>
    ''' Set only by the constructor and read by FillPoints on every rebuild; Rotate does not change
    ''' it.
    ''' </summary>
    Private RotationAngleDegrees As Double
    Public CardinalPointIndex As Integer
    ''' <summary>
    ''' Filled by FillPoints: 0 to 11 are the outline corners, 12 to 30 are fillet tangent points,
    ''' arc centres and duplicates of them, and 31 onward are further centre points.
    ''' CreateSegmentsAndPolygons and PointInside read these entries by index, so the order must not
    ''' change.
    ''' </summary>
    Public Points As New List(Of Point)

    Public Function angle() As Double
        ' Points 0 and 11 are the two top corners of the top flange, so before any rotation the
        ' vector runs along +x and the angle is 0. If b is 0, dist is 0 and both ratios become
        ' NaN.
        Dim dist As Double = Tools.DistanceBetweenPoints(Points(0), Points(11))
        Dim c As New Point(Points(11).x - Points(0).x, Points(11).y - Points(0).y)

        Return Tools.GetAngleInDegrees(c.y / dist, c.x / dist)
    End Function

    Function IsMirror() As Boolean
        Dim v1 As New Point(Points(1).x - Points(0).x, Points(1).y - Points(0).y)
        Dim v2 As New Point(Points(2).x - Points(0).x, Points(2).y - Points(0).y)

        ' For the unrotated shape with b = 200, tw = 10 and tf = 15, v1 = (0, -15) and v2 = (95,
        ' -15), giving a cross product of 15 * 95 = 1425 > 0, so the result is False. Rotation
        ' keeps the sign and a mirror flips it, so an odd number of Mirror calls gives True. If b
        ' <= tw or tf <= 0 the sign no longer tracks mirroring.
        Dim cross As Double = v1.x * v2.y - v1.y * v2.x
        Return (cross < 0)

    End Function

    Public Sub FillPoints()

        ' With either cardinal point missing, Points stays as the caller left it; after a setter's
        ' Clear it is empty, and CreateSegmentsAndPolygons then returns without doing anything.
        If (CardinalPointGlobal Is Nothing) Or (CardinalPointLocal Is Nothing) Then Exit Sub

        'Set Vertices of the base symmetric HPolygon
        With Points
            ' The 12 outline corners are listed in order around the shape: down the left end of
            ' the top flange, along the web's left face, across the bottom flange, up the right
            ' side and back to the top-right corner.
            .Add(New Point(-b / 2, h / 2))
            .Add(New Point(-b / 2, h / 2 - tf))
            .Add(New Point(-tw / 2, h / 2 - tf))
            .Add(New Point(-tw / 2, -h / 2 + tf))
            .Add(New Point(-b / 2, -h / 2 + tf))
            .Add(New Point(-b / 2, -h / 2))
            .Add(New Point(b / 2, -h / 2))
            .Add(New Point(b / 2, -h / 2 + tf))
            .Add(New Point(tw / 2, -h / 2 + tf))
            .Add(New Point(tw / 2, h / 2 - tf))
            .Add(New Point(b / 2, h / 2 - tf))
            .Add(New Point(b / 2, h / 2))

            ' Fillet points. 12 and 13 are where the top-left arc meets the web and the flange,
            ' and 14 is its centre; 15 and 16 (top right), 17 and 18 (bottom left) and 19 and 20
            ' (bottom right) follow, with their centres at 25, 26 and 27. Entries 21 to 24 repeat
            ' points 12, 18, 19 and 16.
            .Add(New Point(-tw / 2, h / 2 - (r + tf)))
            .Add(New Point(-tw / 2 - r, h / 2 - tf))
            .Add(New Point(-tw / 2 - r, h / 2 - (r + tf)))
            .Add(New Point(tw / 2 + r, h / 2 - tf))
            .Add(New Point(tw / 2, h / 2 - (r + tf)))
            .Add(New Point(-tw / 2 - r, -h / 2 + tf))
            .Add(New Point(-tw / 2, -h / 2 + (r + tf)))
            .Add(New Point(tw / 2, -h / 2 + (r + tf)))
            .Add(New Point(tw / 2 + r, -h / 2 + tf))

            .Add(New Point(-tw / 2, h / 2 - tf - r))
            .Add(New Point(-tw / 2, -h / 2 + tf + r))
            .Add(New Point(tw / 2, -h / 2 + tf + r))
            .Add(New Point(tw / 2, h / 2 - tf - r))
            .Add(New Point(tw / 2 + r, h / 2 - (r + tf)))
            .Add(New Point(-tw / 2 - r, -h / 2 + (r + tf)))
            .Add(New Point(tw / 2 + r, -h / 2 + (r + tf)))
            .Add(New Point(tw / 2, -h / 2 + tf + 2 * r))
            .Add(New Point(-tw / 2 - 2 * r, -h / 2 + tf + 2 * r))
            .Add(New Point(-tw / 2 - 2 * r, h / 2 - tf))

            'Filet's center points
            .Add(New Point(0, 0))
            .Add(New Point(r, 0))
            .Add(New Point(tw / 2 + r, h / 2 - tf - r))
            .Add(New Point(tw / 2 + r, -h / 2 + tf + r))
            .Add(New Point(-tw / 2 - r, -h / 2 + tf + r))
            .Add(New Point(-tw / 2 - r, h / 2 - tf - r))
        End With

        'Rotate the created points around the local cardinal point according to the angle option
        For i As Integer = 1 To Points.Count
            ' The chain pivots each point on CardinalPointLocal, rotates it by the construction
            ' angle converted to radians and negated (90 degrees gives -1.5708), then places it
            ' relative to CardinalPointGlobal; Rotate uses the same pattern.
            Points(i - 1) = Points(i - 1).TranslateOrigin(CardinalPointLocal.x, CardinalPointLocal.y).RotateSystem(-RotationAngleDegrees / 180 * System.Math.PI).TranslateOrigin(-CardinalPointGlobal.x, -CardinalPointGlobal.y)

        Next

    End Sub


    Public Overrides Sub CreateSegmentsAndPolygons()

        ' Without points, the Segments, EdgeSegments and Polygons from the previous build are left
        ' unchanged.
        If Points.Count = 0 Then Exit Sub

        'Ανακατασκευή των segments που περιλαμβάνονται στο Segments
        Segments = New List(Of Segment)
        EdgeSegments = New List(Of Segment)
        Polygons = New List(Of Polygon)

        Dim pol1Segments As New List(Of Segment)

        Dim pol1Poly As New Polygon

        'Edge segments
        Dim pointCI, pointBC, pointDA, const1A, const1B, const1C, const1D As Segment

        ' Only the outline segments that stay on the visible boundary go into EdgeSegments: the
        ' flange ends and outer faces (0-1, 4-5, 5-6, 6-7, 10-11 and 11-0). The inner faces are
        ' covered by the fillet arcs and the const1 segments added at the end.
        pointCI = New Segment(Points(0), Points(1))
        EdgeSegments.Add(pointCI)

        Dim pointIJ = New Segment(Points(1), Points(2))
        Dim pointJK = New Segment(Points(2), Points(3))
        Dim pointKL = New Segment(Points(3), Points(4))
        Dim pointLM = New Segment(Points(4), Points(5))
        EdgeSegments.Add(pointLM)

        pointBC = New Segment(Points(5), Points(6))
        EdgeSegments.Add(pointBC)

        Dim pointCH As New Segment(Points(6), Points(7))
        EdgeSegments.Add(pointCH)

        Dim pointHG As New Segment(Points(7), Points(8))
        Dim pointGF As New Segment(Points(8), Points(9))
        Dim pointFE As New Segment(Points(9), Points(10))
        Dim pointED As New Segment(Points(10), Points(11))

        EdgeSegments.Add(pointED)
        pointDA = New Segment(Points(11), Points(0))
        EdgeSegments.Add(pointDA)

        'The primitive polygon of the H outline
        pol1Segments.Add(pointCI)
        pol1Segments.Add(pointIJ)
        pol1Segments.Add(pointJK)
        pol1Segments.Add(pointKL)
        pol1Segments.Add(pointLM)
        pol1Segments.Add(pointBC)
        pol1Segments.Add(pointCH)
        pol1Segments.Add(pointHG)
        pol1Segments.Add(pointGF)
        pol1Segments.Add(pointFE)
        pol1Segments.Add(pointED)
        pol1Segments.Add(pointDA)

        ' The primitive polygon is the closed 12-segment loop 0→1→…→11→0 without the fillets. Its
        ' material is taken from _MaterialIndexProperty when it is built.
        pol1Poly.Segments = pol1Segments
        pol1Poly.MaterialIndexProperty = _MaterialIndexProperty
        pol1Poly.Type = PolygonType.Primitive


        Polygons.Add(pol1Poly)
        Segments.AddRange(pol1Segments)

        ' Each fillet is a separate Fillet polygon: an arc between two tangent points around its
        ' centre, then two straight legs through the web/flange corner that the arc fills.
        If r > 0 Then
            Dim pol2Segments As New List(Of Segment)
            Dim pol2Poly As New Polygon
            Dim filetPointFilet1, filetPointFilet2, filetPointFilet3 As Segment

            ' Mirroring reverses the turning sense of the points (see IsMirror), so the arc's
            ' endpoints are swapped and the legs follow them. The chain stays closed in either
            ' case: arc, arc end to corner, corner back to arc start.
            If IsMirror() Then
                filetPointFilet1 = New Segment(Points(13), Points(12), SegmentType.Arc, Points(14))
                filetPointFilet2 = New Segment(Points(12), Points(2))
                filetPointFilet3 = New Segment(Points(2), Points(13))
            Else
                filetPointFilet1 = New Segment(Points(12), Points(13), SegmentType.Arc, Points(14))
                filetPointFilet2 = New Segment(Points(13), Points(2))
                filetPointFilet3 = New Segment(Points(2), Points(12))
            End If


            pol2Segments.Add(filetPointFilet1)
            EdgeSegments.Add(filetPointFilet1)
            pol2Segments.Add(filetPointFilet2)
            pol2Segments.Add(filetPointFilet3)


            pol2Poly.Segments = pol2Segments
            pol2Poly.Type = PolygonType.Fillet
            pol2Poly.MaterialIndexProperty = _MaterialIndexProperty

            Polygons.Add(pol2Poly)

            Dim pol3Segments As New List(Of Geometry.Segment)
            Dim pol3Poly As New Geometry.Polygon
            Dim filetPointFilet4, filetPointFilet5, filetPointFilet6 As Segment


            If IsMirror() Then
                ' Top-right fillet: arc between 15 and 16 around centre 25, filling corner 9.
                filetPointFilet4 = New Segment(Points(16), Points(15), SegmentType.Arc, Points(25))
                filetPointFilet5 = New Segment(Points(15), Points(9))
                filetPointFilet6 = New Segment(Points(9), Points(16))
            Else
                filetPointFilet4 = New Segment(Points(15), Points(16), SegmentType.Arc, Points(25))
                filetPointFilet5 = New Segment(Points(16), Points(9))
                filetPointFilet6 = New Segment(Points(9), Points(15))
            End If


            pol3Segments.Add(filetPointFilet4)
            EdgeSegments.Add(filetPointFilet4)
            pol3Segments.Add(filetPointFilet5)
            pol3Segments.Add(filetPointFilet6)

            pol3Poly.Segments = pol3Segments
            pol3Poly.Type = PolygonType.Fillet
            pol3Poly.MaterialIndexProperty = _MaterialIndexProperty

            Polygons.Add(pol3Poly)

            Dim pol4Segments As New List(Of Geometry.Segment)
            Dim pol4Poly As New Geometry.Polygon
            Dim filetPointFilet7, filetPointFilet8, filetPointFilet9 As Segment


            If IsMirror() Then
                ' Bottom-left fillet: arc between 17 and 18 around centre 26, filling corner 3.
                filetPointFilet7 = New Segment(Points(18), Points(17), SegmentType.Arc, Points(26))
                filetPointFilet8 = New Segment(Points(17), Points(3))
                filetPointFilet9 = New Segment(Points(3), Points(18))
            Else
                filetPointFilet7 = New Segment(Points(17), Points(18), SegmentType.Arc, Points(26))
                filetPointFilet8 = New Segment(Points(18), Points(3))
                filetPointFilet9 = New Segment(Points(3), Points(17))
            End If


            pol4Segments.Add(filetPointFilet7)
            EdgeSegments.Add(filetPointFilet7)
            pol4Segments.Add(filetPointFilet8)
            pol4Segments.Add(filetPointFilet9)

            pol4Poly.Segments = pol4Segments
            pol4Poly.Type = PolygonType.Fillet
            pol4Poly.MaterialIndexProperty = _MaterialIndexProperty

            Polygons.Add(pol4Poly)

            Dim pol5Segments As New List(Of Geometry.Segment)
            Dim pol5Poly As New Geometry.Polygon
            Dim filetPointFilet10, filetPointFilet11, filetPointFilet12 As Geometry.Segment


            If IsMirror() Then
                ' Bottom-right fillet: arc between 19 and 20 around centre 27, filling corner 8.
                filetPointFilet10 = New Segment(Points(20), Points(19), SegmentType.Arc, Points(27))
                filetPointFilet11 = New Segment(Points(19), Points(8))
                filetPointFilet12 = New Segment(Points(8), Points(20))
            Else
                filetPointFilet10 = New Segment(Points(19), Points(20), SegmentType.Arc, Points(27))
                filetPointFilet11 = New Segment(Points(20), Points(8))
                filetPointFilet12 = New Segment(Points(8), Points(19))
            End If

            pol5Segments.Add(filetPointFilet10)
            EdgeSegments.Add(filetPointFilet10)
            pol5Segments.Add(filetPointFilet11)
            pol5Segments.Add(filetPointFilet12)

            pol5Poly.Segments = pol5Segments
            pol5Poly.Type = PolygonType.Fillet
            pol5Poly.MaterialIndexProperty = _MaterialIndexProperty

            Polygons.Add(pol5Poly)

            'Add segments
            Segments.AddRange(pol2Segments)
            Segments.AddRange(pol3Segments)
            Segments.AddRange(pol4Segments)
            Segments.AddRange(pol5Segments)
        End If

        ' The straight inner faces between the fillets: 1-13 and 15-10 under the top flange, 17-4
        ' and 7-20 over the bottom flange, and 21-22 and 23-24 on the web. When r is 0 their ends
        ' coincide with the outline corners, so the edges still cover the whole inner outline.
        const1A = New Segment(Points(1), Points(13))
        const1B = New Segment(Points(21), Points(22))
        const1C = New Segment(Points(17), Points(4))
        const1D = New Segment(Points(7), Points(20))
        Dim const1E As New Segment(Points(23), Points(24))
        Dim const1F As New Segment(Points(15), Points(10))

        EdgeSegments.Add(const1A)
        EdgeSegments.Add(const1B)
        EdgeSegments.Add(const1C)
        EdgeSegments.Add(const1D)
        EdgeSegments.Add(const1E)
        EdgeSegments.Add(const1F)

    End Sub


    Public Overrides Function PointInside(ByVal p As Point) As Boolean
        'see first if the point is inside any of the primitive polygons
        For Each pol In Polygons
            If pol.PointInside(p) Then
                Return True
            End If
        Next

        'If not, check if the point lies on any of the filets' straight edges
        If r > 0 Then
            ' These eight segments are the fillets' straight legs, each running from an arc end to
            ' its corner; a point lying on one of them is reported inside even when no polygon
            ' accepted it.
            Dim TLine As New Segment(Points(21), Points(2))
            Dim BLine As New Segment(Points(24), Points(9))
            Dim TorBLine As New Segment(Points(22), Points(3))
            Dim ToLBLine As New Segment(Points(23), Points(8))

            Dim ToRLine As New Segment(Points(2), Points(13))
            Dim BoRLine As New Segment(Points(9), Points(15))
            Dim ToRBLine2 As New Segment(Points(3), Points(17))
            Dim BoLBLine As New Segment(Points(8), Points(20))

            If TLine.PointOnSegment(p) Or _
                BLine.PointOnSegment(p) Or _
                TorBLine.PointOnSegment(p) Or _
                ToLBLine.PointOnSegment(p) Or _
                ToRLine.PointOnSegment(p) Or _
                BoRLine.PointOnSegment(p) Or _
                ToRBLine2.PointOnSegment(p) Or _
                BoLBLine.PointOnSegment(p) Then
                Return True
            End If
        End If


        Return False

    End Function

    Sub New(ByVal __h As Double, ByVal __b As Double, ByVal __tf As Double, ByVal __tw As Double, ByVal __r As Double, _
    ByVal __CardinalPointGlobal As Point, ByVal __CardinalPointLocal As Point, ByVal __RotationAngleDegrees As Double)

        ' The backing fields are set directly, because the property setters would each clear and
        ' rebuild the points before the cardinal points and angle are known.
        _h = __h
        _b = __b
        _tf = __tf
        _tw = __tw
        _r = __r

        CardinalPointGlobal = __CardinalPointGlobal
        CardinalPointLocal = __CardinalPointLocal
        RotationAngleDegrees = __RotationAngleDegrees

        ' FillPoints needs the cardinal points and angle already set, and
        ' CreateSegmentsAndPolygons needs the filled Points.
        FillPoints()

        CreateSegmentsAndPolygons()

    End Sub

    Public Overrides Sub Translate(ByVal dx As Double, ByVal dy As Double)

        'translate points
        For i As Integer = 1 To Points.Count
            ' Each point's origin is moved by -dx and -dy; the segments and polygons are then
            ' rebuilt so they use the moved points.
            Points(i - 1) = Points(i - 1).TranslateOrigin(-dx, -dy)
        Next

        CreateSegmentsAndPolygons()

    End Sub

    Public Overrides Sub Rotate(ByVal aboutPoint As Point, ByVal angleDegrees As Double)
        ' For example, 45 degrees gives 0.7854 radians, which is negated for RotateSystem as in
        ' FillPoints.
        Dim angleRadians As Double = angleDegrees / 180 * Math.PI

        'rotate points
        For i As Integer = 1 To Points.Count
            Points(i - 1) = Points(i - 1).TranslateOrigin(aboutPoint.x, aboutPoint.y).RotateSystem(-angleRadians).TranslateOrigin(-aboutPoint.x, -aboutPoint.y).Clone
        Next

        CreateSegmentsAndPolygons()

    End Sub

    Public Overrides Sub Mirror(ByVal aboutAxis As SingleSegment)
        For i As Integer = 1 To Points.Count
            ' Each mirror flips the sign checked by IsMirror, and the rebuild that follows swaps
            ' the fillet arc directions to match.
            Points(i - 1) = Tools.MirrorPointAboutAxis(Points(i - 1), aboutAxis.Seg)
        Next

        CreateSegmentsAndPolygons()
    End Sub

#Region "ICloneable Members"

    Public Overrides Function Clone() As Object
        Dim newc As New HPolygon(h, b, tf, tw, r, CardinalPointGlobal.Clone, CardinalPointLocal.Clone, RotationAngleDegrees)
        newc.MaterialIndexProperty = MaterialIndexProperty
        newc.Points = New List(Of Point)(Points)
        newc.CreateSegmentsAndPolygons()
        newc.UserDims = UserDims
        newc.Name = Name
        newc.Regulation = Regulation
        newc.GlobalCardinalPoint = GlobalCardinalPoint
        newc.CardinalPointIndex = CardinalPointIndex
        Return newc
    End Function

#End Region

    Public Overrides Sub Draw(ByVal g As System.Drawing.Graphics, ByVal Pen As System.Drawing.Pen, ByVal Brush As System.Drawing.Brush)
        ' Fills Polygons and draws EdgeSegments through the shared base routine.
        DrawPolygonsAndEdges(g, Pen, Brush)
    End Sub

End Class
