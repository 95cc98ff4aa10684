' Handles the OK button and live input checking for a frame element dialog. Button1_Click first
' asks before discarding unsaved span-load edits. For a new frame it then matches its end points
' to existing model nodes or adds new ones, and it rejects duplicate, zero-length or overlong
' frames. Next it copies section, material, placement, offsets and releases onto the shared Frame,
' runs the load validators and closes with OK. The TextChanged handlers round coordinate input and
' rerun GetErrors, which rebuilds every error mark from the current control values. Option Compare
' Text makes the string equality tests here, including name lookups, ignore case.
Option Compare Text

Imports FrameAnalysis.StructuralModel
Imports System.Windows.Forms
Imports CommonClasses.UnitsConverter
Imports GeneralTools.Tools

Partial Public Class FrameElementForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents is what lets the Handles clauses below attach to these controls.
    ''' </summary>
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' GetErrors clears this provider and sets it again on every qualifying edit, so its marks
    ''' always reflect the latest control values.
    ''' </summary>
    Friend WithEvents ErrorProvider1 As GeneralTools.MyErrorProvider
    Friend WithEvents PointLoadsListBox As System.Windows.Forms.ListBox
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox14 As System.Windows.Forms.TextBox

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        If Not (CurrentFrameLoad Is Nothing) Then

            Dim SL As StructuralModel.SpanLoad

            ' The tolerances sit four digits below the displayed precision, so text rounded for
            ' display still counts as unchanged; with ForceDisplay.DecimalPlaces = 2, minLoad =
            ' 10^(-2-4) = 0.000001.
            Dim minLoad As Double = (10 ^ (-Model.units.ForceDisplay.DecimalPlaces - 4))
            Dim minMoment As Double = (10 ^ (-Model.units.MomentDisplay.DecimalPlaces - 4))
            Dim minLength As Double = (10 ^ (-Model.units.LengthDisplay.DecimalPlaces - 4))

            If PointLoadsListBox.Items.Count > 0 Then

                ' This relies on an item being selected in the list.
                SL = CurrentFrameLoad.SpanLoads(PointLoadsListBox.SelectedIndex)

                ' Any field that differs from the selected span load counts as an unsaved edit,
                ' and so does non-numeric text. The test treats ComboBox4 index 1 as a mismatch
                ' for a local load and RadioButton3 as a mismatch for a relative distance.
                If (ComboBox4.SelectedIndex = 1 And SL.loadType = StructuralModel.Load_Type._Local) Or
                    (ComboBox4.SelectedIndex = 0 And SL.loadType = StructuralModel.Load_Type._Global) Or
                    (RadioButton3.Checked And SL.distanceType = StructuralModel.distance_Type.Relative) Or
                    (RadioButton4.Checked And SL.distanceType = StructuralModel.distance_Type.Absolute) Or
                    (Not IsNumeric(TextBox15.Text) OrElse Math.Abs(CDbl(TextBox15.Text) - SL.Px) > minLoad) Or
                    (Not IsNumeric(TextBox16.Text) OrElse Math.Abs(CDbl(TextBox16.Text) - SL.Py) > minLoad) Or
                    (Not IsNumeric(TextBox17.Text) OrElse Math.Abs(CDbl(TextBox17.Text) - SL.Mz) > minMoment) Or
                    (Not IsNumeric(TextBox18.Text) OrElse Math.Abs(CDbl(TextBox18.Text) - SL.distance) > minLength) Then

                    ' Answering No keeps the dialog open with the frame untouched, because nothing
                    ' has been written yet.
                    If MessageBox.Show("Ignore last edit on span loads?", "Ignore last edit?", MessageBoxButtons.YesNo,
                        MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

                End If

            Else

                ' With no span loads, only non-default input counts as an edit: ComboBox4 index 1,
                ' RadioButton4, or a numeric field whose magnitude exceeds its tolerance;
                ' non-numeric text is ignored here.
                If (ComboBox4.SelectedIndex = 1 Or RadioButton4.Checked) Or
                    ((IsNumeric(TextBox15.Text) AndAlso Math.Abs(CDbl(TextBox15.Text)) > minLoad) Or
                    (IsNumeric(TextBox16.Text) AndAlso Math.Abs(CDbl(TextBox16.Text)) > minLoad) Or
                    (IsNumeric(TextBox17.Text) AndAlso Math.Abs(CDbl(TextBox17.Text)) > minMoment) Or
                    (IsNumeric(TextBox18.Text) AndAlso Math.Abs(CDbl(TextBox18.Text)) > minLength)) Then

                    If MessageBox.Show("Ignore last edit on span loads?", "Ignore last edit?", MessageBoxButtons.YesNo,
                        MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

                End If

            End If

        End If

        If AddingNew Then

            Dim startX, endY, endX, startY As Double
            ' The text is converted to Double implicitly, so these four lines need numeric
            ' coordinates.
            startX = TextBox1.Text
            startY = TextBox2.Text
            endX = TextBox4.Text
            endY = TextBox3.Text

            Dim newNodes As New dz
            newNodes.ue = New StructuralModel.Node
            newNodes.ue.Units = Model.units
            newNodes.ue.x = startX
            newNodes.ue.y = startY
            newNodes.ug = New StructuralModel.Node
            newNodes.ug.x = endX
            newNodes.ug.y = endY
            newNodes.ug.Units = Model.units
            ' uf gets one unit of the last displayed length digit, for example 0.001 when
            ' LengthDisplay has three decimal places.
            newNodes.uf = 10 ^ (-Model.units.LengthDisplay.DecimalPlaces)

            ' nodeCount marks where this click's additions begin. Every rejection below removes
            ' from here to the end; with 10 nodes and both ends new, the list grows to 12 and
            ' RemoveRange(10, 2) restores it.
            Dim nodeCount As Integer = Model.Nodes.Count
            ' When a match is found, the frame takes the existing Node object, so it shares that
            ' node with other elements.
            Dim nodeIndex As Integer = Model.Nodes.FindIndex(AddressOf newNodes.uh)

            If nodeIndex > -1 Then

                Frame.startingNode = Model.Nodes(nodeIndex)

            Else

                Model.Nodes.Add(newNodes.ue)
                ' The node just appended is the last item in the list.
                Frame.startingNode = Model.Nodes(Model.Nodes.Count - 1)

            End If

            ' The end node is searched after the start node may have been appended, so the search
            ' can return the node added just above.
            nodeIndex = Model.Nodes.FindIndex(AddressOf newNodes.ui)

            If nodeIndex > -1 Then

                Frame.endingNode = Model.Nodes(nodeIndex)

            Else

                Model.Nodes.Add(newNodes.ug)
                Frame.endingNode = Model.Nodes(Model.Nodes.Count - 1)

            End If

            ' nodeIndex is reused here for an element index. Only a frame with the same start and
            ' end points in the same order matches, so a frame with swapped ends is not caught.
            nodeIndex = Model.Elements.FindIndex(Function(c As StructuralModel.Element) _
                c.startingNode.getPoint().Equals(Frame.startingNode.getPoint()) And
                c.endingNode.getPoint().Equals(Frame.endingNode.getPoint()))

            If nodeIndex > -1 Then

                Model.Nodes.RemoveRange(nodeCount, Model.Nodes.Count - nodeCount)
                MessageBox.Show("Frame already exists!", "Coincident frame exists", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub

            End If

            ' Length is read after both nodes are assigned; coincident ends that resolve to one
            ' node give a length below ZeroDist.
            Dim frameLength As Double = Frame.Length

            If frameLength < Geometry.GeometricParameters.ZeroDist Then

                Model.Nodes.RemoveRange(nodeCount, Model.Nodes.Count - nodeCount)
                MessageBox.Show("Specified frame has zero length!", "Invalid data", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub

            End If

            ' The limit is 100 m after conversion, inclusive. In feet, 300 ft converts to 91.44 m
            ' and is accepted, while 400 ft converts to 121.92 m and is rejected.
            If ConvertLength(frameLength, Model.units.Length, CommonClasses.UnitsEnums.Length.m) <= 100 Then

                Model.Elements.Add(Frame)
                ' Numbering is refreshed after adding so the new frame and any new nodes get
                ' numbers; the frame and its nodes get a load set of every case, as the other adds.
                Model.renumberFramesCablesNodes()
                Model.SyncFramesCablesAndNodesWithLoads()

            Else

                Model.Nodes.RemoveRange(nodeCount, Model.Nodes.Count - nodeCount)
                MessageBox.Show("Frame is too big!", "Cannot add frame", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub

            End If

        End If

        ' The rest of the handler runs for both new and edited frames, so an edit writes straight
        ' into the existing element object.
        With Frame

            ' Find returns Nothing when no name matches, and under Option Compare Text the name
            ' match ignores case.
            .Section = Model.ElementSections.Find(Function(u As StructuralModel.ElementSection) u.Name = ComboBox1.Text)
            .Material = Model.Materials.Find(Function(u As StructuralModel.Material) u.Name = ComboBox2.Text)

            ' If neither radio button is checked, SectionPlacement keeps its previous value.
            If RadioButton1.Checked Then
                .SectionPlacement = StructuralModel.Frame.Section_Placement.AboutMajorAxis
            End If
            If RadioButton2.Checked Then
                .SectionPlacement = StructuralModel.Frame.Section_Placement.AboutMinorAxis
            End If

            ' The offsets are converted from text implicitly; GetErrors limits each offset to
            ' 0..Length and their sum to Length.
            .EndLengthOffsetStart = TextBox12.Text
            .EndLengthOffsetEnd = TextBox13.Text
            .ConsiderConnectionWithNodesAlongElementLength = CheckBox7.Checked

            ' In this branch each release flag comes from its check box, and its stiffness is read
            ' only when the flag is set, otherwise it is forced to 0. The end-side controls run in
            ' reverse: CheckBox6/TextBox11 is EndTx and CheckBox4/TextBox9 is EndRz.
            If ProgramMode <> 0 Then

                .Releases.StartTx = CheckBox1.Checked
                If .Releases.StartTx Then
                    .Releases.StartKx = TextBox6.Text
                Else
                    .Releases.StartKx = 0
                End If

                .Releases.StartTy = CheckBox2.Checked
                If .Releases.StartTy Then
                    .Releases.StartKy = TextBox7.Text
                Else
                    .Releases.StartKy = 0
                End If

                .Releases.StartRz = CheckBox3.Checked
                If .Releases.StartRz Then
                    .Releases.StartKz = TextBox8.Text
                Else
                    .Releases.StartKz = 0
                End If

                .Releases.EndTx = CheckBox6.Checked
                If .Releases.EndTx Then
                    .Releases.EndKx = TextBox11.Text
                Else
                    .Releases.EndKx = 0
                End If

                .Releases.EndTy = CheckBox5.Checked
                If .Releases.EndTy Then
                    .Releases.EndKy = TextBox10.Text
                Else
                    .Releases.EndKy = 0
                End If

                .Releases.EndRz = CheckBox4.Checked
                If .Releases.EndRz Then
                    .Releases.EndKz = TextBox9.Text
                Else
                    .Releases.EndKz = 0
                End If

            Else

                ' rotational releases released 
                .Releases.StartRz = True
                ' When ProgramMode is 0, both rotations are released, and the translational flags
                ' and all stiffness values keep whatever they held before.
                .Releases.EndRz = True

            End If

        End With

        If Not CurrentFrameLoad Is Nothing Then

            ' The load validators run only after geometry, section and releases are set on Frame.
            ValidateTrapezoidalLoad()
            ValidateUniformLoad()
            ValidateTemperatureLoad()

        End If

        ' DialogResult is set only on this path; every earlier Exit Sub leaves the dialog open
        ' with DialogResult unchanged.
        DialogResult = Windows.Forms.DialogResult.OK
        Close()

    End Sub

    ''' <summary>
    ''' One handler serves every listed box, but only the four coordinate boxes get decimal-place
    ''' handling; every box reruns GetErrors. TextBox15 to TextBox18 also raise
    ''' TextBoxes2_TextChanged.
    ''' </summary>
    Private Sub TextBoxes_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles TextBox2.TextChanged, TextBox1.TextChanged, TextBox3.TextChanged, TextBox4.TextChanged, _
    TextBox8.TextChanged, _
    TextBox7.TextChanged, TextBox6.TextChanged, TextBox9.TextChanged, TextBox10.TextChanged, TextBox11.TextChanged, _
    TextBox13.TextChanged, TextBox12.TextChanged, TextBox15.TextChanged, TextBox17.TextChanged, TextBox16.TextChanged, _
    TextBox18.TextChanged, TextBox22.TextChanged, TextBox21.TextChanged, TextBox20.TextChanged, TextBox19.TextChanged, _
    TextBox14.TextChanged, TextBox24.TextChanged, TextBox23.TextChanged

        Dim senderBox As TextBox
        senderBox = CType(sender, TextBox)

        ' sender is typed Object, so name is resolved late-bound; the comparison ignores case
        ' under Option Compare Text.
        If sender.name = TextBox1.Name Then

            ' Non-numeric text is left as typed and is flagged by GetErrors instead.
            If IsNumeric(senderBox.Text) Then ValidateTextBoxDecimalPlaces(senderBox, Model.units.LengthDisplay.DecimalPlaces)

        End If

        If sender.name = TextBox2.Name Then

            If IsNumeric(senderBox.Text) Then ValidateTextBoxDecimalPlaces(senderBox, Model.units.LengthDisplay.DecimalPlaces)

        End If

        If sender.name = TextBox3.Name Then

            If IsNumeric(senderBox.Text) Then ValidateTextBoxDecimalPlaces(senderBox, Model.units.LengthDisplay.DecimalPlaces)

        End If

        If sender.name = TextBox4.Name Then

            If IsNumeric(senderBox.Text) Then ValidateTextBoxDecimalPlaces(senderBox, Model.units.LengthDisplay.DecimalPlaces)

        End If

        GetErrors()

    End Sub

    Private Sub TextBoxes2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles TextBox15.TextChanged, TextBox17.TextChanged, TextBox16.TextChanged, TextBox18.TextChanged

        ' Only the four span-load boxes reach GetErrors2.
        GetErrors2()

    End Sub

    Private Sub GetErrors()

        ' While formLoading is set, the many TextChanged events raised as controls are filled do
        ' nothing.
        If Not formLoading Then

            ' All marks are cleared first, so a field corrected since the last pass loses its
            ' error.
            ErrorProvider1.Clear()

            ' These default to 0, so a blank or non-numeric stiffness counts as zero in the
            ' instability tests below.
            Dim StartReleaseKx As Double = 0
            Dim StartReleaseKy As Double = 0
            Dim StartReleaseKz As Double = 0
            Dim EndReleaseKx As Double = 0
            Dim EndReleaseKy As Double = 0
            Dim EndReleaseKz As Double = 0

            If IsNumeric(TextBox1.Text) Then

            Else

                ErrorProvider1.SetError(TextBox1, "Coordinate invalid!")

            End If

            If IsNumeric(TextBox2.Text) Then

            Else

                ErrorProvider1.SetError(TextBox2, "Coordinate invalid!")

            End If

            If IsNumeric(TextBox3.Text) Then

            Else

                ErrorProvider1.SetError(TextBox3, "Coordinate invalid!")

            End If

            If IsNumeric(TextBox4.Text) Then

            Else

                ErrorProvider1.SetError(TextBox4, "Coordinate invalid!")

            End If

            ' Each offset must lie in 0..Length. With Length 5, offsets 2 and 2 pass, while 3 and
            ' 3 each pass alone but fail the sum test below.
            If IsNumeric(TextBox12.Text) Then

                If CDbl(TextBox12.Text) < 0 Then

                    ErrorProvider1.SetError(TextBox12, "End length offset value is invalid!")

                ElseIf Not CDbl(TextBox12.Text) <= Frame.Length Then

                    ErrorProvider1.SetError(TextBox12, "End length offset value is invalid!")

                End If

            Else

                ErrorProvider1.SetError(TextBox12, "End length offset value is invalid!")

            End If

            If IsNumeric(TextBox13.Text) Then

                If CDbl(TextBox13.Text) < 0 Then

                    ErrorProvider1.SetError(TextBox13, "End length offset value is invalid!")

                ElseIf CDbl(TextBox13.Text) > Frame.Length Then

                    ErrorProvider1.SetError(TextBox13, "End length offset value is invalid!")

                End If

            Else

                ErrorProvider1.SetError(TextBox13, "End length offset value is invalid!")

            End If

            ' Both boxes are marked when the sum exceeds Length, because either one could be
            ' reduced.
            If IsNumeric(TextBox12.Text) And IsNumeric(TextBox13.Text) Then

                If Not CDbl(TextBox12.Text) + CDbl(TextBox13.Text) <= Frame.Length Then

                    ErrorProvider1.SetError(TextBox12, "End length offset value is invalid!")
                    ErrorProvider1.SetError(TextBox13, "End length offset value is invalid!")

                End If

            End If


            ' Stiffness is checked only while its release is ticked; it must be numeric and not
            ' negative.
            If CheckBox1.Checked Then

                If IsNumeric(TextBox6.Text) Then

                    If CDbl(TextBox6.Text) < 0 Then

                        ErrorProvider1.SetError(TextBox6, "Stiffness value is invalid!")

                    End If
                Else

                    ErrorProvider1.SetError(TextBox6, "Stiffness value is invalid!")


                End If

            End If


            ' This branch has the same rule as the one above, written with the comparison
            ' inverted.
            If CheckBox2.Checked Then

                If IsNumeric(TextBox7.Text) Then

                    If CDbl(TextBox7.Text) >= 0 Then

                    Else
                        ErrorProvider1.SetError(TextBox7, "Stiffness value is invalid!")

                    End If

                Else
                    ErrorProvider1.SetError(TextBox7, "Stiffness value is invalid!")

                End If


            End If


            If CheckBox3.Checked Then

                If IsNumeric(TextBox8.Text) Then

                    If CDbl(TextBox8.Text) < 0 Then

                        ErrorProvider1.SetError(TextBox8, "Stiffness value is invalid!")

                    End If

                Else
                    ErrorProvider1.SetError(TextBox8, "Stiffness value is invalid!")

                End If

            End If


            If CheckBox6.Checked Then

                If IsNumeric(TextBox11.Text) Then

                    If CDbl(TextBox11.Text) < 0 Then

                        ErrorProvider1.SetError(TextBox11, "Stiffness value is invalid!")

                    End If

                Else
                    ErrorProvider1.SetError(TextBox11, "Stiffness value is invalid!")

                End If

            End If


            If CheckBox5.Checked Then

                If IsNumeric(TextBox10.Text) Then

                    If CDbl(TextBox10.Text) < 0 Then

                        ErrorProvider1.SetError(TextBox10, "Stiffness value is invalid!")

                    End If

                Else
                    ErrorProvider1.SetError(TextBox10, "Stiffness value is invalid!")

                End If

            End If

            If CheckBox4.Checked Then

                If IsNumeric(TextBox9.Text) Then

                    If CDbl(TextBox9.Text) < 0 Then

                        ErrorProvider1.SetError(TextBox9, "Stiffness value is invalid!")

                    End If

                Else
                    ErrorProvider1.SetError(TextBox9, "Stiffness value is invalid!")


                End If

            End If

            ' Stiffness values are read whether or not the release is ticked; the check box is
            ' applied in the flags below.
            If IsNumeric(TextBox6.Text) Then StartReleaseKx = CDbl(TextBox6.Text)
            If IsNumeric(TextBox7.Text) Then StartReleaseKy = CDbl(TextBox7.Text)
            If IsNumeric(TextBox8.Text) Then StartReleaseKz = CDbl(TextBox8.Text)
            If IsNumeric(TextBox11.Text) Then EndReleaseKx = CDbl(TextBox11.Text)
            If IsNumeric(TextBox10.Text) Then EndReleaseKy = CDbl(TextBox10.Text)
            If IsNumeric(TextBox9.Text) Then EndReleaseKz = CDbl(TextBox9.Text)


            ' A release counts as free only when it is ticked and its stiffness is exactly 0; any
            ' nonzero spring stiffness keeps that end restrained for these tests.
            Dim StartReleaseTy As Boolean = CheckBox2.Checked And StartReleaseKy = 0
            Dim StartReleaseTx As Boolean = CheckBox1.Checked And StartReleaseKx = 0
            Dim StartReleaseRz As Boolean = CheckBox3.Checked And StartReleaseKz = 0
            Dim EndReleaseTx As Boolean = CheckBox6.Checked And EndReleaseKx = 0
            Dim EndReleaseTy As Boolean = CheckBox5.Checked And EndReleaseKy = 0
            Dim EndReleaseRz As Boolean = CheckBox4.Checked And EndReleaseKz = 0


            ' The same translation freed at both ends is flagged on both check boxes.
            If StartReleaseTx And EndReleaseTx Then

                ErrorProvider1.SetError(CheckBox1, "Unstable releases!")
                ErrorProvider1.SetError(CheckBox6, "Unstable releases!")

            End If

            If StartReleaseTy And EndReleaseTy Then

                ErrorProvider1.SetError(CheckBox2, "Unstable releases!")
                ErrorProvider1.SetError(CheckBox5, "Unstable releases!")

            End If


            ' Rotation freed at both ends is flagged only together with a freed Ty at either end,
            ' and that Ty box is marked as well.
            If StartReleaseRz And EndReleaseRz Then

                If StartReleaseTy Then

                    ErrorProvider1.SetError(CheckBox3, "Unstable releases!")
                    ErrorProvider1.SetError(CheckBox4, "Unstable releases!")
                    ErrorProvider1.SetError(CheckBox2, "Unstable releases!")

                End If

                If EndReleaseTy Then

                    ErrorProvider1.SetError(CheckBox3, "Unstable releases!")
                    ErrorProvider1.SetError(CheckBox4, "Unstable releases!")
                    ErrorProvider1.SetError(CheckBox5, "Unstable releases!")

                End If


            End If

            ' TextBox19 and TextBox20 are distances, absolute when RadioButton5 is checked and
            ' relative otherwise. With Length 6, an absolute 7 fails, while a relative 0.5 passes
            ' and a relative 1.2 fails.
            If IsNumeric(TextBox19.Text) Then

                If RadioButton5.Checked Then

                    If CDbl(TextBox19.Text) > Frame.Length Then

                        ErrorProvider1.SetError(TextBox19, "Distance value is invalid!")

                    ElseIf CDbl(TextBox19.Text) < 0 Then

                        ErrorProvider1.SetError(TextBox19, "Distance cannot be negative!")

                    End If

                Else

                    If CDbl(TextBox19.Text) > 1 Or CDbl(TextBox19.Text) < 0 Then

                        ErrorProvider1.SetError(TextBox19, "Relative distance should be betwenn 0 and 1!")

                    End If

                End If
            Else
                ErrorProvider1.SetError(TextBox19, "Distance value is invalid!")

            End If

            If IsNumeric(TextBox20.Text) Then

                If RadioButton5.Checked Then

                    ' This applies the same range as TextBox19 with the branches ordered the other
                    ' way: the upper bound fails in the Else, and a negative value fails inside.
                    If CDbl(TextBox20.Text) <= Frame.Length Then

                        If CDbl(TextBox20.Text) < 0 Then ErrorProvider1.SetError(TextBox20, "Distance cannot be negative!")

                    Else

                        ErrorProvider1.SetError(TextBox20, "Distance value is invalid!")

                    End If

                Else

                    If CDbl(TextBox20.Text) > 1 Or CDbl(TextBox20.Text) < 0 Then

                        ErrorProvider1.SetError(TextBox20, "Relative distance should be betwenn 0 and 1!")

                    End If

                End If

            Else
                ErrorProvider1.SetError(TextBox20, "Distance value is invalid!")

            End If

            ' Order is enforced only when TextBox21 or TextBox22 is nonzero. Distances 2 and 2
            ' with a load of 5 mark both boxes, while all-zero loads allow equal distances.
            If IsNumeric(TextBox19.Text) And IsNumeric(TextBox20.Text) And IsNumeric(TextBox21.Text) And IsNumeric(TextBox22.Text) Then

                If (CDbl(TextBox21.Text) <> 0 Or CDbl(TextBox22.Text) <> 0) And CDbl(TextBox20.Text) <= CDbl(TextBox19.Text) Then

                    ErrorProvider1.SetError(TextBox19, "Ending distance shall be greater than starting distance!")
                    ErrorProvider1.SetError(TextBox20, "Ending distance shall be greater than starting distance!")

                End If

            End If

            ' Load values only need to be numeric; sign and size are not checked here.
            If Not IsNumeric(TextBox21.Text) Then ErrorProvider1.SetError(TextBox21, "Load value is invalid!")

            If Not IsNumeric(TextBox22.Text) Then ErrorProvider1.SetError(TextBox22, "Load value is invalid!")

            If Not IsNumeric(TextBox14.Text) Then ErrorProvider1.SetError(TextBox14, "Load value is invalid!")

            If Not IsNumeric(TextBox23.Text) Then ErrorProvider1.SetError(TextBox23, "Load value is invalid!")

            If Not IsNumeric(TextBox24.Text) Then ErrorProvider1.SetError(TextBox24, "Load value is invalid!")

        End If

    End Sub


End Class
