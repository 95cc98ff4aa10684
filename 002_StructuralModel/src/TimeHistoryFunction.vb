' Each function holds a name, a type tag, a list of time/acceleration points and the Units those
' accelerations are expressed in. Each subclass fills Points in its own way: FromFile and
' UserDefined only carry the list they are given, while Ramp, SawTooth, Triangular, Sine and
' Cosine keep shape parameters and rebuild Points from them in CreatePoints. CreatePoints must be
' called after the parameters change, or Points still show the old shape. ConvertData rescales the
' stored accelerations and then adopts the new Units. Clone gives an independent copy of the
' points, and DeepEquals compares the type, name, points and units.
Imports GeneralTools, CommonClasses

<Serializable()> Public MustInherit Class TimeHistoryFunction
    Inherits NotifyPropertyChangedClass
    Implements IDeepEquals(Of TimeHistoryFunction)

    ''' <summary>
    ''' Units that Acceleration values and Amplitude are stored in; ConvertData replaces it and
    ''' Clone copies it through Units.Clone.
    ''' </summary>
    Public Units As New Units


    Public MustOverride ReadOnly Property Details As String
    Public MustOverride Sub ConvertData(oldUnits As Units, newUnits As Units)
    Public MustOverride Function Clone() As TimeHistoryFunction
    ''' <summary>
    ''' Each subclass constructor assigns its matching member to Type, so Type identifies the
    ''' concrete class without a type check.
    ''' </summary>
    Public Enum TimeHistoryFunctionType
        FromFile = 0
        UserDefined = 1
        Ramp = 2
        SawTooth = 3
        Triangular = 4
        Sine = 5
        Cosine = 6
    End Enum

    Private _Type As TimeHistoryFunctionType
    Public Property Type As TimeHistoryFunctionType
        Get
            Return _Type
        End Get
        Set(ByVal value As TimeHistoryFunctionType)
            _Type = value
            ' The notification carries the property name as a literal string, so renaming the
            ' property also means changing this string.
            OnPropertyChanged("Type")
        End Set
    End Property
    Private _Name As String
    Public Property Name As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
            OnPropertyChanged("Name")
        End Set
    End Property
    ''' <summary>
    ''' Public field, so adding, removing or replacing points raises no change notification; nothing
    ''' keeps the list in time order except Sort.
    ''' </summary>
    Public Points As New List(Of TimeHistoryPoint)
    Public Sub Sort()
        ' Orders the points by ascending Time; List.Sort is not stable, so points with equal times
        ' may swap places.
        Points.Sort(Function(x, y) x.Time.CompareTo(y.Time))
    End Sub
    Public MustOverride Overloads Function DeepEquals(v As TimeHistoryFunction) As Boolean Implements IDeepEquals(Of TimeHistoryFunction).DeepEquals

End Class
<Serializable()> Public Class TimeHistoryPoint
    Implements IDeepEquals(Of TimeHistoryPoint)

    ''' <summary>
    ''' Time is in seconds, as Details prints it with "s"; Acceleration is in the owning function's
    ''' Units.
    ''' </summary>
    Public Time, Acceleration As Double

    Sub New(t As Double, acc As Double)
        Time = t
        Acceleration = acc

    End Sub
    Public Function Clone() As TimeHistoryPoint
        Dim C As New TimeHistoryPoint(Time, Acceleration)
        Return C
    End Function
    Public Overloads Function DeepEquals(v As TimeHistoryPoint) As Boolean Implements IDeepEquals(Of TimeHistoryPoint).DeepEquals
        ' The tolerance is absolute and applies to each field separately, so 1.00000000001 and 1.0
        ' (difference 1e-11) count as equal, but 1.0 and 1.0001 do not.
        Dim tol As Double = 1.0E-10
        With v
            If Math.Abs(.Time - Time) >= tol OrElse Math.Abs(.Acceleration - Acceleration) >= tol Then Return False
            Return True
        End With
    End Function
End Class
<Serializable()> Public Class TimeHistoryFunctionCosine
    Inherits TimeHistoryFunction

    Public Amplitude As Double
    Public Period As Double
    Public NumberOfCycles, NumberOfStepsPerCycle As Integer

    Public Overrides ReadOnly Property Details As String
        Get
            ' Amplitude is formatted through Units with its acceleration label, while Period and
            ' the counts are plain numbers.
            Return "Cosine, with Amplitude=" + Units.ConvertToString(Amplitude, Units.ValueType.Acceleration) + Units.Acceleration_string + ", Period=" + CommonClasses.Number.ConvertToString(Period) + "s, number of cycles=" + CommonClasses.Number.ConvertToString(NumberOfCycles) + ", number of steps per cycle=" & NumberOfStepsPerCycle
        End Get
    End Property

    Sub New()
        Type = TimeHistoryFunctionType.Cosine
    End Sub
    Public Overrides Sub ConvertData(oldUnits As Units, newUnits As Units)

        ' Amplitude is converted together with the points so that a later CreatePoints call builds
        ' the same curve in the new units.
        Amplitude = UnitsConverter.ConvertAcceleration(Amplitude, oldUnits.Acceleration, newUnits.Acceleration)
        For i = 1 To Points.Count
            Points(i - 1).Acceleration = UnitsConverter.ConvertAcceleration(Points(i - 1).Acceleration, oldUnits.Acceleration, newUnits.Acceleration)
        Next
        Units = newUnits

    End Sub
    ''' <summary>
    ''' Emits 1 + NumberOfCycles × NumberOfStepsPerCycle points, and "/" is floating division. With
    ''' Period=2, 4 steps and 1 cycle the points are (0,A), (0.5,≈0), (1,−A), (1.5,≈0), (2,A). Step
    ''' j of a cycle lands at j/N of the period, so the last step of each cycle falls on the next
    ''' cycle's start and no time repeats. With zero cycles or zero steps, only the starting point
    ''' is left.
    ''' </summary>
    Sub CreatePoints()
        Points.Clear()
        ' cos(0)=1, so the curve starts at full Amplitude rather than at zero.
        Points.Add(New TimeHistoryPoint(0, Amplitude))
        Dim time_Base, time, acceleration As Double
        For i = 1 To NumberOfCycles
            time_Base = (i - 1) * Period
            For j = 1 To NumberOfStepsPerCycle
                time = j / NumberOfStepsPerCycle * Period
                acceleration = Amplitude * Math.Cos(j / NumberOfStepsPerCycle * 2 * Math.PI)
                Points.Add(New TimeHistoryPoint(time_Base + time, acceleration))
            Next
        Next
    End Sub
    Public Overrides Function Clone() As TimeHistoryFunction

        ' The constructor already sets Type, so it is not copied; each point is cloned so that
        ' editing the copy leaves this function unchanged.
        Dim C As New TimeHistoryFunctionCosine
        With C
            .Name = Name
            .Points = New List(Of TimeHistoryPoint)
            For Each p In Points
                .Points.Add(p.Clone)
            Next
            .Amplitude = Amplitude
            .Period = Period
            .NumberOfCycles = NumberOfCycles
            .NumberOfStepsPerCycle = NumberOfStepsPerCycle
            .Units = Units.Clone
        End With
        Return C

    End Function
    ''' <summary>
    ''' Amplitude, Period and the cycle and step counts are not compared, so two cosines count as
    ''' equal whenever their name, points and units match.
    ''' </summary>
    Public Overrides Overloads Function DeepEquals(v_in As TimeHistoryFunction) As Boolean

        With v_in
            If .Type <> Type Then Return False
            If .Name <> Name Then Return False
            If Not Tools.CompareLists(.Points, Points) Then Return False
            If Not .Units.DeepEquals(Units) Then Return False
        End With
        Return True
    End Function

End Class
<Serializable()> Public Class TimeHistoryFunctionFromFile
    Inherits TimeHistoryFunction

    Public Overrides ReadOnly Property Details As String
        Get
            ' Reads Points(0) and the last point, so an empty list throws. The reported span is
            ' the real start and end only when Points is sorted by time. The start time uses two
            ' fixed decimals and the end time uses the general format.
            Return "From file, with " & Points.Count & " steps, from t=" + CommonClasses.Number.ConvertToStringFixedDecimals(Points(0).Time, 2) + "s to t=" + CommonClasses.Number.ConvertToString(Points(Points.Count - 1).Time) + "s"
        End Get
    End Property
    Sub New()
        Type = TimeHistoryFunctionType.FromFile
    End Sub
    Public Overrides Sub ConvertData(oldUnits As Units, newUnits As Units)

        ' There is no Amplitude here, so only the stored points are rescaled.
        For i = 1 To Points.Count
            Points(i - 1).Acceleration = UnitsConverter.ConvertAcceleration(Points(i - 1).Acceleration, oldUnits.Acceleration, newUnits.Acceleration)
        Next
        Units = newUnits

    End Sub
    Public Overrides Function Clone() As TimeHistoryFunction
        Dim C As New TimeHistoryFunctionFromFile

        With C
            .Name = Name
            .Points = New List(Of TimeHistoryPoint)
            For Each p In Points
                .Points.Add(p.Clone)
            Next
            .Units = Units.Clone
        End With
        Return C

    End Function
    Public Overrides Overloads Function DeepEquals(v_in As TimeHistoryFunction) As Boolean

        With v_in
            If .Type <> Type Then Return False
            If .Name <> Name Then Return False
            If Not Tools.CompareLists(.Points, Points) Then Return False
            If Not .Units.DeepEquals(Units) Then Return False
        End With
        Return True
    End Function

End Class
<Serializable()> Public Class TimeHistoryFunctionRamp
    Inherits TimeHistoryFunction

    Public RampTime, Amplitude, MaxTime As Double

    Public Overrides ReadOnly Property Details As String
        Get
            Return "Ramp, with Ramp time=" + CommonClasses.Number.ConvertToStringFixedDecimals(RampTime, 2) + "s, Amplitude= " + Units.ConvertToString(Amplitude, Units.ValueType.Acceleration) + " " + Units.Acceleration_string + ", Max time=" + CommonClasses.Number.ConvertToString(MaxTime) + "s"
        End Get
    End Property
    Sub New()
        Type = TimeHistoryFunctionType.Ramp
    End Sub
    Public Overrides Sub ConvertData(oldUnits As Units, newUnits As Units)

        ' As with the other generated shapes, Amplitude is converted so that CreatePoints stays
        ' consistent with Units.
        Amplitude = UnitsConverter.ConvertAcceleration(Amplitude, oldUnits.Acceleration, newUnits.Acceleration)
        For i = 1 To Points.Count
            Points(i - 1).Acceleration = UnitsConverter.ConvertAcceleration(Points(i - 1).Acceleration, oldUnits.Acceleration, newUnits.Acceleration)
        Next
        Units = newUnits

    End Sub
    ''' <summary>
    ''' Three points, with the values between them left to whatever consumes the list. Acceleration
    ''' rises from 0 at t=0 to Amplitude at RampTime and holds until MaxTime. For example,
    ''' RampTime=1, Amplitude=2 and MaxTime=5 give (0,0), (1,2), (5,2). The times ascend only when 0
    ''' ≤ RampTime ≤ MaxTime.
    ''' </summary>
    Sub CreatePoints()
        Points.Clear()
        Points.Add(New TimeHistoryPoint(0, 0))
        Points.Add(New TimeHistoryPoint(RampTime, Amplitude))
        Points.Add(New TimeHistoryPoint(MaxTime, Amplitude))
    End Sub
    Public Overrides Function Clone() As TimeHistoryFunction

        Dim C As New TimeHistoryFunctionRamp

        With C
            .Name = Name
            .Points = New List(Of TimeHistoryPoint)
            For Each p In Points
                .Points.Add(p.Clone)
            Next
            .RampTime = RampTime
            .Amplitude = Amplitude
            .MaxTime = MaxTime
            .Units = Units.Clone
        End With
        Return C

    End Function
    Public Overrides Overloads Function DeepEquals(v_in As TimeHistoryFunction) As Boolean

        With v_in
            If .Type <> Type Then Return False
            If .Name <> Name Then Return False
            If Not Tools.CompareLists(.Points, Points) Then Return False
            If Not .Units.DeepEquals(Units) Then Return False
        End With
        Return True
    End Function

End Class
<Serializable()> Public Class TimeHistoryFunctionSawTooth
    Inherits TimeHistoryFunction

    Public RampTime, Amplitude, Period As Double
    Public NumberOfCycles As Integer

    Public Overrides ReadOnly Property Details As String
        Get
            Return "Saw tooth, with Ramp time=" + CommonClasses.Number.ConvertToStringFixedDecimals(RampTime, 2) + "s, Amplitude=" + Units.ConvertToString(Amplitude, Units.ValueType.Acceleration) + Units.Acceleration_string + ", Period=" + CommonClasses.Number.ConvertToString(Period) + "s, number of cycles=" + NumberOfCycles.ToString
        End Get
    End Property
    Sub New()
        Type = TimeHistoryFunctionType.SawTooth
    End Sub
    Public Overrides Sub ConvertData(oldUnits As Units, newUnits As Units)

        Amplitude = UnitsConverter.ConvertAcceleration(Amplitude, oldUnits.Acceleration, newUnits.Acceleration)
        For i = 1 To Points.Count
            Points(i - 1).Acceleration = UnitsConverter.ConvertAcceleration(Points(i - 1).Acceleration, oldUnits.Acceleration, newUnits.Acceleration)
        Next
        Units = newUnits

    End Sub
    ''' <summary>
    ''' Seven points per cycle trace a trapezoid: up to +Amplitude over RampTime, hold, back to 0 at
    ''' half period, the same shape negative, then 0 at the end. For example, Period=4, RampTime=0.5
    ''' and A=1 give (0,0), (0.5,1), (1.5,1), (2,0), (2.5,−1), (3.5,−1), (4,0). The next cycle
    ''' starts again at t=4, so each cycle boundary appears twice. The times ascend only when
    ''' RampTime ≤ Period/4.
    ''' </summary>
    Sub CreatePoints()
        Points.Clear()
        For i = 1 To NumberOfCycles
            Points.Add(New TimeHistoryPoint((i - 1) * Period, 0))
            Points.Add(New TimeHistoryPoint((i - 1) * Period + RampTime, Amplitude))
            Points.Add(New TimeHistoryPoint((i - 1) * Period + Period / 2 - RampTime, Amplitude))
            Points.Add(New TimeHistoryPoint((i - 1) * Period + Period / 2, 0))
            Points.Add(New TimeHistoryPoint((i - 1) * Period + Period / 2 + RampTime, -Amplitude))
            Points.Add(New TimeHistoryPoint((i - 1) * Period + Period - RampTime, -Amplitude))
            Points.Add(New TimeHistoryPoint((i - 1) * Period + Period, 0))
        Next

    End Sub
    ''' <summary>
    ''' Shape parameters are copied along with the points so that the clone can regenerate the same
    ''' curve.
    ''' </summary>
    Public Overrides Function Clone() As TimeHistoryFunction

        Dim C As New TimeHistoryFunctionSawTooth

        With C
            .Name = Name
            .Points = New List(Of TimeHistoryPoint)
            For Each p In Points
                .Points.Add(p.Clone)
            Next
            .RampTime = RampTime
            .Amplitude = Amplitude
            .Period = Period
            .NumberOfCycles = NumberOfCycles
            .Units = Units.Clone
        End With
        Return C

    End Function
    ''' <summary>
    ''' Like the other subclasses, this compares the generated points but not RampTime, Amplitude,
    ''' Period or NumberOfCycles.
    ''' </summary>
    Public Overrides Overloads Function DeepEquals(v_in As TimeHistoryFunction) As Boolean

        With v_in
            If .Type <> Type Then Return False
            If .Name <> Name Then Return False
            If Not Tools.CompareLists(.Points, Points) Then Return False
            If Not .Units.DeepEquals(Units) Then Return False
        End With
        Return True
    End Function

End Class
<Serializable()> Public Class TimeHistoryFunctionSine
    Inherits TimeHistoryFunction

    Public Amplitude As Double
    Public Period As Double
    Public NumberOfCycles, NumberOfStepsPerCycle As Integer

    Public Overrides ReadOnly Property Details As String
        Get
            Return "Sine, with Amplitude=" + Units.ConvertToString(Amplitude, Units.ValueType.Acceleration) + Units.Acceleration_string + ", Period=" + CommonClasses.Number.ConvertToStringFixedDecimals(Period, 2) + "s, number of cycles=" + NumberOfCycles.ToString + ", number of steps per cycle=" + NumberOfStepsPerCycle.ToString
        End Get
    End Property
    Sub New()
        Type = TimeHistoryFunctionType.Sine
    End Sub
    Public Overrides Sub ConvertData(oldUnits As Units, newUnits As Units)

        Amplitude = UnitsConverter.ConvertAcceleration(Amplitude, oldUnits.Acceleration, newUnits.Acceleration)
        For i = 1 To Points.Count
            Points(i - 1).Acceleration = UnitsConverter.ConvertAcceleration(Points(i - 1).Acceleration, oldUnits.Acceleration, newUnits.Acceleration)
        Next
        Units = newUnits

    End Sub
    ''' <summary>
    ''' Same stepping as the cosine version, but starting at (0,0). For example, Period=1 and 4
    ''' steps give (0,0), (0.25,A), (0.5,≈0), (0.75,−A), (1,≈0). The "≈0" values come from
    ''' Math.Sin(π) and Math.Sin(2π), which are about 1e−16 × A rather than exactly zero. There are
    ''' 1 + NumberOfCycles × NumberOfStepsPerCycle points in all.
    ''' </summary>
    Sub CreatePoints()
        Points.Clear()
        Points.Add(New TimeHistoryPoint(0, 0))
        Dim time_Base, time, acceleration As Double
        For i = 1 To NumberOfCycles
            time_Base = (i - 1) * Period
            ' j counts from 1 because the point at j=0 is either the initial (0,0) or the previous
            ' cycle's last point.
            For j = 1 To NumberOfStepsPerCycle
                time = j / NumberOfStepsPerCycle * Period
                acceleration = Amplitude * Math.Sin(j / NumberOfStepsPerCycle * 2 * Math.PI)
                Points.Add(New TimeHistoryPoint(time_Base + time, acceleration))
            Next
        Next

    End Sub
    Public Overrides Function Clone() As TimeHistoryFunction

        Dim C As New TimeHistoryFunctionSine

        With C
            .Name = Name
            .Points = New List(Of TimeHistoryPoint)
            For Each p In Points
                .Points.Add(p.Clone)
            Next
            .Amplitude = Amplitude
            .Period = Period
            .NumberOfCycles = NumberOfCycles
            .NumberOfStepsPerCycle = NumberOfStepsPerCycle
            .Units = Units.Clone
        End With
        Return C

    End Function
    Public Overrides Overloads Function DeepEquals(v_in As TimeHistoryFunction) As Boolean

        With v_in
            If .Type <> Type Then Return False
            If .Name <> Name Then Return False
            If Not Tools.CompareLists(.Points, Points) Then Return False
            If Not .Units.DeepEquals(Units) Then Return False
        End With
        Return True
    End Function

End Class
<Serializable()> Public Class TimeHistoryFunctionTriangular
    Inherits TimeHistoryFunction

    Public Amplitude As Double
    Public Period As Double
    Public NumberOfCycles As Integer

    Public Overrides ReadOnly Property Details As String
        Get
            Return "Triangular, with Amplitude=" + Units.ConvertToString(Amplitude, Units.ValueType.Acceleration) + Units.Acceleration_string + ", Period=" + CommonClasses.Number.ConvertToStringFixedDecimals(Period, 2) + "s, number of cycles=" + NumberOfCycles.ToString
        End Get
    End Property
    Sub New()
        Type = TimeHistoryFunctionType.Triangular
    End Sub
    Public Overrides Sub ConvertData(oldUnits As Units, newUnits As Units)

        Amplitude = UnitsConverter.ConvertAcceleration(Amplitude, oldUnits.Acceleration, newUnits.Acceleration)
        For i = 1 To Points.Count
            Points(i - 1).Acceleration = UnitsConverter.ConvertAcceleration(Points(i - 1).Acceleration, oldUnits.Acceleration, newUnits.Acceleration)
        Next
        Units = newUnits

    End Sub
    ''' <summary>
    ''' Five points per cycle at quarter periods. VB's "/" makes 1/4 equal 0.25, not integer zero.
    ''' For example, Period=2 and A=3 give (0,0), (0.5,3), (1,0), (1.5,−3), (2,0). As in the saw
    ''' tooth, the end of one cycle and the start of the next share a time, so boundary points
    ''' appear twice.
    ''' </summary>
    Sub CreatePoints()
        Points.Clear()

        For i = 1 To NumberOfCycles

            Points.Add(New TimeHistoryPoint((i - 1) * Period, 0))
            Points.Add(New TimeHistoryPoint((i - 1) * Period + 1 / 4 * Period, Amplitude))
            Points.Add(New TimeHistoryPoint((i - 1) * Period + 1 / 2 * Period, 0))
            Points.Add(New TimeHistoryPoint((i - 1) * Period + 3 / 4 * Period, -Amplitude))
            Points.Add(New TimeHistoryPoint((i - 1) * Period + Period, 0))
        Next

    End Sub
    Public Overrides Function Clone() As TimeHistoryFunction

        Dim C As New TimeHistoryFunctionTriangular

        With C
            .Name = Name
            .Points = New List(Of TimeHistoryPoint)
            For Each p In Points
                .Points.Add(p.Clone)
            Next
            .Amplitude = Amplitude
            .Period = Period
            .NumberOfCycles = NumberOfCycles
            .Units = Units.Clone
        End With
        Return C

    End Function
    Public Overrides Overloads Function DeepEquals(v_in As TimeHistoryFunction) As Boolean

        With v_in
            If .Type <> Type Then Return False
            If .Name <> Name Then Return False
            If Not Tools.CompareLists(.Points, Points) Then Return False
            If Not .Units.DeepEquals(Units) Then Return False
        End With
        Return True
    End Function

End Class
<Serializable()> Public Class TimeHistoryFunctionUserDefined
    Inherits TimeHistoryFunction

    Public Overrides ReadOnly Property Details As String
        Get
            ' Same reading as the from-file version: an empty list throws, and the reported span
            ' relies on Points being sorted.
            Return "User defined, with " & Points.Count.ToString & " steps, from t=" + CommonClasses.Number.ConvertToStringFixedDecimals(Points(0).Time, 2) + "s to t=" + CommonClasses.Number.ConvertToString(Points(Points.Count - 1).Time) + "s"
        End Get
    End Property
    Sub New()
        Type = TimeHistoryFunctionType.UserDefined
    End Sub
    Public Overrides Sub ConvertData(oldUnits As Units, newUnits As Units)

        ' The only data is the points, so conversion rescales each acceleration and then records
        ' the new units.
        For i = 1 To Points.Count
            Points(i - 1).Acceleration = UnitsConverter.ConvertAcceleration(Points(i - 1).Acceleration, oldUnits.Acceleration, newUnits.Acceleration)
        Next
        Units = newUnits

    End Sub
    ''' <summary>
    ''' Only the name, points and units are copied, which is the whole state of this class apart
    ''' from Type, set by the constructor.
    ''' </summary>
    Public Overrides Function Clone() As TimeHistoryFunction

        Dim C As New TimeHistoryFunctionUserDefined

        With C
            .Name = Name
            .Points = New List(Of TimeHistoryPoint)
            For Each p In Points
                .Points.Add(p.Clone)
            Next
            .Units = Units.Clone
        End With
        Return C

    End Function
    Public Overrides Overloads Function DeepEquals(v_in As TimeHistoryFunction) As Boolean

        With v_in
            If .Type <> Type Then Return False
            If .Name <> Name Then Return False
            If Not Tools.CompareLists(.Points, Points) Then Return False
            If Not .Units.DeepEquals(Units) Then Return False
        End With
        Return True
    End Function

End Class
