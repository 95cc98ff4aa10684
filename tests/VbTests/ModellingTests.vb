' The modelling jobs, each run from the program's start by StartHelper's ModellingScenarios
' (menus, toolbar buttons, dialogs and the mouse on the model canvas), checked on the model.
Public Class ModellingTests

    ''' <summary>
    ''' The scenario name is prefixed with ModellingScenarios, the class the helper runs it from.
    ''' </summary>
    Private Shared Function Run(scenario As String) As String
        Return ProgramHost.RunScenario("ModellingScenarios." & scenario)
    End Function

    <Fact>
    Public Sub TwoBayTrussByMouse_SupportsLoadAndBoxedDelete_LeaveTheFourBarsLoadedAndSupported()
        Dim output = Run("TwoBayTrussByMouse")
        ' Each frame is printed as index:start-end/material/section, and the line feed after frame
        ' 5 rules out a sixth frame.
        Assert.Contains("frames: 1:0,0-2,0/Steel/H Section 2:2,0-4,0/Steel/H Section 3:0,0-2,2/Steel/H Section 4:2,2-4,0/Steel/H Section 5:2,0-2,2/Steel/H Section" & vbLf, output)
        Assert.Contains("nodes: 4, pinned ends: 5", output)
        Assert.Contains("node 0,0: True True False, Py 0", output)
        Assert.Contains("node 4,0: False True False, Py 0", output)
        Assert.Contains("node 2,2: False False False, Py -10", output)
        ' The * follows the frames reported as selected, as in the material check below; here only
        ' frame 5 has it, and that is the frame the delete then removes.
        Assert.Contains("boxed: 1:0,0-2,0/Steel/H Section 2:2,0-4,0/Steel/H Section 3:0,0-2,2/Steel/H Section 4:2,2-4,0/Steel/H Section 5:2,0-2,2/Steel/H Section*", output)
        ' The line feed after frame 4 confirms that frame 5 is gone.
        Assert.Contains("after delete: 1:0,0-2,0/Steel/H Section 2:2,0-4,0/Steel/H Section 3:0,0-2,2/Steel/H Section 4:2,2-4,0/Steel/H Section" & vbLf, output)
        Assert.Contains("grid rows: 4", output)
        Assert.Contains("after undo: 5/4", output)
    End Sub

    <Fact>
    Public Sub ManualFrame_ThenItsPropertiesFromADoubleClick_TakesTheNewSection_AndItsNodeALoad()
        Dim output = Run("ManualFrameThenSection")
        Assert.Contains("added: 1:1,1-5,3/Steel/H Section", output)
        ' The length from (1, 1) to (5, 3) is √(4² + 2²) = √20 ≈ 4.472.
        Assert.Contains("page: Properties, section: H Section, length: 4.472", output)
        Assert.Contains("edited: 1:1,1-5,3/Steel/Rect Section", output)
        ' Only the end node's Load case 1 carries the -10 load, and Self weight stays at 0.
        Assert.Contains("end node loads: Load case 1 -10 Self weight 0", output)
    End Sub

    <Fact>
    Public Sub ManualFrame_ZeroLength_IsRefusedAndLeavesNoNode()
        Dim output = Run("ZeroLengthFrameRefused")
        ' After the refusal the dialog stays open, and no node is left behind.
        Assert.Contains("message: Specified frame has zero length!", output)
        Assert.Contains("dialog open: True", output)
        Assert.Contains("frames: 0, nodes: 0", output)
    End Sub

    <Fact>
    Public Sub DimensionLineAndLabel_DrawnThenLabelTextModified()
        Dim output = Run("DimensionLineAndLabel")
        Assert.Contains("a click gives the canvas the keyboard: True", output)
        Assert.Contains("dimension line: Linear_Hor 4.000", output)
        Assert.Contains("label: Rafter at 4,1 to 3,2", output)
        ' The line feed after the text means the modified label is the only one.
        Assert.Contains("labels: Top chord" & vbLf, output)
    End Sub

    <Fact>
    Public Sub SelectByMaterial_SelectsOnlyTheFramesOfThatMaterial()
        Dim output = Run("SelectFramesOfOneMaterial")
        Assert.Contains("materials listed: Steel|Concrete", output)
        Assert.Contains("selected: 1:0,0-2,0/Steel/H Section 2:2,0-4,0/Concrete/H Section* 3:4,0-4,2/Concrete/H Section*", output)
    End Sub

    <Fact>
    Public Sub PanAndZoom_MoveAndScaleTheView()
        Dim output = Run("PanAndZoom")
        Assert.Contains("zoom in: True", output)
        Assert.Contains("zoom out: True", output)
        ' After the pan, the view has moved 100 pixels, and the panning mode must have ended.
        Assert.Contains("pan: 100 pixels, still panning: False", output)
        Assert.Contains("window: True True", output)
        Assert.Contains("extends: True True", output)
    End Sub

    ' The node dialog keeps each load case's values while its case box changes; the Frames
    ' grid's Delete drops the frame and the nodes only it used.
    <Fact>
    Public Sub NodeProperties_LoadsOfTwoCases_AndGridDelete_DropsFrameAndItsNodes()
        Dim output = Run("NodePropertiesAndGridDelete")
        ' The -5 entered for Load case 1 is shown again after the case box switches away and back.
        Assert.Contains("shown again: -5.00", output)
        Assert.Contains("supports: True True False", output)
        ' Each case keeps its own loads: Load case 1 has 0 and -5, and Self weight has 3 and 0.
        Assert.Contains("loads: Load case 1 0 -5 Self weight 3 0", output)
        ' Deleting the only frame from the grid leaves no nodes and no grid rows.
        Assert.Contains("frames: 0, nodes: 0, rows: 0", output)
    End Sub

End Class
