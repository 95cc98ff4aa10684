''' <summary>
''' The notice shown at start when no licence was found: the program runs as a demo, and the
''' machine ID that an activation key is issued for.
''' </summary>
Public Class DemoSplashScreen
    Inherits Form

    Public ProgramMode As Program_Mode
    Public machineID As String = ""

    Friend ReadOnly Label1 As New Label With {.Dock = DockStyle.Top, .Height = 70, .TextAlign = ContentAlignment.MiddleCenter}
    Friend ReadOnly TextBox1 As New TextBox With {.Dock = DockStyle.Top, .ReadOnly = True, .TextAlign = HorizontalAlignment.Center}
    Friend ReadOnly Button1 As New Button With {.Text = "Continue", .DialogResult = DialogResult.OK, .Anchor = AnchorStyles.Bottom}

    Public Sub New()
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        MaximizeBox = False
        MinimizeBox = False
        ClientSize = New Size(420, 150)
        Button1.Location = New Point((ClientSize.Width - Button1.Width) \ 2, ClientSize.Height - Button1.Height - 10)
        Controls.Add(Button1)
        Controls.Add(TextBox1)
        Controls.Add(Label1)
        AcceptButton = Button1
    End Sub

    Private Sub DemoSplashScreen_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = "Demo version"
        Label1.Text = "This copy (" & ProgramMode.ToString & " Edition) is not activated and runs as a demo." & vbCrLf &
                      "Your machine ID, needed for an activation key:"
        TextBox1.Text = machineID
    End Sub
End Class
