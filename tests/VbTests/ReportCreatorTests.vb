Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Windows.Forms
Imports ReportCreator

''' <summary>
''' Drives the report window, its settings dialog and the load-case picker as forms inside the test
''' process, and checks the report through the data tables of the viewer's ReportDocument rather
''' than through its pixels.
''' </summary>
Public Class ReportCreatorTests

    ' Pumps the form's messages until the condition holds (at most a minute).
    Private Shared Sub WaitFor(condition As Func(Of Boolean))
        ' A wall-clock deadline; when it passes, the loop just ends without error, and the
        ' caller's later calls or asserts fail instead.
        Dim until = Now.AddMinutes(1)
        Do Until condition() OrElse Now > until
            ' DoEvents lets this thread handle timer ticks and the form's own work while the test
            ' waits on it; the 10 ms sleep keeps the loop from spinning.
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Private Shared Function Find(Of T As Control)(form As Form, name As String) As T
        ' Passing True searches nested containers too; Single makes a missing or duplicated
        ' control name fail the test.
        Return DirectCast(form.Controls.Find(name, True).Single(), T)
    End Function

    <Fact>
    Public Sub ReportForm_AnalysedBeam_ShowsItsNodesReactionsAndMaterialsWithoutExportInDemo()
        ' the 6 m beam of StructuralModelTests, 10 kN/m in "Load case 1"
        Dim m = StructuralModelTests.Beam()
        ' Analysed first, so the report has results to fill in.
        StructuralModelTests.Analyse(m)
        m.reportParameters.LoadCasesCombosToShow = New List(Of String) From {"Load case 1"}
        Dim tables = MakeReport(m, Sub(form, viewer)
                                       Assert.True(form.Enabled) ' the wait dialog gave the window back
                                       Assert.False(viewer.ShowExportButton)
                                   End Sub)
        Assert.Equal(30, tables.Count())
        Dim nodes = DirectCast(tables("Node").DataSource, DataTable)
        ' Row 1 is the second node, at the 6 m end, held as text with three decimals.
        Assert.Equal("6.000", nodes.Rows(1)("x"))
        Dim reactions = DirectCast(tables("SupportReactions").DataSource, DataTable)
        ' Each support takes qL/2 = 10 · 6 / 2 = 30 kN.
        Assert.Equal({"30.00", "30.00"}, reactions.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("maxFy"))))
        Dim stations = DirectCast(tables("FrameForcesDeformations").DataSource, DataTable)
        ' Single fails if the station at x = 3.000 appears twice or not at all.
        Dim mid = stations.Rows.Cast(Of DataRow).Single(Function(r) CStr(r("Location")) = "3.000")
        ' qL²/8 = 10 · 36 / 8 = 45 kNm.
        Assert.Equal("45.00", mid("maxM"))
        Assert.Equal({"0.0", "-21.6", "0.000000"}, {mid("maxux"), mid("maxuy"), mid("maxrz")}) ' deflection 21.644 mm down, as the frame results show it
        Dim materials = DirectCast(tables("Material").DataSource, DataTable)
        Assert.Equal("Steel", materials.Rows.Cast(Of DataRow).Single()("Name"))
    End Sub

    ' Builds the report of the model in the report window (demo mode) and returns its tables.
    Private Shared Function MakeReport(m As StructuralModel.StructuralModel, check As Action(Of ReportForm, CrystalReportViewer)) As Tables
        ' the demo message is a modal box on the form's thread: a timer answers it
        Dim answer As New Timer With {.Interval = 200}
        ' Each tick closes every open form with that title; ToList takes a snapshot first, because
        ' closing a form changes Application.OpenForms during the loop.
        AddHandler answer.Tick, Sub()
                                    For Each box In Application.OpenForms.OfType(Of Form).Where(Function(f) f.Text = "Demo restrictions").ToList()
                                        box.Close()
                                    Next
                                End Sub
        ' Started before Show, so the timer is already running when the modal box opens and blocks
        ' the thread.
        answer.Start()
        Using form As New ReportForm With {.Model = m, .isDemo = True, .reportFileName = "reportFrame.rpt", .programMode = DrawControl.Program_Mode.Truss,
                                           .imagesWidth = 400, .imagesHeight = 300, .imageWidth_Graphs = 400, .imageHeight_Graphs = 300}
            form.Show()
            Dim viewer = form.Controls.OfType(Of CrystalReportViewer).Single()
            ' Ready once the viewer has a report source and no WaitForm is visible, so the check
            ' runs after the wait dialog has handed the window back.
            WaitFor(Function() viewer.ReportSource IsNot Nothing AndAlso Not Application.OpenForms.OfType(Of WaitForm).Any(Function(w) w.Visible))
            ' Stopped before the check runs, so it closes no box that the check itself opens.
            answer.Stop()
            check(form, viewer)
            ' The tables are read here, before Using disposes the form on return.
            Return DirectCast(viewer.ReportSource, ReportDocument).Database.Tables
        End Using
    End Function

    <Fact>
    Public Sub ReportSettings_MaterialsAndTwoDiagramsOffAndOneCaseChosen_TheReportLeavesTheRestOut()
        ' the beam with a cable beside it: the report's frame loops pass over the cable
        Dim m = StructuralModelTests.Beam()
        ' Inserted at index 0, so the cable comes before the frame in Elements and the report's
        ' loops must pass over it to reach the frame.
        m.Elements.Insert(0, New StructuralModel.Cable With {.startingNode = m.Nodes(0), .endingNode = m.Nodes(1), .Units = m.units, .ID = 2,
                                                       .Material = m.Materials(0), .Section = m.ElementSections(0)})
        ' As after every added element, the loads are synced so the new cable gets its own load
        ' entries.
        m.SyncFramesCablesAndNodesWithLoads()
        StructuralModelTests.Analyse(m)
        Using form As New reportSettingsForm With {.Model = m, .ProgramMode = DrawControl.Program_Mode.Truss,
                                                   .SelectedLoadCasesCombos = New List(Of String) From {"Load case 1"},
                                                   .UnSelectedLoadCasesCombos = New List(Of String) From {"Self weight"}}
            form.Show()
            ' Label1 counts the selected names out of all names in both lists.
            Assert.Equal("1 of 2 load cases/combinations selected", Find(Of Label)(form, "Label1").Text)
            Find(Of CheckBox)(form, "CheckBox1").Checked = False ' Materials
            Find(Of CheckBox)(form, "CheckBox19").Checked = False ' Shear force diagrams
            Find(Of CheckBox)(form, "CheckBox20").Checked = False ' Bending moment diagrams
            ' OK stores the choices in the model, where the Generator and the report window below
            ' read them.
            Find(Of Button)(form, "Button1").PerformClick() ' OK
        End Using
        ' the report's own switches (its OtherData row) and its case tables
        Dim report As New Generator With {.Model = m, .imageWidth = 100, .imageHeight = 100}
        ' Row 0 of OtherData holds the report's on/off switches.
        Dim switches = report.FillDataTable_OtherData().Rows(0)
        Assert.False(CBool(switches("show_Materials")))
        Assert.True(CBool(switches("show_NodeProperties")))
        Assert.Equal({"Load case 1"}, report.FillDataTable_LinearStatic_case().Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Name"))))
        ' Self weight was left unselected, so only Load case 1 appears in the case and reaction
        ' tables; Distinct folds the rows of the two supports into one.
        Assert.Equal({"Load case 1"}, report.FillDataTable_SupportReactions().Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Load"))).Distinct())
        ' Only ID 1, the frame, appears; the cable, with ID 2, is left out.
        Assert.Equal({"1"}, report.FillDataTable_FrameElement().Rows.Cast(Of DataRow).Select(Function(r) CStr(r("ID"))))
        ' the report window leaves the switched-off section and diagrams out
        Dim tables = MakeReport(m, Sub(form, viewer) Return)
        Assert.DoesNotContain("Material", tables.Select(Function(t) t.Name))
        ' The shear and moment image columns are gone; the deformed, reaction and axial ones
        ' remain.
        Assert.Equal({"Load", "DeformedMin", "DeformedMax", "DeformedMinMax", "ReactionsMin", "ReactionsMax", "ReactionsMinMax", "AxialMin", "AxialMax", "AxialMinMax", "hasMinMax", "isCombo"},
                     DirectCast(tables("ForceDeformationImages").DataSource, DataTable).Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
        ' Node is still present, so only the parts switched off are left out.
        Assert.Contains("Node", tables.Select(Function(t) t.Name))
    End Sub

    <Fact>
    Public Sub LoadCasePicker_MovesTheChosenNamesAndThenAllBack()
        Using form As New selectLoadCasesForm With {.UnSelectedLoadCasesCombos = New List(Of String) From {"Load case 1", "Self weight", "ULS"}}
            form.Show()
            Dim all = Find(Of ListBox)(form, "ListBox1")
            ' Cleared first, so any item the list selects when shown does not move along with the
            ' chosen ones.
            all.ClearSelected()
            ' Indices 1 and 2 are Self weight and ULS.
            all.SetSelected(1, True)
            all.SetSelected(2, True)
            Find(Of Button)(form, "Button1").PerformClick() ' ->
            Assert.Equal({"Self weight", "ULS"}, form.SelectedLoadCasesCombos)
            Assert.Equal({"Load case 1"}, form.UnSelectedLoadCasesCombos)
            Find(Of Button)(form, "Button4").PerformClick() ' <<
            Assert.Empty(form.SelectedLoadCasesCombos)
            ' Every name is back, and the list is in its original order.
            Assert.Equal({"Load case 1", "Self weight", "ULS"}, form.UnSelectedLoadCasesCombos)
        End Using
    End Sub

End Class
