''' <summary>
''' An ErrorProvider that knows which controls carry an error, so that a dialog can enable its OK
''' button. Changed is raised when the form goes from no errors to some errors or back.
''' </summary>
Public Class MyErrorProvider
    Inherits ErrorProvider

    Public Event Changed(sender As Object, hasErrors As Boolean)

    Private ReadOnly controlsWithErrors As New List(Of Control)

    Public Shadows Sub SetError(control As Control, value As String)
        Dim before = HasErrors()
        MyBase.SetError(control, value)
        controlsWithErrors.Remove(control)
        If Not String.IsNullOrEmpty(value) Then controlsWithErrors.Add(control)
        If before <> HasErrors() Then RaiseEvent Changed(Me, HasErrors())
    End Sub

    Public Shadows Sub Clear()
        Dim before = HasErrors()
        MyBase.Clear()
        controlsWithErrors.Clear()
        If before Then RaiseEvent Changed(Me, False)
    End Sub

    Public Function HasErrors() As Boolean
        Return controlsWithErrors.Count > 0
    End Function

    Public Function HasErrors(control As Control) As Boolean
        Return controlsWithErrors.Contains(control)
    End Function
End Class
