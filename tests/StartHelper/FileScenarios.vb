Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports FrameAnalysis
Imports StructuralModel

''' <summary>
''' The File menu and undo/redo, worked through the main window's own menu items. The model is made
''' on the canvas with the toolbar's frame and support tools.
''' </summary>
Public Class FileScenarios

    ''' <summary>Moves to, presses and releases the mouse at the world point (x, y) of the model canvas.</summary>
    Friend Shared Sub ClickCanvasAt(form As Form1, x As Double, y As Double)
        Dim c = form.UserControl11
        Dim p As Point
        With c.DrawingParams
            p = New Point(CInt((x - .xmin) * .sx), CInt((.ymax - y) * .sy))
        End With
        For Each name In {"OnMouseMove", "OnMouseDown", "OnMouseUp"}
            Dim clicks = If(name = "OnMouseMove", 0, 1)
            Dim button = If(name = "OnMouseMove", MouseButtons.None, MouseButtons.Left)
            GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {New MouseEventArgs(button, clicks, p.X, p.Y, 0)})
        Next
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' A pinned truss of two members on a hinge at (0, 0) and a roller at (4, 0), meeting at
    ''' (2, 2): two frames and two supports added on the canvas, four changes.
    ''' </summary>
    Friend Shared Sub MakeTruss(form As Form1)
        form.GfhToolStripMenuItem.PerformClick()
        ClickCanvasAt(form, 0, 0) : ClickCanvasAt(form, 2, 2)
        ClickCanvasAt(form, 2, 2) : ClickCanvasAt(form, 4, 0)
        form.ToolStripButton24.PerformClick()
        ClickCanvasAt(form, 0, 0)
        form.ToolStripButton18.PerformClick()
        ClickCanvasAt(form, 4, 0)
        form.UserControl11.Flags.CancelActions()
    End Sub

    ''' <summary>One line with the model's nodes (and their supports) and frames.</summary>
    Friend Shared Function Describe(m As StructuralModel.StructuralModel) As String
        Dim nodes = m.Nodes.Select(Function(n) $"({n.x},{n.y}){If(n.Supports.supportTx, "X", "")}{If(n.Supports.supportTy, "Y", "")}")
        Dim frames = m.Elements.Select(Function(e) $"{e.startingNode.ID}-{e.endingNode.ID}")
        Return "nodes " & String.Join(" ", nodes) & " frames " & String.Join(" ", frames)
    End Function

    ''' <summary>
    ''' Answers the next file dialog: Mono shows it as a form of its own, whose name box gets the
    ''' file name and whose Open/Save button is clicked.
    ''' </summary>
    Friend Shared Sub AnswerFileDialog(dialog As FileDialog, fileName As String, Optional filterIndex As Integer = 1)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                If Not Application.OpenForms.Cast(Of Form).Any(Function(f) f.Visible AndAlso f.GetType().Name = "DialogForm") Then Return
                timer.Stop()
                Dim field = Function(name As String) GetType(FileDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)
                Say("file dialog in: " & CStr(field("lastFolder")))
                CType(field("fileTypeComboBox"), ComboBox).SelectedIndex = filterIndex - 1
                CType(field("fileNameComboBox"), ComboBox).Text = fileName
                CType(field("openSaveButton"), Button).PerformClick()
            End Sub
        timer.Start()
    End Sub

    Private Shared Function ProjectsFolder(form As Form1) As String
        Dim folder = Path.Combine(form.myDocumentsFolder, "projects")
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>Makes the truss, then Exit: its save prompt answered Yes saves it to a new file.</summary>
    Public Shared Sub MakeSaveAndExit(form As Form1)
        MakeTruss(form)
        Dim file = Path.Combine(ProjectsFolder(form), "truss.2df")
        Say("model: " & Describe(form.Model))
        AnswerMessage("Yes")
        AnswerFileDialog(form.SaveFileDialog1, file)
        form.ExitToolStripMenuItem.PerformClick()
        Say("saved: " & IO.File.Exists(file) & ", closed: " & form.IsDisposed)
    End Sub

    ''' <summary>Opens truss.2df with Open... (Ctrl+O).</summary>
    Public Shared Sub OpenSaved(form As Form1)
        AnswerFileDialog(form.OpenFileDialog1, Path.Combine(ProjectsFolder(form), "truss.2df"))
        form.OpenToolStripMenuItem.PerformClick()
        Say("title: " & form.Text)
        Say("model: " & Describe(form.Model))
    End Sub

    ''' <summary>
    ''' The truss, its roller made a hinge, analysed (Run Analysis), saved, a new model (made while the results tab's box
    ''' has the focus), then the saved project opened: its results are shown again.
    ''' </summary>
    Public Shared Sub AnalyseSaveAndOpen(form As Form1)
        MakeTruss(form)
        form.Model.Nodes.Find(Function(n) n.x = 4 AndAlso n.y = 0).Supports.supportTx = True ' a three-hinged arch
        AnalysisScenarios.WatchAnalysisWindow()
        form.RunAnalysisToolStripMenuItem.PerformClick()
        Dim file = Path.Combine(ProjectsFolder(form), "analysed.2df")
        AnswerFileDialog(form.SaveFileDialog1, file)
        form.SaveToolStripMenuItem.PerformClick()
        form.ToolStripComboBox6.Focus() ' the results tab's load-case box in use
        form.NewToolStripMenuItem.PerformClick()
        Say("new: results tab " & form.TabControl2.TabPages.Contains(form.TabPage4))
        AnswerFileDialog(form.OpenFileDialog1, file)
        form.OpenToolStripMenuItem.PerformClick()
        Say("opened: results tab " & form.TabControl2.TabPages.Contains(form.TabPage4) & ", delete results shown " & form.ToolStripMenuItem72.Available &
            ", cases " & String.Join("|", form.ToolStripComboBox6.Items.Cast(Of String)) & ", analysed " & form.Model.AnalysisComplete)
    End Sub

    ''' <summary>Opens the project that the Recent Projects menu lists first.</summary>
    Public Shared Sub OpenRecent(form As Form1)
        Dim items = form.RecentProjectsToolStripMenuItem.DropDownItems
        Say("recent: " & String.Join(" | ", items.Cast(Of ToolStripItem).Select(Function(i) i.Text)))
        items(0).PerformClick()
        Say("title: " & form.Text)
        Say("model: " & Describe(form.Model))
    End Sub

    ''' <summary>Saves the truss as a.2df, then with Save As under b.2df; b reads back as the model.</summary>
    Public Shared Sub SaveAsNewName(form As Form1)
        MakeTruss(form)
        Dim a = Path.Combine(ProjectsFolder(form), "a.2df"), b = Path.Combine(ProjectsFolder(form), "b.2df")
        AnswerFileDialog(form.SaveFileDialog1, a)
        form.SaveToolStripMenuItem.PerformClick()
        AnswerFileDialog(form.SaveFileDialog1, "b.2df")
        form.SaveAsToolStripMenuItem.PerformClick()
        Say("files: " & IO.File.Exists(a) & " " & IO.File.Exists(b) & ", title: " & form.Text)
        Say("b reads back as the model: " & Form1.ReadModel(b).DeepEquals(form.Model))
        Say("recent: " & String.Join(" | ", form.RecentProjectsToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text)))
    End Sub

    ''' <summary>New without changes, then after the truss was made: the save prompt, answered No.</summary>
    Public Shared Sub NewDiscards(form As Form1)
        form.NewToolStripMenuItem.PerformClick()
        Say("new without changes")
        MakeTruss(form)
        Say("before: " & Describe(form.Model))
        AnswerMessage("No")
        form.NewToolStripMenuItem.PerformClick()
        Say("after: " & Describe(form.Model) & ", materials " & form.Model.Materials.Count)
    End Sub

    ''' <summary>
    ''' Exports the truss to a text file, discards it with New and imports the file: exported again,
    ''' it gives the same text (which keeps the project's date to the second).
    ''' </summary>
    Public Shared Sub ExportImport(form As Form1)
        MakeTruss(form)
        Dim file = Path.Combine(ProjectsFolder(form), "truss.txt")
        AnswerFileDialog(form.SaveFileDialog1, file)
        form.ToolStripMenuItem73.PerformClick()
        Say("exported: " & IO.File.ReadAllLines(file).Length & " lines")
        AnswerMessage("No")
        form.NewToolStripMenuItem.PerformClick()
        AnswerFileDialog(form.OpenFileDialog1, file)
        form.ToolStripMenuItem74.PerformClick()
        Say("imported: " & Describe(form.Model))
        Dim again = Path.Combine(ProjectsFolder(form), "again.txt")
        form.Model.ExportToTextFile(again)
        Say("exported again, the same text: " & (IO.File.ReadAllText(again) = IO.File.ReadAllText(file)))
    End Sub

    ''' <summary>
    ''' Captures the canvas as a bitmap; the picture shows the frame where the canvas shows it. Saved, then New with a box
    ''' selection begun, and opened again, a click on the canvas selects the frame there.
    ''' </summary>
    Public Shared Sub CapturePicture(form As Form1)
        MakeTruss(form)
        Dim file = Path.Combine(ProjectsFolder(form), "truss.bmp")
        AnswerFileDialog(form.SaveFileDialog1, file, 2)
        form.ToolStripMenuItem41.PerformClick()
        Using picture As New Bitmap(file)
            Dim c = form.UserControl11
            Dim colour = Function(x As Double, y As Double)
                             With c.DrawingParams
                                 Return picture.GetPixel(CInt((x - .xmin) * .sx), CInt((.ymax - y) * .sy)).ToArgb
                             End With
                         End Function
            Say("picture: " & picture.RawFormat.Equals(Imaging.ImageFormat.Bmp) & " " & picture.Width & "x" & picture.Height &
                ", canvas " & c.Width & "x" & c.Height)
            Say("frame drawn: " & (colour(0.5, 0.5) <> colour(0.5, 1.5)) & ", empty points alike: " & (colour(0.5, 1.5) = colour(1.5, 0.5)))
        End Using
        Dim project = Path.Combine(ProjectsFolder(form), "truss.2df")
        AnswerFileDialog(form.SaveFileDialog1, project)
        form.SaveToolStripMenuItem.PerformClick()
        ' The roller tool off, a click on an empty spot starts a box selection, which New ends.
        form.ToolStripButton18.PerformClick()
        ClickCanvasAt(form, 0.5, 1.5)
        form.NewToolStripMenuItem.PerformClick()
        AnswerFileDialog(form.OpenFileDialog1, project)
        form.OpenToolStripMenuItem.PerformClick()
        ClickCanvasAt(form, 1, 1)
        Say("saved, opened, a click selects: " & String.Join(" ", form.Model.Elements.Where(Function(e) e.Selected).Select(Function(e) e.ID)))
    End Sub

    ''' <summary>Opens a sample project: the dialog starts in the user's sample folder.</summary>
    Public Shared Sub OpenSample(form As Form1)
        Say("samples: " & String.Join(" | ", Directory.GetFiles(form.SampleProjectsFolder).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f)))
        AnswerFileDialog(form.OpenFileDialog1, "Roof truss.2df")
        form.ToolStripMenuItem53.PerformClick()
        Say("title: " & form.Text & ", project: " & form.Model.ProjectInfo.ProjectName)
        Say("model: " & Describe(form.Model))
        Say("loads: " & String.Join(" ", form.Model.Nodes.Select(Function(n) n.Loads(0).Py)))
    End Sub

    ''' <summary>New from template, the Pratt truss chosen.</summary>
    Public Shared Sub NewFromTemplate(form As Form1)
        Answer(Of TemplateForm)(Sub(f)
                                    Say("templates: " & String.Join(" | ", f.ListBox1.Items.Cast(Of String)))
                                    f.ListBox1.SelectedIndex = 1
                                    f.Button1.PerformClick()
                                End Sub)
        form.ToolStripMenuItem19.PerformClick()
        Say("model: " & Describe(form.Model))
    End Sub

    ''' <summary>
    ''' Three edits (a frame, a second frame, a hinge), Undo twice (menu, then toolbar) and Redo
    ''' once: the model after the first and then after the second edit.
    ''' </summary>
    Public Shared Sub UndoRedo(form As Form1)
        Dim states As New List(Of StructuralModel.StructuralModel)
        Dim canUndoRedo = Function() $"undo {form.UndoToolStripMenuItem.Enabled}/{form.ToolStripButton46.Enabled}, redo {form.RedoToolStripMenuItem.Enabled}/{form.ToolStripButton47.Enabled}"
        Say("start: " & canUndoRedo())
        form.GfhToolStripMenuItem.PerformClick()
        ClickCanvasAt(form, 0, 0) : ClickCanvasAt(form, 2, 2)
        states.Add(form.Model.Clone(False))
        ClickCanvasAt(form, 2, 2) : ClickCanvasAt(form, 4, 0)
        states.Add(form.Model.Clone(False))
        form.ToolStripButton24.PerformClick()
        ClickCanvasAt(form, 0, 0)
        form.UserControl11.Flags.CancelActions()
        Say("after 3 edits: " & Describe(form.Model) & ", " & canUndoRedo())
        form.UndoToolStripMenuItem.PerformClick()
        form.ToolStripButton46.PerformClick()
        Say("undone twice: " & Describe(form.Model) & ", as after the first edit: " & form.Model.DeepEquals(states(0)) & ", " & canUndoRedo())
        form.RedoToolStripMenuItem.PerformClick()
        Say("redone once: " & Describe(form.Model) & ", as after the second edit: " & form.Model.DeepEquals(states(1)) & ", " & canUndoRedo())
    End Sub

    ''' <summary>Exit after a change: Cancel keeps the window, No closes it; the settings files are written.</summary>
    Public Shared Sub ExitAsksToSave(form As Form1)
        MakeTruss(form)
        Dim files = {form.UserViewOptionsFileName, form.UnitsFileName, form.RecentProjectsFileName}
        Say("settings files before: " & files.Count(Function(f) IO.File.Exists(f)))
        AnswerMessage("Cancel")
        form.ExitToolStripMenuItem.PerformClick()
        Say("closed: " & form.IsDisposed)
        AnswerMessage("No")
        form.ExitToolStripMenuItem.PerformClick()
        Say("closed: " & form.IsDisposed & ", settings files: " & files.Count(Function(f) IO.File.Exists(f)))
    End Sub

End Class
