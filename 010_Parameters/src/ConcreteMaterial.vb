' Defines the concrete material type. It extends MaterialBaseClass with a strength fc, an optional
' user elasticity modulus (Euser plus a flag), a regulation name and a confinement flag, and each
' setter notifies by property name. The constructor marks the object as concrete, allows strains
' outside the curve and colours it dark gray. Clone rebuilds these values and the inherited ones
' on a fresh instance. DeepEquals checks the inherited fields first and then the concrete ones.
Imports GeneralTools

<System.Serializable()> Public Class ConcreteMaterial
  Inherits MaterialBaseClass
  Implements IDeepEquals(Of ConcreteMaterial)

  Public Property Euser() As Double
    Get
      Return Me._Euser
    End Get
    Set(ByVal value As Double)
      Me._Euser = value
      OnPropertyChanged("Euser")
    End Set
  End Property
  Public Property UserDefinedElasticityModulus() As Boolean
    Get
      Return Me._UserDefinedElasticityModulus
    End Get
    Set(ByVal value As Boolean)
      Me._UserDefinedElasticityModulus = value
      OnPropertyChanged("UserDefinedElasticityModulus")
    End Set
  End Property
  Public Property fc() As Double
    Get
      Return Me._fc
    End Get
    Set(ByVal value As Double)
      Me._fc = value
      OnPropertyChanged("fc")
    End Set
  End Property

  ''' <summary>
  ''' _Euser and _fc have no initializer and start at 0.0, while _UserDefinedElasticityModulus
  ''' starts as False.
  ''' </summary>
  Private _Euser As Double
  Private _UserDefinedElasticityModulus As Boolean = False
  Private _fc As Double

  Public Property Regulation() As String
    Get
      Return Me._Regulation
    End Get
    Set(ByVal value As String)
      Me._Regulation = value
      Me.OnPropertyChanged("Regulation")
    End Set
  End Property
  Private _Regulation As String = "None"

  Public Property Confined() As Boolean
    Get
      Return Me._Confined
    End Get
    Set(ByVal value As Boolean)
      Me._Confined = value
      OnPropertyChanged("Confined")
    End Set
  End Property
  Private _Confined As Boolean = False


  Public Sub New()
    ' The base constructor runs first, then the three assignments below override its values. Every
    ' new instance therefore starts as MaterialType.Concrete, and Clone depends on this because it
    ' never copies Type.
    MyBase.New()
    Me.Type = MaterialType.Concrete
    Me.AllowStrainsOutsideCurve = True
    Me.Color = System.Drawing.Color.DarkGray
  End Sub

  Public Function Clone() As ConcreteMaterial
    Dim newObject As New ConcreteMaterial
    With newObject
      ' units gets its own Clone instead of sharing the source's object; the other values are
      ' assigned directly.
      .units = Me.units.Clone
      .Regulation = Me.Regulation
      .NameUI = Me.NameUI
      .Notes = Me.Notes
      .AssignedToEntity = Me.AssignedToEntity
      .IsDefault = Me.IsDefault

      .Confined = Me.Confined
      .Color = Me.Color
      .AllowStrainsOutsideCurve = Me.AllowStrainsOutsideCurve
      .fc = Me.fc
      .Euser = Me.Euser
      .UserDefinedElasticityModulus = Me.UserDefinedElasticityModulus
    End With
    Return newObject
  End Function

  Public Overloads Function DeepEquals(ByVal v As ConcreteMaterial) As Boolean Implements IDeepEquals(Of ConcreteMaterial).DeepEquals
    Dim concreteMaterial = v
    ' v must not be Nothing. The base comparison runs first, and any mismatch there returns False
    ' before Regulation, Confined, fc, Euser and the modulus flag are compared, the doubles
    ' exactly.
    If Not MyBase.DeepEquals(v) Then Return False
    If Not concreteMaterial.Regulation = Me.Regulation Then Return False
    If concreteMaterial.Confined <> Me.Confined Then Return False
    If concreteMaterial.fc <> Me.fc Then Return False
    If concreteMaterial.Euser <> Me.Euser Then Return False
    If concreteMaterial.UserDefinedElasticityModulus <> Me.UserDefinedElasticityModulus Then Return False

    Return True
  End Function
End Class
