' Lets the user split load case and combination names between two lists: ListBox1 shows
' UnSelectedLoadCasesCombos and ListBox2 shows SelectedLoadCasesCombos. The caller fills both
' public lists before the form loads. Each move button gathers the names to move, unbinds both
' boxes, edits the two public lists in place and rebinds the boxes to fresh copies. It then
' updates the button states and restores a selection clamped to the new item counts. The public
' lists therefore hold the current split, and Button5 stays enabled only while the selected side
' is non-empty.
Imports GeneralTools

Public Class selectLoadCasesForm
    Public Model As StructuralModel.StructuralModel
    ''' <summary>
    ''' After the first move, the boxes show copies of these lists, so this list and
    ''' SelectedLoadCasesCombos, not the boxes' data sources, hold the split.
    ''' </summary>
    Public UnSelectedLoadCasesCombos As New List(Of String)
    Public SelectedLoadCasesCombos As New List(Of String)
    ''' <summary>
    ''' One tooltip is shared by the four move buttons; each hover handler sets the text for the
    ''' button under the pointer.
    ''' </summary>
    Private moveButtonsToolTip As New ToolTip
    Private Sub Button1_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.MouseHover
        moveButtonsToolTip.SetToolTip(sender, "Include selected load cases")
    End Sub

    Private Sub Button3_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.MouseHover
        moveButtonsToolTip.SetToolTip(sender, "Include all load cases")
    End Sub
    Private Sub Button2_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.MouseHover
        moveButtonsToolTip.SetToolTip(sender, "Remove selected load cases")
    End Sub
    Private Sub Button4_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.MouseHover
        moveButtonsToolTip.SetToolTip(sender, "Remove all load cases")
    End Sub

    Private Sub selectLoadCasesForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Binds the caller's lists directly, so they must already be filled when the form is
        ' shown.
        ListBox1.DataSource = UnSelectedLoadCasesCombos
        ListBox2.DataSource = SelectedLoadCasesCombos

        ' Button5 gets focus here, but SetButtonVisibility disables it if nothing is on the
        ' selected side yet.
        Button5.Select()
        SetButtonVisibility()

        Tools.CenterButtonsOnControl(Me, Button5, Button6)

    End Sub
    ''' <summary>
    ''' Keeps the move buttons in step with the selections; Button5 is left to SetButtonVisibility.
    ''' </summary>
    Private Sub ListBoxes12_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged, ListBox2.SelectedIndexChanged
        Button1.Enabled = ListBox1.SelectedIndices.Count > 0
        Button3.Enabled = ListBox1.Items.Count > 0
        Button2.Enabled = ListBox2.SelectedIndices.Count > 0
        Button4.Enabled = ListBox2.Items.Count > 0
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Positions are saved first because dropping the data sources below clears both
        ' selections.
        Dim index1 As Integer = ListBox1.SelectedIndex
        Dim index2 As Integer = ListBox2.SelectedIndex
        Dim lst As New List(Of String)

        ' Names are gathered before unbinding, since SelectedItems empties once the box loses its
        ' items.
        For Each member As String In ListBox1.SelectedItems
            lst.Add(member.Clone)
        Next
        ' A List(Of String) does not notify its ListBox of changes, so binding is dropped here and
        ' reset afterwards to a copy of the list: a new list gets a new binding position, where
        ' the list's old one could point past its end.
        ListBox1.DataSource = Nothing
        ListBox2.DataSource = Nothing
        For Each member In lst
            ' Remove deletes only the first equal name, so each gathered entry removes one
            ' occurrence and a name that is not found is skipped without error.
            SelectedLoadCasesCombos.Add(member)
            UnSelectedLoadCasesCombos.Remove(member)
        Next
        ListBox1.DataSource = UnSelectedLoadCasesCombos.ToList()
        ListBox2.DataSource = SelectedLoadCasesCombos.ToList()
        ' This runs before the selections are restored, and the SelectedIndex assignments below
        ' raise SelectedIndexChanged, which updates the move buttons again.
        SetButtonVisibility()

        If ListBox1.Items.Count > 0 Then
            ' Clamps the old position into range: with index1 = 4 and three items left, the
            ' selection goes to 2, and -1 (no selection) becomes 0.
            ListBox1.SelectedIndex = Math.Min(Math.Max(index1, 0), ListBox1.Items.Count - 1)
        End If
        If ListBox2.Items.Count > 0 Then
            ListBox2.SelectedIndex = Math.Min(Math.Max(index2, 0), ListBox2.Items.Count - 1)
        End If

    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim index1 As Integer = ListBox1.SelectedIndex
        Dim index2 As Integer = ListBox2.SelectedIndex
        Dim lst As New List(Of String)

        ' Moves every name in ListBox1, not only the selected ones; the steps are otherwise those
        ' of Button1_Click.
        For Each member As String In ListBox1.Items
            lst.Add(member.Clone)
        Next
        ListBox1.DataSource = Nothing
        ListBox2.DataSource = Nothing
        For Each member In lst
            SelectedLoadCasesCombos.Add(member)
            UnSelectedLoadCasesCombos.Remove(member)
        Next
        ListBox1.DataSource = UnSelectedLoadCasesCombos.ToList()
        ListBox2.DataSource = SelectedLoadCasesCombos.ToList()
        SetButtonVisibility()

        If ListBox1.Items.Count > 0 Then
            ListBox1.SelectedIndex = Math.Min(Math.Max(index1, 0), ListBox1.Items.Count - 1)
        End If
        If ListBox2.Items.Count > 0 Then
            ListBox2.SelectedIndex = Math.Min(Math.Max(index2, 0), ListBox2.Items.Count - 1)
        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Mirrors Button1_Click in the other direction, so index1 here holds ListBox2's position
        ' and index2 holds ListBox1's.
        Dim index1 = ListBox2.SelectedIndex
        Dim index2 = ListBox1.SelectedIndex
        Dim lst As New List(Of String)

        For Each member As String In ListBox2.SelectedItems
            lst.Add(member.Clone)
        Next
        ListBox1.DataSource = Nothing
        ListBox2.DataSource = Nothing
        For Each member In lst
            UnSelectedLoadCasesCombos.Add(member)
            SelectedLoadCasesCombos.Remove(member)
        Next
        ListBox1.DataSource = UnSelectedLoadCasesCombos.ToList()
        ListBox2.DataSource = SelectedLoadCasesCombos.ToList()
        SetButtonVisibility()

        If ListBox2.Items.Count > 0 Then
            ListBox2.SelectedIndex = Math.Min(Math.Max(index1, 0), ListBox2.Items.Count - 1)
        End If
        If ListBox1.Items.Count > 0 Then
            ListBox1.SelectedIndex = Math.Min(Math.Max(index2, 0), ListBox1.Items.Count - 1)
        End If
    End Sub

    ''' <summary>
    ''' Empties the selected side entirely; afterwards SetButtonVisibility disables Button5 and
    ''' Button4.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim index1 = ListBox2.SelectedIndex
        Dim index2 = ListBox1.SelectedIndex
        Dim lst As New List(Of String)

        For Each member As String In ListBox2.Items
            lst.Add(member.Clone)
        Next
        ListBox1.DataSource = Nothing
        ListBox2.DataSource = Nothing
        For Each member In lst
            ' Removal comes before adding here, which does not change the result because the two
            ' lists are separate.
            SelectedLoadCasesCombos.Remove(member)
            UnSelectedLoadCasesCombos.Add(member)
        Next
        ListBox1.DataSource = UnSelectedLoadCasesCombos.ToList()
        ListBox2.DataSource = SelectedLoadCasesCombos.ToList()
        SetButtonVisibility()

        If ListBox2.Items.Count > 0 Then
            ListBox2.SelectedIndex = Math.Min(Math.Max(index1, 0), ListBox2.Items.Count - 1)
        End If
        If ListBox1.Items.Count > 0 Then
            ListBox1.SelectedIndex = Math.Min(Math.Max(index2, 0), ListBox1.Items.Count - 1)
        End If
    End Sub


    ''' <summary>
    ''' Called after each rebind and on load; it is the only place that sets Button5, enabling it
    ''' only while ListBox2 has at least one name.
    ''' </summary>
    Private Sub SetButtonVisibility()
        Button1.Enabled = ListBox1.SelectedItems.Count > 0
        Button2.Enabled = ListBox2.SelectedItems.Count > 0
        Button3.Enabled = ListBox1.Items.Count > 0
        Button4.Enabled = ListBox2.Items.Count > 0
        Button5.Enabled = ListBox2.Items.Count > 0

    End Sub

    Private Sub ViewOptionsForm_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
    End Sub


    Private Sub ViewOptionsForm_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles Me.HelpRequested
    End Sub

    Private Sub HelpRequest()

    End Sub
End Class
