''' <summary>
''' Holds diagram values for one result case or combination: pts_min and pts_max are lists of double
''' arrays, and Locs is a list of doubles. Clone makes either a fully separate copy or a lighter one
''' that shares the arrays.
''' </summary>
<Serializable()> Public Class DiagramPointSet

#Region "Fields"
    Public case_or_combo As New ResultsCaseorCombo
    Public pts_min As New List(Of Double())
    Public pts_max As New List(Of Double())
    Public Locs As New List(Of Double)
#End Region 'Fields

#Region "Methods"

    Public Sub New()
    End Sub

    ''' <summary>
    ''' With deepCopyDiagramData False, the new lists are fresh but hold the same arrays and the
    ''' same case_or_combo object, so editing a point's values shows in both sets. With True, every
    ''' array is copied and case_or_combo is cloned.
    ''' </summary>
    Public Function Clone(Optional deepCopyDiagramData As Boolean = False) As DiagramPointSet
        Dim newPointSet As New DiagramPointSet
        If deepCopyDiagramData Then
            With newPointSet
                .case_or_combo = case_or_combo.clone()
                .pts_min = New List(Of Double())
                For Each pt In pts_min
                    ' For a 3-element array, the new array gets upper bound 2 and the loop copies
                    ' pt(0) through pt(2) into it.
                    Dim newPt(pt.GetLength(0) - 1) As Double
                    For i = 1 To pt.GetLength(0)
                        newPt(i - 1) = pt(i - 1)
                    Next
                    .pts_min.Add(newPt)
                Next
                .pts_max = New List(Of Double())
                For Each pt In pts_max
                    Dim newPt(pt.GetLength(0) - 1) As Double
                    For i = 1 To pt.GetLength(0)
                        newPt(i - 1) = pt(i - 1)
                    Next
                    .pts_max.Add(newPt)
                Next
                .Locs = New List(Of Double)
                For Each loc In Locs
                    .Locs.Add(loc)
                Next
            End With
        Else
            With newPointSet
                .case_or_combo = case_or_combo
                .pts_min = New List(Of Double())(pts_min)
                .pts_max = New List(Of Double())(pts_max)
                .Locs = New List(Of Double)(Locs)
            End With
            Return newPointSet
        End If
        Return newPointSet
    End Function

#End Region 'Methods

End Class
