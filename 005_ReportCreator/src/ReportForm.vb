' Builds a Crystal Reports document for a structural model on a background thread while a modal
' wait dialog blocks this form, then shows the result in the form's report viewer. The caller sets
' the public fields before showing the form; Tasks copies them into a Generator, loads the report
' file and binds each report table enabled in the model's report settings to a DataTable that the
' Generator fills. The work runs off the UI thread, so every step that touches controls
' (setReportSource, showDemoMsg, StopProgressBar, CloseMe) re-invokes itself on the UI thread.
' Closing the wait dialog ends its ShowDialog call, and cancelling it aborts the worker thread and
' closes this form.
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports ReportCreator.CrystalReportUltility
Imports CrystalDecisions.Shared
Imports System.ComponentModel
Imports UIDataCreator
Public Class ReportForm
    Public programMode As Integer
    ''' <summary>
    ''' Copied to the Generator, it also hides the viewer's export button and triggers the demo
    ''' notice once the report is bound.
    ''' </summary>
    Public isDemo As Boolean
    ''' <summary>
    ''' Path passed to ReportDocument.Load; every table name used in Tasks is looked up in this
    ''' file.
    ''' </summary>
    Public reportFileName As String
    ''' <summary>
    ''' Emptied of files at the start of each run, then handed to the Generator.
    ''' </summary>
    Public tempFilesFolder As String
    ''' <summary>
    ''' Graph sizes go to the Generator's imageWidth_Graphs and imageHeight_Graphs, while
    ''' imagesWidth and imagesHeight below go to its imageWidth and imageHeight.
    ''' </summary>
    Public imageWidth_Graphs As Integer
    Public imageHeight_Graphs As Integer
    Public imagesWidth As Integer
    Public imagesHeight As Integer
    ''' <summary>
    ''' Must be set before the form is shown: Tasks reads its reportParameters, cases, nodes and
    ''' elements, and a Nothing model fails inside the Try and ends as an error message.
    ''' </summary>
    Public Model As StructuralModel.StructuralModel
    Public MainFormParameters As New CommonClasses.DrawingParameters
    Public ResultsFormParameters As New CommonClasses.DrawingParameters
    ''' <summary>
    ''' Declared WithEvents so that its cancel event reaches AnalysisForm_cancel.
    ''' </summary>
    Private WithEvents waitForm As New WaitForm
    ''' <summary>
    ''' Kept as a field so the cancel handler can abort it and the Catch block can read its
    ''' ThreadState.
    ''' </summary>
    Dim tasksThread As Threading.Thread
    ''' <summary>
    ''' Replaced in Tasks by a fresh document, which the worker thread fills and passes to the
    ''' viewer only after every table has been bound.
    ''' </summary>
    Dim rptDoc As New ReportDocument
    Private Sub ReportForm_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Marquee style, because Tasks reports no step-by-step progress.
        waitForm.ProgressBar2.Style = ProgressBarStyle.Marquee
        ' The thread starts before ShowDialog because ShowDialog blocks the UI thread until
        ' waitForm closes. The dialog's message loop still runs the worker's Invoke calls in the
        ' meantime.
        tasksThread = New Threading.Thread(AddressOf Tasks)
        tasksThread.Start()
        waitForm.ShowDialog(Me)

    End Sub
    Private Sub Tasks()
        Try
            ' Only files at the top level of the folder are deleted, and a missing folder is
            ' skipped. A delete that throws, for example on a locked file, goes to the Catch block
            ' and ends the run.
            If IO.Directory.Exists(Me.tempFilesFolder) Then
                Dim files() As String = IO.Directory.GetFiles(Me.tempFilesFolder)
                For Each filePath In files
                    IO.File.Delete(filePath)
                Next
            End If

            ' All settings are copied into the Generator before any FillDataTable call reads them.
            Dim clsReporting As Generator
            clsReporting = New Generator
            clsReporting.isDemo = Me.isDemo
            clsReporting.programMode = Me.programMode
            clsReporting.Model = Me.Model
            clsReporting.tempFilesFolder = Me.tempFilesFolder
            clsReporting.imageWidth_Graphs = Me.imageWidth_Graphs
            clsReporting.imageHeight_Graphs = Me.imageHeight_Graphs
            clsReporting.imageWidth = Me.imagesWidth
            clsReporting.imageHeight = Me.imagesHeight
            clsReporting.MainFormParameters = Me.MainFormParameters
            clsReporting.ResultsFormParameters = Me.ResultsFormParameters

            rptDoc = New ReportDocument
            rptDoc.Load(Me.reportFileName)
            ' Each table name must match a table defined in the report file loaded above. A section
            ' switched off in the report settings gets no table, so the report leaves it out.
            Dim sections = Me.Model.reportParameters
            If sections.show_CrossSections Then rptDoc.Database.Tables("ElementSection").SetDataSource(clsReporting.FillDataTable_ElementSection)
            ' OtherData and Units are bound on every run, whatever the report settings say.
            rptDoc.Database.Tables("OtherData").SetDataSource(clsReporting.FillDataTable_OtherData)
            rptDoc.Database.Tables("Units").SetDataSource(clsReporting.FillDataTable_Units)
            If sections.show_ProjectInformation Then rptDoc.Database.Tables("ProjectInformation").SetDataSource(clsReporting.FillDataTable_ProjectInformation)
            If sections.show_Materials Then rptDoc.Database.Tables("Material").SetDataSource(clsReporting.FillDataTable_Material)
            If sections.show_NodeProperties Then rptDoc.Database.Tables("Node").SetDataSource(clsReporting.FillDataTable_Node)
            If sections.show_FrameElementProperties Then rptDoc.Database.Tables("FrameElement").SetDataSource(clsReporting.FillDataTable_FrameElement)

            ' A single setting controls all four load case definition tables, whichever case types
            ' the model holds.
            If sections.show_LoadCaseDefinitions Then rptDoc.Database.Tables("LinearStatic_case").SetDataSource(clsReporting.FillDataTable_LinearStatic_case)
            If sections.show_LoadCaseDefinitions Then rptDoc.Database.Tables("NonLinearStatic_case").SetDataSource(clsReporting.FillDataTable_NonLinearStatic_case)
            If sections.show_LoadCaseDefinitions Then rptDoc.Database.Tables("ResponseSpectrum_case").SetDataSource(clsReporting.FillDataTable_ResponseSpectrum_case)
            If sections.show_LoadCaseDefinitions Then rptDoc.Database.Tables("TimeHistory_case").SetDataSource(clsReporting.FillDataTable_TimeHistory_case)

            Dim isCombination As Boolean = False
            For Each combo As StructuralModel.LoadCombination In Model.LoadCombinations
                If Me.Model.reportParameters.LoadCasesCombosToShow.Contains(combo.Name) Then
                    isCombination = True
                End If
            Next
            If sections.show_LoadCOmbinationDefinitions Then rptDoc.Database.Tables("LoadCombination").SetDataSource(clsReporting.FillDataTable_LoadCombination)


            Dim hasPointLoad As Boolean = False
            For Each loadCase In Model.AnalysisCases
                If Me.Model.reportParameters.LoadCasesCombosToShow.Contains(loadCase.Name) = False Then
                Else
                    If loadCase.Type = StructuralModel.AnalysisCase.AnalysisCaseType.LinearStatic Then
                        For Each node As StructuralModel.Node In Model.Nodes
                            Dim nodalLoadIndex As Integer = node.Loads.FindIndex(Function(u As StructuralModel.NodalLoads) u.CorrespondingAnalyisCase.Name = loadCase.Name)
                            If nodalLoadIndex > -1 Then
                                Dim nodalLoads As StructuralModel.NodalLoads = node.Loads(nodalLoadIndex)

                                If nodalLoads.Mz <> 0 Or nodalLoads.Px <> 0 Or nodalLoads.Py <> 0 Then
                                    hasPointLoad = True
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                End If
            Next
            If sections.show_NodalLoadsAssignments Then rptDoc.Database.Tables("NodalLoads").SetDataSource(clsReporting.FillDataTable_NodalLoads)

            Dim hasLineLoads As Boolean = False
            For Each loadCase In Model.AnalysisCases
                If Me.Model.reportParameters.LoadCasesCombosToShow.Contains(loadCase.Name) = False Then
                Else
                    If loadCase.Type = StructuralModel.AnalysisCase.AnalysisCaseType.LinearStatic Then
                        For Each Element As StructuralModel.Frame In Model.Elements.OfType(Of StructuralModel.Frame)()
                            Dim spanLoadsIndex As Integer = Element.Loads.FindIndex(Function(u As StructuralModel.FrameLoads) u.CorrespondingAnalyisCase.Name = loadCase.Name)
                            If spanLoadsIndex > -1 Then
                                Dim spanLoads As StructuralModel.FrameLoads = Element.Loads(spanLoadsIndex)
                                If spanLoads.TrapezoidalLoad.loadEnding <> 0 Or spanLoads.TrapezoidalLoad.loadStarting <> 0 Or spanLoads.UniformLoad.load <> 0 Then
                                    hasLineLoads = True
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                End If
            Next

            If sections.show_FrameLoadsAssignments Then rptDoc.Database.Tables("SpanLoads").SetDataSource(clsReporting.FillDataTable_SpanLoads)
            If sections.show_FrameLoadsAssignments Then rptDoc.Database.Tables("UniformLoads").SetDataSource(clsReporting.FillDataTable_UniformLoads)

            ' UserDefined and FromFile functions both set hasSyntheticSpectrum. Any other
            ' function type sets neither flag.
            Dim hasStandardSpectrum As Boolean = False
            Dim hasSyntheticSpectrum As Boolean = False
            ' FindAll with the predicate keeps only response spectrum cases, so the For Each cast
            ' to ResponseSpectrum_case holds for each item. Cases not listed in
            ' LoadCasesCombosToShow are passed over.
            For Each loadcase As StructuralModel.ResponseSpectrum_case In Model.AnalysisCases.FindAll(AddressOf FindResponseSpectrumCases)
                If Me.Model.reportParameters.LoadCasesCombosToShow.Contains(loadcase.Name) = False Then
                Else
                    If loadcase.ResponseSpectrumFunction.Type = StructuralModel.ResponseSpectrumFunction.ResponseSpectrumFunctionType.Standard Then
                        hasStandardSpectrum = True
                    ElseIf loadcase.ResponseSpectrumFunction.Type = StructuralModel.ResponseSpectrumFunction.ResponseSpectrumFunctionType.UserDefined Or _
                        loadcase.ResponseSpectrumFunction.Type = StructuralModel.ResponseSpectrumFunction.ResponseSpectrumFunctionType.FromFile Then
                        hasSyntheticSpectrum = True
                    End If
                End If
            Next
            ' When the setting is on, both spectrum tables are bound together, standard and other.
            If sections.show_ResponseSpectrumFunctions Then rptDoc.Database.Tables("ResponseSpectrumFunctionStandard").SetDataSource(clsReporting.FillDataTable_ResponseSpectrumFunctionStandard)
            If sections.show_ResponseSpectrumFunctions Then rptDoc.Database.Tables("ResponseSpectrumOther").SetDataSource(clsReporting.FillDataTable_ResponseSpectrumOther)

            Dim hasSineFunction As Boolean = False
            Dim hasCosineFunction As Boolean = False
            Dim hasTriangularFunction As Boolean = False
            Dim hasRampFunction As Boolean = False
            Dim hasSawToothFunction As Boolean = False
            Dim hasOtherFunction As Boolean = False
            ' Each shown time history case sets the flag for its function type. UserDefined and
            ' FromFile share hasOtherFunction.
            For Each loadcase As StructuralModel.TimeHistory_case In Model.AnalysisCases.FindAll(AddressOf FindTimeHistoryCases)
                If Me.Model.reportParameters.LoadCasesCombosToShow.Contains(loadcase.Name) = False Then
                Else
                    Select Case loadcase.TimeHistoryFunction.Type
                        Case StructuralModel.TimeHistoryFunction.TimeHistoryFunctionType.Sine
                            hasSineFunction = True
                        Case StructuralModel.TimeHistoryFunction.TimeHistoryFunctionType.Cosine
                            hasCosineFunction = True
                        Case StructuralModel.TimeHistoryFunction.TimeHistoryFunctionType.Ramp
                            hasRampFunction = True
                        Case StructuralModel.TimeHistoryFunction.TimeHistoryFunctionType.SawTooth
                            hasSawToothFunction = True
                        Case StructuralModel.TimeHistoryFunction.TimeHistoryFunctionType.Triangular
                            hasTriangularFunction = True
                        Case StructuralModel.TimeHistoryFunction.TimeHistoryFunctionType.UserDefined, StructuralModel.TimeHistoryFunction.TimeHistoryFunctionType.FromFile
                            hasOtherFunction = True
                    End Select
                End If
            Next

            ' When the setting is on, all six function tables are bound.
            If sections.show_TimeHistoryFunctions Then rptDoc.Database.Tables("TimeHistoryFunctionSine").SetDataSource(clsReporting.FillDataTable_TimeHistoryFunctionSine)
            If sections.show_TimeHistoryFunctions Then rptDoc.Database.Tables("TimeHistoryFunctionCosine").SetDataSource(clsReporting.FillDataTable_TimeHistoryFunctionCosine)
            If sections.show_TimeHistoryFunctions Then rptDoc.Database.Tables("TimeHistoryFunctionTriangular").SetDataSource(clsReporting.FillDataTable_TimeHistoryFunctionTriangular)
            If sections.show_TimeHistoryFunctions Then rptDoc.Database.Tables("TimeHistoryFunctionRamp").SetDataSource(clsReporting.FillDataTable_TimeHistoryFunctionRamp)
            If sections.show_TimeHistoryFunctions Then rptDoc.Database.Tables("TimeHistoryFunctionSawTooth").SetDataSource(clsReporting.FillDataTable_TimeHistoryFunctionSawTooth)
            If sections.show_TimeHistoryFunctions Then rptDoc.Database.Tables("TimeHistoryFunctionOther").SetDataSource(clsReporting.FillDataTable_TimeHistoryFunctionOther)
            ' A diagram switched off in the report settings loses its three pictures (min, max, minmax).
            Dim images = clsReporting.FillDataTable_ForceDeformationImages()
            ' The order of these flags must match the diagram names on the next line, because the
            ' Where index i pairs them. For example, with only show_AxialForceDiagram False, i = 2
            ' selects "Axial" and its columns are removed.
            Dim diagramsShown = {sections.show_DeformedShape, sections.show_SupportReactionsDiagram, sections.show_AxialForceDiagram, sections.show_ShearForceDiagram, sections.show_BendingMomentDiagram}
            For Each diagram In {"Deformed", "Reactions", "Axial", "Shear", "Moment"}.Where(Function(d, i) Not diagramsShown(i)).ToList()
                ' For each hidden diagram this drops three columns, such as AxialMin, AxialMax and
                ' AxialMinMax, from the DataTable before it is bound.
                For Each kind In {"Min", "Max", "MinMax"} : images.Columns.Remove(diagram & kind) : Next
            Next
            ' When every diagram is off, the images table is left unbound.
            If diagramsShown.Contains(True) Then rptDoc.Database.Tables("ForceDeformationImages").SetDataSource(images)


            ' Modes are bound only when dynamic modes are enabled.
            If sections.show_DynamicModes Then rptDoc.Database.Tables("Modes").SetDataSource(clsReporting.FillDataTable_Modes())

            If sections.show_SupportReactions Then rptDoc.Database.Tables("SupportReactions").SetDataSource(clsReporting.FillDataTable_SupportReactions)
            If sections.show_SupportReactions Then rptDoc.Database.Tables("TotalReactions").SetDataSource(clsReporting.FillDataTable_TotalReactions)
            If sections.show_NodalDisplacements Then rptDoc.Database.Tables("NodeDisplacements").SetDataSource(clsReporting.FillDataTable_NodeDisplacements)
            ' Frame forces and frame deformations share one table, so it is filled when either
            ' setting is on.
            If sections.show_FrameForces Or sections.show_FrameDeformations Then rptDoc.Database.Tables("FrameForcesDeformations").SetDataSource(clsReporting.FillDataTable_FrameForcesDeformations)

            If sections.show_ModalAnalysisInformation Then rptDoc.Database.Tables("ModalResults").SetDataSource(clsReporting.FillDataTable_ModalResults())

            ' Order matters: the viewer gets the document first, then the demo notice, then the
            ' wait dialog closes. Invoke waits for its call to finish, so the wait dialog stays
            ' open until the demo message box is dismissed.
            setReportSource()
            showDemoMsg()
            StopProgressBar()
        Catch ex As Exception
            ' Cancelling calls Abort, which raises ThreadAbortException here while the state is
            ' AbortRequested. The condition is true only in that state, so a cancel ends quietly.
            ' Any other exception shows its message, closes the wait dialog and closes this form.
            If Not ((tasksThread.ThreadState = Threading.ThreadState.Aborted) Or tasksThread.ThreadState <> Threading.ThreadState.AbortRequested) Then
            Else
                MessageBox.Show("Error creating calculation report! " + ex.Message, "Error creating report", MessageBoxButtons.OK, MessageBoxIcon.Error)
                StopProgressBar()
                CloseMe()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Called from the worker thread after an error, it re-invokes itself on the UI thread before
    ''' closing the form.
    ''' </summary>
    Private Sub CloseMe()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf CloseMe))
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread, since the viewer is a control. When called from the worker, Invoke
    ''' marshals it there and waits.
    ''' </summary>
    Private Sub setReportSource()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf setReportSource))
        Else
            Me.CrystalReportViewer1.ReportSource = rptDoc
            ' The export button is hidden in demo mode, and the group tree, refresh and drill-down
            ' features are turned off in every mode.
            Me.CrystalReportViewer1.ShowExportButton = Not isDemo
            Me.CrystalReportViewer1.ShowGroupTreeButton = False
            Me.CrystalReportViewer1.ShowRefreshButton = False
            Me.CrystalReportViewer1.EnableDrillDown = False
            Me.CrystalReportViewer1.Refresh()
        End If
    End Sub
    Private Sub showDemoMsg()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf showDemoMsg))
        Else
            If isDemo Then
                ' The message box is owned by this form and shown only in demo mode.
                MessageBox.Show(Me, "The export options are disabled in demo version. In the full version the report can be exported to pdf, doc and xls formats.", "Demo restrictions", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Predicate for List.FindAll, which selects response spectrum cases by their Type.
    ''' </summary>
    Private Shared Function FindResponseSpectrumCases(ByVal u As StructuralModel.AnalysisCase) As Boolean
        Return u.Type = StructuralModel.AnalysisCase.AnalysisCaseType.ResponseSpectrum
    End Function

    ''' <summary>
    ''' Predicate for List.FindAll, which selects time history cases by their Type.
    ''' </summary>
    Private Shared Function FindTimeHistoryCases(ByVal u As StructuralModel.AnalysisCase) As Boolean
        Return u.Type = StructuralModel.AnalysisCase.AnalysisCaseType.TimeHistory
    End Function
    Private Sub AnalysisForm_cancel() Handles waitForm.cancel
        ' The guards cover a thread that was never started or has already finished. Only a live
        ' worker is aborted, and this form is then closed.
        If tasksThread IsNot Nothing Then
            If tasksThread.IsAlive Then
                tasksThread.Abort()
                Me.Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Closing the modal waitForm ends its ShowDialog call in ReportForm_Shown, so the user can
    ''' interact with the report again (Mono enables the forms a dialog disabled when it closes,
    ''' not when it hides).
    ''' </summary>
    Private Sub StopProgressBar()
        ' The worker thread calls this, and it re-invokes itself so that waitForm is closed on the
        ' UI thread that owns it.
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf StopProgressBar))
        Else
            waitForm.Close()
        End If
    End Sub

    Private Sub ViewOptionsForm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
    End Sub

    Private Sub ViewOptionsForm_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles MyBase.HelpRequested
    End Sub

    Private Sub HelpRequest()
    End Sub

End Class
