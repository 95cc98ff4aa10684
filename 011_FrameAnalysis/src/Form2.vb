''' <summary>
''' The notice that the deformed shape of an envelope, SRSS or absolute combination is not a real
''' deformed shape; "Do not show this message again" is kept as a preference that Form1 reads.
''' </summary>
Public Class Form2
    Inherits Form

    Friend ReadOnly Label1 As New Label With {.Dock = DockStyle.Top, .Height = 60, .TextAlign = ContentAlignment.MiddleLeft,
        .Text = "The deformed shape of an envelope, SRSS or absolute combination is drawn from the extreme displacements of each node; it is not the deformed shape of one load state."}
    Friend ReadOnly CheckBox1 As New CheckBox With {.Text = "Do not show this message again", .AutoSize = True, .Location = New Point(10, 70)}
    Friend ReadOnly Button1 As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(330, 100)}

    Public Sub New()
        Text = "Deformed shape of a combination"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        ClientSize = New Size(420, 135)
        Controls.AddRange({Label1, CheckBox1, Button1})
        AcceptButton = Button1
    End Sub

    Private Sub Form2_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If CheckBox1.Checked Then
            SaveSetting("2D Frame Analysis", "Preferences", "Do not show load combo deformed shape msg", "true")
        End If
    End Sub
End Class
