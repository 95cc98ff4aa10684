' Models a dimension annotation with two pairs of points: the measured pair (xStart,
' yStart)-(xEnd, yEnd) and a separately stored pair where the dimension line itself is drawn, plus
' styling for colors, text, arrows and extension lines. The constructor places the drawn line on
' the measured points. GetExtendDistanceForThirdPoint derives a signed offset from a cursor point,
' and GetNewEndingPointForSpecifiedOtherPoint swings the end toward a point while keeping the
' measured length. HitTest works on the drawn line, whereas Distance, Equals and DeepEquals look
' only at the measured coordinates.
Imports Geometry
Imports GeneralTools

<Serializable()> _
Public Class DimensionLine
    Implements ICloneable
    Implements IDeepEquals(Of DimensionLine)

    Public LineColor As Color
    Public SelectedLineColor As Color
    Public TextColor As Color
    Public SelectedTextColor As Color
    Public DimensionText As String
    ''' <summary>
    ''' Drawn position of the dimension line, which may differ from the measured points in
    ''' xStart..yEnd; HitTest and GetSegment_DimensionLine use these.
    ''' </summary>
    Public Pstart_dimLine As Point
    Public Pend_dimLine As Point
    Public xStart As Double
    Public yStart As Double
    Public xEnd As Double
    Public yEnd As Double
    Public PenWidthPixels As Integer
    Public Font As Font
    Public capSize As Integer
    Public textOffsetPixels As Integer
    Public text_rotation As TextRotation
    Public text_placement As TextPlacement
    Public showStartArrow As Boolean = True
    Public showEndArrow As Boolean = True
    ''' <summary>
    ''' Signed offset of the dimension line from the measured segment;
    ''' GetExtendDistanceForThirdPoint overwrites it and picks the sign from the side of the segment
    ''' a point lies on.
    ''' </summary>
    Public extendDistance As Double
    Public ShowExtendLines As Boolean
    Public ExtendLineWidthPixels As Integer

    Public Selected As Boolean = False

    Public Type As DimensionLineType

    Public Enum TextPlacement
        OverDimLine
        BelowDimLine
    End Enum

    Public Enum TextRotation
        AlignWithDimLine
        VerticalToDimLine
        AlwaysHorizontal
    End Enum

    Public Enum DimensionLineType
        Linear
        Radial
    End Enum

    Public Sub New(ByVal _xStart As Double, ByVal _yStart As Double, ByVal _xEnd As Double, _
                    ByVal _yEnd As Double, ByVal _DimensionText As String, ByVal _LineColor As Color, _
                    ByVal _TextColor As Color, ByVal _SelectedLineColor As Color, ByVal _SelectedTextColor As Color, _
                    ByVal _PenWidthPixels As Double, ByVal _Font As Font, ByVal _capSize As Integer, _
                    ByVal _Type As DimensionLineType, _
                    Optional ByVal _text_placement As TextPlacement = TextPlacement.OverDimLine, _
                    Optional ByVal _text_rotation As TextRotation = TextRotation.AlwaysHorizontal, _
                    Optional ByVal _ShowExtendLines As Boolean = False, _
                    Optional ByVal _extendDistance As Double = 0, _
                    Optional ByVal _ExtendLineWidthPixels As Double = 0, _
                    Optional ByVal _textOffsetPixels As Integer = 0)

        xStart = _xStart : yStart = _yStart : xEnd = _xEnd : yEnd = _yEnd

        DimensionText = _DimensionText
        LineColor = _LineColor
        TextColor = _TextColor
        SelectedLineColor = _SelectedLineColor
        SelectedTextColor = _SelectedTextColor
        PenWidthPixels = _PenWidthPixels
        Font = _Font
        capSize = _capSize
        Type = _Type
        text_placement = _text_placement
        text_rotation = _text_rotation
        textOffsetPixels = _textOffsetPixels
        ShowExtendLines = _ShowExtendLines
        extendDistance = _extendDistance
        ExtendLineWidthPixels = _ExtendLineWidthPixels

        ' Until a caller moves them, the drawn points coincide with the measured segment.
        Pstart_dimLine = New Point(xStart, yStart)
        Pend_dimLine = New Point(xEnd, yEnd)


    End Sub

    ''' <summary>
    ''' Takes the unsigned distance from the point to the line through the measured points, signs it
    ''' by side, stores it in extendDistance and returns it. Positive means the point lies left of
    ''' the direction from start to end when y grows upward. Example: measured from (0,0) to (10,0)
    ''' with lamda and b describing y = 0, point (5,3) gives 3 &gt; 0 and P1.x &lt; P2.x, so +3;
    ''' point (5,-3) gives -3.
    ''' </summary>
    Public Function GetExtendDistanceForThirdPoint(ByVal Point As Point) As Double
        Dim distance As Double = Geometry.Tools.DistanceBetweenPointAndLine(New Point(Point.x, Point.y), New Point(xStart, yStart), New Point(xEnd, yEnd))
        ' When the segment reports xEquals, the side is decided by comparing x with P1.x, and the
        ' sign flips when the segment runs downward.
        If GetSegment_MeasuringDistance.xEquals Then
            If GetSegment_MeasuringDistance.P1.y < GetSegment_MeasuringDistance.P2.y Then 'Right Hand System
                If Point.x < GetSegment_MeasuringDistance.P1.x Then
                    extendDistance = distance
                Else
                    extendDistance = -distance
                End If
            Else
                If Point.x < GetSegment_MeasuringDistance.P1.x Then
                    extendDistance = -distance
                Else
                    extendDistance = distance
                End If
            End If
        Else
            ' Otherwise the point's y is compared with lamda*x + b at the same x to tell above
            ' from below, again flipped when the segment runs toward smaller x.
            Dim lambda As Double = GetSegment_MeasuringDistance.lamda
            Dim b As Double = GetSegment_MeasuringDistance.b
            If GetSegment_MeasuringDistance.P1.x < GetSegment_MeasuringDistance.P2.x Then
                If Point.y > lambda * Point.x + b Then
                    extendDistance = distance
                Else
                    extendDistance = -distance
                End If
            Else
                If Point.y > lambda * Point.x + b Then
                    extendDistance = -distance
                Else
                    extendDistance = distance
                End If
            End If
        End If
        Return extendDistance
    End Function
    ''' <summary>
    ''' Keeps the current measured length d and returns a new end point on the ray from the start
    ''' through the given point. Example: start (0,0), end (3,4), so d = 5; for point (-1,0) Atan
    ''' gives 0, the negative x offset adds π, and the result is (-5, 0).
    ''' </summary>
    Public Function GetNewEndingPointForSpecifiedOtherPoint(ByVal Point As Point) As Point
        Dim angle As Double
        Dim d As Double = Me.Distance
        angle = Geometry.Tools.GetAngleInDegrees((Point.y - yStart) / d, (Point.x - xStart) / d) / 180 * Math.PI
        ' Atan only covers -π/2..π/2, so the next step adds π when the point lies left of the
        ' start to reach the other half-plane.
        angle = Math.Atan((Point.y - yStart) / (Point.x - xStart))
        If Point.x - xStart < 0 Then
            angle = angle + Math.PI
        End If
        Return New Point(xStart + Math.Cos(angle) * d, yStart + Math.Sin(angle) * d)
    End Function


    ''' <summary>
    ''' Equality looks only at the four measured coordinates; text, style and drawn position are
    ''' ignored, and any other runtime type gives False.
    ''' </summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        If obj.GetType Is GetType(DimensionLine) Then
            Dim dl As DimensionLine = DirectCast(obj, DimensionLine)
            Return dl.xStart = xStart And dl.xEnd = xEnd And dl.yStart = yStart And dl.yEnd = yEnd
        Else
            Return False
        End If
    End Function

    Public Function GetSegment_DimensionLine() As Geometry.Segment
        Return New Geometry.Segment(Pstart_dimLine, Pend_dimLine, Geometry.SegmentType.Line, Nothing)
    End Function

    Public Function GetSegment_MeasuringDistance() As Geometry.Segment
        Return New Geometry.Segment(New Point(xStart, yStart), New Point(xEnd, yEnd), Geometry.SegmentType.Line, Nothing)
    End Function

    Public ReadOnly Property Distance() As Double
        Get
            Return Math.Sqrt(Math.Pow(xStart - xEnd, 2) + Math.Pow(yStart - yEnd, 2))
        End Get
    End Property

    ''' <summary>
    ''' Tests the drawn line with tolerance zeroDist. On each axis the point must lie within the
    ''' segment's extent widened by zeroDist, a check skipped when that extent is itself within
    ''' zeroDist. A nearly vertical line is then matched by horizontal distance to P1.x, any other
    ''' by the vertical gap to lamda*p.x + b. Example: line (0,0)-(10,0), zeroDist 0.5: (4, 0.3)
    ''' hits, while (11, 0) fails the x extent.
    ''' </summary>
    Public Function HitTest(ByVal p As Point, ByVal zeroDist As Double) As Boolean
        Dim hitMaxMin As Boolean
        Dim hitMaxMin_x As Boolean = True
        Dim hitMaxMin_y As Boolean = True
        If Math.Abs(Pstart_dimLine.x - Pend_dimLine.x) > zeroDist Then
            hitMaxMin_x = p.x + zeroDist >= GetSegment_DimensionLine.minx And p.x - zeroDist <= GetSegment_DimensionLine.maxx  'for segment
        End If
        If Math.Abs(Pstart_dimLine.y - Pend_dimLine.y) > zeroDist Then
            hitMaxMin_y = p.y + zeroDist >= GetSegment_DimensionLine.miny And p.y - zeroDist <= GetSegment_DimensionLine.maxy 'for segment
        End If
        hitMaxMin = hitMaxMin_x And hitMaxMin_y
        If Math.Abs(Pstart_dimLine.x - Pend_dimLine.x) <= zeroDist Then
            Return Math.Abs(p.x - GetSegment_DimensionLine.P1.x) < zeroDist And _
                    p.y + zeroDist >= GetSegment_DimensionLine.miny And _
                    p.y - zeroDist <= GetSegment_DimensionLine.maxy And _
                    hitMaxMin
        Else
            ' This is a vertical gap, not a perpendicular distance, so the effective tolerance
            ' narrows as the line gets steeper.
            Return Math.Abs(GetSegment_DimensionLine.lamda * p.x + GetSegment_DimensionLine.b - p.y) < zeroDist And hitMaxMin


        End If
    End Function

    ''' <summary>
    ''' The constructor resets the drawn points to the measured ones, so the drawn points are copied
    ''' afterwards; Selected and the arrow flags are not constructor parameters and are set here
    ''' too.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim d As New DimensionLine(xStart, yStart, xEnd, yEnd, DimensionText, LineColor, TextColor, SelectedLineColor, SelectedTextColor, PenWidthPixels, Font, capSize, Type, text_placement, text_rotation, ShowExtendLines, extendDistance, ExtendLineWidthPixels, textOffsetPixels)
        With d
            .Pstart_dimLine = Me.Pstart_dimLine.Clone
            .Pend_dimLine = Me.Pend_dimLine.Clone
            .ExtendLineWidthPixels = Me.ExtendLineWidthPixels
            .Selected = Me.Selected
            .showStartArrow = Me.showStartArrow
            .showEndArrow = Me.showEndArrow
        End With
        Return d
    End Function

    ''' <summary>
    ''' Only type, measured coordinates and text are compared; colors, font, placement and drawn
    ''' position do not affect the result.
    ''' </summary>
    Public Function DeepEquals(ByVal v As DimensionLine) As Boolean Implements IDeepEquals(Of DimensionLine).DeepEquals
        With CType(v, DimensionLine)
            If .Type <> Me.Type OrElse .xStart <> Me.xStart OrElse .xEnd <> Me.xEnd OrElse .yStart <> Me.yStart OrElse .yEnd <> Me.yEnd OrElse .DimensionText <> Me.DimensionText Then Return False
        End With
        Return True
    End Function
End Class
