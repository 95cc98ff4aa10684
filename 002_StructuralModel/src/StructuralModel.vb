' Holds a whole frame and cable structural model as one serializable, change-notifying object:
' elements, nodes, materials, sections, analysis cases, load combinations, time history and
' response spectrum functions, units and display settings. AddDefaultData seeds a new model with
' two linear static cases, steel and concrete, and two sections, all converted to the current
' units. renumberFramesCablesNodes and SyncFramesCablesAndNodesWithLoads keep the element–node
' graph consistent: they drop orphan nodes, number IDs by list position, and give each element and
' its end nodes one load set per static case. Query helpers collect distinct referenced objects by
' identity, and getBounds spans every drawable entity or falls back to a default window.
<Serializable()>
Partial Public Class StructuralModel
    Inherits GeneralTools.NotifyPropertyChangedClass
    Implements GeneralTools.IDeepEquals(Of StructuralModel)

    'General information
    Public fileVersion As String = ""

    'Analysis results
    Public AnalysisComplete As Boolean = False
    Public AnalysisInfo As Frame3D.Model.ResultsInfo  'on all cases
Public analysisLog As String = "" 'contains messages after each analysis case

'Base types
Public Parameters As New ParametersData
    Public Elements As New List(Of Element)
    Public DimensionLines As New List(Of DimensionLine)
    Public Labels As New List(Of Label)
    Public Nodes As New List(Of Node)
    Public Materials As New List(Of Material)
    Public ElementSections As New List(Of ElementSection)
    Public ProjectInfo As New ProjectInformation
    Public AnalysisCases As New List(Of AnalysisCase)
    Public LoadCombinations As New List(Of LoadCombination)
    Public TimeHistoryFunctions As New List(Of TimeHistoryFunction)
    Public ResponseSpectrumFunctions As New List(Of ResponseSpectrumFunction)
    Public UserViewOptions As New CommonClasses.UserViewOptions
    Public DrawingParamsModelView As New CommonClasses.DrawingParameters
    Public DrawingParamsResultsView As New CommonClasses.DrawingParameters
    Public consistentUnits As New CommonClasses.Units
    Public WithEvents units As New CommonClasses.Units
    ''' <summary>
    ''' Decimal places used for result display, one setting per quantity kind; all four start at 3.
    ''' </summary>
    Public DecimalPoints_Force As Integer = 3
    Public DecimalPoints_Moment As Integer = 3
    Public DecimalPoints_Displacements As Integer = 3
    Public DecimalPoints_Rotations As Integer = 3
    Public reportParameters As New report_Parameters

    Public DispsNan As Boolean
    Public VeryLargeDisps As Boolean
    Public InvalidModesFound As Boolean

    'Drawing information
    Public WithEvents AnalysisModel As New Frame3D.Model
    Private Const stepLengthMeters As Double = 0.15  'mhpws na exei na kanei me to load dots

    Private Const stepLengthMeters_LoadCombination As Double = 0.15  'gia to draw tou resultant section diagram stis load combinations result graphs

    'end of drawing information

    Public occuredChangeInModel As occuredChange

    ''' <summary>
    ''' NonSerialized fields come back as Nothing after binary deserialization, because field
    ''' initializers do not run. RecreateHandlerLists makes them again after reading.
    ''' </summary>
    <NonSerialized()>
    Private mNonSerializableHandlers1 As New List(Of delegate1)
    <NonSerialized()>
    Private mSerializableHandlers1 As New List(Of delegate1)
    <NonSerialized()>
    Private mNonSerializableHandlers2 As New List(Of delegate2)
    <NonSerialized()>
    Private mSerializableHandlers2 As New List(Of delegate2)

    ''' <summary>
    ''' Runs once this object's fields have been read back. It replaces each handler list with an
    ''' empty one, so any handler must be registered again after loading.
    ''' </summary>
    <Runtime.Serialization.OnDeserialized()>
    Private Sub RecreateHandlerLists(context As Runtime.Serialization.StreamingContext)
        mNonSerializableHandlers1 = New List(Of delegate1)
        mSerializableHandlers1 = New List(Of delegate1)
        mNonSerializableHandlers2 = New List(Of delegate2)
        mSerializableHandlers2 = New List(Of delegate2)
    End Sub

    ''' <summary>
    ''' Returns True when the combination depends on a dynamic case. First it finds, by name in
    ''' AnalysisCases, each case in the Frame3D form of the combination and checks whether its type
    ''' is TimeHistory or ResponseSpectrum. Only if none is found does it check the nested
    ''' combinations: any user-combo type (linear, envelope or absolute addition) also counts. The
    ''' name lookup expects every case in the combination to exist in AnalysisCases.
    ''' </summary>
    Public Function LoadCombination_ContainsTimeHistoryOrResponseSpectrumCase(lc As LoadCombination) As Boolean
        Dim res As Boolean = False
        For Each lcCase As Frame3D.LoadCaseWithFactor In lc.CreateFrame3D_LoadCombination.LoadCasesWithFactor
            ' The Find is done twice, once per type test. The `Or` evaluates both sides, so both
            ' lookups always run.
            If AnalysisCases.Find(Function(ac As AnalysisCase) ac.Name = lcCase.LoadCaseName).Type = AnalysisCase.AnalysisCaseType.TimeHistory Or AnalysisCases.Find(Function(ac As AnalysisCase) ac.Name = lcCase.LoadCaseName).Type = AnalysisCase.AnalysisCaseType.ResponseSpectrum Then
                res = True
            End If
        Next
        If res = False Then
            For Each lcCombo As Frame3D.LoadCombination In lc.CreateFrame3D_LoadCombination.LoadCombinations
                If lcCombo.Type = Frame3D.ComboType.LinearAddition_UserComboName Or lcCombo.Type = Frame3D.ComboType.EnvelopeAddition_UserComboName Or lcCombo.Type = Frame3D.ComboType.AbsoluteAddition_UserComboName Then
                    res = True
                End If
            Next
        End If
        Return res
    End Function

    ''' <summary>
    ''' Call order matters. Orphan nodes are removed first, element ends are then re-pointed into
    ''' Nodes, and IDs are numbered last. IDs therefore run 1..Count in list order, e.g. three
    ''' surviving nodes become 1, 2, 3 whatever their old IDs were.
    ''' </summary>
    Public Sub renumberFramesCablesNodes()
        'get rid of nodes with no elements
        Nodes.RemoveAll(Function(n) Elements.Where(Function(el) Object.ReferenceEquals(el.startingNode, n) OrElse Object.ReferenceEquals(el.endingNode, n)).Count = 0)

        'make sure all nodes and elements shared in arrays share the same start and ending nodes
        For Each el In Elements
            ' Each end is replaced with the object from Nodes that is reference-equal to it.
            ' Identity, not coordinates, decides the match, so two distinct nodes at the same
            ' point stay separate.
            el.startingNode = Nodes.Find(Function(n) Object.ReferenceEquals(n, el.startingNode))
            el.endingNode = Nodes.Find(Function(n) Object.ReferenceEquals(n, el.endingNode))
        Next

        'renumber node IDs
        Dim i As Integer = 1
        ' Numbering follows the current list order, so reordering Nodes or Elements beforehand
        ' changes the IDs assigned.
        For Each n In Nodes
            n.ID = i
            i = i + 1
        Next

        'renumber element IDs
        i = 1
        For Each el In Elements
            el.ID = i
            i = i + 1
        Next
    End Sub

    ''' <summary>
    ''' Fills an empty model with starter data expressed in the model's current units. Calling it on
    ''' a populated model appends a second set of cases, materials and sections, without checking
    ''' for duplicates.
    ''' </summary>
    Public Sub AddDefaultData()
        Dim defaultLoadcase As New LinearStatic_case
        defaultLoadcase.Units = units
        defaultLoadcase.Name = "Load case 1"
        AnalysisCases.Add(defaultLoadcase)


        ' The second case carries the self weight, with factor 1.0, and is flagged read-only.
        Dim DefaultSelfWeightLoadCase As New LinearStatic_case
        DefaultSelfWeightLoadCase.Units = units
        DefaultSelfWeightLoadCase.Name = "Self weight"
        DefaultSelfWeightLoadCase.isReadonlySelfWeight = True
        DefaultSelfWeightLoadCase.IncludeSelfWeight = True
        DefaultSelfWeightLoadCase.SelfWeightFactor = 1.0
        AnalysisCases.Add(DefaultSelfWeightLoadCase)

        ' Reference unit set for the section literals below; ConvertData maps them from these
        ' metric units into the model units.
        Dim unitsTemp As New CommonClasses.Units
        unitsTemp.Set_Metric_Units()

        Dim Esteel As Double
        Dim Econcrete As Double
        Dim str As New CommonClasses.Stress()
        ' Imperial force units choose ksi moduli (29000 steel, 4000 concrete), otherwise GPa (210,
        ' 29.5). Each value is then converted from that stress unit into units.ElastisityModulus.
        If units.ElastisityModulus.getForceUnit = CommonClasses.UnitsEnums.Force.kip Or units.ElastisityModulus.getForceUnit = CommonClasses.UnitsEnums.Force.lb Then
            Esteel = 29000
            Econcrete = 4000
            str.setNonCustom(CommonClasses.Stress.nonCustomStressUnit.ksi)
        Else
            Esteel = 210.0
            Econcrete = 29.5
            str.setNonCustom(CommonClasses.Stress.nonCustomStressUnit.Gpa)
        End If

        Dim steel As New Material
        steel.Units = units
        steel.Name = "Steel"
        steel.E = Math.Round(CommonClasses.UnitsConverter.ConvertStress(Esteel, str, units.ElastisityModulus), units.ElastisityModulusDisplay.DecimalPlaces)
        ' G = E/(2(1+ν)): 2.6 corresponds to ν = 0.3 for steel and 2.4 to ν = 0.2 for concrete.
        ' For example, 210 GPa / 2.6 ≈ 80.77 GPa before rounding.
        steel.G = Math.Round(steel.E / 2.6, units.ElastisityModulusDisplay.DecimalPlaces)
        ' Unit weight starts at 490 lb/ft3 for imperial force units, or at 78.5 kN/m3 otherwise.
        ' It is converted to the model's force and volume units, then rounded to the display
        ' precision.
        If units.SpecificWeight_Force = CommonClasses.UnitsEnums.Force.lb Or units.SpecificWeight_Force = CommonClasses.UnitsEnums.Force.kip Then
            steel.gama = Math.Round(CommonClasses.UnitsConverter.ConvertSpecificWeight(490, CommonClasses.UnitsEnums.Force.lb, CommonClasses.UnitsEnums.Length3.ft3, units.SpecificWeight_Force, units.SpecificWeight_Length), units.SpecificWeightDisplay.DecimalPlaces)
        Else
            steel.gama = Math.Round(CommonClasses.UnitsConverter.ConvertSpecificWeight(78.5, CommonClasses.UnitsEnums.Force.kN, CommonClasses.UnitsEnums.Length3.m3, units.SpecificWeight_Force, units.SpecificWeight_Length), units.SpecificWeightDisplay.DecimalPlaces) 'kN/m3
        End If

        ' The expansion coefficient 1e-5 per °C is inverted to 100000 degrees, converted to the
        ' model's temperature unit, and inverted back. This way the per-degree value follows the
        ' chosen temperature scale.
        Dim temp As Double = CommonClasses.UnitsConverter.ConvertTemperature(1 / 0.00001, CommonClasses.UnitsEnums.Temperature.C, units.Temperature)
        steel.aTemp = 1 / temp
        Materials.Add(steel)

        Dim concrete As New Material
        concrete.Units = units
        concrete.Name = "Concrete"
        concrete.E = Math.Round(CommonClasses.UnitsConverter.ConvertStress(Econcrete, str, units.ElastisityModulus), units.ElastisityModulusDisplay.DecimalPlaces)
        concrete.G = Math.Round(concrete.E / 2.4, units.ElastisityModulusDisplay.DecimalPlaces)
        If units.SpecificWeight_Force = CommonClasses.UnitsEnums.Force.lb Or units.SpecificWeight_Force = CommonClasses.UnitsEnums.Force.kip Then
            concrete.gama = Math.Round(CommonClasses.UnitsConverter.ConvertSpecificWeight(150, CommonClasses.UnitsEnums.Force.lb, CommonClasses.UnitsEnums.Length3.ft3, units.SpecificWeight_Force, units.SpecificWeight_Length), units.SpecificWeightDisplay.DecimalPlaces)
        Else
            concrete.gama = Math.Round(CommonClasses.UnitsConverter.ConvertSpecificWeight(25, CommonClasses.UnitsEnums.Force.kN, CommonClasses.UnitsEnums.Length3.m3, units.SpecificWeight_Force, units.SpecificWeight_Length), units.SpecificWeightDisplay.DecimalPlaces) 'kN/m3
        End If
        ' Same inversion as for steel, using the same 1e-5 per °C coefficient.
        temp = CommonClasses.UnitsConverter.ConvertTemperature(1 / 0.00001, CommonClasses.UnitsEnums.Temperature.C, units.Temperature)
        concrete.aTemp = 1 / temp
        Materials.Add(concrete)

        ' Properties are entered directly rather than computed from the constructor dimensions.
        ' ConvertData then rescales them from unitsTemp to the model units.
        Dim H_Section As New HSection(190, 200, 10, 7, 18)
        H_Section.Units = units
        H_Section.Name = "H Section"
        H_Section.A = 54.681239802369085
        H_Section.Iy = 3712.6260589682674
        H_Section.Iz = 1335.7091352263697
        H_Section.b = 200
        H_Section.h = 190
        H_Section.Wely = 390.8027430492913
        H_Section.Welz = 133.5709135226369
        H_Section.shearCoefficient = 0.83
        H_Section.ConvertData(unitsTemp, units)
        ElementSections.Add(H_Section)

        ' The literals agree with a 30 × 40 rectangle. A = 30·40 = 1200, Iy = 30·40³/12 = 160000,
        ' Iz = 40·30³/12 = 90000, Wely = 160000/20 = 8000, and Welz = 90000/15 = 6000.
        Dim rect As New RectangularSection(300, 400)
        rect.Units = units
        rect.Name = "Rect Section"
        rect.h = 400
        rect.b = 300
        rect.A = 1200
        rect.Iy = 160000
        rect.Iz = 90000
        rect.Wely = 8000
        rect.Welz = 6000
        rect.shearCoefficient = 0.83
        rect.ConvertData(unitsTemp, units)
        ElementSections.Add(rect)
    End Sub

    ''' <summary>
    ''' Ensures each element and both of its end nodes hold exactly one load set per static-type
    ''' analysis case. Existing sets are matched by reference to the case, so repeated calls add
    ''' nothing. A node shared by several elements is visited more than once, but after the first
    ''' visit FindIndex finds its set.
    ''' </summary>
    Public Sub SyncFramesCablesAndNodesWithLoads()
        'meta apo diagrafh loadcase kane el.Loads.RemoveAll() kai kalese auth th sub
        'όλα τα analysis cases αντιγραφονται στα frame/cable elements καθώς και
        'στους κόμβους του το αντίστοιχο empty loadset.

        For Each el As Element In Elements
            For Each loadcase As AnalysisCase In AnalysisCases
                'Do not append loads on these types of cases. Response analysis will calculate static to dynamic.
                If loadcase.Type = AnalysisCase.AnalysisCaseType.ResponseSpectrum OrElse loadcase.Type = AnalysisCase.AnalysisCaseType.TimeHistory OrElse loadcase.Type = AnalysisCase.AnalysisCaseType.NonLinearStatic Then Continue For

                Dim index As Integer
                ' Any element that is not a Frame is cast to Cable. Any other element type fails
                ' the cast here.
                If el.Type = ElementType.Frame Then
                    index = DirectCast(el, Frame).Loads.FindIndex(Function(ld) ld.CorrespondingAnalyisCase Is loadcase)
                    If index = -1 Then
                        Dim fl As New FrameLoads
                        fl.CorrespondingAnalyisCase = loadcase
                        DirectCast(el, Frame).Loads.Add(fl)
                    Else
                        DirectCast(el, Frame).Loads(index).CorrespondingAnalyisCase = loadcase
                    End If
                Else
                    index = DirectCast(el, Cable).Loads.FindIndex(Function(ld) ld.CorrespondingAnalyisCase Is loadcase)
                    If index = -1 Then
                        Dim cl As New CableLoads
                        cl.CorrespondingAnalyisCase = loadcase
                        DirectCast(el, Cable).Loads.Add(cl)
                    Else
                        DirectCast(el, Cable).Loads(index).CorrespondingAnalyisCase = loadcase
                    End If
                End If

                index = el.startingNode.Loads.FindIndex(Function(ld) ld.CorrespondingAnalyisCase Is loadcase)
                If index = -1 Then
                    Dim fl As New NodalLoads
                    fl.CorrespondingAnalyisCase = loadcase
                    el.startingNode.Loads.Add(fl)
                Else
                    el.startingNode.Loads(index).CorrespondingAnalyisCase = loadcase
                End If

                index = el.endingNode.Loads.FindIndex(Function(ld) ld.CorrespondingAnalyisCase Is loadcase)
                If index = -1 Then
                    Dim fl As New NodalLoads
                    fl.CorrespondingAnalyisCase = loadcase
                    el.endingNode.Loads.Add(fl)
                Else
                    el.endingNode.Loads(index).CorrespondingAnalyisCase = loadcase
                End If

            Next
        Next
    End Sub

    ''' <summary>
    ''' Clears the selection flag on all four drawable collections, the same ones DrawingEntities
    ''' returns.
    ''' </summary>
    Public Sub clearSelection()
        For Each el As Element In Elements
            el.Selected = False
        Next
        For Each n As Node In Nodes
            n.Selected = False
        Next
        For Each dimLine As DimensionLine In DimensionLines
            dimLine.Selected = False
        Next
        For Each lbl As Label In Labels
            lbl.Selected = False
        Next
    End Sub

    ''' <summary>
    ''' Sets the selection flag on every element, node, dimension line and label.
    ''' </summary>
    Public Sub selectAll()
        For Each el As Element In Elements
            el.Selected = True
        Next
        For Each n As Node In Nodes
            n.Selected = True
        Next
        For Each dimLine As DimensionLine In DimensionLines
            dimLine.Selected = True
        Next
        For Each lbl As Label In Labels
            lbl.Selected = True
        Next
    End Sub

    ''' <summary>
    ''' Distinct materials used by elements, compared by reference, in first-use order. The Where
    ''' predicate is evaluated lazily while res grows, so an element whose material is already in
    ''' res is skipped.
    ''' </summary>
    Public Function GetUsedMaterials() As List(Of Material)
        Dim res As New List(Of Material)
        For Each el In Elements.Where(Function(element) res.FindIndex(Function(mat) mat Is element.Material) = -1)
            res.Add(el.Material)
        Next
        Return res
    End Function

    ''' <summary>
    ''' Distinct sections used by elements, by reference, in first-use order; it relies on the same
    ''' lazy filtering as GetUsedMaterials.
    ''' </summary>
    Public Function GetUsedElementSections() As List(Of ElementSection)
        Dim res As New List(Of ElementSection)
        For Each el In Elements.Where(Function(element) res.FindIndex(Function(sct) sct Is element.Section) = -1)
            res.Add(el.Section)
        Next
        Return res
    End Function

    ''' <summary>
    ''' Collects only the cases referenced by load combinations, by reference and without repeats.
    ''' Cases used by no combination are not returned.
    ''' </summary>
    Public Function GetUsedAnalysisCases() As List(Of AnalysisCase)
        Dim res As New List(Of AnalysisCase)
        For Each lc In LoadCombinations
            For Each lccase In lc.Cases.Where(Function(lcc) res.FindIndex(Function(an) an Is lcc.lcase) = -1)
                res.Add(lccase.lcase)
            Next
        Next
        Return res
    End Function

    ''' <summary>
    ''' Distinct functions referenced by TimeHistory cases. The DirectCast relies on every case of
    ''' that type being a TimeHistory_case.
    ''' </summary>
    Public Function GetUsedTimeHistoryFunctions() As List(Of TimeHistoryFunction)
        Dim res As New List(Of TimeHistoryFunction)
        For Each lcase In AnalysisCases.Where(Function(a) a.Type = AnalysisCase.AnalysisCaseType.TimeHistory)
            With DirectCast(lcase, TimeHistory_case)
                If res.FindIndex(Function(a1) a1 Is .TimeHistoryFunction) = -1 Then
                    res.Add(.TimeHistoryFunction)
                End If
            End With
        Next
        Return res
    End Function
    ''' <summary>
    ''' Distinct functions referenced by ResponseSpectrum cases. The DirectCast relies on every case
    ''' of that type being a ResponseSpectrum_case.
    ''' </summary>
    Public Function GetUsedResponseSpectrumFunctions() As List(Of ResponseSpectrumFunction)
        Dim res As New List(Of ResponseSpectrumFunction)
        For Each lcase In AnalysisCases.Where(Function(a) a.Type = AnalysisCase.AnalysisCaseType.ResponseSpectrum)
            With DirectCast(lcase, ResponseSpectrum_case)
                If res.FindIndex(Function(a1) a1 Is .ResponseSpectrumFunction) = -1 Then
                    res.Add(.ResponseSpectrumFunction)
                End If
            End With
        Next
        Return res
    End Function

    ''' <summary>
    ''' Builds a new list on every read, in the order elements, nodes, dimension lines, labels.
    ''' Callers such as getBounds pay that allocation on each access.
    ''' </summary>
    Public ReadOnly Property DrawingEntities As List(Of CommonClasses.DrawingEntity)
        Get
            Dim res As New List(Of CommonClasses.DrawingEntity)
            For Each el In Elements
                res.Add(el)
            Next
            For Each n In Nodes
                res.Add(n)
            Next
            For Each dimLine In DimensionLines
                res.Add(dimLine)
            Next
            For Each lbl In Labels
                res.Add(lbl)
            Next
            Return res
        End Get
    End Property

    ''' <summary>
    ''' Computes the 2D extent of the drawable entities, optionally ignoring dimension lines and
    ''' labels.
    ''' </summary>
    Public Sub getBounds(ByRef xmin As Double, ByRef ymin As Double, ByRef xmax As Double, ByRef ymax As Double, Optional ByVal excludeDimLines As Boolean = False, Optional excludeLabels As Boolean = False)
        ' Minimum and maximum start at opposite extremes, so the first included entity sets all
        ' four values.
        xmin = Double.MaxValue
        ymin = Double.MaxValue
        xmax = Double.MinValue
        ymax = Double.MinValue
        Dim counter As Integer = 0
        For Each en In DrawingEntities
            If TypeOf (en) Is DimensionLine And excludeDimLines Then Continue For
            If TypeOf (en) Is Label And excludeLabels Then Continue For
            xmin = Math.Min(xmin, en.xmin)
            ymin = Math.Min(ymin, en.ymin)
            xmax = Math.Max(xmax, en.xmax)
            ymax = Math.Max(ymax, en.ymax)
            counter = counter + 1
        Next
        ' If nothing was included, for example an empty model or everything excluded, it returns a
        ' default window. That window runs from -1 to 16 ft horizontally and from -1 to 8 ft
        ' vertically, converted to the model length unit.
        If counter = 0 Then
            xmin = CommonClasses.UnitsConverter.ConvertLength(-1, CommonClasses.UnitsEnums.Length.ft, units.Length)
            ymin = CommonClasses.UnitsConverter.ConvertLength(-1, CommonClasses.UnitsEnums.Length.ft, units.Length)
            xmax = CommonClasses.UnitsConverter.ConvertLength(16, CommonClasses.UnitsEnums.Length.ft, units.Length)
            ymax = CommonClasses.UnitsConverter.ConvertLength(8, CommonClasses.UnitsEnums.Length.ft, units.Length)
        End If
    End Sub

End Class
