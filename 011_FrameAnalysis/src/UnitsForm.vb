Imports CommonClasses
Imports CommonClasses.UnitsEnums

''' <summary>
''' The units of each kind of value (Settings > Set Units..., the status bar's Custom...): a list
''' of the units of its kind for each, showing the given units. ApplyTo sets the chosen ones; units
''' that are neither default set are Custom.
''' </summary>
Public Class UnitsForm
    Inherits DataDialog

    Private ReadOnly Given As Units
    Private ReadOnly Choices As New List(Of Action(Of Units))
    Friend ReadOnly Boxes As New Dictionary(Of String, ComboBox)

    Public Sub New(units As Units)
        Text = "Units"
        Given = units
        Dim force = Function(v As Force) (New Units With {.Force = v}).Force_string
        Dim length = Function(v As Length) (New Units With {.Length = v}).Length_string
        AddUnit("Force", units.Force, Sub(u, v) u.Force = v, force)
        AddUnit("Length", units.Length, Sub(u, v) u.Length = v, length)
        AddUnit("Angle", units.Angle, Sub(u, v) u.Angle = v, Function(v) (New Units With {.Angle = v}).Angle_string)
        AddUnit("Cross-section dimensions", units.Length_Cross_Sections, Sub(u, v) u.Length_Cross_Sections = v, length)
        AddUnit("Displacements", units.Length_Displacements, Sub(u, v) u.Length_Displacements = v, length)
        AddUnit("Area", units.Area, Sub(u, v) u.Area = v, Function(v) (New Units With {.Area = v}).Area_string)
        AddUnit("Second moment of area", units.SecondInertiaMoment, Sub(u, v) u.SecondInertiaMoment = v, Function(v) (New Units With {.SecondInertiaMoment = v}).SecondInertiaMoment_string)
        Dim volume = Function(v As Length3) (New Units With {.SectionModuli = v}).SectionModuli_string
        AddUnit("Section moduli", units.SectionModuli, Sub(u, v) u.SectionModuli = v, volume)
        AddUnit("Moment: force", units.Moment_Force, Sub(u, v) u.Moment_Force = v, force)
        AddUnit("Moment: length", units.Moment_Length, Sub(u, v) u.Moment_Length = v, length)
        AddUnit("Stiffness: force", units.Stiffness_Force, Sub(u, v) u.Stiffness_Force = v, force)
        AddUnit("Stiffness: length", units.Stiffness_Length, Sub(u, v) u.Stiffness_Length = v, length)
        AddUnit("Specific weight: force", units.SpecificWeight_Force, Sub(u, v) u.SpecificWeight_Force = v, force)
        AddUnit("Specific weight: volume", units.SpecificWeight_Length, Sub(u, v) u.SpecificWeight_Length = v, volume)
        AddStress("Stress", units.Stress, Sub(u, v) u.Stress = v)
        AddStress("Elasticity modulus", units.ElastisityModulus, Sub(u, v) u.ElastisityModulus = v)
        AddUnit("Temperature", units.Temperature, Sub(u, v) u.Temperature = v, Function(v) (New Units With {.Temperature = v}).Temperature_string)
        AddUnit("Acceleration", units.Acceleration, Sub(u, v) u.Acceleration = v, Function(v) (New Units With {.Acceleration = v}).Acceleration_string)
        AddUnit("Mass", units.Mass, Sub(u, v) u.Mass = v, Function(v) (New Units With {.Mass = v}).Mass_string)
    End Sub

    ''' <summary>
    ''' A row listing every unit of the enum T by the label Units gives it, the current one chosen.
    ''' </summary>
    Private Sub AddUnit(Of T)(label As String, current As T, setUnit As Action(Of Units, T), unitText As Func(Of T, String))
        Dim values = [Enum].GetValues(GetType(T)).Cast(Of T).ToList
        Dim box = AddRow(label, New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList})
        box.Items.AddRange(values.Select(Function(v) unitText(v)).ToArray)
        box.SelectedIndex = values.IndexOf(current)
        Boxes(label) = box
        Choices.Add(Sub(u) setUnit(u, values(box.SelectedIndex)))
    End Sub

    ''' <summary>
    ''' A stress row: the standard stress units, and a custom force per area unit the units hold,
    ''' which stays while it is chosen.
    ''' </summary>
    Private Sub AddStress(label As String, current As Stress, setUnit As Action(Of Units, Stress))
        Dim values = [Enum].GetValues(GetType(Stress.nonCustomStressUnit)).Cast(Of Stress.nonCustomStressUnit).Where(Function(s) s <> Stress.nonCustomStressUnit.Custom).ToList
        Dim stresses = values.Select(Function(v)
                                         Dim s As New Stress
                                         s.setNonCustom(v)
                                         Return s
                                     End Function).ToList
        If current.isCustom Then stresses.Add(CType(current.clone, Stress))
        Dim box = AddRow(label, New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList})
        box.Items.AddRange(stresses.Select(Function(s) (New Units With {.Stress = s}).Stress_string).ToArray)
        box.SelectedIndex = stresses.FindIndex(Function(s) s.SameTo(current))
        Boxes(label) = box
        Choices.Add(Sub(u) setUnit(u, CType(stresses(box.SelectedIndex).clone, Stress)))
    End Sub

    ''' <summary>
    ''' Sets the chosen units; the type is the default set they are (whatever their decimal
    ''' places), else Custom.
    ''' </summary>
    Public Sub ApplyTo(target As Units)
        For Each choice In Choices
            choice(target)
        Next
        target.Type = Units.UnitsType.Custom
        For Each type In {Units.UnitsType.Metric, Units.UnitsType.US}
            Dim preset = target.Clone
            If type = Units.UnitsType.Metric Then preset.Set_Metric_Units() Else preset.Set_US_Units()
            preset.Type = Units.UnitsType.Custom
            preset.Length_Cross_SectionsDisplay = target.Length_Cross_SectionsDisplay
            preset.Length_DisplacementsDisplay = target.Length_DisplacementsDisplay
            If preset.DeepEquals(target) Then target.Type = type
        Next
    End Sub

    ''' <summary>
    ''' Whether the chosen units differ from the given ones.
    ''' </summary>
    Public ReadOnly Property Changed As Boolean
        Get
            Dim chosen = Given.Clone
            ApplyTo(chosen)
            chosen.Type = Given.Type
            Return Not chosen.DeepEquals(Given)
        End Get
    End Property

End Class
