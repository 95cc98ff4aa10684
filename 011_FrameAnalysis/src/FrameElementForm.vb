' Edits one frame element of a structural model, either creating a new one when AddingNew is True
' or showing an existing Frame. The Load handler labels every value field with unit text from
' Model.units. It then seeds or reads coordinates, material, section, placement, end offsets and
' end releases into the controls, and fills the load data. The caller must assign Model,
' ProgramMode, AddingNew, activeLoadCaseCombo, showLoadTabOnLoad and, when editing, Frame before
' the form is shown. The formLoading flag stays raised while controls are populated. Option
' Compare Text makes string equality in this file case-insensitive, including the load case name
' lookup.
Option Compare Text

Imports CommonClasses
Imports GeneralTools
Imports StructuralModel

Partial Public Class FrameElementForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents RadioButton11 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton12 As System.Windows.Forms.RadioButton
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents TextBox24 As System.Windows.Forms.TextBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider2 As GeneralTools.MyErrorProvider
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents TextBox25 As System.Windows.Forms.TextBox
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label

    ''' <summary>
    ''' Read only in Load, where Basic mode removes the tab at index 2.
    ''' </summary>
    Public ProgramMode As Program_Mode
    ''' <summary>
    ''' Must be set before Load, which reads units, element count, analysis cases, materials and
    ''' sections from it.
    ''' </summary>
    Public Model As StructuralModel.StructuralModel
    ''' <summary>
    ''' When True, Load builds a fresh Frame and leaves the coordinate boxes editable; when False,
    ''' Frame must already refer to the element being edited.
    ''' </summary>
    Public AddingNew As Boolean = False
    ''' <summary>
    ''' Name of the load case to preselect. It is compared case-insensitively against the linear
    ''' static cases only; if none matches, FindIndex gives -1 and ComboBox3 ends with no selection.
    ''' </summary>
    Public activeLoadCaseCombo As String
    Public Frame As StructuralModel.Frame

    ''' <summary>
    ''' Only consulted when editing an existing frame: True selects the last remaining tab,
    ''' otherwise tab index 1 is selected.
    ''' </summary>
    Public showLoadTabOnLoad As Boolean = False

    ''' <summary>
    ''' Starts True and is cleared near the end of Load, after FillLoadData and before the load case
    ''' selection is applied.
    ''' </summary>
    Private formLoading As Boolean = True
    Private CurrentFrameLoad As StructuralModel.FrameLoads = Nothing
    Private filling As Boolean = False

    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox15 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents TextBox17 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox16 As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label

    Private Sub FrameElement_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Removing index 2 shifts later tabs down, so TabPages.Count - 1 further on always refers
        ' to whatever tab is last after the removal.
        If ProgramMode = Program_Mode.Basic Then 'dont show the loads tab
            TabControl1.TabPages.RemoveAt(2)
        End If

        ' Each label shows the unit suffix for the box beside it, taken from the model's current
        ' unit system.
        Label49.Text = Model.units.Length_string
        Label50.Text = Model.units.Length_string
        Label51.Text = Model.units.Length_string
        Label52.Text = Model.units.Length_string
        Label53.Text = Model.units.Length_string
        Label54.Text = Model.units.Length_string
        Label55.Text = Model.units.Stiffness_string
        Label56.Text = Model.units.Stiffness_string
        Label57.Text = Model.units.Stiffness_string
        Label58.Text = Model.units.Stiffness_string

        Label59.Text = Model.units.RotationalStiffness_string
        Label60.Text = Model.units.RotationalStiffness_string

        Label28.Text = Model.units.Force_string
        Label29.Text = Model.units.Force_string
        Label30.Text = Model.units.Moment_string
        Label32.Text = Model.units.Length_string
        Label34.Text = Model.units.Length_string
        Label37.Text = Model.units.Length_string

        ' Distributed load units are composed as text, e.g. a force string "kN" and a length
        ' string "m" give "kN/m".
        Label39.Text = Model.units.Force_string & "/" & Model.units.Length_string
        Label40.Text = Model.units.Force_string & "/" & Model.units.Length_string
        Label43.Text = Model.units.Force_string & "/" & Model.units.Length_string
        Label45.Text = Model.units.Temperature_string

        Label48.Text = Model.units.Temperature_string & "/" & Model.units.Length_string

        ' Raised again before population so every control change below happens under the flag.
        formLoading = True
        Label63.Visible = AddingNew
        ' A new frame's ID is one past the current element count, e.g. with 12 elements the frame
        ' gets ID 13, which is also shown in TextBox5.
        If AddingNew Then
            TextBox5.Text = Model.Elements.Count + 1
            Frame = New StructuralModel.Frame 'with default settings
            Frame.Units = Model.units
            Frame.ID = Model.Elements.Count + 1

            TextBox1.Text = Model.units.ConvertToString(0, Units.ValueType.Length)
            TextBox2.Text = Model.units.ConvertToString(0, Units.ValueType.Length)
            TextBox4.Text = Model.units.ConvertToString(0, Units.ValueType.Length)
            TextBox3.Text = Model.units.ConvertToString(0, Units.ValueType.Length)

            ' Ensures the frame and both of its nodes hold a load entry for every analysis case.
            ' Matching uses reference identity (Is), so an entry survives only if it points at the
            ' very same case object; entries already found keep their data, and missing ones get
            ' an empty FrameLoads or NodalLoads bound to the case.
            For Each LoadCase As AnalysisCase In Model.AnalysisCases
                Dim LoadIndex As Integer = Frame.Loads.FindIndex(Function(u) u.CorrespondingAnalyisCase Is LoadCase)
                If LoadIndex <> -1 Then
                    Frame.Loads(LoadIndex).CorrespondingAnalyisCase = LoadCase
                Else
                    Dim ld As New FrameLoads
                    ld.CorrespondingAnalyisCase = LoadCase
                    Frame.Loads.Add(ld)
                End If

                ' Same check for the start node, which comes with the default-constructed Frame.
                Dim NodalLoadindex As Integer = Frame.startingNode.Loads.FindIndex(Function(u) u.CorrespondingAnalyisCase Is LoadCase)
                If NodalLoadindex <> -1 Then
                    Frame.startingNode.Loads(NodalLoadindex).CorrespondingAnalyisCase = LoadCase
                Else
                    Dim ld As New NodalLoads
                    ld.CorrespondingAnalyisCase = LoadCase
                    Frame.startingNode.Loads.Add(ld)
                End If

                ' Same check for the end node, reusing the index variable.
                NodalLoadindex = Frame.endingNode.Loads.FindIndex(Function(u) u.CorrespondingAnalyisCase Is LoadCase)
                If NodalLoadindex <> -1 Then
                    Frame.endingNode.Loads(NodalLoadindex).CorrespondingAnalyisCase = LoadCase
                Else
                    Dim ld As New NodalLoads
                    ld.CorrespondingAnalyisCase = LoadCase
                    Frame.endingNode.Loads.Add(ld)
                End If
            Next LoadCase

            ' A new frame has no geometry yet, so its length row is hidden.
            Label61.Visible = False
            Label62.Visible = False
            TextBox25.Visible = False
        Else

            If showLoadTabOnLoad Then
                TabControl1.SelectedIndex = TabControl1.TabPages.Count - 1
            Else
                TabControl1.SelectedIndex = 1
            End If

            ' The existing length is shown both in the loads area (TextBox20) and in the visible
            ' length row (TextBox25).
            TextBox5.Text = Frame.ID
            TextBox20.Text = Model.units.ConvertToString(Frame.Length, Units.ValueType.Length)
            TextBox25.Text = Model.units.ConvertToString(Frame.Length, Units.ValueType.Length)
            Label61.Visible = True
            Label62.Visible = True
            TextBox25.Visible = True
        End If

        Label62.Text = Model.units.Length_string
        ComboBox3.DisplayMember = "Name"
        ' FindAll returns a new filtered list, so the same filter is repeated when the saved name
        ' is turned into an index, keeping both lists in the same order.
        ComboBox3.DataSource = Model.AnalysisCases.FindAll(Function(u) u.Type = AnalysisCase.AnalysisCaseType.LinearStatic)

        ComboBox4.SelectedIndex = 0

        ' Point load entry fields start at zero in the model's force, moment and length units.
        RadioButton3.Checked = True
        TextBox15.Text = Model.units.ConvertToString(0, Units.ValueType.Force)
        TextBox16.Text = Model.units.ConvertToString(0, Units.ValueType.Force)
        TextBox17.Text = Model.units.ConvertToString(0, Units.ValueType.Moment)
        TextBox18.Text = Model.units.ConvertToString(0, Units.ValueType.Length)

        ' End coordinates can only be typed for a new frame; an existing frame's geometry is shown
        ' read-only.
        TextBox1.ReadOnly = Not AddingNew
        TextBox2.ReadOnly = Not AddingNew
        TextBox3.ReadOnly = Not AddingNew
        TextBox4.ReadOnly = Not AddingNew

        ComboBox2.DisplayMember = "Name"
        ComboBox2.DataSource = Model.Materials

        ComboBox1.DisplayMember = "Name"
        ComboBox1.DataSource = Model.ElementSections

        ' Defaulting to index 0 requires at least one material and one section; with an empty
        ' list, SelectedIndex = 0 throws ArgumentOutOfRangeException.
        If AddingNew Then
            ComboBox2.SelectedIndex = 0
            ComboBox1.SelectedIndex = 0

            RadioButton1.Checked = True
            RadioButton2.Checked = False

        Else

            ' TextBox1 and TextBox2 hold the start node x and y, TextBox4 and TextBox3 the end
            ' node x and y.
            TextBox1.Text = Model.units.ConvertToString(Frame.startingNode.x, Units.ValueType.Length)
            TextBox2.Text = Model.units.ConvertToString(Frame.startingNode.y, Units.ValueType.Length)
            TextBox4.Text = Model.units.ConvertToString(Frame.endingNode.x, Units.ValueType.Length)
            TextBox3.Text = Model.units.ConvertToString(Frame.endingNode.y, Units.ValueType.Length)

            ' Assigning Text to a bound combo box selects the item whose displayed Name matches.
            ComboBox2.Text = Frame.Material.Name
            ComboBox1.Text = Frame.Section.Name

        End If

        ' Applied in both modes, so the radio buttons always end up reflecting
        ' Frame.SectionPlacement; a placement that is neither value leaves both unchecked.
        RadioButton1.Checked = (Frame.SectionPlacement = StructuralModel.Frame.Section_Placement.AboutMajorAxis)
        RadioButton2.Checked = (Frame.SectionPlacement = StructuralModel.Frame.Section_Placement.AboutMinorAxis)
        TextBox12.Text = Model.units.ConvertToString(Frame.EndLengthOffsetStart, Units.ValueType.Length)
        TextBox13.Text = Model.units.ConvertToString(Frame.EndLengthOffsetEnd, Units.ValueType.Length)
        CheckBox7.Checked = Frame.ConsiderConnectionWithNodesAlongElementLength

        ' Each release flag drives a check box, and the spring value is shown only when that end
        ' direction is released, otherwise zero. Setting Checked raises CheckedChanged, which
        ' enables the matching box and revalidates.
        CheckBox1.Checked = Frame.Releases.StartTx
        If Frame.Releases.StartTx Then
            TextBox6.Text = Model.units.ConvertToString(Frame.Releases.StartKx, Units.ValueType.Stiffness)
        Else
            TextBox6.Text = Model.units.ConvertToString(0, Units.ValueType.Stiffness)
        End If
        CheckBox2.Checked = Frame.Releases.StartTy
        If Frame.Releases.StartTy = True Then
            TextBox7.Text = Model.units.ConvertToString(Frame.Releases.StartKy, Units.ValueType.Stiffness)
        Else
            TextBox7.Text = Model.units.ConvertToString(0, Units.ValueType.Stiffness)
        End If
        CheckBox3.Checked = Frame.Releases.StartRz
        If Frame.Releases.StartRz = True Then
            TextBox8.Text = Model.units.ConvertToString(Frame.Releases.StartKz, Units.ValueType.Moment)
        Else
            TextBox8.Text = Model.units.ConvertToString(0, Units.ValueType.Moment)
        End If
        CheckBox6.Checked = Frame.Releases.EndTx
        If Frame.Releases.EndTx = True Then
            TextBox11.Text = Model.units.ConvertToString(Frame.Releases.EndKx, Units.ValueType.Stiffness)
        Else
            TextBox11.Text = Model.units.ConvertToString(0, Units.ValueType.Stiffness)
        End If
        CheckBox5.Checked = Frame.Releases.EndTy
        If Frame.Releases.EndTy = True Then
            TextBox10.Text = Model.units.ConvertToString(Frame.Releases.EndKy, Units.ValueType.Stiffness)
        Else
            TextBox10.Text = Model.units.ConvertToString(0, Units.ValueType.Stiffness)
        End If
        CheckBox4.Checked = Frame.Releases.EndRz
        If Frame.Releases.EndRz = True Then
            TextBox9.Text = Model.units.ConvertToString(Frame.Releases.EndKz, Units.ValueType.Moment)
        Else
            TextBox9.Text = Model.units.ConvertToString(0, Units.ValueType.Moment)
        End If

        ' Runs while formLoading is still True.
        FillLoadData()

        formLoading = False
        ' Example: cases Dead (linear static), Modal, Live (linear static) filter to [Dead, Live];
        ' activeLoadCaseCombo "live" matches index 1 because comparison is case-insensitive.
        ComboBox3.SelectedIndex = Model.AnalysisCases.FindAll(Function(u) u.Type = AnalysisCase.AnalysisCaseType.LinearStatic).FindIndex(Function(u) u.Name = activeLoadCaseCombo)

        Tools.CenterButtonsOnControl(Panel2, Button1, Button2)
        ' Gives Button1 initial focus.
        Button1.Select()

    End Sub

    ''' <summary>
    ''' One handler serves all six release check boxes and recomputes every enabled state regardless
    ''' of sender, so the order of events does not matter. Start releases map 1→6, 2→7, 3→8 and end
    ''' releases map 6→11, 5→10, 4→9; GetErrors then revalidates the inputs.
    ''' </summary>
    Private Sub CheckBox123456_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged, CheckBox3.CheckedChanged, CheckBox2.CheckedChanged, CheckBox4.CheckedChanged, CheckBox5.CheckedChanged, CheckBox6.CheckedChanged
        TextBox6.Enabled = CheckBox1.Checked
        TextBox7.Enabled = CheckBox2.Checked
        TextBox8.Enabled = CheckBox3.Checked
        TextBox11.Enabled = CheckBox6.Checked
        TextBox10.Enabled = CheckBox5.Checked
        TextBox9.Enabled = CheckBox4.Checked
        GetErrors()
    End Sub

    ''' <summary>
    ''' Only builds the designer controls; the public fields that Load reads must be assigned after
    ''' construction and before the form is shown.
    ''' </summary>
    Public Sub New(ByVal untis As Units)
        InitializeComponent()
    End Sub

End Class
