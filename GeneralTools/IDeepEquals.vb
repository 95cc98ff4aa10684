''' <summary>
''' Structural equality of two objects: the same values, not the same reference. Undo and the
''' "save changes?" prompt compare model snapshots through it.
''' </summary>
Public Interface IDeepEquals(Of In T)
    Function DeepEquals(other As T) As Boolean
End Interface
