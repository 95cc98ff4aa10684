Imports System.Reflection
Imports FrameAnalysis
Imports StructuralModel

''' <summary>
''' The project-data jobs, each worked through Form1's menus, grid buttons and dialogs from the
''' program's start (ProjectDataTests runs them). Where a job needs a frame that uses a material or
''' a section, the scenario adds it to the model directly.
''' </summary>
Public Class ProjectDataScenarios

    Private Shared Function Rows(grid As DataGridView) As String
        Return String.Join("|", grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value) & "=" & CStr(r.Cells(1).Value)))
    End Function

    Private Shared Sub SelectRow(grid As DataGridView, text As String)
        grid.ClearSelection()
        grid.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = text).Selected = True
    End Sub

    ''' <summary>
    ''' Clicks an item of an Add new button's menu as the mouse does: the left button goes down on
    ''' the button, which shows the menu, then moves onto the item and is released there.
    ''' </summary>
    Private Shared Sub ClickInMenu(button As Button, item As ToolStripItem)
        Dim mouse = Sub(c As Control, name As String, x As Integer, y As Integer) GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
        mouse(button, "OnMouseDown", 0, 0)
        Dim b = item.Bounds
        mouse(item.Owner, "OnMouseMove", b.X + b.Width \ 2, b.Y + b.Height \ 2)
        mouse(item.Owner, "OnMouseUp", b.X + b.Width \ 2, b.Y + b.Height \ 2)
    End Sub

    ''' <summary>
    ''' A 4 m frame with the model's first material and first section.
    ''' </summary>
    Private Shared Sub AddFrame(m As StructuralModel.StructuralModel)
        Dim a As New Node With {.x = 0, .y = 0, .Units = m.units, .ID = 1, .CurrentLoadCase = m.AnalysisCases(0)}
        Dim b As New Node With {.x = 4, .y = 0, .Units = m.units, .ID = 2, .CurrentLoadCase = m.AnalysisCases(0)}
        m.Nodes.AddRange({a, b})
        m.Elements.Add(New Frame With {.startingNode = a, .endingNode = b, .Units = m.units, .ID = 1, .Material = m.Materials(0),
                                       .Section = m.ElementSections(0), .CurrentLoadCase = m.AnalysisCases(0)})
        m.SyncFramesCablesAndNodesWithLoads()
    End Sub

    Public Shared Sub ProjectInformation(form As Form1)
        Answer(Of ProjectInformationForm)(
            Sub(f)
                f.Boxes("ProjectName").Text = "Warehouse roof"
                f.Boxes("Engineer").Text = "J. Smith"
                f.OKButton.PerformClick()
            End Sub)
        form.ProjectInformationToolStripMenuItem.PerformClick()
        Say("project: " & form.Model.ProjectInfo.ProjectName & ", engineer: " & form.Model.ProjectInfo.Engineer & ", box: " & form.TextBox1.Text)
    End Sub

    Public Shared Sub Materials(form As Form1)
        ' By hand, first with E left empty: the dialog refuses OK and stays open.
        Answer(Of MaterialForm)(
            Sub(f)
                f.NameBox.Text = "Timber C24"
                f.EBox.Text = ""
                f.GBox.Text = "0.69"
                f.WeightBox.Text = "4.2"
                f.OKButton.PerformClick()
                Say("E empty: " & f.DialogResult.ToString & ", " & f.ErrorLabel.Text)
                f.EBox.Text = "11"
                f.OKButton.PerformClick()
            End Sub)
        form.Button1.PerformClick()
        ' From the library: S355 of the European set.
        Answer(Of MaterialForm)(
            Sub(f)
                Answer(Of MaterialsLibraryForm)(
                    Sub(library)
                        Say("library sets: " & String.Join("|", library.materialSets.Select(Function(s) s.Name)))
                        library.DataGridView1.CurrentCell = library.DataGridView1.Rows(2).Cells(0)
                        library.Button3.PerformClick()
                    End Sub)
                f.BeginInvoke(Sub()
                                  f.LibraryButton.PerformClick()
                                  f.OKButton.PerformClick()
                              End Sub)
            End Sub)
        form.MaterialsToolStripMenuItem1.PerformClick()
        Say("added: " & Rows(form.DataGridView1))
        ' Edit: E of the timber.
        Answer(Of MaterialForm)(
            Sub(f)
                f.EBox.Text = "12"
                f.OKButton.PerformClick()
            End Sub)
        SelectRow(form.DataGridView1, "Timber C24")
        form.Button7.PerformClick()
        Say("timber E: " & form.Model.Materials.Find(Function(m) m.Name = "Timber C24").E)
        ' Delete the concrete, which no frame uses, then the steel, which a frame uses.
        AddFrame(form.Model)
        SelectRow(form.DataGridView1, "Concrete")
        AnswerMessage("Yes")
        form.Button2.PerformClick()
        SelectRow(form.DataGridView1, "Steel")
        AnswerMessage("Yes")
        form.Button2.PerformClick()
        Say("materials: " & String.Join("|", form.Model.Materials.Select(Function(m) m.Name)))
    End Sub

    ' Adds a cross section from the library list and section that pick chooses, and writes its values.
    Private Shared Sub InsertFromLibrary(form As Form1, title As String, pick As Action(Of LibrarySectionForm))
        Answer(Of CrossSectionForm)(
            Sub(f)
                Answer(Of LibrarySectionForm)(
                    Sub(library)
                        pick(library)
                        library.Button1.PerformClick()
                    End Sub)
                f.BeginInvoke(Sub()
                                  f.LibraryButton.PerformClick()
                                  Say(title & ": " & f.NameBox.Text & ", " & f.TypeBox.Text & ", h=" & f.Dimensions("h").Text & ", b=" & f.Dimensions("b").Text &
                                      ", tf=" & f.Dimensions("tf").Text & ", A=" & f.ABox.Text & ", Iy=" & f.IyBox.Text & ", Wely=" & f.WelyBox.Text)
                                  f.OKButton.PerformClick()
                              End Sub)
            End Sub)
        form.CrossSectionsToolStripMenuItem.PerformClick()
    End Sub

    Public Shared Sub Sections(form As Form1)
        Answer(Of CrossSectionForm)(
            Sub(f)
                f.NameBox.Text = "Rect 200x400"
                f.Dimensions("h").Text = "400"
                f.Dimensions("b").Text = "200"
                f.ABox.Text = "800"
                f.IyBox.Text = "106667"
                f.IzBox.Text = "26667"
                f.OKButton.PerformClick()
            End Sub)
        form.Button6.PerformClick()
        ' From the library: the second channel of the European shapes; the box shows the section.
        InsertFromLibrary(form, "from library",
                          Sub(library)
                              Dim opening = library.ComboBox2.Text
                              library.RadioButton4.Checked = True
                              library.ComboBox2.SelectedIndex = 1
                              Say("section box: " & opening & ", then " & library.ComboBox2.Text)
                          End Sub)
        ' Every list's count of each shape family, then the first wide flange of the AISC v13 shapes.
        InsertFromLibrary(form, "from AISC",
                    Sub(library)
                        Dim families = {library.RadioButton1, library.RadioButton4, library.RadioButton5, library.RadioButton6, library.RadioButton7, library.RadioButton8}
                        For i = 0 To library.ComboBox1.Items.Count - 1
                            library.ComboBox1.SelectedIndex = i
                            Say("list " & library.ComboBox1.Text & ": " & String.Join(" ", families.Select(Function(r)
                                                                                                                r.Checked = True
                                                                                                                Return library.ComboBox2.Items.Count
                                                                                                            End Function)))
                        Next
                        library.ComboBox1.SelectedItem = "AISC shapes v13 (in)"
                        library.RadioButton1.Checked = True
                        library.ComboBox2.SelectedIndex = 0
                    End Sub)
        ' Edit: the rectangle becomes a circle.
        Answer(Of CrossSectionForm)(
            Sub(f)
                f.NameBox.Text = "Round 300"
                f.TypeBox.SelectedIndex = ElementSection.FigureType.Circular
                f.Dimensions("D").Text = "300"
                f.OKButton.PerformClick()
            End Sub)
        SelectRow(form.DataGridView3, "Rect 200x400")
        form.Button3.PerformClick()
        Say("sections: " & Rows(form.DataGridView3))
        Dim round = form.Model.ElementSections.Find(Function(s) s.Name = "Round 300")
        Say("round: " & round.GetType.Name & ", D=" & DirectCast(round, CircularSection).D & ", A=" & round.A)
        ' Delete the rectangle section, which no frame uses, then the H section, which a frame uses.
        AddFrame(form.Model)
        SelectRow(form.DataGridView3, "Rect Section")
        AnswerMessage("Yes")
        form.Button4.PerformClick()
        SelectRow(form.DataGridView3, "H Section")
        AnswerMessage("Yes")
        form.Button4.PerformClick()
        Say("left: " & String.Join("|", form.Model.ElementSections.Select(Function(s) s.Name)))
    End Sub

    Public Shared Sub LoadCasesAndCombination(form As Form1)
        AddFrame(form.Model)
        Dim frame = DirectCast(form.Model.Elements(0), Frame)
        Answer(Of LoadCaseForm)(
            Sub(f)
                f.NameBox.Text = "Wind"
                f.OKButton.PerformClick()
            End Sub)
        form.LinearStaticToolStripMenuItem.PerformClick()
        ' The non-linear case applies the dead load (Load case 1) 1.5 times.
        Answer(Of LoadCaseForm)(
            Sub(f)
                f.NameBox.Text = "P-Delta"
                Dim row = f.LoadsGrid.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = "Load case 1")
                row.Cells(0).Value = True
                row.Cells(3).Value = "1.5"
                f.OKButton.PerformClick()
            End Sub)
        form.TabControl1.SelectedIndex = 2
        ClickInMenu(form.Button10, form.ToolStripMenuItem56)
        Say("cases: " & Rows(form.DataGridView6))
        Dim pDelta = DirectCast(form.Model.AnalysisCases.Find(Function(c) c.Name = "P-Delta"), NonLinearStatic_case)
        Say("P-Delta applies: " & pDelta.LoadsApplied.Details)
        Say("frame loads: " & String.Join("|", frame.Loads.Select(Function(l) l.CorrespondingAnalyisCase.Name)))
        ' A combination of both, then its factors edited.
        Dim factors = Sub(f As LoadCombinationForm, wind As String, pd As String)
                          For Each r As DataGridViewRow In f.CasesGrid.Rows
                              Dim factor = If(CStr(r.Cells(1).Value) = "Wind", wind, If(CStr(r.Cells(1).Value) = "P-Delta", pd, Nothing))
                              r.Cells(0).Value = factor IsNot Nothing
                              If factor IsNot Nothing Then r.Cells(3).Value = factor
                          Next
                          f.OKButton.PerformClick()
                      End Sub
        ' First with no factor for P-Delta: refused, the reason shown where it covers no button.
        Answer(Of LoadCombinationForm)(
            Sub(f)
                factors(f, "1.5", "")
                Dim onScreen = Function(c As Control) c.RectangleToScreen(c.ClientRectangle)
                Say("refused: " & f.ErrorLabel.Text & ", the message covers OK: " & onScreen(f.ErrorLabel).IntersectsWith(onScreen(f.OKButton)))
                factors(f, "1.5", "1.35")
            End Sub)
        form.AddNewLoadCombinationToolStripMenuItem.PerformClick()
        Say("combination: " & Rows(form.DataGridView7))
        form.TabControl1.SelectedIndex = 2
        Answer(Of LoadCombinationForm)(Sub(f) factors(f, "0.9", "1"))
        SelectRow(form.DataGridView7, "Load combination 1")
        form.Button14.PerformClick()
        Say("edited: " & Rows(form.DataGridView7))
        ' The wind case is in the combination: kept.
        SelectRow(form.DataGridView6, "Wind")
        AnswerMessage("Yes")
        form.Button9.PerformClick()
        SelectRow(form.DataGridView7, "Load combination 1")
        AnswerMessage("Yes")
        form.Button15.PerformClick()
        Say("combinations: " & form.Model.LoadCombinations.Count)
        ' Now the wind case goes, and its loads with it.
        SelectRow(form.DataGridView6, "Wind")
        AnswerMessage("Yes")
        form.Button9.PerformClick()
        Say("cases: " & String.Join("|", form.Model.AnalysisCases.Select(Function(c) c.Name)) & ", frame loads: " &
            String.Join("|", frame.Loads.Select(Function(l) l.CorrespondingAnalyisCase.Name)) & ", node loads: " &
            String.Join("|", frame.startingNode.Loads.Select(Function(l) l.CorrespondingAnalyisCase.Name)))
    End Sub

    ''' <summary>
    ''' The truss edition hides the dynamic items and the Dynamic Data tab; the scenario shows the
    ''' tab, as the dynamic edition does, and clicks in the Add new buttons' menus.
    ''' </summary>
    Public Shared Sub Functions(form As Form1)
        form.TabControl1.TabPages.Add(form.TabPage6)
        form.TabControl1.SelectedTab = form.TabPage6
        Dim chart = Function(z As ZedGraph.ZedGraphControl)
                        Dim points = z.GraphPane.CurveList(0).Points
                        Return points.Count & " points, " & String.Join(" ", Enumerable.Range(0, 5).Select(Function(i) "(" & points(i).X & ";" & Math.Round(points(i).Y, 3) & ")"))
                    End Function
        Answer(Of TimeHistoryFunctionSineForm)(
            Sub(f)
                Say("sine chart: " & chart(f.ZedGraphControl1))
                f.Button3.PerformClick()
            End Sub)
        ClickInMenu(form.Button17, form.ToolStripMenuItem62)
        Answer(Of TimeHistoryFunctionUserDefinedForm)(
            Sub(f)
                For Each p In {"0|0", "1|2", "2|0", "3|-1", "4|0"}
                    f.TextBox2.Text = p.Split("|"c)(0)
                    f.TextBox3.Text = p.Split("|"c)(1)
                    f.Button4.PerformClick()
                Next
                Say("user-defined chart: " & chart(f.ZedGraphControl1))
                f.Button3.PerformClick()
            End Sub)
        ClickInMenu(form.Button17, form.ToolStripMenuItem60)
        Answer(Of ResponseSpectrumFunctionStandardForm)(
            Sub(f)
                Say("spectrum chart: " & f.ZedGraphControl1.GraphPane.CurveList(0).Points.Count & " points")
                f.Button3.PerformClick()
            End Sub)
        ClickInMenu(form.Button22, form.ToolStripMenuItem65)
        Say("time history: " & Rows(form.DataGridView4))
        Say("spectrum: " & Rows(form.DataGridView5) & ", points " & String.Join(" ", form.Model.ResponseSpectrumFunctions(0).Points.Select(Function(p) "(" & p.Period & ";" & p.Acceleration & ")")))
        ' Edit the sine's amplitude, then delete the user-defined function.
        Answer(Of TimeHistoryFunctionSineForm)(
            Sub(f)
                f.TextBox3.Text = "4"
                f.Button3.PerformClick()
            End Sub)
        SelectRow(form.DataGridView4, "TH1")
        form.Button19.PerformClick()
        Say("sine peak: " & form.Model.TimeHistoryFunctions(0).Points.Max(Function(p) p.Acceleration))
        ' Opened again and closed with OK, it keeps that amplitude.
        Answer(Of TimeHistoryFunctionSineForm)(Sub(f) f.Button3.PerformClick())
        SelectRow(form.DataGridView4, "TH1")
        form.Button19.PerformClick()
        SelectRow(form.DataGridView4, "TH2")
        AnswerMessage("Yes")
        form.Button18.PerformClick()
        Say("left: " & Rows(form.DataGridView4))
        ' Delete the spectrum, then undo that step alone.
        SelectRow(form.DataGridView5, "RS1")
        AnswerMessage("Yes")
        form.Button21.PerformClick()
        Say("spectra after delete: " & form.Model.ResponseSpectrumFunctions.Count)
        form.UndoToolStripMenuItem.PerformClick()
        Say("after undo: time histories " & form.Model.TimeHistoryFunctions.Count & ", spectra " & form.Model.ResponseSpectrumFunctions.Count)
        ' A saw tooth off its defaults, opened again and closed with OK.
        Answer(Of TimeHistoryFunctionSawToothForm)(
            Sub(f)
                f.TextBox2.Text = "0.5"
                f.TextBox3.Text = "2"
                f.TextBox4.Text = "4"
                f.Button3.PerformClick()
            End Sub)
        ClickInMenu(form.Button17, form.SawtoothToolStripMenuItem)
        Answer(Of TimeHistoryFunctionSawToothForm)(Sub(f) f.Button3.PerformClick())
        SelectRow(form.DataGridView4, "TH2")
        form.Button19.PerformClick()
        Say("saw tooth: " & Rows(form.DataGridView4))
    End Sub

End Class
