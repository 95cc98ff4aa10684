Imports System.Reflection
Imports FrameAnalysis
Imports StructuralModel

''' <summary>
''' Scenarios of the Analysis menu and the results view, each from the program's start.
''' The model is built through the model's API as the canvas builds it (a truss's members are
''' frames released at both ends); the second load case, the non-linear static case and the
''' combinations are put into the model as the load-case and combination dialogs would.
''' </summary>
Public Class AnalysisScenarios

    ' The wall truss: pinned at A (0,0) and B (0,3), panel points C (4,0), D (4,3), E (8,0),
    ' members 1 AC, 2 CE, 3 BD, 4 DE, 5 CD, 6 BC; in "Load case 1" 20 kN down at C and 10 kN down
    ' at E.
    Private Shared Sub BuildTruss(form As Form1, Optional supported As Boolean = True)
        Dim m = form.Model
        Dim lc1 = m.AnalysisCases(0)
        Dim nodes = {AddNode(m, 0, 0), AddNode(m, 0, 3), AddNode(m, 4, 0), AddNode(m, 4, 3), AddNode(m, 8, 0)}
        AddMembers(m, nodes, {(0, 2), (2, 4), (1, 3), (3, 4), (2, 3), (1, 2)})
        If supported Then
            For Each n In {nodes(0), nodes(1)}
                n.Supports.supportTx = True
                n.Supports.supportTy = True
            Next
        End If
        NodalLoad(nodes(2), lc1).Py = -20
        NodalLoad(nodes(4), lc1).Py = -10
        form.PossibleModelChange()
        form.UserControl11.FullZoom(True)
    End Sub

    ' Members between the nodes of each pair of indexes, released at both ends.
    Private Shared Sub AddMembers(m As StructuralModel.StructuralModel, nodes As Node(), pairs As (Integer, Integer)())
        For Each ends In pairs
            Dim f As New Frame With {.startingNode = nodes(ends.Item1), .endingNode = nodes(ends.Item2), .Units = m.units, .ID = m.Elements.Count + 1,
                                     .Material = m.Materials(0), .Section = m.ElementSections(0), .CurrentLoadCase = m.AnalysisCases(0)}
            f.Releases.StartRz = True
            f.Releases.EndRz = True
            m.Elements.Add(f)
        Next
        m.SyncFramesCablesAndNodesWithLoads()
    End Sub

    Private Shared Function AddNode(m As StructuralModel.StructuralModel, x As Double, y As Double) As Node
        Dim n As New Node With {.x = x, .y = y, .Units = m.units, .ID = m.Nodes.Count + 1, .CurrentLoadCase = m.AnalysisCases(0)}
        m.Nodes.Add(n)
        Return n
    End Function

    Private Shared Function NodalLoad(n As Node, c As AnalysisCase) As NodalLoads
        Return n.Loads.Find(Function(l) l.CorrespondingAnalyisCase Is c)
    End Function

    ' A combination of the given type of (factor, case) pairs, as the combination dialog makes it.
    Private Shared Function Combination(name As String, type As LoadCombination.LoadCombinationType, ParamArray parts() As (Double, AnalysisCase)) As LoadCombination
        Dim combo As New LoadCombination With {.Name = name, .Type = type}
        For Each p In parts
            combo.Cases.Add(New LoadComboCase With {.factor = p.Item1, .lcase = p.Item2})
        Next
        Return combo
    End Function

    ' The non-linear static case "P-Delta" of Load case 1's loads, as the load-case dialog adds it.
    Private Shared Sub AddNonLinearCase(form As Form1)
        Dim m = form.Model
        m.AnalysisCases.Add(New NonLinearStatic_case With {.Name = "P-Delta", .Units = m.units,
                            .LoadsApplied = Combination("", LoadCombination.LoadCombinationType.Add, (1.0, m.AnalysisCases(0)))})
        form.PossibleModelChange()
    End Sub

    Private Shared cancelNextRun, tickAutoHide As Boolean

    ' Watches the analysis window for the rest of the scenario (it is one window that every run
    ' shows again): once a run has ended, writes what it says and closes it; with cancelNextRun,
    ' cancels the run as soon as it shows progress; with tickAutoHide, ticks its box first.
    Friend Shared Sub WatchAnalysisWindow()
        Dim t As New Timer With {.Interval = 20}
        AddHandler t.Tick,
            Sub()
                Dim f = Application.OpenForms.OfType(Of WaitForAnalysisForm).FirstOrDefault(Function(x) x.Visible)
                If f Is Nothing Then Exit Sub
                If f.CancelAnalysisorClose_Button.Text = "Close" Then
                    Say("analysis window: " & f.Label1.Text)
                    Say("analysis log: " & f.TextBox1.Text.Replace(vbCrLf, " | "))
                    If tickAutoHide Then f.CheckBox1.Checked = True
                    f.CancelAnalysisorClose_Button.PerformClick()
                ElseIf cancelNextRun AndAlso f.ProgressBar2.Value > 0 Then
                    cancelNextRun = False
                    Say("cancel at progress " & f.ProgressBar2.Value & " of " & f.ProgressBar2.Maximum)
                    f.CancelAnalysisorClose_Button.PerformClick()
                End If
            End Sub
        t.Start()
    End Sub

    ' A key pressed in the main window (KeyPreview passes it to the window first).
    Private Shared Sub Press(form As Form1, key As Keys)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {New KeyEventArgs(key)})
    End Sub

    ' A right click on the results canvas at the model point (x, y).
    Private Shared Sub RightClick(form As Form1, x As Double, y As Double)
        Dim canvas = form.UserControl12
        Dim p As Drawing.Point
        With canvas.DrawingParams
            p = New Drawing.Point(CInt((x - .xmin) * .sx), CInt((.ymax - y) * .sy))
        End With
        GetType(Control).GetMethod("OnMouseMove", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(canvas, {New MouseEventArgs(MouseButtons.None, 0, p.X, p.Y, 0)})
        GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(canvas, {New MouseEventArgs(MouseButtons.Right, 1, p.X, p.Y, 0)})
    End Sub

    Private Shared Sub SayRows(title As String, grid As DataGridView)
        Say(title & ": " & String.Join(" | ", grid.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText)))
        For Each row As DataGridViewRow In grid.Rows
            Say(title & ": " & String.Join(" | ", row.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value))))
        Next
    End Sub

    ' Opens by right click the results window of the node at (x, y) (T NodeResultsForm) or of the
    ' member through it (FrameResultsForm), writes its table and closes it.
    Friend Shared Sub ResultsWindow(Of T As Form)(form As Form1, x As Double, y As Double)
        Answer(Of T)(Sub(f)
                         SayRows(f.Text, f.Controls.OfType(Of DataGridView).First)
                         f.Close()
                     End Sub)
        RightClick(form, x, y)
    End Sub

    ' The axial force at the start of each member, as the diagram of the shown results draws it.
    Private Shared Sub SayAxialForceDiagram(form As Form1)
        Dim r = form.UserControl12.CurrentResults
        For Each f As Frame In form.Model.Elements
            Dim s = f.diagramPts_AxialForce.Find(Function(d) d.case_or_combo.NameOfCaseOrCombo = r.NameOfCaseOrCombo AndAlso d.case_or_combo.StepNr = r.StepNr)
            Say("axial force diagram " & f.ID & ": " & s.pts_max(0)(0).ToString("0.000"))
        Next
    End Sub

    Public Shared Sub TrussRunWithF5(form As Form1)
        BuildTruss(form)
        WatchAnalysisWindow()
        Press(form, Keys.F5)
        Say("results tab: " & (form.TabControl2.SelectedTab Is form.TabPage4) & ", showing " & CStr(form.ToolStripComboBox6.SelectedItem))
        form.ToolStripButton106.PerformClick()
        Say("reactions shown: " & form.UserControl12.DrawingParams.showReactions)
        ResultsWindow(Of NodeResultsForm)(form, 0, 0)
        ResultsWindow(Of NodeResultsForm)(form, 0, 3)
        form.ToolStripButton104.PerformClick()
        Say("axial force diagram shown: " & form.UserControl12.DrawingParams.showAxialForceDiagram)
        SayAxialForceDiagram(form)
        ResultsWindow(Of FrameResultsForm)(form, 2, 1.5)
        form.ToolStripButton37.PerformClick()
        Say("values on the diagrams: " & form.UserControl12.DrawingParams.showValuesElementResultDiagrams)
    End Sub

    Public Shared Sub NonLinearCase(form As Form1)
        BuildTruss(form)
        AddNonLinearCase(form)
        Answer(Of CalculationParametersForm)(Sub(f)
                                                 f.NumericUpDown1.Value = 4
                                                 f.Button1.PerformClick()
                                             End Sub)
        form.CalculationParametersToolStripMenuItem.PerformClick()
        Say("load steps: " & form.Model.Parameters.loadSteps_NL)
        WatchAnalysisWindow()
        form.RunAnalysisToolStripMenuItem.PerformClick()
        form.ToolStripComboBox6.SelectedItem = "P-Delta"
        Say("step: " & form.NumericUpDown1.Value & ", step panel: " & form.TableLayoutPanel19.Visible)
        form.ToolStripButton104.PerformClick()
        SayAxialForceDiagram(form)
        ResultsWindow(Of NodeResultsForm)(form, 0, 3)
        ResultsWindow(Of FrameResultsForm)(form, 2, 1.5)
    End Sub

    ' A Pratt truss of four 3 m panels, 3 m high: L0 (0,0) pinned, L1 (3,0), L2 (6,0), L3 (9,0),
    ' L4 (12,0) on a roller, U1 (3,3), U2 (6,3), U3 (9,3); members 1-4 the bottom chord, 5 L0U1,
    ' 6 U1U2, 7 U2U3, 8 U3L4, 9-11 the verticals L1U1, L2U2, L3U3, 12 U1L2, 13 U3L2; 20 kN down at
    ' L2 leaves the verticals force-free. The P-Delta case of it, run in its default load steps.
    Public Shared Sub PrattTrussNonLinearCase(form As Form1)
        Dim m = form.Model
        Dim nodes = {AddNode(m, 0, 0), AddNode(m, 3, 0), AddNode(m, 6, 0), AddNode(m, 9, 0), AddNode(m, 12, 0), AddNode(m, 3, 3), AddNode(m, 6, 3), AddNode(m, 9, 3)}
        AddMembers(m, nodes, {(0, 1), (1, 2), (2, 3), (3, 4), (0, 5), (5, 6), (6, 7), (7, 4), (1, 5), (2, 6), (3, 7), (5, 2), (7, 2)})
        nodes(0).Supports.supportTx = True
        nodes(0).Supports.supportTy = True
        nodes(4).Supports.supportTy = True
        NodalLoad(nodes(2), m.AnalysisCases(0)).Py = -20
        AddNonLinearCase(form)
        form.UserControl11.FullZoom(True)
        WatchAnalysisWindow()
        form.RunAnalysisToolStripMenuItem.PerformClick()
        form.ToolStripButton104.PerformClick()
        For Each c In {"Load case 1", "P-Delta"}
            form.ToolStripComboBox6.SelectedItem = c
            Say(c & ", step " & form.NumericUpDown1.Value)
            SayAxialForceDiagram(form)
        Next
    End Sub

    ' Load case 2: 15 kN to the right at E; "Combination 1" = 1.35 Load case 1 + 1.5 Load case 2;
    ' "Envelope" of the two cases.
    Public Shared Sub CombinationOfTwoCases(form As Form1)
        BuildTruss(form)
        Dim m = form.Model
        Dim lc2 As New LinearStatic_case With {.Name = "Load case 2", .Units = m.units}
        m.AnalysisCases.Add(lc2)
        m.SyncFramesCablesAndNodesWithLoads()
        NodalLoad(m.Nodes(4), lc2).Px = 15
        m.LoadCombinations.Add(Combination("Combination 1", LoadCombination.LoadCombinationType.Add, (1.35, m.AnalysisCases(0)), (1.5, lc2)))
        m.LoadCombinations.Add(Combination("Envelope", LoadCombination.LoadCombinationType.Envelope, (1.0, m.AnalysisCases(0)), (1.0, lc2)))
        form.PossibleModelChange()
        WatchAnalysisWindow()
        form.ToolStripButton68.PerformClick()
        form.ToolStripComboBox6.SelectedItem = "Combination 1"
        form.ToolStripButton104.PerformClick()
        SayAxialForceDiagram(form)
        ResultsWindow(Of NodeResultsForm)(form, 0, 0)
        ResultsWindow(Of NodeResultsForm)(form, 0, 3)
        Answer(Of ResultsTablesForm)(Sub(f)
                                         f.ListBox1.ClearSelected()
                                         f.ListBox1.SelectedItem = "Combination 1"
                                         f.ComboBox1.SelectedIndex = 2
                                         SayRows("frame forces table", f.DataGridView1)
                                         f.Close()
                                     End Sub)
        form.ToolStripButton6.PerformClick()
        ' the envelope: its min/max menu, and the node window shows the minimum that is chosen
        form.ToolStripComboBox6.SelectedItem = "Envelope"
        Say("min/max menu: " & form.ToolStripDropDownButton3.Visible)
        form.ShowMinimumValuesToolStripMenuItem.Checked = True
        ResultsWindow(Of NodeResultsForm)(form, 0, 3)
    End Sub

    Public Shared Sub DeleteResultsAndRunAgain(form As Form1)
        BuildTruss(form)
        WatchAnalysisWindow()
        Press(form, Keys.F5)
        Press(form, Keys.F5)
        form.ToolStripMenuItem72.PerformClick()
        Say("after delete: results tab " & form.TabControl2.TabPages.Contains(form.TabPage4) & ", model tab " & (form.TabControl2.SelectedIndex = 0) &
            ", results tables " & form.ToolStripMenuItem11.Enabled & ", delete item " & form.ToolStripMenuItem72.Visible)
        Press(form, Keys.F5)
        Say("after the new run: results tab " & form.TabControl2.TabPages.Contains(form.TabPage4) & ", results tables " & form.ToolStripMenuItem11.Enabled)
        ResultsWindow(Of NodeResultsForm)(form, 0, 3)
    End Sub

    Public Shared Sub CancelRun(form As Form1)
        BuildTruss(form)
        AddNonLinearCase(form)
        form.Model.Parameters.loadSteps_NL = 20000
        WatchAnalysisWindow()
        cancelNextRun = True
        form.RunAnalysisToolStripMenuItem.PerformClick()
        Say("after cancel: results " & form.Model.AnalysisComplete & ", results tab " & form.TabControl2.TabPages.Contains(form.TabPage4) &
            ", status " & form.ToolStripStatusLabel3.Text)
        form.Model.Parameters.loadSteps_NL = 2
        form.RunAnalysisToolStripMenuItem.PerformClick()
        Say("the next run: results " & form.Model.AnalysisComplete)
    End Sub

    Public Shared Sub NoSupports(form As Form1)
        BuildTruss(form, False)
        WatchAnalysisWindow()
        form.RunAnalysisToolStripMenuItem.PerformClick()
        Say("results tab: " & form.TabControl2.TabPages.Contains(form.TabPage4) & ", results " & form.Model.AnalysisComplete)
    End Sub

    ' The box ticked after a run: the next successful run closes its window by itself (and the
    ' choice is kept); a failed one still shows why.
    Public Shared Sub AutoHide(form As Form1)
        BuildTruss(form)
        WatchAnalysisWindow()
        tickAutoHide = True
        Press(form, Keys.F5)
        tickAutoHide = False
        Say("setting: " & GetSetting("2D Frame Analysis", "Preferences", "Auto hide Analysis form", ""))
        form.ToolStripMenuItem72.PerformClick()
        Say("second run")
        Press(form, Keys.F5)
        Say("results: " & form.Model.AnalysisComplete)
        For Each n In form.Model.Nodes
            n.Supports.supportTx = False
            n.Supports.supportTy = False
        Next
        form.PossibleModelChange()
        Press(form, Keys.F5)
    End Sub

    ' A value that is not a positive number is refused; accepted parameters change the model, so
    ' its results go.
    Public Shared Sub CalculationParameters(form As Form1)
        BuildTruss(form)
        WatchAnalysisWindow()
        Press(form, Keys.F5)
        ' (the refusal's message box is answered once this handler has returned)
        Answer(Of CalculationParametersForm)(Sub(f) f.BeginInvoke(
                                                 Sub()
                                                     f.TextBox1.Text = "abc"
                                                     f.Button1.PerformClick()
                                                     Say("still open: " & f.Visible)
                                                     f.TextBox1.Text = "1E-05"
                                                     f.NumericUpDown2.Value = 30
                                                     f.ComboBox1.SelectedIndex = 2
                                                     f.Button1.PerformClick()
                                                 End Sub))
        form.CalculationParametersToolStripMenuItem.PerformClick()
        With form.Model.Parameters
            Say("parameters: " & .convergenceTolerance & ", " & .iterationsPerLoadStep_NL & ", " & .NL_static_StiffnessMatrixUpdateMethod.ToString)
        End With
        Say("results: " & form.Model.AnalysisComplete & ", results tab " & form.TabControl2.TabPages.Contains(form.TabPage4))
    End Sub

    ' Four equal segments a frame: the frame window lists five locations; the results stay. A
    ' location beyond a frame's end is refused, one that the table writes as its length is its end.
    Public Shared Sub ResultsLocations(form As Form1)
        BuildTruss(form)
        WatchAnalysisWindow()
        Press(form, Keys.F5)
        Answer(Of ResultsLocationsForm)(Sub(f) f.BeginInvoke(
                                            Sub()
                                                f.DataGridView1.Rows(0).Cells(2).Value = "0; 9"
                                                f.Button1.PerformClick()
                                                Say("still open: " & f.Visible)
                                                f.Button3.PerformClick()
                                                f.DataGridView1.Rows(1).Cells(2).Value = "0; 4.0004"
                                                f.Button1.PerformClick()
                                            End Sub))
        form.ToolStripButton48.PerformClick()
        Say("results: " & form.Model.AnalysisComplete & ", frame 2 at " & String.Join(", ", CType(form.Model.Elements(1), Frame).Stations_User_consistentUnits))
        ResultsWindow(Of FrameResultsForm)(form, 2, 0)
    End Sub

End Class
