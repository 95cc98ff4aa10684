Option Compare Text

Imports System.Net
Imports StructuralModel

' What Form1's start, its grids and its licence handling call: the fields, the grid fills, the
' model hand-over, the status line, the undo snapshots, the units display, the licence checks and
' the calls to the web endpoints (their base address is the WebBaseAddress setting).
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private SplashForm As SplashScreen1
    Private machineID As String = ""
    Private machineID_old As String = ""
    Public SampleProjectsFolder As String = ""
    Private _ChangesTookPlace As Boolean = False
    Private saveAs_okCLicked As Boolean = False
    Private AnalysisComplete_before As Boolean = False
    ''' <summary>
    ''' Position in UndoRedoList of the snapshot of the model as it is now.
    ''' </summary>
    Private UndoRedoIndex As Integer = -1

#Region "Grids"

    ''' <summary>
    ''' Rebuilds a grid with one row per item, in list order: the delete code takes a row's index as
    ''' the item's index in its list, so the columns cannot be sorted.
    ''' </summary>
    Private Sub FillGrid(dgv As DataGridView, headers() As String, rows As IEnumerable(Of Object()))
        dgv.Rows.Clear()
        dgv.ColumnCount = headers.Length
        For i = 0 To headers.Length - 1
            dgv.Columns(i).HeaderText = headers(i)
            dgv.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        For Each r In rows
            dgv.Rows.Add(r)
        Next
    End Sub

    ''' <summary>
    ''' Puts the names into a toolbar combo box and keeps the selected name where it still exists.
    ''' </summary>
    Private Sub FillCombo(combo As ToolStripComboBox, names As IEnumerable(Of String))
        Dim selected = CStr(combo.SelectedItem)
        combo.Items.Clear()
        combo.Items.AddRange(names.ToArray)
        Dim index = If(selected Is Nothing, -1, combo.Items.IndexOf(selected))
        If index < 0 And combo.Items.Count > 0 Then index = 0
        combo.SelectedIndex = index
    End Sub

    Public Sub FillMaterials()
        FillGrid(DataGridView1, {"Name", "Details"}, Model.Materials.Select(Function(m) New Object() {m.Name, m.Details}))
        FillCombo(ToolStripComboBox1, Model.Materials.Select(Function(m) m.Name))
    End Sub

    Public Sub FillSections()
        FillGrid(DataGridView3, {"Name", "Type"}, Model.ElementSections.Select(Function(s) New Object() {s.Name, s.Type_to_string}))
        FillCombo(ToolStripComboBox2, Model.ElementSections.Select(Function(s) s.Name))
    End Sub

    Public Sub FillAnalysisCases()
        FillGrid(DataGridView6, {"Name", "Type"}, Model.AnalysisCases.Select(Function(c) New Object() {c.Name, c.Type_string}))
        ' Loads are given to the linear static cases only.
        FillCombo(ToolStripComboBox3, Model.AnalysisCases.Where(Function(c) c.Type = AnalysisCase.AnalysisCaseType.LinearStatic).Select(Function(c) c.Name))
    End Sub

    Public Sub FillLoadCombinations()
        FillGrid(DataGridView7, {"Name", "Details"}, Model.LoadCombinations.Select(Function(c) New Object() {c.Name, c.Details}))
    End Sub

    Public Sub FillTimeHistoryFunctions()
        FillGrid(DataGridView4, {"Name", "Details"}, Model.TimeHistoryFunctions.Select(Function(f) New Object() {f.Name, f.Details}))
    End Sub

    Public Sub FillResponseSpectrumFunctions()
        FillGrid(DataGridView5, {"Name", "Details"}, Model.ResponseSpectrumFunctions.Select(Function(f) New Object() {f.Name, f.Details}))
    End Sub

    Public Sub FillProjectInformation()
        TextBox1.Text = Model.ProjectInfo.ProjectName
    End Sub

    Public Sub FillAllInformationData()
        FillProjectInformation()
        FillMaterials()
        FillSections()
        FillAnalysisCases()
        FillLoadCombinations()
        FillTimeHistoryFunctions()
        FillResponseSpectrumFunctions()
        FillGrid(DataGridView2, {"ID", "Details"}, Model.Elements.Select(Function(el) New Object() {el.ID, el.Details}))
        FillGrid(DataGridView8, {"Node", "Details"}, Model.Nodes.Select(Function(n) New Object() {n.Name, n.Details}))
        Set_ButtonsVisibility()
    End Sub

#End Region

    ''' <summary>
    ''' After a model was made, opened or chosen: the canvases get it, the grids and the toolbar's
    ''' material, section and load-case boxes are filled, and the results tab shows only with
    ''' results.
    ''' </summary>
    Private Sub ActionsAfterLoadingModel()
        UserControl11.Model = Model
        UserControl12.Model = Model
        FillAllInformationData()
        If ToolStripComboBox1.SelectedIndex > -1 Then UserControl11.CurrentMaterial = Model.Materials(ToolStripComboBox1.SelectedIndex)
        If ToolStripComboBox2.SelectedIndex > -1 Then UserControl11.CurrentElementSection = Model.ElementSections(ToolStripComboBox2.SelectedIndex)
        Dim loadCase = CStr(ToolStripComboBox3.SelectedItem)
        UserControl11.CurrentLoadCase = Model.AnalysisCases.Find(Function(c) c.Name = loadCase)
        If Not Model.AnalysisComplete Then
            TabControl2.SelectedIndex = 0
            TabControl2.TabPages.Remove(TabPage4)
            ToolStripMenuItem72.Visible = False
        ElseIf Not TabControl2.TabPages.Contains(TabPage4) Then
            ' A model opened with its results (or an undo back to them) shows them again.
            TabControl2.TabPages.Add(TabPage4)
            ToolStripMenuItem72.Visible = True
            Fill_AnalysisCasesAndCombos()
            ToolStripComboBox6.Enabled = True
            SetResultsObject()
        End If
        Set_ButtonsVisibility()
    End Sub

    ''' <summary>
    ''' A hint on the status bar.
    ''' </summary>
    Public Sub ShowUserInfo(msg As String)
        ToolStripStatusLabel3.Text = msg
    End Sub

    ''' <summary>
    ''' Called after anything that may have changed the model: when its data differ from the last
    ''' undo snapshot, the project is marked changed, a snapshot is taken, results that the change
    ''' makes stale are dropped, and the grids and canvases are refreshed. A difference in view
    ''' settings or results alone only renews the snapshot (DeepEquals checks them last).
    ''' </summary>
    Public Sub PossibleModelChange()
        Dim hasSnapshot = UndoRedoIndex > -1 AndAlso UndoRedoIndex < UndoRedoList.Count
        If hasSnapshot AndAlso Model.DeepEquals(UndoRedoList(UndoRedoIndex)) Then Exit Sub
        Dim change = Model.occuredChangeInModel
        Select Case change
            Case StructuralModel.StructuralModel.occuredChange.UserViewOptions, StructuralModel.StructuralModel.occuredChange.DrawingParamsModelView,
                 StructuralModel.StructuralModel.occuredChange.DrawingParamsResultsView, StructuralModel.StructuralModel.occuredChange.AnalysisResults, StructuralModel.StructuralModel.occuredChange.UserStationsFrames
                If hasSnapshot Then
                    UndoRedoList(UndoRedoIndex) = Model.Clone(False)
                    Exit Sub
                End If
            Case StructuralModel.StructuralModel.occuredChange.DimensionLines, StructuralModel.StructuralModel.occuredChange.Labels, StructuralModel.StructuralModel.occuredChange.ProjectInfo, StructuralModel.StructuralModel.occuredChange.Units
            Case Else
                If Model.AnalysisComplete Then
                    Model.AnalysisComplete = False
                    TabControl2.SelectedIndex = 0
                    TabControl2.TabPages.Remove(TabPage4)
                    ToolStripMenuItem72.Visible = False
                End If
        End Select
        ChangesTookPlace = True
        FillUndoRedoList(Model.Clone(False), change.ToString)
        EnableDisableUndoRedoButtons()
        FillAllInformationData()
        UserControl11.Refresh()
        UserControl12.Refresh()
    End Sub

    ''' <summary>
    ''' Adds a snapshot after the current one: snapshots that were undone are dropped, and the
    ''' oldest go once there are more than UndoRedoListCapacity.
    ''' </summary>
    Private Sub FillUndoRedoList(m As StructuralModel.StructuralModel, change As String)
        Dim keep = Math.Min(UndoRedoIndex + 1, UndoRedoList.Count)
        UndoRedoList.RemoveRange(keep, UndoRedoList.Count - keep)
        UndoRedoListChanges.RemoveRange(keep, UndoRedoListChanges.Count - keep)
        UndoRedoList.Add(m)
        UndoRedoListChanges.Add(change)
        Do While UndoRedoList.Count > UndoRedoListCapacity
            UndoRedoList.RemoveAt(0)
            UndoRedoListChanges.RemoveAt(0)
        Loop
        UndoRedoIndex = UndoRedoList.Count - 1
    End Sub

    Private Sub EnableDisableUndoRedoButtons()
        Dim canUndo = UndoRedoIndex > 0
        Dim canRedo = UndoRedoIndex < UndoRedoList.Count - 1
        UndoToolStripMenuItem.Enabled = canUndo
        ToolStripButton46.Enabled = canUndo
        RedoToolStripMenuItem.Enabled = canRedo
        ToolStripButton47.Enabled = canRedo
    End Sub

    ''' <summary>
    ''' Commands that need the model tab, a selected grid row or analysis results are enabled only
    ''' then.
    ''' </summary>
    Private Sub Set_ButtonsVisibility()
        Dim onModelTab = TabControl2.SelectedIndex = 0
        ToolStrip1.Enabled = onModelTab
        ToolStrip3.Enabled = onModelTab
        ToolStripMenuItem25.Enabled = onModelTab
        ToolStripMenuItem12.Enabled = onModelTab
        ToolStripMenuItem32.Enabled = onModelTab
        For Each c In {ToolStripButton6, ToolStripButton7, ToolStripButton48}
            c.Enabled = Model.AnalysisComplete
        Next
        For Each c In {AnalysisReportToolStripMenuItem, ToolStripMenuItem11, ToolStripMenuItem28}
            c.Enabled = Model.AnalysisComplete
        Next
        Button7.Enabled = DataGridView1.SelectedRows.Count > 0
        Button3.Enabled = DataGridView3.SelectedRows.Count > 0
        Button4.Enabled = DataGridView3.SelectedRows.Count > 0
        Button5.Enabled = DataGridView2.SelectedRows.Count > 0
        Button11.Enabled = DataGridView2.SelectedRows.Count > 0
        Button13.Enabled = DataGridView8.SelectedRows.Count > 0
        Button8.Enabled = DataGridView6.SelectedRows.Count > 0
        Button9.Enabled = DataGridView6.SelectedRows.Count > 0
        Button14.Enabled = DataGridView7.SelectedRows.Count > 0
        Button15.Enabled = DataGridView7.SelectedRows.Count > 0
        Button19.Enabled = DataGridView4.SelectedRows.Count > 0
        Button18.Enabled = DataGridView4.SelectedRows.Count > 0
        Button20.Enabled = DataGridView5.SelectedRows.Count > 0
        Button21.Enabled = DataGridView5.SelectedRows.Count > 0
    End Sub

    ''' <summary>
    ''' Shows the model's units on the status bar, the Units box and the grid-distance box, and
    ''' refills what displays values in them.
    ''' </summary>
    Private Sub SendUnitsTypeToControls()
        Dim unitsText As String
        Select Case Model.units.Type
            Case CommonClasses.Units.UnitsType.Metric
                unitsText = "Default Metric"
            Case CommonClasses.Units.UnitsType.US
                unitsText = "Default US"
            Case Else
                unitsText = "Custom"
        End Select
        ToolStripDropDownButton1.Text = "Units: " & unitsText
        TextBox2.Text = unitsText
        ToolStripLabel2.Text = Model.units.Length_string
        ToolStripTextBox1.Text = CStr(Model.UserViewOptions.GridDistance)
        FillAllInformationData()
        If Model.AnalysisComplete Then SetResultsObject()
        UserControl11.Refresh()
        UserControl12.Refresh()
    End Sub

#Region "Licence"

    ''' <summary>
    ''' Standalone: the activation key stored under License/ActivationKey must be valid for this
    ''' machine's ID (or its older-format ID). Network and global network: a seat from the licence
    ''' server or from the web endpoint.
    ''' </summary>
    Private Function CheckThatLicenseStatusIsOK() As Boolean
        Select Case LicenseType
            Case License_Type.Network
                Return CheckThatNetworkLicenseStatusIsOK()
            Case License_Type.GlobalNetwork
                Return CheckThatGlobalNetworkLicenseStatusIsOK()
            Case Else
                Dim key = GetSetting("2D Frame Analysis", "License", "ActivationKey", "")
                Dim extraData As Char
                If key = "" Then Return False
                Return LicenseValidator.ValidateLicense(machineID, extraData, key) OrElse
                       (machineID_old <> "" AndAlso LicenseValidator.ValidateLicense(machineID_old, extraData, key))
        End Select
    End Function

    Private Function CheckThatNetworkLicenseStatusIsOK() As Boolean
        client.hostIPaddress = GetSetting("2D Frame Analysis", "License", "ServerHost", My.Settings.LicenseServerHost)
        client.port_to_use = CInt(GetSetting("2D Frame Analysis", "License", "ServerPort", CStr(My.Settings.LicenseServerPort)))
        Dim mode As String = ""
        If client.GetLicenseStatus(mode) = 1 Then Return True
        MessageBox.Show("No network license is available from the license server at " & client.hostIPaddress & ":" & client.port_to_use & ".",
                        "Network license", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Return False
    End Function

    Private Function CheckThatGlobalNetworkLicenseStatusIsOK() As Boolean
        customer_GlobalLicense = GetSetting("2D Frame Analysis", "License", "CustomerGlobalLicense", "")
        Dim reply As String = ""
        Try
            Dim webClient As New WebClient()
            webClient.Headers(HttpRequestHeader.ContentType) = "application/x-www-form-urlencoded"
            reply = webClient.UploadString(My.Settings.WebBaseAddress & "global_licenses/check",
                                           "Customer=" & customer_GlobalLicense & "&&Application=2D Frame Truss&&MachineID=" & machineID)
        Catch
        End Try
        If reply.StartsWith("ok") Then Return True
        MessageBox.Show("No global network license is available for this machine.", "Global network license", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Return False
    End Function

#End Region

#Region "Web"

    ''' <summary>
    ''' Reports a start or a close of the program (machine ID, licence state) to the usage
    ''' endpoint; nothing happens when it cannot be reached.
    ''' </summary>
    Private Sub SendInfoToWebsiteDB(starting As Boolean)
        Try
            Dim webClient As New WebClient()
            webClient.Headers(HttpRequestHeader.ContentType) = "application/x-www-form-urlencoded"
            webClient.UploadString(My.Settings.WebBaseAddress & "usage/report",
                                   "Application=2D Frame Truss&&MachineID=" & machineID & "&&Licensed=" & LicenseIsOK &
                                   "&&Event=" & If(starting, "start", "close"))
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Reads the latest version from Downloads/version.txt of the web endpoints and compares it
    ''' with this program's. A newer one sets updateFound and is told when notifyUpdate is set; a
    ''' check that is not silent also says when there is none or the endpoints cannot be reached.
    ''' </summary>
    Private Sub CheckForUpdates(silent As Boolean, notifyUpdate As Boolean)
        Dim current = My.Application.Info.Version
        Dim latest As Version = Nothing
        Try
            Dim webClient As New WebClient()
            latest = New Version(webClient.DownloadString(My.Settings.WebBaseAddress & "Downloads/version.txt?random=" & New Random().Next.ToString).Trim)
        Catch
            If Not silent Then MessageBox.Show("Connection could not be established!", "Check for updates", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try
        updateFound = latest > current
        If updateFound And notifyUpdate Then
            MessageBox.Show("A newer version (" & latest.ToString & ") is available; you are using version " & current.ToString & ".",
                            "Check for updates", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf Not updateFound And Not silent Then
            MessageBox.Show("You are using the latest version (" & current.ToString & ").", "Check for updates", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

#End Region

End Class
