Imports Geometry

''' <summary>
''' Height and width report h and b.
''' </summary>
<Serializable()> _
Public Class USection
    Inherits ElementSection

    ''' <summary>
    ''' These five fields are public and can change at any time. ConvertData rewrites them in place,
    ''' and DeepEquals and Clone each read all five. A dimension added here must also be added to
    ''' the constructor and to those three methods, or comparison, copying and conversion will pass
    ''' over it without any error.
    ''' </summary>
    Public h, b, tf, tw, r As Double 'U section radius

    ''' <summary>
    ''' The arguments are stored as given, with no range checks, so zero or negative values are
    ''' accepted. The constructor does not set A, Iy, Iz, Wely, Welz or shearCoefficient, so they
    ''' keep the Double default of 0 until the caller assigns them.
    ''' </summary>
    Sub New(ByVal _h As Double, ByVal _b As Double, ByVal _tf As Double, ByVal _tw As Double, ByVal _r As Double)
        h = _h
        b = _b
        tf = _tf
        tw = _tw
        r = _r
        ' DeepEquals tests this tag before its DirectCast. Clone never assigns Type and depends on
        ' this line for the copy's tag.
        Me.Type = FigureType.USection
    End Sub

    ''' <summary>
    ''' height and width read the fields each time they are called. They follow ConvertData and any
    ''' direct change to h or b at once, with no cached copy to refresh.
    ''' </summary>
    Public Overrides ReadOnly Property height As Double
        Get
            Return h
        End Get
    End Property

    Public Overrides ReadOnly Property width As Double
        Get
            Return b
        End Get
    End Property

    ''' <summary>
    ''' A and the inertias use the Area and SecondInertiaMoment settings and the dimensions use
    ''' Length_Cross_Sections, so each converts by its own unit pair. Units is set last, so oldUnits
    ''' must be the units the values are in now; passing the same pair twice converts twice.
    ''' </summary>
    Public Overrides Sub ConvertData(ByVal oldUnits As CommonClasses.Units, ByVal newUnits As CommonClasses.Units)
        ' Each line converts one member from the value it holds now, and no line reads a member
        ' another line has just changed. The order of these conversions therefore does not matter;
        ' only the Units assignment has to come last.
        A = CommonClasses.UnitsConverter.ConvertLength2(A, oldUnits.Area, newUnits.Area)
        Iy = CommonClasses.UnitsConverter.ConvertLength4(Iy, oldUnits.SecondInertiaMoment, newUnits.SecondInertiaMoment)
        Iz = CommonClasses.UnitsConverter.ConvertLength4(Iz, oldUnits.SecondInertiaMoment, newUnits.SecondInertiaMoment)
        ' The Wel values use a fourth setting, the SectionModuli pair, and go through
        ' ConvertLength3 rather than the 2 and 4 variants used for A and the inertias.
        Wely = CommonClasses.UnitsConverter.ConvertLength3(Wely, oldUnits.SectionModuli, newUnits.SectionModuli)
        Welz = CommonClasses.UnitsConverter.ConvertLength3(Welz, oldUnits.SectionModuli, newUnits.SectionModuli)
        ' shearCoefficient, Name and AnalysisModelSection_Frame are never touched here, so a
        ' change of units leaves them exactly as they were.
        h = CommonClasses.UnitsConverter.ConvertLength(h, oldUnits.Length_Cross_Sections, newUnits.Length_Cross_Sections)
        b = CommonClasses.UnitsConverter.ConvertLength(b, oldUnits.Length_Cross_Sections, newUnits.Length_Cross_Sections)
        tf = CommonClasses.UnitsConverter.ConvertLength(tf, oldUnits.Length_Cross_Sections, newUnits.Length_Cross_Sections)
        tw = CommonClasses.UnitsConverter.ConvertLength(tw, oldUnits.Length_Cross_Sections, newUnits.Length_Cross_Sections)
        r = CommonClasses.UnitsConverter.ConvertLength(r, oldUnits.Length_Cross_Sections, newUnits.Length_Cross_Sections)
        ' If a conversion call throws, the members already converted keep their new values and
        ' Units still names the old units.
        Me.Units = newUnits
    End Sub

    ''' <summary>
    ''' The FigureType check comes before DirectCast, so a section of another kind returns False
    ''' instead of throwing. The cast relies on Type matching the runtime class. v must not be
    ''' Nothing.
    ''' </summary>
    Public Overrides Function DeepEquals(ByVal v As ElementSection) As Boolean
        ' The tolerance is absolute. From about 1e6 upward the gap between neighbouring doubles
        ' exceeds 1e-10, so large values such as inertias must be exactly equal.
        Dim tolerance As Double = 0.0000000001
        ' A section of another shape returns False here even when every shared number matches, for
        ' example a TSection with the same h, b, tf, tw and r.
        If v.Type <> FigureType.USection Then Return False
        Dim vc As USection = DirectCast(v, USection)
        ' A check fails once the absolute gap reaches the tolerance. A of 12.5 against
        ' 12.50000000005 differs by 5e-11 and passes; a gap of 2e-10 returns False. A NaN on
        ' either side makes the >= test False, so a NaN member never causes a mismatch.
        If Math.Abs(vc.A - Me.A) >= tolerance Then Return False
        ' Each pair of members is judged by its own gap, so the result is not transitive. For
        ' values 0, 0.6e-10 and 1.2e-10, each matches its neighbour, yet the first and last differ
        ' by 1.2e-10 and do not match.
        If Math.Abs(vc.h - Me.h) >= tolerance Then Return False
        If Math.Abs(vc.b - Me.b) >= tolerance Then Return False
        If Math.Abs(vc.tf - Me.tf) >= tolerance Then Return False
        If Math.Abs(vc.tw - Me.tw) >= tolerance Then Return False
        If Math.Abs(vc.r - Me.r) >= tolerance Then Return False
        If Math.Abs(vc.Iy - Me.Iy) >= tolerance Then Return False
        If Math.Abs(vc.Iz - Me.Iz) >= tolerance Then Return False
        ' Units and AnalysisModelSection_Frame are not compared, so the same numbers in different
        ' units count as equal.
        If vc.Name <> Me.Name Then Return False
        ' shearCoefficient is compared with the same tolerance even though ConvertData never
        ' changes it.
        If Math.Abs(vc.shearCoefficient - Me.shearCoefficient) >= tolerance Then Return False
        If Math.Abs(vc.Wely - Me.Wely) >= tolerance Then Return False
        If Math.Abs(vc.Welz - Me.Welz) >= tolerance Then Return False
        ' The method reaches this line only when no check returned early. The first mismatch ends
        ' it, so reordering the checks changes how soon a difference is found but never the
        ' result.
        Return True
    End Function

    ''' <summary>
    ''' The constructor sets the dimensions and Type; the rest is copied here. Units and the
    ''' analysis section go through their own Clone, and the analysis section stays unset when the
    ''' source has none.
    ''' </summary>
    Public Overrides Function Clone() As ElementSection
        ' The arguments are all Doubles and go in positionally as h, b, tf, tw, r. Swapping two of
        ' them would still compile but would build a copy that DeepEquals rejects.
        Dim res As New USection(h, b, tf, tw, r)
        With res
            .A = A
            .Iy = Iy
            .Iz = Iz
            .Name = Name
            .shearCoefficient = shearCoefficient
            ' Units.Clone is called with no Nothing check, unlike AnalysisModelSection_Frame
            ' below, so the source must have Units set.
            .Units = Units.Clone
            .Wely = Wely
            .Welz = Welz
            If AnalysisModelSection_Frame IsNot Nothing Then .AnalysisModelSection_Frame = AnalysisModelSection_Frame.Clone
        End With
        ' The declared return type is ElementSection, so a caller that needs h, b, tf, tw or r
        ' casts the result back. That cast succeeds because res was built as a USection.
        Return res
    End Function

End Class

''' <summary>
''' Same fields and rules as USection, tagged FigureType.TSection.
''' </summary>
<Serializable()> _
Public Class TSection
    Inherits ElementSection

    ''' <summary>
    ''' These fields have the same layout as USection. Only the FigureType tag set in the
    ''' constructor tells the two classes apart in DeepEquals.
    ''' </summary>
    Public h, b, tf, tw, r As Double 'T section radius

    Sub New(ByVal _h As Double, ByVal _b As Double, ByVal _tf As Double, ByVal _tw As Double, ByVal _r As Double)
        h = _h
        b = _b
        tf = _tf
        tw = _tw
        r = _r
        ' Because DeepEquals tests this tag first, a TSection is never equal to a USection holding
        ' identical numbers.
        Me.Type = FigureType.TSection
    End Sub

    Public Overrides ReadOnly Property height As Double
        Get
            Return h
        End Get
    End Property

    Public Overrides ReadOnly Property width As Double
        Get
            Return b
        End Get
    End Property

    ''' <summary>
    ''' Same unit pairs and order as USection.ConvertData.
    ''' </summary>
    Public Overrides Sub ConvertData(ByVal oldUnits As CommonClasses.Units, ByVal newUnits As CommonClasses.Units)
        A = CommonClasses.UnitsConverter.ConvertLength2(A, oldUnits.Area, newUnits.Area)
        Iy = CommonClasses.UnitsConverter.ConvertLength4(Iy, oldUnits.SecondInertiaMoment, newUnits.SecondInertiaMoment)
        Iz = CommonClasses.UnitsConverter.ConvertLength4(Iz, oldUnits.SecondInertiaMoment, newUnits.SecondInertiaMoment)
        Wely = CommonClasses.UnitsConverter.ConvertLength3(Wely, oldUnits.SectionModuli, newUnits.SectionModuli)
        Welz = CommonClasses.UnitsConverter.ConvertLength3(Welz, oldUnits.SectionModuli, newUnits.SectionModuli)
        h = CommonClasses.UnitsConverter.ConvertLength(h, oldUnits.Length_Cross_Sections, newUnits.Length_Cross_Sections)
        b = CommonClasses.UnitsConverter.ConvertLength(b, oldUnits.Length_Cross_Sections, newUnits.Length_Cross_Sections)
        tf = CommonClasses.UnitsConverter.ConvertLength(tf, oldUnits.Length_Cross_Sections, newUnits.Length_Cross_Sections)
        tw = CommonClasses.UnitsConverter.ConvertLength(tw, oldUnits.Length_Cross_Sections, newUnits.Length_Cross_Sections)
        r = CommonClasses.UnitsConverter.ConvertLength(r, oldUnits.Length_Cross_Sections, newUnits.Length_Cross_Sections)
        Me.Units = newUnits
    End Sub

    ''' <summary>
    ''' Same checks and tolerance as USection.DeepEquals, with FigureType.TSection.
    ''' </summary>
    Public Overrides Function DeepEquals(ByVal v As ElementSection) As Boolean
        Dim tolerance As Double = 0.0000000001
        ' The tag is tested before any member, so DeepEquals between a TSection and any other
        ' shape never reaches the numeric checks.
        If v.Type <> FigureType.TSection Then Return False
        Dim vc As TSection = DirectCast(v, TSection)
        If Math.Abs(vc.A - Me.A) >= tolerance Then Return False
        If Math.Abs(vc.h - Me.h) >= tolerance Then Return False
        If Math.Abs(vc.b - Me.b) >= tolerance Then Return False
        If Math.Abs(vc.tf - Me.tf) >= tolerance Then Return False
        If Math.Abs(vc.tw - Me.tw) >= tolerance Then Return False
        If Math.Abs(vc.r - Me.r) >= tolerance Then Return False
        If Math.Abs(vc.Iy - Me.Iy) >= tolerance Then Return False
        If Math.Abs(vc.Iz - Me.Iz) >= tolerance Then Return False
        ' Name uses the String <> operator, which follows the file's Option Compare setting. Under
        ' Binary, names that differ only in case make the sections unequal.
        If vc.Name <> Me.Name Then Return False
        If Math.Abs(vc.shearCoefficient - Me.shearCoefficient) >= tolerance Then Return False
        If Math.Abs(vc.Wely - Me.Wely) >= tolerance Then Return False
        If Math.Abs(vc.Welz - Me.Welz) >= tolerance Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Copies the same members as USection.Clone.
    ''' </summary>
    Public Overrides Function Clone() As ElementSection
        ' The five dimensions pass in constructor order. Every other member, including the
        ' analysis section when present, is set in the With block.
        Dim res As New TSection(h, b, tf, tw, r)
        With res
            .A = A
            .Iy = Iy
            .Iz = Iz
            .Name = Name
            .shearCoefficient = shearCoefficient
            ' As in USection, Units is cloned unconditionally, so a TSection whose Units was never
            ' set cannot go through this line the way it can skip the analysis section.
            .Units = Units.Clone
            .Wely = Wely
            .Welz = Welz
            If AnalysisModelSection_Frame IsNot Nothing Then .AnalysisModelSection_Frame = AnalysisModelSection_Frame.Clone
        End With
        Return res
    End Function

End Class

''' <summary>
''' Has a single thickness t. Height and width report h and b.
''' </summary>
<Serializable()> _
Public Class LSection
    Inherits ElementSection

    ''' <summary>
    ''' This class has four fields, not five. A single t stands where USection and TSection have tf
    ''' and tw, so ConvertData, DeepEquals and Clone each handle four dimensions.
    ''' </summary>
    Public h, b, t, r As Double

    ''' <summary>
    ''' The constructor takes four Doubles in the order h, b, t, r. A call written for the
    ''' five-argument USection or TSection constructor does not compile here.
    ''' </summary>
    Sub New(ByVal _h As Double, ByVal _b As Double, ByVal _t As Double, ByVal _r As Double)
        h = _h
        b = _b
        t = _t
        r = _r
        Me.Type = FigureType.LSection
    End Sub

    Public Overrides ReadOnly Property height As Double
        Get
            Return h
        End Get
    End Property

    Public Overrides ReadOnly Property width As Double
        Get
            Return b
        End Get
    End Property

    ''' <summary>
    ''' Same unit pairs as the other sections. t and r convert with Length_Cross_Sections.
    ''' </summary>
    Public Overrides Sub ConvertData(ByVal oldUnits As CommonClasses.Units, ByVal newUnits As CommonClasses.Units)
        A = CommonClasses.UnitsConverter.ConvertLength2(A, oldUnits.Area, newUnits.Area)
        Iy = CommonClasses.UnitsConverter.ConvertLength4(Iy, oldUnits.SecondInertiaMoment, newUnits.SecondInertiaMoment)
        Iz = CommonClasses.UnitsConverter.ConvertLength4(Iz, oldUnits.SecondInertiaMoment, newUnits.SecondInertiaMoment)
        Wely = CommonClasses.UnitsConverter.ConvertLength3(Wely, oldUnits.SectionModuli, newUnits.SectionModuli)
        Welz = CommonClasses.UnitsConverter.ConvertLength3(Welz, oldUnits.SectionModuli, newUnits.SectionModuli)
        h = CommonClasses.UnitsConverter.ConvertLength(h, oldUnits.Length_Cross_Sections, newUnits.Length_Cross_Sections)
        b = CommonClasses.UnitsConverter.ConvertLength(b, oldUnits.Length_Cross_Sections, newUnits.Length_Cross_Sections)
        ' t and r use the same ConvertLength call and Length_Cross_Sections pair as h and b.
        t = CommonClasses.UnitsConverter.ConvertLength(t, oldUnits.Length_Cross_Sections, newUnits.Length_Cross_Sections)
        r = CommonClasses.UnitsConverter.ConvertLength(r, oldUnits.Length_Cross_Sections, newUnits.Length_Cross_Sections)
        Me.Units = newUnits
    End Sub

    ''' <summary>
    ''' Same checks and tolerance as USection.DeepEquals, with t in place of tf and tw.
    ''' </summary>
    Public Overrides Function DeepEquals(ByVal v As ElementSection) As Boolean
        Dim tolerance As Double = 0.0000000001
        If v.Type <> FigureType.LSection Then Return False
        Dim vc As LSection = DirectCast(v, LSection)
        If Math.Abs(vc.A - Me.A) >= tolerance Then Return False
        If Math.Abs(vc.h - Me.h) >= tolerance Then Return False
        If Math.Abs(vc.b - Me.b) >= tolerance Then Return False
        ' One check on t replaces the separate tf and tw checks of USection. The type test above
        ' already ensures vc is an LSection.
        If Math.Abs(vc.t - Me.t) >= tolerance Then Return False
        If Math.Abs(vc.r - Me.r) >= tolerance Then Return False
        If Math.Abs(vc.Iy - Me.Iy) >= tolerance Then Return False
        If Math.Abs(vc.Iz - Me.Iz) >= tolerance Then Return False
        If vc.Name <> Me.Name Then Return False
        If Math.Abs(vc.shearCoefficient - Me.shearCoefficient) >= tolerance Then Return False
        If Math.Abs(vc.Wely - Me.Wely) >= tolerance Then Return False
        If Math.Abs(vc.Welz - Me.Welz) >= tolerance Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Copies the same members as USection.Clone.
    ''' </summary>
    Public Overrides Function Clone() As ElementSection
        ' Only the four dimensions reach the constructor, which also sets Type to
        ' FigureType.LSection; the shared members follow.
        Dim res = New LSection(h, b, t, r)
        With res
            .A = A
            .Iy = Iy
            .Iz = Iz
            .Name = Name
            .shearCoefficient = shearCoefficient
            .Units = Units.Clone
            .Wely = Wely
            .Welz = Welz
            If AnalysisModelSection_Frame IsNot Nothing Then .AnalysisModelSection_Frame = AnalysisModelSection_Frame.Clone
        End With
        Return res
    End Function

End Class

''' <summary>
''' Has a single thickness t and two radii, r1 and r2, both compared and converted.
''' </summary>
<Serializable()> _
Public Class RHS
    Inherits ElementSection

    ''' <summary>
    ''' The two radii are separate fields. Nothing here checks how r1 and r2 relate to t, to h and
    ''' b, or to each other.
    ''' </summary>
    Public h, b, t, r1, r2 As Double

    Sub New(ByVal _h As Double, ByVal _b As Double, ByVal _t As Double, ByVal _r1 As Double, ByVal _r2 As Double)
        h = _h
        b = _b
        t = _t
        r1 = _r1
        r2 = _r2
        ' DeepEquals on this class compares only against objects carrying this tag.
        Me.Type = FigureType.RHS
    End Sub

    Public Overrides ReadOnly Property height As Double
        Get
            Return h
        End Get
    End Property

    Public Overrides ReadOnly Property width As Double
        Get
            Return b
        End Get
    End Property

    ''' <summary>
    ''' r1 and r2 both convert with Length_Cross_Sections.
    ''' </summary>
    Public Overrides Sub ConvertData(ByVal oldUnits As CommonClasses.Units, ByVal newUnits As CommonClasses.Units)
        A = CommonClasses.UnitsConverter.ConvertLength2(A, oldUnits.Area, newUnits.Area)
        Iy = CommonClasses.UnitsConverter.ConvertLength4(Iy, oldUnits.SecondInertiaMoment, newUnits.SecondInertiaMoment)
        Iz = CommonClasses.UnitsConverter.ConvertLength4(Iz, oldUnits.SecondInertiaMoment, newUnits.SecondInertiaMoment)
        Wely = CommonClasses.UnitsConverter.ConvertLength3(Wely, oldUnits.SectionModuli, newUnits.SectionModuli)
        Welz = CommonClasses.UnitsConverter.ConvertLength3(Welz, oldUnits.SectionModuli, newUnits.SectionModuli)
        h = CommonClasses.UnitsConverter.ConvertLength(h, oldUnits.Length_Cross_Sections, newUnits.Length_Cross_Sections)
        b = CommonClasses.UnitsConverter.ConvertLength(b, oldUnits.Length_Cross_Sections, newUnits.Length_Cross_Sections)
        t = CommonClasses.UnitsConverter.ConvertLength(t, oldUnits.Length_Cross_Sections, newUnits.Length_Cross_Sections)
        ' r1 and r2 are converted one after the other from their own stored values, each with the
        ' Length_Cross_Sections pair.
        r1 = CommonClasses.UnitsConverter.ConvertLength(r1, oldUnits.Length_Cross_Sections, newUnits.Length_Cross_Sections)
        r2 = CommonClasses.UnitsConverter.ConvertLength(r2, oldUnits.Length_Cross_Sections, newUnits.Length_Cross_Sections)
        Me.Units = newUnits
    End Sub

    ''' <summary>
    ''' Same checks and tolerance as USection.DeepEquals, over t, r1 and r2.
    ''' </summary>
    Public Overrides Function DeepEquals(ByVal v As ElementSection) As Boolean
        Dim tolerance As Double = 0.0000000001
        If v.Type <> FigureType.RHS Then Return False
        Dim vc As RHS = DirectCast(v, RHS)
        If Math.Abs(vc.A - Me.A) >= tolerance Then Return False
        If Math.Abs(vc.h - Me.h) >= tolerance Then Return False
        If Math.Abs(vc.b - Me.b) >= tolerance Then Return False
        If Math.Abs(vc.t - Me.t) >= tolerance Then Return False
        ' r1 is compared with r1 and r2 with r2. A section with the two radii swapped is equal
        ' only if both values still fall within the tolerance.
        If Math.Abs(vc.r1 - Me.r1) >= tolerance Then Return False
        If Math.Abs(vc.r2 - Me.r2) >= tolerance Then Return False
        If Math.Abs(vc.Iy - Me.Iy) >= tolerance Then Return False
        If Math.Abs(vc.Iz - Me.Iz) >= tolerance Then Return False
        If vc.Name <> Me.Name Then Return False
        If Math.Abs(vc.shearCoefficient - Me.shearCoefficient) >= tolerance Then Return False
        If Math.Abs(vc.Wely - Me.Wely) >= tolerance Then Return False
        If Math.Abs(vc.Welz - Me.Welz) >= tolerance Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Copies the same members as USection.Clone.
    ''' </summary>
    Public Overrides Function Clone() As ElementSection
        ' The five Doubles go in as h, b, t, r1, r2. Swapping r1 and r2 would compile and give a
        ' copy that compares unequal to its source.
        Dim res = New RHS(h, b, t, r1, r2)
        With res
            .A = A
            .Iy = Iy
            .Iz = Iz
            .Name = Name
            .shearCoefficient = shearCoefficient
            .Units = Units.Clone
            .Wely = Wely
            .Welz = Welz
            If AnalysisModelSection_Frame IsNot Nothing Then .AnalysisModelSection_Frame = AnalysisModelSection_Frame.Clone
        End With
        Return res
    End Function

End Class

''' <summary>
''' Height and width both report D.
''' </summary>
<Serializable()> _
Public Class CHS
    Inherits ElementSection

    ''' <summary>
    ''' With only D and t stored, ConvertData, DeepEquals and Clone each handle two dimensions, and
    ''' D serves as both outer sizes.
    ''' </summary>
    Public D, t As Double

    Sub New(ByVal _D As Double, ByVal _t As Double)
        D = _D
        t = _t
        Me.Type = FigureType.CHS
    End Sub

    Public Overrides ReadOnly Property height As Double
        Get
            Return D
        End Get
    End Property

    ''' <summary>
    ''' width returns the same D as height, so the two are equal for every CHS, whatever D holds.
    ''' </summary>
    Public Overrides ReadOnly Property width As Double
        Get
            Return D
        End Get
    End Property

    ''' <summary>
    ''' Only D and t are dimensions here. Both convert with Length_Cross_Sections.
    ''' </summary>
    Public Overrides Sub ConvertData(ByVal oldUnits As CommonClasses.Units, ByVal newUnits As CommonClasses.Units)
        A = CommonClasses.UnitsConverter.ConvertLength2(A, oldUnits.Area, newUnits.Area)
        Iy = CommonClasses.UnitsConverter.ConvertLength4(Iy, oldUnits.SecondInertiaMoment, newUnits.SecondInertiaMoment)
        Iz = CommonClasses.UnitsConverter.ConvertLength4(Iz, oldUnits.SecondInertiaMoment, newUnits.SecondInertiaMoment)
        Wely = CommonClasses.UnitsConverter.ConvertLength3(Wely, oldUnits.SectionModuli, newUnits.SectionModuli)
        Welz = CommonClasses.UnitsConverter.ConvertLength3(Welz, oldUnits.SectionModuli, newUnits.SectionModuli)
        ' D and t use Length_Cross_Sections. A, the inertias and the Wel values above use the same
        ' pairs as in the other sections.
        D = CommonClasses.UnitsConverter.ConvertLength(D, oldUnits.Length_Cross_Sections, newUnits.Length_Cross_Sections)
        t = CommonClasses.UnitsConverter.ConvertLength(t, oldUnits.Length_Cross_Sections, newUnits.Length_Cross_Sections)
        Me.Units = newUnits
    End Sub

    ''' <summary>
    ''' Same checks and tolerance as USection.DeepEquals, over D and t.
    ''' </summary>
    Public Overrides Function DeepEquals(ByVal v As ElementSection) As Boolean
        Dim tolerance As Double = 0.0000000001
        If v.Type <> FigureType.CHS Then Return False
        Dim vc As CHS = DirectCast(v, CHS)
        If Math.Abs(vc.A - Me.A) >= tolerance Then Return False
        ' D is checked once even though it stands behind both height and width.
        If Math.Abs(vc.D - Me.D) >= tolerance Then Return False
        If Math.Abs(vc.t - Me.t) >= tolerance Then Return False
        If Math.Abs(vc.Iy - Me.Iy) >= tolerance Then Return False
        If Math.Abs(vc.Iz - Me.Iz) >= tolerance Then Return False
        If vc.Name <> Me.Name Then Return False
        If Math.Abs(vc.shearCoefficient - Me.shearCoefficient) >= tolerance Then Return False
        If Math.Abs(vc.Wely - Me.Wely) >= tolerance Then Return False
        If Math.Abs(vc.Welz - Me.Welz) >= tolerance Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Copies the same members as USection.Clone.
    ''' </summary>
    Public Overrides Function Clone() As ElementSection
        ' Only D and t reach the constructor. Clone never assigns Type and relies on the
        ' constructor to set it, as in the other classes.
        Dim res = New CHS(D, t)
        With res
            .A = A
            .Iy = Iy
            .Iz = Iz
            .Name = Name
            .shearCoefficient = shearCoefficient
            .Units = Units.Clone
            .Wely = Wely
            .Welz = Welz
            If AnalysisModelSection_Frame IsNot Nothing Then .AnalysisModelSection_Frame = AnalysisModelSection_Frame.Clone
        End With
        Return res
    End Function
End Class

''' <summary>
''' Only h and b are stored; A and the inertias are set directly rather than derived from a shape.
''' </summary>
<Serializable()> _
Public Class General
    Inherits ElementSection

    ''' <summary>
    ''' h and b are the only dimensions stored. Every other property of the section lives in the
    ''' shared members the caller sets after construction.
    ''' </summary>
    Public h, b As Double

    ''' <summary>
    ''' After construction, A, the inertias, the Wel values and shearCoefficient stay 0 until
    ''' assigned. No code here ties them to h or b.
    ''' </summary>
    Sub New(ByVal _h As Double, ByVal _b As Double)
        h = _h
        b = _b
        Me.Type = FigureType.General
    End Sub

    Public Overrides ReadOnly Property height As Double
        Get
            Return h
        End Get
    End Property

    Public Overrides ReadOnly Property width As Double
        Get
            Return b
        End Get
    End Property

    ''' <summary>
    ''' Only h and b convert with Length_Cross_Sections, next to A and the inertias.
    ''' </summary>
    Public Overrides Sub ConvertData(ByVal oldUnits As CommonClasses.Units, ByVal newUnits As CommonClasses.Units)
        ' A and the inertias are converted as stored values; nothing in this method recomputes
        ' them from h and b.
        A = CommonClasses.UnitsConverter.ConvertLength2(A, oldUnits.Area, newUnits.Area)
        Iy = CommonClasses.UnitsConverter.ConvertLength4(Iy, oldUnits.SecondInertiaMoment, newUnits.SecondInertiaMoment)
        Iz = CommonClasses.UnitsConverter.ConvertLength4(Iz, oldUnits.SecondInertiaMoment, newUnits.SecondInertiaMoment)
        Wely = CommonClasses.UnitsConverter.ConvertLength3(Wely, oldUnits.SectionModuli, newUnits.SectionModuli)
        Welz = CommonClasses.UnitsConverter.ConvertLength3(Welz, oldUnits.SectionModuli, newUnits.SectionModuli)
        h = CommonClasses.UnitsConverter.ConvertLength(h, oldUnits.Length_Cross_Sections, newUnits.Length_Cross_Sections)
        b = CommonClasses.UnitsConverter.ConvertLength(b, oldUnits.Length_Cross_Sections, newUnits.Length_Cross_Sections)
        Me.Units = newUnits
    End Sub

    ''' <summary>
    ''' Same checks and tolerance as USection.DeepEquals, over h and b only.
    ''' </summary>
    Public Overrides Function DeepEquals(ByVal v As ElementSection) As Boolean
        Dim tolerance As Double = 0.0000000001
        If v.Type <> FigureType.General Then Return False
        Dim vc As General = DirectCast(v, General)
        ' Two General sections with equal h and b but different A or inertias fail here, because
        ' those members are compared as values in their own right.
        If Math.Abs(vc.A - Me.A) >= tolerance Then Return False
        If Math.Abs(vc.h - Me.h) >= tolerance Then Return False
        If Math.Abs(vc.b - Me.b) >= tolerance Then Return False
        If Math.Abs(vc.Iy - Me.Iy) >= tolerance Then Return False
        If Math.Abs(vc.Iz - Me.Iz) >= tolerance Then Return False
        If vc.Name <> Me.Name Then Return False
        If Math.Abs(vc.shearCoefficient - Me.shearCoefficient) >= tolerance Then Return False
        If Math.Abs(vc.Wely - Me.Wely) >= tolerance Then Return False
        If Math.Abs(vc.Welz - Me.Welz) >= tolerance Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Copies the same members as USection.Clone.
    ''' </summary>
    Public Overrides Function Clone() As ElementSection
        ' h and b are the only constructor arguments. A and the inertias reach the copy only
        ' through the assignments in the With block.
        Dim res = New General(h, b)
        With res
            .A = A
            .Iy = Iy
            .Iz = Iz
            .Name = Name
            .shearCoefficient = shearCoefficient
            .Units = Units.Clone
            .Wely = Wely
            .Welz = Welz
            ' The analysis section is cloned only when the source has one. When the source has
            ' none, this method assigns nothing to the copy's AnalysisModelSection_Frame.
            If AnalysisModelSection_Frame IsNot Nothing Then .AnalysisModelSection_Frame = AnalysisModelSection_Frame.Clone
        End With
        Return res
    End Function
End Class
