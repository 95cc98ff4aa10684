// The section-analysis library's example: a caller that builds a 300 x 500 mm reinforced-concrete
// rectangle with four 20 mm corner bars from 012's shapes, takes its materials and design code
// from 010, hands the polygons to 014, and prints the area, the stress resultants of a uniform
// strain, the interaction capacity at N = 0, the check of the placed bars for one load and the
// reinforcement designed for another. Units: kN, m, kPa.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using GeneralTools;
using GeometricEntities;
using Geometry;
using Parameters;
using SectionAnalysis;

static class Program
{
    static void Main()
    {
        Units units = new Units().CreateConsistentMetricUnits();

        // Section: the concrete rectangle (material 0) and its corner bars, centres 50 mm in (material 1).
        PointPolygon rectangle = new PointPolygon(new BindingList<Point> {
            new Point(-0.15, -0.25), new Point(0.15, -0.25), new Point(0.15, 0.25), new Point(-0.15, 0.25) },
            PointPolygon.PointPolygonType.Rectangle);
        rectangle.MaterialIndexProperty = 0;
        ReinforcementRebar bar20 = new ReinforcementRebar("Φ20", 0.020);
        ReinforcementRectangle bars = new ReinforcementRectangle(new Point(-0.15, -0.25), new Point(0.15, 0.25), bar20, units);
        bars.cornerRebar = bar20;
        bars.RebarNrHorizontal = 0;
        bars.RebarNrVertical = 0;
        bars.OffsetToRebarCenter = 0.05;
        bars.MaterialIndexProperty = 1;
        GeometricData section = new GeometricData();
        section.Figures.Add(rectangle);
        section.Figures.Add(bars);

        // Design code and its defaults: Eurocode 2, ULS (ecu -0.0035, ec2 -0.002, esu 0.02).
        RCC_EUROCODE_2_2004 code = new RCC_EUROCODE_2_2004();
        AnalysisParameters uls = code.AnalysisParams_ULS;
        uls.ApplyDefaultValues(ReinforcedConcreteCode.EUROCODE_2_2004, 30000, units);
        ANP_EUROCODE_2_2004 factors = (ANP_EUROCODE_2_2004)uls;
        double fcd = 30000 / factors.gama_c, fyd = 500000 / factors.gama_s, Es = uls.AnalysisParams_ReinforcementData.E;

        // Materials from 010: the parabola of the concrete up to ec2, then the code's plateau to
        // ecu; the steel elastic, then flat at fyd.
        ParabolicMaterial parabola = new ParabolicMaterial { units = units, NameUI = "C30/37" };
        parabola.isSymmetric = false;
        parabola.canTakeTension = false;
        parabola.emin = uls.AnalysisParams_ConcreteData.ec2;
        parabola.StressAt_emin = -fcd;
        parabola.Einit_neg = 2 * fcd / -uls.AnalysisParams_ConcreteData.ec2;
        Material concrete = ToSectionMaterial(parabola, Material.MaterialType.Concrete);
        concrete.StressStrainCurve.Insert(0, new StressStrainSegment(0, concrete.name, uls.AnalysisParams_ConcreteData.ecu, -fcd,
            uls.AnalysisParams_ConcreteData.ec2, -fcd, 0, 0, 0, 0, StressStrainSegmentType.Constant));
        concrete.fc = fcd;
        BilinearMaterial steelCurve = new BilinearMaterial { units = units, NameUI = "B500" };
        steelCurve.ey_pos = fyd / Es;
        steelCurve.StressAt_ey_pos = fyd;
        steelCurve.emax = uls.AnalysisParams_ReinforcementData.esu;
        steelCurve.StressAt_emax = fyd;
        Material steel = ToSectionMaterial(steelCurve, Material.MaterialType.Reinforcement);
        steel.fy = fyd;
        steel.ey_Reinforcement = fyd / Es;

        List<Polygon> polygons = section.PolygonsForCLCreatorHoles_NonReinforcement;
        polygons.AddRange(section.PolygonsForCLCreatorHoles_Reinforcement);
        AnalysisModel model = new AnalysisModel
        {
            CalculationParams = new CalculationParameters(),
            Materials = new List<Material> { concrete, steel },
            Polygons = polygons,
            AnalysisParams = uls,
            RCRegulation = code
        };
        Solver solver = new Solver { analysisModel = model };

        Console.WriteLine("Section 300 x 500 mm, 4 bars of 20 mm; C30/37 (fcd {0:0.0} MPa), B500 (fyd {1:0.0} MPa)", fcd / 1000, fyd / 1000);
        Console.WriteLine("Area of the rectangle figure:     {0:0.000000} m2", rectangle.Area);
        Console.WriteLine("Concrete area seen by the solver: {0:0.000000} m2", solver.FindConcreteArea(model));
        solver.FindReinfArea(model, out double kept, out double placed);
        Console.WriteLine("Bar area:                         {0:0.000000} m2", kept + placed);

        // Stress resultants of the uniform strain -0.001 over the strips of the section.
        double e0 = -0.001;
        CLPolygonsCreator strips = new CLPolygonsCreator { Polygons = polygons };
        strips.Create(0, true, false);
        StressResultants resultants = new StressResultants { Materials = model.Materials, e0 = e0, phi = 0 };
        double N = 0;
        foreach (CurviLinearPolygon strip in strips.CLPolygons)
        {
            Material m = model.Materials[strip.MaterialIndex];
            strip.MaterialSegmentIndex = m.StressStrainCurve.FindIndex(s => s.eStart <= e0 && e0 <= s.eEnd);
            m.StressStrainCurve.ForEach(s => s.Get_a_coefficients());
            resultants.Get_b_values(strip);
            resultants.Integrations(strip, true);
            N += resultants.Nx_j(strip);
        }
        Console.WriteLine("N of the uniform strain {0}:  {1:0.0} kN (concrete at {2:0.0} kPa, steel at {3:0.0} kPa)",
            e0, N, concrete.FindStressAtStrain(e0), steel.FindStressAtStrain(e0));

        // The My-Mz interaction curve at N = 0: its largest My is the pure-bending capacity.
        var curve = solver.Interaction_RCcodeBased_MM(0);
        Console.WriteLine("Interaction at N = 0: {0} points, My from {1:0.0} to {2:0.0} kNm, Mz from {3:0.0} to {4:0.0} kNm",
            curve.My_values.Count, curve.My_values.Min(), curve.My_values.Max(), curve.Mz_values.Min(), curve.Mz_values.Max());

        ReinforcementDesign rc = new ReinforcementDesign { analysisModel = model };
        rc.ReinforcementRebars = new SortableBindingList<ReinforcementRebar>();
        foreach (double d in new[] { 0.012, 0.014, 0.016, 0.020, 0.025, 0.032 })
            rc.ReinforcementRebars.Add(new ReinforcementRebar("Φ" + d * 1000, d));

        LoadCaseNMM checkLoad = new LoadCaseNMM { Name = "Check", N = -500, _My = 100, Mz = 0 };
        var check = rc.Check(checkLoad, out double ratioPlaced);
        Console.WriteLine("Check N {0}, My {1}, Mz {2}: utilisation {3:0.000}, adequate {4}, x {5:0.0000} m, x/d {6:0.000}, bar ratio {7:0.0000}",
            checkLoad.N, checkLoad._My, checkLoad.Mz, check.Ratio, check.adequate, check.x, check.x_d, ratioPlaced);

        LoadCaseNMM designLoad = new LoadCaseNMM { Name = "Design", N = -800, _My = 180, Mz = 40 };
        var design = rc.Design(designLoad);
        Console.WriteLine("Design N {0}, My {1}, Mz {2}: ratio needed {3:0.0000}, with minimum {4:0.0000}, placed {5:0.0000}, adequate {6}",
            designLoad.N, designLoad._My, designLoad.Mz, design.reinforcementRatioNeeded, design.reinforcementRatioNeededConsideringMinReinfRatio,
            design.reinforcementRatioPlaced, design.adequate);
        Console.WriteLine("  bars needed (mm2): {0}; placed: {1}",
            string.Join(", ", design.NeededReinforcementAreas.Select(a => (a * 1e6).ToString("0"))),
            string.Join(", ", design.PlacedReinforcements.Select(b => b.Name)));
    }

    /// <summary>
    /// 014's stress-strain curve from a 010 material's segments; both name the segment types alike.
    /// </summary>
    static Material ToSectionMaterial(OtherMaterial source, Material.MaterialType type)
    {
        Material m = new Material { name = source.NameUI, Type = type };
        foreach (Material_Segment s in source.Segments)
            m.StressStrainCurve.Add(new StressStrainSegment(m.StressStrainCurve.Count, m.name, s.eStart, s.sStart, s.eEnd, s.sEnd,
                s.e3, s.s3, s.e4, s.s4, (StressStrainSegmentType)(int)s.Type));
        return m;
    }
}
