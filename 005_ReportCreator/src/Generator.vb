' Builds the tables that feed a structural report: each FillDataTable_ method reads Model and
' returns a new, named System.Data.DataTable with rows for one report section. Values are turned
' into display strings in the model's chosen units. Diagrams and function graphs are rendered to
' Bitmaps and stored as JPEG bytes. The methods share no state except the public fields, and none
' depends on another having run. Most case, load and result tables keep only cases and
' combinations named in Model.reportParameters.LoadCasesCombosToShow. Result tables read each
' node's or frame's analysis object and convert from Model.consistentUnits to Model.units before
' formatting.
Imports StructuralModel
Imports System.Math
Imports CommonClasses
Imports CommonClasses.Number
Imports CommonClasses.Units
Imports Type = System.Type

''' <summary>
''' Holds the inputs the table builders read. Every FillDataTable_ method dereferences Model, so
''' Model must be assigned before any call. The size pairs and the two drawing-parameter objects
''' matter only to the methods that render images. Each method builds and returns its own table and
''' keeps nothing between calls.
''' </summary>
Public Class Generator

    ''' <summary>
    ''' Copied unchanged into the ProgramMode column of the OtherData table. No code here branches
    ''' on its value.
    ''' </summary>
    Public programMode As Integer
    ''' <summary>
    ''' Copied unchanged into the first column of the OtherData table.
    ''' </summary>
    Public isDemo As Boolean
    Public tempFilesFolder As String
    ''' <summary>
    ''' Pixel size of the response-spectrum and time-history function graphs. These graphs are
    ''' rendered by the FillDataTable_ methods for function tables and are stored in their
    ''' FunctionImage columns.
    ''' </summary>
    Public imageWidth_Graphs As Integer
    Public imageHeight_Graphs As Integer
    ''' <summary>
    ''' Pixel size of the larger pictures: the model view in OtherData, the deformed shapes and
    ''' force diagrams in ForceDeformationImages, and the mode shapes in Modes.
    ''' </summary>
    Public imageWidth As Integer
    Public imageHeight As Integer
    ''' <summary>
    ''' The single data source for every table. Its units object formats each value, and
    ''' consistentUnits is the unit system that analysis results come back in.
    ''' </summary>
    Public Model As StructuralModel.StructuralModel
    ''' <summary>
    ''' Passed only to the ModelDataCreator that draws the model picture in FillDataTable_OtherData.
    ''' </summary>
    Public MainFormParameters As New CommonClasses.DrawingParameters
    ''' <summary>
    ''' Passed to the ModelDataCreator used for deformed shapes, diagrams and mode shapes, so those
    ''' images follow these drawing settings.
    ''' </summary>
    Public ResultsFormParameters As New CommonClasses.DrawingParameters


    ''' <summary>
    ''' Builds one row per material used by at least one element. E and G are formatted as
    ''' elasticity moduli and gama as a specific weight through Model.units. Every column, including
    ''' the numeric ones, holds a string.
    ''' </summary>
    Public Function FillDataTable_Material() As DataTable

        Dim dt As New DataTable
        dt.TableName = "Material"
        dt.Columns.Add("Name", System.Type.GetType("System.String"))
        dt.Columns.Add("E", System.Type.GetType("System.String"))
        dt.Columns.Add("G", System.Type.GetType("System.String"))
        dt.Columns.Add("gama", System.Type.GetType("System.String"))
        dt.Columns.Add("a", System.Type.GetType("System.String"))

        For Each mat As Material In Model.Materials

            ' The usage test compares material names, not object identity. A material passes
            ' whenever some element's material has the same name. FindAll builds the full matching
            ' list only to test its count against zero, and an unused material is skipped before
            ' any row is created.
            If Model.Elements.FindAll(Function(u As Element) u.Material.Name = mat.Name).Count = 0 Then Continue For

            Dim row As DataRow = dt.NewRow
            row(0) = mat.Name
            row(1) = Model.units.ConvertToString(mat.E, ValueType.ElastisityModulus)
            row(2) = Model.units.ConvertToString(mat.G, ValueType.ElastisityModulus)
            row(3) = Model.units.ConvertToString(mat.gama, ValueType.SpecificWeight)
            ' The thermal coefficient does not go through Model.units. The fixed-decimals helper
            ' formats it with six decimal places, so very small coefficients stay readable instead
            ' of collapsing to the unit formatter's precision.
            row(4) = ConvertToStringFixedDecimals(mat.aTemp, 6)
            dt.Rows.Add(row)

        Next

        Return dt

    End Function

    ''' <summary>
    ''' Builds one row per cross-section used by at least one element. Columns 0 to 7 are filled for
    ''' every section. Columns 8 to 14 hold shape dimensions, and each shape fills only its own; the
    ''' rest stay DBNull.
    ''' </summary>
    Public Function FillDataTable_ElementSection() As DataTable

        Dim dt As New DataTable
        dt.TableName = "ElementSection"
        dt.Columns.Add("Name", System.Type.GetType("System.String"))
        ' The section's FigureType enum is stored as its numeric value in an Int32 column. The
        ' report reads the number, not a name.
        dt.Columns.Add("Type", System.Type.GetType("System.Int32"))
        dt.Columns.Add("A", System.Type.GetType("System.String"))
        dt.Columns.Add("Iy", System.Type.GetType("System.String"))
        dt.Columns.Add("Iz", System.Type.GetType("System.String"))
        dt.Columns.Add("Wely", System.Type.GetType("System.String"))
        dt.Columns.Add("Welz", System.Type.GetType("System.String"))
        dt.Columns.Add("shearCoefficient", System.Type.GetType("System.String"))
        dt.Columns.Add("h", System.Type.GetType("System.String"))
        dt.Columns.Add("b", System.Type.GetType("System.String"))
        dt.Columns.Add("tf", System.Type.GetType("System.String"))
        dt.Columns.Add("tw", System.Type.GetType("System.String"))
        dt.Columns.Add("r", System.Type.GetType("System.String"))
        dt.Columns.Add("D", System.Type.GetType("System.String"))
        dt.Columns.Add("t", System.Type.GetType("System.String"))

        For Each section As ElementSection In Model.ElementSections

            ' Same name-based usage filter as the material table: sections whose name no element's
            ' section shares are left out.
            If Model.Elements.FindAll(Function(u As Element) u.Section.Name = section.Name).Count = 0 Then Continue For

            Dim row As DataRow = dt.NewRow
            row(0) = section.Name
            row(1) = section.Type
            row(2) = Model.units.ConvertToString(section.A, ValueType.Area)
            row(3) = Model.units.ConvertToString(section.Iy, ValueType.SecondInertiaMoment)
            row(4) = Model.units.ConvertToString(section.Iz, ValueType.SecondInertiaMoment)
            row(5) = Model.units.ConvertToString(section.Wely, ValueType.SectionModuli)
            row(6) = Model.units.ConvertToString(section.Welz, ValueType.SectionModuli)
            row(7) = Model.units.ConvertToString(section.shearCoefficient, ValueType.Scalar)

            ' Dimension column map: 8 is h, 9 is b, 10 is tf, 11 is tw, 12 is r, 13 is D and 14 is
            ' t. Each DirectCast relies on section.Type matching the concrete class. A section
            ' whose Type says HSection but whose object is another class would throw
            ' InvalidCastException. A FigureType not listed here gets no dimension columns at all.
            Select Case section.Type
                Case ElementSection.FigureType.CHS

                    ' A circular hollow section fills only D and t, columns 13 and 14. h and b
                    ' stay empty.
                    row(13) = Model.units.ConvertToString(DirectCast(section, CHS).D, ValueType.Length_Cross_Sections)
                    row(14) = Model.units.ConvertToString(DirectCast(section, CHS).t, ValueType.Length_Cross_Sections)

                Case ElementSection.FigureType.Circular

                    ' A solid circle has only a diameter, so only column 13 is set.
                    row(13) = Model.units.ConvertToString(DirectCast(section, CircularSection).D, ValueType.Length_Cross_Sections)

                Case ElementSection.FigureType.HSection

                    row(8) = Model.units.ConvertToString(DirectCast(section, HSection).h, ValueType.Length_Cross_Sections)
                    row(9) = Model.units.ConvertToString(DirectCast(section, HSection).b, ValueType.Length_Cross_Sections)
                    row(10) = Model.units.ConvertToString(DirectCast(section, HSection).tf, ValueType.Length_Cross_Sections)
                    row(11) = Model.units.ConvertToString(DirectCast(section, HSection).tw, ValueType.Length_Cross_Sections)
                    row(12) = Model.units.ConvertToString(DirectCast(section, HSection).r, ValueType.Length_Cross_Sections)

                Case ElementSection.FigureType.LSection

                    ' The L shape has no tf or tw. Its single thickness goes into column 14, the
                    ' same t column the tube shapes use, and columns 10 and 11 stay empty.
                    row(8) = Model.units.ConvertToString(DirectCast(section, LSection).h, ValueType.Length_Cross_Sections)
                    row(9) = Model.units.ConvertToString(DirectCast(section, LSection).b, ValueType.Length_Cross_Sections)
                    row(12) = Model.units.ConvertToString(DirectCast(section, LSection).r, ValueType.Length_Cross_Sections)
                    row(14) = Model.units.ConvertToString(DirectCast(section, LSection).t, ValueType.Length_Cross_Sections)

                Case ElementSection.FigureType.Rectangular

                    row(8) = Model.units.ConvertToString(DirectCast(section, RectangularSection).h, ValueType.Length_Cross_Sections)
                    row(9) = Model.units.ConvertToString(DirectCast(section, RectangularSection).b, ValueType.Length_Cross_Sections)

                Case ElementSection.FigureType.RHS

                    ' RHS shares the h and b columns with the open shapes and puts its wall
                    ' thickness in t, column 14.
                    row(8) = Model.units.ConvertToString(DirectCast(section, RHS).h, ValueType.Length_Cross_Sections)
                    row(9) = Model.units.ConvertToString(DirectCast(section, RHS).b, ValueType.Length_Cross_Sections)
                    row(14) = Model.units.ConvertToString(DirectCast(section, RHS).t, ValueType.Length_Cross_Sections)

                Case ElementSection.FigureType.TSection

                    row(8) = Model.units.ConvertToString(DirectCast(section, TSection).h, ValueType.Length_Cross_Sections)
                    row(9) = Model.units.ConvertToString(DirectCast(section, TSection).b, ValueType.Length_Cross_Sections)
                    row(10) = Model.units.ConvertToString(DirectCast(section, TSection).tf, ValueType.Length_Cross_Sections)
                    row(11) = Model.units.ConvertToString(DirectCast(section, TSection).tw, ValueType.Length_Cross_Sections)
                    row(12) = Model.units.ConvertToString(DirectCast(section, TSection).r, ValueType.Length_Cross_Sections)

                Case ElementSection.FigureType.USection

                    row(8) = Model.units.ConvertToString(DirectCast(section, USection).h, ValueType.Length_Cross_Sections)
                    row(9) = Model.units.ConvertToString(DirectCast(section, USection).b, ValueType.Length_Cross_Sections)
                    row(10) = Model.units.ConvertToString(DirectCast(section, USection).tf, ValueType.Length_Cross_Sections)
                    row(11) = Model.units.ConvertToString(DirectCast(section, USection).tw, ValueType.Length_Cross_Sections)
                    row(12) = Model.units.ConvertToString(DirectCast(section, USection).r, ValueType.Length_Cross_Sections)

                Case ElementSection.FigureType.General

                    ' A General section fills only h and b. Its other properties appear only
                    ' through the common columns A, Iy, Iz, Wely, Welz and shearCoefficient.
                    row(8) = Model.units.ConvertToString(DirectCast(section, General).h, ValueType.Length_Cross_Sections)
                    row(9) = Model.units.ConvertToString(DirectCast(section, General).b, ValueType.Length_Cross_Sections)

            End Select

            dt.Rows.Add(row)

        Next

        Return dt

    End Function

    ''' <summary>
    ''' Builds one row for every node in Model.Nodes, with no show-list filter. Coordinates are
    ''' formatted as lengths, and the six support fields are copied straight from nod.Supports.
    ''' </summary>
    Public Function FillDataTable_Node() As DataTable

        Dim dt As New DataTable
        dt.TableName = "Node"
        dt.Columns.Add("ID", System.Type.GetType("System.String"))
        dt.Columns.Add("x", System.Type.GetType("System.String"))
        dt.Columns.Add("y", System.Type.GetType("System.String"))
        ' The three restraint flags are real Boolean columns. The report can test them directly
        ' without parsing text.
        dt.Columns.Add("SupportTx", System.Type.GetType("System.Boolean"))
        dt.Columns.Add("SupportTy", System.Type.GetType("System.Boolean"))
        dt.Columns.Add("SupportRz", System.Type.GetType("System.Boolean"))
        dt.Columns.Add("SpringTx", System.Type.GetType("System.String"))
        dt.Columns.Add("SpringTy", System.Type.GetType("System.String"))
        dt.Columns.Add("SpringRz", System.Type.GetType("System.String"))

        ' Nodes appear in Model.Nodes order, and that order carries into the report. Row count
        ' always equals the node count.
        For Each nod As Node In Model.Nodes

            Dim row As DataRow = dt.NewRow
            row(0) = nod.ID
            row(1) = Model.units.ConvertToString(nod.x, ValueType.Length)
            row(2) = Model.units.ConvertToString(nod.y, ValueType.Length)
            row(3) = nod.Supports.supportTx
            row(4) = nod.Supports.supportTy
            row(5) = nod.Supports.supportRz
            ' The spring constants are assigned as raw numbers into String columns. They do not
            ' pass through Model.units the way x and y do, so the DataRow's own value conversion
            ' turns them into text.
            row(6) = nod.Supports.springTx
            row(7) = nod.Supports.springTy
            row(8) = nod.Supports.springRz
            dt.Rows.Add(row)

        Next

        Return dt

    End Function

    ''' <summary>
    ''' Frames only: the cables among Model.Elements are left out.
    ''' </summary>
    Public Function FillDataTable_FrameElement() As DataTable

        ' Builds one row per Frame element. Node IDs, material and section names go in as text,
        ' end offsets as lengths, and the six release flags with their six spring values follow
        ' the start-then-end order of the columns.
        Dim dt As New DataTable
        dt.TableName = "FrameElement"
        dt.Columns.Add("ID", System.Type.GetType("System.String"))
        dt.Columns.Add("StartingNodeID", System.Type.GetType("System.String"))
        dt.Columns.Add("EndingNodeID", System.Type.GetType("System.String"))
        dt.Columns.Add("Material", System.Type.GetType("System.String"))
        dt.Columns.Add("Section", System.Type.GetType("System.String"))
        dt.Columns.Add("EndLengthOffsetStart", System.Type.GetType("System.String"))
        dt.Columns.Add("EndLengthOffsetEnd", System.Type.GetType("System.String"))
        dt.Columns.Add("SectionPlacement", System.Type.GetType("System.Int32"))
        dt.Columns.Add("ConsiderConnectionWithNodesAlongElementLength", System.Type.GetType("System.Boolean"))
        dt.Columns.Add("StartTx", System.Type.GetType("System.Boolean"))
        dt.Columns.Add("StartTy", System.Type.GetType("System.Boolean"))
        dt.Columns.Add("StartRz", System.Type.GetType("System.Boolean"))
        dt.Columns.Add("StartKx", System.Type.GetType("System.String"))
        dt.Columns.Add("StartKy", System.Type.GetType("System.String"))
        dt.Columns.Add("StartKz", System.Type.GetType("System.String"))
        dt.Columns.Add("EndTx", System.Type.GetType("System.Boolean"))
        dt.Columns.Add("EndTy", System.Type.GetType("System.Boolean"))
        dt.Columns.Add("EndRz", System.Type.GetType("System.Boolean"))
        dt.Columns.Add("EndKx", System.Type.GetType("System.String"))
        dt.Columns.Add("EndKy", System.Type.GetType("System.String"))
        dt.Columns.Add("EndKz", System.Type.GetType("System.String"))


        ' OfType(Of Frame) filters by runtime type, so any element that is not a Frame never
        ' reaches the loop. The same filter is used by every frame load and frame result table
        ' below.
        For Each ele As Frame In Model.Elements.OfType(Of Frame)()

            Dim row As DataRow = dt.NewRow
            row(0) = ele.ID
            ' The start and end node IDs are read through the element's node references. An
            ' element missing either node would throw here instead of producing a row.
            row(1) = ele.startingNode.ID
            row(2) = ele.endingNode.ID
            row(3) = ele.Material.Name
            row(4) = ele.Section.Name
            row(5) = Model.units.ConvertToString(ele.EndLengthOffsetStart, ValueType.Length)
            row(6) = Model.units.ConvertToString(ele.EndLengthOffsetEnd, ValueType.Length)
            ' Like section Type, SectionPlacement is an enum stored as its number in an Int32
            ' column.
            row(7) = ele.SectionPlacement
            row(8) = ele.ConsiderConnectionWithNodesAlongElementLength
            row(9) = ele.Releases.StartTx
            row(10) = ele.Releases.StartTy
            row(11) = ele.Releases.StartRz
            ' Start translational release springs use the Stiffness format, and the rotational one
            ' at column 14 uses the Moment format. The end releases below repeat the same pattern
            ' in columns 18 to 20.
            row(12) = Model.units.ConvertToString(ele.Releases.StartKx, ValueType.Stiffness)
            row(13) = Model.units.ConvertToString(ele.Releases.StartKy, ValueType.Stiffness)
            row(14) = Model.units.ConvertToString(ele.Releases.StartKz, ValueType.Moment)
            row(15) = ele.Releases.EndTx
            row(16) = ele.Releases.EndTy
            row(17) = ele.Releases.EndRz
            row(18) = Model.units.ConvertToString(ele.Releases.EndKx, ValueType.Stiffness)
            row(19) = Model.units.ConvertToString(ele.Releases.EndKy, ValueType.Stiffness)
            row(20) = Model.units.ConvertToString(ele.Releases.EndKz, ValueType.Moment)
            dt.Rows.Add(row)

        Next

        Return dt

    End Function


    ''' <summary>
    ''' Lists the linear static cases that are on the show list, with their self-weight flag and
    ''' factor.
    ''' </summary>
    Public Function FillDataTable_LinearStatic_case() As DataTable

        Dim dt As New DataTable
        dt.TableName = "LinearStatic_case"
        dt.Columns.Add("Name", System.Type.GetType("System.String"))
        dt.Columns.Add("IncludeSelfWeight", System.Type.GetType("System.Boolean"))
        dt.Columns.Add("SelfWeightFactor", System.Type.GetType("System.String"))

        ' FindAll selects by the Type enum, and the typed For Each variable then casts each item
        ' to LinearStatic_case. This works only while every case tagged LinearStatic really is
        ' that class. The other case tables rely on the same pairing.
        For Each case1 As LinearStatic_case In Model.AnalysisCases.FindAll(Function(u As AnalysisCase) u.Type = AnalysisCase.AnalysisCaseType.LinearStatic)

            ' The show-list test is an exact, case-sensitive string comparison against the case
            ' name. Renaming a case without updating LoadCasesCombosToShow drops it from every
            ' table that uses this test.
            If Model.reportParameters.LoadCasesCombosToShow.FindAll(Function(u As String) u = case1.Name).Count = 0 Then Continue For

            Dim row As DataRow = dt.NewRow
            row(0) = case1.Name
            row(1) = case1.IncludeSelfWeight
            ' SelfWeightFactor is a plain multiplier, so it is formatted as a unitless scalar.
            row(2) = Model.units.ConvertToString(case1.SelfWeightFactor, ValueType.Scalar)
            dt.Rows.Add(row)

        Next

        Return dt

    End Function

    ''' <summary>
    ''' Lists shown nonlinear static cases: the step count and the text summary of the loads
    ''' applied.
    ''' </summary>
    Public Function FillDataTable_NonLinearStatic_case() As DataTable

        Dim dt As New DataTable
        dt.TableName = "NonLinearStatic_case"
        dt.Columns.Add("Name", System.Type.GetType("System.String"))
        dt.Columns.Add("maxStep", System.Type.GetType("System.String"))
        dt.Columns.Add("LoadsApplied", System.Type.GetType("System.String"))

        For Each case1 As NonLinearStatic_case In Model.AnalysisCases.FindAll(Function(u As AnalysisCase) u.Type = AnalysisCase.AnalysisCaseType.NonLinearStatic)

            If Model.reportParameters.LoadCasesCombosToShow.FindAll(Function(u As String) u = case1.Name).Count = 0 Then Continue For

            Dim row As DataRow = dt.NewRow
            row(0) = case1.Name
            ' maxStep is the same count that drives the per-step loops in the result tables below.
            ' For a case with maxStep 10, each supported node gets ten reaction rows.
            row(1) = case1.maxStep
            ' LoadsApplied supplies its own Details text. No formatting is applied here.
            row(2) = case1.LoadsApplied.Details
            dt.Rows.Add(row)

        Next

        Return dt

    End Function

    ''' <summary>
    ''' Lists shown response spectrum cases, with direction, modal combination rule and the name of
    ''' the spectrum function used.
    ''' </summary>
    Public Function FillDataTable_ResponseSpectrum_case() As DataTable

        Dim dt As New DataTable
        dt.TableName = "ResponseSpectrum_case"
        dt.Columns.Add("Name", System.Type.GetType("System.String"))
        dt.Columns.Add("Direction", System.Type.GetType("System.String"))
        dt.Columns.Add("ModalCombination", System.Type.GetType("System.String"))
        dt.Columns.Add("ResponseSpectrumFunction", System.Type.GetType("System.String"))

        For Each case1 As ResponseSpectrum_case In Model.AnalysisCases.FindAll(Function(u As AnalysisCase) u.Type = AnalysisCase.AnalysisCaseType.ResponseSpectrum)

            If Model.reportParameters.LoadCasesCombosToShow.FindAll(Function(u As String) u = case1.Name).Count = 0 Then Continue For

            Dim row As DataRow = dt.NewRow
            row(0) = case1.Name

            ' Only two outcomes are written: Direction.X prints "X" and any other value prints
            ' "Y". The same two-way mapping is used for the modal rule just below.
            If case1.Direction = Direction.X Then
                row(1) = "X"
            Else
                row(1) = "Y"
            End If
            ' Anything other than CQC is printed as "SRSS". A third combination type would also
            ' appear as "SRSS".
            If case1.ModalCombination = Modal_Combination_Type.CQC Then
                row(2) = "CQC"
            Else
                row(2) = "SRSS"
            End If

            row(3) = case1.ResponseSpectrumFunction.Name
            dt.Rows.Add(row)

        Next

        Return dt

    End Function

    ''' <summary>
    ''' Lists shown time history cases. It has the same direction and modal columns as the spectrum
    ''' table, plus the function name, the step count and the time step.
    ''' </summary>
    Public Function FillDataTable_TimeHistory_case() As DataTable

        Dim dt As New DataTable
        dt.TableName = "TimeHistory_case"
        dt.Columns.Add("Name", System.Type.GetType("System.String"))
        dt.Columns.Add("Direction", System.Type.GetType("System.String"))
        dt.Columns.Add("ModalCombination", System.Type.GetType("System.String"))
        dt.Columns.Add("TimeHistoryFunction", System.Type.GetType("System.String"))
        dt.Columns.Add("steps", System.Type.GetType("System.String"))
        dt.Columns.Add("dt", System.Type.GetType("System.String"))

        For Each case1 As TimeHistory_case In Model.AnalysisCases.FindAll(Function(u As AnalysisCase) u.Type = AnalysisCase.AnalysisCaseType.TimeHistory)

            If Model.reportParameters.LoadCasesCombosToShow.FindAll(Function(u As String) u = case1.Name).Count = 0 Then Continue For

            Dim row As DataRow = dt.NewRow
            row(0) = case1.Name

            If case1.Direction = Direction.X Then
                row(1) = "X"
            Else
                row(1) = "Y"
            End If
            If case1.ModalCombination = Modal_Combination_Type.CQC Then
                row(2) = "CQC"
            Else
                row(2) = "SRSS"
            End If

            row(3) = case1.TimeHistoryFunction.Name
            ' steps is written as its number into a String column. The time step below goes
            ' through Model.units as a scalar.
            row(4) = case1.steps

            ' case1.dt is the case's time step. It is unrelated to the local DataTable named dt,
            ' which the instance member access keeps apart.
            row(5) = Model.units.ConvertToString(case1.dt, ValueType.Scalar)
            dt.Rows.Add(row)

        Next

        Return dt

    End Function


    ''' <summary>
    ''' Flattens each shown combination into one row per component case, with that case or
    ''' combination's name and its factor. A combination with no components adds no rows.
    ''' </summary>
    Public Function FillDataTable_LoadCombination() As DataTable

        Dim dt As New DataTable
        dt.TableName = "LoadCombination"
        dt.Columns.Add("Name", System.Type.GetType("System.String"))
        dt.Columns.Add("Type", System.Type.GetType("System.Int32"))
        dt.Columns.Add("index", System.Type.GetType("System.Int32"))
        dt.Columns.Add("CaseOrComboName", System.Type.GetType("System.String"))
        dt.Columns.Add("factor", System.Type.GetType("System.String"))


        For Each case1 As LoadCombination In Model.LoadCombinations

            If Model.reportParameters.LoadCasesCombosToShow.FindAll(Function(u As String) u = case1.Name).Count = 0 Then Continue For

            ' The index counts from 1 and restarts for each combination. A combination of two
            ' cases produces rows with index 1 and 2, and the next combination starts again at 1.
            Dim i As Integer = 1

            For Each load_case As LoadComboCase In case1.Cases

                Dim row As DataRow = dt.NewRow
                row(0) = case1.Name
                ' The combination Type enum is stored as its number in an Int32 column.
                row(1) = case1.Type
                row(2) = i
                row(3) = load_case.Name
                row(4) = Model.units.ConvertToString(load_case.factor, ValueType.Scalar)
                dt.Rows.Add(row)
                i += 1

            Next


        Next


        Return dt

    End Function

    ''' <summary>
    ''' Lists nodal point loads per shown linear static case. Each node contributes at most one row
    ''' per case, and nodes without loads for that case are left out.
    ''' </summary>
    Public Function FillDataTable_NodalLoads() As DataTable

        Dim dt As New DataTable
        dt.TableName = "NodalLoads"
        dt.Columns.Add("NodeID", System.Type.GetType("System.String"))
        dt.Columns.Add("AnalysisCase", System.Type.GetType("System.String"))
        dt.Columns.Add("Px", System.Type.GetType("System.String"))
        dt.Columns.Add("Py", System.Type.GetType("System.String"))
        dt.Columns.Add("Mz", System.Type.GetType("System.String"))

        For Each case1 As LinearStatic_case In Model.AnalysisCases.FindAll(Function(u As AnalysisCase) u.Type = AnalysisCase.AnalysisCaseType.LinearStatic)

            If Model.reportParameters.LoadCasesCombosToShow.FindAll(Function(u As String) u = case1.Name).Count = 0 Then Continue For

            For Each nod As Node In Model.Nodes

                ' Find returns only the first load record whose case name matches. A node holding
                ' two records for the same case shows only the first.
                Dim loads As NodalLoads = nod.Loads.Find(Function(u As NodalLoads) u.CorrespondingAnalyisCase.Name = case1.Name)
                If loads Is Nothing Then Continue For

                ' A record that exists but is all zero is not printed. This matches the nodal-load
                ' flag in OtherData, which also treats an all-zero record as no load.
                If loads.Px = 0 And loads.Py = 0 And loads.Mz = 0 Then Continue For

                Dim row As DataRow = dt.NewRow
                row(0) = nod.ID
                row(1) = case1.Name
                row(2) = Model.units.ConvertToString(loads.Px, ValueType.Load)
                row(3) = Model.units.ConvertToString(loads.Py, ValueType.Load)
                row(4) = Model.units.ConvertToString(loads.Mz, ValueType.Moment)
                dt.Rows.Add(row)

            Next

        Next


        Return dt

    End Function

    ''' <summary>
    ''' Lists point loads along frames per shown linear static case. The index column numbers the
    ''' printed loads of each frame within that case.
    ''' </summary>
    Public Function FillDataTable_SpanLoads() As DataTable

        Dim dt As New DataTable
        dt.TableName = "SpanLoads"
        dt.Columns.Add("ID", System.Type.GetType("System.String"))
        dt.Columns.Add("load", System.Type.GetType("System.String"))
        dt.Columns.Add("index", System.Type.GetType("System.String"))
        dt.Columns.Add("loadType", System.Type.GetType("System.Int32"))
        dt.Columns.Add("distance", System.Type.GetType("System.String"))
        dt.Columns.Add("Px", System.Type.GetType("System.String"))
        dt.Columns.Add("Py", System.Type.GetType("System.String"))
        dt.Columns.Add("Mz", System.Type.GetType("System.String"))


        For Each case1 As LinearStatic_case In Model.AnalysisCases.FindAll(Function(u As AnalysisCase) u.Type = AnalysisCase.AnalysisCaseType.LinearStatic)

            If Model.reportParameters.LoadCasesCombosToShow.FindAll(Function(u As String) u = case1.Name).Count = 0 Then Continue For


            For Each ele As Frame In Model.Elements.OfType(Of Frame)()

                ' As with nodal loads, only the first FrameLoads record whose case name matches is
                ' used.
                Dim loads As FrameLoads = ele.Loads.Find(Function(u As FrameLoads) u.CorrespondingAnalyisCase.Name = case1.Name)
                If loads Is Nothing Then Continue For

                ' The counter advances only when a row is written, so skipped all-zero loads leave
                ' no gaps. If a frame holds three span loads and the first is all zero, the two
                ' printed rows are numbered 1 and 2.
                Dim i As Integer = 1

                For Each Sload As SpanLoad In loads.SpanLoads

                    If Sload.Px = 0 And Sload.Py = 0 And Sload.Mz = 0 Then Continue For

                    Dim row As DataRow = dt.NewRow
                    row(0) = ele.ID
                    row(1) = case1.Name
                    ' The index column was declared as String, so the number is converted with
                    ' ToString before it is stored.
                    row(2) = i.ToString
                    row(3) = Sload.loadType

                    Dim dist As Double
                    ' Relative distances are fractions of the element length and are scaled before
                    ' formatting. A relative distance of 0.25 on an element of length 8 prints as
                    ' 2. Absolute distances are used as they are.
                    If Sload.distanceType = distance_Type.Absolute Then
                        dist = Sload.distance
                    Else
                        dist = Sload.distance * ele.Length
                    End If
                    row(4) = Model.units.ConvertToString(dist, ValueType.Length)

                    row(5) = Model.units.ConvertToString(Sload.Px, ValueType.Load)
                    row(6) = Model.units.ConvertToString(Sload.Py, ValueType.Load)
                    row(7) = Model.units.ConvertToString(Sload.Mz, ValueType.Moment)
                    dt.Rows.Add(row)
                    i += 1

                Next

            Next

        Next


        Return dt

    End Function

    ''' <summary>
    ''' Builds one row per frame and shown linear static case. Each row holds both the trapezoidal
    ''' and the uniform load of that record, along with its two temperature values.
    ''' </summary>
    Public Function FillDataTable_UniformLoads() As DataTable

        Dim dt As New DataTable
        dt.TableName = "UniformLoads"
        dt.Columns.Add("ID", System.Type.GetType("System.String"))
        dt.Columns.Add("load", System.Type.GetType("System.String"))
        dt.Columns.Add("TemperatureDT", System.Type.GetType("System.String"))
        dt.Columns.Add("TemperatureGradient", System.Type.GetType("System.String"))
        dt.Columns.Add("TrapezoidalLoad_loadDirection", System.Type.GetType("System.String"))
        dt.Columns.Add("TrapezoidalLoad_loadType", System.Type.GetType("System.String"))
        dt.Columns.Add("TrapezoidalLoad_distanceStart", System.Type.GetType("System.String"))
        dt.Columns.Add("TrapezoidalLoad_distanceEnd", System.Type.GetType("System.String"))
        dt.Columns.Add("TrapezoidalLoad_loadStarting", System.Type.GetType("System.String"))
        dt.Columns.Add("TrapezoidalLoad_loadEnding", System.Type.GetType("System.String"))
        dt.Columns.Add("UniformLoad_loadType", System.Type.GetType("System.String"))
        dt.Columns.Add("UniformLoad_loadDirection", System.Type.GetType("System.String"))
        dt.Columns.Add("UniformLoad_load", System.Type.GetType("System.String"))


        For Each case1 As LinearStatic_case In Model.AnalysisCases.FindAll(Function(u As AnalysisCase) u.Type = AnalysisCase.AnalysisCaseType.LinearStatic)

            If Model.reportParameters.LoadCasesCombosToShow.FindAll(Function(u As String) u = case1.Name).Count = 0 Then Continue For


            For Each ele As Frame In Model.Elements.OfType(Of Frame)()

                Dim loads As FrameLoads = ele.Loads.Find(Function(u As FrameLoads) u.CorrespondingAnalyisCase.Name = case1.Name)
                If loads Is Nothing Then Continue For

                ' Each FrameLoads record is read as holding exactly one uniform and one
                ' trapezoidal load object. Both are dereferenced without a null test.
                Dim UniformLoad As UniformLoad = loads.UniformLoad
                Dim TrapezoidalLoad As TrapezoidalLoad = loads.TrapezoidalLoad

                ' A row is skipped only when the uniform load and both trapezoid ends are all
                ' zero. A record carrying only a temperature change therefore adds no row here,
                ' even though the table has temperature columns.
                If UniformLoad.load = 0 Then
                    If TrapezoidalLoad.loadEnding = 0 Then
                        If TrapezoidalLoad.loadStarting = 0 Then
                            Continue For
                        End If
                    End If
                End If


                Dim row As DataRow = dt.NewRow
                row(0) = ele.ID
                row(1) = case1.Name
                ' Both temperature fields use the Temperature format, including the gradient.
                row(2) = Model.units.ConvertToString(loads.TemperatureDT, ValueType.Temperature)
                row(3) = Model.units.ConvertToString(loads.TemperatureGradient, ValueType.Temperature)


                ' Direction X prints "X" and every other value prints "Y", the same two-way
                ' mapping as for the case directions.
                If TrapezoidalLoad.loadDirection = Load_Direction.X Then
                    row(4) = "X"
                Else
                    row(4) = "Y"
                End If

                ' Any load type that is neither _Global nor _GlobalProjected is printed as "Local".
                ' The uniform load below uses the same mapping.
                If TrapezoidalLoad.loadType = Load_Type._Global Then
                    row(5) = "Global"
                ElseIf TrapezoidalLoad.loadType = Load_Type._GlobalProjected Then
                    row(5) = "Global Proj."
                Else
                    row(5) = "Local"
                End If

                Dim dist1 As Double
                ' Both trapezoid ends share one distanceType. With a relative type on a 6-long
                ' element, 0.5 and 1 print as 3 and 6.
                If TrapezoidalLoad.distanceType = distance_Type.Absolute Then
                    dist1 = TrapezoidalLoad.distanceStart
                Else
                    dist1 = TrapezoidalLoad.distanceStart * ele.Length
                End If
                row(6) = Model.units.ConvertToString(dist1, ValueType.Length)

                Dim dist2 As Double
                If TrapezoidalLoad.distanceType = distance_Type.Absolute Then
                    dist2 = TrapezoidalLoad.distanceEnd
                Else
                    dist2 = TrapezoidalLoad.distanceEnd * ele.Length
                End If
                row(7) = Model.units.ConvertToString(dist2, ValueType.Length)

                ' The start and end intensities are formatted as Load values. The uniform
                ' intensity at column 12 uses the same format.
                row(8) = Model.units.ConvertToString(TrapezoidalLoad.loadStarting, ValueType.Load)
                row(9) = Model.units.ConvertToString(TrapezoidalLoad.loadEnding, ValueType.Load)


                ' Uniform load type and direction use the same mappings as the trapezoidal ones,
                ' but go into columns 10 and 11 in the opposite order: type first, then direction.
                If UniformLoad.loadType = Load_Type._Global Then
                    row(10) = "Global"
                ElseIf UniformLoad.loadType = Load_Type._GlobalProjected Then
                    row(10) = "Global Proj."
                Else
                    row(10) = "Local"
                End If

                If UniformLoad.loadDirection = Load_Direction.X Then
                    row(11) = "X"
                Else
                    row(11) = "Y"
                End If
                row(12) = Model.units.ConvertToString(UniformLoad.load, ValueType.Load)

                dt.Rows.Add(row)

            Next

        Next


        Return dt

    End Function

    ''' <summary>
    ''' Describes the Standard response spectrum functions used by at least one shown spectrum case.
    ''' Each function gets one row with its plateau-shaped parameters and a rendered graph.
    ''' </summary>
    Public Function FillDataTable_ResponseSpectrumFunctionStandard() As DataTable

        Dim dt As New DataTable
        dt.TableName = "ResponseSpectrumFunctionStandard"
        dt.Columns.Add("Name", System.Type.GetType("System.String"))
        dt.Columns.Add("AccelerationPoint1", System.Type.GetType("System.String"))
        dt.Columns.Add("PeriodPlateauStart", System.Type.GetType("System.String"))
        dt.Columns.Add("PeriodPlateauEnd", System.Type.GetType("System.String"))
        dt.Columns.Add("AccelerationPlateau", System.Type.GetType("System.String"))
        dt.Columns.Add("PeriodEnd", System.Type.GetType("System.String"))
        dt.Columns.Add("AccelerationEnd", System.Type.GetType("System.String"))
        dt.Columns.Add("FunctionImage", System.Type.GetType("System.Byte[]"))

        Dim hasAnalysisCase As Boolean

        For Each func As ResponseSpectrumFunction In Model.ResponseSpectrumFunctions

            hasAnalysisCase = False

            ' The scan goes through every analysis case with no early exit. The first condition
            ' checks the show list, the second checks the spectrum type, and only then does the
            ' DirectCast run. Thanks to AndAlso, non-spectrum cases are never cast.
            For Each lcase As AnalysisCase In Model.AnalysisCases
                If Model.reportParameters.LoadCasesCombosToShow.Contains(lcase.Name) _
                AndAlso lcase.Type = AnalysisCase.AnalysisCaseType.ResponseSpectrum _
                AndAlso DirectCast(lcase, ResponseSpectrum_case).ResponseSpectrumFunction.Name = func.Name Then
                    hasAnalysisCase = True
                End If
            Next

            'skip a function if it has no Analysis Case assigned
            If hasAnalysisCase = False Then Continue For


            ' The type filter runs after the usage check. A Standard function is printed only if
            ' it is both used by a shown case and of this type; the other types go to
            ' FillDataTable_ResponseSpectrumOther.
            If func.Type <> ResponseSpectrumFunction.ResponseSpectrumFunctionType.Standard Then Continue For

            Dim func2 As ResponseSpectrumFunctionStandard = DirectCast(func, ResponseSpectrumFunctionStandard)

            ' A new graph creator is built per function using the model's units. The graph size
            ' comes from imageWidth_Graphs and imageHeight_Graphs, and the title is the fixed
            ' prefix plus the function name.
            Dim graphCreater As New UIDataCreator.TimeHistory_ResponseSpectrum_FunctionsDataCreator(Me.Model.units)
            Dim img As Bitmap = graphCreater.ResponseSpectrumFunction(func2, Nothing, True, Me.imageWidth_Graphs, Me.imageHeight_Graphs, "Response Spectrum Function: " & func.Name)
            Dim aa As New System.IO.MemoryStream()
            ' The bitmap is encoded as JPEG into a memory stream, and ToArray copies the encoded
            ' bytes for the Byte() column.
            img.Save(aa, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim A As Byte() = aa.ToArray()

            Dim row As DataRow = dt.NewRow

            row(0) = func2.Name
            row(1) = Model.units.ConvertToString(func2.AccelerationPoint1, ValueType.Acceleration)
            ' Periods are formatted as unitless scalars, while the three acceleration values use
            ' the Acceleration format.
            row(2) = Model.units.ConvertToString(func2.PeriodPlateauStart, ValueType.Scalar)
            row(3) = Model.units.ConvertToString(func2.PeriodPlateauEnd, ValueType.Scalar)
            row(4) = Model.units.ConvertToString(func2.AccelerationPlateau, ValueType.Acceleration)
            row(5) = Model.units.ConvertToString(func2.PeriodEnd, ValueType.Scalar)
            row(6) = Model.units.ConvertToString(func2.AccelerationEnd, ValueType.Acceleration)
            row(7) = A

            dt.Rows.Add(row)

        Next

        Return dt

    End Function

    ''' <summary>
    ''' Point-list counterpart of the Standard table. Every used spectrum function that is not
    ''' Standard is listed as one row per (period, acceleration) point, with the graph attached
    ''' once.
    ''' </summary>
    Public Function FillDataTable_ResponseSpectrumOther() As DataTable

        Dim dt As New DataTable
        dt.TableName = "ResponseSpectrumOther"
        dt.Columns.Add("Name", System.Type.GetType("System.String"))
        dt.Columns.Add("index", System.Type.GetType("System.Int32"))
        dt.Columns.Add("T", System.Type.GetType("System.String"))
        dt.Columns.Add("a", System.Type.GetType("System.String"))
        dt.Columns.Add("FunctionImage", System.Type.GetType("System.Byte[]"))


        Dim hasAnalysisCase As Boolean

        For Each func As ResponseSpectrumFunction In Model.ResponseSpectrumFunctions

            hasAnalysisCase = False

            For Each lcase As AnalysisCase In Model.AnalysisCases
                If Model.reportParameters.LoadCasesCombosToShow.Contains(lcase.Name) _
                AndAlso lcase.Type = AnalysisCase.AnalysisCaseType.ResponseSpectrum _
                AndAlso DirectCast(lcase, ResponseSpectrum_case).ResponseSpectrumFunction.Name = func.Name Then
                    hasAnalysisCase = True
                End If
            Next

            'skip a function if it has no Analysis Case assigned
            If hasAnalysisCase = False Then Continue For

            ' This is the complement of the Standard filter, so any future non-Standard function
            ' type lands in this table too.
            If func.Type = ResponseSpectrumFunction.ResponseSpectrumFunctionType.Standard Then Continue For

            Dim graphCreater As New UIDataCreator.TimeHistory_ResponseSpectrum_FunctionsDataCreator(Me.Model.units)
            Dim img As Bitmap = graphCreater.ResponseSpectrumFunction(func, Nothing, True, Me.imageWidth_Graphs, Me.imageHeight_Graphs, "Response Spectrum Function: " & func.Name)
            Dim aa As New System.IO.MemoryStream()
            img.Save(aa, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim A As Byte() = aa.ToArray()

            ' The loop index is 1-based for display, and Points is read at i - 1. Only the last
            ' row receives the image; earlier rows keep FunctionImage as DBNull. With three
            ' points, rows 1 and 2 have no image and row 3 carries it. A function with no points
            ' adds no rows, and its rendered graph is not stored.
            For i As Integer = 1 To func.Points.Count
                Dim row As DataRow = dt.NewRow
                row(0) = func.Name
                row(1) = i.ToString
                row(2) = Model.units.ConvertToString(func.Points(i - 1).Period, ValueType.Scalar)
                row(3) = Model.units.ConvertToString(func.Points(i - 1).Acceleration, ValueType.Acceleration)
                If i = func.Points.Count Then
                    row(4) = A
                End If
                dt.Rows.Add(row)
            Next
        Next


        Return dt

    End Function

    ''' <summary>
    ''' One row per used Sine time-history function. The usage check and graph rendering follow the
    ''' same steps as the spectrum tables, but the graph comes from the time-history drawing method.
    ''' </summary>
    Public Function FillDataTable_TimeHistoryFunctionSine() As DataTable

        Dim dt As New DataTable
        dt.TableName = "TimeHistoryFunctionSine"
        dt.Columns.Add("Name", System.Type.GetType("System.String"))
        dt.Columns.Add("Amplitude", System.Type.GetType("System.String"))
        dt.Columns.Add("Period", System.Type.GetType("System.String"))
        dt.Columns.Add("NumberOfCycles", System.Type.GetType("System.String"))
        dt.Columns.Add("NumberOfStepsPerCycle", System.Type.GetType("System.String"))
        dt.Columns.Add("FunctionImage", System.Type.GetType("System.Byte[]"))


        Dim hasAnalysisCase As Boolean

        For Each func As TimeHistoryFunction In Model.TimeHistoryFunctions

            hasAnalysisCase = False

            ' Same usage scan as for spectrum functions, but matched against shown TimeHistory
            ' cases and their TimeHistoryFunction name.
            For Each lcase As AnalysisCase In Model.AnalysisCases
                If Model.reportParameters.LoadCasesCombosToShow.Contains(lcase.Name) _
                AndAlso lcase.Type = AnalysisCase.AnalysisCaseType.TimeHistory _
                AndAlso DirectCast(lcase, TimeHistory_case).TimeHistoryFunction.Name = func.Name Then
                    hasAnalysisCase = True
                End If
            Next

            'skip a function if it has no Analysis Case assigned
            If hasAnalysisCase = False Then Continue For

            If func.Type <> TimeHistoryFunction.TimeHistoryFunctionType.Sine Then Continue For

            Dim func2 As TimeHistoryFunctionSine = DirectCast(func, TimeHistoryFunctionSine)

            Dim graphCreater As New UIDataCreator.TimeHistory_ResponseSpectrum_FunctionsDataCreator(Me.Model.units)
            ' TimeHistoryFunction is given the base-typed func. The cast func2 is needed only to
            ' read the Sine-specific fields below.
            Dim img As Bitmap = graphCreater.TimeHistoryFunction(func, Nothing, True, Me.imageWidth_Graphs, Me.imageHeight_Graphs, "Time History Function: " & func.Name)
            Dim aa As New System.IO.MemoryStream()
            img.Save(aa, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim A As Byte() = aa.ToArray()

            Dim row As DataRow = dt.NewRow

            row(0) = func.Name
            row(1) = Model.units.ConvertToString(func2.Amplitude, ValueType.Acceleration)
            row(2) = Model.units.ConvertToString(func2.Period, ValueType.Scalar)
            ' Cycle and step counts are written with ToString, not through Model.units.
            row(3) = func2.NumberOfCycles.ToString
            row(4) = func2.NumberOfStepsPerCycle.ToString
            row(5) = A

            dt.Rows.Add(row)

        Next


        Return dt

    End Function

    ''' <summary>
    ''' Mirrors the Sine table exactly; only the type filter and the cast class differ.
    ''' </summary>
    Public Function FillDataTable_TimeHistoryFunctionCosine() As DataTable

        Dim dt As New DataTable
        dt.TableName = "TimeHistoryFunctionCosine"
        dt.Columns.Add("Name", System.Type.GetType("System.String"))
        dt.Columns.Add("Amplitude", System.Type.GetType("System.String"))
        dt.Columns.Add("Period", System.Type.GetType("System.String"))
        dt.Columns.Add("NumberOfCycles", System.Type.GetType("System.String"))
        dt.Columns.Add("NumberOfStepsPerCycle", System.Type.GetType("System.String"))
        dt.Columns.Add("FunctionImage", System.Type.GetType("System.Byte[]"))


        Dim hasAnalysisCase As Boolean

        For Each func As TimeHistoryFunction In Model.TimeHistoryFunctions

            hasAnalysisCase = False

            For Each lcase As AnalysisCase In Model.AnalysisCases
                If Model.reportParameters.LoadCasesCombosToShow.Contains(lcase.Name) _
                AndAlso lcase.Type = AnalysisCase.AnalysisCaseType.TimeHistory _
                AndAlso DirectCast(lcase, TimeHistory_case).TimeHistoryFunction.Name = func.Name Then
                    hasAnalysisCase = True
                End If
            Next

            'skip a function if it has no Analysis Case assigned
            If hasAnalysisCase = False Then Continue For

            If func.Type <> TimeHistoryFunction.TimeHistoryFunctionType.Cosine Then Continue For

            Dim func2 As TimeHistoryFunctionCosine = DirectCast(func, TimeHistoryFunctionCosine)

            Dim graphCreater As New UIDataCreator.TimeHistory_ResponseSpectrum_FunctionsDataCreator(Me.Model.units)
            Dim img As Bitmap = graphCreater.TimeHistoryFunction(func, Nothing, True, Me.imageWidth_Graphs, Me.imageHeight_Graphs, "Time History Function: " & func.Name)
            Dim aa As New System.IO.MemoryStream()
            img.Save(aa, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim A As Byte() = aa.ToArray()

            Dim row As DataRow = dt.NewRow

            row(0) = func.Name
            row(1) = Model.units.ConvertToString(func2.Amplitude, ValueType.Acceleration)
            row(2) = Model.units.ConvertToString(func2.Period, ValueType.Scalar)
            row(3) = func2.NumberOfCycles.ToString
            row(4) = func2.NumberOfStepsPerCycle.ToString
            row(5) = A

            dt.Rows.Add(row)

        Next


        Return dt

    End Function

    ''' <summary>
    ''' Same structure as the Sine table, but without a steps-per-cycle column, so the image moves
    ''' to column 4.
    ''' </summary>
    Public Function FillDataTable_TimeHistoryFunctionTriangular() As DataTable

        Dim dt As New DataTable
        dt.TableName = "TimeHistoryFunctionTriangular"
        dt.Columns.Add("Name", System.Type.GetType("System.String"))
        dt.Columns.Add("Amplitude", System.Type.GetType("System.String"))
        dt.Columns.Add("Period", System.Type.GetType("System.String"))
        dt.Columns.Add("NumberOfCycles", System.Type.GetType("System.String"))
        dt.Columns.Add("FunctionImage", System.Type.GetType("System.Byte[]"))


        Dim hasAnalysisCase As Boolean

        For Each func As TimeHistoryFunction In Model.TimeHistoryFunctions

            hasAnalysisCase = False

            For Each lcase As AnalysisCase In Model.AnalysisCases
                If Model.reportParameters.LoadCasesCombosToShow.Contains(lcase.Name) _
                AndAlso lcase.Type = AnalysisCase.AnalysisCaseType.TimeHistory _
                AndAlso DirectCast(lcase, TimeHistory_case).TimeHistoryFunction.Name = func.Name Then
                    hasAnalysisCase = True
                End If
            Next

            'skip a function if it has no Analysis Case assigned
            If hasAnalysisCase = False Then Continue For

            If func.Type <> TimeHistoryFunction.TimeHistoryFunctionType.Triangular Then Continue For

            Dim func2 As TimeHistoryFunctionTriangular = DirectCast(func, TimeHistoryFunctionTriangular)

            Dim graphCreater As New UIDataCreator.TimeHistory_ResponseSpectrum_FunctionsDataCreator(Me.Model.units)
            Dim img As Bitmap = graphCreater.TimeHistoryFunction(func, Nothing, True, Me.imageWidth_Graphs, Me.imageHeight_Graphs, "Time History Function: " & func.Name)
            Dim aa As New System.IO.MemoryStream()
            img.Save(aa, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim A As Byte() = aa.ToArray()

            Dim row As DataRow = dt.NewRow

            row(0) = func.Name
            row(1) = Model.units.ConvertToString(func2.Amplitude, ValueType.Acceleration)
            row(2) = Model.units.ConvertToString(func2.Period, ValueType.Scalar)
            row(3) = func2.NumberOfCycles.ToString
            row(4) = A

            dt.Rows.Add(row)

        Next


        Return dt

    End Function

    ''' <summary>
    ''' Ramp functions carry a ramp time, an amplitude and a total time. The two times are formatted
    ''' as scalars and the amplitude as an acceleration.
    ''' </summary>
    Public Function FillDataTable_TimeHistoryFunctionRamp() As DataTable

        Dim dt As New DataTable
        dt.TableName = "TimeHistoryFunctionRamp"
        dt.Columns.Add("Name", System.Type.GetType("System.String"))
        dt.Columns.Add("RampTime", System.Type.GetType("System.String"))
        dt.Columns.Add("Amplitude", System.Type.GetType("System.String"))
        dt.Columns.Add("MaxTime", System.Type.GetType("System.String"))
        dt.Columns.Add("FunctionImage", System.Type.GetType("System.Byte[]"))


        Dim hasAnalysisCase As Boolean

        For Each func As TimeHistoryFunction In Model.TimeHistoryFunctions

            hasAnalysisCase = False

            For Each lcase As AnalysisCase In Model.AnalysisCases
                If Model.reportParameters.LoadCasesCombosToShow.Contains(lcase.Name) _
                AndAlso lcase.Type = AnalysisCase.AnalysisCaseType.TimeHistory _
                AndAlso DirectCast(lcase, TimeHistory_case).TimeHistoryFunction.Name = func.Name Then
                    hasAnalysisCase = True
                End If
            Next

            'skip a function if it has no Analysis Case assigned
            If hasAnalysisCase = False Then Continue For

            If func.Type <> TimeHistoryFunction.TimeHistoryFunctionType.Ramp Then Continue For

            Dim func2 As TimeHistoryFunctionRamp = DirectCast(func, TimeHistoryFunctionRamp)

            Dim graphCreater As New UIDataCreator.TimeHistory_ResponseSpectrum_FunctionsDataCreator(Me.Model.units)
            Dim img As Bitmap = graphCreater.TimeHistoryFunction(func, Nothing, True, Me.imageWidth_Graphs, Me.imageHeight_Graphs, "Time History Function: " & func.Name)
            Dim aa As New System.IO.MemoryStream()
            img.Save(aa, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim A As Byte() = aa.ToArray()

            Dim row As DataRow = dt.NewRow

            row(0) = func.Name
            row(1) = Model.units.ConvertToString(func2.RampTime, ValueType.Scalar)
            row(2) = Model.units.ConvertToString(func2.Amplitude, ValueType.Acceleration)
            row(3) = Model.units.ConvertToString(func2.MaxTime, ValueType.Scalar)
            row(4) = A

            dt.Rows.Add(row)

        Next


        Return dt

    End Function

    ''' <summary>
    ''' Saw-tooth functions combine a ramp time with a period and cycle count. Here the cycle count
    ''' goes through Model.units as a scalar, unlike the ToString used in the Sine, Cosine and
    ''' Triangular tables.
    ''' </summary>
    Public Function FillDataTable_TimeHistoryFunctionSawTooth() As DataTable

        Dim dt As New DataTable
        dt.TableName = "TimeHistoryFunctionSawTooth"
        dt.Columns.Add("Name", System.Type.GetType("System.String"))
        dt.Columns.Add("RampTime", System.Type.GetType("System.String"))
        dt.Columns.Add("Amplitude", System.Type.GetType("System.String"))
        dt.Columns.Add("Period", System.Type.GetType("System.String"))
        dt.Columns.Add("NumberOfCycles", System.Type.GetType("System.String"))
        dt.Columns.Add("FunctionImage", System.Type.GetType("System.Byte[]"))


        Dim hasAnalysisCase As Boolean

        For Each func As TimeHistoryFunction In Model.TimeHistoryFunctions

            hasAnalysisCase = False

            For Each lcase As AnalysisCase In Model.AnalysisCases
                If Model.reportParameters.LoadCasesCombosToShow.Contains(lcase.Name) _
                AndAlso lcase.Type = AnalysisCase.AnalysisCaseType.TimeHistory _
                AndAlso DirectCast(lcase, TimeHistory_case).TimeHistoryFunction.Name = func.Name Then
                    hasAnalysisCase = True
                End If
            Next

            'skip a function if it has no Analysis Case assigned
            If hasAnalysisCase = False Then Continue For

            If func.Type <> TimeHistoryFunction.TimeHistoryFunctionType.SawTooth Then Continue For

            Dim func2 As TimeHistoryFunctionSawTooth = DirectCast(func, TimeHistoryFunctionSawTooth)

            Dim graphCreater As New UIDataCreator.TimeHistory_ResponseSpectrum_FunctionsDataCreator(Me.Model.units)
            Dim img As Bitmap = graphCreater.TimeHistoryFunction(func, Nothing, True, Me.imageWidth_Graphs, Me.imageHeight_Graphs, "Time History Function: " & func.Name)
            Dim aa As New System.IO.MemoryStream()
            img.Save(aa, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim A As Byte() = aa.ToArray()

            Dim row As DataRow = dt.NewRow

            row(0) = func.Name
            row(1) = Model.units.ConvertToString(func2.RampTime, ValueType.Scalar)
            row(2) = Model.units.ConvertToString(func2.Amplitude, ValueType.Acceleration)
            row(3) = Model.units.ConvertToString(func2.Period, ValueType.Scalar)
            row(4) = Model.units.ConvertToString(func2.NumberOfCycles, ValueType.Scalar)
            row(5) = A

            dt.Rows.Add(row)

        Next


        Return dt

    End Function

    ''' <summary>
    ''' Point table for UserDefined and FromFile time history functions, with one row per (t,
    ''' a) point.
    ''' </summary>
    Public Function FillDataTable_TimeHistoryFunctionOther() As DataTable

        Dim dt As New DataTable
        dt.TableName = "TimeHistoryFunctionOther"
        dt.Columns.Add("Name", System.Type.GetType("System.String"))
        dt.Columns.Add("index", System.Type.GetType("System.Int32"))
        dt.Columns.Add("t", System.Type.GetType("System.String"))
        dt.Columns.Add("a", System.Type.GetType("System.String"))
        dt.Columns.Add("FunctionImage", System.Type.GetType("System.Byte[]"))


        Dim hasAnalysisCase As Boolean

        For Each func As TimeHistoryFunction In Model.TimeHistoryFunctions

            hasAnalysisCase = False

            For Each lcase As AnalysisCase In Model.AnalysisCases
                If Model.reportParameters.LoadCasesCombosToShow.Contains(lcase.Name) _
                AndAlso lcase.Type = AnalysisCase.AnalysisCaseType.TimeHistory _
                AndAlso DirectCast(lcase, TimeHistory_case).TimeHistoryFunction.Name = func.Name Then
                    hasAnalysisCase = True
                End If
            Next

            'skip a function if it has no Analysis Case assigned
            If hasAnalysisCase = False Then Continue For

            ' Or evaluates both comparisons, which is harmless here because both only read
            ' func.Type. Every type not named in the summary is skipped.
            If Not (func.Type = TimeHistoryFunction.TimeHistoryFunctionType.UserDefined Or func.Type = TimeHistoryFunction.TimeHistoryFunctionType.FromFile) Then Continue For

            Dim graphCreater As New UIDataCreator.TimeHistory_ResponseSpectrum_FunctionsDataCreator(Me.Model.units)
            Dim img As Bitmap = graphCreater.TimeHistoryFunction(func, Nothing, True, Me.imageWidth_Graphs, Me.imageHeight_Graphs, "Time History Function: " & func.Name)
            Dim aa As New System.IO.MemoryStream()
            img.Save(aa, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim A As Byte() = aa.ToArray()

            ' As in the spectrum point table, the image is attached only to the row of the last
            ' point, and a function with no points adds no rows.
            For i As Integer = 1 To func.Points.Count
                Dim row As DataRow = dt.NewRow
                row(0) = func.Name
                row(1) = i.ToString
                row(2) = Model.units.ConvertToString(func.Points(i - 1).Time, ValueType.Scalar)
                row(3) = Model.units.ConvertToString(func.Points(i - 1).Acceleration, ValueType.Acceleration)
                If i = func.Points.Count Then row(4) = A
                dt.Rows.Add(row)
            Next

        Next


        Return dt

    End Function

    ''' <summary>
    ''' Renders, for each shown case and then each shown combination, a deformed shape and four
    ''' diagrams (reactions, axial, shear, moment) in three min/max variants. That makes fifteen
    ''' JPEG images, stored in a single row per case or combination.
    ''' </summary>
    Public Function FillDataTable_ForceDeformationImages() As DataTable

        Dim dt As New DataTable
        dt.TableName = "ForceDeformationImages"
        dt.Columns.Add("Load", System.Type.GetType("System.String"))
        dt.Columns.Add("DeformedMin", System.Type.GetType("System.Byte[]"))
        dt.Columns.Add("DeformedMax", System.Type.GetType("System.Byte[]"))
        dt.Columns.Add("DeformedMinMax", System.Type.GetType("System.Byte[]"))
        dt.Columns.Add("ReactionsMin", System.Type.GetType("System.Byte[]"))
        dt.Columns.Add("ReactionsMax", System.Type.GetType("System.Byte[]"))
        dt.Columns.Add("ReactionsMinMax", System.Type.GetType("System.Byte[]"))
        dt.Columns.Add("AxialMin", System.Type.GetType("System.Byte[]"))
        dt.Columns.Add("AxialMax", System.Type.GetType("System.Byte[]"))
        dt.Columns.Add("AxialMinMax", System.Type.GetType("System.Byte[]"))
        dt.Columns.Add("ShearMin", System.Type.GetType("System.Byte[]"))
        dt.Columns.Add("ShearMax", System.Type.GetType("System.Byte[]"))
        dt.Columns.Add("ShearMinMax", System.Type.GetType("System.Byte[]"))
        dt.Columns.Add("MomentMin", System.Type.GetType("System.Byte[]"))
        dt.Columns.Add("MomentMax", System.Type.GetType("System.Byte[]"))
        dt.Columns.Add("MomentMinMax", System.Type.GetType("System.Byte[]"))
        dt.Columns.Add("hasMinMax", System.Type.GetType("System.Boolean"))
        dt.Columns.Add("isCombo", System.Type.GetType("System.Boolean"))

        ' One ModelDataCreator serves every image in the method. Its ResultsFormParameters is set
        ' once, so all images share those drawing settings.
        Dim analysisCaseModelCreater As New UIDataCreator.ModelDataCreator(Model)
        analysisCaseModelCreater.ResultsFormParameters = Me.ResultsFormParameters

        'we create three sets of graphs (min, max, minmax) for each Analysis Case

        For Each aCase As AnalysisCase In Model.AnalysisCases

            If Model.reportParameters.LoadCasesCombosToShow.FindAll(Function(u As String) u = aCase.Name).Count = 0 Then Continue For

            ' A fresh selector is built per case, pointing at the case, marking it as an analysis
            ' case result and choosing its last step. Static cases and stepped cases alike are
            ' drawn at maxStep.
            Dim resultsCaseOrCombo As New ResultsCaseorCombo
            resultsCaseOrCombo.AnalysisCase = aCase
            resultsCaseOrCombo.type = ResultsCaseorCombo.ResultsType.AnalysisCase
            resultsCaseOrCombo.StepNr = aCase.maxStep

            ' The same selector object is reused, and only minmaxType changes between the three
            ' batches. Each assignment must come before its five render calls, since the creator
            ' reads the selector when called.
            resultsCaseOrCombo.minmaxType = ResultsCaseorCombo.MinMax_Type.min
            Dim deformedMin As Bitmap = analysisCaseModelCreater.CreateDeformedShape(resultsCaseOrCombo, Me.imageWidth, Me.imageHeight)
            Dim reactionsmin As Bitmap = analysisCaseModelCreater.CreateDiagram(UIDataCreator.ModelDataCreator.DiagramType.SupportReactions, resultsCaseOrCombo, Me.imageWidth, Me.imageHeight)
            Dim axialsmin As Bitmap = analysisCaseModelCreater.CreateDiagram(UIDataCreator.ModelDataCreator.DiagramType.Axial, resultsCaseOrCombo, Me.imageWidth, Me.imageHeight)
            Dim shearsmin As Bitmap = analysisCaseModelCreater.CreateDiagram(UIDataCreator.ModelDataCreator.DiagramType.Shear, resultsCaseOrCombo, Me.imageWidth, Me.imageHeight)
            Dim momentsmin As Bitmap = analysisCaseModelCreater.CreateDiagram(UIDataCreator.ModelDataCreator.DiagramType.Moment, resultsCaseOrCombo, Me.imageWidth, Me.imageHeight)

            resultsCaseOrCombo.minmaxType = ResultsCaseorCombo.MinMax_Type.max
            Dim deformedMax As Bitmap = analysisCaseModelCreater.CreateDeformedShape(resultsCaseOrCombo, Me.imageWidth, Me.imageHeight)
            Dim reactionsmax As Bitmap = analysisCaseModelCreater.CreateDiagram(UIDataCreator.ModelDataCreator.DiagramType.SupportReactions, resultsCaseOrCombo, Me.imageWidth, Me.imageHeight)
            Dim axialsmax As Bitmap = analysisCaseModelCreater.CreateDiagram(UIDataCreator.ModelDataCreator.DiagramType.Axial, resultsCaseOrCombo, Me.imageWidth, Me.imageHeight)
            Dim shearsmax As Bitmap = analysisCaseModelCreater.CreateDiagram(UIDataCreator.ModelDataCreator.DiagramType.Shear, resultsCaseOrCombo, Me.imageWidth, Me.imageHeight)
            Dim momentsmax As Bitmap = analysisCaseModelCreater.CreateDiagram(UIDataCreator.ModelDataCreator.DiagramType.Moment, resultsCaseOrCombo, Me.imageWidth, Me.imageHeight)

            resultsCaseOrCombo.minmaxType = ResultsCaseorCombo.MinMax_Type.minmax
            Dim deformedMinMAx As Bitmap = analysisCaseModelCreater.CreateDeformedShape(resultsCaseOrCombo, Me.imageWidth, Me.imageHeight)
            Dim reactionsminmax As Bitmap = analysisCaseModelCreater.CreateDiagram(UIDataCreator.ModelDataCreator.DiagramType.SupportReactions, resultsCaseOrCombo, Me.imageWidth, Me.imageHeight)
            Dim axialsminmax As Bitmap = analysisCaseModelCreater.CreateDiagram(UIDataCreator.ModelDataCreator.DiagramType.Axial, resultsCaseOrCombo, Me.imageWidth, Me.imageHeight)
            Dim shearsminmax As Bitmap = analysisCaseModelCreater.CreateDiagram(UIDataCreator.ModelDataCreator.DiagramType.Shear, resultsCaseOrCombo, Me.imageWidth, Me.imageHeight)
            Dim momentsminmax As Bitmap = analysisCaseModelCreater.CreateDiagram(UIDataCreator.ModelDataCreator.DiagramType.Moment, resultsCaseOrCombo, Me.imageWidth, Me.imageHeight)

            ' A new MemoryStream is assigned before each Save, so every byte array holds exactly
            ' one JPEG. Writing all fifteen into one stream would append them together.
            Dim time As New System.IO.MemoryStream()
            deformedMin.Save(time, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim deformedminarray As Byte() = time.ToArray

            time = New System.IO.MemoryStream()
            deformedMax.Save(time, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim deformedmaxarray As Byte() = time.ToArray

            time = New System.IO.MemoryStream()
            deformedMinMAx.Save(time, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim deformedminmaxarray As Byte() = time.ToArray


            time = New System.IO.MemoryStream()
            reactionsmin.Save(time, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim reactionsminarray As Byte() = time.ToArray

            time = New System.IO.MemoryStream()
            reactionsmax.Save(time, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim reactionsmaxarray As Byte() = time.ToArray

            time = New System.IO.MemoryStream()
            reactionsminmax.Save(time, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim reactionsminmaxarray As Byte() = time.ToArray


            time = New System.IO.MemoryStream()
            axialsmin.Save(time, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim axialsminarray As Byte() = time.ToArray

            time = New System.IO.MemoryStream()
            axialsmax.Save(time, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim axialsmaxarray As Byte() = time.ToArray

            time = New System.IO.MemoryStream()
            axialsminmax.Save(time, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim axialsminmaxarray As Byte() = time.ToArray


            time = New System.IO.MemoryStream()
            shearsmin.Save(time, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim shearsminarray As Byte() = time.ToArray

            time = New System.IO.MemoryStream()
            shearsmax.Save(time, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim shearsmaxarray As Byte() = time.ToArray

            time = New System.IO.MemoryStream()
            shearsminmax.Save(time, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim shearsminmaxarray As Byte() = time.ToArray


            time = New System.IO.MemoryStream()
            momentsmin.Save(time, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim momentsminarray As Byte() = time.ToArray

            time = New System.IO.MemoryStream()
            momentsmax.Save(time, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim momentsmaxarray As Byte() = time.ToArray

            time = New System.IO.MemoryStream()
            momentsminmax.Save(time, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim momentsminmaxarray As Byte() = time.ToArray


            ' The byte arrays are placed in column order: deformed, reactions, axial, shear,
            ' moment, each as min, max, minmax. Both columns 16 and 17 are False for analysis
            ' cases.
            Dim row As DataRow = dt.NewRow
            row(0) = aCase.Name
            row(1) = deformedminarray
            row(2) = deformedmaxarray
            row(3) = deformedminmaxarray
            row(4) = reactionsminarray
            row(5) = reactionsmaxarray
            row(6) = reactionsminmaxarray
            row(7) = axialsminarray
            row(8) = axialsmaxarray
            row(9) = axialsminmaxarray
            row(10) = shearsminarray
            row(11) = shearsmaxarray
            row(12) = shearsminmaxarray
            row(13) = momentsminarray
            row(14) = momentsmaxarray
            row(15) = momentsminmaxarray
            row(16) = False
            row(17) = False
            dt.Rows.Add(row)


        Next

        'another set of graphs for each combination

        For Each combo As LoadCombination In Model.LoadCombinations

            If Model.reportParameters.LoadCasesCombosToShow.FindAll(Function(u As String) u = combo.Name).Count = 0 Then Continue For

            ' Combinations are always drawn at step 1. The rest of the selector is set up as for
            ' analysis cases, but with LoadCombination set instead of AnalysisCase.
            Dim resultsCaseOrCombo As New ResultsCaseorCombo
            resultsCaseOrCombo.LoadCombination = combo
            resultsCaseOrCombo.type = ResultsCaseorCombo.ResultsType.LoadCombination
            resultsCaseOrCombo.StepNr = 1

            resultsCaseOrCombo.minmaxType = ResultsCaseorCombo.MinMax_Type.min
            Dim deformedMin As Bitmap = analysisCaseModelCreater.CreateDeformedShape(resultsCaseOrCombo, Me.imageWidth, Me.imageHeight)
            Dim reactionsmin As Bitmap = analysisCaseModelCreater.CreateDiagram(UIDataCreator.ModelDataCreator.DiagramType.SupportReactions, resultsCaseOrCombo, Me.imageWidth, Me.imageHeight)
            Dim axialsmin As Bitmap = analysisCaseModelCreater.CreateDiagram(UIDataCreator.ModelDataCreator.DiagramType.Axial, resultsCaseOrCombo, Me.imageWidth, Me.imageHeight)
            Dim shearsmin As Bitmap = analysisCaseModelCreater.CreateDiagram(UIDataCreator.ModelDataCreator.DiagramType.Shear, resultsCaseOrCombo, Me.imageWidth, Me.imageHeight)
            Dim momentsmin As Bitmap = analysisCaseModelCreater.CreateDiagram(UIDataCreator.ModelDataCreator.DiagramType.Moment, resultsCaseOrCombo, Me.imageWidth, Me.imageHeight)

            resultsCaseOrCombo.minmaxType = ResultsCaseorCombo.MinMax_Type.max
            Dim deformedMax As Bitmap = analysisCaseModelCreater.CreateDeformedShape(resultsCaseOrCombo, Me.imageWidth, Me.imageHeight)
            Dim reactionsmax As Bitmap = analysisCaseModelCreater.CreateDiagram(UIDataCreator.ModelDataCreator.DiagramType.SupportReactions, resultsCaseOrCombo, Me.imageWidth, Me.imageHeight)
            Dim axialsmax As Bitmap = analysisCaseModelCreater.CreateDiagram(UIDataCreator.ModelDataCreator.DiagramType.Axial, resultsCaseOrCombo, Me.imageWidth, Me.imageHeight)
            Dim shearsmax As Bitmap = analysisCaseModelCreater.CreateDiagram(UIDataCreator.ModelDataCreator.DiagramType.Shear, resultsCaseOrCombo, Me.imageWidth, Me.imageHeight)
            Dim momentsmax As Bitmap = analysisCaseModelCreater.CreateDiagram(UIDataCreator.ModelDataCreator.DiagramType.Moment, resultsCaseOrCombo, Me.imageWidth, Me.imageHeight)

            resultsCaseOrCombo.minmaxType = ResultsCaseorCombo.MinMax_Type.minmax
            Dim deformedMinMAx As Bitmap = analysisCaseModelCreater.CreateDeformedShape(resultsCaseOrCombo, Me.imageWidth, Me.imageHeight)
            Dim reactionsminmax As Bitmap = analysisCaseModelCreater.CreateDiagram(UIDataCreator.ModelDataCreator.DiagramType.SupportReactions, resultsCaseOrCombo, Me.imageWidth, Me.imageHeight)
            Dim axialsminmax As Bitmap = analysisCaseModelCreater.CreateDiagram(UIDataCreator.ModelDataCreator.DiagramType.Axial, resultsCaseOrCombo, Me.imageWidth, Me.imageHeight)
            Dim shearsminmax As Bitmap = analysisCaseModelCreater.CreateDiagram(UIDataCreator.ModelDataCreator.DiagramType.Shear, resultsCaseOrCombo, Me.imageWidth, Me.imageHeight)
            Dim momentsminmax As Bitmap = analysisCaseModelCreater.CreateDiagram(UIDataCreator.ModelDataCreator.DiagramType.Moment, resultsCaseOrCombo, Me.imageWidth, Me.imageHeight)

            Dim time As New System.IO.MemoryStream()
            deformedMin.Save(time, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim deformedminarray As Byte() = time.ToArray

            time = New System.IO.MemoryStream()
            deformedMax.Save(time, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim deformedmaxarray As Byte() = time.ToArray

            time = New System.IO.MemoryStream()
            deformedMinMAx.Save(time, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim deformedminmaxarray As Byte() = time.ToArray


            time = New System.IO.MemoryStream()
            reactionsmin.Save(time, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim reactionsminarray As Byte() = time.ToArray

            time = New System.IO.MemoryStream()
            reactionsmax.Save(time, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim reactionsmaxarray As Byte() = time.ToArray

            time = New System.IO.MemoryStream()
            reactionsminmax.Save(time, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim reactionsminmaxarray As Byte() = time.ToArray


            time = New System.IO.MemoryStream()
            axialsmin.Save(time, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim axialsminarray As Byte() = time.ToArray

            time = New System.IO.MemoryStream()
            axialsmax.Save(time, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim axialsmaxarray As Byte() = time.ToArray

            time = New System.IO.MemoryStream()
            axialsminmax.Save(time, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim axialsminmaxarray As Byte() = time.ToArray


            time = New System.IO.MemoryStream()
            shearsmin.Save(time, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim shearsminarray As Byte() = time.ToArray

            time = New System.IO.MemoryStream()
            shearsmax.Save(time, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim shearsmaxarray As Byte() = time.ToArray

            time = New System.IO.MemoryStream()
            shearsminmax.Save(time, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim shearsminmaxarray As Byte() = time.ToArray


            time = New System.IO.MemoryStream()
            momentsmin.Save(time, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim momentsminarray As Byte() = time.ToArray

            time = New System.IO.MemoryStream()
            momentsmax.Save(time, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim momentsmaxarray As Byte() = time.ToArray

            time = New System.IO.MemoryStream()
            momentsminmax.Save(time, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim momentsminmaxarray As Byte() = time.ToArray

            ' For a combination, row 16 (hasMinMax) is true when the combination contains a time
            ' history or response spectrum case. Row 17
            ' marks the row as a combination.
            Dim IsTimeorSpectrumCombo As Boolean = Model.LoadCombination_ContainsTimeHistoryOrResponseSpectrumCase(combo)
            ' The combination test is delegated to the model. Its result becomes the hasMinMax
            ' cell, while isCombo is always True for these rows.
            Dim HasSteps As Boolean = IsTimeorSpectrumCombo

            Dim row As DataRow = dt.NewRow
            row(0) = combo.Name
            row(1) = deformedminarray
            row(2) = deformedmaxarray
            row(3) = deformedminmaxarray
            row(4) = reactionsminarray
            row(5) = reactionsmaxarray
            row(6) = reactionsminmaxarray
            row(7) = axialsminarray
            row(8) = axialsmaxarray
            row(9) = axialsminmaxarray
            row(10) = shearsminarray
            row(11) = shearsmaxarray
            row(12) = shearsminmaxarray
            row(13) = momentsminarray
            row(14) = momentsmaxarray
            row(15) = momentsminmaxarray
            row(16) = HasSteps
            row(17) = True
            dt.Rows.Add(row)


        Next

        Return dt


    End Function

    ''' <summary>
    ''' One row per computed mode, holding its mode-shape picture, period and frequency. With
    ''' ModesFound at zero the loop does not run and the table is empty.
    ''' </summary>
    Public Function FillDataTable_Modes() As DataTable


        Dim dt As New DataTable
        dt.TableName = "Modes"
        dt.Columns.Add("index", System.Type.GetType("System.Int32"))
        dt.Columns.Add("Image", System.Type.GetType("System.Byte[]"))
        dt.Columns.Add("T", System.Type.GetType("System.String"))
        dt.Columns.Add("f", System.Type.GetType("System.String"))

        Dim analysisCaseModelCreater As New UIDataCreator.ModelDataCreator(Model)
        analysisCaseModelCreater.ResultsFormParameters = Me.ResultsFormParameters

        ' Modes are numbered from 1 for the selector and the display, while the Periods array is
        ' zero-based, hence the i - 1 reads.
        For i As Integer = 1 To Model.AnalysisModel.ModesFound

            Dim resultsCaseOrCombo As New ResultsCaseorCombo
            resultsCaseOrCombo.type = ResultsCaseorCombo.ResultsType.Mode
            resultsCaseOrCombo.StepNr = i

            ' Mode shapes are drawn through CreateDiagram with the Mode diagram type. The selector
            ' carries only the result type and the mode number as StepNr.
            Dim mode As Bitmap = analysisCaseModelCreater.CreateDiagram(UIDataCreator.ModelDataCreator.DiagramType.Mode, resultsCaseOrCombo, Me.imageWidth, Me.imageHeight)

            Dim aa As New System.IO.MemoryStream()
            mode.Save(aa, System.Drawing.Imaging.ImageFormat.Jpeg)
            Dim A As Byte() = aa.ToArray()

            Dim T As String = Model.units.ConvertToString(Model.AnalysisModel.Periods(i - 1), ValueType.Scalar)
            ' Frequency is the reciprocal of the period: T of 0.5 gives f of 2. Both are formatted
            ' as scalars. A zero period gives a Double infinity instead of an exception.
            Dim F As String = Model.units.ConvertToString(1 / (Model.AnalysisModel.Periods(i - 1)), ValueType.Scalar)

            Dim row As DataRow = dt.NewRow
            ' The text form of i is placed in an Int32 column, where the DataRow converts it back
            ' to an integer.
            row(0) = i.ToString
            row(1) = A
            row(2) = T
            row(3) = F
            dt.Rows.Add(row)

        Next

        Return dt

    End Function

    ''' <summary>
    ''' Produces a single row of report-wide data. It holds the model picture, the calculation
    ''' parameters, the section visibility switches and a set of Has flags telling the report which
    ''' optional tables contain rows.
    ''' </summary>
    Public Function FillDataTable_OtherData() As DataTable

        Dim dt As New DataTable
        dt.TableName = "OtherData"

        dt.Columns.Add("isDemo", System.Type.GetType("System.Boolean"))
        dt.Columns.Add("ModelImage", System.Type.GetType("System.Byte[]"))
        dt.Columns.Add("lumpedMassMatrix", System.Type.GetType("System.Boolean"))
        dt.Columns.Add("considerShearEffect", System.Type.GetType("System.Boolean"))
        dt.Columns.Add("loadSteps_NL", System.Type.GetType("System.Int32"))
        dt.Columns.Add("iterationsPerLoadStep_NL", System.Type.GetType("System.Int32"))
        dt.Columns.Add("convergenceTolerance", Type.GetType("System.String"))
        dt.Columns.Add("NL_static_StiffnessMatrixUpdateMethod", Type.GetType("System.String"))
        dt.Columns.Add("MassSource", Type.GetType("System.String"))
        dt.Columns.Add("MassSourceLoadCombination", Type.GetType("System.String"))
        dt.Columns.Add("GravityAcceleration", Type.GetType("System.String"))
        dt.Columns.Add("RigidMultiplier", Type.GetType("System.String"))
        dt.Columns.Add("ProgramMode", Type.GetType("System.Int32"))

        dt.Columns.Add("show_ProjectInformation", Type.GetType("System.Boolean"))
        dt.Columns.Add("show_ModelGeometry", Type.GetType("System.Boolean"))
        dt.Columns.Add("show_Materials", Type.GetType("System.Boolean"))
        dt.Columns.Add("show_CrossSections", Type.GetType("System.Boolean"))
        dt.Columns.Add("show_NodeProperties", Type.GetType("System.Boolean"))
        dt.Columns.Add("show_FrameElementProperties", Type.GetType("System.Boolean"))
        dt.Columns.Add("show_LoadCaseDefinitions", Type.GetType("System.Boolean"))
        dt.Columns.Add("show_TimeHistoryFunctions", Type.GetType("System.Boolean"))
        dt.Columns.Add("show_ResponseSpectrumFunctions", Type.GetType("System.Boolean"))
        dt.Columns.Add("show_NodalLoadsAssignments", Type.GetType("System.Boolean"))
        dt.Columns.Add("show_FrameLoadsAssignments", Type.GetType("System.Boolean"))
        dt.Columns.Add("show_LoadCOmbinationDefinitions", Type.GetType("System.Boolean"))
        dt.Columns.Add("show_CalculationParameters", Type.GetType("System.Boolean"))
        dt.Columns.Add("show_DeformedShape", Type.GetType("System.Boolean"))
        dt.Columns.Add("show_SupportReactionsDiagram", Type.GetType("System.Boolean"))
        dt.Columns.Add("show_AxialForceDiagram", Type.GetType("System.Boolean"))
        dt.Columns.Add("show_ShearForceDiagram", Type.GetType("System.Boolean"))
        dt.Columns.Add("show_BendingMomentDiagram", Type.GetType("System.Boolean"))
        dt.Columns.Add("show_DynamicModes", Type.GetType("System.Boolean"))
        dt.Columns.Add("show_SupportReactions", Type.GetType("System.Boolean"))
        dt.Columns.Add("show_NodalDisplacements", Type.GetType("System.Boolean"))
        dt.Columns.Add("show_FrameForces", Type.GetType("System.Boolean"))
        dt.Columns.Add("show_FrameDeformations", Type.GetType("System.Boolean"))
        dt.Columns.Add("show_ModalAnalysisInformation", Type.GetType("System.Boolean"))

        dt.Columns.Add("HasLinearStaticCases", Type.GetType("System.Boolean"))
        dt.Columns.Add("HasNonLinearStaticCases", Type.GetType("System.Boolean"))
        dt.Columns.Add("HasResponseSpectrumCases", Type.GetType("System.Boolean"))
        dt.Columns.Add("HasStandardResponseSpectrumFunctions", Type.GetType("System.Boolean"))
        dt.Columns.Add("HasOtherResponseSpectrumFunctions", Type.GetType("System.Boolean"))
        dt.Columns.Add("HasTimeHistoryCases", Type.GetType("System.Boolean"))
        dt.Columns.Add("HasSineTHFunction", Type.GetType("System.Boolean"))
        dt.Columns.Add("HasCosineTHFunction", Type.GetType("System.Boolean"))
        dt.Columns.Add("HasTriangularTHFunctions", Type.GetType("System.Boolean"))
        dt.Columns.Add("HasRampTHFunctions", Type.GetType("System.Boolean"))
        dt.Columns.Add("HasSawToothTHFunctions", Type.GetType("System.Boolean"))
        dt.Columns.Add("HasOtherTHFunction", Type.GetType("System.Boolean"))
        dt.Columns.Add("HasNodalLoadAssignements", Type.GetType("System.Boolean"))
        dt.Columns.Add("HasFrameUniformLoadsAssignments", Type.GetType("System.Boolean"))
        dt.Columns.Add("HasFrameTrapezoidalLoadsAssignments", Type.GetType("System.Boolean"))
        dt.Columns.Add("HasFrameSpanLoadsAssignments", Type.GetType("System.Boolean"))
        dt.Columns.Add("HasFrameThermalLoadsAssignments", Type.GetType("System.Boolean"))
        dt.Columns.Add("HasLoadCombinations", Type.GetType("System.Boolean"))

        dt.Columns.Add("HasModesCalculated", Type.GetType("System.Boolean"))

        ' This creator uses MainFormParameters, not ResultsFormParameters, because it draws the
        ' model itself and not results.
        Dim modelDataCreater As New UIDataCreator.ModelDataCreator(Me.Model)
        modelDataCreater.MainFormParameters = Me.MainFormParameters

        ' The model picture uses the same imageWidth and imageHeight as the results images and is
        ' stored as JPEG bytes in column 1.
        Dim modelGraph As Bitmap = modelDataCreater.CreateModel(True, Me.imageWidth, Me.imageHeight)

        Dim time As New System.IO.MemoryStream()
        modelGraph.Save(time, System.Drawing.Imaging.ImageFormat.Jpeg)
        Dim modelArray As Byte() = time.ToArray

        Dim row As DataRow = dt.NewRow
        ' Every assignment below relies on the column order declared above. Adding or moving a
        ' column means renumbering every later row index, through row(55).
        row(0) = Me.isDemo
        row(1) = modelArray

        With Me.Model.Parameters
            row(2) = .lumpedMassMatrix
            row(3) = .considerShearEffect
            row(4) = .loadSteps_NL
            row(5) = .iterationsPerLoadStep_NL
            ' The convergence tolerance is written with eight fixed decimals, not through
            ' Model.units, because it is a small unitless number.
            row(6) = ConvertToStringFixedDecimals(.convergenceTolerance, 8)
            ' Only the three listed update methods produce text. Any other value leaves column 7
            ' as DBNull.
            If .NL_static_StiffnessMatrixUpdateMethod = ParametersData.NL_static_StiffnessMatrixUpdate_Method.AfterEachIterationInLoadStep Then
                row(7) = "After each iteration in load step"
            ElseIf .NL_static_StiffnessMatrixUpdateMethod = ParametersData.NL_static_StiffnessMatrixUpdate_Method.AfterEachLoadStep Then
                row(7) = "After each load step"
            ElseIf .NL_static_StiffnessMatrixUpdateMethod = ParametersData.NL_static_StiffnessMatrixUpdate_Method.KeepConstant Then
                row(7) = "Keep constant"
            End If
            ' Unlike the stiffness update method, mass source has a catch-all branch: every value
            ' other than the first two prints "Specified loads only".
            If .MassSource = ParametersData.Mass_Source.SelfWeightOnly Then
                row(8) = "Self weight only"
            ElseIf .MassSource = ParametersData.Mass_Source.SelfWeightPlusSpecifiedLoads Then
                row(8) = "Self weight plus specified loads"
            Else
                row(8) = "Specified loads only"
            End If
            ' The mass-source combination supplies its own Details text. It is read whatever the
            ' mass source is.
            row(9) = .MassSourceLoadCombination.Details
            row(10) = Me.Model.units.ConvertToString(.GravityAcceleration, CommonClasses.Units.ValueType.Scalar)
            row(11) = Me.Model.units.ConvertToString(.RigidMultiplier, CommonClasses.Units.ValueType.Scalar)
            row(12) = Me.programMode

            With Me.Model.reportParameters
                row(13) = .show_ProjectInformation
                row(14) = .show_ModelGeometry
                row(15) = .show_Materials
                row(16) = .show_CrossSections
                row(17) = .show_NodeProperties
                row(18) = .show_FrameElementProperties
                row(19) = .show_LoadCaseDefinitions
                row(20) = .show_TimeHistoryFunctions
                row(21) = .show_ResponseSpectrumFunctions
                row(22) = .show_NodalLoadsAssignments
                row(23) = .show_FrameLoadsAssignments
                row(24) = .show_LoadCOmbinationDefinitions
                row(25) = .show_CalculationParameters
                row(26) = .show_DeformedShape
                row(27) = .show_SupportReactionsDiagram
                row(28) = .show_AxialForceDiagram
                row(29) = .show_ShearForceDiagram
                row(30) = .show_BendingMomentDiagram
                row(31) = .show_DynamicModes
                row(32) = .show_SupportReactions
                row(33) = .show_NodalDisplacements
                row(34) = .show_FrameForces
                row(35) = .show_FrameDeformations
                row(36) = .show_ModalAnalysisInformation
            End With

            ' Each of these three flags is true only when at least one case of that type is also
            ' on the show list. That matches the filters the matching tables use.
            row(37) = Me.Model.AnalysisCases.FindAll(Function(u As AnalysisCase) u.Type = AnalysisCase.AnalysisCaseType.LinearStatic And Me.Model.reportParameters.LoadCasesCombosToShow.Contains(u.Name)).Count > 0
            row(38) = Me.Model.AnalysisCases.FindAll(Function(u As AnalysisCase) u.Type = AnalysisCase.AnalysisCaseType.NonLinearStatic And Me.Model.reportParameters.LoadCasesCombosToShow.Contains(u.Name)).Count > 0
            row(39) = Me.Model.AnalysisCases.FindAll(Function(u As AnalysisCase) u.Type = AnalysisCase.AnalysisCaseType.ResponseSpectrum And Me.Model.reportParameters.LoadCasesCombosToShow.Contains(u.Name)).Count > 0

            Dim HasStandardResponseSpectrumFunctions As Boolean = False
            Dim HasOtherResponseSpectrumFunctions As Boolean = False

            For Each case1 As ResponseSpectrum_case In Me.Model.AnalysisCases.FindAll(Function(u As AnalysisCase) u.Type = AnalysisCase.AnalysisCaseType.ResponseSpectrum)

                If Not Me.Model.reportParameters.LoadCasesCombosToShow.Contains(case1.Name) Then Continue For

                ' Only Standard sets the first flag, and only the two point-list types (UserDefined, FromFile)
                ' set the second. Any other function type leaves both flags unchanged.
                If case1.ResponseSpectrumFunction.Type = ResponseSpectrumFunction.ResponseSpectrumFunctionType.Standard Then
                    HasStandardResponseSpectrumFunctions = True
                ElseIf case1.ResponseSpectrumFunction.Type = ResponseSpectrumFunction.ResponseSpectrumFunctionType.UserDefined Or _
                case1.ResponseSpectrumFunction.Type = ResponseSpectrumFunction.ResponseSpectrumFunctionType.FromFile Then
                    HasOtherResponseSpectrumFunctions = True

                End If

            Next

            row(40) = HasStandardResponseSpectrumFunctions
            row(41) = HasOtherResponseSpectrumFunctions
            ' This flag counts every time-history case. Unlike rows 37 to 39, it does not apply
            ' the show-list test.
            row(42) = Me.Model.AnalysisCases.FindAll(Function(u As AnalysisCase) u.Type = AnalysisCase.AnalysisCaseType.TimeHistory).Count > 0

            Dim hasSine As Boolean = False
            Dim hasCosine As Boolean = False
            Dim hasTriangular As Boolean = False
            Dim hasRamp As Boolean = False
            Dim hasSawTooth As Boolean = False
            Dim hasOther As Boolean = False

            For Each case1 As TimeHistory_case In Me.Model.AnalysisCases.FindAll(Function(u As AnalysisCase) u.Type = AnalysisCase.AnalysisCaseType.TimeHistory)

                If Not Me.Model.reportParameters.LoadCasesCombosToShow.Contains(case1.Name) Then Continue For

                ' UserDefined and FromFile both set hasOther, matching the single table that
                ' lists them together.
                Select Case case1.TimeHistoryFunction.Type
                    Case TimeHistoryFunction.TimeHistoryFunctionType.Sine
                        hasSine = True
                    Case TimeHistoryFunction.TimeHistoryFunctionType.Cosine
                        hasCosine = True
                    Case TimeHistoryFunction.TimeHistoryFunctionType.Triangular
                        hasTriangular = True
                    Case TimeHistoryFunction.TimeHistoryFunctionType.Ramp
                        hasRamp = True
                    Case TimeHistoryFunction.TimeHistoryFunctionType.SawTooth
                        hasSawTooth = True
                    Case TimeHistoryFunction.TimeHistoryFunctionType.UserDefined
                        hasOther = True
                    Case TimeHistoryFunction.TimeHistoryFunctionType.FromFile
                        hasOther = True
                End Select


            Next

            row(43) = hasSine
            row(44) = hasCosine
            row(45) = hasTriangular
            row(46) = hasRamp
            row(47) = hasSawTooth
            row(48) = hasOther

            ' The nodal-load flag becomes true as soon as one shown linear static case has a
            ' nonzero load record on any node. That matches the zero-skip rule of
            ' FillDataTable_NodalLoads.
            Dim hasNodalLoads As Boolean = False

            For Each case1 As AnalysisCase In Me.Model.AnalysisCases

                If Not Me.Model.reportParameters.LoadCasesCombosToShow.Contains(case1.Name) Then Continue For
                If case1.Type <> AnalysisCase.AnalysisCaseType.LinearStatic Then Continue For
                For Each node1 As Node In Me.Model.Nodes
                    Dim Index As Integer = node1.Loads.FindIndex(Function(u As NodalLoads) u.CorrespondingAnalyisCase.Name = case1.Name)
                    If Index > -1 Then
                        Dim nodal_loads As NodalLoads = node1.Loads(Index)
                        If nodal_loads.Mz <> 0 Or nodal_loads.Px <> 0 Or nodal_loads.Py <> 0 Then
                            hasNodalLoads = True
                            ' The jump leaves only the node loop of the current case. The label
                            ' sits before the outer Next, so scanning resumes with the next case;
                            ' those later passes cannot reset a flag that is already true.
                            GoTo A1
                        End If
                    End If
                Next
A1:
            Next

            row(49) = hasNodalLoads

            ' One pass over shown linear static cases and frames sets three independent flags:
            ' uniform, trapezoidal and thermal. There is no early exit, so every frame record is
            ' inspected.
            Dim hasUniformLoads As Boolean = False
            Dim hasTrapezoidalLoads As Boolean = False
            Dim hasThermalLoads As Boolean = False

            For Each case1 As AnalysisCase In Me.Model.AnalysisCases

                If Not Me.Model.reportParameters.LoadCasesCombosToShow.Contains(case1.Name) Then Continue For
                If case1.Type <> AnalysisCase.AnalysisCaseType.LinearStatic Then Continue For
                For Each ele1 As Frame In Me.Model.Elements.OfType(Of Frame)()
                    ' FindIndex returns -1 when a frame has no record for the case. Only the first
                    ' matching record is checked, as in the load tables.
                    Dim Index As Integer = ele1.Loads.FindIndex(Function(u As FrameLoads) u.CorrespondingAnalyisCase.Name = case1.Name)
                    If Index > -1 Then
                        If ele1.Loads(Index).UniformLoad.load <> 0 Then hasUniformLoads = True
                        If ele1.Loads(Index).TrapezoidalLoad.loadEnding <> 0 Or ele1.Loads(Index).TrapezoidalLoad.loadStarting <> 0 Then hasTrapezoidalLoads = True
                        If ele1.Loads(Index).TemperatureDT <> 0 Or ele1.Loads(Index).TemperatureGradient <> 0 Then hasThermalLoads = True
                    End If
                Next
            Next

            ' The thermal flag is computed in this loop but written later, to column 53, after the
            ' span-load flag at 52, to follow the column order.
            row(50) = hasUniformLoads
            row(51) = hasTrapezoidalLoads

            Dim hasFrameSpanLoads As Boolean = False

            For Each case1 As AnalysisCase In Me.Model.AnalysisCases

                If Not Me.Model.reportParameters.LoadCasesCombosToShow.Contains(case1.Name) Then Continue For
                If case1.Type <> AnalysisCase.AnalysisCaseType.LinearStatic Then Continue For
                ' Span loads count when any one of Px, Py or Mz is nonzero. This is the inverse of
                ' the all-zero skip used in FillDataTable_SpanLoads.
                For Each ele1 As Frame In Me.Model.Elements.OfType(Of Frame)()
                    Dim Index As Integer = ele1.Loads.FindIndex(Function(u As FrameLoads) u.CorrespondingAnalyisCase.Name = case1.Name)
                    If Index > -1 Then
                        For Each Sload As SpanLoad In ele1.Loads(Index).SpanLoads
                            If Sload.Mz <> 0 Or Sload.Px <> 0 Or Sload.Py <> 0 Then hasFrameSpanLoads = True
                        Next
                    End If

                Next
            Next

            row(52) = hasFrameSpanLoads
            row(53) = hasThermalLoads

            Dim hasLoadCombinations As Boolean = False

            ' True when any combination is on the show list. The combination table shows the same
            ' set.
            For Each combo As LoadCombination In Me.Model.LoadCombinations

                If Me.Model.reportParameters.LoadCasesCombosToShow.Contains(combo.Name) Then hasLoadCombinations = True

            Next
            row(54) = hasLoadCombinations

            ' Modal data is flagged on the mode count alone, without reference to the show list.
            row(55) = Me.Model.AnalysisModel.ModesFound > 0

        End With

        dt.Rows.Add(row)

        Return dt

    End Function

    ''' <summary>
    ''' One row with the display label of each unit in Model.units. The report can print unit names
    ''' next to values that were formatted in the same unit system.
    ''' </summary>
    Public Function FillDataTable_Units() As DataTable

        Dim dt As New DataTable
        dt.TableName = "Units"
        dt.Columns.Add("Force_string", System.Type.GetType("System.String"))
        dt.Columns.Add("Length_string", System.Type.GetType("System.String"))
        dt.Columns.Add("Angle_string", System.Type.GetType("System.String"))
        dt.Columns.Add("Length_Cross_Sections_string", System.Type.GetType("System.String"))
        dt.Columns.Add("Length_Displacements_string", System.Type.GetType("System.String"))
        dt.Columns.Add("Area_string", System.Type.GetType("System.String"))
        dt.Columns.Add("SecondInertiaMoment_string", System.Type.GetType("System.String"))
        dt.Columns.Add("SectionModuli_string", System.Type.GetType("System.String"))
        dt.Columns.Add("Moment_string", System.Type.GetType("System.String"))
        dt.Columns.Add("Stiffness_string", System.Type.GetType("System.String"))
        dt.Columns.Add("RotationalStiffness_string", Type.GetType("System.String"))
        dt.Columns.Add("SpecificWeight_string", System.Type.GetType("System.String"))
        dt.Columns.Add("Stress_string", System.Type.GetType("System.String"))
        dt.Columns.Add("ElastisityModulus_string", System.Type.GetType("System.String"))
        dt.Columns.Add("Temperature_string", System.Type.GetType("System.String"))
        dt.Columns.Add("Acceleration_string", System.Type.GetType("System.String"))
        dt.Columns.Add("Mass_string", System.Type.GetType("System.String"))

        Dim row As DataRow = dt.NewRow
        With Me.Model.units
            row(0) = .Force_string
            row(1) = .Length_string
            row(2) = .Angle_string
            row(3) = .Length_Cross_Sections_string
            row(4) = .Length_Displacements_string
            row(5) = .Area_string
            row(6) = .SecondInertiaMoment_string
            row(7) = .SectionModuli_string
            row(8) = .Moment_string
            row(9) = .Stiffness_string
            row(10) = .RotationalStiffness_string
            row(11) = .SpecificWeight_string
            row(12) = .Stress_string
            row(13) = .ElastisityModulus_string
            row(14) = .Temperature_string
            row(15) = .Acceleration_string
            row(16) = .Mass_string
        End With
        dt.Rows.Add(row)

        Return dt

    End Function

    ''' <summary>
    ''' One row copying the project information fields as they are, except the date.
    ''' </summary>
    Public Function FillDataTable_ProjectInformation() As DataTable

        Dim dt As New DataTable
        dt.TableName = "ProjectInformation"
        dt.Columns.Add("ClientName", System.Type.GetType("System.String"))
        dt.Columns.Add("ProjectName", System.Type.GetType("System.String"))
        dt.Columns.Add("ProjectNumber", System.Type.GetType("System.String"))
        dt.Columns.Add("_Date", System.Type.GetType("System.String"))
        dt.Columns.Add("CompanyName", System.Type.GetType("System.String"))
        dt.Columns.Add("Engineer", System.Type.GetType("System.String"))
        dt.Columns.Add("Checker", System.Type.GetType("System.String"))
        dt.Columns.Add("Supervisor", System.Type.GetType("System.String"))
        dt.Columns.Add("ModelName", System.Type.GetType("System.String"))
        dt.Columns.Add("ModelDescription", System.Type.GetType("System.String"))
        dt.Columns.Add("RevisionNumber", System.Type.GetType("System.String"))
        dt.Columns.Add("IssueNumber", System.Type.GetType("System.String"))

        Dim row As DataRow = dt.NewRow
        With Me.Model.ProjectInfo
            row(0) = .ClientName
            row(1) = .ProjectName
            row(2) = .ProjectNumber
            ' The date is formatted with a day-abbreviated-month-year pattern. DateTime.ToString
            ' takes the month abbreviation from the current culture.
            row(3) = ._Date.ToString("dd-MMM-yyyy")
            row(4) = .CompanyName
            row(5) = .Engineer
            row(6) = .Checker
            row(7) = .Supervisor
            row(8) = .ModelName
            row(9) = .ModelDescription
            row(10) = .RevisionNumber
            row(11) = .IssueNumber
        End With
        dt.Rows.Add(row)

        Return dt

    End Function

    ''' <summary>
    ''' Lists reactions at supported nodes. Cases get one row per node per step, and combinations
    ''' get one row per node. Spring reactions are added into the support reactions before unit
    ''' conversion.
    ''' </summary>
    Public Function FillDataTable_SupportReactions() As DataTable

        Dim dt As New DataTable
        dt.TableName = "SupportReactions"

        dt.Columns.Add("Load", Type.GetType("System.String"))
        dt.Columns.Add("step", System.Type.GetType("System.Int32"))
        dt.Columns.Add("Node", Type.GetType("System.String"))
        dt.Columns.Add("hasSteps", Type.GetType("System.Boolean"))
        dt.Columns.Add("hasMinMax", Type.GetType("System.Boolean"))
        dt.Columns.Add("isCombo", Type.GetType("System.Boolean"))
        dt.Columns.Add("minFx", Type.GetType("System.String"))
        dt.Columns.Add("minFy", Type.GetType("System.String"))
        dt.Columns.Add("minMz", Type.GetType("System.String"))
        dt.Columns.Add("maxFx", Type.GetType("System.String"))
        dt.Columns.Add("maxFy", Type.GetType("System.String"))
        dt.Columns.Add("maxMz", Type.GetType("System.String"))

        For Each case1 As AnalysisCase In Model.AnalysisCases

            If Model.reportParameters.LoadCasesCombosToShow.FindAll(Function(u As String) u = case1.Name).Count = 0 Then Continue For

            ' Only nonlinear static and time-history cases are marked as stepped. Other case types
            ' still loop over 1 to maxStep, which is expected to be 1 for them.
            Dim b_hasSteps As Boolean = (case1.Type = AnalysisCase.AnalysisCaseType.NonLinearStatic Or case1.Type = AnalysisCase.AnalysisCaseType.TimeHistory)

            For Each nod As Node In Model.Nodes

                ' A node is skipped only when it has no rigid restraint and no positive spring in
                ' any direction. One restraint or one positive spring is enough to list it.
                If nod.Supports.supportTx = False And nod.Supports.supportTy = False And nod.Supports.supportRz = False And nod.Supports.springTx <= 0 And nod.Supports.springTy <= 0 And nod.Supports.springRz <= 0 Then Continue For

                ' Step numbers are 1-based and passed directly to the reaction getters. A case
                ' with maxStep 0 adds no rows.
                For i As Integer = 1 To case1.maxStep

                    Dim row As DataRow = dt.NewRow
                    row(0) = case1.Name
                    row(1) = i
                    row(2) = nod.ID
                    row(3) = b_hasSteps
                    row(4) = False
                    row(5) = False

                    Dim forces() As Double
                    Dim moments() As Double
                    Dim spring_forces() As Double
                    Dim spring_moments() As Double
                    ' The getters fill the ByRef arrays. Only indices 0, 1 and 5 are read: the two
                    ' in-plane forces and the in-plane moment.
                    nod.AnalysisModelNode.GetReactionsForLoadCase(case1.Name, forces, moments, i)
                    nod.AnalysisModelNode.GetSpringReactionsForLoadCase(case1.Name, spring_forces, spring_moments, i)
                    ' Spring reactions are added before conversion, while both arrays are still in
                    ' consistent units. Converting first would add numbers in different units.
                    forces(0) += spring_forces(0)
                    forces(1) += spring_forces(1)
                    forces(5) += spring_forces(5)
                    moments(0) += spring_moments(0)
                    moments(1) += spring_moments(1)
                    moments(5) += spring_moments(5)

                    ' Indices 0 and 1 are converted as forces and index 5 as a moment, which needs
                    ' both the force and the length units. The second array is converted and
                    ' printed in exactly the same way, in the max columns.
                    forces(0) = UnitsConverter.ConvertForce(forces(0), Model.consistentUnits.Force, Model.units.Force)
                    forces(1) = UnitsConverter.ConvertForce(forces(1), Model.consistentUnits.Force, Model.units.Force)
                    forces(5) = UnitsConverter.ConvertMoment(forces(5), Model.consistentUnits.Moment_Force, Model.consistentUnits.Moment_Length, Model.units.Moment_Force, Model.units.Moment_Length)
                    moments(0) = UnitsConverter.ConvertForce(moments(0), Model.consistentUnits.Force, Model.units.Force)
                    moments(1) = UnitsConverter.ConvertForce(moments(1), Model.consistentUnits.Force, Model.units.Force)
                    moments(5) = UnitsConverter.ConvertMoment(moments(5), Model.consistentUnits.Moment_Force, Model.consistentUnits.Moment_Length, Model.units.Moment_Force, Model.units.Moment_Length)

                    row(6) = Model.units.ConvertToString(forces(0), ValueType.Load)
                    row(7) = Model.units.ConvertToString(forces(1), ValueType.Load)
                    row(8) = Model.units.ConvertToString(forces(5), ValueType.Moment)
                    row(9) = Model.units.ConvertToString(moments(0), ValueType.Load)
                    row(10) = Model.units.ConvertToString(moments(1), ValueType.Load)
                    row(11) = Model.units.ConvertToString(moments(5), ValueType.Moment)

                    dt.Rows.Add(row)

                Next

            Next

        Next

        'Combinations
        For Each combo As LoadCombination In Model.LoadCombinations

            If Model.reportParameters.LoadCasesCombosToShow.FindAll(Function(u As String) u = combo.Name).Count = 0 Then Continue For

            Dim ContainsTimeHistoryOrResponseSpectrumCase As Boolean = Model.LoadCombination_ContainsTimeHistoryOrResponseSpectrumCase(combo)
            Dim hasSteps As Boolean = ContainsTimeHistoryOrResponseSpectrumCase

            For Each nod As Node In Model.Nodes

                If nod.Supports.supportTx = False And nod.Supports.supportTy = False And nod.Supports.supportRz = False And nod.Supports.springTx <= 0 And nod.Supports.springTy <= 0 And nod.Supports.springRz <= 0 Then Continue For

                ' Combination rows are always step 1, with hasSteps False. The combination test
                ' goes into hasMinMax, and isCombo is True, matching the flag layout used in
                ' ForceDeformationImages.
                Dim row As DataRow = dt.NewRow
                row(0) = combo.Name
                row(1) = 1
                row(2) = nod.ID
                row(3) = False
                row(4) = hasSteps
                row(5) = True

                Dim forces() As Double
                Dim moments() As Double
                Dim spring_forces() As Double
                Dim spring_moments() As Double
                ' The combination is turned into the analysis model's form through
                ' CreateFrame3D_LoadCombination, once for each getter. The two output arrays are
                ' then handled exactly as for cases.
                nod.AnalysisModelNode.GetReactionsForLoadCombination(combo.CreateFrame3D_LoadCombination, forces, moments)
                nod.AnalysisModelNode.GetSpringReactionsForLoadCombination(combo.CreateFrame3D_LoadCombination, spring_forces, spring_moments)
                forces(0) += spring_forces(0)
                forces(1) += spring_forces(1)
                forces(5) += spring_forces(5)
                moments(0) += spring_moments(0)
                moments(1) += spring_moments(1)
                moments(5) += spring_moments(5)

                forces(0) = UnitsConverter.ConvertForce(forces(0), Model.consistentUnits.Force, Model.units.Force)
                forces(1) = UnitsConverter.ConvertForce(forces(1), Model.consistentUnits.Force, Model.units.Force)
                forces(5) = UnitsConverter.ConvertMoment(forces(5), Model.consistentUnits.Moment_Force, Model.consistentUnits.Moment_Length, Model.units.Moment_Force, Model.units.Moment_Length)
                moments(0) = UnitsConverter.ConvertForce(moments(0), Model.consistentUnits.Force, Model.units.Force)
                moments(1) = UnitsConverter.ConvertForce(moments(1), Model.consistentUnits.Force, Model.units.Force)
                moments(5) = UnitsConverter.ConvertMoment(moments(5), Model.consistentUnits.Moment_Force, Model.consistentUnits.Moment_Length, Model.units.Moment_Force, Model.units.Moment_Length)

                row(6) = Model.units.ConvertToString(forces(0), ValueType.Load)
                row(7) = Model.units.ConvertToString(forces(1), ValueType.Load)
                row(8) = Model.units.ConvertToString(forces(5), ValueType.Moment)
                row(9) = Model.units.ConvertToString(moments(0), ValueType.Load)
                row(10) = Model.units.ConvertToString(moments(1), ValueType.Load)
                row(11) = Model.units.ConvertToString(moments(5), ValueType.Moment)

                dt.Rows.Add(row)

            Next

        Next


        Return dt

    End Function

    ''' <summary>
    ''' Sums reactions over all nodes into a single resultant per case step, and one per
    ''' combination. The moment of each node's force about the global origin is folded into the
    ''' total moment.
    ''' </summary>
    Public Function FillDataTable_TotalReactions() As DataTable

        Dim dt As New DataTable
        dt.TableName = "TotalReactions"

        dt.Columns.Add("Load", Type.GetType("System.String"))
        dt.Columns.Add("step", System.Type.GetType("System.Int32"))
        dt.Columns.Add("hasSteps", Type.GetType("System.Boolean"))
        dt.Columns.Add("hasMinMax", Type.GetType("System.Boolean"))
        dt.Columns.Add("isCombo", Type.GetType("System.Boolean"))
        dt.Columns.Add("minFx", Type.GetType("System.String"))
        dt.Columns.Add("minFy", Type.GetType("System.String"))
        dt.Columns.Add("minMz", Type.GetType("System.String"))
        dt.Columns.Add("maxFx", Type.GetType("System.String"))
        dt.Columns.Add("maxFy", Type.GetType("System.String"))
        dt.Columns.Add("maxMz", Type.GetType("System.String"))

        For Each case1 As AnalysisCase In Model.AnalysisCases

            If Model.reportParameters.LoadCasesCombosToShow.FindAll(Function(u As String) u = case1.Name).Count = 0 Then Continue For

            Dim b_hasSteps As Boolean = (case1.Type = AnalysisCase.AnalysisCaseType.NonLinearStatic Or case1.Type = AnalysisCase.AnalysisCaseType.TimeHistory)
            Dim b_hasMinMax As Boolean = False

            Dim forces() As Double
            Dim moments() As Double
            Dim spring_forces() As Double
            Dim spring_moments() As Double
            Dim name As String = case1.Name

            ' One row per step. Fx, Fy and Mz are reset at the start of each step, so each row
            ' totals only that step.
            For i As Integer = 1 To case1.maxStep

                Dim row As DataRow = dt.NewRow

                Dim Fx, Fy, Mz As Double : Fx = 0 : Fy = 0 : Mz = 0

                ' All nodes are summed, not only supported ones. A free node is expected to return
                ' zero reactions and so adds nothing.
                For Each nod As Node In Model.Nodes

                    nod.AnalysisModelNode.GetReactionsForLoadCase(name, forces, moments, i)
                    nod.AnalysisModelNode.GetSpringReactionsForLoadCase(name, spring_forces, spring_moments, i)
                    forces(0) += spring_forces(0)
                    forces(1) += spring_forces(1)
                    forces(5) += spring_forces(5)

                    ' The moment of the reaction about the origin is added before conversion,
                    ' using the node's coordinates in consistent units. A node at x = 2, y = 3
                    ' with Fx = 10 and Fy = 5 adds -10*3 + 5*2 = -20 to Mz.
                    forces(5) += -forces(0) * nod.AnalysisModelNode.y + forces(1) * nod.AnalysisModelNode.x

                    ' Each node's values are converted before being summed. Because the conversion
                    ' is linear, the total matches converting the sum.
                    forces(0) = UnitsConverter.ConvertForce(forces(0), Model.consistentUnits.Force, Model.units.Force)
                    forces(1) = UnitsConverter.ConvertForce(forces(1), Model.consistentUnits.Force, Model.units.Force)
                    forces(5) = UnitsConverter.ConvertMoment(forces(5), Model.consistentUnits.Moment_Force, Model.consistentUnits.Moment_Length, Model.units.Moment_Force, Model.units.Moment_Length)

                    Fx += forces(0)
                    Fy += forces(1)
                    Mz += forces(5)

                Next

                row(0) = case1.Name
                row(1) = i
                row(2) = b_hasSteps
                row(3) = False
                row(4) = False

                ' For cases, the min columns are filled with the number 0, which the String
                ' columns hold as text. Only the max columns 8 to 10 carry the totals.
                row(5) = 0
                row(6) = 0
                row(7) = 0
                row(8) = Model.units.ConvertToString(Fx, ValueType.Load)
                row(9) = Model.units.ConvertToString(Fy, ValueType.Load)
                row(10) = Model.units.ConvertToString(Mz, ValueType.Moment)

                dt.Rows.Add(row)

            Next

        Next

        'Combinations
        For Each combo As LoadCombination In Model.LoadCombinations

            If Model.reportParameters.LoadCasesCombosToShow.FindAll(Function(u As String) u = combo.Name).Count = 0 Then Continue For
            Dim ContainsTimeHistoryOrSpectrumCase As Boolean = Model.LoadCombination_ContainsTimeHistoryOrResponseSpectrumCase(combo)
            Dim hasSteps As Boolean = ContainsTimeHistoryOrSpectrumCase
            Dim b_hasMinMax As Boolean = False
            ' Combinations produce a single step-1 row. The totals of the first output array go
            ' into columns 5 to 7 and those of the second array into columns 8 to 10.
            Dim row As DataRow = dt.NewRow

            Dim forces() As Double
            Dim moments() As Double
            Dim spring_forces() As Double
            Dim spring_moments() As Double

            Dim Fx, Fy, Mz As Double : Fx = 0 : Fy = 0 : Mz = 0
            Dim minFx, minFy, minMz As Double : minFx = 0 : minFy = 0 : minMz = 0

            For Each nod As Node In Model.Nodes

                nod.AnalysisModelNode.GetReactionsForLoadCombination(combo.CreateFrame3D_LoadCombination, forces, moments)
                nod.AnalysisModelNode.GetSpringReactionsForLoadCombination(combo.CreateFrame3D_LoadCombination, spring_forces, spring_moments)
                forces(0) += spring_forces(0)
                forces(1) += spring_forces(1)
                forces(5) += spring_forces(5)
                moments(0) += spring_moments(0)
                moments(1) += spring_moments(1)
                moments(5) += spring_moments(5)

                ' The origin-moment transfer is applied to both output arrays, each using its own
                ' force components and the same node coordinates.
                forces(5) += -forces(0) * nod.AnalysisModelNode.y + forces(1) * nod.AnalysisModelNode.x
                moments(5) += -moments(0) * nod.AnalysisModelNode.y + moments(1) * nod.AnalysisModelNode.x

                forces(0) = UnitsConverter.ConvertForce(forces(0), Model.consistentUnits.Force, Model.units.Force)
                forces(1) = UnitsConverter.ConvertForce(forces(1), Model.consistentUnits.Force, Model.units.Force)
                forces(5) = UnitsConverter.ConvertMoment(forces(5), Model.consistentUnits.Moment_Force, Model.consistentUnits.Moment_Length, Model.units.Moment_Force, Model.units.Moment_Length)
                moments(0) = UnitsConverter.ConvertForce(moments(0), Model.consistentUnits.Force, Model.units.Force)
                moments(1) = UnitsConverter.ConvertForce(moments(1), Model.consistentUnits.Force, Model.units.Force)
                moments(5) = UnitsConverter.ConvertMoment(moments(5), Model.consistentUnits.Moment_Force, Model.consistentUnits.Moment_Length, Model.units.Moment_Force, Model.units.Moment_Length)

                Fx += forces(0)
                Fy += forces(1)
                Mz += forces(5)

                minFx += moments(0)
                minFy += moments(1)
                minMz += moments(5)

            Next

            ' Combination rows write b_hasMinMax (always False here) into column 2 and the
            ' combination test into column 3. The case rows above use the opposite assignment for
            ' those two columns.
            row(0) = combo.Name
            row(1) = 1
            row(2) = b_hasMinMax
            row(3) = hasSteps
            row(4) = True

            row(5) = Model.units.ConvertToString(Fx, ValueType.Load)
            row(6) = Model.units.ConvertToString(Fy, ValueType.Load)
            row(7) = Model.units.ConvertToString(Mz, ValueType.Moment)
            row(8) = Model.units.ConvertToString(minFx, ValueType.Load)
            row(9) = Model.units.ConvertToString(minFy, ValueType.Load)
            row(10) = Model.units.ConvertToString(minMz, ValueType.Moment)
            dt.Rows.Add(row)

        Next

        Return dt

    End Function


    ''' <summary>
    ''' Lists nodal displacements and rotations. Cases get one row per listed node per step, and
    ''' combinations get one row per listed node.
    ''' </summary>
    Public Function FillDataTable_NodeDisplacements() As DataTable

        Dim dt As New DataTable
        dt.TableName = "NodeDisplacements"

        dt.Columns.Add("Load", Type.GetType("System.String"))
        dt.Columns.Add("step", System.Type.GetType("System.Int32"))
        dt.Columns.Add("Node", Type.GetType("System.String"))
        dt.Columns.Add("hasSteps", Type.GetType("System.Boolean"))
        dt.Columns.Add("hasMinMax", Type.GetType("System.Boolean"))
        dt.Columns.Add("isCombo", Type.GetType("System.Boolean"))
        dt.Columns.Add("mindx", Type.GetType("System.String"))
        dt.Columns.Add("mindy", Type.GetType("System.String"))
        dt.Columns.Add("minrz", Type.GetType("System.String"))
        dt.Columns.Add("maxdx", Type.GetType("System.String"))
        dt.Columns.Add("maxdy", Type.GetType("System.String"))
        dt.Columns.Add("maxrz", Type.GetType("System.String"))

        For Each case1 As AnalysisCase In Model.AnalysisCases

            If Model.reportParameters.LoadCasesCombosToShow.FindAll(Function(u As String) u = case1.Name).Count = 0 Then Continue For

            Dim b_hasSteps As Boolean = (case1.Type = AnalysisCase.AnalysisCaseType.NonLinearStatic Or case1.Type = AnalysisCase.AnalysisCaseType.TimeHistory)

            For Each nod As Node In Model.Nodes

                ' A node is left out only when all three rigid restraints are set and all three
                ' springs are positive. With And, any free direction or non-positive spring keeps
                ' the node in the table.
                If nod.Supports.supportTx = True And nod.Supports.supportTy = True And nod.Supports.supportRz = True And nod.Supports.springTx > 0 And nod.Supports.springTy > 0 And nod.Supports.springRz > 0 Then Continue For

                For i As Integer = 1 To case1.maxStep

                    Dim row As DataRow = dt.NewRow
                    row(0) = case1.Name
                    row(1) = i
                    row(2) = nod.ID
                    row(3) = b_hasSteps
                    row(4) = False
                    row(5) = False

                    Dim displacements() As Double
                    Dim rotations() As Double
                    ' Indices 0 and 1 are translations and index 5 is the in-plane rotation.
                    ' Translations use the displacement length unit and the rotation uses the
                    ' angle unit.
                    nod.AnalysisModelNode.GetNodalDisplacementsForLoadCase(case1.Name, displacements, rotations, i)

                    displacements(0) = UnitsConverter.ConvertLength(displacements(0), Model.consistentUnits.Length_Displacements, Model.units.Length_Displacements)
                    displacements(1) = UnitsConverter.ConvertLength(displacements(1), Model.consistentUnits.Length_Displacements, Model.units.Length_Displacements)
                    displacements(5) = UnitsConverter.ConvertAngle(displacements(5), Model.consistentUnits.Angle, Model.units.Angle)
                    ' The second output array has the same layout and is converted index by index
                    ' in the same way, then written to the max columns.
                    rotations(0) = UnitsConverter.ConvertLength(rotations(0), Model.consistentUnits.Length_Displacements, Model.units.Length_Displacements)
                    rotations(1) = UnitsConverter.ConvertLength(rotations(1), Model.consistentUnits.Length_Displacements, Model.units.Length_Displacements)
                    rotations(5) = UnitsConverter.ConvertAngle(rotations(5), Model.consistentUnits.Angle, Model.units.Angle)

                    row(6) = Model.units.ConvertToString(displacements(0), ValueType.Displacement)
                    row(7) = Model.units.ConvertToString(displacements(1), ValueType.Displacement)
                    row(8) = Model.units.ConvertToString(displacements(5), ValueType.Rotation)
                    row(9) = Model.units.ConvertToString(rotations(0), ValueType.Displacement)
                    row(10) = Model.units.ConvertToString(rotations(1), ValueType.Displacement)
                    row(11) = Model.units.ConvertToString(rotations(5), ValueType.Rotation)

                    dt.Rows.Add(row)

                Next

            Next

        Next

        'Combinations
        For Each combo As LoadCombination In Model.LoadCombinations

            If Model.reportParameters.LoadCasesCombosToShow.FindAll(Function(u As String) u = combo.Name).Count = 0 Then Continue For

            Dim ContainsTimeOrSpectralCase As Boolean = Model.LoadCombination_ContainsTimeHistoryOrResponseSpectrumCase(combo)
            Dim hasSteps As Boolean = ContainsTimeOrSpectralCase

            For Each nod As Node In Model.Nodes

                If nod.Supports.supportTx = True And nod.Supports.supportTy = True And nod.Supports.supportRz = True And nod.Supports.springTx > 0 And nod.Supports.springTy > 0 And nod.Supports.springRz > 0 Then Continue For

                ' Combination rows use the same flag layout as the combination reaction rows: step
                ' 1, hasSteps False, the combination test in hasMinMax, and isCombo True.
                Dim row As DataRow = dt.NewRow
                row(0) = combo.Name
                row(1) = 1
                row(2) = nod.ID
                row(3) = False
                row(4) = hasSteps
                row(5) = True

                Dim displacements() As Double
                Dim rotations() As Double
                nod.AnalysisModelNode.GetNodalDisplacementsForLoadCombination(combo.CreateFrame3D_LoadCombination, displacements, rotations)

                displacements(0) = UnitsConverter.ConvertLength(displacements(0), Model.consistentUnits.Length_Displacements, Model.units.Length_Displacements)
                displacements(1) = UnitsConverter.ConvertLength(displacements(1), Model.consistentUnits.Length_Displacements, Model.units.Length_Displacements)
                displacements(5) = UnitsConverter.ConvertAngle(displacements(5), Model.consistentUnits.Angle, Model.units.Angle)
                rotations(0) = UnitsConverter.ConvertLength(rotations(0), Model.consistentUnits.Length_Displacements, Model.units.Length_Displacements)
                rotations(1) = UnitsConverter.ConvertLength(rotations(1), Model.consistentUnits.Length_Displacements, Model.units.Length_Displacements)
                rotations(5) = UnitsConverter.ConvertAngle(rotations(5), Model.consistentUnits.Angle, Model.units.Angle)

                row(6) = Model.units.ConvertToString(displacements(0), ValueType.Displacement)
                row(7) = Model.units.ConvertToString(displacements(1), ValueType.Displacement)
                row(8) = Model.units.ConvertToString(displacements(5), ValueType.Rotation)
                row(9) = Model.units.ConvertToString(rotations(0), ValueType.Displacement)
                row(10) = Model.units.ConvertToString(rotations(1), ValueType.Displacement)
                row(11) = Model.units.ConvertToString(rotations(5), ValueType.Rotation)

                dt.Rows.Add(row)

            Next

        Next

        Return dt

    End Function

    ''' <summary>
    ''' Lists internal forces and displacements at each frame's stations. Cases get one row per
    ''' station per step, and combinations get one row per station. Each row carries both forces and
    ''' displacements.
    ''' </summary>
    Public Function FillDataTable_FrameForcesDeformations() As DataTable

        Dim dt As New DataTable
        dt.TableName = "FrameForcesDeformations"

        dt.Columns.Add("Load", Type.GetType("System.String"))
        dt.Columns.Add("step", System.Type.GetType("System.Int32"))
        dt.Columns.Add("Frame", Type.GetType("System.String"))
        dt.Columns.Add("Location", Type.GetType("System.String"))
        dt.Columns.Add("hasSteps", Type.GetType("System.Boolean"))
        dt.Columns.Add("hasMinMax", Type.GetType("System.Boolean"))
        dt.Columns.Add("isCombo", Type.GetType("System.Boolean"))
        dt.Columns.Add("minN", Type.GetType("System.String"))
        dt.Columns.Add("minV", Type.GetType("System.String"))
        dt.Columns.Add("minM", Type.GetType("System.String"))
        dt.Columns.Add("maxN", Type.GetType("System.String"))
        dt.Columns.Add("maxV", Type.GetType("System.String"))
        dt.Columns.Add("maxM", Type.GetType("System.String"))
        dt.Columns.Add("minux", Type.GetType("System.String"))
        dt.Columns.Add("minuy", Type.GetType("System.String"))
        dt.Columns.Add("minrz", Type.GetType("System.String"))
        dt.Columns.Add("maxux", Type.GetType("System.String"))
        dt.Columns.Add("maxuy", Type.GetType("System.String"))
        dt.Columns.Add("maxrz", Type.GetType("System.String"))

        For Each case1 As AnalysisCase In Model.AnalysisCases

            If Model.reportParameters.LoadCasesCombosToShow.FindAll(Function(u As String) u = case1.Name).Count = 0 Then Continue For

            Dim b_hasSteps As Boolean = (case1.Type = AnalysisCase.AnalysisCaseType.NonLinearStatic Or case1.Type = AnalysisCase.AnalysisCaseType.TimeHistory)

            For Each ele As Frame In Model.Elements.OfType(Of Frame)()

                ' Station positions are kept in consistent units for the analysis calls. A
                ' converted copy is made only for the Location text.
                For Each location As Double In ele.Stations_User_consistentUnits

                    Dim location_local As Double = UnitsConverter.ConvertLength(location, Model.consistentUnits.Length, Model.units.Length)

                    For i As Integer = 1 To case1.maxStep

                        Dim row As DataRow = dt.NewRow
                        row(0) = case1.Name
                        row(1) = i
                        row(2) = ele.ID
                        row(3) = Model.units.ConvertToString(location_local, ValueType.Length)
                        row(4) = b_hasSteps
                        row(5) = False
                        row(6) = False

                        Dim forces() As Double
                        Dim deformations() As Double

                        ' Indices 0, 2 and 4 of each output array are read, feeding the N, V and M
                        ' columns. The second array is converted and printed with the same layout
                        ' in the max columns.
                        ele.AnalysisModelFrame.GetInternalForcesForLoadCase_2DFA(location, case1.Name, forces, deformations, i)

                        forces(0) = UnitsConverter.ConvertForce(forces(0), Model.consistentUnits.Force, Model.units.Force)
                        forces(2) = UnitsConverter.ConvertForce(forces(2), Model.consistentUnits.Force, Model.units.Force)
                        forces(4) = UnitsConverter.ConvertMoment(forces(4), Model.consistentUnits.Moment_Force, Model.consistentUnits.Moment_Length, Model.units.Moment_Force, Model.units.Moment_Length)
                        deformations(0) = UnitsConverter.ConvertForce(deformations(0), Model.consistentUnits.Force, Model.units.Force)
                        deformations(2) = UnitsConverter.ConvertForce(deformations(2), Model.consistentUnits.Force, Model.units.Force)
                        deformations(4) = UnitsConverter.ConvertMoment(deformations(4), Model.consistentUnits.Moment_Force, Model.consistentUnits.Moment_Length, Model.units.Moment_Force, Model.units.Moment_Length)

                        row(7) = Model.units.ConvertToString(forces(0), ValueType.Load)
                        row(8) = Model.units.ConvertToString(forces(2), ValueType.Load)
                        row(9) = Model.units.ConvertToString(forces(4), ValueType.Moment)
                        row(10) = Model.units.ConvertToString(deformations(0), ValueType.Load)
                        row(11) = Model.units.ConvertToString(deformations(2), ValueType.Load)
                        row(12) = Model.units.ConvertToString(deformations(4), ValueType.Moment)


                        ' The same two arrays are reused for the displacement call, which
                        ' overwrites them. The force columns must therefore be written before this
                        ' call, as they are.
                        ele.AnalysisModelFrame.GetDisplacementsForLoadCase_2DFA(location, case1.Name, forces, deformations, i)

                        ' After the second call, indices 0 and 2 are lengths in the displacement
                        ' unit and index 4 is an angle. This differs from the force and moment
                        ' conversion above, even though the array names stay the same.
                        forces(0) = UnitsConverter.ConvertLength(forces(0), Model.consistentUnits.Length_Displacements, Model.units.Length_Displacements)
                        forces(2) = UnitsConverter.ConvertLength(forces(2), Model.consistentUnits.Length_Displacements, Model.units.Length_Displacements)
                        forces(4) = UnitsConverter.ConvertAngle(forces(4), Model.consistentUnits.Angle, Model.units.Angle)
                        deformations(0) = UnitsConverter.ConvertLength(deformations(0), Model.consistentUnits.Length_Displacements, Model.units.Length_Displacements)
                        deformations(2) = UnitsConverter.ConvertLength(deformations(2), Model.consistentUnits.Length_Displacements, Model.units.Length_Displacements)
                        deformations(4) = UnitsConverter.ConvertAngle(deformations(4), Model.consistentUnits.Angle, Model.units.Angle)

                        row(13) = Model.units.ConvertToString(forces(0), ValueType.Displacement)
                        row(14) = Model.units.ConvertToString(forces(2), ValueType.Displacement)
                        row(15) = Model.units.ConvertToString(forces(4), ValueType.Rotation)
                        row(16) = Model.units.ConvertToString(deformations(0), ValueType.Displacement)
                        row(17) = Model.units.ConvertToString(deformations(2), ValueType.Displacement)
                        row(18) = Model.units.ConvertToString(deformations(4), ValueType.Rotation)

                        dt.Rows.Add(row)

                    Next

                Next

            Next

        Next

        'combinations
        For Each combo As LoadCombination In Model.LoadCombinations

            If Model.reportParameters.LoadCasesCombosToShow.FindAll(Function(u As String) u = combo.Name).Count = 0 Then Continue For

            Dim ContainsTimeOrSpectralCase As Boolean = Model.LoadCombination_ContainsTimeHistoryOrResponseSpectrumCase(combo)
            Dim hasSteps As Boolean = ContainsTimeOrSpectralCase

            For Each ele As Frame In Model.Elements.OfType(Of Frame)()

                For Each location As Double In ele.Stations_User_consistentUnits

                    Dim location_local As Double = UnitsConverter.ConvertLength(location, Model.consistentUnits.Length, Model.units.Length)

                    Dim row As DataRow = dt.NewRow
                    row(0) = combo.Name
                    row(1) = 1
                    row(2) = ele.ID
                    row(3) = Model.units.ConvertToString(location_local, ValueType.Length)
                    row(4) = False
                    row(5) = hasSteps
                    row(6) = True

                    Dim forces() As Double
                    Dim deformations() As Double

                    ' Combinations use the combination form of both frame getters, with no step
                    ' argument. Their rows have step 1 and the same flag layout as the other
                    ' combination tables.
                    ele.AnalysisModelFrame.GetInternalForcesForLoadCombination_2DFA(location, combo.CreateFrame3D_LoadCombination, forces, deformations)

                    forces(0) = UnitsConverter.ConvertForce(forces(0), Model.consistentUnits.Force, Model.units.Force)
                    forces(2) = UnitsConverter.ConvertForce(forces(2), Model.consistentUnits.Force, Model.units.Force)
                    forces(4) = UnitsConverter.ConvertMoment(forces(4), Model.consistentUnits.Moment_Force, Model.consistentUnits.Moment_Length, Model.units.Moment_Force, Model.units.Moment_Length)
                    deformations(0) = UnitsConverter.ConvertForce(deformations(0), Model.consistentUnits.Force, Model.units.Force)
                    deformations(2) = UnitsConverter.ConvertForce(deformations(2), Model.consistentUnits.Force, Model.units.Force)
                    deformations(4) = UnitsConverter.ConvertMoment(deformations(4), Model.consistentUnits.Moment_Force, Model.consistentUnits.Moment_Length, Model.units.Moment_Force, Model.units.Moment_Length)

                    row(7) = Model.units.ConvertToString(forces(0), ValueType.Load)
                    row(8) = Model.units.ConvertToString(forces(2), ValueType.Load)
                    row(9) = Model.units.ConvertToString(forces(4), ValueType.Moment)
                    row(10) = Model.units.ConvertToString(deformations(0), ValueType.Load)
                    row(11) = Model.units.ConvertToString(deformations(2), ValueType.Load)
                    row(12) = Model.units.ConvertToString(deformations(4), ValueType.Moment)

                    ele.AnalysisModelFrame.GetDisplacementsForLoadCombination_2DFA(location, combo.CreateFrame3D_LoadCombination, forces, deformations)

                    forces(0) = UnitsConverter.ConvertLength(forces(0), Model.consistentUnits.Length_Displacements, Model.units.Length_Displacements)
                    forces(2) = UnitsConverter.ConvertLength(forces(2), Model.consistentUnits.Length_Displacements, Model.units.Length_Displacements)
                    forces(4) = UnitsConverter.ConvertAngle(forces(4), Model.consistentUnits.Angle, Model.units.Angle)
                    deformations(0) = UnitsConverter.ConvertLength(deformations(0), Model.consistentUnits.Length_Displacements, Model.units.Length_Displacements)
                    deformations(2) = UnitsConverter.ConvertLength(deformations(2), Model.consistentUnits.Length_Displacements, Model.units.Length_Displacements)
                    deformations(4) = UnitsConverter.ConvertAngle(deformations(4), Model.consistentUnits.Angle, Model.units.Angle)

                    row(13) = Model.units.ConvertToString(forces(0), ValueType.Displacement)
                    row(14) = Model.units.ConvertToString(forces(2), ValueType.Displacement)
                    row(15) = Model.units.ConvertToString(forces(4), ValueType.Rotation)
                    row(16) = Model.units.ConvertToString(deformations(0), ValueType.Displacement)
                    row(17) = Model.units.ConvertToString(deformations(2), ValueType.Displacement)
                    row(18) = Model.units.ConvertToString(deformations(4), ValueType.Rotation)

                    dt.Rows.Add(row)

                Next

            Next

        Next

        Return dt

    End Function

    ''' <summary>
    ''' Builds one row per mode with period, frequency and the effective mass in X and Y. Each mass
    ''' also has a running total and a running percentage of the overall effective mass.
    ''' </summary>
    Public Function FillDataTable_ModalResults() As DataTable

        Dim dt As New DataTable
        dt.TableName = "ModalResults"
        dt.Columns.Add("Mode", Type.GetType("System.Int32"))
        dt.Columns.Add("Period", Type.GetType("System.String"))
        dt.Columns.Add("Frequency", Type.GetType("System.String"))
        dt.Columns.Add("MassX", Type.GetType("System.String"))
        dt.Columns.Add("CumMassX", Type.GetType("System.String"))
        dt.Columns.Add("RelCumMassX", Type.GetType("System.String"))
        dt.Columns.Add("MassY", Type.GetType("System.String"))
        dt.Columns.Add("CumMassY", Type.GetType("System.String"))
        dt.Columns.Add("RelCumMassY", Type.GetType("System.String"))

        Dim mass1_cumulative As Double = 0
        Dim mass2_cumulative As Double = 0
        ' The totals are read in kilograms and converted to the display mass unit once. They are
        ' the denominators for the percentage columns.
        Dim mass1_total As Double = UnitsConverter.ConvertMass(Me.Model.AnalysisModel.TotalEffectiveMassUX, UnitsEnums.Mass.kg, Me.Model.units.Mass)
        Dim mass2_total As Double = UnitsConverter.ConvertMass(Me.Model.AnalysisModel.TotalEffectiveMassUY, UnitsEnums.Mass.kg, Me.Model.units.Mass)

        For i As Integer = 1 To Me.Model.AnalysisModel.ModesFound

            Dim str_period As String = Me.Model.units.ConvertToString(Me.Model.AnalysisModel.Periods(i - 1), Units.ValueType.Scalar)
            Dim str_frequency As String = Me.Model.units.ConvertToString(1 / Me.Model.AnalysisModel.Periods(i - 1), Units.ValueType.Scalar)
            ' Each mode's effective mass is converted from kilograms in the same way, so the
            ' running sums and totals stay in one unit.
            Dim mass1 As Double = UnitsConverter.ConvertMass(Me.Model.AnalysisModel.EffectiveMassUX(i - 1), UnitsEnums.Mass.kg, Me.Model.units.Mass)
            Dim str_mass1 As String = Me.Model.units.ConvertToString(mass1, Units.ValueType.Mass)
            Dim mass2 As Double = UnitsConverter.ConvertMass(Me.Model.AnalysisModel.EffectiveMassUY(i - 1), UnitsEnums.Mass.kg, Me.Model.units.Mass)
            Dim str_mass2 As String = Me.Model.units.ConvertToString(mass2, Units.ValueType.Mass)

            ' The running sums accumulate across loop iterations. With a total of 1000 and modal
            ' masses of 600 and 300, the cumulative values are 600 and 900.
            mass1_cumulative += mass1
            Dim str_mass1_cumulative As String = Me.Model.units.ConvertToString(mass1_cumulative, Units.ValueType.Mass)
            mass2_cumulative += mass2
            Dim str_mass2_cumulative As String = Me.Model.units.ConvertToString(mass2_cumulative, Units.ValueType.Mass)

            ' The percentage is the running sum divided by the total, times 100: 600 of 1000
            ' prints as 60 and 900 of 1000 as 90. A zero total yields a Double NaN or infinity
            ' rather than an exception.
            Dim str_mass1_relative_cumulative As Double = mass1_cumulative / mass1_total
            Dim str_mass1_relative_cumulative_percent As String = Me.Model.units.ConvertToString(100 * str_mass1_relative_cumulative, Units.ValueType.Scalar)
            Dim str_mass2_relative_cumulative As Double = mass2_cumulative / mass2_total
            Dim str_mass2_relative_cumulative_percent As String = Me.Model.units.ConvertToString(100 * str_mass2_relative_cumulative, Units.ValueType.Scalar)

            Dim row As DataRow = dt.NewRow
            row(0) = i
            row(1) = str_period
            row(2) = str_frequency
            row(3) = str_mass1
            row(4) = str_mass1_cumulative
            row(5) = str_mass1_relative_cumulative_percent
            row(6) = str_mass2
            row(7) = str_mass2_cumulative
            row(8) = str_mass2_relative_cumulative_percent
            dt.Rows.Add(row)

        Next

        Return dt

    End Function


End Class
