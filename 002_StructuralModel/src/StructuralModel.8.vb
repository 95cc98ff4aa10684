' Part of the StructuralModel class that holds small helpers: it converts stress units to and from
' display text, forwards unit-change notifications to units_PossibleUnitsChange, and defines
' matcher classes whose methods serve as predicates for list searches such as FindIndex. Each
' matcher carries the object or name to compare against in a public field, which the caller must
' fill in before passing a method as a delegate. Most matchers compare by Name or ID text rather
' than by object reference, so an entry is matched by its current identity and not by the instance
' held.
Imports System.ComponentModel
Imports GeneralTools
Imports CommonClasses
Imports Geometry
Imports Frame3D

Partial Public Class StructuralModel
    Inherits NotifyPropertyChangedClass
    Implements IDeepEquals(Of StructuralModel)
    Public Delegate Sub delegate1(msg As String)
    Public Delegate Sub delegate2(steps As Integer)
    Public Enum occuredChange
        AnalysisCases
        DimensionLines
        Elements
        UserStationsFrames
        Labels
        LoadCombinations
        TimeHistoryFunctions
        ResponseSpectrumFunctions
        Materials
        Nodes
        Parameters
        ProjectInfo
        Sections
        Units
        UserViewOptions
        DrawingParamsModelView
        DrawingParamsResultsView
        AnalysisResults
    End Enum
    ''' <summary>
    ''' Builds the text that convertTextToStress reads back: a custom stress with force unit N and
    ''' area unit m2 gives "custom (N/m2)", and any other stress gives the name of its
    ''' nonCustomStress enum member.
    ''' </summary>
    Private Function convertStressToString(str As Stress) As String
        If str.isCustom = True Then
            Return "custom (" & str.forceUnit_custom.ToString() & "/" & str.areaUnit_custom.ToString() & ")"
        Else
            Return str.nonCustomStress.ToString()
        End If
    End Function
    ''' <summary>
    ''' Parses the format from convertStressToString and writes the result into the fields of str.
    ''' Enum.Parse throws ArgumentException when the text does not name a member of the target enum.
    ''' </summary>
    Private Sub convertTextToStress(txt As String, str As Stress)
        If txt.StartsWith("custom (") Then
            str.isCustom = True
            'custom (N/m2)
            Dim Funit = txt.Substring(8, txt.IndexOf("/") - 8)
            ' Everything after the slash, with ")" removed, is the area unit, so "m2)" becomes
            ' "m2".
            Dim Aunit = txt.Substring(txt.IndexOf("/") + 1).Replace(")", "")
            str.forceUnit_custom = [Enum].Parse(GetType(UnitsEnums.Force), Funit)
            str.areaUnit_custom = [Enum].Parse(GetType(UnitsEnums.Length2), Aunit)
        Else
            str.isCustom = False
            str.nonCustomStress = [Enum].Parse(GetType(Stress.nonCustomStressUnit), txt)
        End If
    End Sub
    ''' <summary>
    ''' Runs because units is declared WithEvents, so every property change on the units object
    ''' triggers a unit re-check.
    ''' </summary>
    Private Sub units_PropertyChanged(sender As Object, e As PropertyChangedEventArgs) Handles units.PropertyChanged
        units_PossibleUnitsChange()
    End Sub
    ''' <summary>
    ''' Shared so it can be passed as a predicate without a model instance.
    ''' </summary>
    Private Shared Function IsFrameElement(u As Element) As Boolean
        Return u.Type = ElementType.Frame
    End Function
    ''' <summary>
    ''' Same forwarding as units_PropertyChanged, but without a Handles clause, so it only runs once
    ''' attached with AddHandler.
    ''' </summary>
    Private Sub units_Changed(sender As Object, e As PropertyChangedEventArgs)
        units_PossibleUnitsChange()
    End Sub
    Private Shared Function IsFrame(u As Element) As Boolean
        Return u.Type = ElementType.Frame
    End Function
    Private Shared Function IsNonLinearStaticCase(u As AnalysisCase) As Boolean
        Return u.Type = AnalysisCase.AnalysisCaseType.NonLinearStatic
    End Function
    ''' <summary>
    ''' Carries a case name for predicate methods that take an AnalysisCase.
    ''' </summary>
    Friend Class CaseNameMatcher
        Public caseName As String
        ''' <summary>
        ''' Copy constructor. With Nothing, caseName stays Nothing, and VB string equality treats
        ''' Nothing as "", so the matcher then accepts cases with an empty name.
        ''' </summary>
        Public Sub New(other As CaseNameMatcher)
            If other IsNot Nothing Then
                Me.caseName = other.caseName
            End If
        End Sub
        Public Function IsNamedCase(u As AnalysisCase) As Boolean
            Return u.Name = caseName
        End Function
        Public Function MatchesCaseName(u As AnalysisCase) As Boolean
            Return u.Name = caseName
        End Function
    End Class
    Friend Class IsolatedNodeFinder
        Public model As StructuralModel
        ''' <summary>
        ''' A node counts as isolated when no element's start or end is Coincident with it;
        ''' FindIndex returns -1 when nothing matches. The non-short-circuit And always runs both
        ''' scans. model must be set first or this throws NullReferenceException.
        ''' </summary>
        Public Function IsIsolated(u As Node) As Boolean
            Return Me.model.Elements.FindIndex(Function(f) f.startingNode.Coincident(u)) = (-1) And Me.model.Elements.FindIndex(Function(f) f.endingNode.Coincident(u)) = (-1)
        End Function
        ''' <summary>
        ''' Matches nodes by Coincident position rather than by ID, so a separate node object at the
        ''' same place as an element end still matches.
        ''' </summary>
        Friend Class ElementEndMatcher
            Public element As Element
            Public Function IsAtStart(g As Node) As Boolean
                Return g.Coincident(element.startingNode)
            End Function
            Public Function IsAtEnd(g As Node) As Boolean
                Return g.Coincident(element.endingNode)
            End Function
        End Class
    End Class
    ''' <summary>
    ''' Connects a load to its analysis case by comparing case names, so a load still matches after
    ''' its case object is replaced by one with the same name.
    ''' </summary>
    Friend Class CaseLoadsMatcher
        Public analysisCase As AnalysisCase
        Public Function IsFrameLoadOfCase(u As FrameLoads) As Boolean
            Return u.CorrespondingAnalyisCase.Name = analysisCase.Name
        End Function
        Public Function IsCableLoadOfCase(u As CableLoads) As Boolean
            Return u.CorrespondingAnalyisCase.Name = analysisCase.Name
        End Function
        Public Function IsNodalLoadOfCase(u As NodalLoads) As Boolean
            Return u.CorrespondingAnalyisCase.Name = analysisCase.Name
        End Function
        Public Function IsNodalLoadForCase(u As NodalLoads) As Boolean
            Return u.CorrespondingAnalyisCase.Name = analysisCase.Name
        End Function
    End Class
    ''' <summary>
    ''' Finds the material list entry whose name equals the element's material name; element must be
    ''' set before use.
    ''' </summary>
    Friend Class ElementMaterialMatcher
        Public element As Element
        Public Function IsElementMaterial(c As Material) As Boolean
            Return c.Name = element.Material.Name
        End Function
    End Class
    Friend Class ElementSectionMatcher
        Public element As Element
        Public Function IsElementSection(c As [ElementSection]) As Boolean
            Return c.Name = element.Section.Name
        End Function
    End Class
    ''' <summary>
    ''' comboCase.lcase must be set; a combo item that refers to a combination through lcombo
    ''' instead has no case to compare.
    ''' </summary>
    Friend Class ComboCaseMatcher
        Public comboCase As LoadComboCase
        Public Function IsComboCase(u As AnalysisCase) As Boolean
            Return u.Name = comboCase.lcase.Name
        End Function
    End Class
    Friend Class TimeHistoryCaseMatcher
        Public timeHistoryCase As TimeHistory_case
        Public Function IsCaseFunction(u As TimeHistoryFunction) As Boolean
            Return u.Name = timeHistoryCase.TimeHistoryFunction.Name
        End Function
    End Class
    Friend Class ResponseSpectrumCaseMatcher
        Public spectrumCase As ResponseSpectrum_case
        Public Function IsCaseFunction(u As ResponseSpectrumFunction) As Boolean
            Return u.Name = spectrumCase.ResponseSpectrumFunction.Name
        End Function
    End Class
    ''' <summary>
    ''' Holds a frame to compare against super nodes, sections and materials.
    ''' </summary>
    Friend Class FrameMatcher
        Public frame As Frame
        Public Function IsStartSuperNode(n As SuperNode) As Boolean
            ' Compares only x and y, with exact equality, so z is ignored and coordinates must be
            ' identical values. And evaluates both comparisons.
            Return n.x = frame.startingNode.x And n.y = frame.startingNode.y
        End Function
        Public Function IsEndSuperNode(n As SuperNode) As Boolean
            Return n.x = frame.endingNode.x And n.y = frame.endingNode.y
        End Function
        Public Function IsFrameSection(u As [ElementSection]) As Boolean
            Return u.Name = frame.Section.Name
        End Function
        Public Function IsFrameMaterial(u As Material) As Boolean
            Return u.Name = frame.Material.Name
        End Function
        Public Function HasFrameMaterial(u As Material) As Boolean
            Return u.Name = frame.Material.Name
        End Function
        Public Function MatchesFrameMaterial(u As Material) As Boolean
            Return u.Name = frame.Material.Name
        End Function
    End Class
    Friend Class CableMatcher
        Public cable As Cable
        Public Function IsStartSuperNode(n As SuperNode) As Boolean
            Return n.x = cable.startingNode.x And n.y = cable.startingNode.y
        End Function
        Public Function IsEndSuperNode(n As SuperNode) As Boolean
            Return n.x = cable.endingNode.x And n.y = cable.endingNode.y
        End Function
    End Class
    Friend Class OtherFrameMatcher
        Public frame As Frame
        ''' <summary>
        ''' True for any frame except the one held here. OrElse stops before DirectCast when the
        ''' element is not a frame, so the cast can never fail with InvalidCastException.
        ''' </summary>
        Public Function IsOtherFrame(u As Element) As Boolean
            Return Not ((u.Type <> ElementType.Frame) OrElse DirectCast(u, Frame).ID = Me.frame.ID)
        End Function
    End Class
    Friend Class CombinationDiagramMatcher
        Public combination As LoadCombination
        ''' <summary>
        ''' A diagram belongs to the combination when its results type is LoadCombination and its
        ''' name matches, so a case-type diagram with the same name is rejected. The numbered
        ''' variants below perform this same test.
        ''' </summary>
        Public Function IsCombinationDiagram1(u As DiagramPointSet) As Boolean
            Return (u.case_or_combo.type = ResultsCaseorCombo.ResultsType.LoadCombination) And u.case_or_combo.NameOfCaseOrCombo = Me.combination.Name
        End Function
        Public Function IsCombinationDiagram2(u As DiagramPointSet) As Boolean
            Return (u.case_or_combo.type = ResultsCaseorCombo.ResultsType.LoadCombination) And u.case_or_combo.NameOfCaseOrCombo = Me.combination.Name
        End Function
        Public Function IsCombinationDiagram3(u As DiagramPointSet) As Boolean
            Return (u.case_or_combo.type = ResultsCaseorCombo.ResultsType.LoadCombination) And u.case_or_combo.NameOfCaseOrCombo = Me.combination.Name
        End Function
        Public Function IsCombinationDiagram4(u As DiagramPointSet) As Boolean
            Return (u.case_or_combo.type = ResultsCaseorCombo.ResultsType.LoadCombination) And u.case_or_combo.NameOfCaseOrCombo = Me.combination.Name
        End Function
        Public Function IsCombinationDiagram5(u As DiagramPointSet) As Boolean
            Return (u.case_or_combo.type = ResultsCaseorCombo.ResultsType.LoadCombination) And u.case_or_combo.NameOfCaseOrCombo = Me.combination.Name
        End Function
        Public Function IsCombinationDiagram6(u As DiagramPointSet) As Boolean
            Return (u.case_or_combo.type = ResultsCaseorCombo.ResultsType.LoadCombination) And u.case_or_combo.NameOfCaseOrCombo = Me.combination.Name
        End Function
        Public Function IsCombinationDiagram7(u As DiagramPointSet) As Boolean
            Return (u.case_or_combo.type = ResultsCaseorCombo.ResultsType.LoadCombination) And u.case_or_combo.NameOfCaseOrCombo = Me.combination.Name
        End Function
        Public Function IsCombinationDiagram8(u As DiagramPointSet) As Boolean
            Return (u.case_or_combo.type = ResultsCaseorCombo.ResultsType.LoadCombination) And u.case_or_combo.NameOfCaseOrCombo = Me.combination.Name
        End Function
    End Class
    Friend Class ResponseSpectrumFunctionMatcher
        Public spectrumCase As ResponseSpectrum_case
        Public Function IsCaseFunction(u As ResponseSpectrumFunction) As Boolean
            Return u.Name = Me.spectrumCase.ResponseSpectrumFunction.Name
        End Function
    End Class
    Friend Class TimeHistoryFunctionMatcher
        Public timeHistoryCase As TimeHistory_case
        Public Function IsCaseFunction(u As TimeHistoryFunction) As Boolean
            Return u.Name = Me.timeHistoryCase.TimeHistoryFunction.Name
        End Function
    End Class
    ''' <summary>
    ''' A combo item refers either to an analysis case through lcase or to another combination
    ''' through lcombo; each method reads only its own field.
    ''' </summary>
    Friend Class ComboItemMatcher
        Public comboCase As LoadComboCase
        Public Function IsItemCase(u As AnalysisCase) As Boolean
            Return u.Name = Me.comboCase.lcase.Name
        End Function
        Public Function IsItemCombination(u As LoadCombination) As Boolean
            Return u.Name = Me.comboCase.lcombo.Name
        End Function
    End Class
    Friend Class ElementPartsMatcher
        Public element As Element
        Public Function IsElementMaterial(u As Material) As Boolean
            Return u.Name = Me.element.Material.Name
        End Function
        Public Function IsElementSection(u As [ElementSection]) As Boolean
            Return u.Name = Me.element.Section.Name
        End Function
        ''' <summary>
        ''' Matches end nodes by ID, unlike ElementEndMatcher, which matches by position.
        ''' </summary>
        Public Function IsStartNode(u As Node) As Boolean
            Return u.ID = Me.element.startingNode.ID
        End Function
        Public Function IsEndNode(u As Node) As Boolean
            Return u.ID = Me.element.endingNode.ID
        End Function
    End Class
    ''' <summary>
    ''' label holds display text such as "Material: Steel". Each method strips the prefix for its
    ''' kind before comparing. Replace removes every occurrence of the prefix, not just a leading
    ''' one.
    ''' </summary>
    Friend Class LabelMatcher
        Public label As String
        Public Function IsLoadCaseLabel(u As AnalysisCase) As Boolean
            Return u.Name = Me.label.Replace("Load case: ", "")
        End Function
        ''' <summary>
        ''' No prefix is removed here, so the whole label must equal the function name.
        ''' </summary>
        Public Function IsResponseSpectrumFunction(p As ResponseSpectrumFunction) As Boolean
            Return p.Name = Me.label
        End Function
        Public Function IsTimeHistoryFunction(p As TimeHistoryFunction) As Boolean
            Return p.Name = Me.label
        End Function
        Public Function MatchesLoadCaseLabel(u As AnalysisCase) As Boolean
            Return u.Name = Me.label.Replace("Load case: ", "")
        End Function
        Public Function IsStartingNodeLabel(u As Node) As Boolean
            ' For "Starting node: 12" the remainder "12" is converted with CDbl to 12.0 and
            ' compared with the ID. CDbl follows the current culture and throws
            ' InvalidCastException when the remainder is not numeric.
            Return u.ID = CDbl(Me.label.Replace("Starting node: ", ""))
        End Function
        Public Function IsEndingNodeLabel(u As Node) As Boolean
            Return u.ID = CDbl(Me.label.Replace("Ending node: ", ""))
        End Function
        Public Function IsMaterialLabel(u As Material) As Boolean
            ' For "Material: Steel" the compared name is "Steel".
            Return u.Name = Me.label.Replace("Material: ", "")
        End Function
        Public Function IsSectionLabel(u As [ElementSection]) As Boolean
            Return u.Name = Me.label.Replace("Section: ", "")
        End Function
        Friend Class LabelComboCaseMatcher
            Public comboCase As LoadComboCase
            Public Function IsComboCase(u As AnalysisCase) As Boolean
                Return u.Name = Me.comboCase.lcase.Name
            End Function
        End Class
        ''' <summary>
        ''' Tests one name against both analysis cases and load combinations, so a caller can search
        ''' both lists with a single matcher.
        ''' </summary>
        Friend Class CaseOrComboNameMatcher
            Public name As String
            ''' <summary>
            ''' A Nothing argument leaves name as Nothing, which VB compares equal to "".
            ''' </summary>
            Public Sub New(other As CaseOrComboNameMatcher)
                If other IsNot Nothing Then
                    Me.name = other.name
                End If
            End Sub
            Public Function IsCase(u As AnalysisCase) As Boolean
                Return u.Name = Me.name
            End Function
            Public Function IsCombination(u As LoadCombination) As Boolean
                Return u.Name = Me.name
            End Function
        End Class
        ''' <summary>
        ''' Tests a results name the same way as CaseOrComboNameMatcher, against cases and
        ''' combinations alike.
        ''' </summary>
        Friend Class ResultNameMatcher
            Public name As String
            Public Sub New(other As ResultNameMatcher)
                If other IsNot Nothing Then
                    Me.name = other.name
                End If
            End Sub
            Public Function IsCase(u As AnalysisCase) As Boolean
                Return u.Name = Me.name
            End Function
            Public Function IsCombination(u As LoadCombination) As Boolean
                Return u.Name = Me.name
            End Function
        End Class
        Friend Class NodeElementMatcher
            Public node As Node
            Public Function IsConnected(u As Element) As Boolean
                ' An element is connected when either end node has the node's ID. Or evaluates
                ' both sides, so both end nodes must be non-null.
                Return (u.startingNode.ID = Me.node.ID) Or (u.endingNode.ID = Me.node.ID)
            End Function
        End Class
    End Class
End Class
