' Keeps the units and number formats that a program uses to show engineering values, and turns
' them into unit labels and numeric strings. Each unit choice is an enum, or a Stress object for
' stresses, behind a property that raises a change notification on every assignment. Each
' DisplayProperties field holds a decimal count and a trailing-zero switch. Callers apply a preset
' (metric on construction, US, or a consistent kN-m set), read label properties such as
' Moment_string, and format numbers through ConvertToString, whose ValueType argument picks the
' DisplayProperties. Clone and DeepEquals copy and compare every unit and display setting.
Imports GeneralTools

''' <summary>
'''  To keep track of the units currently being used by the SupportedUnits, we need a class
'''  which contains all the relevant enumerations.
''' </summary>
<Serializable()> _
Public Class Units
    Inherits NotifyPropertyChangedClass
    Implements IDeepEquals(Of Units)

    ''possible deisplay properties of the values with units
    ''which apply to Units (this class)
    Public UnitlessValuesDisplay As New DisplayProperties
    ''' <summary>
    ''' A parameterless DisplayProperties starts at 2 decimal places with trailing zeros kept; the
    ''' fields given two arguments set their own decimal count and flag here.
    ''' </summary>
    Public ForceDisplay As New DisplayProperties()
    Public LengthDisplay As New DisplayProperties(3, False)
    Public AngleDisplay As New DisplayProperties(6, False)
    Public AccelerationDisplay As New DisplayProperties()
    Public MassDisplay As New DisplayProperties()
    ''' <summary>
    ''' Zero decimals, so a cross-section size of 12.6 is shown as "13".
    ''' </summary>
    Public Length_Cross_SectionsDisplay As New DisplayProperties(0, False)
    ''' <summary>
    ''' Starts at 2 decimal places, but the constructor runs Set_Metric_Units, which lowers it to 1,
    ''' so a new Units shows a displacement of 0.27 as "0.3".
    ''' </summary>
    Public Length_DisplacementsDisplay As New DisplayProperties(2, False)
    Public AreaDisplay As New DisplayProperties(2, False)
    Public SecondInertiaMomentDisplay As New DisplayProperties(2, False)
    Public SectionModuliDisplay As New DisplayProperties(2, False)
    Public MomentDisplay As New DisplayProperties()
    Public StiffnessDisplay As New DisplayProperties()
    Public Stiffness_LengthDisplay As New DisplayProperties() ''k = F/L0  or T = F/phi0
    Public SpecificWeightDisplay As New DisplayProperties()
    Public StressDisplay As New DisplayProperties()
    Public ElastisityModulusDisplay As New DisplayProperties(3, False)
    Public TemperatureDisplay As New DisplayProperties()

    ''' <summary>
    ''' Writes into each existing DisplayProperties object in place rather than replacing it, so
    ''' other code holding one of these objects sees the new values. These are plain fields, so no
    ''' change notification is raised. The values equal the field initializers:
    ''' Length_DisplacementsDisplay goes back to 2 places, not the 1 set by Set_Metric_Units, and
    ''' Length_Cross_SectionsDisplay goes to 0 even after Set_US_Units set 2.
    ''' </summary>
    Public Sub ResetDisplayProperties()
        With Me.UnitlessValuesDisplay
            .DecimalPlaces = 2
            .SupressTrailingZeros = False
        End With
        With Me.ForceDisplay
            .DecimalPlaces = 2
            .SupressTrailingZeros = False
        End With
        With Me.LengthDisplay
            .DecimalPlaces = 3
            .SupressTrailingZeros = False
        End With
        With Me.AngleDisplay
            .DecimalPlaces = 6
            .SupressTrailingZeros = False
        End With
        With Me.AccelerationDisplay
            .DecimalPlaces = 2
            .SupressTrailingZeros = False
        End With
        With Me.MassDisplay
            .DecimalPlaces = 2
            .SupressTrailingZeros = False
        End With
        With Me.Length_Cross_SectionsDisplay
            .DecimalPlaces = 0
            .SupressTrailingZeros = False
        End With
        With Me.Length_DisplacementsDisplay
            .DecimalPlaces = 2
            .SupressTrailingZeros = False
        End With
        With Me.AreaDisplay
            .DecimalPlaces = 2
            .SupressTrailingZeros = False
        End With

        With Me.SecondInertiaMomentDisplay
            .DecimalPlaces = 2
            .SupressTrailingZeros = False
        End With
        With Me.SectionModuliDisplay
            .DecimalPlaces = 2
            .SupressTrailingZeros = False
        End With
        With Me.MomentDisplay
            .DecimalPlaces = 2
            .SupressTrailingZeros = False
        End With
        With Me.StiffnessDisplay
            .DecimalPlaces = 2
            .SupressTrailingZeros = False
        End With
        ''k = F/L0  or T = F/phi0
        With Me.Stiffness_LengthDisplay
            .DecimalPlaces = 2
            .SupressTrailingZeros = False
        End With
        With Me.SpecificWeightDisplay
            .DecimalPlaces = 2
            .SupressTrailingZeros = False
        End With
        With Me.StressDisplay
            .DecimalPlaces = 2
            .SupressTrailingZeros = False
        End With
        With Me.ElastisityModulusDisplay
            .DecimalPlaces = 3
            .SupressTrailingZeros = False
        End With
        With Me.TemperatureDisplay
            .DecimalPlaces = 2
            .SupressTrailingZeros = False
        End With
    End Sub

    ''' <summary>
    ''' Records which preset last set the units; Set_US_Units writes US and Set_Metric_Units writes
    ''' Metric, while CreateConsistentMetricUnits leaves it as it was.
    ''' </summary>
    Public Enum UnitsType
        Metric
        US
        Custom
    End Enum


    ''' <summary>
    ''' All the different types of values, for which the units can be set.
    ''' If other Value types are required, they have to be added to this Enumeration
    ''' </summary>
    Public Enum ValueType
        ''' <summary>
        ''' Values run implicitly from 0 here to 17 for distributed_load, and ConvertToString has
        ''' one branch for each of these 18 values.
        ''' </summary>
        UnitlessValues
        Length
        Angle
        Area
        Force
        Length_Cross_Sections
        SecondInertiaMoment
        SectionModuli
        Length_Displacements
        Stiffness
        Temperature
        Acceleration
        Moment
        Stress
        ElastisityModulus
        SpecificWeight
        Mass
        ''' <summary>A load per length (force/length), as on a frame or cable.</summary>
        distributed_load
        ''' <summary>
        ''' Each alias shares the number of the member it names, so the Select Case in
        ''' ConvertToString cannot tell them apart: Fz reaches ForceDisplay through
        ''' distributed_load, Displacement reaches Length_DisplacementsDisplay, and Rotation (value
        ''' 2, like Angle) reaches AngleDisplay.
        ''' </summary>
        Fz = distributed_load
        A = Acceleration
        Load = Force
        Scalar = UnitlessValues
        Displacement = Length_Displacements
        Rotation = Angle
    End Enum


    ''' <summary>
    ''' These initializers hold only until the constructor body runs Set_Metric_Units, which
    ''' reassigns every unit property.
    ''' </summary>
    Private _Type As UnitsType = UnitsType.Metric
    Public Property Type() As UnitsType
        Get
            Return _Type
        End Get
        Set(ByVal value As UnitsType)
            ' Like every unit setter in this class, it stores the value and raises a notification
            ' named after the property on each assignment, even when the value is unchanged, so a
            ' preset method raises one notification per property it writes.
            _Type = value
            OnPropertyChanged("Type")
        End Set
    End Property

    Private _Force As UnitsEnums.Force = Force.kN
    Public Property Force() As UnitsEnums.Force
        Get
            Return _Force
        End Get
        Set(ByVal value As UnitsEnums.Force)
            _Force = value
            OnPropertyChanged("Force")
        End Set
    End Property

    Private _Length As UnitsEnums.Length = Length.m
    Public Property Length() As UnitsEnums.Length
        Get
            Return _Length
        End Get
        Set(ByVal value As UnitsEnums.Length)
            _Length = value
            OnPropertyChanged("Length")
        End Set
    End Property

    Private _Angle As UnitsEnums.Angle = Angle.rad
    Public Property Angle() As UnitsEnums.Angle
        Get
            Return _Angle
        End Get
        Set(ByVal value As UnitsEnums.Angle)
            _Angle = value
            OnPropertyChanged("Angle")
        End Set
    End Property

    Private _Acceleration As UnitsEnums.Acceleration = Acceleration.m_s2
    Public Property Acceleration() As UnitsEnums.Acceleration
        Get
            Return _Acceleration
        End Get
        Set(ByVal value As UnitsEnums.Acceleration)
            _Acceleration = value
            OnPropertyChanged("Acceleration")
        End Set
    End Property

    Private _Mass As UnitsEnums.Mass = Mass.MetricTon
    Public Property Mass() As UnitsEnums.Mass
        Get
            Return _Mass
        End Get
        Set(ByVal value As UnitsEnums.Mass)
            _Mass = value
            OnPropertyChanged("Mass")
        End Set
    End Property


    Private _Length_Cross_Sections As UnitsEnums.Length = Length.mm
    ''' <summary>
    ''' for cross-sectional drawings
    ''' </summary>
    Public Property Length_Cross_Sections() As UnitsEnums.Length
        Get
            Return _Length_Cross_Sections
        End Get
        Set(ByVal value As UnitsEnums.Length)
            _Length_Cross_Sections = value
            OnPropertyChanged("Length_Cross_Sections")
        End Set
    End Property

    Private _Length_Displacements As UnitsEnums.Length = Length.mm
    ''' <summary>
    ''' for displacements
    ''' </summary>
    Public Property Length_Displacements() As UnitsEnums.Length
        Get
            Return _Length_Displacements
        End Get
        Set(ByVal value As UnitsEnums.Length)
            _Length_Displacements = value
            OnPropertyChanged("Length_Displacements")
        End Set
    End Property

    Private _Area As UnitsEnums.Length2 = Length2.m2
    Public Property Area() As UnitsEnums.Length2
        Get
            Return _Area
        End Get
        Set(ByVal value As UnitsEnums.Length2)
            _Area = value
            OnPropertyChanged("Area")
        End Set
    End Property

    Private _SecondInertiaMoment As UnitsEnums.Length4 = Length4.m4
    Public Property SecondInertiaMoment() As UnitsEnums.Length4
        Get
            Return _SecondInertiaMoment
        End Get
        Set(ByVal value As UnitsEnums.Length4)
            _SecondInertiaMoment = value
            OnPropertyChanged("SecondInertiaMoment")
        End Set
    End Property

    Private _SectionModuli As UnitsEnums.Length3 = Length3.m3
    Public Property SectionModuli() As UnitsEnums.Length3
        Get
            Return _SectionModuli
        End Get
        Set(ByVal value As UnitsEnums.Length3)
            _SectionModuli = value
            OnPropertyChanged("SectionModuli")
        End Set
    End Property

    ''' <summary>
    ''' A moment unit is kept as two separate parts, a force and a length, which Moment_string joins
    ''' with no separator, as in "kNm".
    ''' </summary>
    Private _Moment_Force As UnitsEnums.Force = Force.kN
    Public Property Moment_Force() As UnitsEnums.Force
        Get
            Return _Moment_Force
        End Get
        Set(ByVal value As UnitsEnums.Force)
            _Moment_Force = value
            OnPropertyChanged("Moment_Force")
        End Set
    End Property

    Private _Moment_Length As UnitsEnums.Length = Length.m
    Public Property Moment_Length() As UnitsEnums.Length
        Get
            Return _Moment_Length
        End Get
        Set(ByVal value As UnitsEnums.Length)
            _Moment_Length = value
            OnPropertyChanged("Moment_Length")
        End Set
    End Property

    ''' <summary>
    ''' The stiffness force and length pair feeds both Stiffness_string ("kN/m") and
    ''' RotationalStiffness_string ("kNm/rad" with radians), so changing either part changes both
    ''' labels.
    ''' </summary>
    Private _Stiffness_Force As UnitsEnums.Force = Force.kN
    Public Property Stiffness_Force() As UnitsEnums.Force
        Get
            Return _Stiffness_Force
        End Get
        Set(ByVal value As UnitsEnums.Force)
            _Stiffness_Force = value
            OnPropertyChanged("Stiffness_Force")
        End Set
    End Property
    Private _Stiffness_Length As UnitsEnums.Length = Length.m
    Public Property Stiffness_Length() As UnitsEnums.Length
        Get
            Return _Stiffness_Length
        End Get
        Set(ByVal value As UnitsEnums.Length)
            _Stiffness_Length = value
            OnPropertyChanged("Stiffness_Length")
        End Set
    End Property

    ''' <summary>
    ''' Specific weight is force per volume, so its length part is a Length3 unit; the defaults kN
    ''' and m3 give "kN/m3".
    ''' </summary>
    Private _SpecificWeight_Force As UnitsEnums.Force = Force.kN
    Public Property SpecificWeight_Force() As UnitsEnums.Force
        Get
            Return _SpecificWeight_Force
        End Get
        Set(ByVal value As UnitsEnums.Force)
            _SpecificWeight_Force = value
            OnPropertyChanged("SpecificWeight_Force")
        End Set
    End Property

    Private _SpecificWeight_Length As UnitsEnums.Length3 = Length3.m3
    Public Property SpecificWeight_Length() As UnitsEnums.Length3
        Get
            Return _SpecificWeight_Length
        End Get
        Set(ByVal value As UnitsEnums.Length3)
            _SpecificWeight_Length = value
            OnPropertyChanged("SpecificWeight_Length")
        End Set
    End Property


    ''' <summary>
    ''' Stress units are Stress objects built by UnitsEnums factory calls, not enums. A Stress is
    ''' either one of its fixed units or custom, made of a force and an area unit. Because they are
    ''' objects, Clone copies them with their own clone and DeepEquals compares them with SameTo
    ''' instead of &lt;&gt;.
    ''' </summary>
    Private _Stress As Stress = UnitsEnums.getStress_MPa()
    ''' <summary>
    ''' e.g.: σ, G
    ''' </summary>
    Public Property Stress() As Stress
        Get
            Return _Stress
        End Get
        Set(ByVal value As Stress)
            _Stress = value
            OnPropertyChanged("Stress")
        End Set
    End Property


    ''' <summary>
    ''' Same Stress type as the Stress property, but the default here is GPa where Stress defaults
    ''' to MPa.
    ''' </summary>
    Private _ElastisityModulus As Stress = UnitsEnums.getStress_GPa()
    ''' <summary>
    ''' e.g.: E, lambda, ...
    ''' </summary>
    Public Property ElastisityModulus() As Stress
        Get
            Return _ElastisityModulus
        End Get
        Set(ByVal value As Stress)
            _ElastisityModulus = value
            OnPropertyChanged("ElastisityModulus")
        End Set
    End Property

    Private _Temperature As UnitsEnums.Temperature = Temperature.C
    Public Property Temperature() As UnitsEnums.Temperature
        Get
            Return _Temperature
        End Get
        Set(ByVal value As UnitsEnums.Temperature)
            _Temperature = value
            OnPropertyChanged("Temperature")
        End Set
    End Property

#Region "output string"
    ''' <summary>
    ''' Maps a length unit to its short label. A value outside the listed cases gives an empty
    ''' string, and the composite labels below concatenate it unchecked, so an unknown length would
    ''' turn "kN/m" into "kN/".
    ''' </summary>
    Private Function LengthUnits_string(ByVal u As UnitsEnums.Length) As String
        Select Case u
            Case UnitsEnums.Length.cm
                Return "cm"
            Case UnitsEnums.Length.ft
                Return "ft"
            Case UnitsEnums.Length.inches
                Return "in"
            Case UnitsEnums.Length.m
                Return "m"
            Case UnitsEnums.Length.mm
                Return "mm"
            Case Else
                Return ""
        End Select
    End Function
    Private Function AngleUnits_string(ByVal u As UnitsEnums.Angle) As String
        Select Case u
            Case UnitsEnums.Angle.degrees
                Return "deg"
            Case UnitsEnums.Angle.rad
                Return "rad"
            Case Else
                Return ""
        End Select
    End Function
    Private Function Length2Units_string(ByVal u As UnitsEnums.Length2) As String
        Select Case u
            Case UnitsEnums.Length2.cm2
                Return "cm2"
            Case UnitsEnums.Length2.ft2
                Return "ft2"
            Case UnitsEnums.Length2.inches2
                Return "in2"
            Case UnitsEnums.Length2.m2
                Return "m2"
            Case UnitsEnums.Length2.mm2
                Return "mm2"
            Case Else
                Return ""
        End Select
    End Function

    Private Function Length3Units_string(ByVal u As UnitsEnums.Length3) As String
        Select Case u
            Case UnitsEnums.Length3.cm3
                Return "cm3"
            Case UnitsEnums.Length3.ft3
                Return "ft3"
            Case UnitsEnums.Length3.inches3
                Return "in3"
            Case UnitsEnums.Length3.m3
                Return "m3"
            Case UnitsEnums.Length3.mm3
                Return "mm3"
            Case Else
                Return ""
        End Select
    End Function
    Private Function Length4Units_string(ByVal u As UnitsEnums.Length4) As String
        Select Case u
            Case UnitsEnums.Length4.cm4
                Return "cm4"
            Case UnitsEnums.Length4.ft4
                Return "ft4"
            Case UnitsEnums.Length4.inches4
                Return "in4"
            Case UnitsEnums.Length4.m4
                Return "m4"
            Case UnitsEnums.Length4.mm4
                Return "mm4"
            Case Else
                Return ""
        End Select
    End Function
    ''' <summary>
    ''' Force labels feed the force, moment, stiffness, specific weight and custom stress labels, so
    ''' a change here shows up in all of them.
    ''' </summary>
    Private Function ForceUnits_string(ByVal u As UnitsEnums.Force) As String
        Select Case u
            Case UnitsEnums.Force.kgf
                Return "kgf"
            Case UnitsEnums.Force.kip
                Return "kip"
            Case UnitsEnums.Force.kN
                Return "kN"
            Case UnitsEnums.Force.lb
                Return "lb"
            Case UnitsEnums.Force.N
                Return "N"
            Case UnitsEnums.Force.Tonf
                Return "Tonf"
            Case Else
                Return ""
        End Select
    End Function

    Private Function StressUnits_string(ByVal u As Stress) As String
        ' A fixed Stress unit is named directly; u is expected to be an instance, since its
        ' members are read right away.
        If Not u.isCustom Then

            Select Case u.nonCustomStress
                Case Stress.nonCustomStressUnit.GPa
                    Return "GPa"
                Case Stress.nonCustomStressUnit.kPa
                    Return "kPa"
                Case Stress.nonCustomStressUnit.ksi
                    Return "ksi"
                Case Stress.nonCustomStressUnit.MPa
                    Return "MPa"
                Case Stress.nonCustomStressUnit.Pa
                    Return "Pa"
                Case Stress.nonCustomStressUnit.psi
                    Return "psi"
                Case Else
                    Return ""
            End Select
        Else
            ' A custom stress is spelled as force label, slash and area label, so kN with m2 gives
            ' "kN/m2".
            Return ForceUnits_string(u.getForceUnit()) & "/" & Length2Units_string(u.getAreaUnit())
        End If


    End Function

    Private Function TemperatureUnits_string(ByVal u As UnitsEnums.Temperature) As String
        Select Case u
            Case UnitsEnums.Temperature.C
                Return "C"
            Case UnitsEnums.Temperature.F
                Return "F"
            Case Else
                Return ""
        End Select
    End Function
    ''' <summary>
    ''' Acceleration labels are written with a slash and a plain exponent digit, e.g. "m/s2", like
    ''' the area and volume labels.
    ''' </summary>
    Private Function AccelerationUnits_string(ByVal u As UnitsEnums.Acceleration) As String
        Select Case u
            Case UnitsEnums.Acceleration.cm_s2
                Return "cm/s2"
            Case UnitsEnums.Acceleration.ft_s2
                Return "ft/s2"
            Case UnitsEnums.Acceleration.inches_s2
                Return "in/s2"
            Case UnitsEnums.Acceleration.m_s2
                Return "m/s2"
            Case UnitsEnums.Acceleration.mm_s2
                Return "mm/s2"

            Case Else
                Return ""
        End Select
    End Function
    ''' <summary>
    ''' The label of each Mass unit; an unknown value is shown with an empty label.
    ''' </summary>
    Private Function MassUnits_string(ByVal u As UnitsEnums.Mass) As String
        Select Case u
            Case UnitsEnums.Mass.ImperialTon
                Return "tons (imperial)"
            Case UnitsEnums.Mass.MetricTon
                Return "tons (metric)"
            Case UnitsEnums.Mass.kg
                Return "kg"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Each label property works out its text from the current unit every time it is read, so it
    ''' follows later preset changes. It raises no notification of its own, because the setters
    ''' notify only under the unit property's name.
    ''' </summary>
    Public ReadOnly Property Force_string() As String
        Get
            Return ForceUnits_string(Me.Force)
        End Get
    End Property

    Public ReadOnly Property Length_string() As String
        Get
            Return LengthUnits_string(Me.Length)
        End Get
    End Property

    Public ReadOnly Property Angle_string() As String
        Get
            Return AngleUnits_string(Me.Angle)
        End Get
    End Property

    Public ReadOnly Property Length_Cross_Sections_string() As String
        Get

            Return LengthUnits_string(Me.Length_Cross_Sections)
        End Get
    End Property

    Public ReadOnly Property Length_Displacements_string() As String
        Get
            Return LengthUnits_string(Me.Length_Displacements)
        End Get
    End Property

    Public ReadOnly Property Area_string() As String
        Get
            Return Length2Units_string(Me.Area)
        End Get
    End Property

    Public ReadOnly Property SecondInertiaMoment_string() As String
        Get
            Return Length4Units_string(Me.SecondInertiaMoment)
        End Get
    End Property

    Public ReadOnly Property SectionModuli_string() As String
        Get
            Return Length3Units_string(Me.SectionModuli)
        End Get
    End Property

    Public ReadOnly Property Moment_string() As String
        Get
            ' With the US preset this gives "kipft"; with the metric one, "kNm".
            Return ForceUnits_string(Me.Moment_Force) & LengthUnits_string(Me.Moment_Length)
        End Get
    End Property

    Public ReadOnly Property Stiffness_string() As String
        Get
            Return ForceUnits_string(Me.Stiffness_Force) & "/" & LengthUnits_string(Me.Stiffness_Length)
        End Get
    End Property

    Public ReadOnly Property RotationalStiffness_string() As String
        Get

            ' Reuses the stiffness force and length with no separator, then a slash and the
            ' current angle label: kip, ft and rad give "kipft/rad".
            Return ForceUnits_string(Me.Stiffness_Force) & LengthUnits_string(Me.Stiffness_Length) & "/" & Angle_string
        End Get
    End Property

    Public ReadOnly Property SpecificWeight_string() As String
        Get
            ' With the US preset this gives "kip/ft3".
            Return ForceUnits_string(Me.SpecificWeight_Force) & "/" & Length3Units_string(Me.SpecificWeight_Length)
        End Get
    End Property


    Public ReadOnly Property Stress_string() As String
        Get
            ' Both stress labels go through StressUnits_string, so a custom Stress appears as a
            ' force/area label such as "kN/m2".
            Return StressUnits_string(Me.Stress)
        End Get
    End Property

    Public ReadOnly Property ElastisityModulus_string() As String
        Get
            Return StressUnits_string(Me.ElastisityModulus)
        End Get
    End Property


    Public ReadOnly Property Temperature_string() As String
        Get
            Return TemperatureUnits_string(Me.Temperature)
        End Get
    End Property

    Public ReadOnly Property Acceleration_string() As String
        Get
            Return AccelerationUnits_string(Me.Acceleration)
        End Get
    End Property

    Public ReadOnly Property Mass_string() As String
        Get
            Return MassUnits_string(Me.Mass)
        End Get
    End Property

#End Region

#Region "Set standard units"
    ''' <summary>
    ''' Used by RotStiff_NonlinearNode, where consisten units are required.
    ''' </summary>
    Public Sub CreateConsistentMetricUnits()
        ' Every unit here is a kN, m, s base or is built from one: kPa is kN/m2, and a metric ton
        ' times m/s2 is one kN. Values in these units can therefore be combined without conversion
        ' factors. Type and the DisplayProperties are left as they were.
        With Me
            .Force = Force.kN
            .Length = Length.m
            .Angle = Angle.rad

            .Length_Cross_Sections = Length.m
            .Length_Displacements = Length.m

            .Stress = UnitsEnums.getStress_kPa()
            .ElastisityModulus = UnitsEnums.getStress_kPa()

            .Area = Length2.m2

            .Moment_Length = Length.m
            .SecondInertiaMoment = Length4.m4
            .Moment_Force = Force.kN

            .Stiffness_Force = Force.kN
            .Stiffness_Length = Length.m
            .SpecificWeight_Force = Force.kN
            .SpecificWeight_Length = Length3.m3

            .SectionModuli = Length3.m3

            .Temperature = Temperature.C

            .Acceleration = Acceleration.m_s2
            .Mass = Mass.MetricTon

        End With
    End Sub

    Public Sub Set_US_Units()

        ' Type is written first, so listeners to its notification see US before the other
        ' properties change; each assignment after it raises its own notification.
        Me.Type = UnitsType.US
        Me.Area = Length2.inches2
        Me.ElastisityModulus = UnitsEnums.getStress_ksi()
        Me.Force = Force.kip
        Me.Length = Length.ft
        Me.Angle = Angle.rad
        Me.Length_Cross_Sections = Length.inches
        ' Cross-section sizes in inches get 2 decimals, while the metric preset shows millimetres
        ' with 0.
        Me.Length_Cross_SectionsDisplay.DecimalPlaces = 2
        Me.Length_Displacements = Length.inches
        Me.Moment_Force = Force.kip
        Me.Moment_Length = Length.ft
        Me.Stiffness_Force = Force.kip
        Me.Stiffness_Length = Length.ft
        Me.SpecificWeight_Force = Force.kip
        Me.SpecificWeight_Length = Length3.ft3
        Me.SecondInertiaMoment = Length4.inches4
        Me.Stress = UnitsEnums.getStress_ksi()
        Me.SectionModuli = Length3.inches3
        ' This preset keeps temperature in degrees Celsius and angles in radians, the same as the
        ' metric preset.
        Me.Temperature = Temperature.C
        Me.Acceleration = Acceleration.ft_s2
        Me.Mass = Mass.ImperialTon

        ' The presets change only these two display settings; every other DisplayProperties keeps
        ' whatever values it had before the call.
        Length_DisplacementsDisplay.DecimalPlaces = 2

    End Sub

    Public Sub Set_Metric_Units()
        Me.Type = UnitsType.Metric
        ' Areas and section properties use centimetre-based units (cm2, cm3, cm4), member lengths
        ' stay in metres, and cross-section sizes and displacements are in millimetres.
        Me.Area = Length2.cm2
        Me.ElastisityModulus = UnitsEnums.getStress_GPa()
        Me.Force = Force.kN
        Me.Length = Length.m
        Me.Angle = Angle.rad

        Me.Length_Displacements = Length.mm
        Me.Length_Cross_Sections = Length.mm
        Me.Length_Cross_SectionsDisplay.DecimalPlaces = 0

        Me.Moment_Force = Force.kN
        Me.Moment_Length = Length.m
        Me.Stiffness_Force = Force.kN
        Me.Stiffness_Length = Length.m
        Me.SpecificWeight_Force = Force.kN
        Me.SpecificWeight_Length = Length3.m3
        Me.SecondInertiaMoment = Length4.cm4
        Me.Stress = UnitsEnums.getStress_MPa()
        Me.SectionModuli = Length3.cm3
        Me.Temperature = Temperature.C
        Me.Acceleration = Acceleration.m_s2
        Me.Mass = Mass.MetricTon

        ' One decimal for millimetre displacements, so 12.34 is shown as "12.3".
        Length_DisplacementsDisplay.DecimalPlaces = 1
    End Sub

#End Region


    ''' <summary>
    ''' Builds a fresh Units, whose constructor first applies the metric preset. It then overwrites
    ''' all 20 unit settings and replaces all 18 DisplayProperties with copies, so the clone shares
    ''' no mutable object with the original. Both Stress values are cloned and cast back to Stress
    ''' with CType. The setters raise notifications only on the new object, which has no listeners
    ''' yet.
    ''' </summary>
    Public Function Clone() As Units
        Dim newClass As New Units
        With newClass
            .Type = Me.Type
            .Length = Me.Length
            .Angle = Me.Angle
            .Length_Cross_Sections = Me.Length_Cross_Sections
            .Length_Displacements = Me.Length_Displacements
            .Force = Me.Force
            .Area = Me.Area
            .ElastisityModulus = CType(Me.ElastisityModulus.clone(), Stress)
            .Moment_Force = Me.Moment_Force
            .Moment_Length = Me.Moment_Length
            .Stiffness_Force = Me.Stiffness_Force
            .Stiffness_Length = Me.Stiffness_Length
            .SpecificWeight_Force = Me.SpecificWeight_Force
            .SpecificWeight_Length = Me.SpecificWeight_Length
            .SecondInertiaMoment = Me.SecondInertiaMoment
            .Stress = CType(Me.Stress.clone(), Stress)
            .SectionModuli = Me.SectionModuli
            .Temperature = Me.Temperature
            .Acceleration = Me.Acceleration
            .Mass = Me.Mass

            .LengthDisplay = Me.LengthDisplay.Clone()
            .AngleDisplay = Me.AngleDisplay.Clone()
            .UnitlessValuesDisplay = Me.UnitlessValuesDisplay.Clone()
            .Length_Cross_SectionsDisplay = Me.Length_Cross_SectionsDisplay.Clone()
            .Length_DisplacementsDisplay = Me.Length_DisplacementsDisplay.Clone()
            .ForceDisplay = Me.ForceDisplay.Clone()
            .AreaDisplay = Me.AreaDisplay.Clone()
            .ElastisityModulusDisplay = Me.ElastisityModulusDisplay.Clone()
            .MomentDisplay = Me.MomentDisplay.Clone()
            .StiffnessDisplay = Me.StiffnessDisplay.Clone()
            .Stiffness_LengthDisplay = Me.Stiffness_LengthDisplay.Clone()
            .SpecificWeightDisplay = Me.SpecificWeightDisplay.Clone()
            .SecondInertiaMomentDisplay = Me.SecondInertiaMomentDisplay.Clone()
            .StressDisplay = Me.StressDisplay.Clone()
            .SectionModuliDisplay = Me.SectionModuliDisplay.Clone()
            .TemperatureDisplay = Me.TemperatureDisplay.Clone()
            .AccelerationDisplay = Me.AccelerationDisplay.Clone()
            .MassDisplay = Me.MassDisplay.Clone()

        End With
        Return newClass
    End Function
    ''' <summary>
    ''' Works in two passes that both short-circuit with OrElse. The first compares seven unit
    ''' settings through their getters. The second reads v's private backing fields directly, which
    ''' the class allows, for the other thirteen, and checks all 18 DisplayProperties with
    ''' DeepEquals. v is expected to be an instance, since its members are read at once.
    ''' </summary>
    Public Function DeepEquals(ByVal v As Units) As Boolean Implements IDeepEquals(Of Units).DeepEquals
        With v

            ''Even though the Units contain all the distinct properties, this step seems necessary, because
            ''if the Units are custom, comparing them requires more detailed checks
            If .Type <> Me.Type OrElse
                .Length <> Me.Length OrElse
                .Angle <> Me.Angle OrElse
                .Length_Cross_Sections <> Me.Length_Cross_Sections OrElse
                .Length_Displacements <> Me.Length_Displacements OrElse
                .Force <> Me.Force OrElse
                .Area <> Me.Area Then
                Return False
            End If


            ' The two Stress objects are compared with SameTo; every other unit setting here is an
            ' enum compared by value.
            If Not ._ElastisityModulus.SameTo(Me._ElastisityModulus) OrElse
            ._Moment_Force <> Me._Moment_Force OrElse
            ._Moment_Length <> Me._Moment_Length OrElse
            ._Stiffness_Force <> Me._Stiffness_Force OrElse
            ._Stiffness_Length <> Me._Stiffness_Length OrElse
            ._SpecificWeight_Force <> Me._SpecificWeight_Force OrElse
            ._SpecificWeight_Length <> Me._SpecificWeight_Length OrElse
            ._SecondInertiaMoment <> Me._SecondInertiaMoment OrElse
            ._SectionModuli <> Me._SectionModuli OrElse
            Not ._Stress.SameTo(Me._Stress) OrElse
            ._Temperature <> Me._Temperature OrElse
            ._Acceleration <> Me._Acceleration OrElse
            ._Mass <> Me._Mass OrElse
            Not .UnitlessValuesDisplay.DeepEquals(Me.UnitlessValuesDisplay) OrElse
            Not .LengthDisplay.DeepEquals(Me.LengthDisplay) OrElse
            Not .AngleDisplay.DeepEquals(Me.AngleDisplay) OrElse
            Not .Length_Cross_SectionsDisplay.DeepEquals(Me.Length_Cross_SectionsDisplay) OrElse
            Not .Length_DisplacementsDisplay.DeepEquals(Me.Length_DisplacementsDisplay) OrElse
            Not .ForceDisplay.DeepEquals(Me.ForceDisplay) OrElse
            Not .AreaDisplay.DeepEquals(Me.AreaDisplay) OrElse
            Not .ElastisityModulusDisplay.DeepEquals(Me.ElastisityModulusDisplay) OrElse
            Not .MomentDisplay.DeepEquals(Me.MomentDisplay) OrElse
            Not .StiffnessDisplay.DeepEquals(Me.StiffnessDisplay) OrElse
            Not .Stiffness_LengthDisplay.DeepEquals(Me.Stiffness_LengthDisplay) OrElse
            Not .SpecificWeightDisplay.DeepEquals(Me.SpecificWeightDisplay) OrElse
            Not .SecondInertiaMomentDisplay.DeepEquals(Me.SecondInertiaMomentDisplay) OrElse
            Not .SectionModuliDisplay.DeepEquals(Me.SectionModuliDisplay) OrElse
            Not .StressDisplay.DeepEquals(Me.StressDisplay) OrElse
            Not .TemperatureDisplay.DeepEquals(Me.TemperatureDisplay) OrElse
            Not .AccelerationDisplay.DeepEquals(Me.AccelerationDisplay) OrElse
            Not .MassDisplay.DeepEquals(Me.MassDisplay) Then
                Return False
            End If


        End With

        ' Reached only when all 20 unit settings and all 18 display settings match.
        Return True

    End Function

    Sub New()
        ' Applying the metric preset here overrides the field initializers, so a new Units starts
        ' with cm2, cm3 and cm4 instead of m2, m3 and m4, and with one decimal for displacements
        ' instead of two.
        Set_Metric_Units()
    End Sub

    ''' <summary>
    ''' To ensure that numbers are always displayed with the appropriate number of significant
    ''' decimal places, we convert everything into strings using these functions.
    ''' </summary>
    ''' <param name="value"> The value (e.g. of a displacement) which will be displayed</param>
    ''' <param name="type"> for which type of variable is this string output?
    ''' This then determines which unit and how many decimal places are used</param>
    ''' <returns>the final string which will then be displayed in the settings-file of in the UI</returns>
    Public Function ConvertToString(ByVal value As Double, ByVal type As ValueType) As String
        Dim decimalPlaces As Integer
        Dim supressTrailingZeros As Boolean

        Dim displayed As DisplayProperties = Nothing ''Shows which of the different values in Units is used for display
        ' Picks the DisplayProperties for type. Every named ValueType, aliases included, lands on
        ' one branch, and distributed_load and Fz borrow ForceDisplay.
        Select Case type
            Case ValueType.UnitlessValues
                displayed = UnitlessValuesDisplay
            Case ValueType.Length
                displayed = LengthDisplay
            Case ValueType.Angle
                displayed = AngleDisplay
            Case ValueType.Area
                displayed = AreaDisplay
            Case ValueType.Force
                displayed = ForceDisplay
            Case ValueType.Length_Cross_Sections
                displayed = Length_Cross_SectionsDisplay
            Case ValueType.SecondInertiaMoment
                displayed = SecondInertiaMomentDisplay
            Case ValueType.SectionModuli
                displayed = SectionModuliDisplay
            Case ValueType.Length_Displacements
                displayed = Length_DisplacementsDisplay
            Case ValueType.Stiffness
                displayed = StiffnessDisplay
            Case ValueType.Temperature
                displayed = TemperatureDisplay
            Case ValueType.Acceleration
                displayed = AccelerationDisplay
            Case ValueType.Moment
                displayed = MomentDisplay
            Case ValueType.Stress
                displayed = StressDisplay
            Case ValueType.ElastisityModulus
                displayed = ElastisityModulusDisplay
            Case ValueType.SpecificWeight
                displayed = SpecificWeightDisplay
            Case ValueType.Mass
                displayed = MassDisplay
            Case ValueType.distributed_load
                displayed = ForceDisplay
        End Select

        ' The settings are read at call time, so a change to a DisplayProperties field takes
        ' effect on the next call without any notification.
        decimalPlaces = displayed.DecimalPlaces
        supressTrailingZeros = displayed.SupressTrailingZeros

        Dim st As String
        ' Builds a fixed-point format such as "{0:f3}" from the decimal count. With 3 places, 2.5
        ' becomes "2.500" and 1.23456 becomes "1.235", using the current culture's decimal
        ' separator.
        st = String.Format("{0:f" & decimalPlaces.ToString & "}", value)
        ' Trimming runs only after rounding, so the decimal count still limits the precision
        ' shown.
        If supressTrailingZeros Then st = Number.TrimZeros(st)

        Return st
    End Function
    ''' <summary>A unitless value, as UnitlessValuesDisplay says.</summary>
    Public Function ConvertToString(ByVal value As Double) As String
        Return ConvertToString(value, ValueType.UnitlessValues)
    End Function
    Public Function ConvertToStringInteger(ByVal value As Double) As String
        ' Ignores the display settings and converts with CType, which rounds to the nearest
        ' integer and sends halves to the even one: 2.5 gives "2" and 3.5 gives "4". Values
        ' outside the Integer range raise an OverflowException.
        Return (CType(value, Integer)).ToString
    End Function
End Class


''' <summary>
''' stores display properties for values which are always of the same type, but the display
''' of which can vary, depending on the situation.
''' </summary>
<Serializable()> _
Public Class DisplayProperties
    Implements GeneralTools.IDeepEquals(Of DisplayProperties)

    ''' <summary>
    ''' Defaults kept by the parameterless constructor: two decimals, with trailing zeros kept.
    ''' </summary>
    Public DecimalPlaces As Integer = 2
    Public SupressTrailingZeros As Boolean = False

    ''' <summary>
    ''' Sets both fields straight from the arguments; Clone uses this overload to copy an instance.
    ''' </summary>
    Public Sub New(ByVal _DecimalPlaces As Integer, ByVal _SupressTrailingZeros As Boolean)
        DecimalPlaces = _DecimalPlaces
        SupressTrailingZeros = _SupressTrailingZeros
    End Sub
    Public Sub New()
    End Sub


    ''' <summary>
    ''' Returns a separate object, so changing the copy's fields leaves the source untouched.
    ''' Units.Clone relies on this to keep its copies independent.
    ''' </summary>
    Public Function Clone() As DisplayProperties
        Return New DisplayProperties(DecimalPlaces, SupressTrailingZeros)
    End Function
    ''' <summary>
    ''' Equal only when both the decimal count and the trailing-zero flag match; v must be an
    ''' instance, since its fields are read directly.
    ''' </summary>
    Public Function DeepEquals(ByVal v As DisplayProperties) As Boolean Implements IDeepEquals(Of DisplayProperties).DeepEquals
        If v.DecimalPlaces <> DecimalPlaces OrElse
            v.SupressTrailingZeros <> SupressTrailingZeros Then

            Return False
        End If
        Return True
    End Function
End Class
