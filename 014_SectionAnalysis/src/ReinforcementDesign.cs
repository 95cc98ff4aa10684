/*
 * Sizes and checks the reinforcement of a cross-section for one load case of axial force and two
 * moments. Design scales the bars by a factor delta and builds the moment–moment interaction curve
 * at the given axial force. Utilization is the load moment divided by the curve's boundary in the
 * same direction. Brent's method then finds the delta at which utilization equals the limit,
 * bounded by deltas for the minimum and maximum reinforcement ratios, and each bar is mapped to a
 * catalogue diameter. Check evaluates the existing bars at delta 1. Both rely on Interaction
 * storing the strain plane (e0, phi, theta) in fields, which the later neutral-axis depth
 * computation reads.
 */
using System;

using Parameters;
using Geometry;
using GeneralTools;
using Results;
using Tools = Geometry.Tools;
using System.Diagnostics;


namespace SectionAnalysis
{
    public class ReinforcementDesign
    {

        public AnalysisModel analysisModel = new AnalysisModel();
        /// <summary>
        /// Bounds on reinforcement area over concrete area; each becomes a delta limit in Design,
        /// and maxReinfRatio also flags an over-sized placed layout.
        /// </summary>
        public double minReinfRatio = 0.001;
        public double maxReinfRatio = 0.04;
        /// <summary>
        /// Candidate bars, scanned in list order: Design picks the first whose area covers the
        /// need, so the order of this list decides the choice.
        /// </summary>
        public SortableBindingList<ReinforcementRebar> ReinforcementRebars;


        //variables
        double Ned;
        double Myed;
        double Mzed;

        /// <summary>
        /// Created anew by each Design or Check call; Interaction uses it to rescale bars and build
        /// the interaction curve.
        /// </summary>
        private Solver solver;

        //Global variables used for every iteration of Design
        AnalysisModel currentAnalysisModel;
        /// <summary>
        /// Holds the unscaled base geometry, and every delta is applied to its polygons, so
        /// successive trial deltas do not compound; currentAnalysisModel receives the scaled
        /// result, and both must be set by Design or Check before Interaction runs.
        /// </summary>
        AnalysisModel initAnalysisModel;

        //Results stored after an Interaction to be used outside that
        double _e0;
        /// <summary>
        /// Strain plane of the last accepted curve intersection, read after Interaction to locate
        /// the neutral axis; each Interaction call that finds a valid edge overwrites them.
        /// </summary>
        double _phi;
        double _theta;
        double My_inter;
        double Mz_inter;
        /// <summary>
        /// Set true at the start of each Interaction and turned false once any curve edge yields an
        /// intersection point, even one later rejected by the quadrant test.
        /// </summary>
        bool outside_axial_force_limits;

        /// <summary>
        /// Returns the utilization for scale factor delta: the length of (Myed, Mzed) divided by
        /// the length of the curve point in the same direction, so a load (60, 80) hitting the
        /// boundary at (75, 100) gives 100 / 125 = 0.8.
        /// </summary>
        private double Interaction(double delta)
        {
            // Near-zero loads return 0 before any field is touched, so _e0, _phi and _theta keep
            // values from earlier calls.
            if (Math.Sqrt(Myed * Myed + Mzed * Mzed + Ned * Ned) <= 0.001)
            {
                return 0;
            }

            My_inter = 0;
            Mz_inter = 0;
            outside_axial_force_limits = true;

            // Scaling starts from the base polygons each time, never from the previous trial.
            currentAnalysisModel.Polygons = solver.FindPolygonsAfterReinfScale(delta, initAnalysisModel.Polygons);

            solver._analysisModel = currentAnalysisModel;

            SingleInteractionCurveMM.InteractionMM Interact = solver.Interaction_RCcodeBased_MM(Ned);


            // Utilization returned when no edge in the load's direction is found.
            double ratio = 15;

            Segment segEd = new Segment(new Point(0, 0), new Point(Myed, Mzed), SegmentType.straight, (Point)null);
            // Walks the curve as a closed polygon: i runs to Count + 1 so the final edge joins the
            // last point back to the first, with next = 0 as its end index.
            for (int i = 2; i <= Interact.My_values.Count + 1; i++)
            {
                Segment seg;
                int next;
                if (i == Interact.My_values.Count + 1)
                {
                    seg = new Segment(new Point(Interact.My_values[i - 2], Interact.Mz_values[i - 2]), new Point(Interact.My_values[0], Interact.Mz_values[0]), SegmentType.straight, (Point)null);
                    next = 0;
                }
                else
                {
                    seg = new Segment(new Point(Interact.My_values[i - 2], Interact.Mz_values[i - 2]), new Point(Interact.My_values[i - 1], Interact.Mz_values[i - 1]), SegmentType.straight, (Point)null);
                    next = i - 1;
                }


                Point homothIntPoint, intersectionPoint;
                bool intersects;
                bool colinear;



                if (Tools.SegmentLineIntersection(segEd, seg, out intersectionPoint, out homothIntPoint, out intersects, false, false, false, out colinear))
                {
                    if (intersectionPoint != null)
                    {
                        outside_axial_force_limits = false;

                        double sign_x1 = Myed;
                        double sign_x2 = Mzed;
                        double sign_y1 = intersectionPoint.x;
                        double sign_y2 = intersectionPoint.y;

                        // The line through the origin crosses the curve on both sides; matching
                        // coordinate signs keep the hit on the load's own side, and PointOnSegment
                        // keeps it within the edge.
                        if (sign_x1 * sign_y1 >= 0 && sign_x2 * sign_y2 >= 0 && seg.PointOnSegment(intersectionPoint))
                        {
                            // Squared lengths under one root give |load| / |boundary|; a hit at
                            // the origin gives infinity, which is turned into 15 below.
                            ratio = Math.Sqrt((Math.Pow(Myed, 2) + Math.Pow(Mzed, 2)) / (Math.Pow(intersectionPoint.x, 2) + Math.Pow(intersectionPoint.y, 2)));



                        
                            double sT = Tools.DistanceBetweenPoints(seg.P1, seg.P2);
                            // Weights by distance along the edge: a hit one quarter of the way
                            // from P1 to P2 gives L1 = 0.75 and L2 = 0.25, blending the strain
                            // planes of the two curve points.
                            double L1 = 1 - Tools.DistanceBetweenPoints(seg.P1, intersectionPoint) / sT;
                            double L2 = 1 - Tools.DistanceBetweenPoints(seg.P2, intersectionPoint) / sT;

                            double s_e0_1 = Interact.e0s[i - 2];
                            double s_e0_2 = Interact.e0s[next];
                            double s_phi_1 = Interact.phis[i - 2];
                            double s_phi_2 = Interact.phis[next];
                            double s_theta_1 = Interact.thetas[i - 2];
                            double s_theta_2 = Interact.thetas[next];

                            _e0 = L1 * s_e0_1 + L2 * s_e0_2;
                            _phi = L1 * s_phi_1 + L2 * s_phi_2;
                            _theta = L1 * s_theta_1 + L2 * s_theta_2;

                            My_inter = intersectionPoint.x;
                            Mz_inter = intersectionPoint.y;

                            // Only the first valid edge is used.
                            break;
                        }
                    }
                }
            }

            if (double.IsInfinity(ratio))
                return 15;
            else
                return ratio;
        }

        private double functionToSolve(double delta)
        {
            // Zero when utilization equals the limit from the calculation parameters; a negative
            // value means spare capacity.
            return Interaction(delta) - initAnalysisModel.CalculationParams.UtilizationLimit_RCDesign;
        }


        /// <summary>
        /// Fills a result with the needed, minimum-adjusted and placed reinforcement ratios, the
        /// neutral-axis depth and the bar choices, or flags that even the maximum ratio is not
        /// enough.
        /// </summary>
        public ReinforcementDesignResultsForLoadCase Design(LoadCaseNMM lCase)
        {
            Stopwatch sw = new Stopwatch();
            sw.Start();

            ReinforcementDesignResultsForLoadCase designResults = new ReinforcementDesignResultsForLoadCase(lCase.Name);

            solver = new Solver();

            initAnalysisModel = (AnalysisModel)analysisModel.Clone();


            initAnalysisModel.Polygons = solver.FindInitialPolygonsForRCDesign(analysisModel.Polygons);

            solver.FindReinfArea(initAnalysisModel, out var reinfArea_LastIter, out var reinfArea_PostedByDesigner);
            double concreteArea = solver.FindConcreteArea(initAnalysisModel);

            double deltaMinSup = 0; //for minReinfRatio
            // Delta for a target ratio is the square root of missing area over posted area:
            // concrete area 100000 at ratio 0.001 needs 100, so with 0 existing and 400 posted, a
            // = 0.25 and delta = 0.5; if the existing area already meets the target, delta stays
            // 0.
            double a = (minReinfRatio * concreteArea - reinfArea_LastIter) / reinfArea_PostedByDesigner;
            if (a > 0)
                deltaMinSup = Math.Sqrt(a); 
            double deltaMaxSup =0; //for maxReinfRatio
            a = (maxReinfRatio * concreteArea - reinfArea_LastIter) / reinfArea_PostedByDesigner;
            if (a > 0)
                deltaMaxSup = Math.Sqrt(a); 

            Ned = lCase.N;
            Myed = lCase._My;
            Mzed = lCase.Mz;





            // Works on a clone so the base model stays unscaled.
            currentAnalysisModel = (AnalysisModel)initAnalysisModel.Clone();
            solver.analysisModel = currentAnalysisModel;

            BrentRootFinder rootFinder = new BrentRootFinder();
            designResults.adequate = true;

            // The single bar evaluates both operands, so utilization at delta 0 is always
            // computed; when zbrent fails it leaves deltaOfDesign at 0, and the branch still runs
            // if the section with no added bars is already below the limit.
            if (rootFinder.zbrent(functionToSolve, 0, deltaMaxSup, out double deltaOfDesign) | functionToSolve(0) < 0)
            {
                // Strength needs less than the minimum ratio: the strength-only ratio is recorded
                // first, then the bars are rescaled to the minimum.
                if (deltaOfDesign < deltaMinSup) 
                {
                    currentAnalysisModel.Polygons = solver.FindPolygonsAfterReinfScale(deltaOfDesign, initAnalysisModel.Polygons);
                    solver.FindReinfArea(currentAnalysisModel, out double area, out double areaAdded);


                    designResults.reinforcementRatioNeeded = (area + areaAdded) / concreteArea;
                    designResults.MinimumReinforcementRatioIsEnough = true;

                    deltaOfDesign = deltaMinSup;
                    currentAnalysisModel.Polygons = solver.FindPolygonsAfterReinfScale(deltaOfDesign, initAnalysisModel.Polygons);
                    solver.FindReinfArea(currentAnalysisModel, out area, out areaAdded);
                    designResults.reinforcementRatioNeededConsideringMinReinfRatio = (area + areaAdded) / concreteArea;
                    // Called for its side effect of refreshing _e0, _phi and _theta at the final
                    // delta before the neutral axis is located.
                    functionToSolve(deltaMinSup);
                    var Pols = solver.PreproccessingOfCrossSection(false, _theta, out double FirstCompressedY, out double FirstTensionedY);
                    solver.FindConcreteSectionData(Pols, out double MaximumY, out double minimumY, out double section_maxY, out double section_minY, out double y_maxX, out double y_minX,
                        out double x_maxY, out double x_minY, out double x_maxX, out double x_minX);

                    // Neutral axis where e0 + phi·y = 0: e0 = −0.002 and phi = 0.00001 give c =
                    // 200, and with section_minY = 0 and phi > 0, x = 200.
                    double c = (-_e0 / _phi);
                    if (_phi > 0)
                    {
                        // minimumY is reused as the height from the extreme-fibre y to the
                        // opposite section edge and is the divisor for x_d.
                        minimumY = y_maxX - section_minY; // Height of compressed conctrete
                        designResults.x = (c - section_minY);
                    }
                    else
                    {
                        minimumY = section_maxY - y_minX; // Height of compressed conctrete
                        designResults.x = section_maxY - c;
                    }

                    // x at or below 0 marks full tension, x at or beyond MaximumY full
                    // compression; x_d is set only between them.
                    designResults.UnderTension = designResults.x <= 0;
                    designResults.UnderCompression = designResults.x >= MaximumY;

                    if (!designResults.UnderTension && !designResults.UnderCompression)
                        designResults.x_d = designResults.x / minimumY;
                }
                else
                {
                    // Strength governs, so the needed ratio and the ratio after applying the
                    // minimum are the same value.
                    currentAnalysisModel.Polygons = solver.FindPolygonsAfterReinfScale(deltaOfDesign, initAnalysisModel.Polygons);
                    solver.FindReinfArea(currentAnalysisModel, out double area, out double areaAdded);

                    designResults.reinforcementRatioNeededConsideringMinReinfRatio = (area + areaAdded) / concreteArea;
                    designResults.reinforcementRatioNeeded = designResults.reinforcementRatioNeededConsideringMinReinfRatio;
                    functionToSolve(deltaOfDesign);
                    var Pols = solver.PreproccessingOfCrossSection(false, _theta, out double FirstCompressedY, out double FirstTensionedY);
                    solver.FindConcreteSectionData(Pols, out double MaximumY, out double minimumY, out double section_maxY, out double section_minY, out double y_maxX, out double y_minX,
                        out double x_maxY, out double x_minY, out double x_maxX, out double x_minX);

                    double c = (-_e0 / _phi);
                    if (_phi > 0)
                    {
                        minimumY = y_maxX - section_minY; // Height of compressed conctrete
                        designResults.x = c - section_minY;
                    }
                    else
                    {
                        minimumY = section_maxY - y_minX; // Height of compressed conctrete
                        designResults.x = section_maxY - c;
                    }


                    designResults.UnderTension = designResults.x <= 0;
                    designResults.UnderCompression = designResults.x >= MaximumY;

                    if (!designResults.UnderTension && !designResults.UnderCompression)
                        designResults.x_d = designResults.x / minimumY;
                }

                // Maps each reinforcement polygon to a catalogue bar; index counts reinforcement
                // polygons only.
                double areaPlaced = 0;
                int index = 0;
                foreach (var pol in currentAnalysisModel.Polygons)
                {
                    if (pol.IsReinforcement)
                    {
                        // The needed bar area comes from the radius of the polygon's first
                        // segment, treated as a circle.
                        var r = pol.Segments[0].Radius;
                        var area = Math.PI * r * r;
                        designResults.NeededReinforcementAreas.Add(area);

                        int indexOfBar = 0;
                        foreach (var BarOption in ReinforcementRebars)
                        {
                            var BarOptionArea = BarOption.Diameter * BarOption.Diameter * Math.PI / 4;
                            // The first option at least as large wins, with a tiny tolerance so
                            // equal areas match.
                            if (Math.Abs(BarOptionArea - area) <= 0.0000000000000001 || BarOptionArea >= area)
                            {
                                designResults.PlacedReinforcements.Add(BarOption.Clone());

                                areaPlaced += BarOptionArea;
                                break;
                            }
                            else if (indexOfBar == ReinforcementRebars.Count - 1)
                            {
                                // No option is large enough: the last one is placed anyway, the
                                // bar's index is recorded and the design is flagged inadequate.
                                designResults.ReinforcementsWithProblem.Add(index);

                                designResults.PlacedReinforcements.Add(BarOption.Clone());
                                areaPlaced += BarOptionArea;
                                designResults.adequate = false;
                            }
                            indexOfBar++;
                        }
                        index++;
                    }
                }
                designResults.reinforcementRatioPlaced = areaPlaced / concreteArea;
                // Rounding bars up to catalogue sizes can push the placed ratio above the maximum
                // even when the needed ratio is below it.
                if (designResults.reinforcementRatioPlaced > maxReinfRatio)
                {
                    designResults.PlacedReinforcementExceedsMaximumRatio = true;
                    designResults.adequate = false;
                }

            }
            else if (functionToSolve(deltaMaxSup) > 0)
            {

                // Reached when neither a root nor spare capacity at delta 0 was found and
                // utilization at the maximum ratio still exceeds the limit.
                designResults.MaximumReinforcementRatioIsNotEnough = true;
                designResults.adequate = false;
            }

            sw.Stop();

            return designResults;
        }

        /// <summary>
        /// Evaluates the existing reinforcement at scale factor 1, without the initial polygon step
        /// used by Design, and returns its placed ratio through RatioPlaced.
        /// </summary>
        public ReinforcementCheckResultsForLC Check(LoadCaseNMM lCase, out double RatioPlaced)
        {
            ReinforcementCheckResultsForLC res = new ReinforcementCheckResultsForLC(lCase.Name);

            solver = new Solver();

            initAnalysisModel = (AnalysisModel) analysisModel.Clone();


            solver.FindReinfArea(initAnalysisModel, out var reinfArea_LastIter, out var reinfArea_PostedByDesigner);

            double concreteArea = solver.FindConcreteArea(initAnalysisModel);

            Ned = lCase.N;
            Myed = lCase._My;
            Mzed = lCase.Mz;


            currentAnalysisModel = (AnalysisModel)initAnalysisModel.Clone();
            solver.analysisModel = currentAnalysisModel;



            RatioPlaced = (reinfArea_PostedByDesigner + reinfArea_LastIter) / concreteArea;

            double momentRatio = Interaction(1);


            double edNorm = Math.Sqrt(Ned * Ned + Myed*Myed + Mzed*Mzed);

            // A zero load gives ratio 0; Interaction already returns 0 for load magnitudes up to
            // 0.001.
            if (edNorm == 0)
            {
                res.Ratio = 0;
            }
            else
            {
                res.Ratio = momentRatio;
            }

            // No curve edge was crossed at this axial force, so the check fails whatever the
            // moments.
            if (outside_axial_force_limits)
            {
                res.adequate = false;
                res.outside_axial_force_limits = true;
            }
            else
            {
                res.adequate = res.Ratio <= initAnalysisModel.CalculationParams.UtilizationLimit_RCDesign;
                res.outside_axial_force_limits = false;
            }





            // Uses theta from the Interaction call above; the neutral-axis steps that follow
            // mirror Design.
            var Pols = solver.PreproccessingOfCrossSection(false, _theta, out var FirstCompressedY, out var FirstTensionedY);
            solver.FindConcreteSectionData(Pols, out var MaximumY, out var minimumY, out var section_maxY, out var section_minY, out var y_maxX, out var y_minX,
                out _,out _, out _, out _);

            double c = (-_e0 / _phi);
            if (_phi > 0)
            {
                minimumY = y_maxX - section_minY; // Height of compressed conctrete
                res.x = c - section_minY;
            }
            else
            {
                minimumY = section_maxY - y_minX; // Height of compressed conctrete
                res.x = section_maxY - c;
            }

            res.UnderTension = res.x <= 0;
            res.UnderCompression = res.x >= MaximumY;

            if (!res.UnderTension && !res.UnderCompression)
                res.x_d = res.x / minimumY;

            return res;
        }
    }
}
