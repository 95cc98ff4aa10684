''' <summary>
''' Holds the unit enumerations that the UnitsConverter functions switch on, plus shared factories
''' that each return a new Stress set to one named unit.
''' </summary>
Public Class UnitsEnums

    ''' <summary>
    ''' Members have no explicit values, so they number from zero in declared order; Stress is
    ''' Serializable and stores Force and Length2 values, so reordering changes what stored numbers
    ''' mean.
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
    ''' ConvertTemperature goes through Celsius, e.g. 212 F gives (212 - 32) / 1.8 = 100 C.
    ''' </summary>
    Public Enum Temperature
        C
        F
    End Enum

    Public Enum Acceleration
        inches_s2
        ft_s2
        mm_s2
        m_s2
        cm_s2
    End Enum


    ''' <summary>
    ''' ConvertForce pivots through kN: lb to kip is 0.0044482216 kN per lb times 0.2248089 kip per
    ''' kN, about 0.001.
    ''' </summary>
    Public Enum Force
        N
        kN
        kip
        lb
        kgf
        Tonf
    End Enum

    Public Enum Mass
        MetricTon
        ImperialTon
        kg
    End Enum

    Public Enum Angle
        rad
        degrees
    End Enum

    ''' <summary>
    ''' Calling setNonCustom clears isCustom; the custom pair keeps its kN over m2 default.
    ''' </summary>
    Public Shared Function getStress_GPa() As Stress
        Dim stressUnit As New Stress
        stressUnit.setNonCustom(Stress.nonCustomStressUnit.GPa)
        Return stressUnit
    End Function
    Public Shared Function getStress_MPa() As Stress
        Dim stressUnit As New Stress
        stressUnit.setNonCustom(Stress.nonCustomStressUnit.MPa)
        Return stressUnit
    End Function
    Public Shared Function getStress_kPa() As Stress
        Dim stressUnit As New Stress
        stressUnit.setNonCustom(Stress.nonCustomStressUnit.kPa)
        Return stressUnit
    End Function
    Public Shared Function getStress_Pa() As Stress
        Dim stressUnit As New Stress
        stressUnit.setNonCustom(Stress.nonCustomStressUnit.Pa)
        Return stressUnit
    End Function
    Public Shared Function getStress_psi() As Stress
        Dim stressUnit As New Stress
        stressUnit.setNonCustom(Stress.nonCustomStressUnit.psi)
        Return stressUnit
    End Function
    Public Shared Function getStress_ksi() As Stress
        Dim stressUnit As New Stress
        stressUnit.setNonCustom(Stress.nonCustomStressUnit.ksi)
        Return stressUnit
    End Function


End Class
