''' <summary>
''' The window shown while the analysis runs: its progress, the solver's messages and the outcome.
''' The button cancels while the analysis runs and reads "Close" when it is done; CheckBox1 closes
''' the window by itself once the analysis is done (a kept preference).
''' </summary>
Public Class WaitForAnalysisForm
    Inherits Form

    Friend ReadOnly Label1 As New Label With {.Dock = DockStyle.Top, .Height = 28, .TextAlign = ContentAlignment.MiddleLeft}
    Friend ReadOnly ProgressBar2 As New ProgressBar With {.Dock = DockStyle.Top, .Height = 22}
    Friend ReadOnly TextBox1 As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical}
    Friend WithEvents CheckBox1 As New CheckBox With {.Text = "Close this window when the analysis is done", .AutoSize = True, .Location = New Point(10, 14)}
    Friend WithEvents CancelAnalysisorClose_Button As New Button With {.Text = "Close", .Width = 120, .Location = New Point(390, 10)}
    Private ReadOnly Panel1 As New Panel With {.Dock = DockStyle.Bottom, .Height = 46}

    Public Sub New()
        Text = "Analysis"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        ClientSize = New Size(520, 320)
        Panel1.Controls.AddRange({CheckBox1, CancelAnalysisorClose_Button})
        Controls.Add(TextBox1)
        Controls.Add(Panel1)
        Controls.Add(ProgressBar2)
        Controls.Add(Label1)
    End Sub

    Private Sub CancelAnalysisorClose_Button_Click(sender As Object, e As EventArgs) Handles CancelAnalysisorClose_Button.Click
        Close()
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        SaveSetting("2D Frame Analysis", "Preferences", "Auto hide Analysis form", If(CheckBox1.Checked, "true", "false"))
    End Sub
End Class
