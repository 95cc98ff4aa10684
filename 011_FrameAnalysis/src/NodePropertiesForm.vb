Option Compare Text

Imports CommonClasses

''' <summary>
''' The properties of one node: its place (shown), its supports and springs, and its loads in each
''' linear static load case. OK writes them to the node; the loads of every case edited are kept
''' while the case box changes.
''' </summary>
Public Class NodePropertiesForm
    Inherits System.Windows.Forms.Form

    Public Model As StructuralModel.StructuralModel
    Public Node As StructuralModel.Node
    ''' <summary>
    ''' This is the name of the load case to show first. When no linear static case has this name,
    ''' the first case is shown.
    ''' </summary>
    Public activeLoadCaseCombo As String

    ''' <summary>
    ''' Index 0 is Tx/Px, 1 is Ty/Py and 2 is Rz/Mz in all three arrays, which hold three controls
    ''' each.
    ''' </summary>
    Friend ReadOnly support(2) As CheckBox
    Friend ReadOnly spring(2) As TextBox
    Friend ReadOnly load(2) As TextBox
    Friend ReadOnly LoadCaseBox As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .DisplayMember = "Name"}
    Private ReadOnly ErrorProvider1 As New ErrorProvider With {.BlinkStyle = ErrorBlinkStyle.NeverBlink}
    Friend ReadOnly Button1 As New Button With {.Text = "OK"}
    Private ReadOnly Button2 As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
    Private ReadOnly coordinates As New Label With {.AutoSize = True}
    ''' <summary>Copies of the node's loads, edited here and written back on OK.</summary>
    Private loads As List(Of StructuralModel.NodalLoads)
    ''' <summary>
    ''' This is the clone in loads whose values the load boxes show. It is Nothing before the first
    ''' case is shown or when no case matches the selection.
    ''' </summary>
    Private shownLoads As StructuralModel.NodalLoads

    Public Sub New()
        Text = "Node"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(400, 344)
        AcceptButton = Button1
        CancelButton = Button2
        coordinates.Location = New Point(16, 14)
        Controls.Add(coordinates)
        Dim supports As New GroupBox With {.Text = "Supports (restrained) and springs", .Location = New Point(12, 40), .Size = New Size(376, 110)}
        Dim loadsBox As New GroupBox With {.Text = "Nodal loads", .Location = New Point(12, 160), .Size = New Size(376, 134)}
        Controls.AddRange({supports, loadsBox, Button1, Button2})
        Dim names = {"Tx", "Ty", "Rz"}
        For i = 0 To 2
            support(i) = New CheckBox With {.Text = names(i), .Location = New Point(12, 22 + 28 * i), .AutoSize = True}
            spring(i) = New TextBox With {.Location = New Point(150, 20 + 28 * i), .Width = 100}
            ' Substring(1) drops the leading letter, so the labels read "Spring kx:", "Spring ky:"
            ' and "Spring kz:".
            supports.Controls.AddRange({support(i), spring(i), New Label With {.Text = "Spring k" & names(i).Substring(1) & ":", .Location = New Point(80, 23 + 28 * i), .AutoSize = True}})
            ' Load rows start at 48 to leave room for the case box at 20.
            load(i) = New TextBox With {.Location = New Point(90, 48 + 24 * i), .Width = 100}
            loadsBox.Controls.AddRange({load(i), New Label With {.Text = {"Px:", "Py:", "Mz:"}(i), .Location = New Point(12, 51 + 24 * i), .AutoSize = True}})
        Next
        LoadCaseBox.Location = New Point(90, 20)
        LoadCaseBox.Width = 200
        loadsBox.Controls.AddRange({LoadCaseBox, New Label With {.Text = "Load case:", .Location = New Point(12, 23), .AutoSize = True}})
        Button1.Location = New Point(112, 306)
        Button2.Location = New Point(212, 306)
        ErrorProvider1.ContainerControl = Me
        ' The handler is attached after construction. It does nothing until Load has filled loads.
        AddHandler LoadCaseBox.SelectedIndexChanged, AddressOf LoadCaseBox_SelectedIndexChanged
        AddHandler Button1.Click, AddressOf Button1_Click
    End Sub

    ''' <summary>
    ''' Model and Node must be set before the form is shown, since Load reads both.
    ''' </summary>
    Private Sub NodePropertiesForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Text = "Node " & Node.Name
        coordinates.Text = Node.Details
        Dim u = Model.units
        Dim springUnits = {u.Stiffness_string, u.Stiffness_string, u.RotationalStiffness_string}
        Dim loadUnits = {u.Force_string, u.Force_string, u.Moment_string}
        For i = 0 To 2
            ' Unit labels are added here rather than in the constructor because the units come
            ' from Model. Each label sits right of its box, on the same row offsets.
            spring(i).Parent.Controls.Add(New Label With {.Text = springUnits(i), .Location = New Point(256, 23 + 28 * i), .AutoSize = True})
            load(i).Parent.Controls.Add(New Label With {.Text = loadUnits(i), .Location = New Point(196, 51 + 24 * i), .AutoSize = True})
        Next
        With Node.Supports
            support(0).Checked = .supportTx : support(1).Checked = .supportTy : support(2).Checked = .supportRz
            spring(0).Text = u.ConvertToString(.springTx, Units.ValueType.Stiffness)
            spring(1).Text = u.ConvertToString(.springTy, Units.ValueType.Stiffness)
            spring(2).Text = u.ConvertToString(.springRz, Units.ValueType.Moment)
        End With
        ' The loads are cloned so that edits across cases, and Cancel, leave Node.Loads untouched
        ' until Button1_Click copies values back.
        loads = Node.Loads.Select(Function(l) l.Clone()).ToList()
        ' Only loads tied to a linear static case are offered. Other loads stay in loads
        ' unchanged.
        Dim cases = loads.Where(Function(l) l.CorrespondingAnalyisCase IsNot Nothing AndAlso
                                    l.CorrespondingAnalyisCase.Type = StructuralModel.AnalysisCase.AnalysisCaseType.LinearStatic).ToList()
        ' Setting DataSource raises SelectedIndexChanged, which shows the first case.
        LoadCaseBox.DataSource = cases.Select(Function(l) l.CorrespondingAnalyisCase).ToList()
        ' FindIndex gives -1 when no name matches, and Math.Max turns that into 0. Under Option
        ' Compare Text the match ignores case, so "dead" selects "Dead".
        LoadCaseBox.SelectedIndex = Math.Max(0, cases.FindIndex(Function(l) l.CorrespondingAnalyisCase.Name = activeLoadCaseCombo))
        ' If the index did not change, no event fires, so the boxes are filled explicitly.
        LoadCaseBox_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Numbers in the boxes, and springs not negative; the boxes that fail get an error mark.
    ''' </summary>
    Private Function ValuesAreValid() As Boolean
        ' Old marks are cleared first because the result below is read back from the marks.
        ErrorProvider1.Clear()
        For Each box In spring
            ' OrElse stops CDbl from running on text that is not numeric.
            If Not IsNumeric(box.Text) OrElse CDbl(box.Text) < 0 Then ErrorProvider1.SetError(box, "Stiffness value is invalid!")
        Next
        For Each box In load
            If Not IsNumeric(box.Text) Then ErrorProvider1.SetError(box, "Load value is invalid!")
        Next
        ' The values are valid only when no spring or load box carries an error text.
        Return spring.Concat(load).All(Function(box) ErrorProvider1.GetError(box) = "")
    End Function

    ''' <summary>
    ''' Keeps the values of the case shown, then shows those of the case chosen.
    ''' </summary>
    Private Sub LoadCaseBox_SelectedIndexChanged(sender As Object, e As EventArgs)
        If loads Is Nothing Then Exit Sub
        ' The boxes of the case being left are kept in its clone. If any load box is not numeric,
        ' those edits are dropped when the case changes.
        If shownLoads IsNot Nothing AndAlso load.All(Function(box) IsNumeric(box.Text)) Then
            shownLoads.Px = CDbl(load(0).Text) : shownLoads.Py = CDbl(load(1).Text) : shownLoads.Mz = CDbl(load(2).Text)
        End If
        Dim chosen = TryCast(LoadCaseBox.SelectedItem, StructuralModel.AnalysisCase)
        ' The case is matched by reference, and the result is Nothing when nothing is selected.
        shownLoads = loads.Find(Function(l) l.CorrespondingAnalyisCase Is chosen)
        For Each box In load
            box.Enabled = shownLoads IsNot Nothing
        Next
        If shownLoads Is Nothing Then Exit Sub
        load(0).Text = Model.units.ConvertToString(shownLoads.Px, Units.ValueType.Force)
        load(1).Text = Model.units.ConvertToString(shownLoads.Py, Units.ValueType.Force)
        load(2).Text = Model.units.ConvertToString(shownLoads.Mz, Units.ValueType.Moment)
    End Sub

    ''' <summary>
    ''' Button1 has no DialogResult, so invalid input leaves the dialog open with its error marks.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs)
        If Not ValuesAreValid() Then Exit Sub
        ' The shown case's boxes are flushed into loads before anything is written back.
        LoadCaseBox_SelectedIndexChanged(Nothing, Nothing)
        With Node.Supports
            .supportTx = support(0).Checked : .supportTy = support(1).Checked : .supportRz = support(2).Checked
            .springTx = CDbl(spring(0).Text) : .springTy = CDbl(spring(1).Text) : .springRz = CDbl(spring(2).Text)
        End With
        ' Copying by index works because Select kept the order of Node.Loads. Only Px, Py and Mz
        ' go back.
        For i = 0 To loads.Count - 1
            Node.Loads(i).Px = loads(i).Px : Node.Loads(i).Py = loads(i).Py : Node.Loads(i).Mz = loads(i).Mz
        Next
        ' Setting DialogResult closes the modal dialog with OK.
        DialogResult = DialogResult.OK
    End Sub

End Class
