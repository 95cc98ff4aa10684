' Represents one structural node: its number and coordinates, its supports, a list of per-case
' loads, lumped masses and the display settings used to draw it. Draw uses the world transform for
' supports and loads and pixel space for the node circle and label. HitTest and the zero-size
' bounds answer picking and extent queries. ConvertData passes a unit change down to the loads and
' supports before rescaling the node's own values. Clone and CopyTo deep-copy the model data,
' while DeepEquals and Coincident compare nodes by data and by position.
Option Strict On
Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Generic

Imports Geometry
Imports CommonClasses

<Serializable()> _
Public Class Node
    Inherits CommonClasses.DrawingEntity
    Implements GeneralTools.IDeepEquals(Of Node)


    ''' <summary>
    ''' Colours and fonts are set from outside before drawing. Clone and CopyTo copy none of them,
    ''' nor the show flags or CurrentResults.
    ''' </summary>
    Public Supports_Color As System.Drawing.Color
    Public NodalLoadArrow_Color As System.Drawing.Color
    Public NodalLoadText_Color As System.Drawing.Color
    Public NodeTextColor As System.Drawing.Color
    Public SupportsFont As System.Drawing.Font
    Public NodeTextFont As System.Drawing.Font
    Public NodalLoadFont As System.Drawing.Font

    Public Units As New CommonClasses.Units

    ''' <summary>
    ''' Link to the analysis-side node, which Clone and CopyTo assign directly.
    ''' </summary>
    Public AnalysisModelNode As Frame3D.SuperNode
    ''' <summary>
    ''' One NodalLoads entry per analysis case; DrawLoads uses the first entry whose case name
    ''' matches CurrentLoadCase.
    ''' </summary>
    Public Loads As New List(Of NodalLoads)
    Public Supports As New NodalSupports

    Private _ID As Integer
    Private _x As Double
    Private _y As Double
    Public CurrentLoadCase As AnalysisCase  'Nodal loads for this case are displayed. Supports are always displayed
    Public CurrentResults As ResultsCaseorCombo 'Results from this case or combo are displayed in case they exist
    Public showLoads As Boolean = True
    Public showLoadValues As Boolean = True
    Public showSupports As Boolean = True
    Public showElementNames As Boolean = True
    Public Node_Color As System.Drawing.Color
    Public Selected_Node_Color As System.Drawing.Color
    Public viewWireFrame As Boolean
    Public Node_CircleDiameter As Integer
    ''' <summary>
    ''' Both masses are in the model's mass unit and are rescaled by ConvertData.
    ''' </summary>
    Public MassHorizontal As Double = 0.0#  'in X direction
    Public MassVertical As Double = 0.0#    'in Y direction

    Public Property ID() As Integer
        Get
            Return _ID
        End Get
        Set(ByVal value As Integer)
            _ID = value
            MyBase.OnPropertyChanged("ID")
        End Set
    End Property
    Public Property x() As Double
        Get
            Return _x
        End Get
        Set(ByVal value As Double)
            _x = value
            MyBase.OnPropertyChanged("x")
        End Set
    End Property
    Public Property y() As Double
        Get
            Return _y
        End Get
        Set(ByVal value As Double)
            _y = value
            MyBase.OnPropertyChanged("y")
        End Set
    End Property
    ''' <summary>
    ''' Returns a new point on each call, built from the current x and y.
    ''' </summary>
    ''' <summary>
    ''' The node's name is its number, as the text file writes it ("Starting node: 3").
    ''' </summary>
    Public ReadOnly Property Name() As String
        Get
            Return ID.ToString()
        End Get
    End Property
    Public Function getPoint() As Geometry.Point
        Return New Geometry.Point(x, y)
    End Function

    Public ReadOnly Property Details() As String
        Get
            Return "x= " & Units.ConvertToString(x, CommonClasses.Units.ValueType.Length) & " " & Units.Length_string & _
                                  ", y= " & Units.ConvertToString(y, CommonClasses.Units.ValueType.Length) & " " & Units.Length_string
        End Get
    End Property

    Public Sub New()
    End Sub

#Region "Draw"
    ''' <summary>
    ''' Draws, under the canvas's world transform (y upwards), the node's supports and springs
    ''' (showSupports), its loads of CurrentLoadCase (showLoads, values with showLoadValues), the
    ''' node as a circle of Node_CircleDiameter pixels and its number (showElementNames). The
    ''' colours and fonts are the ones the frames pass on to their nodes.
    ''' </summary>
    Public Overrides Sub Draw(ByVal g As System.Drawing.Graphics)
        ' The node's world position in device pixels, needed once the transform is reset for the
        ' pixel-sized circle and label.
        Dim p As PointF = Element.DevicePoint(g, x, y)
        ' Supports and loads are drawn first so that the node circle lands on top of them.
        If showSupports Then DrawSupports(g, p)
        If showLoads AndAlso CurrentLoadCase IsNot Nothing Then DrawLoads(g, p)

        Dim state As Drawing2D.GraphicsState = g.Save()
        ' With the transform reset, the circle and label keep a fixed pixel size at any zoom. The
        ' saved state is restored at the end so that later drawing sees the world transform again.
        g.ResetTransform()
        ' r is half of Node_CircleDiameter: a diameter of 8 gives a circle from p-4 to p+4, and
        ' the hover ring sits 2 pixels outside it.
        Dim r As Single = Node_CircleDiameter / 2.0F
        g.FillEllipse(New SolidBrush(If(Selected, Selected_Node_Color, Node_Color)), p.X - r, p.Y - r, 2 * r, 2 * r)
        If IsMouseOn Then g.DrawEllipse(New Pen(Selected_Node_Color, 2), p.X - r - 2, p.Y - r - 2, 2 * r + 4, 2 * r + 4)
        ' The label goes at the lower right of the circle, since device y grows downwards.
        If showElementNames Then g.DrawString(Name, NodeTextFont, New SolidBrush(NodeTextColor), p.X + r, p.Y + r)
        g.Restore(state)
    End Sub

    ''' <summary>
    ''' Both translations fixed: a fixed support, with a hinge circle when the rotation is free.
    ''' One translation fixed: a roller (below the node for Ty, left of it for Tx). A fixed
    ''' rotation with a free translation, or a translational spring: the special support. A
    ''' rotational spring adds its spring symbol with its stiffness.
    ''' </summary>
    Private Sub DrawSupports(ByVal g As Graphics, ByVal p As PointF)
        Dim pen As New Pen(Supports_Color, 2)
        Dim world As New PointF(CSng(x), CSng(y))
        With Supports
            ' Branches are tried in order. With both translations fixed, no translational spring
            ' is drawn. A single fixed translation only gets a roller when there is no rotation
            ' restraint and no translational spring.
            If .supportTx AndAlso .supportTy Then
                Class1.DrawFixed(g, world, 0, pen)
                If Not .supportRz Then
                    Dim state As Drawing2D.GraphicsState = g.Save()
                    g.ResetTransform()
                    ' The hinge circle has a radius of Node_CircleDiameter, twice the node
                    ' circle's radius, and is drawn in pixels around p.
                    g.DrawEllipse(pen, p.X - Node_CircleDiameter, p.Y - Node_CircleDiameter, 2 * Node_CircleDiameter, 2 * Node_CircleDiameter)
                    g.Restore(state)
                End If
            ElseIf .supportRz OrElse .springTx <> 0 OrElse .springTy <> 0 Then
                Class1.DrawSpecialSupport(g, world, 0, pen, SupportsFont)
            ElseIf .supportTy Then
                Class1.DrawFixedRoller(g, world, 0, pen)
            ElseIf .supportTx Then
                Class1.DrawFixedRoller(g, world, -90, pen)
            End If
            ' This check is independent of the branch above, so a rotational spring is drawn over
            ' any support symbol.
            If .springRz <> 0 Then
                Class1.DrawRotationalSpring(g, world, pen, showLoadValues,
                                            Units.ConvertToString(.springRz, CommonClasses.Units.ValueType.Stiffness) & " " & Units.RotationalStiffness_string,
                                            SupportsFont, Supports_Color)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Forces as arrows pointing at the node, the moment as a turning arrow (counterclockwise when
    ''' positive).
    ''' </summary>
    Private Sub DrawLoads(ByVal g As Graphics, ByVal p As PointF)
        ' Cases are matched by name rather than by reference because Clone gives CurrentLoadCase
        ' and each load their own cloned cases. Entries with no case are skipped.
        Dim ld As NodalLoads = Loads.Find(Function(l) l.CorrespondingAnalyisCase IsNot Nothing AndAlso l.CorrespondingAnalyisCase.Name = CurrentLoadCase.Name)
        If ld Is Nothing Then Return
        Dim pen As New Pen(NodalLoadArrow_Color, 2)
        Dim br As New SolidBrush(NodalLoadText_Color)
        Dim at As New System.Drawing.Point(CInt(p.X), CInt(p.Y))
        ' The sign picks the arrow direction: Px = -5 gives an angle of 180 and Py = 3 gives 90.
        ' LoadText prints the magnitude, so the label carries no sign.
        If ld.Px <> 0 Then Class1.DrawArrow(g, at, If(ld.Px > 0, 0, 180), pen, LoadText(ld.Px, CommonClasses.Units.ValueType.Force, Units.Force_string), br, 40, NodalLoadFont)
        If ld.Py <> 0 Then Class1.DrawArrow(g, at, If(ld.Py > 0, 90, -90), pen, LoadText(ld.Py, CommonClasses.Units.ValueType.Force, Units.Force_string), br, 40, NodalLoadFont)
        If ld.Mz <> 0 Then Class1.DrawRotationalArrow(g, at, pen, LoadText(ld.Mz, CommonClasses.Units.ValueType.Moment, Units.Moment_string), br, ld.Mz > 0, NodalLoadFont)
    End Sub

    Private Function LoadText(ByVal value As Double, ByVal type As CommonClasses.Units.ValueType, ByVal unit As String) As String
        ' Hiding values gives an empty label, but the arrows are still drawn.
        If Not showLoadValues Then Return ""
        Return Units.ConvertToString(Math.Abs(value), type) & " " & unit
    End Function
#End Region

    'Drawing: Coordinates of extreme points
    Public Overrides Function HitTest(ByVal p As System.Drawing.PointF, ByVal delta As Double) As Boolean
        ' p must be in the same world coordinates as x and y. A point exactly delta away does not
        ' count as a hit.
        Return Geometry.Tools.DistanceBetweenPoints( _
                New Geometry.Point(p.X, p.Y), _
                New Geometry.Point(x, y)) < delta
    End Function
    ''' <summary>
    ''' A node has no extent, so all four bounds collapse to its coordinates.
    ''' </summary>
    Public Overrides ReadOnly Property xmin() As Double
        Get
            Return x
        End Get
    End Property
    Public Overrides ReadOnly Property xmax() As Double
        Get
            Return x
        End Get
    End Property
    Public Overrides ReadOnly Property ymin() As Double
        Get
            Return y
        End Get
    End Property
    Public Overrides ReadOnly Property ymax() As Double
        Get
            Return y
        End Get
    End Property

    Public Sub ConvertData(ByVal oldUnits As CommonClasses.Units, ByVal newUnits As CommonClasses.Units)
        ' Loads and supports convert themselves from the same unit pair before Units is replaced,
        ' so every part of the node ends up in newUnits.
        For Each l As NodalLoads In Loads
            l.ConvertData(oldUnits, newUnits)
        Next
        Supports.ConvertData(oldUnits, newUnits)
        x = CommonClasses.UnitsConverter.ConvertLength(x, oldUnits.Length, newUnits.Length)
        y = CommonClasses.UnitsConverter.ConvertLength(y, oldUnits.Length, newUnits.Length)
        MassHorizontal = CommonClasses.UnitsConverter.ConvertMass(MassHorizontal, oldUnits.Mass, newUnits.Mass)
        MassVertical = CommonClasses.UnitsConverter.ConvertMass(MassVertical, oldUnits.Mass, newUnits.Mass)
        Units = newUnits
    End Sub

    Public Function Clone() As Node
        Dim res As New Node
        With res
            .AnalysisModelNode = AnalysisModelNode
            .CanBeSelected = CanBeSelected
            .CanInteractWhenMouseIsOn = CanInteractWhenMouseIsOn
            ' Requires CurrentLoadCase to be set, since it is cloned rather than shared.
            .CurrentLoadCase = CurrentLoadCase.Clone
            .ID = ID
            .IsMouseOn = IsMouseOn
            ' A fresh list of cloned loads, so editing the clone's loads leaves this node
            ' untouched.
            .Loads = New List(Of NodalLoads)
            For Each l As NodalLoads In Loads
                .Loads.Add(l.Clone)
            Next
            .Selected = Selected
            .Supports = Supports.Clone
            .Units = Units.Clone
            .x = x
            .y = y
            .MassHorizontal = MassHorizontal
            .MassVertical = MassVertical
        End With
        Return res
    End Function

    ''' <summary>
    ''' Makes the same copy as Clone but into an existing node, so references to n stay valid while
    ''' its loads list and supports are replaced.
    ''' </summary>
    Public Sub CopyTo(ByVal n As Node)
        With n
            .AnalysisModelNode = AnalysisModelNode
            .CanBeSelected = CanBeSelected
            .CanInteractWhenMouseIsOn = CanInteractWhenMouseIsOn
            .CurrentLoadCase = CurrentLoadCase.Clone
            .ID = ID
            .IsMouseOn = IsMouseOn
            .Loads = New List(Of NodalLoads)
            For Each l As NodalLoads In Loads
                .Loads.Add(l.Clone)
            Next
            .Selected = Selected
            .Supports = Supports.Clone
            .Units = Units.Clone
            .x = x
            .y = y
            .MassHorizontal = MassHorizontal
            .MassVertical = MassVertical
        End With
    End Sub

    Public Function DeepEquals(v As Node) As Boolean Implements GeneralTools.IDeepEquals(Of Node).DeepEquals
        Dim tol As Double = 0.0000000001
        With v
            ' Points are compared exactly through Equals and the masses within 1e-10. Display
            ' state and Units are not compared.
            If .ID <> ID OrElse _
                    Not GeneralTools.Tools.CompareLists(Of NodalLoads)(.Loads, Loads) OrElse _
                    Not .Supports.DeepEquals(Supports) OrElse _
                    Not .getPoint.Equals(getPoint) OrElse _
                    Math.Abs(.MassHorizontal - MassHorizontal) >= tol OrElse _
                    Math.Abs(.MassVertical - MassVertical) >= tol Then Return False
        End With
        Return True
    End Function
    Public Function Coincident(v As Node) As Boolean
        With v
            ' Two nodes coincide when their points are equal, whatever their IDs.
            Return .getPoint.Equals(getPoint)
        End With
    End Function
End Class
