Option Compare Text

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Defs"

    ' Define a delegate that takes no arguments.
    Private Delegate Sub MyDelSub()

    ' Define delegates that take one argument.
    Public Delegate Sub myInvokedMethod1(ByVal test As String)
    Public Delegate Sub myInvokedMethod2(ByVal steps As Integer)
    ''' <summary>
    ''' Same signature as myInvokedMethod2, but it is a separate delegate type, so instances of one
    ''' cannot be passed where the other is expected.
    ''' </summary>
    Public Delegate Sub myInvokedMethod3(ByVal steps As Integer)

#End Region ' Defs

End Class

#Region "A Class to perform the job of comparing the toolstrips"
''' <summary>
''' Implements the <see cref="System.Collections.Generic.IComparer{T}"/>
''' interface for <see cref="System.Windows.Forms.ToolStrip"/> objects.
''' </summary>
Public Class ToolStripLocationComparer
    Implements System.Collections.Generic.IComparer(Of ToolStrip)

    ''' <summary>
    ''' Compares the two toolstrips based on their location,
    ''' first by the vertical and then by the horizontal position.
    ''' </summary>
    ''' <param name="a">One of the toolstrips.</param>
    ''' <param name="b">One of the toolstrips.</param>
    ''' <returns>
    ''' -1 if <paramref name="a"/> comes before <paramref name="b"/>;<br/>
    ''' 1 if it comes after; 0 if both share the same location.
    ''' </returns>
    Public Function Compare(a As System.Windows.Forms.ToolStrip, b As System.Windows.Forms.ToolStrip) As Int32 Implements System.Collections.Generic.IComparer(Of System.Windows.Forms.ToolStrip).Compare
        ' Smaller Y is higher on screen, so a strip at Y=0 sorts before one at Y=25.
        If a.Location.Y < b.Location.Y Then
            Return -1
        ElseIf a.Location.Y > b.Location.Y Then
            Return 1
        End If
        ' Reached only when both strips share the same Y, so within one row the strip further left
        ' sorts first.
        If a.Location.X < b.Location.X Then
            Return -1
        ElseIf a.Location.X > b.Location.X Then
            Return 1
        Else
            Return 0
        End If
    End Function ' Compare

End Class 'ToolStripLocationComparer

#End Region ' A Class to perform the job of comparing the toolstrips
