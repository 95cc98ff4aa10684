' Holds the curves of one load case in a single public list, and Clone deep-copies each curve
' through its own Clone.
Imports Geometry
Imports Parameters

<Serializable()> _
Public Class MomentForce_CurvatureStrainResults
    Private _LoadCaseName As String
    Public Property LoadCaseName() As String
        Get
            Return _LoadCaseName
        End Get
        Set(ByVal value As String)
            _LoadCaseName = value
        End Set
    End Property

    ''' <summary>
    ''' No initializer, so this stays Nothing until assigned. Clone iterates it unchecked and needs
    ''' it set first.
    ''' </summary>
    Public values As List(Of SingleMomentForce_CurvatureStrainCurve)

    Public Sub New(ByVal __LoadCaseName As String)
        LoadCaseName = __LoadCaseName
    End Sub

    Public Function Clone() As MomentForce_CurvatureStrainResults
        Dim returnValue As New MomentForce_CurvatureStrainResults(LoadCaseName)
        With returnValue
            .values = New List(Of SingleMomentForce_CurvatureStrainCurve)
            For Each value_i As SingleMomentForce_CurvatureStrainCurve In values
                .values.Add(value_i.Clone)
            Next
        End With
        Return returnValue
    End Function

End Class
