Option Compare Text

Imports StructuralModel

' Modelling from the main window: the model canvas's events, the model toolbar's material, section
' and load-case boxes, the Edit, View and Elements menus with their toolbar twins, the properties
' dialogs of frames and nodes, and the Frames/Nodes grids.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Canvas events"

    Private Sub UserControls_ShowUserInfo(info As String) Handles UserControl11.ShowUserInfo, UserControl12.ShowUserInfo
        ShowUserInfo(info)
    End Sub

    ''' <summary>
    ''' A frame deleted on the canvas leaves its nodes, and the numbers of the rest keep their
    ''' gaps: both are put right before the change is recorded.
    ''' </summary>
    Private Sub UserControl11_PossibleModelChange() Handles UserControl11.PossibleModelChange
        Model.renumberFramesCablesNodes()
        PossibleModelChange()
    End Sub

    Private Sub UserControl11_SelectionChanged() Handles UserControl11.SelectionChanged
        Set_ButtonsVisibility()
    End Sub

    Private Sub UserControl11_FrameCableAddedorModified() Handles UserControl11.FrameCableAddedorModified
        FillAllInformationData()
    End Sub

    Private Sub UserControl11_showFramePropertiesForm(f As Frame, loadTab As Boolean) Handles UserControl11.showFramePropertiesForm
        ShowFrameElementForm(f, loadTab)
    End Sub

    Private Sub UserControl11_showNodePropertiesForm(n As Node) Handles UserControl11.showNodePropertiesForm
        ShowNodePropertiesForm(n)
    End Sub

#End Region

#Region "Current material, section and load case"

    ' The boxes list the model's materials and sections in list order, and its linear static
    ' load cases by name (FillMaterials, FillSections, FillAnalysisCases).
    Private Sub ToolStripComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        ' The box lists the materials in the model's list order, so its index is also the list
        ' index. An index of -1 means nothing is selected, which is not a list position, so it is
        ' skipped and the canvas keeps its current material.
        If ToolStripComboBox1.SelectedIndex > -1 Then UserControl11.CurrentMaterial = Model.Materials(ToolStripComboBox1.SelectedIndex)
    End Sub

    Private Sub ToolStripComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        ' This works the same way as the material box: the index maps straight into
        ' ElementSections, and -1 (no selection) leaves the canvas's current section as it is.
        If ToolStripComboBox2.SelectedIndex > -1 Then UserControl11.CurrentElementSection = Model.ElementSections(ToolStripComboBox2.SelectedIndex)
    End Sub

    Private Sub ToolStripComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ToolStripComboBox3.SelectedIndexChanged
        SendCurrentLoadCaseToCanvas()
    End Sub

    ''' <summary>
    ''' The canvas shows and edits the loads of the case in the load-case box; frames added since
    ''' the case was chosen get it too.
    ''' </summary>
    Private Sub SendCurrentLoadCaseToCanvas()
        ' With nothing selected, CStr gives Nothing. The name is then compared under Option
        ' Compare Text, so "Dead" and "DEAD" match. Find returns Nothing when no case has the
        ' name, and the canvas is then left with no current load case.
        Dim name = CStr(ToolStripComboBox3.SelectedItem)
        UserControl11.CurrentLoadCase = Model.AnalysisCases.Find(Function(c) c.Name = name)
        ' The canvas is redrawn here because the loads it draws depend on the load case that was
        ' just set.
        UserControl11.Refresh()
    End Sub

#End Region

#Region "Edit: select, delete, modify label text"

    ''' <summary>
    ''' Each Select command only changes the model's Selected flags. This is the shared follow-up:
    ''' the canvas redraws the selection, and the buttons that depend on it are enabled or disabled
    ''' again.
    ''' </summary>
    Private Sub AfterSelectionChange()
        UserControl11.Refresh()
        Set_ButtonsVisibility()
    End Sub

    Private Sub AllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AllToolStripMenuItem.Click
        ' The model's selectAll sets the selection; this handler only adds the redraw and the
        ' button update.
        Model.selectAll()
        AfterSelectionChange()
    End Sub

    ''' <summary>
    ''' By Material and By Cross Section list the model's materials and sections each time the
    ''' Select menu opens; a name selects the frames that have it.
    ''' </summary>
    Private Sub SelectToolStripMenuItem_DropDownOpening(sender As Object, e As EventArgs) Handles SelectToolStripMenuItem.DropDownOpening
        ' The list is rebuilt on every opening, so materials added or removed since the last
        ' opening show up. The items are added in list order, and SelectByMaterial_Click relies on
        ' that to turn an item's position back into an index.
        ByMaterialToolStripMenuItem.DropDownItems.Clear()
        For Each m In Model.Materials
            ByMaterialToolStripMenuItem.DropDownItems.Add(m.Name, Nothing, AddressOf SelectByMaterial_Click)
        Next
        ByCrossSectionToolStripMenuItem.DropDownItems.Clear()
        For Each s In Model.ElementSections
            ByCrossSectionToolStripMenuItem.DropDownItems.Add(s.Name, Nothing, AddressOf SelectByCrossSection_Click)
        Next
    End Sub

    Private Sub SelectByMaterial_Click(sender As Object, e As EventArgs)
        ' The clicked item's position in the drop-down is the material's index in Model.Materials,
        ' because the menu was rebuilt in that order when it opened.
        Dim material = Model.Materials(ByMaterialToolStripMenuItem.DropDownItems.IndexOf(CType(sender, ToolStripItem)))
        ' Materials are compared by reference (Is), so only frames holding that exact material
        ' object are selected. Matching frames are added to whatever is already selected; nothing
        ' is cleared first.
        For Each el In Model.Elements.Where(Function(x) x.Material Is material)
            el.Selected = True
        Next
        AfterSelectionChange()
    End Sub

    Private Sub SelectByCrossSection_Click(sender As Object, e As EventArgs)
        ' As with materials, the clicked item's position is the section's index in
        ' Model.ElementSections. Sections are matched by reference, and the frames found are added
        ' to the existing selection.
        Dim section = Model.ElementSections(ByCrossSectionToolStripMenuItem.DropDownItems.IndexOf(CType(sender, ToolStripItem)))
        For Each el In Model.Elements.Where(Function(x) x.Section Is section)
            el.Selected = True
        Next
        AfterSelectionChange()
    End Sub

    Private Sub AllDimensionLinesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AllDimensionLinesToolStripMenuItem.Click
        ' Every dimension line becomes selected, and anything already selected stays selected.
        Model.DimensionLines.ForEach(Sub(d) d.Selected = True)
        AfterSelectionChange()
    End Sub

    Private Sub AllLabelsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AllLabelsToolStripMenuItem.Click
        ' Every label becomes selected, and the existing selection is kept.
        Model.Labels.ForEach(Sub(l) l.Selected = True)
        AfterSelectionChange()
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click, ToolStripMenuItem50.Click
        ' CancelActions clears every canvas mode, this one included, so its state is saved first,
        ' put back and then flipped. For example, with boxed selection on: temp = True, cancel,
        ' restore True, flip, and the mode ends. With another mode active, that mode is cancelled
        ' and boxed selection turns on.
        Dim temp As Boolean = UserControl11.Flags.DrawBoxedSelection
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.DrawBoxedSelection = temp
        UserControl11.Flags.DrawBoxedSelection = Not UserControl11.Flags.DrawBoxedSelection

        If UserControl11.Flags.DrawBoxedSelection Then
            ShowUserInfo("Boxed selection: Specify first corner.")
        End If
    End Sub

    Private Sub ClearSelectionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClearSelectionToolStripMenuItem.Click, ToolStripButton26.Click
        ' The model's clearSelection removes the selection; this handler then redraws the canvas
        ' and updates the buttons.
        Model.clearSelection()
        AfterSelectionChange()
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.Click, ToolStripButton5.Click
        ' The canvas does the deleting; any follow-up to the model change comes back through its
        ' PossibleModelChange event.
        UserControl11.DeleteSelected()
    End Sub

    Private Sub ToolStripButton49_Click(sender As Object, e As EventArgs) Handles ToolStripButton49.Click, ToolStripMenuItem59.Click
        ' This uses the same save, cancel, restore and flip steps as boxed selection. Pressing the
        ' button again ends label editing; pressing it while another mode is active switches over
        ' to label editing.
        Dim temp As Boolean = UserControl11.Flags.ModifyLabel_LabelText
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.ModifyLabel_LabelText = temp
        UserControl11.Flags.ModifyLabel_LabelText = Not UserControl11.Flags.ModifyLabel_LabelText

        If UserControl11.Flags.ModifyLabel_LabelText Then
            ShowUserInfo("Choose label to modify its text.")
        End If

        UserControl11.Refresh()
    End Sub

#End Region

#Region "View"

    Private Sub ToolStripButton27_Click(sender As Object, e As EventArgs) Handles ToolStripButton27.Click, PanToolStripMenuItem.Click
        ' These View commands act on whichever canvas is active, the model view or the results
        ' view, not only the model canvas.
        GetActiveControl.Pan()
        ShowUserInfo("Pan: drag the view with the left mouse button.")
    End Sub

    Private Sub ToolStripButton28_Click(sender As Object, e As EventArgs) Handles ToolStripButton28.Click, ZoomInToolStripMenuItem.Click
        GetActiveControl.ZoomIn()
    End Sub

    Private Sub ToolStripButton29_Click(sender As Object, e As EventArgs) Handles ToolStripButton29.Click, ZoomOutToolStripMenuItem.Click
        GetActiveControl.ZoomOut()
    End Sub

    Private Sub ToolStripButton30_Click(sender As Object, e As EventArgs) Handles ToolStripButton30.Click, ZoomWindowToolStripMenuItem.Click
        ' Unlike the Edit toggles, this one does not call CancelActions, so other modes stay as
        ' they were. Resetting RubberStarted makes the next click count as the first corner again,
        ' whichever way the flag was flipped.
        With GetActiveControl.Flags
            .ZoomWindow = Not .ZoomWindow
            .RubberStarted = False
            If .ZoomWindow Then ShowUserInfo("Zoom window: Specify first corner.")
        End With
    End Sub

    Private Sub ToolStripButton34_Click(sender As Object, e As EventArgs) Handles ToolStripButton34.Click, ZoomFitToolStripMenuItem.Click
        GetActiveControl.FullZoom(True)
    End Sub

#End Region

#Region "Elements"

    ''' <summary>
    ''' The form gets the model's units when it is built. With AddingNew set, it creates a frame
    ''' rather than editing one. AfterFrameOrNodeForm runs whatever the dialog returns.
    ''' </summary>
    Private Sub ToolStripMenuItem30_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem30.Click, ToolStripButton56.Click, Button12.Click
        Dim form As New FrameElementForm(Model.units)
        form.Model = Model
        form.AddingNew = True
        form.ProgramMode = UserControl11.ProgramMode
        ' The form receives the load-case name shown in the box, or Nothing when no case is
        ' selected.
        form.activeLoadCaseCombo = CStr(ToolStripComboBox3.SelectedItem)
        form.ShowDialog(Me)
        AfterFrameOrNodeForm()
    End Sub

    Private Sub ShowFrameElementForm(f As Frame, loadTab As Boolean)
        Dim form As New FrameElementForm(Model.units)
        form.Model = Model
        form.Frame = f
        ' When the canvas asks for the load tab, the form opens on that tab first.
        form.showLoadTabOnLoad = loadTab
        form.ProgramMode = UserControl11.ProgramMode
        form.activeLoadCaseCombo = CStr(ToolStripComboBox3.SelectedItem)
        form.ShowDialog(Me)
        AfterFrameOrNodeForm()
    End Sub

    Private Sub ShowNodePropertiesForm(n As Node)
        Dim form As New NodePropertiesForm
        form.Model = Model
        form.Node = n
        form.activeLoadCaseCombo = CStr(ToolStripComboBox3.SelectedItem)
        form.ShowDialog(Me)
        AfterFrameOrNodeForm()
    End Sub

    ''' <summary>
    ''' The dialogs change the model in place (a frame's loads as they are edited, a node that a
    ''' refused frame entry left): whatever they changed is taken in, whichever button closed them.
    ''' </summary>
    Private Sub AfterFrameOrNodeForm()
        ' Renumbering comes first, so the refreshed grids and the recorded model both show closed
        ' number gaps. Sending the load case again gives the canvas the case object as it now
        ' stands in the model.
        Model.renumberFramesCablesNodes()
        SendCurrentLoadCaseToCanvas()
        FillAllInformationData()
        PossibleModelChange()
    End Sub

    Private Sub PropertiesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PropertiesToolStripMenuItem.Click
        ' If a frame and a node are both selected, the frame's dialog wins. Only the first
        ' selected item of each kind is considered.
        Dim selectedFrame = Model.Elements.OfType(Of Frame).FirstOrDefault(Function(f) f.Selected)
        Dim selectedNode = Model.Nodes.Find(Function(n) n.Selected)
        If selectedFrame IsNot Nothing Then
            ShowFrameElementForm(selectedFrame, False)
        ElseIf selectedNode IsNot Nothing Then
            ShowNodePropertiesForm(selectedNode)
        Else
            ShowUserInfo("Select a frame element or a node first.")
        End If
    End Sub

    Private Sub ToolStripMenuItem33_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem33.Click
        ' Every selected frame gets the canvas's current material, which is the one chosen in the
        ' toolbar's material box.
        For Each f In Model.Elements.OfType(Of Frame).Where(Function(x) x.Selected)
            f.Material = UserControl11.CurrentMaterial
        Next
        PossibleModelChange()
    End Sub

    Private Sub ToolStripMenuItem36_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem36.Click
        For Each f In Model.Elements.OfType(Of Frame).Where(Function(x) x.Selected)
            ' Every selected frame gets the section currently chosen in the toolbar's section box.
            f.Section = UserControl11.CurrentElementSection
        Next
        PossibleModelChange()
    End Sub

    Private Sub ToolStripButton53_Click(sender As Object, e As EventArgs) Handles ToolStripButton53.Click, ToolStripMenuItem37.Click
        ' This uses the same toggle steps as the Edit modes: other modes are cancelled, and a
        ' second press switches copying from a node off.
        Dim temp As Boolean = UserControl11.Flags.bCopyingAssignsNode
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.bCopyingAssignsNode = temp
        UserControl11.Flags.bCopyingAssignsNode = Not UserControl11.Flags.bCopyingAssignsNode

        If UserControl11.Flags.bCopyingAssignsNode Then
            ShowUserInfo("Choose node to copy its assignments from.")
        End If
    End Sub

    Private Sub ToolStripButton54_Click(sender As Object, e As EventArgs) Handles ToolStripButton54.Click, ToolStripMenuItem43.Click
        ' This is the same toggle as above, for copying the assignments of a frame element.
        Dim temp As Boolean = UserControl11.Flags.bCopyingAssignsFrame
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.bCopyingAssignsFrame = temp
        UserControl11.Flags.bCopyingAssignsFrame = Not UserControl11.Flags.bCopyingAssignsFrame

        If UserControl11.Flags.bCopyingAssignsFrame Then
            ShowUserInfo("Choose frame element to copy its assignments from.")
        End If
    End Sub

    Private Sub ToolStripButton57_Click(sender As Object, e As EventArgs) Handles ToolStripButton57.Click
        ' This is the same toggle, for deleting one item at a time by clicking it on the canvas.
        Dim temp As Boolean = UserControl11.Flags.bDelete
        UserControl11.Flags.CancelActions()
        UserControl11.Flags.bDelete = temp
        UserControl11.Flags.bDelete = Not UserControl11.Flags.bDelete

        If UserControl11.Flags.bDelete Then
            ShowUserInfo("Choose frame element, dimension line or label to delete.")
        End If
    End Sub

#End Region

#Region "Frames/Nodes grids"

    ' Rows are in list order (FillAllInformationData), so a row's index is the item's index.
    Private Sub DataGridViews2_8_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridView2.SelectionChanged, DataGridView8.SelectionChanged
        Set_ButtonsVisibility()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' The row index is the element's index. For an element that is not a Frame, TryCast
        ' returns Nothing and no dialog opens.
        Dim selectedFrame = TryCast(Model.Elements(DataGridView2.SelectedRows(0).Index), Frame)
        If selectedFrame IsNot Nothing Then ShowFrameElementForm(selectedFrame, False)
    End Sub

    Private Sub DataGridView2_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellDoubleClick
        ' A row index of -1 is the column header row, so double-clicking the header opens nothing.
        If e.RowIndex > -1 Then Button5_Click(sender, e)
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        If MessageBox.Show("Are you sure, do you want to delete the selected frame element?", "Confirm deletion", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
        ' The element is removed at its row's index. Renumbering then closes the gap its number
        ' left before the change is recorded.
        Model.Elements.RemoveAt(DataGridView2.SelectedRows(0).Index)
        Model.renumberFramesCablesNodes()
        PossibleModelChange()
    End Sub

    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        ' Node rows are in Model.Nodes order, so the selected row's index is also the node's
        ' index.
        ShowNodePropertiesForm(Model.Nodes(DataGridView8.SelectedRows(0).Index))
    End Sub

    Private Sub DataGridView8_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView8.CellDoubleClick
        ' As in the frames grid, a double-click on the header row (-1) is ignored.
        If e.RowIndex > -1 Then Button13_Click(sender, e)
    End Sub

#End Region

End Class
