' Draw maps the segment's endpoints, and for arcs its centre and bounding-square corner, through
' the Graphics transform by hand. It then draws with the transform reset, so the Pen is not scaled
' by the world transform. The caller's state is restored afterwards, and any exception is silently
' swallowed.
Option Strict On
Imports Geometry
<Serializable()> Public Class SingleSegment
    Private _seg As Segment
    Public Property Seg() As Segment
        Set(ByVal value As Segment)
            _seg = value
        End Set
        Get
            Return _seg
        End Get
    End Property

    Public DrawLastSegmentsWithDash As Boolean = False

    Public Sub New(ByVal __seg As Segment)
        _seg = __seg
    End Sub
    Public Sub Draw(ByVal g As  System.Drawing.Graphics, ByVal Pen As System.Drawing.Pen)
        Try
            'Check zero legth arcs and exit
            If Me.Seg.Type = SegmentType.CircularArc Then
                ' Arcs with radius below ZeroDist draw nothing.
                If Me.Seg.Radius < GeometricParameters.ZeroDist Then Return
            End If

            'Create the points to transform
            Dim A, B, C, D As New PointF
            A.X = CSng(Seg.P1.X)
            A.Y = CSng(Seg.P1.Y)
            B.X = CSng(Seg.P2.X)
            B.Y = CSng(Seg.P2.Y)
            If Seg.Type = SegmentType.CircularArc Then
                'Center
                C.X = CSng(Seg.ArcCenter.X)
                C.Y = CSng(Seg.ArcCenter.Y)
                'Upper left corner
                D.X = CSng(Seg.ArcCenter.X - Seg.Radius)
                D.Y = CSng(Seg.ArcCenter.Y - Seg.Radius)
            End If

            Dim p(0 To 3) As PointF
            p(0) = A
            p(1) = B
            p(2) = C
            p(3) = D

            Call g.Transform.TransformPoints(p)
            Dim gs As Drawing2D.GraphicsState
            ' Saved so the Finally block restores the caller's transform even if drawing throws.
            gs = g.Save
            Try
            Call g.ResetTransform()
            If Seg.Type = SegmentType.Line Then
                Call g.DrawLine(Pen, p(0), p(1))
            Else

                ' Device radius is the distance from mapped centre to mapped P1; with uniform
                ' scale 10 and world radius 1 it is 10.
                Dim R As Double = Math.Sqrt((p(2).X - p(0).X) ^ 2 + (p(2).Y - p(0).Y) ^ 2)
                ' Under a Y-flipping transform D lands at the square's bottom-left, so the top
                ' edge is p(3).Y minus 2R.
                Dim rect As New RectangleF(p(3).X, CSng(p(3).Y - 2 * R), CSng(2 * R), CSng(2 * R))
                If rect.Width > 0 And rect.Height > 0 Then
                    ' Angles are negated because DrawArc sweeps clockwise on screen.
                    Call g.DrawArc(Pen, rect, -CSng(Me.Seg.theta1), -CSng(Me.Seg.TotalAngle))
                End If

            End If
            Finally
                Call g.Restore(gs)
            End Try
        Catch
        End Try
    End Sub

End Class
