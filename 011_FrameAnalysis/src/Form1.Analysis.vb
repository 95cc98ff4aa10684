' The Analysis menu and the results view: the run (menu item, toolbar button, F5) with its window's
' progress, outcome and cancel, the calculation parameters, deleting the results, the results
' tables and locations, and the values on the result diagrams.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub RunAnalysisToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RunAnalysisToolStripMenuItem.Click, ToolStripButton68.Click
        Calculate()
    End Sub

    ''' <summary>
    ''' F5 runs the analysis from anywhere in the window (KeyPreview is set).
    ''' </summary>
    Private Sub Form1_KeyDown_RunAnalysis(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F5 And e.Modifiers = Keys.None Then
            e.Handled = True
            Calculate()
        End If
    End Sub

    Private Sub incrementProgressBar(steps As Integer)
        AnalysisForm.ProgressBar2.Value = Math.Min(AnalysisForm.ProgressBar2.Value + steps, AnalysisForm.ProgressBar2.Maximum)
    End Sub

    ''' <summary>
    ''' Called on the analysis thread when the run has ended: on the UI thread, the window says how
    ''' it ended, its button becomes "Close", and it closes by itself when its box is checked and
    ''' there are results.
    ''' </summary>
    Private Sub AnalysisCompleted()
        If InvokeRequired Then
            Invoke(New MyDelSub(AddressOf AnalysisCompleted))
            Exit Sub
        End If
        With AnalysisForm
            .Label1.Text = AnalysisOutcome()
            .Label1.ForeColor = If(Not Model.AnalysisComplete, Color.Red, If(Model.VeryLargeDisps, Color.DarkOrange, Color.DarkGreen))
            If Model.AnalysisComplete Then .ProgressBar2.Value = .ProgressBar2.Maximum
            .CancelAnalysisorClose_Button.Text = "Close"
            .CheckBox1.Visible = True
            If .CheckBox1.Checked And Model.AnalysisComplete Then .Close()
        End With
    End Sub

    ''' <summary>
    ''' The outcome of the last run: an error on the analysis thread, the solver's failures, NaN
    ''' displacements, or results, with a warning when displacements are very large.
    ''' </summary>
    Private Function AnalysisOutcome() As String
        If generalAnalysisError Then Return "The analysis stopped with an error."
        Select Case Model.AnalysisInfo
            Case Frame3D.Model.ResultsInfo.unstable
                Return "The model is unstable: check its supports and end releases."
            Case Frame3D.Model.ResultsInfo.NonLinearAnalysisDidNotConverge
                Return "The non-linear analysis did not converge."
            Case Frame3D.Model.ResultsInfo.CouldNotCalculateUnstressedCableLength
                Return "The unstressed length of a cable could not be calculated."
            Case Frame3D.Model.ResultsInfo.ModesNotFound
                Return "No modes were found."
        End Select
        If Model.DispsNan Then Return "The displacements are not numbers: the model is unstable."
        If Model.VeryLargeDisps Then Return "Analysis completed, but some displacements are very large: the model may be unstable."
        Return "Analysis completed successfully."
    End Function

    ''' <summary>
    ''' Closing the analysis window while the run goes on (its button still reads "Cancel
    ''' Analysis") cancels it: the analysis thread is stopped, and Calculate, which waits for it,
    ''' finds no results.
    ''' </summary>
    Private Sub AnalysisForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles AnalysisForm.FormClosing
        If AnalysisForm.CancelAnalysisorClose_Button.Text = "Close" OrElse Not AnalysisThread.IsAlive Then Exit Sub
        AnalysisThread.Abort()
        Model.analysisLog &= vbCrLf & "Analysis cancelled."
        ShowUserInfo("Analysis cancelled.")
    End Sub

    ''' <summary>
    ''' Delete Analysis results (Ctrl+U, which reaches it also while it is hidden): back to the model
    ''' view with the results commands disabled.
    ''' </summary>
    Private Sub ToolStripMenuItem72_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem72.Click
        If Not Model.AnalysisComplete Then Exit Sub
        Model.AnalysisComplete = False
        TabControl2.SelectedIndex = 0
        TabControl2.TabPages.Remove(TabPage4)
        ToolStripMenuItem72.Visible = False
        ChangesTookPlace = True
        PossibleModelChange()
        Set_ButtonsVisibility()
        UserControl11.Refresh()
    End Sub

    Private Sub CalculationParametersToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CalculationParametersToolStripMenuItem.Click
        Dim form As New CalculationParametersForm(Model)
        If form.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        Model.Parameters = form.Parameters
        PossibleModelChange()
    End Sub

    Private Sub ToolStripMenuItem11_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem11.Click, ToolStripButton6.Click
        Dim form As New ResultsTablesForm With {.Model = Model}
        form.ShowDialog(Me)
    End Sub

    Private Sub ToolStripMenuItem28_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem28.Click, ToolStripButton48.Click
        Dim form As New ResultsLocationsForm(Model)
        If form.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        ChangesTookPlace = True
        PossibleModelChange()
    End Sub

    Private Sub ToolStripButton37_Click(sender As Object, e As EventArgs) Handles ToolStripButton37.Click
        GetActiveControl.DrawingParams.showValuesElementResultDiagrams = ToolStripButton37.Checked
        GetActiveControl.Refresh()
    End Sub

End Class
