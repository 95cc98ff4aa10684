Option Compare Text

Imports System.IO
Imports GeneralTools.Tools
Imports StructuralModel
Imports FunctionType = StructuralModel.TimeHistoryFunction.TimeHistoryFunctionType

' The Project Data menu, the buttons of the project-data grids and their toolbar and context-menu
' twins: project information, materials, cross sections, load cases, load combinations, time-history
' and response-spectrum functions; and the section libraries the program ships.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The name itself when no other item has it, else a free one made from it, as Button20_Click
    ''' renames a response spectrum function.
    ''' </summary>
    Private Shared Function FreeName(otherNames As IEnumerable(Of String), name As String) As String
        ' The names are turned into a list once, so the duplicate test and FindNextAvailableName,
        ' which takes a List, both work on the same fixed set of names.
        Dim names = otherNames.ToList
        ' Because of Option Compare Text, the = test ignores case, so "steel" clashes with
        ' "Steel". When the name is taken, a new name is built from the prefix name & "-". For
        ' example, "Steel" becomes a name built on "Steel-". When the name is free, it is returned
        ' unchanged.
        Return If(names.Any(Function(n) n = name), FindNextAvailableName(names, name & "-"), name)
    End Function

    ''' <summary>
    ''' After an item was added or changed: the undo snapshot and the grids, with the item's row
    ''' selected.
    ''' </summary>
    Private Sub ProjectDataChanged(grid As DataGridView, name As String)
        ' PossibleModelChange runs first, so the row is selected in the grid as it stands after
        ' the update and the selection is not lost when the rows are filled again.
        PossibleModelChange()
        ' The item's row is found by its name in the first column. This is why every caller passes
        ' the final name, after FreeName has run.
        SelectDGVRowWithSpecifiedTextAtFirstColumn(grid, name)
    End Sub

    ''' <summary>
    ''' Deletes the item of the grid's selected row (the row's index is the item's index in the
    ''' list) unless it is in use, as DeleteResponseSpectrumFunctionsFromGrid does; returns the
    ''' items deleted. The caller takes the undo snapshot (PossibleModelChange).
    ''' </summary>
    Private Function DeleteFromGrid(Of T)(grid As DataGridView, list As List(Of T), isUsed As Func(Of T, Boolean), what As String) As List(Of T)
        ' If nothing is selected or the user answers No, this empty list is what the caller gets
        ' back. Callers that clean up references then have nothing to remove.
        Dim removed As New List(Of T)
        ' OrElse stops here when no row is selected, so the confirmation box only appears when
        ' there is something to delete.
        If grid.SelectedRows.Count = 0 OrElse MessageBox.Show("Are you sure, do you want to delete the selected " & what & "(s)?", "Confirm deletion",
                                                             MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Return removed
        Dim used As New List(Of String)
        ' The row index is used directly as the list index, so the grid's rows must be in the same
        ' order as the list.
        For Each row As DataGridViewRow In grid.SelectedRows
            ' An item in use is reported by the text in its row's first cell. An item not in use
            ' is marked for removal; it is not removed yet.
            If isUsed(list(row.Index)) Then used.Add(CStr(row.Cells(0).Value)) Else removed.Add(list(row.Index))
        Next
        ' Removal waits until the loop has finished. Removing items inside the loop would shift
        ' the list and make the indexes of the remaining selected rows point at the wrong items.
        list.RemoveAll(Function(x) removed.Contains(x))
        ' For example, with what = "load case" and two cases in use, the title reads "Cannot
        ' delete load cases", the text starts with "Load cases" followed by their names, and it
        ' ends with "they are used in the model."
        If used.Count > 0 Then
            Dim plural = If(used.Count > 1, "s", "")
            MessageBox.Show(Char.ToUpper(what(0)) & what.Substring(1) & plural & " " & String.Join(" ,", used) & " cannot be deleted as " &
                            If(used.Count > 1, "they are", "it is") & " used in the model.", "Cannot delete " & what & plural,
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ' Only the items actually removed are returned. Button9_Click uses this list to drop the
        ' loads that belonged to the deleted load cases.
        Return removed
    End Function

    ''' <summary>
    ''' All six project-data grids share this handler, because which edit and delete buttons are
    ''' shown depends on whether a row is selected.
    ''' </summary>
    Private Sub ProjectDataGrids_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView1.SelectionChanged, DataGridView3.SelectionChanged,
            DataGridView4.SelectionChanged, DataGridView5.SelectionChanged, DataGridView6.SelectionChanged, DataGridView7.SelectionChanged
        Set_ButtonsVisibility()
    End Sub

#Region "Project information"

    ''' <summary>
    ''' Clicking the project-information text box opens the same dialog as the menu item.
    ''' </summary>
    Private Sub ProjectInformationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProjectInformationToolStripMenuItem.Click, TextBox1.Click
        Using f As New ProjectInformationForm(Model.ProjectInfo)
            ' On Cancel, Exit Sub still disposes the dialog through Using, and the model's project
            ' information stays as it was.
            If f.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            Model.ProjectInfo = f.ProjectInfo
        End Using
        ' The shown information is refilled before the undo snapshot, so the form matches the
        ' model that is stored.
        FillProjectInformation()
        PossibleModelChange()
    End Sub

#End Region

#Region "Materials"

    Private Sub AddMaterial(sender As Object, e As EventArgs) Handles MaterialsToolStripMenuItem1.Click, Button1.Click, ToolStripButton74.Click
        ' The new material starts in the model's units and gets a default name from the "Material
        ' " prefix. It is not in the list until the dialog is confirmed.
        Dim m As New Material With {.Units = Model.units, .Name = FindNextAvailableName(Model.Materials.Select(Function(x) x.Name).ToList, "Material ")}
        Using f As New MaterialForm(m, Model.UserViewOptions)
            If f.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        End Using
        ' The user may have typed a name that is already taken, so it is checked again after the
        ' dialog closes.
        m.Name = FreeName(Model.Materials.Select(Function(x) x.Name), m.Name)
        ' The material is added only after its name is made unique, so the grid never shows two
        ' rows with the same name.
        Model.Materials.Add(m)
        ProjectDataChanged(DataGridView1, m.Name)
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click, DataGridView1.CellDoubleClick
        If DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        ' The selected row's index is the material's index in Model.Materials. The dialog is given
        ' this same object, not a copy.
        Dim m = Model.Materials(DataGridView1.SelectedRows(0).Index)
        Using f As New MaterialForm(m, Model.UserViewOptions)
            If f.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        End Using
        ' The material being edited is left out of the check, so keeping its own name does not
        ' count as a clash.
        m.Name = FreeName(Model.Materials.Where(Function(x) x IsNot m).Select(Function(x) x.Name), m.Name)
        ProjectDataChanged(DataGridView1, m.Name)
    End Sub

#End Region

#Region "Cross sections"

    Private Sub AddSection(sender As Object, e As EventArgs) Handles CrossSectionsToolStripMenuItem.Click, Button6.Click, ToolStripButton75.Click
        ' Declaring s as ElementSection lets it hold whatever kind of section the dialog returns.
        ' The empty rectangle is only the starting value shown in the dialog.
        Dim s As ElementSection = New RectangularSection(0, 0) With {.Units = Model.units, .Name = FindNextAvailableName(Model.ElementSections.Select(Function(x) x.Name).ToList, "Section ")}
        Using f As New CrossSectionForm(s)
            If f.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            ' The result is read inside Using, before the dialog is disposed.
            s = f.Section
        End Using
        s.Name = FreeName(Model.ElementSections.Select(Function(x) x.Name), s.Name)
        Model.ElementSections.Add(s)
        ProjectDataChanged(DataGridView3, s.Name)
    End Sub

    ''' <summary>
    ''' The dialog hands back a new section; the frames and the canvas that had the old one get it.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click, DataGridView3.CellDoubleClick
        If DataGridView3.SelectedRows.Count = 0 Then Exit Sub
        ' The index is kept so that the new section replaces the old one in the same position and
        ' the grid rows stay in list order.
        Dim index = DataGridView3.SelectedRows(0).Index
        Dim old = Model.ElementSections(index)
        Dim s As ElementSection
        Using f As New CrossSectionForm(old)
            If f.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            s = f.Section
        End Using
        ' The old section is excluded from the check, so keeping the old name is allowed.
        s.Name = FreeName(Model.ElementSections.Where(Function(x) x IsNot old).Select(Function(x) x.Name), s.Name)
        Model.ElementSections(index) = s
        ' Frames are matched by reference, not by name, so every element that pointed to the old
        ' object now points to the new one.
        For Each el In Model.Elements.Where(Function(x) x.Section Is old)
            el.Section = s
        Next
        ' Without this step the drawing canvas would keep assigning the old section, which is no
        ' longer in the model.
        If UserControl11.CurrentElementSection Is old Then UserControl11.CurrentElementSection = s
        ProjectDataChanged(DataGridView3, s.Name)
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        DeleteSectionsFromGrid()
    End Sub

    ''' <summary>
    ''' The section libraries ship beside the program as profile tables (*.pro, which PROLoader
    ''' reads); the library dialog reads them as lists (*.sec) from the Section libraries folder of
    ''' the working folder. A user who has no such folder yet gets it: the tables are copied there
    ''' and LibrarySectionForm.CreateSECfiles makes the lists.
    ''' </summary>
    Private Sub InstallSectionLibraries()
        ' The shipped tables are read from the program's own folder; the copy goes under the
        ' working folder.
        Dim shipped = Application.StartupPath & "\Section libraries"
        Dim folder = workingFolder & "\Section libraries"
        ' An existing library folder is never touched, so the user's own lists are not
        ' overwritten. If no tables were shipped, nothing is created either.
        If Directory.Exists(folder) OrElse Not Directory.Exists(shipped) Then Exit Sub
        Directory.CreateDirectory(folder)
        ' Only *.pro files are copied. Because the folder was just created, File.Copy without
        ' overwrite cannot find a file already there.
        For Each table In Directory.GetFiles(shipped, "*.pro")
            File.Copy(table, folder & "\" & Path.GetFileName(table))
        Next
        ' The library form is created here only to build the *.sec lists, in the model's current
        ' units. It is never shown.
        Using f As New LibrarySectionForm(Model.units)
            f.CreateSECfiles()
        End Using
    End Sub

#End Region

#Region "Load cases"

    Private Sub Button10_MouseDown(sender As Object, e As MouseEventArgs) Handles Button10.MouseDown
        ' The menu opens on a left-button press, beneath the button, instead of waiting for a full
        ' click.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ContextMenuStrip2.Show(Button10, Button10.Location.X - Button10.Width, Button10.Location.Y + Button10.Height)
        End If
    End Sub

    ''' <summary>
    ''' The Add new button's menu: each item adds its type of case. The menu closes first, as it is
    ''' still open when an item is clicked, and would stay open over the dialog.
    ''' </summary>
    Private Sub ContextMenuStrip2_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ContextMenuStrip2.ItemClicked
        ContextMenuStrip2.Close()
        ' Items are matched by reference. The ItemClicked arguments are passed on as plain
        ' EventArgs, which the add handlers do not read.
        If e.ClickedItem Is ToolStripMenuItem8 Then
            AddLinearStaticCase(sender, e)
        ElseIf e.ClickedItem Is ToolStripMenuItem56 Then
            AddNonLinearStaticCase(sender, e)
        ElseIf e.ClickedItem Is ToolStripMenuItem57 Then
            AddResponseSpectrumCase(sender, e)
        ElseIf e.ClickedItem Is ToolStripMenuItem58 Then
            AddTimeHistoryCase(sender, e)
        End If
    End Sub

    Private Sub AddLinearStaticCase(sender As Object, e As EventArgs) Handles LinearStaticToolStripMenuItem.Click, ToolStripMenuItem22.Click
        ' Each add handler only chooses the kind of case. Naming, the dialog and storing the case
        ' are shared in AddLoadCase.
        AddLoadCase(New LinearStatic_case)
    End Sub

    Private Sub AddNonLinearStaticCase(sender As Object, e As EventArgs) Handles NonlinearStaticToolStripMenuItem.Click, ToolStripMenuItem69.Click
        AddLoadCase(New NonLinearStatic_case)
    End Sub

    Private Sub AddResponseSpectrumCase(sender As Object, e As EventArgs) Handles ResponseSpectrumToolStripMenuItem.Click, ToolStripMenuItem70.Click
        AddLoadCase(New ResponseSpectrum_case)
    End Sub

    Private Sub AddTimeHistoryCase(sender As Object, e As EventArgs) Handles TimeHistoryToolStripMenuItem1.Click, TimeHistoryToolStripMenuItem.Click
        AddLoadCase(New TimeHistory_case)
    End Sub

    ''' <summary>
    ''' A new case gets a load set on every frame, cable and node.
    ''' </summary>
    Private Sub AddLoadCase(loadCase As AnalysisCase)
        ' The units and a default "Load case " name are set before the dialog, so the dialog shows
        ' them.
        loadCase.Units = Model.units
        loadCase.Name = FindNextAvailableName(Model.AnalysisCases.Select(Function(c) c.Name).ToList, "Load case ")
        Using f As New LoadCaseForm(Model, loadCase)
            If f.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        End Using
        ' The name the user typed is checked against all existing cases, since the new case is not
        ' in the list yet.
        loadCase.Name = FreeName(Model.AnalysisCases.Select(Function(c) c.Name), loadCase.Name)
        Model.AnalysisCases.Add(loadCase)
        ' This runs after Add, so the new case is already in Model.AnalysisCases when the frames,
        ' cables and nodes get their load sets.
        Model.SyncFramesCablesAndNodesWithLoads()
        ProjectDataChanged(DataGridView6, loadCase.Name)
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click, DataGridView6.CellDoubleClick
        If DataGridView6.SelectedRows.Count = 0 Then Exit Sub
        ' The case is edited in place and the list keeps the same length, so no load-set sync is
        ' needed afterwards.
        Dim loadCase = Model.AnalysisCases(DataGridView6.SelectedRows(0).Index)
        Using f As New LoadCaseForm(Model, loadCase)
            If f.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        End Using
        ' The edited case is left out of the check, so keeping its name is allowed.
        loadCase.Name = FreeName(Model.AnalysisCases.Where(Function(c) c IsNot loadCase).Select(Function(c) c.Name), loadCase.Name)
        ProjectDataChanged(DataGridView6, loadCase.Name)
    End Sub

    ''' <summary>
    ''' A case that a combination or a non-linear case applies is kept; the loads of a deleted case
    ''' go with it.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        ' Cases applied inside each non-linear static case are added to the in-use list. Without
        ' this, deleting such a case would leave the non-linear case applying a case that no
        ' longer exists.
        Dim used = Model.GetUsedAnalysisCases
        For Each c In Model.AnalysisCases.OfType(Of NonLinearStatic_case)()
            used.AddRange(c.LoadsApplied.Cases.Select(Function(x) x.lcase))
        Next
        ' The returned list holds only the cases actually deleted; cases in use or not selected
        ' stay.
        Dim removed = DeleteFromGrid(DataGridView6, Model.AnalysisCases, Function(c) used.Contains(c), "load case")
        ' Every element is assumed to be either a Frame or a Cable. Loads are matched to deleted
        ' cases by reference.
        For Each el In Model.Elements
            If TypeOf el Is Frame Then
                DirectCast(el, Frame).Loads.RemoveAll(Function(l) removed.Contains(l.CorrespondingAnalyisCase))
            Else
                DirectCast(el, Cable).Loads.RemoveAll(Function(l) removed.Contains(l.CorrespondingAnalyisCase))
            End If
        Next
        ' Node loads are cleaned up the same way, so no node keeps a load for a case that is gone.
        For Each n In Model.Nodes
            n.Loads.RemoveAll(Function(l) removed.Contains(l.CorrespondingAnalyisCase))
        Next
        ' The snapshot is taken after the loads are cleaned up, so undo restores the cases and
        ' their loads together.
        PossibleModelChange()
    End Sub

#End Region

#Region "Load combinations"

    Private Sub AddLoadCombination(sender As Object, e As EventArgs) Handles AddNewLoadCombinationToolStripMenuItem.Click, Button16.Click, ToolStripButton77.Click
        ' Unlike materials and cases, no units are set on a combination. It only gets a default
        ' name from the "Load combination " prefix.
        Dim c As New LoadCombination With {.Name = FindNextAvailableName(Model.LoadCombinations.Select(Function(x) x.Name).ToList, "Load combination ")}
        Using f As New LoadCombinationForm(Model, c)
            If f.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        End Using
        ' The name is checked after the dialog, just as for other new items.
        c.Name = FreeName(Model.LoadCombinations.Select(Function(x) x.Name), c.Name)
        Model.LoadCombinations.Add(c)
        ProjectDataChanged(DataGridView7, c.Name)
    End Sub

    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click, DataGridView7.CellDoubleClick
        If DataGridView7.SelectedRows.Count = 0 Then Exit Sub
        ' The combination at the selected row's index is edited in place by the dialog.
        Dim c = Model.LoadCombinations(DataGridView7.SelectedRows(0).Index)
        Using f As New LoadCombinationForm(Model, c)
            If f.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        End Using
        ' The edited combination is left out of the name check, so it can keep its own name.
        c.Name = FreeName(Model.LoadCombinations.Where(Function(x) x IsNot c).Select(Function(x) x.Name), c.Name)
        ProjectDataChanged(DataGridView7, c.Name)
    End Sub

    ''' <summary>
    ''' A combination that another combination holds is kept.
    ''' </summary>
    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        ' For each selected combination, every combination's Cases entries are searched for one
        ' whose lcombo is that same object. If one is found, the combination is kept.
        DeleteFromGrid(DataGridView7, Model.LoadCombinations, Function(c) Model.LoadCombinations.Any(Function(x) x.Cases.Any(Function(y) y.lcombo Is c)), "load combination")
        PossibleModelChange()
    End Sub

#End Region

#Region "Time-history and response-spectrum functions"

    Private Sub Button17_MouseDown(sender As Object, e As MouseEventArgs) Handles Button17.MouseDown
        ' Same as Button10: the function menu opens on a left-button press.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ContextMenuStrip3.Show(Button17, Button17.Location.X - Button17.Width, Button17.Location.Y + Button17.Height)
        End If
    End Sub

    ''' <summary>
    ''' Both adding and editing use this method to choose the dialog, so a stored function always
    ''' reopens in the dialog for its own type.
    ''' </summary>
    Private Function NewTimeHistoryFunctionForm(type As FunctionType) As Form
        Select Case type
            Case FunctionType.Ramp
                Return New TimeHistoryFunctionRampForm(Model.units)
            Case FunctionType.Triangular
                Return New TimeHistoryFunctionTriangularForm(Model.units)
            Case FunctionType.SawTooth
                Return New TimeHistoryFunctionSawToothForm(Model.units)
            Case FunctionType.Sine
                Return New TimeHistoryFunctionSineForm(Model.units)
            Case FunctionType.Cosine
                Return New TimeHistoryFunctionCosineForm(Model.units)
            Case FunctionType.FromFile
                Return New TimeHistoryFunctionFromFileForm(Model.units)
            ' UserDefined, and any type not listed above, gets the user-defined dialog.
            Case Else
                Return New TimeHistoryFunctionUserDefinedForm(Model.units)
        End Select
    End Function

    ''' <summary>The Add new button's menu of time-history functions.</summary>
    Private Sub ContextMenuStrip3_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ContextMenuStrip3.ItemClicked
        ContextMenuStrip3.Close()
        ' Each item is sent to the menu handler for the same function type, so the button menu and
        ' the main menu add functions the same way.
        If e.ClickedItem Is ToolStripMenuItem63 Then
            RampToolStripMenuItem_Click(sender, e)
        ElseIf e.ClickedItem Is TriangularToolStripMenuItem Then
            TriangularToolStripMenuItem_Click(sender, e)
        ElseIf e.ClickedItem Is SawtoothToolStripMenuItem Then
            SawtoothToolStripMenuItem_Click(sender, e)
        ElseIf e.ClickedItem Is ToolStripMenuItem62 Then
            SineToolStripMenuItem_Click(sender, e)
        ElseIf e.ClickedItem Is ToolStripMenuItem61 Then
            CosineToolStripMenuItem_Click(sender, e)
        ElseIf e.ClickedItem Is ToolStripMenuItem64 Then
            FromFileToolStripMenuItem_Click(sender, e)
        ElseIf e.ClickedItem Is ToolStripMenuItem60 Then
            UserDefinedToolStripMenuItem_Click(sender, e)
        End If
    End Sub

    Private Sub RampToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RampToolStripMenuItem.Click
        ' Each of these handlers only picks the function type; the shared steps are in
        ' AddTimeHistoryFunction.
        AddTimeHistoryFunction(NewTimeHistoryFunctionForm(FunctionType.Ramp))
    End Sub

    Private Sub TriangularToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TriangularToolStripMenuItem1.Click
        AddTimeHistoryFunction(NewTimeHistoryFunctionForm(FunctionType.Triangular))
    End Sub

    Private Sub SawtoothToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SawtoothToolStripMenuItem1.Click
        AddTimeHistoryFunction(NewTimeHistoryFunctionForm(FunctionType.SawTooth))
    End Sub

    Private Sub SineToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SineToolStripMenuItem.Click
        AddTimeHistoryFunction(NewTimeHistoryFunctionForm(FunctionType.Sine))
    End Sub

    Private Sub CosineToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CosineToolStripMenuItem.Click
        AddTimeHistoryFunction(NewTimeHistoryFunctionForm(FunctionType.Cosine))
    End Sub

    Private Sub FromFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FromFileToolStripMenuItem.Click
        AddTimeHistoryFunction(NewTimeHistoryFunctionForm(FunctionType.FromFile))
    End Sub

    Private Sub UserDefinedToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UserDefinedToolStripMenuItem.Click
        AddTimeHistoryFunction(NewTimeHistoryFunctionForm(FunctionType.UserDefined))
    End Sub

    ''' <summary>
    ''' The seven time-history dialogs share these members, reached late-bound.
    ''' </summary>
    Private Sub AddTimeHistoryFunction(dialog As Object)
        ' The dialog is typed as Object, so these member calls are resolved at run time. A dialog
        ' without one of these members fails here with a MissingMemberException rather than when
        ' the code is compiled.
        dialog.UserViewOptions = Model.UserViewOptions
        ' The dialog receives a default name built on the "TH" prefix, for it to show.
        dialog.Available_TimeHistoryFunction_Name = FindNextAvailableName(Model.TimeHistoryFunctions.Select(Function(f) f.Name).ToList, "TH")
        If dialog.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        ' The function is taken from the dialog only after OK.
        Dim thf As TimeHistoryFunction = dialog.SpecificTimeHistoryFunction
        ' The model's units are set after the dialog, on the function it returns.
        thf.Units = Model.units
        ' The name is made unique against every stored function before the function is added.
        thf.Name = FreeName(Model.TimeHistoryFunctions.Select(Function(f) f.Name), thf.Name)
        Model.TimeHistoryFunctions.Add(thf)
        ProjectDataChanged(DataGridView4, thf.Name)
    End Sub

    ''' <summary>
    ''' As Button20_Click for a response spectrum function, but the dialog works on a copy, so that
    ''' Cancel leaves the function as it was; the time-history cases that had it get the copy.
    ''' </summary>
    Private Sub Button19_Click(sender As Object, e As EventArgs) Handles Button19.Click, DataGridView4.CellDoubleClick
        If DataGridView4.SelectedRows.Count = 0 Then Exit Sub
        Dim index = DataGridView4.SelectedRows(0).Index
        Dim old = Model.TimeHistoryFunctions(index)
        ' The dialog is chosen from the stored function's Type, so its fields match the function.
        Dim dialog As Object = NewTimeHistoryFunctionForm(old.Type)
        dialog.UserViewOptions = Model.UserViewOptions
        ' The dialog is told it is loading an existing function before the copy is handed to it.
        dialog.LoadingForSpecificTimeHistoryFunction = True
        dialog.SpecificTimeHistoryFunction = old.Clone
        If dialog.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Dim thf As TimeHistoryFunction = dialog.SpecificTimeHistoryFunction
        ' The old function's units are kept, not the model's units.
        thf.Units = old.Units
        thf.Name = FreeName(Model.TimeHistoryFunctions.Where(Function(f) f IsNot old).Select(Function(f) f.Name), thf.Name)
        ' The new function replaces the old one at the same index, so the grid rows stay in list
        ' order.
        Model.TimeHistoryFunctions(index) = thf
        ' Time-history cases are matched by reference to the old function. Any case not redirected
        ' here would still point at the function that was replaced.
        For Each c In Model.AnalysisCases.OfType(Of TimeHistory_case)().Where(Function(x) x.TimeHistoryFunction Is old)
            c.TimeHistoryFunction = thf
        Next
        ProjectDataChanged(DataGridView4, thf.Name)
    End Sub

    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        ' GetUsedTimeHistoryFunctions is called again for each selected row and checks that row's
        ' function by Contains.
        DeleteFromGrid(DataGridView4, Model.TimeHistoryFunctions, Function(f) Model.GetUsedTimeHistoryFunctions.Contains(f), "time history function")
        PossibleModelChange()
    End Sub

    ''' <summary>The Add new button's menu of response-spectrum functions.</summary>
    Private Sub ContextMenuStrip4_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ContextMenuStrip4.ItemClicked
        ContextMenuStrip4.Close()
        ' Each item is sent to the matching handler for a response-spectrum dialog.
        If e.ClickedItem Is ToolStripMenuItem65 Then
            StandardToolStripMenuItem1_Click(sender, e)
        ElseIf e.ClickedItem Is ToolStripMenuItem67 Then
            FromFileToolStripMenuItem1_Click(sender, e)
        ElseIf e.ClickedItem Is ToolStripMenuItem68 Then
            UserDefinedToolStripMenuItem1_Click(sender, e)
        End If
    End Sub

    Private Sub StandardToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles StandardToolStripMenuItem1.Click
        ' These three handlers differ only in the dialog they create; AddResponseSpectrumFunction
        ' does the rest.
        AddResponseSpectrumFunction(New ResponseSpectrumFunctionStandardForm(Model.units))
    End Sub

    Private Sub FromFileToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles FromFileToolStripMenuItem1.Click
        AddResponseSpectrumFunction(New ResponseSpectrumFunctionFromFileForm(Model.units))
    End Sub

    Private Sub UserDefinedToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles UserDefinedToolStripMenuItem1.Click
        AddResponseSpectrumFunction(New ResponseSpectrumFunctionUserDefinedForm(Model.units))
    End Sub

    ''' <summary>
    ''' The three response-spectrum dialogs share these members, reached late-bound.
    ''' </summary>
    Private Sub AddResponseSpectrumFunction(dialog As Object)
        ' As for time-history dialogs, these members are resolved at run time on the Object-typed
        ' dialog.
        dialog.UserViewOptions = Model.UserViewOptions
        ' The default name is built on the "RS" prefix.
        dialog.Available_ResponseSpectrumFunction_Name = FindNextAvailableName(Model.ResponseSpectrumFunctions.Select(Function(f) f.Name).ToList, "RS")
        If dialog.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Dim rsf As ResponseSpectrumFunction = dialog.SpecificResponseSpectrumFunction
        ' The model's units are set on the function the dialog returned.
        rsf.Units = Model.units
        ' The name is made unique before the function is added, since the new function is not yet
        ' in the list.
        rsf.Name = FreeName(Model.ResponseSpectrumFunctions.Select(Function(f) f.Name), rsf.Name)
        Model.ResponseSpectrumFunctions.Add(rsf)
        ProjectDataChanged(DataGridView5, rsf.Name)
    End Sub

    Private Sub DataGridView5_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView5.CellDoubleClick
        ' A double-click edits through Button20_Click, but only when a row is selected.
        If DataGridView5.SelectedRows.Count > 0 Then Button20_Click(sender, e)
    End Sub

#End Region

End Class
