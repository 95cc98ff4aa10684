' Holds a drawing's figures, dimension lines and labels and answers which item lies under a point.
' HitTestPolygon filters hits by nesting and then prefers reinforcement figures, while the
' dimension line and label tests return the first match in list order. The polygon properties
' split figure polygons into reinforcement and non-reinforcement sets. DeepEquals reports through
' occuredChangeGeometricData which of the three lists first differs.
Imports Geometry
Imports GeneralTools

#Region "Data"
<Serializable()> _
Public Class GeometricData
    Implements ICloneable
    Implements IDeepEquals(Of GeometricData)

    Public Figures As New List(Of IFigure)
    Public DimensionLines As New List(Of DimensionLine)
    Public Labels As New List(Of Label)

    ''' <summary>
    ''' Written only by a failing DeepEquals; a successful comparison leaves the previous value in
    ''' place.
    ''' </summary>
    Public occuredChangeGeometricData As occuredChange

    Public Enum occuredChange
        Geometry
        DimensionLine
        Label
    End Enum

#Region "Functions"

    ''' <summary>
    ''' Fills a new container with the Clone of every figure, dimension line and label rather than
    ''' the items themselves.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim gd As New GeometricData
        For Each Figure As IFigure In Me.Figures
            gd.Figures.Add(CType(Figure.Clone, IFigure))
        Next
        For Each DimensionLine As DimensionLine In Me.DimensionLines
            gd.DimensionLines.Add(CType(DimensionLine.Clone, DimensionLine))
        Next
        For Each Label As Label In Me.Labels
            gd.Labels.Add(CType(Label.Clone, Label))
        Next
        Return gd
    End Function

    ''' <summary>
    ''' Collects the indices of all figures containing p, drops any marked as inside another hit,
    ''' then returns the first remaining reinforcement figure, else the first remaining figure.
    ''' </summary>
    Public Function HitTestPolygon(ByVal p As Point, ByVal excludeLinesOfReinforcementLines As Boolean) As Integer ' Returns index of Figure in Figures where the point "p" satisfies PointInside(p), -1 otherwise
        Dim F As Integer = 0
        Dim Hits As New List(Of Integer)
        For Each Figure As IFigure In Figures

            Dim hit As Boolean = False
            If TypeOf Figure Is ReinforcementLine Then
                Dim rl As ReinforcementLine = CType(Figure, ReinforcementLine)
                ' With the flag set, reinforcement lines and circles count as hit only through one
                ' of their circles, so the rest of their area is ignored.
                If excludeLinesOfReinforcementLines Then
                    For Each cc As Circle In rl.Circles
                        If cc.PointInside(New Point(p.x, p.y)) Then
                            hit = True
                        End If
                    Next
                Else
                    hit = rl.PointInside(New Point(p.x, p.y))
                End If
            ElseIf TypeOf Figure Is ReinforcementCircle Then
                Dim rc As ReinforcementCircle = CType(Figure, ReinforcementCircle)
                If excludeLinesOfReinforcementLines Then
                    For Each cc As Circle In rc.Circles
                        If cc.PointInside(New Point(p.x, p.y)) Then
                            hit = True
                        End If
                    Next
                Else
                    hit = rc.PointInside(New Point(p.x, p.y))
                End If
            Else
                hit = Figure.PointInside(New Point(p.x, p.y))
            End If
            If hit Then
                Hits.Add(F)
            End If
            F += 1
        Next

        Dim InnerFigureIndices As New List(Of Integer)
        ' The figure passed as argument is marked inner when another hit figure's
        ' FigureInsideFigure call returns True for it. Example: hits {0, 1} with
        ' Figures(0).FigureInsideFigure(Figures(1)) True leaves {0}; if both calls return True,
        ' both are dropped and -1 results.
        For Each FigureIndex1 As Integer In Hits
            For Each figureIndex2 As Integer In Hits
                If FigureIndex1 <> figureIndex2 Then
                    If Figures(FigureIndex1).FigureInsideFigure(Figures(figureIndex2)) Then
                        InnerFigureIndices.Add(figureIndex2)
                    End If
                End If
            Next
        Next

        Dim HitsNoInner As New List(Of Integer)
        For Each hit As Integer In Hits
            If Not InnerFigureIndices.Contains(hit) Then
                HitsNoInner.Add(hit)
            End If
        Next

        ' Among the remaining hits, ReinforcementCircle, ReinforcementLine and circles flagged
        ' IsReinforcement win over other figures; ReinforcementRectangle gets no such preference.
        For Each hitNoInner As Integer In HitsNoInner
            If TypeOf Figures(hitNoInner) Is ReinforcementCircle = True Or TypeOf Figures(hitNoInner) Is ReinforcementLine = True _
                Or (TypeOf Figures(hitNoInner) Is Circle AndAlso CType(Figures(hitNoInner), Circle).IsReinforcement = True) Then
                Return hitNoInner
            End If
        Next

        If HitsNoInner.Count > 0 Then
            Return HitsNoInner(0)
        Else
            Return (-1)
        End If
    End Function

    ''' <summary>
    ''' Index of the first dimension line whose drawn line passes HitTest within zeroDist, or -1.
    ''' </summary>
    Public Function HitTestDimensionLine(ByVal Point As Point, ByVal zeroDist As Double) As Integer
        Dim i As Integer = 0
        For Each DimensionLine As DimensionLine In Me.DimensionLines
            If DimensionLine.HitTest(Point, zeroDist) Then Return i
            i += 1
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Index of the first label whose HitTest is True, or -1.
    ''' </summary>
    Public Function HitTestLabel(ByVal Point As Point) As Integer
        Dim i As Integer = 0
        For Each Label As Label In Me.Labels
            If Label.HitTest(Point) Then Return i
            i += 1
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Concatenates every figure's polygons in list order, rebuilt on each read.
    ''' </summary>
    Public ReadOnly Property Polygons() As List(Of Geometry.Polygon)
        Get
            Dim polys As New List(Of Geometry.Polygon)
            For Each Figure As IFigure In Figures
                polys.AddRange(Figure.polygons)
            Next
            Return polys
        End Get
    End Property

    ''' <summary>
    ''' Leaves out reinforcement circles, ReinforcementLine, ReinforcementCircle and
    ''' ReinforcementRectangle figures. The polygons of every other figure are included.
    ''' </summary>
    Public ReadOnly Property PolygonsForCLCreatorHoles_NonReinforcement() As List(Of Geometry.Polygon)
        Get
            Dim polys As New List(Of Geometry.Polygon)
            For Each Figure As IFigure In Figures
                If TypeOf Figure Is Circle AndAlso CType(Figure, Circle).IsReinforcement = True Then
                    Continue For
                ElseIf TypeOf Figure Is ReinforcementLine Then
                    Continue For
                ElseIf TypeOf Figure Is ReinforcementCircle Then
                    Continue For
                ElseIf TypeOf Figure Is ReinforcementRectangle Then
                    Continue For
                Else
                    polys.AddRange(Figure.polygons)
                End If
            Next
            Return polys
        End Get
    End Property
    ''' <summary>
    ''' Counterpart of the property above: takes only the polygons of the figures that property
    ''' leaves out.
    ''' </summary>
    Public ReadOnly Property PolygonsForCLCreatorHoles_Reinforcement() As List(Of Geometry.Polygon)
        Get
            Dim polys As New List(Of Geometry.Polygon)
            For Each Figure As IFigure In Figures
                If TypeOf Figure Is Circle Then
                    If CType(Figure, Circle).IsReinforcement = True Then polys.AddRange(Figure.polygons)
                ElseIf TypeOf Figure Is ReinforcementLine Then
                    polys.AddRange(Figure.polygons)
                ElseIf TypeOf Figure Is ReinforcementCircle Then
                    polys.AddRange(Figure.polygons)
                ElseIf TypeOf Figure Is ReinforcementRectangle Then
                    polys.AddRange(Figure.polygons)
                End If
            Next
            Return polys
        End Get
    End Property

    ''' <summary>
    ''' Checks figures, then dimension lines, then labels, stopping at the first list that differs
    ''' and recording which one it was.
    ''' </summary>
    Public Function DeepEquals(ByVal v As GeometricData) As Boolean Implements IDeepEquals(Of GeometricData).DeepEquals
        Dim other As GeometricData = v
        If GeneralTools.Tools.CompareLists(Of IFigure)(other.Figures, Figures) = False Then
            occuredChangeGeometricData = occuredChange.Geometry
            Return False
        End If
        If GeneralTools.Tools.CompareLists(Of DimensionLine)(other.DimensionLines, DimensionLines) = False Then
            occuredChangeGeometricData = occuredChange.DimensionLine
            Return False
        End If
        If GeneralTools.Tools.CompareLists(Of Label)(other.Labels, Labels) = False Then
            occuredChangeGeometricData = occuredChange.Label
            Return False
        End If
        Return True
    End Function

#End Region

End Class
#End Region
