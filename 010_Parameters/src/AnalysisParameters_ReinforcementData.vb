' Carries the settings for the reinforcement curve of an analysis parameter set: the curve shape,
' whether the compressive part is ignored, four optional stress and strain limits each paired with
' an on/off flag, and four more curve values. Every setter stores its value and raises
' OnPropertyChanged with the property's own name, and no setter changes any other property. Clone
' copies all fourteen properties into a new instance and DeepEquals compares the same fourteen, so
' both lists must stay in step when a property is added.
Imports System.Xml.Serialization
Imports GeneralTools
Imports Campari.Software.Reflection

''' <summary>
''' Steel analysis data
''' </summary>
<Serializable()> _
Public Class AnalysisParameters_ReinforcementData
    Inherits NotifyPropertyChangedClass
    Implements IDeepEquals(Of AnalysisParameters_ReinforcementData)

    ''' <summary>
    ''' Type1_LinearConstant is 0, so it is the curve a new instance starts with.
    ''' </summary>
    Public Enum ReinforcementCurve
        <EnumDescriptionAttribute("Linear-Constant")> Type1_LinearConstant
        <EnumDescriptionAttribute("Bilinear")> Type2_LinearLinear
    End Enum

    Private _CurveType As ReinforcementCurve
    Public Property CurveType() As ReinforcementCurve
        Get
            Return _CurveType
        End Get
        Set(ByVal value As ReinforcementCurve)
            ' Changing the curve leaves every other value as it was; nothing here resets esu, E,
            ' hE or hf to match the new shape.
            _CurveType = value
            OnPropertyChanged("CurveType")
        End Set
    End Property

    ''' <summary>
    ''' False by default, like every Apply flag below.
    ''' </summary>
    Private _IgnoreCompressivePart As Boolean
    Public Property IgnoreCompressivePart() As Boolean
        Get
            Return _IgnoreCompressivePart
        End Get
        Set(ByVal value As Boolean)
            _IgnoreCompressivePart = value
            OnPropertyChanged("IgnoreCompressivePart")
        End Set
    End Property

    ''' <summary>
    ''' Each limit comes as a flag plus a value; the two are stored independently, and setting one
    ''' never changes the other.
    ''' </summary>
    Private _Apply_Limit_stress_tension As Boolean
    Public Property Apply_Limit_stress_tension() As Boolean
        Get
            Return _Apply_Limit_stress_tension
        End Get
        Set(ByVal value As Boolean)
            _Apply_Limit_stress_tension = value
            OnPropertyChanged("Apply_Limit_stress_tension")
        End Set
    End Property


    ''' <summary>
    ''' Starts at 0, as do the other three limits; no setter checks that a limit is positive or
    ''' ordered against another.
    ''' </summary>
    Private _Limit_stress_tension As Double
    Public Property Limit_stress_tension() As Double
        Get
            Return _Limit_stress_tension
        End Get
        Set(ByVal value As Double)
            _Limit_stress_tension = value
            OnPropertyChanged("Limit_stress_tension")
        End Set
    End Property


    Private _Apply_Limit_strain_tension As Boolean
    Public Property Apply_Limit_strain_tension() As Boolean
        Get
            Return _Apply_Limit_strain_tension
        End Get
        Set(ByVal value As Boolean)
            _Apply_Limit_strain_tension = value
            OnPropertyChanged("Apply_Limit_strain_tension")
        End Set
    End Property


    Private _Limit_strain_tension As Double
    Public Property Limit_strain_tension() As Double
        Get
            Return _Limit_strain_tension
        End Get
        Set(ByVal value As Double)
            _Limit_strain_tension = value
            OnPropertyChanged("Limit_strain_tension")
        End Set
    End Property

    ''' <summary>
    ''' The compression limits mirror the tension pairs above, with flag and value kept apart in the
    ''' same way.
    ''' </summary>
    Private _Apply_Limit_stress_compression As Boolean
    Public Property Apply_Limit_stress_compression() As Boolean
        Get
            Return _Apply_Limit_stress_compression
        End Get
        Set(ByVal value As Boolean)
            _Apply_Limit_stress_compression = value
            OnPropertyChanged("Apply_Limit_stress_compression")
        End Set
    End Property

    Private _Limit_stress_compression As Double
    Public Property Limit_stress_compression() As Double
        Get
            Return _Limit_stress_compression
        End Get
        Set(ByVal value As Double)
            _Limit_stress_compression = value
            OnPropertyChanged("Limit_stress_compression")
        End Set
    End Property

    Private _Apply_Limit_strain_compression As Boolean
    Public Property Apply_Limit_strain_compression() As Boolean
        Get
            Return _Apply_Limit_strain_compression
        End Get
        Set(ByVal value As Boolean)
            _Apply_Limit_strain_compression = value
            OnPropertyChanged("Apply_Limit_strain_compression")
        End Set
    End Property

    Private _Limit_strain_compression As Double
    Public Property Limit_strain_compression() As Double
        Get
            Return _Limit_strain_compression
        End Get
        Set(ByVal value As Double)
            _Limit_strain_compression = value
            OnPropertyChanged("Limit_strain_compression")
        End Set
    End Property

    ''' <summary>
    ''' esu, E, hE and hf start at 0 and are stored without any range check.
    ''' </summary>
    Private _esu As Double
    Public Property esu() As Double
        Get
            Return _esu
        End Get
        Set(ByVal value As Double)
            _esu = value
            OnPropertyChanged("esu")
        End Set
    End Property

    Private _E As Double
    Public Property E() As Double
        Get
            Return _E
        End Get
        Set(ByVal value As Double)
            _E = value
            OnPropertyChanged("E")
        End Set
    End Property

    Private _hE As Double
    Public Property hE() As Double
        Get
            Return _hE
        End Get
        Set(ByVal value As Double)
            _hE = value
            OnPropertyChanged("hE")
        End Set
    End Property

    Private _hf As Double
    Public Property hf() As Double
        Get
            Return _hf
        End Get
        Set(ByVal value As Double)
            _hf = value
            OnPropertyChanged("hf")
        End Set
    End Property

    ''' <summary>
    ''' A limit value is copied even when its flag is off, so the copy still holds it if the flag is
    ''' turned back on.
    ''' </summary>
    Public Function Clone() As AnalysisParameters_ReinforcementData
        Dim c As New AnalysisParameters_ReinforcementData
        With c
            ' Every property here is a Boolean, Double or enum, so plain assignment gives the copy
            ' values it does not share with this instance.
            .CurveType = CurveType
            .IgnoreCompressivePart = IgnoreCompressivePart
            .Apply_Limit_stress_tension = Apply_Limit_stress_tension
            .Limit_stress_tension = Limit_stress_tension
            .Apply_Limit_strain_tension = Apply_Limit_strain_tension
            .Limit_strain_tension = Limit_strain_tension
            .Apply_Limit_stress_compression = Apply_Limit_stress_compression
            .Limit_stress_compression = Limit_stress_compression
            .Apply_Limit_strain_compression = Apply_Limit_strain_compression
            .Limit_strain_compression = Limit_strain_compression
            .esu = esu
            .E = E
            .hE = hE
            .hf = hf
        End With
        Return c
    End Function
    ''' <summary>
    ''' Limit values are compared even when their flags are off: two instances with
    ''' Apply_Limit_stress_tension False and Limit_stress_tension 400 and 500 are unequal. Doubles
    ''' are compared exactly.
    ''' </summary>
    Public Function DeepEquals(ByVal v As AnalysisParameters_ReinforcementData) As Boolean Implements GeneralTools.IDeepEquals(Of AnalysisParameters_ReinforcementData).DeepEquals
        With v
            ' OrElse stops at the first mismatch; v must not be Nothing, since the With block
            ' reads its members directly.
            If .CurveType <> CurveType OrElse _
                .IgnoreCompressivePart <> IgnoreCompressivePart OrElse _
                .Apply_Limit_stress_tension <> Apply_Limit_stress_tension OrElse _
                .Limit_stress_tension <> Limit_stress_tension OrElse _
                .Apply_Limit_strain_tension <> Apply_Limit_strain_tension OrElse _
                .Limit_strain_tension <> Limit_strain_tension OrElse _
                .Apply_Limit_stress_compression <> Apply_Limit_stress_compression OrElse _
                .Limit_stress_compression <> Limit_stress_compression OrElse _
                .Apply_Limit_strain_compression <> Apply_Limit_strain_compression OrElse _
                .Limit_strain_compression <> Limit_strain_compression OrElse _
                .esu <> esu OrElse _
                .E <> E OrElse _
                .hE <> hE OrElse _
                .hf <> hf Then Return False
        End With
        ' Reached only when all fourteen properties match.
        Return True
    End Function
End Class
