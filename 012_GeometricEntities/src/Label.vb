' Holds a text label with colors for the normal and selected states, a font, an arrow point, a
' center point, and a box given by xmin, xmax, ymin and ymax. HitTest and DiagonalSegment read
' only that box. Equals compares the two points, and DeepEquals also compares the text.
Imports Geometry
Imports GeneralTools
Imports System.Drawing

<Serializable()> _
Public Class Label
    Implements ICloneable
    Implements IDeepEquals(Of Label)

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

    Public Selected As Boolean = False

    ''' <summary>
    ''' Box bounds read by HitTest and DiagonalSegment.
    ''' </summary>
    Private xmin As Double
    Private xmax As Double
    Private ymin As Double
    Private ymax As Double

    Public Sub New(ByVal _LabelText As String, ByVal _LineColor As Color, ByVal _TextColor As Color, ByVal _SelectedLineColor As Color, ByVal _SelectedTextColor As Color, ByVal _Font As Font)
        LabelText = _LabelText
        LineColor = _LineColor
        SelectedLineColor = _SelectedLineColor
        TextColor = _TextColor
        SelectedTextColor = _SelectedTextColor
        Font = _Font
    End Sub

    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        ' Requires the exact type Label; text, colors and font are not compared, and Object.Equals
        ' treats two missing points as equal.
        If obj IsNot Nothing AndAlso obj.GetType Is GetType(Label) Then
            Dim L As Label = obj
            Return Object.Equals(Me.ArrowPoint, L.ArrowPoint) And Object.Equals(Me.LabelCenterPoint, L.LabelCenterPoint)
        Else : Return False
        End If
    End Function

    Public Function HitTest(ByVal p As Geometry.Point) As Boolean
        ' Bounds are inclusive; when the test fails the function falls through and returns the
        ' default False.
        If p.x >= xmin And p.x <= xmax And p.y >= ymin And p.y <= ymax Then
            Return True
        End If
    End Function

    Public Function DiagonalSegment() As Segment
        Return New Segment(New Geometry.Point(xmin, ymin), New Geometry.Point(xmax, ymax), SegmentType.Undefined, Nothing)
    End Function

    Public Function Clone() As Object Implements System.ICloneable.Clone
        ' The font and colors are passed along as they are, and each point is cloned only when
        ' present.
        Dim lab As New Label(LabelText, LineColor, TextColor, SelectedLineColor, SelectedTextColor, Font)
        If Me.ArrowPoint IsNot Nothing Then lab.ArrowPoint = Me.ArrowPoint.Clone
        If Me.LabelCenterPoint IsNot Nothing Then lab.LabelCenterPoint = Me.LabelCenterPoint.Clone
        Return lab
    End Function

    ''' <summary>
    ''' v must not be Nothing. Each point pair counts as equal when both points are missing, unequal
    ''' when only one is, and is otherwise compared with Point.Equals; the label text must match as
    ''' well.
    ''' </summary>
    Function DeepEquals(ByVal v As Label) As Boolean Implements GeneralTools.IDeepEquals(Of Label).DeepEquals
        Dim pa As Boolean
        Dim pb As Boolean
        Dim cLab As Label = v
        If cLab.ArrowPoint Is Nothing And ArrowPoint Is Nothing Then
            pa = True
        ElseIf cLab.ArrowPoint Is Nothing Or ArrowPoint Is Nothing Then
            pa = False
        Else : pa = cLab.ArrowPoint.Equals(ArrowPoint)
        End If
        If cLab.LabelCenterPoint Is Nothing And LabelCenterPoint Is Nothing Then
            pb = True
        ElseIf cLab.LabelCenterPoint Is Nothing Or LabelCenterPoint Is Nothing Then
            pb = False
        Else : pb = cLab.LabelCenterPoint.Equals(LabelCenterPoint)
        End If
        If Not pa OrElse Not pb OrElse Not cLab.LabelText = LabelText Then Return False
        Return True
    End Function
End Class
