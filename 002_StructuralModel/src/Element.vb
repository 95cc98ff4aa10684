''' <summary>
''' A two-node element. Both nodes start as new Node instances, so they are not Nothing unless a
''' caller assigns Nothing.
''' </summary>
<Serializable>
Public MustInherit Class Element
    Inherits CommonClasses.DrawingEntity
    Implements GeneralTools.IDeepEquals(Of Element)

    Public Units As New CommonClasses.Units
    Public Material As New Material
    Public Type As ElementType
    Public Section As ElementSection

    Private _startingNode As New Node
    Public Property startingNode() As Node
        Get
            Return Me._startingNode
        End Get
        Set(ByVal value As Node)
            Me._startingNode = value
            Me.OnPropertyChanged("startingNode")
        End Set
    End Property

    Private _endingNode As New Node
    Public Property endingNode() As Node
        Get
            Return Me._endingNode
        End Get
        Set(ByVal value As Node)
            Me._endingNode = value
            Me.OnPropertyChanged("endingNode")
        End Set
    End Property

    Private _ID As Integer
    Public Property ID() As Integer
        Get
            Return Me._ID
        End Get
        Set(ByVal value As Integer)
            Me._ID = value
            Me.OnPropertyChanged("ID")
        End Set
    End Property

    Public CurrentLoadCase As AnalysisCase
    Public CurrentResults As ResultsCaseorCombo

    Public showLoads As Boolean = True
    Public showLoadValues As Boolean = True
    Public showElementNames As Boolean = True
    Public showSection As Boolean = False
    Public showMaterial As Boolean = False
    Public showSupports As Boolean = True
    Public showValuesElementResultDiagrams As Boolean = True
    Public Node_Color As Color
    Public Selected_Node_Color As Color
    Public viewWireFrame As Boolean
    Public Node_CircleDiameter As Integer
    Public Node_DrawLabel As Boolean

    Public showLocalAxes As Boolean
    Public showEndReleases As Boolean
    Public showRigidOffsets As Boolean
    Private L_pixels As Single 'pixels

#Region "Draw"
    ''' <summary>
    ''' Draw paints the element under the canvas's world transform (y upwards), with the colours,
    ''' fonts and show flags the canvas has set on it. DrawDeformed and DrawMode draw the deformed
    ''' shape of CurrentResults and a mode shape from the diagram points; DrawDiagram draws the
    ''' axial force, shear force or moment diagram of CurrentResults. scale is in pixels per user
    ''' displacement or force unit (pixels per solver length unit for modes), as the
    ''' Estimate*Scale functions of the model return it.
    ''' </summary>
    Public MustOverride Overrides Sub Draw(ByVal g As Graphics)
    Public MustOverride Overloads Sub DrawDeformed(ByVal g As Graphics, ByVal scale As Single)
    Public MustOverride Overloads Sub DrawMode(ByVal g As Graphics, ByVal modeNr As Integer, ByVal scale As Single)
    Public MustOverride Sub DrawDiagram(ByVal g As Graphics, ByVal type As diagramType, ByVal scale As Single)

    ''' <summary>
    ''' The node colours, size and flags an element passes on to its end nodes before drawing them.
    ''' </summary>
    Friend Sub PassNodeSettings(ByVal n As Node)
        n.Node_Color = Node_Color
        n.Selected_Node_Color = Selected_Node_Color
        n.Node_CircleDiameter = Node_CircleDiameter
        n.viewWireFrame = viewWireFrame
        n.showElementNames = Node_DrawLabel
        n.showSupports = showSupports
        n.showLoads = showLoads
        n.showLoadValues = showLoadValues
        n.CurrentLoadCase = CurrentLoadCase
        n.CurrentResults = CurrentResults
    End Sub

    ''' <summary>
    ''' The device (pixel) position of a world point under g's current transform (through the
    ''' transform's matrix: Graphics.TransformPoints is not implemented under Mono).
    ''' </summary>
    Friend Shared Function DevicePoint(ByVal g As Graphics, ByVal x As Double, ByVal y As Double) As PointF
        Dim pts() As PointF = {New PointF(CSng(x), CSng(y))}
        g.Transform.TransformPoints(pts)
        Return pts(0)
    End Function

    ''' <summary>
    ''' The diagram set of CurrentResults in one of the element's lists (matched by the case or
    ''' combination name, and the step of a case), or Nothing.
    ''' </summary>
    Protected Function CurrentResultsSet(ByVal sets As List(Of DiagramPointSet)) As DiagramPointSet
        If CurrentResults Is Nothing Then Return Nothing
        Return sets.Find(Function(s) s.case_or_combo.type = CurrentResults.type AndAlso
                             s.case_or_combo.NameOfCaseOrCombo = CurrentResults.NameOfCaseOrCombo AndAlso
                             (CurrentResults.type <> ResultsCaseorCombo.ResultsType.AnalysisCase OrElse s.case_or_combo.StepNr = CurrentResults.StepNr))
    End Function

    ''' <summary>
    ''' The point lists CurrentResults asks for: the maximum, the minimum, or both.
    ''' </summary>
    Protected Function ShownExtremes(ByVal s As DiagramPointSet) As List(Of List(Of Double()))
        Dim res As New List(Of List(Of Double()))
        If CurrentResults.minmaxType <> ResultsCaseorCombo.MinMax_Type.showMin Then res.Add(s.pts_max)
        If CurrentResults.minmaxType <> ResultsCaseorCombo.MinMax_Type.showMax Then res.Add(s.pts_min)
        Return res
    End Function

    ''' <summary>
    ''' Draws, in device pixels, the curve through the points at locs (consistent length units
    ''' from the starting node) moved along(i) pixels along the element and across(i) pixels to
    ''' its left. A force diagram (closeToAxis) is closed to the element axis and lightly filled.
    ''' Returns the curve's points.
    ''' </summary>
    Protected Function DrawCurve(ByVal g As Graphics, ByVal locs As List(Of Double), ByVal along() As Double, ByVal across() As Double,
                                 ByVal pen As Pen, ByVal closeToAxis As Boolean) As PointF()
        Dim p1 As PointF = DevicePoint(g, startingNode.x, startingNode.y)
        Dim p2 As PointF = DevicePoint(g, endingNode.x, endingNode.y)
        Dim consistent As New CommonClasses.Units
        consistent.CreateConsistentMetricUnits()
        Dim L As Double = CommonClasses.UnitsConverter.ConvertLength(Length, Units.Length, consistent.Length)
        Dim lp As Double = Math.Sqrt((p2.X - p1.X) ^ 2 + (p2.Y - p1.Y) ^ 2)
        If L = 0 Or lp = 0 Then Return New PointF() {}
        ' unit vector along the element and its left normal, in device pixels (y downwards)
        Dim ex As Double = (p2.X - p1.X) / lp, ey As Double = (p2.Y - p1.Y) / lp
        Dim curve(locs.Count - 1) As PointF
        For i = 0 To locs.Count - 1
            Dim t As Double = locs(i) / L * lp + along(i)
            curve(i) = New PointF(CSng(p1.X + ex * t + ey * across(i)), CSng(p1.Y + ey * t - ex * across(i)))
        Next
        Dim state As Drawing2D.GraphicsState = g.Save()
        g.ResetTransform()
        If curve.Length > 1 Then
            If closeToAxis Then
                Dim outline As New List(Of PointF)
                outline.Add(New PointF(CSng(p1.X + ex * locs(0) / L * lp), CSng(p1.Y + ey * locs(0) / L * lp)))
                outline.AddRange(curve)
                outline.Add(New PointF(CSng(p1.X + ex * locs(locs.Count - 1) / L * lp), CSng(p1.Y + ey * locs(locs.Count - 1) / L * lp)))
                g.FillPolygon(New SolidBrush(Color.FromArgb(60, pen.Color)), outline.ToArray)
                g.DrawPolygon(pen, outline.ToArray)
            Else
                g.DrawLines(pen, curve)
            End If
        End If
        g.Restore(state)
        Return curve
    End Function
#End Region


#Region "Transformation"
    Public MustOverride Overloads Sub Mirror(ByVal aboutAxis_x1 As Double,
                                                ByVal aboutAxis_y1 As Double,
                                                ByVal aboutAxis_x2 As Double,
                                                ByVal aboutAxis_y2 As Double)
    Public MustOverride Overloads Sub Translate(ByVal dx As Double, ByVal dy As Double)

    Public MustOverride Overloads Sub Rotate(ByVal RotationCenter As Geometry.Point, ByVal angleDeg As Double)
#End Region

#Region "Properties"
    ''' <summary>
    ''' Length and Segment are recomputed from the node positions on every access, so moving a node
    ''' changes them at once.
    ''' </summary>
    Public ReadOnly Property Length As Double
        Get
            Return Geometry.Tools.DistanceBetweenPoints(startingNode.getPoint, endingNode.getPoint)
        End Get
    End Property
    Public ReadOnly Property Segment As Geometry.Segment
        Get
            Return New Geometry.Segment(startingNode.getPoint, endingNode.getPoint)
        End Get
    End Property

    Public MustOverride ReadOnly Property Details() As String

    ''' <summary>
    ''' True when n is one of the two end nodes (the same instance).
    ''' </summary>
    Public Function ContainsNode(ByVal n As Node) As Boolean
        Return startingNode Is n OrElse endingNode Is n
    End Function

    Enum diagramType
        AxialForce
        ShearForce
        Moment
    End Enum
#End Region


    Sub New()
    End Sub


    ''' <summary>
    ''' Each subclass converts its own unit-dependent values.
    ''' </summary>
    Public MustOverride Sub ConvertData(ByVal oldUnits As CommonClasses.Units, ByVal newUnits As CommonClasses.Units)


    ''' <summary>
    ''' Direction from the starting node to the ending node, in degrees within (-180, 180]. It is
    ''' computed in Single precision. Example: dX = -1, dY = 1 gives Atan = -45, +180 = 135. dX =
    ''' -1, dY = -1 gives 45 - 180 = -135.
    ''' </summary>
    Function Angle() As Double
        Dim alfa As Single
        Dim dY, dX, L As Single
        Dim result As Single
        dY = endingNode.y - startingNode.y
        dX = endingNode.x - startingNode.x
        alfa = 180 * Math.Atan(dY / dX) / Math.PI
        L = Math.Sqrt(dX ^ 2 + dY ^ 2)
        If dY > 0 And dX > 0 Then 'quadrant 1
            result = alfa
        ElseIf dY < 0 And dX > 0 Then 'quadrant 4
            result = alfa
        ElseIf dY > 0 And dX < 0 Then 'quadrant 2
            result = alfa + 180
        ElseIf dY < 0 And dX < 0 Then 'quadrant 3
            result = alfa - 180
        End If
        ' The quadrant tests use strict comparisons, so on-axis cases are set here. Coincident
        ' nodes (dX = dY = 0) end up as 180, because the dY = 0 check runs last.
        If dX = 0 Then
            If dY > 0 Then result = 90 Else result = -90
        End If
        If dY = 0 Then
            If dX > 0 Then result = 0 Else result = 180
        End If
        Return result
    End Function

#Region "Geometry"
    Public Overrides ReadOnly Property xmin() As Double
        Get
            Return Math.Min(startingNode.x, endingNode.x)
        End Get
    End Property

    Public Overrides ReadOnly Property xmax() As Double
        Get
            Return Math.Max(startingNode.x, endingNode.x)
        End Get
    End Property

    Public Overrides ReadOnly Property ymin() As Double
        Get
            Return Math.Min(startingNode.y, endingNode.y)
        End Get
    End Property

    Public Overrides ReadOnly Property ymax() As Double
        Get
            Return Math.Max(startingNode.y, endingNode.y)
        End Get
    End Property
    ''' <summary>
    ''' A vertical element is checked by horizontal distance and its y range padded by delta. Any
    ''' other element uses point-to-line distance plus its x and y ranges padded by delta, so points beyond
    ''' the ends are rejected.
    ''' </summary>
    Public Overrides Function HitTest(ByVal p As PointF, delta As Double) As Boolean

        If startingNode.x = endingNode.x Then
            Return Math.Abs(p.X - startingNode.x) < delta And
                    p.Y + delta >= Math.Min(startingNode.y, endingNode.y) And
                    p.Y - delta <= Math.Max(startingNode.y, endingNode.y)
        End If
        Dim distance As Double = Geometry.Tools.DistanceBetweenPointAndLine(New Geometry.Point(p.X, p.Y), Me.startingNode.getPoint, Me.endingNode.getPoint)
        Return distance <= delta And
                p.X + delta >= Math.Min(startingNode.x, endingNode.x) And
                p.X - delta <= Math.Max(startingNode.x, endingNode.x) And
                p.Y + delta >= Math.Min(startingNode.y, endingNode.y) And
                p.Y - delta <= Math.Max(startingNode.y, endingNode.y)
    End Function

#End Region


    ''' <summary>
    ''' deepCopyDiagramData defaults to False. Its effect is left to each subclass.
    ''' </summary>
    Public MustOverride Overloads Function Clone(Optional ByVal deepCopyDiagramData As Boolean = False) As Element
    Public MustOverride Overloads Function DeepEquals(ByVal v As Element) As Boolean Implements GeneralTools.IDeepEquals(Of Element).DeepEquals


End Class
