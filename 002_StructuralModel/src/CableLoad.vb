' Holds the loads on a cable for one analysis case: a uniform load along global X, one along
' global Y, and a temperature value. Each property setter stores its value and then raises a
' PropertyChanged notification with the property's name. ConvertData, Clone and DeepEquals of
' CableLoads each pass the two uniform loads to the matching method of CableUniformLoad. A new
' field therefore has to be handled in all three methods of the class that owns it, or it is lost
' on unit changes and copies and ignored in comparisons.
Imports GeneralTools


<Serializable> _
Public Class CableLoads
    Inherits NotifyPropertyChangedClass
    Implements IDeepEquals(Of CableLoads)
    ''' <summary>
    ''' The analysis case these loads belong to. Clone copies the reference, so a clone and its
    ''' original share one case object.
    ''' </summary>
    Public CorrespondingAnalyisCase As AnalysisCase
    Public UniformLoadGlobalX As New CableUniformLoad
    Public UniformLoadGlobalY As New CableUniformLoad

    Private _TemperatureDT As Double
    Public Property TemperatureDT() As Double
        Get
            Return Me._TemperatureDT
        End Get
        Set(ByVal value As Double)
            Me._TemperatureDT = value
            OnPropertyChanged("TemperatureDT")
        End Set
    End Property

    ''' <summary>
    ''' Converts both uniform loads and the temperature value from oldUnits to newUnits in place.
    ''' Calling it twice with the same pair converts twice.
    ''' </summary>
    Sub ConvertData(ByVal oldUnits As CommonClasses.Units, ByVal newUnits As CommonClasses.Units)
        UniformLoadGlobalX.ConvertData(oldUnits, newUnits)
        UniformLoadGlobalY.ConvertData(oldUnits, newUnits)
        TemperatureDT = CommonClasses.UnitsConverter.ConvertTemperature(TemperatureDT, oldUnits.Temperature, newUnits.Temperature)
    End Sub

    Function Clone() As CableLoads
        Dim v As New CableLoads
        With v
            .TemperatureDT = TemperatureDT
            .CorrespondingAnalyisCase = CorrespondingAnalyisCase
            .UniformLoadGlobalX = UniformLoadGlobalX.Clone
            .UniformLoadGlobalY = UniformLoadGlobalY.Clone
        End With
        Return v
    End Function

    ''' <summary>
    ''' Equal only when the temperature, the analysis case and both uniform loads all match. The
    ''' case comparison is called on v's case, so v must have a case set.
    ''' </summary>
    Function DeepEquals(ByVal v As CableLoads) As Boolean Implements IDeepEquals(Of CableLoads).DeepEquals
        With v
            If .TemperatureDT <> TemperatureDT Then Return False
            If Not .CorrespondingAnalyisCase.DeepEquals(CorrespondingAnalyisCase) Then Return False
            If Not .UniformLoadGlobalX.DeepEquals(UniformLoadGlobalX) Then Return False
            If Not .UniformLoadGlobalY.DeepEquals(UniformLoadGlobalY) Then Return False
            Return True
        End With
    End Function
End Class

#Region "Cableloads"
<Serializable> _
Public Class CableUniformLoad
    Inherits NotifyPropertyChangedClass
    Implements IDeepEquals(Of CableUniformLoad)
    Private _description As String
    Public Property description() As String
        Get
            Return Me._description
        End Get
        Set(ByVal value As String)
            Me._description = value
            OnPropertyChanged("description")
        End Set
    End Property

    Private _loadDirection As Load_Direction
    Public Property loadDirection() As Load_Direction
        Get
            Return Me._loadDirection
        End Get
        Set(ByVal value As Load_Direction)
            Me._loadDirection = value
            OnPropertyChanged("loadDirection")
        End Set
    End Property

    Private _load As Double 'N/m
    Public Property load() As Double 'N/m
        Get
            Return Me._load
        End Get
        Set(ByVal value As Double)
            Me._load = value
            OnPropertyChanged("load")
        End Set
    End Property

    Public Sub New()
    End Sub

    Sub ConvertData(ByVal oldUnits As CommonClasses.Units, ByVal newUnits As CommonClasses.Units)
        ' A force per length has the same dimensions as a stiffness, so the stiffness converter
        ' scales it by the force ratio divided by the length ratio.
        load = CommonClasses.UnitsConverter.ConvertStiffness(load, oldUnits.Force, oldUnits.Length, newUnits.Force, newUnits.Length)
    End Sub

    Function Clone() As CableUniformLoad
        Dim v As New CableUniformLoad
        With v
            .description = description
            .load = load
            .loadDirection = loadDirection
        End With
        Return v
    End Function

    ''' <summary>
    ''' Compares description, load and direction exactly, so two loads that differ only by rounding
    ''' are not equal.
    ''' </summary>
    Function DeepEquals(ByVal v As CableUniformLoad) As Boolean Implements IDeepEquals(Of CableUniformLoad).DeepEquals
        With v
            If .description <> description Then Return False
            If .load <> load Then Return False
            If .loadDirection <> loadDirection Then Return False
            Return True
        End With
    End Function
End Class
#End Region
