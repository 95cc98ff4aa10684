' A cable element of the 2D frame model: it draws itself with System.Drawing, carries loads per
' analysis case and holds result diagrams. Analysis results arrive as DiagramPointSet lists for
' modes, deformed shape and axial force. The draw methods pick the set for the current results, or
' a mode by StepNr. They scale it from consistent metric units to the element's display units and
' hand it to DrawCurve. Draw sets up a rotated frame where the cable runs along +x from 0 to its
' pixel length, and calls DrawElementLoad inside that frame.
Option Strict Off
Option Explicit On
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports GeneralTools 'for deepequals
Imports CommonClasses
Imports Frame3D

<Serializable()> _
Public Class Cable
    Inherits Element

#Region "1. Fields - Properties"
    Public AnalysisModelCable As CableSuperElement
    Public diagramPts_Modes As New List(Of DiagramPointSet)
    Public diagramPts_Deformed As New List(Of DiagramPointSet)
    Public diagramPts_AxialForce As New List(Of DiagramPointSet)
    ''' <summary>
    ''' Draw matches these to the current load case by the name of their analysis case.
    ''' </summary>
    Public Loads As New List(Of CableLoads)

    Public PreTensionForce As Double = 0 'at the center of the first node - 0 for more complex models.
    Public SelfWeightLoadForUnstressedLengthCalculation As Double = 0
    Public ConsiderConnectionWithIntersectingElementsAndNodes As Boolean = True 'if self_weight load is applied, then this is true, else there is no reason, and is made false (to increas speed)
    ''' <summary>
    ''' Screen length of the cable, recomputed at the start of each Draw.
    ''' </summary>
    Private L_pixels As Single

    Public Overrides ReadOnly Property Details As String
        Get
            Return "Cable (" & Material.Name & ", " & Section.Name & ")"
        End Get
    End Property


#End Region

    ''' <summary>
    ''' Predicates that find the cable's end nodes in the analysis model by exact position.
    ''' </summary>
    Public Function AnalysisNodeFrom(ByVal n As SuperNode) As Boolean
        ' Only x and y are compared, with no tolerance.
        Return n.x = startingNode.x And n.y = startingNode.y
    End Function
    Public Function AnalysisNodeTo(ByVal n As SuperNode) As Boolean
        Return n.x = endingNode.x And n.y = endingNode.y
    End Function

#Region "2. Constructor"
    Sub New()
        MyBase.New()
        Type = ElementType.Cable
    End Sub
#End Region

#Region "3. Methods"
    ''' <summary>
    ''' Draws a linearly varying distributed load as arrows from x1_pixels to x2_pixels along the
    ''' current x axis. _ydir chooses an arrow rotation of Angle + 90 or Angle + 180 degrees, and
    ''' whether labels shift along y or along x.
    ''' </summary>
    Public Sub DrawElementLoad(ByVal g As System.Drawing.Graphics, ByVal _ydir As Boolean, ByVal x1_pixels As Single, ByVal x2_pixels As Single, ByVal p1 As Single, ByVal p2 As Single)
        ' Zero span or zero loads draw nothing. The zero-span exit also keeps the interpolation
        ' below from dividing by zero.
        If (x1_pixels = x2_pixels) Or (p1 = 0 And p2 = 0) Then Exit Sub

        Dim pr As System.Drawing.Pen
        Dim labelBrush As System.Drawing.SolidBrush
        Dim gs As System.Drawing.Drawing2D.GraphicsState
        Dim x, loadFactor1, loadFactor2 As Single
        pr = New System.Drawing.Pen(System.Drawing.Color.Green, 2)
        labelBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Red)
        Dim labelFont As New System.Drawing.Font("Arial", 14, FontStyle.Bold, GraphicsUnit.Pixel)
        gs = g.Save()

        ' Raw values are kept for the labels because p1 and p2 are rescaled to pixels below.
        loadFactor1 = p1
        loadFactor2 = p2

        'scale p to be displayed always the same
        Dim scale As Integer = 30
        ' The smaller nonzero magnitude becomes 30 px and the other is scaled in proportion,
        ' keeping signs. For example, p1 = 2 and p2 = 5 give 30 and 75. Equal loads give ±30 at
        ' both ends, and a zero end stays 0.
        If (Math.Abs(p1) < Math.Abs(p2)) Then
            If p1 = 0 Then
                p2 = Math.Sign(p2) * scale
            Else
                p2 = Math.Sign(p2) * Math.Abs(p2 / p1) * scale
                p1 = Math.Sign(p1) * scale
            End If
        Else
            If p2 = 0 Then
                p1 = Math.Sign(p1) * scale
            Else
                p1 = Math.Sign(p1) * Math.Abs(p1 / p2) * scale
                p2 = Math.Sign(p2) * scale
            End If
        End If

        Dim dist As Single = x2_pixels - x1_pixels
        ' Arrows sit at most 15 px apart. For example, dist 100 gives i_max 7 and space 14.29, for
        ' 8 arrows including both ends.
        Dim i_max As Integer = Math.Ceiling(dist / 15)

        Dim space As Single = dist / i_max
        ' Translations accumulate on g, so each step moves by the difference from the previous
        ' arrow. The Restore at the end undoes them all.
        Dim x_previous As Single = 0

        If _ydir Then
            For i = 0 To i_max
                x = x1_pixels + i * space
                g.TranslateTransform(x - x_previous, 0)
                ' Linear interpolation of the scaled load at this arrow's position.
                Dim p As Single = p1 + (p2 - p1) / (x2_pixels - x1_pixels) * (x - x1_pixels)
                Dim arrowAngle As Single = Me.Angle + 90
                If p <> 0 Then
                    g.RotateTransform(arrowAngle)
                    g.DrawLine(pr, 0, 0, p, 0)
                    g.DrawLine(pr, 0, 0, Math.Sign(p) * 6, 3)
                    g.DrawLine(pr, 0, 0, Math.Sign(p) * 6, -3)
                    ' The arrow rotation is undone before the label, which then gets its own
                    ' rotation by Angle.
                    g.RotateTransform(-arrowAngle)
                    ' Only the first arrow and, when the ends differ, the last arrow get a label.
                    ' Draw passes equal ends, so a uniform load gets a single label.
                    If i = 0 Then
                        Dim size As SizeF = g.MeasureString(Units.ConvertToString(Math.Abs(loadFactor1), CommonClasses.Units.ValueType.Fz) & " " & Units.Force_string & "/" & Units.Length_string, labelFont)
                        g.RotateTransform(Angle())
                        g.TranslateTransform(0, p1)
                        g.DrawString(Units.ConvertToString(Math.Abs(loadFactor1), CommonClasses.Units.ValueType.Fz) & " " & Units.Force_string & "/" & Units.Length_string, labelFont, labelBrush, -size.Width, 0)
                        g.TranslateTransform(0, -p1)
                        g.RotateTransform(-Angle())
                    ElseIf (i = i_max) And (Not (p1 = p2)) Then
                        Dim size As SizeF = g.MeasureString(Units.ConvertToString(Math.Abs(loadFactor2), CommonClasses.Units.ValueType.Fz) & " " & Units.Force_string & "/" & Units.Length_string, labelFont)
                        g.RotateTransform(Me.Angle())
                        g.TranslateTransform(0, p2)
                        g.DrawString(Units.ConvertToString(Math.Abs(loadFactor2), CommonClasses.Units.ValueType.Fz) & " " & Units.Force_string & "/" & Units.Length_string, labelFont, labelBrush, -size.Width, 0)
                        g.TranslateTransform(0, -p2)
                        g.RotateTransform(-Angle)
                    End If

                End If
                x_previous = x
            Next
        Else
            For i = 0 To i_max
                Dim _x As Single = x1_pixels + i * space
                g.TranslateTransform(_x - x_previous, 0)
                Dim p As Single = p1 + (p2 - p1) / (x2_pixels - x1_pixels) * (_x - x1_pixels)
                ' Compared with the _ydir branch, arrows turn a further 90 degrees and labels are
                ' offset along x instead of y.
                Dim arrowAngle As Single = Me.Angle + 180

                If p <> 0 Then
                    g.RotateTransform(arrowAngle)
                    g.DrawLine(pr, 0, 0, p, 0)
                    g.DrawLine(pr, 0, 0, Math.Sign(p) * 6, 3)
                    g.DrawLine(pr, 0, 0, Math.Sign(p) * 6, -3)
                    g.RotateTransform(-arrowAngle)

                    If i = 0 Then
                        Dim size As SizeF = g.MeasureString(Units.ConvertToString(Math.Abs(loadFactor1), CommonClasses.Units.ValueType.Fz) & " " & Units.Force_string & "/" & Units.Length_string, labelFont)
                        g.RotateTransform(Angle())
                        g.TranslateTransform(-p1, 0)
                        g.DrawString(Units.ConvertToString(Math.Abs(loadFactor1), CommonClasses.Units.ValueType.Fz) & " " & Units.Force_string & "/" & Units.Length_string, labelFont, labelBrush, -size.Width, 0)
                        g.TranslateTransform(p1, 0)
                        g.RotateTransform(-Angle())
                    ElseIf (i = i_max) And (Not (p1 = p2)) Then
                        Dim size As SizeF = g.MeasureString(Units.ConvertToString(Math.Abs(loadFactor2), CommonClasses.Units.ValueType.Fz) & " " & Units.Force_string & "/" & Units.Length_string, labelFont)
                        g.RotateTransform(Angle())
                        g.TranslateTransform(-p2, 0)
                        g.DrawString(Units.ConvertToString(Math.Abs(loadFactor2), CommonClasses.Units.ValueType.Fz) & " " & Units.Force_string & "/" & Units.Length_string, labelFont, labelBrush, -size.Width, 0)
                        g.TranslateTransform(p2, 0)
                        g.RotateTransform(-Angle)
                    End If
                End If
                x_previous = _x
            Next
        End If
        ' Restores the caller's transform before the pen, brush and font are disposed.
        g.Restore(gs)
        labelFont.Dispose()
        labelBrush.Dispose()
        pr.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the cable as a line in its Pen's colour (dashed when selected), its loads of
    ''' CurrentLoadCase through DrawElementLoad (the self weight case with the custom load symbol),
    ''' then its two nodes with the node colours and flags the cable carries.
    ''' </summary>
    Public Overrides Sub Draw(ByVal g As System.Drawing.Graphics)
        ' DevicePoint maps model coordinates to device pixels. L_pixels is the distance between
        ' the two points: device points (0,0) and (30,40) give 50.
        Dim p1 As PointF = DevicePoint(g, startingNode.x, startingNode.y)
        Dim p2 As PointF = DevicePoint(g, endingNode.x, endingNode.y)
        L_pixels = CSng(Math.Sqrt((p2.X - p1.X) ^ 2 + (p2.Y - p1.Y) ^ 2))
        If showLoads AndAlso CurrentLoadCase IsNot Nothing AndAlso CurrentLoadCase.isReadonlySelfWeight Then
            Class1.DrawFrameElementLoadCustom(g, New PointF(CSng((startingNode.x + endingNode.x) / 2), CSng((startingNode.y + endingNode.y) / 2)), Pen.Color, SystemFonts.DefaultFont)
        End If

        Dim gs As GraphicsState = g.Save()
        ' ResetTransform drops the incoming transform so drawing is in device pixels. The rotation
        ' by -Angle then lays the cable along +x from p1, which is why DrawElementLoad receives 0
        ' and L_pixels.
        g.ResetTransform()
        g.TranslateTransform(p1.X, p1.Y)
        g.RotateTransform(-CSng(Angle()))
        ' Thicker pen while the mouse is over the cable.
        Dim linePen As New Pen(Pen.Color, If(IsMouseOn, 3, 2))
        If Selected Then linePen.DashStyle = DashStyle.Dash
        g.DrawLine(linePen, 0, 0, L_pixels, 0)
        If showLoads AndAlso CurrentLoadCase IsNot Nothing Then
            ' Takes the first load whose analysis case has the current case's name. Loads without
            ' a case are skipped.
            Dim ld As CableLoads = Loads.Find(Function(l) l.CorrespondingAnalyisCase IsNot Nothing AndAlso l.CorrespondingAnalyisCase.Name = CurrentLoadCase.Name)
            If ld IsNot Nothing Then
                ' Uniform loads pass the same value for both ends. The global X component is drawn
                ' with _ydir False and the Y component with True.
                DrawElementLoad(g, False, 0, L_pixels, ld.UniformLoadGlobalX.load, ld.UniformLoadGlobalX.load)
                DrawElementLoad(g, True, 0, L_pixels, ld.UniformLoadGlobalY.load, ld.UniformLoadGlobalY.load)
            End If
        End If
        ' Restored before the nodes, so they draw in the caller's coordinates.
        g.Restore(gs)

        For Each n As Node In New Node() {startingNode, endingNode}
            PassNodeSettings(n)
            n.Draw(g)
        Next
    End Sub

    ''' <summary>
    ''' The cable's results hold global displacements (dy, dz, dx); they are turned into the
    ''' components along the cable and to its left for DrawCurve.
    ''' </summary>
    Private Sub DrawDisplacements(ByVal g As System.Drawing.Graphics, ByVal locs As List(Of Double), ByVal pts As List(Of Double()), ByVal factor As Double, ByVal c As Color)
        ' With Angle 0, along = dx and across = dy. With Angle 90, cos is 0 and sin is 1, so along
        ' = dy and across = -dx. Both are then multiplied by factor.
        Dim a As Double = Angle() * Math.PI / 180
        Dim along(pts.Count - 1), across(pts.Count - 1) As Double
        For i = 0 To pts.Count - 1
            along(i) = (pts(i)(2) * Math.Cos(a) + pts(i)(0) * Math.Sin(a)) * factor
            across(i) = (-pts(i)(2) * Math.Sin(a) + pts(i)(0) * Math.Cos(a)) * factor
        Next
        DrawCurve(g, locs, along, across, New System.Drawing.Pen(c, 2), False)
    End Sub

    Public Overrides Sub DrawDeformed(ByVal g As System.Drawing.Graphics, ByVal scale As Single)
        Dim s As DiagramPointSet = CurrentResultsSet(diagramPts_Deformed)
        ' No result set for the current selection means no deformed shape is drawn.
        If s Is Nothing Then Return
        Dim consistent As New Units
        consistent.CreateConsistentMetricUnits()
        ' factor is one consistent metric displacement unit converted to the display displacement
        ' unit, times the user scale.
        Dim factor As Double = UnitsConverter.ConvertLength(1, consistent.Length_Displacements, Units.Length_Displacements) * scale
        ' Draws one curve per point list that ShownExtremes returns for the set.
        For Each pts In ShownExtremes(s)
            DrawDisplacements(g, s.Locs, pts, factor, Pen.Color)
        Next
    End Sub

    Public Overrides Sub DrawMode(ByVal g As System.Drawing.Graphics, ByVal modeNr As Integer, ByVal scale As Single)
        ' The mode is found by a StepNr equal to modeNr. Only its pts_max list is drawn, and scale
        ' is applied without unit conversion.
        Dim s As DiagramPointSet = diagramPts_Modes.Find(Function(m) m.case_or_combo.StepNr = modeNr)
        If s Is Nothing Then Return
        DrawDisplacements(g, s.Locs, s.pts_max, scale, Pen.Color)
    End Sub

    ''' <summary>
    ''' A cable carries axial force only: the other diagrams draw nothing.
    ''' </summary>
    Public Overrides Sub DrawDiagram(ByVal g As System.Drawing.Graphics, ByVal type As diagramType, ByVal scale As Single)
        If type <> diagramType.AxialForce Then Return
        Dim s As DiagramPointSet = CurrentResultsSet(diagramPts_AxialForce)
        If s Is Nothing Then Return
        Dim consistent As New Units
        consistent.CreateConsistentMetricUnits()
        For Each pts In ShownExtremes(s)
            ' along stays all zeros. Only the across offset carries the force, taken from column
            ' 0, converted to display force units and scaled.
            Dim along(pts.Count - 1), across(pts.Count - 1) As Double
            For i = 0 To pts.Count - 1
                across(i) = UnitsConverter.ConvertForce(pts(i)(0), consistent.Force, Units.Force) * scale
            Next
            DrawCurve(g, s.Locs, along, across, New System.Drawing.Pen(Pen.Color, 2), True)
        Next
    End Sub

    ''' <summary>
    ''' Returns steps + 1 evenly spaced stations from 0 to Length, each divided by f, the consistent
    ''' metric length unit expressed in the display unit. For example, steps 4 and Length 10 give 0,
    ''' 2.5, 5, 7.5 and 10 before that division.
    ''' </summary>
    Friend Function GetPtsToReport(ByVal steps As Integer) As List(Of Double)
        Dim tmpUnits As New Units
        tmpUnits.CreateConsistentMetricUnits() 'if changes to metric these are the units
        Dim f As Double = UnitsConverter.ConvertLength(1, tmpUnits.Length, Units.Length)
        Dim pts As New List(Of Double)
        Dim x As Double

        For i = 0 To steps
            x = i / steps * Length
            pts.Add(x / f)
        Next
        Return pts
    End Function

    Public Overrides Sub Mirror(ByVal aboutAxis_x1 As Double, ByVal aboutAxis_y1 As Double, ByVal aboutAxis_x2 As Double, ByVal aboutAxis_y2 As Double)

    End Sub
    Public Overrides Sub Translate(ByVal dx As Double, ByVal dy As Double)

    End Sub

    Public Overrides Sub Rotate(ByVal RotationCenter As Geometry.Point, ByVal angleDeg As Double)


    End Sub
    Public Overrides Sub ConvertData(oldUnits As CommonClasses.Units, newUnits As CommonClasses.Units)
        ' Each load converts its own values between the two unit systems.
        For Each c In Loads
            c.ConvertData(oldUnits, newUnits)
        Next
    End Sub


    ''' <summary>
    ''' Loads and the three diagram lists become new lists of cloned items, with deepCopyDiagramData
    ''' passed to every DiagramPointSet.Clone. Units is cloned. Nodes, section, material, the
    ''' analysis model cable and the current load case are assigned as they stand.
    ''' </summary>
    Public Overrides Function Clone(Optional deepCopyDiagramData As Boolean = False) As Element
        Dim r As Cable = New Cable


        With r
            .startingNode = Me.startingNode
            .endingNode = Me.endingNode
            .ID = Me.ID
            .Section = Me.Section
            .PreTensionForce = Me.PreTensionForce
            .SelfWeightLoadForUnstressedLengthCalculation = Me.SelfWeightLoadForUnstressedLengthCalculation

            .Material = Me.Material
            .Selected = Me.Selected
            .Loads = New List(Of CableLoads)
            For Each l In Me.Loads
                .Loads.Add(l.Clone)
            Next


            .AnalysisModelCable = Me.AnalysisModelCable
            .CanBeSelected = Me.CanBeSelected
            .CanInteractWhenMouseIsOn = Me.CanInteractWhenMouseIsOn
            .CurrentLoadCase = Me.CurrentLoadCase
            .IsMouseOn = Me.IsMouseOn
            .Selected = Me.Selected
            .ConsiderConnectionWithIntersectingElementsAndNodes = Me.ConsiderConnectionWithIntersectingElementsAndNodes


            .Units = Me.Units.Clone
            .diagramPts_Modes = New List(Of DiagramPointSet)
            For Each d In Me.diagramPts_Modes
                .diagramPts_Modes.Add(d.Clone(deepCopyDiagramData))
            Next
            .diagramPts_Deformed = New List(Of DiagramPointSet)
            For Each d In Me.diagramPts_Deformed
                .diagramPts_Deformed.Add(d.Clone(deepCopyDiagramData))
            Next
            .diagramPts_AxialForce = New List(Of DiagramPointSet)
            For Each d In Me.diagramPts_AxialForce
                .diagramPts_AxialForce.Add(d.Clone(deepCopyDiagramData))
            Next

        End With


        Return r
    End Function

    Public Overrides Function DeepEquals(v As Element) As Boolean
        If v Is Nothing Then Return False
        ' Types are compared before the conversion to Cable below.
        If Me.Type <> v.Type Then Return False

        Dim vC As Cable = v
        ' End nodes match in either order, so a cable from B to A equals one from A to B.
        If Not ((vC.startingNode.DeepEquals(Me.startingNode) And vC.endingNode.DeepEquals(Me.endingNode)) Or (vC.endingNode.DeepEquals(Me.startingNode) And vC.startingNode.DeepEquals(Me.endingNode))) Then Return False

        If Not vC.Material.DeepEquals(Me.Material) Then Return False
        ' Loads are compared as whole lists through the GeneralTools list helper.
        If Not GeneralTools.Tools.CompareLists(Of CableLoads)(vC.Loads, Me.Loads) Then Return False
        If Not vC.Section.DeepEquals(Me.Section) Then Return False
        ' Forces are compared exactly, without the tolerance the analysis cases use.
        If vC.PreTensionForce <> PreTensionForce Then Return False
        If vC.SelfWeightLoadForUnstressedLengthCalculation <> Me.SelfWeightLoadForUnstressedLengthCalculation Then Return False



        If vC.ConsiderConnectionWithIntersectingElementsAndNodes <> Me.ConsiderConnectionWithIntersectingElementsAndNodes Then Return False


        ' Result diagrams, selection and mouse state are not part of the comparison.
        Return True
    End Function

#End Region

End Class
