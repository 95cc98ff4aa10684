''' <summary>
''' The project-data jobs, each run from the program's start through ProjectDataScenarios.
''' </summary>
Public Class ProjectDataTests

    <Fact>
    Public Sub ProjectInformation_NameAndEngineer_InTheModelAndTheProjectNameBox()
        ' RunScenario starts the program in its own process with an empty HOME, and fails the test
        ' unless the run prints SCENARIO OK within its time limit; each assertion then looks for a
        ' line the scenario wrote.
        Dim output = ProgramHost.RunScenario("ProjectDataScenarios.ProjectInformation")
        ' One line holds both the stored project data and the window's box, so the model and the
        ' window must agree.
        Assert.Contains("project: Warehouse roof, engineer: J. Smith, box: Warehouse roof", output)
    End Sub

    <Fact>
    Public Sub Materials_ByHandWithEmptyValueRefusedFromLibraryEditDelete_UsedMaterialKept()
        Dim output = ProgramHost.RunScenario("ProjectDataScenarios.Materials")
        ' Emptying the E field leaves no value (None) and raises the invalid-modulus message.
        Assert.Contains("E empty: None, Elasticity modulus E is invalid!", output)
        Assert.Contains("library sets: European|ASTM", output)
        Assert.Contains("|Timber C24=E= 11.000 GPa, G= 0.690 GPa, γ= 4.20 kN/m3|S355=E= 210.000 GPa, G= 81.000 GPa, γ= 78.50 kN/m3", output)
        ' Timber E, listed as 11.000 GPa from the library, after being edited to 12.
        Assert.Contains("timber E: 12", output)
        Assert.Contains("message: Material Steel cannot be deleted as it is used in the model.", output)
        ' Steel is in use, so its delete is refused and it keeps its place at the head of the
        ' list.
        Assert.Contains("materials: Steel|Timber C24|S355", output)
    End Sub

    <Fact>
    Public Sub Sections_ByHandFromLibraryEditDelete_UsedSectionKept()
        Dim output = ProgramHost.RunScenario("ProjectDataScenarios.Sections")
        ' The shipped European table, installed at the start, in the model's mm and cm units.
        Assert.Contains("section box: IPE 200, then UPN 200", output)
        Assert.Contains("from library: UPN 200, Channel, h=200, b=75, tf=11.5, A=32.2, Iy=1910, Wely=191", output)
        ' Every list shows sections of each family (I, channel, tee, angle, box, pipe); W12X26 of the
        ' AISC table in inches: 12.2 in deep, 0.380 in flange, A 7.65 in2, Ix 204 in4, Sx 33.4 in3.
        For Each list In {"Aluminum shapes (in)", "Aluminum shapes 6061-T6 (in)", "AISC shapes v3 (in)", "AISC shapes v13 (in)", "AISC13 (mm)", "AISCLRFD1 (in)",
                          "AISCLRFD2 (in)", "AISCLRFD3 (in)", "Australian and New Zealand steel shapes v8 (mm)", "British Standards steel shapes (mm)",
                          "British Standards steel shapes 2006 (mm)", "Chinese steel shapes (mm)", "European steel shapes (mm)", "Indian steel shapes (mm)"}
            ' Regex.Escape is needed because the list names hold parentheses and dots; the pattern
            ' asks for six counts of one digit from 1 to 9, one per family, so an empty family or
            ' one with ten or more sections fails.
            Assert.Matches("list " & Text.RegularExpressions.Regex.Escape(list) & ": [1-9] [1-9] [1-9] [1-9] [1-9] [1-9]\r?\n", output)
        Next
        ' W12X26 in the model's units: 12.2 in · 25.4 = 309.88 mm, 0.380 in · 25.4 = 9.652 mm,
        ' 7.65 in2 · 6.4516 = 49.3547 cm2, 204 in4 · 41.6231 = 8491.12 cm4, 33.4 in3 · 16.387 =
        ' 547.33 cm3.
        Assert.Contains("from AISC: W12X26, I/Wide Flange, h=309.88, b=164.846, tf=9.652, A=49.3547, Iy=8491.12, Wely=547.328", output)
        ' Every section is listed by name together with its shape type.
        Assert.Contains("sections: H Section=I/Wide Flange|Rect Section=Rectangular|Round 300=Circular|UPN 200=Channel|W12X26=I/Wide Flange", output)
        Assert.Contains("round: CircularSection, D=300, A=800", output)
        Assert.Contains("message: Section H Section cannot be deleted as it is used in the model.", output)
        ' Rect Section has been deleted; H Section, which is in use, stays.
        Assert.Contains("left: H Section|Round 300|UPN 200|W12X26", output)
    End Sub

    <Fact>
    Public Sub LoadCases_LinearNonLinearAndCombination_FactorsEditedThenDeleted_CaseInUseKept()
        Dim output = ProgramHost.RunScenario("ProjectDataScenarios.LoadCasesAndCombination")
        ' P-Delta is the one non-linear case.
        Assert.Contains("cases: Load case 1=Linear static|Self weight=Linear static|Wind=Linear static|P-Delta=Non Linear static (P-Δ)", output)
        Assert.Contains("P-Delta applies: (1.50)Load case 1", output)
        ' Frame loads exist for the three linear cases only, not for P-Delta.
        Assert.Contains("frame loads: Load case 1|Self weight|Wind", output)
        Assert.Contains("refused: The factor of P-Delta is invalid!, the message covers OK: False", output)
        Assert.Contains("combination: Load combination 1=(1.50)Wind+(1.35)P-Delta", output)
        ' The combination's factors after editing: 1.50 becomes 0.90, and 1.35 becomes 1.00.
        Assert.Contains("edited: Load combination 1=(0.90)Wind+(1.00)P-Delta", output)
        ' Wind is refused while the combination still uses it, then the combination itself is
        ' deleted.
        Assert.Contains("message: Load case Wind cannot be deleted as it is used in the model.", output)
        Assert.Contains("combinations: 0", output)
        ' Once the combination is gone the wind case goes, and its loads with it.
        Assert.Contains("cases: Load case 1|Self weight|P-Delta, frame loads: Load case 1|Self weight, node loads: Load case 1|Self weight", output)
    End Sub

    <Fact>
    Public Sub Functions_SineUserDefinedAndStandardSpectrum_ChartsEditDelete()
        ' The 65 sine points are 4 · 16 steps plus t = 0, spaced 5 / 16 = 0.3125 s apart; the
        ' first step gives 3 sin(π/8) = 1.148, and 1.25 s (a quarter period) reaches the amplitude
        ' 3.
        Dim output = ProgramHost.RunScenario("ProjectDataScenarios.Functions")
        ' 3 sin(2πt/5): four cycles of 16 steps.
        Assert.Contains("sine chart: 65 points, (0;0) (0.3125;1.148) (0.625;2.121) (0.9375;2.772) (1.25;3)", output)
        Assert.Contains("user-defined chart: 5 points, (0;0) (1;2) (2;0) (3;-1) (4;0)", output)
        Assert.Contains("spectrum chart: 4 points", output)
        Assert.Contains("spectra after delete: 0", output)
        ' Undo brings back the deleted spectrum next to the one time history that remains.
        Assert.Contains("after undo: time histories 1, spectra 1", output)
        Assert.Contains("time history: TH1=Sine, with Amplitude=3.00m/s2, Period=5.00s, number of cycles=4, number of steps per cycle=16|TH2=User defined, with 5 steps", output)
        Assert.Contains("spectrum: RS1=T1= 0.20 sec, T2= 0.40 sec, max. Acceleration= 2.40m/s2, points (0;0.96) (0.2;2.4) (0.4;2.4) (1;0.2)", output)
        ' The sine amplitude after editing it to 4.
        Assert.Contains("sine peak: 4", output)
        Assert.Contains("left: TH1=Sine, with Amplitude=4.00m/s2", output)
        ' Only the text between "left: " and "saw tooth: " is searched, because the saw-tooth
        ' function added afterwards takes the name TH2 again.
        Assert.DoesNotContain("TH2", output.Substring(output.IndexOf("left: "), output.IndexOf("saw tooth: ") - output.IndexOf("left: ")))
        Assert.Contains("saw tooth: TH1=Sine, with Amplitude=4.00m/s2, Period=5.00s, number of cycles=4, number of steps per cycle=16|TH2=Saw tooth, with Ramp time=0.50s, Amplitude=2.00m/s2, Period=4s, number of cycles=4", output)
    End Sub

End Class
