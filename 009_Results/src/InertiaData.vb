' Stores a set of section properties as doubles that all default to zero, along with two points,
' Centroid and PlasticCenter, that have no initializer. The class only keeps values assigned from
' outside and computes none of them. Clone copies every property, making new points for Centroid
' and PlasticCenter through their own Clone. The backing fields for the gyration radii and the
' y-direction W values are declared next to the opposite property. Each property still reads and
' writes the field that shares its own name, so the pairs are not swapped.
Imports Geometry
Imports Parameters
<Serializable()> _
Public Class InertiaData

#Region "Properties"
    ''' <summary>
    ''' Every numeric property starts at 0, so a value that was never assigned reads as zero rather
    ''' than failing.
    ''' </summary>
    Private _A As Double = 0
    Public Property A() As Double
        Get
            Return _A
        End Get
        Set(ByVal value As Double)
            _A = value
        End Set
    End Property
    Private _Iy As Double = 0
    Public Property Iy() As Double
        Get
            Return _Iy
        End Get
        Set(ByVal value As Double)
            _Iy = value
        End Set
    End Property
    Private _Iz As Double = 0
    Public Property Iz() As Double
        Get
            Return _Iz
        End Get
        Set(ByVal value As Double)
            _Iz = value
        End Set
    End Property
    Private _Iyz As Double = 0
    Public Property Iyz() As Double
        Get
            Return _Iyz
        End Get
        Set(ByVal value As Double)
            _Iyz = value
        End Set
    End Property
    Private _Iy_principal As Double = 0
    Public Property Iy_principal() As Double
        Get
            Return _Iy_principal
        End Get
        Set(ByVal value As Double)
            _Iy_principal = value
        End Set
    End Property
    Private _Iz_principal As Double = 0
    Public Property Iz_principal() As Double
        Get
            Return _Iz_principal
        End Get
        Set(ByVal value As Double)
            _Iz_principal = value
        End Set
    End Property
    Private _Ip As Double = 0
    Public Property Ip() As Double
        Get
            Return _Ip
        End Get
        Set(ByVal value As Double)
            _Ip = value
        End Set
    End Property
    Private _MomentOfArea_y As Double = 0
    Public Property MomentOfArea_y() As Double
        Get
            Return _MomentOfArea_y
        End Get
        Set(ByVal value As Double)
            _MomentOfArea_y = value
        End Set
    End Property
    Private _MomentOfArea_z As Double = 0
    Public Property MomentOfArea_z() As Double
        Get
            Return _MomentOfArea_z
        End Get
        Set(ByVal value As Double)
            _MomentOfArea_z = value
        End Set
    End Property
    ''' <summary>
    ''' Centroid has no initializer. Clone calls Centroid.Clone, so a point must be assigned before
    ''' an InertiaData is cloned.
    ''' </summary>
    Private _Centroid As Point
    Public Property Centroid() As Point
        Get
            Return _Centroid
        End Get
        Set(ByVal value As Point)
            _Centroid = value
        End Set
    End Property
    ''' <summary>
    ''' This field sits above the GyrationRadiusAboutZ property but belongs to GyrationRadiusAboutY
    ''' below it. Each property uses the field matching its own name, so moving declarations must
    ''' keep that pairing.
    ''' </summary>
    Private _GyrationRadiusAboutY As Double = 0
    Public Property GyrationRadiusAboutZ() As Double
        Get
            Return _GyrationRadiusAboutZ
        End Get
        Set(ByVal value As Double)
            _GyrationRadiusAboutZ = value
        End Set
    End Property
    Private _GyrationRadiusAboutZ As Double = 0
    Public Property GyrationRadiusAboutY() As Double
        Get
            Return _GyrationRadiusAboutY
        End Get
        Set(ByVal value As Double)
            _GyrationRadiusAboutY = value
        End Set
    End Property
    ''' <summary>
    ''' As with the gyration radii, _Wy_up is declared above Wy_down but is used only by Wy_up.
    ''' Likewise, _Wy_down below serves only Wy_down.
    ''' </summary>
    Private _Wy_up As Double = 0
    Public Property Wy_down() As Double
        Get
            Return _Wy_down
        End Get
        Set(ByVal value As Double)
            _Wy_down = value
        End Set
    End Property
    Private _Wy_down As Double = 0
    Public Property Wy_up() As Double
        Get
            Return _Wy_up
        End Get
        Set(ByVal value As Double)
            _Wy_up = value
        End Set
    End Property
    Private _Wz_right As Double = 0
    Public Property Wz_right() As Double
        Get
            Return _Wz_right
        End Get
        Set(ByVal value As Double)
            _Wz_right = value
        End Set
    End Property
    Private _Wz_left As Double = 0
    Public Property Wz_left() As Double
        Get
            Return _Wz_left
        End Get
        Set(ByVal value As Double)
            _Wz_left = value
        End Set
    End Property
    Private _PrincipalAngle As Double = 0
    Public Property PrincipalAngle() As Double
        Get
            Return _PrincipalAngle
        End Get
        Set(ByVal value As Double)
            _PrincipalAngle = value
        End Set
    End Property
    ''' <summary>
    ''' Like Centroid, PlasticCenter has no initializer and must be set before Clone, which calls
    ''' PlasticCenter.Clone.
    ''' </summary>
    Private _PlasticCenter As Point
    Public Property PlasticCenter() As Point
        Get
            Return _PlasticCenter
        End Get
        Set(ByVal value As Point)
            _PlasticCenter = value
        End Set
    End Property
    Private _Wplz As Double = 0
    Public Property Wplz() As Double
        Get
            Return _Wplz
        End Get
        Set(ByVal value As Double)
            _Wplz = value
        End Set
    End Property
    Private _Wply As Double = 0
    Public Property Wply() As Double
        Get
            Return _Wply
        End Get
        Set(ByVal value As Double)
            _Wply = value
        End Set
    End Property
#End Region

	''' <summary>
	''' Copies all twenty properties through their setters. A property added to the region must also
	''' be added here, or clones will silently leave it at 0.
	''' </summary>
	Public Function Clone() As InertiaData
		Dim returnValue As New InertiaData
		With returnValue
			.A = Me.A
			.Iy = Me.Iy
			.Iz = Me.Iz
			.Iyz = Me.Iyz
			.Iy_principal = Me.Iy_principal
			.Iz_principal = Me.Iz_principal
			.Ip = Me.Ip
			.MomentOfArea_y = Me.MomentOfArea_y
			.MomentOfArea_z = Me.MomentOfArea_z
			' The points are cloned rather than assigned, so moving the copy's centroid or plastic
			' center does not move the original's.
			.Centroid = Me.Centroid.Clone
			.GyrationRadiusAboutY = Me.GyrationRadiusAboutY
			.GyrationRadiusAboutZ = Me.GyrationRadiusAboutZ
			.Wy_up = Me.Wy_up
			.Wy_down = Me.Wy_down
			.Wz_left = Me.Wz_left
			.Wz_right = Me.Wz_right
			.PrincipalAngle = Me.PrincipalAngle
			.PlasticCenter = Me.PlasticCenter.Clone
			.Wply = Me.Wply
			.Wplz = Me.Wplz
		End With
		Return returnValue
	End Function
End Class
