''' <summary>
''' Declares a class visible only within its assembly, with no members, state or behavior.
''' </summary>
Friend Class Module1

End Class
