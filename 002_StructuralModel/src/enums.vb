''' <summary>
''' Small choice sets for direction, element kind, distance, load type and modal combination;
''' members count from zero in declaration order.
''' </summary>
Public Enum Direction
    X
    Y
End Enum

Public Enum ElementType
    Frame
    Cable
End Enum
<Serializable()> Public Enum distance_Type
    Absolute
    Relative
End Enum
<Serializable()> Public Enum Load_Direction
    X
    Y
End Enum
<Serializable()> Public Enum Load_Type
    _Local
    _Global
    _GlobalProjected
End Enum
Public Enum Modal_Combination_Type
    SRSS
    CQC
End Enum
