''' <summary>
''' Activate software: shows this machine's ID, for which an activation key is issued, and takes
''' the key. Form1 checks the key when OK closes the dialog.
''' </summary>
Public Class ActivateSoftwareForm
    Inherits Form

    ''' <summary>
    ''' Must be assigned before the dialog is shown, because Load copies it into TextBox1.
    ''' </summary>
    Public machineID As String = ""

    Friend ReadOnly Label1 As New Label With {.Text = "Machine ID:", .AutoSize = True, .Location = New Point(10, 12)}
    ''' <summary>
    ''' The box is read-only, so the ID can be selected and copied but not edited.
    ''' </summary>
    Friend ReadOnly TextBox1 As New TextBox With {.Location = New Point(10, 32), .Width = 400, .ReadOnly = True}
    Friend ReadOnly Label2 As New Label With {.Text = "Activation key:", .AutoSize = True, .Location = New Point(10, 64)}
    Friend ReadOnly TextBox2 As New TextBox With {.Location = New Point(10, 84), .Width = 400}
    Friend ReadOnly Button1 As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(254, 122)}
    Friend ReadOnly Button2 As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Point(335, 122)}

    Public Sub New()
        Text = "Activate software"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        ClientSize = New Size(420, 157)
        Controls.AddRange({Label1, TextBox1, Label2, TextBox2, Button1, Button2})
        AcceptButton = Button1
        CancelButton = Button2
        ' Focus starts in the key box so the key can be typed or pasted at once.
        ActiveControl = TextBox2
    End Sub

    Private Sub ActivateSoftwareForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Runs when the dialog is shown, not at construction. A machineID assigned after showing
        ' would not appear.
        TextBox1.Text = machineID
    End Sub
End Class
