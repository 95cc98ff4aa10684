' Describes a node's restraints in its three degrees of freedom. The support flags mark a
' direction as fixed, and the spring values give an elastic stiffness, with zero meaning no
' spring. Node.DrawSupports reads both to choose a symbol. ConvertData rescales only the springs,
' since the flags carry no unit. Clone copies all six values, and DeepEquals needs the flags to be
' equal and the springs to agree within 1e-10.
Option Strict On
Imports Microsoft.VisualBasic
Imports System

<Serializable()> _
Public Class NodalSupports
    Inherits GeneralTools.NotifyPropertyChangedClass
    Implements GeneralTools.IDeepEquals(Of NodalSupports)

    ''' <summary>
    ''' The field is spelt with a capital X but is exposed as supportTx, the name used in change
    ''' notifications.
    ''' </summary>
    Private _supportTX As Boolean
    Private _supportTy As Boolean
    Private _supportRz As Boolean

    ''' <summary>
    ''' A nonzero value is what makes Node draw a spring or special support, so zero means no
    ''' spring.
    ''' </summary>
    Private _springTx As Double
    Private _springTy As Double
    Private _springRz As Double

    Public Property supportTx() As Boolean
        Get
            Return _supportTX
        End Get
        Set(ByVal value As Boolean)
            _supportTX = value
            MyBase.OnPropertyChanged("supportTx")
        End Set
    End Property

    Public Property supportTy() As Boolean
        Get
            Return _supportTy
        End Get
        Set(ByVal value As Boolean)
            _supportTy = value
            MyBase.OnPropertyChanged("supportTy")
        End Set
    End Property

    Public Property supportRz() As Boolean
        Get
            Return _supportRz
        End Get
        Set(ByVal value As Boolean)
            _supportRz = value
            MyBase.OnPropertyChanged("supportRz")
        End Set
    End Property

    Public Property springTx() As Double
        Get
            Return _springTx
        End Get
        Set(ByVal value As Double)
            _springTx = value
            MyBase.OnPropertyChanged("springTx")
        End Set
    End Property


    Public Property springTy() As Double
        Get
            Return _springTy
        End Get
        Set(ByVal value As Double)
            _springTy = value
            MyBase.OnPropertyChanged("springTy")
        End Set
    End Property

    Public Property springRz() As Double
        Get
            Return _springRz
        End Get
        Set(ByVal value As Double)
            _springRz = value
            MyBase.OnPropertyChanged("springRz")
        End Set
    End Property

    Public Sub ConvertData(ByVal oldUnits As CommonClasses.Units, ByVal newUnits As CommonClasses.Units)
        ' Translational stiffness is force over length, so both units of each side are passed.
        springTx = CommonClasses.UnitsConverter.ConvertStiffness(springTx, oldUnits.Stiffness_Force, oldUnits.Stiffness_Length, newUnits.Stiffness_Force, newUnits.Stiffness_Length)
        springTy = CommonClasses.UnitsConverter.ConvertStiffness(springTy, oldUnits.Stiffness_Force, oldUnits.Stiffness_Length, newUnits.Stiffness_Force, newUnits.Stiffness_Length)
        ' Rotational stiffness also depends on the angle unit, hence the extra old and new Angle
        ' arguments.
        springRz = CommonClasses.UnitsConverter.ConvertRotationalStiffness(springRz, oldUnits.Stiffness_Force, oldUnits.Stiffness_Length, oldUnits.Angle, newUnits.Stiffness_Force, newUnits.Stiffness_Length, newUnits.Angle)
    End Sub

    Public Function Clone() As NodalSupports
        Dim res As New NodalSupports
        With res
            .springTx = springTx
            .springTy = springTy
            .springRz = springRz
            .supportTx = supportTx
            .supportTy = supportTy
            .supportRz = supportRz
        End With
        Return res
    End Function

    Public Function DeepEquals(v As NodalSupports) As Boolean Implements GeneralTools.IDeepEquals(Of NodalSupports).DeepEquals
        Dim tol As Double = 0.0000000001
        With v
            ' The supports are unequal if any spring differs by 1e-10 or more or any flag differs.
            If Math.Abs(.springTx - springTx) >= tol OrElse _
                    Math.Abs(.springTy - springTy) >= tol OrElse _
                    Math.Abs(.springRz - springRz) >= tol OrElse _
                    .supportTx <> supportTx OrElse _
                    .supportTy <> supportTy OrElse _
                    .supportRz <> supportRz _
                    Then Return False
        End With
        Return True
    End Function
End Class
