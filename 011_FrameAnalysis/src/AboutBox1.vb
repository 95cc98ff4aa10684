''' <summary>
''' The About box: the edition's picture, the program's name and edition, its version, this
''' machine's ID and the licence state.
''' </summary>
Public Class AboutBox1
    Inherits Form

    ''' <summary>
    ''' The caller fills these four fields after construction and before showing the box. They are
    ''' read only in AboutBox1_Load.
    ''' </summary>
    Public ProgramMode As Program_Mode
    Public ProgramName As String = ""
    Public machineID As String = ""
    Public LicenseState As String = ""

    ''' <summary>
    ''' PictureBox1 is added to Controls last, so it is docked first and takes the top 150 pixels.
    ''' Label1, added earlier with Fill, gets the rest. Button1, added first, sits in front of the
    ''' label.
    ''' </summary>
    Friend ReadOnly PictureBox1 As New PictureBox With {.Dock = DockStyle.Top, .Height = 150, .SizeMode = PictureBoxSizeMode.Zoom}
    Friend ReadOnly Label1 As New Label With {.Dock = DockStyle.Fill, .Padding = New Padding(10)}
    Friend ReadOnly Button1 As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}

    Public Sub New()
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        BackColor = Color.White
        ClientSize = New Size(420, 290)
        ' Puts the button 10 pixels in from the bottom-right corner of the 420×290 client area.
        Button1.Location = New Point(ClientSize.Width - Button1.Width - 10, ClientSize.Height - Button1.Height - 10)
        Controls.Add(Button1)
        Controls.Add(Label1)
        Controls.Add(PictureBox1)
        ' The single button is both the accept and the cancel button, so Enter and Esc both press
        ' OK.
        AcceptButton = Button1
        CancelButton = Button1
    End Sub

    Private Sub AboutBox1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any mode other than Truss or Dynamic shows the static picture.
        Select Case ProgramMode
            Case Program_Mode.Truss
                PictureBox1.Image = My.Resources.truss_about
            Case Program_Mode.Dynamic
                PictureBox1.Image = My.Resources.dynamic_about
            Case Else
                PictureBox1.Image = My.Resources.static_about
        End Select
        Text = "About " & ProgramName
        ' The version shown is the running application's assembly version.
        Label1.Text = ProgramName & vbCrLf & "Version " & My.Application.Info.Version.ToString & vbCrLf &
                      "Machine ID: " & machineID & vbCrLf & "License: " & LicenseState
    End Sub
End Class
