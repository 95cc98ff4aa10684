' Draws screen aids for a world-coordinate view on a GDI+ Graphics: a grid anchored at the world
' origin, ruler ticks with value labels inset from the view edges, a dashed line stretched across
' the view, a fixed-pixel circle around a point, and a marker made of a Class1.DrawArrow call plus
' an X at a load point. Callers pass the view bounds xmin..ymax together with sx and sy, which the
' methods hand to Transformations to convert between pixel sizes and world lengths. DrawGrid and
' DrawXLine draw under the caller's world transform. DrawClearLoads and DrawCircleAroundPoint save
' the Graphics state, reset the transform to draw in device units, and restore it before
' returning. DrawRuler instead undoes each local translate and flip with the inverse steps, and it
' measures and draws its labels through the private MeasureString and DrawString helpers.
Imports CommonClasses
Imports System.Drawing
Imports System.Drawing.Drawing2D

Public Class DrawingPrimitives

    ''' <summary>
    ''' Marks a load point by calling Class1.DrawArrow at -90 degrees and then drawing an X in
    ''' device units 30 pixels above the point. The X keeps the same screen size at any zoom because
    ''' it is drawn after the world transform is reset. XPen's width is set to 2 on the caller's own
    ''' pen object and stays that way after return.
    ''' </summary>
    Friend Shared Sub DrawClearLoads(ByVal g As Graphics, ByVal loadPoint As PointF, ByVal PenSupport As Pen, ByVal XPen As Pen)

        ' The point is copied into a one-element array because TransformPoints works on arrays;
        ' after it runs, mypoint1(0) holds the load point in device coordinates, not world units.
        Dim mypoint1(0) As PointF
        mypoint1(0) = loadPoint
        g.Transform.TransformPoints(mypoint1)

        ' The same 30-pixel distance goes to DrawArrow and is used below to place the X, so
        ' changing it moves both together.
        Dim labelDistance As Integer = 30

        ' New Point takes whole numbers, so the Single device coordinates are converted to whole
        ' pixels here.
        Class1.DrawArrow(g, New Point(mypoint1(0).X, mypoint1(0).Y), -90, PenSupport, "", Brushes.AliceBlue, labelDistance, Nothing)

        ' The state is saved before ResetTransform so the Restore at the end gives the caller back
        ' its world transform.
        Dim gs As GraphicsState = g.Save

        g.ResetTransform()
        Dim mycmatrix As New System.Drawing.Drawing2D.Matrix()
        ' Only a translation is set, so drawing units are device units again, with the origin
        ' labelDistance above the load point on screen because device y grows downward.
        mycmatrix.Translate(mypoint1(0).X, mypoint1(0).Y - labelDistance)
        g.Transform = mycmatrix

        XPen.Width = 2
        ' The two strokes cross near the new origin and form an X about 18 pixels across.
        g.DrawLine(XPen, -10, 10, 8, -8)
        g.DrawLine(XPen, -10, -10, 8, 8)

        g.Restore(gs)

    End Sub

    ''' <summary>
    ''' Draws grid lines at every multiple of grid_dist, counted from the world origin, across the
    ''' view rectangle xmin..xmax by ymin..ymax. Four loops walk outward from zero: rightward,
    ''' upward, leftward and downward. The pen passed in is switched to a solid style and given a
    ''' world width worth one horizontal pixel, and it keeps those settings afterwards.
    ''' </summary>
    Friend Shared Sub DrawGrid(ByVal g As Graphics, ByVal grid_dist As Double, ByVal Pen As Pen, ByVal xmin As Single, ByVal ymin As Single, ByVal xmax As Single, ByVal ymax As Single, ByVal sx As Single, ByVal sy As Single)

        ' With a zero spacing the loops would never advance, so nothing is drawn.
        If grid_dist = 0 Then Exit Sub

        Pen.DashStyle = Drawing2D.DashStyle.Solid
        Pen.Width = Transformations.PixelsToWorldHorizontal(1, sx)

        ' Example: grid_dist 10, xmin -25 and xmax 32 give vertical lines at 0, 10, 20 and 30
        ' here, and at 0, -10 and -20 in the third loop, so the line at 0 is drawn twice. Because
        ' every loop starts at 0, a view that lies away from the origin also gets the lines
        ' between the origin and the view.
        Dim x_i As Single = 0
        While (x_i < xmax)
            g.DrawLine(Pen, x_i, ymin, x_i, ymax)
            x_i = x_i + grid_dist
        End While

        x_i = 0
        While (x_i < ymax)
            g.DrawLine(Pen, xmin, x_i, xmax, x_i)
            x_i = x_i + grid_dist
        End While

        x_i = 0
        ' The downward loops test with > against the lower bounds, so they stop before reaching
        ' xmin or ymin, just as the upward loops stop before xmax or ymax.
        While (x_i > xmin)
            g.DrawLine(Pen, x_i, ymin, x_i, ymax)
            x_i = x_i - grid_dist
        End While

        x_i = 0
        While (x_i > ymin)
            g.DrawLine(Pen, xmin, x_i, xmax, x_i)
            x_i = x_i - grid_dist
        End While

    End Sub

    ''' <summary>
    ''' Draws an inset frame and tick marks with value labels along all four sides of the view.
    ''' Through the two ByRef arguments it reports the largest label width met along x and the
    ''' largest label height met along y, in world units rounded by CInt. Ticks fall every grid_dist
    ''' / local_RulerLoopCounter world units, starting from 0. Every local_RulerLoopCounter-th tick,
    ''' one per multiple of grid_dist, is a major tick of RulerMajorLinePixels with a label; the
    ''' others are minor ticks of RulerMinorLinePixels.
    ''' </summary>
    Friend Shared Sub DrawRuler( _
        ByVal g As Graphics, _
        ByVal grid_dist As Double, _
        ByVal RulerSubDivisions As Integer, _
        ByVal RulerOffsetPixels As Integer, _
        ByVal RulerMajorLinePixels As Integer, _
        ByVal RulerMinorLinePixels As Integer, _
        ByVal RulerColor As Color, _
        ByVal RulerUnitsFont As Font, _
        ByVal RulerUnitsColor As Color, _
        ByRef MaximumWidthVerticalRulerValues As Integer, _
        ByRef MaximumHeightHorizontalRulerValues As Integer, _
        ByVal xmin As Single, ByVal ymin As Single, ByVal xmax As Single, ByVal ymax As Single, ByVal sx As Single, ByVal sy As Single, _
        ByVal rulerUnits As CommonClasses.Units)


        ' Both outputs start at zero on each call, so they cover only the labels measured in this
        ' pass, including labels later skipped for lack of room.
        MaximumWidthVerticalRulerValues = 0
        MaximumHeightHorizontalRulerValues = 0

        ' in case there are too many divisions we reduce the number of divisions
        Dim local_RulerLoopCounter As Integer = RulerSubDivisions
        ' Pixel length of one subdivision, taken from the smaller of the two axis scales so the
        ' spacing test holds on both axes; CInt rounds it to a whole pixel.
        Dim local_distancePixelsSubdivision As Integer = _
            CInt(Math.Min( _
            Transformations.WorldToPixelsHorizontal(grid_dist, sx), _
            Transformations.WorldToPixelsVertical(grid_dist, sy) _
            ) / RulerSubDivisions)

        ' Example: grid_dist spans 20 pixels and RulerSubDivisions is 10, so a subdivision is 2
        ' pixels. Then 2 / 3 * 10 = 6.67 rounds to 7 subdivisions, about 2.9 pixels apart.
        ' Math.Max keeps the reduced count at 1 or more.
        If local_distancePixelsSubdivision < 3 Then
            local_RulerLoopCounter = CInt(Math.Max(1, local_distancePixelsSubdivision / 3 * RulerSubDivisions))
        End If

        ' The font size, given in pixels, is turned into a world height. The MeasureString and
        ' DrawString helpers multiply it by the transform's vertical scale, which gives back a
        ' pixel-sized font whatever the zoom.
        Dim local_RulerUnitsFont As Font = _
            New Font(RulerUnitsFont.FontFamily, _
                     Transformations.PixelsToWorldVertical(RulerUnitsFont.Size, sy), _
                     RulerUnitsFont.Style)

        ' Draw the four lines of the ruler
        g.DrawLine( _
            New Pen(RulerColor, 0), _
            xmin + Transformations.PixelsToWorldHorizontal(RulerOffsetPixels, sx), _
            ymax - Transformations.PixelsToWorldVertical(RulerOffsetPixels, sy), _
            xmax - Transformations.PixelsToWorldHorizontal(RulerOffsetPixels, sx), _
            ymax - Transformations.PixelsToWorldVertical(RulerOffsetPixels, sy))
        ' A pen of width 0 draws one device pixel wide in GDI+ regardless of the world transform,
        ' so the frame and all ticks stay hairlines at any zoom.
        g.DrawLine( _
            New Pen(RulerColor, 0), _
            xmin + Transformations.PixelsToWorldHorizontal(RulerOffsetPixels, sx), _
            ymin + Transformations.PixelsToWorldVertical(RulerOffsetPixels, sy), _
            xmax - Transformations.PixelsToWorldHorizontal(RulerOffsetPixels, sx), _
            ymin + Transformations.PixelsToWorldVertical(RulerOffsetPixels, sy))
        g.DrawLine( _
            New Pen(RulerColor, 0), _
            xmax - Transformations.PixelsToWorldHorizontal(RulerOffsetPixels, sx), _
            ymin + Transformations.PixelsToWorldVertical(RulerOffsetPixels, sy), _
            xmax - Transformations.PixelsToWorldHorizontal(RulerOffsetPixels, sx), _
            ymax - Transformations.PixelsToWorldVertical(RulerOffsetPixels, sy))
        g.DrawLine( _
            New Pen(RulerColor, 0), _
            xmin + Transformations.PixelsToWorldHorizontal(RulerOffsetPixels, sx), _
            ymin + Transformations.PixelsToWorldVertical(RulerOffsetPixels, sy), _
            xmin + Transformations.PixelsToWorldHorizontal(RulerOffsetPixels, sx), _
            ymax - Transformations.PixelsToWorldVertical(RulerOffsetPixels, sy))

        ' Draw the first short horizontal line, in the middle of which we write "0 in" or "0 m" or etc.
        Dim lastUnitNumberStringDrawnmaxPosition As Double = System.Double.MinValue

        ' vertical ruler marks
        Dim x_i As Double = 0
        ' RulerLoopCounter cycles from 0 to local_RulerLoopCounter - 1 and is 0 on the ticks at
        ' multiples of grid_dist, which get the long mark and a label.
        Dim RulerLoopCounter As Integer = 0

        ' The For bounds and step are evaluated once, so the loop runs from 0 to the right inset
        ' line, and the top and bottom rulers share each tick position.
        For position As Double = x_i To xmax - Transformations.PixelsToWorldHorizontal(RulerOffsetPixels, sx) Step grid_dist / local_RulerLoopCounter

            If RulerLoopCounter = 0 Then
                g.DrawLine( _
                    New Pen(RulerColor, 0), _
                    CSng(position), _
                    ymax - Transformations.PixelsToWorldVertical(RulerOffsetPixels, sy), _
                    CSng(position), _
                    ymax - Transformations.PixelsToWorldVertical(RulerOffsetPixels + RulerMajorLinePixels, sy))

                ' Draw the number and possibly also the unit (inches, meters, etc.)
                g.TranslateTransform(position, ymax - _
                                    Transformations.PixelsToWorldVertical(RulerOffsetPixels + RulerMajorLinePixels, sy))
                ' Moving the origin to the tick end and flipping y lets the label offsets below be
                ' written in a mirrored local frame. The ScaleTransform and TranslateTransform
                ' after drawing undo these two steps in reverse order. That order is needed
                ' because each call is prepended to the current matrix.
                g.ScaleTransform(1, -1)

                ' Only write the unit number if it has enough space i.e. the string is not too long
                Dim unitString As String = rulerUnits.ConvertToString(position, Units.ValueType.Length)

                ' The size comes back in world units, so it can be compared directly with
                ' positions along the axis.
                Dim unitStringSize As SizeF = MeasureString(g, unitString, local_RulerUnitsFont)
                MaximumWidthVerticalRulerValues = CInt(Math.Max(MaximumWidthVerticalRulerValues, unitStringSize.Width))
                Dim newPositionWhereStringMustStart As Double = (position - unitStringSize.Width / 2)
                ' A label is drawn only if its left edge lies past the right edge of the last
                ' label drawn. Example: with grid_dist 10 and labels 12 units wide, the label at 0
                ' covers -6..6. At 10 it would start at 4, which is not past 6, so it is skipped;
                ' at 20 it starts at 14 and is drawn. The first label always passes because the
                ' limit starts at Double.MinValue.
                Dim drawUnitString As Boolean = newPositionWhereStringMustStart > lastUnitNumberStringDrawnmaxPosition

                If drawUnitString Then
                    ' The x offset of minus half the width centres the label on the tick, and y 0
                    ' puts the label's top-left corner at the tick end.
                    DrawString(g, _
                        unitString, _
                        local_RulerUnitsFont, _
                        New SolidBrush(RulerUnitsColor), _
                        -unitStringSize.Width / 2, _
                        0)
                    ' Only a drawn label moves the limit, so a skipped label leaves its room to
                    ' the next one.
                    lastUnitNumberStringDrawnmaxPosition = position + unitStringSize.Width / 2
                End If


                g.ScaleTransform(1, -1)
                g.TranslateTransform(-position, -( _
                                ymax - Transformations.PixelsToWorldVertical(RulerOffsetPixels + RulerMajorLinePixels, sy)))

                ' Draw ruler on the bottom of the drawing (in reality, on top of the drawing because everything is flipped
                g.DrawLine( _
                    New Pen(RulerColor, 0), _
                    CSng(position), _
                    ymin + Transformations.PixelsToWorldVertical(RulerOffsetPixels, sy), _
                    CSng(position), _
                    ymin + Transformations.PixelsToWorldVertical(RulerOffsetPixels + RulerMajorLinePixels, sy))

                ' Draw the number and possibly also the unit (inches, meters, etc.)
                g.TranslateTransform(position, ymin + _
                                    Transformations.PixelsToWorldVertical(RulerOffsetPixels + RulerMajorLinePixels, sy))
                g.ScaleTransform(1, -1)

                ' The string and size are recomputed for the bottom ruler, but drawUnitString
                ' keeps the top ruler's decision, so both rulers label the same positions.
                unitString = rulerUnits.ConvertToString(position, Units.ValueType.Length)

                unitStringSize = MeasureString(g, unitString, local_RulerUnitsFont)
                MaximumWidthVerticalRulerValues = CInt(Math.Max(MaximumWidthVerticalRulerValues, unitStringSize.Width))


                If drawUnitString Then
                    ' The y offset of minus the height shifts the box by its own height, so in the
                    ' flipped frame it ends at the tick end instead of starting there as the top
                    ' label does.
                    DrawString(g, _
                        unitString, _
                        local_RulerUnitsFont, _
                        New SolidBrush(RulerUnitsColor), _
                        -unitStringSize.Width / 2, _
                        (-unitStringSize.Height))
                End If

                g.ScaleTransform(1, -1)
                g.TranslateTransform(-position, -( _
                                ymin + Transformations.PixelsToWorldVertical(RulerOffsetPixels + RulerMajorLinePixels, sy)))
            Else
                ' Draw ruler on the top of the drawing
                g.DrawLine( _
                     New Pen(RulerColor, 0), _
                     CSng(position), _
                     ymax - Transformations.PixelsToWorldVertical(RulerOffsetPixels, sy), _
                     CSng(position), _
                     ymax - Transformations.PixelsToWorldVertical(RulerOffsetPixels + RulerMinorLinePixels, sy))

                ' Draw ruler on the bottom of the drawing (in reality, on top of the drawing because everything is flipped
                g.DrawLine( _
                    New Pen(RulerColor, 0), _
                    CSng(position), _
                    ymin + Transformations.PixelsToWorldVertical(RulerOffsetPixels, sy), _
                    CSng(position), _
                    ymin + Transformations.PixelsToWorldVertical(RulerOffsetPixels + RulerMinorLinePixels, sy))
            End If

            x_i = position
            ' Mod wraps the counter to 0 after local_RulerLoopCounter steps. With a count of 5,
            ' steps 0, 5, 10 and so on are major.
            RulerLoopCounter = (RulerLoopCounter + 1) Mod local_RulerLoopCounter
        Next

        ' For the leftward pass the limit is the left edge of the last label drawn, so it starts
        ' at Double.MaxValue and the first label always qualifies.
        lastUnitNumberStringDrawnmaxPosition = System.Double.MaxValue


        x_i = 0
        RulerLoopCounter = 0

        ' This pass starts at 0 again, so the tick and label at 0 are drawn a second time, then it
        ' steps leftward down to the left inset line.
        For position As Double = x_i To xmin + Transformations.PixelsToWorldHorizontal(RulerOffsetPixels, sx) Step -grid_dist / local_RulerLoopCounter

            If RulerLoopCounter = 0 Then

                ' Draw ruler on the top of the drawing
                g.DrawLine( _
                    New Pen(RulerColor, 0), _
                    CSng(position), _
                    ymax - Transformations.PixelsToWorldVertical(RulerOffsetPixels, sy), _
                    CSng(position), _
                    ymax - Transformations.PixelsToWorldVertical(RulerOffsetPixels + RulerMajorLinePixels, sy))

                ' Draw the number and possibly also the unit (inches, meters, etc.)
                g.TranslateTransform(position, ymax - _
                                    Transformations.PixelsToWorldVertical(RulerOffsetPixels + RulerMajorLinePixels, sy))
                g.ScaleTransform(1, -1)

                ' Only write the unit number if it has enough space i.e. the string is not too long
                Dim unitString As String = rulerUnits.ConvertToString(position, Units.ValueType.Length)

                Dim unitStringSize As SizeF = MeasureString(g, unitString, local_RulerUnitsFont)
                MaximumWidthVerticalRulerValues = CInt(Math.Max(MaximumWidthVerticalRulerValues, unitStringSize.Width))
                Dim newPositionWhereStringMustStart As Double = (position + unitStringSize.Width / 2)
                ' This mirrors the rightward test: the label's right edge must lie left of the
                ' last drawn label's left edge.
                Dim drawUnitString As Boolean = newPositionWhereStringMustStart < lastUnitNumberStringDrawnmaxPosition


                If drawUnitString Then
                    DrawString(g, _
                        unitString, _
                        local_RulerUnitsFont, _
                        New SolidBrush(RulerUnitsColor), _
                        -unitStringSize.Width / 2, _
                        0)
                    ' Stores this label's left edge as the limit for the next label further left.
                    lastUnitNumberStringDrawnmaxPosition = position - unitStringSize.Width / 2
                End If

                g.ScaleTransform(1, -1)
                g.TranslateTransform(-position, -( _
                                ymax - Transformations.PixelsToWorldVertical(RulerOffsetPixels + RulerMajorLinePixels, sy)))


                ' Draw ruler on the bottom of the drawing (in reality, on top of the drawing because everything is flipped
                g.DrawLine( _
                    New Pen(RulerColor, 0), _
                    CSng(position), _
                    ymin + Transformations.PixelsToWorldVertical(RulerOffsetPixels, sy), _
                    CSng(position), _
                    ymin + Transformations.PixelsToWorldVertical(RulerOffsetPixels + RulerMajorLinePixels, sy))

                ' Draw the number and possibly also the unit (inches, meters, etc.)
                g.TranslateTransform(position, ymin + _
                                    Transformations.PixelsToWorldVertical(RulerOffsetPixels + RulerMajorLinePixels, sy))
                g.ScaleTransform(1, -1)

                unitString = rulerUnits.ConvertToString(position, Units.ValueType.Length)

                unitStringSize = MeasureString(g, unitString, local_RulerUnitsFont)
                MaximumWidthVerticalRulerValues = CInt(Math.Max(MaximumWidthVerticalRulerValues, unitStringSize.Width))
                If drawUnitString Then
                    DrawString(g, _
                        unitString, _
                        local_RulerUnitsFont, _
                        New SolidBrush(RulerUnitsColor), _
                        -unitStringSize.Width / 2, _
                        (-unitStringSize.Height))
                End If

                g.ScaleTransform(1, -1)
                g.TranslateTransform(-position, -( _
                                ymin + Transformations.PixelsToWorldVertical(RulerOffsetPixels + RulerMajorLinePixels, sy)))
            Else
                ' Draw ruler on the top of the drawing
                g.DrawLine( _
                     New Pen(RulerColor, 0), _
                     CSng(position), _
                     ymax - Transformations.PixelsToWorldVertical(RulerOffsetPixels, sy), _
                     CSng(position), _
                     ymax - Transformations.PixelsToWorldVertical(RulerOffsetPixels + RulerMinorLinePixels, sy))

                ' Draw ruler on the bottom of the drawing (in reality, on top of the drawing because everything is flipped
                g.DrawLine( _
                    New Pen(RulerColor, 0), _
                    CSng(position), _
                    ymin + Transformations.PixelsToWorldVertical(RulerOffsetPixels, sy), _
                    CSng(position), _
                    ymin + Transformations.PixelsToWorldVertical(RulerOffsetPixels + RulerMinorLinePixels, sy))
            End If

            x_i = position
            RulerLoopCounter = (RulerLoopCounter + 1) Mod local_RulerLoopCounter
        Next


        ' we repeat everything for the horizontal ruler

        lastUnitNumberStringDrawnmaxPosition = System.Double.MinValue


        x_i = 0
        RulerLoopCounter = 0

        ' The horizontal ruler follows the same scheme along y, with ticks on the right side
        ' pointing in from xmax and on the left side pointing in from xmin. Here label overlap is
        ' measured with heights instead of widths.
        For position As Double = x_i To ymax - Transformations.PixelsToWorldVertical(RulerOffsetPixels, sy) Step grid_dist / local_RulerLoopCounter

            If RulerLoopCounter = 0 Then
                g.DrawLine( _
                    New Pen(RulerColor, 0), _
                    xmax - Transformations.PixelsToWorldHorizontal(RulerOffsetPixels, sx), _
                    CSng(position), _
                    xmax - Transformations.PixelsToWorldHorizontal(RulerOffsetPixels + RulerMajorLinePixels, sx), _
                    CSng(position))

                ' Draw the number and possibly also the unit (inches, meters, etc.)
                g.TranslateTransform(xmax - _
                                    Transformations.PixelsToWorldHorizontal(RulerOffsetPixels + RulerMajorLinePixels, sx), position)
                g.ScaleTransform(1, -1)

                ' Only write the unit number if it has enough space i.e. the string is not too long
                Dim unitString As String = rulerUnits.ConvertToString(position, Units.ValueType.Length)

                Dim unitStringSize As SizeF = MeasureString(g, unitString, local_RulerUnitsFont)
                MaximumHeightHorizontalRulerValues = CInt(Math.Max(MaximumHeightHorizontalRulerValues, unitStringSize.Height))
                Dim newPositionWhereStringMustStart As Double = (position - unitStringSize.Height / 2)
                ' Besides the overlap test, a label is shown only if its tick lies at least one
                ' grid_dist below the top inset line. Example: if ymax minus the inset is 95 and
                ' grid_dist is 10, labels stop at 85 and the major tick at 90 stays unlabelled.
                Dim drawUnitString As Boolean = (newPositionWhereStringMustStart > lastUnitNumberStringDrawnmaxPosition) And position <= ymax - _
                       Transformations.PixelsToWorldVertical(RulerOffsetPixels, sy) - grid_dist

                If drawUnitString Then
                    ' The offset of minus the width makes the label end at the tick end on the
                    ' right ruler, and minus half the height centres it vertically on the tick.
                    DrawString(g, _
                        unitString, _
                        local_RulerUnitsFont, _
                        New SolidBrush(RulerUnitsColor), _
                        -unitStringSize.Width, _
                        -unitStringSize.Height / 2 _
                        )
                    lastUnitNumberStringDrawnmaxPosition = position + unitStringSize.Height / 2
                End If


                g.ScaleTransform(1, -1)
                g.TranslateTransform(-( _
                                xmax - Transformations.PixelsToWorldHorizontal(RulerOffsetPixels + RulerMajorLinePixels, sx)), -position)

                ' Draw ruler on the bottom of the drawing (in reality, on top of the drawing because everything is flipped
                g.DrawLine( _
                    New Pen(RulerColor, 0), _
                    xmin + Transformations.PixelsToWorldHorizontal(RulerOffsetPixels, sx), _
                    CSng(position), _
                    xmin + Transformations.PixelsToWorldHorizontal(RulerOffsetPixels + RulerMajorLinePixels, sx), _
                    CSng(position))

                ' Draw the number and possibly also the unit (inches, meters, etc.)
                g.TranslateTransform(xmin + _
                                    Transformations.PixelsToWorldHorizontal(RulerOffsetPixels + RulerMajorLinePixels, sx), position)
                g.ScaleTransform(1, -1)

                unitString = rulerUnits.ConvertToString(position, Units.ValueType.Length)

                unitStringSize = MeasureString(g, unitString, local_RulerUnitsFont)
                MaximumHeightHorizontalRulerValues = CInt(Math.Max(MaximumHeightHorizontalRulerValues, unitStringSize.Height))

                If drawUnitString Then
                    ' On the left ruler the label starts at the tick end (x offset 0), with the
                    ' same vertical centring.
                    DrawString(g, _
                        unitString, _
                        local_RulerUnitsFont, _
                        New SolidBrush(RulerUnitsColor), _
                        0, _
                        (-unitStringSize.Height / 2))
                End If

                g.ScaleTransform(1, -1)
                g.TranslateTransform(-( _
                                xmin + Transformations.PixelsToWorldHorizontal(RulerOffsetPixels + RulerMajorLinePixels, sx)), -position)
            Else
                ' Draw ruler on the top of the drawing
                g.DrawLine( _
                     New Pen(RulerColor, 0), _
                     xmax - Transformations.PixelsToWorldHorizontal(RulerOffsetPixels, sx), _
                     CSng(position), _
                     xmax - Transformations.PixelsToWorldHorizontal(RulerOffsetPixels + RulerMinorLinePixels, sx), _
                     CSng(position))

                ' Draw ruler on the bottom of the drawing (in reality, on top of the drawing because everything is flipped
                g.DrawLine( _
                    New Pen(RulerColor, 0), _
                    xmin + Transformations.PixelsToWorldHorizontal(RulerOffsetPixels, sx), _
                    CSng(position), _
                    xmin + Transformations.PixelsToWorldHorizontal(RulerOffsetPixels + RulerMinorLinePixels, sx), _
                    CSng(position))
            End If

            x_i = position
            RulerLoopCounter = (RulerLoopCounter + 1) Mod local_RulerLoopCounter
        Next

        ' In the downward pass along y the limit starts at Double.MaxValue and follows the lower
        ' edge of the last label drawn.
        lastUnitNumberStringDrawnmaxPosition = System.Double.MaxValue

        x_i = 0
        RulerLoopCounter = 0

        For position As Double = x_i To ymin + Transformations.PixelsToWorldVertical(RulerOffsetPixels, sy) Step -grid_dist / local_RulerLoopCounter

            If RulerLoopCounter = 0 Then
                g.DrawLine( _
                    New Pen(RulerColor, 0), _
                    xmax - Transformations.PixelsToWorldHorizontal(RulerOffsetPixels, sx), _
                    CSng(position), _
                    xmax - Transformations.PixelsToWorldHorizontal(RulerOffsetPixels + RulerMajorLinePixels, sx), _
                    CSng(position))

                ' Draw the number and possibly also the unit (inches, meters, etc.)
                g.TranslateTransform(xmax - _
                                    Transformations.PixelsToWorldHorizontal(RulerOffsetPixels + RulerMajorLinePixels, sx), position)
                g.ScaleTransform(1, -1)

                ' Only write the unit number if it has enough space i.e. the string is not too long
                Dim unitString As String = rulerUnits.ConvertToString(position, Units.ValueType.Length)

                Dim unitStringSize As SizeF = MeasureString(g, unitString, local_RulerUnitsFont)
                MaximumHeightHorizontalRulerValues = CInt(Math.Max(MaximumHeightHorizontalRulerValues, unitStringSize.Height))
                Dim newPositionWhereStringMustStart As Double = (position + unitStringSize.Height / 2)
                ' This mirrors the rule at the top: a label needs its tick at least one grid_dist
                ' above the bottom inset line, and its upper edge must lie below the lower edge of
                ' the last label drawn.
                Dim drawUnitString As Boolean = (newPositionWhereStringMustStart < lastUnitNumberStringDrawnmaxPosition) And position >= ymin + _
                        Transformations.PixelsToWorldVertical(RulerOffsetPixels, sy) + grid_dist

                If drawUnitString Then
                    DrawString(g, _
                        unitString, _
                        local_RulerUnitsFont, _
                        New SolidBrush(RulerUnitsColor), _
                        -unitStringSize.Width, _
                        -unitStringSize.Height / 2 _
                        )
                    lastUnitNumberStringDrawnmaxPosition = position - unitStringSize.Height / 2
                End If


                g.ScaleTransform(1, -1)
                g.TranslateTransform(-( _
                                xmax - Transformations.PixelsToWorldHorizontal(RulerOffsetPixels + RulerMajorLinePixels, sx)), -position)

                ' Draw ruler on the bottom of the drawing (in reality, on top of the drawing because everything is flipped
                g.DrawLine( _
                    New Pen(RulerColor, 0), _
                    xmin + Transformations.PixelsToWorldHorizontal(RulerOffsetPixels, sx), _
                    CSng(position), _
                    xmin + Transformations.PixelsToWorldHorizontal(RulerOffsetPixels + RulerMajorLinePixels, sx), _
                    CSng(position))

                ' Draw the number and possibly also the unit (inches, meters, etc.)
                g.TranslateTransform(xmin + _
                                    Transformations.PixelsToWorldHorizontal(RulerOffsetPixels + RulerMajorLinePixels, sx), position)
                g.ScaleTransform(1, -1)

                unitString = rulerUnits.ConvertToString(position, Units.ValueType.Length)

                unitStringSize = MeasureString(g, unitString, local_RulerUnitsFont)
                MaximumHeightHorizontalRulerValues = CInt(Math.Max(MaximumHeightHorizontalRulerValues, unitStringSize.Height))

                If drawUnitString Then
                    DrawString(g, _
                        unitString, _
                        local_RulerUnitsFont, _
                        New SolidBrush(RulerUnitsColor), _
                        0, _
                        (-unitStringSize.Height / 2))
                End If

                g.ScaleTransform(1, -1)
                g.TranslateTransform(-( _
                                xmin + Transformations.PixelsToWorldHorizontal(RulerOffsetPixels + RulerMajorLinePixels, sx)), -position)
            Else
                ' Draw ruler on the top of the drawing
                g.DrawLine( _
                     New Pen(RulerColor, 0), _
                     xmax - Transformations.PixelsToWorldHorizontal(RulerOffsetPixels, sx), _
                     CSng(position), _
                     xmax - Transformations.PixelsToWorldHorizontal(RulerOffsetPixels + RulerMinorLinePixels, sx), _
                     CSng(position))

                ' Draw ruler on the bottom of the drawing (in reality, on top of the drawing because everything is flipped
                g.DrawLine( _
                    New Pen(RulerColor, 0), _
                    xmin + Transformations.PixelsToWorldHorizontal(RulerOffsetPixels, sx), _
                    CSng(position), _
                    xmin + Transformations.PixelsToWorldHorizontal(RulerOffsetPixels + RulerMinorLinePixels, sx), _
                    CSng(position))
            End If

            x_i = position
            RulerLoopCounter = (RulerLoopCounter + 1) Mod local_RulerLoopCounter
        Next

    End Sub


    ''' <summary>
    ''' Draws a dashed one-pixel line through Point1 and Point2, lengthened so its ends lie on the
    ''' view's left and right bounds, or on its top and bottom bounds when the points share an X.
    ''' Point1 and Point2 are structures passed ByVal, so the edits below change local copies only.
    ''' </summary>
    Friend Shared Sub DrawXLine(ByVal g As Graphics, ByVal Point1 As PointF, ByVal Point2 As PointF, ByVal xmin As Single, ByVal ymin As Single, ByVal xmax As Single, ByVal ymax As Single, ByVal sx As Single, ByVal sy As Single)

        Dim new_Point1 As New PointF
        Dim new_Point2 As New PointF

        Dim pen1 As New Pen(Color.Black, 0)

        Dim ang_rad As Double
        Dim a As Double

        ' Equal X values would make the slope divide by zero, so a vertical line keeps its X and
        ' spans ymax to ymin.
        If Point1.X = Point2.X Then
            Point1.Y = ymax
            Point2.Y = ymin
        Else
            ' These are the slope and intercept of y = ang_rad * x + a. Example: (0, 0) and (1, 2)
            ' give slope 2 and a = 0; with xmin -5 and xmax 5 the line runs from (-5, -10) to (5,
            ' 10).
            ang_rad = (Point2.Y - Point1.Y) / (Point2.X - Point1.X)
            a = Point1.Y - ang_rad * Point1.X

            ' The endpoint order follows the input: if Point1 lies to the right, the extended
            ' Point1 moves to xmax, so the line keeps its direction. Only the x bounds are used,
            ' so for a steep line the y values can fall well outside ymin..ymax.
            If Point1.X > Point2.X Then
                Point1.X = xmax
                Point1.Y = (ang_rad * Point1.X + a)
                Point2.X = xmin
                Point2.Y = (ang_rad * Point2.X + a)
            Else
                Point1.X = xmin
                Point1.Y = (ang_rad * Point1.X + a)
                Point2.X = xmax
                Point2.Y = (ang_rad * Point2.X + a)
            End If
        End If

        new_Point1.X = Point1.X
        new_Point1.Y = Point1.Y
        new_Point2.X = Point2.X
        new_Point2.Y = Point2.Y

        ' Set round join to remove the possibility of spikes at joints between line segments 
        pen1.Alignment = System.Drawing.Drawing2D.PenAlignment.Center
        pen1.LineJoin = System.Drawing.Drawing2D.LineJoin.Round
        pen1.EndCap = System.Drawing.Drawing2D.LineCap.RoundAnchor
        pen1.StartCap = System.Drawing.Drawing2D.LineCap.RoundAnchor
        pen1.DashStyle = Drawing2D.DashStyle.Dash
        ' Dash and gap lengths are multiples of the pen width, so this gives equal dashes and gaps
        ' as long as the width.
        pen1.DashPattern = New Single(1) {1, 1}

        ' The width is one pixel expressed in world units through the horizontal scale, because
        ' the line is drawn under the caller's world transform.
        pen1.Width = Transformations.PixelsToWorldHorizontal(1, sx)
        g.DrawLine(pen1, new_Point1, new_Point2)

    End Sub

    ''' <summary>
    ''' Draws a circle of radius_pixels around p, optionally filled. The transform is reset first,
    ''' so the radius is in device units and the circle keeps its screen size at any zoom.
    ''' </summary>
    Friend Shared Sub DrawCircleAroundPoint(ByVal g As Graphics, _
            ByVal p As PointF, _
            ByVal Pen As Pen, _
            ByVal radius_pixels As Integer, _
            ByVal xmin As Single, _
            ByVal ymin As Single, _
            ByVal xmax As Single, _
            ByVal ymax As Single, ByVal sx As Single, ByVal sy As Single, _
            Optional ByVal PointIsGivenInWorldSys As Boolean = True, _
            Optional ByVal Fill As Boolean = False, _
            Optional ByVal fillBrush As Brush = Nothing)

        Dim new_p As PointF
        Dim mystate As System.Drawing.Drawing2D.GraphicsState
        mystate = g.Save

        g.ResetTransform()

        ' A world point goes through Transformations.TransformToDevice with the view bounds and
        ' scales; when PointIsGivenInWorldSys is False, p must already be in device coordinates.
        If PointIsGivenInWorldSys Then
            Dim old_p As New PointF(p.X, p.Y)
            new_p = CType(Transformations.TransformToDevice(old_p, xmin, ymin, xmax, ymax, sx, sy), PointF)
        Else
            new_p = New PointF(p.X, p.Y)
        End If

        ' The bounding square is centred on the point: its corner lies radius_pixels left of and
        ' above the centre, and each side is twice the radius.
        g.DrawEllipse(Pen, CSng(new_p.X - radius_pixels), CSng(new_p.Y - radius_pixels), CSng(2 * radius_pixels), CSng(2 * radius_pixels))

        ' fillBrush is read only when Fill is True, and it is painted over the same square after
        ' the outline.
        If Fill Then
            g.FillEllipse(fillBrush, CSng(new_p.X - radius_pixels), CSng(new_p.Y - radius_pixels), CSng(2 * radius_pixels), CSng(2 * radius_pixels))
        End If

        ' Restoring the state brings back the caller's world transform, which the ResetTransform
        ' above had cleared.
        g.Restore(mystate)

    End Sub

    ''' <summary>
    ''' MeasureString and DrawString of a font sized in world units, done in pixels: libgdiplus
    ''' lays text out on whole world units, so under the scaled world transform it would measure
    ''' whole units and place the text up to a unit away. The size is returned in world units, and
    ''' the text's top left corner is the world point (x, y).
    ''' </summary>
    Private Shared Function MeasureString(ByVal g As Graphics, ByVal text As String, ByVal worldFont As Font) As SizeF
        ' Elements(0) and Elements(3) are the matrix's x and y scale entries (M11 and M22).
        ' Math.Abs is applied because a flipped axis makes its entry negative.
        Dim m() As Single = g.Transform.Elements
        Dim state As GraphicsState = g.Save()
        g.ResetTransform()
        ' Example: a world font size of 0.5 with a y scale of -20 becomes a 10-pixel font. If the
        ' text then measures 40 by 12 pixels and the x scale is 20, the result is 2 by 0.6 world
        ' units.
        Dim size As SizeF = g.MeasureString(text, New Font(worldFont.FontFamily, worldFont.Size * Math.Abs(m(3)), worldFont.Style))
        g.Restore(state)
        Return New SizeF(size.Width / Math.Abs(m(0)), size.Height / Math.Abs(m(3)))
    End Function

    ''' <summary>
    ''' Only the anchor (x, y) goes through the current transform. The text itself is drawn in
    ''' device units after the reset, so the world transform never mirrors or rotates it, and its
    ''' size comes from the vertical scale alone.
    ''' </summary>
    Private Shared Sub DrawString(ByVal g As Graphics, ByVal text As String, ByVal worldFont As Font, ByVal brush As Brush, ByVal x As Single, ByVal y As Single)
        Dim p() As PointF = {New PointF(x, y)}
        ' Graphics.Transform returns a copy of the matrix, so TransformPoints rewrites only p and
        ' leaves g's transform as it was.
        g.Transform.TransformPoints(p)
        Dim pixelsPerUnit As Single = Math.Abs(g.Transform.Elements(3))
        Dim state As GraphicsState = g.Save()
        g.ResetTransform()
        g.DrawString(text, New Font(worldFont.FontFamily, worldFont.Size * pixelsPerUnit, worldFont.Style), brush, p(0))
        g.Restore(state)
    End Sub

End Class
