''' <summary>
''' The layout the program's data dialogs share (project information, material, cross section,
''' load case, load combination): one row a value with its label and unit, OK and Cancel below.
''' OK closes the dialog only when the dialog's Accept takes every value; when it refuses one, the
''' dialog stays open and says which, above the buttons.
''' </summary>
Public Class DataDialog
    Inherits Form

    Protected ReadOnly Table As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 3, .Padding = New Padding(10, 10, 20, 0)}
    Friend WithEvents OKButton As New Button With {.Text = "OK"}
    Friend ReadOnly CancelButton1 As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
    Friend ReadOnly ErrorLabel As New Label With {.ForeColor = Color.Red, .Dock = DockStyle.Bottom, .Height = 32, .Padding = New Padding(10, 0, 20, 0)}
    Private ReadOnly ButtonsPanel As New Panel With {.Dock = DockStyle.Bottom, .Height = 46}
    Private _Refused As Boolean

    Public Sub New()
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        OKButton.Top = 10
        CancelButton1.Top = 10
        ButtonsPanel.Controls.AddRange({OKButton, CancelButton1})
        Controls.Add(Table)
        Controls.Add(ErrorLabel)
        Controls.Add(ButtonsPanel)
        AcceptButton = OKButton
        CancelButton = CancelButton1
    End Sub

    ''' <summary>
    ''' Adds a row (the label, the control and the unit after it) and returns the control.
    ''' </summary>
    Protected Function AddRow(Of T As Control)(label As String, control As T, Optional unit As String = "") As T
        Dim row = Table.RowCount
        Table.RowCount += 1
        Table.Controls.Add(New Label With {.Text = label, .AutoSize = True, .Anchor = AnchorStyles.Left}, 0, row)
        If Not TypeOf control Is ButtonBase Then control.Width = 220
        Table.Controls.Add(control, 1, row)
        Table.Controls.Add(New Label With {.Text = unit, .AutoSize = True, .Anchor = AnchorStyles.Left}, 2, row)
        Return control
    End Function

    ''' <summary>
    ''' Adds a grid across the three columns.
    ''' </summary>
    Protected Function AddGrid(grid As DataGridView) As DataGridView
        grid.Size = New Size(470, 200)
        Table.Controls.Add(grid, 0, Table.RowCount)
        Table.SetColumnSpan(grid, 3)
        Table.RowCount += 1
        Return grid
    End Function

    ''' <summary>
    ''' Adds a grid of the cases (or combinations) that a combination may hold: a tick for each
    ''' one it holds, and its factor.
    ''' </summary>
    Protected Function AddFactorsGrid(choices As List(Of StructuralModel.LoadComboCase), held As List(Of StructuralModel.LoadComboCase)) As DataGridView
        Dim grid As New DataGridView With {.AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False,
                                           .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
        grid.Columns.Add(New DataGridViewCheckBoxColumn With {.HeaderText = "Include", .FillWeight = 40})
        grid.Columns.Add("Name", "Name")
        grid.Columns.Add("Type", "Type")
        grid.Columns.Add("Factor", "Factor")
        grid.Columns(1).ReadOnly = True
        grid.Columns(2).ReadOnly = True
        For Each c In choices
            Dim entry = held.Find(Function(x) x.lcase Is c.lcase AndAlso x.lcombo Is c.lcombo)
            grid.Rows.Add(entry IsNot Nothing, c.Name, c.Type_string, CStr(If(entry Is Nothing, 1.0, entry.factor)))
        Next
        Return AddGrid(grid)
    End Function

    ''' <summary>
    ''' The ticked rows of a factors grid as combination entries, in the grid's order; a factor
    ''' that is no number is refused.
    ''' </summary>
    Protected Function Factors(grid As DataGridView, choices As List(Of StructuralModel.LoadComboCase)) As List(Of StructuralModel.LoadComboCase)
        grid.EndEdit()
        Dim res As New List(Of StructuralModel.LoadComboCase)
        For Each row As DataGridViewRow In grid.Rows
            If Not CBool(row.Cells(0).Value) Then Continue For
            Dim factor As Double
            If Not Double.TryParse(CStr(row.Cells(3).Value), factor) Then Refuse(grid, "The factor of " & CStr(row.Cells(1).Value) & " is invalid!")
            Dim c = choices(row.Index)
            res.Add(New StructuralModel.LoadComboCase With {.Type = c.Type, .lcase = c.lcase, .lcombo = c.lcombo, .factor = factor})
        Next
        Return res
    End Function

    ''' <summary>
    ''' Shows or hides the whole row of the control.
    ''' </summary>
    Protected Sub ShowRow(control As Control, visible As Boolean)
        Dim row = Table.GetRow(control)
        For Each c As Control In Table.Controls
            If Table.GetRow(c) = row Then c.Visible = visible
        Next
    End Sub

    ''' <summary>
    ''' Sizes the dialog to its rows, the message row and the buttons at the bottom right.
    ''' </summary>
    Protected Sub FitSize()
        Dim rows = Table.GetPreferredSize(Size.Empty)
        ClientSize = New Size(Math.Max(rows.Width, 320), rows.Height + ErrorLabel.Height + ButtonsPanel.Height)
        CancelButton1.Left = ClientSize.Width - CancelButton1.Width - 12
        OKButton.Left = CancelButton1.Left - OKButton.Width - 8
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        FitSize()
        MyBase.OnLoad(e)
    End Sub

    Protected ReadOnly Property Refused As Boolean
        Get
            Return _Refused
        End Get
    End Property

    ''' <summary>
    ''' Tells the first value refused and goes to its box.
    ''' </summary>
    Protected Sub Refuse(control As Control, message As String)
        If Refused Then Exit Sub
        ErrorLabel.Text = message
        control.Focus()
        _Refused = True
    End Sub

    ''' <summary>
    ''' The number in the box; one that is no number, or that the check refuses, is refused.
    ''' </summary>
    Protected Function Number(box As Control, Optional check As Func(Of Double, Boolean) = Nothing) As Double
        Dim value As Double
        If Not Double.TryParse(box.Text, value) OrElse (check IsNot Nothing AndAlso Not check(value)) Then
            Refuse(box, Table.GetControlFromPosition(0, Table.GetRow(box)).Text & " is invalid!")
        End If
        Return value
    End Function

    ''' <summary>
    ''' The name in the box; an empty one is refused.
    ''' </summary>
    Protected Function RequiredName(box As TextBox) As String
        If box.Text.Trim = "" Then Refuse(box, "A name should be specified!")
        Return box.Text.Trim
    End Function

    ''' <summary>
    ''' Reads the values into the dialog's item, or refuses one (Refuse) and leaves the item as it was.
    ''' </summary>
    Protected Overridable Sub Accept()
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        ErrorLabel.Text = ""
        _Refused = False
        Accept()
        If Not Refused Then DialogResult = DialogResult.OK
    End Sub

End Class
