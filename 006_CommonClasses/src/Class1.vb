' Draws support symbols (hatched bases, rollers), springs, moment and force arrows and load
' markers with GDI+, and defines the base type for drawable items and a record of view settings.
' Most drawing routines map their model point to device pixels through the current Graphics
' transform. They then replace that transform with one anchored at the pixel, so each symbol keeps
' a fixed pixel size at any zoom. Afterwards they put the caller's transform back, either with
' Save/Restore or by reassigning a cloned matrix. Callers' pens have their Width set to 2 as a
' side effect. DrawingParameters holds the view window and display flags, copies itself with Clone
' and compares itself with DeepEquals.
Imports System.Drawing
Imports GeneralTools

''' <summary>
''' Holds only shared drawing routines. Most take a Graphics whose current transform maps model
''' coordinates to pixels; the two arrow routines instead take a point already in device pixels.
''' </summary>
Public Class Class1

#Region "supports graphics"
    Public Shared Sub DrawFixedRoller(ByVal g As System.Drawing.Graphics, ByVal point As System.Drawing.PointF, ByVal angle As Single, ByVal PenSupport As Drawing.Pen)
        Dim inPoint(0) As PointF
        inPoint(0) = point
        ' g.Transform returns a copy of the world-to-device matrix, and TransformPoints converts
        ' the model point to device pixels in place inside the one-element array.
        g.Transform.TransformPoints(inPoint)

        'save graphics state
        Dim state As System.Drawing.Drawing2D.GraphicsState
        ' Saved before the transform is reset, so that Restore at the end hands the caller back
        ' its own transform.
        state = g.Save()

        g.ResetTransform()
        Dim myMatrix As New System.Drawing.Drawing2D.Matrix()
        myMatrix.Translate(inPoint(0).X, inPoint(0).Y)
        ' Matrix operations prepend by default, so the rotation acts first on the symbol's local
        ' pixel coordinates and the translation then moves it onto the device point. The angle is
        ' negated because screen y points down, which makes positive angles turn counterclockwise
        ' on screen.
        myMatrix.Rotate(-angle)
        g.Transform = myMatrix

        ' This changes the caller's pen, which stays at width 2 after the call.
        PenSupport.Width = 2

        'draw a "pin"
        g.DrawLine(PenSupport, -13, 3, 13, 3)
        ' Two 4-pixel circles spanning y=4 to y=8 sit between the top line at y=3 and the base
        ' line at y=9, forming the rollers.
        g.DrawArc(PenSupport, -7, 4, 4, 4, 0, 360)
        g.DrawArc(PenSupport, 3, 4, 4, 4, 0, 360)

        g.DrawLine(PenSupport, -13, 9, +13, 9)

        'draw pattern on the pin
        For i As Single = -10 To 13 Step 5
            ' i takes the values -10, -5, 0, 5 and 10 (15 passes the limit 13), so five diagonal
            ' hatch strokes, each 3 pixels across and 3 down, hang below the base line.
            g.DrawLine(PenSupport, i, 10, i + 3, 13)
        Next

        'restore graphics state
        g.Restore(state)

    End Sub

    ''' <summary>
    ''' Uses the same anchoring as DrawFixedRoller, but draws a single base line at y=3 with the
    ''' hatching directly beneath it, slanting the other way.
    ''' </summary>
    Public Shared Sub DrawFixed(ByVal g As System.Drawing.Graphics, ByVal point As System.Drawing.PointF, ByVal angle As Single, ByVal PenSupport As Drawing.Pen)
        Dim inPoint(0) As PointF
        inPoint(0) = point
        g.Transform.TransformPoints(inPoint)

        'save graphics state
        Dim state As System.Drawing.Drawing2D.GraphicsState
        state = g.Save()

        g.ResetTransform()
        Dim myMatrix As New System.Drawing.Drawing2D.Matrix()
        myMatrix.Translate(inPoint(0).X, inPoint(0).Y)
        myMatrix.Rotate(-angle)
        g.Transform = myMatrix

        PenSupport.Width = 2

        'draw a "pin"
        g.DrawLine(PenSupport, -13, 3, 13, 3)

        'draw pattern on the pin
        For i As Single = -10 To 13 Step 5
            ' Each stroke runs from (i,4) down-left to (i-3,7). With i from -10 to 10, the
            ' leftmost stroke ends at x=-13, matching the left end of the line.
            g.DrawLine(PenSupport, i, 4, i - 3, 7)
        Next

        'restore graphics state
        g.Restore(state)

    End Sub

    ''' <summary>
    ''' Draws the fixed-support base plus a small circle at the anchor and an asterisk above-left of
    ''' it in the pen's colour.
    ''' </summary>
    Public Shared Sub DrawSpecialSupport(ByVal g As System.Drawing.Graphics, ByVal point As System.Drawing.PointF, ByVal angle As Single, ByVal PenSupport As Drawing.Pen, ByVal Font As System.Drawing.Font)
        Dim inPoint(0) As PointF
        inPoint(0) = point
        g.Transform.TransformPoints(inPoint)

        'save graphics state
        Dim state As System.Drawing.Drawing2D.GraphicsState
        state = g.Save()

        g.ResetTransform()
        Dim myMatrix As New System.Drawing.Drawing2D.Matrix()
        myMatrix.Translate(inPoint(0).X, inPoint(0).Y)
        myMatrix.Rotate(-angle)
        g.Transform = myMatrix

        PenSupport.Width = 2

        ' The 5-pixel circle's bounding box starts at the anchor, so the circle lies below and to
        ' the right of the exact point.
        g.DrawArc(PenSupport, 0, 0, 5, 5, 0, 360)
        ' The brush is created on each call and disposed by Using. The asterisk's top-left corner
        ' is 20 pixels left of and 15 pixels above the anchor, in the rotated frame.
        Using textBrush As New Drawing.SolidBrush(PenSupport.Color)
            g.DrawString("*", Font, textBrush, -20, -15)
        End Using
        'draw a "pin"
        g.DrawLine(PenSupport, -13, 3, 13, 3)

        'draw pattern on the pin
        For i As Single = -10 To 13 Step 5
            g.DrawLine(PenSupport, i, 4, i - 3, 7)
        Next

        'restore graphics state
        g.Restore(state)

    End Sub
    ''' <summary>
    ''' Takes no angle, so the symbol is always axis-aligned on screen: a hatched base crossed by an
    ''' X drawn with a second pen.
    ''' </summary>
    Public Shared Sub DrawClearSupports(ByVal g As System.Drawing.Graphics, ByVal point As System.Drawing.PointF, ByVal PenSupport As Drawing.Pen, ByVal XPen As Drawing.Pen)

        Dim inPoint(0) As PointF
        inPoint(0) = point
        g.Transform.TransformPoints(inPoint)

        'save graphics state
        Dim state As System.Drawing.Drawing2D.GraphicsState
        state = g.Save()

        g.ResetTransform()
        Dim myMatrix As New System.Drawing.Drawing2D.Matrix()
        myMatrix.Translate(inPoint(0).X, inPoint(0).Y)
        g.Transform = myMatrix

        PenSupport.Width = 2

        g.DrawLine(PenSupport, -10, 3, 10, 3)
        ' The second pen is widened too, so both caller pens end up at width 2.
        XPen.Width = 2

        ' The two diagonals run from (-10,±10) to (8,∓8) and cross at the origin over the base
        ' line.
        g.DrawLine(XPen, -10, 10, 8, -8)
        g.DrawLine(XPen, -10, -10, 8, 8)

        For i As Single = -10 To 13 Step 5
            g.DrawLine(PenSupport, i, 3, i - 3, 6)
        Next

        g.Restore(state)
    End Sub

    Public Shared Sub DrawRotationalSpring(ByVal g As System.Drawing.Graphics, ByVal point As System.Drawing.PointF, ByVal PenSpring As Pen, ByVal DrawText As Boolean, ByVal Text As String, ByVal font As Font, ByVal color As Color)

        '********************************************************************************************************************************************
        Dim state As System.Drawing.Drawing2D.GraphicsState
        Dim myMatrix As System.Drawing.Drawing2D.Matrix
        'point co on the original coordinate
        Dim inPoint(0) As PointF
        inPoint(0) = point
        ' Converts the model point to device pixels, the same way the support routines do.
        g.Transform.TransformPoints(inPoint)

        'save graphics state
        state = g.Save()

        g.ResetTransform()
        myMatrix = New System.Drawing.Drawing2D.Matrix
        myMatrix.Translate(inPoint(0).X, inPoint(0).Y)

        ' The Graphics keeps its own copy of the matrix, so every later change to myMatrix has to
        ' be assigned again to take effect, as is done after each Translate and Rotate below.
        g.Transform = myMatrix
        PenSpring.Width = 2


        ' w is the coil diameter in pixels. It also sets the bar's half-length: w/3 + w/2 = 25
        ' pixels on each side.
        Dim w As Single = 30
        'draw a bobine
        myMatrix.Translate(-w / 2.0F, 0)
        g.Transform = myMatrix
        ' After the 15-pixel left shift, the circle's box spans x -15..15 and y -20..10, centred
        ' at (0,-5). GDI+ measures angles clockwise, so starting at 90° and sweeping 270° leaves
        ' the lower-right quarter open.
        g.DrawArc(PenSpring, -w / 2.0F, -20, w, w, 90, 270)

        ' Both calls prepend, so the bar's frame sits 10 pixels below the coil's shifted origin
        ' and is turned 90°, which makes the bar run vertically on screen.
        myMatrix.Translate(0, w / 3.0F)
        myMatrix.Rotate(90)
        g.Transform = myMatrix
        ' The bar spans -25..25 along its local x axis, which is 50 pixels vertically on screen.
        g.DrawLine(PenSpring, -w / 3.0F - w / 2.0F, 0, +w / 3.0F + w / 2.0F, 0)

        ' With w = 30 the loop runs i = -23, -18, ..., 22, giving ten hatch strokes that stay 2
        ' pixels inside each end of the bar.
        For i = -w / 3.0F - w / 2.0F + 2 To +w / 3.0F + w / 2.0F - 2 Step 5
            g.DrawLine(PenSpring, i, 0, i + 3, -3)
        Next

        'draw text on the pin
        If DrawText = True Then
            ' The -90° rotation cancels the bar's 90° turn so the text reads horizontally. Since
            ' g.Transform is a copy, the rotation only takes effect once it is assigned back.
            Dim localTransform As Drawing2D.Matrix = g.Transform
            localTransform.Rotate(-90.0F)
            g.Transform = localTransform

            Dim size As SizeF
            size = g.MeasureString(Text, font)
            Using textBrush As New SolidBrush(color)
                ' Starting the text at x = -width makes it end exactly at the local origin,
                ' right-aligned to the bar's frame. Drawing.Point takes integers, so the width
                ' becomes a whole number.
                g.DrawString(Text, font, textBrush, New Drawing.Point(-size.Width, 0))
            End Using
        End If

        'restore graphics state
        g.Restore(state)

        '********************************************************************************************************************************************

    End Sub

    ''' <summary>
    ''' AtPointDevice is already in pixels, so it is not passed through the current transform. The
    ''' caller's matrix is kept and reassigned at the end instead of using Save/Restore.
    ''' </summary>
    Public Shared Sub DrawRotationalArrow(ByVal g As Graphics, _
                                          ByVal AtPointDevice As Point, _
                                          ByVal pen As Pen, _
                                          ByVal text As String, _
                                          ByVal TextBrush As Brush, _
                                          ByVal positiveMoment As Boolean, ByVal Font As Font)

        ' Kept so the caller's transform can be put back after drawing.
        Dim TransformationMatrix As System.Drawing.Drawing2D.Matrix = g.Transform.Clone()
        'Translate and rotate to the point, where the arrow should be drawn
        g.Transform = New System.Drawing.Drawing2D.Matrix()
        g.TranslateTransform(CSng(AtPointDevice.X), CSng(AtPointDevice.Y))

        'flip the arrow if its a positive moment
        If positiveMoment = True Then
            ' Mirroring x turns the clockwise arc into a counterclockwise one, so positiveMoment
            ' selects the arrow's sense of rotation.
            g.ScaleTransform(-1, 1)
        End If

        g.RotateTransform(30)

        pen.Width = 2

        'draw circle
        Dim size As Single = 50.0F


        ' Draws a 50-pixel circle from 0° through 270° clockwise, ending at the top point (0,-25),
        ' where the head is drawn.
        g.DrawArc(pen, -size / 2, -size / 2, size, size, 0, 270)

        ' The two head strokes leave (0,-25) for x=-5 at y=-20 and at y=-30, matching the
        ' direction at the arc's end.
        g.DrawLine(pen, 0, -size / 2, -5, -size / 2 + 5)
        g.DrawLine(pen, 0, -size / 2, -5, -size / 2 - 5)


        ' Undoes the rotation and then the mirror, in reverse order, leaving only the translation,
        ' so the label is neither rotated nor mirrored.
        g.RotateTransform(-30)
        If positiveMoment = True Then
            g.ScaleTransform(-1, 1)
        End If

        'draw the text
        Dim TextLength As SizeF = g.MeasureString(text, Font)
        ' Shifting left by the measured width puts the label's right edge on the anchor point,
        ' with its top at the anchor's height.
        g.TranslateTransform(-TextLength.Width, 0)
        g.DrawString(text, Font, TextBrush, 0, 0)

        ' Restores the caller's transform saved at entry.
        g.Transform = TransformationMatrix.Clone()

    End Sub

    ''' <summary>
    ''' A force arrow of lengthPixels pixels whose tip is at the point (device coordinates). The
    ''' arrow points in the direction angleDeg, counterclockwise from the x axis with y upwards, so
    ''' -90 points down and its tail, with the text, lies above the point.
    ''' </summary>
    Public Shared Sub DrawArrow(ByVal g As Graphics, ByVal AtPointDevice As Point, ByVal angleDeg As Single, _
                                ByVal pen As Pen, ByVal text As String, ByVal TextBrush As Brush, _
                                ByVal lengthPixels As Integer, ByVal Font As Font)

        ' Kept so the caller's transform can be restored after drawing.
        Dim TransformationMatrix As System.Drawing.Drawing2D.Matrix = g.Transform.Clone()
        g.Transform = New System.Drawing.Drawing2D.Matrix()
        g.TranslateTransform(CSng(AtPointDevice.X), CSng(AtPointDevice.Y))
        ' Screen y points down, so the angle is negated; the arrow is drawn along x to the tip.
        g.RotateTransform(-angleDeg)

        pen.Width = 2
        ' Draws the shaft from the tail at -lengthPixels to the tip at the origin. Each barb
        ' reaches 8 pixels behind the tip and 5 pixels to the side. Like the other routines, this
        ' leaves the caller's pen at width 2.
        g.DrawLine(pen, -lengthPixels, 0, 0, 0)
        g.DrawLine(pen, 0, 0, -8, -5)
        g.DrawLine(pen, 0, 0, -8, 5)

        ' The label is skipped when the text is empty or no font is given.
        If text <> "" AndAlso Font IsNot Nothing Then
            ' Switches to the identity transform, so the label is placed in device pixels and
            ' never rotated.
            g.Transform = New System.Drawing.Drawing2D.Matrix()
            Dim a As Double = angleDeg * Math.PI / 180
            ' The tail is the tip minus the length along (cos a, -sin a) in screen coordinates.
            ' For example, angleDeg -90 and length 40 give (X, Y-40), so the text's top-left
            ' corner sits at the tail, above the point.
            g.DrawString(text, Font, TextBrush, CSng(AtPointDevice.X - lengthPixels * Math.Cos(a)), CSng(AtPointDevice.Y + lengthPixels * Math.Sin(a)))
        End If

        g.Transform = TransformationMatrix.Clone()

    End Sub

    '********************************************************************************************************************************************

    Public Shared Sub DrawFrameElementLoady(ByVal g As System.Drawing.Graphics, ByVal py_el As Double, ByVal point As PointF, ByVal angle As Single, ByVal c As System.Drawing.Color)

        Dim inPoint(0) As PointF
        inPoint(0) = point
        ' Converts the model point to device pixels before the transform is replaced.
        g.Transform.TransformPoints(inPoint)

        'save graphics state
        Dim state As System.Drawing.Drawing2D.GraphicsState
        state = g.Save()

        g.ResetTransform()
        Dim myMatrix As New System.Drawing.Drawing2D.Matrix()
        myMatrix.Translate(inPoint(0).X, inPoint(0).Y)
        myMatrix.Rotate(-angle)
        ' A negative py_el turns the symbol a further 180° so the arrows point the other way. Zero
        ' is treated like a positive value.
        If py_el < 0 Then myMatrix.Rotate(180)
        g.Transform = myMatrix


        ' The pen is created here and disposed once the strokes are drawn.
        Dim PenForce As New Pen(c, 2)


        Dim x1 As Single = 0
        ' Each of the three arrows (x = 0, 12, -12) has its tip at y=0 and its tail at y=17. With
        ' angle 0 and non-negative py_el they point up toward the anchor, and their barbs go 5
        ' pixels to each side and 4 down.
        g.DrawLine(PenForce, x1, 0, x1, 17)
        g.DrawLine(PenForce, x1, 0, x1 - 5, 4)
        g.DrawLine(PenForce, x1, 0, x1 + 5, 4)

        x1 = 12
        g.DrawLine(PenForce, x1, 0, x1, 17)
        g.DrawLine(PenForce, x1, 0, x1 - 5, 4)
        g.DrawLine(PenForce, x1, 0, x1 + 5, 4)

        x1 = -12
        g.DrawLine(PenForce, x1, 0, x1, 17)
        g.DrawLine(PenForce, x1, 0, x1 - 5, 4)
        g.DrawLine(PenForce, x1, 0, x1 + 5, 4)

        ' Joins the three tails with a bar.
        g.DrawLine(PenForce, -12, 17, 12, 17)
        PenForce.Dispose()

        'restore graphics state
        g.Restore(state)
    End Sub

    '********************************************************************************************************************************************

    Public Shared Sub DrawFrameElementLoadx(ByVal g As System.Drawing.Graphics, ByVal py_el As Double, ByVal point As PointF, ByVal angle As Single, ByVal c As System.Drawing.Color)

        Dim inPoint(0) As PointF
        inPoint(0) = point
        g.Transform.TransformPoints(inPoint)

        'save graphics state
        Dim state As System.Drawing.Drawing2D.GraphicsState
        state = g.Save()

        g.ResetTransform()
        Dim myMatrix As New System.Drawing.Drawing2D.Matrix()
        myMatrix.Translate(inPoint(0).X, inPoint(0).Y)
        ' Rotations prepend and commute, so the net turn is 180° - angle, plus another 180° for
        ' negative py_el. For example, angle 0 with py_el 1 turns 180° and the arrows point right
        ' on screen; py_el -1 makes a full turn and they point left.
        myMatrix.Rotate(180)
        myMatrix.Rotate(-angle)
        If py_el < 0 Then myMatrix.Rotate(180)
        g.Transform = myMatrix


        Dim PenForce As New Pen(c, 2)


        ' Draws two 17-pixel arrows, from -20 to -3 and from 3 to 20, each with its tip at its
        ' left end, leaving a gap around the anchor.
        Dim x1 As Single = -20
        g.DrawLine(PenForce, x1, 0, x1 + 17, 0)
        g.DrawLine(PenForce, x1, 0, x1 + 5, -5)
        g.DrawLine(PenForce, x1, 0, x1 + 5, +5)

        x1 = 3
        g.DrawLine(PenForce, x1, 0, x1 + 17, 0)
        g.DrawLine(PenForce, x1, 0, x1 + 5, -5)
        g.DrawLine(PenForce, x1, 0, x1 + 5, +5)
        PenForce.Dispose()


        'restore graphics state
        g.Restore(state)
    End Sub
    Public Shared Sub DrawFrameElementLoadCustom(ByVal g As System.Drawing.Graphics, ByVal point As PointF, ByVal c As System.Drawing.Color, ByVal Font As Font)
        ' Draws the load marker at a fixed angle of -40°. Loady restores the Graphics state before
        ' it returns, so the transform read next is still the caller's.
        DrawFrameElementLoady(g, +1, point, -40, c)

        Dim inPoint(0) As PointF
        inPoint(0) = point
        g.Transform.TransformPoints(inPoint)

        'save graphics state
        Dim state As System.Drawing.Drawing2D.GraphicsState
        state = g.Save()

        g.ResetTransform()
        Dim myMatrix As New System.Drawing.Drawing2D.Matrix()
        myMatrix.Translate(inPoint(0).X, inPoint(0).Y)
        ' No rotation is applied here, so the asterisk stays upright, 8 pixels left of and 15
        ' above the anchor, whatever the marker's angle.
        g.Transform = myMatrix

        'write text
        Using textBrush As New Drawing.SolidBrush(c)
            g.DrawString("*", Font, textBrush, -8, -15)
        End Using


        'restore graphics state
        g.Restore(state)



    End Sub
#End Region

End Class

#Region "graphics"
''' <summary>
''' Base for items drawn on the canvas. Subclasses draw themselves, answer hit tests within a
''' tolerance delta, and report their bounding box through the four extent properties.
''' </summary>
<Serializable()> Public MustInherit Class DrawingEntity
    Inherits NotifyPropertyChangedClass

    ''' <summary>
    ''' These are plain fields, so changing them raises no change notification, unlike Selected.
    ''' </summary>
    Public CanInteractWhenMouseIsOn As Boolean = True
    Public CanBeSelected As Boolean = True
    Public IsMouseOn As Boolean = False
    Public MustOverride Sub Draw(ByVal g As Drawing.Graphics)
    Public MustOverride Function HitTest(ByVal p As System.Drawing.PointF, ByVal delta As Double) As Boolean
    ''' <summary>
    ''' Pen and brush are excluded from serialization, so a deserialized object does not carry them.
    ''' </summary>
    <NonSerialized()> Public Pen As System.Drawing.Pen = Drawing.Pens.Red
    <NonSerialized()> Public Brush As System.Drawing.Brush = Drawing.Brushes.Red

    Private _Selected As Boolean
    Public Property Selected() As Boolean
        Get
            Return _Selected
        End Get
        Set(ByVal value As Boolean)
            ' The notification is raised on every assignment, even when the value has not changed.
            _Selected = value
            OnPropertyChanged("Selected")
        End Set
    End Property

    Public MustOverride ReadOnly Property xmin() As Double
    Public MustOverride ReadOnly Property xmax() As Double
    Public MustOverride ReadOnly Property ymin() As Double
    Public MustOverride ReadOnly Property ymax() As Double
End Class

''' <summary>
''' Holds the view settings: the visible model window, display flags, diagram scale factors and
''' pixel limits.
''' </summary>
<Serializable()> Public Class DrawingParameters
    Inherits NotifyPropertyChangedClass
    Implements IDeepEquals(Of DrawingParameters)

    'graphic parameters
    Public sx As Double
    ''' <summary>
    ''' sx and sy are plain fields, so changing them raises no notification, unlike the four bounds
    ''' below.
    ''' </summary>
    Public sy As Double

    ''' <summary>
    ''' The default window is x -1..16 and y -1..8, in model length units.
    ''' </summary>
    Private _xmin As Double = -1
    Private _ymin As Double = -1
    Private _xmax As Double = +16
    Private _ymax As Double = +8
    Public Property xmin() As Double
        Get
            Return _xmin
        End Get
        Set(ByVal value As Double)
            _xmin = value
            OnPropertyChanged("xmin")
        End Set
    End Property
    Public Property ymin() As Double
        Get
            Return _ymin
        End Get
        Set(ByVal value As Double)
            _ymin = value
            OnPropertyChanged("ymin")
        End Set
    End Property
    Public Property xmax() As Double
        Get
            Return _xmax
        End Get
        Set(ByVal value As Double)
            _xmax = value
            OnPropertyChanged("xmax")
        End Set
    End Property
    Public Property ymax() As Double
        Get
            Return _ymax
        End Get
        Set(ByVal value As Double)
            _ymax = value
            OnPropertyChanged("ymax")
        End Set
    End Property
    ''' <summary>
    ''' Rescales the four window bounds from the old length unit to the new one through their
    ''' setters, so four change notifications are raised. sx, sy and the diagram scales are left
    ''' unchanged.
    ''' </summary>
    Public Sub ConvertData(ByVal oldUnits As Units, ByVal newUnits As Units)
        xmin = UnitsConverter.ConvertLength(xmin, oldUnits.Length, newUnits.Length)
        xmax = UnitsConverter.ConvertLength(xmax, oldUnits.Length, newUnits.Length)
        ymin = UnitsConverter.ConvertLength(ymin, oldUnits.Length, newUnits.Length)
        ymax = UnitsConverter.ConvertLength(ymax, oldUnits.Length, newUnits.Length)
    End Sub

    Public viewWireFrame As Boolean = False
    Public showLocalAxes As Boolean = False
    Public showEndReleases As Boolean = True
    Public showRigidOffsets As Boolean = True
    Public CanDelete As Boolean = False
    Public CanPanAndZoom As Boolean = True

    Public Node_DrawLabel As Boolean = True
    Public Frame_DrawLabel As Boolean = True
    Public showLabels As Boolean = True
    Public showDimensionLines As Boolean = True

    Public OffsetPixelsFullZoom As Double = 115

    Public can_Select As Boolean = True

    Public showCameraImage As Boolean = True
    Public SnapToGrid As Boolean = True
    Public SnapToMidPoints As Boolean = True
    Public SnapToNodes As Boolean = True
    Public DrawGrid As Boolean = True
    Public DrawRuler As Boolean = True
    Public DrawAxes As Boolean = True
    Public DrawCircleOnCurrentPoint As Boolean = True
    Public ShowDescriptionAtCorner As Boolean = False

    Public showElementNames As Boolean = True
    Public showLoads As Boolean = True
    Public showLoadValues As Boolean = True
    Public showSupports As Boolean = True
    Public showSection As Boolean = False
    Public showMaterial As Boolean = False
    Public showFrameTooltips As Boolean = False

    Public showValuesElementResultDiagrams As Boolean = True
    Public showCurrentLocationResultDiagrams As Boolean = True

    Public showResultsToolTips As Boolean = True
    Public showModes As Boolean = False
    Public showDeformedShape As Boolean = False
    Public showReactions As Boolean = False
    Public showAxialForceDiagram As Boolean = False
    Public showShearForceDiagram As Boolean = False
    Public showMomentDiagram As Boolean = False

    Public DeformedShapeScale As Double = 1
    Public AxialForceDiagramScale As Double = 1
    Public ShearForceDiagramScale As Double = 1
    Public MomentDiagramScale As Double = 1
    ''' <summary>
    ''' ModesScale and ModesScale_estimation have no initializer and start at 0.
    ''' </summary>
    Public ModesScale As Double

    'Estimation
    Public DeformedShapeScale_estimation As Double = 1
    Public AxialForceDiagramScale_estimation As Double = 1
    Public ShearForceDiagramScale_estimation As Double = 1
    Public MomentDiagramScale_estimation As Double = 1
    Public ModesScale_estimation As Double


    Public ModeDiagramMaxValuePixels As Integer = 70
    Public DeformedShapeMaxValuePixels As Integer = 70
    Public AxialForceDiagramMaxValuePixels As Integer = 90
    Public ShearForceDiagramMaxValuePixels As Integer = 90
    Public MomentDiagramMaxValuePixels As Integer = 90

    ''' <summary>
    ''' Builds a new instance and copies the listed members one by one. The five *_estimation fields
    ''' are not among them, so the clone holds a new instance's defaults for those; any new member
    ''' must be added here explicitly to be copied.
    ''' </summary>
    Public Function Clone() As DrawingParameters
        Dim _clone As New DrawingParameters
        With _clone
            ' The bounds are assigned through property setters, so the new object raises its own
            ' change notifications while being filled.
            .xmin = Me.xmin
            .xmax = Me.xmax
            .ymin = Me.ymin
            .ymax = Me.ymax
            .sx = Me.sx
            .sy = Me.sy
            .viewWireFrame = Me.viewWireFrame
            .Node_DrawLabel = Me.Node_DrawLabel
            .Frame_DrawLabel = Me.Frame_DrawLabel
            .showLabels = Me.showLabels
            .showDimensionLines = Me.showDimensionLines


            .SnapToGrid = Me.SnapToGrid
            .SnapToMidPoints = Me.SnapToMidPoints
            .SnapToNodes = Me.SnapToNodes
            .DrawGrid = Me.DrawGrid
            .DrawRuler = Me.DrawRuler
            .DrawAxes = Me.DrawAxes
            .ShowDescriptionAtCorner = Me.ShowDescriptionAtCorner
            .DrawCircleOnCurrentPoint = Me.DrawCircleOnCurrentPoint

            .can_Select = Me.can_Select
            .showCameraImage = Me.showCameraImage
            .CanDelete = Me.CanDelete
            .CanPanAndZoom = Me.CanPanAndZoom
            .showLocalAxes = Me.showLocalAxes
            .showEndReleases = Me.showEndReleases
            .showRigidOffsets = Me.showRigidOffsets


            .showElementNames = Me.showElementNames
            .showLoads = Me.showLoads
            .showLoadValues = Me.showLoadValues

            .showSupports = Me.showSupports

            .showSection = Me.showSection
            .showMaterial = Me.showMaterial
            .showFrameTooltips = Me.showFrameTooltips


            .showValuesElementResultDiagrams = Me.showValuesElementResultDiagrams

            .showCurrentLocationResultDiagrams = Me.showCurrentLocationResultDiagrams

            .showResultsToolTips = Me.showResultsToolTips
            .showModes = Me.showModes
            .showDeformedShape = Me.showDeformedShape
            .showReactions = Me.showReactions
            .showAxialForceDiagram = Me.showAxialForceDiagram
            .showShearForceDiagram = Me.showShearForceDiagram
            .showMomentDiagram = Me.showMomentDiagram

            .ModesScale = Me.ModesScale
            .DeformedShapeScale = Me.DeformedShapeScale
            .AxialForceDiagramScale = Me.AxialForceDiagramScale
            .ShearForceDiagramScale = Me.ShearForceDiagramScale
            .MomentDiagramScale = Me.MomentDiagramScale

            .ModeDiagramMaxValuePixels = Me.ModeDiagramMaxValuePixels
            .DeformedShapeMaxValuePixels = Me.DeformedShapeMaxValuePixels
            .AxialForceDiagramMaxValuePixels = Me.AxialForceDiagramMaxValuePixels
            .ShearForceDiagramMaxValuePixels = Me.ShearForceDiagramMaxValuePixels
            .MomentDiagramMaxValuePixels = Me.MomentDiagramMaxValuePixels

            .OffsetPixelsFullZoom = Me.OffsetPixelsFullZoom
        End With
        Return _clone
    End Function

    ''' <summary>
    ''' Returns False at the first differing member of the listed set, and True otherwise, comparing
    ''' doubles exactly. sx, sy, the scale factors, the pixel limits, showModes, showDeformedShape,
    ''' showReactions and the three diagram flags are not compared, so instances that differ only in
    ''' those count as equal. v must not be Nothing.
    ''' </summary>
    Public Function DeepEquals(ByVal v As DrawingParameters) As Boolean Implements IDeepEquals(Of DrawingParameters).DeepEquals
        With v
            If .xmin <> xmin OrElse _
            .xmax <> xmax OrElse _
            .ymin <> ymin OrElse _
            .ymax <> ymax OrElse _
            .viewWireFrame <> viewWireFrame OrElse _
            .Node_DrawLabel <> Node_DrawLabel OrElse _
            .Frame_DrawLabel <> Frame_DrawLabel OrElse _
            .showLabels <> showLabels OrElse _
            .showDimensionLines <> showDimensionLines OrElse _
            .SnapToGrid <> SnapToGrid OrElse _
            .SnapToMidPoints <> SnapToMidPoints OrElse _
            .SnapToNodes <> SnapToNodes OrElse _
            .DrawGrid <> DrawGrid OrElse _
            .DrawRuler <> DrawRuler OrElse _
            .ShowDescriptionAtCorner <> ShowDescriptionAtCorner OrElse _
            .DrawAxes <> DrawAxes OrElse _
            .DrawCircleOnCurrentPoint <> DrawCircleOnCurrentPoint OrElse _
            .can_Select <> can_Select OrElse _
            .showCameraImage <> showCameraImage OrElse _
            .CanDelete <> CanDelete OrElse _
            .CanPanAndZoom <> CanPanAndZoom OrElse _
            .showElementNames <> showElementNames OrElse _
            .showLoads <> showLoads OrElse _
            .showLoadValues <> showLoadValues OrElse _
            .showSupports <> showSupports OrElse _
            .showSection <> showSection OrElse _
            .showMaterial <> showMaterial OrElse _
            .showFrameTooltips <> showFrameTooltips OrElse _
            .showResultsToolTips <> showResultsToolTips OrElse _
            .showValuesElementResultDiagrams <> showValuesElementResultDiagrams OrElse _
            .showCurrentLocationResultDiagrams <> showCurrentLocationResultDiagrams OrElse _
            .showLocalAxes <> showLocalAxes OrElse _
            .showEndReleases <> showEndReleases OrElse _
            .showRigidOffsets <> showRigidOffsets OrElse _
            .OffsetPixelsFullZoom <> OffsetPixelsFullZoom _
             Then Return False
        End With
        Return True
    End Function
End Class
#End Region
