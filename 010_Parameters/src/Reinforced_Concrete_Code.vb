Imports GeneralTools


''' <summary>
''' Base for the settings of one design code. Each subclass fixes Regulation in its constructor.
''' Every subclass except RCC_None also builds its own ULS and SLS analysis parameter objects.
''' </summary>
<Serializable()> Public MustInherit Class ReinforcedConcreteRegulation
    Inherits GeneralTools.NotifyPropertyChangedClass
    Implements IDeepEquals(Of Parameters.ReinforcedConcreteRegulation)

    ''' <summary>
    ''' Identifies the design code. Subclasses set it in New, and Clone copies it across.
    ''' </summary>
    Public Regulation As Parameters.ReinforcedConcreteCode
    ''' <summary>
    ''' Starts as an empty list that belongs to this object. Clone does not hand this list to the
    ''' copy; it fills the copy's own list with AddRange, so the copy has the same items in the same
    ''' order in a separate list.
    ''' </summary>
    Public ConcreteList As New List(Of Parameters.ConcreteMaterial)
    ''' <summary>
    ''' Handled the same way as the concrete list. Adding or removing items here after Clone leaves
    ''' the copy's list unchanged, and the copy's list is likewise unaffected by later changes to
    ''' this one.
    ''' </summary>
    Public ReinforcementList As New List(Of Parameters.ReinforcementMaterial)

    ''' <summary>
    ''' DefaultByCode has underlying value 0 and UserDefined has value 1. DeepEquals compares the
    ''' chosen member with =, so the two choices never match each other.
    ''' </summary>
    Public Enum ReinforcementRatioLimits_Type
        DefaultByCode
        UserDefined
    End Enum

    ''' <summary>
    ''' Chooses between the code's own reinforcement ratio limits and the two user values below.
    ''' </summary>
    Private _ReinforcementRatioLimitsType As ReinforcementRatioLimits_Type = ReinforcementRatioLimits_Type.DefaultByCode
    ''' <summary>
    ''' The setter stores the value and raises PropertyChanged on every assignment, even when the
    ''' value is the same as before. Every property in this file follows this pattern, so Clone
    ''' raises one notification per copied property on the new object.
    ''' </summary>
    Public Property ReinforcementRatioLimitsType As ReinforcementRatioLimits_Type
        Get
            Return Me._ReinforcementRatioLimitsType
        End Get
        Set(value As ReinforcementRatioLimits_Type)
            Me._ReinforcementRatioLimitsType = value
            Me.OnPropertyChanged("ReinforcementRatioLimitsType")
        End Set
    End Property

    ''' <summary>
    ''' Ratios are fractions: 0.008 is 0.8 % and 0.04 is 4 %. Any Double is stored as given, and
    ''' neither setter compares it with the other limit.
    ''' </summary>
    Private _UserDefined_MinReinfRatio As Double = 0.008
    ''' <summary>
    ''' The user ratio is kept, copied and compared whichever member ReinforcementRatioLimitsType
    ''' holds. Switching to DefaultByCode and back therefore restores the earlier user values.
    ''' </summary>
    Public Property UserDefined_MinReinfRatio As Double
        Get
            Return Me._UserDefined_MinReinfRatio
        End Get
        Set(value As Double)
            Me._UserDefined_MinReinfRatio = value
            Me.OnPropertyChanged("UserDefined_MinReinfRatio")
        End Set
    End Property

    Private _UserDefined_MaxReinfRatio As Double = 0.04
    ''' <summary>
    ''' With the defaults, a new object starts with the range 0.008 to 0.04, so min is below max.
    ''' Nothing keeps that order once either value is assigned.
    ''' </summary>
    Public Property UserDefined_MaxReinfRatio As Double
        Get
            Return Me._UserDefined_MaxReinfRatio
        End Get
        Set(value As Double)
            Me._UserDefined_MaxReinfRatio = value
            Me.OnPropertyChanged("UserDefined_MaxReinfRatio")
        End Set
    End Property


    ''' <summary>
    ''' Set by each subclass constructor except RCC_None, where both stay Nothing.
    ''' </summary>
    Public AnalysisParams_ULS As Parameters.AnalysisParameters
    ''' <summary>
    ''' Each subclass Clone replaces both fields with the result of calling Clone on the source's
    ''' objects. RCC_None's Clone never reads these two fields, so cloning it works while both are
    ''' Nothing.
    ''' </summary>
    Public AnalysisParams_SLS As Parameters.AnalysisParameters

    ''' <summary>
    ''' Display text for the code.
    ''' </summary>
    Public MustOverride Function name() As String
    ''' <summary>
    ''' Each subclass returns a new instance of its own type carrying its own settings.
    ''' </summary>
    Public MustOverride Function Clone() As Parameters.ReinforcedConcreteRegulation

    ''' <summary>
    ''' Compares Regulation, both material lists through Tools.CompareLists, the limit choice and
    ''' both user ratios. The first difference ends the check. Nothing for v throws at the first
    ''' member read.
    ''' </summary>
    Public Overloads Function DeepEquals(ByVal v As Parameters.ReinforcedConcreteRegulation) As Boolean Implements IDeepEquals(Of ReinforcedConcreteRegulation).DeepEquals
        ' Inside the block, a member with a leading dot is read from v and Me members are read
        ' from this object, so each condition compares the argument with the current instance.
        With v

            ' Doubles are compared exactly with =, so 0.008 and 0.0080000001 differ, and a NaN
            ' ratio makes an object unequal even to its own clone. Example: both objects use
            ' DefaultByCode, but one has min 0.008 and the other 0.01; the result is False.
            ' Neither name nor the analysis parameter objects take part in the comparison.
            If Not .Regulation = Me.Regulation OrElse
                Not Tools.CompareLists(.ConcreteList, Me.ConcreteList) OrElse
                Not Tools.CompareLists(.ReinforcementList, Me.ReinforcementList) OrElse
                Not .ReinforcementRatioLimitsType = Me.ReinforcementRatioLimitsType OrElse
                Not .UserDefined_MaxReinfRatio = Me.UserDefined_MaxReinfRatio OrElse
                Not .UserDefined_MinReinfRatio = Me.UserDefined_MinReinfRatio Then
                ' The first failing condition ends the OrElse chain, so later members, including
                ' the list comparisons, are not evaluated.
                Return False
            End If

        End With

        ' Reached only when all six conditions hold.
        Return True

    End Function

End Class

''' <summary>
''' Settings with Regulation set to None. It creates no analysis parameters, so AnalysisParams_ULS
''' and AnalysisParams_SLS are Nothing here and in its clones.
''' </summary>
<Serializable()> Public Class RCC_None
    Inherits Parameters.ReinforcedConcreteRegulation
    Implements IDeepEquals(Of Parameters.RCC_None)

    ''' <summary>
    ''' The base part starts with empty lists, DefaultByCode, 0.008 and 0.04. Only Regulation is
    ''' assigned here, and no analysis parameters are created.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.Regulation = Parameters.ReinforcedConcreteCode.None
    End Sub

    ''' <summary>
    ''' Returns fixed text that does not depend on any field.
    ''' </summary>
    Public Overrides Function name() As String
        Return "None"
    End Function

    ''' <summary>
    ''' Copies every base field except the analysis parameters. Both stay Nothing on the copy, as
    ''' they do on a newly built RCC_None.
    ''' </summary>
    Public Overrides Function Clone() As Parameters.ReinforcedConcreteRegulation
        Dim rc As New Parameters.RCC_None
        With rc
            ' AddRange appends to the empty list that the constructor of rc already created, so
            ' the copy's list has the same count and order as this one.
            .ConcreteList.AddRange(Me.ConcreteList)
            .ReinforcementList.AddRange(Me.ReinforcementList)
            ' New already set None. This line matters only if Regulation on this object was
            ' changed after construction.
            .Regulation = Me.Regulation
            ' Without this line, the copy would fall back to DefaultByCode whatever this object
            ' had selected.
            .ReinforcementRatioLimitsType = Me.ReinforcementRatioLimitsType
            .UserDefined_MaxReinfRatio = Me.UserDefined_MaxReinfRatio
            .UserDefined_MinReinfRatio = Me.UserDefined_MinReinfRatio
        End With

        Return rc
    End Function

    ''' <summary>
    ''' Overloads adds a signature alongside the base method. The overload is picked by the static
    ''' type of the argument, so a call made through a ReinforcedConcreteRegulation variable runs
    ''' only the base comparison.
    ''' </summary>
    Public Overloads Function DeepEquals(ByVal v As Parameters.RCC_None) As Boolean Implements IDeepEquals(Of RCC_None).DeepEquals
        With v
            ' This class adds no fields of its own, so base equality decides.
            Return MyBase.DeepEquals(v)
        End With
    End Function

End Class

''' <summary>
''' AASHTO LRFD settings that add a design situation and a stirrup type to the base fields.
''' </summary>
<Serializable()> Public Class RCC_AASHTO_LRFD_1997
    Inherits Parameters.ReinforcedConcreteRegulation
    Implements IDeepEquals(Of Parameters.RCC_AASHTO_LRFD_1997)

    ''' <summary>
    ''' SeismicZone_1_or_NonSeismicLoad has value 0 and SesmicZone_2_3_4 has value 1. The field
    ''' default below is the zero member.
    ''' </summary>
    Public Enum Design_Situation
        SeismicZone_1_or_NonSeismicLoad
        SesmicZone_2_3_4
    End Enum

    ''' <summary>
    ''' Default situation for a new object. Clone copies the current value explicitly, so the copy
    ''' does not fall back to this default.
    ''' </summary>
    Private _DesignSituation As Design_Situation = Design_Situation.SeismicZone_1_or_NonSeismicLoad
    Public Property DesignSituation As Design_Situation
        Get
            Return Me._DesignSituation
        End Get
        Set(value As Design_Situation)
            Me._DesignSituation = value
            Me.OnPropertyChanged("DesignSituation")
        End Set
    End Property

    Public Enum Stirrup_Type
        Spirally
        Tied
    End Enum

    ''' <summary>
    ''' Spirally is the zero member. Each code below that has a stirrup type uses the same default,
    ''' but in its own enum type.
    ''' </summary>
    Private _StirrupType As Stirrup_Type = Stirrup_Type.Spirally
    Public Property StirrupType As Stirrup_Type
        Get
            Return Me._StirrupType
        End Get
        Set(value As Stirrup_Type)
            Me._StirrupType = value
            Me.OnPropertyChanged("StirrupType")
        End Set
    End Property

    ''' <summary>
    ''' MyBase.New runs the base field initialisers first, so the lists and ratio defaults exist
    ''' before this object passes itself to the parameter objects.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' Regulation is assigned before either parameter object is built, so a constructor that
        ' receives Me finds the code already set.
        Me.Regulation = Parameters.ReinforcedConcreteCode.AASHTO_LRFD_1997
        ' Each parameter object receives its state label and a reference to this regulation.
        Me.AnalysisParams_ULS = New ANP_AASHTO_LRFD_1997("ULS", Me)
        Me.AnalysisParams_SLS = New ANP_AASHTO_LRFD_1997("SLS", Me)
    End Sub

    Public Overrides Function name() As String
        ' The year in the returned text differs from the one in the class name. Callers get this
        ' text.
        Return "AASHTO LRFD 2012"
    End Function

    ''' <summary>
    ''' Build the copy through New, which creates a fresh parameter pair, and then overwrite fields
    ''' from this object. If AnalysisParams_ULS or _SLS was set to Nothing after construction, the
    ''' Clone calls below throw NullReferenceException.
    ''' </summary>
    Public Overrides Function Clone() As Parameters.ReinforcedConcreteRegulation

        Dim rc As New Parameters.RCC_AASHTO_LRFD_1997
        With rc
            ' The target list is empty at this point, so after AddRange it holds exactly this
            ' object's items.
            .ConcreteList.AddRange(Me.ConcreteList)
            .ReinforcementList.AddRange(Me.ReinforcementList)
            ' New already sets Regulation. Copying it keeps any value changed after construction.
            .Regulation = Me.Regulation
            ' These copies replace the pair that New created for the clone.
            .AnalysisParams_ULS = Me.AnalysisParams_ULS.Clone
            .AnalysisParams_SLS = Me.AnalysisParams_SLS.Clone
            ' Without this line and the next, the copy would revert to the defaults
            ' SeismicZone_1_or_NonSeismicLoad and Spirally.
            .DesignSituation = Me.DesignSituation
            .StirrupType = Me.StirrupType
            .ReinforcementRatioLimitsType = Me.ReinforcementRatioLimitsType
            .UserDefined_MaxReinfRatio = Me.UserDefined_MaxReinfRatio
            .UserDefined_MinReinfRatio = Me.UserDefined_MinReinfRatio
        End With

        Return rc

    End Function

    ''' <summary>
    ''' The same overload rule applies as in the other codes: this method runs only when the
    ''' argument is statically typed RCC_AASHTO_LRFD_1997, and only then are the two extra fields
    ''' compared.
    ''' </summary>
    Public Overloads Function DeepEquals(ByVal v As Parameters.RCC_AASHTO_LRFD_1997) As Boolean Implements IDeepEquals(Of RCC_AASHTO_LRFD_1997).DeepEquals
        With v

            ' MyBase.DeepEquals runs first, and the subclass fields are read only if it passes.
            If Not MyBase.DeepEquals(v) OrElse
            Not .DesignSituation = Me.DesignSituation OrElse
            Not .StirrupType = Me.StirrupType Then
                Return False
            End If
        End With

        ' True means the base fields, DesignSituation and StirrupType all match. The analysis
        ' parameter objects are not compared.
        Return True

    End Function

End Class

''' <summary>
''' UBC 97 settings with a stirrup type and a frame type.
''' </summary>
<Serializable()> Public Class RCC_UBC_97
    Inherits Parameters.ReinforcedConcreteRegulation
    Implements IDeepEquals(Of Parameters.RCC_UBC_97)

    ''' <summary>
    ''' Each code declares its own Stirrup_Type and Frame_Type. The enums are therefore distinct
    ''' types even where their members match, and editing one leaves the others unchanged.
    ''' </summary>
    Public Enum Stirrup_Type
        Spirally
        Tied
    End Enum

    Private _StirrupType As Stirrup_Type = Stirrup_Type.Spirally
    Public Property StirrupType As Stirrup_Type
        Get
            Return Me._StirrupType
        End Get
        Set(value As Stirrup_Type)
            Me._StirrupType = value
            Me.OnPropertyChanged("StirrupType")
        End Set
    End Property

    ''' <summary>
    ''' Ordinary_Intermediate has value 0 and Special has value 1. The same member names appear in
    ''' the AS 3600 and ACI enums, which are still separate types.
    ''' </summary>
    Public Enum Frame_Type
        Ordinary_Intermediate
        Special
    End Enum

    Private _FrameType As Frame_Type = Frame_Type.Ordinary_Intermediate
    Public Property FrameType As Frame_Type
        Get
            Return Me._FrameType
        End Get
        Set(value As Frame_Type)
            Me._FrameType = value
            Me.OnPropertyChanged("FrameType")
        End Set
    End Property


    ''' <summary>
    ''' Regulation is set before the parameter objects are created. Both objects are of type
    ''' ANP_UBC_97 and differ only in the label passed in.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.Regulation = Parameters.ReinforcedConcreteCode.UBC_97
        Me.AnalysisParams_ULS = New ANP_UBC_97("ULS", Me)
        Me.AnalysisParams_SLS = New ANP_UBC_97("SLS", Me)
    End Sub

    Public Overrides Function name() As String
        Return "UBC 97"

    End Function

    ''' <summary>
    ''' Copies both fields specific to this code, StirrupType and FrameType, along with all base
    ''' fields and clones of the two parameter objects.
    ''' </summary>
    Public Overrides Function Clone() As Parameters.ReinforcedConcreteRegulation

        Dim rc As New Parameters.RCC_UBC_97
        With rc
            .ConcreteList.AddRange(Me.ConcreteList)
            .ReinforcementList.AddRange(Me.ReinforcementList)
            .Regulation = Me.Regulation
            .AnalysisParams_ULS = Me.AnalysisParams_ULS.Clone
            .AnalysisParams_SLS = Me.AnalysisParams_SLS.Clone
            ' Skipping either of these two lines would leave the copy at Spirally or
            ' Ordinary_Intermediate, and DeepEquals would then report it unequal whenever this
            ' object differs from those defaults.
            .StirrupType = Me.StirrupType
            .FrameType = Me.FrameType
            .ReinforcementRatioLimitsType = Me.ReinforcementRatioLimitsType
            .UserDefined_MaxReinfRatio = Me.UserDefined_MaxReinfRatio
            .UserDefined_MinReinfRatio = Me.UserDefined_MinReinfRatio
        End With

        Return rc

    End Function

    Public Overloads Function DeepEquals(ByVal v As Parameters.RCC_UBC_97) As Boolean Implements IDeepEquals(Of RCC_UBC_97).DeepEquals

        With v

            ' Base fields are checked first, then StirrupType, then FrameType. Any single mismatch
            ' returns False without reading the rest.
            If Not MyBase.DeepEquals(v) OrElse
            Not .StirrupType = Me.StirrupType OrElse
            Not .FrameType = Me.FrameType Then
                Return False
            End If
        End With

        Return True

    End Function


End Class

''' <summary>
''' AS 3600 settings with a frame type but no stirrup type.
''' </summary>
<Serializable()> Public Class RCC_AS_3600_01
    Inherits Parameters.ReinforcedConcreteRegulation
    Implements IDeepEquals(Of Parameters.RCC_AS_3600_01)

    ''' <summary>
    ''' Same members and values as the UBC and ACI Frame_Type enums, but declared here, so a value
    ''' from another code must be converted before assignment.
    ''' </summary>
    Public Enum Frame_Type
        Ordinary_Intermediate
        Special
    End Enum

    Private _FrameType As Frame_Type = Frame_Type.Ordinary_Intermediate
    Public Property FrameType As Frame_Type
        Get
            Return Me._FrameType
        End Get
        Set(value As Frame_Type)
            Me._FrameType = value
            Me.OnPropertyChanged("FrameType")
        End Set
    End Property


    ''' <summary>
    ''' Same construction order as the other codes: base defaults, then Regulation, then the ULS and
    ''' SLS parameter objects built with this instance.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.Regulation = Parameters.ReinforcedConcreteCode.AS_3600_01
        Me.AnalysisParams_ULS = New ANP_AS_3600_01("ULS", Me)
        Me.AnalysisParams_SLS = New ANP_AS_3600_01("SLS", Me)
    End Sub

    Public Overrides Function name() As String
        Return "AS 3600 01"

    End Function

    ''' <summary>
    ''' Copies the one extra field, FrameType, along with the base fields and cloned parameter
    ''' objects. This code has no stirrup setting to copy.
    ''' </summary>
    Public Overrides Function Clone() As Parameters.ReinforcedConcreteRegulation

        Dim rc As New Parameters.RCC_AS_3600_01
        With rc
            .ConcreteList.AddRange(Me.ConcreteList)
            .ReinforcementList.AddRange(Me.ReinforcementList)
            .Regulation = Me.Regulation
            .AnalysisParams_ULS = Me.AnalysisParams_ULS.Clone
            .AnalysisParams_SLS = Me.AnalysisParams_SLS.Clone
            .FrameType = Me.FrameType
            .ReinforcementRatioLimitsType = Me.ReinforcementRatioLimitsType
            .UserDefined_MaxReinfRatio = Me.UserDefined_MaxReinfRatio
            .UserDefined_MinReinfRatio = Me.UserDefined_MinReinfRatio
        End With

        Return rc

    End Function

    ''' <summary>
    ''' Only FrameType is compared beyond the base fields. The analysis parameter objects are left
    ''' out here as in every other DeepEquals.
    ''' </summary>
    Public Overloads Function DeepEquals(ByVal v As Parameters.RCC_AS_3600_01) As Boolean Implements IDeepEquals(Of RCC_AS_3600_01).DeepEquals

        With v

            If Not MyBase.DeepEquals(v) OrElse
            Not .FrameType = Me.FrameType Then
                Return False
            End If
        End With

        Return True

    End Function


End Class

''' <summary>
''' IS 456 settings with a stirrup type only.
''' </summary>
<Serializable()> Public Class RCC_IS_456_2000
    Inherits Parameters.ReinforcedConcreteRegulation
    Implements IDeepEquals(Of Parameters.RCC_IS_456_2000)

    ''' <summary>
    ''' Spirally has value 0 and Tied has value 1. This is the only extra setting this code adds.
    ''' </summary>
    Public Enum Stirrup_Type
        Spirally
        Tied
    End Enum

    Private _StirrupType As Stirrup_Type = Stirrup_Type.Spirally
    Public Property StirrupType As Stirrup_Type
        Get
            Return Me._StirrupType
        End Get
        Set(value As Stirrup_Type)
            Me._StirrupType = value
            Me.OnPropertyChanged("StirrupType")
        End Set
    End Property


    ''' <summary>
    ''' MyBase.New prepares the base defaults before Regulation is set and the two ANP_IS_456_2000
    ''' objects receive this instance.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.Regulation = Parameters.ReinforcedConcreteCode.IS_456_2000
        Me.AnalysisParams_ULS = New ANP_IS_456_2000("ULS", Me)
        Me.AnalysisParams_SLS = New ANP_IS_456_2000("SLS", Me)
    End Sub

    Public Overrides Function name() As String
        Return "IS 456 2000"

    End Function

    ''' <summary>
    ''' The copy keeps StirrupType. Every other value comes from the base fields and from the cloned
    ''' parameter objects.
    ''' </summary>
    Public Overrides Function Clone() As Parameters.ReinforcedConcreteRegulation

        Dim rc As New Parameters.RCC_IS_456_2000
        With rc
            .ConcreteList.AddRange(Me.ConcreteList)
            .ReinforcementList.AddRange(Me.ReinforcementList)
            .Regulation = Me.Regulation
            .AnalysisParams_ULS = Me.AnalysisParams_ULS.Clone
            .AnalysisParams_SLS = Me.AnalysisParams_SLS.Clone
            .StirrupType = Me.StirrupType
            .ReinforcementRatioLimitsType = Me.ReinforcementRatioLimitsType
            .UserDefined_MaxReinfRatio = Me.UserDefined_MaxReinfRatio
            .UserDefined_MinReinfRatio = Me.UserDefined_MinReinfRatio
        End With

        Return rc

    End Function

    ''' <summary>
    ''' Returns False if the base comparison fails or the stirrup types differ. Otherwise it returns
    ''' True.
    ''' </summary>
    Public Overloads Function DeepEquals(ByVal v As Parameters.RCC_IS_456_2000) As Boolean Implements IDeepEquals(Of RCC_IS_456_2000).DeepEquals
        With v

            If Not MyBase.DeepEquals(v) OrElse
            Not .StirrupType = Me.StirrupType Then
                Return False
            End If
        End With

        Return True

    End Function


End Class

''' <summary>
''' Regulation is ACI_318_11 and name returns "ACI 318 11", although the class and its parameter
''' type end in 05.
''' </summary>
<Serializable()> Public Class RCC_ACI_318_05
    Inherits Parameters.ReinforcedConcreteRegulation
    Implements IDeepEquals(Of Parameters.RCC_ACI_318_05)

    Public Enum Stirrup_Type
        Spirally
        Tied
    End Enum

    ''' <summary>
    ''' Spirally is the default here too. The stirrup type and frame type below are independent of
    ''' each other, and both are copied and compared.
    ''' </summary>
    Private _StirrupType As Stirrup_Type = Stirrup_Type.Spirally
    Public Property StirrupType As Stirrup_Type
        Get
            Return Me._StirrupType
        End Get
        Set(value As Stirrup_Type)
            Me._StirrupType = value
            Me.OnPropertyChanged("StirrupType")
        End Set
    End Property

    Public Enum Frame_Type
        Ordinary_Intermediate
        Special
    End Enum

    Private _FrameType As Frame_Type = Frame_Type.Ordinary_Intermediate
    Public Property FrameType As Frame_Type
        Get
            Return Me._FrameType
        End Get
        Set(value As Frame_Type)
            Me._FrameType = value
            Me.OnPropertyChanged("FrameType")
        End Set
    End Property


    ''' <summary>
    ''' Regulation is set before the ANP_ACI_318_05 objects are built with this instance. These
    ''' objects are created with the labels "ULS" and "SLS".
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.Regulation = Parameters.ReinforcedConcreteCode.ACI_318_11
        Me.AnalysisParams_ULS = New ANP_ACI_318_05("ULS", Me)
        Me.AnalysisParams_SLS = New ANP_ACI_318_05("SLS", Me)
    End Sub

    Public Overrides Function name() As String
        Return "ACI 318 11"

    End Function

    ''' <summary>
    ''' Copies StirrupType and FrameType as well as the base fields and cloned parameters. The
    ''' Regulation copy keeps ACI_318_11 unless it was changed on this object.
    ''' </summary>
    Public Overrides Function Clone() As Parameters.ReinforcedConcreteRegulation

        Dim rc As New Parameters.RCC_ACI_318_05
        With rc
            .ConcreteList.AddRange(Me.ConcreteList)
            .ReinforcementList.AddRange(Me.ReinforcementList)
            .Regulation = Me.Regulation
            .AnalysisParams_ULS = Me.AnalysisParams_ULS.Clone
            .AnalysisParams_SLS = Me.AnalysisParams_SLS.Clone
            .StirrupType = Me.StirrupType
            .FrameType = Me.FrameType
            .ReinforcementRatioLimitsType = Me.ReinforcementRatioLimitsType
            .UserDefined_MaxReinfRatio = Me.UserDefined_MaxReinfRatio
            .UserDefined_MinReinfRatio = Me.UserDefined_MinReinfRatio
        End With

        Return rc

    End Function

    ''' <summary>
    ''' Beyond the base comparison, the stirrup type is checked before the frame type, and
    ''' evaluation stops at the first mismatch.
    ''' </summary>
    Public Overloads Function DeepEquals(ByVal v As Parameters.RCC_ACI_318_05) As Boolean Implements IDeepEquals(Of RCC_ACI_318_05).DeepEquals
        With v

            If Not MyBase.DeepEquals(v) OrElse
            Not .StirrupType = Me.StirrupType OrElse
            Not .FrameType = Me.FrameType Then
                Return False
            End If
        End With

        Return True

    End Function

End Class

''' <summary>
''' BS 8110 settings with no fields beyond the base, so DeepEquals defers entirely to the base.
''' </summary>
<Serializable()> Public Class RCC_BS_8110_97
    Inherits Parameters.ReinforcedConcreteRegulation
    Implements IDeepEquals(Of Parameters.RCC_BS_8110_97)


    ''' <summary>
    ''' Base defaults come first, then Regulation, then the two ANP_BS_8110_97 objects that receive
    ''' this instance.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.Regulation = Parameters.ReinforcedConcreteCode.BS_8110_97
        Me.AnalysisParams_ULS = New ANP_BS_8110_97("ULS", Me)
        Me.AnalysisParams_SLS = New ANP_BS_8110_97("SLS", Me)
    End Sub

    Public Overrides Function name() As String
        Return "BS 8110 97"

    End Function

    ''' <summary>
    ''' Only the base fields and the two parameter clones are copied, since this code adds no
    ''' settings of its own.
    ''' </summary>
    Public Overrides Function Clone() As Parameters.ReinforcedConcreteRegulation

        Dim rc As New Parameters.RCC_BS_8110_97
        With rc
            .ConcreteList.AddRange(Me.ConcreteList)
            .ReinforcementList.AddRange(Me.ReinforcementList)
            .Regulation = Me.Regulation
            .AnalysisParams_ULS = Me.AnalysisParams_ULS.Clone
            .AnalysisParams_SLS = Me.AnalysisParams_SLS.Clone
            .ReinforcementRatioLimitsType = Me.ReinforcementRatioLimitsType
            .UserDefined_MaxReinfRatio = Me.UserDefined_MaxReinfRatio
            .UserDefined_MinReinfRatio = Me.UserDefined_MinReinfRatio
        End With

        Return rc

    End Function

    ''' <summary>
    ''' Because nothing is added, the result is exactly the base result, including its exception
    ''' when v is Nothing.
    ''' </summary>
    Public Overloads Function DeepEquals(ByVal v As Parameters.RCC_BS_8110_97) As Boolean Implements IDeepEquals(Of RCC_BS_8110_97).DeepEquals
        With v
            Return MyBase.DeepEquals(v)
        End With
    End Function


End Class


''' <summary>
''' CSA A233 settings whose Frame_Type members differ from those of the other codes.
''' </summary>
<Serializable()> Public Class RCC_CSA_A233_04
    Inherits Parameters.ReinforcedConcreteRegulation
    Implements IDeepEquals(Of Parameters.RCC_CSA_A233_04)

    Public Enum Stirrup_Type
        Spirally
        Tied
    End Enum

    ''' <summary>
    ''' Spirally, with value 0, is the default.
    ''' </summary>
    Private _StirrupType As Stirrup_Type = Stirrup_Type.Spirally
    Public Property StirrupType As Stirrup_Type
        Get
            Return Me._StirrupType
        End Get
        Set(value As Stirrup_Type)
            Me._StirrupType = value
            Me.OnPropertyChanged("StirrupType")
        End Set
    End Property

    ''' <summary>
    ''' The members are Conventional_ModeratelyDuctile and Ductile rather than Ordinary_Intermediate
    ''' and Special, so frame types do not line up by name across codes.
    ''' </summary>
    Public Enum Frame_Type
        Conventional_ModeratelyDuctile
        Ductile
    End Enum

    ''' <summary>
    ''' Conventional_ModeratelyDuctile has value 0 and Ductile has value 1. The underlying values
    ''' equal those of Ordinary_Intermediate and Special elsewhere, but only the numbers correspond,
    ''' not the names.
    ''' </summary>
    Private _FrameType As Frame_Type = Frame_Type.Conventional_ModeratelyDuctile
    Public Property FrameType As Frame_Type
        Get
            Return Me._FrameType
        End Get
        Set(value As Frame_Type)
            Me._FrameType = value
            Me.OnPropertyChanged("FrameType")
        End Set
    End Property


    ''' <summary>
    ''' Same order as the other codes. The regulation is identified before the two ANP_CSA_A233_04
    ''' objects receive this instance.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.Regulation = Parameters.ReinforcedConcreteCode.CSA_A233_04
        Me.AnalysisParams_ULS = New ANP_CSA_A233_04("ULS", Me)
        Me.AnalysisParams_SLS = New ANP_CSA_A233_04("SLS", Me)
    End Sub

    Public Overrides Function name() As String
        Return "CSA A233 04"

    End Function

    ''' <summary>
    ''' Both extra fields are copied. Without the FrameType line, the copy would revert to
    ''' Conventional_ModeratelyDuctile.
    ''' </summary>
    Public Overrides Function Clone() As Parameters.ReinforcedConcreteRegulation

        Dim rc As New Parameters.RCC_CSA_A233_04
        With rc
            .ConcreteList.AddRange(Me.ConcreteList)
            .ReinforcementList.AddRange(Me.ReinforcementList)
            .Regulation = Me.Regulation
            .AnalysisParams_ULS = Me.AnalysisParams_ULS.Clone
            .AnalysisParams_SLS = Me.AnalysisParams_SLS.Clone
            .StirrupType = Me.StirrupType
            .FrameType = Me.FrameType
            .ReinforcementRatioLimitsType = Me.ReinforcementRatioLimitsType
            .UserDefined_MaxReinfRatio = Me.UserDefined_MaxReinfRatio
            .UserDefined_MinReinfRatio = Me.UserDefined_MinReinfRatio
        End With

        Return rc

    End Function

    ''' <summary>
    ''' Compares the base fields, then StirrupType, then FrameType, returning False at the first
    ''' difference.
    ''' </summary>
    Public Overloads Function DeepEquals(ByVal v As Parameters.RCC_CSA_A233_04) As Boolean Implements IDeepEquals(Of RCC_CSA_A233_04).DeepEquals
        With v

            If Not MyBase.DeepEquals(v) OrElse
            Not .StirrupType = Me.StirrupType OrElse
            Not .FrameType = Me.FrameType Then
                Return False
            End If
        End With

        Return True

    End Function


End Class


''' <summary>
''' Eurocode 2 settings that have only the base fields.
''' </summary>
<Serializable()> Public Class RCC_EUROCODE_2_2004
    Inherits Parameters.ReinforcedConcreteRegulation
    Implements IDeepEquals(Of Parameters.RCC_EUROCODE_2_2004)


    ''' <summary>
    ''' Only the base defaults, Regulation and the two ANP_EUROCODE_2_2004 objects are set up. There
    ''' are no other fields.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.Regulation = Parameters.ReinforcedConcreteCode.EUROCODE_2_2004
        Me.AnalysisParams_ULS = New ANP_EUROCODE_2_2004("ULS", Me)
        Me.AnalysisParams_SLS = New ANP_EUROCODE_2_2004("SLS", Me)
    End Sub

    Public Overrides Function name() As String
        Return "EUROCODE 2 2004"

    End Function

    ''' <summary>
    ''' The copy gets the base fields and clones of both parameter objects, and nothing else.
    ''' </summary>
    Public Overrides Function Clone() As Parameters.ReinforcedConcreteRegulation

        Dim rc As New Parameters.RCC_EUROCODE_2_2004
        With rc
            .ConcreteList.AddRange(Me.ConcreteList)
            .ReinforcementList.AddRange(Me.ReinforcementList)
            .Regulation = Me.Regulation
            .AnalysisParams_ULS = Me.AnalysisParams_ULS.Clone
            .AnalysisParams_SLS = Me.AnalysisParams_SLS.Clone
            .ReinforcementRatioLimitsType = Me.ReinforcementRatioLimitsType
            .UserDefined_MaxReinfRatio = Me.UserDefined_MaxReinfRatio
            .UserDefined_MinReinfRatio = Me.UserDefined_MinReinfRatio
        End With

        Return rc

    End Function

    ''' <summary>
    ''' The result is the base comparison, so two Eurocode objects with different analysis
    ''' parameters can still compare equal.
    ''' </summary>
    Public Overloads Function DeepEquals(ByVal v As Parameters.RCC_EUROCODE_2_2004) As Boolean Implements IDeepEquals(Of RCC_EUROCODE_2_2004).DeepEquals
        With v
            Return MyBase.DeepEquals(v)
        End With
    End Function


End Class


''' <summary>
''' NZS 3101 settings that add a ductility class.
''' </summary>
<Serializable()> Public Class RCC_NZS_3101_95
    Inherits Parameters.ReinforcedConcreteRegulation
    Implements IDeepEquals(Of Parameters.RCC_NZS_3101_95)

    ''' <summary>
    ''' OrdinaryElastic has value 0 and DuctileLimited has value 1.
    ''' </summary>
    Public Enum Ductility_Class
        OrdinaryElastic
        DuctileLimited
    End Enum

    ''' <summary>
    ''' Unlike the other enums here, the default is the second member, DuctileLimited, not the
    ''' zero-valued OrdinaryElastic.
    ''' </summary>
    Private _DuctilityClass As Ductility_Class = Ductility_Class.DuctileLimited
    Public Property DuctilityClass As Ductility_Class
        Get
            Return Me._DuctilityClass
        End Get
        Set(value As Ductility_Class)
            Me._DuctilityClass = value
            Me.OnPropertyChanged("DuctilityClass")
        End Set
    End Property

    ''' <summary>
    ''' Regulation is set before the two ANP_NZS_3101_95 objects are created with this instance.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.Regulation = Parameters.ReinforcedConcreteCode.NZS_3101_95
        Me.AnalysisParams_ULS = New ANP_NZS_3101_95("ULS", Me)
        Me.AnalysisParams_SLS = New ANP_NZS_3101_95("SLS", Me)
    End Sub

    Public Overrides Function name() As String
        Return "NZS 3101 95"
    End Function

    ''' <summary>
    ''' Copies DuctilityClass as well as the base fields and cloned parameter objects.
    ''' </summary>
    Public Overrides Function Clone() As Parameters.ReinforcedConcreteRegulation

        Dim rc As New Parameters.RCC_NZS_3101_95
        With rc
            .ConcreteList.AddRange(Me.ConcreteList)
            .ReinforcementList.AddRange(Me.ReinforcementList)
            .Regulation = Me.Regulation
            .AnalysisParams_ULS = Me.AnalysisParams_ULS.Clone
            .AnalysisParams_SLS = Me.AnalysisParams_SLS.Clone
            ' Without this line, every copy would carry the default DuctileLimited, and a source
            ' set to OrdinaryElastic would no longer equal its copy.
            .DuctilityClass = Me.DuctilityClass
            .ReinforcementRatioLimitsType = Me.ReinforcementRatioLimitsType
            .UserDefined_MaxReinfRatio = Me.UserDefined_MaxReinfRatio
            .UserDefined_MinReinfRatio = Me.UserDefined_MinReinfRatio
        End With

        Return rc

    End Function

    ''' <summary>
    ''' After the base comparison, only DuctilityClass is checked. A different class returns False.
    ''' </summary>
    Public Overloads Function DeepEquals(ByVal v As Parameters.RCC_NZS_3101_95) As Boolean Implements IDeepEquals(Of RCC_NZS_3101_95).DeepEquals
        With v

            If Not MyBase.DeepEquals(v) OrElse
            Not .DuctilityClass = Me.DuctilityClass Then
                Return False
            End If
        End With

        Return True

    End Function


End Class
