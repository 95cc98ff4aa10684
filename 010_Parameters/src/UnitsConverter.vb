''' <summary>
''' Converts a number between two units of the same kind by going through one base unit per kind.
''' The bases are degrees for angles, metres and their powers for lengths, areas and section
''' properties, and kN for force. Each method multiplies the value by a factor from the source unit
''' into the base and by a factor from the base into the target, and returns the value unchanged
''' when both units match. Moment, curvature and stress conversions convert 1 with the force, length
''' and area methods and combine the resulting factors.
''' </summary>
Public Class UnitsConverter

    Public Shared Function ConvertAngle(ByVal val As Double, ByVal fromUnits As UnitsEnums.Angle, ByVal toUnits As UnitsEnums.Angle) As Double

        If fromUnits = toUnits Then Return val

        ' Neither Select has a Case Else, so a unit value not listed leaves its factor at 0 and
        ' the method returns 0 rather than failing.
        Dim fctFrom As Double

        Select Case fromUnits
            Case UnitsEnums.Angle.degrees
                fctFrom = 1
            Case UnitsEnums.Angle.rad
                fctFrom = 180 / Math.PI
        End Select

        Dim fctTo As Double

        Select Case toUnits
            Case UnitsEnums.Angle.degrees
                fctTo = 1
            Case UnitsEnums.Angle.rad
                fctTo = Math.PI / 180
        End Select

        ' Example: pi radians gives 180/pi times 1 times pi, which is 180 degrees.
        Return fctFrom * fctTo * val

    End Function

    Public Shared Function ConvertLength(ByVal val As Double, ByVal fromUnits As UnitsEnums.Length, ByVal toUnits As UnitsEnums.Length) As Double

        If fromUnits = toUnits Then Return val

        Dim fctFrom As Double

        Select Case fromUnits
            Case UnitsEnums.Length.cm
                fctFrom = 0.01
            Case UnitsEnums.Length.ft
                fctFrom = 0.3048
            Case UnitsEnums.Length.inches
                fctFrom = 0.0254
            Case UnitsEnums.Length.m
                fctFrom = 1
            Case UnitsEnums.Length.mm
                fctFrom = 0.001
        End Select

        Dim fctTo As Double

        Select Case toUnits
            Case UnitsEnums.Length.cm
                fctTo = 100
            Case UnitsEnums.Length.ft
                fctTo = 1 / 0.3048
            Case UnitsEnums.Length.inches
                fctTo = 1 / 0.0254
            Case UnitsEnums.Length.m
                fctTo = 1
            Case UnitsEnums.Length.mm
                fctTo = 1000
        End Select

        ' Example: 2 ft to mm is 0.3048 times 1000 times 2, which is 609.6.
        Return fctFrom * fctTo * val

    End Function

    Public Shared Function ConvertLength2(ByVal val As Double, ByVal fromUnits As UnitsEnums.Length2, ByVal toUnits As UnitsEnums.Length2) As Double

        If fromUnits = toUnits Then Return val

        Dim fctFrom As Double

        Select Case fromUnits
            Case UnitsEnums.Length2.cm2
                ' Area factors are the length factors squared, so 1 cm2 is 0.0001 m2.
                fctFrom = 0.01 ^ 2
            Case UnitsEnums.Length2.ft2
                fctFrom = 0.3048 ^ 2
            Case UnitsEnums.Length2.inches2
                fctFrom = 0.0254 ^ 2
            Case UnitsEnums.Length2.m2
                fctFrom = 1
            Case UnitsEnums.Length2.mm2
                fctFrom = 0.001 ^ 2
        End Select

        Dim fctTo As Double

        Select Case toUnits
            Case UnitsEnums.Length2.cm2
                fctTo = 100 ^ 2
            Case UnitsEnums.Length2.ft2
                fctTo = 1 / 0.3048 ^ 2
            Case UnitsEnums.Length2.inches2
                fctTo = 1 / 0.0254 ^ 2
            Case UnitsEnums.Length2.m2
                fctTo = 1
            Case UnitsEnums.Length2.mm2
                fctTo = 1000 ^ 2
        End Select

        Return fctFrom * fctTo * val

    End Function

    Public Shared Function ConvertLength3(ByVal val As Double, ByVal fromUnits As UnitsEnums.Length3, ByVal toUnits As UnitsEnums.Length3) As Double

        If fromUnits = toUnits Then Return val

        Dim fctFrom As Double

        Select Case fromUnits
            Case UnitsEnums.Length3.cm3
                fctFrom = 0.01 ^ 3
            Case UnitsEnums.Length3.ft3
                fctFrom = 0.3048 ^ 3
            Case UnitsEnums.Length3.inches3
                fctFrom = 0.0254 ^ 3
            Case UnitsEnums.Length3.m3
                fctFrom = 1
            Case UnitsEnums.Length3.mm3
                fctFrom = 0.001 ^ 3
        End Select

        Dim fctTo As Double

        Select Case toUnits
            Case UnitsEnums.Length3.cm3
                ' Here the target factors are written as reciprocals of the cubed source factors.
                ' For cm3 this equals 100 cubed.
                fctTo = 1 / 0.01 ^ 3
            Case UnitsEnums.Length3.ft3
                fctTo = 1 / 0.3048 ^ 3
            Case UnitsEnums.Length3.inches3
                fctTo = 1 / 0.0254 ^ 3
            Case UnitsEnums.Length3.m3
                fctTo = 1
            Case UnitsEnums.Length3.mm3
                fctTo = 1 / 0.001 ^ 3
        End Select

        Return fctFrom * fctTo * val

    End Function

    Public Shared Function ConvertLength4(ByVal val As Double, ByVal fromUnits As UnitsEnums.Length4, ByVal toUnits As UnitsEnums.Length4) As Double

        If fromUnits = toUnits Then Return val

        Dim fctFrom As Double

        Select Case fromUnits
            Case UnitsEnums.Length4.cm4
                fctFrom = 0.01 ^ 4
            Case UnitsEnums.Length4.ft4
                fctFrom = 0.3048 ^ 4
            Case UnitsEnums.Length4.inches4
                fctFrom = 0.0254 ^ 4
            Case UnitsEnums.Length4.m4
                fctFrom = 1
            Case UnitsEnums.Length4.mm4
                fctFrom = 0.001 ^ 4
        End Select

        Dim fctTo As Double

        Select Case toUnits
            Case UnitsEnums.Length4.cm4
                ' 10^8 equals 1/0.01^4, the number of cm4 in one m4.
                fctTo = 10 ^ 8
            Case UnitsEnums.Length4.ft4
                fctTo = 1 / 0.3048 ^ 4
            Case UnitsEnums.Length4.inches4
                fctTo = 1 / 0.0254 ^ 4
            Case UnitsEnums.Length4.m4
                fctTo = 1
            Case UnitsEnums.Length4.mm4
                fctTo = 1 / 0.001 ^ 4
        End Select

        Return fctFrom * fctTo * val

    End Function

    Public Shared Function ConvertForce(ByVal val As Double, ByVal fromUnits As UnitsEnums.Force, ByVal toUnits As UnitsEnums.Force) As Double

        If fromUnits = toUnits Then Return val

        Dim fctFrom As Double

        Select Case fromUnits
            Case UnitsEnums.Force.kgf
                fctFrom = 0.00980665
            Case UnitsEnums.Force.kip
                ' 1/0.224808943871 is about 4.448, the kN in one kip. The lb factor divides that
                ' by 1000, since a kip is 1000 lb.
                fctFrom = 1 / 0.224808943871
            Case UnitsEnums.Force.kN
                fctFrom = 1
            Case UnitsEnums.Force.lb
                fctFrom = 1 / 0.224808943871 / 1000
            Case UnitsEnums.Force.N
                fctFrom = 0.001
            Case UnitsEnums.Force.Tonf
                ' Tonf and kgf use standard gravity: 9.80665 kN per tonne-force and 0.00980665 kN
                ' per kgf.
                fctFrom = 9.80665
        End Select

        Dim fctTo As Double

        Select Case toUnits
            Case UnitsEnums.Force.kgf
                fctTo = 1 / 0.00980665
            Case UnitsEnums.Force.kip
                fctTo = 0.224808943871
            Case UnitsEnums.Force.kN
                fctTo = 1
            Case UnitsEnums.Force.lb
                fctTo = 0.224808943871 * 1000
            Case UnitsEnums.Force.N
                fctTo = 1000
            Case UnitsEnums.Force.Tonf
                ' Dividing by 1000 turns the kgf factor into the tonne-force factor, 1/9.80665.
                fctTo = 1 / 0.00980665 / 1000
        End Select

        Return fctFrom * fctTo * val

    End Function

    Public Shared Function ConvertMoment(ByVal val As Double, ByVal fromUnits_Force As UnitsEnums.Force, ByVal fromUnits_Length As UnitsEnums.Length, ByVal toUnits_Force As UnitsEnums.Force, ByVal toUnits_Length As UnitsEnums.Length) As Double

        ' Converting 1 gives the pure scale factor for each part, and multiplying by both scales
        ' the product. Example: 5 kN m to kN mm keeps force factor 1 and length factor 1000,
        ' giving 5000. There is no early return, but equal units give factors of 1.
        Dim fct_force As Double = ConvertForce(1, fromUnits_Force, toUnits_Force)
        Dim fct_length As Double = ConvertLength(1, fromUnits_Length, toUnits_Length)

        Return val * (fct_force) * (fct_length)

    End Function
    Public Shared Function ConvertCurvature(ByVal val As Double, ByVal fromUnits_Length As UnitsEnums.Length, ByVal toUnits_Length As UnitsEnums.Length) As Double
        'Convert 1/Length

        Dim fct_length As Double = 1 / ConvertLength(1, fromUnits_Length, toUnits_Length)

        ' Curvature is per length, so the length factor is inverted. For example, 1 per m becomes
        ' 1/1000, which is 0.001 per mm.
        Return val * fct_length

    End Function

    Public Shared Function ConvertStress(ByVal val As Double, ByVal fromUnits As Stress, ByVal toUnits As Stress) As Double

        ' SameTo treats a custom stress and a preset as different even when they are equivalent,
        ' such as custom kN per m2 and kPa. Such pairs pass through the factor math, which gives
        ' factors of 1 and returns the value unchanged.
        If fromUnits.SameTo(toUnits) Then Return val

        Dim rr = ConvertForce(1, fromUnits.getForceUnit, toUnits.getForceUnit)
        Dim rk = ConvertLength2(1, fromUnits.getAreaUnit, toUnits.getAreaUnit)

        ' Stress is force over area, so the force factor multiplies and the area factor divides.
        ' Example: 1 MPa (N per mm2) to kPa (kN per m2) gives rr 0.001 and rk 0.000001, so the
        ' result is 1000.
        Return val * rr / rk

    End Function

End Class
