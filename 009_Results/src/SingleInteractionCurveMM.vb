' Describes one curve: a scalar value, display color data, and a nested InteractionMM holding six
' parallel lists of doubles. Clone copies the scalar and color fields and asks InteractionMM for a
' deep copy of its lists, so a cloned curve shares no list with its source.
Imports Geometry
Imports Parameters

<Serializable()> _
Public Class SingleInteractionCurveMM
    Private _value As Double
    Public Property value() As Double
        Get
            Return _value
        End Get
        Set(ByVal value As Double)
            _value = value
        End Set
    End Property

    ''' <summary>
    ''' Has no initializer, so it is Nothing until assigned. Clone calls InteractionList.Clone and
    ''' needs it set first.
    ''' </summary>
    Public InteractionList As InteractionMM

    ''' <summary>
    ''' Kept beside color because a System.Drawing.Color left unassigned still holds the default
    ''' empty color. This flag records whether a real color was chosen.
    ''' </summary>
    Private _colorHasBeenSet As Boolean = False
    Public Property colorHasBeenSet() As Boolean
        Get
            Return _colorHasBeenSet
        End Get
        Set(ByVal value As Boolean)
            _colorHasBeenSet = value
        End Set
    End Property
    Private _color As System.Drawing.Color
    Public Property color() As System.Drawing.Color
        Get
            Return _color
        End Get
        Set(ByVal value As System.Drawing.Color)
            _color = value
        End Set
    End Property

    Public Function Clone() As SingleInteractionCurveMM
        Dim returnValue As New SingleInteractionCurveMM
        With returnValue
            .value = Me.value
            .InteractionList = Me.InteractionList.Clone
            ' Color is a structure, so plain assignment already gives the copy its own value.
            .color = Me.color
            .colorHasBeenSet = Me.colorHasBeenSet
        End With
        Return returnValue
    End Function

    <Serializable()> _
    Public Class InteractionMM
        ''' <summary>
        ''' All six lists start empty, so their indices can be filled in parallel without creating
        ''' lists first.
        ''' </summary>
        Public My_values As New List(Of Double)
        Public Mz_values As New List(Of Double)
        Public phiFactors As New List(Of Double)
        Public phis As New List(Of Double)
        Public e0s As New List(Of Double)
        Public thetas As New List(Of Double)

        ''' <summary>
        ''' My_values and Mz_values are copied with no null check. The other four are guarded, so a
        ''' source list set to Nothing becomes an empty list in the copy instead of failing.
        ''' </summary>
        Public Function Clone() As InteractionMM
            Dim returnValue = New InteractionMM
            With returnValue
                .My_values = New List(Of Double)
                For Each My_i As Double In Me.My_values
                    .My_values.Add(My_i)
                Next
                .Mz_values = New List(Of Double)
                For Each Mz_i As Double In Me.Mz_values
                    .Mz_values.Add(Mz_i)
                Next
                .phiFactors = New List(Of Double)
                If Me.phiFactors IsNot Nothing Then
                    For Each phiFactor_i As Double In Me.phiFactors
                        .phiFactors.Add(phiFactor_i)
                    Next
                End If
                .phis = New List(Of Double)
                If Me.phis IsNot Nothing Then
                    For Each phi_i As Double In Me.phis
                        .phis.Add(phi_i)
                    Next
                End If
                .e0s = New List(Of Double)
                If Me.e0s IsNot Nothing Then
                    For Each e0_i As Double In Me.e0s
                        .e0s.Add(e0_i)
                    Next
                End If
                .thetas = New List(Of Double)
                If Me.thetas IsNot Nothing Then
                    For Each theta_i As Double In Me.thetas
                        .thetas.Add(theta_i)
                    Next
                End If
            End With
            Return returnValue
        End Function
    End Class
End Class
