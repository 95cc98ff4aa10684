using System;
using System.Collections.Generic;
using System.Linq;
using Geometry;
using Parameters;
using Results;

namespace SectionAnalysis
{
    /// <summary>
    /// Section solver over an AnalysisModel. The section is cut into strips at a neutral-axis angle
    /// theta (CLPolygonsCreator, in the system turned by theta), the stresses of a strain plane
    /// e = e0 + phi * y' are integrated over them (Integrator, StressResultants), and the ultimate
    /// strain planes of the design code are searched for an axial force (BrentRootFinder).
    /// Tension is positive. My = ∫σ y dA and Mz = ∫σ x dA, about the point where the loads act
    /// (CalculationParams.LoadsApplicationPoint).
    /// </summary>
    public class Solver
    {
        /// <summary>
        /// The model the solver works on. analysisModel is the same model under its other name.
        /// </summary>
        public AnalysisModel _analysisModel;
        public AnalysisModel analysisModel
        {
            get { return _analysisModel; }
            set { _analysisModel = value; }
        }

        #region Interaction

        /// <summary>
        /// The closed My-Mz interaction curve at axial force N, one point per neutral-axis angle
        /// (CalculationParams.Interaction_RC_code_thetaIterations over a full turn), each with the
        /// ultimate strain plane that resists N. The planes run through the code's pivots: the
        /// lowest bar at esu, the most compressed concrete fibre at ecu, and for a section wholly
        /// in compression the point at (1 - ec2/ecu) of the height at ec2. The first point is
        /// repeated at the end with theta 2π, so that the angles between neighbours interpolate;
        /// the side that closes the curve then has no length. An angle at which N lies beyond the
        /// section's axial capacity gives no point.
        /// </summary>
        public SingleInteractionCurveMM.InteractionMM Interaction_RCcodeBased_MM(double N)
        {
            SingleInteractionCurveMM.InteractionMM curve = new SingleInteractionCurveMM.InteractionMM();
            List<Material> materials = PreparedMaterials();
            AnalysisParameters_ConcreteData concrete = _analysisModel.AnalysisParams.AnalysisParams_ConcreteData;
            double esu = _analysisModel.AnalysisParams.AnalysisParams_ReinforcementData.esu;
            LoadsPoint(materials, concrete.ec2, out double xr, out double yr);
            int n = Math.Max(1, _analysisModel.CalculationParams.Interaction_RC_code_thetaIterations);
            for (int k = 0; k <= n; k++)
            {
                double theta = 2 * Math.PI * k / n;
                List<CurviLinearPolygon> pols = PreproccessingOfCrossSection(false, theta, out double yTop, out double yBar);
                FindConcreteSectionData(pols, out _, out _, out _, out double yBot, out _, out _, out _, out _, out _, out _);
                double e0 = 0, phi = 0;
                Func<double, double> axialForce = r =>
                {
                    UltimatePlane(r, yTop, yBar, yBot, concrete.ecu, concrete.ec2, esu, out e0, out phi);
                    Resultants(pols, materials, e0, phi, out double Nr, out _, out _);
                    return Nr;
                };
                double Nmax = axialForce(0), Nmin = axialForce(3);
                BrentRootFinder finder = new BrentRootFinder();
                finder.toly = _analysisModel.CalculationParams.RelativeTargetError * Math.Abs(Nmax - Nmin);
                if (!finder.zbrent(r => axialForce(r) - N, 0, 3, out double root))
                    continue;
                UltimatePlane(root, yTop, yBar, yBot, concrete.ecu, concrete.ec2, esu, out e0, out phi);
                Resultants(pols, materials, e0, phi, out double Nres, out double My_t, out double Mz_t);
                // Back from the turned system: x = x'cos - y'sin, y = x'sin + y'cos.
                double s = Math.Sin(theta), c = Math.Cos(theta);
                curve.My_values.Add(s * Mz_t + c * My_t - Nres * yr);
                curve.Mz_values.Add(c * Mz_t - s * My_t - Nres * xr);
                curve.e0s.Add(e0);
                curve.phis.Add(phi);
                curve.thetas.Add(theta);
            }
            return curve;
        }

        /// <summary>
        /// The ultimate strain plane for r from 0 (uniform tension esu) to 3 (uniform compression
        /// ec2): r to 1 turns the plane about the lowest bar at esu until the top fibre reaches
        /// ecu; r to 2 turns it about the top fibre at ecu until the bottom fibre reaches 0; r to
        /// 3 turns it about the point at ec2 until the whole section has ec2.
        /// </summary>
        private static void UltimatePlane(double r, double yTop, double yBar, double yBot, double ecu, double ec2, double esu, out double e0, out double phi)
        {
            double yA, eA, yB, eB;
            if (r <= 1)
            {
                yA = yBar; eA = esu; yB = yTop; eB = esu + r * (ecu - esu);
            }
            else if (r <= 2)
            {
                double eBarAtEnd = ecu * (yBar - yBot) / (yTop - yBot);
                yA = yTop; eA = ecu; yB = yBar; eB = esu + (r - 1) * (eBarAtEnd - esu);
            }
            else
            {
                yA = yTop - (1 - ec2 / ecu) * (yTop - yBot); eA = ec2; yB = yBot; eB = (r - 2) * ec2;
            }
            if (Math.Abs(yB - yA) < GeometricParameters.ZeroDist)
            {
                phi = 0;
                e0 = (eA + eB) / 2;
                return;
            }
            phi = (eB - eA) / (yB - yA);
            e0 = eA - phi * yA;
        }

        /// <summary>
        /// The point the loads act at: the axes origin, the centroid of the concrete, or the
        /// plastic centre (where the resultant of a uniform strain ec2 acts).
        /// </summary>
        private void LoadsPoint(List<Material> materials, double ec2, out double x, out double y)
        {
            x = 0;
            y = 0;
            CalculationParameters.Loads_Application_Point point = _analysisModel.CalculationParams.LoadsApplicationPoint;
            if (point == CalculationParameters.Loads_Application_Point.Centroid)
            {
                double A = 0, Sx = 0, Sy = 0;
                foreach (CurviLinearPolygon cl in Strips(_analysisModel.Polygons.Where(p => !p.IsReinforcement).ToList(), 0, false))
                {
                    double[,] I = Integrator.I(cl, false);
                    A += I[0, 0];
                    Sy += I[0, 1];
                    Sx += I[1, 0];
                }
                if (A != 0)
                {
                    x = Sx / A;
                    y = Sy / A;
                }
            }
            else if (point == CalculationParameters.Loads_Application_Point.PlasticCenter)
            {
                Resultants(Strips(_analysisModel.Polygons, 0, false), materials, ec2, 0, out double N, out double My, out double Mz);
                if (N != 0)
                {
                    x = Mz / N;
                    y = My / N;
                }
            }
        }

        #endregion

        #region Stress resultants

        /// <summary>
        /// N, My and Mz (in the turned system of the strips) of the strain plane e0 + phi * y'.
        /// Each strip is cut where the strain crosses an end of its material's curve segments, so
        /// that one polynomial holds on each piece; a piece whose strain lies off the curve has no
        /// stress.
        /// </summary>
        public void Resultants(List<CurviLinearPolygon> pols, List<Material> materials, double e0, double phi, out double N, out double My, out double Mz)
        {
            StressResultants sr = new StressResultants { Materials = materials, e0 = e0, phi = phi };
            N = 0;
            My = 0;
            Mz = 0;
            foreach (CurviLinearPolygon cl in pols)
            {
                foreach (CurviLinearPolygon piece in Pieces(cl, materials[cl.MaterialIndex], e0, phi))
                {
                    sr.Get_b_values(piece);
                    sr.Integrations(piece, false);
                    N += sr.Nx_j(piece);
                    My += sr.My_j(piece);
                    Mz += sr.Mz_j(piece);
                }
            }
        }

        private static IEnumerable<CurviLinearPolygon> Pieces(CurviLinearPolygon cl, Material mat, double e0, double phi)
        {
            if (cl.IsReinforcementAndHandleAsConcLoad)
            {
                yield return cl;
                yield break;
            }
            double y1 = cl.Point1.y, y3 = cl.Point3.y;
            List<double> cuts = new List<double> { y1, y3 };
            if (phi != 0)
            {
                foreach (StressStrainSegment s in mat.StressStrainCurve)
                {
                    foreach (double e in new[] { s.eStart, s.eEnd })
                    {
                        double y = (e - e0) / phi;
                        if (y > y1 && y < y3 && !cuts.Contains(y)) cuts.Add(y);
                    }
                }
            }
            cuts.Sort();
            for (int i = 1; i < cuts.Count; i++)
            {
                double strain = e0 + phi * (cuts[i - 1] + cuts[i]) / 2;
                int index = mat.StressStrainCurve.FindIndex(s => s.eStart <= strain && strain <= s.eEnd);
                if (index < 0) continue;
                CurviLinearPolygon piece = cuts.Count == 2 ? cl : Cut(cl, cuts[i - 1], cuts[i]);
                piece.MaterialSegmentIndex = index;
                yield return piece;
            }
        }

        /// <summary>
        /// The part of a strip between the heights ya and yb.
        /// </summary>
        private static CurviLinearPolygon Cut(CurviLinearPolygon cl, double ya, double yb)
        {
            CurviLinearPolygon piece = new CurviLinearPolygon();
            piece.MaterialIndex = cl.MaterialIndex;
            piece.IsBackground = cl.IsBackground;
            piece.LeftSideCurved = cl.LeftSideCurved;
            piece.RightSideCurved = cl.RightSideCurved;
            if (cl.LeftArcCenter != null) piece.LeftArcCenter = cl.LeftArcCenter.Clone();
            if (cl.RightArcCenter != null) piece.RightArcCenter = cl.RightArcCenter.Clone();
            piece.Point1 = new Point(XOnSide(cl.Point1, cl.Point4, cl.LeftSideCurved, cl.LeftArcCenter, ya, -1), ya);
            piece.Point2 = new Point(XOnSide(cl.Point2, cl.Point3, cl.RightSideCurved, cl.RightArcCenter, ya, 1), ya);
            piece.Point3 = new Point(XOnSide(cl.Point2, cl.Point3, cl.RightSideCurved, cl.RightArcCenter, yb, 1), yb);
            piece.Point4 = new Point(XOnSide(cl.Point1, cl.Point4, cl.LeftSideCurved, cl.LeftArcCenter, yb, -1), yb);
            piece.CalculateD5D6();
            return piece;
        }

        /// <summary>
        /// x of a strip side from a (bottom) to b (top) at height y. An arc side keeps to one side
        /// of its centre between the heights where a strip is cut; a side that spans a whole half
        /// circle (a full circle's strip) is the left half on the left and the right half on the
        /// right.
        /// </summary>
        private static double XOnSide(Point a, Point b, bool curved, Point center, double y, int halfOfFullCircle)
        {
            if (!curved) return a.x + (b.x - a.x) * (y - a.y) / (b.y - a.y);
            double r = Tools.DistanceBetweenPoints(center, a);
            double dx = Math.Sqrt(Math.Max(0, r * r - (y - center.y) * (y - center.y)));
            double side = a.x + b.x - 2 * center.x;
            int sign = Math.Abs(side) > GeometricParameters.ZeroDist ? Math.Sign(side) : halfOfFullCircle;
            return center.x + sign * dx;
        }

        /// <summary>
        /// Copies of the model's materials, ready for integration: a material that allows strains
        /// outside its curve gets a constant segment at each end that carries the end stress on.
        /// </summary>
        private List<Material> PreparedMaterials()
        {
            List<Material> materials = new List<Material>();
            foreach (Material m in _analysisModel.Materials)
            {
                Material mat = m.Clone();
                List<StressStrainSegment> curve = mat.StressStrainCurve;
                if (mat.AllowStrainsOutsideCurve && curve.Count > 0)
                {
                    StressStrainSegment first = curve.OrderBy(s => s.eStart).First();
                    StressStrainSegment last = curve.OrderBy(s => s.eEnd).Last();
                    curve.Insert(0, new StressStrainSegment(-1, mat.name, -1, first.sStart, first.eStart, first.sStart, 0, 0, 0, 0, StressStrainSegmentType.Constant));
                    curve.Add(new StressStrainSegment(curve.Count, mat.name, last.eEnd, last.sEnd, 1, last.sEnd, 0, 0, 0, 0, StressStrainSegmentType.Constant));
                }
                foreach (StressStrainSegment s in curve) s.Get_a_coefficients();
                materials.Add(mat);
            }
            return materials;
        }

        #endregion

        #region Section data

        /// <summary>
        /// The strips of the model's section at the neutral-axis angle theta, in the system turned
        /// by theta; firstCompressedY is the top of the concrete there and firstTensionedY the
        /// lowest bar centre (the bottom of the concrete when there are no bars).
        /// </summary>
        public List<CurviLinearPolygon> PreproccessingOfCrossSection(bool parallel, double theta, out double firstCompressedY, out double firstTensionedY)
        {
            List<CurviLinearPolygon> pols = Strips(_analysisModel.Polygons, theta, parallel);
            FindConcreteSectionData(pols, out _, out _, out firstCompressedY, out _, out _, out firstTensionedY, out _, out _, out _, out _);
            return pols;
        }

        /// <summary>
        /// Extents of the strips: section_maxY/section_minY of the concrete and MaximumY its
        /// height; y_maxX/y_minX of the bar centres and minimumY the height between them;
        /// x_maxX/x_minX of the concrete and x_maxY/x_minY of the bar centres. The bar values are
        /// those of the concrete when there are no bars.
        /// </summary>
        public void FindConcreteSectionData(List<CurviLinearPolygon> pols, out double MaximumY, out double minimumY, out double section_maxY, out double section_minY,
            out double y_maxX, out double y_minX, out double x_maxY, out double x_minY, out double x_maxX, out double x_minX)
        {
            List<CurviLinearPolygon> concrete = pols.Where(cl => !IsBar(cl)).ToList();
            List<Point> bars = pols.Where(IsBar).Select(cl => cl.RightArcCenter).ToList();
            section_maxY = concrete.Select(cl => cl.Point3.y).DefaultIfEmpty(0).Max();
            section_minY = concrete.Select(cl => cl.Point1.y).DefaultIfEmpty(0).Min();
            List<double> xs = concrete.SelectMany(cl => new[] { cl.Point1.x, cl.Point2.x, cl.Point3.x, cl.Point4.x }).DefaultIfEmpty(0).ToList();
            x_maxX = xs.Max();
            x_minX = xs.Min();
            y_maxX = bars.Count > 0 ? bars.Max(p => p.y) : section_maxY;
            y_minX = bars.Count > 0 ? bars.Min(p => p.y) : section_minY;
            x_maxY = bars.Count > 0 ? bars.Max(p => p.x) : x_maxX;
            x_minY = bars.Count > 0 ? bars.Min(p => p.x) : x_minX;
            MaximumY = section_maxY - section_minY;
            minimumY = y_maxX - y_minX;
        }

        private bool IsBar(CurviLinearPolygon cl)
        {
            return _analysisModel.Materials[cl.MaterialIndex].Type == Material.MaterialType.Reinforcement;
        }

        private List<CurviLinearPolygon> Strips(List<Polygon> polygons, double theta, bool parallel)
        {
            CLPolygonsCreator creator = new CLPolygonsCreator();
            // A bar scaled to nothing carries nothing and has no strip.
            creator.Polygons = polygons.Where(p => !p.IsReinforcement || p.Segments[0].Radius > 0).ToList();
            creator.Create(theta, _analysisModel.CalculationParams.HandleReinforcementsAsPoints, parallel);
            return creator.CLPolygons;
        }

        /// <summary>
        /// Area of the section's polygons that are not reinforcement.
        /// </summary>
        public double FindConcreteArea(AnalysisModel m)
        {
            CLPolygonsCreator creator = new CLPolygonsCreator();
            creator.Polygons = m.Polygons.Where(p => !p.IsReinforcement).ToList();
            creator.Create(0, false, false);
            return creator.CLPolygons.Sum(cl => Integrator.I(cl, true)[0, 0]);
        }

        #endregion

        #region Reinforcement for design

        /// <summary>
        /// The polygons the design starts from: copies of the section's polygons, the bars as the
        /// designer placed them.
        /// </summary>
        public List<Polygon> FindInitialPolygonsForRCDesign(List<Polygon> polygons)
        {
            return polygons.Select(p => p.Clone()).ToList();
        }

        /// <summary>
        /// Copies of the polygons with each bar that the design may change (not
        /// KeepConstantDuringDesign) scaled by delta about its centre, so its area is delta² times
        /// the initial one.
        /// </summary>
        public List<Polygon> FindPolygonsAfterReinfScale(double delta, List<Polygon> initial)
        {
            List<Polygon> polygons = new List<Polygon>();
            foreach (Polygon polygon in initial)
            {
                Polygon scaled = polygon.Clone();
                if (scaled.IsReinforcement && !scaled.KeepConstantDuringDesign)
                {
                    Point c = scaled.Segments[0].ArcCenter;
                    foreach (Segment s in scaled.Segments)
                    {
                        s.P1 = new Point(c.x + delta * (s.P1.x - c.x), c.y + delta * (s.P1.y - c.y));
                        s.P2 = new Point(c.x + delta * (s.P2.x - c.x), c.y + delta * (s.P2.y - c.y));
                    }
                }
                polygons.Add(scaled);
            }
            return polygons;
        }

        /// <summary>
        /// Bar area of the model in two parts: the bars kept constant during design
        /// (areaLastIter) and the bars the design scales (areaPostedByDesigner).
        /// </summary>
        public void FindReinfArea(AnalysisModel m, out double areaLastIter, out double areaPostedByDesigner)
        {
            areaLastIter = 0;
            areaPostedByDesigner = 0;
            foreach (Polygon p in m.Polygons.Where(p => p.IsReinforcement))
            {
                double r = p.Segments[0].Radius;
                if (p.KeepConstantDuringDesign) areaLastIter += Math.PI * r * r;
                else areaPostedByDesigner += Math.PI * r * r;
            }
        }

        #endregion
    }
}
