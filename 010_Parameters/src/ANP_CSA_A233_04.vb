' Holds one named set of CSA-A233-04 factors, phi_c, phi_s and phi_m, with defaults 0.65, 0.85 and
' 0.75, over the shared material data of AnalysisParameters. Assigning code only stores it in
' RC_Code and changes no factor. Clone goes through the constructor, then copies the three factors
' and deep-copies the material data, while DeepEquals compares the three factors and nothing else,
' so Name, code and Notes never affect equality.
Imports System.Xml.Serialization
Imports GeneralTools

''' <summary>
''' Analysis Parameters for CSA-A233-04 Code
''' </summary>
<Serializable()> _
Public Class ANP_CSA_A233_04
    Inherits AnalysisParameters
    Implements IDeepEquals(Of ANP_CSA_A233_04)

#Region "Properties"
    Public Shadows Property code() As RCC_CSA_A233_04
        Get
            Return RC_Code
        End Get
        Set(ByVal value As RCC_CSA_A233_04)
            RC_Code = value
        End Set
    End Property

    Private _phi_c As Double = 0.65
    Public Property phi_c() As Double
        Get
            Return _phi_c
        End Get
        Set(ByVal value As Double)
            _phi_c = value
            OnPropertyChanged("phi_c")
        End Set
    End Property

    Private _phi_s As Double = 0.85
    Public Property phi_s() As Double
        Get
            Return _phi_s
        End Get
        Set(ByVal value As Double)
            _phi_s = value
            OnPropertyChanged("phi_s")
        End Set
    End Property

    Private _phi_m As Double = 0.75
    Public Property phi_m() As Double
        Get
            Return _phi_m
        End Get
        Set(ByVal value As Double)
            _phi_m = value
            OnPropertyChanged("phi_m")
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Either order works here, because the code setter does not read Name.
    ''' </summary>
    Public Sub New(ByVal _name As String, ByVal _code As RCC_CSA_A233_04)
        code = _code
        Name = _name
    End Sub

    Public Overrides Function Clone() As AnalysisParameters
        Dim c As New ANP_CSA_A233_04(Name, code)
        With c
            .phi_c = phi_c
            .phi_s = phi_s
            .phi_m = phi_m

            .Notes = Notes
            .AnalysisParams_ConcreteData = AnalysisParams_ConcreteData.Clone()
            .AnalysisParams_ReinforcementData = AnalysisParams_ReinforcementData.Clone()
            ' Each entry is cloned before being added, so the two lists hold separate objects.
            For Each instance As AnalysisParametersOtherMaterial In AnalysisParams_OtherMaterial
                .AnalysisParams_OtherMaterial.Add(instance.Clone)
            Next
        End With

        Return c
    End Function
    Public Function DeepEquals(ByVal v As ANP_CSA_A233_04) As Boolean Implements GeneralTools.IDeepEquals(Of ANP_CSA_A233_04).DeepEquals
        With v
            ' v must not be Nothing, since the With block reads its members directly.
            If .phi_c <> phi_c OrElse _
                .phi_s <> phi_s OrElse _
                .phi_m <> phi_m Then Return False

        End With
        Return True
    End Function


End Class
