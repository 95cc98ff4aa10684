using System;
using System.Collections.Generic;
using System.Linq;
using GeneralTools;
using Geometry;
using Parameters;
using SectionAnalysis;
using Xunit;

public class SectionAnalysisTests
{
    // Eurocode 2 design values in kN, m, kPa: fcd 20 MPa, fyd 500/1.15 MPa, Es 200 GPa.
    const double fcd = 20000, fyd = 500000 / 1.15, Es = 2e8;

    static Point P(double x, double y) => new Point(x, y);

    static Polygon Rectangle(double x1, double y1, double x2, double y2) => new Polygon(new List<Segment> {
        new Segment(P(x1, y1), P(x2, y1)), new Segment(P(x2, y1), P(x2, y2)), new Segment(P(x2, y2), P(x1, y2)), new Segment(P(x1, y2), P(x1, y1)) }, 0, PolygonType.Normal);

    static Polygon Bar(double x, double y, double diameter) => new Polygon(new List<Segment> {
        new Segment(P(x + diameter / 2, y), P(x + diameter / 2, y), SegmentType.CircleArc, P(x, y)) }, 1, PolygonType.Normal) { IsReinforcement = true };

    static StressStrainSegment Piece(StressStrainSegmentType type, double e1, double s1, double e2, double s2, double e3 = 0, double s3 = 0) =>
        new StressStrainSegment(0, "", e1, s1, e2, s2, e3, s3, 0, 0, type);

    // Parabola to ec2 = -0.002 at fcd, then flat to ecu; no tension. Steel elastic, then flat at fyd.
    static List<Material> Materials() => new List<Material> {
        new Material { Type = Material.MaterialType.Concrete, StressStrainCurve = {
            Piece(StressStrainSegmentType.Constant, -0.0035, -fcd, -0.002, -fcd),
            Piece(StressStrainSegmentType.Quadratic, -0.002, -fcd, 0, 0, -0.001, -0.75 * fcd),
            Piece(StressStrainSegmentType.Constant, 0, 0, 0.1, 0) } },
        new Material { Type = Material.MaterialType.Reinforcement, StressStrainCurve = {
            Piece(StressStrainSegmentType.Constant, -0.02, -fyd, -fyd / Es, -fyd),
            Piece(StressStrainSegmentType.Linear, -fyd / Es, -fyd, fyd / Es, fyd),
            Piece(StressStrainSegmentType.Constant, fyd / Es, fyd, 0.02, fyd) } } };

    // 300 x 500 rectangle centred on the origin with the given bars.
    static AnalysisModel Model(params Polygon[] bars)
    {
        RCC_EUROCODE_2_2004 code = new RCC_EUROCODE_2_2004();
        code.AnalysisParams_ULS.ApplyDefaultValues(ReinforcedConcreteCode.EUROCODE_2_2004, 30000, new Units().CreateConsistentMetricUnits());
        List<Polygon> polygons = new List<Polygon> { Rectangle(-0.15, -0.25, 0.15, 0.25) };
        polygons.AddRange(bars);
        return new AnalysisModel { CalculationParams = new CalculationParameters(), Materials = Materials(), Polygons = polygons,
            AnalysisParams = code.AnalysisParams_ULS, RCRegulation = code };
    }

    static List<CurviLinearPolygon> Strips(List<Polygon> polygons, bool barsAsPoints)
    {
        CLPolygonsCreator creator = new CLPolygonsCreator { Polygons = polygons };
        creator.Create(0, barsAsPoints, false);
        return creator.CLPolygons;
    }

    // N, My, Mz of a strain plane e0 + phi * y whose strains stay on one curve segment per material.
    static double[] Resultants(AnalysisModel model, double e0, double phi, bool barsAsPoints)
    {
        StressResultants sr = new StressResultants { Materials = model.Materials, e0 = e0, phi = phi };
        double[] r = new double[3];
        foreach (CurviLinearPolygon cl in Strips(model.Polygons, barsAsPoints))
        {
            Material m = model.Materials[cl.MaterialIndex];
            double e = e0 + phi * (cl.Point1.y + cl.Point3.y) / 2;
            cl.MaterialSegmentIndex = m.StressStrainCurve.FindIndex(s => s.eStart <= e && e <= s.eEnd);
            m.StressStrainCurve.ForEach(s => s.Get_a_coefficients());
            sr.Get_b_values(cl);
            sr.Integrations(cl, false);
            r[0] += sr.Nx_j(cl);
            r[1] += sr.My_j(cl);
            r[2] += sr.Mz_j(cl);
        }
        return r;
    }

    [Fact]
    public void Integrator_RectangleAreaAndFirstMoments()
    {
        // 0.3 x 0.5 with its centre at (0.25, 0.45): A = 0.15, ∫y dA = 0.0675, ∫x dA = 0.0375.
        double[,] sum = new double[2, 5];
        foreach (CurviLinearPolygon cl in Strips(new List<Polygon> { Rectangle(0.1, 0.2, 0.4, 0.7) }, false))
        {
            double[,] i = Integrator.I(cl, false);
            sum[0, 0] += i[0, 0];
            sum[0, 1] += i[0, 1];
            sum[1, 0] += i[1, 0];
        }
        Assert.Equal(0.15, sum[0, 0], 9);
        Assert.Equal(0.0675, sum[0, 1], 9);
        Assert.Equal(0.0375, sum[1, 0], 9);
    }

    [Fact]
    public void StressResultants_UniformStrain_GivesAreaTimesStress()
    {
        // -0.001 is half of ec2: the parabola gives 0.75 fcd = 15 MPa, so N = -0.15 * 15000.
        double[] r = Resultants(Model(), -0.001, 0, false);
        Assert.Equal(-2250, r[0], 6);
        Assert.Equal(0, r[1], 6);
    }

    [Fact]
    public void StressResultants_BarAsPointOrAsStrip_GiveTheSameMoments()
    {
        // One 20 mm bar off both axes, elastic: σ = Es (e0 + phi y) at its centre. As a strip, My
        // also takes the bar's own Es phi π r⁴ / 4.
        AnalysisModel model = Model(Bar(0.1, 0.2, 0.02));
        model.Polygons.RemoveAt(0);
        double[] strip = Resultants(model, 0.0005, 0.002, false), point = Resultants(model, 0.0005, 0.002, true);
        double N = Es * (0.0005 + 0.002 * 0.2) * Math.PI * 0.0001;
        Assert.Equal(N, point[0], 6);
        Assert.Equal(N * 0.2, point[1], 6);
        Assert.Equal(N * 0.1, point[2], 6);
        Assert.Equal(point[0], strip[0], 6);
        Assert.Equal(point[1] + Es * 0.002 * Math.PI * 1e-8 / 4, strip[1], 6);
        Assert.Equal(point[2], strip[2], 6);
    }

    [Fact]
    public void Interaction_PureBendingOfSinglyReinforcedRectangle_MatchesTheStressBlock()
    {
        // 2 bars of 20 mm at d = 0.45: x = As fyd / (0.8 b fcd) = 0.0569, M = As fyd (d - 0.4 x) = 116.7 kNm.
        AnalysisModel model = Model(Bar(-0.1, -0.2, 0.02), Bar(0.1, -0.2, 0.02));
        double T = 2 * Math.PI * 0.0001 * fyd, x = T / (0.8 * 0.3 * fcd), M = T * (0.45 - 0.4 * x);
        var curve = new Solver { analysisModel = model }.Interaction_RCcodeBased_MM(0);
        Assert.Equal(25, curve.My_values.Count);
        // theta = 0: compression at the top, so My = ∫σ y dA is negative.
        Assert.InRange(-curve.My_values[0] / M, 0.97, 1.03);
        Assert.Equal(0, curve.Mz_values[0], 6);
    }

    [Fact]
    public void Interaction_PointsLieOnTheCodeStrainLimitsAndCloseTheCurve()
    {
        AnalysisModel model = Model(Bar(-0.1, -0.2, 0.02), Bar(0.1, -0.2, 0.02), Bar(-0.1, 0.2, 0.02), Bar(0.1, 0.2, 0.02));
        Solver solver = new Solver { analysisModel = model };
        var curve = solver.Interaction_RCcodeBased_MM(-1000);
        Assert.Equal(curve.My_values[0], curve.My_values.Last(), 6);
        Assert.Equal(2 * Math.PI, curve.thetas.Last(), 9);
        for (int i = 0; i < curve.thetas.Count; i++)
        {
            var strips = solver.PreproccessingOfCrossSection(false, curve.thetas[i], out double top, out double lowestBar);
            double eTop = curve.e0s[i] + curve.phis[i] * top, eBar = curve.e0s[i] + curve.phis[i] * lowestBar;
            Assert.True(eTop >= -0.0035 - 1e-9 && eBar <= 0.02 + 1e-9);
            Assert.True(Math.Abs(eTop + 0.0035) < 1e-6 || Math.Abs(eBar - 0.02) < 1e-6);
        }
        // Beyond the squash load (about 0.15 * 20000 + 4 bars at 400 MPa) there is no curve.
        Assert.Empty(solver.Interaction_RCcodeBased_MM(-4000).My_values);
    }

    [Fact]
    public void Check_UtilisationIsTheLoadOverTheCapacityAtItsAxialForce()
    {
        AnalysisModel model = Model(Bar(-0.1, -0.2, 0.02), Bar(0.1, -0.2, 0.02));
        double MRd = new Solver { analysisModel = model }.Interaction_RCcodeBased_MM(0).My_values[0];
        ReinforcementDesign rc = new ReinforcementDesign { analysisModel = model };
        var check = rc.Check(new LoadCaseNMM { Name = "half", _My = MRd / 2 }, out double ratioPlaced);
        Assert.Equal(0.5, check.Ratio, 3);
        Assert.True(check.adequate);
        Assert.Equal(2 * Math.PI * 0.0001 / 0.15, ratioPlaced, 9);
        // Compression at the top: x is measured down from it, about 0.056 m here.
        Assert.InRange(check.x, 0.045, 0.065);

        check = rc.Check(new LoadCaseNMM { Name = "over", _My = MRd * 1.2 }, out _);
        Assert.False(check.adequate);
        // Under a large axial force the ratio is still the moment over the capacity at that force.
        double MRdN = new Solver { analysisModel = model }.Interaction_RCcodeBased_MM(-1000).My_values[0];
        check = rc.Check(new LoadCaseNMM { Name = "N", N = -1000, _My = MRdN * 1.2 }, out _);
        Assert.Equal(1.2, check.Ratio, 2);
    }

    [Fact]
    public void Design_FindsTheBarAreaOfTheStressBlockAtTheUtilisationLimit()
    {
        // M / 0.95 = T (0.45 - T / (2 * 0.8 * 0.3 * fcd)) with T = As fyd gives As = 1190 mm².
        AnalysisModel model = Model(Bar(-0.1, -0.2, 0.02), Bar(0.1, -0.2, 0.02));
        ReinforcementDesign rc = new ReinforcementDesign { analysisModel = model, ReinforcementRebars = new SortableBindingList<ReinforcementRebar> {
            new ReinforcementRebar("Φ20", 0.020), new ReinforcementRebar("Φ25", 0.025), new ReinforcementRebar("Φ32", 0.032) } };
        double k = 1 / (2 * 0.8 * 0.3 * fcd), T = (0.45 - Math.Sqrt(0.45 * 0.45 - 4 * k * 200 / 0.95)) / (2 * k);
        var design = rc.Design(new LoadCaseNMM { Name = "M200", _My = -200 });
        Assert.True(design.adequate);
        Assert.InRange(design.reinforcementRatioNeeded * 0.15 / (T / fyd), 0.97, 1.03);
        Assert.Equal(new[] { "Φ32", "Φ32" }, design.PlacedReinforcements.Select(b => b.Name));

        // A load no bar ratio up to the maximum can carry.
        design = rc.Design(new LoadCaseNMM { Name = "M900", _My = -900 });
        Assert.True(design.MaximumReinforcementRatioIsNotEnough);
        Assert.False(design.adequate);
    }
}
