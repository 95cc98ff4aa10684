' Describes a standard response spectrum by six scalar parameters and turns them into a four-point
' period–acceleration curve in the inherited Points list. CreatePoints must run after the
' parameters are set before Points reflects them. ConvertData rescales both the acceleration
' parameters and the points already built, so they stay in step under a unit change. Clone copies
' the parameters, points and units. DeepEquals compares type, name, points and units.
Imports CommonClasses
Imports Geometry
Imports GeneralTools
<Serializable()> Public Class ResponseSpectrumFunctionStandard
    Inherits ResponseSpectrumFunction

    ''' <summary>
    ''' Accelerations are held in the current Units and change under ConvertData. Periods are in
    ''' seconds and are never converted.
    ''' </summary>
    Public AccelerationPoint1, PeriodPlateauStart, PeriodPlateauEnd, AccelerationPlateau As Double
    Public PeriodEnd, AccelerationEnd As Double

    Public Overrides ReadOnly Property Details As String
        Get
            ' T1 and T2 are the plateau start and end periods. The plateau acceleration is
            ' formatted as an acceleration value and followed by its unit label.
            Return "T1= " & Me.Units.ConvertToString(Me.PeriodPlateauStart) & " sec, T2= " & Me.Units.ConvertToString(Me.PeriodPlateauEnd) & " sec, max. Acceleration= " & Me.Units.ConvertToString(Me.AccelerationPlateau, CommonClasses.Units.ValueType.A) & Me.Units.Acceleration_string
        End Get
    End Property

    Public Sub New()
        Me.Type = ResponseSpectrumFunctionType.Standard
    End Sub

    Public Overrides Sub ConvertData(oldUnits As CommonClasses.Units, newUnits As CommonClasses.Units)
        Me.AccelerationPoint1 = CommonClasses.UnitsConverter.ConvertAcceleration(Me.AccelerationPoint1, oldUnits.Acceleration, newUnits.Acceleration)
        Me.AccelerationPlateau = CommonClasses.UnitsConverter.ConvertAcceleration(Me.AccelerationPlateau, oldUnits.Acceleration, newUnits.Acceleration)
        Me.AccelerationEnd = CommonClasses.UnitsConverter.ConvertAcceleration(Me.AccelerationEnd, oldUnits.Acceleration, newUnits.Acceleration)
        For i = 1 To Me.Points.Count
            Me.Points(i - 1).Acceleration = CommonClasses.UnitsConverter.ConvertAcceleration(Me.Points(i - 1).Acceleration, oldUnits.Acceleration, newUnits.Acceleration)
        Next
        Me.Units = newUnits
    End Sub

    Public Sub CreatePoints()
        ' Clearing first lets repeated calls rebuild the curve rather than append duplicates.
        ' Example: AccelerationPoint1 2, a plateau from 0.1 to 0.5 s at 5, and PeriodEnd 4 at 1
        ' give the points (0,2), (0.1,5), (0.5,5) and (4,1).
        Me.Points.Clear()
        Me.Points.Add(New ResponseSpectrumPoint(0, Me.AccelerationPoint1))
        Me.Points.Add(New ResponseSpectrumPoint(Me.PeriodPlateauStart, Me.AccelerationPlateau))
        Me.Points.Add(New ResponseSpectrumPoint(Me.PeriodPlateauEnd, Me.AccelerationPlateau))
        Me.Points.Add(New ResponseSpectrumPoint(Me.PeriodEnd, Me.AccelerationEnd))
    End Sub

    Public Overrides Function Clone() As ResponseSpectrumFunction
        Dim rsf As New ResponseSpectrumFunctionStandard()
        With rsf
            .Name = Me.Name
            .Points = New List(Of ResponseSpectrumPoint)
            For Each p In Me.Points
                .Points.Add(p.Clone())
            Next
            .AccelerationPoint1 = Me.AccelerationPoint1
            .PeriodPlateauStart = Me.PeriodPlateauStart
            .PeriodPlateauEnd = Me.PeriodPlateauEnd
            .AccelerationPlateau = Me.AccelerationPlateau
            .PeriodEnd = Me.PeriodEnd
            .AccelerationEnd = Me.AccelerationEnd
            .Units = Me.Units.Clone()
        End With
        Return rsf
    End Function

    Public Overrides Function DeepEquals(v As ResponseSpectrumFunction) As Boolean
        With v
            If .Type <> Me.Type OrElse .Name <> Me.Name _
            OrElse (Not GeneralTools.Tools.CompareLists(Of ResponseSpectrumPoint)(.Points, Me.Points)) _
            OrElse (Not .Units.DeepEquals(Me.Units)) Then Return False
        End With
        Return True
    End Function
End Class
