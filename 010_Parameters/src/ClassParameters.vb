' Holds two serializable, change-notifying settings classes used by the calculation. The first
' covers per-material analysis options: a name, a partial safety factor, whether the whole
' stress-strain curve is used, and several optional stop criteria, each an on/off flag stored next
' to its threshold. The second covers solver and interaction settings: tolerances and iteration
' counts, step counts per region, the material used for inertia, and the load application point.
' Every setter stores its backing field and then calls OnPropertyChanged with the property's own
' name. Each class has a Clone that fills a new instance through those setters and a DeepEquals
' that compares the same properties one by one, so any property added to a class has to be added
' to both methods as well.
Imports Microsoft.VisualBasic


Imports System.Windows.Forms
Imports System.Drawing

Imports GeneralTools
Imports System.Xml.Serialization

''' <summary>
''' Contains the material parameters that mast be defined for calculation
''' </summary>
<Serializable()> Public Class AnalysisParametersOtherMaterial
  Inherits NotifyPropertyChangedClass
  Implements IDeepEquals(Of AnalysisParametersOtherMaterial)

#Region "2014 Code Refactoring Region Begin"

#Region "Internal Fields"

  ''' <summary>
  ''' Starts as an empty string rather than Nothing. Clone copies it as is, and DeepEquals compares
  ''' it by value.
  ''' </summary>
  Private _MaterialName As String = ""
  ''' <summary>
  ''' Defaults to 1.0, and the setter applies no range check, so zero or negative factors are stored
  ''' as given.
  ''' </summary>
  Private _PartialSafetyFactor As Double = 1.0

  ''' <summary>
  ''' The curve option defaults to on and the max/min stress stop defaults to off; both are plain
  ''' flags with no paired value.
  ''' </summary>
  Private _UseWholeStressStrainCurve As Boolean = True
  Private _StopWhenReachingMaxMinStress As Boolean = False

  'Stop calculation when reaching a specific positive or negative stress value
  Private _StopAtPositiveStressValue As Boolean = False
  ''' <summary>
  ''' Each stop criterion is two independent fields, a flag and its threshold. Setting one never
  ''' changes the other, and Clone and DeepEquals treat each field separately.
  ''' </summary>
  Private _PositiveStressValueToStop As Double = 0.0
  Private _StopAtNegativeStressValue As Boolean = False
  Private _NegativeStressValueToStop As Double = 0.0

  'Stop calculation when reaching a specific positive or negative strain value
  Private _StopAtPositiveStrainValue As Boolean = False
  ''' <summary>
  ''' The strain thresholds mirror the stress ones: both flags default to off and both values to
  ''' 0.0.
  ''' </summary>
  Private _PositiveStrainValueToStop As Double = 0.0
  Private _StopAtNegativeStrainValue As Boolean = False
  Private _NegativeStrainValueToStop As Double = 0.0

  'Stop calculation when reaching a specific positive or negative strain from a defined point
  Private _StopPositiveStrainAtDefinedPoint As Boolean = False
  ''' <summary>
  ''' These three doubles and the three negative-side ones below have no initializer, so a new
  ''' instance holds 0.0 in each, the same as the explicit 0.0 thresholds above.
  ''' </summary>
  Private _DefinedPointPositiveStrainFromFiberUnderMostPositiveStrain As Double
  Private _PositiveStrainLimit As Double
  Private _StopNegativeStrainAtDefinedPoint As Boolean = False
  Private _DefinedPointNegativeStrainFromFiberUnderMostNegativeStrain As Double
  Private _NegativeStrainLimit As Double

#End Region 'Internal Fields

#Region "Public Properties"

  Public Property MaterialName() As String
    Get
      Return Me._MaterialName
    End Get

    Set(ByVal value As String)
      ' The field is written before the notification, so a listener that reads MaterialName inside
      ' its handler already sees the new value. No equality check is made, so assigning the
      ' current value again still notifies.
      Me._MaterialName = value
      Me.OnPropertyChanged("MaterialName")
    End Set
  End Property

  Public Property PartialSafetyFactor() As Double
    Get
      Return Me._PartialSafetyFactor
    End Get

    Set(ByVal value As Double)
      ' Stored exactly as given; validation of the factor, if any, has to happen before this
      ' setter is called.
      Me._PartialSafetyFactor = value
      Me.OnPropertyChanged("PartialSafetyFactor")
    End Set
  End Property

  Public Property UseWholeStressStrainCurve() As Boolean
    Get
      Return Me._UseWholeStressStrainCurve
    End Get

    Set(ByVal value As Boolean)
      Me._UseWholeStressStrainCurve = value
      Me.OnPropertyChanged("UseWholeStressStrainCurve")
    End Set
  End Property

  Public Property StopWhenReachingMaxMinStress() As Boolean
    Get
      Return Me._StopWhenReachingMaxMinStress
    End Get

    Set(ByVal value As Boolean)
      Me._StopWhenReachingMaxMinStress = value
      Me.OnPropertyChanged("StopWhenReachingMaxMinStress")
    End Set
  End Property

  Public Property StopAtPositiveStressValue() As Boolean
    Get
      Return Me._StopAtPositiveStressValue
    End Get

    Set(ByVal value As Boolean)
      ' The same store-then-notify pattern is used by every setter in this class, each passing its
      ' own property name as the notification string.
      Me._StopAtPositiveStressValue = value
      Me.OnPropertyChanged("StopAtPositiveStressValue")
    End Set
  End Property

  Public Property PositiveStressValueToStop() As Double
    Get
      Return Me._PositiveStressValueToStop
    End Get

    Set(ByVal value As Double)
      Me._PositiveStressValueToStop = value
      Me.OnPropertyChanged("PositiveStressValueToStop")
    End Set
  End Property

  Public Property StopAtNegativeStressValue() As Boolean
    Get
      Return Me._StopAtNegativeStressValue
    End Get

    Set(ByVal value As Boolean)
      Me._StopAtNegativeStressValue = value
      Me.OnPropertyChanged("StopAtNegativeStressValue")
    End Set
  End Property

  Public Property NegativeStressValueToStop() As Double
    Get
      Return Me._NegativeStressValueToStop
    End Get

    Set(ByVal value As Double)
      Me._NegativeStressValueToStop = value
      Me.OnPropertyChanged("NegativeStressValueToStop")
    End Set
  End Property

  Public Property StopAtPositiveStrainValue() As Boolean
    Get
      Return Me._StopAtPositiveStrainValue
    End Get

    Set(ByVal value As Boolean)
      Me._StopAtPositiveStrainValue = value
      Me.OnPropertyChanged("StopAtPositiveStrainValue")
    End Set
  End Property

  Public Property PositiveStrainValueToStop() As Double
    Get
      Return Me._PositiveStrainValueToStop
    End Get

    Set(ByVal value As Double)
      Me._PositiveStrainValueToStop = value
      Me.OnPropertyChanged("PositiveStrainValueToStop")
    End Set
  End Property

  Public Property StopAtNegativeStrainValue() As Boolean
    Get
      Return Me._StopAtNegativeStrainValue
    End Get

    Set(ByVal value As Boolean)
      Me._StopAtNegativeStrainValue = value
      Me.OnPropertyChanged("StopAtNegativeStrainValue")
    End Set
  End Property

  Public Property NegativeStrainValueToStop() As Double
    Get
      Return Me._NegativeStrainValueToStop
    End Get

    Set(ByVal value As Double)
      Me._NegativeStrainValueToStop = value
      Me.OnPropertyChanged("NegativeStrainValueToStop")
    End Set
  End Property

  Public Property StopPositiveStrainAtDefinedPoint() As Boolean
    Get
      Return Me._StopPositiveStrainAtDefinedPoint
    End Get

    Set(ByVal value As Boolean)
      Me._StopPositiveStrainAtDefinedPoint = value
      Me.OnPropertyChanged("StopPositiveStrainAtDefinedPoint")
    End Set
  End Property

  Public Property DefinedPointPositiveStrainFromFiberUnderMostPositiveStrain() As Double
    Get
      ' The getter returns the backing field directly; no value is computed or derived here.
      Return Me._DefinedPointPositiveStrainFromFiberUnderMostPositiveStrain
    End Get

    Set(ByVal value As Double)
      Me._DefinedPointPositiveStrainFromFiberUnderMostPositiveStrain = value
      Me.OnPropertyChanged("DefinedPointPositiveStrainFromFiberUnderMostPositiveStrain")
    End Set
  End Property

  Public Property PositiveStrainLimit() As Double
    Get
      Return Me._PositiveStrainLimit
    End Get

    Set(ByVal value As Double)
      Me._PositiveStrainLimit = value
      Me.OnPropertyChanged("PositiveStrainLimit")
    End Set
  End Property

  Public Property StopNegativeStrainAtDefinedPoint() As Boolean
    Get
      Return Me._StopNegativeStrainAtDefinedPoint
    End Get

    Set(ByVal value As Boolean)
      Me._StopNegativeStrainAtDefinedPoint = value
      Me.OnPropertyChanged("StopNegativeStrainAtDefinedPoint")
    End Set
  End Property

  Public Property DefinedPointNegativeStrainFromFiberUnderMostNegativeStrain() As Double
    Get
      Return Me._DefinedPointNegativeStrainFromFiberUnderMostNegativeStrain
    End Get

    Set(ByVal value As Double)
      Me._DefinedPointNegativeStrainFromFiberUnderMostNegativeStrain = value
      Me.OnPropertyChanged("DefinedPointNegativeStrainFromFiberUnderMostNegativeStrain")
    End Set
  End Property

  Public Property NegativeStrainLimit() As Double
    Get
      Return Me._NegativeStrainLimit
    End Get

    Set(ByVal value As Double)
      Me._NegativeStrainLimit = value
      Me.OnPropertyChanged("NegativeStrainLimit")
    End Set
  End Property

#End Region 'Public Properties

#Region "Public Methods"

  ''' <summary>
  ''' Copies the data of the current instance to a new instance
  ''' and returns it
  ''' </summary>
  Public Function Clone() As AnalysisParametersOtherMaterial

    ' Every assignment below goes through a property setter, so the new object raises one change
    ' notification per property while it is being filled, before the caller ever holds it.
    Dim newObject As New AnalysisParametersOtherMaterial

    With newObject
      ' The copy refers to the same string instance. Because .NET strings are immutable, renaming
      ' either object later replaces its reference and leaves the other unchanged.
      .MaterialName = Me.MaterialName
      .PartialSafetyFactor = Me.PartialSafetyFactor
      ' No setter in this class reads or changes another property, so the order of these
      ' assignments does not affect the resulting copy.
      .UseWholeStressStrainCurve = Me.UseWholeStressStrainCurve
      .StopWhenReachingMaxMinStress = Me.StopWhenReachingMaxMinStress

      ' Each criterion is copied as both its flag and its value, so a disabled criterion still
      ' carries its threshold into the copy.
      .StopAtPositiveStressValue = Me.StopAtPositiveStressValue
      .PositiveStressValueToStop = Me.PositiveStressValueToStop

      .StopAtNegativeStressValue = Me.StopAtNegativeStressValue
      .NegativeStressValueToStop = Me.NegativeStressValueToStop

      .StopAtPositiveStrainValue = Me.StopAtPositiveStrainValue
      .PositiveStrainValueToStop = Me.PositiveStrainValueToStop

      .StopAtNegativeStrainValue = Me.StopAtNegativeStrainValue
      .NegativeStrainValueToStop = Me.NegativeStrainValueToStop

      ' The defined-point groups copy three fields each: the flag, the defined-point value and the
      ' limit.
      .StopPositiveStrainAtDefinedPoint = Me.StopPositiveStrainAtDefinedPoint
      .DefinedPointPositiveStrainFromFiberUnderMostPositiveStrain = Me.DefinedPointPositiveStrainFromFiberUnderMostPositiveStrain
      .PositiveStrainLimit = Me.PositiveStrainLimit

      .StopNegativeStrainAtDefinedPoint = Me.StopNegativeStrainAtDefinedPoint
      .DefinedPointNegativeStrainFromFiberUnderMostNegativeStrain = Me.DefinedPointNegativeStrainFromFiberUnderMostNegativeStrain
      .NegativeStrainLimit = Me.NegativeStrainLimit
    End With ' newObject

    ' The returned object has no link to the source; all copied fields are value types or
    ' immutable strings.
    Return newObject
  End Function

  ''' <summary>
  ''' v must not be Nothing, because the first member access on it would raise a
  ''' NullReferenceException. Fields are checked in the same order Clone assigns them, and the
  ''' method returns False at the first mismatch. Doubles are compared with exact &lt;&gt;, so a
  ''' value computed as 0.1 + 0.2 differs from a stored 0.3. Flags and thresholds are compared
  ''' separately: two objects with a criterion switched off but different thresholds are still
  ''' unequal.
  ''' </summary>
  Public Function DeepEquals(ByVal v As AnalysisParametersOtherMaterial) As Boolean Implements IDeepEquals(Of AnalysisParametersOtherMaterial).DeepEquals
    With v
      ' VB's <> on strings compares values, not references, and treats Nothing the same as an
      ' empty string.
      If .MaterialName <> Me.MaterialName Then
        Return False
      End If

      If .PartialSafetyFactor <> Me.PartialSafetyFactor Then
        Return False
      End If

      ' Booleans are compared directly; True against False ends the comparison here.
      If .UseWholeStressStrainCurve <> Me.UseWholeStressStrainCurve Then
        Return False
      End If
      If .StopWhenReachingMaxMinStress <> Me.StopWhenReachingMaxMinStress Then
        Return False
      End If

      ' Stop calculation when reaching a specific positive or negative stress value
      If .StopAtPositiveStressValue <> Me.StopAtPositiveStressValue Then
        Return False
      End If
      ' Exact comparison: 0.0 and -0.0 compare equal as doubles, but any difference in the last
      ' bit makes the objects unequal.
      If .PositiveStressValueToStop <> Me.PositiveStressValueToStop Then
        Return False
      End If
      If .StopAtNegativeStressValue <> Me.StopAtNegativeStressValue Then
        Return False
      End If
      If .NegativeStressValueToStop <> Me.NegativeStressValueToStop Then
        Return False
      End If

      ' Stop calculation when reaching a specific positive or negative strain value
      If .StopAtPositiveStrainValue <> Me.StopAtPositiveStrainValue Then
        Return False
      End If
      If .PositiveStrainValueToStop <> Me.PositiveStrainValueToStop Then
        Return False
      End If
      If .StopAtNegativeStrainValue <> Me.StopAtNegativeStrainValue Then
        Return False
      End If
      If .NegativeStrainValueToStop <> Me.NegativeStrainValueToStop Then
        Return False
      End If

      ' Stop calculation when reaching a specific positive or negative strain from a defined point
      If .StopPositiveStrainAtDefinedPoint <> Me.StopPositiveStrainAtDefinedPoint Then
        Return False
      End If
      If .DefinedPointPositiveStrainFromFiberUnderMostPositiveStrain <> Me.DefinedPointPositiveStrainFromFiberUnderMostPositiveStrain Then
        Return False
      End If
      If .PositiveStrainLimit <> Me.PositiveStrainLimit Then
        Return False
      End If
      If .StopNegativeStrainAtDefinedPoint <> Me.StopNegativeStrainAtDefinedPoint Then
        Return False
      End If
      If .DefinedPointNegativeStrainFromFiberUnderMostNegativeStrain <> Me.DefinedPointNegativeStrainFromFiberUnderMostNegativeStrain Then
        Return False
      End If
      If .NegativeStrainLimit <> Me.NegativeStrainLimit Then
        Return False
      End If
    End With ' v

    ' Reached only when every one of the compared properties matched.
    Return True
  End Function

#End Region 'Public Methods

#End Region

End Class

<Serializable()> Public Class CalculationParameters
  Inherits NotifyPropertyChangedClass
  Implements IDeepEquals(Of CalculationParameters)

#Region "2014 Code Refactoring Region Begin"

#Region "Public Enums"

  ''' <summary>
  ''' Stored in _LoadsApplicationPoint, which is initialized to Centroid rather than AxesOrigin, the
  ''' member a zero-initialized field would otherwise hold.
  ''' </summary>
  Public Enum Loads_Application_Point
    AxesOrigin
    Centroid
    PlasticCenter
  End Enum

#End Region ' Public Enums

#Region "Internal Fields"

  ''' <summary>
  ''' Defaults: a relative error of 0.001 (0.1 %) and at most 500 iterations. The setters accept
  ''' zero or negative values without checking.
  ''' </summary>
  Private _RelativeTargetError As Double = 0.001
  Private _MaxIterations As Integer = 500
  ''' <summary>
  ''' dphi and de both default to 0.0001. They are independent fields, copied and compared
  ''' separately.
  ''' </summary>
  Private _dphi As Double = 0.0001
  Private _de As Double = 0.0001
  ''' <summary>
  ''' Defaults to off; like the other flags, it is copied by Clone and compared by DeepEquals.
  ''' </summary>
  Private _HandleReinforcementsAsPoints As Boolean = False

  '/'/' RC codes interaction calculation properties

  Private _UtilizationLimit_RCDesign As Double = 0.95

  ''' <summary>
  ''' Step counts default to 5 for region 1 and 60 for each of regions 2 to 5, which is 5 + 4 × 60 =
  ''' 245 steps across the five regions.
  ''' </summary>
  Private _InteractionSteps_Region1_RCDesign As Integer = 5
  Private _InteractionSteps_Region2_RCDesign As Integer = 60
  Private _InteractionSteps_Region3_RCDesign As Integer = 60
  Private _InteractionSteps_Region4_RCDesign As Integer = 60
  Private _InteractionSteps_Region5_RCDesign As Integer = 60

  ''' <summary>
  ''' Defaults to 24, twice the general interaction default of 12 declared below.
  ''' </summary>
  Private _Interaction_RC_code_thetaIterations As Integer = 24

  '/'/' General interaction calculation

  Private _Interaction_general_thetaIterations As Integer = 12

  ''' <summary>
  ''' The tension and compression counts are separate fields, each defaulting to 5.
  ''' </summary>
  Private _Interaction_general_iterations_tension As Integer = 5
  Private _Interaction_general_iterations_compression As Integer = 5

  '/'/' Show special properties

  Private _UseGeometricPropertiesForInetriaCalc As Boolean = True
  ''' <summary>
  ''' Has no initializer, so it is Nothing until assigned. DeepEquals handles Nothing on either side
  ''' explicitly.
  ''' </summary>
  Private _BaseMaterialForInertiaCalc As MaterialBaseClass

  '/'/' verification otherloads

  Private _LoadsApplicationPoint As Loads_Application_Point = Loads_Application_Point.Centroid
#End Region 'Internal Fields

#Region "Public Properties"

  Public Property RelativeTargetError() As Double
    Get
      Return Me._RelativeTargetError
    End Get

    Set(ByVal value As Double)
      Me._RelativeTargetError = value
      Me.OnPropertyChanged("RelativeTargetError")
    End Set
  End Property

  Public Property MaxIterations() As Integer
    Get
      Return Me._MaxIterations
    End Get

    Set(ByVal value As Integer)
      ' Stored without validation; a count of 0 or below is accepted here.
      Me._MaxIterations = value
      Me.OnPropertyChanged("MaxIterations")
    End Set
  End Property

  Public Property dphi() As Double
    Get
      Return Me._dphi
    End Get

    Set(ByVal value As Double)
      Me._dphi = value
      Me.OnPropertyChanged("dphi")
    End Set
  End Property

  Public Property de() As Double
    Get
      Return Me._de
    End Get

    Set(ByVal value As Double)
      Me._de = value
      Me.OnPropertyChanged("de")
    End Set
  End Property

  Public Property HandleReinforcementsAsPoints() As Boolean
    Get
      Return Me._HandleReinforcementsAsPoints
    End Get

    Set(ByVal value As Boolean)
      Me._HandleReinforcementsAsPoints = value
      Me.OnPropertyChanged("HandleReinforcementsAsPoints")
    End Set
  End Property

  Public Property UtilizationLimit_RCDesign() As Double
    Get
      Return Me._UtilizationLimit_RCDesign
    End Get

    Set(ByVal value As Double)
      Me._UtilizationLimit_RCDesign = value
      Me.OnPropertyChanged("UtilizationLimit_RCDesign")
    End Set
  End Property

  Public Property InteractionSteps_Region1_RCDesign() As Integer
    Get
      Return Me._InteractionSteps_Region1_RCDesign
    End Get

    Set(ByVal value As Integer)
      Me._InteractionSteps_Region1_RCDesign = value
      Me.OnPropertyChanged("InteractionSteps_Region1_RCDesign")
    End Set
  End Property

  Public Property InteractionSteps_Region2_RCDesign() As Integer
    Get
      Return Me._InteractionSteps_Region2_RCDesign
    End Get

    Set(ByVal value As Integer)
      Me._InteractionSteps_Region2_RCDesign = value
      Me.OnPropertyChanged("InteractionSteps_Region2_RCDesign")
    End Set
  End Property

  Public Property InteractionSteps_Region3_RCDesign() As Integer
    Get
      Return Me._InteractionSteps_Region3_RCDesign
    End Get

    Set(ByVal value As Integer)
      Me._InteractionSteps_Region3_RCDesign = value
      Me.OnPropertyChanged("InteractionSteps_Region3_RCDesign")
    End Set
  End Property

  Public Property InteractionSteps_Region4_RCDesign() As Integer
    Get
      Return Me._InteractionSteps_Region4_RCDesign
    End Get

    Set(ByVal value As Integer)
      Me._InteractionSteps_Region4_RCDesign = value
      Me.OnPropertyChanged("InteractionSteps_Region4_RCDesign")
    End Set
  End Property

  Public Property InteractionSteps_Region5_RCDesign() As Integer
    Get
      Return Me._InteractionSteps_Region5_RCDesign
    End Get

    Set(ByVal value As Integer)
      Me._InteractionSteps_Region5_RCDesign = value
      Me.OnPropertyChanged("InteractionSteps_Region5_RCDesign")
    End Set
  End Property

  Public Property Interaction_RC_code_thetaIterations() As Integer
    Get
      Return Me._Interaction_RC_code_thetaIterations
    End Get

    Set(ByVal value As Integer)
      Me._Interaction_RC_code_thetaIterations = value
      Me.OnPropertyChanged("Interaction_RC_code_thetaIterations")
    End Set
  End Property

  Public Property Interaction_general_thetaIterations() As Integer
    Get
      Return Me._Interaction_general_thetaIterations
    End Get

    Set(ByVal value As Integer)
      Me._Interaction_general_thetaIterations = value
      Me.OnPropertyChanged("Interaction_general_thetaIterations")
    End Set
  End Property

  Public Property Interaction_general_iterations_tension() As Integer
    Get
      Return Me._Interaction_general_iterations_tension
    End Get

    Set(ByVal value As Integer)
      Me._Interaction_general_iterations_tension = value
      Me.OnPropertyChanged("Interaction_general_iterations_tension")
    End Set
  End Property

  Public Property Interaction_general_iterations_compression() As Integer
    Get
      Return Me._Interaction_general_iterations_compression
    End Get

    Set(ByVal value As Integer)
      Me._Interaction_general_iterations_compression = value
      Me.OnPropertyChanged("Interaction_general_iterations_compression")
    End Set
  End Property

  Public Property UseGeometricPropertiesForInetriaCalc() As Boolean
    Get
      Return Me._UseGeometricPropertiesForInetriaCalc
    End Get

    Set(ByVal value As Boolean)
      Me._UseGeometricPropertiesForInetriaCalc = value
      Me.OnPropertyChanged("UseGeometricPropertiesForInetriaCalc")
    End Set
  End Property

  Public Property BaseMaterialForInertiaCalc() As MaterialBaseClass
    Get
      Return Me._BaseMaterialForInertiaCalc
    End Get

    Set(ByVal value As MaterialBaseClass)
      ' Assigning replaces only the reference; the material object itself is not copied.
      Me._BaseMaterialForInertiaCalc = value
      Me.OnPropertyChanged("BaseMaterialForInertiaCalc")
    End Set
  End Property

  Public Property LoadsApplicationPoint() As Loads_Application_Point
    Get
      Return Me._LoadsApplicationPoint
    End Get

    Set(ByVal value As Loads_Application_Point)
      Me._LoadsApplicationPoint = value
      Me.OnPropertyChanged("LoadsApplicationPoint")
    End Set
  End Property

#End Region 'Public Properties

#Region "Public Methods"

  ''' <summary>
  ''' Builds a new instance through the property setters. Scalar settings are copied by value, but
  ''' BaseMaterialForInertiaCalc is copied by reference, so edits made to that material through
  ''' either object are seen by both.
  ''' </summary>
  Public Function Clone() As CalculationParameters

    Dim newObject As New CalculationParameters

    With newObject
      ' No setter here reads or changes another property, so the assignment order has no effect on
      ' the copy.
      .de = Me.de
      .dphi = Me.dphi
      .MaxIterations = Me.MaxIterations
      .RelativeTargetError = Me.RelativeTargetError
      .HandleReinforcementsAsPoints = Me.HandleReinforcementsAsPoints

      '/'/' Rc code interaction calculation properties

      .UtilizationLimit_RCDesign = Me.UtilizationLimit_RCDesign

      .InteractionSteps_Region1_RCDesign = Me.InteractionSteps_Region1_RCDesign
      .InteractionSteps_Region2_RCDesign = Me.InteractionSteps_Region2_RCDesign
      .InteractionSteps_Region3_RCDesign = Me.InteractionSteps_Region3_RCDesign
      .InteractionSteps_Region4_RCDesign = Me.InteractionSteps_Region4_RCDesign
      .InteractionSteps_Region5_RCDesign = Me.InteractionSteps_Region5_RCDesign

      .Interaction_RC_code_thetaIterations = Me.Interaction_RC_code_thetaIterations

      '/'/' General interaction calculation

      .Interaction_general_thetaIterations = Me.Interaction_general_thetaIterations

      .Interaction_general_iterations_tension = Me.Interaction_general_iterations_tension
      .Interaction_general_iterations_compression = Me.Interaction_general_iterations_compression

      '/'/' Show special properties

      .UseGeometricPropertiesForInetriaCalc = Me.UseGeometricPropertiesForInetriaCalc
      ' Reference copy only: if the source holds Nothing, so does the clone.
      .BaseMaterialForInertiaCalc = Me.BaseMaterialForInertiaCalc

      '/'/' verify lodas

      .LoadsApplicationPoint = Me.LoadsApplicationPoint

    End With ' newObject

    Return newObject
  End Function

  ''' <summary>
  ''' v must not be Nothing. The material comparison is computed first but tested only after
  ''' UseGeometricPropertiesForInetriaCalc. As a result, the material's DeepEquals runs even when an
  ''' earlier scalar already differs, and the final result is the same as if it were tested in
  ''' place.
  ''' </summary>
  Public Function DeepEquals(ByVal v As CalculationParameters) As Boolean _
      Implements IDeepEquals(Of CalculationParameters).DeepEquals
    With v
      Dim baseMatCheck As Boolean
      ' Three cases. Both Nothing counts as equal. Once that test fails, a Nothing on either side
      ' means exactly one is Nothing, which counts as unequal: for example, v holding a material
      ' while Me holds Nothing gives False. Otherwise the comparison is passed to the material's
      ' own DeepEquals. And and Or evaluate both operands here, which only performs Is Nothing
      ' tests.
      If .BaseMaterialForInertiaCalc Is Nothing And Me.BaseMaterialForInertiaCalc Is Nothing Then
        baseMatCheck = True
      ElseIf .BaseMaterialForInertiaCalc Is Nothing Or Me.BaseMaterialForInertiaCalc Is Nothing Then
        baseMatCheck = False
      Else
        ' Called on v's material with Me's material as the argument.
        baseMatCheck = .BaseMaterialForInertiaCalc.DeepEquals(Me.BaseMaterialForInertiaCalc)
      End If
      ' All doubles in this method are compared with exact <>, so even a tiny change such as 0.001
      ' against 0.0010000001 in RelativeTargetError makes the objects unequal.
      If .de <> Me.de Then
        Return False
      End If
      If .dphi <> Me.dphi Then
        Return False
      End If
      If .MaxIterations <> Me.MaxIterations Then
        Return False
      End If
      If .RelativeTargetError <> Me.RelativeTargetError Then
        Return False
      End If
      If .HandleReinforcementsAsPoints <> Me.HandleReinforcementsAsPoints Then
        Return False
      End If

      '/'/' Rc code interaction calculation properties
      If .UtilizationLimit_RCDesign <> Me.UtilizationLimit_RCDesign Then
        Return False
      End If
      If .InteractionSteps_Region1_RCDesign <> Me.InteractionSteps_Region1_RCDesign Then
        Return False
      End If
      If .InteractionSteps_Region2_RCDesign <> Me.InteractionSteps_Region2_RCDesign Then
        Return False
      End If
      If .InteractionSteps_Region3_RCDesign <> Me.InteractionSteps_Region3_RCDesign Then
        Return False
      End If
      If .InteractionSteps_Region4_RCDesign <> Me.InteractionSteps_Region4_RCDesign Then
        Return False
      End If
      If .InteractionSteps_Region5_RCDesign <> Me.InteractionSteps_Region5_RCDesign Then
        Return False
      End If
      If .Interaction_RC_code_thetaIterations <> Me.Interaction_RC_code_thetaIterations Then
        Return False
      End If

      '/'/' General interaction calculation
      If .Interaction_general_thetaIterations <> Me.Interaction_general_thetaIterations Then
        Return False
      End If
      If .Interaction_general_iterations_tension <> Me.Interaction_general_iterations_tension Then
        Return False
      End If
      If .Interaction_general_iterations_compression <> Me.Interaction_general_iterations_compression Then
        Return False
      End If

      '/'/' Show special properties.
      If .UseGeometricPropertiesForInetriaCalc <> Me.UseGeometricPropertiesForInetriaCalc Then
        Return False
      End If
      ' False here comes only from the Nothing-mismatch case or from the material's own
      ' DeepEquals.
      If Not baseMatCheck Then
        Return False
      End If

      '/'/' Verify loads
      If .LoadsApplicationPoint <> Me.LoadsApplicationPoint Then
        Return False
      End If

    End With

    Return True
  End Function

#End Region 'Public Methods

#End Region

End Class
