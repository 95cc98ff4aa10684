Imports Geometry
Imports GeneralTools
Imports SectionAnalysis


''' <summary>
''' Υποστηρίζει την δημιουργία και την ανταλλαγή προφίλ
''' </summary>
<Serializable()> Public MustInherit Class IFigure
    Implements System.ICloneable, IDeepEquals(Of IFigure)


    ''' <summary>
    ''' Holds every segment of every polygon, fillet legs included; EdgeSegments holds only the
    ''' visible boundary.
    ''' </summary>
    Protected Segments As List(Of Segment)
    ''' <summary>Segments που αντιστοιχούν στα άκρα του σχήματος (χωρίς ρωγμούλες). Μπορεί να είναι null</summary>
    Public EdgeSegments As List(Of Segment)
    Public Polygons As List(Of Polygon)
    Public Selected As Boolean = False
    Public Name As String = ""
    Public UserDims As Boolean = False
    Public Regulation As String = ""
    Public GlobalCardinalPoint As Point = New Point()


    Public MustOverride Sub CreateSegmentsAndPolygons()


    Public MustOverride Function PointInside(ByVal p As Point) As Boolean

#Region "Proprieties"

    Protected _MaterialIndexProperty As Integer = 0
    ''' <summary>The default material index that will be assigned to the generated polygons</summary>
    Public Property MaterialIndexProperty() As Integer
        Set(value As Integer)
            _MaterialIndexProperty = value

            'set material index to all polygons but the voids (-1)
            If Polygons IsNot Nothing Then
                For Each pol In Polygons
                    If pol.MaterialIndexProperty <> -1 Then pol.MaterialIndexProperty = _MaterialIndexProperty
                Next
            End If
        End Set
        Get
            Return _MaterialIndexProperty
        End Get
    End Property


#End Region

    ''' <summary>
    ''' The creator receives this figure's own Polygons list, not a copy; its result is returned in
    ''' a new list.
    ''' </summary>
    Public Function CreateCLPols(ByVal thetaRad As Double) As List(Of CurviLinearPolygon)
        Dim clpc As New CLPolygonsCreator

        ' A void (material index -1) goes in with the figure's material as its background: the
        ' creator then gives its strips as background, which the integrator counts negative.
        For Each pol As Polygon In Polygons
            If pol.MaterialIndexProperty = -1 Then
                pol = pol.Clone
                pol.BackgroundMaterialIndexProperty = MaterialIndexProperty
            End If
            clpc.Polygons.Add(pol)
        Next
        clpc.Create(thetaRad, False, True)

        Return New List(Of CurviLinearPolygon)(clpc.CLPolygons)

    End Function

#Region "Βοηθητικά ισότιμα (ΠΡΟΣΟΧΗ σε αλλαγή του ονόματος των properties που περιλαμβάνονται)"

    Public ReadOnly Property Area() As Double
        Get
            Dim total As Double = 0
            For Each clp As CurviLinearPolygon In CreateCLPols(0)

                ' Entry (0, 0) of the integrator result is summed as the area.
                Dim r(,) As Double = Integrator.I(clp, False)

                ' Voids come as background strips, whose integrals are negative, e.g. 5000 solid
                ' and 800 void give 4200.
                If clp.MaterialIndex = -1 Then
                    total -= r(0, 0)
                Else
                    total += r(0, 0)
                End If
            Next
            Return total
        End Get
    End Property

#End Region

    Public Overloads Function DeepEquals(ByVal v As IFigure) As Boolean Implements GeneralTools.IDeepEquals(Of IFigure).DeepEquals
        With v
            If GeneralTools.Tools.CompareListsWithStandardEquals(Of Segment)(.Segments, Segments) AndAlso _
            GeneralTools.Tools.CompareListsWithStandardEquals(Of Segment)(.EdgeSegments, EdgeSegments) AndAlso _
            GeneralTools.Tools.CompareListsWithStandardEquals(Of Polygon)(.Polygons, Polygons) AndAlso _
            .GlobalCardinalPoint.Equals(GlobalCardinalPoint) Then

                'Επιπλέον βαθύς-έλεγχος των υλικών των πολυγώνων
                For i As Integer = 1 To .Polygons.Count
                    Dim p1 As Polygon = .Polygons(i - 1)
                    Dim p2 As Polygon = Polygons(i - 1)

                    If p1.MaterialIndexProperty <> p2.MaterialIndexProperty Then Return False

                Next

                Return True

            Else
                Return False
            End If
        End With
    End Function

    ''' <summary>
    ''' Checks if the segments of the figures have intersections. Used to check if connected figures overlap.
    ''' Not optimized
    ''' </summary>
    Public Function EdgeSegmentsOverlap(ByVal other As IFigure) As Boolean
        ' This checks every pair, n × m calls. Both figures need EdgeSegments built, since For
        ' Each fails on Nothing. A crossing counts only when neither flag is set.
        For Each segA As Segment In EdgeSegments
            For Each segB In other.EdgeSegments
                Dim pa, pb As Point
                Dim m1, m2 As Boolean
                If Geometry.Tools.GeneralSegmentIntersection(segA, segB, pa, pb, m1, m2) Then
                    If Not m1 And Not m2 Then Return True
                End If
            Next
        Next
        Return False
    End Function


    ''' <summary>
    ''' Rebar lines are compared by their bar centres, other figures polygon against polygon.
    ''' </summary>
    Public Function FigureInsideFigure(ByVal other As IFigure) As Boolean
        ' True as soon as one bar centre lies inside the other figure.
        If TypeOf Me Is ReinforcementLine And Not TypeOf other Is ReinforcementLine Then
            Dim ri As ReinforcementLine = DirectCast(Me, ReinforcementLine)
            For Each circ In ri.Circles
                If other.PointInside(circ.Center) Then
                    Return True
                End If
            Next
            Return False
        ElseIf Not TypeOf Me Is ReinforcementLine And TypeOf other Is ReinforcementLine Then
            Dim ri As ReinforcementLine = DirectCast(other, ReinforcementLine)
            For Each circ In ri.Circles
                If Me.PointInside(circ.Center) Then
                    Return True
                End If
            Next
            Return False

        Else
            'Check if any of the polygons of the other figure is inside any of the polygons
            For Each pol In Polygons
                ' Both figures are rebar lines or neither is. True if any pair passes
                ' PolygonInsidePolygon.
                For Each othPol In other.Polygons

                    If pol.PolygonInsidePolygon(othPol) Then
                        Return True
                    End If

                Next
            Next
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Same comparison as DeepEquals, without the per-polygon material index check.
    ''' </summary>
    Public Function Equals2(ByVal v As IFigure) As Boolean
        With v
            If GeneralTools.Tools.CompareListsWithStandardEquals(Of Segment)(.Segments, Segments) AndAlso _
            GeneralTools.Tools.CompareListsWithStandardEquals(Of Segment)(.EdgeSegments, EdgeSegments) AndAlso _
            GeneralTools.Tools.CompareListsWithStandardEquals(Of Polygon)(.Polygons, Polygons) AndAlso _
            .GlobalCardinalPoint.Equals(GlobalCardinalPoint) Then

                For i As Integer = 1 To .Polygons.Count
                    Dim p1 As Polygon = .Polygons(i - 1)
                    Dim p2 As Polygon = Polygons(i - 1)

                Next

                Return True

            Else
                Return False
            End If
        End With
    End Function

#Region "ICloneable Members"

    Public MustOverride Sub Draw(ByVal g As System.Drawing.Graphics, ByVal Pen As System.Drawing.Pen, ByVal Brush As System.Drawing.Brush)

    ''' <summary>
    ''' The shapes' Draw: the polygons filled with Brush, then the edges (EdgeSegments, or all
    ''' Segments when there are none) drawn with Pen. The polygons are filled as one path, so a
    ''' void (material index -1) inside a polygon cuts it out and a polygon inside a void fills
    ''' again.
    ''' </summary>
    Protected Sub DrawPolygonsAndEdges(ByVal g As System.Drawing.Graphics, ByVal Pen As System.Drawing.Pen, ByVal Brush As System.Drawing.Brush)
        Using path As New System.Drawing.Drawing2D.GraphicsPath(System.Drawing.Drawing2D.FillMode.Alternate)
            For Each pol As Polygon In Polygons
                path.AddPolygon(OutlinePoints(pol))
            Next
            g.FillPath(Brush, path)
        End Using
        For Each seg As Segment In If(EdgeSegments, Segments)
            Call New SingleSegment(seg).Draw(g, Pen)
        Next
    End Sub

    ''' <summary>
    ''' The outline of a polygon as points, arcs in steps of at most 5 degrees. A segment that runs
    ''' the other way round is turned to start where the one before it ended.
    ''' </summary>
    Private Shared Function OutlinePoints(ByVal pol As Polygon) As System.Drawing.PointF()
        Dim pts As New List(Of System.Drawing.PointF)
        Dim last As Point = Nothing
        For Each seg As Segment In pol.Segments
            Dim along As New List(Of Point)
            If seg.Type = SegmentType.CircleArc Then
                Dim n As Integer = Math.Max(2, CInt(Math.Ceiling(seg.TotalAngle / 5)))
                For i As Integer = 0 To n
                    Dim a As Double = (seg.theta1 + seg.TotalAngle * i / n) * Math.PI / 180
                    along.Add(New Point(seg.ArcCenter.x + seg.Radius * Math.Cos(a), seg.ArcCenter.y + seg.Radius * Math.Sin(a)))
                Next
            Else
                along.Add(seg.P1)
                along.Add(seg.P2)
            End If
            If last IsNot Nothing AndAlso Not seg.P1.Equals(last) AndAlso seg.P2.Equals(last) Then along.Reverse()
            For Each p As Point In along
                pts.Add(New System.Drawing.PointF(CSng(p.x), CSng(p.y)))
            Next
            last = along(along.Count - 1)
        Next
        Return pts.ToArray()
    End Function

    Public MustOverride Sub Translate(ByVal dx As Double, ByVal dy As Double)

    Public MustOverride Sub Rotate(ByVal aboutPoint As Point, ByVal angleDegrees As Double)

    Public MustOverride Sub Mirror(ByVal aboutAxis As SingleSegment)

    Public MustOverride Function Clone() As Object Implements System.ICloneable.Clone

#End Region

End Class
