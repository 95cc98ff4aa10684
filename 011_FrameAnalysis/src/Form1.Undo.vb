' Undo and Redo: PossibleModelChange keeps a snapshot of the model after each change in
' UndoRedoList; these step through it.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub UndoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UndoToolStripMenuItem.Click, ToolStripButton46.Click
        If UndoRedoIndex < 1 Then Exit Sub
        UndoRedoIndex -= 1
        RestoreUndoSnapshot()
    End Sub

    Private Sub RedoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RedoToolStripMenuItem.Click, ToolStripButton47.Click
        If UndoRedoIndex >= UndoRedoList.Count - 1 Then Exit Sub
        UndoRedoIndex += 1
        RestoreUndoSnapshot()
    End Sub

    ''' <summary>
    ''' The model becomes a copy of the snapshot at UndoRedoIndex (the snapshot stays as it is for
    ''' a later redo); the canvases keep their view.
    ''' </summary>
    Private Sub RestoreUndoSnapshot()
        Dim m = UndoRedoList(UndoRedoIndex).Clone(False)
        m.DrawingParamsModelView = UserControl11.DrawingParams
        m.DrawingParamsResultsView = UserControl12.DrawingParams
        Model = m
        ActionsAfterLoadingModel()
        Model.SyncFramesCablesAndNodesWithLoads()
        SendUnitsTypeToControls()
        ChangesTookPlace = True
        EnableDisableUndoRedoButtons()
        UserControl11.Refresh()
        UserControl12.Refresh()
    End Sub

End Class
