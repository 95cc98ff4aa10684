Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Windows.Forms
Imports ReportCreator

Public Class ReportCreatorTests

    ' The 6 m beam of StructuralModelTests (10 kN/m in "Load case 1"), analysed.
    Private Shared Function AnalysedBeam() As StructuralModel.StructuralModel
        Dim m = StructuralModelTests.Beam()
        StructuralModelTests.Analyse(m)
        Return m
    End Function

    ' Pumps the form's messages until the condition holds (at most a minute).
    Private Shared Sub WaitFor(condition As Func(Of Boolean))
        Dim until = Now.AddMinutes(1)
        Do Until condition() OrElse Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    <Fact>
    Public Sub ReportForm_AnalysedBeam_ShowsItsNodesReactionsAndMaterialsWithoutExportInDemo()
        Dim m = AnalysedBeam()
        m.reportParameters.LoadCasesCombosToShow = New List(Of String) From {"Load case 1"}
        ' the demo message is a modal box on the form's thread: a timer answers it
        Dim answer As New Timer With {.Interval = 200}
        AddHandler answer.Tick, Sub()
                                    For Each box In Application.OpenForms.OfType(Of Form).Where(Function(f) f.Text = "Demo restrictions").ToList()
                                        box.Close()
                                    Next
                                End Sub
        answer.Start()
        Using form As New ReportForm With {.Model = m, .isDemo = True, .reportFileName = "reportFrame.rpt", .programMode = DrawControl.Program_Mode.Truss,
                                           .imagesWidth = 400, .imagesHeight = 300, .imageWidth_Graphs = 400, .imageHeight_Graphs = 300}
            form.Show()
            Dim viewer = form.Controls.OfType(Of CrystalReportViewer).Single()
            WaitFor(Function() viewer.ReportSource IsNot Nothing AndAlso Not Application.OpenForms.OfType(Of WaitForm).Any(Function(w) w.Visible))
            answer.Stop()
            Assert.False(viewer.ShowExportButton)
            Dim tables = DirectCast(viewer.ReportSource, ReportDocument).Database.Tables
            Assert.Equal(30, tables.Count())
            Dim nodes = DirectCast(tables("Node").DataSource, DataTable)
            Assert.Equal("6.000", nodes.Rows(1)("x"))
            Dim reactions = DirectCast(tables("SupportReactions").DataSource, DataTable)
            Assert.Equal({"30.00", "30.00"}, reactions.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("maxFy"))))
            Dim materials = DirectCast(tables("Material").DataSource, DataTable)
            Assert.Equal("Steel", materials.Rows.Cast(Of DataRow).Single()("Name"))
        End Using
    End Sub

End Class
