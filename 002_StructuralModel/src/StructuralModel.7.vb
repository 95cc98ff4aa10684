' Rebuilds the whole structural model from a line-oriented text file in one forward pass. It
' fills, in a fixed order, project info, units, materials, cross sections, response spectrum and
' time history functions, analysis cases, load combinations, parameters, view options, nodes and
' frames. Each value sits on its own line, usually behind a label that Replace strips before
' conversion, while section headers and footers are consumed by reads whose result is discarded.
' Later sections find earlier ones by Name, so the order in the file is also the order of
' dependency: frames need nodes, materials and sections, and loads need analysis cases. After the
' last frame, a check rejects any node that no frame touches.
Option Strict On

Imports GeneralTools
Imports CommonClasses
Imports System.IO

Partial Public Class StructuralModel
    Inherits NotifyPropertyChangedClass
    Implements IDeepEquals(Of StructuralModel)

#Region "File management commands"

    ''' <summary>
    ''' Reads the file named by fname from top to bottom and replaces the contents of the model's
    ''' collections with what it finds. txtVersion returns the text of the version line to the
    ''' caller, but every file is read with the same layout whatever that line says. Each read
    ''' assumes the exact line sequence of the format, so a missing, extra or reordered line shifts
    ''' every later read, and this usually ends in a conversion or Enum.Parse exception. Collections
    ''' are cleared section by section as they are reached, so a failure partway leaves earlier
    ''' sections replaced and later ones still holding the previous model.
    ''' </summary>
    Public Sub ImportTextFile(ByVal fname As String, ByRef txtVersion As String)
        Dim line As String
        Dim dummyLc As LoadCombination
        Dim dummyNode As Node
        Dim dummyFrame As Frame

        ' These counts come from the 'Number of nodes' and 'Number of frames' lines. The loops run
        ' exactly that many times, so each count must equal the number of blocks that follow it.
        Dim NumberOfNodes As Integer
        Dim NumberOfFrames As Integer

        ' The reader is disposed when the Using block ends, including when a parse error or the
        ' geometry check throws. If the file ends early, ReadLine returns Nothing and the next
        ' .Replace call on it throws NullReferenceException.
        Using Stream As New StreamReader(fname)

        ' The first line is discarded. The second line carries 'Version: ', and its remainder goes
        ' back to the caller through txtVersion. Two more lines are then skipped before the
        ' project data.
        line = Stream.ReadLine()
        line = Stream.ReadLine()
        txtVersion = line.Replace("Version: ", "")
        line = Stream.ReadLine()
        line = Stream.ReadLine()

        'generale
        With ProjectInfo
            ' Twelve labelled lines are read in exactly this order. A label whose text differs
            ' from the one expected is not removed and stays in the value. Replace strips every
            ' occurrence of the label text, not only a leading one.
            .Checker = Stream.ReadLine().Replace("Checker: ", "")
            .ClientName = Stream.ReadLine().Replace("ClientName: ", "")
            .CompanyName = Stream.ReadLine().Replace("CompanyName: ", "")
            .Engineer = Stream.ReadLine().Replace("Engineer: ", "")
            .IssueNumber = Stream.ReadLine().Replace("IssueNumber: ", "")
            .ModelDescription = Stream.ReadLine().Replace("ModelDescription: ", "")
            .ModelName = Stream.ReadLine().Replace("ModelName: ", "")
            .ProjectName = Stream.ReadLine().Replace("ProjectName: ", "")
            .ProjectNumber = Stream.ReadLine().Replace("ProjectNumber: ", "")
            .RevisionNumber = Stream.ReadLine().Replace("RevisionNumber: ", "")
            .Supervisor = Stream.ReadLine().Replace("Supervisor: ", "")
            ' DateTime.Parse follows the current culture, so a date written under another
            ' culture's format may fail to parse, or an ambiguous one may come back with day and
            ' month swapped.
            ._Date = DateTime.Parse(Stream.ReadLine().Replace("Date: ", ""))
        End With
        ' Three lines separate the project block from the units block.
        line = Stream.ReadLine()
        line = Stream.ReadLine()
        line = Stream.ReadLine()

        'units
        With units
            ' Twenty unit lines follow. Each one is converted with Enum.Parse, which matches
            ' member names case-sensitively, also accepts numeric text, and throws
            ' ArgumentException for an unknown name. Several labels map onto one enum type: Force,
            ' Moment Force, Specific Weight Force and Stiffness Force all parse as
            ' UnitsEnums.Force.
            .Acceleration = CType([Enum].Parse(GetType(UnitsEnums.Acceleration), Stream.ReadLine.Replace("Acceleration: ", "")), UnitsEnums.Acceleration)
            .Angle = CType([Enum].Parse(GetType(UnitsEnums.Angle), Stream.ReadLine.Replace("Angle: ", "")), UnitsEnums.Angle)
            .Area = CType([Enum].Parse(GetType(UnitsEnums.Length2), Stream.ReadLine.Replace("Area: ", "")), UnitsEnums.Length2)
            ' The elasticity modulus and stress units are passed to convertTextToStress together
            ' with their target instead of going through Enum.Parse here. The label
            ' 'ElastisityModulus: ' must match the file character for character.
            convertTextToStress(Stream.ReadLine.Replace("ElastisityModulus: ", ""), .ElastisityModulus)
            .Force = CType([Enum].Parse(GetType(UnitsEnums.Force), Stream.ReadLine.Replace("Force: ", "")), UnitsEnums.Force)
            .Length = CType([Enum].Parse(GetType(UnitsEnums.Length), Stream.ReadLine.Replace("Length: ", "")), UnitsEnums.Length)
            .Length_Cross_Sections = CType([Enum].Parse(GetType(UnitsEnums.Length), Stream.ReadLine.Replace("Length (Cross Sections): ", "")), UnitsEnums.Length)
            .Length_Displacements = CType([Enum].Parse(GetType(UnitsEnums.Length), Stream.ReadLine.Replace("Length (Displacements): ", "")), UnitsEnums.Length)
            .Mass = CType([Enum].Parse(GetType(UnitsEnums.Mass), Stream.ReadLine.Replace("Mass: ", "")), UnitsEnums.Mass)
            .Moment_Force = CType([Enum].Parse(GetType(UnitsEnums.Force), Stream.ReadLine.Replace("Moment Force: ", "")), UnitsEnums.Force)
            .Moment_Length = CType([Enum].Parse(GetType(UnitsEnums.Length), Stream.ReadLine.Replace("Moment Length: ", "")), UnitsEnums.Length)
            .SecondInertiaMoment = CType([Enum].Parse(GetType(UnitsEnums.Length4), Stream.ReadLine.Replace("Second Inertia Moment: ", "")), UnitsEnums.Length4)
            .SectionModuli = CType([Enum].Parse(GetType(UnitsEnums.Length3), Stream.ReadLine.Replace("SectionModuli: ", "")), UnitsEnums.Length3)
            .SpecificWeight_Force = CType([Enum].Parse(GetType(UnitsEnums.Force), Stream.ReadLine.Replace("Specific Weight Force: ", "")), UnitsEnums.Force)
            .SpecificWeight_Length = CType([Enum].Parse(GetType(UnitsEnums.Length3), Stream.ReadLine.Replace("Specific Weight Length: ", "")), UnitsEnums.Length3)
            .Stiffness_Force = CType([Enum].Parse(GetType(UnitsEnums.Force), Stream.ReadLine.Replace("Stiffness Force: ", "")), UnitsEnums.Force)
            .Stiffness_Length = CType([Enum].Parse(GetType(UnitsEnums.Length), Stream.ReadLine.Replace("Stiffness Length: ", "")), UnitsEnums.Length)
            convertTextToStress(Stream.ReadLine.Replace("Stress: ", ""), .Stress)
            .Temperature = CType([Enum].Parse(GetType(UnitsEnums.Temperature), Stream.ReadLine.Replace("Temperature: ", "")), UnitsEnums.Temperature)
            ' The unit system type is read last. From here on, units is assigned as the Units of
            ' the materials, sections, functions, analysis cases, parameters, nodes and frames
            ' built below.
            .Type = CType([Enum].Parse(GetType(CommonClasses.Units.UnitsType), Stream.ReadLine.Replace("Type: ", "")), CommonClasses.Units.UnitsType)
        End With
        line = Stream.ReadLine()
        line = Stream.ReadLine()
        line = Stream.ReadLine()

        'material type
        Dim dummyMaterial As Material
        ' Materials is emptied first, so the file replaces the list rather than extending it. Of
        ' the three reads just above and the one below, the last one already delivers the first
        ' material's Name line, or the end marker if there are no materials.
        Materials.Clear()
        line = Stream.ReadLine()
        ' The loop stops only when the line that would start a block equals the end marker
        ' exactly, trailing spaces included. An empty section is simply the marker on that line.
        While (line <> "******MATERIAL PROPERTIES - END******")
            dummyMaterial = New Material
            ' The Name line was already read into line, either before the loop or at its end, so
            ' only the four value lines remain to be read here.
            dummyMaterial.Name = line.Replace("Name: ", "")
            ' Under Option Strict, CType from String to Double uses the Visual Basic conversion
            ' rules with the current culture. The decimal separator written in the file must
            ' therefore match that culture.
            dummyMaterial.E = CType(Stream.ReadLine().Replace("Elasticity modulus: ", ""), Double)
            dummyMaterial.G = CType(Stream.ReadLine().Replace("Shear modulus: ", ""), Double)
            dummyMaterial.gama = CType(Stream.ReadLine().Replace("Specific weight: ", ""), Double)
            dummyMaterial.aTemp = CType(Stream.ReadLine().Replace("Temperature factor: ", ""), Double)
            ' Every material takes the model's current units, which were read just above.
            dummyMaterial.Units = units
            Materials.Add(dummyMaterial)
            line = Stream.ReadLine()
        End While

        ' Two lines separate the material end marker from the first section's Name line.
        line = Stream.ReadLine()
        line = Stream.ReadLine()

        'cross sections
        Dim dummySectionName As String
        ' The dummy_ values are shared by all section blocks. Each Case assigns every variable it
        ' uses before using it, so no value carries over from the previous section. For example,
        ' dummy_R2 is written and read only in the RHS branch.
        Dim dummySectionType As ElementSection.FigureType
        Dim dummy_D As Double
        Dim dummy_h As Double
        Dim dummy_b As Double
        Dim dummy_tWeb As Double
        Dim dummy_tFlange As Double
        Dim dummy_R1 As Double
        Dim dummy_R2 As Double
        Dim dummy_A As Double
        Dim dummy_Iy As Double
        Dim dummy_Iz As Double
        Dim dummy_Wel1y As Double
        Dim dummy_Wel2y As Double
        Dim dummy_shearCoefficient As Double

        ' Each section block is a Name line, then a Type line naming an ElementSection.FigureType,
        ' then that shape's dimension lines, then the same six property lines: A, Iy, Iz, Wely,
        ' Welz and Shear coefficient. The type decides how many dimension lines come first: CHS
        ' reads two (D, t), while RHS reads five (h, b, t, r1, r2).
        ElementSections.Clear()
        line = Stream.ReadLine()
        While (line <> "******CROSS SECTIONS - END******")
            dummySectionName = line.Replace("Name: ", "")
            dummySectionType = CType([Enum].Parse(GetType(ElementSection.FigureType), Stream.ReadLine().Replace("Type: ", "")), ElementSection.FigureType)
            ' A FigureType with no Case below reads no further lines. The read at the bottom of
            ' the loop then takes that block's first value line as the next Name.
            Select Case dummySectionType
                Case ElementSection.FigureType.CHS
                    dummy_D = CType(Stream.ReadLine().Replace("D: ", ""), Double)
                    dummy_tWeb = CType(Stream.ReadLine().Replace("t: ", ""), Double)
                    dummy_A = CType(Stream.ReadLine().Replace("A: ", ""), Double)
                    dummy_Iy = CType(Stream.ReadLine().Replace("Iy: ", ""), Double)
                    dummy_Iz = CType(Stream.ReadLine().Replace("Iz: ", ""), Double)
                    dummy_Wel1y = CType(Stream.ReadLine().Replace("Wely: ", ""), Double)
                    dummy_Wel2y = CType(Stream.ReadLine().Replace("Welz: ", ""), Double)
                    dummy_shearCoefficient = CType(Stream.ReadLine().Replace("Shear coefficient: ", ""), Double)

                    ' The shape is built from its dimensions first, and its section properties are
                    ' assigned afterwards. The file's values are therefore the ones left on the
                    ' section, whatever the constructor set.
                    Dim dummyCircleTubularSection As New CHS(dummy_D, dummy_tWeb)
                    dummyCircleTubularSection.Name = dummySectionName
                    dummyCircleTubularSection.A = dummy_A
                    dummyCircleTubularSection.Iy = dummy_Iy
                    dummyCircleTubularSection.Iz = dummy_Iz
                    dummyCircleTubularSection.Wely = dummy_Wel1y
                    dummyCircleTubularSection.Welz = dummy_Wel2y
                    dummyCircleTubularSection.shearCoefficient = dummy_shearCoefficient
                    dummyCircleTubularSection.Units = units
                    ' Sections are appended in file order. Frames later pick the first section
                    ' whose Name matches, so duplicate names resolve to the earliest one.
                    ElementSections.Add(dummyCircleTubularSection)
                Case ElementSection.FigureType.Circular
                    dummy_D = CType(Stream.ReadLine().Replace("D: ", ""), Double)
                    dummy_A = CType(Stream.ReadLine().Replace("A: ", ""), Double)
                    dummy_Iy = CType(Stream.ReadLine().Replace("Iy: ", ""), Double)
                    dummy_Iz = CType(Stream.ReadLine().Replace("Iz: ", ""), Double)
                    dummy_Wel1y = CType(Stream.ReadLine().Replace("Wely: ", ""), Double)
                    dummy_Wel2y = CType(Stream.ReadLine().Replace("Welz: ", ""), Double)
                    dummy_shearCoefficient = CType(Stream.ReadLine().Replace("Shear coefficient: ", ""), Double)

                    ' A circular section has a single dimension line, D. The rest of the block is
                    ' the common six property lines.
                    Dim dummyCircleSection As New CircularSection(dummy_D)
                    dummyCircleSection.Name = dummySectionName
                    dummyCircleSection.A = dummy_A
                    dummyCircleSection.Iy = dummy_Iy
                    dummyCircleSection.Iz = dummy_Iz
                    dummyCircleSection.Wely = dummy_Wel1y
                    dummyCircleSection.Welz = dummy_Wel2y
                    dummyCircleSection.shearCoefficient = dummy_shearCoefficient
                    dummyCircleSection.Units = units
                    ElementSections.Add(dummyCircleSection)
                Case ElementSection.FigureType.General
                    dummy_h = CType(Stream.ReadLine().Replace("h: ", ""), Double)
                    dummy_b = CType(Stream.ReadLine().Replace("b: ", ""), Double)
                    dummy_A = CType(Stream.ReadLine().Replace("A: ", ""), Double)
                    dummy_Iy = CType(Stream.ReadLine().Replace("Iy: ", ""), Double)
                    dummy_Iz = CType(Stream.ReadLine().Replace("Iz: ", ""), Double)
                    dummy_Wel1y = CType(Stream.ReadLine().Replace("Wely: ", ""), Double)
                    dummy_Wel2y = CType(Stream.ReadLine().Replace("Welz: ", ""), Double)
                    dummy_shearCoefficient = CType(Stream.ReadLine().Replace("Shear coefficient: ", ""), Double)

                    ' General sections read only an overall h and b before the six properties.
                    Dim dummyGeneralSection As New General(dummy_h, dummy_b)
                    dummyGeneralSection.Name = dummySectionName
                    dummyGeneralSection.A = dummy_A
                    dummyGeneralSection.Iy = dummy_Iy
                    dummyGeneralSection.Iz = dummy_Iz
                    dummyGeneralSection.Wely = dummy_Wel1y
                    dummyGeneralSection.Welz = dummy_Wel2y
                    dummyGeneralSection.shearCoefficient = dummy_shearCoefficient
                    dummyGeneralSection.Units = units
                    ElementSections.Add(dummyGeneralSection)
                Case ElementSection.FigureType.HSection
                    dummy_h = CType(Stream.ReadLine().Replace("h: ", ""), Double)
                    dummy_b = CType(Stream.ReadLine().Replace("b: ", ""), Double)
                    ' Flange and web thickness have separate labels here, 'tf: ' and 'tw: ', while
                    ' CHS, LSection and RHS use a single 't: '.
                    dummy_tFlange = CType(Stream.ReadLine().Replace("tf: ", ""), Double)
                    dummy_tWeb = CType(Stream.ReadLine().Replace("tw: ", ""), Double)
                    dummy_R1 = CType(Stream.ReadLine().Replace("r: ", ""), Double)
                    dummy_A = CType(Stream.ReadLine().Replace("A: ", ""), Double)
                    dummy_Iy = CType(Stream.ReadLine().Replace("Iy: ", ""), Double)
                    dummy_Iz = CType(Stream.ReadLine().Replace("Iz: ", ""), Double)
                    dummy_Wel1y = CType(Stream.ReadLine().Replace("Wely: ", ""), Double)
                    dummy_Wel2y = CType(Stream.ReadLine().Replace("Welz: ", ""), Double)
                    dummy_shearCoefficient = CType(Stream.ReadLine().Replace("Shear coefficient: ", ""), Double)

                    Dim dummyHSection As New HSection(dummy_h, dummy_b, dummy_tFlange, dummy_tWeb, dummy_R1)
                    dummyHSection.Name = dummySectionName
                    dummyHSection.A = dummy_A
                    dummyHSection.Iy = dummy_Iy
                    dummyHSection.Iz = dummy_Iz
                    dummyHSection.Wely = dummy_Wel1y
                    dummyHSection.Welz = dummy_Wel2y
                    dummyHSection.shearCoefficient = dummy_shearCoefficient
                    dummyHSection.Units = units
                    ElementSections.Add(dummyHSection)
                Case ElementSection.FigureType.LSection
                    dummy_h = CType(Stream.ReadLine().Replace("h: ", ""), Double)
                    dummy_b = CType(Stream.ReadLine().Replace("b: ", ""), Double)
                    dummy_tWeb = CType(Stream.ReadLine().Replace("t: ", ""), Double)
                    dummy_R1 = CType(Stream.ReadLine().Replace("r: ", ""), Double)
                    dummy_A = CType(Stream.ReadLine().Replace("A: ", ""), Double)
                    dummy_Iy = CType(Stream.ReadLine().Replace("Iy: ", ""), Double)
                    dummy_Iz = CType(Stream.ReadLine().Replace("Iz: ", ""), Double)
                    dummy_Wel1y = CType(Stream.ReadLine().Replace("Wely: ", ""), Double)
                    dummy_Wel2y = CType(Stream.ReadLine().Replace("Welz: ", ""), Double)
                    dummy_shearCoefficient = CType(Stream.ReadLine().Replace("Shear coefficient: ", ""), Double)

                    ' The L section passes one thickness and one radius, in the order h, b, t, r.
                    Dim dummyLSection As New LSection(dummy_h, dummy_b, dummy_tWeb, dummy_R1)
                    dummyLSection.Name = dummySectionName
                    dummyLSection.A = dummy_A
                    dummyLSection.Iy = dummy_Iy
                    dummyLSection.Iz = dummy_Iz
                    dummyLSection.Wely = dummy_Wel1y
                    dummyLSection.Welz = dummy_Wel2y
                    dummyLSection.shearCoefficient = dummy_shearCoefficient
                    dummyLSection.Units = units
                    ElementSections.Add(dummyLSection)
                Case ElementSection.FigureType.Rectangular
                    dummy_h = CType(Stream.ReadLine().Replace("h: ", ""), Double)
                    dummy_b = CType(Stream.ReadLine().Replace("b: ", ""), Double)
                    dummy_A = CType(Stream.ReadLine().Replace("A: ", ""), Double)
                    dummy_Iy = CType(Stream.ReadLine().Replace("Iy: ", ""), Double)
                    dummy_Iz = CType(Stream.ReadLine().Replace("Iz: ", ""), Double)
                    dummy_Wel1y = CType(Stream.ReadLine().Replace("Wely: ", ""), Double)
                    dummy_Wel2y = CType(Stream.ReadLine().Replace("Welz: ", ""), Double)
                    dummy_shearCoefficient = CType(Stream.ReadLine().Replace("Shear coefficient: ", ""), Double)

                    ' The constructor takes b before h, the reverse of the order in which the two
                    ' lines are read.
                    Dim dummyRectangleTubularSection As New RectangularSection(dummy_b, dummy_h)
                    dummyRectangleTubularSection.Name = dummySectionName
                    dummyRectangleTubularSection.A = dummy_A
                    dummyRectangleTubularSection.Iy = dummy_Iy
                    dummyRectangleTubularSection.Iz = dummy_Iz
                    dummyRectangleTubularSection.Wely = dummy_Wel1y
                    dummyRectangleTubularSection.Welz = dummy_Wel2y
                    dummyRectangleTubularSection.shearCoefficient = dummy_shearCoefficient
                    dummyRectangleTubularSection.Units = units
                    ElementSections.Add(dummyRectangleTubularSection)
                Case ElementSection.FigureType.RHS
                    dummy_h = CType(Stream.ReadLine().Replace("h: ", ""), Double)
                    dummy_b = CType(Stream.ReadLine().Replace("b: ", ""), Double)
                    dummy_tWeb = CType(Stream.ReadLine().Replace("t: ", ""), Double)
                    ' RHS is the only shape with two radii, labelled 'r1: ' and 'r2: '.
                    dummy_R1 = CType(Stream.ReadLine().Replace("r1: ", ""), Double)
                    dummy_R2 = CType(Stream.ReadLine().Replace("r2: ", ""), Double)
                    dummy_A = CType(Stream.ReadLine().Replace("A: ", ""), Double)
                    dummy_Iy = CType(Stream.ReadLine().Replace("Iy: ", ""), Double)
                    dummy_Iz = CType(Stream.ReadLine().Replace("Iz: ", ""), Double)
                    dummy_Wel1y = CType(Stream.ReadLine().Replace("Wely: ", ""), Double)
                    dummy_Wel2y = CType(Stream.ReadLine().Replace("Welz: ", ""), Double)
                    dummy_shearCoefficient = CType(Stream.ReadLine().Replace("Shear coefficient: ", ""), Double)

                    Dim dummyRHSSection As New RHS(dummy_h, dummy_b, dummy_tWeb, dummy_R1, dummy_R2)
                    dummyRHSSection.Name = dummySectionName
                    dummyRHSSection.A = dummy_A
                    dummyRHSSection.Iy = dummy_Iy
                    dummyRHSSection.Iz = dummy_Iz
                    dummyRHSSection.Wely = dummy_Wel1y
                    dummyRHSSection.Welz = dummy_Wel2y
                    dummyRHSSection.shearCoefficient = dummy_shearCoefficient
                    dummyRHSSection.Units = units
                    ElementSections.Add(dummyRHSSection)
                Case ElementSection.FigureType.TSection
                    dummy_h = CType(Stream.ReadLine().Replace("h: ", ""), Double)
                    dummy_b = CType(Stream.ReadLine().Replace("b: ", ""), Double)
                    dummy_tFlange = CType(Stream.ReadLine().Replace("tf: ", ""), Double)
                    dummy_tWeb = CType(Stream.ReadLine().Replace("tw: ", ""), Double)
                    dummy_R1 = CType(Stream.ReadLine().Replace("r: ", ""), Double)
                    dummy_A = CType(Stream.ReadLine().Replace("A: ", ""), Double)
                    dummy_Iy = CType(Stream.ReadLine().Replace("Iy: ", ""), Double)
                    dummy_Iz = CType(Stream.ReadLine().Replace("Iz: ", ""), Double)
                    dummy_Wel1y = CType(Stream.ReadLine().Replace("Wely: ", ""), Double)
                    dummy_Wel2y = CType(Stream.ReadLine().Replace("Welz: ", ""), Double)
                    dummy_shearCoefficient = CType(Stream.ReadLine().Replace("Shear coefficient: ", ""), Double)

                    ' T and U sections use the same five dimension lines as the H section: h, b,
                    ' tf, tw, r.
                    Dim dummyTSection As New TSection(dummy_h, dummy_b, dummy_tFlange, dummy_tWeb, dummy_R1)
                    dummyTSection.Name = dummySectionName
                    dummyTSection.A = dummy_A
                    dummyTSection.Iy = dummy_Iy
                    dummyTSection.Iz = dummy_Iz
                    dummyTSection.Wely = dummy_Wel1y
                    dummyTSection.Welz = dummy_Wel2y
                    dummyTSection.shearCoefficient = dummy_shearCoefficient
                    dummyTSection.Units = units
                    ElementSections.Add(dummyTSection)
                Case ElementSection.FigureType.USection
                    dummy_h = CType(Stream.ReadLine().Replace("h: ", ""), Double)
                    dummy_b = CType(Stream.ReadLine().Replace("b: ", ""), Double)
                    dummy_tFlange = CType(Stream.ReadLine().Replace("tf: ", ""), Double)
                    dummy_tWeb = CType(Stream.ReadLine().Replace("tw: ", ""), Double)
                    dummy_R1 = CType(Stream.ReadLine().Replace("r: ", ""), Double)
                    dummy_A = CType(Stream.ReadLine().Replace("A: ", ""), Double)
                    dummy_Iy = CType(Stream.ReadLine().Replace("Iy: ", ""), Double)
                    dummy_Iz = CType(Stream.ReadLine().Replace("Iz: ", ""), Double)
                    dummy_Wel1y = CType(Stream.ReadLine().Replace("Wely: ", ""), Double)
                    dummy_Wel2y = CType(Stream.ReadLine().Replace("Welz: ", ""), Double)
                    dummy_shearCoefficient = CType(Stream.ReadLine().Replace("Shear coefficient: ", ""), Double)

                    Dim dummyUSection As New USection(dummy_h, dummy_b, dummy_tFlange, dummy_tWeb, dummy_R1)
                    dummyUSection.Name = dummySectionName
                    dummyUSection.A = dummy_A
                    dummyUSection.Iy = dummy_Iy
                    dummyUSection.Iz = dummy_Iz
                    dummyUSection.Wely = dummy_Wel1y
                    dummyUSection.Welz = dummy_Wel2y
                    dummyUSection.shearCoefficient = dummy_shearCoefficient
                    dummyUSection.Units = units
                    ElementSections.Add(dummyUSection)
            End Select
            ' Reads the next block's Name line, or the end marker that stops the loop.
            line = Stream.ReadLine()
        End While

        ' Of these three reads, the third is already the first response spectrum function's Name
        ' line, or the end marker. The While below tests that line without reading another.
        line = Stream.ReadLine()
        line = Stream.ReadLine()
        line = Stream.ReadLine()

        'response spectrum function
        Dim responseSpectrumFunctionName As String
        Dim responseSpectrumFunctionType As ResponseSpectrumFunction.ResponseSpectrumFunctionType
        ResponseSpectrumFunctions.Clear()
        While (line <> "******RESPONSE SPECTRUM FUNCTIONS - END******")
            responseSpectrumFunctionName = line.Replace("Name: ", "")
            ' The Type line chooses which of the three bodies follows. A type with no Case below
            ' reads nothing more and adds nothing.
            responseSpectrumFunctionType = CType([Enum].Parse(GetType(ResponseSpectrumFunction.ResponseSpectrumFunctionType), Stream.ReadLine.Replace("Type: ", "")), ResponseSpectrumFunction.ResponseSpectrumFunctionType)
            Select Case responseSpectrumFunctionType
                Case ResponseSpectrumFunction.ResponseSpectrumFunctionType.Standard
                    Dim standardFunctionT1 As Double
                    Dim standardFunctionT2 As Double
                    Dim standardFunctionTD As Double
                    Dim standardFunctionA1 As Double
                    Dim standardFunctionA2 As Double
                    Dim standardFunctionA3 As Double

                    ' Standard functions store six unlabelled numbers in a fixed order: T1, T2,
                    ' TD, A1, A2, A3. They become plateau start, plateau end, end period, and the
                    ' first-point, plateau and end accelerations.
                    standardFunctionT1 = CType(Stream.ReadLine(), Double)
                    standardFunctionT2 = CType(Stream.ReadLine(), Double)
                    standardFunctionTD = CType(Stream.ReadLine(), Double)
                    standardFunctionA1 = CType(Stream.ReadLine(), Double)
                    standardFunctionA2 = CType(Stream.ReadLine(), Double)
                    standardFunctionA3 = CType(Stream.ReadLine(), Double)

                    Dim dummyResponseSpectrumFunctionStandard As New ResponseSpectrumFunctionStandard
                    dummyResponseSpectrumFunctionStandard.Units = units
                    dummyResponseSpectrumFunctionStandard.Name = responseSpectrumFunctionName
                    dummyResponseSpectrumFunctionStandard.PeriodPlateauStart = standardFunctionT1
                    dummyResponseSpectrumFunctionStandard.PeriodPlateauEnd = standardFunctionT2
                    dummyResponseSpectrumFunctionStandard.PeriodEnd = standardFunctionTD
                    dummyResponseSpectrumFunctionStandard.AccelerationPoint1 = standardFunctionA1
                    dummyResponseSpectrumFunctionStandard.AccelerationPlateau = standardFunctionA2
                    dummyResponseSpectrumFunctionStandard.AccelerationEnd = standardFunctionA3
                    ' CreatePoints runs only after all six parameters and the units are assigned,
                    ' so it works from the imported values.
                    dummyResponseSpectrumFunctionStandard.CreatePoints()
                    ResponseSpectrumFunctions.Add(dummyResponseSpectrumFunctionStandard)
                Case ResponseSpectrumFunction.ResponseSpectrumFunctionType.UserDefined
                    Dim dummyResponseSpectrumFunctionUserDefined As New ResponseSpectrumFunctionUserDefined
                    dummyResponseSpectrumFunctionUserDefined.Units = units
                    dummyResponseSpectrumFunctionUserDefined.Name = responseSpectrumFunctionName
                    Dim numberOfPoints As Integer
                    ' The 'points: N' line gives how many point lines follow. Each point line
                    ' holds two numbers cut at its first space. For '0.5 1.2', IndexOf gives 3,
                    ' val1 is '0.5', and val2 is the substring from index 3 with length 7 − 3 = 4,
                    ' ' 1.2', which keeps the separating space. A point line with no space makes
                    ' IndexOf return -1, and Substring then throws ArgumentOutOfRangeException.
                    numberOfPoints = CType(Stream.ReadLine.Replace("points: ", ""), Integer)
                    ' With a count of zero the loop body never runs, and the function is added
                    ' with no points.
                    For i = 1 To numberOfPoints
                        line = Stream.ReadLine()
                        Dim val1 As Double
                        Dim val2 As Double
                        val1 = CType(line.Substring(0, line.IndexOf(" ")), Double)
                        val2 = CType(line.Substring(line.IndexOf(" "), line.Length - line.IndexOf(" ")), Double)
                        dummyResponseSpectrumFunctionUserDefined.Points.Add(New ResponseSpectrumPoint(val1, val2))
                    Next
                    ResponseSpectrumFunctions.Add(dummyResponseSpectrumFunctionUserDefined)
                Case ResponseSpectrumFunction.ResponseSpectrumFunctionType.FromFile
                    Dim dummyResponseSpectrumFunctionFromFile As New ResponseSpectrumFunctionFromFile
                    dummyResponseSpectrumFunctionFromFile.Units = units
                    dummyResponseSpectrumFunctionFromFile.Name = responseSpectrumFunctionName
                    Dim numberOfPoints As Integer
                    ' From-file functions are stored exactly like user-defined ones, as a point
                    ' count and that many space-separated pairs. No other file is opened here.
                    numberOfPoints = CType(Stream.ReadLine.Replace("points: ", ""), Integer)
                    For i = 1 To numberOfPoints
                        line = Stream.ReadLine()
                        Dim val1 As Double
                        Dim val2 As Double
                        val1 = CType(line.Substring(0, line.IndexOf(" ")), Double)
                        val2 = CType(line.Substring(line.IndexOf(" "), line.Length - line.IndexOf(" ")), Double)
                        dummyResponseSpectrumFunctionFromFile.Points.Add(New ResponseSpectrumPoint(val1, val2))
                    Next
                    ResponseSpectrumFunctions.Add(dummyResponseSpectrumFunctionFromFile)
            End Select
            ' Reads the next function's Name line, or the end marker.
            line = Stream.ReadLine()
        End While

        ' As before, the third read is the first time history function's Name line, or the end
        ' marker.
        line = Stream.ReadLine()
        line = Stream.ReadLine()
        line = Stream.ReadLine()

        'time history function
        Dim timeHistoryFunctionName As String
        Dim timeHistoryFunctionType As TimeHistoryFunction.TimeHistoryFunctionType
        TimeHistoryFunctions.Clear()
        ' Each block follows the same pattern as the spectrum functions: Name, Type, then a body
        ' whose line count depends on TimeHistoryFunctionType.
        While (line <> "******TIME HISTORY FUNCTIONS - END******")
            timeHistoryFunctionName = line.Replace("Name: ", "")
            timeHistoryFunctionType = CType([Enum].Parse(GetType(TimeHistoryFunction.TimeHistoryFunctionType), Stream.ReadLine.Replace("Type: ", "")), TimeHistoryFunction.TimeHistoryFunctionType)
            Select Case timeHistoryFunctionType
                Case TimeHistoryFunction.TimeHistoryFunctionType.Cosine
                    Dim cycles As Integer
                    Dim stepsPerCycle As Integer
                    Dim period As Double
                    Dim amplitude As Double
                    ' Cosine and sine bodies are four unlabelled lines: cycles, steps per cycle,
                    ' period and amplitude. The first two are converted to Integer and the last
                    ' two to Double.
                    cycles = CType(Stream.ReadLine(), Integer)
                    stepsPerCycle = CType(Stream.ReadLine(), Integer)
                    period = CType(Stream.ReadLine(), Double)
                    amplitude = CType(Stream.ReadLine(), Double)
                    Dim dummyTimeHistoryFunctionCosine As New TimeHistoryFunctionCosine
                    dummyTimeHistoryFunctionCosine.Units = units
                    dummyTimeHistoryFunctionCosine.Name = timeHistoryFunctionName
                    dummyTimeHistoryFunctionCosine.NumberOfCycles = cycles
                    dummyTimeHistoryFunctionCosine.NumberOfStepsPerCycle = stepsPerCycle
                    dummyTimeHistoryFunctionCosine.Period = period
                    dummyTimeHistoryFunctionCosine.Amplitude = amplitude
                    ' CreatePoints is called only after every parameter is assigned, as for the
                    ' standard spectrum function.
                    dummyTimeHistoryFunctionCosine.CreatePoints()
                    TimeHistoryFunctions.Add(dummyTimeHistoryFunctionCosine)
                Case TimeHistoryFunction.TimeHistoryFunctionType.Sine
                    Dim cycles As Integer
                    Dim stepsPerCycle As Integer
                    Dim period As Double
                    Dim amplitude As Double
                    cycles = CType(Stream.ReadLine(), Integer)
                    stepsPerCycle = CType(Stream.ReadLine(), Integer)
                    period = CType(Stream.ReadLine(), Double)
                    amplitude = CType(Stream.ReadLine(), Double)
                    Dim dummyTimeHistoryFunctionSine As New TimeHistoryFunctionSine
                    dummyTimeHistoryFunctionSine.Units = units
                    dummyTimeHistoryFunctionSine.Name = timeHistoryFunctionName
                    dummyTimeHistoryFunctionSine.NumberOfCycles = cycles
                    dummyTimeHistoryFunctionSine.NumberOfStepsPerCycle = stepsPerCycle
                    dummyTimeHistoryFunctionSine.Period = period
                    dummyTimeHistoryFunctionSine.Amplitude = amplitude
                    dummyTimeHistoryFunctionSine.CreatePoints()
                    TimeHistoryFunctions.Add(dummyTimeHistoryFunctionSine)
                Case TimeHistoryFunction.TimeHistoryFunctionType.Ramp
                    Dim maxTime As Double
                    Dim rampTime As Double
                    Dim amplitude As Double
                    ' Ramp bodies have three lines, maximum time, ramp time and amplitude, with no
                    ' cycle count.
                    maxTime = CType(Stream.ReadLine(), Double)
                    rampTime = CType(Stream.ReadLine(), Double)
                    amplitude = CType(Stream.ReadLine(), Double)
                    Dim dummyTimeHistoryFunctionRamp As New TimeHistoryFunctionRamp
                    dummyTimeHistoryFunctionRamp.Units = units
                    dummyTimeHistoryFunctionRamp.Name = timeHistoryFunctionName
                    dummyTimeHistoryFunctionRamp.MaxTime = maxTime
                    dummyTimeHistoryFunctionRamp.RampTime = rampTime
                    dummyTimeHistoryFunctionRamp.Amplitude = amplitude
                    dummyTimeHistoryFunctionRamp.CreatePoints()
                    TimeHistoryFunctions.Add(dummyTimeHistoryFunctionRamp)
                Case TimeHistoryFunction.TimeHistoryFunctionType.SawTooth
                    Dim cycles As Integer
                    Dim period As Double
                    Dim rampTime As Double
                    Dim amplitude As Double
                    ' Saw-tooth bodies read cycles, period, ramp time and amplitude. Unlike sine
                    ' and cosine, they have no steps-per-cycle line.
                    cycles = CType(Stream.ReadLine(), Integer)
                    period = CType(Stream.ReadLine(), Double)
                    rampTime = CType(Stream.ReadLine(), Double)
                    amplitude = CType(Stream.ReadLine(), Double)
                    Dim dummyTimeHistoryFunctionSawTooth As New TimeHistoryFunctionSawTooth
                    dummyTimeHistoryFunctionSawTooth.Units = units
                    dummyTimeHistoryFunctionSawTooth.Name = timeHistoryFunctionName
                    dummyTimeHistoryFunctionSawTooth.NumberOfCycles = cycles
                    dummyTimeHistoryFunctionSawTooth.Period = period
                    dummyTimeHistoryFunctionSawTooth.RampTime = rampTime
                    dummyTimeHistoryFunctionSawTooth.Amplitude = amplitude
                    dummyTimeHistoryFunctionSawTooth.CreatePoints()
                    TimeHistoryFunctions.Add(dummyTimeHistoryFunctionSawTooth)
                Case TimeHistoryFunction.TimeHistoryFunctionType.Triangular
                    Dim cycles As Integer
                    Dim period As Double
                    Dim amplitude As Double
                    ' Triangular bodies have three lines: cycles, period and amplitude.
                    cycles = CType(Stream.ReadLine(), Integer)
                    period = CType(Stream.ReadLine(), Double)
                    amplitude = CType(Stream.ReadLine(), Double)
                    Dim dummyTimeHistoryFunctionTriangular As New TimeHistoryFunctionTriangular
                    dummyTimeHistoryFunctionTriangular.Units = units
                    dummyTimeHistoryFunctionTriangular.Name = timeHistoryFunctionName
                    dummyTimeHistoryFunctionTriangular.NumberOfCycles = cycles
                    dummyTimeHistoryFunctionTriangular.Period = period
                    dummyTimeHistoryFunctionTriangular.Amplitude = amplitude
                    dummyTimeHistoryFunctionTriangular.CreatePoints()
                    TimeHistoryFunctions.Add(dummyTimeHistoryFunctionTriangular)
                Case TimeHistoryFunction.TimeHistoryFunctionType.UserDefined
                    Dim dummyTimeHistoryFunctionUserDefined As New TimeHistoryFunctionUserDefined
                    dummyTimeHistoryFunctionUserDefined.Units = units
                    dummyTimeHistoryFunctionUserDefined.Name = timeHistoryFunctionName
                    Dim numberOfPoints As Integer
                    ' The point count and the space-separated pairs follow the same format as the
                    ' user-defined spectrum points, but each pair builds a TimeHistoryPoint.
                    numberOfPoints = CType(Stream.ReadLine.Replace("points: ", ""), Integer)
                    For i = 1 To numberOfPoints
                        line = Stream.ReadLine()
                        Dim val1 As Double
                        Dim val2 As Double
                        val1 = CType(line.Substring(0, line.IndexOf(" ")), Double)
                        val2 = CType(line.Substring(line.IndexOf(" "), line.Length - line.IndexOf(" ")), Double)
                        dummyTimeHistoryFunctionUserDefined.Points.Add(New TimeHistoryPoint(val1, val2))
                    Next
                    TimeHistoryFunctions.Add(dummyTimeHistoryFunctionUserDefined)
                Case TimeHistoryFunction.TimeHistoryFunctionType.FromFile
                    Dim dummyTimeHistoryFunctionFromFile As New TimeHistoryFunctionFromFile
                    dummyTimeHistoryFunctionFromFile.Units = units
                    dummyTimeHistoryFunctionFromFile.Name = timeHistoryFunctionName
                    Dim numberOfPoints As Integer
                    numberOfPoints = CType(Stream.ReadLine.Replace("points: ", ""), Integer)
                    For i = 1 To numberOfPoints
                        line = Stream.ReadLine()
                        Dim val1 As Double
                        Dim val2 As Double
                        val1 = CType(line.Substring(0, line.IndexOf(" ")), Double)
                        val2 = CType(line.Substring(line.IndexOf(" "), line.Length - line.IndexOf(" ")), Double)
                        dummyTimeHistoryFunctionFromFile.Points.Add(New TimeHistoryPoint(val1, val2))
                    Next
                    TimeHistoryFunctions.Add(dummyTimeHistoryFunctionFromFile)
            End Select
            line = Stream.ReadLine()
        End While

        ' The third read is the first analysis case's Name line, or the end marker.
        line = Stream.ReadLine()
        line = Stream.ReadLine()
        line = Stream.ReadLine()

        'anlysis cases
        Dim loadCaseName As String
        Dim loadCaseType As AnalysisCase.AnalysisCaseType
        ' steps, ReadOnlySelfWeight and nrCases are reused across blocks, and each block
        ' overwrites them before use.
        Dim steps As Integer
        Dim ReadOnlySelfWeight As Boolean
        Dim nrCases As Integer

        AnalysisCases.Clear()
        ' Each analysis case block begins with four labelled lines that every type shares: Name,
        ' Type, 'steps: ' and 'Is self weight: '. Lines specific to the type follow. The shared
        ' steps value becomes maxStep for every type.
        While (line <> "******LOAD CASES - END******")
            loadCaseName = line.Replace("Name: ", "")
            loadCaseType = CType([Enum].Parse(GetType(AnalysisCase.AnalysisCaseType), Stream.ReadLine.Replace("Type: ", "")), AnalysisCase.AnalysisCaseType)
            steps = CType(Stream.ReadLine.Replace("steps: ", ""), Integer)
            ReadOnlySelfWeight = CType(Stream.ReadLine.Replace("Is self weight: ", ""), Boolean)
            ' An AnalysisCaseType with no Case here reads no body lines and adds nothing to
            ' AnalysisCases.
            Select Case loadCaseType
                Case AnalysisCase.AnalysisCaseType.LinearStatic
                    Dim dummyLinearStaticCase As New LinearStatic_case
                    dummyLinearStaticCase.Units = units
                    dummyLinearStaticCase.Name = loadCaseName
                    dummyLinearStaticCase.maxStep = steps
                    dummyLinearStaticCase.isReadonlySelfWeight = ReadOnlySelfWeight
                    ' Linear static bodies are two unlabelled lines: whether self weight is
                    ' included, then its factor.
                    dummyLinearStaticCase.IncludeSelfWeight = CType(Stream.ReadLine(), Boolean)
                    dummyLinearStaticCase.SelfWeightFactor = CType(Stream.ReadLine(), Double)
                    AnalysisCases.Add(dummyLinearStaticCase)
                Case AnalysisCase.AnalysisCaseType.NonLinearStatic
                    Dim dummyNonLinearStaticCase As New NonLinearStatic_case
                    dummyNonLinearStaticCase.Units = units
                    dummyNonLinearStaticCase.Name = loadCaseName
                    dummyNonLinearStaticCase.maxStep = steps
                    dummyNonLinearStaticCase.isReadonlySelfWeight = ReadOnlySelfWeight
                    ' Applied loads form an additive combination: a count line, then one pair of
                    ' lines per entry giving a case name and its factor. Each entry gets a new
                    ' LinearStatic_case with only Name set, because the named case may appear
                    ' later in the file. The pass after this loop replaces it with the case of
                    ' that name.
                    dummyNonLinearStaticCase.LoadsApplied.Type = LoadCombination.LoadCombinationType.Add
                    nrCases = CType(Stream.ReadLine(), Integer)
                    Dim dummyLoadCombo As LoadComboCase
                    For i = 1 To nrCases
                        dummyLoadCombo = New LoadComboCase
                        dummyLoadCombo.Type = LoadComboCase.LoadComboCaseType.AnalysisCase
                        Dim dummycase As New LinearStatic_case
                        dummycase.Name = Stream.ReadLine()
                        dummyLoadCombo.lcase = dummycase
                        dummyLoadCombo.factor = CType(Stream.ReadLine(), Double)
                        dummyNonLinearStaticCase.LoadsApplied.Cases.Add(dummyLoadCombo)
                    Next
                    AnalysisCases.Add(dummyNonLinearStaticCase)
                Case AnalysisCase.AnalysisCaseType.ResponseSpectrum
                    Dim dummyResponseSpectrumCase As New ResponseSpectrum_case
                    dummyResponseSpectrumCase.Units = units
                    dummyResponseSpectrumCase.Name = loadCaseName
                    dummyResponseSpectrumCase.maxStep = steps
                    dummyResponseSpectrumCase.isReadonlySelfWeight = ReadOnlySelfWeight
                    ' Response spectrum bodies are direction, modal combination and the function
                    ' name, all without labels. Enum.Parse is applied to the raw line.
                    dummyResponseSpectrumCase.Direction = CType(System.[Enum].Parse(GetType(Direction), Stream.ReadLine()), Direction)
                    dummyResponseSpectrumCase.ModalCombination = CType(System.[Enum].Parse(GetType(Modal_Combination_Type), Stream.ReadLine()), Modal_Combination_Type)
                    ' line is reused to hold the function name so the lambda can compare against
                    ' it. Find runs immediately, and overwriting line does no harm because the
                    ' loop reads a fresh line at its end. The function must already be in
                    ' ResponseSpectrumFunctions; an unknown name leaves ResponseSpectrumFunction
                    ' as Nothing.
                    line = Stream.ReadLine()
                    dummyResponseSpectrumCase.ResponseSpectrumFunction = ResponseSpectrumFunctions.Find(Function(x) x.Name = line)
                    AnalysisCases.Add(dummyResponseSpectrumCase)
                Case AnalysisCase.AnalysisCaseType.TimeHistory
                    Dim dummyTimeHistoryCase As New TimeHistory_case
                    dummyTimeHistoryCase.Units = units
                    dummyTimeHistoryCase.Name = loadCaseName
                    dummyTimeHistoryCase.maxStep = steps
                    dummyTimeHistoryCase.isReadonlySelfWeight = ReadOnlySelfWeight
                    ' Time history bodies are direction, dt, modal combination, the case's own
                    ' step count (stored apart from the shared maxStep), and then the function
                    ' name.
                    dummyTimeHistoryCase.Direction = CType(System.[Enum].Parse(GetType(Direction), Stream.ReadLine()), Direction)
                    dummyTimeHistoryCase.dt = CType(Stream.ReadLine(), Double)
                    dummyTimeHistoryCase.ModalCombination = CType(System.[Enum].Parse(GetType(Modal_Combination_Type), Stream.ReadLine()), Modal_Combination_Type)
                    dummyTimeHistoryCase.steps = CType(Stream.ReadLine(), Integer)
                    line = Stream.ReadLine()
                    ' The name is matched against TimeHistoryFunctions, which was filled earlier.
                    ' An unknown name stores Nothing, and duplicate names give the first match.
                    dummyTimeHistoryCase.TimeHistoryFunction = TimeHistoryFunctions.Find(Function(x) x.Name = line)
                    AnalysisCases.Add(dummyTimeHistoryCase)
            End Select
            line = Stream.ReadLine()
        End While

        ' complette non-linear static analysis cases with properly imported load cases
        For Each nonLinearStaticAnalysis As NonLinearStatic_case In AnalysisCases.FindAll(Function(x) x.AnalysisType = AnalysisCase.AnalysisCaseType.NonLinearStatic)
            ' This pass runs once every analysis case is loaded, so a nonlinear case may name
            ' cases that appear after it in the file. FindAll selects by AnalysisType, and the For
            ' Each casts each result to NonLinearStatic_case.
            For Each loadCase As LoadComboCase In nonLinearStaticAnalysis.LoadsApplied.Cases
                ' Each entry's lcase is replaced by the first AnalysisCases entry with the same
                ' Name. If none matches, Find returns Nothing and lcase becomes Nothing.
                loadCase.lcase = AnalysisCases.Find(Function(x) x.Name = loadCase.lcase.Name)
            Next
        Next

        ' The third read is the first combination's Name line, or the end marker.
        line = Stream.ReadLine()
        line = Stream.ReadLine()
        line = Stream.ReadLine()

        'load combinations
        Dim loadCombinationName As String
        Dim loadCombinationType As LoadCombination.LoadCombinationType
        Dim loadCombinationCases As Integer

        LoadCombinations.Clear()

        ' Each combination block is Name, Type, 'nr cases: N', then N unlabelled triples in the
        ' order name, factor, entry type. Every name lookup runs against the lists as they stand
        ' at that moment.
        While (line <> "******LOAD COMBINATIONS - END******")
            loadCombinationName = line.Replace("Name: ", "")
            loadCombinationType = CType([Enum].Parse(GetType(LoadCombination.LoadCombinationType), Stream.ReadLine.Replace("Type: ", "")), LoadCombination.LoadCombinationType)
            loadCombinationCases = CType(Stream.ReadLine.Replace("nr cases: ", ""), Integer)
            ' A fresh LoadCombination is built per block, and it is added to LoadCombinations only
            ' after all its entries are read.
            dummyLc = New LoadCombination
            dummyLc.Name = loadCombinationName
            dummyLc.Type = loadCombinationType
            For i = 1 To loadCombinationCases
                Dim dummyName As String
                Dim dummyFactor As Double
                Dim dummyLoadComboCaseType As LoadComboCase.LoadComboCaseType
                Dim dummyLoadCombo As LoadComboCase
                dummyName = Stream.ReadLine()
                dummyFactor = CType(Stream.ReadLine(), Double)
                dummyLoadComboCaseType = CType([Enum].Parse(GetType(LoadComboCase.LoadComboCaseType), Stream.ReadLine()), LoadComboCase.LoadComboCaseType)
                ' An analysis-case entry resolves against the complete AnalysisCases list. Any
                ' other entry type is stored as a combination and resolved against
                ' LoadCombinations, which here holds only the combinations read earlier. A
                ' combination that names one defined later, or names itself, gets lcombo Nothing.
                ' With duplicate names, Find returns the first match.
                If (dummyLoadComboCaseType = LoadComboCase.LoadComboCaseType.AnalysisCase) Then
                    dummyLoadCombo = New LoadComboCase
                    dummyLoadCombo.Type = LoadComboCase.LoadComboCaseType.AnalysisCase
                    dummyLoadCombo.lcase = AnalysisCases.Find(Function(x) x.Name = dummyName)
                    dummyLoadCombo.factor = dummyFactor
                    dummyLc.Cases.Add(dummyLoadCombo)
                Else
                    dummyLoadCombo = New LoadComboCase
                    dummyLoadCombo.Type = LoadComboCase.LoadComboCaseType.LoadComco
                    dummyLoadCombo.lcombo = LoadCombinations.Find(Function(x) x.Name = dummyName)
                    dummyLoadCombo.factor = dummyFactor
                    dummyLc.Cases.Add(dummyLoadCombo)
                End If
            Next

            LoadCombinations.Add(dummyLc)
            line = Stream.ReadLine()
        End While

        ' Only two lines separate the combinations end marker from the mass source line.
        line = Stream.ReadLine()
        line = Stream.ReadLine()

        'parameters
        Parameters.MassSource = CType([Enum].Parse(GetType(ParametersData.Mass_Source), Stream.ReadLine.Replace("Mass source: ", "")), ParametersData.Mass_Source)
        Parameters.Units = units
        ' A case list follows only when the mass source includes specified loads. For any other
        ' source no list lines are read, and MassSourceLoadCombination keeps the cases it already
        ' had, since Clear is inside this branch.
        If (Parameters.MassSource = ParametersData.Mass_Source.SelfWeightPlusSpecifiedLoads) Or (Parameters.MassSource = ParametersData.Mass_Source.SpecifiedLoadsOnly) Then
            Parameters.MassSourceLoadCombination.Cases.Clear()
            Dim nrCasesMassSource As Integer
            nrCasesMassSource = CType(Stream.ReadLine.Replace("nr cases: ", ""), Integer)
            For i = 1 To (nrCasesMassSource)
                Dim dummyName As String
                Dim dummyFactor As Double
                Dim dummyLoadComboCaseType As LoadComboCase.LoadComboCaseType
                Dim dummyLoadCombo As LoadComboCase
                ' Entries here are triples in the order name, type, factor, unlike the name,
                ' factor, type order of load combinations. The type is stored as read.
                dummyName = Stream.ReadLine()
                dummyLoadComboCaseType = CType([Enum].Parse(GetType(LoadComboCase.LoadComboCaseType), Stream.ReadLine()), LoadComboCase.LoadComboCaseType)
                dummyFactor = CType(Stream.ReadLine(), Double)
                dummyLoadCombo = New LoadComboCase
                dummyLoadCombo.factor = dummyFactor
                dummyLoadCombo.Type = dummyLoadComboCaseType
                ' Combination entries resolve against the complete LoadCombinations list, so any
                ' combination in the file can be named here.
                If (dummyLoadComboCaseType = LoadComboCase.LoadComboCaseType.AnalysisCase) Then
                    dummyLoadCombo.lcase = AnalysisCases.Find(Function(x) x.Name = dummyName)
                Else
                    dummyLoadCombo.lcombo = LoadCombinations.Find(Function(x) x.Name = dummyName)
                End If
                Parameters.MassSourceLoadCombination.Cases.Add(dummyLoadCombo)
            Next
        End If

        'options
        line = Stream.ReadLine()
        line = Stream.ReadLine()
        line = Stream.ReadLine()
        ' Options are read in a fixed order that mixes view settings with analysis parameters. The
        ' label 'Postive diagram: ' is matched exactly as spelled.
        UserViewOptions.GridDistance = CType(Stream.ReadLine.Replace("Grid distance: ", ""), Double)
        UserViewOptions.positiveDiagram = CType([Enum].Parse(GetType(CommonClasses.UserViewOptions.DrawPositiveDiagram), Stream.ReadLine.Replace("Postive diagram: ", "")), CommonClasses.UserViewOptions.DrawPositiveDiagram)
        Parameters.considerShearEffect = CType(Stream.ReadLine.Replace("Consider shear effect: ", ""), Boolean)
        Parameters.convergenceTolerance = CType(Stream.ReadLine.Replace("Convergence tolerance: ", ""), Double)
        Parameters.GravityAcceleration = CType(Stream.ReadLine.Replace("Gravity acceleration: ", ""), Double)
        ' Load steps, iterations per load step and number of modes are converted to Integer. The
        ' other options are Double, Boolean or enum values.
        Parameters.loadSteps_NL = CType(Stream.ReadLine.Replace("Load steps NL: ", ""), Integer)
        Parameters.iterationsPerLoadStep_NL = CType(Stream.ReadLine.Replace("Iterations per load step NL: ", ""), Integer)
        Parameters.lumpedMassMatrix = CType(Stream.ReadLine.Replace("Lumped mass matrix: ", ""), Boolean)
        Parameters.NL_static_StiffnessMatrixUpdateMethod = CType([Enum].Parse(GetType(ParametersData.NL_static_StiffnessMatrixUpdate_Method), Stream.ReadLine.Replace("Stiffness update method NL: ", "")), ParametersData.NL_static_StiffnessMatrixUpdate_Method)
        Parameters.NumberOfModesToFind = CType(Stream.ReadLine.Replace("Number of modes to find: ", ""), Integer)
        Parameters.RigidMultiplier = CType(Stream.ReadLine.Replace("Rigid multiplier: ", ""), Double)

        ' Three lines close the options and open the nodes section.
        line = Stream.ReadLine()
        line = Stream.ReadLine()
        line = Stream.ReadLine()

        'nodes
        Nodes.Clear()
        ' The count line fixes how many node blocks are read. Each block is eleven labelled lines
        ' followed by that node's load list.
        NumberOfNodes = CType(Stream.ReadLine.Replace("Number of nodes: ", ""), Integer)
        For i = 1 To NumberOfNodes
            dummyNode = New Node
            dummyNode.Units = units
            With dummyNode
                .ID = CType(Stream.ReadLine.Replace("Number: ", ""), Integer)
                .x = CType(Stream.ReadLine.Replace("x: ", ""), Double)
                .y = CType(Stream.ReadLine.Replace("y: ", ""), Double)
                .MassHorizontal = CType(Stream.ReadLine.Replace("Horizontal mass: ", ""), Double)
                .MassVertical = CType(Stream.ReadLine.Replace("Vertical mass: ", ""), Double)
                ' Support flags are Boolean and spring stiffnesses are Double, both in the order
                ' Tx, Ty, Rz.
                .Supports.supportTx = CType(Stream.ReadLine.Replace("Support Tx: ", ""), Boolean)
                .Supports.supportTy = CType(Stream.ReadLine.Replace("Support Ty: ", ""), Boolean)
                .Supports.supportRz = CType(Stream.ReadLine.Replace("Support Rz: ", ""), Boolean)
                .Supports.springTx = CType(Stream.ReadLine.Replace("Spring Tx: ", ""), Double)
                .Supports.springTy = CType(Stream.ReadLine.Replace("Spring Ty: ", ""), Double)
                .Supports.springRz = CType(Stream.ReadLine.Replace("Spring Rz: ", ""), Double)

                'node loads
                Dim nrOfLoads As Integer
                Dim nodalLoads As NodalLoads
                ' Each nodal load is seven lines: the analysis case name after 'Load case: ',
                ' three forces and three imposed displacements. The case is found by Name in
                ' AnalysisCases, and an unknown name stores Nothing.
                nrOfLoads = CType(Stream.ReadLine.Replace("Nr of loads: ", ""), Integer)
                For kLoads = 1 To nrOfLoads
                    nodalLoads = New NodalLoads
                    line = Stream.ReadLine()
                    nodalLoads.CorrespondingAnalyisCase = AnalysisCases.Find(Function(x) x.Name = line.Replace("Load case: ", ""))
                    nodalLoads.Px = CType(Stream.ReadLine.Replace("Px: ", ""), Double)
                    nodalLoads.Py = CType(Stream.ReadLine.Replace("Py: ", ""), Double)
                    nodalLoads.Mz = CType(Stream.ReadLine.Replace("Mz: ", ""), Double)
                    nodalLoads.initialDx = CType(Stream.ReadLine.Replace("Imposed Dx: ", ""), Double)
                    nodalLoads.initialDy = CType(Stream.ReadLine.Replace("Imposed Dy: ", ""), Double)
                    nodalLoads.initialRz = CType(Stream.ReadLine.Replace("Imposed Rz: ", ""), Double)
                    dummyNode.Loads.Add(nodalLoads)
                Next
            End With
            ' Every node starts on the first analysis case, so the file must define at least one.
            ' With none, AnalysisCases(0) throws ArgumentOutOfRangeException.
            dummyNode.CurrentLoadCase = AnalysisCases(0)
            Nodes.Add(dummyNode)
        Next
        ' Three lines close the nodes and open the frames section.
        line = Stream.ReadLine()
        line = Stream.ReadLine()
        line = Stream.ReadLine()

        'elements frame
        Elements.Clear()
        ' Elements is refilled with Frame objects only, one per frame block.
        NumberOfFrames = CType(Stream.ReadLine.Replace("Number of frames: ", ""), Integer)
        For i = 1 To NumberOfFrames
            dummyFrame = New Frame
            dummyFrame.Units = units
            With dummyFrame
                .ID = CType(Stream.ReadLine.Replace("Number: ", ""), Integer)

                ' Four labelled lines follow: start node name, end node name, material name,
                ' section name. The label is stripped before the name is matched.
                line = Stream.ReadLine()
                ' Nodes are matched on Name, not on the ID read from 'Number: ', and this method
                ' never assigns Node.Name itself. Text that matches no node leaves that end as
                ' Nothing. Nodes, Materials and ElementSections are all complete by now because
                ' their sections come earlier in the file.
                .startingNode = Nodes.Find(Function(x) x.Name = line.Replace("Starting node: ", ""))

                line = Stream.ReadLine()
                .endingNode = Nodes.Find(Function(x) x.Name = line.Replace("Ending node: ", ""))

                line = Stream.ReadLine()
                .Material = Materials.Find(Function(x) x.Name = line.Replace("Material: ", ""))

                line = Stream.ReadLine()
                .Section = ElementSections.Find(Function(x) x.Name = line.Replace("Section: ", ""))

                ' Section placement is an enum, the two end offsets are Double, and the
                ' intermediate-node flag is Boolean.
                .SectionPlacement = CType([Enum].Parse(GetType(Frame.Section_Placement), Stream.ReadLine().Replace("Section placement: ", "")), Frame.Section_Placement)
                .EndLengthOffsetStart = CType(Stream.ReadLine().Replace("End offset start: ", ""), Double)
                .EndLengthOffsetEnd = CType(Stream.ReadLine().Replace("End offset end: ", ""), Double)
                .ConsiderConnectionWithNodesAlongElementLength = CType(Stream.ReadLine().Replace("Consider connection with intermediate nodes: ", ""), Boolean)
                ' Releases come as the start end, then the end end. Each has three Boolean release
                ' flags followed by three Double spring values. The spring labels say Tx, Ty, Rz,
                ' but the values fill StartKx, StartKy, StartKz and the matching End members.
                .Releases.StartTx = CType(Stream.ReadLine().Replace("Release start Tx: ", ""), Boolean)
                .Releases.StartTy = CType(Stream.ReadLine().Replace("Release start Ty: ", ""), Boolean)
                .Releases.StartRz = CType(Stream.ReadLine().Replace("Release start Rz: ", ""), Boolean)
                .Releases.StartKx = CType(Stream.ReadLine().Replace("Spring start Tx: ", ""), Double)
                .Releases.StartKy = CType(Stream.ReadLine().Replace("Spring start Ty: ", ""), Double)
                .Releases.StartKz = CType(Stream.ReadLine().Replace("Spring start Rz: ", ""), Double)
                .Releases.EndTx = CType(Stream.ReadLine().Replace("Release end Tx: ", ""), Boolean)
                .Releases.EndTy = CType(Stream.ReadLine().Replace("Release end Ty: ", ""), Boolean)
                .Releases.EndRz = CType(Stream.ReadLine().Replace("Release end Rz: ", ""), Boolean)
                .Releases.EndKx = CType(Stream.ReadLine().Replace("Spring end Tx: ", ""), Double)
                .Releases.EndKy = CType(Stream.ReadLine().Replace("Spring end Ty: ", ""), Double)
                .Releases.EndKz = CType(Stream.ReadLine().Replace("Spring end Rz: ", ""), Double)

                'element loads
                Dim nrOfLoads As Integer
                Dim frameLoads As FrameLoads
                ' Each frame load is one block: the load case name, the temperature change and
                ' gradient, then span, uniform and trapezoidal sub-blocks. Each sub-block is
                ' framed by a header line and a closing line that are read and discarded.
                nrOfLoads = CType(Stream.ReadLine.Replace("Nr of loads: ", ""), Integer)
                For kLoads = 1 To nrOfLoads
                    'load period read
                    frameLoads = New FrameLoads
                    line = Stream.ReadLine()
                    ' An unknown case name leaves CorrespondingAnalyisCase as Nothing, as it does
                    ' for nodal loads.
                    frameLoads.CorrespondingAnalyisCase = AnalysisCases.Find(Function(x) x.Name = line.Replace("Load case: ", ""))
                    frameLoads.TemperatureDT = CType(Stream.ReadLine.Replace("Temperature DT: ", ""), Double)
                    frameLoads.TemperatureGradient = CType(Stream.ReadLine.Replace("Temperature gradient: ", ""), Double)

                    'span loads
                    line = Stream.ReadLine()
                    ' The line just discarded opens the span loads. 'Nr of loads: ' then gives how
                    ' many seven-line span entries follow: description, distance, distance type,
                    ' load type, Px, Py and Mz.
                    Dim NrofSpans As Integer
                    Dim spanLoad As SpanLoad
                    NrofSpans = CType(Stream.ReadLine.Replace("Nr of loads: ", ""), Integer)
                    For n = 1 To NrofSpans
                        spanLoad = New SpanLoad
                        spanLoad.description = Stream.ReadLine.Replace("Description: ", "")
                        spanLoad.distance = CType(Stream.ReadLine.Replace("Distance: ", ""), Double)
                        ' Distance type and load type use Enum.Parse and need member names exactly
                        ' as declared.
                        spanLoad.distanceType = CType([Enum].Parse(GetType(distance_Type), Stream.ReadLine.Replace("Distance type: ", "")), distance_Type)
                        spanLoad.loadType = CType([Enum].Parse(GetType(Load_Type), Stream.ReadLine.Replace("Load type: ", "")), Load_Type)
                        spanLoad.Px = CType(Stream.ReadLine.Replace("Px: ", ""), Double)
                        spanLoad.Py = CType(Stream.ReadLine.Replace("Py: ", ""), Double)
                        spanLoad.Mz = CType(Stream.ReadLine.Replace("Mz: ", ""), Double)
                        frameLoads.SpanLoads.Add(spanLoad)
                    Next
                    ' One line closes the span list, and the next read discards the uniform load's
                    ' header.
                    line = Stream.ReadLine()

                    'uniform load
                    line = Stream.ReadLine()

                    ' Exactly one uniform load is read for each frame load. Its four values are
                    ' written into the UniformLoad object that frameLoads already holds, so that
                    ' object must exist before this point.
                    frameLoads.UniformLoad.description = Stream.ReadLine.Replace("Description: ", "")
                    frameLoads.UniformLoad.loadDirection = CType([Enum].Parse(GetType(Load_Direction), Stream.ReadLine.Replace("Load direction: ", "")), Load_Direction)
                    frameLoads.UniformLoad.loadType = CType([Enum].Parse(GetType(Load_Type), Stream.ReadLine.Replace("Load type: ", "")), Load_Type)
                    frameLoads.UniformLoad.load = CType(Stream.ReadLine.Replace("q: ", ""), Double)
                    line = Stream.ReadLine()
                    'trapezoidal load
                    line = Stream.ReadLine()
                    ' The trapezoidal load always has eight lines: description, direction,
                    ' distance type, load type, then start distance, start load, end distance and
                    ' end load. Like the uniform load, it is written into an object frameLoads
                    ' already holds.
                    frameLoads.TrapezoidalLoad.description = Stream.ReadLine.Replace("Description: ", "")
                    frameLoads.TrapezoidalLoad.loadDirection = CType([Enum].Parse(GetType(Load_Direction), Stream.ReadLine.Replace("Load direction: ", "")), Load_Direction)
                    frameLoads.TrapezoidalLoad.distanceType = CType([Enum].Parse(GetType(distance_Type), Stream.ReadLine.Replace("Distance type: ", "")), distance_Type)
                    frameLoads.TrapezoidalLoad.loadType = CType([Enum].Parse(GetType(Load_Type), Stream.ReadLine.Replace("Load type: ", "")), Load_Type)
                    frameLoads.TrapezoidalLoad.distanceStart = CType(Stream.ReadLine.Replace("Distance start: ", ""), Double)
                    frameLoads.TrapezoidalLoad.loadStarting = CType(Stream.ReadLine.Replace("Load start: ", ""), Double)
                    frameLoads.TrapezoidalLoad.distanceEnd = CType(Stream.ReadLine.Replace("Distance end: ", ""), Double)
                    frameLoads.TrapezoidalLoad.loadEnding = CType(Stream.ReadLine.Replace("Load end: ", ""), Double)
                    ' Discards the trapezoid's closing line, after which this frame load is
                    ' attached to the frame.
                    line = Stream.ReadLine()
                    .Loads.Add(frameLoads)
                Next
            End With
            ' As with nodes, each frame starts on the first analysis case.
            dummyFrame.CurrentLoadCase = AnalysisCases(0)
            Elements.Add(dummyFrame)
        Next

        ' verify the geometry consistency at loading
        Dim connectedElement As Integer
        ' Every node must belong to at least one frame, as judged by Frame.ContainsNode. For
        ' example, nodes 1, 2 and 3 with a single frame from 1 to 2 give counts 1, 1 and 0, so the
        ' exception is thrown at node 3. The check runs after every collection has been replaced,
        ' so the model still holds the imported data when it throws; the Using block still closes
        ' the reader.
        For Each node As Node In Nodes
            connectedElement = Elements.FindAll(Function(x) x.ContainsNode(node) = True).Count
            If connectedElement = 0 Then
                Throw New Exception("Invalid geometry imported, please check model!")
            End If
        Next
        End Using

    End Sub

#End Region

End Class
