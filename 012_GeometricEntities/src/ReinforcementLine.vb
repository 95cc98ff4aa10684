''' <summary>
''' A straight row of reinforcing bars laid parallel to the concrete edge Point1-Point2. Every
''' property setter calls CreateSegmentsAndPolygons, so the bars, segments and polygons always
''' follow the current field values.
''' </summary>
<Serializable> _
Public Class ReinforcementLine
    Inherits IFigure

#Region "Fields"

    Public Units As Parameters.Units
    ''' <summary>
    ''' Replaced by a new list on every rebuild, so a reference taken earlier from Circles stops
    ''' following the figure after any property change.
    ''' </summary>
    Private _Circles As List(Of Circle) = New List(Of Circle)

    Private _DrawReinforcementScaled As Boolean = False
    Private _ParallelSegment As SingleSegment
    ''' <summary>
    ''' Used as the width of the pick band in PointInside and handed on to each bar.
    ''' </summary>
    Private _UnscaledReinforcementDiameter As Double = 0.01

    Private _Point1 As Geometry.Point
    Private _Point2 As Geometry.Point

    Private _s1Distance As Double = 0.0 'distance from Point1 at which first rebar begins. either given or calculated automatically
    Private _s2Distance As Double = 0.0 'distance between last rebar and Point2. either given or calculated automatically

    Private _Rebar As New Parameters.ReinforcementRebar
    Private _RebarNr As Integer = 4 'number of rebars
    Private _RebarDistance As Double = 0.1 'distance between rebars
    Private _OffsetToRebarCenter As Double = 0.0 'distance from Point1-Point2 (concrete edge) to rebar center line
    ''' <summary>
    ''' True places RebarNr bars between s1Distance and s2Distance; False places a bar every
    ''' RebarDistance instead.
    ''' </summary>
    Private _RebarNrIsGiven As Boolean = True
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

    ''' <summary>
    ''' Setting several properties rebuilds once per assignment. The last rebuild reads all fields,
    ''' so the order of the assignments does not change the result.
    ''' </summary>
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

    Public Property Point1 As Geometry.Point
        Get
            Return _Point1
        End Get
        Set(value As Geometry.Point)
            _Point1 = value
            CreateSegmentsAndPolygons()
        End Set
    End Property

    Public Property Point2 As Geometry.Point
        Get
            Return _Point2
        End Get
        Set(value As Geometry.Point)
            _Point2 = value
            CreateSegmentsAndPolygons()
        End Set
    End Property

    Public Property s1Distance As Double
        Get
            Return _s1Distance
        End Get
        Set(value As Double)
            _s1Distance = value
            CreateSegmentsAndPolygons()
        End Set
    End Property

    Public Property s2Distance As Double
        Get
            Return _s2Distance
        End Get
        Set(value As Double)
            _s2Distance = value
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

    Public Property RebarDistance As Double
        Get
            Return _RebarDistance
        End Get
        Set(value As Double)
            _RebarDistance = value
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

    Public Property RebarNrIsGiven As Boolean
        Get
            Return _RebarNrIsGiven
        End Get
        Set(value As Boolean)
            _RebarNrIsGiven = value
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
        Dim x As Double
        Dim dx As Double
        Dim sLength As Double
        Dim RebarLineSegment As Geometry.Segment
        Dim rebarline As Int32

        ' Positions below are divided by this length, so Point1 and Point2 must be distinct
        ' points.
        sLength = Geometry.Tools.DistanceBetweenPoints(Point1, Point2)

        RebarLineSegment = New Geometry.Segment(Point1, Point2)

        'find the rebar center line
        rebarline = 1
        ' The offset is used with a plus sign when InsertRebarLineOnTop is True and negated
        ' otherwise, so the flag picks the side of Point1-Point2 the bars lie on.
        If InsertRebarLineOnTop = False Then rebarline = -1
        _ParallelSegment = New SingleSegment(Geometry.Tools.FindParallelSegmentAtDistance(RebarLineSegment, rebarline * OffsetToRebarCenter))

        Dim c As Geometry.Point
        ' The bar diameter is held in rebar-diameter units; converting it to length units puts it
        ' on the same scale as the coordinates.
        Dim rebardiam As Double = Parameters.UnitsConverter.ConvertLength(Rebar.Diameter, Units.RebarDiameter, Units.Length)
        If RebarNrIsGiven = True Then
            ' The first bar sits at s1Distance and the last at sLength - s2Distance. Example:
            ' sLength 1.0, s1 and s2 0.05 and RebarNr 4 give dx 0.3, with bars at 0.05, 0.35, 0.65
            ' and 0.95. A RebarNr of 0 or less gives no bars.
            If RebarNr > 1 Then dx = (sLength - s1Distance - s2Distance) / (RebarNr - 1)
            x = s1Distance
            For i = 1 To RebarNr
                ' t is the fraction of the edge length, mapped onto the offset line by linear
                ' interpolation; 0.35 on a 1.0 edge gives t 0.35.
                Dim t As Double = (x + (i - 1) * dx) / sLength
                c = New Geometry.Point(
                    (1 - t) * _ParallelSegment.Seg.P1.x + t * _ParallelSegment.Seg.P2.x,
                    (1 - t) * _ParallelSegment.Seg.P1.y + t * _ParallelSegment.Seg.P2.y)
                ' Each bar copies the figure's settings at build time. Later changes reach the
                ' bars only through the rebuild that a setter triggers.
                Dim Circle As New Circle(c, rebardiam, Units)
                Circle.MaterialIndexProperty = MaterialIndexProperty
                Circle.Rebar = Me.Rebar
                Circle.IsReinforcement = True
                Circle.DrawReinforcementScaled = Me.DrawReinforcementScaled
                Circle.UnscaledReinforcementDiameter = Me.UnscaledReinforcementDiameter
                Circle.KeepConstantDuringDesign = Me.KeepConstantDuringDesign
                Circle.GrowFactor = Me.GrowFactor
                _Circles.Add(Circle)
            Next
        ElseIf RebarDistance > 0.0 Then
            ' ZeroDist widens the upper bound so that a bar landing exactly on sLength -
            ' s2Distance is kept despite rounding. A remainder shorter than one step is left at
            ' the end: sLength 1.0, s1 and s2 0.05 and spacing 0.25 give bars at 0.05, 0.3, 0.55
            ' and 0.8.
            For d As Double = s1Distance To sLength - s2Distance + Geometry.GeometricParameters.ZeroDist Step RebarDistance
                Dim t = d / sLength
                c = New Geometry.Point(
                    (1 - t) * _ParallelSegment.Seg.P1.x + t * _ParallelSegment.Seg.P2.x,
                (1 - t) * _ParallelSegment.Seg.P1.y + t * _ParallelSegment.Seg.P2.y)
                Dim Circle As New Circle(c, rebardiam, Units)
                Circle.MaterialIndexProperty = MaterialIndexProperty
                Circle.Rebar = Me.Rebar
                Circle.IsReinforcement = True
                Circle.DrawReinforcementScaled = Me.DrawReinforcementScaled
                Circle.UnscaledReinforcementDiameter = Me.UnscaledReinforcementDiameter
                Circle.KeepConstantDuringDesign = Me.KeepConstantDuringDesign
                Circle.GrowFactor = Me.GrowFactor
                _Circles.Add(Circle)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Each bar becomes one segment, whose start and end coincide at the bar's rightmost point and
    ''' whose arc centre is the bar centre, plus one Rebar polygon built from that segment.
    ''' </summary>
    Public Overrides Sub CreateSegmentsAndPolygons()
        CreateCircles() 'create the corresponding circles 
        Segments = New List(Of Geometry.Segment)
        EdgeSegments = New List(Of Geometry.Segment)
        Polygons = New List(Of Geometry.Polygon)

        For Each Circle As Circle In _Circles
            Dim p As Geometry.Point = New Geometry.Point(Circle.Center.x + Circle.Diameter / 2, Circle.Center.y)
            Dim s = New Geometry.Segment(p, p, 1, Circle.Center)
            Segments.Add(s)
            ' Segments and EdgeSegments hold the same segment instance.
            EdgeSegments.Add(s)
            Dim Poly As New Geometry.Polygon
            Poly.IsReinforcement = True
            Poly.KeepConstantDuringDesign = Me.KeepConstantDuringDesign
            Poly.GrowFactor = Me.GrowFactor
            Poly.Type = Geometry.PolygonType.Rebar
            Dim listsegm As New List(Of Geometry.Segment)
            listsegm.Add(s)
            Poly.Segments = listsegm
            Poly.MaterialIndexProperty = Me._MaterialIndexProperty
            Polygons.Add(Poly)
        Next

    End Sub

    ''' <summary>
    ''' A point hits the figure if it lies in any bar or in the band of width
    ''' UnscaledReinforcementDiameter centred on the bar line, so the row can also be picked between
    ''' bars.
    ''' </summary>
    Public Overrides Function PointInside(ByVal p As Geometry.Point) As Boolean
        For Each Circle As Circle In _Circles
            If Circle.PointInside(p) Then Return True
        Next

        Dim seg1 As Geometry.Segment = Geometry.Tools.FindParallelSegmentAtDistance(ParallelSegment.Seg, (UnscaledReinforcementDiameter / 2))
        Dim seg2 As Geometry.Segment = Geometry.Tools.FindParallelSegmentAtDistance(ParallelSegment.Seg, -(UnscaledReinforcementDiameter / 2))

        ' The corners are listed in order around the band, ending at seg2.P1 rather than seg2.P2,
        ' so the outline does not cross itself.
        Dim l As List(Of Geometry.Point) = New List(Of Geometry.Point)
        l.Add(seg1.P1)
        l.Add(seg1.P2)
        l.Add(seg2.P2)
        l.Add(seg2.P1)

        If Geometry.Tools.PointInsideStraightPolygon(l, p) = True Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' class constructor
    ''' </summary>
    ''' <param name="__Point1">rebar line starting point</param>
    ''' <param name="__Point2">rebar line end point</param>
    ''' <param name="__Rebar">rebar diameter</param>
    ''' <param name="_Units">unit system used to convert from SI units</param>
    ''' <remarks>your class is derived from IFigure class 
    ''' and includes specific ReinforcementLine data (see below). This class inherits more data including:
    ''' - Segments: a List(Of Geometry.Segment) that defines the figure (you can imagine it as a LINE Entity), 
    ''' - Polygons: a List(Of Geometry.Polygon) that can be matched with an AREA entity, 
    ''' - MaterialIndexProperty: the material index (Integer)
    ''' !!!constructor base init is called as first statement when your constructor is executed!!!. 
    ''' You enter a constructor and some code initializes all data from your base class before you code is executed.</remarks>
    Public Sub New(ByVal __Point1 As Geometry.Point, ByVal __Point2 As Geometry.Point, ByVal __Rebar As Parameters.ReinforcementRebar, ByVal _Units As Parameters.Units)
        'starting here, Polygons and Segments variables already exist, they are part of your base class
        'Me element (see top of file, this represents the figure that you are currently writing the code)
        'Me.Polygons exists and is a List(Of Geometry.Polygon).
        'YOU CAN THINK OF THIS SUBROUTINE AS THE IMPLEMENTATION OF A GETNEWFIGURE FUNCTION that, given the input information, returns a ReinforcementLine
        _Point1 = __Point1
        _Point2 = __Point2
        _Rebar = __Rebar  'assign the rebar diameter
        Units = _Units.Clone() 'keep a copy of units
        ' The fields above are assigned directly rather than through the properties, because each
        ' setter rebuilds and would run while Point2 and Units are still unset.
        CreateSegmentsAndPolygons() 'call the Create routine, implemented in this file, 
        'it actually performs the job of initializing the Polygons and Segments variables
    End Sub

    ''' <summary>
    ''' move the figure (geometry, load and fixity information)
    ''' </summary>
    ''' <param name="dx">translation length along x-axis</param>
    ''' <param name="dy">translation length along y-axis</param>
    Public Overrides Sub Translate(ByVal dx As Double, ByVal dy As Double)
        ' TranslateOrigin moves the coordinate origin, so passing the negated offsets moves the
        ' point by (dx, dy).
        Point1 = Point1.TranslateOrigin(-dx, -dy)
        Point2 = Point2.TranslateOrigin(-dx, -dy)
        CreateSegmentsAndPolygons()
    End Sub

    ''' <summary>
    ''' rotate the figure (see Translate)
    ''' </summary>
    ''' <param name="aboutPoint">rotate about this</param>
    ''' <param name="angleDegrees">angle in degrees</param>
    ''' <remarks></remarks>
    Public Overrides Sub Rotate(ByVal aboutPoint As Geometry.Point, ByVal angleDegrees As Double)
        ' Converts degrees to radians, so 90 gives pi/2. Each point is expressed relative to
        ' aboutPoint, the axes turn by -alpha so the point turns by +alpha, and the origin is
        ' moved back.
        Dim alpha As Double = angleDegrees / 180 * Math.PI
        Me.Point1 = Me.Point1.TranslateOrigin(aboutPoint.x, aboutPoint.y).RotateSystem(-alpha).TranslateOrigin(-aboutPoint.x, -aboutPoint.y).Clone
        Me.Point2 = Me.Point2.TranslateOrigin(aboutPoint.x, aboutPoint.y).RotateSystem(-alpha).TranslateOrigin(-aboutPoint.x, -aboutPoint.y).Clone
        CreateSegmentsAndPolygons()
    End Sub

    ''' <summary>
    ''' mirror the figure (see Translate)
    ''' </summary>
    ''' <param name="aboutAxis">trace the axis about which we are mirroring</param>
    Public Overrides Sub Mirror(ByVal aboutAxis As SingleSegment)
        Me.Point1 = Geometry.Tools.MirrorPointAboutAxis(Me.Point1, aboutAxis.Seg)
        Me.Point2 = Geometry.Tools.MirrorPointAboutAxis(Me.Point2, aboutAxis.Seg)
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
            ' Only the bars are drawn; the bar line itself gets no outline.
            Circle.Draw(g, Pen, Brush)
        Next
    End Sub

    ''' <summary>
    ''' make a copy of reinforcement line
    ''' </summary>
    ''' <returns></returns>
    Public Overrides Function Clone() As Object
        ' Each assignment below goes through a setter and rebuilds the copy, so the copy ends up
        ' built from all the copied values.
        Dim l As New ReinforcementLine(Point1.Clone, Point2.Clone, Rebar, Units.Clone)
        'run circle creation
        l.MaterialIndexProperty = MaterialIndexProperty
        l.OffsetToRebarCenter = OffsetToRebarCenter
        ' Replaces the Rebar handed to the constructor with Rebar.Clone.
        l.Rebar = Rebar.Clone
        l.RebarDistance = RebarDistance
        l.RebarNr = RebarNr
        l.RebarNrIsGiven = RebarNrIsGiven
        l.s1Distance = s1Distance
        l.s2Distance = s2Distance
        l.InsertRebarLineOnTop = InsertRebarLineOnTop
        l.DrawReinforcementScaled = DrawReinforcementScaled
        l.UnscaledReinforcementDiameter = UnscaledReinforcementDiameter
        l.CreateSegmentsAndPolygons()
        l.KeepConstantDuringDesign = KeepConstantDuringDesign
        l.GrowFactor = GrowFactor
        Return l
    End Function

#End Region

End Class
