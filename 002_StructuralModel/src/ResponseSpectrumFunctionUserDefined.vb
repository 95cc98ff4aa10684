' Holds a response spectrum whose period–acceleration points are defined directly by the user,
' stored in the Points list and Units inherited from ResponseSpectrumFunction. The constructor
' sets the type to UserDefined, which DeepEquals checks along with name, point list and units.
' ConvertData converts each point's acceleration from the old to the new acceleration unit,
' leaving periods untouched, before adopting the new units. Clone builds a new list from per-point
' clones, so the copy shares no point objects with the original.
Imports System.Xml.Serialization
Imports GeneralTools
Imports CommonClasses
Imports Geometry
<Serializable()> Public Class ResponseSpectrumFunctionUserDefined
    Inherits ResponseSpectrumFunction

    Public Overrides ReadOnly Property Details As String
        Get
            ' Index 0 and Count - 1 require a non-empty point list.
            Return "User defined, with Periods from T=" & CommonClasses.Number.ConvertToStringFixedDecimals(Me.Points(0).Period, 2) & "s to T=" & CommonClasses.Number.ConvertToString(Me.Points(Me.Points.Count - 1).Period) & "s"
        End Get
    End Property

    Public Sub New()
        Me.Type = ResponseSpectrumFunctionType.UserDefined
    End Sub

    Public Overrides Sub ConvertData(oldUnits As CommonClasses.Units, newUnits As CommonClasses.Units)
        For i = 1 To Me.Points.Count
            Me.Points(i - 1).Acceleration = CommonClasses.UnitsConverter.ConvertAcceleration(Me.Points(i - 1).Acceleration, oldUnits.Acceleration, newUnits.Acceleration)
        Next
        Me.Units = newUnits
    End Sub

    Public Overrides Function Clone() As ResponseSpectrumFunction
        Dim rsf As ResponseSpectrumFunctionUserDefined = New Global.StructuralModel.ResponseSpectrumFunctionUserDefined()
        With rsf
            .Name = Me.Name
            .Points = New List(Of ResponseSpectrumPoint)
            For Each p In Me.Points
                .Points.Add(p.Clone())
            Next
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
