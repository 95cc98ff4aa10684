' Holds one named material's elastic moduli E and G, its specific weight gama and its thermal
' coefficient aTemp, and each setter raises a change notification through the base class. The
' values are stored in the units of the Units field. ConvertData rescales them and then swaps in
' the new units, so callers must pass the units the values are currently in. Clone gives an
' independent copy for a cloned model. DeepEquals compares the values and leaves out Units and
' AnalysisModelMaterial.
Option Strict On
Imports Microsoft.VisualBasic
Imports System

<Serializable()> _
Public Class Material
    Inherits GeneralTools.NotifyPropertyChangedClass
    Implements GeneralTools.IDeepEquals(Of Material)

    Public Units As New CommonClasses.Units
    ''' <summary>
    ''' Link to the analysis-side material; Clone assigns it directly rather than cloning it.
    ''' </summary>
    Public AnalysisModelMaterial As Frame3D.Material

    Private _Name As String
    ''' <summary>
    ''' Defaults to 0.00001. ConvertData works on its reciprocal, so a zero value would make that
    ''' step run on an infinite value.
    ''' </summary>
    Private _aTemp As Double = 0.00001
    Private _E As Double
    Private _G As Double
    Private _gama As Double

    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
            MyBase.OnPropertyChanged("Name")
        End Set
    End Property

    ''' <summary>
    ''' A material is identified by its name, which is unique in a model; the model's Clone relinks
    ''' elements to the cloned materials through it.
    ''' </summary>
    Public ReadOnly Property ID() As String
        Get
            Return Name
        End Get
    End Property

    Public ReadOnly Property Details() As String
        Get
            ' Formats E and G with the elastic-modulus unit of this material's Units and γ with
            ' its specific-weight unit, giving text of the form "E= value unit, G= value unit, γ=
            ' value unit".
            Return "E= " & Units.ConvertToString(E, CommonClasses.Units.ValueType.ElastisityModulus) & " " & Units.ElastisityModulus_string & _
                                   ", G= " & Units.ConvertToString(G, CommonClasses.Units.ValueType.ElastisityModulus) & " " & Units.ElastisityModulus_string & _
                                   ", γ= " & Units.ConvertToString(gama, CommonClasses.Units.ValueType.SpecificWeight) & " " & Units.SpecificWeight_string
        End Get
    End Property
    Public Property aTemp() As Double
        Get
            Return _aTemp
        End Get
        Set(ByVal value As Double)
            _aTemp = value
            MyBase.OnPropertyChanged("aTemp")
        End Set
    End Property
    Public Property E() As Double
        Get
            Return _E
        End Get
        Set(ByVal value As Double)
            _E = value
            MyBase.OnPropertyChanged("E")
        End Set
    End Property
    Public Property G() As Double
        Get
            Return _G
        End Get
        Set(ByVal value As Double)
            _G = value
            MyBase.OnPropertyChanged("G")
        End Set
    End Property
    Public Property gama() As Double
        Get
            Return _gama
        End Get
        Set(ByVal value As Double)
            _gama = value
            MyBase.OnPropertyChanged("gama")
        End Set
    End Property

    Public Sub ConvertData(ByVal oldUnits As CommonClasses.Units, ByVal newUnits As CommonClasses.Units)
        ' E and G share the modulus unit pair, while gama needs both a force unit and a length
        ' unit on each side.
        E = CommonClasses.UnitsConverter.ConvertStress(E, oldUnits.ElastisityModulus, newUnits.ElastisityModulus)
        G = CommonClasses.UnitsConverter.ConvertStress(G, oldUnits.ElastisityModulus, newUnits.ElastisityModulus)
        gama = CommonClasses.UnitsConverter.ConvertSpecificWeight( _
                                                                    gama, _
                                                                    oldUnits.SpecificWeight_Force, oldUnits.SpecificWeight_Length, _
                                                                    newUnits.SpecificWeight_Force, newUnits.SpecificWeight_Length)
        ' aTemp is a per-degree value, so its reciprocal behaves as a temperature interval. With
        ' aTemp 0.00001, t = 100000 is converted as a temperature and then inverted back into the
        ' coefficient in the new unit.
        Dim t As Double
        t = 1.0# / aTemp
        t = CommonClasses.UnitsConverter.ConvertTemperature(t, oldUnits.Temperature, newUnits.Temperature)
        aTemp = 1.0# / t
        ' Units is replaced last, after every value has been converted from oldUnits.
        Units = newUnits
    End Sub

    Public Function Clone() As Material
        Dim res As New Material
        With res
            ' Name is copied unchanged, so the clone keeps the ID that model cloning relinks
            ' elements through.
            .Name = Name
            .AnalysisModelMaterial = AnalysisModelMaterial
            .aTemp = aTemp
            .E = E
            .G = G
            .gama = gama
            .Units = Units.Clone
        End With
        Return res
    End Function


    Public Function DeepEquals(v As Material) As Boolean Implements GeneralTools.IDeepEquals(Of Material).DeepEquals
        Dim tol As Double = 0.0000000001
        With v
            ' Name and aTemp must match exactly, while E, G and gama only need to agree within
            ' 1e-10. VB's string <> treats Nothing and an empty name as equal.
            If .Name <> Name OrElse _
                .aTemp <> aTemp OrElse _
                Math.Abs(.E - E) >= tol OrElse _
                Math.Abs(.G - G) >= tol OrElse _
                Math.Abs(.gama - gama) >= tol _
                Then Return False
        End With
        Return True
    End Function
End Class
