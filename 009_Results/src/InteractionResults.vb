' Groups the interaction curves of one load case in two public lists, one of
' SingleInteractionCurvePMM and one of SingleInteractionCurveMM. Neither list is created by the
' constructor, so either may be Nothing. Clone preserves that state: a missing list stays Nothing
' in the copy, and a present list is rebuilt from a clone of each curve.
Imports Geometry
Imports Parameters

''' <summary>
''' Interaction curves for one load case. Type defaults to MyMz when it is not set.
''' </summary>
<Serializable()> _
Public Class InteractionResults
    Private _LoadCaseName As String
    Public Property LoadCaseName() As String
        Get
            Return _LoadCaseName
        End Get
        Set(ByVal value As String)
            _LoadCaseName = value
        End Set
    End Property

    Private _Type As LoadCaseInteraction.InteractionType = LoadCaseInteraction.InteractionType.MyMz
    Public Property Type() As LoadCaseInteraction.InteractionType
        Get
            Return _Type
        End Get
        Set(ByVal value As LoadCaseInteraction.InteractionType)
            _Type = value
        End Set
    End Property
    ''' <summary>
    ''' Neither list has an initializer, so callers must create one before adding curves. Code
    ''' reading them must allow for Nothing.
    ''' </summary>
    Public valuesPMM As List(Of SingleInteractionCurvePMM)
    Public valuesMM As List(Of SingleInteractionCurveMM)

    Public Sub New(ByVal __LoadCaseName As String)
        LoadCaseName = __LoadCaseName
    End Sub

    ''' <summary>
    ''' Each curve is deep-copied through its own Clone, so the copy's curves and their lists are
    ''' independent of this object's.
    ''' </summary>
    Public Function Clone() As InteractionResults
        Dim returnValue As New InteractionResults(LoadCaseName)
        With returnValue
            .Type = Type
            If valuesPMM IsNot Nothing Then
                .valuesPMM = New List(Of SingleInteractionCurvePMM)
                For Each value_i As SingleInteractionCurvePMM In valuesPMM
                    .valuesPMM.Add(value_i.Clone)
                Next
            End If
            If valuesMM IsNot Nothing Then
                .valuesMM = New List(Of SingleInteractionCurveMM)
                For Each value_i As SingleInteractionCurveMM In valuesMM
                    .valuesMM.Add(value_i.Clone)
                Next
            End If
        End With
        Return returnValue
    End Function
End Class
