' Holds a drawable text label: a leader line with an arrowhead ending at ArrowPoint, and boxed
' text at LabelCenterPoint. Draw paints the label in pixel space and, as a side effect, stores its
' world-unit bounds. HitTest and DiagonalSegment read those stored bounds, so they are meaningful
' only after at least one Draw. Clone and ConvertData work directly on the two anchor points,
' which must both be set.
Imports CommonClasses
Imports System.Drawing
Imports Geometry
Imports GeneralTools
''' <summary>
''' Label class to facilitate connection to drawing toolbox items, selection and other activities.
''' </summary>
''' <remarks></remarks>
<Serializable()> _
Public Class Label
    Inherits DrawingEntity
    Implements IDeepEquals(Of Label)

    Public Units As New CommonClasses.Units
    Public LineColor As Color
    Public SelectedLineColor As Color
    Public TextColor As Color
    Public SelectedTextColor As Color
    Public LabelText As String
    Public ArrowPoint As Geometry.Point
    Public LabelCenterPoint As Geometry.Point
    Public Font As Font
    Public capSize As Integer = 6
    Public textOffsetToBox As Integer = 0

    ''' <summary>
    ''' The parameter order is line colour, then text colour, then the two selected colours. Clone
    ''' passes its arguments in this same order.
    ''' </summary>
    Public Sub New(ByVal _LabelText As String, ByVal _LineColor As Color, ByVal _TextColor As Color, _
                             ByVal _SelectedLineColor As Color, ByVal _SelectedTextColor As Color, _
                             ByVal _Font As Font)
        LabelText = _LabelText
        LineColor = _LineColor
        SelectedLineColor = _SelectedLineColor
        TextColor = _TextColor
        SelectedTextColor = _SelectedTextColor
        Font = _Font
    End Sub

    ''' <summary>
    ''' Two labels are equal when both anchor points match, whatever their text or colours are.
    ''' DeepEquals also compares LabelText.
    ''' </summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        If obj.GetType = GetType(Label) Then
            Dim ml As Label = DirectCast(obj, Label)
            Return Me.ArrowPoint.Equals(ml.ArrowPoint) And Me.LabelCenterPoint.Equals(ml.LabelCenterPoint)
        Else : Return False
        End If
    End Function

    Public Function DeepEquals(ByVal v As Global.StructuralModel.Label) As Boolean Implements Global.GeneralTools.IDeepEquals(Of Global.StructuralModel.Label).DeepEquals
        Dim y = v
        If Not y.ArrowPoint.Equals(Me.ArrowPoint) Then Return False
        If Not y.LabelCenterPoint.Equals(Me.LabelCenterPoint) Then Return False
        If y.LabelText <> Me.LabelText Then Return False
        Return True
    End Function

    ''' <summary>
    ''' The test uses the box cached by the last Draw, and delta is ignored. When the point lies
    ''' outside that box, the function ends without a Return, so VB returns False.
    ''' </summary>
    Public Overrides Function HitTest(ByVal p As System.Drawing.PointF, ByVal delta As Double) As Boolean
        If p.X >= Me.xmin And p.X <= Me.xmax And p.Y >= Me.ymin And p.Y <= Me.ymax Then
            Return True
        End If
    End Function

    ''' <summary>
    ''' Draws, in pixels, the leader line to ArrowPoint with an arrowhead of capSize pixels, then
    ''' LabelText centred on LabelCenterPoint in a box textOffsetToBox pixels wider than the text.
    ''' The box and the arrow point, in world units, become the label's bounds.
    ''' </summary>
    Public Overrides Sub Draw(ByVal g As System.Drawing.Graphics)
        Dim c As PointF = Element.DevicePoint(g, LabelCenterPoint.x, LabelCenterPoint.y)
        Dim a As PointF = Element.DevicePoint(g, ArrowPoint.x, ArrowPoint.y)
        ' The inverted copy of the current world-to-device transform is taken before the transform
        ' is reset. It later maps the pixel box back into world units.
        Dim toWorld As Drawing2D.Matrix = g.Transform.Clone()
        toWorld.Invert()
        Dim penColor As Color = If(Selected, SelectedLineColor, LineColor)
        Dim state As Drawing2D.GraphicsState = g.Save()
        ' With the transform reset, line widths, capSize and text size stay in pixels at any zoom
        ' level. The earlier g.Save lets g.Restore bring back the caller's transform.
        g.ResetTransform()
        Dim pen As New Pen(penColor, 1)
        g.DrawLine(pen, c, a)
        ' The angle points from the arrow tip back toward the centre. Each barb is offset from
        ' that direction by 0.4 rad. For example, if c is directly right of a, r is 0 and the
        ' barbs end near (a.X+5.53, a.Y±2.34) with capSize 6.
        Dim r As Double = Math.Atan2(c.Y - a.Y, c.X - a.X)
        For Each side As Double In {-0.4, 0.4}
            g.DrawLine(pen, a, New PointF(CSng(a.X + capSize * Math.Cos(r + side)), CSng(a.Y + capSize * Math.Sin(r + side))))
        Next
        Dim size As SizeF = g.MeasureString(LabelText, Font)
        Dim box As New RectangleF(c.X - size.Width / 2 - textOffsetToBox, c.Y - size.Height / 2 - textOffsetToBox,
                                  size.Width + 2 * textOffsetToBox, size.Height + 2 * textOffsetToBox)
        g.FillRectangle(Brushes.White, box)
        g.DrawRectangle(pen, box.X, box.Y, box.Width, box.Height)
        g.DrawString(LabelText, Font, New SolidBrush(If(Selected, SelectedTextColor, TextColor)), box.X + textOffsetToBox, box.Y + textOffsetToBox)
        g.Restore(state)

        ' Min and max are taken after the transform because the mapping may flip an axis, for
        ' example when world Y points up. Including ArrowPoint makes the bounds cover the whole
        ' leader line.
        Dim corners() As PointF = {box.Location, New PointF(box.Right, box.Bottom)}
        toWorld.TransformPoints(corners)
        _xmin = Math.Min(Math.Min(corners(0).X, corners(1).X), ArrowPoint.x)
        _xmax = Math.Max(Math.Max(corners(0).X, corners(1).X), ArrowPoint.x)
        _ymin = Math.Min(Math.Min(corners(0).Y, corners(1).Y), ArrowPoint.y)
        _ymax = Math.Max(Math.Max(corners(0).Y, corners(1).Y), ArrowPoint.y)
    End Sub

    ''' <summary>
    ''' The segment runs from the lower-left corner to the upper-right corner of the cached bounds.
    ''' It is all zeros before the first Draw.
    ''' </summary>
    Public Function DiagonalSegment() As Segment
        Dim segment As New Segment(New Geometry.Point(Me.xmin, Me.ymin), New Geometry.Point(Me.xmax, Me.ymax))
        Return segment
    End Function

    'xmin
    Private _xmin As Double
    Public Overrides ReadOnly Property xmin As Double
        Get
            Return _xmin
        End Get
    End Property

    'xmax
    Private _xmax As Double
    Public Overrides ReadOnly Property xmax As Double
        Get
            Return _xmax
        End Get
    End Property

    'ymin
    Private _ymin As Double
    Public Overrides ReadOnly Property ymin As Double
        Get
            Return _ymin
        End Get
    End Property

    'ymax
    Private _ymax As Double
    Public Overrides ReadOnly Property ymax As Double
        Get
            Return _ymax
        End Get
    End Property

    ''' <summary>
    ''' Creates an exact copy
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Clone() As Label
        ' The text, the colours and the Font reference are passed on, and both points are cloned.
        ' capSize, textOffsetToBox and Units keep their field defaults, and the bounds stay zero
        ' until the copy is drawn.
        Dim label As New Label(Me.LabelText, Me.LineColor, Me.TextColor, Me.SelectedLineColor, _
                               Me.SelectedTextColor, Me.Font)
        label.ArrowPoint = Me.ArrowPoint.Clone
        label.LabelCenterPoint = Me.LabelCenterPoint.Clone
        Return label
    End Function

    ''' <summary>
    ''' Both points are rescaled in place by length units only. The Units field is not changed here.
    ''' </summary>
    Public Sub ConvertData(ByVal oldUnits As CommonClasses.Units, ByVal newUnits As CommonClasses.Units)
        ArrowPoint.x = UnitsConverter.ConvertLength(ArrowPoint.x, oldUnits.Length, newUnits.Length)
        ArrowPoint.y = UnitsConverter.ConvertLength(ArrowPoint.y, oldUnits.Length, newUnits.Length)
        LabelCenterPoint.x = UnitsConverter.ConvertLength(LabelCenterPoint.x, oldUnits.Length, newUnits.Length)
        LabelCenterPoint.y = UnitsConverter.ConvertLength(LabelCenterPoint.y, oldUnits.Length, newUnits.Length)
    End Sub

End Class
