Imports StructuralModel
Imports CommonClasses

''' <summary>
''' Analysis ▸ Specify Results Locations: where along each frame its results are reported (the
''' results tables and the frame results window): the locations the analysis found (the ends,
''' the loads, the crossings with other frames), edited as a list or divided into equal segments.
''' OK writes them into the model's frames.
''' </summary>
Public Class ResultsLocationsForm
    Inherits Form

    Private ReadOnly Model As StructuralModel.StructuralModel
    Private ReadOnly frames As List(Of Frame)
    Friend ReadOnly DataGridView1 As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False,
                                                           .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
    Friend ReadOnly NumericUpDown1 As New NumericUpDown With {.Minimum = 1, .Maximum = 100, .Value = 4, .Width = 60}
    Friend WithEvents Button3 As New Button With {.Text = "Divide all frames", .AutoSize = True}
    Friend WithEvents Button1 As New Button With {.Text = "OK"}
    Friend ReadOnly Button2 As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}

    Public Sub New(model As StructuralModel.StructuralModel)
        Me.Model = model
        frames = model.Elements.OfType(Of Frame).ToList
        Text = "Specify Results Locations"
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
        MinimizeBox = False
        AcceptButton = Button1
        CancelButton = Button2
        ClientSize = New Size(560, 360)
        Dim u = model.units
        DataGridView1.Columns.Add("Frame", "Frame")
        DataGridView1.Columns.Add("Length", "Length (" & u.Length_string & ")")
        DataGridView1.Columns.Add("Locations", "Locations from the starting node (" & u.Length_string & "), separated by ;")
        DataGridView1.Columns(0).ReadOnly = True
        DataGridView1.Columns(1).ReadOnly = True
        DataGridView1.Columns(2).FillWeight = 300
        For Each f In frames
            DataGridView1.Rows.Add(f.ID, u.ConvertToString(f.Length, Units.ValueType.Length),
                                   String.Join("; ", f.Stations_User_consistentUnits.Select(Function(x) u.ConvertToString(UnitsConverter.ConvertLength(x, model.consistentUnits.Length, u.Length), Units.ValueType.Length))))
        Next
        Dim bottom As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 40, .FlowDirection = FlowDirection.RightToLeft}
        bottom.Controls.AddRange({Button2, Button1, Button3, NumericUpDown1, New System.Windows.Forms.Label With {.Text = "Equal segments:", .AutoSize = True, .Margin = New Padding(3, 8, 3, 0)}})
        Controls.Add(DataGridView1)
        Controls.Add(bottom)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim n = CInt(NumericUpDown1.Value)
        For i = 0 To frames.Count - 1
            Dim length = frames(i).Length
            DataGridView1.Rows(i).Cells(2).Value = String.Join("; ", Enumerable.Range(0, n + 1).Select(Function(k) Model.units.ConvertToString(k * length / n, Units.ValueType.Length)))
        Next
    End Sub

    ''' <summary>
    ''' Each frame gets its locations, sorted, once each; a location that is not a number between 0
    ''' and the frame's length is named and nothing is changed.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim u = Model.units
        Dim all As New List(Of List(Of Double))
        For i = 0 To frames.Count - 1
            Dim locations As New List(Of Double)
            For Each part In CStr(DataGridView1.Rows(i).Cells(2).Value).Split(";"c).Select(Function(p) p.Trim).Where(Function(p) p <> "")
                Dim x As Double
                Dim length = frames(i).Length
                ' the length as the table writes it is the length
                If Not Double.TryParse(part, x) OrElse x < 0 OrElse (x > length AndAlso u.ConvertToString(x, Units.ValueType.Length) <> u.ConvertToString(length, Units.ValueType.Length)) Then
                    MessageBox.Show("Frame " & frames(i).ID & ": """ & part & """ is not a location between 0 and its length.", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
                locations.Add(UnitsConverter.ConvertLength(Math.Min(x, length), u.Length, Model.consistentUnits.Length))
            Next
            all.Add(locations.Distinct.OrderBy(Function(x) x).ToList)
        Next
        For i = 0 To frames.Count - 1
            frames(i).Stations_User_consistentUnits = all(i)
        Next
        DialogResult = DialogResult.OK
    End Sub

End Class
