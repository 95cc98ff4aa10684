' Describes one curve: a scalar value, Nmin and Nmax bounds, display color data, and a nested
' InteractionMN surface. InteractionMN holds a theta value and six lists of doubles. Clone copies
' the scalars and color, then asks InteractionMN for a deep copy, so the copy owns new lists.
' Cloning needs InteractionSurface to be assigned, because its Clone is called without a check.
Imports Geometry
Imports Parameters

<Serializable()> _
Public Class SingleInteractionCurvePMM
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
    ''' This field has no initializer and is Nothing until a caller assigns a surface.
    ''' </summary>
    Public InteractionSurface As InteractionMN
    Private _Nmin As Double
    Public Property Nmin() As Double
        Get
            Return _Nmin
        End Get
        Set(ByVal value As Double)
            _Nmin = value
        End Set
    End Property
    Private _Nmax As Double
    Public Property Nmax() As Double
        Get
            Return _Nmax
        End Get
        Set(ByVal value As Double)
            _Nmax = value
        End Set
    End Property

    ''' <summary>
    ''' Records whether color was explicitly chosen, since an unassigned Color still holds a default
    ''' value.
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
    ''' <summary>
    ''' Color is a structure, and the other members copied here are doubles or a Boolean, so only
    ''' InteractionSurface needs an explicit Clone.
    ''' </summary>
    Public Function Clone() As SingleInteractionCurvePMM
        Dim returnValue As New SingleInteractionCurvePMM
        With returnValue
            .value = Me.value
            .InteractionSurface = Me.InteractionSurface.Clone
            .Nmin = Me.Nmin
            .Nmax = Me.Nmax
            .color = Me.color
            .colorHasBeenSet = Me.colorHasBeenSet
        End With
        Return returnValue
    End Function

    <Serializable()> _
    Public Class InteractionMN
        ''' <summary>
        ''' Five lists are copied with no null check and must not be Nothing. Only phiFactors is
        ''' guarded, and it becomes an empty list in the copy when the source list is Nothing.
        ''' </summary>
        Public Function Clone() As InteractionMN
            Dim returnValue As New InteractionMN
            With returnValue
                .theta = Me.theta
                .N_values = New List(Of Double)
                For Each N_i As Double In Me.N_values
                    .N_values.Add(N_i)
                Next
                .My_values = New List(Of Double)
                For Each My_i As Double In Me.My_values
                    .My_values.Add(My_i)
                Next
                .Mz_values = New List(Of Double)
                For Each Mz_i As Double In Me.Mz_values
                    .Mz_values.Add(Mz_i)
                Next
                .e0_values = New List(Of Double)
                For Each e0_i As Double In Me.e0_values
                    .e0_values.Add(e0_i)
                Next
                .phi_values = New List(Of Double)
                For Each phi_i As Double In Me.phi_values
                    .phi_values.Add(phi_i)
                Next
                .phiFactors = New List(Of Double)
                If Me.phiFactors IsNot Nothing Then
                    For Each phiFactor_i As Double In Me.phiFactors
                        .phiFactors.Add(phiFactor_i)
                    Next
                End If
            End With
            Return returnValue
        End Function

        ''' <summary>
        ''' A single theta per surface, copied by value in Clone, unlike the list members below.
        ''' </summary>
        Private _theta As Double
        Public Property theta() As Double
            Get
                Return _theta
            End Get
            Set(ByVal value As Double)
                _theta = value
            End Set
        End Property
        ''' <summary>
        ''' All six lists start empty and are filled in parallel index by index. Clone copies each
        ''' in order, so positions stay aligned in the copy.
        ''' </summary>
        Public N_values As New List(Of Double)
        Public My_values As New List(Of Double)
        Public Mz_values As New List(Of Double)
        Public e0_values As New List(Of Double)
        Public phi_values As New List(Of Double)
        Public phiFactors As New List(Of Double)
    End Class

End Class
