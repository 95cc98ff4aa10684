' Collects a model's analysis settings. These are the mass matrix and shear options; the nonlinear
' static analysis's load steps, iteration limit, tolerance and stiffness update rule; and the
' dynamic analysis's mass source, gravity, rigid multiplier and mode count. Each setter raises a
' change notification. The constructor gives the mass-source combination the Add type. Clone
' copies every setting, including a cloned combination and units. ConvertData rescales the one
' unit-bearing value, GravityAcceleration. DeepEquals, unlike the other model classes here, also
' compares Units.
Option Strict On
Imports Microsoft.VisualBasic
Imports System

<Serializable()> _
Public Class ParametersData
    Inherits GeneralTools.NotifyPropertyChangedClass
    Implements GeneralTools.IDeepEquals(Of ParametersData)

    Public Units As New CommonClasses.Units

    ''' <summary>
    ''' By default the lumped mass matrix is on and the shear effect is off.
    ''' </summary>
    Private _lumpedMassMatrix As Boolean = True
    Private _considerShearEffect As Boolean = False

    'static nonlinear analysis
    Private _loadSteps_NL As Integer = 10
    Private _iterationsPerLoadStep_NL As Integer = 15
    ''' <summary>
    ''' The D suffix makes these Decimal literals, which are widened to Double on assignment.
    ''' </summary>
    Private _convergenceTolerance As Double = 0.000001D
    ''' <summary>
    ''' Defaults to updating the stiffness after every iteration within a load step; the enum below
    ''' lists the other choices.
    ''' </summary>
    Private _NL_static_StiffnessMatrixUpdateMethod As NL_static_StiffnessMatrixUpdate_Method = NL_static_StiffnessMatrixUpdate_Method.AfterEachIterationInLoadStep

    'dynamic analysis
    Private _MassSource As Mass_Source = Mass_Source.SelfWeightOnly
    ''' <summary>
    ''' The combination is created with the instance, so it is not Nothing after construction, and
    ''' the constructor then sets its type.
    ''' </summary>
    Private _MassSourceLoadCombination As New LoadCombination   'if Mass_Source id SelfWeightPlusSpecifiedLoads IncludedDeadLoads indicates if the self weight is included as dynamic load
    ''' <summary>
    ''' The value is held in the acceleration unit of Units, and ConvertData rescales it on a unit
    ''' change.
    ''' </summary>
    Private _GravityAcceleration As Double = 9.81D
    Private _RigidMultiplier As Double = 10000.0D 'used to extract rigid modes
    Private _NumberOfModesToFind As Integer = 6

    Public Enum NL_static_StiffnessMatrixUpdate_Method
        AfterEachIterationInLoadStep
        AfterEachLoadStep
        KeepConstant
    End Enum

    Public Enum Mass_Source
        SelfWeightOnly
        SelfWeightPlusSpecifiedLoads
        SpecifiedLoadsOnly
    End Enum
    '----------------- PROPIERTIES -------------------------------------------------------------------------------------
    Public Property lumpedMassMatrix() As Boolean
        Get
            Return _lumpedMassMatrix
        End Get
        Set(ByVal value As Boolean)
            _lumpedMassMatrix = value
            MyBase.OnPropertyChanged("lumpedMassMatrix")
        End Set
    End Property

    Public Property considerShearEffect() As Boolean
        Get
            Return _considerShearEffect
        End Get
        Set(ByVal value As Boolean)
            _considerShearEffect = value
            MyBase.OnPropertyChanged("considerShearEffect")
        End Set
    End Property
    Public Property loadSteps_NL() As Integer
        Get
            Return _loadSteps_NL
        End Get
        Set(ByVal value As Integer)
            _loadSteps_NL = value
            MyBase.OnPropertyChanged("loadSteps_NL")
        End Set
    End Property
    Public Property iterationsPerLoadStep_NL() As Integer
        Get
            Return _iterationsPerLoadStep_NL
        End Get
        Set(ByVal value As Integer)
            _iterationsPerLoadStep_NL = value
            MyBase.OnPropertyChanged("iterationsPerLoadStep_NL")
        End Set
    End Property
    Public Property convergenceTolerance() As Double
        Get
            Return _convergenceTolerance
        End Get
        Set(ByVal value As Double)
            _convergenceTolerance = value
            MyBase.OnPropertyChanged("convergenceTolerance")
        End Set
    End Property

    Public Property NL_static_StiffnessMatrixUpdateMethod() As NL_static_StiffnessMatrixUpdate_Method
        Get
            Return _NL_static_StiffnessMatrixUpdateMethod
        End Get
        Set(ByVal value As NL_static_StiffnessMatrixUpdate_Method)
            _NL_static_StiffnessMatrixUpdateMethod = value
            MyBase.OnPropertyChanged("NL_static_StiffnessMatrixUpdateMethod")
        End Set
    End Property
    Public Property MassSource() As Mass_Source
        Get
            Return _MassSource
        End Get
        Set(ByVal value As Mass_Source)
            _MassSource = value
            MyBase.OnPropertyChanged("MassSource")
        End Set
    End Property

    Public Property MassSourceLoadCombination() As LoadCombination
        Get
            Return _MassSourceLoadCombination
        End Get
        Set(ByVal value As LoadCombination)
            _MassSourceLoadCombination = value
            MyBase.OnPropertyChanged("MassSourceLoadCombination")
        End Set
    End Property

    Public Property GravityAcceleration() As Double
        Get
            Return (_GravityAcceleration)
        End Get
        Set(ByVal value As Double)
            _GravityAcceleration = value
            MyBase.OnPropertyChanged("GravityAcceleration")
        End Set
    End Property

    Public Property RigidMultiplier() As Double
        Get
            Return (_RigidMultiplier)
        End Get
        Set(ByVal value As Double)
            _RigidMultiplier = value
            MyBase.OnPropertyChanged("RigidMultiplier")
        End Set
    End Property
    Public Property NumberOfModesToFind() As Integer
        Get
            Return _NumberOfModesToFind
        End Get
        Set(ByVal value As Integer)
            _NumberOfModesToFind = value
            MyBase.OnPropertyChanged("NumberOfModesToFind")
        End Set
    End Property

    '--------------------------------------------------------------------------------------------------------------------
    Public Sub ConvertData(ByVal oldUnits As CommonClasses.Units, ByVal newUnits As CommonClasses.Units)
        ' Gravity is the only value converted; the counts, flags, tolerance and RigidMultiplier
        ' are left as they are.
        GravityAcceleration = CommonClasses.UnitsConverter.ConvertAcceleration(GravityAcceleration, oldUnits.Acceleration, newUnits.Acceleration)
        ' Units is replaced after the conversion so that the stored gravity and Units agree.
        Units = newUnits
    End Sub

    Public Function Clone() As ParametersData
        Dim res As New ParametersData
        With res
            .Units = Units.Clone
            .considerShearEffect = considerShearEffect
            .lumpedMassMatrix = lumpedMassMatrix
            .loadSteps_NL = loadSteps_NL
            .iterationsPerLoadStep_NL = iterationsPerLoadStep_NL
            .convergenceTolerance = convergenceTolerance
            .NL_static_StiffnessMatrixUpdateMethod = NL_static_StiffnessMatrixUpdateMethod
            .MassSource = MassSource
            ' The combination is cloned so the copy's mass source can be edited on its own; it
            ' replaces the combination the constructor created.
            .MassSourceLoadCombination = MassSourceLoadCombination.Clone
            .GravityAcceleration = GravityAcceleration
            .RigidMultiplier = RigidMultiplier
            .NumberOfModesToFind = NumberOfModesToFind
        End With
        Return res
    End Function

    Public Function DeepEquals(v As ParametersData) As Boolean Implements GeneralTools.IDeepEquals(Of ParametersData).DeepEquals
        Dim tol As Double = 0.0000000001
        With v
            ' Integers, flags and enums must match exactly and doubles must agree within 1e-10,
            ' well below the default tolerance of 1e-6. The combination and Units are compared
            ' through their own DeepEquals.
            If .considerShearEffect <> considerShearEffect OrElse _
                  .lumpedMassMatrix <> lumpedMassMatrix OrElse _
                   .loadSteps_NL <> loadSteps_NL OrElse _
                   .iterationsPerLoadStep_NL <> iterationsPerLoadStep_NL OrElse _
                   Math.Abs(.convergenceTolerance - convergenceTolerance) >= tol OrElse _
                   .NL_static_StiffnessMatrixUpdateMethod <> NL_static_StiffnessMatrixUpdateMethod OrElse _
                   .MassSource <> MassSource OrElse _
                   Not .MassSourceLoadCombination.DeepEquals(MassSourceLoadCombination) OrElse _
                   Math.Abs(.GravityAcceleration - GravityAcceleration) >= tol OrElse _
                   Math.Abs(.RigidMultiplier - RigidMultiplier) >= tol OrElse _
                   Not .Units.DeepEquals(Units) OrElse _
                   .NumberOfModesToFind <> NumberOfModesToFind Then _
                   Return False
        End With
        Return True
    End Function

    Public Sub New()
        ' Every new instance, each Clone included, starts with an Add-type combination; Clone then
        ' swaps in a copy of the original's.
        MassSourceLoadCombination.Type = LoadCombination.LoadCombinationType.Add
    End Sub
End Class
