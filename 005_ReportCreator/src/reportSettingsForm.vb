' Lets the user choose which report sections to include and which load cases or combinations to
' cover, and writes those choices into Model.reportParameters when Button1 is clicked. The caller
' must set Model, ProgramMode and both load case lists before the form is shown, because the Load
' handler reads all of them. On load every section is checked first. Sections the model has no
' data for are then hidden and unchecked, based on analysis cases, found modes, combinations and
' nonzero loads. A shared CheckedChanged handler keeps Button1 disabled while no section box is
' checked.
Imports System.Windows.Forms
Imports StructuralModel
Imports Frame3D.Drawing3D
Imports GeneralTools
Public Class reportSettingsForm

    ''' <summary>
    ''' Must be assigned before the form loads, because the Load handler reads its analysis cases,
    ''' combinations, nodes and elements, and Button1 writes into its reportParameters.
    ''' </summary>
    Public Model As StructuralModel.StructuralModel
    Public ProgramMode As Program_Mode
    ''' <summary>
    ''' Names of the load cases and combinations to report; Button1 copies it into
    ''' LoadCasesCombosToShow, while the unselected list is only used for the count shown in Label1.
    ''' </summary>
    Public SelectedLoadCasesCombos As New List(Of String)
    Public UnSelectedLoadCasesCombos As New List(Of String)
    ''' <summary>
    ''' Checkbox numbers do not follow section order (CheckBox3 is project information, CheckBox1 is
    ''' materials), so check the mapping here before reassigning a box to another section.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        With Model.reportParameters
            .show_ProjectInformation = CheckBox3.Checked
            .show_ModelGeometry = CheckBox4.Checked
            .show_Materials = CheckBox1.Checked
            .show_CrossSections = CheckBox2.Checked
            .show_NodeProperties = CheckBox5.Checked
            .show_FrameElementProperties = CheckBox6.Checked
            .show_LoadCaseDefinitions = CheckBox7.Checked
            .show_TimeHistoryFunctions = CheckBox8.Checked
            .show_ResponseSpectrumFunctions = CheckBox9.Checked
            .show_NodalLoadsAssignments = CheckBox10.Checked
            .show_FrameLoadsAssignments = CheckBox11.Checked
            .show_LoadCOmbinationDefinitions = CheckBox12.Checked
            .show_CalculationParameters = CheckBox13.Checked
            .show_DeformedShape = CheckBox17.Checked
            .show_SupportReactionsDiagram = CheckBox21.Checked
            .show_AxialForceDiagram = CheckBox18.Checked
            .show_ShearForceDiagram = CheckBox19.Checked
            .show_BendingMomentDiagram = CheckBox20.Checked
            .show_DynamicModes = CheckBox14.Checked
            .show_SupportReactions = CheckBox15.Checked
            .show_NodalDisplacements = CheckBox16.Checked
            .show_FrameForces = CheckBox22.Checked
            .show_FrameDeformations = CheckBox23.Checked
            .show_ModalAnalysisInformation = CheckBox24.Checked
            .show_ValuesOnDiagrams = CheckBox25.Checked

            ' A new list is built so that later changes to SelectedLoadCasesCombos through Button5
            ' do not alter the parameters already stored in the model.
            .LoadCasesCombosToShow = New List(Of String)(SelectedLoadCasesCombos)
            ' In Truss and Frame modes the four dynamic sections are forced off whatever the boxes
            ' show; the Load handler already clears and hides them outside Dynamic mode, so this
            ' only acts as a second guard.
            If ProgramMode = Program_Mode.Truss Then
                'not yet for truss
                .show_TimeHistoryFunctions = False
                .show_ResponseSpectrumFunctions = False
                .show_DynamicModes = False
                .show_ModalAnalysisInformation = False
            ElseIf ProgramMode = Program_Mode.Frame Then
                'not yet for frames
                .show_TimeHistoryFunctions = False
                .show_ResponseSpectrumFunctions = False
                .show_DynamicModes = False
                .show_ModalAnalysisInformation = False
            End If
        End With
    End Sub
    ''' <summary>
    ''' Checks boxes 1 to 24 only and leaves CheckBox25 (values on diagrams) as it is; each
    ''' assignment raises the shared CheckedChanged handler, which re-enables Button1.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        CheckBox1.Checked = True
        CheckBox2.Checked = True
        CheckBox3.Checked = True
        CheckBox4.Checked = True
        CheckBox5.Checked = True
        CheckBox6.Checked = True
        CheckBox7.Checked = True
        CheckBox8.Checked = True
        CheckBox9.Checked = True
        CheckBox10.Checked = True
        CheckBox11.Checked = True
        CheckBox12.Checked = True
        CheckBox13.Checked = True
        CheckBox14.Checked = True
        CheckBox15.Checked = True
        CheckBox16.Checked = True
        CheckBox17.Checked = True
        CheckBox18.Checked = True
        CheckBox19.Checked = True
        CheckBox20.Checked = True
        CheckBox21.Checked = True
        CheckBox22.Checked = True
        CheckBox23.Checked = True
        CheckBox24.Checked = True
    End Sub
    ''' <summary>
    ''' Clearing all 24 boxes makes the shared handler disable Button1, so an empty report cannot be
    ''' confirmed; CheckBox25 is not touched.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        CheckBox1.Checked = False
        CheckBox2.Checked = False
        CheckBox3.Checked = False
        CheckBox4.Checked = False
        CheckBox5.Checked = False
        CheckBox6.Checked = False
        CheckBox7.Checked = False
        CheckBox8.Checked = False
        CheckBox9.Checked = False
        CheckBox10.Checked = False
        CheckBox11.Checked = False
        CheckBox12.Checked = False
        CheckBox13.Checked = False
        CheckBox14.Checked = False
        CheckBox15.Checked = False
        CheckBox16.Checked = False
        CheckBox17.Checked = False
        CheckBox18.Checked = False
        CheckBox19.Checked = False
        CheckBox20.Checked = False
        CheckBox21.Checked = False
        CheckBox22.Checked = False
        CheckBox23.Checked = False
        CheckBox24.Checked = False
    End Sub

    ''' <summary>
    ''' Order matters: everything is checked first, and each block below then unchecks and hides
    ''' only the sections the model cannot fill, so sections with no condition stay checked.
    ''' </summary>
    Private Sub reportSettingsForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'first select everything:
        Button3_Click(Me, Nothing)

        'what to show at dynamic and response spectrum analysis functions
        If ProgramMode = Program_Mode.Dynamic Then
            'time history analysis
            If Model.AnalysisCases.FindIndex(Function(u As AnalysisCase) u.Type = AnalysisCase.AnalysisCaseType.TimeHistory) = -1 Then
                ' FindIndex returned -1, meaning no time-history analysis case exists, so the
                ' function section is hidden and left out.
                Panel15.Visible = False
                CheckBox8.Checked = False
            Else
                Panel15.Visible = True
                CheckBox8.Checked = True
            End If

            'response spectrum analysis
            If Model.AnalysisCases.FindIndex(Function(u As AnalysisCase) u.Type = AnalysisCase.AnalysisCaseType.ResponseSpectrum) = -1 Then
                ' Same rule for response spectrum: with no such analysis case, panel and box are
                ' turned off.
                Panel17.Visible = False
                CheckBox9.Checked = False
            Else
                Panel17.Visible = True
                CheckBox9.Checked = True
            End If

            'modal analysis
            If Model.AnalysisModel.ModesFound Then
                ' Both the dynamic-modes section and the modal-analysis-information section depend
                ' on ModesFound, so they are shown or hidden together.
                Panel16.Visible = True
                CheckBox14.Checked = True

                Panel24.Visible = True
                CheckBox24.Checked = True
            Else
                Panel16.Visible = False
                CheckBox14.Checked = False

                Panel24.Visible = False
                CheckBox24.Checked = False
            End If

        Else
            ' Outside Dynamic mode all four dynamic sections are hidden and unchecked, whatever
            ' the analysis cases contain.
            Panel15.Visible = False
            CheckBox8.Checked = False
            Panel17.Visible = False
            CheckBox9.Checked = False
            Panel16.Visible = False
            CheckBox14.Checked = False

            Panel24.Visible = False
            CheckBox24.Checked = False

        End If

        'load combination definitions
        If Model.LoadCombinations.Count > 0 Then
            ' The combination definitions section is offered only when at least one load
            ' combination exists.
            Panel2.Visible = True
            CheckBox12.Checked = True
        Else
            Panel2.Visible = False
            CheckBox12.Checked = False
        End If

        'show nodal loads
        Dim showNodalLoads As Boolean = False
        ' The search stops at the first node load with a nonzero force, moment or initial
        ' displacement. The inner Exit For leaves only the load loop, so the check after it is
        ' needed to end the node loop. For example, if only the second load of one node has Px =
        ' 2, both loops end there and the section is shown.
        For Each nd As Node In Model.Nodes
            For Each loadCase In nd.Loads
                If loadCase.Mz <> 0 Or loadCase.Py <> 0 Or loadCase.Px <> 0 Or
                    loadCase.initialDx <> 0 Or loadCase.initialDy <> 0 Or loadCase.initialRz <> 0 Then
                    showNodalLoads = True
                    Exit For
                End If
            Next
            If showNodalLoads Then Exit For
        Next
        ' When every nodal load component is zero, or there are no nodes, the flag stays False and
        ' the section is hidden and unchecked.
        Panel19.Visible = showNodalLoads
        CheckBox10.Checked = showNodalLoads

        'show frame loads
        Dim showFrameLoads As Boolean = False
        ' OfType keeps only Frame elements, so any other element type in Model.Elements is
        ' skipped.
        For Each elmnt As Frame In Model.Elements.OfType(Of Frame)()
            For Each loadCase In elmnt.Loads
                ' AndAlso guards the trapezoidal and uniform loads, which may be Nothing; a load
                ' case counts as nonzero when either trapezoid end value or the uniform value
                ' differs from zero.
                If loadCase.TemperatureDT <> 0 Or loadCase.TemperatureGradient <> 0 Or
                    (loadCase.TrapezoidalLoad IsNot Nothing AndAlso (loadCase.TrapezoidalLoad.loadStarting <> 0 Or loadCase.TrapezoidalLoad.loadEnding <> 0)) Or
                    (loadCase.UniformLoad IsNot Nothing AndAlso loadCase.UniformLoad.load <> 0) Then
                    showFrameLoads = True
                    Exit For
                Else
                    ' Span loads are scanned only when the distributed and temperature values are
                    ' all zero. Once one has a nonzero component the flag stays True, and the
                    ' check after the load loop ends the frame loop.
                    For Each spanLoad As SpanLoad In loadCase.SpanLoads
                        If spanLoad.Mz <> 0 Or spanLoad.Px <> 0 Or spanLoad.Py <> 0 Then
                            showFrameLoads = True
                            Exit For
                        End If
                    Next
                End If
            Next
            If showFrameLoads Then Exit For
        Next
        Panel21.Visible = showFrameLoads
        CheckBox11.Checked = showFrameLoads

        'how many load cases are selected
        Label1.Text = SelectedLoadCasesCombos.Count & " of " & SelectedLoadCasesCombos.Count + UnSelectedLoadCasesCombos.Count & " load cases/combinations selected"

        ' Button1 gets the focus so Enter confirms at once; Button1 and Button2 are then passed to
        ' CenterButtonsOnControl together with the form.
        Button1.Select()
        CenterButtonsOnControl(Me, Button1, Button2)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' The dialog gets copies of both lists, so cancelling it or backing out leaves this form's
        ' selection unchanged.
        Dim selectLoadsCasesCombos As New selectLoadCasesForm
        With selectLoadsCasesCombos
            .Model = Model
            .SelectedLoadCasesCombos = New List(Of String)(SelectedLoadCasesCombos)
            .UnSelectedLoadCasesCombos = New List(Of String)(UnSelectedLoadCasesCombos)
            If selectLoadsCasesCombos.ShowDialog() = Windows.Forms.DialogResult.OK Then 'use ShowDialog here instead of ShowDialog(Me) because if showDialog(me) used the apparent size is much larger
                ' An empty selection is accepted only after the user answers Yes. On No the method
                ' exits before the lists and label change, so the previous selection stays.
                If .SelectedLoadCasesCombos.Count = 0 AndAlso MessageBox.Show("No load cases/combinations selected, continue?", _
                    "Load cases/combos for report", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Exit Sub
                End If

                ' Copies are taken again so this form does not share list instances with the
                ' closed dialog.
                SelectedLoadCasesCombos = New List(Of String)(.SelectedLoadCasesCombos)
                UnSelectedLoadCasesCombos = New List(Of String)(.UnSelectedLoadCasesCombos)

                ' For example, 3 selected and 5 unselected gives "3 of 8 load cases/combinations
                ' selected".
                Label1.Text = .SelectedLoadCasesCombos.Count & " of " & .UnSelectedLoadCasesCombos.Count + .SelectedLoadCasesCombos.Count & " load cases/combinations selected"
            End If

        End With

    End Sub

    ''' <summary>
    ''' Shared by boxes 1 to 24 but not CheckBox25, so the values-on-diagrams option alone never
    ''' enables Button1.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged, CheckBox2.CheckedChanged, CheckBox3.CheckedChanged, CheckBox4.CheckedChanged, CheckBox5.CheckedChanged, CheckBox6.CheckedChanged, CheckBox7.CheckedChanged, CheckBox8.CheckedChanged, CheckBox9.CheckedChanged, CheckBox10.CheckedChanged, CheckBox11.CheckedChanged, CheckBox12.CheckedChanged, CheckBox23.CheckedChanged, _
CheckBox13.CheckedChanged, CheckBox14.CheckedChanged, CheckBox15.CheckedChanged, CheckBox16.CheckedChanged, CheckBox17.CheckedChanged, CheckBox18.CheckedChanged, CheckBox19.CheckedChanged, CheckBox20.CheckedChanged, CheckBox21.CheckedChanged, CheckBox22.CheckedChanged, CheckBox24.CheckedChanged
        If CheckBox1.Checked = False And CheckBox2.Checked = False And CheckBox3.Checked = False And CheckBox4.Checked = False And CheckBox5.Checked = False And
            CheckBox6.Checked = False And CheckBox7.Checked = False And CheckBox8.Checked = False And CheckBox9.Checked = False And CheckBox10.Checked = False And
            CheckBox11.Checked = False And CheckBox12.Checked = False And CheckBox13.Checked = False And CheckBox14.Checked = False And CheckBox15.Checked = False And
            CheckBox16.Checked = False And CheckBox17.Checked = False And CheckBox18.Checked = False And CheckBox19.Checked = False And CheckBox20.Checked = False And
            CheckBox21.Checked = False And CheckBox22.Checked = False And CheckBox23.Checked = False And CheckBox24.Checked = False Then
            Button1.Enabled = False
        Else
            Button1.Enabled = True
        End If
    End Sub

    Private Sub ViewOptionsForm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        HelpRequest()
        ' Cancelling the event stops Windows Forms from entering its context-help cursor mode
        ' after the help file is opened.
        e.Cancel = True
    End Sub
    Private Sub ViewOptionsForm_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        HelpRequest()
    End Sub

    ''' <summary>
    ''' Opens the compiled help file in the application's startup folder at the report settings
    ''' topic; F1 and the title-bar help button both lead here.
    ''' </summary>
    Private Sub HelpRequest()
        Help.ShowHelp(Me, Application.StartupPath & "\FrameAnalysis2D.chm", _
                  HelpNavigator.Topic, "Report-settings.html")
    End Sub

    Private Sub Panel10_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel10.Paint

    End Sub

    Private Sub Panel8_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel8.Paint

    End Sub

    Private Sub Panel7_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel7.Paint

    End Sub
End Class
