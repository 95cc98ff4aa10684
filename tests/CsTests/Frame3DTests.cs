/*
 * Checks a plane-frame solver against closed-form structural answers: static cantilever and beam
 * deflections, truss bar forces, end releases, P-delta amplification, modal period, response
 * spectrum and time-history sway, load combinations and an elastic cable. The static helpers add
 * nodes and members to the Model's input lists, attach loads under a case name, and read results
 * back by case name and step. Each test builds a model, calls Solve, requires ok, then compares
 * the results with a formula. Some tests serialize the solved model with BinaryFormatter and read
 * the results from the copy, so they also check that results survive a round trip.
 */
using System;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;
using Frame3D;
using MathLib;
using Xunit;

// Plane models built as 002's CreateAnalysisModel builds them: nodes in the XY plane with the
// out-of-plane freedoms fixed, local y of every member along global Z, mass taken from loads.
public class Frame3DTests
{
    /// <summary>
    /// Shared by every member, giving EI = 2e8 * 1e-4 = 2e4, the value behind every worked number
    /// below.
    /// </summary>
    const double E = 2e8, A = 0.01, I = 1e-4, g = 9.81;

    /// <summary>
    /// GeneralData is static, so these settings reach every model; xUnit builds a new instance for
    /// each test, so they are set again before each one.
    /// </summary>
    public Frame3DTests()
    {
        // With this value a load of weight W becomes a mass of W / g, so 98.1 gives 10.
        GeneralData.WeightPerMass = g;
        GeneralData.IncludeAdditionalMassesInMassSource = false;
        GeneralData.IncludeLoadsInMassSource = true;
        GeneralData.IncludeSelfWeightInMassSource = false;
    }

    /// <summary>
    /// Ids are the list count plus one, so they run 1, 2, 3 in creation order. All flags true make
    /// a fixed support, fixX and fixY a pin, and fixY alone a roller.
    /// </summary>
    static SuperNode Node(Model m, double x, double y, bool fixX, bool fixY, bool fixRz)
    {
        var n = new SuperNode(m.InputNodes.Count + 1, x, y, 0)
        {
            dof1constraint = fixX, dof2constraint = fixY, dof3constraint = true,
            dof4constraint = true, dof5constraint = true, dof6constraint = fixRz
        };
        m.InputNodes.Add(n);
        return n;
    }

    static FrameSuperElement Frame(Model m, SuperNode a, SuperNode b, MemberReleases start = null, MemberReleases end = null)
    {
        // G = E / 2.6 is E / (2 (1 + 0.3)), the shear modulus for a Poisson ratio of 0.3.
        var section = new FrameElementSection { Name = "S", A = A, Iy = I, Iz = I, It = 0.01, b = 0.3, h = 0.3, ky = 1 / 1.2, kz = 1 / 1.2 };
        // A null release is replaced by a fresh MemberReleases, so callers pass only the end they
        // change.
        var frame = new FrameSuperElement(m.InputFiniteElements.Count + 1, a, b, new MathLib.Geometry.XYZ(a.x, a.y, 1), new Material { Name = "M", E = E, G = E / 2.6 },
            section, start ?? new MemberReleases(), end ?? new MemberReleases(), true, false);
        m.InputFiniteElements.Add(frame);
        return frame;
    }

    static void NodalLoad(SuperNode n, string loadCase, double px, double py)
    {
        // Each call appends a new entry, so two calls with one case name leave two entries on the
        // node.
        n.LinearLoadCasesList.Add(new LinearLoadCaseForSuperNode(loadCase, LoadCaseType.General) { Px = px, Py = py });
    }

    static void UniformLoad(FrameSuperElement f, string loadCase, double w)
    {
        var c = new LinearLoadCaseForSuperFrameElement(loadCase, LoadCaseType.General);
        // Relative positions 0 to 1 with equal start and end values give a constant load over the
        // whole member length, taken along global Y; a negative w points down.
        c.UniformLoad.UniformLoadsY.Add(new FrameSuperUniformLoad(0, 1, w, w, LoadDefinitionFromStartingNode.Relative, LoadCordinateSystem.Global));
        f.LinearLoadCasesList.Add(c);
    }

    static LoadCombination Combination(ComboType type, params (string loadCase, double factor)[] items)
    {
        var c = new LoadCombination("C", type);
        foreach (var item in items)
            c.Items.Add(new LoadCaseWithFactor(item.loadCase, item.factor));
        return c;
    }

    /// <summary>
    /// Only the max array is returned; index 0 is the X translation and index 1 is the Y
    /// translation. The step argument picks a step of a nonlinear or time-history case and stays 1
    /// for linear cases.
    /// </summary>
    static double[] Displacements(SuperNode n, string loadCase, int step = 1)
    {
        n.GetNodalDisplacementsForLoadCase(loadCase, out double[] min, out double[] max, step);
        return max;
    }

    // N, (out of plane), V, T, M, (out of plane) at loc, as 002 reads them for its diagrams.
    static double[] Forces(FrameSuperElement f, double loc, string loadCase, int step = 1)
    {
        f.GetInternalForcesForLoadCase_2DFA(loc, loadCase, out double[] min, out double[] max, step);
        return max;
    }

    static T RoundTrip<T>(T model)
    {
        var stream = new MemoryStream();
        new BinaryFormatter().Serialize(stream, model);
        // The stream must be rewound, or Deserialize would start reading at its end.
        stream.Position = 0;
        return (T)new BinaryFormatter().Deserialize(stream);
    }

    static void AssertClose(double expected, double actual, double relative = 1e-6)
    {
        // The absolute 1e-9 lets an expected value of 0 pass when the result is a tiny residual
        // rather than exactly 0.
        Assert.True(Math.Abs(expected - actual) <= relative * Math.Abs(expected) + 1e-9, $"expected {expected}, got {actual}");
    }

    [Fact]
    public void Cantilever_TipLoad_GivesPL3Over3EIAndFixedEndMoment()
    {
        // With EI = 2e4, the tip deflection is -10 * 27 / 6e4 = -0.0045. The fixed-end moment is
        // -30, and the reactions are Fy = 10 and Mz = 30.
        double L = 3, P = 10;
        var m = new Model();
        var fixedEnd = Node(m, 0, 0, true, true, true);
        var tip = Node(m, L, 0, false, false, false);
        var f = Frame(m, fixedEnd, tip);
        NodalLoad(tip, "P", 0, -P);

        Assert.Equal(Model.ResultsInfo.ok, m.Solve());
        AssertClose(-P * L * L * L / (3 * E * I), Displacements(tip, "P")[1]);
        AssertClose(-P * L, Forces(f, 0, "P")[4]);
        fixedEnd.GetReactionsForLoadCase("P", out double[] min, out double[] reactions, 1);
        AssertClose(P, reactions[1]);
        AssertClose(P * L, reactions[5]);
    }

    [Fact]
    public void SimplySupportedBeam_UniformLoad_Gives5wL4Over384EIAndwL2Over8()
    {
        // Midspan deflection 5 * (-5) * 1296 / (384 * 2e4) = -0.00422, midspan moment 5 * 36 / 8 =
        // 22.5, end shear 15.
        double L = 6, w = -5;
        var m = new Model();
        var f = Frame(m, Node(m, 0, 0, true, true, false), Node(m, L, 0, false, true, false));
        UniformLoad(f, "W", w);

        Assert.Equal(Model.ResultsInfo.ok, m.Solve());
        f.GetDisplacementsForLoadCase_2DFA(L / 2, "W", out double[] min, out double[] max, 1);
        AssertClose(5 * w * L * L * L * L / (384 * E * I), max[2]);
        AssertClose(-w * L * L / 8, Forces(f, L / 2, "W")[4]);
        AssertClose(-w * L / 2, Forces(f, 0, "W")[2]);
    }

    [Fact]
    public void PinnedTwoBarTruss_CarriesTheStaticBarForces()
    {
        // Apex 1.5 above supports 4 apart: each bar at sin = 0.6 carries P / (2 * 0.6) in compression.
        double P = 30;
        var m = new Model();
        // Bar length is √(4 + 2.25) = 2.5, so the location 1.25 read below is each bar's midpoint.
        // The force is 30 / 1.2 = 25.
        var apex = Node(m, 2, 1.5, false, false, false);
        // Releasing ry at both ends of both bars leaves no bending, which the assertion on
        // forces[4] checks.
        var pinned = new MemberReleases { ry = true };
        var left = Frame(m, Node(m, 0, 0, true, true, false), apex, pinned, pinned);
        var right = Frame(m, apex, Node(m, 4, 0, true, true, false), pinned, pinned);
        NodalLoad(apex, "P", 0, -P);

        Assert.Equal(Model.ResultsInfo.ok, m.Solve());
        foreach (var bar in new[] { left, right })
        {
            double[] forces = Forces(bar, 1.25, "P");
            AssertClose(-P / 1.2, forces[0]);
            Assert.True(Math.Abs(forces[4]) < 1e-9);
        }
    }

    [Theory]
    [InlineData(false, 0.0, 22.5)]  // hinge: a propped cantilever, wL²/8 at the far end
    [InlineData(true, 7.5, 18.75)]  // spring 4EI/L: half the fixed-end moment wL²/12 stays
    public void StartRelease_HingeOrSpring_SetsTheEndMoments(bool spring, double startMoment, double endMoment)
    {
        double L = 6, w = -5;
        var m = new Model();
        // Both nodes are fully fixed, and only the member's start is released. The spring 4EI/L =
        // 13333 equals the beam's own end stiffness, so the fixed-end moment wL²/12 = 15 is shared
        // half and half, and half of the 7.5 released is carried to the far end: 15 + 3.75 =
        // 18.75.
        var f = Frame(m, Node(m, 0, 0, true, true, true), Node(m, L, 0, true, true, true),
            new MemberReleases { ry = true, kry = spring ? 4 * E * I / L : 0 });
        UniformLoad(f, "W", w);

        Assert.Equal(Model.ResultsInfo.ok, m.Solve());
        // Results are read from the deserialized copy rather than from the solved model.
        f = (FrameSuperElement)RoundTrip(m).InputFiniteElements[0];
        AssertClose(-startMoment, Forces(f, 0, "W")[4]);
        AssertClose(-endMoment, Forces(f, L, "W")[4]);
    }

    [Fact]
    public void PDelta_UnderAxialCompression_AmplifiesTheLinearSway()
    {
        // Cantilever column with P = 0.3 Pcr and a tip load H: delta = H (tan kL - kL) / (P k).
        double L = 4, H = 1, P = 0.3 * Math.PI * Math.PI * E * I / (4 * L * L), k = Math.Sqrt(P / (E * I));
        var m = new Model();
        var top = Node(m, 0, L, false, false, false);
        Frame(m, Node(m, 0, 0, true, true, true), top);
        NodalLoad(top, "G", 0, -P);
        NodalLoad(top, "H", H, 0);
        var combination = Combination(ComboType.ADD, ("G", 1), ("H", 1));
        // Ten steps reach the full combination, so the final displacement is read at step 10.
        m.GeometricNonLinearCases.Add(new GeometricNonLinearCase("NL")
        {
            InputLoadCombo = combination, LoadSteps = 10, IterationsPerLoadStep = 15, ConvergenceTolerance = 1e-6,
            UpdateStiffnessMethod = GeometricNonLinearCase.UpdateStiffnessMatrixMethod.AfterEachIteration
        });

        Assert.Equal(Model.ResultsInfo.ok, m.Solve());
        // This is the linear sum of the two cases. The axial load G adds no sway here, so the X
        // value is the cantilever's H L³ / 3EI.
        top.GetNodalDisplacementsForLoadCombination(combination, out double[] min, out double[] linear);
        double pDelta = Displacements(top, "NL", 10)[0];
        AssertClose(H * L * L * L / (3 * E * I), linear[0]);
        Assert.True(pDelta > 1.3 * linear[0]);
        // The tolerance is loosened to 0.5% for the incremental solution.
        AssertClose(H * (Math.Tan(k * L) - k * L) / (P * k), pDelta, 0.005);
    }

    static ResponseSpectrumCase Spectrum(double acceleration)
    {
        // The acceleration is the same from period 0 to 10, so every mode in that range sees Sa =
        // acceleration.
        return new ResponseSpectrumCase("RS", GroundMotionDirection.X, ModeComboType.SRSS)
        {
            RSFunction = new ResponseSpectrumFunction("Sa") { RS_T = new double[] { 0, 10 }, RS_A = new double[] { acceleration, acceleration } }
        };
    }

    [Fact]
    public void Modal_CantileverWithTipMass_FirstPeriodIs2PiRootMOverK()
    {
        // The mass is 98.1 / 9.81 = 10 and the stiffness 3EI/L³ = 2222, so the period is 2π √(10 /
        // 2222) = 0.421 s. The column's own mass is left out because self weight is off.
        double L = 3, weight = 98.1;
        var m = new Model { NrOfModesToFind = 1 };
        var tip = Node(m, 0, L, false, false, false);
        var column = Frame(m, Node(m, 0, 0, true, true, true), tip);
        NodalLoad(tip, "MASS", 0, -weight);
        m.MassSourceCombination = Combination(ComboType.ADD, ("MASS", 1));
        m.ResponseSpectrumCases.Add(Spectrum(1));

        Assert.Equal(Model.ResultsInfo.ok, m.Solve());
        Assert.Equal(1, m.ModesFound);
        AssertClose(2 * Math.PI * Math.Sqrt(weight / g / (3 * E * I / (L * L * L))), m.Periods[0]);
        // With one mass and one mode, that mode carries the whole mass in X.
        AssertClose(weight / g, m.EffectiveMassUX[0]);
        // The mass-normalised shape is 1/√m at the tip and, as under a tip load, 5/16 of that at
        // mid-height.
        tip.GetModalDisplacements(out double[] min, out double[] shape, 1);
        // The sign of a mode shape is arbitrary, so only its size is compared, 1/√10 = 0.316.
        AssertClose(1 / Math.Sqrt(weight / g), Math.Abs(shape[0]));
        column.GetModalDisplacements(L / 2, out min, out double[] mid, 1);
        AssertClose(5.0 / 16 * shape[0], mid[2]);
    }

    // Two cantilever columns whose tops are linked by a pinned beam: in sway it is one mass on
    // the stiffness 2 * 3EI/h³.
    static (Model, SuperNode top, double omega) OneStoreyFrame()
    {
        // The mass is 200 / 9.81 = 20.4 and the sway stiffness 6 * 2e4 / 27 = 4444, giving ω =
        // 14.8 rad/s and a period of 0.426 s. Half the weight sits at each top node.
        double h = 3, b = 5, weight = 200;
        var m = new Model();
        var left = Node(m, 0, h, false, false, false);
        var right = Node(m, b, h, false, false, false);
        var pinned = new MemberReleases { ry = true };
        Frame(m, Node(m, 0, 0, true, true, true), left);
        // With both ends pinned, the beam only ties the two tops together in sway.
        Frame(m, left, right, pinned, pinned);
        Frame(m, Node(m, b, 0, true, true, true), right);
        NodalLoad(left, "MASS", 0, -weight / 2);
        NodalLoad(right, "MASS", 0, -weight / 2);
        m.MassSourceCombination = Combination(ComboType.ADD, ("MASS", 1));
        // Returns the left top node, whose sway equals the right one's through the tie.
        return (m, left, Math.Sqrt(6 * E * I / (h * h * h) / (weight / g)));
    }

    [Fact]
    public void ResponseSpectrum_OneStoreyFrame_SwaysSaOverOmegaSquared()
    {
        var (m, top, omega) = OneStoreyFrame();
        m.ResponseSpectrumCases.Add(Spectrum(2));

        Assert.Equal(Model.ResultsInfo.ok, m.Solve());
        AssertClose(2 * Math.PI / omega, m.Periods[0]);
        // Sway is Sa / ω² = 2 / 218 = 0.0092.
        AssertClose(2 / (omega * omega), Displacements(top, "RS")[0]);
    }

    [Fact]
    public void TimeHistory_OneStoreyFrame_FollowsTheDampedSdofStepResponse()
    {
        // A ground acceleration of 1 from t = 0 on: u = (1 - e^(-z w t)(cos wd t + z/√(1-z²) sin wd t)) / w².
        double dt = 0.005, zeta = 0.05;
        var (m, top, omega) = OneStoreyFrame();
        m.TimeHistoryCases.Add(new TimeHistoryCase("TH", GroundMotionDirection.X, ModeComboType.SRSS)
        {
            steps = 60, dt = dt,
            THFunction = new TimeHistoryFunction("ag") { TH_t = new double[] { 0, 10 }, TH_A = new double[] { 1, 1 } }
        });

        Assert.Equal(Model.ResultsInfo.ok, m.Solve());
        double omegaD = omega * Math.Sqrt(1 - zeta * zeta);
        foreach (int step in new[] { 20, 50 })
        {
            // Step 1 is taken as t = 0, so step 20 is t = 0.095 and step 50 is t = 0.245.
            double t = (step - 1) * dt;
            double u = (1 - Math.Exp(-zeta * omega * t) * (Math.Cos(omegaD * t) + zeta / Math.Sqrt(1 - zeta * zeta) * Math.Sin(omegaD * t))) / (omega * omega);
            AssertClose(u, Displacements(top, "TH", step)[0], 0.002);
        }
    }

    [Fact]
    public void LoadCombination_IsTheFactoredSumOfItsCases()
    {
        double L = 6;
        var m = new Model();
        // The span is split at the middle node, so member f runs from 0 to L/2. L/2 is its far end
        // and L/4 its midpoint. Case G loads only f, and case Q is a point load at mid.
        var mid = Node(m, L / 2, 0, false, false, false);
        var f = Frame(m, Node(m, 0, 0, true, true, false), mid);
        Frame(m, mid, Node(m, L, 0, false, true, false));
        UniformLoad(f, "G", -4);
        NodalLoad(mid, "Q", 0, -10);

        Assert.Equal(Model.ResultsInfo.ok, m.Solve());
        var add = Combination(ComboType.ADD, ("G", 1.35), ("Q", 1.5));
        mid.GetNodalDisplacementsForLoadCombination(add, out double[] min, out double[] max);
        AssertClose(1.35 * Displacements(mid, "G")[1] + 1.5 * Displacements(mid, "Q")[1], max[1]);
        f.GetInternalForcesForLoadCombination_2DFA(L / 2, add, out min, out max);
        AssertClose(1.35 * Forces(f, L / 2, "G")[4] + 1.5 * Forces(f, L / 2, "Q")[4], max[4]);
        f.GetDisplacementsForLoadCase_2DFA(L / 4, "G", out double[] gMin, out double[] g, 1);
        f.GetDisplacementsForLoadCase_2DFA(L / 4, "Q", out double[] qMin, out double[] q, 1);
        f.GetDisplacementsForLoadCombination_2DFA(L / 4, add, out min, out max);
        AssertClose(1.35 * g[1] + 1.5 * q[1], max[1]);

        // An Envelope takes, at each point, the smaller and the larger of its factored cases as
        // min and max.
        f.GetInternalForcesForLoadCombination_2DFA(L / 2, Combination(ComboType.Envelope, ("G", 1), ("Q", 1)), out min, out max);
        AssertClose(Math.Min(Forces(f, L / 2, "G")[4], Forces(f, L / 2, "Q")[4]), min[4]);
        AssertClose(Math.Max(Forces(f, L / 2, "G")[4], Forces(f, L / 2, "Q")[4]), max[4]);

        // A nested envelope taken -2 times: its maximum, reversed and doubled, is the minimum.
        var reversed = new LoadCombination("R", ComboType.ADD);
        reversed.Items.Add(new LoadCombinationWithFactor(Combination(ComboType.Envelope, ("G", 1), ("Q", 1)), -2));
        mid.GetNodalDisplacementsForLoadCombination(reversed, out min, out max);
        AssertClose(-2 * Math.Max(Displacements(mid, "G")[1], Displacements(mid, "Q")[1]), min[1]);
        f.GetInternalForcesForLoadCombination_2DFA(L / 2, reversed, out min, out max);
        AssertClose(-2 * Math.Max(Forces(f, L / 2, "G")[4], Forces(f, L / 2, "Q")[4]), min[4]);
        // The factor on the nested combination stays readable as -2 through LoadCasesWithFactor.
        Assert.Equal(-2, reversed.LoadCasesWithFactor[0].Factor);
    }

    [Fact]
    public void Cable_UnderItsOwnWeight_HangsAsTheElasticCatenary()
    {
        // Unstressed length = span L: H solves L = 2H/w asinh(wL/2H) + HL/EA.
        double L = 10, w = 1, Ac = 1e-4, EA = E * Ac;
        var m = new Model();
        var cable = new CableSuperElement(1, Node(m, 0, 0, true, true, false), Node(m, L, 0, true, true, false),
            new Material { Name = "M", E = E, G = E / 2.6 }, new CableElementSection { Name = "C", A = Ac });
        var load = new LoadCaseForSuperCableElement("DEAD", LoadCaseType.General);
        load.UniformLoad.UniformLoadsY.Add(new CableUniformLoad(-w));
        load.UniformLoad.UniformLoadsZ.Add(new CableUniformLoad(-0.00000000000001));
        cable.LoadCasesList.Add(load);
        m.InputFiniteElements.Add(cable);
        m.GeometricNonLinearCases.Add(new GeometricNonLinearCase("NL") { InputLoadCombo = Combination(ComboType.ADD, ("DEAD", 1)), LoadSteps = 10 });

        Assert.Equal(Model.ResultsInfo.ok, m.Solve());
        cable = (CableSuperElement)RoundTrip(m).InputFiniteElements[0];

        // Bisection over H from 1 to 1e6. If the length computed for a trial H exceeds L, that H
        // is too large. Math.Log(x + √(1 + x²)) is asinh x, and 200 halvings leave the bracket far
        // below the test tolerance.
        double low = 1, high = 1e6;
        for (int i = 0; i < 200; i++)
        {
            double H = (low + high) / 2;
            if (2 * H / w * Math.Log(w * L / (2 * H) + Math.Sqrt(1 + Math.Pow(w * L / (2 * H), 2))) + H * L / EA > L) high = H; else low = H;
        }
        // At midspan the cable is level, so its tension is H alone. Step 10 is the full load.
        cable.GetAxialForceForLoadCase(L / 2, "NL", out double midTension, out double max, 10);
        AssertClose(low, midTension);
        cable.GetAxialForceForLoadCase(0, "NL", out double endTension, out max, 10);
        // At the supports the vertical component is half the total load, w L / 2 = 5.
        AssertClose(Math.Sqrt(low * low + w * L / 2 * w * L / 2), endTension);
        cable.GetElementDeformationForLoadCase(L / 2, "NL", 1, out double[] min, out _, 10, out double[] sag, out _);
        AssertClose(-(low / w * (Math.Sqrt(1 + Math.Pow(w * L / (2 * low), 2)) - 1) + w * L * L / (8 * EA)), sag[1]);
    }
}
