' Draws one line or arc Segment onto a Graphics surface. Its points are mapped to device
' coordinates with the current transform. The transform is cleared while drawing and the saved
' state is restored afterwards, so the pen works in device units.
Imports Geometry
Imports System.Drawing

<Serializable> Public Class SingleSegment
    Private _seg As Segment
    Public DrawLastSegmentsWithDash As Boolean = False
    Public Property Seg() As Segment
        Get
            Return _seg
        End Get
        Set(ByVal value As Segment)
            _seg = value
        End Set
    End Property
    ''' <summary>
    ''' Any exception inside is caught and dropped, so a failed draw leaves nothing on screen and
    ''' reports no error; arcs with a radius under GeometricParameters.ZeroDist are skipped.
    ''' </summary>
    Public Sub Draw(ByVal g As Graphics, ByVal Pen As Pen)


        Try
            If Seg.Type = SegmentType.arc Then
                If Seg.Radius < GeometricParameters.ZeroDist Then Exit Sub
            End If

            Dim centerF, p1F, p2F, circleboxLeftUpCornerF As System.Drawing.PointF

            p1F.X = Seg.P1.x
            p1F.Y = Seg.P1.y
            p2F.X = Seg.P2.x
            p2F.Y = Seg.P2.y


            If Seg.Type = SegmentType.arc Then
                centerF.X = Seg.ArcCenter.x
                centerF.Y = Seg.ArcCenter.y
                circleboxLeftUpCornerF.X = Seg.ArcCenter.x - Seg.Radius
                circleboxLeftUpCornerF.Y = Seg.ArcCenter.y - Seg.Radius
            End If

            Dim AllPointsF As System.Drawing.PointF()

            ReDim AllPointsF(3)
            AllPointsF(0) = p1F
            AllPointsF(1) = p2F
            AllPointsF(2) = centerF
            AllPointsF(3) = circleboxLeftUpCornerF

            ' World to device is the world transform (the page transform left at its default);
            ' Mono's GDI+ has no Graphics.TransformPoints, but does transform through the matrix.
            Using worldToDevice As System.Drawing.Drawing2D.Matrix = g.Transform
                worldToDevice.TransformPoints(AllPointsF)
            End Using
            Dim originalState As System.Drawing.Drawing2D.GraphicsState = g.Save()
            g.ResetTransform()
            Try


            If Seg.Type = SegmentType.line Then
                g.DrawLine(Pen, AllPointsF(0), AllPointsF(1))
            Else

                ' The radius is measured in device units, as the distance from the mapped center
                ' to the mapped start point.
                Dim Radius As Double = Math.Sqrt(Math.Pow(AllPointsF(2).X - AllPointsF(0).X, 2) + Math.Pow(AllPointsF(2).Y - AllPointsF(0).Y, 2))

                ' The mapped (center minus radius) corner serves as the bottom-left of the box, so
                ' Y moves up by 2 * Radius; the angles are negated to match.
                Dim rect As RectangleF = New RectangleF(AllPointsF(3).X, AllPointsF(3).Y - 2 * Radius, 2 * Radius, 2 * Radius)

                If rect.Width > 0 And rect.Height > 0 Then
                    g.DrawArc(Pen, rect, -Seg.theta1, -Seg.TotalAngle)
                End If
            End If

            Finally
                g.Restore(originalState)
            End Try
        Catch

        End Try

    End Sub

    Public Sub New(ByVal __seg As Segment)
        _seg = __seg
    End Sub
End Class
