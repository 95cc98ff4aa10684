' The calculation report and the Settings jobs, each run from the program's start by StartHelper's
' SettingsScenarios on a truss drawn on the canvas and analysed: a hinge at (0,0), a roller at
' (4,0), 10 kN down at the apex (2,2), so each support takes 5 kN up.
Public Class SettingsTests

    ''' <summary>
    ''' Prefixes the name of the scenario class; RunScenario fails the test unless the run prints
    ''' SCENARIO OK within its time limit.
    ''' </summary>
    Private Shared Function Run(scenario As String) As String
        Return ProgramHost.RunScenario("SettingsScenarios." & scenario)
    End Function

    <Fact>
    Public Sub Report_MaterialsAndSectionsOff_LeavesThemOutAndGivesTheReactions()
        Dim output = Run("ReportWithSectionsOff")
        Assert.Contains("analysed: True", output)
        ' Every case is selected by default.
        Assert.Contains("settings: 2 of 2 load cases/combinations selected", output)
        Assert.Contains("help asked, still open: True", output)
        ' Trying to export in the demo raises this message.
        Assert.Contains("message: The export options are disabled in demo version.", output)
        ' no Material and no ElementSection table
        Assert.Contains("tables: OtherData, Units, ProjectInformation, Node, FrameElement, LinearStatic_case, NonLinearStatic_case, ResponseSpectrum_case, " &
                        "TimeHistory_case, NodalLoads, ForceDeformationImages, SupportReactions, TotalReactions, NodeDisplacements, FrameForcesDeformations" & vbLf, output)
        ' Nodes 1 and 3 are the supports, at (0,0) and (4,0), each taking half of the 10 kN.
        Assert.Contains("reaction: Load case 1 | 1 | 0.00 | 5.00", output)
        Assert.Contains("reaction: Load case 1 | 3 | 0.00 | 5.00", output)
        Assert.Contains("stale file: False, export button: False", output)
        Assert.Contains("report closed", output)
    End Sub

    <Fact>
    Public Sub Units_USAndBack_ConvertLengthsAndLoads_TheResultsStayInTheNewUnits()
        Dim output = Run("UnitsUSAndBack")
        ' The 1 m grid becomes 1 / 0.3048 = 3.28084 ft.
        Assert.Contains("Units: Default US / Default US / grid 3.28083989501312 ft", output)
        ' 2 m = 6.562 ft; 10 kN · 0.224809 = 2.248 kip.
        Assert.Contains("loaded node: x= 6.562 ft, y= 6.562 ft, Py -2.248 kip", output)
        ' The nodes at 0, 2 and 4 m along the base and the apex, in feet.
        Assert.Contains("nodes grid: x= 0.000 ft, y= 0.000 ft ; x= 6.562 ft, y= 0.000 ft ; x= 13.123 ft, y= 0.000 ft ; x= 6.562 ft, y= 6.562 ft", output)
        ' 8000 cm3 = 488.19 in3
        Assert.Contains("Rect Section Wely: 488.19 in3", output)
        ' 5 kN = 1.124 kip
        Assert.Contains("Node 1 results: Load case 1: Step 1 | 0.00 | 0.00 | 0.000000 | 0.00 | 1.12 | 0.00", output)
        ' Back in metric, the grid, the coordinates, the load and the section modulus return to
        ' their original values.
        Assert.Contains("Units: Default Metric / Default Metric / grid 1 m", output)
        Assert.Contains("loaded node: x= 2.000 m, y= 2.000 m, Py -10.000 kN", output)
        Assert.Contains("nodes grid: x= 0.000 m, y= 0.000 m ; x= 2.000 m, y= 0.000 m ; x= 4.000 m, y= 0.000 m ; x= 2.000 m, y= 2.000 m", output)
        Assert.Contains("Rect Section Wely: 8000.00 cm3", output)
        ' No line of the scenario may report the results as lost.
        Assert.DoesNotContain("results: False", output)
    End Sub

    <Fact>
    Public Sub Units_CustomForceUnit_LoadsInNewtonsTheRestKept()
        Dim output = Run("CustomForceUnit")
        Assert.Contains("Units: Custom / Custom / grid 1 m", output)
        ' Only the force unit changes: 10 kN is shown as 10000 N.
        Assert.Contains("loaded node: x= 2.000 m, y= 2.000 m, Py -10000.000 N", output)
        ' The moment unit is not derived from the new force unit and stays kNm.
        Assert.Contains("moment unit: kNm", output)
        ' vbLf joins the two lines, so Force must be printed directly before Length.
        Assert.Contains("details: Force N" & vbLf & "details: Length m", output)
    End Sub

    <Fact>
    Public Sub Units_EveryUSUnitChosenInTheDialog_AreTheDefaultUSUnits()
        Dim output = Run("USUnitsChosenOneByOne")
        ' Choosing each US unit one by one in the dialog gives the same units as the Default US
        ' preset.
        Assert.Contains("Units: Default US / Default US / grid 3.28083989501312 ft", output)
        Assert.Contains("loaded node: x= 6.562 ft, y= 6.562 ft, Py -2.248 kip", output)
    End Sub

    <Fact>
    Public Sub Preferences_GridColour_ANegativeGridDistanceRefused_ThenFactoryDefaultsBringBackTheDefault()
        Dim output = Run("GridColourAndFactoryDefaults")
        ' -1 is refused with the range message, and the dialog stays open.
        Assert.Contains("grid distance -1: Grid distance should be above 1 mm and at most 100 m! open True", output)
        Assert.Contains("grid colour: Red, distance 2", output)
        Assert.Contains("message: Reset will delete all user settings", output)
        ' After the reset the grid colour is back to its factory value and the results are still
        ' there.
        Assert.Contains("after reset: FFCDCDCD, results True", output)
    End Sub

    <Fact>
    Public Sub ElementInfo_LoadsAndNumbersHiddenAndShown_OnTheActiveCanvasOnly()
        Dim output = Run("HideLoadsAndNumbers")
        ' Loads and numbers are hidden and then shown again on the model canvas, in successive
        ' lines.
        Assert.Contains("loads False (False), numbers False (False)" & vbLf & "loads True (True), numbers True (True)", output)
        ' Toggling loads on the results canvas leaves the model canvas showing both loads and
        ' numbers in the line after it.
        Assert.Contains("results canvas loads False (False)" & vbLf & "results canvas loads True (True)" & vbLf & "loads True (True), numbers True (True)", output)
    End Sub

    <Fact>
    Public Sub ToolbarMenu_HideParametersThenReset_ShowsAllFourInOrder()
        Dim output = Run("HideToolbarAndReset")
        ' Hiding Parameters removes ToolStrip6 from the row and unchecks its menu item.
        Assert.Contains("toolbars: ToolStrip5, ToolStrip14, ToolStrip7; Parameters checked False", output)
        ' The reset puts ToolStrip6 back between ToolStrip14 and ToolStrip7.
        Assert.Contains("toolbars: ToolStrip5, ToolStrip14, ToolStrip6, ToolStrip7; Parameters checked True", output)
    End Sub

End Class
