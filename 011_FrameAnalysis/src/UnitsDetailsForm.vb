Imports CommonClasses

''' <summary>
''' What the units are (the status bar's units menu, Details...): the units of each kind of value,
''' to read only.
''' </summary>
Public Class UnitsDetailsForm
    Inherits UnitsForm

    Public Sub New(units As Units)
        MyBase.New(units)
        Text = "Units details"
        For Each box In Boxes.Values
            box.Enabled = False
        Next
        CancelButton1.Visible = False
    End Sub

End Class
