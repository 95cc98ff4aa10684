' Describes one load placed at a single distance along a frame element, made of two forces, Px and
' Py, and a moment, Mz. The distance is either absolute or relative, and that choice decides
' whether ConvertData rescales it; the forces and moment are rescaled in every case. Every
' property setter raises a change notification, and Clone and DeepEquals cover all seven
' properties.
Imports GeneralTools
Imports CommonClasses

<Serializable()> Public Class SpanLoad
    Inherits NotifyPropertyChangedClass
    Implements IDeepEquals(Of SpanLoad)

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
    ''' Determine whether distance is absolute or relative
    ''' </summary>
    Private _distanceType As distance_Type
    ''' <summary>
    ''' Distance of the load
    ''' </summary>
    Private _distance As Double
    ''' <summary>
    ''' Level of the load
    ''' </summary>
    Private _Px As Double
    ''' <summary>
    ''' Second force component, converted with the same Force unit as Px.
    ''' </summary>
    Private _Py As Double
    ''' <summary>
    ''' The moment should be refered to the element's local Z-Axes
    ''' </summary>
    Private _Mz As Double
#End Region 'Members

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
    ''' Its unit depends on distanceType: a length in the model's Length unit when Absolute, and
    ''' otherwise a value that ConvertData leaves unscaled.
    ''' </summary>
    Property distance As Double
        Get
            Return _distance
        End Get
        Set(value As Double)
            _distance = value
            OnPropertyChanged("distance")
        End Set
    End Property
    Property Px As Double
        Get
            Return _Px
        End Get
        Set(value As Double)
            _Px = value
            OnPropertyChanged("Px")
        End Set
    End Property
    Property Py As Double
        Get
            Return _Py
        End Get
        Set(value As Double)
            _Py = value
            OnPropertyChanged("Py")
        End Set
    End Property
    Property Mz As Double
        Get
            Return _Mz
        End Get
        Set(value As Double)
            _Mz = value
            OnPropertyChanged("Mz")
        End Set
    End Property
#End Region 'Properties

#Region "Methods"
    Public Sub New()
    End Sub

    Public Sub ConvertData(oldUnits As Units, newUnits As Units)
        ' Only absolute distances are rescaled. For example, a relative distance of 0.5 stays 0.5
        ' when the length unit changes, while an absolute 2.0 goes through ConvertLength.
        If distanceType = distance_Type.Absolute Then distance = UnitsConverter.ConvertLength(distance, oldUnits.Length, newUnits.Length)

        Px = UnitsConverter.ConvertForce(Px, oldUnits.Force, newUnits.Force)
        Py = UnitsConverter.ConvertForce(Py, oldUnits.Force, newUnits.Force)
        ' The moment uses its own Moment_Force and Moment_Length units rather than the general
        ' Force and Length units.
        Mz = UnitsConverter.ConvertMoment(Mz, oldUnits.Moment_Force, oldUnits.Moment_Length,
                                          newUnits.Moment_Force, newUnits.Moment_Length)
    End Sub

    ''' <summary>
    ''' Copies every property through its setter. The distance is set before distanceType, which
    ''' does no harm because the setters perform no conversion.
    ''' </summary>
    Function Clone() As SpanLoad
        Dim newDfLoad As New SpanLoad
        With newDfLoad
            .description = description
            .distance = distance
            .distanceType = distanceType
            .loadType = loadType
            .Mz = Mz
            .Px = Px
            .Py = Py
        End With
        Return newDfLoad
    End Function

    ''' <summary>
    ''' Text and enum values must match exactly; the numbers must match within 1e-10.
    ''' </summary>
    Function DeepEquals(v As SpanLoad) As Boolean Implements IDeepEquals(Of SpanLoad).DeepEquals
        Dim precision As Double = 0.0000000001
        With v
            If Not .description = description OrElse
             Not Math.Abs(.distance - distance) < precision OrElse
             Not .distanceType = distanceType OrElse
             Not .loadType = loadType OrElse
             Not Math.Abs(.Mz - Mz) < precision OrElse
             Not Math.Abs(.Px - Px) < precision OrElse
             Not Math.Abs(.Py - Py) < precision Then Return False
        End With
        Return True
    End Function
#End Region 'Methods

End Class
