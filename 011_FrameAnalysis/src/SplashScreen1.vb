''' <summary>
''' The borderless splash shown on its own thread while Form1 starts: the edition's splash picture
''' and a line saying the program is starting.
''' </summary>
Public Class SplashScreen1
    Inherits Form

    Public ProgramMode As Program_Mode

    Private ReadOnly PictureBox1 As New PictureBox With {.Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom}
    Private ReadOnly Label1 As New Label With {.Dock = DockStyle.Bottom, .Height = 30, .TextAlign = ContentAlignment.MiddleCenter}

    Public Sub New()
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.CenterScreen
        ShowInTaskbar = False
        BackColor = Color.White
        ClientSize = New Size(480, 300)
        Controls.Add(PictureBox1)
        Controls.Add(Label1)
    End Sub

    Private Sub SplashScreen1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Select Case ProgramMode
            Case Program_Mode.Truss
                PictureBox1.Image = My.Resources.truss_splash
            Case Program_Mode.Dynamic
                PictureBox1.Image = My.Resources.dynamic_splash
            Case Else
                PictureBox1.Image = My.Resources.static_splash
        End Select
        Label1.Text = ProgramMode.ToString & " Edition: starting, please wait..."
    End Sub
End Class
