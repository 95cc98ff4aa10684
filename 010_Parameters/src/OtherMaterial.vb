Imports GeneralTools

''' <summary>
''' General material: its stress-strain curve is the list of segments in Segments, in order of
''' strain. The linear, bilinear, trilinear and parabolic materials inherit it and build Segments
''' from their own values in CreateStressStrainCurve.
''' </summary>
<Serializable()> Public Class OtherMaterial
    Inherits MaterialBaseClass
    Implements IDeepEquals(Of OtherMaterial)

    Public Segments As New List(Of Material_Segment)

    Public Sub New()
        Me.Type = MaterialType.Other
    End Sub

    ''' <summary>
    ''' The general material's segments are given as they are; they are only put in order of
    ''' strain here.
    ''' </summary>
    Public Overridable Sub CreateStressStrainCurve()
        Me.Segments.Sort(Function(s1, s2) s1.eStart.CompareTo(s2.eStart))
    End Sub

    ''' <summary>
    ''' Adds one linear segment between each two consecutive points, given as strain, stress,
    ''' strain, stress, ... in order of increasing strain.
    ''' </summary>
    Protected Sub AddLinearSegments(ByVal ParamArray strainsAndStresses() As Double)
        Dim p = strainsAndStresses
        For i As Integer = 0 To p.Length - 4 Step 2
            Me.Segments.Add(New Material_Segment(Material_Segment.SegmentType.Linear,
                                                 p(i), p(i + 1), p(i + 2), p(i + 3), 0, 0, 0, 0))
        Next
    End Sub

    Public Function Clone() As OtherMaterial
        Dim mat As New OtherMaterial
        Me.CopyTo(mat)
        Return mat
    End Function

    ''' <summary>
    ''' Copies the base values and the segments into mat; the subclasses' Clone starts with it.
    ''' </summary>
    Protected Sub CopyTo(ByVal mat As OtherMaterial)
        With mat
            .units = Me.units.Clone
            .NameUI = Me.NameUI
            .Notes = Me.Notes
            .AssignedToEntity = Me.AssignedToEntity
            .Color = Me.Color
            .Type = Me.Type
            .AllowStrainsOutsideCurve = Me.AllowStrainsOutsideCurve
            .IsDefault = Me.IsDefault
            .Segments.Clear()
            For Each segment As Material_Segment In Me.Segments
                .Segments.Add(segment.Clone)
            Next
        End With
    End Sub

    ''' <summary>
    ''' The base values, then the segments one by one: a subclass whose values give another curve
    ''' differs here.
    ''' </summary>
    Public Overloads Function DeepEquals(ByVal v As OtherMaterial) As Boolean Implements IDeepEquals(Of OtherMaterial).DeepEquals
        If Not MyBase.DeepEquals(v) Then Return False
        Return Tools.CompareLists(v.Segments, Me.Segments)
    End Function

End Class
