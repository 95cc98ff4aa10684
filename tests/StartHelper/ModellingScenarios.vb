Imports System.Reflection
Imports System.Drawing
Imports FrameAnalysis

''' <summary>
''' Modelling jobs worked through the main window's menus, toolbar buttons and model canvas, the
''' canvas getting the mouse events a user's moves and clicks raise. ModellingTests runs them.
''' </summary>
Public Class ModellingScenarios

    Private Shared Sub Mouse(c As Control, name As String, p As Point, button As MouseButtons, clicks As Integer)
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {New MouseEventArgs(button, clicks, p.X, p.Y, 0)})
    End Sub

    ''' <summary>The pixel of a world point on the model canvas in its current view.</summary>
    Private Shared Function Pixel(form As Form1, x As Double, y As Double) As Point
        Dim c = form.UserControl11
        With c.DrawingParams
            Return New Point(CInt((x - .xmin) * c.ClientSize.Width / (.xmax - .xmin)), CInt((.ymax - y) * c.ClientSize.Height / (.ymax - .ymin)))
        End With
    End Function

    ''' <summary>The mouse moved to a world point and its left button clicked there.</summary>
    Friend Shared Sub ClickAt(form As Form1, x As Double, y As Double, Optional clicks As Integer = 1)
        Dim p = Pixel(form, x, y)
        Mouse(form.UserControl11, "OnMouseMove", p, MouseButtons.None, 0)
        Mouse(form.UserControl11, "OnMouseDown", p, MouseButtons.Left, clicks)
        Mouse(form.UserControl11, "OnMouseUp", p, MouseButtons.Left, clicks)
        Application.DoEvents()
    End Sub

    ''' <summary>Types into the prompt the canvas shows for a load or a label's text.</summary>
    Friend Shared Sub Prompt(text As String)
        Dim f = Application.OpenForms.OfType(Of DrawControl.Form1)().First(Function(x) x.Visible)
        f.Controls.Find("TextBox1", True)(0).Text = text
    End Sub

    Private Shared Function NodeAt(form As Form1, x As Double, y As Double) As StructuralModel.Node
        Return form.Model.Nodes.Find(Function(n) n.x = x AndAlso n.y = y)
    End Function

    Private Shared Function Frames(form As Form1) As String
        Return String.Join(" ", form.Model.Elements.Select(Function(e) e.ID & ":" & e.startingNode.x & "," & e.startingNode.y & "-" & e.endingNode.x & "," & e.endingNode.y &
                                                               "/" & e.Material.Name & "/" & e.Section.Name & If(e.Selected, "*", "")))
    End Function

    Friend Shared Sub DrawFrames(form As Form1, ParamArray coordinates() As Double)
        If Not form.UserControl11.Flags.bAddingFramePinnedPinned Then form.ToolStripButton2.PerformClick()
        For i = 0 To coordinates.Length - 1 Step 4
            ClickAt(form, coordinates(i), coordinates(i + 1))
            ClickAt(form, coordinates(i + 2), coordinates(i + 3))
        Next
    End Sub

    ''' <summary>
    ''' A two-bay truss drawn by mouse, a hinge and a roller, a load of -10 at the top, then the
    ''' post boxed and deleted.
    ''' </summary>
    Public Shared Sub TwoBayTrussByMouse(form As Form1)
        DrawFrames(form, 0, 0, 2, 0, 2, 0, 4, 0, 0, 0, 2, 2, 2, 2, 4, 0, 2, 0, 2, 2)
        Say("frames: " & Frames(form))
        Say("nodes: " & form.Model.Nodes.Count & ", pinned ends: " & form.Model.Elements.OfType(Of StructuralModel.Frame).Count(Function(f) f.Releases.StartRz And f.Releases.EndRz))
        form.ToolStripButton24.PerformClick()
        ClickAt(form, 0, 0)
        form.ToolStripButton18.PerformClick()
        ClickAt(form, 4, 0)
        form.ToolStripButton21.PerformClick()
        Prompt("-10")
        ClickAt(form, 2, 2)
        For Each n In form.Model.Nodes
            Say("node " & n.x & "," & n.y & ": " & n.Supports.supportTx & " " & n.Supports.supportTy & " " & n.Supports.supportRz &
                ", Py " & n.Loads.Find(Function(l) l.CorrespondingAnalyisCase.Name = "Load case 1").Py)
        Next
        form.ToolStripMenuItem50.PerformClick()
        ClickAt(form, 1.7, 2.3)
        ClickAt(form, 2.3, -0.3)
        Say("boxed: " & Frames(form))
        form.DeleteToolStripMenuItem.PerformClick()
        Say("after delete: " & Frames(form))
        Say("grid rows: " & form.DataGridView2.Rows.Count)
        form.UndoToolStripMenuItem.PerformClick()
        Say("after undo: " & form.Model.Elements.Count & "/" & form.Model.Nodes.Count)
    End Sub

    ''' <summary>
    ''' A frame from (1, 1) to (5, 3) entered in the manual dialog, then its section changed in the
    ''' properties a double click on it opens, then a load of -10 put on its end node.
    ''' </summary>
    Public Shared Sub ManualFrameThenSection(form As Form1)
        Answer(Of FrameElementForm)(Sub(f)
                                        f.TextBox1.Text = "1" : f.TextBox2.Text = "1" : f.TextBox4.Text = "5" : f.TextBox3.Text = "3"
                                        f.Button1.PerformClick()
                                    End Sub)
        form.ToolStripMenuItem30.PerformClick()
        Say("added: " & Frames(form))
        Answer(Of FrameElementForm)(Sub(f)
                                        Say("page: " & f.TabControl1.SelectedTab.Text & ", section: " & f.ComboBox1.Text & ", length: " & f.TextBox25.Text)
                                        f.ComboBox1.SelectedIndex = 1
                                        f.Button1.PerformClick()
                                    End Sub)
        ClickAt(form, 3, 2, 2)
        Say("edited: " & Frames(form))
        form.ToolStripButton21.PerformClick()
        Prompt("-10")
        ClickAt(form, 5, 3)
        Say("end node loads: " & String.Join(" ", NodeAt(form, 5, 3).Loads.Select(Function(l) l.CorrespondingAnalyisCase.Name & " " & l.Py)))
    End Sub

    ''' <summary>A frame from (2, 2) to (2, 2) entered in the manual dialog, then the dialog cancelled.</summary>
    Public Shared Sub ZeroLengthFrameRefused(form As Form1)
        AnswerMessage("OK")
        Answer(Of FrameElementForm)(Sub(f)
                                        f.TextBox1.Text = "2" : f.TextBox2.Text = "2" : f.TextBox4.Text = "2" : f.TextBox3.Text = "2"
                                        f.BeginInvoke(Sub()
                                                          f.Button1.PerformClick()
                                                          Say("dialog open: " & f.Visible)
                                                          f.Button2.PerformClick()
                                                      End Sub)
                                    End Sub)
        form.ToolStripMenuItem30.PerformClick()
        Say("frames: " & form.Model.Elements.Count & ", nodes: " & form.Model.Nodes.Count)
    End Sub

    ''' <summary>
    ''' A horizontal dimension line from (1, 1) to (5, 3) (its first click gives the canvas the
    ''' keyboard, which the toolbar's material box had), a label "Rafter" pointing at (3, 2), then
    ''' its text changed to "Top chord".
    ''' </summary>
    Public Shared Sub DimensionLineAndLabel(form As Form1)
        form.DrawLinearDimensionLineToolStripMenuItem.PerformClick()
        form.ToolStripComboBox1.Focus()
        ClickAt(form, 1, 1)
        Say("a click gives the canvas the keyboard: " & form.UserControl11.Focused)
        ClickAt(form, 5, 3)
        ClickAt(form, 3, 0)
        For Each d In form.Model.DimensionLines
            Say("dimension line: " & d.Type.ToString & " " & d.DimensionText)
        Next
        form.DrawLabelToolStripMenuItem.PerformClick()
        ClickAt(form, 3, 2)
        Prompt("Rafter")
        ClickAt(form, 4, 1)
        For Each l In form.Model.Labels
            Say("label: " & l.LabelText & " at " & l.LabelCenterPoint.x & "," & l.LabelCenterPoint.y & " to " & l.ArrowPoint.x & "," & l.ArrowPoint.y)
        Next
        form.ToolStripMenuItem59.PerformClick()
        ClickAt(form, 4, 1)
        Prompt("Top chord")
        ClickAt(form, 4, 1)
        Say("labels: " & String.Join("|", form.Model.Labels.Select(Function(l) l.LabelText)))
    End Sub

    ''' <summary>
    ''' A steel frame and two concrete ones (the toolbar's material box switched), then Select ▸ By
    ''' Material ▸ Concrete.
    ''' </summary>
    Public Shared Sub SelectFramesOfOneMaterial(form As Form1)
        DrawFrames(form, 0, 0, 2, 0)
        form.ToolStripComboBox1.SelectedIndex = 1
        DrawFrames(form, 2, 0, 4, 0, 4, 0, 4, 2)
        form.ToolStripMenuItem25.ShowDropDown()
        form.SelectToolStripMenuItem.ShowDropDown()
        Say("materials listed: " & String.Join("|", form.ByMaterialToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text)))
        form.ByMaterialToolStripMenuItem.DropDownItems(1).PerformClick()
        Say("selected: " & Frames(form))
    End Sub

    ''' <summary>Zoom in and out, a pan of 100 pixels to the right, a zoom window and zoom extends.</summary>
    Public Shared Sub PanAndZoom(form As Form1)
        DrawFrames(form, 0, 0, 4, 2)
        Dim c = form.UserControl11
        Dim width = Function() c.DrawingParams.xmax - c.DrawingParams.xmin
        Dim w0 = width()
        form.ZoomInToolStripMenuItem.PerformClick()
        Dim w1 = width()
        Say("zoom in: " & (w1 < w0))
        form.ZoomOutToolStripMenuItem.PerformClick()
        Say("zoom out: " & (width() > w1))
        form.PanToolStripMenuItem.PerformClick()
        Dim x0 = c.DrawingParams.xmin
        Dim pixelsPerUnit = c.ClientSize.Width / width()
        Mouse(c, "OnMouseMove", New Point(200, 200), MouseButtons.None, 0)
        Mouse(c, "OnMouseDown", New Point(200, 200), MouseButtons.Left, 1)
        Mouse(c, "OnMouseMove", New Point(300, 200), MouseButtons.Left, 0)
        Mouse(c, "OnMouseUp", New Point(300, 200), MouseButtons.Left, 1)
        Say("pan: " & Math.Round((x0 - c.DrawingParams.xmin) * pixelsPerUnit) & " pixels, still panning: " & c.Flags.bPan)
        form.ZoomWindowToolStripMenuItem.PerformClick()
        ClickAt(form, 0, 0)
        ClickAt(form, 2, 1)
        With c.DrawingParams
            Say("window: " & (.xmin <= 0 And .xmax >= 2 And .ymin <= 0 And .ymax >= 1) & " " & (width() < w0 / 2))
        End With
        form.ZoomFitToolStripMenuItem.PerformClick()
        With c.DrawingParams
            Say("extends: " & (.xmin < 0 And .xmax > 4 And .ymin < 0 And .ymax > 2) & " " & (Math.Min(.xmax - .xmin - 4, .ymax - .ymin - 2) < 2))
        End With
    End Sub

    ''' <summary>
    ''' A frame's start node given supports Tx and Ty, Py -5 in "Load case 1" and Px 3 in "Self
    ''' weight" in the node dialog a double click opens; then the frame deleted in the Frames grid.
    ''' </summary>
    Public Shared Sub NodePropertiesAndGridDelete(form As Form1)
        DrawFrames(form, 0, 0, 4, 0)
        form.UserControl11.Flags.CancelActions()
        Answer(Of NodePropertiesForm)(Sub(f)
                                          f.support(0).Checked = True : f.support(1).Checked = True
                                          f.LoadCaseBox.SelectedIndex = 0 : f.load(1).Text = "-5"
                                          f.LoadCaseBox.SelectedIndex = 1 : f.load(0).Text = "3"
                                          f.LoadCaseBox.SelectedIndex = 0
                                          Say("shown again: " & f.load(1).Text)
                                          f.Button1.PerformClick()
                                      End Sub)
        ClickAt(form, 0, 0, 2)
        Dim n = NodeAt(form, 0, 0)
        Say("supports: " & n.Supports.supportTx & " " & n.Supports.supportTy & " " & n.Supports.supportRz)
        Say("loads: " & String.Join(" ", n.Loads.Select(Function(l) l.CorrespondingAnalyisCase.Name & " " & l.Px & " " & l.Py)))
        AnswerMessage("Yes")
        form.TabControl1.SelectedIndex = 1
        form.DataGridView2.Rows(0).Selected = True
        form.Button11.PerformClick()
        Say("frames: " & form.Model.Elements.Count & ", nodes: " & form.Model.Nodes.Count & ", rows: " & form.DataGridView2.Rows.Count)
    End Sub

End Class
