' Defines the cross-section shapes used by the structural model. An abstract base holds the name,
' unit set, area, second moments, elastic moduli and shear coefficient. Concrete rectangular,
' circular and H-shaped classes add their own dimensions. Each concrete constructor sets the Type
' tag, and DeepEquals checks that tag before casting the other section to its own class.
' ConvertData rescales the area, moments, moduli and dimensions from one Units set to another and
' then adopts the new set, so callers pass the section's current units as oldUnits. Clone rebuilds
' a section through its constructor, copies the remaining values, and gives the copy Units.Clone
' of the original's units.
Imports GeneralTools
Imports CommonClasses
Imports Frame3D

''' <summary>
''' Base for every section shape. Only the shearCoefficient setter raises a change notification
''' here; the numeric section properties are public fields and change without one.
''' </summary>
<Serializable()> Public MustInherit Class ElementSection
    Inherits NotifyPropertyChangedClass
    Implements IDeepEquals(Of ElementSection)

#Region "Fields"
#Region "Units"
    ''' <summary>
    ''' The units used when defining the section
    ''' </summary>
    Public Units As New Units
#End Region 'Units

#Region "The section Name"
    ''' <summary>
    ''' Name also serves as the section's ID. DeepEquals in each shape compares it with =, with no
    ''' numeric tolerance.
    ''' </summary>
    Public Property Name As String

    ''' <summary>
    ''' A section is identified by its name, which is unique in a model; the model's Clone relinks
    ''' elements to the cloned sections through it.
    ''' </summary>
    Public ReadOnly Property ID As String
        Get
            Return Name
        End Get
    End Property
#End Region 'The section Name

#Region "Section analysis model - needed for transformations"
    ''' <summary>
    ''' Analysis-model counterparts of this section. Each shape's Clone copies the frame section
    ''' through its own Clone only when it is set, and otherwise leaves the copy's field Nothing.
    ''' </summary>
    Public AnalysisModelSection_Frame As FrameElementSection
    Public AnalysisModelSection_Cable As CableElementSection
#End Region 'Section analysis model - needed for transformations

#Region "Geometry"
#Region "The Cross Section Type"
    ''' <summary>
    ''' Tag naming the shape. Of these members, only Rectangular, Circular and HSection have classes
    ''' in this file, and each of those sets Type in its constructor.
    ''' </summary>
    Public Enum FigureType
        Rectangular
        Circular
        HSection
        USection
        TSection
        LSection
        RHS
        CHS
        General
    End Enum

    ''' <summary>
    ''' Set by each concrete constructor. DeepEquals compares it first, so a section of a different
    ''' shape returns False before any cast.
    ''' </summary>
    Public Type As FigureType

    ''' <summary>
    ''' Maps the Type tag to a display label; for example, RHS gives "Box" and CHS gives "Pipe". The
    ''' empty-string return is reached only for a value outside the enum's named members.
    ''' </summary>
    Public ReadOnly Property Type_to_string
        Get
            Select Case Type
                Case FigureType.CHS
                    Return "Pipe"
                Case FigureType.Circular
                    Return "Circular"
                Case FigureType.HSection
                    Return "I/Wide Flange"
                Case FigureType.LSection
                    Return "Angle"
                Case FigureType.Rectangular
                    Return "Rectangular"
                Case FigureType.RHS
                    Return "Box"
                Case FigureType.TSection
                    Return "Tee"
                Case FigureType.USection
                    Return "Channel"
                Case FigureType.General
                    Return "General"
            End Select
            Return ""
        End Get
    End Property
#End Region 'The Cross Section Type

#Region "The cross section height"
    ''' <summary>
    ''' Overall depth of the shape: h for the rectangular and H sections, and D for the circular
    ''' one.
    ''' </summary>
    Public MustOverride ReadOnly Property height As Double
#End Region 'The cross section height

#Region "The cross section width"
    ''' <summary>
    ''' Overall width: b for the rectangular and H sections, and D again for the circular one.
    ''' </summary>
    Public MustOverride ReadOnly Property width As Double
#End Region 'The cross section width

#End Region 'Geometry

#Region "The cross section area"
    ''' <summary>
    ''' Section properties are stored values, not derived from the dimensions in this file. The
    ''' constructors leave them at zero and Clone copies them across.
    ''' </summary>
    Public A As Double
#End Region 'The cross section area

#Region "The cross section second moments"
    ''' <summary>
    ''' Second moments of area, converted through ConvertLength4 with the SecondInertiaMoment unit.
    ''' </summary>
    Public Iy As Double
    Public Iz As Double
#End Region 'The cross section second moments

#Region "The cross section elastic moduli"
    ''' <summary>
    ''' Elastic section moduli, converted through ConvertLength3 with the SectionModuli unit.
    ''' </summary>
    Public Wely As Double
    Public Welz As Double
#End Region 'The cross section elastic moduli

#Region "The cross section shear coefficients"

    ''' <summary>
    ''' Defaults to 0.83 for every new section. ConvertData never rescales it, so it is kept as a
    ''' unitless value.
    ''' </summary>
    Private _shearCoefficient As Double = 0.83

    ''' <summary>
    ''' The setter raises a change notification. Clone copies the value through this setter, so the
    ''' copy raises it too.
    ''' </summary>
    Property shearCoefficient As Double
        Get
            Return _shearCoefficient
        End Get
        Set(ByVal value As Double)
            _shearCoefficient = value
            OnPropertyChanged("shearCoefficient")
        End Set
    End Property

#End Region 'The cross section shear coefficient

#End Region 'Field

#Region "Methods"
    ''' <summary>
    ''' Leaves Type at its first enum member, Rectangular, until a derived constructor assigns it.
    ''' </summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' Implementations rescale each unit-bearing value from oldUnits to newUnits and then replace
    ''' Units, so the section is labelled with the units its numbers are now in.
    ''' </summary>
    Public MustOverride Sub ConvertData(oldUnits As Units, newUnits As Units)

    ''' <summary>
    ''' Tolerant comparison: doubles match when they differ by less than 1e-10, while Name and the
    ''' Type tag must match exactly.
    ''' </summary>
    Public MustOverride Function DeepEquals(v As ElementSection) As Boolean Implements IDeepEquals(Of ElementSection).DeepEquals
    ''' <summary>
    ''' Returns a section of the same shape, built through its constructor so that Type is set.
    ''' </summary>
    Public MustOverride Function Clone() As ElementSection
#End Region 'Methods

End Class

''' <summary>
''' Solid rectangle described by width b and height h.
''' </summary>
<Serializable()> Public Class RectangularSection
    Inherits ElementSection
#Region "Fields"
    Public h As Double
    Public b As Double

#End Region 'Fields

#Region "Methods"
    ''' <summary>
    ''' Arguments are width then height, the reverse of the field order; Clone passes (b, h) to
    ''' match.
    ''' </summary>
    Public Sub New(_b As Double, _h As Double)
        b = _b
        h = _h
        Type = FigureType.Rectangular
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
    ''' Area, second moments and section moduli each have their own unit field, separate from the
    ''' cross-section length unit used for h and b, so each value goes from its own old unit to its
    ''' new one. Units is replaced last, after all values are converted.
    ''' </summary>
    Public Overrides Sub ConvertData(oldUnits As Units, newUnits As Units)
        A = UnitsConverter.ConvertLength2(A, oldUnits.Area, newUnits.Area)
        Iy = UnitsConverter.ConvertLength4(Iy, oldUnits.SecondInertiaMoment, newUnits.SecondInertiaMoment)
        Iz = UnitsConverter.ConvertLength4(Iz, oldUnits.SecondInertiaMoment, newUnits.SecondInertiaMoment)
        Wely = UnitsConverter.ConvertLength3(Wely, oldUnits.SectionModuli, newUnits.SectionModuli)
        Welz = UnitsConverter.ConvertLength3(Welz, oldUnits.SectionModuli, newUnits.SectionModuli)
        h = UnitsConverter.ConvertLength(h, oldUnits.Length_Cross_Sections, newUnits.Length_Cross_Sections)
        b = UnitsConverter.ConvertLength(b, oldUnits.Length_Cross_Sections, newUnits.Length_Cross_Sections)
        Units = newUnits
    End Sub

    Overrides Function DeepEquals(v As ElementSection) As Boolean
        ' Absolute, not relative, tolerance: a difference of 5e-11 passes whatever the size of the
        ' values being compared.
        Dim precision As Double = 0.0000000001
        ' Type is checked before the cast, so a section of another shape yields False.
        If Not v.Type = FigureType.Rectangular Then Return False
        Dim section = CType(v, RectangularSection)

        ' Units and the analysis-model sections take no part in this comparison; only the listed
        ' values decide equality. For example, two rectangles whose A differs by 1e-12 and whose
        ' other values are the same compare equal.
        If Not Math.Abs(section.A - A) < precision OrElse
           Not Math.Abs(section.b - b) < precision OrElse
           Not Math.Abs(section.h - h) < precision OrElse
           Not Math.Abs(section.Iy - Iy) < precision OrElse
           Not Math.Abs(section.Iz - Iz) < precision OrElse
           Not section.Name = Name OrElse
           Not Math.Abs(section.shearCoefficient - shearCoefficient) < precision OrElse
           Not Math.Abs(section.Wely - Wely) < precision OrElse
           Not Math.Abs(section.Welz - Welz) < precision Then Return False
        Return True
    End Function

    Overrides Function Clone() As ElementSection
        ' The constructor restores b, h and Type; the With block copies the values the constructor
        ' does not take.
        Dim newRectSection As New RectangularSection(b, h)
        With newRectSection
            .A = A
            .Iy = Iy
            .Iz = Iz
            .Name = Name
            .shearCoefficient = shearCoefficient
            ' Cloned rather than shared, so changing the copy's Units object in place leaves the
            ' original's alone.
            .Units = Units.Clone
            .Wely = Wely
            .Welz = Welz
            If Not AnalysisModelSection_Frame Is Nothing Then
                .AnalysisModelSection_Frame = AnalysisModelSection_Frame.Clone()
            End If
        End With
        Return newRectSection
    End Function

#End Region 'Methods

End Class

''' <summary>
''' Solid circle described by its diameter D, which serves as both height and width.
''' </summary>
<Serializable()> Public Class CircularSection
    Inherits ElementSection

#Region "Fields"
    Public D As Double
#End Region 'Fields

#Region "Methods"

    Public Sub New(_D As Double)
        D = _D
        Type = FigureType.Circular
    End Sub

    Public Overrides ReadOnly Property height As Double
        Get
            Return D
        End Get
    End Property

    Public Overrides ReadOnly Property width As Double
        Get
            Return D
        End Get
    End Property

    ''' <summary>
    ''' Same order as the rectangular section: area, moments and moduli each go through their own
    ''' unit, then D goes through the cross-section length unit, and Units is replaced last.
    ''' </summary>
    Public Overrides Sub ConvertData(oldUnits As Units, newUnits As Units)
        A = UnitsConverter.ConvertLength2(A, oldUnits.Area, newUnits.Area)
        Iy = UnitsConverter.ConvertLength4(Iy, oldUnits.SecondInertiaMoment, newUnits.SecondInertiaMoment)
        Iz = UnitsConverter.ConvertLength4(Iz, oldUnits.SecondInertiaMoment, newUnits.SecondInertiaMoment)
        Wely = UnitsConverter.ConvertLength3(Wely, oldUnits.SectionModuli, newUnits.SectionModuli)
        Welz = UnitsConverter.ConvertLength3(Welz, oldUnits.SectionModuli, newUnits.SectionModuli)
        D = UnitsConverter.ConvertLength(D, oldUnits.Length_Cross_Sections, newUnits.Length_Cross_Sections)
        Units = newUnits
    End Sub

    Overrides Function DeepEquals(v As ElementSection) As Boolean
        Dim precision As Double = 0.0000000001

        ' Type guards the cast, as in the rectangular comparison; D takes the place of b and h in
        ' the field list.
        If Not v.Type = FigureType.Circular Then Return False
        Dim section = CType(v, CircularSection)
        If Not Math.Abs(section.A - A) < precision OrElse
           Not Math.Abs(section.D - D) < precision OrElse
           Not Math.Abs(section.Iy - Iy) < precision OrElse
           Not Math.Abs(section.Iz - Iz) < precision OrElse
           Not section.Name = Name OrElse
           Not Math.Abs(section.shearCoefficient - shearCoefficient) < precision OrElse
           Not Math.Abs(section.Wely - Wely) < precision OrElse
           Not Math.Abs(section.Welz - Welz) < precision Then Return False
        Return True
    End Function

    Overrides Function Clone() As ElementSection
        ' Diameter and Type come from the constructor; the derived properties and a Units copy are
        ' set afterwards.
        Dim newCirclSection As New CircularSection(D)
        With newCirclSection
            .A = A
            .Iy = Iy
            .Iz = Iz
            .Name = Name
            .shearCoefficient = shearCoefficient
            .Units = Units.Clone
            .Wely = Wely
            .Welz = Welz
            If Not AnalysisModelSection_Frame Is Nothing Then
                .AnalysisModelSection_Frame = AnalysisModelSection_Frame.Clone()
            End If
        End With
        Return newCirclSection
    End Function

#End Region 'Methods
End Class

''' <summary>
''' H-shaped section with overall depth h and width b, plus tf, tw and r, all held in the
''' cross-section length unit.
''' </summary>
<Serializable()> Public Class HSection
    Inherits ElementSection
#Region "Fields"
    Public h As Double
    Public b As Double
    Public tf As Double
    Public tw As Double
    Public r As Double
#End Region 'Fields

#Region "Methods"

    ''' <summary>
    ''' Argument order is h, b, tf, tw, r, which Clone repeats; h comes before b here, the reverse
    ''' of RectangularSection's constructor.
    ''' </summary>
    Public Sub New(_h As Double, _b As Double, _tf As Double, _tw As Double, _r As Double)
        h = _h
        b = _b
        tf = _tf
        tw = _tw
        r = _r
        Type = FigureType.HSection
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
    ''' Converts the same derived properties as the other shapes, then all five dimensions with
    ''' Length_Cross_Sections, before adopting newUnits.
    ''' </summary>
    Public Overrides Sub ConvertData(oldUnits As Units, newUnits As Units)
        A = UnitsConverter.ConvertLength2(A, oldUnits.Area, newUnits.Area)
        Iy = UnitsConverter.ConvertLength4(Iy, oldUnits.SecondInertiaMoment, newUnits.SecondInertiaMoment)
        Iz = UnitsConverter.ConvertLength4(Iz, oldUnits.SecondInertiaMoment, newUnits.SecondInertiaMoment)
        Wely = UnitsConverter.ConvertLength3(Wely, oldUnits.SectionModuli, newUnits.SectionModuli)
        Welz = UnitsConverter.ConvertLength3(Welz, oldUnits.SectionModuli, newUnits.SectionModuli)
        h = UnitsConverter.ConvertLength(h, oldUnits.Length_Cross_Sections, newUnits.Length_Cross_Sections)
        b = UnitsConverter.ConvertLength(b, oldUnits.Length_Cross_Sections, newUnits.Length_Cross_Sections)
        tf = UnitsConverter.ConvertLength(tf, oldUnits.Length_Cross_Sections, newUnits.Length_Cross_Sections)
        tw = UnitsConverter.ConvertLength(tw, oldUnits.Length_Cross_Sections, newUnits.Length_Cross_Sections)
        r = UnitsConverter.ConvertLength(r, oldUnits.Length_Cross_Sections, newUnits.Length_Cross_Sections)
        Units = newUnits
    End Sub

    Overrides Function DeepEquals(v As ElementSection) As Boolean
        Dim precision As Double = 0.0000000001
        If Not v.Type = FigureType.HSection Then Return False

        Dim section = CType(v, HSection)
        ' Compares all five dimensions in addition to the shared properties, each within the 1e-10
        ' tolerance.
        If Not Math.Abs(section.A - A) < precision OrElse
           Not Math.Abs(section.h - h) < precision OrElse
           Not Math.Abs(section.b - b) < precision OrElse
           Not Math.Abs(section.tf - tf) < precision OrElse
           Not Math.Abs(section.tw - tw) < precision OrElse
           Not Math.Abs(section.r - r) < precision OrElse
           Not Math.Abs(section.Iy - Iy) < precision OrElse
           Not Math.Abs(section.Iz - Iz) < precision OrElse
           Not section.Name = Name OrElse
           Not Math.Abs(section.shearCoefficient - shearCoefficient) < precision OrElse
           Not Math.Abs(section.Wely - Wely) < precision OrElse
           Not Math.Abs(section.Welz - Welz) < precision Then Return False
        Return True
    End Function

    Overrides Function Clone() As ElementSection
        ' The five dimensions and Type come from the constructor; the remaining values and a
        ' separate Units copy are set in the With block.
        Dim newHSection As New HSection(h, b, tf, tw, r)
        With newHSection
            .A = A
            .Iy = Iy
            .Iz = Iz
            .Name = Name
            .shearCoefficient = shearCoefficient
            .Units = Units.Clone
            .Wely = Wely
            .Welz = Welz
            If Not AnalysisModelSection_Frame Is Nothing Then
                .AnalysisModelSection_Frame = AnalysisModelSection_Frame.Clone()
            End If
        End With
        Return newHSection
    End Function
#End Region 'Methods
End Class
