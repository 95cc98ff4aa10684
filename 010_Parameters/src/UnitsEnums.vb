''' <summary>
''' Groups the unit enums for angle, force and lengths to powers one through four, plus shared
''' factories that each return a new preset Stress. Stress, below, describes a stress unit either as
''' a preset name or as a custom pair of force and area units. Its getForceUnit and getAreaUnit turn
''' either form into the pair that UnitsConverter.ConvertStress works with.
''' </summary>
Public Class UnitsEnums


    Public Enum Angle
        rad
        degrees
    End Enum

    Public Enum Force
        N
        kN
        kip
        lb

        kgf
        Tonf
    End Enum

    ''' <summary>
    ''' Length through Length4 list the same units in the same order, one power per enum.
    ''' </summary>
    Public Enum Length
        inches
        ft

        mm
        m
        cm

    End Enum

    Public Enum Length2
        inches2
        ft2

        mm2
        m2
        cm2

    End Enum

    Public Enum Length3
        inches3
        ft3

        mm3
        m3
        cm3

    End Enum

    Public Enum Length4
        inches4
        ft4

        mm4
        m4
        cm4

    End Enum

    ''' <summary>
    ''' Each factory returns a new object, so a caller can change the result with setCustom without
    ''' affecting other holders.
    ''' </summary>
    Public Shared Function getStress_GPa() As Stress
        Dim s As New Stress
        s.setNonCustom(Stress.nonCustomStressUnit.GPa)
        Return s
    End Function

    Public Shared Function getStress_MPa() As Stress
        Dim s As New Stress
        s.setNonCustom(Stress.nonCustomStressUnit.MPa)
        Return s
    End Function
    Public Shared Function getStress_kPa() As Stress
        Dim s As New Stress
        s.setNonCustom(Stress.nonCustomStressUnit.kPa)
        Return s
    End Function
    Public Shared Function getStress_Pa() As Stress
        Dim s As New Stress
        s.setNonCustom(Stress.nonCustomStressUnit.Pa)
        Return s
    End Function
    Public Shared Function getStress_psi() As Stress
        Dim s As New Stress
        s.setNonCustom(Stress.nonCustomStressUnit.psi)
        Return s
    End Function
    Public Shared Function getStress_ksi() As Stress
        Dim s As New Stress
        s.setNonCustom(Stress.nonCustomStressUnit.ksi)
        Return s
    End Function

End Class

''' <summary>
''' Stores both forms at once. isCustom chooses which form the getters and SameTo read, and the
''' unused form keeps its last values. A new object is the preset kPa.
''' </summary>
<Serializable()>
Public Class Stress

    Public forceUnit_custom As UnitsEnums.Force = UnitsEnums.Force.kN
    Public areaUnit_custom As UnitsEnums.Length2 = UnitsEnums.Length2.m2

    Public isCustom As Boolean = False
    Public nonCustomStress As nonCustomStressUnit = nonCustomStressUnit.kPa

    Public Enum nonCustomStressUnit

        Pa
        kPa
        MPa
        GPa
        psi
        ksi

    End Enum

    ''' <summary>
    ''' setCustom and setNonCustom each change only their own form and the flag, so switching back
    ''' restores the earlier values of the other form.
    ''' </summary>
    Public Sub setCustom(_forceUnit As UnitsEnums.Force, _areaUnit As UnitsEnums.Length2)
        forceUnit_custom = _forceUnit
        areaUnit_custom = _areaUnit
        isCustom = True
    End Sub
    Public Sub setNonCustom(_Unit As nonCustomStressUnit)
        nonCustomStress = _Unit
        isCustom = False

    End Sub

    ''' <summary>
    ''' Maps each preset to the force unit of its base pair: Pa is N per m2, kPa kN per m2, MPa N
    ''' per mm2, GPa kN per mm2, psi lb per in2 and ksi kip per in2. getAreaUnit returns the
    ''' matching area, so the two must change together.
    ''' </summary>
    Public ReadOnly Property getForceUnit As UnitsEnums.Force
        Get
            If isCustom Then
                Return Me.forceUnit_custom
            Else
                Select Case nonCustomStress
                    Case nonCustomStressUnit.Pa
                        Return UnitsEnums.Force.N
                    Case nonCustomStressUnit.MPa
                        Return UnitsEnums.Force.N
                    Case nonCustomStressUnit.GPa
                        Return UnitsEnums.Force.kN
                    Case nonCustomStressUnit.kPa
                        Return UnitsEnums.Force.kN
                    Case nonCustomStressUnit.psi
                        Return UnitsEnums.Force.lb
                    Case nonCustomStressUnit.ksi
                        Return UnitsEnums.Force.kip
                End Select
            End If

        End Get
    End Property

    Public ReadOnly Property getAreaUnit As UnitsEnums.Length2
        Get
            If isCustom Then
                Return Me.areaUnit_custom
            Else
                Select Case nonCustomStress

                    Case nonCustomStressUnit.Pa
                        Return UnitsEnums.Length2.m2
                    Case nonCustomStressUnit.MPa
                        Return UnitsEnums.Length2.mm2
                    Case nonCustomStressUnit.GPa
                        Return UnitsEnums.Length2.mm2
                    Case nonCustomStressUnit.kPa
                        Return UnitsEnums.Length2.m2
                    Case nonCustomStressUnit.psi
                        Return UnitsEnums.Length2.inches2
                    Case nonCustomStressUnit.ksi
                        Return UnitsEnums.Length2.inches2
                End Select
            End If

        End Get
    End Property
    ''' <summary>
    ''' Custom pairs compare by both units and presets by name. A mixed pair is always unequal, even
    ''' custom kN per m2 against kPa.
    ''' </summary>
    Public Function SameTo(s_other As Stress)
        If Me.isCustom = True And s_other.isCustom = True Then

            If Me.forceUnit_custom = s_other.forceUnit_custom And Me.areaUnit_custom = s_other.areaUnit_custom Then Return True
        End If

        If Me.isCustom = False And s_other.isCustom = False Then
            If Me.nonCustomStress = s_other.nonCustomStress Then Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Copies all four fields, including the form that isCustom does not select.
    ''' </summary>
    Public Function clone()
        Dim clonedClass As New Stress
        With clonedClass
            .isCustom = Me.isCustom

            .areaUnit_custom = Me.areaUnit_custom
            .forceUnit_custom = Me.forceUnit_custom
            .nonCustomStress = Me.nonCustomStress
        End With
        Return clonedClass
    End Function
End Class
