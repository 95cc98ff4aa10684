Imports StructuralModel

''' <summary>
''' Analysis ▸ Calculation Parameters: edits a copy of the model's ParametersData (non-linear load
''' steps, iterations, tolerance and stiffness update; mass matrix and shear deformation; mass
''' source and its load factors, gravity, rigid multiplier and the number of modes). Parameters
''' holds the edited copy once the dialog closes with OK.
''' </summary>
Public Class CalculationParametersForm
    Inherits Form

    ''' <summary>
    ''' A clone of the model's parameters made in the constructor. Cancel therefore leaves the model
    ''' untouched, and only Button1_Click writes into this copy.
    ''' </summary>
    Public Parameters As ParametersData

    Private ReadOnly units As CommonClasses.Units
    ''' <summary>
    ''' Only linear static cases can enter the mass source. Their order here is also the grid's row
    ''' order, which Button1_Click uses to pair factors with cases by index.
    ''' </summary>
    Private ReadOnly linearCases As List(Of AnalysisCase)
    Friend ReadOnly NumericUpDown1 As New NumericUpDown With {.Minimum = 1, .Maximum = 100000}
    Friend ReadOnly NumericUpDown2 As New NumericUpDown With {.Minimum = 1, .Maximum = 100000}
    Friend ReadOnly TextBox1 As New TextBox
    Friend ReadOnly ComboBox1 As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Friend ReadOnly CheckBox1 As New CheckBox With {.Text = "Lumped mass matrix", .AutoSize = True}
    Friend ReadOnly CheckBox2 As New CheckBox With {.Text = "Consider shear deformations", .AutoSize = True}
    ''' <summary>
    ''' ComboBox2 is declared WithEvents with an initializer, so its handler is attached before the
    ''' constructor body runs. Setting SelectedIndex there already enables or disables the grid.
    ''' </summary>
    Friend WithEvents ComboBox2 As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Friend ReadOnly DataGridView1 As New DataGridView With {.AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False, .Height = 90,
                                                           .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
    Friend ReadOnly TextBox2 As New TextBox
    Friend ReadOnly TextBox3 As New TextBox
    Friend ReadOnly NumericUpDown3 As New NumericUpDown With {.Minimum = 1, .Maximum = 10000}
    Friend WithEvents Button1 As New Button With {.Text = "OK"}
    Friend ReadOnly Button2 As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}

    Public Sub New(model As StructuralModel.StructuralModel)
        Parameters = model.Parameters.Clone
        units = model.units
        linearCases = model.AnalysisCases.FindAll(Function(c) c.Type = AnalysisCase.AnalysisCaseType.LinearStatic)
        Text = "Calculation Parameters"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        AcceptButton = Button1
        CancelButton = Button2
        ' The item order must match the underlying values of
        ' NL_static_StiffnessMatrixUpdate_Method. The same holds for ComboBox2 and Mass_Source,
        ' because indexes and enum values are converted directly both ways.
        ComboBox1.Items.AddRange({"After each iteration in a load step", "After each load step", "Keep constant"})
        ComboBox2.Items.AddRange({"Self weight only", "Self weight plus specified loads", "Specified loads only"})
        DataGridView1.Columns.Add("Case", "Load case")
        DataGridView1.Columns.Add("Factor", "Factor")
        ' Case names cannot be edited; only the factor column is input.
        DataGridView1.Columns(0).ReadOnly = True

        Dim table As New TableLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True, .ColumnCount = 2, .Padding = New Padding(8)}
        table.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 55))
        table.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 45))
        ' Each call fills two consecutive cells of the two-column table, a label then the control.
        ' The two check boxes are added without labels, so they share one row.
        Dim add = Sub(caption As String, c As Control)
                      table.Controls.Add(New System.Windows.Forms.Label With {.Text = caption, .AutoSize = True, .Anchor = AnchorStyles.Left})
                      c.Dock = DockStyle.Fill
                      table.Controls.Add(c)
                  End Sub
        add("Non-linear static: load steps", NumericUpDown1)
        add("Iterations per load step", NumericUpDown2)
        add("Convergence tolerance", TextBox1)
        add("Stiffness matrix update", ComboBox1)
        table.Controls.Add(CheckBox1)
        table.Controls.Add(CheckBox2)
        add("Mass source", ComboBox2)
        table.Controls.Add(DataGridView1)
        table.SetColumnSpan(DataGridView1, 2)
        DataGridView1.Dock = DockStyle.Fill
        add("Gravity acceleration (" & units.Acceleration_string & ")", TextBox2)
        add("Rigid multiplier", TextBox3)
        add("Number of modes to find", NumericUpDown3)
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 40, .FlowDirection = FlowDirection.RightToLeft}
        buttons.Controls.AddRange({Button2, Button1})
        ClientSize = New Size(470, 430)
        Controls.Add(table)
        Controls.Add(buttons)

        With Parameters
            ' Setting a NumericUpDown Value outside its Minimum..Maximum throws. The stored steps,
            ' iterations and mode count must therefore lie in the ranges declared above.
            NumericUpDown1.Value = .loadSteps_NL
            NumericUpDown2.Value = .iterationsPerLoadStep_NL
            TextBox1.Text = .convergenceTolerance.ToString
            ComboBox1.SelectedIndex = .NL_static_StiffnessMatrixUpdateMethod
            CheckBox1.Checked = .lumpedMassMatrix
            CheckBox2.Checked = .considerShearEffect
            ComboBox2.SelectedIndex = .MassSource
            For Each c In linearCases
                ' A case absent from the current mass-source combination appears with factor 0.
                Dim entry = .MassSourceLoadCombination.Cases.Find(Function(x) x.Type = LoadComboCase.LoadComboCaseType.AnalysisCase AndAlso x.lcase.Name = c.Name)
                DataGridView1.Rows.Add(c.Name, If(entry Is Nothing, 0, entry.factor))
            Next
            TextBox2.Text = .GravityAcceleration.ToString
            TextBox3.Text = .RigidMultiplier.ToString
            NumericUpDown3.Value = .NumberOfModesToFind
        End With
    End Sub

    ''' <summary>
    ''' The load factors of the mass source count only when it includes specified loads.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' This relies on Mass_Source's values matching ComboBox2's item order.
        DataGridView1.Enabled = ComboBox2.SelectedIndex <> ParametersData.Mass_Source.SelfWeightOnly
    End Sub

    ''' <summary>
    ''' Takes the values into Parameters and closes, or says which value is not a positive number
    ''' (a factor may be any number; 0 leaves the case out of the mass source).
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim tolerance, gravity, multiplier As Double
        ' Rejects text that is not a number as well as zero or negative values. For example, "0"
        ' or "-1e-4" for the tolerance keeps the dialog open with a warning.
        If Not Double.TryParse(TextBox1.Text, tolerance) OrElse tolerance <= 0 OrElse
           Not Double.TryParse(TextBox2.Text, gravity) OrElse gravity <= 0 OrElse
           Not Double.TryParse(TextBox3.Text, multiplier) OrElse multiplier <= 0 Then
            MessageBox.Show("The tolerance, the gravity acceleration and the rigid multiplier must be positive numbers.", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Every factor is parsed before Parameters is touched, so a bad cell leaves the copy
        ' unchanged. Factors are read even while the grid is disabled.
        Dim factors As New List(Of Double)
        For Each row As DataGridViewRow In DataGridView1.Rows
            Dim factor As Double
            ' Unedited cells hold the Double put there in the constructor, and edited ones hold
            ' text. CStr makes both parseable, and an emptied cell fails the parse.
            If Not Double.TryParse(CStr(row.Cells(1).Value), factor) Then
                MessageBox.Show("The factor of " & CStr(row.Cells(0).Value) & " is not a number.", Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            factors.Add(factor)
        Next
        With Parameters
            .loadSteps_NL = CInt(NumericUpDown1.Value)
            .iterationsPerLoadStep_NL = CInt(NumericUpDown2.Value)
            .convergenceTolerance = tolerance
            .NL_static_StiffnessMatrixUpdateMethod = CType(ComboBox1.SelectedIndex, ParametersData.NL_static_StiffnessMatrixUpdate_Method)
            .lumpedMassMatrix = CheckBox1.Checked
            .considerShearEffect = CheckBox2.Checked
            .MassSource = CType(ComboBox2.SelectedIndex, ParametersData.Mass_Source)
            ' The combination is rebuilt from scratch, so any entry not produced from this grid is
            ' dropped. For example, rows Dead 1, Live 0 and Wind 0.5 leave Dead×1 and Wind×0.5.
            .MassSourceLoadCombination.Cases.Clear()
            For i = 0 To linearCases.Count - 1
                If factors(i) <> 0 Then .MassSourceLoadCombination.Cases.Add(New LoadComboCase With {.lcase = linearCases(i), .factor = factors(i)})
            Next
            .GravityAcceleration = gravity
            .RigidMultiplier = multiplier
            .NumberOfModesToFind = CInt(NumericUpDown3.Value)
        End With
        ' Button1 has no DialogResult of its own, so the dialog closes only here, after every
        ' check has passed.
        DialogResult = DialogResult.OK
    End Sub

End Class
