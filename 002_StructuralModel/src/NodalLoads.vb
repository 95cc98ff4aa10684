' Holds the loads on one node for one analysis case: the forces Px and Py, the moment Mz, and an
' imposed initial displacement and rotation. A node keeps a list of these, and its drawing code
' picks the entry whose case has the current case's name. ConvertData rescales each value with its
' own unit pair. Clone deep-copies the entry, including its case. DeepEquals compares the case
' first and then every value within 1e-10.
Option Strict On
Imports Microsoft.VisualBasic
Imports System

<Serializable()> _
Public Class NodalLoads
    Inherits GeneralTools.NotifyPropertyChangedClass
    Implements GeneralTools.IDeepEquals(Of NodalLoads)

    ''' <summary>
    ''' The case these loads belong to. Clone and DeepEquals both dereference it, so it must be set
    ''' before either is called.
    ''' </summary>
    Public CorrespondingAnalyisCase As AnalysisCase

    Private _Px As Double
    Private _Py As Double
    Private _Mz As Double
    ''' <summary>
    ''' The imposed displacements are kept in the displacement length unit, not the coordinate
    ''' length unit.
    ''' </summary>
    Private _initialDx As Double
    Private _initialDy As Double
    Private _initialRz As Double

    Public Property Px() As Double
        Get
            Return _Px
        End Get
        Set(ByVal value As Double)
            _Px = value
            MyBase.OnPropertyChanged("Px")
        End Set
    End Property
    Public Property Py() As Double
        Get
            Return _Py
        End Get
        Set(ByVal value As Double)
            _Py = value
            MyBase.OnPropertyChanged("Py")
        End Set
    End Property
    Public Property Mz() As Double
        Get
            Return _Mz
        End Get
        Set(ByVal value As Double)
            _Mz = value
            MyBase.OnPropertyChanged("Mz")
        End Set
    End Property


    Public Property initialDx() As Double
        Get
            Return _initialDx
        End Get
        Set(ByVal value As Double)
            _initialDx = value
            MyBase.OnPropertyChanged("initialDx")
        End Set
    End Property


    Public Property initialDy() As Double
        Get
            Return _initialDy
        End Get
        Set(ByVal value As Double)
            _initialDy = value
            MyBase.OnPropertyChanged("initialDy")
        End Set
    End Property

    Public Property initialRz() As Double
        Get
            Return _initialRz
        End Get
        Set(ByVal value As Double)
            _initialRz = value
            MyBase.OnPropertyChanged("initialRz")
        End Set
    End Property

    Public Sub ConvertData(ByVal oldUnits As CommonClasses.Units, ByVal newUnits As CommonClasses.Units)
        Px = CommonClasses.UnitsConverter.ConvertForce(Px, oldUnits.Force, newUnits.Force)
        Py = CommonClasses.UnitsConverter.ConvertForce(Py, oldUnits.Force, newUnits.Force)
        ' A moment needs both a force unit and a length unit; it uses the model length, not the
        ' displacement length used just below.
        Mz = CommonClasses.UnitsConverter.ConvertMoment(Mz, oldUnits.Force, oldUnits.Length, newUnits.Force, newUnits.Length)
        initialDx = CommonClasses.UnitsConverter.ConvertLength(initialDx, oldUnits.Length_Displacements, newUnits.Length_Displacements)
        initialDy = CommonClasses.UnitsConverter.ConvertLength(initialDy, oldUnits.Length_Displacements, newUnits.Length_Displacements)
        ' initialRz is an angle, so only the angle unit applies.
        initialRz = CommonClasses.UnitsConverter.ConvertAngle(initialRz, oldUnits.Angle, newUnits.Angle)
    End Sub

    Public Function Clone() As NodalLoads
        Dim res As New NodalLoads
        With res
            ' The case is cloned rather than shared, so the copy's case is a separate object that
            ' matches the original only by value or name.
            .CorrespondingAnalyisCase = CorrespondingAnalyisCase.Clone
            .initialDx = initialDx
            .initialDy = initialDy
            .initialRz = initialRz
            .Mz = Mz
            .Px = Px
            .Py = Py
        End With
        Return res
    End Function

    Public Function DeepEquals(v As NodalLoads) As Boolean _
                                        Implements GeneralTools.IDeepEquals(Of NodalLoads).DeepEquals
        Dim tol As Double = 0.0000000001
        With v
            ' The comparison runs on v's case with this case as the argument, and every force and
            ' displacement must then lie within 1e-10.
            If Not .CorrespondingAnalyisCase.DeepEquals(CorrespondingAnalyisCase) OrElse _
                    Math.Abs(.initialDx - initialDx) >= tol OrElse _
                    Math.Abs(.initialDy - initialDy) >= tol OrElse _
                    Math.Abs(.initialRz - initialRz) >= tol OrElse _
                    Math.Abs(.Mz - Mz) >= tol OrElse _
                    Math.Abs(.Px - Px) >= tol OrElse _
                    Math.Abs(.Py - Py) >= tol Then Return False
        End With
        Return True
    End Function
End Class
