Imports GeneralTools

''' <summary> Represents materials. It serves as base class for instances of 
''' <see cref="Parameters.ConcreteMaterial"/>, <see cref="Parameters.ReinforcementMaterial"/> or 
''' <see cref="Parameters.OtherMaterial"/>.
''' </summary>
<Serializable()> Public MustInherit Class MaterialBaseClass
    Inherits NotifyPropertyChangedClass
    Implements IDeepEquals(Of MaterialBaseClass)

    ''' <summary> Holds the units type of the material and should be used when the material 
    ''' values are printed to the user
    ''' </summary>
    Public units As New Units

#Region "..properties..."

#Region "...general..."
    Private _NameUI As String
    ''' <summary> String that defines the user designation of the material.
    ''' </summary>
    ''' <remarks>It ought to be unique (not used for another material) in the materials database.</remarks>
    Public Property NameUI() As String
        Get
            Return _NameUI
        End Get
        Set(ByVal value As String)
            _NameUI = value
            ' The string passed must match the property name exactly, or bound controls miss the
            ' change. Keep each such string in step when a property is renamed.
            OnPropertyChanged("NameUI")
        End Set
    End Property
    Private _Type As MaterialType
    ''' <summary> Defines the category (i.e. concrete, reinforcement) of  
    ''' the material.
    ''' </summary>
    Public Property Type() As MaterialType
        Get
            Return _Type
        End Get
        Set(ByVal value As MaterialType)
            _Type = value
            OnPropertyChanged("Type")
        End Set
    End Property
    Private _Notes As String
    ''' <summary> String providing comments on the Material.
    ''' </summary>
    Public Property Notes() As String
        Get
            Return _Notes
        End Get
        Set(ByVal value As String)
            _Notes = value
            OnPropertyChanged("Notes")
        End Set
    End Property

    Private _IsDefault As Boolean = False
    ''' <summary> Indicates whether this is the default material.
    ''' </summary>
    Public Property IsDefault() As Boolean
        Get
            Return _IsDefault
        End Get
        Set(ByVal value As Boolean)
            _IsDefault = value
            OnPropertyChanged("IsDefault")
        End Set
    End Property
    ''' <summary>
    ''' Defaults to True, while IsDefault starts False.
    ''' </summary>
    Private _AllowStrainsOutsideCurve As Boolean = True
    ''' <summary> Indicates whether strains outside the diagram range are allowed.
    ''' </summary>
    Public Property AllowStrainsOutsideCurve() As Boolean
        Get
            Return _AllowStrainsOutsideCurve
        End Get
        Set(ByVal value As Boolean)
            _AllowStrainsOutsideCurve = value
            OnPropertyChanged("AllowStrainsOutsideCurve")
        End Set
    End Property
    ''' <summary>
    ''' Gray until set. DeepEquals compares this with =, which for System.Drawing.Color also weighs
    ''' the color's name. So Color.Gray and a gray built from the same ARGB value count as
    ''' different.
    ''' </summary>
    Private _Color As System.Drawing.Color = System.Drawing.Color.Gray
    ''' <summary>
    ''' Color that represents the material
    ''' </summary>
    Public Property Color() As System.Drawing.Color
        Get
            Return _Color
        End Get
        Set(ByVal value As System.Drawing.Color)
            _Color = value
            OnPropertyChanged("Color")
        End Set
    End Property

    Private _AssignedToEntity As Boolean
    Public Property AssignedToEntity() As Boolean
        Get
            Return _AssignedToEntity
        End Get
        Set(ByVal value As Boolean)
            _AssignedToEntity = value
            OnPropertyChanged("AssignedToEntity")
        End Set
    End Property

    Enum MaterialType
        Concrete
        Reinforcement
        Other
    End Enum
#End Region

#End Region

    ''' <summary>
    ''' Equality is by NameUI alone, so two materials of different type or subclass that share a
    ''' name are Equal. Lookups that go through Equals therefore match by name only. Use DeepEquals
    ''' to compare content.
    ''' </summary>
    Public Overrides Function Equals(ByVal obj As Object) As Boolean
        Return TypeOf obj Is MaterialBaseClass AndAlso DirectCast(obj, MaterialBaseClass).NameUI = NameUI
    End Function

    ''' <summary>
    ''' Both v and v.units must be set, since units is dereferenced first. Unlike Equals, every
    ''' stored field here is compared, stopping at the first difference.
    ''' </summary>
    Public Overloads Overridable Function DeepEquals(ByVal v As MaterialBaseClass) As Boolean _
            Implements IDeepEquals(Of MaterialBaseClass).DeepEquals
        Dim tmp As MaterialBaseClass = v
        If Not tmp.units.DeepEquals(units) OrElse
           Not tmp.NameUI = NameUI OrElse
           Not tmp.Type = Type OrElse
           Not tmp.Notes = Notes OrElse
           Not tmp.AssignedToEntity = AssignedToEntity OrElse
           Not tmp.Color = Color OrElse
           Not tmp.AllowStrainsOutsideCurve = AllowStrainsOutsideCurve OrElse
           Not tmp.IsDefault = IsDefault Then Return False
        Return True
    End Function

End Class
