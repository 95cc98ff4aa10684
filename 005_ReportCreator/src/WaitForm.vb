''' <summary>
''' Form whose button raises cancel to listeners first, then closes itself.
''' </summary>
Public Class WaitForm
    Public Event cancel()
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelAnalysisorClose_Button.Click
        RaiseEvent cancel()
        Me.Close()
    End Sub
End Class
