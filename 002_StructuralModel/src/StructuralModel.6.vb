' Writes the whole model to a plain text report: project information, units, materials, cross
' sections, response spectrum and time history functions, analysis cases, load combinations, mass
' source, solver and view options, nodes and frame elements, each section between start and end
' marker lines. One method opens the file, walks the model's collections in a fixed order and
' closes the stream in a Finally block. Subclass-specific fields are chosen by each object's Type
' tag, which must match its runtime class for the downcasts to succeed.
Option Explicit On
Option Infer Off
Imports System.ComponentModel
Imports System.IO
Imports GeneralTools
Imports Geometry
Imports CommonClasses
Imports System.Numerics
Imports System.Xml.Serialization


Partial Public Class StructuralModel
    Inherits GeneralTools.NotifyPropertyChangedClass
    Implements GeneralTools.IDeepEquals(Of StructuralModel)


#Region "Exports"


    ''' <summary>
    ''' Creates or overwrites fname and writes the report section by section in a fixed order that a
    ''' reader of this format depends on. Any exception raised while writing (a null reference or a
    ''' failed cast) propagates to the caller after the stream is closed, leaving a partially
    ''' written file on disk.
    ''' </summary>
    Public Sub ExportToTextFile(ByVal fname As String)
        ' File.CreateText truncates an existing file and writes UTF-8. It runs before the Try, so
        ' if the path is invalid the exception leaves the method with no stream to close.
        Dim stream As StreamWriter = System.IO.File.CreateText(fname)
        ' Everything below sits inside Try so that the Finally block releases the file handle even
        ' when a write fails midway.
        Try
        stream.WriteLine("LANTAREX LTD - 2D FRAME ANALYSIS")
        ' The format version goes right after the title line, so a reader can check it before
        ' interpreting the rest.
        stream.WriteLine("Version: " & fileVersion)
        stream.WriteLine("")
        stream.WriteLine("******PROJECT INFORMATION - START******")
        stream.WriteLine("Checker: " & ProjectInfo.Checker)
        stream.WriteLine("ClientName: " & ProjectInfo.ClientName)
        stream.WriteLine("CompanyName: " & ProjectInfo.CompanyName)
        stream.WriteLine("Engineer: " & ProjectInfo.Engineer)
        stream.WriteLine("IssueNumber: " & ProjectInfo.IssueNumber)
        stream.WriteLine("ModelDescription: " & ProjectInfo.ModelDescription)
        stream.WriteLine("ModelName: " & ProjectInfo.ModelName)
        stream.WriteLine("ProjectName: " & ProjectInfo.ProjectName)
        stream.WriteLine("ProjectNumber: " & ProjectInfo.ProjectNumber)
        stream.WriteLine("RevisionNumber: " & ProjectInfo.RevisionNumber)
        stream.WriteLine("Supervisor: " & ProjectInfo.Supervisor)
        ' ToString with no format argument follows the current culture, so the same date can
        ' appear differently on different machines.
        stream.WriteLine("Date: " & ProjectInfo._Date.ToString)
        stream.WriteLine("******PROJECT INFORMATION - END******")
        stream.WriteLine("")
        stream.WriteLine("******UNITS - START******")
        ' Unit enums are written by name through ToString. A reader would map these names back to
        ' enum members rather than to numeric values.
        stream.WriteLine("Acceleration: " & units.Acceleration.ToString)
        stream.WriteLine("Angle: " & units.Angle.ToString)
        stream.WriteLine("Area: " & units.Area.ToString)
        ' The modulus and stress units use the convertStressToString helper instead of ToString,
        ' unlike the other unit entries here.
        stream.WriteLine("ElastisityModulus: " & convertStressToString(units.ElastisityModulus))
        stream.WriteLine("Force: " & units.Force.ToString)
        stream.WriteLine("Length: " & units.Length.ToString)
        stream.WriteLine("Length (Cross Sections): " & units.Length_Cross_Sections.ToString)
        stream.WriteLine("Length (Displacements): " & units.Length_Displacements.ToString)
        stream.WriteLine("Mass: " & units.Mass.ToString)
        stream.WriteLine("Moment Force: " & units.Moment_Force.ToString)
        stream.WriteLine("Moment Length: " & units.Moment_Length.ToString)
        stream.WriteLine("Second Inertia Moment: " & units.SecondInertiaMoment.ToString)
        stream.WriteLine("SectionModuli: " & units.SectionModuli.ToString)
        stream.WriteLine("Specific Weight Force: " & units.SpecificWeight_Force.ToString)
        stream.WriteLine("Specific Weight Length: " & units.SpecificWeight_Length.ToString)
        stream.WriteLine("Stiffness Force: " & units.Stiffness_Force.ToString)
        stream.WriteLine("Stiffness Length: " & units.Stiffness_Length.ToString)
        stream.WriteLine("Stress: " & convertStressToString(units.Stress))
        stream.WriteLine("Temperature: " & units.Temperature.ToString)
        stream.WriteLine("Type: " & units.Type.ToString)
        stream.WriteLine("******UNITS - END******")
        stream.WriteLine("")
        stream.WriteLine("******MATERIAL PROPERTIES******")
        ' Each material writes exactly five labelled lines. There is no count line, so the block
        ' ends only at the end marker.
        For Each Mat As Material In Materials
            stream.WriteLine("Name: " & Mat.Name)
            ' Numbers joined with & are converted to text with the current culture, so the decimal
            ' separator follows the machine's regional settings.
            stream.WriteLine("Elasticity modulus: " & Mat.E)
            stream.WriteLine("Shear modulus: " & Mat.G)
            stream.WriteLine("Specific weight: " & Mat.gama)
            stream.WriteLine("Temperature factor: " & Mat.aTemp)
        Next
        stream.WriteLine("******MATERIAL PROPERTIES - END******")
        stream.WriteLine("")
        stream.WriteLine("******CROSS SECTIONS******")
        ' The cross section list also has no count line. Each section writes its Name and Type,
        ' followed by the shape-specific fields chosen below.
        For Each ElSect As ElementSection In ElementSections
            stream.WriteLine("Name: " & ElSect.Name)
            stream.WriteLine("Type: " & ElSect.Type.ToString)
            ' The Type tag selects the branch. A type with no matching Case writes only Name and
            ' Type, with no dimensions or properties.
            Select Case ElSect.Type
                Case ElementSection.FigureType.CHS
                    ' The implicit conversion downcasts the base reference. If Type says CHS but
                    ' the object is another class, an InvalidCastException is thrown and the
                    ' Finally still closes the file.
                    Dim chsSection As CHS = ElSect
                    stream.WriteLine("D: " & chsSection.D)
                    stream.WriteLine("t: " & chsSection.t)
                    stream.WriteLine("A: " & chsSection.A)
                    stream.WriteLine("Iy: " & chsSection.Iy)
                    stream.WriteLine("Iz: " & chsSection.Iz)
                    stream.WriteLine("Wely: " & chsSection.Wely)
                    stream.WriteLine("Welz: " & chsSection.Welz)
                    stream.WriteLine("Shear coefficient: " & chsSection.shearCoefficient)
                Case ElementSection.FigureType.Circular
                    Dim cirs As CircularSection = ElSect
                    stream.WriteLine("D: " & cirs.D)
                    stream.WriteLine("A: " & cirs.A)
                    stream.WriteLine("Iy: " & cirs.Iy)
                    stream.WriteLine("Iz: " & cirs.Iz)
                    stream.WriteLine("Wely: " & cirs.Wely)
                    stream.WriteLine("Welz: " & cirs.Welz)
                    stream.WriteLine("Shear coefficient: " & cirs.shearCoefficient)
                Case ElementSection.FigureType.General
                    ' Every branch ends with the same derived properties, A, Iy, Iz, Wely, Welz
                    ' and the shear coefficient, after the shape's own dimensions. For example,
                    ' General writes h and b first, then those six values.
                    Dim gens As General = ElSect
                    stream.WriteLine("h: " & gens.h)
                    stream.WriteLine("b: " & gens.b)
                    stream.WriteLine("A: " & gens.A)
                    stream.WriteLine("Iy: " & gens.Iy)
                    stream.WriteLine("Iz: " & gens.Iz)
                    stream.WriteLine("Wely: " & gens.Wely)
                    stream.WriteLine("Welz: " & gens.Welz)
                    stream.WriteLine("Shear coefficient: " & gens.shearCoefficient)
                ' H, T and U sections share the same field list, h, b, tf, tw and r. The label
                ' line above already holds the type, so a reader can tell them apart.
                Case ElementSection.FigureType.HSection
                    Dim hs As HSection = ElSect
                    stream.WriteLine("h: " & hs.h)
                    stream.WriteLine("b: " & hs.b)
                    stream.WriteLine("tf: " & hs.tf)
                    stream.WriteLine("tw: " & hs.tw)
                    stream.WriteLine("r: " & hs.r)
                    stream.WriteLine("A: " & hs.A)
                    stream.WriteLine("Iy: " & hs.Iy)
                    stream.WriteLine("Iz: " & hs.Iz)
                    stream.WriteLine("Wely: " & hs.Wely)
                    stream.WriteLine("Welz: " & hs.Welz)
                    stream.WriteLine("Shear coefficient: " & hs.shearCoefficient)
                Case ElementSection.FigureType.LSection
                    Dim ls As LSection = ElSect
                    stream.WriteLine("h: " & ls.h)
                    stream.WriteLine("b: " & ls.b)
                    stream.WriteLine("t: " & ls.t)
                    stream.WriteLine("r: " & ls.r)
                    stream.WriteLine("A: " & ls.A)
                    stream.WriteLine("Iy: " & ls.Iy)
                    stream.WriteLine("Iz: " & ls.Iz)
                    stream.WriteLine("Wely: " & ls.Wely)
                    stream.WriteLine("Welz: " & ls.Welz)
                    stream.WriteLine("Shear coefficient: " & ls.shearCoefficient)
                Case ElementSection.FigureType.Rectangular
                    Dim rs As RectangularSection = ElSect
                    stream.WriteLine("h: " & rs.h)
                    stream.WriteLine("b: " & rs.b)
                    stream.WriteLine("A: " & rs.A)
                    stream.WriteLine("Iy: " & rs.Iy)
                    stream.WriteLine("Iz: " & rs.Iz)
                    stream.WriteLine("Wely: " & rs.Wely)
                    stream.WriteLine("Welz: " & rs.Welz)
                    stream.WriteLine("Shear coefficient: " & rs.shearCoefficient)
                Case ElementSection.FigureType.RHS
                    ' RHS is the only shape here with two radii, r1 and r2, so its block is one
                    ' line longer than the other hollow shape, CHS.
                    Dim rhsSection As RHS = ElSect
                    stream.WriteLine("h: " & rhsSection.h)
                    stream.WriteLine("b: " & rhsSection.b)
                    stream.WriteLine("t: " & rhsSection.t)
                    stream.WriteLine("r1: " & rhsSection.r1)
                    stream.WriteLine("r2: " & rhsSection.r2)
                    stream.WriteLine("A: " & rhsSection.A)
                    stream.WriteLine("Iy: " & rhsSection.Iy)
                    stream.WriteLine("Iz: " & rhsSection.Iz)
                    stream.WriteLine("Wely: " & rhsSection.Wely)
                    stream.WriteLine("Welz: " & rhsSection.Welz)
                    stream.WriteLine("Shear coefficient: " & rhsSection.shearCoefficient)
                Case ElementSection.FigureType.TSection
                    Dim ts As TSection = ElSect
                    stream.WriteLine("h: " & ts.h)
                    stream.WriteLine("b: " & ts.b)
                    stream.WriteLine("tf: " & ts.tf)
                    stream.WriteLine("tw: " & ts.tw)
                    stream.WriteLine("r: " & ts.r)
                    stream.WriteLine("A: " & ts.A)
                    stream.WriteLine("Iy: " & ts.Iy)
                    stream.WriteLine("Iz: " & ts.Iz)
                    stream.WriteLine("Wely: " & ts.Wely)
                    stream.WriteLine("Welz: " & ts.Welz)
                    stream.WriteLine("Shear coefficient: " & ts.shearCoefficient)
                Case ElementSection.FigureType.USection
                    Dim us As USection = ElSect
                    stream.WriteLine("h: " & us.h)
                    stream.WriteLine("b: " & us.b)
                    stream.WriteLine("tf: " & us.tf)
                    stream.WriteLine("tw: " & us.tw)
                    stream.WriteLine("r: " & us.r)
                    stream.WriteLine("A: " & us.A)
                    stream.WriteLine("Iy: " & us.Iy)
                    stream.WriteLine("Iz: " & us.Iz)
                    stream.WriteLine("Wely: " & us.Wely)
                    stream.WriteLine("Welz: " & us.Welz)
                    stream.WriteLine("Shear coefficient: " & us.shearCoefficient)
            End Select
        Next
        stream.WriteLine("******CROSS SECTIONS - END******")
        stream.WriteLine("")
        stream.WriteLine("******RESPONSE SPECTRUM FUNCTIONS******")
        ' Each function writes its Name and Type first. The lines that follow depend on the type.
        For Each resp As ResponseSpectrumFunction In ResponseSpectrumFunctions
            stream.WriteLine("Name: " & resp.Name)
            stream.WriteLine("Type: " & resp.Type.ToString)
            Select Case resp.Type
                Case ResponseSpectrumFunction.ResponseSpectrumFunctionType.Standard
                    Dim r As ResponseSpectrumFunctionStandard = resp
                    ' The Standard spectrum's six values are written without labels, one per line,
                    ' in this order. A reader must rely on position: plateau start period, plateau
                    ' end period, end period, then the three accelerations.
                    stream.WriteLine(r.PeriodPlateauStart)
                    stream.WriteLine(r.PeriodPlateauEnd)
                    stream.WriteLine(r.PeriodEnd)
                    stream.WriteLine(r.AccelerationPoint1)
                    stream.WriteLine(r.AccelerationPlateau)
                    stream.WriteLine(r.AccelerationEnd)
                Case ResponseSpectrumFunction.ResponseSpectrumFunctionType.UserDefined
                    Dim r As ResponseSpectrumFunctionUserDefined = resp
                    ' User-defined and file-based spectra write a point count first, then one
                    ' "period acceleration" line per point, separated by a single space. For
                    ' example, 3 points produce four lines.
                    stream.WriteLine("points: " & r.Points.Count)
                    For Each p As ResponseSpectrumPoint In r.Points
                        stream.WriteLine(p.Period & " " & p.Acceleration)
                    Next
                Case ResponseSpectrumFunction.ResponseSpectrumFunctionType.FromFile
                    Dim r As ResponseSpectrumFunctionFromFile = resp
                    stream.WriteLine("points: " & r.Points.Count)
                    For Each p As ResponseSpectrumPoint In r.Points
                        stream.WriteLine(p.Period & " " & p.Acceleration)
                    Next
            End Select
        Next
        stream.WriteLine("******RESPONSE SPECTRUM FUNCTIONS - END******")
        stream.WriteLine("")
        stream.WriteLine("******TIME HISTORY FUNCTIONS******")
        ' Time history functions follow the same pattern as spectra: a Name and Type line, then
        ' unlabelled values whose number and order depend on the type.
        For Each tFun As TimeHistoryFunction In TimeHistoryFunctions
            stream.WriteLine("Name: " & tFun.Name)
            stream.WriteLine("Type: " & tFun.Type.ToString)
            Select Case tFun.Type
                Case TimeHistoryFunction.TimeHistoryFunctionType.Cosine
                    Dim r As TimeHistoryFunctionCosine = tFun
                    ' Cosine and Sine write the same four values in the same order. Only the
                    ' preceding Type line tells them apart.
                    stream.WriteLine(r.NumberOfCycles)
                    stream.WriteLine(r.NumberOfStepsPerCycle)
                    stream.WriteLine(r.Period)
                    stream.WriteLine(r.Amplitude)
                Case TimeHistoryFunction.TimeHistoryFunctionType.Sine
                    Dim r As TimeHistoryFunctionSine = tFun
                    stream.WriteLine(r.NumberOfCycles)
                    stream.WriteLine(r.NumberOfStepsPerCycle)
                    stream.WriteLine(r.Period)
                    stream.WriteLine(r.Amplitude)
                ' Ramp writes three values, SawTooth four, and Triangular three, each with its own
                ' ordering. The reading side must branch on Type in the same way.
                Case TimeHistoryFunction.TimeHistoryFunctionType.Ramp
                    Dim r As TimeHistoryFunctionRamp = tFun
                    stream.WriteLine(r.MaxTime)
                    stream.WriteLine(r.RampTime)
                    stream.WriteLine(r.Amplitude)
                Case TimeHistoryFunction.TimeHistoryFunctionType.SawTooth
                    Dim r As TimeHistoryFunctionSawTooth = tFun
                    stream.WriteLine(r.NumberOfCycles)
                    stream.WriteLine(r.Period)
                    stream.WriteLine(r.RampTime)
                    stream.WriteLine(r.Amplitude)
                Case TimeHistoryFunction.TimeHistoryFunctionType.Triangular
                    Dim r As TimeHistoryFunctionTriangular = tFun
                    stream.WriteLine(r.NumberOfCycles)
                    stream.WriteLine(r.Period)
                    stream.WriteLine(r.Amplitude)
                Case TimeHistoryFunction.TimeHistoryFunctionType.UserDefined
                    Dim r As TimeHistoryFunctionUserDefined = tFun
                    stream.WriteLine("points: " & r.Points.Count)
                    ' Points are written as "time acceleration" pairs after the count line,
                    ' matching the layout used for spectrum points.
                    For Each p As TimeHistoryPoint In r.Points
                        stream.WriteLine(p.Time & " " & p.Acceleration)
                    Next
                Case TimeHistoryFunction.TimeHistoryFunctionType.FromFile
                    Dim r As TimeHistoryFunctionFromFile = tFun
                    stream.WriteLine("points: " & r.Points.Count)
                    For Each p As TimeHistoryPoint In r.Points
                        stream.WriteLine(p.Time & " " & p.Acceleration)
                    Next
            End Select
        Next
        stream.WriteLine("******TIME HISTORY FUNCTIONS - END******")
        stream.WriteLine("")
        stream.WriteLine("******LOAD CASES******")
        ' Every analysis case writes four labelled lines, Name, Type, step count and the read-only
        ' self-weight flag, before any type-specific values.
        For Each caze As AnalysisCase In AnalysisCases
            stream.WriteLine("Name: " & caze.Name)
            stream.WriteLine("Type: " & caze.Type.ToString)
            stream.WriteLine("steps: " & caze.maxStep)
            ' Booleans joined with & come out as the text True or False.
            stream.WriteLine("Is self weight: " & caze.isReadonlySelfWeight)
            ' Only the four listed case types add more lines. Any other type contributes just the
            ' four common lines.
            Select Case caze.Type
                Case AnalysisCase.AnalysisCaseType.LinearStatic
                    Dim r As LinearStatic_case = caze
                    stream.WriteLine(r.IncludeSelfWeight)
                    stream.WriteLine(r.SelfWeightFactor)
                Case AnalysisCase.AnalysisCaseType.NonLinearStatic
                    Dim r As NonLinearStatic_case = caze
                    ' For nonlinear static cases the count of applied load cases comes first, then
                    ' a name line and a factor line for each one, so N cases produce 1 + 2N lines.
                    stream.WriteLine(r.LoadsApplied.Cases.Count)
                    For Each c As LoadComboCase In r.LoadsApplied.Cases
                        stream.WriteLine(c.Name)
                        stream.WriteLine(c.factor)
                    Next
                Case AnalysisCase.AnalysisCaseType.ResponseSpectrum
                    Dim r As ResponseSpectrum_case = caze
                    stream.WriteLine(r.Direction.ToString)
                    stream.WriteLine(r.ModalCombination.ToString)
                    ' Only the referenced function's Name is stored, not its data. A reader
                    ' resolves it against the functions written earlier, and a case with no
                    ' function assigned raises a NullReferenceException here.
                    stream.WriteLine(r.ResponseSpectrumFunction.Name)
                Case AnalysisCase.AnalysisCaseType.TimeHistory
                    ' The time history case writes direction, time step, modal combination, step
                    ' count and function name, one unlabelled line each, in that order.
                    Dim r As TimeHistory_case = caze
                    stream.WriteLine(r.Direction.ToString)
                    stream.WriteLine(r.dt)
                    stream.WriteLine(r.ModalCombination.ToString)
                    stream.WriteLine(r.steps)
                    stream.WriteLine(r.TimeHistoryFunction.Name)
            End Select
        Next
        stream.WriteLine("******LOAD CASES - END******")
        stream.WriteLine("")
        stream.WriteLine("******LOAD COMBINATIONS******")
        ' Each combination writes its Name, Type and case count, then three lines per member case
        ' in the order name, factor, type.
        For Each co As LoadCombination In LoadCombinations
            stream.WriteLine("Name: " & co.Name)
            stream.WriteLine("Type: " & co.Type.ToString)
            stream.WriteLine("nr cases: " & co.Cases.Count)
            For Each ca As LoadComboCase In co.Cases
                stream.WriteLine(ca.Name)
                stream.WriteLine(ca.factor)
                stream.WriteLine(ca.Type.ToString)
            Next
        Next
        stream.WriteLine("******LOAD COMBINATIONS - END******")
        stream.WriteLine("")
        ' The mass source name is always written. The member cases follow only when the source
        ' includes specified loads.
        stream.WriteLine("******MASS SOURCE******")
        stream.WriteLine("Mass source: " & Parameters.MassSource.ToString)
        ' Or evaluates both comparisons. The effect is the same as OrElse here because neither
        ' side has a side effect.
        If Parameters.MassSource = ParametersData.Mass_Source.SelfWeightPlusSpecifiedLoads Or
        Parameters.MassSource = ParametersData.Mass_Source.SpecifiedLoadsOnly Then
            stream.WriteLine("nr cases: " & Parameters.MassSourceLoadCombination.Cases.Count)
            ' Here each member case writes name, type, factor. That is a different order from the
            ' load combination block above, so each block needs its own reader.
            For Each ca As LoadComboCase In Parameters.MassSourceLoadCombination.Cases
                stream.WriteLine(ca.Name)
                stream.WriteLine(ca.Type.ToString)
                stream.WriteLine(ca.factor)
            Next
        End If
        stream.WriteLine("******MASS SOURCE - END******")
        stream.WriteLine("")
        stream.WriteLine("******MISC. - START******")
        ' This section mixes a display option from UserViewOptions with solver settings from
        ' Parameters. Every entry is a labelled single line.
        stream.WriteLine("Grid distance: " & UserViewOptions.GridDistance)
        stream.WriteLine("Postive diagram: " & UserViewOptions.positiveDiagram.ToString)
        stream.WriteLine("Consider shear effect: " & Parameters.considerShearEffect)
        stream.WriteLine("Convergence tolerance: " & Parameters.convergenceTolerance)
        stream.WriteLine("Gravity acceleration: " & Parameters.GravityAcceleration)
        stream.WriteLine("Load steps NL: " & Parameters.loadSteps_NL)
        stream.WriteLine("Iterations per load step NL: " & Parameters.iterationsPerLoadStep_NL)
        stream.WriteLine("Lumped mass matrix: " & Parameters.lumpedMassMatrix)
        stream.WriteLine("Stiffness update method NL: " & Parameters.NL_static_StiffnessMatrixUpdateMethod.ToString)
        stream.WriteLine("Number of modes to find: " & Parameters.NumberOfModesToFind)
        stream.WriteLine("Rigid multiplier: " & Parameters.RigidMultiplier)
        stream.WriteLine("******MISC. - END******")
        stream.WriteLine("")
        stream.WriteLine("******NODES******")
        ' Unlike materials and sections, nodes write an explicit count first, so a reader can size
        ' its collection before parsing.
        stream.WriteLine("Number of nodes: " & Nodes.Count)
        For Each no As Node In Nodes
            ' Each node block starts with its ID and coordinates, then the two masses, then the
            ' three fixity flags and the three spring values of its supports.
            stream.WriteLine("Number: " & no.ID)
            stream.WriteLine("x: " & no.X)
            stream.WriteLine("y: " & no.Y)
            stream.WriteLine("Horizontal mass: " & no.MassHorizontal)
            stream.WriteLine("Vertical mass: " & no.MassVertical)
            stream.WriteLine("Support Tx: " & no.Supports.supportTx)
            stream.WriteLine("Support Ty: " & no.Supports.supportTy)
            stream.WriteLine("Support Rz: " & no.Supports.supportRz)
            stream.WriteLine("Spring Tx: " & no.Supports.springTx)
            stream.WriteLine("Spring Ty: " & no.Supports.springTy)
            stream.WriteLine("Spring Rz: " & no.Supports.springRz)
            ' The load count comes before the loads. Each nodal load writes seven lines: the case
            ' name, Px, Py, Mz and the three imposed displacements.
            stream.WriteLine("Nr of loads: " & no.Loads.Count)
            For Each ld As NodalLoads In no.Loads
                ' Loads refer to their analysis case by Name only. The loop needs
                ' CorrespondingAnalyisCase to be set on every load.
                stream.WriteLine("Load case: " & ld.CorrespondingAnalyisCase.Name)
                stream.WriteLine("Px: " & ld.Px)
                stream.WriteLine("Py: " & ld.Py)
                stream.WriteLine("Mz: " & ld.Mz)
                stream.WriteLine("Imposed Dx: " & ld.initialDx)
                stream.WriteLine("Imposed Dy: " & ld.initialDy)
                stream.WriteLine("Imposed Rz: " & ld.initialRz)
            Next
        Next
        stream.WriteLine("******NODES - END******")
        stream.WriteLine("")
        stream.WriteLine("******FRAMES******")
        ' FindAll counts only Frame elements, using the same test as the loop below, so the count
        ' matches the number of frame blocks written. For example, 5 elements of which 3 are
        ' frames give "Number of frames: 3".
        stream.WriteLine("Number of frames: " & Elements.FindAll(Function(elem As Element) elem.Type = ElementType.Frame).Count)
        For Each e As Element In Elements
            ' Elements of other types are skipped without output.
            If e.Type = ElementType.Frame Then
                Dim el As Frame = e
                stream.WriteLine("Number: " & el.ID)
                ' Nodes, material and section are written as their ID or Name, linking back to the
                ' blocks written earlier in the file.
                stream.WriteLine("Starting node: " & el.startingNode.ID)
                stream.WriteLine("Ending node: " & el.endingNode.ID)
                stream.WriteLine("Material: " & el.Material.Name)
                stream.WriteLine("Section: " & el.Section.Name)
                stream.WriteLine("Section placement: " & el.SectionPlacement.ToString)
                stream.WriteLine("End offset start: " & el.EndLengthOffsetStart)
                stream.WriteLine("End offset end: " & el.EndLengthOffsetEnd)
                stream.WriteLine("Consider connection with intermediate nodes: " & el.ConsiderConnectionWithNodesAlongElementLength)
                ' Release flags and spring stiffnesses are written for both ends, in the order Tx,
                ' Ty, Rz, start first, then end.
                stream.WriteLine("Release start Tx: " & el.Releases.StartTx)
                stream.WriteLine("Release start Ty: " & el.Releases.StartTy)
                stream.WriteLine("Release start Rz: " & el.Releases.StartRz)
                stream.WriteLine("Spring start Tx: " & el.Releases.StartKx)
                stream.WriteLine("Spring start Ty: " & el.Releases.StartKy)
                stream.WriteLine("Spring start Rz: " & el.Releases.StartKz)
                stream.WriteLine("Release end Tx: " & el.Releases.EndTx)
                stream.WriteLine("Release end Ty: " & el.Releases.EndTy)
                stream.WriteLine("Release end Rz: " & el.Releases.EndRz)
                stream.WriteLine("Spring end Tx: " & el.Releases.EndKx)
                stream.WriteLine("Spring end Ty: " & el.Releases.EndKy)
                stream.WriteLine("Spring end Rz: " & el.Releases.EndKz)
                stream.WriteLine("Nr of loads: " & el.Loads.Count)
                ' Each FrameLoads entry writes its case name and temperature values, then always
                ' three sub-blocks, span loads, uniform load and trapezoidal load, even when some
                ' are unused. UniformLoad and TrapezoidalLoad must therefore not be Nothing.
                For Each ld As FrameLoads In el.Loads
                    stream.WriteLine("Load case: " & ld.CorrespondingAnalyisCase.Name)
                    stream.WriteLine("Temperature DT: " & ld.TemperatureDT)
                    stream.WriteLine("Temperature gradient: " & ld.TemperatureGradient)
                    stream.WriteLine("SPAN LOADS")
                    stream.WriteLine("Nr of loads: " & ld.SpanLoads.Count)
                    ' Span loads carry their own count line. Each writes seven labelled lines,
                    ' including the distance type that sets how the distance is measured along the
                    ' member.
                    For Each l As SpanLoad In ld.SpanLoads
                        stream.WriteLine("Description: " & l.description)
                        stream.WriteLine("Distance: " & l.distance)
                        stream.WriteLine("Distance type: " & l.distanceType.ToString)
                        stream.WriteLine("Load type: " & l.loadType.ToString)
                        stream.WriteLine("Px: " & l.Px)
                        stream.WriteLine("Py: " & l.Py)
                        stream.WriteLine("Mz: " & l.Mz)
                    Next
                    stream.WriteLine("SPAN LOADS - END")
                    ' The uniform load writes a description, direction, type and the intensity q,
                    ' between its own marker lines.
                    stream.WriteLine("UNIFORM LOAD")
                    stream.WriteLine("Description: " & ld.UniformLoad.description)
                    stream.WriteLine("Load direction: " & ld.UniformLoad.loadDirection.ToString)
                    stream.WriteLine("Load type: " & ld.UniformLoad.loadType.ToString)
                    stream.WriteLine("q: " & ld.UniformLoad.load)
                    stream.WriteLine("UNIFORM LOAD - END")
                    ' The trapezoidal load writes start and end distances and intensities, along
                    ' with the direction and distance type that apply to them.
                    stream.WriteLine("TRAPEZOIDAL LOAD")
                    stream.WriteLine("Description: " & ld.TrapezoidalLoad.description)
                    stream.WriteLine("Load direction: " & ld.TrapezoidalLoad.loadDirection.ToString)
                    stream.WriteLine("Distance type: " & ld.TrapezoidalLoad.distanceType.ToString)
                    stream.WriteLine("Load type: " & ld.TrapezoidalLoad.loadType.ToString)
                    stream.WriteLine("Distance start: " & ld.TrapezoidalLoad.distanceStart)
                    stream.WriteLine("Load start: " & ld.TrapezoidalLoad.loadStarting)
                    stream.WriteLine("Distance end: " & ld.TrapezoidalLoad.distanceEnd)
                    stream.WriteLine("Load end: " & ld.TrapezoidalLoad.loadEnding)
                    stream.WriteLine("TRAPEZOIDAL LOAD - END")
                Next
            End If
        Next
        stream.WriteLine("******FRAMES - END******")
        ' A final marker lets a reader detect truncation. A file that stops before this line was
        ' interrupted by an exception during writing.
        stream.WriteLine("END OF FILE")
        Finally
        ' Close flushes buffered text to disk. It runs on both success and failure, so partial
        ' output up to the failing line is kept.
        stream.Close()
        End Try
    End Sub


#End Region

End Class
