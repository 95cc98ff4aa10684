' Form1 drives the results view. A group of toolbar toggle buttons picks what UserControl12 draws:
' reactions, deformed shape, axial, shear or moment diagrams, or mode shapes. ToolStripComboBox6
' picks an analysis case or load combination, and NumericUpDown1 picks the step or mode number. A
' button click runs ResultsDisplayOptionsChanged, which sets the drawing flags, and then
' SetResultsObject, which builds the results request, estimates fresh diagram scales and redraws.
' TrackBar1 multiplies the estimated scale, and 50 is the neutral position. Model events are
' marshalled onto the UI thread, and clicks on drawn elements open modal detail forms that work on
' cloned copies of the model.
Option Compare Text
Option Strict On
Imports StructuralModel
Imports CommonClasses
Imports Frame3D
Imports GeneralTools
Imports UIDataCreator
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds a new ResultsCaseorCombo from the current toolbar state and hands it to
    ''' UserControl12. It also estimates fresh scales and stores them as the _estimation baselines
    ''' that TrackBar1_ValueChanged multiplies. Every handler that changes case, step, mode or
    ''' min/max choice calls it again.
    ''' </summary>
    Private Sub SetResultsObject()

        Dim lAtt = CStr(ToolStripComboBox6.SelectedItem)
        Dim resultsRequest As New ResultsCaseorCombo
        ' In mode-shape mode, NumericUpDown1 holds the mode number. Mode shapes have no min/max
        ' choice, so the min/max dropdown and its separator are hidden and showMax is used.
        If ToolStripButton12.Checked Then
            resultsRequest.type = ResultsCaseorCombo.ResultsType.ShowModes
            resultsRequest.StepNr = CInt(NumericUpDown1.Value)
            ToolStripSeparator37.Visible = False
            ToolStripDropDownButton3.Visible = False
            resultsRequest.minmaxType = ResultsCaseorCombo.MinMax_Type.showMax
        Else

            ' Because of Option Compare Text, these name lookups are case-insensitive. The
            ' selected name is searched among analysis cases first, and the case match takes
            ' precedence below if both lists hold the name.
            Dim CaseFound As AnalysisCase = Model.AnalysisCases.Find(Function(ac) ac.name = lAtt)
            Dim LCFound = Model.LoadCombinations.Find(Function(lc) lc.name = lAtt)

            If CaseFound IsNot Nothing Then
                resultsRequest.type = ResultsCaseorCombo.ResultsType.AnalysisCase
                resultsRequest.AnalysisCase = CaseFound
                ' The step selector panel is shown only for nonlinear static and time-history
                ' cases. These are the case types that produce more than one step of results.
                TableLayoutPanel19.Visible = CaseFound.Type = AnalysisCase.AnalysisCaseType.NonLinearStatic Or
                                             CaseFound.Type = AnalysisCase.AnalysisCaseType.TimeHistory
                ToolStripSeparator37.Visible = False
                ToolStripDropDownButton3.Visible = False
                resultsRequest.minmaxType = ResultsCaseorCombo.MinMax_Type.showMax

            ElseIf LCFound IsNot Nothing Then
                resultsRequest.type = ResultsCaseorCombo.ResultsType.LoadCombination
                resultsRequest.LoadCombination = LCFound
                TableLayoutPanel19.Visible = False

                ' Marks the combination as envelope-like if any component load case is
                ' time-history or response-spectrum, or if any sub-combination is ENVE, SRSS or
                ' ABS. For example, dead load plus a response-spectrum case gives enveFound =
                ' True, so the min/max dropdown appears below.
                Dim enveFound As Boolean = False
                For Each lcb In LCFound.CreateFrame3D_LoadCombination.LoadCasesWithFactor
                    Dim lcName = lcb.LoadCaseName
                    If Model.AnalysisCases.Find(Function(ac) ac.name = lcName).Type = AnalysisCase.AnalysisCaseType.TimeHistory Or
                       Model.AnalysisCases.Find(Function(ac) ac.name = lcName).Type = AnalysisCase.AnalysisCaseType.ResponseSpectrum Then
                        enveFound = True
                    Else
                        If Not enveFound Then
                            For Each lc In LCFound.CreateFrame3D_LoadCombination.LoadCombinations
                                If lc.Type = ComboType.ENVE Or lc.Type = ComboType.SRSS Or lc.Type = ComboType.ABS Then
                                    enveFound = True
                                End If
                            Next
                        End If

                    End If

                Next

                ' The deformed-shape notice is considered only when TabControl2 is on its second
                ' tab and dontShowLoadComboMsg is off. It then also needs a sub-combination of
                ' type ENVE, SRSS or ABS.
                If TabControl2.SelectedIndex = 1 And Not dontShowLoadComboMsg Then

                    Dim combfound As Boolean = False
                    For Each lc In LCFound.CreateFrame3D_LoadCombination.LoadCombinations
                        If lc.Type = ComboType.ENVE Or lc.Type = ComboType.SRSS Or lc.Type = ComboType.ABS Then
                            combfound = True
                        End If
                    Next

                    ' userInformedAboutEnvelopes limits the Form2 notice to once per display
                    ' selection. The click handler clears the flag when any button other than the
                    ' deformed-shape one is chosen, so the notice can appear again later.
                    If combfound And Not userInformedAboutEnvelopes AndAlso
                       UserControl12.DrawingParams.showDeformedShape Then

                        ' The user can suppress the notice permanently through a stored
                        ' preference. GetSetting returns "" when the key is absent, so the notice
                        ' shows by default.
                        If GetSetting("2D Frame Analysis", "Preferences", "Do not show load combo deformed shape msg", "") <> "true" Then

                            Dim form As New Form2
                            form.ShowDialog()
                            form.Dispose()
                            userInformedAboutEnvelopes = True

                        End If

                    End If

                End If

                ' The min/max choice applies only to completed analyses of envelope combinations
                ' or envelope-like ones found above. The current menu selection maps to showMin,
                ' showMax or showMinAndMax, and every other case falls back to showMax.
                If Model.AnalysisComplete And
                   (LCFound.Type = StructuralModel.LoadCombination.LoadCombinationType.Envelope Or enveFound) Then
                    ToolStripSeparator37.Visible = True
                    ToolStripDropDownButton3.Visible = True
                    If ShowMinimumValuesToolStripMenuItem.Checked Then
                        resultsRequest.minmaxType = ResultsCaseorCombo.MinMax_Type.showMin
                    ElseIf ShowMaximumValuesToolStripMenuItem.Checked Then
                        resultsRequest.minmaxType = ResultsCaseorCombo.MinMax_Type.showMax
                    Else
                        resultsRequest.minmaxType = ResultsCaseorCombo.MinMax_Type.showMinAndMax
                    End If
                Else
                    ToolStripSeparator37.Visible = False
                    ToolStripDropDownButton3.Visible = False
                    resultsRequest.minmaxType = ResultsCaseorCombo.MinMax_Type.showMax
                End If

            End If

            ' The modes button is offered only when a completed analysis found at least one mode.
            ToolStripButton12.Visible = Model.AnalysisComplete And
                                        Model.AnalysisModel.ModesFound > 0
            If Model.AnalysisComplete And
               Model.AnalysisModel.ModesFound > 0 And
               ToolStripButton12.Checked Then
                resultsRequest.StepNr = CInt(NumericUpDown1.Value)
            Else

                ' Nonlinear static and time-history cases take the step from NumericUpDown1. All
                ' other case types, and all load combinations, use step 1.
                If CaseFound IsNot Nothing Then
                    resultsRequest.type = ResultsCaseorCombo.ResultsType.AnalysisCase
                    If CaseFound.Type = AnalysisCase.AnalysisCaseType.NonLinearStatic Then
                        resultsRequest.StepNr = CInt(NumericUpDown1.Value)
                    ElseIf CaseFound.Type = AnalysisCase.AnalysisCaseType.TimeHistory Then
                        resultsRequest.StepNr = CInt(NumericUpDown1.Value)
                    Else
                        resultsRequest.StepNr = 1
                    End If
                End If

                If LCFound IsNot Nothing Then
                    resultsRequest.type = ResultsCaseorCombo.ResultsType.LoadCombination
                    resultsRequest.StepNr = 1
                End If

            End If
        End If

        ' The request is assigned before the scales are estimated, so the control already has the
        ' new results when it refreshes.
        UserControl12.CurrentResults = resultsRequest
        If Not resultsRequest.type = ResultsCaseorCombo.ResultsType.ShowModes Then

            ' Each scale is estimated so that the largest value maps to the configured maximum
            ' pixel size. The same value is copied to the _estimation field, so that the track bar
            ' at 50 reproduces it exactly.
            UserControl12.DrawingParams.DeformedShapeScale = Model.EstimateDeformedShapeScale(resultsRequest, UserControl12.DrawingParams.DeformedShapeMaxValuePixels)
            UserControl12.DrawingParams.DeformedShapeScale_estimation = UserControl12.DrawingParams.DeformedShapeScale

            UserControl12.DrawingParams.AxialForceDiagramScale = Model.EstimateAxialForceDiagramScale(resultsRequest, UserControl12.DrawingParams.AxialForceDiagramMaxValuePixels)
            UserControl12.DrawingParams.AxialForceDiagramScale_estimation = UserControl12.DrawingParams.AxialForceDiagramScale

            UserControl12.DrawingParams.ShearForceDiagramScale = Model.EstimateShearForceDiagramScale(resultsRequest, UserControl12.DrawingParams.ShearForceDiagramMaxValuePixels)
            UserControl12.DrawingParams.ShearForceDiagramScale_estimation = UserControl12.DrawingParams.ShearForceDiagramScale

            UserControl12.DrawingParams.MomentDiagramScale = Model.EstimateMomentDiagramScale(resultsRequest, UserControl12.DrawingParams.MomentDiagramMaxValuePixels)
            UserControl12.DrawingParams.MomentDiagramScale_estimation = UserControl12.DrawingParams.MomentDiagramScale

        Else

            ' For mode shapes, StepNr carries the mode number, so the scale is estimated for that
            ' mode alone.
            UserControl12.DrawingParams.ModesScale = Model.EstimateModesScale(resultsRequest.StepNr, UserControl12.DrawingParams.ModeDiagramMaxValuePixels)
            UserControl12.DrawingParams.ModesScale_estimation = UserControl12.DrawingParams.ModesScale

        End If

        UserControl12.Refresh()

    End Sub

    ''' <summary>
    ''' Shows the scale panel only when some scalable result is drawn, so reactions alone leave it
    ''' hidden. It then resets TrackBar1 to its neutral 50.
    ''' </summary>
    Private Sub setScaleandVisibilityofTrackBar()
        With UserControl12.DrawingParams
            TableLayoutPanel18.Visible = .showDeformedShape _
                                            Or .showAxialForceDiagram _
                                            Or .showShearForceDiagram _
                                            Or .showMomentDiagram _
                                            Or .showModes

        End With
        TrackBar1.Minimum = 0
        TrackBar1.Maximum = 100
        ' If the value was not already 50, this raises TrackBar1_ValueChanged with the old
        ' estimation. On the click path, SetResultsObject runs afterwards and replaces the scale
        ' with a fresh estimate.
        TrackBar1.Value = 50
    End Sub

#Disable Warning BC42105, BC42106
    Private Sub ToolStripButton102_Click(sender As Object, e As EventArgs) Handles ToolStripButton102.Click, ToolStripButton103.Click, ToolStripButton104.Click, ToolStripButton105.Click, ToolStripButton106.Click, ToolStripButton12.Click
#Enable Warning BC42105, BC42106

        ' Clicking an already checked button can clear it, so it is forced back to checked. This
        ' keeps one button of the group selected at all times.
        If Not CType(sender, ToolStripButton).Checked Then CType(sender, ToolStripButton).CheckState = CheckState.Checked

        ' Each branch unchecks the other five buttons so the group acts like radio buttons.
        ' Reactions (106) and deformed shape (105) also hide ToolStripSeparator13 and
        ' ToolStripButton37.
        If sender.Equals(ToolStripButton102) Then
            ToolStripButton103.Checked = False
            ToolStripButton104.Checked = False
            ToolStripButton105.Checked = False
            ToolStripButton106.Checked = False
            ToolStripButton12.Checked = False
            ToolStripComboBox6.Enabled = True
            ToolStripComboBox6.Visible = True
            ToolStripLabel3.Visible = True
            ToolStripSeparator43.Visible = True
            ToolStripSeparator13.Visible = True
            ToolStripButton37.Visible = True

        ElseIf sender.Equals(ToolStripButton103) Then
            ToolStripButton102.Checked = False
            ToolStripButton104.Checked = False
            ToolStripButton105.Checked = False
            ToolStripButton106.Checked = False
            ToolStripButton12.Checked = False
            ToolStripComboBox6.Enabled = True
            ToolStripComboBox6.Visible = True
            ToolStripLabel3.Visible = True
            ToolStripSeparator43.Visible = True
            ToolStripSeparator13.Visible = True
            ToolStripButton37.Visible = True

        ElseIf sender.Equals(ToolStripButton104) Then

            ToolStripButton102.Checked = False
            ToolStripButton103.Checked = False
            ToolStripButton105.Checked = False
            ToolStripButton106.Checked = False
            ToolStripButton12.Checked = False
            ToolStripComboBox6.Enabled = True
            ToolStripComboBox6.Visible = True
            ToolStripLabel3.Visible = True
            ToolStripSeparator43.Visible = True
            ToolStripSeparator13.Visible = True
            ToolStripButton37.Visible = True

        ElseIf sender.Equals(ToolStripButton105) Then

            ToolStripButton102.Checked = False
            ToolStripButton103.Checked = False
            ToolStripButton104.Checked = False
            ToolStripButton106.Checked = False
            ToolStripButton12.Checked = False
            ToolStripComboBox6.Enabled = True
            ToolStripComboBox6.Visible = True
            ToolStripLabel3.Visible = True
            ToolStripSeparator43.Visible = True
            ToolStripSeparator13.Visible = False
            ToolStripButton37.Visible = False

        ElseIf sender.Equals(ToolStripButton106) Then

            ToolStripButton102.Checked = False
            ToolStripButton103.Checked = False
            ToolStripButton104.Checked = False
            ToolStripButton105.Checked = False
            ToolStripButton12.Checked = False
            ToolStripComboBox6.Enabled = True
            ToolStripComboBox6.Visible = True
            ToolStripLabel3.Visible = True
            ToolStripSeparator43.Visible = True
            ToolStripSeparator13.Visible = False
            ToolStripButton37.Visible = False

        ElseIf sender.Equals(ToolStripButton12) Then
            ToolStripButton102.Checked = False
            ToolStripButton103.Checked = False
            ToolStripButton104.Checked = False
            ToolStripButton105.Checked = False
            ToolStripButton106.Checked = False
            ToolStripComboBox6.Enabled = False
            ToolStripComboBox6.Visible = False
            ToolStripLabel3.Visible = False
            ToolStripSeparator43.Visible = False
            TableLayoutPanel19.Visible = True
            NumericUpDown1.Value = 1
            ToolStripSeparator13.Visible = False
            ToolStripButton37.Visible = False
        End If

        ' Switching back to a multi-step case jumps to its last step. That is the final load step
        ' for nonlinear static cases, or maxStep for time-history cases.
        If Not ToolStripButton12.Checked Then

            Dim lAtt = CStr(ToolStripComboBox6.SelectedItem)
            Dim CaseFound As AnalysisCase = Model.AnalysisCases.Find(Function(ac) ac.name = lAtt)
            Dim LCFound = Model.LoadCombinations.Find(Function(lc) lc.name = lAtt)

            If CaseFound IsNot Nothing Then

                If CaseFound.Type = AnalysisCase.AnalysisCaseType.NonLinearStatic Then
                    NumericUpDown1.Value = CDec(Model.Parameters.loadSteps_NL)
                ElseIf CaseFound.Type = AnalysisCase.AnalysisCaseType.TimeHistory Then
                    NumericUpDown1.Value = CaseFound.maxStep
                End If

            End If

        End If

        ' The deformed-shape button (105) is left out, so choosing it keeps the current notice
        ' state. Any other choice re-arms the envelope notice for the next deformed-shape
        ' selection.
        If ToolStripButton102.Checked Or ToolStripButton103.Checked Or ToolStripButton104.Checked Or ToolStripButton106.Checked Or ToolStripButton12.Checked Then
            userInformedAboutEnvelopes = False
        End If

        ' The drawing flags must be set before SetResultsObject. The Form2 notice check and the
        ' trackbar logic both read DrawingParams.showDeformedShape.
        ResultsDisplayOptionsChanged()
        SetResultsObject()

        ' The label names what NumericUpDown1 selects, a mode number or an analysis step.
        If UserControl12.CurrentResults.type = ResultsCaseorCombo.ResultsType.ShowModes Then
            Label1.Text = "Mode"
        Else
            Label1.Text = "Step"
        End If

    End Sub
    ''' <summary>
    ''' Clears every result flag, restores supports, and then enables exactly one display. Priority
    ''' goes in the order reactions, deformed shape, axial, shear, moment, modes. Supports stay
    ''' drawn only for the deformed shape or when nothing is selected. Unchecking the other buttons
    ''' enforces single selection again, even when this is reached without a click.
    ''' </summary>
    Private Sub ResultsDisplayOptionsChanged()

        '//Set the results to display...
        GetActiveControl.DrawingParams.showReactions = False
        GetActiveControl.DrawingParams.showDeformedShape = False
        GetActiveControl.DrawingParams.showAxialForceDiagram = False
        GetActiveControl.DrawingParams.showShearForceDiagram = False
        GetActiveControl.DrawingParams.showMomentDiagram = False
        GetActiveControl.DrawingParams.showModes = False
        GetActiveControl.DrawingParams.showSupports = True

        TableLayoutPanel18.Visible = False
        If ToolStripButton106.Checked Then
            GetActiveControl.DrawingParams.showReactions = True
            GetActiveControl.DrawingParams.showSupports = False
            ToolStripButton105.CheckState = CheckState.Unchecked
            ToolStripButton104.CheckState = CheckState.Unchecked
            ToolStripButton103.CheckState = CheckState.Unchecked
            ToolStripButton102.CheckState = CheckState.Unchecked
            ToolStripButton12.CheckState = CheckState.Unchecked
        ElseIf ToolStripButton105.Checked Then
            GetActiveControl.DrawingParams.showDeformedShape = True
            ToolStripButton106.CheckState = CheckState.Unchecked
            ToolStripButton104.CheckState = CheckState.Unchecked
            ToolStripButton103.CheckState = CheckState.Unchecked
            ToolStripButton102.CheckState = CheckState.Unchecked
            ToolStripButton12.CheckState = CheckState.Unchecked
            TableLayoutPanel18.Visible = True
        ElseIf ToolStripButton104.Checked Then
            GetActiveControl.DrawingParams.showAxialForceDiagram = True
            GetActiveControl.DrawingParams.showSupports = False
            ToolStripButton106.CheckState = CheckState.Unchecked
            ToolStripButton105.CheckState = CheckState.Unchecked
            ToolStripButton103.CheckState = CheckState.Unchecked
            ToolStripButton102.CheckState = CheckState.Unchecked
            ToolStripButton12.CheckState = CheckState.Unchecked
            TableLayoutPanel18.Visible = True
        ElseIf ToolStripButton103.Checked Then
            GetActiveControl.DrawingParams.showShearForceDiagram = True
            GetActiveControl.DrawingParams.showSupports = False
            ToolStripButton106.CheckState = CheckState.Unchecked
            ToolStripButton105.CheckState = CheckState.Unchecked
            ToolStripButton104.CheckState = CheckState.Unchecked
            ToolStripButton102.CheckState = CheckState.Unchecked
            ToolStripButton12.CheckState = CheckState.Unchecked
            TableLayoutPanel18.Visible = True
        ElseIf ToolStripButton102.Checked Then
            GetActiveControl.DrawingParams.showMomentDiagram = True
            GetActiveControl.DrawingParams.showSupports = False
            ToolStripButton106.CheckState = CheckState.Unchecked
            ToolStripButton105.CheckState = CheckState.Unchecked
            ToolStripButton104.CheckState = CheckState.Unchecked
            ToolStripButton103.CheckState = CheckState.Unchecked
            ToolStripButton12.CheckState = CheckState.Unchecked
            TableLayoutPanel18.Visible = True
        ElseIf ToolStripButton12.Checked Then
            GetActiveControl.DrawingParams.showModes = True
            GetActiveControl.DrawingParams.showSupports = False
            ToolStripButton106.CheckState = CheckState.Unchecked
            ToolStripButton105.CheckState = CheckState.Unchecked
            ToolStripButton104.CheckState = CheckState.Unchecked
            ToolStripButton103.CheckState = CheckState.Unchecked
            ToolStripButton102.CheckState = CheckState.Unchecked
            TableLayoutPanel18.Visible = True
        End If
        ' Recomputes the scale panel's visibility from the flags just set and recentres the track
        ' bar.
        setScaleandVisibilityofTrackBar()
        GetActiveControl.Refresh()

    End Sub

    ''' <summary>
    ''' Only the first enabled flag is rescaled, in the order deformed shape, axial, shear, moment,
    ''' modes. With VB's floating-point division, a value of 25 gives 25 / 50 = 0.5 times the
    ''' estimated scale, 100 gives 2 times, and 0 gives 0.
    ''' </summary>
    Private Sub TrackBar1_ValueChanged(sender As Object, e As EventArgs) Handles TrackBar1.ValueChanged

        If UserControl12.DrawingParams.showDeformedShape Then
            UserControl12.DrawingParams.DeformedShapeScale = TrackBar1.Value / 50 * UserControl12.DrawingParams.DeformedShapeScale_estimation
        ElseIf UserControl12.DrawingParams.showAxialForceDiagram Then
            UserControl12.DrawingParams.AxialForceDiagramScale = TrackBar1.Value / 50 * UserControl12.DrawingParams.AxialForceDiagramScale_estimation
        ElseIf UserControl12.DrawingParams.showShearForceDiagram Then
            UserControl12.DrawingParams.ShearForceDiagramScale = TrackBar1.Value / 50 * UserControl12.DrawingParams.ShearForceDiagramScale_estimation
        ElseIf UserControl12.DrawingParams.showMomentDiagram Then
            UserControl12.DrawingParams.MomentDiagramScale = TrackBar1.Value / 50 * UserControl12.DrawingParams.MomentDiagramScale_estimation
        ElseIf UserControl12.DrawingParams.showModes Then
            UserControl12.DrawingParams.ModesScale = TrackBar1.Value / 50 * UserControl12.DrawingParams.ModesScale_estimation
        End If

        UserControl12.Refresh()

    End Sub

    ''' <summary>
    ''' Clamps the step or mode number to its valid range and then rebuilds the results. Values of 0
    ''' or less become 1. Modes are capped at ModesFound, nonlinear steps at loadSteps_NL, and
    ''' time-history steps at the case's maxStep. Assigning a clamped value raises this handler
    ''' again, so SetResultsObject runs once for the clamped value and once more when the outer call
    ''' finishes.
    ''' </summary>
    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged

        If Model.AnalysisComplete Then
            ' Recentres the track bar so each new step starts at factor 1 of its own freshly
            ' estimated scale.
            TrackBar1.Value = 50
            If CInt(NumericUpDown1.Value) <= 0 Then
                NumericUpDown1.Value = 1
            ElseIf ToolStripButton12.Checked And
                    Model.AnalysisModel.ModesFound > 0 And
                    CInt(NumericUpDown1.Value) > Model.AnalysisModel.ModesFound Then

                NumericUpDown1.Value = CDec(Model.AnalysisModel.ModesFound)

            ElseIf Not ToolStripButton12.Checked Then

                Dim lAtt = CStr(ToolStripComboBox6.SelectedItem)
                Dim CaseFound As AnalysisCase = Model.AnalysisCases.Find(Function(ac) ac.name = lAtt)
                Dim LCFound = Model.LoadCombinations.Find(Function(lc) lc.name = lAtt)

                If CaseFound IsNot Nothing Then

                    If CaseFound.Type = AnalysisCase.AnalysisCaseType.NonLinearStatic Then

                        If CInt(NumericUpDown1.Value) > Model.Parameters.loadSteps_NL Then

                            NumericUpDown1.Value = CDec(Model.Parameters.loadSteps_NL)

                        End If

                    ElseIf CaseFound.Type = AnalysisCase.AnalysisCaseType.TimeHistory Then

                        If CInt(NumericUpDown1.Value) > CaseFound.maxStep Then
                            NumericUpDown1.Value = CaseFound.maxStep
                        End If

                    End If

                End If

            End If

            ' Results are rebuilt only after a completed analysis. Before that, the control is
            ' only redrawn.
            SetResultsObject()

        End If

        UserControl12.Refresh()

    End Sub

    ''' <summary>
    ''' The model may raise this event from a non-UI thread. The handler then re-invokes itself on
    ''' the UI thread through Invoke and returns. The message is appended to both the model's log
    ''' and the analysis form's text box, with a line break only between entries.
    ''' </summary>
    Private Sub Model_Calc_message(ByVal msg As String) Handles Model.Calc_mesg

        If Me.InvokeRequired Then
            Me.Invoke(New myInvokedMethod1(AddressOf Model_Calc_message), New Object() {msg})
            Exit Sub
        End If

        If Model.analysisLog = "" Then
            Model.analysisLog = msg
        Else
            Model.analysisLog &= vbCrLf & msg
        End If
        If AnalysisForm.TextBox1.Text <> "" Then AnalysisForm.TextBox1.Text &= vbCrLf
        AnalysisForm.TextBox1.AppendText(msg)
        AnalysisForm.Refresh()

    End Sub

    ''' <summary>
    ''' Uses the same marshalling pattern as the message handler, so incrementProgressBar always
    ''' runs on the UI thread.
    ''' </summary>
    Private Sub Model_Increment_ProgressBar(ByVal steps As Integer) Handles Model.Increment_ProgressBar

        If Me.InvokeRequired Then
            Me.Invoke(New myInvokedMethod2(AddressOf Model_Increment_ProgressBar), New Object() {steps})
            Exit Sub
        End If

        incrementProgressBar(steps)

    End Sub

    ''' <summary>
    ''' If an analysis finished while the analysis form was open, the document is marked as changed.
    ''' That is the case when it was not complete before and is complete now.
    ''' </summary>
    Private Sub AnalysisForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles AnalysisForm.FormClosed

        If AnalysisComplete_before = False And Model.AnalysisComplete Then
            ChangesTookPlace = True
        End If

    End Sub

    ''' <summary>
    ''' The detail form receives clones of the model and the node, so it works on copies rather than
    ''' the objects drawn on the main form. The active case/combination name and the min/max menu
    ''' choice are passed along so the form can match the main view.
    ''' </summary>
    Private Sub UserControl12_showNodeResultsForm(ByVal n As Node) Handles UserControl12.showNodeResultsForm

        Dim nrform As New NodeResultsForm
        nrform.Model = Model.Clone(False)
        nrform.NodeToShow = n.Clone

        nrform.activeLoadCaseCombo = Me.ToolStripComboBox6.Text

        If ShowMinimumValuesToolStripMenuItem.Checked Then
            nrform.minmaxType = ResultsCaseorCombo.MinMax_Type.showMin
        ElseIf ShowMaximumValuesToolStripMenuItem.Checked Then
            nrform.minmaxType = ResultsCaseorCombo.MinMax_Type.showMax
        Else
            nrform.minmaxType = ResultsCaseorCombo.MinMax_Type.showMinAndMax
        End If


        nrform.ShowDialog()
        nrform.Dispose()
        nrform = Nothing


    End Sub

    ''' <summary>
    ''' Like the node form, but the cloned frame also has its hover state and hover interaction
    ''' switched off. The copy therefore starts in a neutral state, independent of the mouse-over
    ''' state of the frame on the main drawing.
    ''' </summary>
    Private Sub UserControl12_showFrameResultsForm(ByVal f As Frame) Handles UserControl12.showFrameResultsForm

        Dim nrform As New FrameResultsForm
        nrform.Model = Model.Clone(False)
        nrform.FrameToShow = CType(f.Clone(False), Frame)
        nrform.FrameToShow.IsMouseOn = False
        nrform.FrameToShow.CanInteractWhenMouseIsOn = False

        nrform.activeLoadCaseCombo = Me.ToolStripComboBox6.Text

        If ShowMinimumValuesToolStripMenuItem.Checked Then
            nrform.minmaxType = ResultsCaseorCombo.MinMax_Type.showMin
        ElseIf ShowMaximumValuesToolStripMenuItem.Checked Then
            nrform.minmaxType = ResultsCaseorCombo.MinMax_Type.showMax
        Else
            nrform.minmaxType = ResultsCaseorCombo.MinMax_Type.showMinAndMax
        End If


        nrform.ShowDialog()
        nrform.Dispose()
        nrform = Nothing


    End Sub

    ''' <summary>
    ''' Same pattern as the frame form, applied to a cloned cable.
    ''' </summary>
    Private Sub UserControl12_showCableResultsForm(ByVal f As Cable) Handles UserControl12.showCableResultsForm

        Dim nrform As New CableResultsForm
        nrform.Model = Model.Clone(False)
        nrform.CableToShow = CType(f.Clone(False), Cable)
        nrform.CableToShow.IsMouseOn = False
        nrform.CableToShow.CanInteractWhenMouseIsOn = False

        nrform.activeLoadCaseCombo = Me.ToolStripComboBox6.Text

        If ShowMinimumValuesToolStripMenuItem.Checked Then
            nrform.minmaxType = ResultsCaseorCombo.MinMax_Type.showMin
        ElseIf ShowMaximumValuesToolStripMenuItem.Checked Then
            nrform.minmaxType = ResultsCaseorCombo.MinMax_Type.showMax
        Else
            nrform.minmaxType = ResultsCaseorCombo.MinMax_Type.showMinAndMax
        End If


        nrform.ShowDialog()
        nrform = Nothing


    End Sub

    ''' <summary>
    ''' The three min/max menu items act as a radio group. Each handler acts only when its own item
    ''' becomes checked. Unchecking the other two raises their CheckedChanged handlers, but those
    ''' return at once because their item is unchecked, so the handlers do not loop.
    ''' </summary>
    Private Sub ShowMinimumValuesToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles ShowMinimumValuesToolStripMenuItem.CheckedChanged

        If ShowMinimumValuesToolStripMenuItem.Checked Then

            If ShowMinimumValuesToolStripMenuItem.Checked Then
                ToolStripDropDownButton3.Text = "Show min values"
                ShowMaximumValuesToolStripMenuItem.Checked = False
                ShowBothMinAndMaxValuesToolStripMenuItem.Checked = False

            ElseIf ShowMaximumValuesToolStripMenuItem.Checked Then
                ToolStripDropDownButton3.Text = "Show max values"
                ShowMinimumValuesToolStripMenuItem.Checked = False
                ShowBothMinAndMaxValuesToolStripMenuItem.Checked = False

            Else
                ToolStripDropDownButton3.Text = "Show min/max values"
                ShowMaximumValuesToolStripMenuItem.Checked = False
                ShowMinimumValuesToolStripMenuItem.Checked = False

            End If

            ' The new min/max choice is read from the menu items inside SetResultsObject, so the
            ' results must be rebuilt here.
            SetResultsObject()

        End If

    End Sub

    ''' <summary>
    ''' Mirror of the minimum handler. It sets the dropdown caption and unchecks the other two
    ''' items, then rebuilds the results.
    ''' </summary>
    Private Sub ShowMaximumValuesToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles ShowMaximumValuesToolStripMenuItem.CheckedChanged

        If ShowMaximumValuesToolStripMenuItem.Checked Then

            If ShowMaximumValuesToolStripMenuItem.Checked Then
                ToolStripDropDownButton3.Text = "Show max values"
                ShowMinimumValuesToolStripMenuItem.Checked = False
                ShowBothMinAndMaxValuesToolStripMenuItem.Checked = False
            ElseIf ShowMinimumValuesToolStripMenuItem.Checked Then
                ToolStripDropDownButton3.Text = "Show min values"
                ShowMaximumValuesToolStripMenuItem.Checked = False
                ShowBothMinAndMaxValuesToolStripMenuItem.Checked = False
            Else
                ToolStripDropDownButton3.Text = "Show min/max values"
                ShowMaximumValuesToolStripMenuItem.Checked = False
                ShowMinimumValuesToolStripMenuItem.Checked = False
            End If

            SetResultsObject()

        End If

    End Sub

    ''' <summary>
    ''' Mirror of the minimum handler for the combined min/max choice. SetResultsObject maps it to
    ''' showMinAndMax.
    ''' </summary>
    Private Sub ShowBothMinAndMaxValuesToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles ShowBothMinAndMaxValuesToolStripMenuItem.CheckedChanged

        If ShowBothMinAndMaxValuesToolStripMenuItem.Checked Then

            If ShowBothMinAndMaxValuesToolStripMenuItem.Checked Then
                ToolStripDropDownButton3.Text = "Show min/max values"
                ShowMaximumValuesToolStripMenuItem.Checked = False
                ShowMinimumValuesToolStripMenuItem.Checked = False

            ElseIf ShowMinimumValuesToolStripMenuItem.Checked Then
                ToolStripDropDownButton3.Text = "Show min values"
                ShowMaximumValuesToolStripMenuItem.Checked = False
                ShowBothMinAndMaxValuesToolStripMenuItem.Checked = False

            ElseIf ShowMaximumValuesToolStripMenuItem.Checked Then
                ToolStripDropDownButton3.Text = "Show max values"
                ShowMinimumValuesToolStripMenuItem.Checked = False
                ShowBothMinAndMaxValuesToolStripMenuItem.Checked = False

            End If

            SetResultsObject()

        End If

    End Sub

End Class
