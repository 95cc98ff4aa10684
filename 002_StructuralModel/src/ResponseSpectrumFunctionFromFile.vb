' Holds a response spectrum whose period–acceleration points come from a file, kept in the Points
' list and Units inherited from ResponseSpectrumFunction. The constructor sets the type to
' FromFile, and DeepEquals later checks that type, so every clone made through New keeps it.
' ConvertData rescales only the accelerations and leaves periods as they are. Clone rebuilds the
' point list from per-point copies, and DeepEquals matches type, name, points and units.
Imports System.Xml.Serialization
Imports GeneralTools
Imports CommonClasses
Imports Geometry

<Serializable()> Public Class ResponseSpectrumFunctionFromFile
    Inherits ResponseSpectrumFunction

    Public Overrides ReadOnly Property Details As String
        Get
            ' Needs at least one point, because index 0 and Count - 1 fail on an empty list. The
            ' first period is shown with two fixed decimals and the last in the general format.
            Return "From file, with Periods from T=" & CommonClasses.Number.ConvertToStringFixedDecimals(Me.Points(0).Period, 2) & "s to T=" & CommonClasses.Number.ConvertToString(Me.Points(Me.Points.Count - 1).Period) & "s"
        End Get
    End Property

    Public Sub New()
        Me.Type = ResponseSpectrumFunctionType.FromFile
    End Sub

    Public Overrides Sub ConvertData(oldUnits As CommonClasses.Units, newUnits As CommonClasses.Units)
        For i = 1 To Me.Points.Count
            Me.Points(i - 1).Acceleration = CommonClasses.UnitsConverter.ConvertAcceleration(Me.Points(i - 1).Acceleration, oldUnits.Acceleration, newUnits.Acceleration)
        Next
        Me.Units = newUnits
    End Sub

    Public Overrides Function Clone() As ResponseSpectrumFunction
        Dim rsf As ResponseSpectrumFunctionFromFile = New Global.StructuralModel.ResponseSpectrumFunctionFromFile()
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
