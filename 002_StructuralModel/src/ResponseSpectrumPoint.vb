' Stores one period–acceleration pair of a response spectrum. Clone copies both values, and
' DeepEquals compares them within a fixed absolute tolerance.
Imports CommonClasses
Imports Geometry
Imports GeneralTools

<Serializable()> Public Class ResponseSpectrumPoint
    Implements IDeepEquals(Of ResponseSpectrumPoint)

    Public Period, Acceleration As Double

    Public Sub New(ByVal T As Double, ByVal acc As Double)
        Period = T
        Acceleration = acc
    End Sub

    Public Function Clone() As ResponseSpectrumPoint
        Return New Global.StructuralModel.ResponseSpectrumPoint(Period, Acceleration)
    End Function

    Public Function DeepEquals(v As ResponseSpectrumPoint) As Boolean Implements IDeepEquals(Of ResponseSpectrumPoint).DeepEquals
        ' Both values must differ by strictly less than this. For example, periods 1.0 and
        ' 1.00000000005 count as equal, while 1.0 and 1.000001 do not.
        Dim tolerance As Double = 0.0000000001
        With v
            If Not (Math.Abs(.Period - Period) < tolerance) OrElse Not (Math.Abs(.Acceleration - Acceleration) < tolerance) Then Return False
        End With
        Return True
    End Function
End Class
