' Lays out the bars of a rectangular reinforcement cage as circles. There are four optional corner
' bars, RebarNrHorizontal bars evenly spaced along both the top and bottom lines, and
' RebarNrVertical bars along both sides. All of them sit on lines set OffsetToRebarCenter in from
' (or out from) the rectangle spanned by Point1 and Point2. The constructor, every property setter
' and the transform methods call CreateSegmentsAndPolygons, which first runs CreateCircles to
' rebuild _ParallelSegment and _Circles, then wraps each circle in a one-arc edge segment and a
' reinforcement polygon. After each setter, Circles, Segments and Polygons match the current
' property values, and PointInside, Draw and Clone read that derived state rather than the raw
' inputs.
Imports Geometry
Imports Parameters

<Serializable()> Public Class ReinforcementRectangle
    Inherits IFigure

    ''' <summary>
    ''' A public field, not a property, so assigning it does not rebuild; a new Units only takes
    ''' effect at the next setter or CreateSegmentsAndPolygons call. CreateCircles reads its
    ''' RebarDiameter and Length units to convert bar diameters.
    ''' </summary>
    Public Units As Parameters.Units

#Region " Constructors "

    ''' <summary>
    ''' Creates a new rectangular reinforcement with the given parameters
    ''' </summary>
    ''' <param name="__Point1"></param>
    ''' <param name="__Point2"></param>
    ''' <param name="__Rebar"></param>
    ''' <param name="_Units"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal __Point1 As Geometry.Point, ByVal __Point2 As Geometry.Point, ByVal __Rebar As ReinforcementRebar, ByVal _Units As Parameters.Units)
        ' Assigning backing fields avoids one rebuild per assignment. Field initializers have
        ' already run, so at this point cornerRebar holds a default ReinforcementRebar and the bar
        ' counts are 4 and 2.
        _Point1 = __Point1
        _Point2 = __Point2
        _Rebar = __Rebar
        ' Units must be stored before the rebuild below, because CreateCircles converts diameters
        ' with it; a Clone is kept rather than the caller's instance.
        Units = _Units.Clone
        CreateSegmentsAndPolygons()
    End Sub

#End Region 'Constructors

    ''' <summary>
    ''' Replaced by a new list on every rebuild, so a list fetched earlier through Circles stops
    ''' tracking the figure. Order matters: with PlaceRebarsAtCorners set, the first four entries
    ''' are the corner bars, and CreateSegmentsAndPolygons relies on that.
    ''' </summary>
    Private _Circles As New List(Of GeometricEntities.Circle)
    Public ReadOnly Property Circles() As List(Of Circle)
        Get
            Return _Circles
        End Get
    End Property

    Private _DrawReinforcementScaled As Boolean = False
    Public Property DrawReinforcementScaled() As Boolean
        Get
            Return _DrawReinforcementScaled
        End Get
        Set(ByVal value As Boolean)
            _DrawReinforcementScaled = value

            ' The flag is copied onto each circle, so a change needs the full rebuild this setter
            ' triggers.
            CreateSegmentsAndPolygons()
        End Set
    End Property

    ''' <summary>
    ''' Holds the four bar lines in the order top, bottom, left, right. It is Nothing until the
    ''' first CreateCircles, which the constructor runs; PointInside reads entries 0 and 1.
    ''' </summary>
    Private _ParallelSegment As List(Of SingleSegment)
    Public ReadOnly Property ParallelSegment() As List(Of SingleSegment)
        Get
            Return _ParallelSegment
        End Get
    End Property

#Region " New properties for updates when changed "

    ''' <summary>
    ''' Copied onto every circle, and also used by PointInside as the width of the band around each
    ''' bar line.
    ''' </summary>
    Private _UnscaledReinforcementDiameter As Double = 0.01
    Public Property UnscaledReinforcementDiameter() As Double
        Get
            Return _UnscaledReinforcementDiameter
        End Get
        Set(ByVal value As Double)
            _UnscaledReinforcementDiameter = value

            CreateSegmentsAndPolygons()
        End Set
    End Property

    Private _Point1 As Geometry.Point
    Public Property Point1() As Geometry.Point
        Get
            Return _Point1
        End Get
        Set(ByVal value As Geometry.Point)
            _Point1 = value

            CreateSegmentsAndPolygons()
        End Set
    End Property

    Private _Point2 As Geometry.Point
    Public Property Point2() As Geometry.Point
        Get
            Return _Point2
        End Get
        Set(ByVal value As Geometry.Point)
            _Point2 = value

            CreateSegmentsAndPolygons()
        End Set
    End Property

    Private _Rebar As New ReinforcementRebar
    Public Property Rebar() As ReinforcementRebar
        Get
            Return _Rebar
        End Get
        Set(ByVal value As ReinforcementRebar)
            _Rebar = value

            CreateSegmentsAndPolygons()
        End Set
    End Property

    ''' <summary>
    ''' Read only when PlaceRebarsAtCorners is set; all four corner bars share its diameter.
    ''' </summary>
    Private _cornerRebar As New ReinforcementRebar
    Public Property cornerRebar() As ReinforcementRebar
        Get
            Return _cornerRebar
        End Get
        Set(ByVal value As ReinforcementRebar)
            _cornerRebar = value

            CreateSegmentsAndPolygons()
        End Set
    End Property


    ''' <summary>
    ''' There is no range check. Zero or a negative count makes the loop in CreateCircles run no
    ''' times, so that pair of lines gets no intermediate bars and the divisor count + 1 is never
    ''' evaluated.
    ''' </summary>
    Private _RebarNrHorizontal As Integer = 4
    Public Property RebarNrHorizontal() As Integer
        Get
            Return _RebarNrHorizontal
        End Get
        Set(ByVal value As Integer)
            _RebarNrHorizontal = value

            CreateSegmentsAndPolygons()
        End Set
    End Property

    Private _RebarNrVertical As Integer = 2
    Public Property RebarNrVertical() As Integer
        Get
            Return _RebarNrVertical
        End Get
        Set(ByVal value As Integer)
            _RebarNrVertical = value

            CreateSegmentsAndPolygons()
        End Set
    End Property

    ''' <summary>
    ''' Distance from the rectangle edges to the bar centre lines. The lines move inward unless
    ''' InsertRebarLineOnTop flips the direction outward.
    ''' </summary>
    Private _OffsetToRebarCenter As Double = 0.0
    Public Property OffsetToRebarCenter() As Double
        Get
            Return _OffsetToRebarCenter
        End Get
        Set(ByVal value As Double)
            _OffsetToRebarCenter = value

            CreateSegmentsAndPolygons()
        End Set
    End Property

    Private _InsertRebarLineOnTop As Boolean = False
    Public Property InsertRebarLineOnTop() As Boolean
        Get
            Return _InsertRebarLineOnTop
        End Get
        Set(ByVal value As Boolean)
            _InsertRebarLineOnTop = value

            CreateSegmentsAndPolygons()
        End Set
    End Property

    Private _KeepConstantDuringDesign As Boolean = False
    Public Property KeepConstantDuringDesign() As Boolean
        Get
            Return _KeepConstantDuringDesign
        End Get
        Set(ByVal value As Boolean)
            _KeepConstantDuringDesign = value

            CreateSegmentsAndPolygons()
        End Set
    End Property

    ''' <summary>
    ''' Decides whether four corner bars, sized from cornerRebar and grown by cornerGrowFactor, are
    ''' added ahead of the line bars.
    ''' </summary>
    Private _PlaceRebarsAtCorners As Boolean = True
    Public Property PlaceRebarsAtCorners() As Boolean
        Get
            Return _PlaceRebarsAtCorners
        End Get
        Set(ByVal value As Boolean)
            _PlaceRebarsAtCorners = value

            CreateSegmentsAndPolygons()
        End Set
    End Property

    Private _GrowFactor As Double = 0.0
    Public Property GrowFactor() As Double
        Get
            Return _GrowFactor
        End Get
        Set(ByVal value As Double)
            _GrowFactor = value

            CreateSegmentsAndPolygons()
        End Set
    End Property

    Private _cornerGrowFactor As Double = 0.0
    Public Property cornerGrowFactor() As Double
        Get
            Return _cornerGrowFactor
        End Get
        Set(ByVal value As Double)
            _cornerGrowFactor = value

            CreateSegmentsAndPolygons()
        End Set
    End Property

#End Region 'New properties for updates when changed


#Region " Private Methods "

    ''' <summary>
    ''' Builds the four bar lines and the circle list from the current properties. It does not touch
    ''' Segments or Polygons, which CreateSegmentsAndPolygons derives afterwards.
    ''' </summary>
    Private Sub CreateCircles()
        _Circles = New List(Of Circle)

        Dim ReinforcementDiameter As Double
        Dim RebarCenterP As Double

        Dim DistRebarHorizontal As Double
        Dim DistRebarVertical As Double

        Dim ParallelSegment1 As GeometricEntities.SingleSegment
        Dim ParallelSegment2 As GeometricEntities.SingleSegment
        Dim ParallelSegment3 As GeometricEntities.SingleSegment
        Dim ParallelSegment4 As GeometricEntities.SingleSegment

        Dim Circle As Circle

        Dim Seg As New Geometry.Segment(Point2, Point2, Geometry.SegmentType.Arc, Point1)

        Dim counter As Integer

        ' A value of +1 moves every bar line inward by OffsetToRebarCenter; InsertRebarLineOnTop
        ' turns it to -1, which places the lines that far outside the rectangle.
        Dim factorOfOffset As Integer = 1

        If InsertRebarLineOnTop Then
            factorOfOffset = -1
        End If

        ' Taking min and max makes the result independent of which corner each point is: (3,0) and
        ' (0,2) give TopLeft (0,2) and BottomRight (3,0).
        Dim TopLeft As New Geometry.Point(Math.Min(Point1.x, Point2.x), Math.Max(Point1.y, Point2.y))

        Dim BottomRight As New Geometry.Point(Math.Max(Point1.x, Point2.x), Math.Min(Point1.y, Point2.y))

        ' Die Punkte TopLeft und BottomRight sind die Eckpunkte des Rechtecks

        ' Segmente erstellen:
        ParallelSegment1 = New GeometricEntities.SingleSegment(New Geometry.Segment( _
            New Geometry.Point(TopLeft.x + factorOfOffset * OffsetToRebarCenter, _
                               TopLeft.y - factorOfOffset * OffsetToRebarCenter), _
            New Geometry.Point(BottomRight.x - factorOfOffset * OffsetToRebarCenter, _
                               TopLeft.y - factorOfOffset * OffsetToRebarCenter), _
            Geometry.SegmentType.Line, Nothing))

        ' The bottom line runs left to right, like the top line (segment 1) built above it. Both
        ' start at the left edge, so their P1 values share the same x.
        ParallelSegment2 = New GeometricEntities.SingleSegment(New Geometry.Segment( _
             New Geometry.Point(TopLeft.x + factorOfOffset * OffsetToRebarCenter, _
                                BottomRight.y + factorOfOffset * OffsetToRebarCenter), _
             New Geometry.Point(BottomRight.x - factorOfOffset * OffsetToRebarCenter, _
                                BottomRight.y + factorOfOffset * OffsetToRebarCenter), _
             Geometry.SegmentType.Line, Nothing))


        ' The left line runs bottom to top, so its P1 is the bottom-left point that the vertical
        ' loop counts up from.
        ParallelSegment3 = New GeometricEntities.SingleSegment(New Geometry.Segment( _
               New Geometry.Point(TopLeft.x + factorOfOffset * OffsetToRebarCenter, _
                                  BottomRight.y + factorOfOffset * OffsetToRebarCenter), _
               New Geometry.Point(TopLeft.x + factorOfOffset * OffsetToRebarCenter, _
                                  TopLeft.y - factorOfOffset * OffsetToRebarCenter), _
               Geometry.SegmentType.Line, Nothing))

        ' The right line also runs bottom to top; only its P1.x is read later, to place the
        ' right-hand bars.
        ParallelSegment4 = New GeometricEntities.SingleSegment(New Geometry.Segment( _
             New Geometry.Point(BottomRight.x - factorOfOffset * OffsetToRebarCenter, _
                                BottomRight.y + factorOfOffset * OffsetToRebarCenter), _
             New Geometry.Point(BottomRight.x - factorOfOffset * OffsetToRebarCenter, _
                                TopLeft.y - factorOfOffset * OffsetToRebarCenter), _
             Geometry.SegmentType.Line, Nothing))



        _ParallelSegment = New List(Of SingleSegment)
        With _ParallelSegment
            .Add(ParallelSegment1)
            .Add(ParallelSegment2)
            .Add(ParallelSegment3)
            .Add(ParallelSegment4)
        End With

        ' Kreis an den Ecken einfügen
        ReinforcementDiameter = Parameters.UnitsConverter.ConvertLength(Rebar.Diameter, Units.RebarDiameter, Units.Length)
        ' Template for the line bars. The diameter is converted from the rebar-diameter unit to
        ' the length unit, and each clone overwrites the centre.
        Circle = New Circle(New Geometry.Point(0.0, 0.0), ReinforcementDiameter, Units)

        Circle.MaterialIndexProperty = MaterialIndexProperty
        Circle.Rebar = Rebar
        Circle.IsReinforcement = True
        Circle.DrawReinforcementScaled = DrawReinforcementScaled
        Circle.UnscaledReinforcementDiameter = UnscaledReinforcementDiameter
        Circle.KeepConstantDuringDesign = KeepConstantDuringDesign
        ' Line bars grow by GrowFactor, while the corner bars below use cornerGrowFactor.
        Circle.GrowFactor = GrowFactor

        If PlaceRebarsAtCorners Then
            Dim CircleCorner As Circle
            Dim circleCornerDiameter As Double
            ' Same conversion as the line bars, but taken from cornerRebar, so corner bars can
            ' differ in size.
            circleCornerDiameter = Parameters.UnitsConverter.ConvertLength(cornerRebar.Diameter, Units.RebarDiameter, Units.Length)
            CircleCorner = New Circle(New Geometry.Point(0.0, 0.0), circleCornerDiameter, Units)
            CircleCorner.MaterialIndexProperty = MaterialIndexProperty
            CircleCorner.Rebar = cornerRebar
            CircleCorner.IsReinforcement = True
            CircleCorner.DrawReinforcementScaled = DrawReinforcementScaled
            CircleCorner.UnscaledReinforcementDiameter = UnscaledReinforcementDiameter
            CircleCorner.KeepConstantDuringDesign = KeepConstantDuringDesign
            CircleCorner.GrowFactor = cornerGrowFactor


            ' Kreis 4: Oben Links
            Dim C4 As Circle
            ' Corners come from the ends of the top and bottom lines and are added first, in the
            ' order top-left, top-right, bottom-left, bottom-right. CreateSegmentsAndPolygons
            ' counts on them being polygons 1 to 4.
            C4 = CircleCorner.Clone
            C4.Rebar = cornerRebar
            C4.Center.x = ParallelSegment1.Seg.P1.x
            C4.Center.y = ParallelSegment1.Seg.P1.y
            _Circles.Add(C4)

            ' Kreis 3: Oben Rechts
            Dim C3 As Circle
            C3 = CircleCorner.Clone
            C3.Rebar = cornerRebar
            C3.Center.x = ParallelSegment1.Seg.P2.x
            C3.Center.y = ParallelSegment1.Seg.P2.y
            _Circles.Add(C3)

            ' Kreis 1 : Unten links
            Dim C1 As Circle
            C1 = CircleCorner.Clone
            C1.Rebar = cornerRebar
            C1.Center.x = ParallelSegment2.Seg.P1.x
            C1.Center.y = ParallelSegment2.Seg.P1.y
            _Circles.Add(C1)

            ' Kreis 2 : Unten Rechts
            Dim C2 As Circle
            C2 = CircleCorner.Clone
            C2.Rebar = cornerRebar
            C2.Center.x = ParallelSegment2.Seg.P2.x
            C2.Center.y = ParallelSegment2.Seg.P2.y
            _Circles.Add(C2)

        End If

        ' horizontale Kreise erstellen
        DistRebarHorizontal = Math.Sqrt((ParallelSegment1.Seg.P1.x - ParallelSegment1.Seg.P2.x) ^ 2 + _
                          (ParallelSegment1.Seg.P1.y - ParallelSegment1.Seg.P2.y) ^ 2)

        ' The bars split the top line into RebarNrHorizontal + 1 equal gaps, so none lands on a
        ' corner. Example: a rectangle 0.4 wide with offset 0.05 gives a line from x = 0.05 to
        ' 0.35, length 0.3. With 4 bars the step is 0.06 and the centres fall at 0.11, 0.17, 0.23
        ' and 0.29.
        For counter = 1 To RebarNrHorizontal
            RebarCenterP = ParallelSegment1.Seg.P1.x + counter * (DistRebarHorizontal) / (RebarNrHorizontal + 1)

            Dim C1 As Circle
            C1 = Circle.Clone
            C1.Center.x = RebarCenterP
            ' Each x position gives one bar on the top line and a matching bar at the same x on
            ' the bottom line.
            C1.Center.y = ParallelSegment1.Seg.P1.y
            _Circles.Add(C1)

            Dim C2 As Circle
            C2 = Circle.Clone
            C2.Center.x = RebarCenterP
            C2.Center.y = ParallelSegment2.Seg.P1.y
            _Circles.Add(C2)

        Next counter

        ' vertikale Kreise erstellen
        DistRebarVertical = Math.Sqrt((ParallelSegment3.Seg.P1.x - ParallelSegment3.Seg.P2.x) ^ 2 + _
                          (ParallelSegment3.Seg.P1.y - ParallelSegment3.Seg.P2.y) ^ 2)

        ' Uses the same spacing up the left line from its bottom end, and each y gets a bar on
        ' both the left and right lines. With the defaults (4 and 2, corners on) the list ends
        ' with 4 + 2·4 + 2·2 = 16 circles.
        For counter = 1 To RebarNrVertical
            RebarCenterP = ParallelSegment3.Seg.P1.y + counter * DistRebarVertical / (RebarNrVertical + 1)

            Dim C1 As Circle
            C1 = Circle.Clone
            C1.Center.x = ParallelSegment3.Seg.P1.x
            C1.Center.y = RebarCenterP
            _Circles.Add(C1)

            Dim C2 As Circle
            C2 = Circle.Clone
            C2.Center.x = ParallelSegment4.Seg.P1.x
            C2.Center.y = RebarCenterP
            _Circles.Add(C2)

        Next counter

    End Sub

#End Region 'Methods


#Region " Functions "

    ''' <summary>
    ''' Rebuilds all derived state: CreateCircles runs first, then one edge segment and one polygon
    ''' are made per circle, in circle order. Segments, EdgeSegments and Polygons are replaced
    ''' rather than appended to, so repeated calls never duplicate bars.
    ''' </summary>
    Public Overrides Sub CreateSegmentsAndPolygons()
        CreateCircles()

        ' 1. Segmente erstellen
        Segments = New List(Of Geometry.Segment)
        EdgeSegments = New List(Of Geometry.Segment)
        ' 2. Polygone erstellen
        Polygons = New List(Of Geometry.Polygon)

        ' Polygone erstellen
        Dim Counter As Integer = 1
        For Each Circle As GeometricEntities.Circle In _Circles

            ' Randsegment erstellen
            Dim p1 As New Geometry.Point(Circle.Center.x + Circle.Diameter / 2, Circle.Center.y)
            ' A closed arc whose start and end coincide at the rightmost point of the circle, with
            ' the bar centre as arc centre. For a bar of diameter 0.02 at (1,1), that point is
            ' (1.01,1).
            Dim EdgeSegment As New Geometry.Segment( _
                p1, p1, _
                Geometry.SegmentType.Arc, _
                Circle.Center)

            ' The same segment object goes into Segments, EdgeSegments and the polygon below.
            Segments.Add(EdgeSegment)
            EdgeSegments.Add(EdgeSegment)

            ' Polygon erstellen
            Dim Polygon As New Geometry.Polygon

            Polygon.IsReinforcement = True
            Polygon.Type = Geometry.PolygonType.Polygon
            Polygon.KeepConstantDuringDesign = KeepConstantDuringDesign
            ' Counter is 1-based, so when corners are placed, polygons 1 to 4 are the corner bars
            ' CreateCircles added first and take cornerGrowFactor. Every other bar takes
            ' GrowFactor.
            If PlaceRebarsAtCorners And Counter <= 4 Then
                Polygon.GrowFactor = cornerGrowFactor
            Else
                Polygon.GrowFactor = GrowFactor
            End If


            Dim NewSegments As New List(Of Geometry.Segment)
            NewSegments.Add(EdgeSegment)
            Polygon.Segments = NewSegments

            Polygon.MaterialIndexProperty = _MaterialIndexProperty

            ' neue Linie zur Polygonliste hinzufügen
            Polygons.Add(Polygon)
            Counter += 1
        Next Circle

    End Sub

#End Region 'Functions


    ''' <summary>
    ''' Besides the bars themselves, this returns true anywhere within half of
    ''' UnscaledReinforcementDiameter of either side line or the top or bottom line, within the
    ''' extent of those lines. With the default 0.01 that is a band of ±0.005 along each line.
    ''' </summary>
    Public Overrides Function PointInside(ByVal p As Geometry.Point) As Boolean
        Dim p1, p2 As Geometry.Point

        ' Any bar containing the point is enough; the line bands below are checked only when no
        ' circle matches.
        For Each Circle As Circle In _Circles
            ' Für jedes Circle überprüfen ob Punkt dahinter ist
            If Circle.PointInside(p) Then Return True
        Next

        ' In der Nähe der oberen und unteren Bewehrungsreihe überprüfen 
        p1 = New Geometry.Point(ParallelSegment(0).Seg.P1.x, ParallelSegment(0).Seg.P1.y)
        ' p1 is the top-left end of the top line and p2 the bottom-right end of the bottom line,
        ' so their x and y values give all four bar lines. VB's And binds tighter than Or, so the
        ' test groups as (near a side x and within the y span) or (near the top or bottom y and
        ' within the x span). The bounds are strict, so a point exactly half a diameter away is
        ' outside.
        p2 = New Geometry.Point(ParallelSegment(1).Seg.P2.x, ParallelSegment(1).Seg.P2.y)

        ' Für jede Linie überprüfen ob Punkt nahe genug daran ist
        If (p.x > p1.x - UnscaledReinforcementDiameter / 2 And p.x < p1.x + UnscaledReinforcementDiameter / 2 Or _
           p.x > p2.x - UnscaledReinforcementDiameter / 2 And p.x < p2.x + UnscaledReinforcementDiameter / 2) And _
           p.y > Math.Min(p1.y, p2.y) - UnscaledReinforcementDiameter / 2 And p.y < Math.Max(p1.y, p2.y) + UnscaledReinforcementDiameter / 2 Or _
           (p.y > p1.y - UnscaledReinforcementDiameter / 2 And p.y < p1.y + UnscaledReinforcementDiameter / 2 Or _
         p.y > p2.y - UnscaledReinforcementDiameter / 2 And p.y < p2.y + UnscaledReinforcementDiameter / 2) And _
           p.x > Math.Min(p1.x, p2.x) - UnscaledReinforcementDiameter / 2 And p.x < Math.Max(p1.x, p2.x) + UnscaledReinforcementDiameter / 2 Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Each Point setter already rebuilds, so the explicit call below is the third rebuild. The
    ''' offsets are passed to TranslateOrigin negated.
    ''' </summary>
    Public Overrides Sub Translate(ByVal dx As Double, ByVal dy As Double)
        Point1 = Point1.TranslateOrigin(-dx, -dy)
        Point2 = Point2.TranslateOrigin(-dx, -dy)

        CreateSegmentsAndPolygons()
    End Sub

    ''' <summary>
    ''' Only the two defining points are rotated, and CreateCircles rebuilds an axis-aligned box
    ''' from their min and max. So a quarter turn of a 2 by 1 rectangle about one corner yields a 1
    ''' by 2 box of bars.
    ''' </summary>
    Public Overrides Sub Rotate(ByVal aboutPoint As Geometry.Point, ByVal angleDegrees As Double)
        '                                ___ p __ point
        ' p' = (p - point) rt(-alpha) * ( | alpha ) + point
        '                               |/__alpha (drehwinkel des rechtecks)

        Dim angleRad As Double = angleDegrees / 180 * Math.PI

        ' Moves the origin to aboutPoint, rotates the coordinate system by -angleRad and moves it
        ' back, following the formula above; 90 degrees gives angleRad = π/2.
        Point1 = Point1.TranslateOrigin(aboutPoint.x, aboutPoint.y).RotateSystem(-angleRad).TranslateOrigin(-aboutPoint.x, -aboutPoint.y).Clone
        Point2 = Point2.TranslateOrigin(aboutPoint.x, aboutPoint.y).RotateSystem(-angleRad).TranslateOrigin(-aboutPoint.x, -aboutPoint.y).Clone

        CreateSegmentsAndPolygons()
    End Sub

    ''' <summary>
    ''' Mirrors the backing fields through aboutAxis.Seg and assigns the results through the
    ''' setters. As with Rotate, the layout becomes the axis-aligned box spanned by the two mirrored
    ''' points.
    ''' </summary>
    Public Overrides Sub Mirror(ByVal aboutAxis As GeometricEntities.SingleSegment)
        Point1 = Geometry.Tools.MirrorPointAboutAxis(_Point1, aboutAxis.Seg)
        Point2 = Geometry.Tools.MirrorPointAboutAxis(_Point2, aboutAxis.Seg)

        CreateSegmentsAndPolygons()
    End Sub

    ''' <summary>
    ''' Only the circles are drawn, all with the same pen and brush; the bar lines in
    ''' ParallelSegment produce no drawing.
    ''' </summary>
    Public Overrides Sub Draw(ByVal g As System.Drawing.Graphics, ByVal Pen As System.Drawing.Pen, ByVal Brush As System.Drawing.Brush)
        '---------------'
        ' Zeichen Kreis '
        '---------------'
        For Each Circle As Circle In _Circles
            Circle.Draw(g, Pen, Brush)
        Next

    End Sub

    ''' <summary>
    ''' The constructor builds from cloned points and Units plus the original Rebar, which the Rebar
    ''' setter then replaces with Rebar.Clone. Every setter after that rebuilds, so once
    ''' cornerGrowFactor is set last, the copy's geometry reflects all the copied values.
    ''' </summary>
    Public Overrides Function Clone() As Object

        '-------------------------------------'
        ' Die interne Funktion clone einfügen '
        '-------------------------------------'
        Dim NewRebarRectangle As New ReinforcementRectangle( _
            Point1.Clone, Point2.Clone, _
            Rebar, Units.Clone)

        ' Set before the later rebuilds so that the copy's circles and polygons receive it.
        NewRebarRectangle.MaterialIndexProperty = MaterialIndexProperty

        'Offset
        NewRebarRectangle.OffsetToRebarCenter = OffsetToRebarCenter

        'Rebar
        NewRebarRectangle.Rebar = Rebar.Clone

        'cornerRebar
        If PlaceRebarsAtCorners Then
            ' Without corner bars, the copy keeps the default ReinforcementRebar from the field
            ' initializer instead of a clone of cornerRebar.
            NewRebarRectangle.cornerRebar = cornerRebar.Clone
        End If

        NewRebarRectangle.RebarNrHorizontal = RebarNrHorizontal
        NewRebarRectangle.RebarNrVertical = RebarNrVertical
        NewRebarRectangle.InsertRebarLineOnTop = InsertRebarLineOnTop
        NewRebarRectangle.DrawReinforcementScaled = DrawReinforcementScaled
        NewRebarRectangle.UnscaledReinforcementDiameter = UnscaledReinforcementDiameter
        ' This rebuild runs before KeepConstantDuringDesign, PlaceRebarsAtCorners and the grow
        ' factors are copied. The setters after it rebuild again, so the final state still
        ' includes them.
        NewRebarRectangle.CreateSegmentsAndPolygons()
        NewRebarRectangle.KeepConstantDuringDesign = KeepConstantDuringDesign
        NewRebarRectangle.PlaceRebarsAtCorners = PlaceRebarsAtCorners
        NewRebarRectangle.GrowFactor = GrowFactor
        NewRebarRectangle.cornerGrowFactor = cornerGrowFactor

        Return NewRebarRectangle
    End Function


End Class
