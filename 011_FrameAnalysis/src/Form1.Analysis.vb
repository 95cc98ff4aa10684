' The analysis window's progress and outcome, reached from the model's progress events and from
' the analysis thread.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub incrementProgressBar(steps As Integer)
        AnalysisForm.ProgressBar2.Value = Math.Min(AnalysisForm.ProgressBar2.Value + steps, AnalysisForm.ProgressBar2.Maximum)
    End Sub

    ''' <summary>
    ''' Called on the analysis thread when the run has ended: on the UI thread, the window says how
    ''' it ended, its button becomes "Close", and it closes by itself when its box is checked.
    ''' </summary>
    Private Sub AnalysisCompleted()
        If InvokeRequired Then
            Invoke(New MyDelSub(AddressOf AnalysisCompleted))
            Exit Sub
        End If
        With AnalysisForm
            If Model.AnalysisComplete And Not generalAnalysisError And Not Model.DispsNan Then
                .Label1.Text = "Analysis completed successfully."
                .Label1.ForeColor = Color.DarkGreen
                .ProgressBar2.Value = .ProgressBar2.Maximum
            Else
                .Label1.Text = "Analysis failed, see the messages below."
                .Label1.ForeColor = Color.Red
            End If
            .CancelAnalysisorClose_Button.Text = "Close"
            .CheckBox1.Visible = True
            If .CheckBox1.Checked And Model.AnalysisComplete Then .Close()
        End With
    End Sub

End Class
