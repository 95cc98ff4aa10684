' Holds one named set of Eurocode-2-2004 factors over the shared material data of
' AnalysisParameters. Setting DesignSituation overwrites gama_c and gama_s from Name and the
' chosen situation, while acc and act are only stored. The constructor does not set
' DesignSituation, so a new instance keeps the field defaults until it is assigned. Clone and
' DeepEquals both cover all five values.
Imports System.Xml.Serialization
Imports GeneralTools

''' <summary>
''' Analysis Parameters for EuroCode-2-2004 Code
''' </summary>
<Serializable()> _
Public Class ANP_EUROCODE_2_2004
    Inherits AnalysisParameters
    Implements IDeepEquals(Of ANP_EUROCODE_2_2004)

    ''' <summary>
    ''' Accidental is 0 and PersistentTransient 1; the field below starts at PersistentTransient
    ''' explicitly rather than at the enum's zero value.
    ''' </summary>
    Public Enum Design_Situation
        Accidental
        PersistentTransient
    End Enum

#Region "Properties"
    Public Shadows Property code() As RCC_EUROCODE_2_2004
        Get
            Return RC_Code
        End Get
        Set(ByVal value As RCC_EUROCODE_2_2004)
            RC_Code = value
        End Set
    End Property

    Private _DesignSituation As Design_Situation = Design_Situation.PersistentTransient
    Public Property DesignSituation() As Design_Situation
        Get
            Return _DesignSituation
        End Get
        Set(ByVal value As Design_Situation)
            _DesignSituation = value
            ' Name "SLS" gives 1 and 1 in either situation; otherwise PersistentTransient gives
            ' 1.5 and 1.15 and Accidental gives 1.2 and 1. Any factor edited earlier is lost.
            If Name = "SLS" Then
                gama_c = 1
                gama_s = 1
            ElseIf value = Design_Situation.PersistentTransient Then
                gama_c = 1.5
                gama_s = 1.15
            Else
                gama_c = 1.2
                gama_s = 1
            End If
            ' Raised after the two factor setters, which have already raised their own
            ' notifications.
            OnPropertyChanged("DesignSituation")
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

    Private _acc As Double = 1
    Public Property acc() As Double
        Get
            Return _acc
        End Get
        Set(ByVal value As Double)
            _acc = value
            OnPropertyChanged("acc")
        End Set
    End Property

    Private _act As Double = 1
    Public Property act() As Double
        Get
            Return _act
        End Get
        Set(ByVal value As Double)
            _act = value
            OnPropertyChanged("act")
        End Set
    End Property

#End Region

    Public Sub New(ByVal _name As String, ByVal _code As RCC_EUROCODE_2_2004)
        code = _code
        Name = _name
    End Sub

    Public Overrides Function Clone() As AnalysisParameters
        Dim c As New ANP_EUROCODE_2_2004(Name, code)
        With c
            ' Must come before the factor copies: this setter overwrites gama_c and gama_s, and
            ' the next two lines restore this instance's values.
            .DesignSituation = DesignSituation
            .gama_c = gama_c
            .gama_s = gama_s
            .acc = acc
            .act = act

            .Notes = Notes
            .AnalysisParams_ConcreteData = AnalysisParams_ConcreteData.Clone()
            .AnalysisParams_ReinforcementData = AnalysisParams_ReinforcementData.Clone()
            For Each instance As AnalysisParametersOtherMaterial In AnalysisParams_OtherMaterial
                .AnalysisParams_OtherMaterial.Add(instance.Clone)
            Next
        End With

        Return c
    End Function
    Public Function DeepEquals(ByVal v As ANP_EUROCODE_2_2004) As Boolean Implements GeneralTools.IDeepEquals(Of ANP_EUROCODE_2_2004).DeepEquals
        With v
            ' DesignSituation is compared too, so two instances with equal factors but different
            ' situations are unequal.
            If .gama_c <> gama_c OrElse _
                .gama_s <> gama_s OrElse _
                .acc <> acc OrElse _
                .act <> act OrElse _
                .DesignSituation <> DesignSituation Then Return False

        End With
        Return True
    End Function


End Class
