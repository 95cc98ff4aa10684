Imports GeneralTools.math
''' <summary>
''' collection of conversion functions for units
''' </summary>
''' <remarks></remarks>
Public Class UnitsConverter

#Region "converters"

	''' <summary>
	''' convert angle units
	''' </summary>
	''' <param name="val">the value to be converted</param>
	''' <param name="fromUnits">Converting from units</param>
	''' <param name="toUnits">Converting to units</param>
	''' <returns></returns>
	''' <remarks></remarks>
    Public Shared Function ConvertAngle(ByVal val As Double, ByVal fromUnits As UnitsEnums.Angle, ByVal toUnits As UnitsEnums.Angle) As Double
        ' Every converter below works through a pivot unit. The "from" factor takes the value into
        ' the pivot and the "to" factor takes it out. An enum value with no case leaves its factor
        ' at 0, so the result is 0.
        If fromUnits = toUnits Then Return val

        ' Factors into degrees, so degrees is the pivot unit.
        Dim convFactorFrom As Double
        Select Case fromUnits
            Case UnitsEnums.Angle.degrees
                convFactorFrom = 1
            Case UnitsEnums.Angle.rad
                convFactorFrom = 57.29577951308232 ' 180/Math.PI
        End Select

        ' Factors out of degrees. For example, 1 rad gives 57.2958 * 1 = 57.2958 degrees.
        Dim convFactorTo As Double
        Select Case toUnits
            Case UnitsEnums.Angle.degrees
                convFactorTo = 1
            Case UnitsEnums.Angle.rad
                convFactorTo = 0.017453292519943295  ' Math.PI/180
        End Select

        ConvertAngle = convFactorFrom * convFactorTo * val
    End Function

	''' <summary>
	''' convert length units
	''' </summary>
	''' <param name="val">the value to be converted</param>
	''' <param name="fromUnits">Converting from units</param>
	''' <param name="toUnits">Converting to units</param>
	''' <returns></returns>
	''' <remarks></remarks>
    Public Shared Function ConvertLength(ByVal val As Double, ByVal fromUnits As UnitsEnums.Length, ByVal toUnits As UnitsEnums.Length) As Double
        If fromUnits = toUnits Then Return val

        ' Factors into metres. For example, 0.3048 for ft.
        Dim convFactorFrom As Double
        Select Case fromUnits
            Case UnitsEnums.Length.cm
                convFactorFrom = 0.01
            Case UnitsEnums.Length.ft
                convFactorFrom = 0.3048

            Case UnitsEnums.Length.inches
                convFactorFrom = 0.0254
            Case UnitsEnums.Length.m
                convFactorFrom = 1.0
            Case UnitsEnums.Length.mm
                convFactorFrom = 0.001
        End Select

        ' Factors out of metres. For example, 2 ft to inches is 2 * 0.3048 * 39.3701 = 24.
        Dim convFactorTo As Double
        Select Case toUnits
            Case UnitsEnums.Length.cm
                convFactorTo = 100.0
            Case UnitsEnums.Length.ft
                convFactorTo = 3.280839895013123
            Case UnitsEnums.Length.inches
                convFactorTo = 39.37007874015748
            Case UnitsEnums.Length.m
                convFactorTo = 1.0
            Case UnitsEnums.Length.mm
                convFactorTo = 1000.0
        End Select

        ConvertLength = convFactorFrom * convFactorTo * val
    End Function

	''' <summary>
	''' convert length^2 units
	''' </summary>
	''' <param name="val">the value to be converted</param>
	''' <param name="fromUnits">Converting from units</param>
	''' <param name="toUnits">Converting to units</param>
	''' <returns></returns>
	''' <remarks></remarks>
    Public Shared Function ConvertLength2(ByVal val As Double, ByVal fromUnits As UnitsEnums.Length2, ByVal toUnits As UnitsEnums.Length2) As Double
        If fromUnits = toUnits Then Return val

        ' Factors into m2, the squares of the length factors.
        Dim convFactorFrom As Double
        Select Case fromUnits
            Case UnitsEnums.Length2.cm2
                convFactorFrom = 0.0001
            Case UnitsEnums.Length2.ft2
                convFactorFrom = 0.09290304  ' 0.3048 ^ 2

            Case UnitsEnums.Length2.inches2
                convFactorFrom = 0.00064516 ' 0.0254 ^ 2
            Case UnitsEnums.Length2.m2
                convFactorFrom = 1.0
            Case UnitsEnums.Length2.mm2
                convFactorFrom = 1.0E-06 ' 0.001 ^ 2
        End Select

        ' Factors out of m2. For example, 1 in2 to mm2 is 0.00064516 * 1e6 = 645.16.
        Dim convFactorTo As Double
        Select Case toUnits
            Case UnitsEnums.Length2.cm2
                convFactorTo = 10000.0 ' 100 ^ 2
            Case UnitsEnums.Length2.ft2
                convFactorTo = 10.763910416709722
            Case UnitsEnums.Length2.inches2
                convFactorTo = 1550.0031000062002
            Case UnitsEnums.Length2.m2
                convFactorTo = 1.0
            Case UnitsEnums.Length2.mm2
                convFactorTo = 1000000.0  ' 1000 ^ 2
        End Select

        ConvertLength2 = convFactorFrom * convFactorTo * val
    End Function

	''' <summary>
	''' convert length^3 units
	''' </summary>
	''' <param name="val">the value to be converted</param>
	''' <param name="fromUnits">Converting from units</param>
	''' <param name="toUnits">Converting to units</param>
	''' <returns></returns>
	''' <remarks></remarks>
    Public Shared Function ConvertLength3(ByVal val As Double, ByVal fromUnits As UnitsEnums.Length3, ByVal toUnits As UnitsEnums.Length3) As Double
        If fromUnits = toUnits Then Return val

        ' Factors into m3. The cm3 and mm3 factors are powers of ten carrying floating-point
        ' rounding in the last digits.
        Dim convFactorFrom As Double
        Select Case fromUnits
            Case UnitsEnums.Length3.cm3
                convFactorFrom = 1.0000000000000002E-06
            Case UnitsEnums.Length3.ft3
                convFactorFrom = 0.028316846592000004

            Case UnitsEnums.Length3.inches3
                convFactorFrom = 1.6387064E-05
            Case UnitsEnums.Length3.m3
                convFactorFrom = 1.0
            Case UnitsEnums.Length3.mm3
                convFactorFrom = 1.0E-09
        End Select

        ' Factors out of m3. For example, 1 cm3 to mm3 is 1e-6 * 1e9, which is about 1000 with
        ' rounding in the last digit.
        Dim convFactorTo As Double
        Select Case toUnits
            Case UnitsEnums.Length3.cm3
                convFactorTo = 999999.9999999999
            Case UnitsEnums.Length3.ft3
                convFactorTo = 35.314666721488585
            Case UnitsEnums.Length3.inches3
                convFactorTo = 61023.74409473229
            Case UnitsEnums.Length3.m3
                convFactorTo = 1.0
            Case UnitsEnums.Length3.mm3
                convFactorTo = 999999999.9999999
        End Select

        ConvertLength3 = convFactorFrom * convFactorTo * val
    End Function

	''' <summary>
	''' convert length^4 units
	''' </summary>
	''' <param name="val">the value to be converted</param>
	''' <param name="fromUnits">Converting from units</param>
	''' <param name="toUnits">Converting to units</param>
	''' <returns></returns>
	''' <remarks></remarks>
    Public Shared Function ConvertLength4(ByVal val As Double, ByVal fromUnits As UnitsEnums.Length4, ByVal toUnits As UnitsEnums.Length4) As Double
        If fromUnits = toUnits Then Return val

        ' Factors into m4, used for second moment of area.
        Dim convFactorFrom As Double
        Select Case fromUnits
            Case UnitsEnums.Length4.cm4
                convFactorFrom = 1.0E-08
            Case UnitsEnums.Length4.ft4
                convFactorFrom = 0.008630974841241602

            Case UnitsEnums.Length4.inches4
                convFactorFrom = 4.162314255999999E-07
            Case UnitsEnums.Length4.m4
                convFactorFrom = 1.0
            Case UnitsEnums.Length4.mm4
                convFactorFrom = 1.0000000000000002E-12
        End Select

        ' Factors out of m4. For example, 1 in4 to mm4 is 4.1623e-7 * 1e12 = 416231.4.
        Dim convFactorTo As Double
        Select Case toUnits
            Case UnitsEnums.Length4.cm4
                convFactorTo = 100000000.0
            Case UnitsEnums.Length4.ft4
                convFactorTo = 115.86176745895204
            Case UnitsEnums.Length4.inches4
                convFactorTo = 2402509.6100288304
            Case UnitsEnums.Length4.m4
                convFactorTo = 1.0
            Case UnitsEnums.Length4.mm4
                convFactorTo = 999999999999.9999
        End Select

        ConvertLength4 = convFactorFrom * convFactorTo * val
    End Function

	''' <summary>
	''' convert force units
	''' </summary>
	''' <param name="val">the value to be converted</param>
	''' <param name="fromUnits">Converting from units</param>
	''' <param name="toUnits">Converting to units</param>
	''' <returns></returns>
	''' <remarks></remarks>
    Public Shared Function ConvertForce(ByVal val As Double, ByVal fromUnits As UnitsEnums.Force, ByVal toUnits As UnitsEnums.Force) As Double
        If fromUnits = toUnits Then Return val

        ' Factors into kN. kgf and Tonf use standard gravity 9.80665, so 1 Tonf is 9.80665 kN.
        Dim convFactorFrom As Double
        Select Case fromUnits
            Case UnitsEnums.Force.kgf
                convFactorFrom = 0.00980665
            Case UnitsEnums.Force.kip
                convFactorFrom = 4.448221599999244
            Case UnitsEnums.Force.kN
                convFactorFrom = 1.0
            Case UnitsEnums.Force.lb
                convFactorFrom = 0.004448221599999244
            Case UnitsEnums.Force.N
                convFactorFrom = 0.001
            Case UnitsEnums.Force.Tonf
                convFactorFrom = 9.80665
        End Select

        ' Factors out of kN. For example, 1 kip to lb is 4.44822 * 224.809, which is about 1000.
        Dim convFactorTo As Double
        Select Case toUnits
            Case UnitsEnums.Force.kgf
                convFactorTo = 101.97162129779282
            Case UnitsEnums.Force.kip
                convFactorTo = 0.224808943871
            Case UnitsEnums.Force.kN
                convFactorTo = 1.0
            Case UnitsEnums.Force.lb
                convFactorTo = 224.80894387100003
            Case UnitsEnums.Force.N
                convFactorTo = 1000.0
            Case UnitsEnums.Force.Tonf
                convFactorTo = 0.10197162129779283
        End Select

        ConvertForce = convFactorFrom * convFactorTo * val
    End Function

	''' <summary>
	''' convert Moment units
	''' </summary>
	''' <param name="val">the value to be converted</param>
	''' <param name="fromUnits_Force">Converting from units</param>
	''' <param name="fromUnits_Length">Converting from units</param>
	''' <param name="toUnits_Force">Converting to units</param>
	''' <param name="toUnits_Length">Converting to units</param>
	''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertMoment(ByVal val As Double, _
                         ByVal fromUnits_Force As UnitsEnums.Force, ByVal fromUnits_Length As UnitsEnums.Length, _
                         ByVal toUnits_Force As UnitsEnums.Force, ByVal toUnits_Length As UnitsEnums.Length) As Double

        ' Converting 1 gives the bare factor for each part. A moment is force times length, so the
        ' factors multiply. For example, kN·m to kip·ft is 0.224809 * 3.28084 = 0.737562.
        Dim ForceConvert As Double = ConvertForce(1, fromUnits_Force, toUnits_Force)
        Dim LengthConvert As Double = ConvertLength(1, fromUnits_Length, toUnits_Length)

        Return val * ForceConvert * LengthConvert
    End Function


	''' <summary>
	''' convert rotational stiffness units
	''' </summary>
	''' <param name="val">the value to be converted</param>
	''' <param name="fromUnits_Force">Converting from units</param>
	''' <param name="fromUnits_Length">Converting from units</param>
    ''' <param name="fromUnits_Angle">Converting from units</param>
	''' <param name="toUnits_Force">Converting to units</param>
	''' <param name="toUnits_Length">Converting to units</param>
	''' <param name="toUnits_Angle">Converting to units</param>
	''' <returns></returns>
	''' <remarks></remarks>
    Public Shared Function ConvertRotationalStiffness(ByVal val As Double, _
                                  ByVal fromUnits_Force As UnitsEnums.Force, ByVal fromUnits_Length As UnitsEnums.Length, _
                        ByVal fromUnits_Angle As UnitsEnums.Angle, _
                                  ByVal toUnits_Force As UnitsEnums.Force, ByVal toUnits_Length As UnitsEnums.Length, _
                                  ByVal toUnits_Angle As UnitsEnums.Angle) As Double

        ' Moment per angle, so the angle factor divides. For example, kN·m/rad to kN·m/degree is 1
        ' / 57.2958 = 0.0174533.
        Dim MomentConvert As Double = ConvertMoment(1, fromUnits_Force, fromUnits_Length, toUnits_Force, toUnits_Length)
        Dim AngleConvert As Double = ConvertAngle(1, fromUnits_Angle, toUnits_Angle)

        Return val * MomentConvert / AngleConvert
    End Function


	''' <summary>
	''' convert stiffness units (Force / length)
	''' </summary>
	''' <param name="val">the value to be converted</param>
	''' <param name="fromUnits_Force">Converting from units</param>
	''' <param name="fromUnits_Length">Converting from units</param>
	''' <param name="toUnits_Force">Converting to units</param>
	''' <param name="toUnits_Length">Converting to units</param>
	''' <returns></returns>
	''' <remarks></remarks>
    Public Shared Function ConvertStiffness(ByVal val As Double, _
                                ByVal fromUnits_Force As UnitsEnums.Force, ByVal fromUnits_Length As UnitsEnums.Length, _
                                ByVal toUnits_Force As UnitsEnums.Force, ByVal toUnits_Length As UnitsEnums.Length) As Double

        ' Force per length, so the length factor divides. For example, kN/m to kN/mm is 1 / 1000 =
        ' 0.001.
        Dim ForceConvert As Double = ConvertForce(1, fromUnits_Force, toUnits_Force)
        Dim LengthConvert As Double = ConvertLength(1, fromUnits_Length, toUnits_Length)

        Return val * ForceConvert / LengthConvert
    End Function

	''' <summary>
	''' convert specific weight units (Force / length^3)
	''' </summary>
	''' <param name="val">the value to be converted</param>
	''' <param name="fromUnits_Force">Converting from units</param>
	''' <param name="fromUnits_Length">Converting from units</param>
	''' <param name="toUnits_Force">Converting to units</param>
	''' <param name="toUnits_Length">Converting to units</param>
	''' <returns></returns>
	''' <remarks></remarks>
    Public Shared Function ConvertSpecificWeight(ByVal val As Double, _
                            ByVal fromUnits_Force As UnitsEnums.Force, ByVal fromUnits_Length As UnitsEnums.Length3, _
                            ByVal toUnits_Force As UnitsEnums.Force, ByVal toUnits_Length As UnitsEnums.Length3) As Double

        ' Force per volume, so the volume factor divides. For example, kN/m3 to kN/ft3 is 1 /
        ' 35.3147 = 0.0283168.
        Dim ForceConvert As Double = ConvertForce(1, fromUnits_Force, toUnits_Force)
        Dim VolumeConvert As Double = ConvertLength3(1, fromUnits_Length, toUnits_Length)

        Return val * ForceConvert / VolumeConvert
    End Function

	''' <summary>
	''' convert Stress units (Force / length^2)
	''' </summary>
	''' <param name="val">the value to be converted</param>
	''' <param name="fromUnits">Converting from units</param>
	''' <param name="toUnits">Converting to units</param>
	''' <returns></returns>
	''' <remarks></remarks>
    Public Shared Function ConvertStress(ByVal val As Double, ByVal fromUnits As Stress, ByVal toUnits As Stress) As Double
        ' fromUnits and toUnits must both be set, because SameTo is called on fromUnits and reads
        ' toUnits.
        If fromUnits.SameTo(toUnits) Then Return val

        ' Both Stress objects are reduced to a force over area pair. For example, MPa to kPa is (N
        ' to kN 0.001) / (mm2 to m2 1e-6) = 1000.
        Dim ForceConvert As Double = ConvertForce(1, fromUnits.getForceUnit, toUnits.getForceUnit)
        Dim LengthConvert As Double = ConvertLength2(1, fromUnits.getAreaUnit, toUnits.getAreaUnit)

        Return val * ForceConvert / LengthConvert
    End Function

	''' <summary>
	''' convert temperature units
	''' </summary>
	''' <param name="val">the value to be converted</param>
	''' <param name="fromUnits">Converting from units</param>
	''' <param name="toUnits">Converting to units</param>
	''' <returns></returns>
	''' <remarks></remarks>
    Public Shared Function ConvertTemperature(ByVal val As Double, ByVal fromUnits As UnitsEnums.Temperature, ByVal toUnits As UnitsEnums.Temperature) As Double
        If fromUnits = toUnits Then Return val

        ' Temperature has an offset, so a single factor cannot convert it. The value goes through
        ' Celsius first, for example 212 F gives (212 - 32) / 1.8 = 100 C.
        Dim celsius As Double
        Select Case fromUnits
            Case UnitsEnums.Temperature.C
                celsius = val
            Case UnitsEnums.Temperature.F
                celsius = (val - 32) / 1.8
        End Select

        Dim convertedVal As Double
        Select Case toUnits
            Case UnitsEnums.Temperature.C
                convertedVal = celsius
            Case UnitsEnums.Temperature.F
                convertedVal = celsius * 1.8 + 32.0
        End Select

        ConvertTemperature = convertedVal
    End Function

	''' <summary>
	''' convert Acceleration units
	''' </summary>
	''' <param name="val">the value to be converted</param>
	''' <param name="fromUnits">Converting from units</param>
	''' <param name="toUnits">Converting to units</param>
	''' <returns></returns>
	''' <remarks></remarks>
    Public Shared Function ConvertAcceleration(ByVal val As Double, ByVal fromUnits As UnitsEnums.Acceleration, ByVal toUnits As UnitsEnums.Acceleration) As Double
        If fromUnits = toUnits Then Return val

        ' Every unit here is per second squared, so only the length part changes and the factors
        ' equal the length ones. For example, 1 ft/s2 is 0.3048 m/s2.
        Dim convFactorFrom As Double
        Select Case fromUnits
            Case UnitsEnums.Acceleration.cm_s2
                convFactorFrom = 0.01
            Case UnitsEnums.Acceleration.ft_s2
                convFactorFrom = 0.3048
            Case UnitsEnums.Acceleration.inches_s2
                convFactorFrom = 0.0254
            Case UnitsEnums.Acceleration.m_s2
                convFactorFrom = 1.0
            Case UnitsEnums.Acceleration.mm_s2
                convFactorFrom = 0.001
        End Select

        Dim convFactorTo As Double
        Select Case toUnits
            Case UnitsEnums.Acceleration.cm_s2
                convFactorTo = 100.0
            Case UnitsEnums.Acceleration.ft_s2
                convFactorTo = 3.280839895013123
            Case UnitsEnums.Acceleration.inches_s2
                convFactorTo = 39.37007874015748
            Case UnitsEnums.Acceleration.m_s2
                convFactorTo = 1.0
            Case UnitsEnums.Acceleration.mm_s2
                convFactorTo = 1000.0
        End Select

        ConvertAcceleration = convFactorFrom * convFactorTo * val
    End Function

	''' <summary>
	''' convert mass units
	''' </summary>
	''' <param name="val">the value to be converted</param>
	''' <param name="fromUnits">Converting from units</param>
	''' <param name="toUnits">Converting to units</param>
	''' <returns></returns>
	''' <remarks></remarks>
    Public Shared Function ConvertMass(ByVal val As Double, ByVal fromUnits As UnitsEnums.Mass, ByVal toUnits As UnitsEnums.Mass) As Double
        If fromUnits = toUnits Then Return val

        ' Factors into metric tons. One imperial ton is 1.01604691 metric tons.
        Dim convFactorFrom As Double
        Select Case fromUnits
            Case UnitsEnums.Mass.ImperialTon
                convFactorFrom = 1.01604691
            Case UnitsEnums.Mass.MetricTon
                convFactorFrom = 1.0
            Case UnitsEnums.Mass.kg
                convFactorFrom = 0.001
        End Select

        ' Factors out of metric tons. For example, 1 metric ton is 0.984207 imperial tons.
        Dim convFactorTo As Double
        Select Case toUnits
            Case UnitsEnums.Mass.ImperialTon
                convFactorTo = 0.9842065264486656
            Case UnitsEnums.Mass.MetricTon
                convFactorTo = 1.0
            Case UnitsEnums.Mass.kg
                convFactorTo = 1000.0
        End Select

        ConvertMass = convFactorFrom * convFactorTo * val
    End Function

#End Region

End Class
