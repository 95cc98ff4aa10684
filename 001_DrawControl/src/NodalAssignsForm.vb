' Centres both buttons, shows CheckBox3 only when ProgramMode is 2 (set it before loading), and
' selects Button1.
Option Strict On
Public Class NodalAssignsForm
    Public ProgramMode As Integer

    Private Sub NodalAssignsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Call GeneralTools.Tools.CenterButtonsOnControl(Me, Button1, Button2)

        CheckBox3.Visible = (ProgramMode = 2)   'masses

        Me.Button1.Select()
    End Sub
End Class
