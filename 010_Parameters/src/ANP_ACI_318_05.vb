' Holds one named set of ACI-318-05 factors on top of the shared material data of
' AnalysisParameters. Assigning code stores it in the inherited RC_Code and resets
' phi_CompressionControlled from Name and the code's StirrupType, so Name must be set first. Clone
' rebuilds through the constructor, then copies the factors over that reset, and DeepEquals
' compares the two factors only.
Imports System.Xml.Serialization
Imports GeneralTools

''' <summary>
''' Analysis Parameters for ACI-318-05 Code
''' </summary>
<Serializable()> _
Public Class ANP_ACI_318_05
    Inherits AnalysisParameters
    Implements IDeepEquals(Of ANP_ACI_318_05)

#Region "Properties"
    ''' <summary>
    ''' Shadows hides the base member, so the factor reset below runs only when code is assigned
    ''' through this type, not through an AnalysisParameters reference.
    ''' </summary>
    Public Shadows Property code() As RCC_ACI_318_05
        Get
            Return RC_Code
        End Get
        Set(ByVal value As RCC_ACI_318_05)
            RC_Code = value

            ' Name "SLS" gives 1 whatever the stirrups; otherwise spiral stirrups give 0.75 and
            ' any other stirrup type 0.65. value is read only past the SLS test, so Nothing fails
            ' there.
            If Name = "SLS" Then
                phi_CompressionControlled = 1
            ElseIf value.StirrupType = RCC_ACI_318_05.Stirrup_Type.Spirally Then
                phi_CompressionControlled = 0.75
            Else
                phi_CompressionControlled = 0.65
            End If

        End Set
    End Property

    Private _phi_CompressionControlled As Double = 0.75
    Public Property phi_CompressionControlled() As Double
        Get
            Return _phi_CompressionControlled
        End Get
        Set(ByVal value As Double)
            _phi_CompressionControlled = value
            OnPropertyChanged("phi_CompressionControlled")
        End Set
    End Property

    Private _phi_TensionControlled As Double = 0.9
    Public Property phi_TensionControlled() As Double
        Get
            Return _phi_TensionControlled
        End Get
        Set(ByVal value As Double)
            _phi_TensionControlled = value
            OnPropertyChanged("phi_TensionControlled")
        End Set
    End Property

#End Region

    Public Sub New(ByVal _name As String, ByVal _code As RCC_ACI_318_05)
        ' Name is set before code, so the code setter chooses the factor for this Name.
        Name = _name
        code = _code
    End Sub

    Public Overrides Function Clone() As AnalysisParameters
        Dim c As New ANP_ACI_318_05(Name, code)
        With c

            ' Copied after construction because the constructor's code assignment has just reset
            ' this factor; copying it here keeps any edited value.
            .phi_CompressionControlled = phi_CompressionControlled
            .phi_TensionControlled = phi_TensionControlled

            .Notes = Notes
            .AnalysisParams_ConcreteData = AnalysisParams_ConcreteData.Clone()
            .AnalysisParams_ReinforcementData = AnalysisParams_ReinforcementData.Clone()
            For Each instance As AnalysisParametersOtherMaterial In AnalysisParams_OtherMaterial
                .AnalysisParams_OtherMaterial.Add(instance.Clone)
            Next
        End With

        Return c
    End Function

    Public Function DeepEquals(ByVal v As ANP_ACI_318_05) As Boolean Implements GeneralTools.IDeepEquals(Of ANP_ACI_318_05).DeepEquals
        With v
            ' Only the two factors count toward equality, and v must not be Nothing.
            If .phi_CompressionControlled <> phi_CompressionControlled OrElse _
                .phi_TensionControlled <> phi_TensionControlled Then Return False

        End With
        Return True
    End Function


End Class
