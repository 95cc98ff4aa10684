''' <summary>
''' Reinforcing bars spaced evenly round a circle centred on PointCenter, whose radius is the
''' distance to PointOther moved inward or outward by OffsetToRebarCenter. Every property setter
''' rebuilds the bars, segments and polygons.
''' </summary>
<Serializable> _
Public Class ReinforcementCircle
    Inherits IFigure


#Region "Fields"

    Public Units As Parameters.Units
    ''' <summary>
    ''' Replaced by a new list on every rebuild, so a reference taken earlier from Circles goes
    ''' stale after any property change.
    ''' </summary>
    Private _Circles As List(Of Circle) = New List(Of Circle)

    Private _DrawReinforcementScaled As Boolean = False
    ''' <summary>
    ''' Here this holds the circle through the bar centres, not a straight line.
    ''' </summary>
    Private _ParallelSegment As SingleSegment
    Private _UnscaledReinforcementDiameter As Double = 0.01

    Private _PointCenter As Geometry.Point
    Private _PointOther As Geometry.Point

    Private _Rebar As New Parameters.ReinforcementRebar
    Private _RebarNr As Integer = 4 'number of rebars
    ''' <summary>
    ''' The concrete edge here is the circle through PointOther.
    ''' </summary>
    Private _OffsetToRebarCenter As Double = 0.0 'distance from Point1-Point2 (concrete edge) to rebar center line
    ''' <summary>
    ''' True moves the bar circle outward by the offset, and False moves it inward.
    ''' </summary>
    Private _InsertRebarLineOnTop As Boolean = False
    Private _KeepConstantDuringDesign As Boolean = False
    Private _GrowFactor As Double = 0.0

#End Region

#Region "Properties"

    Public ReadOnly Property Circles As List(Of Circle)
        Get
            Return _Circles
        End Get
    End Property

    Public Property DrawReinforcementScaled As Boolean
        Get
            Return _DrawReinforcementScaled
        End Get
        Set(value As Boolean)
            _DrawReinforcementScaled = value
            CreateSegmentsAndPolygons()
        End Set
    End Property

    Public ReadOnly Property ParallelSegment As SingleSegment
        Get
            Return _ParallelSegment
        End Get
    End Property

    Public Property UnscaledReinforcementDiameter As Double
        Get
            Return _UnscaledReinforcementDiameter
        End Get
        Set(value As Double)
            _UnscaledReinforcementDiameter = value
            CreateSegmentsAndPolygons()
        End Set
    End Property

    Public Property PointCenter As Geometry.Point
        Get
            Return _PointCenter
        End Get
        Set(value As Geometry.Point)
            _PointCenter = value
            CreateSegmentsAndPolygons()
        End Set
    End Property

    Public Property PointOther As Geometry.Point
        Get
            Return _PointOther
        End Get
        Set(value As Geometry.Point)
            _PointOther = value
            CreateSegmentsAndPolygons()
        End Set
    End Property

    Public Property Rebar As Parameters.ReinforcementRebar
        Get
            Return _Rebar
        End Get
        Set(value As Parameters.ReinforcementRebar)
            _Rebar = value
            CreateSegmentsAndPolygons()
        End Set
    End Property

    Public Property RebarNr As Integer
        Get
            Return _RebarNr
        End Get
        Set(value As Integer)
            _RebarNr = value
            CreateSegmentsAndPolygons()
        End Set
    End Property


    Public Property OffsetToRebarCenter As Double
        Get
            Return _OffsetToRebarCenter
        End Get
        Set(value As Double)
            _OffsetToRebarCenter = value
            CreateSegmentsAndPolygons()
        End Set
    End Property

    Public Property InsertRebarLineOnTop As Boolean
        Get
            Return _InsertRebarLineOnTop
        End Get
        Set(value As Boolean)
            _InsertRebarLineOnTop = value
            CreateSegmentsAndPolygons()
        End Set
    End Property

    Public Property KeepConstantDuringDesign As Boolean
        Get
            Return _KeepConstantDuringDesign
        End Get
        Set(value As Boolean)
            _KeepConstantDuringDesign = value
            CreateSegmentsAndPolygons()
        End Set
    End Property

    Public Property GrowFactor As Double
        Get
            Return _GrowFactor
        End Get
        Set(value As Double)
            _GrowFactor = value
            CreateSegmentsAndPolygons()
        End Set
    End Property

#End Region

#Region "Methods"

    Private Sub CreateCircles()
        'Run whenever anything changes. It calculates the circles and saves them in the circle array.
        'when you do Circle --> Property changed --> call Circle.CreateSegmentsAndPolygons --> no need for the line to know about this.
        _Circles = New List(Of Circle)

        Dim RebarLineSegment As Geometry.Segment
        Dim rebarline As Int32

        ' Built only for its Radius, the distance from PointCenter to PointOther. That radius must
        ' not be zero, because it divides the scale factor below.
        RebarLineSegment = New Geometry.Segment(PointOther, PointOther, 1, PointCenter)

        'find the rebar center line (defines the circumferencial rebars)
        rebarline = 1
        If InsertRebarLineOnTop = False Then rebarline = -1

        ' Scaling PointOther about PointCenter keeps the first bar on the ray through PointOther.
        ' Example: radius 0.25, offset 0.05 and the flag False give a factor of 0.8 and a bar
        ' circle of radius 0.2.
        Dim pp As Geometry.Point = Geometry.Tools.FindNewP2AfterScale(PointCenter, PointOther, (rebarline * OffsetToRebarCenter + RebarLineSegment.Radius) / RebarLineSegment.Radius) 'the center of the central rebar
        _ParallelSegment = New SingleSegment(New Geometry.Segment(pp, pp, 1, PointCenter))

        ' Converted to length units so the bar size matches the coordinates.
        Dim ReinforcementDiameter As Double = Parameters.UnitsConverter.ConvertLength(Rebar.Diameter, Units.RebarDiameter, Units.Length)
        Dim c1 As New Circle(pp,
                             ReinforcementDiameter,
                             Units)
        c1.MaterialIndexProperty = MaterialIndexProperty
        c1.Rebar = Rebar
        c1.IsReinforcement = True
        c1.DrawReinforcementScaled = DrawReinforcementScaled
        c1.UnscaledReinforcementDiameter = UnscaledReinforcementDiameter
        c1.KeepConstantDuringDesign = KeepConstantDuringDesign
        c1.GrowFactor = GrowFactor
        _Circles.Add(c1)

        'rotation increment
        Dim phi As Double = 0
        ' The angle step is in degrees: RebarNr 4 gives 90, which places bars at 0, 90, 180 and
        ' 270 from the first. The first bar is always added, so a RebarNr of 1 or less still
        ' yields one bar.
        Dim dphi As Double = 360 / RebarNr

        For i = 2 To RebarNr
            phi = phi + dphi
            ' Every bar is a clone of c1 turned by the running total, not a turn of the previous
            ' bar.
            Dim nextc1 As Circle = c1.Clone
            nextc1.Rotate(PointCenter, phi)
            _Circles.Add(nextc1)
        Next
    End Sub

    ''' <summary>
    ''' Uses the same scheme as ReinforcementLine: per bar, one segment starting and ending at its
    ''' rightmost point with the bar centre as arc centre, and one Rebar polygon built from it.
    ''' </summary>
    Public Overrides Sub CreateSegmentsAndPolygons()
        CreateCircles()
        Segments = New List(Of Geometry.Segment)
        EdgeSegments = New List(Of Geometry.Segment)
        Polygons = New List(Of Geometry.Polygon)

        For Each Circle As Circle In _Circles
            Dim p As Geometry.Point = New Geometry.Point(Circle.Center.x + Circle.Diameter / 2, Circle.Center.y)
            Dim s = New Geometry.Segment(p, p, 1, Circle.Center)
            Segments.Add(s)
            ' Both lists hold the same segment instance.
            EdgeSegments.Add(s)
            Dim Poly As New Geometry.Polygon
            Poly.IsReinforcement = True
            Poly.Type = Geometry.PolygonType.Rebar
            Poly.KeepConstantDuringDesign = Me.KeepConstantDuringDesign
            Poly.GrowFactor = Me.GrowFactor
            Dim listsegm As New List(Of Geometry.Segment)
            listsegm.Add(s)
            Poly.Segments = listsegm
            Poly.MaterialIndexProperty = Me._MaterialIndexProperty
            Polygons.Add(Poly)
        Next

    End Sub

    ''' <summary>
    ''' A point hits the figure if it lies in a bar or in the ring of width
    ''' UnscaledReinforcementDiameter centred on the bar circle.
    ''' </summary>
    Public Overrides Function PointInside(ByVal p As Geometry.Point) As Boolean
        For Each Circle As Circle In _Circles
            If Circle.PointInside(p) Then Return True
        Next
        ' p1 and p3 lie on the ray through the first bar at radius R + d/2 and R - d/2; R 0.2 and
        ' d 0.01 give 0.205 and 0.195.
        Dim p1 As Geometry.Point = Geometry.Tools.FindNewP2AfterScale(ParallelSegment.Seg.ArcCenter, ParallelSegment.Seg.P1, (ParallelSegment.Seg.Radius + UnscaledReinforcementDiameter / 2) / ParallelSegment.Seg.Radius)
        Dim p3 As Geometry.Point = Geometry.Tools.FindNewP2AfterScale(ParallelSegment.Seg.ArcCenter, ParallelSegment.Seg.P1, (ParallelSegment.Seg.Radius - UnscaledReinforcementDiameter / 2) / ParallelSegment.Seg.Radius)

        ' Each arc is given the same start and end point.
        Dim arc As DoubleArcPolygon = New DoubleArcPolygon(ParallelSegment.Seg.ArcCenter, p1, p1, p3, p3, DoubleArcPolygon.ArcDirection.CounterClockwise)

        If arc.PointInside(p) = True Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' class constructor
    ''' </summary>
    ''' <param name="__PointCenter"></param>
    ''' <param name="__PointOther"></param>
    ''' <param name="__Rebar">rebar diameter</param>
    ''' <param name="_Units">unit system used to convert from SI units</param>
    ''' <remarks>your class is derived from IFigure class 
    ''' and includes specific ReinforcementCircle data (see below). This class inherits more data including:
    ''' - Segments: a List(Of Geometry.Segment) that defines the figure (you can imagine it as a CIRCLE Entity), 
    ''' - Polygons: a List(Of Geometry.Polygon) that can be matched with an AREA entity, 
    ''' - MaterialIndexProperty: the material index (Integer)
    ''' !!!constructor base init is called as first statement when your constructor is executed!!!. 
    ''' You enter a constructor and some code initializes all data from your base class before you code is executed.</remarks>
    Public Sub New(ByVal __PointCenter As Geometry.Point, ByVal __PointOther As Geometry.Point, ByVal __Rebar As Parameters.ReinforcementRebar, ByVal _Units As Parameters.Units)
        'starting here, Polygons and Segments variables already exist, they are part of your base class
        'Me element (see top of file, this represents the figure that you are currently writing the code)
        'Me.Polygons exists and is a List(Of Geometry.Polygon).
        'YOU CAN THINK OF THIS SUBROUTINE AS THE IMPLEMENTATION OF A GETNEWFIGURE FUNCTION that, given the input information, returns a Reinforcementcircle
        _PointCenter = __PointCenter
        _PointOther = __PointOther
        _Rebar = __Rebar  'assign the rebar diameter
        Units = _Units.Clone() 'keep a copy of units
        ' The fields above are set directly because each setter rebuilds and would run while
        ' PointOther and Units are still unset.
        CreateSegmentsAndPolygons() 'call the Create routine, implemented in this file, 
        'it actually performs the job of initializing the Polygons and Segments variables
    End Sub

    ''' <summary>
    ''' move the figure (geometry, load and fixity information)
    ''' </summary>
    ''' <param name="dx">translation length along x-axis</param>
    ''' <param name="dy">translation length along y-axis</param>
    Public Overrides Sub Translate(ByVal dx As Double, ByVal dy As Double)
        ' The offsets are negated because TranslateOrigin moves the origin, so the point moves by
        ' (dx, dy).
        PointCenter = PointCenter.TranslateOrigin(-dx, -dy)
        PointOther = PointOther.TranslateOrigin(-dx, -dy)
        CreateSegmentsAndPolygons()
    End Sub

    ''' <summary>
    ''' rotate the figure (see Translate)
    ''' </summary>
    ''' <param name="aboutPoint">rotate about this</param>
    ''' <param name="angleDegrees">angle in degrees</param>
    ''' <remarks></remarks>
    Public Overrides Sub Rotate(ByVal aboutPoint As Geometry.Point, ByVal angleDegrees As Double)
        Dim alpha As Double = angleDegrees / 180 * Math.PI
        ' The angle is converted to radians. The axes turn by -alpha about aboutPoint, so both
        ' points turn by +alpha.
        Me.PointCenter = Me.PointCenter.TranslateOrigin(aboutPoint.x, aboutPoint.y).RotateSystem(-alpha).TranslateOrigin(-aboutPoint.x, -aboutPoint.y).Clone
        Me.PointOther = Me.PointOther.TranslateOrigin(aboutPoint.x, aboutPoint.y).RotateSystem(-alpha).TranslateOrigin(-aboutPoint.x, -aboutPoint.y).Clone
        CreateSegmentsAndPolygons()
    End Sub

    ''' <summary>
    ''' mirror the figure (see Translate)
    ''' </summary>
    ''' <param name="aboutAxis">trace the axis about which we are mirroring</param>
    Public Overrides Sub Mirror(ByVal aboutAxis As SingleSegment)
        Me.PointCenter = Geometry.Tools.MirrorPointAboutAxis(Me.PointCenter, aboutAxis.Seg)
        Me.PointOther = Geometry.Tools.MirrorPointAboutAxis(Me.PointOther, aboutAxis.Seg)
        CreateSegmentsAndPolygons()
    End Sub

    ''' <summary>
    ''' draw the figure    
    ''' (see also methods Translate, Rotate and Mirror)
    ''' </summary>
    ''' <param name="g">the Graphics object on which geometry is rendered</param>
    ''' <param name="Pen">the pen that is used to draw the figure (defines which and how Lines and Arcs are traced)</param>
    ''' <param name="Brush">the brush that is used to fill the Polygons objects that make up this figure</param>
    Public Overrides Sub Draw(ByVal g As System.Drawing.Graphics,
                              ByVal Pen As System.Drawing.Pen,
                              ByVal Brush As System.Drawing.Brush)
        'draw reinforcement 
        For Each Circle As Circle In _Circles
            ' Only the bars are drawn.
            Circle.Draw(g, Pen, Brush)
        Next
    End Sub

    ''' <summary>
    ''' make a copy of reinforcement circle
    ''' </summary>
    ''' <returns></returns>
    Public Overrides Function Clone() As Object
        ' Each assignment below goes through a setter and rebuilds the copy, and Rebar is replaced
        ' by Rebar.Clone.
        Dim circle As New ReinforcementCircle(PointCenter.Clone, PointOther.Clone, Rebar, Units.Clone)
        'run circle creation
        circle.MaterialIndexProperty = MaterialIndexProperty
        circle.OffsetToRebarCenter = OffsetToRebarCenter
        circle.Rebar = Rebar.Clone
        circle.RebarNr = RebarNr
        circle.InsertRebarLineOnTop = InsertRebarLineOnTop
        circle.DrawReinforcementScaled = DrawReinforcementScaled
        circle.UnscaledReinforcementDiameter = UnscaledReinforcementDiameter
        circle.CreateSegmentsAndPolygons()
        circle.KeepConstantDuringDesign = KeepConstantDuringDesign
        circle.GrowFactor = GrowFactor
        Return circle
    End Function

#End Region

End Class
