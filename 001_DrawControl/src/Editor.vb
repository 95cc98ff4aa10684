''' <summary>
''' Members get implicit Integer values from 0 in order, so reordering changes stored values.
''' </summary>
Public Enum Program_Mode
    Truss
    Frame
    Dynamic
    Basic
End Enum

Public Enum InputFormArgs
    NodalForce
    NodalMoment
    FrameLoad
    CableLoad
    TranslationalSpring
    RotationalSpring
    Label
End Enum
