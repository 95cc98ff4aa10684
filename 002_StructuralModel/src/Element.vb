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
    Public MustOverride Overrides Sub Draw(ByVal g As Graphics)
    Public MustOverride Overloads Sub DrawDeformed(ByVal g As Graphics, ByVal scale As Single)
    Public MustOverride Overloads Sub DrawMode(ByVal g As Graphics, ByVal modeNr As Integer, ByVal scale As Single)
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
    ''' other element uses point-to-line distance plus its x range padded by delta, so points beyond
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
                p.X - delta <= Math.Max(startingNode.x, endingNode.x)
    End Function

#End Region


    ''' <summary>
    ''' deepCopyDiagramData defaults to False. Its effect is left to each subclass.
    ''' </summary>
    Public MustOverride Overloads Function Clone(Optional ByVal deepCopyDiagramData As Boolean = False) As Element
    Public MustOverride Overloads Function DeepEquals(ByVal v As Element) As Boolean Implements GeneralTools.IDeepEquals(Of Element).DeepEquals


End Class
