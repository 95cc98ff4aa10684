' Builds a copy of a structural model and forwards progress and message events from its analysis
' model to the model's own listeners. Clone first copies each collection item by item, then
' re-links the copies' cross references by name or ID so they point into the new model's lists
' rather than the original's. The link passes depend on the copied collections already being
' filled, so their order matters. The two custom events keep handlers in separate lists, split by
' whether the handler's target type is serializable.
Imports CommonClasses
Imports Frame3D
Imports Geometry
Imports GeneralTools

#Region "Classes"

Partial Public Class StructuralModel
    Inherits NotifyPropertyChangedClass
    Implements IDeepEquals(Of StructuralModel)


#Region "Properties"

    '' Definition

    '' Analysis


#End Region 'Properties


#Region "Methods"


    '''<summary>
    ''' creates a copy of the model
    '''</summary>
    Public Function Clone(Optional ByVal deepCopyDiagramData As Boolean = False) As StructuralModel
        ' The function name doubles as the result variable, so every assignment below builds up
        ' the returned model.
        Clone = New StructuralModel
        With Clone
            ' Assigned directly without Clone, so the copy refers to the same log value as the
            ' original.
            .analysisLog = analysisLog

            '' analysis cases (pass 1 of 3)
            .AnalysisCases = New List(Of AnalysisCase)
            For Each acase As AnalysisCase In AnalysisCases
                ' Each copied case may still point at the original's spectrum or time history
                ' function; pass 2 below re-links it.
                Clone.AnalysisCases.Add(acase.Clone)
            Next

            '' dimension lines
            .DimensionLines = New List(Of DimensionLine)
            For Each dimLine As DimensionLine In DimensionLines
                Clone.DimensionLines.Add(dimLine.Clone)
            Next

            '' nodes
            .Nodes = New List(Of Node)
            For Each node As Node In Nodes
                Clone.Nodes.Add(node.Clone)
            Next

            '' elements 
            .Elements = New List(Of Element)
            For Each elem As Element In Elements
                ' The flag is passed on to each element's Clone; the other collections are copied
                ' without it.
                Clone.Elements.Add(elem.Clone(deepCopyDiagramData))
            Next

            '' labels ''
            .Labels = New List(Of Label)
            For Each lab As Label In Labels
                Clone.Labels.Add(lab.Clone)
            Next

            '' load combinations ''
            .LoadCombinations = New List(Of LoadCombination)
            For Each loadCombo As LoadCombination In LoadCombinations
                ' Copied combos keep references to the original's cases and combos until pass 3
                ' rewires them.
                .LoadCombinations.Add(loadCombo.Clone)
            Next

            '' time history functions
            .TimeHistoryFunctions = New List(Of TimeHistoryFunction)
            For Each thFunc As TimeHistoryFunction In TimeHistoryFunctions
                .TimeHistoryFunctions.Add(thFunc.Clone)
            Next

            '' response spectrum functions
            .ResponseSpectrumFunctions = New List(Of ResponseSpectrumFunction)
            For Each spectrumFunc As ResponseSpectrumFunction In ResponseSpectrumFunctions
                .ResponseSpectrumFunctions.Add(spectrumFunc.Clone)
            Next

            '' material properties ''
            .Materials = New List(Of Material)
            For Each mat As Material In Materials
                .Materials.Add(mat.Clone)
            Next

            '' sections ''
            .ElementSections = New List(Of ElementSection)
            For Each sect As ElementSection In ElementSections
                .ElementSections.Add(sect.Clone)
            Next

            '' parameters ''
            .Parameters = Parameters.Clone

            '' project information
            .ProjectInfo = ProjectInfo.Clone

            '' unit system ''
            .units = units.Clone

            '' settings
            .UserViewOptions = UserViewOptions.Clone
            ' Each drawing parameter set is cloned separately, so changing view settings on the
            ' copy leaves the original untouched.
            .DrawingParamsModelView = DrawingParamsModelView.Clone
            .DrawingParamsResultsView = DrawingParamsResultsView.Clone

            '' whether there is an associated SAP model analyzed
            .AnalysisComplete = AnalysisComplete

            '' analysis model (complete)
            .AnalysisModel = AnalysisModel

            '' consistent units
            .consistentUnits = consistentUnits.Clone

            '' restore the time history and response spectrum functions in the cases (pass 2 of 3)
            For Each anCase As AnalysisCase In CType(Clone, StructuralModel).AnalysisCases
                '' response spectrum cases
                If anCase.Type = AnalysisCase.AnalysisCaseType.ResponseSpectrum Then
                    ' The lambda reads rsCase.ResponseSpectrumFunction while Find runs, before the
                    ' assignment replaces it, so it matches on the original function's name. If no
                    ' name matches, Find returns Nothing.
                    Dim rsCase As ResponseSpectrum_case = CType(anCase, ResponseSpectrum_case)
                    rsCase.ResponseSpectrumFunction = Clone.ResponseSpectrumFunctions.Find(Function(rs As ResponseSpectrumFunction)
                                                                                               Return CBool(rs.Name = rsCase.ResponseSpectrumFunction.Name)
                                                                                           End Function)
                    '' time history cases
                ElseIf anCase.Type = AnalysisCase.AnalysisCaseType.TimeHistory Then
                    Dim thCase As TimeHistory_case = CType(anCase, TimeHistory_case)
                    ' Keeps the old reference so the lambda has a fixed name to compare against.
                    Dim thFunc As TimeHistoryFunction = thCase.TimeHistoryFunction
                    thCase.TimeHistoryFunction = Clone.TimeHistoryFunctions.Find(Function(thisFunc As TimeHistoryFunction)
                                                                                     Return CBool(thisFunc.Name = thFunc.Name)
                                                                                 End Function)
                End If
            Next

            '' restore analysis cases in load combinations (pass 3 of 3)
            For Each loadCombo As LoadCombination In Clone.LoadCombinations
                ' A combo entry is either an analysis case or a nested combination; each kind is
                ' looked up by name in the clone's own lists. Nested combos resolve correctly
                ' because all combos were copied before this pass starts.
                For Each ldc As LoadComboCase In loadCombo.Cases
                    If ldc.Type = LoadComboCase.LoadComboCaseType.AnalysisCase Then
                        ' Captured before reassignment so the name comparison uses the original
                        ' case.
                        Dim ldcase As AnalysisCase = ldc.lcase
                        ldc.lcase = Clone.AnalysisCases.Find(Function(acase As AnalysisCase)
                                                                 Return CBool(acase.Name = ldcase.Name)
                                                             End Function)
                    Else    '' load combination
                        ' Any entry that is not an analysis case is handled as a combination.
                        Dim combo As LoadCombination = ldc.lcombo
                        ldc.lcombo = Clone.LoadCombinations.Find(Function(lc As LoadCombination)
                                                                     Return CBool(lc.Name = combo.Name)
                                                                 End Function)
                    End If
                Next
            Next

            '' restore Material, Section, i-node & j-node in elements
            For Each elem As Element In Clone.Elements
                ' Materials and sections are matched by ID, not name. The lambda reads
                ' elem.Material.ID before the assignment, so it uses the old material's ID.
                elem.Material = Clone.Materials.Find(Function(mat As Material)
                                                         Return CBool(mat.ID = elem.Material.ID)
                                                     End Function)
                elem.Section = Clone.ElementSections.Find(Function(sect As ElementSection)
                                                              Return CBool(sect.ID = elem.Section.ID)
                                                          End Function)
                ' Both end nodes are re-linked to the copied nodes with the same ID, so the copied
                ' elements share node objects with the clone's Nodes list.
                elem.startingNode = Clone.Nodes.Find(Function(nd As Node)
                                                         Return nd.ID = elem.startingNode.ID
                                                     End Function)
                elem.endingNode = Clone.Nodes.Find(Function(nd As Node)
                                                       Return nd.ID = elem.endingNode.ID
                                                   End Function)
            Next

            '' restore the analysis cases of the nodes' and elements' loads, which Sync matches by reference
            Dim caseNamed = Function(c As AnalysisCase) If(Clone.AnalysisCases.Find(Function(acase As AnalysisCase) acase.Name = c.Name), c)
            ' Node loads are re-linked first, then frame and cable loads.
            For Each nd As Node In Clone.Nodes
                For Each ld In nd.Loads : ld.CorrespondingAnalyisCase = caseNamed(ld.CorrespondingAnalyisCase) : Next
            Next
            For Each elem As Element In Clone.Elements
                ' Elements that are not Frame are cast to Cable.
                If TypeOf elem Is Frame Then
                    For Each ld In DirectCast(elem, Frame).Loads : ld.CorrespondingAnalyisCase = caseNamed(ld.CorrespondingAnalyisCase) : Next
                Else
                    For Each ld In DirectCast(elem, Cable).Loads : ld.CorrespondingAnalyisCase = caseNamed(ld.CorrespondingAnalyisCase) : Next
                End If
            Next

            '' report parameters ''
            .reportParameters = reportParameters.Clone
        End With
    End Function



#End Region 'Methods

#Region "Events"


    ''' <summary>
    ''' AnalysisModel is the field whose events are handled here. Clone assigns the same object to
    ''' the copy, so both models receive its events.
    ''' </summary>
    Private Sub AnalysisModel_Changed(ByVal info As String) Handles AnalysisModel.Changed
        ' Passes the message through unchanged to this model's Calc_mesg subscribers.
        RaiseEvent Calc_mesg(info)
    End Sub


    Private Sub IncrementProgressBar(ByVal steps As Integer) Handles AnalysisModel.IncrementProgressBar
        ' The step count is sent as a string and parsed back with CInt when the event is raised.
        ' For example, 3 becomes "3" and reaches handlers as 3.
        RaiseEvent Increment_ProgressBar(CStr(steps))
    End Sub

    ''' <summary>
    ''' Custom accessors store handlers in two lists, sorted by whether the handler target's type is
    ''' serializable.
    ''' </summary>
    Public Custom Event Calc_mesg As delegate1
        AddHandler(ByVal value As delegate1)
            ' value.Target is the handler's instance, so the list depends on the subscriber
            ' object's type.
            If value.Target.GetType().IsSerializable Then
                mSerializableHandlers1.Add(value)
            Else
                ' The non-serializable list is created on first use. RaiseEvent checks it for
                ' Nothing before looping.
                If mNonSerializableHandlers1 Is Nothing Then
                    mNonSerializableHandlers1 = New List(Of delegate1)
                End If
                mNonSerializableHandlers1.Add(value)
            End If
        End AddHandler

        RemoveHandler(ByVal value As delegate1)
            ' Removal uses the same test as AddHandler, so a handler is removed from the list it
            ' was added to.
            If value.Target.GetType().IsSerializable Then
                mSerializableHandlers1.Remove(value)
            Else
                mNonSerializableHandlers1.Remove(value)
            End If
        End RemoveHandler

        RaiseEvent(ByVal msg As String)
            ' Non-serializable handlers run first. A throwing handler ends the loop, the
            ' exception is discarded, and the remaining handlers are not called.
            Try
                If mNonSerializableHandlers1 IsNot Nothing Then
                    ' These handlers run before the serializable ones.
                    For Each handler As delegate1 In mNonSerializableHandlers1
                        handler.Invoke(msg)
                    Next
                End If
                For Each handler As delegate1 In mSerializableHandlers1
                    handler.Invoke(msg)
                Next
            Catch ex As Exception
            End Try
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Uses the same two-list scheme as Calc_mesg, for integer progress steps.
    ''' </summary>
    Public Custom Event Increment_ProgressBar As delegate2
        AddHandler(ByVal value As delegate2)
            If value.Target.GetType().IsSerializable Then
                mSerializableHandlers2.Add(value)
            Else
                If mNonSerializableHandlers2 Is Nothing Then
                    mNonSerializableHandlers2 = New List(Of delegate2)
                End If
                mNonSerializableHandlers2.Add(value)
            End If
        End AddHandler

        RemoveHandler(ByVal value As delegate2)
            If value.Target.GetType().IsSerializable Then
                mSerializableHandlers2.Remove(value)
            Else
                mNonSerializableHandlers2.Remove(value)
            End If
        End RemoveHandler

        RaiseEvent(ByVal msg As String)
            ' If CInt fails on msg or a handler throws, the exception is swallowed and the
            ' remaining handlers are skipped.
            Try
                If mNonSerializableHandlers2 IsNot Nothing Then
                    For Each handler As delegate2 In mNonSerializableHandlers2
                        ' Each handler receives the number parsed from msg, converted again for
                        ' every call.
                        handler.Invoke(CInt(msg))
                    Next
                End If
                ' Serializable handlers run only after all non-serializable ones have finished
                ' without an error.
                For Each handler As delegate2 In mSerializableHandlers2
                    handler.Invoke(CInt(msg))
                Next
            Catch ex As Exception
            End Try
        End RaiseEvent
    End Event

#End Region 'Events

End Class

#End Region 'Classes
