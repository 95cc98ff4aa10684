''' <summary>
''' Local Network license settings: the host and port of the network licence server, kept under
''' License/ServerHost and License/ServerPort when OK closes the dialog (the program's
''' LicenseServerHost and LicenseServerPort settings are their defaults).
''' </summary>
Public Class NetworkLicenseSettingsForm
    Inherits Form

    Friend ReadOnly Label1 As New Label With {.Text = "License server (host name or IP address):", .AutoSize = True, .Location = New Point(10, 12)}
    Friend ReadOnly TextBox1 As New TextBox With {.Location = New Point(10, 32), .Width = 310}
    Friend ReadOnly Label2 As New Label With {.Text = "Port:", .AutoSize = True, .Location = New Point(10, 64)}
    ''' <summary>
    ''' The box accepts only ports 1 to 65535. A stored port read in the constructor must lie in
    ''' that range for the assignment to the box to succeed.
    ''' </summary>
    Friend ReadOnly NumericUpDown1 As New NumericUpDown With {.Location = New Point(10, 84), .Minimum = 1, .Maximum = 65535}
    Friend ReadOnly Button1 As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(164, 122)}
    Friend ReadOnly Button2 As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Point(245, 122)}

    Public Sub New()
        Text = "Local Network license settings"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        ClientSize = New Size(330, 157)
        Controls.AddRange({Label1, TextBox1, Label2, NumericUpDown1, Button1, Button2})
        AcceptButton = Button1
        CancelButton = Button2
        ' GetSetting reads the per-user value under the program's name, section "License". When
        ' the key is absent, the program's LicenseServerHost setting is used.
        TextBox1.Text = GetSetting("2D Frame Analysis", "License", "ServerHost", My.Settings.LicenseServerHost)
        ' The port is stored as text by SaveSetting below, so CInt turns it back into a number for
        ' the box.
        NumericUpDown1.Value = CInt(GetSetting("2D Frame Analysis", "License", "ServerPort", CStr(My.Settings.LicenseServerPort)))
    End Sub

    ''' <summary>
    ''' FormClosed runs on every close, so only the OK result writes the values. Cancel, Esc and the
    ''' title-bar close keep what was stored.
    ''' </summary>
    Private Sub NetworkLicenseSettingsForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If DialogResult = DialogResult.OK Then
            ' Trim keeps stray spaces around the host out of the stored value.
            SaveSetting("2D Frame Analysis", "License", "ServerHost", TextBox1.Text.Trim)
            SaveSetting("2D Frame Analysis", "License", "ServerPort", CStr(NumericUpDown1.Value))
        End If
    End Sub
End Class
