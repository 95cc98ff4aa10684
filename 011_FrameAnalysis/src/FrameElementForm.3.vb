Option Compare Text

Imports StructuralModel
Imports CommonClasses.Units

Partial Public Class FrameElementForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Button3 adds a new point load, Button4 overwrites the selected one, and Button5 deletes the
    ''' selected one.
    ''' </summary>
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    ''' <summary>
    ''' RadioButton5 and RadioButton6 choose absolute or relative distances for the trapezoidal
    ''' load, and RadioButton7 and RadioButton8 choose its X or Y direction.
    ''' </summary>
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton

#Region "Variables"

#End Region

#Region "Error Provider Span Loads"

    ''' <summary>
    ''' Checks the point-load inputs and marks each bad field on ErrorProvider2. The distance is
    ''' checked against its mode. In absolute mode it must lie in 0..Frame.Length, so with a length
    ''' of 5 a value of 6 is flagged. In relative mode it must lie in 0..1, so 1.2 is flagged. It
    ''' returns at once while the form is still loading.
    ''' </summary>
    Private Sub GetErrors2()
        If formLoading Then Exit Sub
        ' Clearing first means only the errors found in this pass stay shown.
        ErrorProvider2.Clear()

        If Not IsNumeric(TextBox15.Text) Then
            ErrorProvider2.SetError(TextBox15, "Load value is invalid!")
        End If
        If Not IsNumeric(TextBox16.Text) Then
            ErrorProvider2.SetError(TextBox16, "Load value is invalid!")
        End If
        If Not IsNumeric(TextBox17.Text) Then
            ErrorProvider2.SetError(TextBox17, "Moment value is invalid!")
        End If
        If Not IsNumeric(TextBox18.Text) Then
            ErrorProvider2.SetError(TextBox18, "Distance value is invalid!")
        Else
            If RadioButton3.Checked Then
                If CDbl(TextBox18.Text) > Frame.Length Then
                    ErrorProvider2.SetError(TextBox18, "Distance value is invalid!")
                    Exit Sub
                End If
                If CDbl(TextBox18.Text) < 0 Then
                    ErrorProvider2.SetError(TextBox18, "Distance cannot be negative!")
                    Exit Sub
                End If
            Else
                If CDbl(TextBox18.Text) > 1.0# Or CDbl(TextBox18.Text) < 0.0# Then
                    ErrorProvider2.SetError(TextBox18, "Relative distance should be betwenn 0 and 1!")
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Add and the analysis-case selector are blocked while the main error provider reports errors,
    ''' so the user cannot leave the current case with bad input.
    ''' </summary>
    Private Sub ErrorProvider1_Changed(ByVal sender As Object, ByVal hasErrros As Boolean) Handles ErrorProvider1.Changed
        Button1.Enabled = Not hasErrros
        ComboBox3.Enabled = Not hasErrros
    End Sub

    Private Sub ErrorProvider2_Changed(ByVal sender As Object, ByVal hasErrros As Boolean) Handles ErrorProvider2.Changed
        If hasErrros Then
            Button3.Enabled = False
            Button4.Enabled = False
        Else
            ' And binds tighter than Or here, so this reads as (Px valid and non-zero) Or (Py
            ' valid and non-zero) Or (Mz valid and non-zero). A load whose three components are
            ' all zero cannot be added.
            Button3.Enabled = IsNumeric(TextBox15.Text) AndAlso CDbl(TextBox15.Text) <> 0 Or IsNumeric(TextBox16.Text) AndAlso CDbl(TextBox16.Text) <> 0 Or IsNumeric(TextBox17.Text) AndAlso CDbl(TextBox17.Text) <> 0
            ' Modify needs an existing entry, so it stays off while the list is empty.
            Button4.Enabled = CurrentFrameLoad.SpanLoads.Count > 0
        End If
    End Sub

#End Region

#Region "Point Load Management"

    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        ' Option Compare Text makes this name match case-insensitive. If no load belongs to the
        ' chosen case, CurrentFrameLoad becomes Nothing and the Fill methods return without
        ' changing the controls.
        CurrentFrameLoad = Frame.Loads.Find(Function(u) u.CorrespondingAnalyisCase.Name = ComboBox3.Text)
        'changing combobox
        FillLoadData()
    End Sub

    ''' <summary>
    ''' Refills every load tab from CurrentFrameLoad. The filling flag makes the Validate* handlers,
    ''' which fire as the controls are set, return early. Without it they would write half-filled
    ''' control values back into the model.
    ''' </summary>
    Private Sub FillLoadData()
        filling = True

        FillPointLoadData()
        FillTrapezoidalLoadData()
        FillUniformLoadData()
        FillTemperatureLoads()

        filling = False
    End Sub

    ''' <summary>
    ''' Resets the point-load editor to zero and Local/absolute, then rebuilds the list with one
    ''' summary line per SpanLoad, in the same order as CurrentFrameLoad.SpanLoads. The list index
    ''' is later used directly as an index into that collection.
    ''' </summary>
    Private Sub FillPointLoadData()
        If CurrentFrameLoad Is Nothing Then Exit Sub
        PointLoadsListBox.Items.Clear()
        ComboBox4.SelectedIndex = 0
        RadioButton3.Checked = True
        TextBox15.Text = Model.units.ConvertToString(0, ValueType.Force)
        TextBox16.Text = Model.units.ConvertToString(0, ValueType.Force)
        TextBox17.Text = Model.units.ConvertToString(0, ValueType.Moment)
        TextBox18.Text = Model.units.ConvertToString(0, ValueType.Length)
        For Each pl As SpanLoad In CurrentFrameLoad.SpanLoads
            Dim text As String = ""
            ' Zero components are left out. For example, Px=0, Py=10, Mz=0 gives ",Py=10 @..." at
            ' first, and the leading comma is stripped further down.
            If pl.Px <> 0 Then text = "Px=" & Model.units.ConvertToString(pl.Px, ValueType.Force)
            If pl.Py <> 0 Then text &= ",Py=" & Model.units.ConvertToString(pl.Py, ValueType.Force)
            If pl.Mz <> 0 Then text &= ",Mz=" & Model.units.ConvertToString(pl.Mz, ValueType.Moment)
            If pl.distanceType = distance_Type.Absolute Then
                text &= " @" & Model.units.ConvertToString(pl.distance, ValueType.Length) & Model.units.Length_string
            Else
                ' A relative distance is stored as a fraction of the length and shown as a
                ' percentage, so 0.25 is displayed as 25 followed by "% x L".
                text &= " @" & Model.units.ConvertToString(100 * pl.distance, ValueType.Length) & "% x L"
            End If
            If pl.loadType <> Load_Type._Local Then
                If pl.loadType = Load_Type._Global Then
                    text &= ",Global"
                ElseIf pl.loadType = Load_Type._GlobalProjected Then
                    text &= ",Global proj."
                End If
            Else
                text &= ",Local"
            End If
            If text.StartsWith(",") Then text = text.Remove(0, 1)
            PointLoadsListBox.Items.Add(text)
        Next
        ' Selecting the first entry fires PointLoadsListBox_SelectedIndexChanged, which loads that
        ' entry into the editor fields.
        If CurrentFrameLoad.SpanLoads.Count > 0 Then
            PointLoadsListBox.SelectedIndex = 0
            Button4.Enabled = True
            Button5.Enabled = True
        Else
            Button4.Enabled = False
            Button5.Enabled = False
        End If
    End Sub

    Private Sub PointLoadsListBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PointLoadsListBox.SelectedIndexChanged
        FillPointLoads()
    End Sub

    ''' <summary>
    ''' Written on every selection change. The handlers shown read PointLoadsListBox.SelectedIndex
    ''' directly instead.
    ''' </summary>
    Dim selectedIndexPL As Integer

    ''' <summary>
    ''' Copies the selected SpanLoad into the editor controls. The load type maps to combo index 0 =
    ''' Local, 1 = Global and anything else = GlobalProjected, which is the reverse of the mapping
    ''' used by Button3 and Button4. Nothing happens when no item is selected (index -1).
    ''' </summary>
    Private Sub FillPointLoads()
        selectedIndexPL = PointLoadsListBox.SelectedIndex

        If selectedIndexPL >= 0 Then
            Dim spanLoad As SpanLoad = CurrentFrameLoad.SpanLoads(selectedIndexPL)
            Select Case spanLoad.loadType
                Case Load_Type._Local : ComboBox4.SelectedIndex = 0
                Case Load_Type._Global : ComboBox4.SelectedIndex = 1
                Case Else : ComboBox4.SelectedIndex = 2
            End Select
            If spanLoad.distanceType = distance_Type.Absolute Then
                RadioButton3.Checked = True
            Else
                RadioButton4.Checked = True
            End If
            TextBox15.Text = Model.units.ConvertToString(spanLoad.Px, ValueType.Force)
            TextBox16.Text = Model.units.ConvertToString(spanLoad.Py, ValueType.Force)
            TextBox17.Text = Model.units.ConvertToString(spanLoad.Mz, ValueType.Moment)
            TextBox18.Text = Model.units.ConvertToString(spanLoad.distance, ValueType.Length)
        End If
    End Sub

    ''' <summary>
    ''' Switches the distance unit label between the length unit and "x L". It then re-runs
    ''' GetErrors2, because the allowed distance range depends on the mode.
    ''' </summary>
    Private Sub RadioButtons3_4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged, RadioButton4.CheckedChanged
        If RadioButton3.Checked Then
            Label32.Text = Model.units.Length_string
        Else
            Label32.Text = "x L"
        End If
        GetErrors2()
    End Sub

    ''' <summary>
    ''' Switches both trapezoidal distance labels, then writes the new distance mode into the model.
    ''' </summary>
    Private Sub RadioButtons5_6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton5.CheckedChanged, RadioButton6.CheckedChanged
        If RadioButton5.Checked Then
            Label34.Text = Model.units.Length_string
            Label37.Text = Model.units.Length_string
        Else
            Label34.Text = "x L"
            Label37.Text = "x L"
        End If
        ValidateTrapezoidalLoad()
        GetErrors()
    End Sub
    Private Sub RadioButtons7_8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton8.CheckedChanged, RadioButton7.CheckedChanged
        ValidateTrapezoidalLoad()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' The selected list index is removed from SpanLoads directly, which relies on the list and
        ' the collection staying in the same order.
        If MessageBox.Show("Are you sure, do you want to delete the selected point load?", "Confirm deletion", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
        'deleting load
        CurrentFrameLoad.SpanLoads.RemoveAt(PointLoadsListBox.SelectedIndex)
        'filling pointLoads
        FillPointLoadData()
    End Sub

    ''' <summary>
    ''' Builds a SpanLoad from the editor fields. Text is assigned to the numeric members through
    ''' implicit conversion, so the fields are expected to hold numbers already, which the error
    ''' checks enforce. After the list is rebuilt, the new last entry is selected.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        'creating a point load
        Dim spanLoad As New SpanLoad
        With spanLoad
            Select Case ComboBox4.SelectedIndex
                Case 0 : .loadType = Load_Type._Local
                Case 1 : .loadType = Load_Type._Global
                Case Else : .loadType = Load_Type._GlobalProjected
            End Select
            .Px = TextBox15.Text
            .Py = TextBox16.Text
            .Mz = TextBox17.Text
            If RadioButton3.Checked Then
                .distanceType = distance_Type.Absolute
            Else
                .distanceType = distance_Type.Relative
            End If
            .distance = TextBox18.Text
        End With
        'adding to list
        CurrentFrameLoad.SpanLoads.Add(spanLoad)
        'filling data
        FillPointLoadData()
        ' FillPointLoadData selects the first entry, so this moves the selection to the entry just
        ' added.
        PointLoadsListBox.SelectedIndex = PointLoadsListBox.Items.Count - 1
    End Sub

    ''' <summary>
    ''' Overwrites the selected SpanLoad with the editor values. The index is saved first because
    ''' FillPointLoadData resets the selection to 0; restoring it keeps the edited entry selected.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim index As Integer = PointLoadsListBox.SelectedIndex
        Dim spanLoad As SpanLoad = CurrentFrameLoad.SpanLoads(PointLoadsListBox.SelectedIndex)
        With spanLoad
            .Px = TextBox15.Text
            .Py = TextBox16.Text
            .Mz = TextBox17.Text
            If RadioButton3.Checked Then
                .distanceType = distance_Type.Absolute
            Else
                .distanceType = distance_Type.Relative
            End If
            .distance = TextBox18.Text
            Select Case ComboBox4.SelectedIndex
                Case 0 : .loadType = Load_Type._Local
                Case 1 : .loadType = Load_Type._Global
                Case Else : .loadType = Load_Type._GlobalProjected
            End Select
        End With
        'filling data
        FillPointLoadData()
        PointLoadsListBox.SelectedIndex = index
    End Sub

    Private Sub TextBoxes15_16_17_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox15.TextChanged, TextBox16.TextChanged, TextBox17.TextChanged
        ' Same non-zero rule as ErrorProvider2_Changed, but it also requires a numeric distance.
        ' It runs on each keystroke in the three force and moment boxes.
        Button3.Enabled = IsNumeric(TextBox18.Text) AndAlso (IsNumeric(TextBox15.Text) AndAlso CDbl(TextBox15.Text) <> 0 Or IsNumeric(TextBox16.Text) AndAlso CDbl(TextBox16.Text) <> 0 Or IsNumeric(TextBox17.Text) AndAlso CDbl(TextBox17.Text) <> 0)
    End Sub

#End Region

#Region "Trapezoidal Load Management"
    ''' <summary>
    ''' Shows the frame's single trapezoidal load, using the same combo index mapping as the point
    ''' loads. Setting the radio buttons raises their CheckedChanged handlers, which is why
    ''' FillLoadData sets the filling flag first.
    ''' </summary>
    Private Sub FillTrapezoidalLoadData()
        If CurrentFrameLoad Is Nothing Then Exit Sub
        With CurrentFrameLoad.TrapezoidalLoad
            Select Case .loadType
                Case Load_Type._Local : ComboBox5.SelectedIndex = 0
                Case Load_Type._Global : ComboBox5.SelectedIndex = 1
                Case Else : ComboBox5.SelectedIndex = 2
            End Select
            TextBox21.Text = Model.units.ConvertToString(.loadStarting, ValueType.Force)
            TextBox22.Text = Model.units.ConvertToString(.loadEnding, ValueType.Force)
            TextBox19.Text = Model.units.ConvertToString(.distanceStart, ValueType.Length)
            TextBox20.Text = Model.units.ConvertToString(.distanceEnd, ValueType.Length)
            If .loadDirection = Load_Direction.X Then RadioButton7.Checked = True Else RadioButton8.Checked = True
            If .distanceType = distance_Type.Absolute Then RadioButton5.Checked = True Else RadioButton6.Checked = True
        End With
    End Sub

    ''' <summary>
    ''' Writes the trapezoidal controls straight into CurrentFrameLoad.TrapezoidalLoad. A
    ''' non-numeric text box is skipped, so its model value keeps its last valid number instead of
    ''' failing. It does nothing while the controls are being filled.
    ''' </summary>
    Private Sub ValidateTrapezoidalLoad()
        If filling Then Exit Sub
        With CurrentFrameLoad.TrapezoidalLoad
            'checks conditions
            If RadioButton7.Checked Then .loadDirection = Load_Direction.X Else .loadDirection = Load_Direction.Y
            Select Case ComboBox5.SelectedIndex
                Case 0 : .loadType = Load_Type._Local
                Case 1 : .loadType = Load_Type._Global
                Case Else : .loadType = Load_Type._GlobalProjected
            End Select
            If IsNumeric(TextBox21.Text) Then .loadStarting = TextBox21.Text
            If IsNumeric(TextBox22.Text) Then .loadEnding = TextBox22.Text
            If RadioButton5.Checked Then .distanceType = distance_Type.Absolute Else .distanceType = distance_Type.Relative
            If IsNumeric(TextBox19.Text) Then .distanceStart = TextBox19.Text
            If IsNumeric(TextBox20.Text) Then .distanceEnd = TextBox20.Text
        End With
    End Sub
    Private Sub ComboBox5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox5.SelectedIndexChanged
        ValidateTrapezoidalLoad()
    End Sub
    ''' <summary>
    ''' Uses Validated rather than TextChanged, so the model is updated only when focus leaves a box
    ''' and not on every partial keystroke.
    ''' </summary>
    Private Sub TextBoxes19_20_21_22_Validated(sender As Object, e As System.EventArgs) Handles TextBox19.Validated, TextBox20.Validated, TextBox21.Validated, TextBox22.Validated
        ValidateTrapezoidalLoad()
    End Sub
#End Region

#Region "Uniform Load"

    ''' <summary>
    ''' Shows the frame's single uniform load and its X or Y direction, using the same combo index
    ''' mapping.
    ''' </summary>
    Private Sub FillUniformLoadData()
        If CurrentFrameLoad Is Nothing Then Exit Sub
        With CurrentFrameLoad.UniformLoad
            Select Case .loadType
                Case Load_Type._Local : ComboBox6.SelectedIndex = 0
                Case Load_Type._Global : ComboBox6.SelectedIndex = 1
                Case Else : ComboBox6.SelectedIndex = 2
            End Select
            TextBox14.Text = Model.units.ConvertToString(.load, ValueType.Force)
            If .loadDirection = Load_Direction.X Then RadioButton11.Checked = True Else RadioButton12.Checked = True
        End With
    End Sub

    ''' <summary>
    ''' Writes the uniform-load controls back to the model. As with the trapezoidal load, a
    ''' non-numeric magnitude leaves the stored value unchanged.
    ''' </summary>
    Private Sub ValidateUniformLoad()
        If filling Then Exit Sub
        With CurrentFrameLoad.UniformLoad

            'checks conditions
            If RadioButton11.Checked Then .loadDirection = Load_Direction.X Else .loadDirection = Load_Direction.Y
            Select Case ComboBox6.SelectedIndex
                Case 0 : .loadType = Load_Type._Local
                Case 1 : .loadType = Load_Type._Global
                Case Else : .loadType = Load_Type._GlobalProjected
            End Select
            If IsNumeric(TextBox14.Text) Then .load = TextBox14.Text
        End With
    End Sub

    Private Sub ComboBox6_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox6.SelectedIndexChanged
        ValidateUniformLoad()
    End Sub

    Private Sub TextBox14_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox14.Validated
        ValidateUniformLoad()
    End Sub
    Private Sub RadioButtons11_12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton11.CheckedChanged, RadioButton12.CheckedChanged
        ValidateUniformLoad()
    End Sub

#End Region

#Region "Temperature Loads"
    ''' <summary>
    ''' Shows the temperature change and the temperature gradient, both formatted in temperature
    ''' units.
    ''' </summary>
    Private Sub FillTemperatureLoads()
        If CurrentFrameLoad Is Nothing Then Exit Sub
        With CurrentFrameLoad
            TextBox23.Text = Model.units.ConvertToString(.TemperatureDT, ValueType.Temperature)
            TextBox24.Text = Model.units.ConvertToString(.TemperatureGradient, ValueType.Temperature)
        End With
    End Sub

    ''' <summary>
    ''' Copies each numeric temperature box into the model and skips any box that is not numeric.
    ''' </summary>
    Private Sub ValidateTemperatureLoad()
        If filling Then Exit Sub
        With CurrentFrameLoad
            'checks temperatures
            If IsNumeric(TextBox23.Text) Then .TemperatureDT = TextBox23.Text
            If IsNumeric(TextBox24.Text) Then .TemperatureGradient = TextBox24.Text
        End With
    End Sub

    Private Sub TextBoxes23_24_Validated(sender As Object, e As System.EventArgs) Handles TextBox24.Validated, TextBox23.Validated
        ValidateTemperatureLoad()
    End Sub

#End Region


#Region "Help"
    ''' <summary>
    ''' Opens this form's help topic. Cancelling the event stops the default pop-up help from also
    ''' appearing.
    ''' </summary>
    Private Sub ViewOptionsForm_HelpButtonClicked(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        HelpRequest()
        ' Cancel the event so the user drop-down help does not come up.
        e.Cancel = True
    End Sub

    Private Sub ViewOptionsForm_HelpRequested(sender As Object, hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
        HelpRequest()
    End Sub

    Private Sub HelpRequest()
        ' The help file is looked up in the application's startup folder and opened at the
        ' frame-element topic.
        Help.ShowHelp(Me, Application.StartupPath & "\" & "FrameAnalysis2D.chm", HelpNavigator.Topic, "Frame-element.html")
    End Sub
#End Region

End Class
