Imports GeneralTools

''' <summary>
''' One piece of a stress-strain curve, from (eStart, sStart) to (eEnd, sEnd). A quadratic piece
''' also passes through (e3, s3), a cubic one through (e3, s3) and (e4, s4). The section solver's
''' own StressStrainSegment holds the same values.
''' </summary>
<Serializable()> Public Class Material_Segment
    Implements IDeepEquals(Of Material_Segment)

    Public Enum SegmentType
        Constant
        Linear
        Quadratic
        Cubic
    End Enum

    Public Type As SegmentType
    Public eStart, sStart, eEnd, sEnd, e3, s3, e4, s4 As Double

    Public Sub New(ByVal type As SegmentType, ByVal eStart As Double, ByVal sStart As Double,
                   ByVal eEnd As Double, ByVal sEnd As Double, ByVal e3 As Double, ByVal s3 As Double,
                   ByVal e4 As Double, ByVal s4 As Double)
        Me.Type = type
        Me.eStart = eStart
        Me.sStart = sStart
        Me.eEnd = eEnd
        Me.sEnd = sEnd
        Me.e3 = e3
        Me.s3 = s3
        Me.e4 = e4
        Me.s4 = s4
    End Sub

    Public Function Clone() As Material_Segment
        Return New Material_Segment(Type, eStart, sStart, eEnd, sEnd, e3, s3, e4, s4)
    End Function

    Public Overloads Function DeepEquals(ByVal v As Material_Segment) As Boolean Implements IDeepEquals(Of Material_Segment).DeepEquals
        Return v.Type = Type AndAlso v.eStart = eStart AndAlso v.sStart = sStart AndAlso
               v.eEnd = eEnd AndAlso v.sEnd = sEnd AndAlso v.e3 = e3 AndAlso v.s3 = s3 AndAlso
               v.e4 = e4 AndAlso v.s4 = s4
    End Function

End Class
