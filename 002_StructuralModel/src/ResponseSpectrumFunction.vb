' Base for response spectrum functions. It holds the name, the kind (from file, user defined or
' standard), the units and a list of spectrum points. Derived classes supply the details text,
' unit conversion, cloning and comparison, and Sort orders the points by period.
Option Strict On
Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Generic

<Serializable()> _
Public MustInherit Class ResponseSpectrumFunction
    Inherits GeneralTools.NotifyPropertyChangedClass
    Implements GeneralTools.IDeepEquals(Of ResponseSpectrumFunction)

    Public Units As New CommonClasses.Units

    Private _Type As ResponseSpectrumFunctionType
    Private _Name As String
    ''' <summary>
    ''' Points stay in insertion order until Sort is called.
    ''' </summary>
    Public Points As New List(Of ResponseSpectrumPoint)
    Public MustOverride ReadOnly Property Details() As String
    Public MustOverride Sub ConvertData(ByVal oldUnits As CommonClasses.Units, ByVal newUnits As CommonClasses.Units)
    Public MustOverride Function Clone() As ResponseSpectrumFunction
    Public MustOverride Function DeepEquals(v As ResponseSpectrumFunction) As Boolean _
                                            Implements GeneralTools.IDeepEquals(Of ResponseSpectrumFunction).DeepEquals

    Public Enum ResponseSpectrumFunctionType As Integer
        FromFile = 0
        UserDefined
        Standard
    End Enum

    Public Property Type() As ResponseSpectrumFunctionType
        Get
            Return _Type
        End Get
        Set(ByVal value As ResponseSpectrumFunctionType)
            _Type = value
            MyBase.OnPropertyChanged("Type")
        End Set
    End Property

    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
            MyBase.OnPropertyChanged("Name")
        End Set
    End Property

    Public Sub Sort()
        ' Sorts ascending by Period. List.Sort is not stable, so points with equal periods may
        ' change places.
        Points.Sort(Function(x As ResponseSpectrumPoint, y As ResponseSpectrumPoint) x.Period.CompareTo(y.Period))
    End Sub

End Class
