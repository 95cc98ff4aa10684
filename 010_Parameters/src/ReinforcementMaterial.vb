' Defines a reinforcement material that adds a regulation name and a value fy to the shared
' material base, and raises a change notification from each setter. Clone builds a new instance
' and copies the base fields, including a cloned Units object, so the copy has its own Stress
' objects. DeepEquals runs the base comparison first and then requires exact matches of Regulation
' and fy.
Imports GeneralTools

<Serializable()>
Public Class ReinforcementMaterial
    Inherits MaterialBaseClass
    Implements IDeepEquals(Of ReinforcementMaterial)

    Public Property Regulation As String
        Get
            Return _Regulation
        End Get
        Set(value As String)
            _Regulation = value
            OnPropertyChanged("Regulation")
        End Set
    End Property
    Private _Regulation As String

    Public Property fy As Double
        Get
            Return _fy
        End Get
        Set(value As Double)
            _fy = value
            OnPropertyChanged("fy")
        End Set
    End Property
    Private _fy As Double

    Public Sub New()


        ' Clone does not copy Type, so every instance, cloned or not, gets the reinforcement type
        ' from this constructor.
        Me.Type = MaterialType.Reinforcement
        Me.AllowStrainsOutsideCurve = False
        Me.Color = Drawing.Color.DarkRed
    End Sub

    Public Function Clone() As ReinforcementMaterial

        Dim clonedClass As New ReinforcementMaterial
        With clonedClass

            .units = Me.units.Clone

            .Regulation = Me.Regulation

            .NameUI = Me.NameUI

            .Notes = Me.Notes
            .AssignedToEntity = Me.AssignedToEntity
            .IsDefault = Me.IsDefault
            .Color = Me.Color
            .AllowStrainsOutsideCurve = Me.AllowStrainsOutsideCurve

            .fy = Me.fy
        End With
        Return clonedClass
    End Function
    Public Overloads Function DeepEquals(vOther As ReinforcementMaterial) As Boolean Implements IDeepEquals(Of ReinforcementMaterial).DeepEquals
        Dim vThis = vOther
        If MyBase.DeepEquals(vOther) = False Then Return False

        If vThis.Regulation <> Me.Regulation Then
            Return False
        End If
        ' This is an exact Double comparison, so values that differ only by rounding count as
        ' different.
        If vThis.fy <> Me.fy Then
            Return False
        End If


        Return True
    End Function


End Class
