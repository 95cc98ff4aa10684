''' <summary>
''' Global Network license settings: the customer identifier that the global licence check sends,
''' kept under License/CustomerGlobalLicense when OK closes the dialog.
''' </summary>
Public Class GlobalNetworkLicenseSettingsForm
    Inherits Form

    Friend ReadOnly Label1 As New Label With {.Text = "Customer ID:", .AutoSize = True, .Location = New Point(10, 12)}
    Friend ReadOnly TextBox1 As New TextBox With {.Location = New Point(10, 32), .Width = 310}
    Friend ReadOnly Button1 As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(164, 70)}
    Friend ReadOnly Button2 As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Point(245, 70)}

    Public Sub New()
        Text = "Global Network license settings"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        ClientSize = New Size(330, 105)
        Controls.AddRange({Label1, TextBox1, Button1, Button2})
        AcceptButton = Button1
        CancelButton = Button2
        ' The box starts with the identifier already stored, or empty when none has been saved.
        ' Cancel or closing the window leaves the stored value as it was.
        TextBox1.Text = GetSetting("2D Frame Analysis", "License", "CustomerGlobalLicense", "")
    End Sub

    Private Sub GlobalNetworkLicenseSettingsForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Only OK saves. The value is trimmed so that spaces typed around it are not sent, and the
        ' global licence check in Form1 reads it back from the same key.
        If DialogResult = DialogResult.OK Then
            SaveSetting("2D Frame Analysis", "License", "CustomerGlobalLicense", TextBox1.Text.Trim)
        End If
    End Sub
End Class
