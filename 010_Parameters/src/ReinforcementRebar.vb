' Represents a named bar size with a diameter and raises a notification on each change. Equals and
' GetHashCode rest on Name alone, while DeepEquals also requires an exactly equal Diameter. As a
' result, two bars with the same name but different sizes are Equal yet not DeepEqual. Clone
' passes both values through the two-argument constructor.
Imports GeneralTools

<Serializable()>
Public Class ReinforcementRebar
    Inherits NotifyPropertyChangedClass
    Implements IDeepEquals(Of ReinforcementRebar)

    Public Property Name As String
        Get
            Return _Name
        End Get
        Set(value As String)
            _Name = value
            OnPropertyChanged("Name")
        End Set
    End Property
    Private _Name As String = "Φ20"
    Public Property Diameter As Double
        Get
            Return _Diameter
        End Get
        Set(value As Double)
            _Diameter = value
            OnPropertyChanged("Diameter")
        End Set
    End Property
    Private _Diameter As Double = 0.02


    Public Sub New(ByVal __Name As String, ByVal __Diameter As Double)
        Me.Name = __Name
        Me.Diameter = __Diameter
    End Sub

    ''' <summary>
    ''' Keeps the field defaults, a bar named Φ20 with diameter 0.02.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Function Clone() As ReinforcementRebar
        Dim clonedClass As New ReinforcementRebar(Me.Name, Me.Diameter)
        Return clonedClass
    End Function

    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Return (TypeOf obj Is ReinforcementRebar) AndAlso (CType(obj, ReinforcementRebar).Name = Me.Name)
    End Function

    Public Overrides Function GetHashCode() As Integer
        ' VB string equality treats Nothing and an empty string as equal, so hashing Nothing as
        ' String.Empty keeps this consistent with Equals.
        Return If(Me.Name, String.Empty).GetHashCode()
    End Function

    Public Overloads Function DeepEquals(vOther As ReinforcementRebar) As Boolean Implements IDeepEquals(Of ReinforcementRebar).DeepEquals
        If vOther.Name <> Me.Name OrElse vOther.Diameter <> Me.Diameter Then Return False
        Return True
    End Function

End Class
