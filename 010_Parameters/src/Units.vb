' Holds the units a model uses for forces, lengths, areas, section properties, rebar sizes,
' moments and stresses, and turns each choice into a display label. A new object starts from the
' metric preset. Set_US_Units and Set_Metric_Units each overwrite every unit field along with
' Type, while CreateConsistentMetricUnits returns a separate object in base kN and m units. Most
' fields are enum values, but Stress and ElastisityModulus are Stress objects, so Clone copies
' them and DeepEquals compares them with SameTo. The string properties pass each field through
' private lookups.
Imports GeneralTools

<Serializable>
Public Class Units
    Inherits NotifyPropertyChangedClass
    Implements IDeepEquals(Of Units)

    Public Enum UnitsType
        Metric
        US
        Custom
    End Enum

    ''' <summary>
    ''' Builds a new object instead of changing this one, so the current units stay as they are.
    ''' Force and length are kN and m, and stress and modulus are kPa, which is kN per m2. Every
    ''' stress therefore equals force divided by area in the same base units, with no scale factor.
    ''' Type stays Metric, as left by the constructor of the new object.
    ''' </summary>
    Public Function CreateConsistentMetricUnits() As Units
        Dim clonedClass As New Units

        With clonedClass
            .Force = UnitsEnums.Force.kN
            .Length = UnitsEnums.Length.m
            .Stress = UnitsEnums.getStress_kPa
            ' The modulus gets its own Stress object from a second helper call rather than sharing
            ' the one used for Stress.
            .ElastisityModulus = UnitsEnums.getStress_kPa

            .Area = UnitsEnums.Length2.m2
            .FirstInertiaMoment = UnitsEnums.Length3.m3
            .Moment_Length = UnitsEnums.Length.m
            .RebarArea = UnitsEnums.Length2.m2
            .RebarDiameter = UnitsEnums.Length.m
            .SecondInertiaMoment = UnitsEnums.Length4.m4
            .SectionModuli = UnitsEnums.Length3.m3
            .Moment_Force = UnitsEnums.Force.kN

        End With
        Return clonedClass
    End Function

    ''' <summary>
    ''' Sets Type and every unit field, so the result does not depend on what was set before.
    ''' Moments pair kip with ft while plain lengths use inches, so a moment reads in kip ft.
    ''' </summary>
    Public Sub Set_US_Units()
        Me.Type = UnitsType.US

        Me.Area = UnitsEnums.Length2.inches2
        Me.ElastisityModulus = UnitsEnums.getStress_ksi
        Me.FirstInertiaMoment = UnitsEnums.Length3.inches3
        Me.Force = UnitsEnums.Force.kip
        Me.Length = UnitsEnums.Length.inches
        Me.Moment_Force = UnitsEnums.Force.kip
        Me.Moment_Length = UnitsEnums.Length.ft
        Me.RebarArea = UnitsEnums.Length2.inches2
        Me.RebarDiameter = UnitsEnums.Length.inches
        Me.SecondInertiaMoment = UnitsEnums.Length4.inches4
        Me.SectionModuli = UnitsEnums.Length3.inches3
        Me.Stress = UnitsEnums.getStress_ksi
    End Sub
    ''' <summary>
    ''' The constructor also calls this, so these values, not the field initializers, are what a new
    ''' Units holds. Stress is in MPa, modulus in GPa, rebar diameter in mm and rebar area in cm2,
    ''' while the other lengths stay in m.
    ''' </summary>
    Public Sub Set_Metric_Units()
        Me.Type = UnitsType.Metric


        Me.Area = UnitsEnums.Length2.m2
        Me.ElastisityModulus = UnitsEnums.getStress_GPa
        Me.FirstInertiaMoment = UnitsEnums.Length3.m3
        Me.Force = UnitsEnums.Force.kN
        Me.Length = UnitsEnums.Length.m
        Me.Moment_Force = UnitsEnums.Force.kN
        Me.Moment_Length = UnitsEnums.Length.m
        Me.RebarArea = UnitsEnums.Length2.cm2 'WARNING SONO diverse le unita per calcolare l area di un rebar ma soprattutto NON E l area del rebar ma la somma delle sue aree che vengono espresse in questa unita diversa.
        'Per cui questa unita NON RAPPRESENTA l unita di area ma un altra unita che non e legata all unita di lunghezza perche implica n di rebar. (area totale dei rebar)
        Me.RebarDiameter = UnitsEnums.Length.mm
        Me.SecondInertiaMoment = UnitsEnums.Length4.m4
        Me.SectionModuli = UnitsEnums.Length3.m3
        Me.Stress = UnitsEnums.getStress_MPa
    End Sub

    Public Function Clone() As Units
        Dim clonedClass As New Units
        With clonedClass

            .Type = Me.Type
            .Length = Me.Length
            .Force = Me.Force

            .Area = Me.Area
            .ElastisityModulus = Me.ElastisityModulus
            ' Replaces the reference assigned just above with a clone, so the copy never shares
            ' this Stress object. A later setCustom or setNonCustom on one side then does not
            ' change the other.
            .ElastisityModulus = DirectCast(Me.ElastisityModulus.clone, Stress)
            .FirstInertiaMoment = Me.FirstInertiaMoment
            .Moment_Force = Me.Moment_Force
            .Moment_Length = Me.Moment_Length

            .RebarArea = Me.RebarArea
            .RebarDiameter = Me.RebarDiameter
            .SecondInertiaMoment = Me.SecondInertiaMoment
            .SectionModuli = Me.SectionModuli
            .Stress = Me.Stress
            ' As for the modulus, the copied Stress gets its own object.
            .Stress = DirectCast(Me.Stress.clone, Stress)


        End With
        Return clonedClass
    End Function
    ''' <summary>
    ''' Comparing with Nothing throws, because the first check reads members of vOther. The four
    ''' basic fields are tested first into vb1. Only when all of them match does it go on to the
    ''' remaining fields, stopping at the first difference.
    ''' </summary>
    Public Overloads Function DeepEquals(vOther As Units) As Boolean Implements IDeepEquals(Of Units).DeepEquals
        Dim vThis = vOther
        Dim vb1 As Integer
        If vThis.Type <> Me.Type OrElse vThis.Length <> Me.Length OrElse vThis.Force <> Me.Force OrElse vThis.Area <> Me.Area Then
            vb1 = 0
        Else
            vb1 = 1
        End If
        ' vb1 is an Integer, and VB treats 1 as True and 0 as False here.
        If vb1 Then
            ' Stress values compare by SameTo, not by reference, so two separate objects both set
            ' to MPa count as equal.
            If vThis.ElastisityModulus.SameTo(Me.ElastisityModulus) = False Then Return False
            If vThis.FirstInertiaMoment <> Me.FirstInertiaMoment Then Return False
            If vThis.Moment_Force <> Me.Moment_Force Then Return False
            If vThis.Moment_Length <> Me.Moment_Length Then Return False

            If vThis.RebarArea <> Me.RebarArea Then Return False
            If vThis.RebarDiameter <> Me.RebarDiameter Then Return False
            If vThis.SecondInertiaMoment <> Me.SecondInertiaMoment Then Return False
            If vThis.SectionModuli <> Me.SectionModuli Then Return False

            If vThis.Stress.SameTo(Me.Stress) = False Then Return False
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Runs after the field initializers, so the metric preset overrides their defaults. For
    ''' example, RebarDiameter goes from m to mm.
    ''' </summary>
    Public Sub New()
        Me.Set_Metric_Units()
    End Sub

    ''' <summary>
    ''' Each setter stores the value and then calls OnPropertyChanged with the property's own name
    ''' as a string, so renaming a property means renaming that string too.
    ''' </summary>
    Public Property Type As UnitsType
        Get
            Return _Type
        End Get
        Set(value As UnitsType)
            _Type = value
            OnPropertyChanged("Type")
        End Set
    End Property
    ''' <summary>
    ''' Metric matches what Set_Metric_Units writes in the constructor, so a new object reports
    ''' Metric either way.
    ''' </summary>
    Private _Type As UnitsType = UnitsType.Metric


    Public Property Force As UnitsEnums.Force
        Get
            Return _Force
        End Get
        Set(value As UnitsEnums.Force)
            _Force = value
            OnPropertyChanged("Force")
        End Set
    End Property
    Public Property Length As UnitsEnums.Length
        Get
            Return _Length
        End Get
        Set(value As UnitsEnums.Length)
            _Length = value
            OnPropertyChanged("Length")
        End Set
    End Property
    Public Property Area As UnitsEnums.Length2
        Get
            Return _Area
        End Get
        Set(value As UnitsEnums.Length2)
            _Area = value
            OnPropertyChanged("Area")
        End Set
    End Property


    ''' <summary>
    ''' These initial values are overwritten by Set_Metric_Units in the constructor, so changing
    ''' them alone does not change what a new object holds.
    ''' </summary>
    Private _Force As UnitsEnums.Force = UnitsEnums.Force.kN
    Private _Length As UnitsEnums.Length = UnitsEnums.Length.m
    Private _Area As UnitsEnums.Length2 = UnitsEnums.Length2.m2


    Private _FirstInertiaMoment As UnitsEnums.Length3 = UnitsEnums.Length3.m3
    Private _SecondInertiaMoment As UnitsEnums.Length4 = UnitsEnums.Length4.m4
    Private _SectionModuli As UnitsEnums.Length3 = UnitsEnums.Length3.m3
    Private _RebarDiameter As UnitsEnums.Length = UnitsEnums.Length.m
    Private _RebarArea As UnitsEnums.Length2 = UnitsEnums.Length2.m2
    Private _Moment_Force As UnitsEnums.Force = UnitsEnums.Force.kN
    Private _Moment_Length As UnitsEnums.Length = UnitsEnums.Length.m
    ''' <summary>
    ''' Each default is a new Stress from the UnitsEnums helpers, so every Units object gets its own
    ''' instance.
    ''' </summary>
    Private _Stress As Stress = UnitsEnums.getStress_MPa
    Private _ElastisityModulus As Stress = UnitsEnums.getStress_GPa

    Public Property FirstInertiaMoment As UnitsEnums.Length3
        Get
            Return _FirstInertiaMoment
        End Get
        Set(value As UnitsEnums.Length3)
            _FirstInertiaMoment = value
            OnPropertyChanged("FirstInertiaMoment")
        End Set
    End Property
    Public Property SecondInertiaMoment As UnitsEnums.Length4
        Get
            Return _SecondInertiaMoment
        End Get
        Set(value As UnitsEnums.Length4)
            _SecondInertiaMoment = value
            OnPropertyChanged("SecondInertiaMoment")
        End Set
    End Property
    Public Property SectionModuli As UnitsEnums.Length3
        Get
            Return _SectionModuli
        End Get
        Set(value As UnitsEnums.Length3)
            _SectionModuli = value
            OnPropertyChanged("SectionModuli")
        End Set
    End Property
    Public Property RebarDiameter As UnitsEnums.Length
        Get
            Return _RebarDiameter
        End Get
        Set(value As UnitsEnums.Length)
            _RebarDiameter = value
            OnPropertyChanged("RebarDiameter")
        End Set
    End Property
    Public Property RebarArea As UnitsEnums.Length2
        Get
            Return _RebarArea
        End Get
        Set(value As UnitsEnums.Length2)
            _RebarArea = value
            OnPropertyChanged("RebarArea")
        End Set
    End Property
    Public Property Moment_Force As UnitsEnums.Force
        Get
            Return _Moment_Force
        End Get
        Set(value As UnitsEnums.Force)
            _Moment_Force = value
            OnPropertyChanged("Moment_Force")
        End Set
    End Property
    Public Property Moment_Length As UnitsEnums.Length
        Get
            Return _Moment_Length
        End Get
        Set(value As UnitsEnums.Length)
            _Moment_Length = value
            OnPropertyChanged("Moment_Length")
        End Set
    End Property

    Public Property Stress As Stress
        Get
            Return _Stress
        End Get
        Set(value As Stress)
            _Stress = value
            OnPropertyChanged("Stress")
        End Set
    End Property

    Public Property ElastisityModulus As Stress
        Get
            Return _ElastisityModulus
        End Get
        Set(value As Stress)
            _ElastisityModulus = value
            OnPropertyChanged("ElastisityModulus")
        End Set
    End Property

#Region "strings"

    ''' <summary>
    ''' Each lookup returns the short label for a listed unit and an empty string for any other
    ''' value, so a new enum member shows blank until it is added here.
    ''' </summary>
    Private Function LengthUnits_string(ByVal u As UnitsEnums.Length) As String
        Select Case u
            Case UnitsEnums.Length.cm : Return "cm"
            Case UnitsEnums.Length.ft : Return "ft"
            Case UnitsEnums.Length.inches : Return "in"
            Case UnitsEnums.Length.m : Return "m"
            Case UnitsEnums.Length.mm : Return "mm"
            Case Else : Return ""
        End Select
    End Function
    Private Function Length2Units_string(ByVal u As UnitsEnums.Length2) As String
        Select Case u
            Case UnitsEnums.Length2.cm2 : Return "cm2"
            Case UnitsEnums.Length2.ft2 : Return "ft2"
            Case UnitsEnums.Length2.inches2 : Return "in2"
            Case UnitsEnums.Length2.m2 : Return "m2"
            Case UnitsEnums.Length2.mm2 : Return "mm2"
            Case Else : Return ""
        End Select
    End Function
    Private Function Length3Units_string(ByVal u As UnitsEnums.Length3) As String
        Select Case u
            Case UnitsEnums.Length3.cm3 : Return "cm3"
            Case UnitsEnums.Length3.ft3 : Return "ft3"
            Case UnitsEnums.Length3.inches3 : Return "in3"
            Case UnitsEnums.Length3.m3 : Return "m3"
            Case UnitsEnums.Length3.mm3 : Return "mm3"
            Case Else : Return ""
        End Select
    End Function
    Private Function Length4Units_string(ByVal u As UnitsEnums.Length4) As String
        Select Case u
            Case UnitsEnums.Length4.cm4 : Return "cm4"
            Case UnitsEnums.Length4.ft4 : Return "ft4"
            Case UnitsEnums.Length4.inches4 : Return "in4"
            Case UnitsEnums.Length4.m4 : Return "m4"
            Case UnitsEnums.Length4.mm4 : Return "mm4"
            Case Else : Return ""
        End Select
    End Function
    Private Function ForceUnits_string(ByVal u As UnitsEnums.Force) As String
        Select Case u
            Case UnitsEnums.Force.kgf : Return "kgf"
            Case UnitsEnums.Force.kip : Return "kip"
            Case UnitsEnums.Force.kN : Return "kN"
            Case UnitsEnums.Force.lb : Return "lb"
            Case UnitsEnums.Force.N : Return "N"
            Case UnitsEnums.Force.Tonf : Return "Tonf"
            Case Else : Return ""
        End Select
    End Function
    ''' <summary>
    ''' A custom stress is written as force over area from its two parts, for example kN with m2
    ''' gives kN/m2. Otherwise the preset name is returned.
    ''' </summary>
    Private Function StressUnits_string(u As Stress) As String


        If u.isCustom = True Then Return ForceUnits_string(u.getForceUnit) + "/" + Length2Units_string(u.getAreaUnit)


        Select Case u.nonCustomStress
            Case Stress.nonCustomStressUnit.GPa : Return "GPa"
            Case Stress.nonCustomStressUnit.kPa : Return "kPa"
            Case Stress.nonCustomStressUnit.ksi : Return "ksi"
            Case Stress.nonCustomStressUnit.MPa : Return "MPa"
            Case Stress.nonCustomStressUnit.Pa : Return "Pa"
            Case Stress.nonCustomStressUnit.psi : Return "psi"

            Case Else : Return ""
        End Select
    End Function
    Public ReadOnly Property Force_string As String
        Get
            Return ForceUnits_string(Me.Force)
        End Get
    End Property
    Public ReadOnly Property Length_string As String
        Get
            Return LengthUnits_string(Me.Length)
        End Get
    End Property
    Public ReadOnly Property Area_string As String
        Get
            Return Length2Units_string(Me.Area)
        End Get
    End Property

    Public ReadOnly Property FirstInertiaMoment_string As String
        Get
            Return Length3Units_string(Me.FirstInertiaMoment)
        End Get
    End Property
    Public ReadOnly Property SecondInertiaMoment_string As String
        Get
            Return Length4Units_string(Me.SecondInertiaMoment)
        End Get
    End Property
    Public ReadOnly Property SectionModuli_string As String
        Get
            Return Length3Units_string(Me.SectionModuli)
        End Get
    End Property
    Public ReadOnly Property RebarDiameter_string As String
        Get
            Return LengthUnits_string(Me.RebarDiameter)
        End Get
    End Property
    ''' <summary>
    ''' Uses the same lookup as Area_string, so the metric preset shows cm2 for rebar area next to
    ''' m2 for area.
    ''' </summary>
    Public ReadOnly Property RebarArea_string As String
        Get
            Return Length2Units_string(Me.RebarArea)
        End Get
    End Property
    ''' <summary>
    ''' Joins the force and length labels with no separator. For example, kN and m give kNm, and kip
    ''' with ft gives kipft.
    ''' </summary>
    Public ReadOnly Property Moment_string As String
        Get
            Return ForceUnits_string(Me.Moment_Force) + LengthUnits_string(Me.Moment_Length)
        End Get
    End Property
    ''' <summary>
    ''' Uses the moment length unit rather than Length, so with the US preset it reads 1/ft even
    ''' though lengths are in inches.
    ''' </summary>
    Public ReadOnly Property Curvature_string As String
        Get
            Return "1/" + LengthUnits_string(Me.Moment_Length)
        End Get
    End Property

    Public ReadOnly Property Stress_string As String
        Get
            Return StressUnits_string(Me.Stress)
        End Get
    End Property
    Public ReadOnly Property ElastisityModulus_string As String
        Get
            Return StressUnits_string(Me.ElastisityModulus)
        End Get
    End Property

#End Region


End Class
