' Ties the CP 65 1999 entry of ReinforcedConcreteCode to a regulation object that holds separate
' ULS and SLS analysis parameter sets, each built with this object passed in. Clone rebuilds both
' sets by cloning them and copies the reinforcement ratio limits. DeepEquals defers entirely to
' the base comparison.
Imports GeneralTools

<Serializable()>
Public Class RCC_CP_65_1999
    Inherits ReinforcedConcreteRegulation
    Implements IDeepEquals(Of RCC_CP_65_1999)

    Public Sub New()
        Me.Regulation = ReinforcedConcreteCode.CP_65_1999
        Me.AnalysisParams_ULS = New ANP_CP_65_1999("ULS", Me)
        Me.AnalysisParams_SLS = New ANP_CP_65_1999("SLS", Me)
    End Sub
    Public Overrides Function name() As String
        Return "CP 65 1999"
    End Function

    Public Overrides Function Clone() As Parameters.ReinforcedConcreteRegulation
        Dim clonedClass As New RCC_CP_65_1999
        With clonedClass
            .Regulation = Me.Regulation
            ' The constructor of clonedClass already made fresh parameter sets that were given
            ' clonedClass. These lines replace them with clones of this object's sets.
            .AnalysisParams_ULS = Me.AnalysisParams_ULS.Clone
            .AnalysisParams_SLS = Me.AnalysisParams_SLS.Clone
            .ReinforcementRatioLimitsType = Me.ReinforcementRatioLimitsType
            .UserDefined_MaxReinfRatio = Me.UserDefined_MaxReinfRatio
            .UserDefined_MinReinfRatio = Me.UserDefined_MinReinfRatio
        End With
        Return clonedClass
    End Function

    Public Overloads Function DeepEquals(vOther As RCC_CP_65_1999) As Boolean Implements IDeepEquals(Of RCC_CP_65_1999).DeepEquals
        Dim vThis = vOther
        If MyBase.DeepEquals(vOther) = False Then Return False
        Return True
    End Function

End Class
