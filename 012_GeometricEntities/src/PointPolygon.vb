' Represents a free polygon given by an editable BindingList of points, whose closed outline
' becomes one concrete polygon. CreateSegmentsAndPolygons rebuilds Segments, EdgeSegments and
' Polygons from Pts, and the constructor, ApplyChanges and each transform call it. Code that edits
' Pts directly must therefore call ApplyChanges afterwards. The other public points, sizes and
' side count are moved by the transforms and copied by Clone, but building the outline never reads
' them.
Imports Geometry
Imports System.Collections.Generic

<Serializable()> _
Partial Public Class PointPolygon
    Inherits IFigure

    Public Pts As System.ComponentModel.BindingList(Of Geometry.Point)
    Public Type As PointPolygonType
    Public DrawLastSegmentsWithDash As Boolean = False
    Public RectangleSpecifiedUsing2Point As Boolean = True
    Public length As Double
    Public width As Double
    Public FirstPoint As New Point
    Public SecondPoint As New Point
    Public NumberOfSides As Integer
    Public OtherPoint As New Point
    Public CenterPoint As New Point

    Public Enum PointPolygonType
        Polygon
        Rectangle
        Inscribed
    End Enum

    ''' <summary>
    ''' Compares with Point.Equals, so every duplicate vertex adds to the count.
    ''' </summary>
    Public Function GetNumberOfPointsEqualTo(ByVal p As Point) As Integer
        Dim counter As Integer = 0
        For i As Integer = 1 To Pts.Count
            If Pts(i - 1).Equals(p) Then counter += 1
        Next
        Return counter
    End Function

    Public Sub ApplyChanges()
        CreateSegmentsAndPolygons()
    End Sub

    ''' <summary>
    ''' Consecutive points give n - 1 segments, and one more closes the loop from the last point
    ''' back to the first, so four points give four segments. A single point gives one segment from
    ''' itself to itself, and an empty list gives no polygon.
    ''' </summary>
    Public Overrides Sub CreateSegmentsAndPolygons()
        Segments = New List(Of Segment)
        EdgeSegments = New List(Of Segment)
        Polygons = New List(Of Polygon)

        For i As Integer = 2 To Pts.Count
            Dim Seg As New Segment(Pts(i - 2), Pts(i - 1), SegmentType.Undefined, Nothing)
            Segments.Add(Seg)
            EdgeSegments.Add(Seg)
        Next

        If Pts.Count <> 0 Then
            Dim Seg As New Segment(Pts(Pts.Count - 1), Pts(0), SegmentType.Undefined, Nothing)
            Segments.Add(Seg)
            EdgeSegments.Add(Seg)

            Dim p As New Polygon
            p.Type = PolygonType.ConcretePolygon
            ' The polygon holds the Segments list itself, not a copy.
            p.Segments = Segments
            p.MaterialIndexProperty = _MaterialIndexProperty
            Polygons.Add(p)
        End If
    End Sub

    Public Overrides Function PointInside(ByVal p As Point) As Boolean
        For Each pol In Polygons
            If pol.PointInside(p) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Tests every ordered pair of distinct segments, so each pair is visited twice and a crossing
    ''' can be added twice; intersection points that are already vertices are dropped through
    ''' Pts.Contains.
    ''' </summary>
    Public Function GetIntersectionsBetweenSegments(ByVal excludeLastSegment As Boolean) As List(Of Point)
        Dim intersPoints As New List(Of Point)

        Dim j As Integer
        Dim i As Integer = 0
        For Each sA As Segment In Segments
            j = 0
            For Each sB As Segment In Segments
                ' With excludeLastSegment True, any pair involving the last segment, the closing
                ' one from the last point back to the first, is skipped.
                If Not sA.Equals(sB) AndAlso Not (excludeLastSegment And ((i = Segments.Count - 1) Or (j = Segments.Count - 1))) Then
                    Dim coincin As Boolean
                    Dim p1, p2 As Point
                    Dim onSeg As Boolean
                    Dim pa As Boolean = SegmentLineIntersection(sA, sB, p1, p2, onSeg, True, True, False, coincin)
                    ' A result is kept only when the call reports an intersection and leaves onSeg
                    ' False; either returned point may be Nothing.
                    If pa And Not onSeg Then
                        If Not p1 Is Nothing And Not Pts.Contains(p1) Then
                            intersPoints.Add(p1)
                        End If
                        If Not p2 Is Nothing And Not Pts.Contains(p2) Then
                            intersPoints.Add(p2)
                        End If
                    End If
                End If
                j += 1
            Next
            i += 1
        Next
        Return intersPoints
    End Function

    Public Sub New(ByVal __Pts As System.ComponentModel.BindingList(Of Geometry.Point), ByVal __Type As PointPolygonType)
        ' The list is kept as given, so later edits to it change Pts but reach the outline only
        ' after ApplyChanges.
        Pts = __Pts
        Type = __Type
        CreateSegmentsAndPolygons()
    End Sub

    Public Overrides Sub Translate(ByVal dx As Double, ByVal dy As Double)
        ' Moves every vertex and the four extra points by (dx, dy) before rebuilding.
        For i As Integer = 1 To Pts.Count
            Pts(i - 1) = Pts(i - 1).TranslateOrigin(-dx, -dy)
        Next
        FirstPoint = FirstPoint.TranslateOrigin(-dx, -dy)
        SecondPoint = SecondPoint.TranslateOrigin(-dx, -dy)
        OtherPoint = OtherPoint.TranslateOrigin(-dx, -dy)
        CenterPoint = CenterPoint.TranslateOrigin(-dx, -dy)
        CreateSegmentsAndPolygons()
    End Sub

    Public Overrides Sub Rotate(ByVal aboutPoint As Point, ByVal angleDegrees As Double)
        Dim angleRadians As Double = angleDegrees / 180 * Math.PI
        For i As Integer = 1 To Pts.Count
            ' Each vertex is shifted so aboutPoint is the origin, turned by angleDegrees and
            ' shifted back; the extra points follow the same steps.
            Pts(i - 1) = Pts(i - 1).TranslateOrigin(aboutPoint.x, aboutPoint.y).RotateSystem(-angleRadians).TranslateOrigin(-aboutPoint.x, -aboutPoint.y).Clone
        Next

        FirstPoint = FirstPoint.TranslateOrigin(aboutPoint.x, aboutPoint.y).RotateSystem(-angleRadians).TranslateOrigin(-aboutPoint.x, -aboutPoint.y).Clone
        SecondPoint = SecondPoint.TranslateOrigin(aboutPoint.x, aboutPoint.y).RotateSystem(-angleRadians).TranslateOrigin(-aboutPoint.x, -aboutPoint.y).Clone
        OtherPoint = OtherPoint.TranslateOrigin(aboutPoint.x, aboutPoint.y).RotateSystem(-angleRadians).TranslateOrigin(-aboutPoint.x, -aboutPoint.y).Clone
        CenterPoint = CenterPoint.TranslateOrigin(aboutPoint.x, aboutPoint.y).RotateSystem(-angleRadians).TranslateOrigin(-aboutPoint.x, -aboutPoint.y).Clone
        CreateSegmentsAndPolygons()
    End Sub

    Public Overrides Sub Mirror(ByVal aboutAxis As SingleSegment)
        For i As Integer = 1 To Pts.Count
            ' Reflection reverses the outline's traversal sense; the extra points are reflected
            ' too.
            Pts(i - 1) = MirrorPointAboutAxis(Pts(i - 1), aboutAxis.Seg)
        Next

        FirstPoint = MirrorPointAboutAxis(FirstPoint, aboutAxis.Seg)
        SecondPoint = MirrorPointAboutAxis(SecondPoint, aboutAxis.Seg)
        OtherPoint = MirrorPointAboutAxis(OtherPoint, aboutAxis.Seg)
        CenterPoint = MirrorPointAboutAxis(CenterPoint, aboutAxis.Seg)
        CreateSegmentsAndPolygons()
    End Sub

    Public Overrides Function Clone() As Object
        ' Vertices are cloned into a new BindingList, so the copy's Pts is independent. The
        ' constructor builds the copy's outline, including Type, before the remaining fields are
        ' copied.
        Dim newpts As New System.ComponentModel.BindingList(Of Point)
        With newpts
            For Each p As Point In Pts
                .Add(p.Clone)
            Next
        End With
        Dim pointpol As New PointPolygon(newpts, Type)
        pointpol.MaterialIndexProperty = Me.MaterialIndexProperty
        pointpol.FirstPoint = Me.FirstPoint.Clone
        pointpol.SecondPoint = Me.SecondPoint.Clone
        pointpol.NumberOfSides = Me.NumberOfSides
        pointpol.OtherPoint = Me.OtherPoint.Clone
        pointpol.CenterPoint = Me.CenterPoint.Clone
        pointpol.RectangleSpecifiedUsing2Point = Me.RectangleSpecifiedUsing2Point
        pointpol.DrawLastSegmentsWithDash = Me.DrawLastSegmentsWithDash
        pointpol.length = Me.length
        pointpol.width = Me.width
        Return pointpol
    End Function

    Public Overrides Sub Draw(ByVal g As System.Drawing.Graphics, ByVal Pen As System.Drawing.Pen, ByVal Brush As System.Drawing.Brush)
        DrawPolygonsAndEdges(g, Pen, Brush)
    End Sub

End Class
