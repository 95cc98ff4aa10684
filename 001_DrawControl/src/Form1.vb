' Shows a single-row input form with a label, a text box and a trailing label, and checks the text
' box on every change. Callers read the entry as a Double through value1 or as raw text through
' valueTxt, and ContainsTxt turns off the numeric check.
Option Strict On
Option Explicit On

Public Class Form1
    Public ContainsTxt As Boolean = False
    Public Sub SetControls()
        ' Lays the three controls out left to right with 5-pixel gaps. For a Label1 width of 40,
        ' TextBox1 goes to X=50, and the form ends 5 pixels past Label2.
        Label1.Location = New Point(5, Label1.Location.Y)
        TextBox1.Location = New Point(Label1.Location.X + Label1.Width + 5, TextBox1.Location.Y)
        Label2.Location = New Point(TextBox1.Location.X + TextBox1.Width + 5, Label2.Location.Y)
        Width = Label2.Location.X + Label2.Width + 5
    End Sub

    Private Sub TextBoxes_TextChanged(sender As System.Object, e As System.EventArgs) Handles TextBox1.TextChanged
        GetErrors()
    End Sub

    Private Sub GetErrors()
        'The Errors in the numeric textboxes are determined in this function
        ErrorProvider1.Clear()
        ' When ContainsTxt is True, no error is ever set, so any text passes.
        If ContainsTxt = False Then
            If IsNumeric(TextBox1.Text) = False Then
                ErrorProvider1.SetError(Me.TextBox1, "Invalid data!")
            End If
        End If
    End Sub

    Public Function HasErros() As Boolean
        Return ErrorProvider1.HasErrors()
    End Function

    Public Function value1() As Double
        ' Returns 0 when an error is set or the text is not numeric, so "abc" gives 0 and "2.5"
        ' gives 2.5.
        If HasErros() Then Return 0
        If IsNumeric(TextBox1.Text) Then
            Return CDbl(TextBox1.Text)
        Else
            Return 0
        End If
    End Function

    Public Function valueTxt() As String
        Return TextBox1.Text
    End Function

End Class
