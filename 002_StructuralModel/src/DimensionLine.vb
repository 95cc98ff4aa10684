' A dimension annotation that measures between two stored points (xStart, yStart)-(xEnd, yEnd) and
' draws its line between two separate points, Pstart_dimLine and Pend_dimLine. The drawn line
' starts on the measured points and can be set apart from them. GetExtendDistanceForThirdPoint
' turns a cursor point into a signed offset from the measuring line.
' GetNewEndingPointForSpecifiedOtherPoint turns a cursor point into an end point at the current
' measured length. Draw works in device pixels through Element.DevicePoint, so pen widths,
' arrowheads and text offsets keep their size at any zoom. ConvertData rescales every stored
' length together when the units change.
Imports Geometry
Imports System.Drawing.Drawing2D
Imports CommonClasses
Imports System.Math
Imports GeneralTools

<Serializable> Public Class DimensionLine
    Inherits DrawingEntity
    Implements IDeepEquals(Of DimensionLine)

    Public Units As New Units

    Public LineColor, SelectedLineColor As Color
    Public TextColor, SelectedTextColor As Color
    Public DimensionText As String
    Public Pstart_dimLine As Geometry.Point
    Public Pend_dimLine As Geometry.Point

    Public xStart, yStart, xEnd, yEnd As Double
    Public PenWidthPixels As Integer
    Public Font As Font
    Public capSize As Integer
    Public showStartArrow As Boolean = True
    Public showEndArrow As Boolean = True
    Public extendDistance As Double
    Public ShowExtendLines As Boolean
    Public ExtendLineWidthPixels As Integer
    Public TextRotationDegrees As Double = 0
    Public text_placement As TextPlacement
    Public text_rotation As TextRotation
    Public textOffsetPixels As Integer

    Public Type As DimensionLineType

    Enum DimensionLineType
        Linear_Hor
        Linear_Ver
        Linear
        Radial
    End Enum

    Enum TextPlacement
        OverDimLine
        BelowDimLine
    End Enum

    Enum TextRotation
        AlignWithDimLine
        VerticalToDimLine
        AlwaysHorizontal
    End Enum


    ''' <summary>
    ''' The drawn line starts on the measured points. PenWidthPixels and ExtendLineWidthPixels
    ''' arrive as Double and are narrowed to Integer when assigned.
    ''' </summary>
    Sub New(ByVal _xStart As Double, ByVal _yStart As Double, ByVal _xEnd As Double, ByVal _yEnd As Double,
            ByVal _DimensionText As String,
            ByVal _LineColor As Color, ByVal _TextColor As Color,
            ByVal _SelectedLineColor As Color, ByVal _SelectedTextColor As Color,
            ByVal _PenWidthPixels As Double, ByVal _Font As Font,
            ByVal _capSize As Integer, ByVal _Type As DimensionLineType,
            Optional ByVal _text_placement As TextPlacement = TextPlacement.OverDimLine,
            Optional ByVal _text_rotation As TextRotation = TextRotation.AlwaysHorizontal,
            Optional ByVal _ShowExtendLines As Boolean = False,
            Optional ByVal _extendDistance As Double = 0, Optional ByVal _ExtendLineWidthPixels As Double = 0,
            Optional ByVal _textOffsetPixels As Integer = 0)

        xStart = _xStart: yStart = _yStart: xEnd = _xEnd : yEnd = _yEnd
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
        Pstart_dimLine = New Geometry.Point(xStart, yStart)
        Pend_dimLine = New Geometry.Point(xEnd, yEnd)
    End Sub

    ''' <summary>
    ''' Returns the signed offset of Point from the measuring line and also stores it in
    ''' extendDistance. For Linear_Hor and Linear_Ver the end is first moved level with, or plumb
    ''' over, the start, so the offset is measured from a horizontal or vertical line. The end
    ''' fields are put back before returning, because they hold the measured point itself.
    ''' </summary>
    Function GetExtendDistanceForThirdPoint(ByVal Point As Geometry.Point) As Double
        Dim dend As Double
        Dim xEndStored As Double = xEnd
        Dim yEndStored As Double = yEnd
        If Type = DimensionLineType.Linear_Hor Then yEnd = yStart
        If Type = DimensionLineType.Linear_Ver Then xEnd = xStart
        dend = Geometry.Tools.DistanceBetweenPointAndLine(New Geometry.Point(Point.x, Point.y), New Geometry.Point(xStart, yStart), New Geometry.Point(xEnd, yEnd))

        ' Reversing a horizontal or vertical line flips the sign here, and the side test below
        ' flips it again, so the result depends only on which side Point is on. Example,
        ' Linear_Hor from (4, 0) to (0, 3) with Point (2, 5): the end becomes (0, 0), dend is
        ' negated here, then negated again because P1.x > P2.x and Point is above. The result is
        ' dend unchanged, the same as for a line from (0, 0) to (4, 3).
        If Type = DimensionLineType.Linear_Hor Then
            If xStart > xEnd Then dend = dend * -1
        ElseIf Type = DimensionLineType.Linear_Ver Then
            If yStart > yEnd Then dend = dend * -1
        End If

        ' GetSegment_MeasuringDistance is read after the end was adjusted, so these tests use the
        ' horizontal or vertical line. For a vertical line the sign depends on whether Point is
        ' left of it, and is flipped when the line runs downwards.
        If GetSegment_MeasuringDistance.xEquals Then  'store dend as negative!
            If GetSegment_MeasuringDistance.P1.y < GetSegment_MeasuringDistance.P2.y Then
                If Point.x < GetSegment_MeasuringDistance.P1.x Then
                    extendDistance = dend
                Else
                    extendDistance = -dend
                End If
            Else
                If Point.x < GetSegment_MeasuringDistance.P1.x Then
                    extendDistance = -dend
                Else
                    extendDistance = dend
                End If
            End If
        Else
            ' Any other line decides the sign by whether Point lies above y = lambda * x + bstart,
            ' and flips it when the line runs from right to left.
            Dim lambda As Double = GetSegment_MeasuringDistance.lamda
            Dim bstart As Double = GetSegment_MeasuringDistance.b
            If GetSegment_MeasuringDistance.P1.x < GetSegment_MeasuringDistance.P2.x Then
                If Point.y > lambda * Point.x + bstart Then
                    extendDistance = dend
                Else
                    extendDistance = -dend
                End If
            Else
                If Point.y > lambda * Point.x + bstart Then
                    extendDistance = -dend
                Else
                    extendDistance = dend
                End If
            End If
        End If
        'restore
        yEnd = yEndStored
        xEnd = xEndStored
        Return extendDistance
    End Function

    ''' <summary>
    ''' Returns the point at the current measured length from the start, in the direction of Point.
    ''' Dragging the end this way changes the direction but keeps the length.
    ''' </summary>
    Function GetNewEndingPointForSpecifiedOtherPoint(ByVal Point As Geometry.Point) As Geometry.Point

        Dim d As Double = Distance
        Dim angle As Double = Geometry.Tools.GetAngleInDegrees((Point.y - yStart) / d, (Point.x - xStart) / d) / 180 * PI
        angle = Math.Atan((Point.y - yStart) / (Point.x - xStart))
        ' Atan covers only -90 to 90 degrees, so a Point left of the start gets PI added. Example:
        ' start (0, 0), end (3, 4) and Point (-2, 0) give d = 5, angle PI, and the new point (-5,
        ' 0).
        If Point.x - xStart < 0 Then angle += PI
        Dim newPoint As New Geometry.Point(xStart + Cos(angle) * d, yStart + Sin(angle) * d)
        Return newPoint
    End Function

    ''' <summary>
    ''' Draws, in pixels, the extension lines from the measured points to the drawn line
    ''' (ShowExtendLines), the drawn line from Pstart_dimLine to Pend_dimLine with arrowheads of
    ''' capSize pixels, and DimensionText at its middle, over or below it and turned as
    ''' text_rotation (plus TextRotationDegrees) asks.
    ''' </summary>
    Public Overrides Sub Draw(ByVal g As Graphics)
        ' a and b are the drawn line and ma, mb the measured points, all in device pixels. They
        ' are taken under the caller's world transform, before that transform is cleared.
        Dim a As PointF = Element.DevicePoint(g, Pstart_dimLine.x, Pstart_dimLine.y)
        Dim b As PointF = Element.DevicePoint(g, Pend_dimLine.x, Pend_dimLine.y)
        Dim ma As PointF = Element.DevicePoint(g, xStart, yStart)
        Dim mb As PointF = Element.DevicePoint(g, xEnd, yEnd)
        Dim penColor As Color = If(Selected, SelectedLineColor, LineColor)
        ' The transform is saved and cleared so the pens, arrowheads and text below are sized in
        ' pixels. It is restored at the end so the caller keeps drawing in world units.
        Dim state As GraphicsState = g.Save()
        g.ResetTransform()
        If ShowExtendLines Then
            Dim extendPen As New Pen(penColor, ExtendLineWidthPixels)
            g.DrawLine(extendPen, ma, a)
            g.DrawLine(extendPen, mb, b)
        End If
        Dim pen As New Pen(penColor, PenWidthPixels)
        g.DrawLine(pen, a, b)
        ' the line's direction on screen, in degrees clockwise from the x axis
        Dim angle As Double = Atan2(b.Y - a.Y, b.X - a.X) * 180 / PI
        If showStartArrow Then DrawArrowHead(g, pen, a, angle + 180)
        If showEndArrow Then DrawArrowHead(g, pen, b, angle)

        g.TranslateTransform((a.X + b.X) / 2, (a.Y + b.Y) / 2)
        Dim textAngle As Double = 0
        If text_rotation = TextRotation.AlignWithDimLine Then textAngle = angle
        If text_rotation = TextRotation.VerticalToDimLine Then textAngle = angle - 90
        textAngle += TextRotationDegrees
        ' text is kept readable: never upside down
        If textAngle > 90 Then textAngle -= 180
        If textAngle < -90 Then textAngle += 180
        g.RotateTransform(CSng(textAngle))
        Dim size As SizeF = g.MeasureString(DimensionText, Font)
        ' OverDimLine puts the text's bottom edge textOffsetPixels above the line, since screen y
        ' runs downwards. BelowDimLine puts its top edge that far under the line. The x of
        ' -size.Width / 2 centres the text on the midpoint.
        Dim y As Single = If(text_placement = TextPlacement.OverDimLine, -size.Height - textOffsetPixels, textOffsetPixels)
        g.DrawString(DimensionText, Font, New SolidBrush(If(Selected, SelectedTextColor, TextColor)), -size.Width / 2, y)
        g.Restore(state)
    End Sub

    ''' <summary>
    ''' Two strokes of capSize pixels meeting at tip, for a line arriving at tip in the direction
    ''' angleDeg (screen degrees).
    ''' </summary>
    Private Sub DrawArrowHead(ByVal g As Graphics, ByVal pen As Pen, ByVal tip As PointF, ByVal angleDeg As Double)
        ' Each stroke points back along the line, 25 degrees to either side. For angleDeg 0, a
        ' line arriving towards the right, the strokes leave tip at 155 and 205 degrees, one
        ' down-left and one up-left on screen.
        For Each side As Double In {-25, 25}
            Dim r As Double = (angleDeg + 180 + side) * PI / 180
            g.DrawLine(pen, tip, New PointF(CSng(tip.X + capSize * Cos(r)), CSng(tip.Y + capSize * Sin(r))))
        Next
    End Sub

    ''' <summary>
    ''' Compares only the four measured coordinates. Text, colours, styles and the drawn line's
    ''' position are ignored.
    ''' </summary>
    Public Function DeepEquals(ByVal v As DimensionLine) As Boolean Implements IDeepEquals(Of DimensionLine).DeepEquals
        With v
            If .xStart <> xStart Then Return False
            If .xEnd <> xEnd Then Return False
            If .yStart <> yStart Then Return False
            If .yEnd <> yEnd Then Return False
            Return True
        End With
    End Function

    Public Function GetSegment_DimensionLine() As Segment
        Return New Segment(Pstart_dimLine, Pend_dimLine)
    End Function

    Public Function GetSegment_MeasuringDistance() As Segment
        Return New Segment(New Geometry.Point(xStart, yStart), New Geometry.Point(xEnd, yEnd))
    End Function

    Public ReadOnly Property Distance() As Double
        Get
            Return Sqrt((xStart - xEnd) ^ 2 + (yStart - yEnd) ^ 2)
        End Get
    End Property


    ''' <summary>
    ''' Tests p against the drawn line, not the measured points. Each axis range, padded by delta,
    ''' is checked only when the line's extent along that axis exceeds delta, so a nearly horizontal
    ''' or vertical line is not rejected for having almost no range. A nearly vertical line is
    ''' tested by horizontal distance. Any other line is tested by the vertical gap between p and y
    ''' = lamda * x + b, not by perpendicular distance.
    ''' </summary>
    Public Overrides Function HitTest(ByVal p As PointF, delta As Double) As Boolean

        'Source: http://stackoverflow.com/questions/3838329/how-can-i-check-if-two-segments-intersect

        Dim xOverlap As Boolean = True
        Dim yOverlap As Boolean = True
        If Abs(Pstart_dimLine.x - Pend_dimLine.x) > delta Then
            xOverlap = (p.X + delta >= GetSegment_DimensionLine.minx And p.X - delta <= GetSegment_DimensionLine.maxx)
        End If
        If Abs(Pstart_dimLine.y - Pend_dimLine.y) > delta Then
            yOverlap = (p.Y + delta >= GetSegment_DimensionLine.miny And p.Y - delta <= GetSegment_DimensionLine.maxy)
        End If
        Dim xyOverlap As Boolean = xOverlap And yOverlap
        If Abs(Pstart_dimLine.x - Pend_dimLine.x) <= delta Then
            Return Abs(p.X - GetSegment_DimensionLine.P1.x) < delta And
                    GetSegment_DimensionLine.P1.y + delta >= GetSegment_DimensionLine.miny And
                p.Y - delta <= GetSegment_DimensionLine.maxy And
                xyOverlap
        Else
            Return Abs(GetSegment_DimensionLine.lamda * p.X + GetSegment_DimensionLine.b - p.Y) < delta And xyOverlap
        End If
    End Function

    ''' <summary>
    ''' The bounds take in both the measured points and the drawn line, so the extension lines
    ''' between them also fall inside.
    ''' </summary>
    Public Overrides ReadOnly Property xmin() As Double
        Get
            Return Math.Min(Math.Min(Pstart_dimLine.x, xStart), Math.Min(Pend_dimLine.x, xEnd))
        End Get
    End Property
    Public Overrides ReadOnly Property xmax() As Double
        Get
            Return Math.Max(Math.Max(Pstart_dimLine.x, xStart), Math.Max(Pend_dimLine.x, xEnd))
        End Get
    End Property
    Public Overrides ReadOnly Property ymin() As Double
        Get
            Return Math.Min(Math.Min(Pstart_dimLine.y, yStart), Math.Min(Pend_dimLine.y, yEnd))
        End Get
    End Property
    Public Overrides ReadOnly Property ymax() As Double
        Get
            Return Math.Max(Math.Max(Pstart_dimLine.y, yStart), Math.Max(Pend_dimLine.y, yEnd))
        End Get
    End Property

    ''' <summary>
    ''' The constructor puts the drawn line back on the measured points, so the drawn points are
    ''' cloned and set afterwards, along with the fields the constructor does not take.
    ''' </summary>
    Public Function Clone() As DimensionLine
        Dim v As New DimensionLine(xStart, yStart, xEnd, yEnd, DimensionText, LineColor, TextColor, SelectedLineColor, SelectedTextColor, PenWidthPixels, Font, capSize, Type, text_placement, text_rotation, ShowExtendLines, extendDistance, ExtendLineWidthPixels, textOffsetPixels)
        With v
            .Pstart_dimLine = Pstart_dimLine.Clone
            .Pend_dimLine = Pend_dimLine.Clone
            .ExtendLineWidthPixels = ExtendLineWidthPixels
            .Selected = Selected
            .showStartArrow = showStartArrow
            .showEndArrow = showEndArrow
            .Units = Units.Clone
            .TextRotationDegrees = TextRotationDegrees
        End With
        Return v
    End Function


    ''' <summary>
    ''' Converts every stored length, extendDistance included. DimensionText is converted only when
    ''' it parses as a number; a text label is left unchanged.
    ''' </summary>
    Sub ConvertData(ByVal oldUnits As CommonClasses.Units, ByVal newUnits As CommonClasses.Units)
        Pstart_dimLine.x = UnitsConverter.ConvertLength(Pstart_dimLine.x, oldUnits.Length, newUnits.Length)
        Pstart_dimLine.y = UnitsConverter.ConvertLength(Pstart_dimLine.y, oldUnits.Length, newUnits.Length)
        Pend_dimLine.x = UnitsConverter.ConvertLength(Pend_dimLine.x, oldUnits.Length, newUnits.Length)
        Pend_dimLine.y = UnitsConverter.ConvertLength(Pend_dimLine.y, oldUnits.Length, newUnits.Length)

        xStart = UnitsConverter.ConvertLength(xStart, oldUnits.Length, newUnits.Length) '        #Length xStart
        yStart = UnitsConverter.ConvertLength(yStart, oldUnits.Length, newUnits.Length) '        #Length yStart
        xEnd = UnitsConverter.ConvertLength(xEnd, oldUnits.Length, newUnits.Length) '        #Length xEnd
        yEnd = UnitsConverter.ConvertLength(yEnd, oldUnits.Length, newUnits.Length) '        #Length yEnd
        extendDistance = UnitsConverter.ConvertLength(extendDistance, oldUnits.Length, newUnits.Length) '        #Length extendDistance
        If Microsoft.VisualBasic.Information.IsNumeric(DimensionText) Then DimensionText = CStr(UnitsConverter.ConvertLength(CDbl(DimensionText), oldUnits.Length, newUnits.Length))
        Me.Units = newUnits
    End Sub

End Class
