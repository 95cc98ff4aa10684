' Lets the user edit and delete the response spectrum functions listed in DataGridView5, keeps
' toolbar check states in step with the active drawing control, and runs the structural analysis
' on a worker thread. Calculate sets each analysis case's step count and builds the analysis
' model. It then starts Analyze on AnalysisThread and shows AnalysisForm as a modal dialog. Once
' the dialog closes it joins the thread, and only if Model.AnalysisComplete is set does it open
' the results tab and fill the result controls. Option Compare Text makes every = comparison of
' names below ignore case, so "RS1" and "rs1" count as one name.
Option Compare Text

Imports GeneralTools.Tools
Imports StructuralModel
Imports StructuralModel.StructuralModel
Imports Microsoft.Win32
Imports System.Threading
Imports System.IO
Imports System.ComponentModel
Imports GeometricEntities.GeometricEntities
Imports CommonClasses.CommonClasses_module
Imports CommonClasses.Obstacles_module
Imports StructuralModel.Utilities_module
Imports StructuralModel.ReportingModule
Imports System.Math


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chooses which license status check Calculate runs before an analysis; only the Network and
    ''' GlobalNetwork values trigger a check, and a failed check stops the run.
    ''' </summary>
    Dim LicenseType As License_Type

    ''' <summary>
    ''' Declared WithEvents so Handles clauses can attach to them; ToolStripButton11, 15 and 16 show
    ''' drawing flags, and the separator and two labels below appear only while the grid button is
    ''' checked.
    ''' </summary>
    Friend WithEvents ToolStripButton11 As ToolStripButton
    Friend WithEvents ToolStripButton15 As ToolStripButton
    Friend WithEvents ToolStripButton16 As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents ToolStripLabel2 As ToolStripLabel

    ''' <summary>
    ''' Opens the editor dialog that matches the selected function's type and writes the result back
    ''' into the same list slot. It assumes a row is selected, because SelectedRows(0) is read
    ''' first.
    ''' </summary>
    Private Sub Button20_Click(sender As Object, e As EventArgs) Handles Button20.Click


        Dim selectedResponseSpectrumFunctionName As String = DataGridView5.SelectedRows(0).Cells(0).Value
        ' The index found here is used twice: to write the edited object back, and to skip the
        ' function's own entry during the duplicate-name check.
        Dim indexOfResponseCase As Integer = Model.ResponseSpectrumFunctions.FindIndex(Function(element) element.Name = selectedResponseSpectrumFunctionName)
        Dim selectedResponseSpectrumFunction As StructuralModel.ResponseSpectrumFunction = Model.ResponseSpectrumFunctions(indexOfResponseCase)

        Select Case selectedResponseSpectrumFunction.Type
            Case ResponseSpectrumFunction.ResponseSpectrumFunctionType.Standard
                Dim standardForm As ResponseSpectrumFunctionStandardForm
                standardForm = New ResponseSpectrumFunctionStandardForm(Model.units)
                With standardForm
                    .UserViewOptions = Model.UserViewOptions
                    ' The flag and the function are assigned before ShowDialog, so the dialog has
                    ' both when it opens.
                    .LoadingForSpecificResponseSpectrumFunction = True
                    .SpecificResponseSpectrumFunction = selectedResponseSpectrumFunction
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        ' The scroll position is saved before the grid is refilled so the view can
                        ' be put back where it was at the end.
                        Dim firstRowDisplayed As Integer = DataGridView5.FirstDisplayedScrollingRowIndex
                        Dim responseSpectrumName As String = .SpecificResponseSpectrumFunction.Name
                        Dim responseSpectrumNameInList As Boolean
                        Dim indexOfResponseSpectrumFunctionInList As Integer = 0
                        Dim responseSpectrumNames As New List(Of String)
                        responseSpectrumNameInList = False
                        ' Collects every name, including the one being edited, but flags a clash
                        ' only when a different index holds the new name. Example: with [A, B, C],
                        ' editing B (index 1) and renaming it to "C" matches at index 2 and sets
                        ' the flag; keeping "B" matches only index 1 and is not flagged.
                        For Each existingResponseSpectrumFunction As StructuralModel.ResponseSpectrumFunction In Model.ResponseSpectrumFunctions
                            responseSpectrumNames.Add(existingResponseSpectrumFunction.Name)
                            If existingResponseSpectrumFunction.Name = responseSpectrumName And indexOfResponseSpectrumFunctionInList <> indexOfResponseCase Then
                                responseSpectrumNameInList = True
                            End If
                            indexOfResponseSpectrumFunctionInList = indexOfResponseSpectrumFunctionInList + 1
                        Next
                        Dim newResponseSpectrumName As String
                        If responseSpectrumNameInList Then
                            ' On a clash, the full name list and the new name plus "-" go to
                            ' FindNextAvailableName, and its result becomes the function's name.
                            newResponseSpectrumName = FindNextAvailableName(responseSpectrumNames, responseSpectrumName & "-")
                        Else
                            newResponseSpectrumName = responseSpectrumName
                        End If
                        .SpecificResponseSpectrumFunction.Name = newResponseSpectrumName
                        ' Replaces the stored function with the dialog's object at the original
                        ' index, so the list order is unchanged.
                        Model.ResponseSpectrumFunctions(indexOfResponseCase) = .SpecificResponseSpectrumFunction
                        FillResponseSpectrumFunctions()
                        ' The row is reselected by its final name after the refill, and only then
                        ' is the old scroll position restored.
                        SelectDGVRowWithSpecifiedTextAtFirstColumn(DataGridView5, .SpecificResponseSpectrumFunction.Name)
                        PossibleModelChange()
                        DataGridView5.FirstDisplayedScrollingRowIndex = firstRowDisplayed
                    End If
                End With
            ' Same flow as the Standard branch, using the user-defined editor dialog.
            Case ResponseSpectrumFunction.ResponseSpectrumFunctionType.UserDefined
                Dim userDefinedForm As ResponseSpectrumFunctionUserDefinedForm
                userDefinedForm = New ResponseSpectrumFunctionUserDefinedForm(Model.units)
                With userDefinedForm
                    .UserViewOptions = Model.UserViewOptions
                    .LoadingForSpecificResponseSpectrumFunction = True
                    .SpecificResponseSpectrumFunction = selectedResponseSpectrumFunction
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        Dim firstRowDisplayed As Integer = DataGridView5.FirstDisplayedScrollingRowIndex
                        Dim responseSpectrumName As String = .SpecificResponseSpectrumFunction.Name
                        Dim responseSpectrumNameInList As Boolean
                        Dim indexOfResponseSpectrumFunctionInList As Integer = 0
                        Dim responseSpectrumNames As New List(Of String)
                        responseSpectrumNameInList = False
                        For Each existingResponseSpectrumFunction As StructuralModel.ResponseSpectrumFunction In Model.ResponseSpectrumFunctions
                            responseSpectrumNames.Add(existingResponseSpectrumFunction.Name)
                            If existingResponseSpectrumFunction.Name = responseSpectrumName And indexOfResponseSpectrumFunctionInList <> indexOfResponseCase Then
                                responseSpectrumNameInList = True
                            End If
                            indexOfResponseSpectrumFunctionInList = indexOfResponseSpectrumFunctionInList + 1
                        Next
                        Dim newResponseSpectrumName As String
                        If responseSpectrumNameInList Then
                            newResponseSpectrumName = FindNextAvailableName(responseSpectrumNames, responseSpectrumName & "-")
                        Else
                            newResponseSpectrumName = responseSpectrumName
                        End If
                        .SpecificResponseSpectrumFunction.Name = newResponseSpectrumName
                        Model.ResponseSpectrumFunctions(indexOfResponseCase) = .SpecificResponseSpectrumFunction
                        FillResponseSpectrumFunctions()
                        SelectDGVRowWithSpecifiedTextAtFirstColumn(DataGridView5, .SpecificResponseSpectrumFunction.Name)
                        PossibleModelChange()
                        DataGridView5.FirstDisplayedScrollingRowIndex = firstRowDisplayed
                    End If
                End With
            ' Same flow again, using the from-file editor dialog.
            Case ResponseSpectrumFunction.ResponseSpectrumFunctionType.FromFile
                Dim fromFileForm As ResponseSpectrumFunctionFromFileForm
                fromFileForm = New ResponseSpectrumFunctionFromFileForm(Model.units)
                With fromFileForm
                    .UserViewOptions = Model.UserViewOptions
                    .LoadingForSpecificResponseSpectrumFunction = True
                    .SpecificResponseSpectrumFunction = selectedResponseSpectrumFunction
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        Dim firstRowDisplayed As Integer = DataGridView5.FirstDisplayedScrollingRowIndex
                        Dim responseSpectrumName As String = .SpecificResponseSpectrumFunction.Name
                        Dim responseSpectrumNameInList As Boolean
                        Dim indexOfResponseSpectrumFunctionInList As Integer = 0
                        Dim responseSpectrumNames As New List(Of String)
                        responseSpectrumNameInList = False
                        For Each existingResponseSpectrumFunction As StructuralModel.ResponseSpectrumFunction In Model.ResponseSpectrumFunctions
                            responseSpectrumNames.Add(existingResponseSpectrumFunction.Name)
                            If existingResponseSpectrumFunction.Name = responseSpectrumName And indexOfResponseSpectrumFunctionInList <> indexOfResponseCase Then
                                responseSpectrumNameInList = True
                            End If
                            indexOfResponseSpectrumFunctionInList = indexOfResponseSpectrumFunctionInList + 1
                        Next
                        Dim newResponseSpectrumName As String
                        If responseSpectrumNameInList Then
                            newResponseSpectrumName = FindNextAvailableName(responseSpectrumNames, responseSpectrumName & "-")
                        Else
                            newResponseSpectrumName = responseSpectrumName
                        End If
                        .SpecificResponseSpectrumFunction.Name = newResponseSpectrumName
                        Model.ResponseSpectrumFunctions(indexOfResponseCase) = .SpecificResponseSpectrumFunction
                        FillResponseSpectrumFunctions()
                        SelectDGVRowWithSpecifiedTextAtFirstColumn(DataGridView5, .SpecificResponseSpectrumFunction.Name)
                        PossibleModelChange()
                        DataGridView5.FirstDisplayedScrollingRowIndex = firstRowDisplayed
                    End If
                End With
            ' Any other type opens no dialog, but the analysis case and combination lists below
            ' are still refilled.
            Case Else

        End Select
        ' These refills run whether the dialog was accepted or cancelled, so a renamed function
        ' shows up in the case and combination lists.
        FillAnalysisCases()
        FillLoadCombinations()
    End Sub
    ''' <summary>
    ''' Removes the selected functions that the model does not use and lists the ones it keeps
    ''' because they are in use.
    ''' </summary>
    Private Sub DeleteResponseSpectrumFunctionsFromGrid()
        ' Deletion goes ahead unless the answer is No.
        If MessageBox.Show("Are you sure, do you want to delete the selected response spectrum function(s)?", "Confirm deletion", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No Then
            Dim responseSpectrumFunctionsToDelete As New List(Of Integer)
            Dim notificationString As String = ""
            Dim responseSpectrumFunctionscount As Integer = 0
            ' Stays 0 when no row is selected, so the later scroll restore goes to the top.
            Dim firstRowDisplayed As Integer = 0

            If DataGridView5.SelectedRows.Count > 0 Then
                firstRowDisplayed = DataGridView5.FirstDisplayedScrollingRowIndex
            End If
            For Each row As DataGridViewRow In DataGridView5.SelectedRows
                Dim responseSpectrumFunctionName As String = row.Cells(0).Value
                Dim responseSpectrumFunctionToDelete As Boolean = False
                ' A selected function that appears in the model's used list is added to the notice
                ' text and counted, and its row is not queued for removal.
                Dim usedResponseSpectrumFunctions As List(Of ResponseSpectrumFunction) = Model.GetUsedResponseSpectrumFunctions
                For Each usedLoadName In usedResponseSpectrumFunctions.FindAll(Function(loadName) loadName.Name = responseSpectrumFunctionName)
                    notificationString = notificationString & responseSpectrumFunctionName & " ,"
                    responseSpectrumFunctionscount = responseSpectrumFunctionscount + 1
                    responseSpectrumFunctionToDelete = True
                Next
                If Not responseSpectrumFunctionToDelete Then
                    ' Grid row indices are used directly as list indices, which relies on the grid
                    ' rows being in the same order as Model.ResponseSpectrumFunctions.
                    If Not responseSpectrumFunctionsToDelete.Contains(row.Index) Then
                        responseSpectrumFunctionsToDelete.Add(row.Index)
                    End If
                End If
            Next
            ' SelectedRows can come in any order, so the indices are sorted ascending. Each later
            ' index is then shifted down by the number already removed. Example: indices 1 and 3
            ' give RemoveAt(1), then RemoveAt(3 - 1 = 2), which is the item that was at 3.
            responseSpectrumFunctionsToDelete.Sort()
            Dim modificationIndex As Integer = 0
            For Each index As Integer In responseSpectrumFunctionsToDelete
                Model.ResponseSpectrumFunctions.RemoveAt(index - modificationIndex)
                modificationIndex = modificationIndex + 1
            Next
            FillResponseSpectrumFunctions()
            PossibleModelChange()
            ' The restored scroll row is clamped to the last remaining row. Example: first row 8
            ' with 5 rows left gives 4. An empty grid is skipped.
            If DataGridView5.Rows.Count > 0 Then
                DataGridView5.FirstDisplayedScrollingRowIndex = Math.Min(firstRowDisplayed, DataGridView5.Rows.Count - 1)
            End If
            Dim msg As String
            Dim Caption As String
            ' No message when nothing was kept. Otherwise the trailing " ," is cut off: "A ,B ,"
            ' becomes "A ,B". The wording is singular or plural depending on the count.
            Select Case responseSpectrumFunctionscount
                Case 0

                Case 1
                    msg = "Response spectrum function " & notificationString.Substring(0, notificationString.Length - 2) & " cannot be deleted as it is used in the model."
                    Caption = "Cannot delete response spectrum function"
                    MessageBox.Show(msg, Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Case Else
                    msg = "Response spectrum functions " & notificationString.Substring(0, notificationString.Length - 2) & " cannot be deleted as they are used in the model."
                    Caption = "Cannot delete response spectrum functions"
                    MessageBox.Show(msg, Caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Select
        End If
    End Sub
    Private Sub Button21_Click(sender As Object, e As EventArgs) Handles Button21.Click
        DeleteResponseSpectrumFunctionsFromGrid()
    End Sub
    ''' <summary>
    ''' Only the left mouse button opens the menu, placed from Button22's location and size.
    ''' </summary>
    Private Sub Button22_MouseDown(sender As Object, e As MouseEventArgs) Handles Button22.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ContextMenuStrip4.Show(Button22, Button22.Location.X - Button22.Width, Button22.Location.Y + Button22.Height)
        End If
    End Sub
    ''' <summary>
    ''' On a tab switch, toolbar states are refreshed from the control that is now active. Index 1
    ''' is the tab Calculate selects after a completed analysis, so the hint appears only there.
    ''' </summary>
    Private Sub TabControl2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl2.SelectedIndexChanged
        SendActiveControlDrawingParamsToControls()
        Set_ButtonsVisibility()
        If TabControl2.SelectedIndex = 1 Then
            ShowUserInfo("Right click on node or frame to view detailed results.")
        Else
            ShowUserInfo("")
        End If
    End Sub
    ''' <summary>
    ''' Copies each flag of the active control's DrawingParams into its button or menu check mark.
    ''' The snap buttons and their separator are visible only on tab 0.
    ''' </summary>
    Private Sub SendActiveControlDrawingParamsToControls()
        ToolStripButton37.Checked = GetActiveControl.DrawingParams.showValuesElementResultDiagrams
        ToolStripButton15.Checked = GetActiveControl.DrawingParams.viewWireFrame
        ToolStripButton1.Checked = GetActiveControl.DrawingParams.showLabels
        ToolStripButton16.Checked = GetActiveControl.DrawingParams.showDimensionLines
        ToolStripButton10.Checked = GetActiveControl.DrawingParams.SnapToGrid
        ToolStripButton11.Checked = GetActiveControl.DrawingParams.SnapToMidPoints
        ToolStripButton13.Checked = GetActiveControl.DrawingParams.DrawAxes
        ToolStripButton8.Checked = GetActiveControl.DrawingParams.DrawGrid
        ToolStripButton9.Checked = GetActiveControl.DrawingParams.DrawRuler
        LocalAxesToolStripMenuItem.Checked = GetActiveControl.DrawingParams.showLocalAxes
        EndReleasesToolStripMenuItem.Checked = GetActiveControl.DrawingParams.showEndReleases
        NumberToolStripMenuItem.Checked = GetActiveControl.DrawingParams.showElementNames
        SectionToolStripMenuItem.Checked = GetActiveControl.DrawingParams.showSection
        MaterialToolStripMenuItem.Checked = GetActiveControl.DrawingParams.showMaterial
        FrameTooltipsToolStripMenuItem.Checked = GetActiveControl.DrawingParams.showFrameTooltips
        LoadsToolStripMenuItem.Checked = GetActiveControl.DrawingParams.showLoads
        SupportsToolStripMenuItem.Checked = GetActiveControl.DrawingParams.showSupports
        RigidOffsetsToolStripMenuItem.Checked = GetActiveControl.DrawingParams.showRigidOffsets
        ToolStripButton10.Visible = TabControl2.SelectedIndex = 0
        ToolStripButton11.Visible = TabControl2.SelectedIndex = 0
        ToolStripSeparator39.Visible = TabControl2.SelectedIndex = 0
        ' Must run after ToolStripButton8 has been set from DrawGrid above, because the visibility
        ' of the bottom items depends on that check state.
        setBottomToolStripObjectVisibility()
    End Sub
    ''' <summary>
    ''' The separator, both labels and the text box follow ToolStripButton8's check state together.
    ''' </summary>
    Private Sub setBottomToolStripObjectVisibility()
        ToolStripSeparator1.Visible = ToolStripButton8.Checked
        ToolStripLabel1.Visible = ToolStripButton8.Checked
        ToolStripTextBox1.Visible = ToolStripButton8.Checked
        ToolStripLabel2.Visible = ToolStripButton8.Checked
    End Sub
    ''' <summary>
    ''' Runs one analysis: it checks the preconditions, prepares the cases, runs Analyze on a thread
    ''' behind the modal AnalysisForm, and then sets up the result views if the model reports
    ''' completion.
    ''' </summary>
    Private Sub Calculate()
        userInformedAboutEnvelopes = False
        ' An analysis that is already complete is not run again; the method returns before any
        ' setup or counter change.
        If Model.AnalysisComplete Then
            MessageBox.Show("Analysis has already been completed.", "Analysis completed", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If LicenseType = License_Type.Network Then
            If Not CheckThatNetworkLicenseStatusIsOK() Then Exit Sub
        End If
        If LicenseType = License_Type.GlobalNetwork Then
            If Not CheckThatGlobalNetworkLicenseStatusIsOK() Then Exit Sub
        End If
        ' Sets the number of result steps per case: a time history uses its own step count,
        ' nonlinear static uses the global loadSteps_NL, and linear static and response spectrum
        ' use 1. Other types keep their current maxStep.
        For Each caseToPrepare As StructuralModel.AnalysisCase In Model.AnalysisCases
            Select Case caseToPrepare.Type
                Case AnalysisCase.AnalysisCaseType.TimeHistory
                    caseToPrepare.maxStep = CType(caseToPrepare, TimeHistory_case).steps
                Case AnalysisCase.AnalysisCaseType.NonLinearStatic
                    caseToPrepare.maxStep = Model.Parameters.loadSteps_NL
                Case AnalysisCase.AnalysisCaseType.LinearStatic
                    caseToPrepare.maxStep = 1
                Case AnalysisCase.AnalysisCaseType.ResponseSpectrum
                    caseToPrepare.maxStep = 1
            End Select
        Next
        Model.analysisLog = ""
        Model.CreateAnalysisModel()
        AnalysisForm.ProgressBar2.Style = ProgressBarStyle.Continuous
        AnalysisForm.ProgressBar2.Value = 0
        ' The progress maximum comes from the analysis model, so CreateAnalysisModel must run
        ' first.
        AnalysisForm.ProgressBar2.Maximum = Model.AnalysisModel.GetProgressBarSteps
        AnalysisForm.TextBox1.Text = ""
        AnalysisThread = New Thread(AddressOf Analyze)
        AnalysisForm.CancelAnalysisorClose_Button.Text = "Cancel Analysis"
        AnalysisForm.CheckBox1.Visible = False
        ' Only the stored string "true" checks the box; a missing or other value leaves it
        ' unchecked. The box stays hidden during the run.
        AnalysisForm.CheckBox1.Checked = GetSetting("2D Frame Analysis", "Preferences", "Auto hide Analysis form", "") = "true"
        ' Set before the thread starts, because Analyze subtracts it from the current time to
        ' report the elapsed time.
        startingAnalysisTime = Date.Now
        AnalysisComplete_before = Model.AnalysisComplete
        AnalysisThread.Start()
        AnalysisForm.Label1.Text = "Analyzing, please wait..."
        AnalysisForm.Label1.ForeColor = SystemColors.ControlText
        ' ShowDialog blocks the UI thread until the dialog closes, while Analyze runs on the
        ' worker thread.
        AnalysisForm.ShowDialog()
        ' Joining makes sure the worker has finished before Model.AnalysisComplete is read below.
        If AnalysisThread.IsAlive Then
            AnalysisThread.Join()
        End If

        If Not Model.AnalysisComplete Then
            TabControl2.SelectedIndex = 0
        Else
            ' The results tab is added back only when TabControl2 has a single tab, so repeated
            ' runs don't add it twice.
            If TabControl2.TabPages.Count = 1 Then
                TabControl2.TabPages.Add(TabPage4)
            End If
            ToolStripMenuItem72.Visible = True
            Model.clearSelection()
            Dim saveCursor As Cursor = Me.Cursor
            ' Any exception while setting up the result views is caught and dropped, and Finally
            ' always restores the cursor.
            Try
                Me.Cursor = Cursors.WaitCursor

                Fill_AnalysisCasesAndCombos()
                ToolStripComboBox6.Enabled = True
                ' Fill_AnalysisCasesAndCombos has already selected index 0; here the selection
                ' follows ToolStripComboBox3 instead.
                ToolStripComboBox6.SelectedItem = ToolStripComboBox3.SelectedItem
                TabControl2.SelectedIndex = 1
                ' Resets the result view so that only the deformed shape is drawn, and sets the
                ' toolbar so that only ToolStripButton105 is checked.
                UserControl12.DrawingParams.showDeformedShape = True
                ToolStripButton106.Checked = False
                ToolStripButton105.Checked = True
                ToolStripButton104.Checked = False
                ToolStripButton103.Checked = False
                ToolStripButton102.Checked = False
                ToolStripButton12.Checked = False
                With UserControl12.DrawingParams
                    .showDeformedShape = True
                    .showReactions = False
                    .showAxialForceDiagram = False
                    .showShearForceDiagram = False
                    .showMomentDiagram = False
                    .showModes = False
                End With
                UserControl12.FullZoom(True)

                SetResultsObject()
                UserControl11.Refresh()
                UserControl12.Refresh()
                setScaleandVisibilityofTrackBar()

                ' Sets NumericUpDown1 from the selected entry: a load combination gives 1,
                ' nonlinear static gives loadSteps_NL, time history gives its maxStep, and other
                ' case types give 1. If the name matches neither a case nor a combination, the
                ' value is left alone.
                Dim currentLoadName As String = ToolStripComboBox6.SelectedItem
                Dim currentAnalysisCase As AnalysisCase = Model.AnalysisCases.Find(Function(loadName) loadName.Name = currentLoadName)
                Dim currentLoadCombination As LoadCombination = Model.LoadCombinations.Find(Function(loadName) loadName.Name = currentLoadName)

                If currentAnalysisCase Is Nothing Then
                    If currentLoadCombination IsNot Nothing Then
                        Me.NumericUpDown1.Value = 1
                    End If
                Else
                    If currentAnalysisCase.Type = AnalysisCase.AnalysisCaseType.NonLinearStatic Then
                        Me.NumericUpDown1.Value = Model.Parameters.loadSteps_NL
                    ElseIf currentAnalysisCase.Type = AnalysisCase.AnalysisCaseType.TimeHistory Then
                        Me.NumericUpDown1.Value = currentAnalysisCase.maxStep
                    Else
                        Me.NumericUpDown1.Value = 1
                    End If
                End If

                ' Undo history is cleared and started again from a clone of the analysed model, so
                ' undo cannot go back to states from before the analysis.
                UndoRedoList.Clear()
                UndoRedoListChanges.Clear()
                FillUndoRedoList(Model.Clone(False), "")
                EnableDisableUndoRedoButtons()
            Catch
            Finally
                Me.Cursor = saveCursor
            End Try
        End If

        ' These result-related commands are enabled only when the analysis completed, and disabled
        ' otherwise.
        ToolStripButton6.Enabled = Model.AnalysisComplete
        ToolStripButton7.Enabled = Model.AnalysisComplete
        AnalysisReportToolStripMenuItem.Enabled = Model.AnalysisComplete
        ToolStripMenuItem11.Enabled = Model.AnalysisComplete
        ToolStripMenuItem28.Enabled = Model.AnalysisComplete
        ToolStripButton48.Enabled = Model.AnalysisComplete


        ' Counts runs in the setting "i". A missing or non-numeric value starts it at 1; otherwise
        ' it is incremented. When the value read is a multiple of 5, the signature check runs and
        ' the counter is reset to 1. Example: stored 5 saves 6, runs the check, then saves 1.
        Dim numberOfAnalyses As String = GetSetting("2D Frame Analysis", "Preferences", "i", "")
        If numberOfAnalyses = "" Or Not IsNumeric(numberOfAnalyses) Then
            SaveSetting("2D Frame Analysis", "Preferences", "i", 1)
        Else
            Dim numberOfAnalysesAsInteger As Integer = CInt(numberOfAnalyses)
            SaveSetting("2D Frame Analysis", "Preferences", "i", numberOfAnalysesAsInteger + 1)
            If numberOfAnalysesAsInteger Mod 5 = 0 Then

                ' A failed signature check shows a warning box; the counter is reset either way.
                If Not CheckIfAssemblyIsProperlySigned() Then
                    MessageBox.Show("An illegal version of this software is running on your computer. " &
                                    "Your IP details have been forwarded to LANTAREX's legal department. " &
                                    "You are strongly advised to immediately proceed to a purchase of a genuine license.",
                                    "Illegal software detected", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                SaveSetting("2D Frame Analysis", "Preferences", "i", 1)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when the file of the running assembly carries a signing certificate whose
    ''' simple name equals a fixed publisher string, ignoring case. A missing path or file, an
    ''' unsigned file, or any exception gives False, and details are written to Trace.
    ''' </summary>
    Private Function CheckIfAssemblyIsProperlySigned() As Boolean
        Try
            Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.GetEntryAssembly()
            If asm Is Nothing Then
                ' Fallback: try executing assembly (can help in some bundling scenarios)
                asm = System.Reflection.Assembly.GetExecutingAssembly()
            End If

            ' Location can be an empty string, for example for an assembly loaded from bytes, and
            ' the check below treats that as a failure.
            Dim filePath As String = asm.Location

            If String.IsNullOrWhiteSpace(filePath) OrElse Not System.IO.File.Exists(filePath) Then
                System.Diagnostics.Trace.WriteLine("Signature check: file not found: " & filePath)
                Return False
            End If

            ' Extract the certificate and compare the publisher name
            Using xcert As System.Security.Cryptography.X509Certificates.X509Certificate = System.Security.Cryptography.X509Certificates.X509Certificate.CreateFromSignedFile(filePath)
                Using xcert2 As New System.Security.Cryptography.X509Certificates.X509Certificate2(xcert)
                    Dim str As String = xcert2.GetNameInfo(System.Security.Cryptography.X509Certificates.X509NameType.SimpleName, False)
                    System.Diagnostics.Trace.WriteLine("Checked file: " & filePath)
                    System.Diagnostics.Trace.WriteLine("Publisher: " & str)
                    System.Diagnostics.Trace.WriteLine("Subject: " & xcert2.Subject)
                    System.Diagnostics.Trace.WriteLine("Thumbprint: " & xcert2.Thumbprint)
                    Return String.Equals(str, "LANTAREX LTD", System.StringComparison.OrdinalIgnoreCase)
                End Using
            End Using
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine("Signature check failed: " & ex.ToString())
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Reset at the start of each Analyze call and set to True when Model.Calculate throws on the
    ''' worker thread.
    ''' </summary>
    Private generalAnalysisError As Boolean
    ''' <summary>
    ''' A new thread is created for each run in Calculate and joined once AnalysisForm closes.
    ''' </summary>
    Private AnalysisThread As Thread

    ''' <summary>
    ''' Runs on the worker thread: any exception from Model.Calculate is caught into
    ''' generalAnalysisError, so the timing message and AnalysisCompleted still run.
    ''' </summary>
    Private Sub Analyze()
        generalAnalysisError = False
        Try
            Model.Calculate()
        Catch
            generalAnalysisError = True
        End Try
        Model_Calc_message("")
        Dim nowTime As Date = Date.Now
        Dim elapsedTimeTSpan As TimeSpan = nowTime - startingAnalysisTime
        Dim S_minutes As String = ""
        ' Minutes come from the floored TotalMinutes, so hours are folded into minutes. Seconds
        ' and milliseconds are the TimeSpan components. Example: 3690.25 s gives "61 min, 30 sec,
        ' 250 ms", and 12.5 s gives "12 sec, 500 ms" with no minutes part.
        If elapsedTimeTSpan.TotalMinutes >= 1 Then S_minutes = Math.Floor(elapsedTimeTSpan.TotalMinutes) & " min, "
        Model_Calc_message("Time elapsed: " & S_minutes & elapsedTimeTSpan.Seconds & " sec, " & elapsedTimeTSpan.Milliseconds & " ms")
        AnalysisCompleted()
    End Sub
    ''' <summary>
    ''' Written by Calculate on the UI thread before AnalysisThread.Start and read by Analyze.
    ''' </summary>
    Private startingAnalysisTime As Date
    ''' <summary>
    ''' Fills the results combo with analysis case names first and then load combination names.
    ''' Selecting index 0 fires ToolStripComboBox6_SelectedIndexChanged, and it needs at least one
    ''' entry in the combo.
    ''' </summary>
    Private Sub Fill_AnalysisCasesAndCombos()
        ToolStripComboBox6.Items.Clear()
        Dim loadNames As New List(Of String)
        For Each existingAnalysisCase As StructuralModel.AnalysisCase In Model.AnalysisCases
            loadNames.Add(existingAnalysisCase.Name)
        Next
        For Each existingLoadCombination As StructuralModel.LoadCombination In Model.LoadCombinations
            loadNames.Add(existingLoadCombination.Name)
        Next
        For Each loadName As String In loadNames
            ToolStripComboBox6.Items.Add(loadName)
        Next
        ToolStripComboBox6.ComboBox.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Updates the results object and step counter for the chosen name. If a case and a combination
    ''' share a name, the case is used. Unlike Calculate, a combination leaves NumericUpDown1
    ''' unchanged here.
    ''' </summary>
    Private Sub ToolStripComboBox6_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripComboBox6.SelectedIndexChanged
        SetResultsObject()
        Dim currentLoadName As String = ToolStripComboBox6.SelectedItem
        Dim currentAnalysisCase As AnalysisCase = Model.AnalysisCases.Find(Function(loadName) loadName.Name = currentLoadName)
        Dim currentLoadCombination As LoadCombination = Model.LoadCombinations.Find(Function(loadName) loadName.Name = currentLoadName)

        If currentAnalysisCase IsNot Nothing Then
            If currentAnalysisCase.Type = AnalysisCase.AnalysisCaseType.NonLinearStatic Then
                Me.NumericUpDown1.Value = Model.Parameters.loadSteps_NL
            ElseIf currentAnalysisCase.Type = AnalysisCase.AnalysisCaseType.TimeHistory Then
                Me.NumericUpDown1.Value = currentAnalysisCase.maxStep
            Else
                Me.NumericUpDown1.Value = 1
            End If
        End If
        setScaleandVisibilityofTrackBar()
    End Sub
End Class
