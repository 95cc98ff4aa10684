Imports StructuralModel

Public Class DrawControlTests

    ' The canvas with the mouse events a user's moves and clicks raise.
    Private Class Canvas
        Inherits DrawControl.UserControl1

        ''' <summary>
        ''' A move with no button pressed comes before the press and release, so any handler that
        ''' tracks the pointer on move already has it at p when the press arrives; the press and
        ''' release carry one click each.
        ''' </summary>
        Public Sub ClickAt(p As Point, Optional button As MouseButtons = MouseButtons.Left)
            OnMouseMove(New MouseEventArgs(MouseButtons.None, 0, p.X, p.Y, 0))
            OnMouseDown(New MouseEventArgs(button, 1, p.X, p.Y, 0))
            OnMouseUp(New MouseEventArgs(button, 1, p.X, p.Y, 0))
        End Sub

        ' The pixel of a world point in the view last drawn.
        Public Function Pixel(x As Double, y As Double) As Point
            With DrawingParams
                ' World x runs right from xmin and world y runs up from ymax, while pixel y runs
                ' down, so y is subtracted from ymax; with xmin = -1, ymax = 2, sx = sy = 50, the
                ' point (3, 0) maps to (200, 100).
                Return New Point(CInt((x - .xmin) * .sx), CInt((.ymax - y) * .sy))
            End With
        End Function
    End Class

    ' A 400 x 300 canvas in a shown window, as the program's model view: model m zoomed to fit,
    ' its first case, material and section current.
    Private Shared Function Show(m As StructuralModel.StructuralModel) As Canvas
        ' Model m must already hold at least one analysis case, material and element section, or
        ' the (0) indexes throw.
        Dim c As New Canvas With {.Dock = DockStyle.Fill, .Model = m, .CurrentLoadCase = m.AnalysisCases(0),
                                  .CurrentMaterial = m.Materials(0), .CurrentElementSection = m.ElementSections(0)}
        Dim form As New Form With {.ClientSize = New Size(400, 300)}
        form.Controls.Add(c)
        form.Show()
        ' Pumping the message queue after Show lets the docked canvas take its 400 x 300 size
        ' before FullZoom fits the view to it.
        Application.DoEvents()
        c.FullZoom(True)
        Return c
    End Function

    ' The analysed beam, the results of its load case shown.
    Private Shared Function ShowAnalysedBeam() As Canvas
        Dim m = StructuralModelTests.Beam()
        ' The model is analysed before the canvas is shown, so case 0's results exist when they
        ' are handed to CurrentResults.
        StructuralModelTests.Analyse(m)
        Dim c = Show(m)
        c.CurrentResults = StructuralModelTests.CaseResults(m, 0)
        Return c
    End Function

    ''' <summary>
    ''' Drawing into an off-screen bitmap of the canvas's size gives two renders of the same view
    ''' that can be compared pixel by pixel.
    ''' </summary>
    Private Shared Function Render(c As Canvas) As Bitmap
        Dim bmp As New Bitmap(c.Width, c.Height)
        Using g = Graphics.FromImage(bmp)
            c.draw(g)
        End Using
        Return bmp
    End Function

    <Fact>
    Public Sub Draw_AnalysedBeam_PaintsTheBeamItsMomentDiagramAndItsReactions()
        Dim c = ShowAnalysedBeam()
        Dim m = c.Model
        With c.DrawingParams
            ' With grid, ruler, axes and loads off, the pixels that differ between the two renders
            ' can only come from the beam, its moment diagram and its reactions.
            .DrawGrid = False : .DrawRuler = False : .DrawAxes = False : .showLoads = False
            .showMomentDiagram = True : .showReactions = True
            ' The 60 is the pixel depth the asserts depend on: 50 px below mid span lies inside
            ' that depth, and 50 px above lies outside it.
            .MomentDiagramScale = m.EstimateMomentDiagramScale(c.CurrentResults, 60)
        End With
        ' The empty model is drawn with the same view parameters, since nothing rezooms the
        ' canvas, so blank shows the background the model is painted over.
        c.Model = New StructuralModel.StructuralModel
        Dim blank = Render(c)
        c.Model = m
        Dim picture = Render(c)
        Dim mid = c.Pixel(3, 0), support = c.Pixel(0, 0)
        ' A pixel counts as painted when its ARGB value differs between the empty-model render and
        ' the model render.
        Dim painted = Function(x As Integer, y As Integer) blank.GetPixel(x, y).ToArgb <> picture.GetPixel(x, y).ToArgb
        ' the beam, the 45 kNm at mid span 60 px below it, the 30 kN reaction's arrow under the support
        Assert.True(painted(mid.X, mid.Y))
        ' Pixel y grows downward, so mid.Y + 50 lies below the beam.
        Assert.True(painted(mid.X, mid.Y + 50))
        Assert.True(painted(support.X, support.Y + 40))
        ' Nothing is painted 50 px above mid span, so the diagram is drawn on one side of the beam
        ' only.
        Assert.False(painted(mid.X, mid.Y - 50))
    End Sub

    <Fact>
    Public Sub AddFrame_TwoClicks_AddAFrameBetweenTheSnappedPointsWithItsFlagsRelease()
        Dim m As New StructuralModel.StructuralModel
        ' AddDefaultData supplies the case, material and section that Show indexes at 0.
        m.AddDefaultData()
        Dim c = Show(m)
        ' With this flag set, the added frame is released at its start and fixed at its end, as
        ' the Releases asserts show.
        c.Flags.bAddingFramePinnedFixed = True
        Dim p1 = c.Pixel(1, 1), p2 = c.Pixel(3, 2)
        ' a few pixels off the grid points, which a 1 m grid snaps to
        c.ClickAt(New Point(p1.X + 4, p1.Y - 3))
        c.ClickAt(New Point(p2.X - 4, p2.Y + 3))
        ' Assert.Single fails unless there is exactly one element, and IsType then requires that
        ' element to be a Frame.
        Dim f = Assert.IsType(Of Frame)(Assert.Single(m.Elements))
        Assert.Equal({1.0, 1.0, 3.0, 2.0}, {f.startingNode.x, f.startingNode.y, f.endingNode.x, f.endingNode.y})
        Assert.True(f.Releases.StartRz)
        Assert.False(f.Releases.EndRz)
        Assert.Same(m.Materials(0), f.Material)
        ' Each click adds exactly one node.
        Assert.Equal(2, m.Nodes.Count)
    End Sub

    <Fact>
    Public Sub BoxSelection_SelectsWhatItEncloses_AndDeleteSelectedRemovesIt()
        Dim m As New StructuralModel.StructuralModel
        m.AddDefaultData()
        Dim a = StructuralModelTests.AddNode(m, 0, 0), b = StructuralModelTests.AddNode(m, 3, 0), d = StructuralModelTests.AddNode(m, 6, 0)
        Dim left = StructuralModelTests.AddFrame(m, a, b), right = StructuralModelTests.AddFrame(m, b, d)
        Dim c = Show(m)
        c.DrawingParams.CanDelete = True
        ' two clicks in empty space are the corners of the box
        c.ClickAt(c.Pixel(-0.5, 1))
        c.ClickAt(c.Pixel(3.5, -1))
        Assert.True(left.Selected And a.Selected And b.Selected)
        Assert.False(right.Selected Or d.Selected)
        c.DeleteSelected()
        ' Only the right frame is left, even though node b, which it shares with the left frame,
        ' was also selected.
        Assert.Same(right, Assert.Single(m.Elements))
    End Sub

    <Fact>
    Public Sub ZoomInThenOut_ComesBackToTheSameScaleAndCentre()
        Dim c = Show(StructuralModelTests.Beam())
        Dim sx = c.DrawingParams.sx
        ' This is the sum of the edges, twice the centre's x, so halving is not needed to compare
        ' centres.
        Dim centre = c.DrawingParams.xmin + c.DrawingParams.xmax
        c.ZoomIn()
        ' 50 pixels of the 400 cut off each side
        Assert.Equal(sx * 400 / 300, c.DrawingParams.sx, 4)
        c.ZoomOut()
        Assert.Equal(sx, c.DrawingParams.sx, 4)
        Assert.Equal(centre, c.DrawingParams.xmin + c.DrawingParams.xmax, 4)
    End Sub

    <Fact>
    Public Sub ResultsView_RightClickOnTheFrame_AsksForItsResultsForm()
        Dim c = ShowAnalysedBeam()
        Dim asked As Frame = Nothing
        ' The handler records the frame that the event passes.
        AddHandler c.showFrameResultsForm, Sub(f) asked = f
        ' The right click lands on the beam at mid span.
        c.ClickAt(c.Pixel(3, 0), MouseButtons.Right)
        Assert.Same(c.Model.Elements(0), asked)
    End Sub

    <Fact>
    Public Sub CreateSnapShot_SavesTheViewAsJpgBmpOrGif()
        Dim c = Show(StructuralModelTests.Beam())
        ' Each tuple pairs the format code passed to CreateSnapShot with the format the saved file
        ' must have.
        For Each kind In {(1, Imaging.ImageFormat.Jpeg), (2, Imaging.ImageFormat.Bmp), (3, Imaging.ImageFormat.Gif)}
            ' GetTempFileName creates an empty .tmp file, so the format check rests on the file's
            ' content rather than its extension.
            Dim file = IO.Path.GetTempFileName()
            c.CreateSnapShot(file, False, kind.Item1)
            ' Image.FromFile keeps the file open until the image is disposed, so the Using must
            ' end before File.Delete.
            Using img = Image.FromFile(file)
                Assert.Equal(kind.Item2.Guid, img.RawFormat.Guid)
                Assert.Equal(c.ClientSize, img.Size)
            End Using
            IO.File.Delete(file)
        Next
    End Sub
End Class
