''' <summary>
''' The two end points of a frame entered by hand, and the tolerance within which an existing node
''' counts as the same point; uh and ui are the predicates that find the start and the end node.
''' </summary>
Friend Class dz
    Public ue As StructuralModel.Node
    Public ug As StructuralModel.Node
    Public uf As Double

    Public Function uh(n As StructuralModel.Node) As Boolean
        Return Math.Abs(n.x - ue.x) < uf AndAlso Math.Abs(n.y - ue.y) < uf
    End Function

    Public Function ui(n As StructuralModel.Node) As Boolean
        Return Math.Abs(n.x - ug.x) < uf AndAlso Math.Abs(n.y - ug.y) < uf
    End Function
End Class
