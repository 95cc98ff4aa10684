' Groups the loads applied to a frame element for one analysis case: a list of span loads, one
' trapezoidal load, one uniform load, and a temperature change and gradient. ConvertData passes
' the unit change to each contained load and converts the two temperature values itself. Clone and
' DeepEquals likewise delegate to the contained loads' own methods.
Imports GeneralTools
Imports CommonClasses

<Serializable()> Public Class FrameLoads
    Inherits NotifyPropertyChangedClass
    Implements IDeepEquals(Of FrameLoads)

#Region "Fields"
#Region "Loads"
    ''' <summary>
    ''' Corresponding analysis case
    ''' </summary>
    Public CorrespondingAnalyisCase As AnalysisCase
    ''' <summary>
    ''' Length finite loads
    ''' </summary>
    Public SpanLoads As List(Of SpanLoad)
    ''' <summary>
    ''' Trapezoidal load
    ''' </summary>
    Public TrapezoidalLoad As TrapezoidalLoad
    ''' <summary>
    ''' Uniform load
    ''' </summary>
    Public UniformLoad As UniformLoad

#End Region 'Loads

#Region "Temperature change and gradient"
    Private _TemperatureDT As Double
    Public Property TemperatureDT As Double
        Get
            Return _TemperatureDT
        End Get
        Set(value As Double)
            _TemperatureDT = value
            OnPropertyChanged("TemperatureDT")
        End Set
    End Property

    Private _TemperatureGradient As Double
    Public Property TemperatureGradient As Double
        Get
            Return _TemperatureGradient
        End Get
        Set(value As Double)
            _TemperatureGradient = value
            OnPropertyChanged("TemperatureGradient")
        End Set
    End Property
#End Region 'Temperature

#End Region 'Fields

#Region "Methods"

    ''' <summary>
    ''' Creates an empty list and default loads, so ConvertData, Clone and DeepEquals can call into
    ''' them; the analysis case is left Nothing.
    ''' </summary>
    Public Sub New()
        SpanLoads = New List(Of SpanLoad)
        TrapezoidalLoad = New TrapezoidalLoad
        UniformLoad = New UniformLoad
    End Sub

    Public Sub ConvertData(oldUnits As Units, newUnits As Units)
        For Each dfl In SpanLoads
            dfl.ConvertData(oldUnits, newUnits)
        Next

        TrapezoidalLoad.ConvertData(oldUnits, newUnits)

        UniformLoad.ConvertData(oldUnits, newUnits)

        'gradT equivalent to MomentY converted when length is changed (Initial unit: m)
        Dim conL As Double = UnitsConverter.ConvertLength(1.0, oldUnits.Length, newUnits.Length)

        ' The gradient is a temperature per length, so after the temperature conversion it is
        ' divided by the number of new length units in one old one. For example, if conL is 1000,
        ' a gradient of 10 becomes 0.01.
        TemperatureGradient = UnitsConverter.ConvertTemperature(TemperatureGradient, oldUnits.Temperature, newUnits.Temperature)
        TemperatureGradient = TemperatureGradient / conL

        '*** DeltaT is force independent. Conversion may be only between: [oC to oF] and [oF to oC]
        TemperatureDT = UnitsConverter.ConvertTemperature(TemperatureDT, oldUnits.Temperature, newUnits.Temperature) ' here temperature may be different

    End Sub

    Function Clone() As FrameLoads
        Dim newLoads As New FrameLoads
        With newLoads
            .TemperatureDT = TemperatureDT
            .TemperatureGradient = TemperatureGradient
            .CorrespondingAnalyisCase = CorrespondingAnalyisCase
            ' Each span load is cloned into a new list, so editing the copy's span loads leaves
            ' the original's unchanged.
            .SpanLoads = New List(Of SpanLoad)
            For Each load In SpanLoads
                .SpanLoads.Add(load.Clone())
            Next
            .TrapezoidalLoad = TrapezoidalLoad.Clone
            .UniformLoad = UniformLoad.Clone
        End With
        Return newLoads
    End Function

    ''' <summary>
    ''' Temperatures are compared within 1e-10; the analysis case, the span-load list and both
    ''' single loads are compared through their own comparison methods.
    ''' </summary>
    Function DeepEquals(v As FrameLoads) As Boolean Implements IDeepEquals(Of FrameLoads).DeepEquals
        Dim precision As Double = 0.0000000001
        With v
            If Not Math.Abs(.TemperatureDT - TemperatureDT) < precision OrElse
                Not Math.Abs(.TemperatureGradient - TemperatureGradient) < precision OrElse
                Not .CorrespondingAnalyisCase.DeepEquals(CorrespondingAnalyisCase) OrElse
                Not Tools.CompareLists(.SpanLoads, SpanLoads) OrElse
                Not .TrapezoidalLoad.DeepEquals(TrapezoidalLoad) OrElse
                Not .UniformLoad.DeepEquals(UniformLoad) Then Return False
        End With
        Return True
    End Function
#End Region 'Methods

End Class
