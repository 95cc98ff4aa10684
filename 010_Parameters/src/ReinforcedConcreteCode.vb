''' <summary>
''' Lists the concrete design codes. None is 0 and the rest follow in order.
''' </summary>
<Serializable()> _
Public Enum ReinforcedConcreteCode
    None = 0
    AASHTO_LRFD_1997
    UBC_97
    AS_3600_01
    IS_456_2000
    ACI_318_11
    BS_8110_97
    CSA_A233_04
    EUROCODE_2_2004
    NZS_3101_95
    CP_65_1999
End Enum
