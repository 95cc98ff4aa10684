Imports CommonClasses

''' <summary>
''' What the units are (the status bar's units menu, Details...): the units of each kind of value,
''' as text.
''' </summary>
Public Class UnitsDetailsForm
    Inherits UnitsForm

    Public Sub New(units As Units)
        MyBase.New(units)
        Text = "Units details"
        For Each box In Boxes.Values
            Dim cell = Table.GetCellPosition(box)
            Table.Controls.Remove(box)
            Table.Controls.Add(New Label With {.Text = box.Text, .AutoSize = True, .Anchor = AnchorStyles.Left}, cell.Column, cell.Row)
        Next
        CancelButton1.Visible = False
    End Sub

End Class
