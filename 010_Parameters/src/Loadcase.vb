' Models the load cases an analysis can run. An abstract base holds a name and the name of the
' analysis parameter set, which defaults to "ULS". Four derived kinds add their own data: one
' holds N, _My and Mz; one holds e0, phi and theta; an interaction kind and a moment-curvature
' kind each hold a type, a variation choice and two lists of doubles. Each kind's Clone returns a
' new instance with base and own fields copied, with lists copied into new List instances. Each
' typed DeepEquals overload first calls the base comparison of the two name fields and then
' compares its own fields.
Imports GeneralTools

<System.Serializable()> Public MustInherit Class Loadcase
  Inherits NotifyPropertyChangedClass
  Implements IDeepEquals(Of Loadcase)

  Public Property Name() As String
    Get
      Return Me._Name
    End Get
    Set(ByVal value As String)
      Me._Name = value
      OnPropertyChanged("Name")
    End Set
  End Property
  Private _Name As String = ""

  Public Property AnalysisParamsName() As String
    Get
      Return Me._AnalysisParamsName
    End Get
    Set(ByVal value As String)
      Me._AnalysisParamsName = value
      OnPropertyChanged("AnalysisParamsName")
    End Set
  End Property
  ''' <summary>
  ''' Every new load case refers to the parameter set named "ULS" until this is changed.
  ''' </summary>
  Private _AnalysisParamsName As String = "ULS"

  ''' <summary>
  ''' Each subclass returns its own type behind the Loadcase return type, so callers need a cast to
  ''' reach subclass members.
  ''' </summary>
  Public MustOverride Function Clone() As Loadcase

  ''' <summary>
  ''' Compares only Name and AnalysisParamsName. The subclass DeepEquals methods are Overloads that
  ''' take their own type, not overrides, so a call made through Loadcase-typed references binds
  ''' here and ignores subclass fields. v must not be Nothing.
  ''' </summary>
  Public Overridable Shadows Function DeepEquals(ByVal v As Loadcase) As Boolean Implements IDeepEquals(Of Loadcase).DeepEquals
    Dim loadingCase = v
    If loadingCase.Name <> Me.Name Then Return False
    If loadingCase.AnalysisParamsName <> Me.AnalysisParamsName Then Return False
    Return True
  End Function
End Class
<System.Serializable()> Public Class LoadCaseNMM
  Inherits Loadcase
  Implements IDeepEquals(Of LoadCaseNMM)

  Public Property N() As Double
    Get
      Return Me._N
    End Get
    Set(ByVal value As Double)
      Me._N = value
      OnPropertyChanged("N")
    End Set
  End Property
  Private _N As Double
  ''' <summary>
  ''' Backed by __My with two underscores, and notified under the name "_My", matching the property
  ''' name.
  ''' </summary>
  Public Property _My() As Double
    Get
      Return Me.__My
    End Get
    Set(ByVal value As Double)
      Me.__My = value
      OnPropertyChanged("_My")
    End Set
  End Property
  Private __My As Double
  Public Property Mz() As Double
    Get
      Return Me._Mz
    End Get
    Set(ByVal value As Double)
      Me._Mz = value
      OnPropertyChanged("Mz")
    End Set
  End Property
  Private _Mz As Double

  Public Overrides Function Clone() As Loadcase
    Dim newObject As New LoadCaseNMM
    With newObject
      .Name = Me.Name
      .AnalysisParamsName = Me.AnalysisParamsName

      .N = Me.N
      ._My = Me._My
      .Mz = Me.Mz
    End With

    Return newObject
  End Function

  Public Overloads Function DeepEquals(ByVal v As LoadCaseNMM) As Boolean Implements IDeepEquals(Of LoadCaseNMM).DeepEquals
    Dim loadingCase = v
    ' A differing Name or AnalysisParamsName ends the comparison before N, _My and Mz are looked
    ' at; all three are compared exactly.
    If Not MyBase.DeepEquals(v) Then Return False
    If loadingCase.N <> Me.N Then Return False
    If loadingCase._My <> Me._My Then Return False
    If loadingCase.Mz <> Me.Mz Then Return False

    Return True
  End Function
End Class

<System.Serializable()> Public Class LoadCaseStrainPlane
  Inherits Loadcase
  Implements IDeepEquals(Of LoadCaseStrainPlane)

  Public Property e0() As Double
    Get
      Return Me._e0
    End Get
    Set(ByVal value As Double)
      Me._e0 = value
      OnPropertyChanged("e0")
    End Set
  End Property
  Private _e0 As Double
  Public Property phi() As Double
    Get
      Return Me._phi
    End Get
    Set(ByVal value As Double)
      Me._phi = value
      OnPropertyChanged("phi")
    End Set
  End Property
  Private _phi As Double
  Public Property theta() As Double
    Get
      Return Me._theta
    End Get
    Set(ByVal value As Double)
      Me._theta = value
      OnPropertyChanged("theta")
    End Set
  End Property
  Private _theta As Double

  Public Overrides Function Clone() As Loadcase
    Dim newObject As New LoadCaseStrainPlane
    With newObject
      .Name = Me.Name
      .AnalysisParamsName = Me.AnalysisParamsName

      .e0 = Me.e0
      .phi = Me.phi
      .theta = Me.theta
    End With

    Return newObject
  End Function

  Public Overloads Function DeepEquals(ByVal v As LoadCaseStrainPlane) As Boolean Implements IDeepEquals(Of LoadCaseStrainPlane).DeepEquals
    Dim loadingCase = v
    ' The base check runs first, then e0, phi and theta are compared with exact <>.
    If Not MyBase.DeepEquals(v) Then Return False
    If loadingCase.e0 <> Me.e0 Then Return False
    If loadingCase.phi <> Me.phi Then Return False
    If loadingCase.theta <> Me.theta Then Return False

    Return True
  End Function
End Class

<System.Serializable()> Public Class LoadCaseInteraction
  Inherits Loadcase
  Implements IDeepEquals(Of LoadCaseInteraction)

  Public Enum InteractionType
    MyMz
    NMy
    NMz
  End Enum
  Public Enum ValueToVary
    ReinforcementRatio
    AxialForce
    NoVariation
  End Enum

  Public Property Type() As InteractionType
    Get
      Return Me._Type
    End Get
    Set(ByVal value As InteractionType)
      Me._Type = value
      ' Axial-force variation is kept only for MyMz. For example, with Variation at AxialForce,
      ' assigning NMz resets it to NoVariation; the field is written directly, bypassing the
      ' Variation setter. The rule applies only when Type is assigned, so assigning Variation
      ' afterwards can still set AxialForce.
      If (value = InteractionType.NMy Or value = InteractionType.NMz) AndAlso Me.Variation = ValueToVary.AxialForce Then
        Me._Variation = ValueToVary.NoVariation
      End If
    End Set
  End Property
  ''' <summary>
  ''' A new interaction case starts as NMy with NoVariation.
  ''' </summary>
  Private _Type As InteractionType = InteractionType.NMy
  Public Property Variation() As ValueToVary
    Get
      Return Me._Variation
    End Get
    Set(ByVal value As ValueToVary)
      Me._Variation = value
      OnPropertyChanged("Variation")
    End Set
  End Property
  Private _Variation As ValueToVary = ValueToVary.NoVariation

  ''' <summary>
  ''' Public fields, not properties, so editing or replacing these lists raises no change
  ''' notification. Both start empty rather than Nothing.
  ''' </summary>
  Public AxialForceValues As New List(Of Double)
  Public ReinforcementRatioValues As New List(Of Double)

  Public Overrides Function Clone() As Loadcase
    Dim newObject As New LoadCaseInteraction
    With newObject
      .Name = Me.Name
      .AnalysisParamsName = Me.AnalysisParamsName

      ' New lists built from the source's elements, so adding to or removing from the clone's
      ' lists leaves the source's lists unchanged.
      .AxialForceValues = New List(Of Double)(Me.AxialForceValues)
      .ReinforcementRatioValues = New List(Of Double)(Me.ReinforcementRatioValues)
      ' Type must be assigned before Variation. In this order the fresh object's NoVariation
      ' default is what the Type rule sees, and the source's Variation is then copied as is.
      ' Reversed, an NMy source holding AxialForce would be cloned with NoVariation and would not
      ' DeepEqual its source.
      .Type = Me.Type
      .Variation = Me.Variation
    End With

    Return newObject
  End Function

  Public Overloads Function DeepEquals(ByVal v As LoadCaseInteraction) As Boolean Implements IDeepEquals(Of LoadCaseInteraction).DeepEquals
    Dim loadingCase = v
    If Not MyBase.DeepEquals(v) Then Return False
    If loadingCase.Type <> Me.Type Then Return False
    If loadingCase.Variation <> Me.Variation Then Return False
    ' Both lists are compared through Tools.CompareLists_ofDouble after the scalar fields have
    ' matched.
    If Not Tools.CompareLists_ofDouble(loadingCase.AxialForceValues, Me.AxialForceValues) Then Return False
    If Not Tools.CompareLists_ofDouble(loadingCase.ReinforcementRatioValues, Me.ReinforcementRatioValues) Then Return False

    Return True
  End Function

End Class

<System.Serializable()> Public Class LoadCaseMomentCurvature
  Inherits Loadcase
  Implements IDeepEquals(Of LoadCaseMomentCurvature)

  ''' <summary>
  ''' A separate nested type with the same members as LoadCaseInteraction.ValueToVary.
  ''' </summary>
  Public Enum ValueToVary
    ReinforcementRatio
    AxialForce
    NoVariation
  End Enum

  Public Enum MomentCurvatureType
    Axial
    AboutY
    AboutZ
  End Enum

  Public Property CustomAngle() As Double
    Get
      Return Me._CustomAngle
    End Get
    Set(ByVal value As Double)
      Me._CustomAngle = value
      OnPropertyChanged("CustomAngle")
    End Set
  End Property
  Private _CustomAngle As Double
  Public Property SecondBranch_BilinearizedSlope() As Double
    Get
      Return Me._SecondBranch_BilinearizedSlope
    End Get
    Set(ByVal value As Double)
      Me._SecondBranch_BilinearizedSlope = value
      OnPropertyChanged("SecondBranch_BilinearizedSlope")
    End Set
  End Property
  ''' <summary>
  ''' The second-branch slope defaults to 0.0, and CustomAngle, having no initializer, also starts
  ''' at 0.0.
  ''' </summary>
  Private _SecondBranch_BilinearizedSlope As Double = 0.0

  Public Property Variation() As LoadCaseMomentCurvature.ValueToVary
    Get
      Return Me._Variation
    End Get
    Set(ByVal value As LoadCaseMomentCurvature.ValueToVary)
      Me._Variation = value
      OnPropertyChanged("Variation")
    End Set
  End Property
  Private _Variation As LoadCaseMomentCurvature.ValueToVary = ValueToVary.NoVariation
  Public Property Type() As LoadCaseMomentCurvature.MomentCurvatureType
    Get
      Return Me._Type
    End Get
    Set(ByVal value As LoadCaseMomentCurvature.MomentCurvatureType)
      Me._Type = value
      ' Only Axial drops an axial-force variation. For example, Variation at AxialForce survives a
      ' change to AboutY or AboutZ but becomes NoVariation when Type is set to Axial.
      If value = MomentCurvatureType.Axial AndAlso Me.Variation = ValueToVary.AxialForce Then
        Me._Variation = ValueToVary.NoVariation
      End If
    End Set
  End Property

  Public AxialForceValues As New List(Of Double)
  Public ReinforcementRatioValues As New List(Of Double)
  ''' <summary>
  ''' A new moment-curvature case starts as AboutY with NoVariation.
  ''' </summary>
  Private _Type As LoadCaseMomentCurvature.MomentCurvatureType = MomentCurvatureType.AboutY

  Public Overrides Function Clone() As Loadcase
    Dim newObject As New LoadCaseMomentCurvature
    With newObject
      .Name = Me.Name
      .AnalysisParamsName = Me.AnalysisParamsName

      .CustomAngle = Me.CustomAngle
      .SecondBranch_BilinearizedSlope = Me.SecondBranch_BilinearizedSlope
      .AxialForceValues = New List(Of Double)(Me.AxialForceValues)
      .ReinforcementRatioValues = New List(Of Double)(Me.ReinforcementRatioValues)
      ' Same ordering as in the interaction Clone: Type first, so the Type rule runs against the
      ' default NoVariation, and the source's Variation is then copied unchanged.
      .Type = Me.Type
      .Variation = Me.Variation
    End With

    Return newObject
  End Function

  Public Overloads Function DeepEquals(ByVal v As LoadCaseMomentCurvature) As Boolean Implements IDeepEquals(Of LoadCaseMomentCurvature).DeepEquals
    Dim loadingCase = v
    If Not MyBase.DeepEquals(v) Then Return False
    ' CustomAngle and the slope are compared exactly, then Type and Variation, then both lists.
    If loadingCase.CustomAngle <> Me.CustomAngle Then Return False
    If loadingCase.SecondBranch_BilinearizedSlope <> Me.SecondBranch_BilinearizedSlope Then Return False
    If loadingCase.Type <> Me.Type Then Return False
    If loadingCase.Variation <> Me.Variation Then Return False
    If Not Tools.CompareLists_ofDouble(loadingCase.AxialForceValues, Me.AxialForceValues) Then Return False
    If Not Tools.CompareLists_ofDouble(loadingCase.ReinforcementRatioValues, Me.ReinforcementRatioValues) Then Return False

    Return True
  End Function
End Class
