' Carries the settings for the concrete curve of an analysis parameter set: which compression and
' tension curve shapes to use, five curve values and four confinement factors. Every setter stores
' its value and raises OnPropertyChanged with the property's own name, so listeners see each
' change, and a renamed property needs its string updated too. Clone copies all eleven properties
' into a fresh instance and DeepEquals compares the same eleven. A new property must be added to
' both, or copies will drop it and equality will ignore it.
Imports System.Xml.Serialization
Imports GeneralTools
Imports Campari.Software.Reflection

''' <summary>
''' Concrete analysis data
''' </summary>
<Serializable()> _
Public Class AnalysisParameters_ConcreteData
    Inherits NotifyPropertyChangedClass
    Implements IDeepEquals(Of AnalysisParameters_ConcreteData)

    ''' <summary>
    ''' The EnumDescriptionAttribute strings give each curve its display text; member order fixes
    ''' the underlying values, so Type1_Rectangular is 0 and is the default of the field below.
    ''' </summary>
    Public Enum ConcreteCurve_CompressionPart
        <EnumDescriptionAttribute("Default rectangular by code for ULS")> Type1_Rectangular
        <EnumDescriptionAttribute("Linear")> Type2_Triangular
        <EnumDescriptionAttribute("Bilinear")> Type3_Bilinear
        <EnumDescriptionAttribute("Parabolic-Constant")> Type4_ParabolicConstant
        <EnumDescriptionAttribute("Parabolic-Linear")> Type5_ParabolicLinear
        <EnumDescriptionAttribute("Eurocode 2-ULS")> Type6_Eurocode2
        <EnumDescriptionAttribute("Eurocode 2-SLS")> Type7_Eurocode2SLS
        <EnumDescriptionAttribute("BS 81110-97")> Type8_BS81110_97
    End Enum

    Private _CurveType_Compression As ConcreteCurve_CompressionPart
    Public Property CurveType_Compression() As ConcreteCurve_CompressionPart
        Get
            Return _CurveType_Compression
        End Get
        Set(ByVal value As ConcreteCurve_CompressionPart)
            ' Any value is stored as given, including one outside the enum, since VB does not
            ' range-check enum assignments.
            _CurveType_Compression = value
            OnPropertyChanged("CurveType_Compression")
        End Set
    End Property

    ''' <summary>
    ''' Type1_NoTension is 0 and is therefore what a new instance starts with.
    ''' </summary>
    Public Enum ConcreteCurve_TensionPart
        <EnumDescriptionAttribute("No Tension")> Type1_NoTension
        <EnumDescriptionAttribute("Linear and Drop to Zero")> Type2_TriangularZero
    End Enum

    Private _CurveType_Tension As ConcreteCurve_TensionPart
    Public Property CurveType_Tension() As ConcreteCurve_TensionPart
        Get
            Return _CurveType_Tension
        End Get
        Set(ByVal value As ConcreteCurve_TensionPart)
            _CurveType_Tension = value
            OnPropertyChanged("CurveType_Tension")
        End Set
    End Property

    ''' <summary>
    ''' ec1, ec2, ecu, c and lamda start at 0, and no setter checks their range or sign.
    ''' </summary>
    Private _ec1 As Double
    Public Property ec1() As Double
        Get
            Return _ec1
        End Get
        Set(ByVal value As Double)
            _ec1 = value
            OnPropertyChanged("ec1")
        End Set
    End Property

    Private _ec2 As Double
    Public Property ec2() As Double
        Get
            Return _ec2
        End Get
        Set(ByVal value As Double)
            _ec2 = value
            OnPropertyChanged("ec2")
        End Set
    End Property

    Private _c As Double
    Public Property c() As Double
        Get
            Return _c
        End Get
        Set(ByVal value As Double)
            _c = value
            OnPropertyChanged("c")
        End Set
    End Property

    Private _lamda As Double
    Public Property lamda() As Double
        Get
            Return _lamda
        End Get
        Set(ByVal value As Double)
            _lamda = value
            OnPropertyChanged("lamda")
        End Set
    End Property

    Private _ecu As Double
    Public Property ecu() As Double
        Get
            Return _ecu
        End Get
        Set(ByVal value As Double)
            _ecu = value
            OnPropertyChanged("ecu")
        End Set
    End Property

    ''' <summary>
    ''' The four confinement factors start at 1, while the curve values above start at 0; nothing
    ''' here clamps them.
    ''' </summary>
    Private _fc_confinedFactor As Double = 1
    Public Property fc_confinedFactor() As Double
        Get
            Return _fc_confinedFactor
        End Get
        Set(ByVal value As Double)
            _fc_confinedFactor = value
            OnPropertyChanged("fc_confinedFactor")
        End Set
    End Property

    Private _ec1_confinedFactor As Double = 1
    Public Property ec1_confinedFactor() As Double
        Get
            Return _ec1_confinedFactor
        End Get
        Set(ByVal value As Double)
            _ec1_confinedFactor = value
            OnPropertyChanged("ec1_confinedFactor")
        End Set
    End Property

    Private _ec2_confinedFactor As Double = 1
    Public Property ec2_confinedFactor() As Double
        Get
            Return _ec2_confinedFactor
        End Get
        Set(ByVal value As Double)
            _ec2_confinedFactor = value
            OnPropertyChanged("ec2_confinedFactor")
        End Set
    End Property

    Private _ecu_confinedFactor As Double = 1
    Public Property ecu_confinedFactor() As Double
        Get
            Return _ecu_confinedFactor
        End Get
        Set(ByVal value As Double)
            _ecu_confinedFactor = value
            OnPropertyChanged("ecu_confinedFactor")
        End Set
    End Property

    ''' <summary>
    ''' Copies through the public setters, so each assignment also raises a change notification on
    ''' the new copy.
    ''' </summary>
    Public Function Clone() As AnalysisParameters_ConcreteData
        Dim copy As New AnalysisParameters_ConcreteData
        With copy
            ' Both curve types and all the Doubles are value types, so the copy owns its values
            ' outright.
            .CurveType_Compression = CurveType_Compression
            .CurveType_Tension = CurveType_Tension
            .ec1 = ec1
            .ec2 = ec2
            .ecu = ecu
            .c = c
            .lamda = lamda
            .fc_confinedFactor = fc_confinedFactor
            .ec1_confinedFactor = ec1_confinedFactor
            .ec2_confinedFactor = ec2_confinedFactor
            .ecu_confinedFactor = ecu_confinedFactor
        End With
        Return copy
    End Function

    ''' <summary>
    ''' OrElse returns False at the first mismatch. Doubles are compared exactly, so 0.1 + 0.2
    ''' against 0.3 counts as different, and v must not be Nothing.
    ''' </summary>
    Public Function DeepEquals(ByVal v As AnalysisParameters_ConcreteData) As Boolean Implements GeneralTools.IDeepEquals(Of AnalysisParameters_ConcreteData).DeepEquals
        With v
            If .CurveType_Compression <> CurveType_Compression OrElse _
                .CurveType_Tension <> CurveType_Tension OrElse _
                .ec1 <> ec1 OrElse _
                .ec2 <> ec2 OrElse _
                .ecu <> ecu OrElse _
                .c <> c OrElse _
                .lamda <> lamda OrElse _
                .fc_confinedFactor <> fc_confinedFactor OrElse _
                .ec1_confinedFactor <> ec1_confinedFactor OrElse _
                .ec2_confinedFactor <> ec2_confinedFactor OrElse _
                .ecu_confinedFactor <> ecu_confinedFactor Then Return False
        End With
        ' Reached only when all eleven properties match.
        Return True
    End Function
End Class
