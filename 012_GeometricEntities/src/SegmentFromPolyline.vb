' Builds a closed band of width Thickness around a polyline of points and holds it as one solid
' polygon. CreateSegmentsAndPolygons is the single rebuild step. It offsets the polyline on both
' sides, walks the upper offset forward and the lower offset backward, and joins them into one
' outline. The constructor, ApplyChanges and each transform edit Pts and then call it, so
' Segments, EdgeSegments and Polygons follow the latest points. Changing Pts, Direction or
' Thickness directly has no effect until ApplyChanges runs.
Imports Geometry
Imports GeneralTools
Imports System.ComponentModel

<Serializable> Public Class SegmentFromPolyline
    Inherits IFigure

    ''' <summary>
    ''' Vertices in order; when the last point equals the first, the polyline is treated as closed.
    ''' </summary>
    Public Pts As BindingList(Of Point)
    Public Direction As SegmentFromPolylineDirection = SegmentFromPolylineDirection.Center
    ''' <summary>
    ''' The constructor builds with this default, so a later value only takes effect through
    ''' ApplyChanges.
    ''' </summary>
    Public Thickness As Double = 0.02
#Region "segment types"
    Public Enum SegmentFromPolylineDirection
        Up
        Center
        Down
    End Enum
#End Region
    Private _isClosed As Boolean

    ''' <summary>
    ''' Offset segments for the two sides, filled by
    ''' Geometry.Tools.CreatePolygonFromItsCentroidLine.
    ''' </summary>
    Private segsUp As New List(Of Segment)
    Private segsDown As New List(Of Segment)
    Public ReadOnly Property isClosed() As Boolean
        Get
            Return _isClosed
        End Get
    End Property
    ''' <summary>
    ''' Counts entries equal to p by Equals and returns 0 when none match; Pts must be set.
    ''' </summary>
    Public Function GetNumberOfPointsEqualTo(ByVal p As Point) As Integer
        GetNumberOfPointsEqualTo = 0
        For i As Integer = 1 To Pts.Count
            If Pts(i - 1).Equals(p) Then GetNumberOfPointsEqualTo += 1
        Next
    End Function

    Public Sub ApplyChanges()
        CreateSegmentsAndPolygons()
    End Sub

    ''' <summary>
    ''' Rebuilds all three lists from scratch; with fewer than two points they stay empty and the
    ''' figure has no outline.
    ''' </summary>
    Public Overrides Sub CreateSegmentsAndPolygons()
        Segments = New List(Of Geometry.Segment)
        EdgeSegments = New List(Of Geometry.Segment)
        Polygons = New List(Of Geometry.Polygon)
        _isClosed = False
        If Not Pts Is Nothing Then
            If Pts.Count > 1 Then
                If Pts(0).Equals(Pts(Pts.Count - 1)) Then _isClosed = True
            End If
        End If
        If Pts IsNot Nothing AndAlso Pts.Count > 1 Then

            Dim distancefromCenterlineUp, distancefromCenterlineDown As Double

            ' With Thickness 0.02, Up gives offsets 0 and 0.02, Center gives 0.01 and 0.01, and
            ' Down gives 0.02 and 0, so the band width is always Thickness.
            If Direction = SegmentFromPolylineDirection.Up Then
                distancefromCenterlineUp = 0
                distancefromCenterlineDown = Thickness
            ElseIf Direction = SegmentFromPolylineDirection.Center Then

                distancefromCenterlineUp = Thickness / 2
                distancefromCenterlineDown = Thickness / 2
            Else
                distancefromCenterlineUp = Thickness
                distancefromCenterlineDown = 0
            End If
            Geometry.Tools.CreatePolygonFromItsCentroidLine(Pts, distancefromCenterlineUp, distancefromCenterlineDown, _
                                                                  segsUp, segsDown)

            ' The upper bound is the segment count, so each array holds one more point than its
            ' side has segments, e.g. 3 segments give 4 points.
            Dim ptsUp((segsUp.Count)) As Geometry.Point, ptsDown((segsDown.Count)) As Geometry.Point

            Dim i As Integer = 0
            ' Each segment supplies its start point, and the last one also supplies its end point
            ' to fill the extra slot.
            For Each s As Geometry.Segment In segsUp
                ptsUp(i) = s.P1.Clone
                i += 1
                If i = segsUp.Count Then ptsUp(i) = s.P2.Clone
            Next
            i = 0
            For Each s As Geometry.Segment In segsDown
                ptsDown(i) = s.P1.Clone
                i += 1
                If i = segsDown.Count Then ptsDown(i) = s.P2.Clone
            Next

            Dim index As Integer
            ' Upper side forward: n points give n-1 segments, each of which is also an edge.
            For index = 2 To ptsUp.GetLength(0)
                Segments.Add(New Geometry.Segment(ptsUp(index - 2), ptsUp(index - 1)))
                EdgeSegments.Add(New Geometry.Segment(ptsUp(index - 2), ptsUp(index - 1)))
            Next
            ' Cap between the two sides: a closed polyline joins the start points and adds it to
            ' Segments only, while an open one joins the end points and also draws it as an edge.
            If _isClosed Then
                Segments.Add(New Geometry.Segment(ptsUp(0), ptsDown(0)))
            Else
                Segments.Add(New Geometry.Segment(ptsUp(ptsUp.GetLength(0) - 1), ptsDown(ptsDown.GetLength(0) - 1)))
                EdgeSegments.Add(New Geometry.Segment(ptsUp(ptsUp.GetLength(0) - 1), ptsDown(ptsDown.GetLength(0) - 1)))
            End If


            ' The lower side is walked backward so the outline continues from the cap in one
            ' direction.
            For index = ptsDown.GetLength(0) To 2 Step -1
                Segments.Add(New Geometry.Segment(ptsDown(index - 1), ptsDown(index - 2)))
                EdgeSegments.Add(New Geometry.Segment(ptsDown(index - 1), ptsDown(index - 2)))
            Next

            ' Joins the lower start back to the upper start to close the loop; it is never an
            ' edge.
            If _isClosed Then
                Segments.Add(New Geometry.Segment(ptsDown(0), ptsUp(0)))
            Else
                Segments.Add(New Geometry.Segment(ptsDown(0), ptsUp(0)))
            End If
            ' Example: an open 3-point polyline gives 2 upper, 1 cap, 2 lower and 1 closing
            ' segment, six in all.
            Dim newPoly As New Geometry.Polygon(Segments, MaterialIndexProperty, Geometry.PolygonType.solid)
            Polygons.Add(newPoly)

        End If
    End Sub
    ''' <summary>
    ''' Becomes False when p lies inside any polygon with material index -1 or outside any other
    ''' polygon, so True needs p inside every material polygon and outside every -1 polygon; with no
    ''' polygons the result is True.
    ''' </summary>
    Public Overrides Function PointInside(ByVal p As Geometry.Point) As Boolean
        PointInside = True
        For Each poly As Geometry.Polygon In Polygons
            If poly.MaterialIndexProperty = -1 Then
                If poly.PointInside(p) Then PointInside = False
            Else
                If Not poly.PointInside(p) Then PointInside = False
            End If
        Next
    End Function
    ''' <summary>
    ''' Each ordered pair is tested, so one crossing can be found from both (A,B) and (B,A) and be
    ''' listed twice. Colinear pairs and points on an endpoint of either segment are left out.
    ''' Polygons(0) is read, so the outline must already be built.
    ''' </summary>
    Public Function GetIntersectionsBetweenSegments() As List(Of Point)
        GetIntersectionsBetweenSegments = New List(Of Point)
        Dim C As Integer = 0
        Dim c2 As Integer = 0

        For Each SegA As Segment In Segments
            c2 = 0
            For Each SegB As Segment In Segments
                If Not SegA.Equals(SegB) Then
                    Dim haveIntersections As Boolean
                    Dim isColinear As Boolean
                    Dim intersPoint1, intersPoint2 As Point
                    Dim possibleOverlap As Boolean
                    haveIntersections = Geometry.Tools.SegmentLineIntersection(SegA, SegB, intersPoint1, intersPoint2, isColinear, True, True, False, possibleOverlap)
                    If haveIntersections And Not isColinear Then
                        If intersPoint1 IsNot Nothing Then
                            If Not (intersPoint1.Equals(SegA.P1) Or intersPoint1.Equals(SegA.P2) Or intersPoint1.Equals(SegB.P1) Or intersPoint1.Equals(SegB.P2)) Then
                                GetIntersectionsBetweenSegments.Add(intersPoint1)
                            End If
                        End If
                        ' The second point is also skipped when it is already a vertex of the
                        ' outline polygon.
                        If intersPoint2 IsNot Nothing And Not Polygons(0).GetPoints.Contains(intersPoint2) Then
                            If Not (intersPoint2.Equals(SegA.P1) Or intersPoint2.Equals(SegA.P2) Or intersPoint2.Equals(SegB.P1) Or intersPoint2.Equals(SegB.P2)) Then


                                GetIntersectionsBetweenSegments.Add(intersPoint2)
                            End If
                        End If


                    End If
                End If
                c2 += 1
            Next
            C += 1
        Next
    End Function


    Public Sub New(ByVal __Pts As BindingList(Of Point), ByVal __Direction As SegmentFromPolylineDirection)
        Pts = __Pts
        Direction = __Direction
        CreateSegmentsAndPolygons()
    End Sub


    Public Overrides Sub Translate(ByVal dx As Double, ByVal dy As Double)

        For i As Integer = 1 To Pts.Count
            Pts(i - 1) = Pts(i - 1).TranslateOrigin(-dx, -dy)
        Next
        CreateSegmentsAndPolygons()
    End Sub

    Public Overrides Sub Rotate(ByVal aboutPoint As Point, ByVal angleDegrees As Double)
        Dim angleRadians As Double = angleDegrees / 180 * Math.PI
        For i As Integer = 1 To Pts.Count
            ' Shifts the origin to aboutPoint, rotates the system by the negative angle and shifts
            ' back; the clone makes each entry a new point.
            Pts(i - 1) = Pts(i - 1).TranslateOrigin(aboutPoint.x, aboutPoint.y).RotateSystem(-angleRadians).TranslateOrigin(-aboutPoint.x, -aboutPoint.y).Clone
        Next
        CreateSegmentsAndPolygons()
    End Sub
    Public Overrides Sub Mirror(ByVal aboutAxis As SingleSegment)
        For i As Integer = 1 To Pts.Count
            Pts(i - 1) = Geometry.Tools.MirrorPointAboutAxis(Pts(i - 1), aboutAxis.Seg)
        Next
        CreateSegmentsAndPolygons()
    End Sub
    ''' <summary>
    ''' Clones each point into a new list so the copy can be edited apart from this figure.
    ''' Thickness is set after the constructor has built with the default, which is why a second
    ''' rebuild follows.
    ''' </summary>
    Public Overrides Function Clone() As Object
        Dim newBind As New BindingList(Of Point)
        For Each p As Point In Pts
            newBind.Add(p.Clone)
        Next
        Dim nf As New SegmentFromPolyline(newBind, Direction)
        nf.MaterialIndexProperty = MaterialIndexProperty
        nf.Thickness = Thickness
        nf.CreateSegmentsAndPolygons()
        nf._isClosed = _isClosed
        Return nf
    End Function

    Public Overrides Sub Draw(ByVal g As System.Drawing.Graphics, ByVal Pen As System.Drawing.Pen, ByVal Brush As System.Drawing.Brush)
        DrawPolygonsAndEdges(g, Pen, Brush)
    End Sub

End Class
