''' <summary>
''' A named set of materials read from the materials list file; the library dialog shows the sets
''' by Name and a chosen set's materials in its grid.
''' </summary>
Public Class LibraryMaterialSet
    Public Property Name As String
    Public Mats As New List(Of StructuralModel.Material)
End Class
