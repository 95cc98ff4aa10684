' Represents the unit of a stress value, either as one of the named units in nonCustomStressUnit
' or as a custom force unit over an area unit, with isCustom choosing which fields are in force.
' setCustom and setNonCustom switch between the two forms, and getForceUnit and getAreaUnit
' resolve whichever form is active into a force and area pair. UnitsConverter.ConvertStress calls
' SameTo to return early, then converts the force and area parts separately through those getters.
Imports GeneralTools.math
Imports GeneralTools.math.GeneralTools
<Serializable()> _
Public Class Stress

    Public Enum nonCustomStressUnit
        Pa
        kPa
        MPa
        GPa
        psi
        ksi
        Custom
    End Enum

    ''' <summary>
    ''' The custom pair is read only while isCustom is True; with these defaults a new instance
    ''' means kPa, and its idle custom pair kN over m2 describes the same unit.
    ''' </summary>
    Public forceUnit_custom As UnitsEnums.Force = UnitsEnums.Force.kN
    Public areaUnit_custom As UnitsEnums.Length2 = UnitsEnums.Length2.m2
    Public isCustom As Boolean = False
    Public nonCustomStress As nonCustomStressUnit = nonCustomStressUnit.kPa

	''' <summary>
	''' Set custom Stress
	''' </summary>
	''' <param name="_forceUnit"></param>
	''' <param name="_areaUnit"></param>
	''' <remarks></remarks>
    Public Sub setCustom(ByVal _forceUnit As UnitsEnums.Force, ByVal _areaUnit As UnitsEnums.Length2)

        ' The named unit in nonCustomStress is left untouched here, and setNonCustom likewise
        ' keeps the custom pair, so switching back and forth retains both settings.
        forceUnit_custom = _forceUnit
        areaUnit_custom = _areaUnit
        isCustom = True

    End Sub

	''' <summary>
	'''  let the Stress be according to standard unit
	''' </summary>
	''' <param name="_Unit"></param>
	''' <remarks></remarks>
    Public Sub setNonCustom(ByVal _Unit As nonCustomStressUnit)

        nonCustomStress = _Unit
        isCustom = False

    End Sub

    ''' <summary>
    ''' return the Stress force base
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property getForceUnit() As UnitsEnums.Force
        Get
            If isCustom Then
                Return forceUnit_custom
            Else
                ' Each named unit splits into a force and an area unit; MPa gives N over mm2, so
                ' ConvertStress from MPa to kPa (kN over m2) multiplies by 0.001 / 1e-06 = 1000.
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

    ''' <summary>
    ''' return the Stress area base
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property getAreaUnit() As UnitsEnums.Length2
        Get
            If isCustom Then
                Return areaUnit_custom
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
	''' both Stress units are the same
	''' </summary>
	''' <param name="s_other"></param>
	''' <returns></returns>
	''' <remarks></remarks>
    Public Function SameTo(ByVal s_other As Stress)
        ' Only the fields active in each mode are compared, so a custom unit and a named unit
        ' count as different even when equal in meaning, e.g. custom N over mm2 against MPa;
        ' ConvertStress then takes the factor path instead of returning early.
        If Me.isCustom And s_other.isCustom Then
            If Me.forceUnit_custom = s_other.forceUnit_custom And Me.areaUnit_custom = s_other.areaUnit_custom Then
                Return True
            End If
        ElseIf Not Me.isCustom And Not s_other.isCustom Then
            If Me.nonCustomStress = s_other.nonCustomStress Then
                Return True
            End If
        Else
            Return False
        End If
        Return False
    End Function

    Public Function clone() As Object
        ' All four fields are copied, including the inactive ones, so the copy behaves like the
        ' original after either setter is called; the result is typed Object and needs a cast.
        Dim s As New Stress
        With s
            .isCustom = Me.isCustom
            .areaUnit_custom = Me.areaUnit_custom
            .forceUnit_custom = Me.forceUnit_custom
            .nonCustomStress = Me.nonCustomStress
        End With
        Return s
    End Function

End Class
