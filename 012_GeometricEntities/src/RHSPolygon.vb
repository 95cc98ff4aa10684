' Builds the geometry of a rectangular hollow section: an outer b-by-h rectangle with wall
' thickness t, outer corner radius r2 and inner corner radius r1, placed by a local and a global
' cardinal point and a rotation angle. FillPoints computes a fixed-order list of 35 points in
' local coordinates and moves them into place. CreateSegmentsAndPolygons then turns those indexed
' points into material polygons and edge segments, and PointInside builds its own outer and hole
' contours from the same indices. The dimension setters, the constructor and each transform all
' rebuild the polygons, so Points is the state every other method reads. IsMirror detects a
' reflection from the point order, and the builders then reverse arc directions.
Imports Geometry
Imports GeneralTools
Imports Parameters

<Serializable()> _
Public Class RHSPolygon
    Inherits IFigure
    ''' <summary>
    ''' Full extent along local y; the outer corners sit at plus or minus _h/2.
    ''' </summary>
    Private _h As Double
    ''' <summary>
    ''' Full extent along local x; the outer corners sit at plus or minus _b/2.
    ''' </summary>
    Private _b As Double
    ''' <summary>
    ''' Inset from the outer to the inner rectangle on each side, so the inner rectangle is (b - 2t)
    ''' by (h - 2t); with b=100, h=60, t=5 the inner corners are at (±45, ±25).
    ''' </summary>
    Private _t As Double
    ''' <summary>
    ''' Rounds the inner rectangle's corners: arc endpoints lie r1 from each inner corner along both
    ''' sides, and the inner corner polygons are only built when it is above zero.
    ''' </summary>
    Private _r1 As Double
    ''' <summary>
    ''' Rounds the outer corners the same way, with the outer corner polygons built only when it is
    ''' above zero.
    ''' </summary>
    Private _r2 As Double
    ''' <summary>
    ''' Read only by FillPoints; Rotate moves the points but leaves this value as it was, so a
    ''' rebuild through a setter uses the angle given at construction.
    ''' </summary>
    Private RotationAngleDegrees As Double
    ''' <summary>
    ''' Not read by any geometry in this class; Clone copies it across.
    ''' </summary>
    Public CardinalPointIndex As Integer
    ''' <summary>
    ''' Holds 35 points in fixed order: 0-3 sharp outer corners, 4-11 outer arc endpoints, 12-15
    ''' sharp inner corners, 16-23 inner arc endpoints, 24-27 outer arc centres, 28-31 inner arc
    ''' centres, then 32-34 reference points; every builder addresses them by these indices.
    ''' </summary>
    Public Points As List(Of Point)

    Public Property h As Double
        Get
            Return _h
        End Get
        Set(ByVal value As Double)
            _h = value
            ' Each setter clears and regenerates all points from the stored cardinal points and
            ' RotationAngleDegrees, so a Translate, Rotate or Mirror applied since construction is
            ' not carried into the new points.
            Points.Clear()
            FillPoints()
            ' If either cardinal point is Nothing, FillPoints leaves Points empty and this call
            ' returns at once, so the earlier polygon lists stay as they were.
            CreateSegmentsAndPolygons()
        End Set
    End Property

    Public Property b As Double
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

    Public Property t As Double
        Get
            Return _t
        End Get
        Set(ByVal value As Double)
            _t = value
            Points.Clear()
            FillPoints()
            CreateSegmentsAndPolygons()
        End Set
    End Property

    Public Property r1 As Double
        Get
            Return _r1
        End Get
        Set(ByVal value As Double)
            _r1 = value
            Points.Clear()
            FillPoints()
            ' With r1 at zero or below, the rebuild leaves out the four inner corner polygons and
            ' their arc edges.
            CreateSegmentsAndPolygons()
        End Set
    End Property

    Public Property r2 As Double
        Get
            Return _r2
        End Get
        Set(ByVal value As Double)
            _r2 = value
            Points.Clear()
            FillPoints()
            ' With r2 at zero or below, the rebuild leaves out the four outer corner polygons and
            ' their arc edges.
            CreateSegmentsAndPolygons()
        End Set
    End Property

    Public Property CardinalPointGlobal As Point
    Public Property CardinalPointLocal As Point

    ''' <summary>
    ''' Direction of the local bottom edge, from Points(0) at (-b/2,-h/2) to Points(3) at
    ''' (+b/2,-h/2), after placement; for an unrotated, unmirrored section the vector is (b, 0), so
    ''' the normalized y and x passed on are 0 and 1.
    ''' </summary>
    Public Function angle() As Double
        Dim part As New Point(Points(3).x - Points(0).x, Points(3).y - Points(0).y)
        Dim length As Double = Geometry.Tools.DistanceBetweenPoints(Points(0), Points(3))
        Return Geometry.Tools.GetAngleInDegrees(part.y / length, part.x / length)
    End Function

    ''' <summary>
    ''' Sign of the 2D cross product of the vectors from the placed origin Points(32) to Points(0)
    ''' and Points(3). Unplaced with b=200, h=100 these are (-100,-50) and (100,-50), giving D =
    ''' 5000 + 5000 = 10000, so False; rotation and translation keep the sign, while a reflection
    ''' makes it negative. Zero b or h gives D = 0, also False.
    ''' </summary>
    Public Function IsMirror() As Boolean
        Dim vector01 As New Point(Points(0).x - Points(32).x, Points(0).y - Points(32).y)
        Dim vector02 As New Point(Points(3).x - Points(32).x, Points(3).y - Points(32).y)
        Dim D As Double = vector01.x * vector02.y - vector01.y * vector02.x
        Return D < 0
    End Function

    ''' <summary>
    ''' Appends to Points, so callers must clear it first (the setters do; the constructor starts
    ''' from a new list). Adds nothing when either cardinal point is Nothing.
    ''' </summary>
    Public Sub FillPoints()
        If CardinalPointGlobal Is Nothing Then
            Exit Sub
        End If
        If CardinalPointLocal Is Nothing Then
            Exit Sub
        End If

        With Me.Points
            ' Corners 0-3 go bottom-left, top-left, top-right, bottom-right; pairs 4-5, 6-7, 8-9,
            ' 10-11 are arc endpoints at corners 1, 2, 3, 0, one on each adjoining side. With
            ' b=200, h=100, r2=10, point 4 is (-90, 50) and point 5 is (-100, 40).
            .Add(New Point(-b / 2, -h / 2))
            .Add(New Point(-b / 2, +h / 2))
            .Add(New Point(+b / 2, +h / 2))
            .Add(New Point(+b / 2, -h / 2))
            .Add(New Point(-b / 2 + r2, +h / 2))
            .Add(New Point(-b / 2, +h / 2 - r2))
            .Add(New Point(+b / 2, +h / 2 - r2))
            .Add(New Point(+b / 2 - r2, +h / 2))
            .Add(New Point(+b / 2 - r2, -h / 2))
            .Add(New Point(+b / 2, -h / 2 + r2))
            .Add(New Point(-b / 2, -h / 2 + r2))
            .Add(New Point(-b / 2 + r2, -h / 2))

            ' Indices 12-23 repeat the same pattern for the inner rectangle, with half-sizes
            ' reduced by t and corners cut back by r1.
            .Add(New Point(-(b - 2 * t) / 2, -(h - 2 * t) / 2))
            .Add(New Point(-(b - 2 * t) / 2, +(h - 2 * t) / 2))
            .Add(New Point(+(b - 2 * t) / 2, +(h - 2 * t) / 2))
            .Add(New Point(+(b - 2 * t) / 2, -(h - 2 * t) / 2))
            .Add(New Point(-(b - 2 * t) / 2 + r1, +(h - 2 * t) / 2))

            .Add(New Point(-(b - 2 * t) / 2, +(h - 2 * t) / 2 - r1))
            .Add(New Point(+(b - 2 * t) / 2, +(h - 2 * t) / 2 - r1))
            .Add(New Point(+(b - 2 * t) / 2 - r1, +(h - 2 * t) / 2))
            .Add(New Point(+(b - 2 * t) / 2 - r1, -(h - 2 * t) / 2))
            .Add(New Point(+(b - 2 * t) / 2, -(h - 2 * t) / 2 + r1))

            .Add(New Point(-(b - 2 * t) / 2, -(h - 2 * t) / 2 + r1))
            .Add(New Point(-(b - 2 * t) / 2 + r1, -(h - 2 * t) / 2))

            ' Outer arc centres, inset r2 from a corner in both directions, in the same corner
            ' order 1, 2, 3, 0 as the endpoint pairs, so centre 24 belongs to endpoints 4 and 5.
            .Add(New Point(-b / 2 + r2, +h / 2 - r2))
            .Add(New Point(+b / 2 - r2, +h / 2 - r2))
            .Add(New Point(+b / 2 - r2, -h / 2 + r2))
            .Add(New Point(-b / 2 + r2, -h / 2 + r2))

            ' Inner arc centres in the same order, so centre 28 belongs to endpoints 16 and 17.
            .Add(New Point(-(b - 2 * t) / 2 + r1, +(h - 2 * t) / 2 - r1))
            .Add(New Point(+(b - 2 * t) / 2 - r1, +(h - 2 * t) / 2 - r1))
            .Add(New Point(+(b - 2 * t) / 2 - r1, -(h - 2 * t) / 2 + r1))
            .Add(New Point(-(b - 2 * t) / 2 + r1, -(h - 2 * t) / 2 + r1))

            ' Index 32 is the local origin, which IsMirror uses as its reference; 33 and 34 lie r2
            ' and r1 along local x from it, and that distance survives placement.
            .Add(New Point(0, 0))
            .Add(New Point(r2, 0))
            .Add(New Point(r1, 0))
        End With

        ' Places every local point with the same chain Rotate uses: offset by the local cardinal
        ' point, rotate by the negated angle, then offset by the negated global cardinal point.
        ' Since Translate moves by dx through TranslateOrigin(-dx), this chain carries the local
        ' cardinal point onto the global one.
        For i As Integer = 1 To Me.Points.Count
            Points(i - 1) = Points(i - 1).TranslateOrigin(CardinalPointLocal.x, CardinalPointLocal.y).RotateSystem( _
                -RotationAngleDegrees / 180 * Math.PI).TranslateOrigin(-CardinalPointGlobal.x, -CardinalPointGlobal.y)
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds Segments, EdgeSegments and Polygons from the current Points, returning before
    ''' touching them when Points is empty. Polygons come out in a fixed order: outer rectangle,
    ''' outer corner pieces when r2 &gt; 0, inner rectangle, inner corner pieces when r1 &gt; 0.
    ''' </summary>
    Public Overrides Sub CreateSegmentsAndPolygons()
        If Points.Count = 0 Then
            Exit Sub
        End If


        Me.Segments = New List(Of Segment)
        Me.EdgeSegments = New List(Of Segment)
        Me.Polygons = New List(Of Polygon)

        Dim edge_seg01, edge_seg02, edge_seg03, edge_seg04, edge_seg05, edge_seg06, edge_seg07, edge_seg08 As Segment

        'main polygon
        Dim mainPolygonSegments As New List(Of Segment)
        ' The sharp outer rectangle carries the section's material; its rounded corners are
        ' handled by the corner polygons below.
        Dim mainPolygon As New Polygon
        Dim mainSegment01 As New Segment(Points(0), Points(1), SegmentType.LineSegment, Nothing)
        mainPolygonSegments.Add(mainSegment01)
        Dim mainSegment02 As New Segment(Points(1), Points(2), SegmentType.LineSegment, Nothing)
        mainPolygonSegments.Add(mainSegment02)
        Dim mainSegment03 As New Segment(Points(2), Points(3), SegmentType.LineSegment, Nothing)
        mainPolygonSegments.Add(mainSegment03)
        Dim mainSegment04 As New Segment(Points(3), Points(0), SegmentType.LineSegment, Nothing)
        mainPolygonSegments.Add(mainSegment04)
        mainPolygon.Segments = mainPolygonSegments
        mainPolygon.MaterialIndexProperty = Me._MaterialIndexProperty
        mainPolygon.Type = PolygonType.Main
        Me.Polygons.Add(mainPolygon)

        ' Each outer corner polygon is the region between a sharp corner and its arc, typed In
        ' with material -1, the same value the inner hole uses; its arc also goes into
        ' EdgeSegments.
        If r2 > 0 Then
            'corner polygon 01
            Dim cornerPolygon01Segments As New List(Of Segment)
            Dim cornerPolygon01 As New Polygon
            Dim corner_seg01, corner_seg02, corner_seg03 As Segment
            ' A reflection reverses the winding, so when mirrored the arc's start and end swap and
            ' the two lines follow in matching order, keeping a closed chain such as 5→4→1→5
            ' instead of 4→5→1→4.
            If IsMirror() Then
                corner_seg01 = New Segment(Points(5), Points(4), SegmentType.CurvedSegment, Points(24))
                corner_seg02 = New Segment(Points(4), Points(1), SegmentType.LineSegment, Nothing)
                corner_seg03 = New Segment(Points(1), Points(5), SegmentType.LineSegment, Nothing)
            Else
                corner_seg01 = New Segment(Points(4), Points(5), SegmentType.CurvedSegment, Points(24))
                corner_seg02 = New Segment(Points(5), Points(1), SegmentType.LineSegment, Nothing)
                corner_seg03 = New Segment(Points(1), Points(4), SegmentType.LineSegment, Nothing)
            End If
            cornerPolygon01Segments.Add(corner_seg01)
            Me.EdgeSegments.Add(corner_seg01)
            cornerPolygon01Segments.Add(corner_seg02)
            cornerPolygon01Segments.Add(corner_seg03)
            cornerPolygon01.Segments = cornerPolygon01Segments
            cornerPolygon01.MaterialIndexProperty = -1
            cornerPolygon01.Type = PolygonType.In
            Me.Polygons.Add(cornerPolygon01)


            'corner polygon 02
            Dim cornerPolygon02Segments As New List(Of Segment)
            Dim cornerPolygon02 As New Polygon
            Dim corner_seg07, corner_seg08, corner_seg09 As Segment
            If IsMirror() Then
                corner_seg07 = New Segment(Points(7), Points(6), SegmentType.CurvedSegment, Points(25))
                corner_seg08 = New Segment(Points(6), Points(2), SegmentType.LineSegment, Nothing)
                corner_seg09 = New Segment(Points(2), Points(7), SegmentType.LineSegment, Nothing)
            Else
                corner_seg07 = New Segment(Points(6), Points(7), SegmentType.CurvedSegment, Points(25))
                corner_seg08 = New Segment(Points(7), Points(2), SegmentType.LineSegment, Nothing)
                corner_seg09 = New Segment(Points(2), Points(6), SegmentType.LineSegment, Nothing)
            End If
            cornerPolygon02Segments.Add(corner_seg07)
            Me.EdgeSegments.Add(corner_seg07)
            cornerPolygon02Segments.Add(corner_seg08)
            cornerPolygon02Segments.Add(corner_seg09)
            cornerPolygon02.Segments = cornerPolygon02Segments
            cornerPolygon02.MaterialIndexProperty = -1
            cornerPolygon02.Type = PolygonType.In
            Me.Polygons.Add(cornerPolygon02)

            'corner polygon 03
            Dim cornerPolygon03Segments As New List(Of Segment)
            Dim cornerPolygon03 As New Polygon
            Dim corner_seg13, corner_seg14, corner_seg15 As Segment
            If IsMirror() Then
                corner_seg13 = New Segment(Points(9), Points(8), SegmentType.CurvedSegment, Points(26))
                corner_seg14 = New Segment(Points(8), Points(3), SegmentType.LineSegment, Nothing)
                corner_seg15 = New Segment(Points(3), Points(9), SegmentType.LineSegment, Nothing)
            Else
                corner_seg13 = New Segment(Points(8), Points(9), SegmentType.CurvedSegment, Points(26))
                corner_seg14 = New Segment(Points(9), Points(3), SegmentType.LineSegment, Nothing)
                corner_seg15 = New Segment(Points(3), Points(8), SegmentType.LineSegment, Nothing)
            End If
            cornerPolygon03Segments.Add(corner_seg13)
            Me.EdgeSegments.Add(corner_seg13)
            cornerPolygon03Segments.Add(corner_seg14)
            cornerPolygon03Segments.Add(corner_seg15)
            cornerPolygon03.Segments = cornerPolygon03Segments
            cornerPolygon03.MaterialIndexProperty = -1
            cornerPolygon03.Type = PolygonType.In
            Me.Polygons.Add(cornerPolygon03)

            'corner polygon 04
            Dim cornerPolygon04Segments As New List(Of Segment)
            Dim cornerPolygon04 As New Polygon
            Dim corner_seg19, corner_seg20, corner_seg21 As Segment
            If IsMirror() Then
                corner_seg19 = New Segment(Points(11), Points(10), SegmentType.CurvedSegment, Points(27))
                corner_seg20 = New Segment(Points(10), Points(0), SegmentType.LineSegment, Nothing)
                corner_seg21 = New Segment(Points(0), Points(11), SegmentType.LineSegment, Nothing)
            Else
                corner_seg19 = New Segment(Points(10), Points(11), SegmentType.CurvedSegment, Points(27))
                corner_seg20 = New Segment(Points(11), Points(0), SegmentType.LineSegment, Nothing)
                corner_seg21 = New Segment(Points(0), Points(10), SegmentType.LineSegment, Nothing)
            End If
            cornerPolygon04Segments.Add(corner_seg19)
            Me.EdgeSegments.Add(corner_seg19)
            cornerPolygon04Segments.Add(corner_seg20)
            cornerPolygon04Segments.Add(corner_seg21)
            cornerPolygon04.Segments = cornerPolygon04Segments
            cornerPolygon04.MaterialIndexProperty = -1
            cornerPolygon04.Type = PolygonType.In
            Me.Polygons.Add(cornerPolygon04)
        End If


        'main polygon INNER
        Dim mainPolygonINNERSegments As New List(Of Segment)
        ' The inner sharp rectangle, points 12-15, takes material -1 and forms the hollow; it is
        ' typed Main like the outer one.
        Dim mainPolygonINNER As New Polygon
        Dim mainSegment05 As New Segment(Points(12), Points(13), SegmentType.LineSegment, Nothing)
        mainPolygonINNERSegments.Add(mainSegment05)
        Dim mainSegment06 As New Segment(Points(13), Points(14), SegmentType.LineSegment, Nothing)
        mainPolygonINNERSegments.Add(mainSegment06)
        Dim mainSegment07 As New Segment(Points(14), Points(15), SegmentType.LineSegment, Nothing)
        mainPolygonINNERSegments.Add(mainSegment07)
        Dim mainSegment08 As New Segment(Points(15), Points(12), SegmentType.LineSegment, Nothing)
        mainPolygonINNERSegments.Add(mainSegment08)
        mainPolygonINNER.Segments = mainPolygonINNERSegments
        mainPolygonINNER.MaterialIndexProperty = -1
        mainPolygonINNER.Type = PolygonType.Main
        Me.Polygons.Add(mainPolygonINNER)

        ' Inner corner polygons take the section's own material, filling the hole's sharp corners
        ' back in up to each r1 arc.
        If r1 > 0 Then
            'corner polygon 05
            Dim cornerPolygon05Segments As New List(Of Segment)
            Dim cornerPolygon05 As New Polygon
            Dim corner_seg17, corner_seg18, corner_seg19 As Segment
            If IsMirror() Then
                corner_seg17 = New Segment(Points(17), Points(16), SegmentType.CurvedSegment, Points(28))
                corner_seg18 = New Segment(Points(16), Points(13), SegmentType.LineSegment, Nothing)
                corner_seg19 = New Segment(Points(13), Points(17), SegmentType.LineSegment, Nothing)
            Else
                corner_seg17 = New Segment(Points(16), Points(17), SegmentType.CurvedSegment, Points(28))
                corner_seg18 = New Segment(Points(17), Points(13), SegmentType.LineSegment, Nothing)
                corner_seg19 = New Segment(Points(13), Points(16), SegmentType.LineSegment, Nothing)
            End If
            cornerPolygon05Segments.Add(corner_seg17)
            Me.EdgeSegments.Add(corner_seg17)
            cornerPolygon05Segments.Add(corner_seg18)
            cornerPolygon05Segments.Add(corner_seg19)
            cornerPolygon05.Segments = cornerPolygon05Segments
            cornerPolygon05.MaterialIndexProperty = Me._MaterialIndexProperty
            cornerPolygon05.Type = PolygonType.In
            Me.Polygons.Add(cornerPolygon05)

            'corner polygon 06
            Dim cornerPolygon06Segments As New List(Of Segment)
            Dim cornerPolygon06 As New Polygon
            Dim corner_seg21, corner_seg22, corner_seg23 As Segment
            If IsMirror() Then
                corner_seg21 = New Segment(Points(19), Points(18), SegmentType.CurvedSegment, Points(29))
                corner_seg22 = New Segment(Points(18), Points(14), SegmentType.LineSegment, Nothing)
                corner_seg23 = New Segment(Points(14), Points(19), SegmentType.LineSegment, Nothing)
            Else
                corner_seg21 = New Segment(Points(18), Points(19), SegmentType.CurvedSegment, Points(29))
                corner_seg22 = New Segment(Points(19), Points(14), SegmentType.LineSegment, Nothing)
                corner_seg23 = New Segment(Points(14), Points(18), SegmentType.LineSegment, Nothing)
            End If
            cornerPolygon06Segments.Add(corner_seg21)
            Me.EdgeSegments.Add(corner_seg21)
            cornerPolygon06Segments.Add(corner_seg22)
            cornerPolygon06Segments.Add(corner_seg23)
            cornerPolygon06.Segments = cornerPolygon06Segments
            cornerPolygon06.MaterialIndexProperty = Me._MaterialIndexProperty
            cornerPolygon06.Type = PolygonType.In
            Me.Polygons.Add(cornerPolygon06)

            'corner polygon 07
            Dim cornerPolygon07Segments As New List(Of Segment)
            Dim cornerPolygon07 As New Polygon
            Dim corner_seg25, corner_seg26, corner_seg27 As Segment
            If IsMirror() Then
                corner_seg25 = New Segment(Points(21), Points(20), SegmentType.CurvedSegment, Points(30))
                corner_seg26 = New Segment(Points(20), Points(15), SegmentType.LineSegment, Nothing)
                corner_seg27 = New Segment(Points(15), Points(21), SegmentType.LineSegment, Nothing)
            Else
                corner_seg25 = New Segment(Points(20), Points(21), SegmentType.CurvedSegment, Points(30))
                corner_seg26 = New Segment(Points(21), Points(15), SegmentType.LineSegment, Nothing)
                corner_seg27 = New Segment(Points(15), Points(20), SegmentType.LineSegment, Nothing)
            End If
            cornerPolygon07Segments.Add(corner_seg25)
            Me.EdgeSegments.Add(corner_seg25)
            cornerPolygon07Segments.Add(corner_seg26)
            cornerPolygon07Segments.Add(corner_seg27)
            cornerPolygon07.Segments = cornerPolygon07Segments
            cornerPolygon07.MaterialIndexProperty = Me._MaterialIndexProperty
            cornerPolygon07.Type = PolygonType.In
            Me.Polygons.Add(cornerPolygon07)

            'corner polygon 08
            Dim cornerPolygon08Segments As New List(Of Segment)
            Dim cornerPolygon08 As New Polygon
            Dim corner_seg29, corner_seg30, corner_seg31 As Segment
            If IsMirror() Then
                corner_seg29 = New Segment(Points(23), Points(22), SegmentType.CurvedSegment, Points(31))
                corner_seg30 = New Segment(Points(22), Points(12), SegmentType.LineSegment, Nothing)
                corner_seg31 = New Segment(Points(12), Points(23), SegmentType.LineSegment, Nothing)
            Else
                corner_seg29 = New Segment(Points(22), Points(23), SegmentType.CurvedSegment, Points(31))
                corner_seg30 = New Segment(Points(23), Points(12), SegmentType.LineSegment, Nothing)
                corner_seg31 = New Segment(Points(12), Points(22), SegmentType.LineSegment, Nothing)
            End If
            cornerPolygon08Segments.Add(corner_seg29)
            Me.EdgeSegments.Add(corner_seg29)
            cornerPolygon08Segments.Add(corner_seg30)
            cornerPolygon08Segments.Add(corner_seg31)
            cornerPolygon08.Segments = cornerPolygon08Segments
            cornerPolygon08.MaterialIndexProperty = Me._MaterialIndexProperty
            cornerPolygon08.Type = PolygonType.In
            Me.Polygons.Add(cornerPolygon08)

        End If

        ' Straight sides join the arc endpoints, e.g. edge_seg01 runs down the left side from 10
        ' to 5. With r2 = 0, points 10 and 5 coincide with corners 0 and 1, so these edges trace
        ' the full sharp rectangle and no arc edges come before them.
        edge_seg01 = New Segment(Points(10), Points(5), SegmentType.LineSegment, Nothing)
        edge_seg02 = New Segment(Points(4), Points(7), SegmentType.LineSegment, Nothing)
        edge_seg03 = New Segment(Points(6), Points(9), SegmentType.LineSegment, Nothing)
        edge_seg04 = New Segment(Points(8), Points(11), SegmentType.LineSegment, Nothing)
        edge_seg05 = New Segment(Points(22), Points(17), SegmentType.LineSegment, Nothing)
        edge_seg06 = New Segment(Points(16), Points(19), SegmentType.LineSegment, Nothing)
        edge_seg07 = New Segment(Points(18), Points(21), SegmentType.LineSegment, Nothing)
        edge_seg08 = New Segment(Points(20), Points(23), SegmentType.LineSegment, Nothing)


        ' EdgeSegments therefore holds any arc edges first, outer before inner, followed by these
        ' eight straight sides.
        Me.EdgeSegments.Add(edge_seg01)

        Me.EdgeSegments.Add(edge_seg02)
        Me.EdgeSegments.Add(edge_seg03)
        Me.EdgeSegments.Add(edge_seg04)

        Me.EdgeSegments.Add(edge_seg05)
        Me.EdgeSegments.Add(edge_seg06)
        Me.EdgeSegments.Add(edge_seg07)
        Me.EdgeSegments.Add(edge_seg08)
    End Sub

    ''' <summary>
    ''' Builds closed outer and inner contours from arcs and straight sides, apart from the Polygons
    ''' list, and answers True only for points inside the outer contour and outside the hole. The
    ''' outer loop runs 4→5 round the top-left arc, down the left side to 10, round to 11, along the
    ''' bottom to 8, round to 9, up to 6, round to 7 and across the top back to 4.
    ''' </summary>
    Public Overrides Function PointInside(ByVal p As Point) As Boolean
        'RHS OUTER CONTOUR
        ' Arc endpoints are swapped for a mirrored shape, as in CreateSegmentsAndPolygons.
        Dim m As Boolean = IsMirror()
        Dim outerPolygon As New Polygon
        Dim o1 As Segment = If(m, New Segment(Points(5), Points(4), SegmentType.CurvedSegment, Points(24)), New Segment(Points(4), Points(5), SegmentType.CurvedSegment, Points(24)))
        Dim o2 As Segment = New Segment(Points(5), Points(10), SegmentType.LineSegment, Nothing)
        Dim o3 As Segment = If(m, New Segment(Points(11), Points(10), SegmentType.CurvedSegment, Points(27)), New Segment(Points(10), Points(11), SegmentType.CurvedSegment, Points(27)))
        Dim o4 As Segment = New Segment(Points(11), Points(8), SegmentType.LineSegment, Nothing)
        Dim o5 As Segment = If(m, New Segment(Points(9), Points(8), SegmentType.CurvedSegment, Points(26)), New Segment(Points(8), Points(9), SegmentType.CurvedSegment, Points(26)))
        Dim o6 As Segment = New Segment(Points(9), Points(6), SegmentType.LineSegment, Nothing)
        Dim o7 As Segment = If(m, New Segment(Points(7), Points(6), SegmentType.CurvedSegment, Points(25)), New Segment(Points(6), Points(7), SegmentType.CurvedSegment, Points(25)))
        Dim o8 As Segment = New Segment(Points(7), Points(4), SegmentType.LineSegment, Nothing)
        outerPolygon.Type = PolygonType.Main
        outerPolygon.Segments.Add(o1)
        outerPolygon.Segments.Add(o2)
        outerPolygon.Segments.Add(o3)
        outerPolygon.Segments.Add(o4)
        outerPolygon.Segments.Add(o5)
        outerPolygon.Segments.Add(o6)
        outerPolygon.Segments.Add(o7)
        outerPolygon.Segments.Add(o8)

        'RHS INNER CONTOUR (HOLE)
        Dim holePolygon As New Polygon
        ' The hole loop runs in the same direction: 16→17 round the top-left arc, down to 22,
        ' round to 23, along to 20, round to 21, up to 18, round to 19 and back to 16.
        Dim i1 As Segment = If(m, New Segment(Points(17), Points(16), SegmentType.CurvedSegment, Points(28)), New Segment(Points(16), Points(17), SegmentType.CurvedSegment, Points(28)))
        Dim i2 As Segment = New Segment(Points(17), Points(22), SegmentType.LineSegment, Nothing)
        Dim i3 As Segment = If(m, New Segment(Points(23), Points(22), SegmentType.CurvedSegment, Points(31)), New Segment(Points(22), Points(23), SegmentType.CurvedSegment, Points(31)))
        Dim i4 As Segment = New Segment(Points(23), Points(20), SegmentType.LineSegment, Nothing)
        Dim i5 As Segment = If(m, New Segment(Points(21), Points(20), SegmentType.CurvedSegment, Points(30)), New Segment(Points(20), Points(21), SegmentType.CurvedSegment, Points(30)))
        Dim i6 As Segment = New Segment(Points(21), Points(18), SegmentType.LineSegment, Nothing)
        Dim i7 As Segment = If(m, New Segment(Points(19), Points(18), SegmentType.CurvedSegment, Points(29)), New Segment(Points(18), Points(19), SegmentType.CurvedSegment, Points(29)))
        Dim i8 As Segment = New Segment(Points(19), Points(16), SegmentType.LineSegment, Nothing)
        holePolygon.Type = PolygonType.Main
        holePolygon.Segments.Add(i1)
        holePolygon.Segments.Add(i2)
        holePolygon.Segments.Add(i3)
        holePolygon.Segments.Add(i4)
        holePolygon.Segments.Add(i5)
        holePolygon.Segments.Add(i6)
        holePolygon.Segments.Add(i7)
        holePolygon.Segments.Add(i8)

        ' VB And evaluates both tests; the hole polygon is typed Main and acts as a hole only
        ' through the Not here.
        Return outerPolygon.PointInside(p) And Not holePolygon.PointInside(p)
    End Function

    ''' <summary>
    ''' Writes the backing fields directly rather than through the properties, so points and
    ''' polygons are generated once at the end instead of after every assignment. Points must exist,
    ''' and both cardinal points and the angle must be set, before FillPoints runs, because it reads
    ''' all of them.
    ''' </summary>
    Public Sub New(ByVal __h As Double, ByVal __b As Double, ByVal __t As Double, ByVal __r1 As Double, ByVal __r2 As Double, ByVal __CardinalPointGlobal As Point, ByVal __CardinalPointLocal As Point, _
                   ByVal __RotationAngleDegrees As Double)

        Points = New List(Of Point)
        _h = __h
        _b = __b
        _t = __t
        _r1 = __r1
        _r2 = __r2
        CardinalPointGlobal = __CardinalPointGlobal
        CardinalPointLocal = __CardinalPointLocal

        RotationAngleDegrees = __RotationAngleDegrees

        FillPoints()
        CreateSegmentsAndPolygons()
    End Sub

    ''' <summary>
    ''' Moves the placed points themselves; the cardinal points are left as they were. The rebuild
    ''' makes the segments and polygons use the moved points.
    ''' </summary>
    Public Overrides Sub Translate(ByVal dx As Double, ByVal dy As Double)
        For i As Integer = 1 To Me.Points.Count
            Points(i - 1) = Points(i - 1).TranslateOrigin(-dx, -dy)
        Next
        CreateSegmentsAndPolygons()
    End Sub

    Public Overrides Sub Rotate(ByVal aboutPoint As Point, ByVal angleDegrees As Double)
        Dim angleRadians As Double = angleDegrees / 180 * Math.PI
        For i As Integer = 1 To Me.Points.Count
            ' Given the TranslateOrigin direction seen in Translate, the first call subtracts
            ' aboutPoint and the last adds it back, so rotation happens about aboutPoint; the
            ' angle is negated as in FillPoints.
            Points(i - 1) = Points(i - 1).TranslateOrigin(aboutPoint.x, aboutPoint.y).RotateSystem(-angleRadians).TranslateOrigin(-aboutPoint.x, -aboutPoint.y).Clone
        Next
        CreateSegmentsAndPolygons()
    End Sub

    ''' <summary>
    ''' Reflects every point, including the origin point 32, so IsMirror flips and the rebuild
    ''' reverses each arc's direction; mirroring twice about the same axis restores the original
    ''' winding.
    ''' </summary>
    Public Overrides Sub Mirror(ByVal aboutAxis As SingleSegment)
        For i As Integer = 1 To Me.Points.Count
            Points(i - 1) = Geometry.Tools.MirrorPointAboutAxis(Points(i - 1), aboutAxis.Seg)
        Next
        CreateSegmentsAndPolygons()
    End Sub

    Public Overrides Function Clone() As Object
        ' Cardinal points are cloned when present so the copy does not share them; if one is
        ' Nothing, the constructor produces no points here.
        Dim new_RHSPolygon As RHSPolygon = New RHSPolygon(Me.h, Me.b, Me.t, Me.r1, Me.r2, If(Me.CardinalPointGlobal Is Nothing, Nothing, Me.CardinalPointGlobal.Clone), If(Me.CardinalPointLocal Is Nothing, Nothing, Me.CardinalPointLocal.Clone), Me.RotationAngleDegrees)
        new_RHSPolygon.MaterialIndexProperty = Me.MaterialIndexProperty
        ' The points from the constructor are replaced by a list copy of this instance's current
        ' points, so earlier Translate, Rotate or Mirror calls carry over; the new list holds the
        ' same Point references as this one.
        new_RHSPolygon.Points = New List(Of Point)(Me.Points)
        new_RHSPolygon.CreateSegmentsAndPolygons()

        ' These members are copied after the rebuild, which does not read or set them.
        new_RHSPolygon.UserDims = Me.UserDims
        new_RHSPolygon.Name = Me.Name
        new_RHSPolygon.Regulation = Me.Regulation
        new_RHSPolygon.GlobalCardinalPoint = Me.GlobalCardinalPoint
        new_RHSPolygon.CardinalPointIndex = Me.CardinalPointIndex
        Return new_RHSPolygon
    End Function

    ''' <summary>
    ''' Drawing goes entirely through the inherited DrawPolygonsAndEdges; nothing specific to this
    ''' section is drawn here.
    ''' </summary>
    Public Overrides Sub Draw(ByVal g As System.Drawing.Graphics, ByVal Pen As System.Drawing.Pen, ByVal Brush As System.Drawing.Brush)
        DrawPolygonsAndEdges(g, Pen, Brush)
    End Sub

End Class
