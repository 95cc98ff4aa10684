Option Compare Text

Imports System.IO
Imports CommonClasses
Imports ReportCreator

' The calculation report, the Settings menu (units, preferences, factory defaults), the status
' bar's units menu, the view toggles of the bottom toolbar and its Element info menu, and the
' toolbar context menu (ContextMenuStrip5).
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Calculation report"

    ''' <summary>
    ''' The report settings (sections, and the cases and combinations to show: all at first), then
    ''' the report window. The report deletes every file in its temporary-files folder, so it gets
    ''' a folder of its own.
    ''' </summary>
    Private Sub AnalysisReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AnalysisReportToolStripMenuItem.Click, ToolStripButton7.Click
        Dim names = Model.AnalysisCases.Select(Function(c) c.Name).Concat(Model.LoadCombinations.Select(Function(c) c.Name)).ToList
        Using settings As New reportSettingsForm With {.Model = Model, .ProgramMode = Program_Mode.Truss,
                                                       .SelectedLoadCasesCombos = names, .UnSelectedLoadCasesCombos = New List(Of String)}
            If settings.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        End Using
        Dim tempFolder = workingFolder & "\Report temporary files"
        Directory.CreateDirectory(tempFolder)
        Using report As New ReportForm With {.Model = Model, .programMode = Program_Mode.Truss, .isDemo = Not LicenseIsOK,
                                             .reportFileName = Application.StartupPath & "\reportFrame.rpt", .tempFilesFolder = tempFolder,
                                             .imagesWidth = 800, .imagesHeight = 600, .imageWidth_Graphs = 600, .imageHeight_Graphs = 300,
                                             .MainFormParameters = UserControl11.DrawingParams, .ResultsFormParameters = UserControl12.DrawingParams}
            report.ShowDialog(Me)
        End Using
    End Sub

#End Region

#Region "Units and preferences"

    ''' <summary>
    ''' Changes the model's units (setUnits), converts every value of the model into them and
    ''' shows them; results, kept in consistent units, stay.
    ''' </summary>
    Private Sub ChangeUnits(setUnits As Action(Of Units))
        Dim oldUnits = Model.units.Clone
        setUnits(Model.units)
        Model.ConvertAllData(oldUnits, Model.units)
        SendUnitsTypeToControls()
        PossibleModelChange()
    End Sub

    Private Sub DefaultMetricToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefaultMetricToolStripMenuItem.Click
        ChangeUnits(Sub(u) u.Set_Metric_Units())
    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        ChangeUnits(Sub(u) u.Set_US_Units())
    End Sub

    Private Sub ToolStripMenuItem24_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem24.Click, ToolStripMenuItem2.Click, ToolStripButton55.Click, TextBox2.Click
        Using form As New UnitsForm(Model.units)
            If form.ShowDialog(Me) = DialogResult.OK AndAlso form.Changed Then ChangeUnits(AddressOf form.ApplyTo)
        End Using
    End Sub

    Private Sub DetailsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DetailsToolStripMenuItem.Click
        Using form As New UnitsDetailsForm(Model.units)
            form.ShowDialog(Me)
        End Using
    End Sub

    Private Sub ViewOptionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ViewOptionsToolStripMenuItem.Click, ToolStripButton52.Click
        Using form As New PreferencesForm(Model.UserViewOptions, Model.units.Length)
            If form.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            Model.UserViewOptions = form.Options
        End Using
        SendUnitsTypeToControls()
        PossibleModelChange()
    End Sub

    Private Sub ResetToFactoryDefaultSettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ResetToFactoryDefaultSettingsToolStripMenuItem.Click
        ResetToFactoryDefaultSettings()
    End Sub

#End Region

#Region "View toggles and toolbars"

    ''' <summary>
    ''' The reverse of SendActiveControlDrawingParamsToControls: the active canvas takes the view
    ''' flags the buttons and the Element info menu show, and is drawn again.
    ''' </summary>
    Private Sub ViewToggles_Click(sender As Object, e As EventArgs) Handles ToolStripButton15.Click, ToolStripButton16.Click, ToolStripButton1.Click, ToolStripButton11.Click,
        MaterialToolStripMenuItem.Click, SectionToolStripMenuItem.Click, SupportsToolStripMenuItem.Click, NumberToolStripMenuItem.Click, LoadsToolStripMenuItem.Click,
        LocalAxesToolStripMenuItem.Click, EndReleasesToolStripMenuItem.Click, RigidOffsetsToolStripMenuItem.Click, FrameTooltipsToolStripMenuItem.Click
        With GetActiveControl.DrawingParams
            .viewWireFrame = ToolStripButton15.Checked
            .showLabels = ToolStripButton1.Checked
            .showDimensionLines = ToolStripButton16.Checked
            .SnapToMidPoints = ToolStripButton11.Checked
            .showLocalAxes = LocalAxesToolStripMenuItem.Checked
            .showEndReleases = EndReleasesToolStripMenuItem.Checked
            .showElementNames = NumberToolStripMenuItem.Checked
            .showSection = SectionToolStripMenuItem.Checked
            .showMaterial = MaterialToolStripMenuItem.Checked
            .showFrameTooltips = FrameTooltipsToolStripMenuItem.Checked
            .showLoads = LoadsToolStripMenuItem.Checked
            .showSupports = SupportsToolStripMenuItem.Checked
            .showRigidOffsets = RigidOffsetsToolStripMenuItem.Checked
        End With
        GetActiveControl.Refresh()
    End Sub

    Private Sub ToolbarsMenu_Click(sender As Object, e As EventArgs) Handles StandardToolStripMenuItem.Click, AssignmentsToolStripMenuItem.Click, ParametersToolStripMenuItem.Click, AnalysisToolStripMenuItem1.Click
        ToolStrip5.Visible = StandardToolStripMenuItem.Checked
        ToolStrip14.Visible = AssignmentsToolStripMenuItem.Checked
        ToolStrip6.Visible = ParametersToolStripMenuItem.Checked
        ToolStrip7.Visible = AnalysisToolStripMenuItem1.Checked
        sortToolStrips()
    End Sub

    ''' <summary>
    ''' Every toolbar shown again where the start puts it.
    ''' </summary>
    Private Sub ResetToolbarsToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ResetToolbarsToolStripMenuItem1.Click
        For Each t In {ToolStrip5, ToolStrip14, ToolStrip6, ToolStrip7}
            t.Visible = True
        Next
        ToolStrip5.Location = New Point(5, 0)
        ToolStrip14.Location = New Point(265, 0)
        ToolStrip6.Location = New Point(336, 0)
        ToolStrip7.Location = New Point(380, 0)
        sortToolStrips()
    End Sub

#End Region

End Class
