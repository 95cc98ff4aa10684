Option Strict On
''' <summary>
''' Asks which assignments of the source frame are copied to the frames clicked next: material,
''' section, loads and end releases (end releases only outside Truss mode, where the frame form
''' ignores them too).
''' </summary>
Public Class FrameAssignsForm
    Public ProgramMode As Integer

    Private Sub FrameAssignsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Call GeneralTools.Tools.CenterButtonsOnControl(Me, Button1, Button2)

        CheckBox4.Visible = (ProgramMode <> 0)   'end releases
        CheckBox4.Checked = CheckBox4.Visible

        Me.Button1.Select()
    End Sub
End Class
