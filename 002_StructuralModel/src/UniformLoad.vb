' Holds a single uniform load value with its direction, load type and description. ConvertData
' rescales only the value, and Clone and DeepEquals cover all four properties.
Imports GeneralTools
Imports CommonClasses

<Serializable()> Public Class UniformLoad
    Inherits NotifyPropertyChangedClass
    Implements IDeepEquals(Of UniformLoad)

#Region "Fields"
    ''' <summary>
    ''' Describes the load
    ''' </summary>
    Private _description As String
    ''' <summary>
    ''' Type of Load (Does not affect calculations)
    ''' </summary>
    Private _loadType As Load_Type
    ''' <summary>
    ''' The direction of the load
    ''' </summary>
    Private _loadDirection As Load_Direction = Load_Direction.Y
    ''' <summary>
    ''' Magniture of the uniform load
    ''' </summary>
    Private _load As Double

#End Region 'Fields

#Region "Properties"
    Property description As String
        Get
            Return _description
        End Get
        Set(value As String)
            _description = value
            OnPropertyChanged("description")
        End Set
    End Property

    Property loadType As Load_Type
        Get
            Return _loadType
        End Get
        Set(value As Load_Type)
            _loadType = value
            OnPropertyChanged("loadType")
        End Set
    End Property

    Property loadDirection As Load_Direction
        Get
            Return _loadDirection
        End Get
        Set(value As Load_Direction)
            _loadDirection = value
            OnPropertyChanged("loadDirection")
        End Set
    End Property

    ''' <summary>
    ''' Magnitude expressed as force per length in the model's Force and Length units, which is how
    ''' ConvertData treats it.
    ''' </summary>
    Property load As Double
        Get
            Return _load
        End Get
        Set(value As Double)
            _load = value
            OnPropertyChanged("load")
        End Set
    End Property

#End Region 'Properties

#Region "Methods"

    Public Sub New()
    End Sub

    Public Sub ConvertData(oldUnits As Units, newUnits As Units)
        ' Converted with ConvertStiffness because it has the same force-over-length dimension; the
        ' direction, type and description carry no units and stay as they are.
        load = UnitsConverter.ConvertStiffness(load, oldUnits.Force,
                              oldUnits.Length, newUnits.Force, newUnits.Length)
    End Sub

    ''' <summary>
    ''' Copies all four properties through their setters, so the copy raises a notification for each
    ''' and keeps the original's direction rather than the Y default.
    ''' </summary>
    Function Clone() As UniformLoad
        Dim newUniLoad = New UniformLoad
        With newUniLoad
            .description = description
            .load = load
            .loadDirection = loadDirection
            .loadType = loadType
        End With
        Return newUniLoad
    End Function

    ''' <summary>
    ''' The description, direction and type must match exactly; the load matches within 1e-10, so
    ''' 5.0 and 5.00000000001 compare equal.
    ''' </summary>
    Function DeepEquals(v As UniformLoad) As Boolean Implements IDeepEquals(Of UniformLoad).DeepEquals
        Dim precision As Double = 0.0000000001
        With v
            If Not .description = description OrElse
                Not Math.Abs(.load - load) < precision OrElse
                Not .loadDirection = loadDirection OrElse
                Not .loadType = loadType Then Return False
        End With
        Return True
    End Function

#End Region 'Methods

End Class
