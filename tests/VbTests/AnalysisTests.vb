Imports System.Text.RegularExpressions

''' <summary>
''' The Analysis menu and the results view, run from the program's start (AnalysisScenarios). The
''' wall truss: A (0,0) and B (0,3) pinned; C (4,0), D (4,3), E (8,0); members 1 AC, 2 CE, 3 BD,
''' 4 DE, 5 CD, 6 BC; 20 kN down at C and 10 kN down at E. By the joints, E: DE = 10/0.6 = 16.667,
''' CE = -0.8 DE = -13.333; D: BD = 13.333, CD = -10; C: BC = (20 + 10)/0.6 = 50, AC = -13.333 -
''' 0.8 x 50 = -53.333; reactions A (53.333, 0), B (-53.333, 30).
''' </summary>
Public Class AnalysisTests

    ''' <summary>
    ''' Qualifies the scenario with its class, so "TrussRunWithF5" runs
    ''' AnalysisScenarios.TrussRunWithF5 and its printed output comes back.
    ''' </summary>
    Private Shared Function Run(scenario As String) As String
        Return ProgramHost.RunScenario("AnalysisScenarios." & scenario)
    End Function

    ''' <summary>
    ''' Parses the first capture group with the invariant culture. When the pattern is absent, the
    ''' group value is empty and Double.Parse throws.
    ''' </summary>
    Private Shared Function Value(output As String, pattern As String) As Double
        Return Double.Parse(Regex.Match(output, pattern).Groups(1).Value, Globalization.CultureInfo.InvariantCulture)
    End Function

    <Fact>
    Public Sub Truss_F5_ReactionsAxialForcesAndTheResultsWindowsGiveTheHandCalculation()
        Dim output = Run("TrussRunWithF5")
        Assert.Contains("analysis window: Analysis completed successfully.", output)
        Assert.Contains("results tab: True, showing Load case 1", output)
        Assert.Contains("reactions shown: True", output)
        ' Node 1 is A, with reaction Fx 53.33 and Fy 0 printed to two decimals.
        Assert.Contains("Node 1 results: Load case 1: Step 1 | 0.0 | 0.0 | 0.000000 | 53.33 | 0.00 | 0.00", output)
        Assert.Contains("Node 2 results: Load case 1: Step 1 | 0.0 | 0.0 | 0.000000 | -53.33 | 30.00 | 0.00", output)
        Assert.Contains("axial force diagram shown: True", output)
        ' Members 1 to 6 are AC, CE, BD, DE, CD and BC. Each is formatted "0.000" with the
        ' invariant culture, so the expected text does not depend on the machine's culture.
        Dim hand = {-53.333, -13.333, 13.333, 16.667, -10.0, 50.0}
        For i = 1 To 6
            Assert.Contains("axial force diagram " & i & ": " & hand(i - 1).ToString("0.000", Globalization.CultureInfo.InvariantCulture), output)
        Next
        ' member BC (5 m) along its length: N = 50 kN, no shear or moment in a pinned member
        Assert.Contains("Frame 6 results: Load case 1: Step 1 | 0.000 | 50.00 | 0.00 | 0.00", output)
        ' The same 50.00 at 0 and at 5.000 m shows that the axial force is constant along BC.
        Assert.Contains("Frame 6 results: Load case 1: Step 1 | 5.000 | 50.00 | 0.00 | 0.00", output)
        Assert.Contains("values on the diagrams: False", output)
    End Sub

    <Fact>
    Public Sub NonLinearCase_FourLoadSteps_EndNearTheLinearForces()
        Dim output = Run("NonLinearCase")
        Assert.Contains("load steps: 4", output)
        Assert.Contains("step: 4, step panel: True", output)
        ' a quarter of the load at each step
        Assert.Contains("Frame 6 results: P-Delta: Step 1 | 0.000 | 12.50", output)
        ' Step 3 of 4 gives three quarters of B's reactions: 0.75 x -53.33 = -40.00 and 0.75 x 30
        ' = 22.50.
        Assert.Contains("Node 2 results: P-Delta: Step 3 | 0.0 | 0.0 | 0.000000 | -40.00 | 22.50", output)
        ' The final step is compared to one decimal place, since P-Delta may shift the forces
        ' slightly from the linear 50 and -53.333.
        Assert.Equal(50.0, Value(output, "axial force diagram 6: (\S+)"), 1)
        Assert.Equal(-53.333, Value(output, "axial force diagram 1: (\S+)"), 1)
        Assert.Equal(30.0, Value(output, "P-Delta: Step 4 \| 0.0 \| 0.0 \| 0.000000 \| -53.33 \| (\S+)"), 1)
    End Sub

    <Fact>
    Public Sub NonLinearCase_PrattTrussWithForceFreeVerticals_RunsAndEndsNearTheLinearForces()
        ' 20 kN at L2 of a 12 m span, 3 m high: chords 10 and -20, end posts -14.142, diagonals
        ' 14.142, verticals 0.
        Dim output = Run("PrattTrussNonLinearCase")
        Assert.Contains("analysis window: Analysis completed successfully.", output)
        ' The output is cut at "P-Delta, step 10": everything before it is the linear case and
        ' everything after it is the P-Delta case.
        Dim linear = output.Substring(0, output.IndexOf("P-Delta, step 10")), pDelta = output.Substring(linear.Length)
        ' Members 1 to 4 are the bottom chord, 5 and 8 the end posts, 6 and 7 the top chord, 9 to
        ' 11 the verticals, and 12 and 13 the diagonals. Each support takes 10 kN, so with 3 m
        ' panels the top chord at midspan is -(10 x 6) / 3 = -20 and an end post is -10 x 1.4142 =
        ' -14.142.
        Dim hand = {10.0, 10.0, 10.0, 10.0, -14.142, -20.0, -20.0, -14.142, 0.0, 0.0, 0.0, 14.142, 14.142}
        For i = 1 To 13
            Assert.Contains("axial force diagram " & i & ": " & hand(i - 1).ToString("0.000", Globalization.CultureInfo.InvariantCulture), linear)
            ' P-Delta values only need to match to two decimal places.
            Assert.Equal(hand(i - 1), Value(pDelta, "axial force diagram " & i & ": (\S+)"), 2)
        Next
        ' Two of the force-free verticals must still print exactly 0.000 after the P-Delta steps.
        Assert.Contains("axial force diagram 9: 0.000", pDelta)
        Assert.Contains("axial force diagram 11: 0.000", pDelta)
    End Sub

    <Fact>
    Public Sub Combination_OfTwoCases_IsTheFactoredSum_AndTheEnvelopeShowsTheChosenMinimum()
        ' Load case 2, 15 kN to the right at E: CE = AC = 15, reaction A (-15, 0).
        ' 1.35 LC1 + 1.5 LC2: AC = -72 + 22.5 = -49.5, CE = -18 + 22.5 = 4.5, BD 18, DE 22.5, CD -13.5, BC 67.5.
        Dim output = Run("CombinationOfTwoCases")
        Dim hand = {-49.5, 4.5, 18.0, 22.5, -13.5, 67.5}
        For i = 1 To 6
            Assert.Contains("axial force diagram " & i & ": " & hand(i - 1).ToString("0.000", Globalization.CultureInfo.InvariantCulture), output)
        Next
        ' Node 1 Fx is 1.35 x 53.333 + 1.5 x -15 = 72 - 22.5 = 49.50. Node 2 gets 1.35 x -53.333 =
        ' -72.00 and 1.35 x 30 = 40.50, with nothing from case 2.
        Assert.Contains("Node 1 results: Combination 1: Value | 0.0 | 0.0 | 0.000000 | 49.50 | 0.00 | 0.00", output)
        Assert.Contains("Node 2 results: Combination 1: Value | 0.0 | 0.0 | 0.000000 | -72.00 | 40.50 | 0.00", output)
        ' BC at its far end gives 1.35 x 50 = 67.5, and CD at 3.000 m gives 1.35 x -10 = -13.5.
        Assert.Contains("frame forces table: Combination 1 | Value | 6 | 5.000 | 67.50 | 0.00 | 0.00", output)
        Assert.Contains("frame forces table: Combination 1 | Value | 5 | 3.000 | -13.50", output)
        Assert.Contains("min/max menu: True", output)
        ' the smaller of B's reactions in the two cases: Fx min(-53.33, 0), Fy min(30, 0)
        Assert.Contains("Node 2 results: Envelope: Min | 0.0 | 0.0 | 0.000000 | -53.33 | 0.00 | 0.00", output)
        ' Only the minimum envelope was chosen, so no maximum rows may appear.
        Assert.DoesNotContain("Envelope: Max", output)
    End Sub

    <Fact>
    Public Sub DeleteResults_BackToTheModelWithoutResultCommands_ThenARunGivesThemAgain()
        Dim output = Run("DeleteResultsAndRunAgain")
        Assert.Contains("message: Analysis has already been completed.", output)
        Assert.Contains("after delete: results tab False, model tab True, results tables False, delete item False", output)
        Assert.Contains("after the new run: results tab True, results tables True", output)
        Assert.Contains("Node 2 results: Load case 1: Step 1 | 0.0 | 0.0 | 0.000000 | -53.33 | 30.00", output)
    End Sub

    <Fact>
    Public Sub CancelRun_StopsTheAnalysisWithoutResults_AndTheNextRunCompletes()
        Dim output = Run("CancelRun")
        Assert.Contains("cancel at progress", output)
        Assert.Contains("after cancel: results False, results tab False, status Analysis cancelled.", output)
        Assert.Contains("the next run: results True", output)
    End Sub

    <Fact>
    Public Sub NoSupports_TheProgramReportsTheUnstableModelInsteadOfResults()
        Dim output = Run("NoSupports")
        Assert.Contains("analysis window: The model is unstable: check its supports and end releases.", output)
        Assert.Contains("Model is unstable.", output)
        Assert.Contains("results tab: False, results False", output)
    End Sub

    <Fact>
    Public Sub AutoHide_KeptAsASetting_ClosesTheWindowAfterResultsButNotAfterAFailure()
        Dim output = Run("AutoHide")
        Assert.Contains("setting: true", output)
        ' Everything from "second run" on belongs to the second analysis. IndexOf returns -1 and
        ' Substring throws if that text is missing.
        Dim second = output.Substring(output.IndexOf("second run"))
        Assert.Contains("results: True", second)
        ' With auto-hide on, the window closes after a successful run, so its success text is
        ' never read, while the failure message still is.
        Assert.DoesNotContain("Analysis completed successfully.", second)
        Assert.Contains("analysis window: The model is unstable", second)
    End Sub

    <Fact>
    Public Sub CalculationParameters_RefusesANonNumber_TakesTheValues_AndTheResultsGo()
        Dim output = Run("CalculationParameters")
        Assert.Contains("message: The tolerance, the gravity acceleration and the rigid multiplier must be positive numbers.", output)
        Assert.Contains("still open: True", output)
        Assert.Contains("parameters: 1E-05, 30, KeepConstant", output)
        ' The accepted parameters leave the model without results.
        Assert.Contains("results: False, results tab False", output)
    End Sub

    <Fact>
    Public Sub ResultsLocations_EqualSegmentsAreWhereTheFrameWindowReports_AndTheResultsStay()
        Dim output = Run("ResultsLocations")
        ' Frame 1 is AC, 4 m long, so 9 lies outside it.
        Assert.Contains("message: Frame 1: ""9"" is not a location between 0 and its length.", output)
        Assert.Contains("results: True, frame 2 at 0, 4", output)
        ' Equal segments put five points on the 4 m frame, at 0 to 4 in 1 m steps, each carrying
        ' AC's -53.33.
        For Each x In {"0.000", "1.000", "2.000", "3.000", "4.000"}
            Assert.Contains("Frame 1 results: Load case 1: Step 1 | " & x & " | -53.33", output)
        Next
        ' The count rules out any location beyond those five.
        Assert.Equal(5, Regex.Matches(output, "Frame 1 results: Load case 1: Step 1").Count)
    End Sub

End Class
