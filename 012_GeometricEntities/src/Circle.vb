Imports Geometry

''' <summary>
''' A round figure of the given diameter, most often one reinforcing bar of a layout. Its one
''' polygon is a full-circle arc of type Normal. Center may be moved in place (the layouts set
''' Center.x and Center.y on clones); PointInside and Draw read Center and Diameter directly.
''' </summary>
<Serializable()> Public Class Circle
    Inherits IFigure

    Public Units As Parameters.Units
    Public Rebar As New Parameters.ReinforcementRebar

    Private _Center As Geometry.Point
    Private _Diameter As Double
    Private _IsReinforcement As Boolean = False
    Private _KeepConstantDuringDesign As Boolean = False
    Private _GrowFactor As Double = 0.0

    ''' <summary>
    ''' A bar drawn to scale shows its Diameter; otherwise it is drawn at
    ''' UnscaledReinforcementDiameter, the size the layouts also pick bars by.
    ''' </summary>
    Public DrawReinforcementScaled As Boolean = False
    Public UnscaledReinforcementDiameter As Double = 0.01

    Public Sub New(ByVal __Center As Geometry.Point, ByVal __Diameter As Double, ByVal _Units As Parameters.Units)
        _Center = __Center
        _Diameter = __Diameter
        Units = _Units
        CreateSegmentsAndPolygons()
    End Sub

#Region "Properties"

    Public Property Center As Geometry.Point
        Get
            Return _Center
        End Get
        Set(ByVal value As Geometry.Point)
            _Center = value
            CreateSegmentsAndPolygons()
        End Set
    End Property

    Public Property Diameter As Double
        Get
            Return _Diameter
        End Get
        Set(ByVal value As Double)
            _Diameter = value
            CreateSegmentsAndPolygons()
        End Set
    End Property

    Public Property IsReinforcement As Boolean
        Get
            Return _IsReinforcement
        End Get
        Set(ByVal value As Boolean)
            _IsReinforcement = value
            CreateSegmentsAndPolygons()
        End Set
    End Property

    Public Property KeepConstantDuringDesign As Boolean
        Get
            Return _KeepConstantDuringDesign
        End Get
        Set(ByVal value As Boolean)
            _KeepConstantDuringDesign = value
            CreateSegmentsAndPolygons()
        End Set
    End Property

    Public Property GrowFactor As Double
        Get
            Return _GrowFactor
        End Get
        Set(ByVal value As Double)
            _GrowFactor = value
            CreateSegmentsAndPolygons()
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' One arc that starts and ends at the rightmost point, centred on Center, as the layouts
    ''' build their bars.
    ''' </summary>
    Public Overrides Sub CreateSegmentsAndPolygons()
        Dim p As New Geometry.Point(Center.x + Diameter / 2, Center.y)
        Dim s As New Geometry.Segment(p, p, SegmentType.CircleArc, Center)
        Segments = New List(Of Geometry.Segment) From {s}
        EdgeSegments = New List(Of Geometry.Segment) From {s}
        Dim Poly As New Geometry.Polygon(New List(Of Geometry.Segment) From {s}, _MaterialIndexProperty, PolygonType.Normal)
        Poly.IsReinforcement = IsReinforcement
        Poly.KeepConstantDuringDesign = KeepConstantDuringDesign
        Poly.GrowFactor = GrowFactor
        Polygons = New List(Of Geometry.Polygon) From {Poly}
    End Sub

    Public Overrides Function PointInside(ByVal p As Geometry.Point) As Boolean
        Return Geometry.Tools.DistanceBetweenPoints(Center, p) <= Diameter / 2
    End Function

    Public Overrides Sub Draw(ByVal g As System.Drawing.Graphics, ByVal Pen As System.Drawing.Pen, ByVal Brush As System.Drawing.Brush)
        Dim d As Double = If(IsReinforcement AndAlso Not DrawReinforcementScaled, UnscaledReinforcementDiameter, Diameter)
        g.FillEllipse(Brush, CSng(Center.x - d / 2), CSng(Center.y - d / 2), CSng(d), CSng(d))
        Dim p As New Geometry.Point(Center.x + d / 2, Center.y)
        Call New SingleSegment(New Geometry.Segment(p, p, SegmentType.CircleArc, Center)).Draw(g, Pen)
    End Sub

    Public Overrides Sub Translate(ByVal dx As Double, ByVal dy As Double)
        Center = Center.TranslateOrigin(-dx, -dy)
    End Sub

    Public Overrides Sub Rotate(ByVal aboutPoint As Geometry.Point, ByVal angleDegrees As Double)
        Dim alpha As Double = angleDegrees / 180 * Math.PI
        Center = Center.TranslateOrigin(aboutPoint.x, aboutPoint.y).RotateSystem(-alpha).TranslateOrigin(-aboutPoint.x, -aboutPoint.y)
    End Sub

    Public Overrides Sub Mirror(ByVal aboutAxis As SingleSegment)
        Center = Geometry.Tools.MirrorPointAboutAxis(Center, aboutAxis.Seg)
    End Sub

    ''' <summary>
    ''' The copy has its own Center, so moving it leaves this circle where it is.
    ''' </summary>
    Public Overrides Function Clone() As Object
        Dim c As New Circle(Center.Clone, Diameter, Units)
        c.MaterialIndexProperty = MaterialIndexProperty
        c.Rebar = Rebar
        c.IsReinforcement = IsReinforcement
        c.DrawReinforcementScaled = DrawReinforcementScaled
        c.UnscaledReinforcementDiameter = UnscaledReinforcementDiameter
        c.KeepConstantDuringDesign = KeepConstantDuringDesign
        c.GrowFactor = GrowFactor
        c.Name = Name
        Return c
    End Function

#End Region

End Class
