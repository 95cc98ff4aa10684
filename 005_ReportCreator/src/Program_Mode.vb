''' <summary>
''' Names three program modes, in order: Truss, Frame and Dynamic.
''' </summary>
Public Enum Program_Mode
    Truss
    Frame
    Dynamic
End Enum
