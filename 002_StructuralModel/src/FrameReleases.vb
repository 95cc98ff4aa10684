' Stores the releases at both ends of a frame element: at the start and at the end, three flags
' (Tx, Ty, Rz) and three spring values (Kx, Ky, Kz). Every property setter raises a change
' notification named after the property. Clone and DeepEquals go through all twelve values.
' ConvertData rescales only the six spring values and leaves the flags as they are.
Imports GeneralTools
Imports CommonClasses

<Serializable()> Public Class FrameReleases
    Inherits NotifyPropertyChangedClass
    Implements IDeepEquals(Of FrameReleases)

#Region "Members    "
    ''' <summary>
    ''' Backing fields default to False and 0, so a new instance has every flag off and every spring
    ''' value at zero.
    ''' </summary>
    Private _StartTx As Boolean
    Private _StartTy As Boolean
    Private _StartRz As Boolean
    ''' <summary>
    ''' Spring values for the start; these and their end counterparts are the only values
    ''' ConvertData touches.
    ''' </summary>
    Private _StartKx As Double
    Private _StartKy As Double
    Private _StartKz As Double
    ''' <summary>
    ''' End counterparts of the six start values above, handled the same way in every method.
    ''' </summary>
    Private _EndTx As Boolean
    Private _EndTy As Boolean
    Private _EndRz As Boolean
    Private _EndKx As Double
    Private _EndKy As Double
    Private _EndKz As Double
#End Region 'Members

#Region "Properties"
    ''' <summary>
    ''' Starting Tx release
    ''' </summary>
    Property StartTx As Boolean
        Get
            Return _StartTx
        End Get
        Set(value As Boolean)
            ' The string passed to OnPropertyChanged spells the property name exactly, as every
            ' setter here does, since listeners match on that string.
            _StartTx = value
            OnPropertyChanged("StartTx")
        End Set
    End Property
    ''' <summary>
    ''' Starting Ty release
    ''' </summary>
    Property StartTy As Boolean
        Get
            Return _StartTy
        End Get
        Set(value As Boolean)
            _StartTy = value
            OnPropertyChanged("StartTy")
        End Set
    End Property
    ''' <summary>
    ''' Starting Rz release
    ''' </summary>
    Property StartRz As Boolean
        Get
            Return _StartRz
        End Get
        Set(value As Boolean)
            _StartRz = value
            OnPropertyChanged("StartRz")
        End Set
    End Property
    ''' <summary>
    ''' Starting Kx release
    ''' </summary>
    Property StartKx As Double
        Get
            Return _StartKx
        End Get
        Set(value As Double)
            _StartKx = value
            OnPropertyChanged("StartKx")
        End Set
    End Property
    ''' <summary>
    ''' Starting Ky release
    ''' </summary>
    Property StartKy As Double
        Get
            Return _StartKy
        End Get
        Set(value As Double)
            _StartKy = value
            OnPropertyChanged("StartKy")
        End Set
    End Property
    ''' <summary>
    ''' Starting Kz release
    ''' </summary>
    Property StartKz As Double
        Get
            Return _StartKz
        End Get
        Set(value As Double)
            _StartKz = value
            OnPropertyChanged("StartKz")
        End Set
    End Property
    ''' <summary>
    ''' Ending Tx release
    ''' </summary>
    Property EndTx As Boolean
        Get
            Return _EndTx
        End Get
        Set(value As Boolean)
            _EndTx = value
            OnPropertyChanged("EndTx")
        End Set
    End Property
    ''' <summary>
    ''' Ending Ty release
    ''' </summary>
    Property EndTy As Boolean
        Get
            Return _EndTy
        End Get
        Set(value As Boolean)
            _EndTy = value
            OnPropertyChanged("EndTy")
        End Set
    End Property
    ''' <summary>
    ''' Ending Rz release
    ''' </summary>
    Property EndRz As Boolean
        Get
            Return _EndRz
        End Get
        Set(value As Boolean)
            _EndRz = value
            OnPropertyChanged("EndRz")
        End Set
    End Property
    ''' <summary>
    ''' Ending Kx release
    ''' </summary>
    Property EndKx As Double
        Get
            Return _EndKx
        End Get
        Set(value As Double)
            _EndKx = value
            OnPropertyChanged("EndKx")
        End Set
    End Property
    ''' <summary>
    ''' Ending Ky release
    ''' </summary>
    Property EndKy As Double
        Get
            Return _EndKy
        End Get
        Set(value As Double)
            _EndKy = value
            OnPropertyChanged("EndKy")
        End Set
    End Property
    ''' <summary>
    ''' Ending Kz release
    ''' </summary>
    Property EndKz As Double
        Get
            Return _EndKz
        End Get
        Set(value As Double)
            _EndKz = value
            OnPropertyChanged("EndKz")
        End Set
    End Property
#End Region 'Properties

#Region "Methods"

    ''' <summary>
    ''' Leaves all twelve values at their defaults.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub ConvertData(oldUnits As Units, newUnits As Units)
        ' Translational spring values are converted as force over length, using the general Force
        ' and Length units.
        StartKx = UnitsConverter.ConvertStiffness(StartKx, oldUnits.Force, oldUnits.Length, newUnits.Force, newUnits.Length)
        StartKy = UnitsConverter.ConvertStiffness(StartKy, oldUnits.Force, oldUnits.Length, newUnits.Force, newUnits.Length)
        ' The rotational value Kz uses the separate Stiffness_Force, Stiffness_Length and Angle
        ' units, not the general Force and Length pair used for Kx and Ky.
        StartKz = UnitsConverter.ConvertRotationalStiffness(StartKz, oldUnits.Stiffness_Force, oldUnits.Stiffness_Length,
                                                   oldUnits.Angle, newUnits.Stiffness_Force, newUnits.Stiffness_Length, newUnits.Angle)
        ' End values follow the same conversions as the start values.
        EndKx = UnitsConverter.ConvertStiffness(EndKx, oldUnits.Force, oldUnits.Length, newUnits.Force, newUnits.Length)
        EndKy = UnitsConverter.ConvertStiffness(EndKy, oldUnits.Force, oldUnits.Length, newUnits.Force, newUnits.Length)
        EndKz = UnitsConverter.ConvertRotationalStiffness(EndKz, oldUnits.Stiffness_Force, oldUnits.Stiffness_Length,
                                                   oldUnits.Angle, newUnits.Stiffness_Force, newUnits.Stiffness_Length, newUnits.Angle)
    End Sub

    ''' <summary>
    ''' Copies all twelve values through the property setters, so the new instance raises one change
    ''' notification per value as it is filled.
    ''' </summary>
    Function Clone() As FrameReleases
        Dim newReleases = New FrameReleases
        With newReleases
            .EndKx = EndKx
            .EndKy = EndKy
            .EndKz = EndKz
            .EndRz = EndRz
            .EndTx = EndTx
            .EndTy = EndTy
            .StartKx = StartKx
            .StartKy = StartKy
            .StartKz = StartKz
            .StartRz = StartRz
            .StartTx = StartTx
            .StartTy = StartTy
        End With

        Return newReleases
    End Function

    ''' <summary>
    ''' Flags must match exactly; spring values match when they differ by less than 1e-10, so 1000
    ''' and 1000.00000000005 compare equal.
    ''' </summary>
    Function DeepEquals(v As FrameReleases) As Boolean Implements IDeepEquals(Of FrameReleases).DeepEquals
        Dim precision As Double = 0.0000000001
        With v
            If Not Math.Abs(.EndKx - EndKx) < precision OrElse
                Not Math.Abs(.EndKy - EndKy) < precision OrElse
                Not Math.Abs(.EndKz - EndKz) < precision OrElse
                Not .EndRz = EndRz OrElse
                Not .EndTx = EndTx OrElse
                Not .EndTy = EndTy OrElse
                Not Math.Abs(.StartKx - StartKx) < precision OrElse
                Not Math.Abs(.StartKy - StartKy) < precision OrElse
                Not Math.Abs(.StartKz - StartKz) < precision OrElse
                Not .StartRz = StartRz OrElse
                Not .StartTx = StartTx OrElse
                Not .StartTy = StartTy Then Return False
        End With
        Return True
    End Function

#End Region 'Methods
End Class
