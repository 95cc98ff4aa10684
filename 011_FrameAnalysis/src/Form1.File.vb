Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

' The File menu and the Standard toolbar's file buttons. The project file is the model as its
' classes are made to be stored, through the BinaryFormatter that the program also uses for its own
' settings files.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Const ProjectFilter As String = "Project files (*.2df)|*.2df"

    ''' <summary>
    ''' Reads a project file and sets up again what the file does not hold: the pens and brushes
    ''' of what is drawn and the units' change handler. (The model's own handler lists come back
    ''' in its OnDeserialized method.)
    ''' </summary>
    Friend Shared Function ReadModel(fileName As String) As StructuralModel.StructuralModel
        Dim m As StructuralModel.StructuralModel
        Using stream As New FileStream(fileName, FileMode.Open, FileAccess.Read)
            m = CType(New BinaryFormatter().Deserialize(stream), StructuralModel.StructuralModel)
        End Using
        For Each entity In m.Nodes.Cast(Of CommonClasses.DrawingEntity).Concat(m.Elements).Concat(m.DimensionLines).Concat(m.Labels)
            entity.Pen = Pens.Red
            entity.Brush = Brushes.Red
        Next
        m.Add_Handler()
        Return m
    End Function

    Private Sub WriteModel(fileName As String)
        Model.fileVersion = My.Application.Info.Version.ToString
        Using stream As New FileStream(fileName, FileMode.Create)
            Dim formatter As New BinaryFormatter
            formatter.Serialize(stream, Model)
        End Using
        currentFileName = fileName
        ChangesTookPlace = False
        AddToRecentProjects(fileName)
    End Sub

    ''' <summary>
    ''' Opens a project file; a sample (or a project opened as a new one) stays unnamed, so that
    ''' saving asks for a new file.
    ''' </summary>
    Public Sub OpenFile(fileName As String, isSample As Boolean)
        Dim m As StructuralModel.StructuralModel
        Try
            m = ReadModel(fileName)
        Catch ex As Exception
            MessageBox.Show("Error opening file! " & ex.Message, "Error opening", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ShowModel(m, If(isSample, "", fileName))
        If Not isSample Then AddToRecentProjects(fileName)
    End Sub

    ''' <summary>
    ''' Makes m the program's model: the canvases get it with its own view settings, and the undo
    ''' list starts again from it.
    ''' </summary>
    Private Sub ShowModel(m As StructuralModel.StructuralModel, fileName As String)
        ' An action in progress on the old model (a box selection, say) ends, as Escape ends it.
        UserControl11.Flags.CancelActions()
        Model = m
        ActionsAfterLoadingModel()
        Model.SyncFramesCablesAndNodesWithLoads()
        UserControl11.DrawingParams = Model.DrawingParamsModelView
        UserControl12.DrawingParams = Model.DrawingParamsResultsView
        SendActiveControlDrawingParamsToControls()
        SendUnitsTypeToControls()
        UserControl11.FullZoom(True)
        UserControl12.FullZoom(True)
        currentFileName = fileName
        ChangesTookPlace = False
        UndoRedoList.Clear()
        UndoRedoListChanges.Clear()
        FillUndoRedoList(Model.Clone(False), "")
        EnableDisableUndoRedoButtons()
    End Sub

    ''' <summary>
    ''' A new model with the default data, in the units and with the view settings of the
    ''' present one.
    ''' </summary>
    Private Function NewModel() As StructuralModel.StructuralModel
        Dim m As New StructuralModel.StructuralModel
        m.units = Model.units.Clone
        m.UserViewOptions = Model.UserViewOptions
        m.DrawingParamsModelView = Model.DrawingParamsModelView
        m.DrawingParamsResultsView = Model.DrawingParamsResultsView
        m.AddDefaultData()
        Return m
    End Function

    ''' <summary>
    ''' Asks to save the changes, as closing the program does. False when the user cancelled or
    ''' did not save after all.
    ''' </summary>
    Private Function ChangesSavedOrDiscarded() As Boolean
        If Not ChangesTookPlace Then Return True
        Dim res As DialogResult
        If currentFileName <> "" Then
            res = MessageBox.Show("Do you want to save changes?", "Save changes", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If res = DialogResult.Yes Then SaveToolStripMenuItem_Click(Me, Nothing)
        Else
            res = MessageBox.Show("Do you want to save changes to a new file?", "Save changes", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If res = DialogResult.Yes Then SaveAsToolStripMenuItem_Click(Me, Nothing)
        End If
        Return res = DialogResult.No OrElse (res = DialogResult.Yes AndAlso Not ChangesTookPlace)
    End Function

    ''' <summary>
    ''' The folder of the project that is open, else the user's documents.
    ''' </summary>
    Private ReadOnly Property ProjectFolder As String
        Get
            Return If(currentFileName = "", myDocumentsFolder, Path.GetDirectoryName(currentFileName))
        End Get
    End Property

    Private Function AskFileToOpen(filter As String, folder As String) As String
        OpenFileDialog1.Filter = filter
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.InitialDirectory = folder
        If OpenFileDialog1.ShowDialog(Me) <> DialogResult.OK Then Return ""
        Return OpenFileDialog1.FileName
    End Function

    Private Function AskFileToSave(filter As String) As String
        SaveFileDialog1.Filter = filter
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.InitialDirectory = ProjectFolder
        If SaveFileDialog1.ShowDialog(Me) <> DialogResult.OK Then Return ""
        Return SaveFileDialog1.FileName
    End Function

#Region "New"

    Private Sub NewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewToolStripMenuItem.Click, ToolStripButton42.Click
        If Not ChangesSavedOrDiscarded() Then Exit Sub
        ShowModel(NewModel(), "")
    End Sub

    Private Sub ToolStripMenuItem19_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem19.Click
        If Not ChangesSavedOrDiscarded() Then Exit Sub
        Dim form = New TemplateForm
        form.ProgramMode = Program_Mode.Truss
        form.Model = NewModel()
        form.isDemo = Not LicenseIsOK
        form.CheckBox1.Checked = GetSetting("2D Frame Analysis", "Preferences", "Do not Show Template Startup", "") <> "true"
        If form.ShowDialog(Me) = DialogResult.OK Then ShowModel(form.Model, "")
        SaveSetting("2D Frame Analysis", "Preferences", "Do not Show Template Startup", If(form.CheckBox1.Checked, "false", "true"))
    End Sub

    Private Sub ToolStripMenuItem40_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem40.Click
        If Not ChangesSavedOrDiscarded() Then Exit Sub
        Dim fileName = AskFileToOpen(ProjectFilter, ProjectFolder)
        If fileName <> "" Then OpenFile(fileName, True)
    End Sub

#End Region

#Region "Open"

    Private Sub OpenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenToolStripMenuItem.Click, ToolStripButton43.Click
        If Not ChangesSavedOrDiscarded() Then Exit Sub
        Dim fileName = AskFileToOpen(ProjectFilter, ProjectFolder)
        If fileName <> "" Then OpenFile(fileName, False)
    End Sub

    Private Sub ToolStripMenuItem53_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem53.Click
        If Not ChangesSavedOrDiscarded() Then Exit Sub
        Dim fileName = AskFileToOpen(ProjectFilter, SampleProjectsFolder)
        If fileName <> "" Then OpenFile(fileName, True)
    End Sub

    ''' <summary>
    ''' The program ships its sample projects beside the exe; a user's sample folder gets those it
    ''' lacks.
    ''' </summary>
    Private Sub CopySampleProjects()
        Dim shipped = Path.Combine(Application.StartupPath, SampleProjectsFolder.Substring(workingFolder.Length + 1))
        If Not Directory.Exists(shipped) Then Exit Sub
        For Each f In Directory.GetFiles(shipped, "*." & extension)
            Dim target = Path.Combine(SampleProjectsFolder, Path.GetFileName(f))
            If Not File.Exists(target) Then File.Copy(f, target)
        Next
    End Sub

    Private Sub AddToRecentProjects(fileName As String)
        TenRecentProjects.RemoveAll(Function(p) p.path = fileName)
        TenRecentProjects.Add(New projectStruct With {.Name = Model.ProjectInfo.ProjectName, .path = fileName})
        If TenRecentProjects.Count > 10 Then TenRecentProjects.RemoveAt(0)
        showRecentProjects()
    End Sub

    ''' <summary>
    ''' The menu shows the most recent project first.
    ''' </summary>
    Private Sub RecentProjectsToolStripMenuItem_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles RecentProjectsToolStripMenuItem.DropDownItemClicked
        Dim index = RecentProjectsToolStripMenuItem.DropDownItems.IndexOf(e.ClickedItem)
        Dim fileName = TenRecentProjects(TenRecentProjects.Count - 1 - index).path
        RecentProjectsToolStripMenuItem.DropDown.Close()
        If Not ChangesSavedOrDiscarded() Then Exit Sub
        OpenFile(fileName, False)
    End Sub

    Private Sub ToolStripMenuItem74_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem74.Click
        If Not ChangesSavedOrDiscarded() Then Exit Sub
        Dim fileName = AskFileToOpen("Text files (*.txt)|*.txt", ProjectFolder)
        If fileName = "" Then Exit Sub
        Dim m = NewModel()
        Try
            m.ImportTextFile(fileName, "")
        Catch ex As Exception
            MessageBox.Show("Error importing text file! " & ex.Message, "Error importing", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        ShowModel(m, "")
    End Sub

#End Region

#Region "Save"

    Private Sub SaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem.Click, ToolStripButton44.Click
        If currentFileName = "" Then
            SaveAsToolStripMenuItem_Click(sender, e)
            Exit Sub
        End If
        Try
            WriteModel(currentFileName)
        Catch ex As Exception
            MessageBox.Show("Error saving file! " & ex.Message, "Error saving", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveAsToolStripMenuItem.Click
        SaveFileDialog1.FileName = Path.GetFileName(currentFileName)
        Dim fileName = AskFileToSave(ProjectFilter)
        saveAs_okCLicked = fileName <> ""
        If Not saveAs_okCLicked Then Exit Sub
        Try
            WriteModel(fileName)
        Catch ex As Exception
            saveAs_okCLicked = False
            MessageBox.Show("Error saving file! " & ex.Message, "Error saving", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ToolStripMenuItem73_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem73.Click
        SaveFileDialog1.FileName = Path.GetFileNameWithoutExtension(currentFileName)
        Dim fileName = AskFileToSave("Text files (*.txt)|*.txt")
        If fileName = "" Then Exit Sub
        Try
            Model.ExportToTextFile(fileName)
        Catch ex As Exception
            MessageBox.Show("Error exporting text file! " & ex.Message, "Error exporting", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ToolStripMenuItem41_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem41.Click, ToolStripButton50.Click
        If GetActiveControl Is Nothing Then Exit Sub
        SaveFileDialog1.FileName = ""
        Dim fileName = AskFileToSave("JPEG (*.jpg)|*.jpg|Bitmap (*.bmp)|*.bmp|GIF (*.gif)|*.gif")
        If fileName = "" Then Exit Sub
        GetActiveControl.CreateSnapShot(fileName, True, SaveFileDialog1.FilterIndex)
        ' The capture gives the canvas a restored copy of its parameters: the model takes it again.
        Model.DrawingParamsModelView = UserControl11.DrawingParams
        Model.DrawingParamsResultsView = UserControl12.DrawingParams
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Close()
    End Sub

#End Region

End Class
