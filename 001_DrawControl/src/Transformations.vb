Option Strict On

Public Class Transformations
    Friend Shared Function TransformToWorld(ByVal X As Integer, _
                            ByVal Y As Integer, _
                            ByVal xmin As Single, _
                            ByVal ymin As Single, _
                            ByVal xmax As Single, _
                            ByVal ymax As Single, _
                            ByVal sx As Double, _
                            ByVal sy As Double) As System.Drawing.PointF
        'Transform a device coordinate to world coordinates

        'Create point.
        Return TransformToWorld(New System.Drawing.Point(X, Y), xmin, ymin, xmax, ymax, sx, sy)
    End Function

    ''' <summary>
    ''' Pixel (X,Y) maps to (xmin + X/sx, ymax - Y/sy). Example: sx = sy = 2, xmin = 0, ymax = 100,
    ''' pixel (40,60) gives (20,70). A zero scale returns (0,0).
    ''' </summary>
    Friend Shared Function TransformToWorld(ByVal p As System.Drawing.Point, _
                                ByVal xmin As Single, _
                                ByVal ymin As Single, _
                                ByVal xmax As Single, _
                                ByVal ymax As Single, _
                                ByVal sx As Double, _
                                ByVal sy As Double) As System.Drawing.PointF
        'Transform a device coordinate to world coordinates

        If sx = 0 Or sy = 0 Then Return New System.Drawing.PointF()

        'Make the transformation matrix.
        Dim m As New System.Drawing.Drawing2D.Matrix
        ' Apply scale and offset.
        m.Translate(CSng(xmin), CSng(ymax))
        ' Each call prepends, so points are scaled first, then translated.
        m.Scale(CSng(1 / sx), CSng(-1 / sy))

        'Create an array containing this one point.
        Dim a(0) As System.Drawing.PointF
        a(0).X = p.X
        a(0).Y = p.Y
        ' Transform.
        m.TransformPoints(a)
        m.Dispose()

        'Return the result
        Return New System.Drawing.PointF(a(0).X, a(0).Y)
    End Function

    ''' <summary>
    ''' X and Y are narrowed to Single first, so large coordinates lose precision.
    ''' </summary>
    Friend Shared Function TransformToDevice(ByVal X As Double, _
    ByVal Y As Double, _
    ByVal xmin As Single, _
    ByVal ymin As Single, _
    ByVal xmax As Single, _
    ByVal ymax As Single, _
    ByVal sx As Double, _
    ByVal sy As Double) As System.Drawing.Point
        'Transform a world coordinate to device coordinates

        'Create point.
        Return TransformToDevice(New System.Drawing.PointF(CSng(X), CSng(Y)), xmin, ymin, xmax, ymax, sx, sy)
    End Function

    ''' <summary>
    ''' Inverse of TransformToWorld: (x,y) maps to ((x - xmin)*sx, (ymax - y)*sy). A zero scale
    ''' returns (0,0).
    ''' </summary>
    Friend Shared Function TransformToDevice(ByVal p As System.Drawing.PointF, _
                               ByVal xmin As Single, _
                               ByVal ymin As Single, _
                               ByVal xmax As Single, _
                               ByVal ymax As Single, _
                               ByVal sx As Double, _
                               ByVal sy As Double) As System.Drawing.Point
        'Transform a world coordinate to device coordinates

        If sx = 0 Or sy = 0 Then Return New System.Drawing.Point()

        'Make the transformation matrix.
        Dim m As New System.Drawing.Drawing2D.Matrix
        ' Apply scale and offset.
        m.Scale(CSng(sx), CSng(-sy))
        ' Prepended after Scale, so translation is applied before scaling.
        m.Translate(CSng(-xmin), CSng(-ymax))

        'Create an array containing this one point.
        Dim a(0) As System.Drawing.PointF
        a(0).X = p.X
        a(0).Y = p.Y
        ' Transform.
        m.TransformPoints(a)
        m.Dispose()

        'Return the result
        Try
            ' Math.Round rounds halves to even (2.5 gives 2). A result outside Integer range makes
            ' CInt throw, which returns (0,0).
            Return New System.Drawing.Point(CInt(Math.Round(a(0).X, 0)), CInt(Math.Round(a(0).Y, 0)))
        Catch
            Return New System.Drawing.Point(0, 0)
        End Try
    End Function


    ''' <summary>
    ''' No zero check: a zero scale gives Infinity or NaN, not an exception.
    ''' </summary>
    Friend Shared Function PixelsToWorldHorizontal(ByVal pxls As Double, _
                       ByVal sx As Double) As Single
        Return CSng(pxls / sx)
    End Function

    Friend Shared Function PixelsToWorldVertical(ByVal pxls As Double, _
                       ByVal sy As Double) As Single
        Return CSng(pxls / sy)
    End Function

    ''' <summary>
    ''' CInt rounds halves to even and throws past Integer range.
    ''' </summary>
    Friend Shared Function WorldToPixelsHorizontal(ByVal millimeters As Double, _
    ByVal sx As Double) As Integer
        'Convert a horizontal distance from world coordinates to pixels.

        Return CInt(millimeters * sx)
    End Function

    Friend Shared Function WorldToPixelsVertical(ByVal millimeters As Double, _
                               ByVal sy As Double) As Integer
        'Convert a vertical distance from world coordinates to pixels.

        Return CInt(millimeters * sy)
    End Function


End Class
