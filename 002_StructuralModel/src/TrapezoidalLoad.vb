' Describes a distributed load on a frame element, given by a starting and an ending level
' (loadStarting, loadEnding) at a starting and an ending distance (distanceStart, distanceEnd), in
' a chosen direction. Whether the two distances are absolute or relative decides if ConvertData
' rescales them, while the two load levels are converted as force per length in every case.
' Property setters raise change notifications, and Clone and DeepEquals cover all eight
' properties.
Imports GeneralTools
Imports CommonClasses

<Serializable()> Public Class TrapezoidalLoad
    Inherits NotifyPropertyChangedClass
    Implements IDeepEquals(Of TrapezoidalLoad)

#Region "Fields"
    ''' <summary>
    ''' Describes the load
    ''' </summary>
    Private _description As String
    ''' <summary>
    ''' Direction of the Load
    ''' </summary>
    Private _loadDirection As Load_Direction = Load_Direction.Y
    ''' <summary>
    ''' Type of Load (Does not affect calculations)
    ''' </summary>
    Private _loadType As Load_Type
    ''' <summary>
    ''' Determine whether distance is absolute or relative
    ''' </summary>
    Private _distanceType As distance_Type
    ''' <summary>
    ''' Starting Distance of the load
    ''' </summary>
    Private _distanceStart As Double
    ''' <summary>
    ''' Ending distance of the load
    ''' </summary>
    Private _distanceEnd As Double
    ''' <summary>
    ''' Starting Level of the load
    ''' </summary>
    Private _loadStarting As Double
    ''' <summary>
    ''' Ending load
    ''' </summary>
    Private _loadEnding As Double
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
    ''' <summary>
    ''' Defaults to Load_Direction.Y from the field initializer, and keeps that value until it is
    ''' set.
    ''' </summary>
    Property loadDirection As Load_Direction
        Get
            Return _loadDirection
        End Get
        Set(value As Load_Direction)
            _loadDirection = value
            OnPropertyChanged("loadDirection")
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
    Property distanceType As distance_Type
        Get
            Return _distanceType
        End Get
        Set(value As distance_Type)
            _distanceType = value
            OnPropertyChanged("distanceType")
        End Set
    End Property
    ''' <summary>
    ''' Both distances share one distanceType, so they are always in the same kind of measure and
    ''' are converted together or not at all.
    ''' </summary>
    Property distanceStart As Double
        Get
            Return _distanceStart
        End Get
        Set(value As Double)
            _distanceStart = value
            OnPropertyChanged("distanceStart")
        End Set
    End Property
    Property distanceEnd As Double
        Get
            Return _distanceEnd
        End Get
        Set(value As Double)
            _distanceEnd = value
            OnPropertyChanged("distanceEnd")
        End Set
    End Property
    Property loadStarting As Double
        Get
            Return _loadStarting
        End Get
        Set(value As Double)
            _loadStarting = value
            OnPropertyChanged("loadStarting")
        End Set
    End Property
    Property loadEnding As Double
        Get
            Return _loadEnding
        End Get
        Set(value As Double)
            _loadEnding = value
            OnPropertyChanged("loadEnding")
        End Set
    End Property
#End Region 'Properties

#Region "Methods"
    Public Sub New()
    End Sub

    Public Sub ConvertData(oldUnits As Units, newUnits As Units)
        ' For example, with a relative distanceType, distanceStart 0.25 and distanceEnd 0.75 stay
        ' as they are, while an absolute pair goes through ConvertLength with the model's Length
        ' units.
        If distanceType = distance_Type.Absolute Then
            distanceStart = UnitsConverter.ConvertLength(distanceStart, oldUnits.Length, newUnits.Length)
            distanceEnd = UnitsConverter.ConvertLength(distanceEnd, oldUnits.Length, newUnits.Length)
        End If

        ' Load levels go through ConvertStiffness with Force and Length, so they are treated as
        ' force per unit length; UniformLoad applies the same conversion.
        loadStarting = UnitsConverter.ConvertStiffness(loadStarting, oldUnits.Force,
                              oldUnits.Length, newUnits.Force, newUnits.Length)
        loadEnding = UnitsConverter.ConvertStiffness(loadEnding, oldUnits.Force,
                              oldUnits.Length, newUnits.Force, newUnits.Length)

    End Sub

    ''' <summary>
    ''' Copies all eight properties through their setters, including the direction, so the copy does
    ''' not fall back to the Y default.
    ''' </summary>
    Function Clone() As TrapezoidalLoad
        Dim newTrapLoad = New TrapezoidalLoad
        With newTrapLoad
            .description = description
            .distanceEnd = distanceEnd
            .distanceStart = distanceStart
            .distanceType = distanceType
            .loadEnding = loadEnding
            .loadStarting = loadStarting
            .loadType = loadType
            .loadDirection = loadDirection
        End With
        Return newTrapLoad
    End Function

    ''' <summary>
    ''' Text and enum values must match exactly; the four numbers must match within 1e-10.
    ''' </summary>
    Function DeepEquals(v As TrapezoidalLoad) As Boolean Implements IDeepEquals(Of TrapezoidalLoad).DeepEquals
        Dim precision As Double = 0.0000000001
        With v
            If Not .description = description OrElse
                Not Math.Abs(.distanceEnd - distanceEnd) < precision OrElse
                Not Math.Abs(.distanceStart - distanceStart) < precision OrElse
                Not .distanceType = distanceType OrElse
                Not Math.Abs(.loadEnding - loadEnding) < precision OrElse
                Not Math.Abs(.loadStarting - loadStarting) < precision OrElse
                Not .loadDirection = loadDirection OrElse
            Not .loadType = loadType Then Return False
        End With
        Return True
    End Function
#End Region 'Methods

End Class
