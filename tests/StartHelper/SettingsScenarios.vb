Imports System.Drawing
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Windows.Forms
Imports FrameAnalysis

''' <summary>
''' The calculation report and the Settings jobs, each from the program's start on a
''' truss drawn on the canvas and analysed with Run Analysis: members (0,0)-(2,0), (2,0)-(4,0),
''' (0,0)-(2,2), (2,2)-(4,0), (2,0)-(2,2), a hinge at (0,0), a roller at (4,0), 10 kN down at (2,2).
''' SettingsTests runs them.
''' </summary>
Public Class SettingsScenarios

    ''' <summary>
    ''' Builds and analyses the shared truss. Each toolbar button picks a tool that the next canvas
    ''' click applies at that node, so every button click comes before its ClickAt. The "-10" prompt
    ''' answer is set up before the click at (2,2).
    ''' </summary>
    Private Shared Sub AnalysedTruss(form As Form1)
        ' The twenty numbers are five members, each given as x1, y1, x2, y2 in turn.
        ModellingScenarios.DrawFrames(form, 0, 0, 2, 0, 2, 0, 4, 0, 0, 0, 2, 2, 2, 2, 4, 0, 2, 0, 2, 2)
        form.ToolStripButton24.PerformClick()
        ModellingScenarios.ClickAt(form, 0, 0)
        form.ToolStripButton18.PerformClick()
        ModellingScenarios.ClickAt(form, 4, 0)
        form.ToolStripButton21.PerformClick()
        ModellingScenarios.Prompt("-10")
        ModellingScenarios.ClickAt(form, 2, 2)
        form.ToolStripButton2.PerformClick() ' back to adding frames: the canvas leaves the load tool
        ' The analysis-window watcher is set up before Run Analysis is clicked, so it is in place
        ' when that window appears.
        AnalysisScenarios.WatchAnalysisWindow()
        form.RunAnalysisToolStripMenuItem.PerformClick()
        Say("analysed: " & form.Model.AnalysisComplete)
    End Sub

    Private Shared Function Table(tables As Tables, name As String) As DataTable
        ' Returns the DataSource of the first report table with the given name. When no table has
        ' that name, the ?. gives Nothing instead of throwing.
        Return tables.FirstOrDefault(Function(t) t.Name = name)?.DataSource
    End Function

    ''' <summary>
    ''' Materials and cross sections switched off in the report settings; a stale file in the
    ''' report's temporary-files folder.
    ''' </summary>
    Public Shared Sub ReportWithSectionsOff(form As Form1)
        AnalysedTruss(form)
        ' An empty file is planted in the temporary-files folder before the report runs, so the
        ' watcher can later print whether making the report removed it. CreateDirectory does
        ' nothing when the folder already exists.
        Dim stale = Path.Combine(form.workingFolder, "Report temporary files", "old.jpg")
        Directory.CreateDirectory(Path.GetDirectoryName(stale))
        File.WriteAllText(stale, "")
        ' The settings-form answer is registered before the report menu click that opens the form.
        Answer(Of ReportCreator.reportSettingsForm)(Sub(f)
                                                        ' Controls.Find searches all nested children, and
                                                        ' the first match is taken. An absent name throws on
                                                        ' the index.
                                                        Dim find = Function(name As String) f.Controls.Find(name, True)(0)
                                                        Say("settings: " & find("Label1").Text)
                                                        ' F1: the form's help topic (the help file is not shipped)
                                                        GetType(Control).GetMethod("OnHelpRequested", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {New HelpEventArgs(Point.Empty)})
                                                        Say("help asked, still open: " & f.Visible)
                                                        CType(find("CheckBox1"), CheckBox).Checked = False ' Materials
                                                        CType(find("CheckBox2"), CheckBox).Checked = False ' Cross sections
                                                        CType(find("Button1"), Button).PerformClick() ' OK
                                                    End Sub)
        ' Polls every 50 ms. Tick runs on the UI thread, so it can read and close forms while the
        ' report menu click is still in progress.
        Dim watch As New Timer With {.Interval = 50}
        AddHandler watch.Tick,
            Sub()
                ' Each guard exits and retries on the next tick while there is no visible report
                ' yet, the wait form is still visible, or the viewer has no report. The report is
                ' read only once all three pass.
                Dim report = Application.OpenForms.OfType(Of ReportCreator.ReportForm).FirstOrDefault(Function(r) r.Visible)
                If report Is Nothing OrElse Application.OpenForms.OfType(Of ReportCreator.WaitForm).Any(Function(w) w.Visible) Then Exit Sub
                ' Single expects exactly one viewer placed directly on the report form and throws
                ' otherwise.
                Dim viewer = report.Controls.OfType(Of CrystalReportViewer).Single
                If viewer.ReportSource Is Nothing Then Exit Sub
                ' Stopped first, so later ticks do not read or close the report a second time.
                watch.Stop()
                Dim tables = CType(viewer.ReportSource, ReportDocument).Database.Tables
                ' Only tables that received a data source are listed, so the switched-off sections
                ' show up by their absence.
                Say("tables: " & String.Join(", ", tables.Where(Function(t) t.DataSource IsNot Nothing).Select(Function(t) t.Name)))
                For Each r As DataRow In Table(tables, "SupportReactions").Rows
                    Say("reaction: " & String.Join(" | ", {r("Load"), r("Node"), r("maxFx"), r("maxFy")}))
                Next
                ' ShowExportButton is read while the report form is still open, just before it is
                ' closed.
                Say("stale file: " & File.Exists(stale) & ", export button: " & viewer.ShowExportButton)
                report.Close()
            End Sub
        ' Started before the menu click, because the report appears during that click; "report
        ' closed" prints only after the timer has closed it.
        watch.Start()
        form.AnalysisReportToolStripMenuItem.PerformClick()
        Say("report closed")
    End Sub

    Private Shared Sub SayUnits(form As Form1)
        ' The loaded node is the first one with a non-zero vertical load; in this truss that is
        ' the node at (2,2).
        Dim n = form.Model.Nodes.Find(Function(x) x.Loads.Exists(Function(l) l.Py <> 0))
        ' Reads what the main window shows, so a unit switch is checked on screen as well as in
        ' the model.
        Say(form.ToolStripDropDownButton1.Text & " / " & form.TextBox2.Text & " / grid " & form.ToolStripTextBox1.Text & " " & form.ToolStripLabel2.Text)
        ' Prints the load with three decimals in the node's own force unit, so a converted value
        ' shows its new number and unit together.
        Say("loaded node: " & n.Details & ", Py " & n.Loads.Find(Function(l) l.Py <> 0).Py.ToString("0.000") & " " & n.Units.Force_string)
        Say("nodes grid: " & String.Join(" ; ", form.DataGridView8.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value))))
        Say("results: " & form.Model.AnalysisComplete)
        ' Expects a section named "Rect Section" in the model.
        Say("Rect Section Wely: " & form.Model.ElementSections.Find(Function(s) s.Name = "Rect Section").Wely.ToString("0.00") & " " & form.Model.units.SectionModuli_string)
    End Sub

    ''' <summary>
    ''' Switches units, reads them, then returns to the default metric set while the results tab and
    ''' a node results window are open. The second reading therefore shows the way back with results
    ''' on display.
    ''' </summary>
    Public Shared Sub UnitsUSAndBack(form As Form1)
        AnalysedTruss(form)
        form.ToolStripMenuItem3.PerformClick()
        SayUnits(form)
        form.TabControl2.SelectedTab = form.TabPage4
        AnalysisScenarios.ResultsWindow(Of NodeResultsForm)(form, 0, 0)
        form.DefaultMetricToolStripMenuItem.PerformClick()
        SayUnits(form)
    End Sub

    ''' <summary>
    ''' The units dialog answer (force "N", then OK) is armed before the menu click that opens the
    ''' dialog. The moment unit is printed separately to show what the force change did to it.
    ''' </summary>
    Public Shared Sub CustomForceUnit(form As Form1)
        AnalysedTruss(form)
        Answer(Of UnitsForm)(Sub(f)
                                 f.Boxes("Force").SelectedItem = "N"
                                 f.OKButton.PerformClick()
                             End Sub)
        form.ToolStripMenuItem24.PerformClick()
        SayUnits(form)
        Say("moment unit: " & form.Model.units.Moment_string)
        Answer(Of UnitsDetailsForm)(Sub(f)
                                        ' The details dialog holds one TableLayoutPanel. Its first
                                        ' two rows are read, column 0 then column 1, before OK.
                                        Dim table = f.Controls.OfType(Of TableLayoutPanel).Single
                                        For row = 0 To 1
                                            Say("details: " & table.GetControlFromPosition(0, row).Text & " " & table.GetControlFromPosition(1, row).Text)
                                        Next
                                        f.OKButton.PerformClick()
                                    End Sub)
        form.DetailsToolStripMenuItem.PerformClick()
    End Sub

    ' Every unit of the default US set chosen by hand in the units dialog: those are the US units.
    Public Shared Sub USUnitsChosenOneByOne(form As Form1)
        AnalysedTruss(form)
        ' Nineteen units are assigned by position: entry i goes to the i-th box as Boxes.Values
        ' yields them, so this order must follow the dialog's box order.
        Dim us = {"kip", "ft", "rad", "in", "in", "in2", "in4", "in3", "kip", "ft", "kip", "ft", "kip", "ft3", "ksi", "ksi", "C", "ft/s2", "tons (imperial)"}
        Answer(Of UnitsForm)(Sub(f)
                                 For i = 0 To us.Length - 1
                                     f.Boxes.Values(i).SelectedItem = us(i)
                                 Next
                                 f.OKButton.PerformClick()
                             End Sub)
        form.ToolStripMenuItem2.PerformClick()
        SayUnits(form)
    End Sub

    Public Shared Sub GridColourAndFactoryDefaults(form As Form1)
        AnalysedTruss(form)
        ' The first OK tries a grid distance of -1 and prints ErrorLabel and whether DialogResult
        ' stayed None. Then 2 is entered and OK is pressed again with the red colour.
        Answer(Of PreferencesForm)(Sub(f)
                                       f.Options.Grid_Color = Color.Red
                                       f.Options.GridDistance = -1
                                       f.OKButton.PerformClick()
                                       Say("grid distance -1: " & f.ErrorLabel.Text & " open " & (f.DialogResult = DialogResult.None))
                                       f.Options.GridDistance = 2
                                       f.OKButton.PerformClick()
                                   End Sub)
        form.ViewOptionsToolStripMenuItem.PerformClick()
        ' Read from the model's view options after the dialog has closed, to see whether the
        ' accepted values reached the model.
        Say("grid colour: " & form.Model.UserViewOptions.Grid_Color.Name & ", distance " & form.Model.UserViewOptions.GridDistance)
        ' The confirmation is answered Yes before the reset click that raises it.
        AnswerMessage("Yes")
        form.ResetToFactoryDefaultSettingsToolStripMenuItem.PerformClick()
        ' Prints the colour as ARGB hex, and whether the results survived the factory reset.
        Say("after reset: " & form.Model.UserViewOptions.Grid_Color.ToArgb.ToString("X") & ", results " & form.Model.AnalysisComplete)
    End Sub

    ''' <summary>
    ''' Prints each model-canvas drawing flag beside its menu tick, so any mismatch between canvas
    ''' and menu shows.
    ''' </summary>
    Private Shared Sub SayFlags(form As Form1)
        With form.UserControl11.DrawingParams
            Say("loads " & .showLoads & " (" & form.LoadsToolStripMenuItem.Checked & "), numbers " & .showElementNames & " (" & form.NumberToolStripMenuItem.Checked & ")")
        End With
    End Sub

    ''' <summary>
    ''' Each item is clicked twice so the flags go off and back on. The results tab then shows which
    ''' canvas the Loads toggle acts on, and the model tab is read again afterwards.
    ''' </summary>
    Public Shared Sub HideLoadsAndNumbers(form As Form1)
        AnalysedTruss(form)
        form.TabControl2.SelectedIndex = 0
        form.LoadsToolStripMenuItem.PerformClick()
        form.NumberToolStripMenuItem.PerformClick()
        SayFlags(form)
        form.LoadsToolStripMenuItem.PerformClick()
        form.NumberToolStripMenuItem.PerformClick()
        SayFlags(form)
        ' on the results tab the toggles act on the results canvas; the model tab shows its own
        form.TabControl2.SelectedTab = form.TabPage4
        Say("results canvas loads " & form.UserControl12.DrawingParams.showLoads & " (" & form.LoadsToolStripMenuItem.Checked & ")")
        form.LoadsToolStripMenuItem.PerformClick()
        Say("results canvas loads " & form.UserControl12.DrawingParams.showLoads & " (" & form.LoadsToolStripMenuItem.Checked & ")")
        form.TabControl2.SelectedIndex = 0
        SayFlags(form)
    End Sub

    ''' <summary>
    ''' Names of the toolbars in the top panel in control order, plus the Parameters menu tick.
    ''' </summary>
    Private Shared Sub SayToolbars(form As Form1)
        Say("toolbars: " & String.Join(", ", form.ToolStripContainer1.TopToolStripPanel.Controls.Cast(Of Control).Select(Function(c) c.Name)) &
            "; Parameters checked " & form.ParametersToolStripMenuItem.Checked)
    End Sub

    Public Shared Sub HideToolbarAndReset(form As Form1)
        AnalysedTruss(form)
        SayToolbars(form)
        form.ParametersToolStripMenuItem.PerformClick()
        SayToolbars(form)
        form.ResetToolbarsToolStripMenuItem1.PerformClick()
        SayToolbars(form)
    End Sub

End Class
