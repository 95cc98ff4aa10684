' Holds one named set of NZS-3101-95 factors, phi_Bending and phi_Compression, both defaulting to
' 0.85, beside the shared material data of AnalysisParameters. The code setter stores the value in
' RC_Code and changes nothing else. Clone builds a new instance from Name and code, copies both
' factors and deep-copies the concrete, reinforcement and other-material data, while DeepEquals
' compares only the two factors.
Imports System.Xml.Serialization
Imports GeneralTools

''' <summary>
''' Analysis Parameters for NZS-3101-95 Code
''' </summary>
<Serializable()> _
Public Class ANP_NZS_3101_95
    Inherits AnalysisParameters
    Implements IDeepEquals(Of ANP_NZS_3101_95)

#Region "Properties"
    ''' <summary>
    ''' Shadows the base property, so assignments through an AnalysisParameters reference use the
    ''' base member instead.
    ''' </summary>
    Public Shadows Property code() As RCC_NZS_3101_95
        Get
            Return RC_Code
        End Get
        Set(ByVal value As RCC_NZS_3101_95)
            RC_Code = value
        End Set
    End Property

    Private _phi_Bending As Double = 0.85
    Public Property phi_Bending() As Double
        Get
            Return _phi_Bending
        End Get
        Set(ByVal value As Double)
            _phi_Bending = value
            OnPropertyChanged("phi_Bending")
        End Set
    End Property

    Private _phi_Compression As Double = 0.85
    Public Property phi_Compression() As Double
        Get
            Return _phi_Compression
        End Get
        Set(ByVal value As Double)
            _phi_Compression = value
            OnPropertyChanged("phi_Compression")
        End Set
    End Property

#End Region

    Public Sub New(ByVal _name As String, ByVal _code As RCC_NZS_3101_95)
        code = _code
        Name = _name
    End Sub

    Public Overrides Function Clone() As AnalysisParameters
        Dim c As New ANP_NZS_3101_95(Name, code)
        With c
            .phi_Bending = phi_Bending
            .phi_Compression = phi_Compression

            ' Notes is assigned directly rather than cloned, unlike the material data below.
            .Notes = Notes
            .AnalysisParams_ConcreteData = AnalysisParams_ConcreteData.Clone()
            .AnalysisParams_ReinforcementData = AnalysisParams_ReinforcementData.Clone()
            For Each instance As AnalysisParametersOtherMaterial In AnalysisParams_OtherMaterial
                .AnalysisParams_OtherMaterial.Add(instance.Clone)
            Next
        End With

        Return c
    End Function

    Public Function DeepEquals(ByVal v As ANP_NZS_3101_95) As Boolean Implements GeneralTools.IDeepEquals(Of ANP_NZS_3101_95).DeepEquals
        With v
            ' Equality ignores Name, code, Notes and material data; v must not be Nothing.
            If .phi_Bending <> phi_Bending OrElse _
                .phi_Compression <> phi_Compression Then Return False

        End With
        Return True
    End Function
End Class
