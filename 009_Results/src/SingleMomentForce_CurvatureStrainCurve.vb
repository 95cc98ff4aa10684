' Holds one curve as paired lists of e_phi values, force-moment values and neutral-axis data,
' together with color data and the results of a bilinearization. BilinearizationSuccessful decides
' whether the four bilinearization and ultimate points hold meaningful data. Clone copies those
' points only when it is True. Clone deep-copies the lists, including a clone of each
' NeutralAxisInformation, so the copy owns its own lists and axis objects.
Imports Geometry
Imports Parameters

<Serializable()> _
Public Class SingleMomentForce_CurvatureStrainCurve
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
    ''' These three lists have no initializer and stay Nothing until assigned. Clone iterates all
    ''' three unchecked, so each must be set before cloning.
    ''' </summary>
    Public e_phi_values As List(Of Double)
    Public Force_Moment_values As List(Of Double)
    Public NeutralAxisInfo As List(Of NeutralAxisInformation)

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
    ''' Acts as the gate for the four points below. When it is False, those points are not copied
    ''' and need not be assigned.
    ''' </summary>
    Private _BilinearizationSuccessful As Boolean
    Public Property BilinearizationSuccessful() As Boolean
        Get
            Return _BilinearizationSuccessful
        End Get
        Set(ByVal value As Boolean)
            _BilinearizationSuccessful = value
        End Set
    End Property
    Private _BilinearizationPoint_Positive As point
    Public Property BilinearizationPoint_Positive() As point
        Get
            Return _BilinearizationPoint_Positive
        End Get
        Set(ByVal value As point)
            _BilinearizationPoint_Positive = value
        End Set
    End Property
    Private _UltimatePoint_Positive As point
    Public Property UltimatePoint_Positive() As point
        Get
            Return _UltimatePoint_Positive
        End Get
        Set(ByVal value As point)
            _UltimatePoint_Positive = value
        End Set
    End Property
    Private _BilinearizationPoint_Negative As point
    Public Property BilinearizationPoint_Negative() As point
        Get
            Return _BilinearizationPoint_Negative
        End Get
        Set(ByVal value As point)
            _BilinearizationPoint_Negative = value
        End Set
    End Property
    Private _UltimatePoint_Negative As point
    Public Property UltimatePoint_Negative() As point
        Get
            Return _UltimatePoint_Negative
        End Get
        Set(ByVal value As point)
            _UltimatePoint_Negative = value
        End Set
    End Property

    ''' <summary>
    ''' The value lists hold doubles and are copied element by element. The neutral-axis entries are
    ''' objects, so each is cloned separately to avoid sharing them with the source.
    ''' </summary>
    Public Function Clone() As SingleMomentForce_CurvatureStrainCurve
        Dim returnValue As New SingleMomentForce_CurvatureStrainCurve
        With returnValue
            .value = Me.value

            .e_phi_values = New List(Of Double)
            For Each e_phi_i As Double In Me.e_phi_values
                .e_phi_values.Add(e_phi_i)
            Next
            .Force_Moment_values = New List(Of Double)
            For Each F_M_i As Double In Me.Force_Moment_values
                .Force_Moment_values.Add(F_M_i)
            Next
            .NeutralAxisInfo = New List(Of NeutralAxisInformation)
            For Each N_i As NeutralAxisInformation In Me.NeutralAxisInfo
                .NeutralAxisInfo.Add(N_i.Clone)
            Next

            .color = Me.color
            .colorHasBeenSet = Me.colorHasBeenSet

            .BilinearizationSuccessful = Me.BilinearizationSuccessful
            ' Cloning the points only on success avoids calling Clone on points that were never
            ' set. When this is False, the copy's points keep their unassigned default.
            If Me.BilinearizationSuccessful Then
                .BilinearizationPoint_Positive = Me.BilinearizationPoint_Positive.Clone
                .UltimatePoint_Positive = Me.UltimatePoint_Positive.Clone
                .BilinearizationPoint_Negative = Me.BilinearizationPoint_Negative.Clone
                .UltimatePoint_Negative = Me.UltimatePoint_Negative.Clone
            End If
        End With
        Return returnValue
    End Function
End Class
