' Holds one named set of BS-8110-97 factors, gama_c and gama_s, over the shared material data of
' AnalysisParameters. Assigning code only stores it in RC_Code, so the constructor's order of code
' and Name does not matter, and the factors keep their defaults of 1.5 and 1.15 until set. Clone
' copies the factors and deep-copies the material data, while DeepEquals looks at the factors
' alone.
Imports System.Xml.Serialization
Imports GeneralTools

''' <summary>
''' Analysis Parameters for BS-8110-97 Code
''' </summary>
<Serializable()> _
Public Class ANP_BS_8110_97
    Inherits AnalysisParameters
    Implements IDeepEquals(Of ANP_BS_8110_97)

#Region "Properties"
    ''' <summary>
    ''' Shadows hides the base member; through an AnalysisParameters reference the base property is
    ''' used instead of this one.
    ''' </summary>
    Public Shadows Property code() As RCC_BS_8110_97
        Get
            Return RC_Code
        End Get
        Set(ByVal value As RCC_BS_8110_97)
            RC_Code = value
        End Set
    End Property

    Private _gama_c As Double = 1.5
    Public Property gama_c() As Double
        Get
            Return _gama_c
        End Get
        Set(ByVal value As Double)
            _gama_c = value
            OnPropertyChanged("gama_c")
        End Set
    End Property

    Private _gama_s As Double = 1.15
    Public Property gama_s() As Double
        Get
            Return _gama_s
        End Get
        Set(ByVal value As Double)
            _gama_s = value
            OnPropertyChanged("gama_s")
        End Set
    End Property


#End Region

    Public Sub New(ByVal _name As String, ByVal _code As RCC_BS_8110_97)
        code = _code
        Name = _name
    End Sub

    Public Overrides Function Clone() As AnalysisParameters
        Dim c As New ANP_BS_8110_97(Name, code)
        With c
            .gama_c = gama_c
            .gama_s = gama_s

            .Notes = Notes
            .AnalysisParams_ConcreteData = AnalysisParams_ConcreteData.Clone()
            .AnalysisParams_ReinforcementData = AnalysisParams_ReinforcementData.Clone()
            ' Each entry is cloned and appended, so the copy shares no other-material objects with
            ' this instance.
            For Each instance As AnalysisParametersOtherMaterial In AnalysisParams_OtherMaterial
                .AnalysisParams_OtherMaterial.Add(instance.Clone)
            Next
        End With

        Return c
    End Function
    Public Function DeepEquals(ByVal v As ANP_BS_8110_97) As Boolean Implements GeneralTools.IDeepEquals(Of ANP_BS_8110_97).DeepEquals
        With v
            If .gama_c <> gama_c OrElse _
                .gama_s <> gama_s Then Return False

        End With
        Return True
    End Function


End Class
