/*
 * Describes a material by an ordered list of piecewise polynomial stress-strain segments
 * (constant, linear, quadratic or cubic), each defined by its two end points plus up to two extra
 * points that the Tools fitting routines turn into coefficients. A stress lookup scans the list
 * for the first segment whose strain range covers the strain and evaluates that segment's
 * polynomial. Other members use the same curve to find extreme stresses on interior segments, the
 * slope at zero strain and a yield stress. ShrinkStressStrainCurve merges neighbouring segments
 * that fit the same polynomial. A segment caches coefficients in a0..a3 only after
 * Get_a_coefficients runs, and Get_b_coefficients re-expresses them along strain = e0 + phi·t.
 */
using System;
using System.Collections.Generic;
using Geometry;

namespace SectionAnalysis
{
    /// <summary>
    /// Initially made for XmlSerializer...
    /// </summary>
    [Serializable]

    public class Material
    {
        public string name;
        public enum MaterialType
        {
            Concrete,
            Reinforcement,
            Other
        };
        public MaterialType Type = MaterialType.Other;
        /// <summary>
        /// Every lookup walks this list from the front and stops at the first segment whose
        /// [eStart, eEnd] holds the strain, so list order decides which segment owns a strain
        /// shared by two neighbours.
        /// </summary>
        public List<StressStrainSegment> StressStrainCurve = new List<StressStrainSegment>();
        // determines whether strains outside the stress strain curve are calculated with the first and last curve points
        public bool AllowStrainsOutsideCurve = true;
        public double ey_Reinforcement;
        public bool confined;
        public double fc;
        public double fy;
        /// <summary>
        /// Filled by the field-writing FindMaxMinStresses overload and copied by Clone; they hold
        /// sentinel values until that overload has run on a curve with at least three segments.
        /// </summary>
        internal double MaxStress;

        internal double MaxStress_Strain;
        internal double MinStress;

        internal double MinStress_Strain;

        /// <summary>
        /// Convenience overload for callers that do not need to know whether the strain fell on a
        /// segment flagged as dummy.
        /// </summary>
        public double FindStressAtStrain(double e)
        {
            bool onDummySegment = false;
            return FindStressAtStrain(e, out onDummySegment);
        }

        /// <summary>
        /// finds stress at arbitary strain, can operate on only one strain value at a time
        /// </summary>
        /// <param name="e">
        /// strain
        ///</param>
        /// <returns>
        /// stress
        ///</returns>
        public double FindStressAtStrain(double e, out bool onDummySegment)
        {
            // Cleared first so that a strain not covered by any segment reports false together
            // with the zero stress returned at the end.
            onDummySegment = false;
            int i = 0;
            double a, b, c,n;
            foreach (StressStrainSegment ss in StressStrainCurve)
            {
                // Both bounds are inclusive, so a strain equal to the shared end of two segments
                // is evaluated on the earlier segment in the list.
                if (ss.eStart <= e && e <= ss.eEnd)
                {
                    // Flagged from either dummy marker, although the stress is still computed from
                    // that segment's own polynomial.
                    if (ss.dummyHardStiffness || ss.dummyZeroStress) onDummySegment = true;
                    switch (ss.Type)
                    {
                        // A constant segment takes its value from sStart only, and sEnd is not
                        // read.
                        case StressStrainSegmentType.Constant:
                            return ss.sStart;
                        case StressStrainSegmentType.Linear:
                            // The first output is used as the slope and the second as the
                            // intercept, so for a segment from (0, 0) to (0.002, 400) a strain of
                            // 0.001 gives 200.
                            Tools.FitToLinearCurve(ss.eStart, ss.sStart, ss.eEnd, ss.sEnd, out a, out b);
                            return a * e + b;
                        case StressStrainSegmentType.Quadratic:
                            // The fit passes through the two end points and the third point (e3,
                            // s3), and its outputs are used in the order e² coefficient, e
                            // coefficient, constant.
                            Tools.FitToQuadraticCurve(ss.eStart, ss.sStart, ss.eEnd, ss.sEnd, ss.e3, ss.s3, out a, out b, out c);
                            return a * e * e + b * e + c;
                        case StressStrainSegmentType.Cubic:
                            // The four points define the cubic, and its outputs are used in
                            // descending powers of strain.
                            Tools.FitToCubicCurve(ss.eStart, ss.sStart, ss.eEnd, ss.sEnd, ss.e3, ss.s3, ss.e4, ss.s4, out a, out b, out c,out n);
                            return a * e * e * e + b * e * e + c * e + n;
                    }
                }
                i++;
            }
            // Reached for an empty curve or a strain outside every segment;
            // AllowStrainsOutsideCurve is not consulted here, so such strains read as zero stress.
            return 0.0;
        }

        /// <summary>
        /// Stores the largest and smallest stresses of the curve, with their strains, in the
        /// MaxStress/MinStress fields, checking segment end points and any interior turning point
        /// of quadratic or cubic segments.
        /// </summary>
        internal void FindMaxMinStresses()
        {
            // Sentinel starting values: with fewer than three segments no segment is examined, and
            // these extremes and zero strains are what remains.
            MaxStress = Double.MinValue;
            MinStress = Double.MaxValue;
            MaxStress_Strain = 0;
            MinStress_Strain = 0;

            int i = 0;
            double a, b, c, c0;
            double d;
            double sumRoot0, Sumroot;
            double c00;
            double vertex;

            foreach (StressStrainSegment ss in StressStrainCurve)
            {
                // The first and last segments of the list are left out of the search.
                if (i > 0 && i < (StressStrainCurve.Count - 1))
                {
                    if (ss.sStart > MaxStress)
                    {
                        MaxStress = ss.sStart;
                        MaxStress_Strain = ss.eStart;
                    }
                    if (ss.sEnd > MaxStress)
                    {
                        MaxStress = ss.sEnd;
                        MaxStress_Strain = ss.eEnd;
                    }
                    if (ss.sStart < MinStress)
                    {
                        MinStress = ss.sStart;
                        MinStress_Strain = ss.eStart;
                    }
                    if (ss.sEnd < MinStress)
                    {
                        MinStress = ss.sEnd;
                        MinStress_Strain = ss.eEnd;
                    }                 
                    if (ss.Type == StressStrainSegmentType.Quadratic)
                    {
                        Tools.FitToQuadraticCurve(ss.eStart, ss.sStart, ss.eEnd, ss.sEnd, ss.e3, ss.s3, out a, out b, out c);
                        // A quadratic a·e² + b·e + c turns where its derivative 2a·e + b is zero;
                        // if a is zero the division yields an infinity or NaN, which fails the
                        // range test below, so the segment is handled by its end points alone.
                        vertex = -b / (2 * a);
                        // A turning point outside the segment's own strain range is ignored,
                        // because the curve does not use this polynomial there.
                        if (vertex >= ss.eStart && vertex <= ss.eEnd)
                        {
                            double vertexResult = a * vertex * vertex + b * vertex + c;
                            if (vertexResult > MaxStress)
                            {
                                MaxStress = vertexResult;
                                MaxStress_Strain = vertex;
                            }
                            if (vertexResult < MinStress)
                            {
                                MinStress = vertexResult;
                                MinStress_Strain = vertex;
                            }
                        }
                    }
                    else if (ss.Type == StressStrainSegmentType.Cubic)
                    {
                        // The outputs are named so that d is the cubic coefficient, a the
                        // quadratic, b the linear and c the constant term of the fitted
                        // polynomial.
                        Tools.FitToCubicCurve(ss.eStart, ss.sStart, ss.eEnd, ss.sEnd, ss.e3, ss.s3, ss.e4, ss.s4, out d, out a, out b, out c);

                        // Discriminant of the derivative 3d·e² + 2a·e + b = 0; for d = 1, a = 0, b
                        // = -3 it is 0 + 36 = 36, giving turning points at (0 ± 6) / 6 = ±1.
                        sumRoot0 = 4 * a * a - 12 * d * b;
                        // A zero discriminant gives a single repeated critical point, and a
                        // negative one (not handled below) means the cubic is monotonic, so the
                        // end points already checked hold the extremes.
                        if (sumRoot0 == 0)
                        {
                            double criticalC0 = -a / (3 * d);
                            double result = d * criticalC0 * criticalC0 * criticalC0 + a * criticalC0 * criticalC0 + b * criticalC0 + c;
                            if (criticalC0 >= ss.eStart && criticalC0 <= ss.eEnd)
                            {
                                if (result > MaxStress)
                                {
                                    MaxStress = result;
                                    MaxStress_Strain = criticalC0;
                                }
                                if (result < MinStress)
                                {
                                    MinStress = result;
                                    MinStress_Strain = criticalC0;
                                }
                            }
                        }
                        else if (sumRoot0 > 0)
                        {

                            Sumroot = Math.Sqrt(sumRoot0);
                            // Each real root of the derivative is evaluated on the cubic and
                            // counts only if it lies inside the segment's strain range.
                            c0 = (-2 * a + Sumroot) / (6 * d);

                            double C0result = d * c0 * c0 * c0 + a * c0 * c0 + b * c0 + c;

                            if (c0 >= ss.eStart && c0 <= ss.eEnd)
                            {

                                if (C0result > MaxStress)
                                {
                                    MaxStress = C0result;
                                    MaxStress_Strain = c0;
                                }
                                if (C0result < MinStress)
                                {
                                    MinStress = C0result;
                                    MinStress_Strain = c0;
                                }
                            }

                            c00 = (-2 * a - Sumroot) / (6 * d);
                            double C00result = d * c00 * c00 * c00 + a * c00 * c00 + b * c00 + c;

                            if (c00 >= ss.eStart && c00 <= ss.eEnd)
                            {

                                if (C00result > MaxStress)
                                {
                                    MaxStress = C00result;
                                    MaxStress_Strain = c00;

                                }
                                if (C00result < MinStress)
                                {
                                    MinStress = C00result;
                                    MinStress_Strain = c00;
                                }
                            }
                        }
                    }
                }
                i++;
            }
        }

        /// <summary>
        /// Performs the same search as the overload above but writes the results to the out
        /// parameters, leaving the material's own MaxStress/MinStress fields unchanged.
        /// </summary>
        internal void FindMaxMinStresses(out double _MaxStress, out double _MaxStress_Strain, out double _MinStress, out double _MinStress_Strain)
        {
            _MaxStress = Double.MinValue;
            _MinStress = Double.MaxValue;
            _MaxStress_Strain = 0;
            _MinStress_Strain = 0;

            int i = 0;
            double a, b, c, c0;
            double d;
            double sumRoot0, Sumroot;
            double c00;
            double vertex;

            foreach (StressStrainSegment ss in StressStrainCurve)
            {
                if (i > 0 && i < (StressStrainCurve.Count - 1))
                {
                    if (ss.sStart > _MaxStress)
                    {
                        _MaxStress = ss.sStart;
                        _MaxStress_Strain = ss.eStart;
                    }
                    if (ss.sEnd > _MaxStress)
                    {
                        _MaxStress = ss.sEnd;
                        _MaxStress_Strain = ss.eEnd;
                    }
                    if (ss.sStart < _MinStress)
                    {
                        _MinStress = ss.sStart;
                        _MinStress_Strain = ss.eStart;
                    }
                    if (ss.sEnd < _MinStress)
                    {
                        _MinStress = ss.sEnd;
                        _MinStress_Strain = ss.eEnd;
                    }
                    if (ss.Type == StressStrainSegmentType.Quadratic)
                    {
                        Tools.FitToQuadraticCurve(ss.eStart, ss.sStart, ss.eEnd, ss.sEnd, ss.e3, ss.s3, out a, out b, out c);
                        vertex = -b / (2 * a);
                        if (vertex >= ss.eStart && vertex <= ss.eEnd)
                        {
                            double vertexResult = a * vertex * vertex + b * vertex + c;
                            if (vertexResult > _MaxStress)
                            {
                                _MaxStress = vertexResult;
                                _MaxStress_Strain = vertex;
                            }
                            if (vertexResult < _MinStress)
                            {
                                _MinStress = vertexResult;
                                _MinStress_Strain = vertex;
                            }
                        }
                    }
                    else if (ss.Type == StressStrainSegmentType.Cubic)
                    {
                        Tools.FitToCubicCurve(ss.eStart, ss.sStart, ss.eEnd, ss.sEnd, ss.e3, ss.s3, ss.e4, ss.s4, out d, out a, out b, out c);

                        sumRoot0 = 4 * a * a - 12 * d * b;
                        if (sumRoot0 == 0)
                        {
                            double criticalC0 = -a / (3 * d);
                            double result = d * criticalC0 * criticalC0 * criticalC0 + a * criticalC0 * criticalC0 + b * criticalC0 + c;
                            if (criticalC0 >= ss.eStart && criticalC0 <= ss.eEnd)
                            {
                                if (result > _MaxStress)
                                {
                                    _MaxStress = result;
                                    _MaxStress_Strain = criticalC0;
                                }
                                if (result < _MinStress)
                                {
                                    _MinStress = result;
                                    _MinStress_Strain = criticalC0;
                                }
                            }
                        }
                        else if (sumRoot0 > 0)
                        {

                            Sumroot = Math.Sqrt(sumRoot0);
                            c0 = (-2 * a + Sumroot) / (6 * d);

                            double C0result = d * c0 * c0 * c0 + a * c0 * c0 + b * c0 + c;

                            if (c0 >= ss.eStart && c0 <= ss.eEnd)
                            {

                                if (C0result > _MaxStress)
                                {
                                    _MaxStress = C0result;
                                    _MaxStress_Strain = c0;
                                }
                                if (C0result < _MinStress)
                                {
                                    _MinStress = C0result;
                                    _MinStress_Strain = c0;
                                }
                            }

                            c00 = (-2 * a - Sumroot) / (6 * d);
                            double C00result = d * c00 * c00 * c00 + a * c00 * c00 + b * c00 + c;

                            if (c00 >= ss.eStart && c00 <= ss.eEnd)
                            {
                                if (C00result > _MaxStress)
                                {
                                    _MaxStress = C00result;
                                    _MaxStress_Strain = c00;

                                }
                                if (C00result < _MinStress)
                                {
                                    _MinStress = C00result;
                                    _MinStress_Strain = c00;
                                }
                            }
                        }
                    }
                }
                i++;
            }
        }

        /// <summary>
        /// Reports the dummyZeroStress flag of the first segment covering the strain, so at a
        /// shared boundary the earlier segment decides; strains outside every segment give false.
        /// </summary>
        internal bool BelongsToZeroStressDummySegment(double strain)
        {
            foreach (StressStrainSegment ss in StressStrainCurve)
            {
                if (strain >= ss.eStart && strain <= ss.eEnd)
                {
                    return ss.dummyZeroStress;
                }
            }
            return false;
        }

        /// <summary>
        /// Returns the linear coefficient of the polynomial of the segment that crosses zero
        /// strain, which is the slope of the stress-strain curve at zero strain.
        /// </summary>
        internal double FindPostiveElasticityModulus()
        {
            double Es = 0; // elasticity modulus
            double a, b, c, d, n;
            // first find Es for strains greater than zero
            foreach (StressStrainSegment ss in StressStrainCurve)
            {
                // A segment starting at or below zero and ending above it is taken; if several
                // qualify, the last one in the list sets Es.
                if (ss.eStart <= 0 && ss.eEnd > 0)
                {
                    if (ss.Type == StressStrainSegmentType.Constant)
                    {
                        Es = 0; // Es becomes zero -> there is no line to elasticity modulus
                    }
                    else if (ss.Type == StressStrainSegmentType.Linear)
                    {
                        // Here the first output lands in b and is the one kept; it is the slope by
                        // the same order of outputs that FindStressAtStrain evaluates as a·e + b.
                        Tools.FitToLinearCurve(ss.eStart, ss.sStart, ss.eEnd, ss.sEnd, out b, out a); // calculate line general formula from points: y = ax + b -> variable a = elasticity modulus
                        Es = b;
                    }
                    else if (ss.Type == StressStrainSegmentType.Quadratic)
                    {
                        // The second output of the quadratic fit is its linear coefficient, so c
                        // holds the slope at zero strain.
                        Tools.FitToQuadraticCurve(ss.eStart, ss.sStart, ss.eEnd, ss.sEnd, ss.e3, ss.s3, out d, out c, out n);
                        Es = c;
                    }
                    else if (ss.Type == StressStrainSegmentType.Cubic)
                    {
                        // With outputs in descending powers, b receives the linear coefficient of
                        // the cubic, its slope at zero strain.
                        Tools.FitToCubicCurve(ss.eStart, ss.sStart, ss.eEnd, ss.sEnd, ss.e3, ss.s3, ss.e4, ss.s4, out d, out c, out b, out a);
                        Es = b;
                    }
                }
            }
            // A zero after the first pass means either no segment crosses into positive strain or
            // the one found is constant, so segments reaching zero from the negative side are
            // tried.
            if (Es == 0)// find Es for strains less than zero
            {
                foreach (StressStrainSegment ss2 in StressStrainCurve)
                {
                    if (ss2.eStart < 0 && ss2.eEnd >= 0)
                    {
                        // The segment is mirrored through the origin, negating every strain and
                        // stress and swapping start and end so eStart stays below eEnd; the
                        // mirrored curve -s(-e) has the same slope at zero as the original, so the
                        // same coefficient extraction applies.
                        StressStrainSegment ss = new StressStrainSegment(0, ss2.BelongsToMaterial, -ss2.eEnd, -ss2.sEnd, -ss2.eStart, -ss2.sStart, -ss2.e3, -ss2.s3, -ss2.e4, -ss2.s4, ss2.Type);
                        if (ss.Type == StressStrainSegmentType.Constant)
                        {
                            Es = 0; // Es becomes zero -> there is no line to elasticity modulus
                        }
                        else if (ss.Type == StressStrainSegmentType.Linear)
                        {
                            Tools.FitToLinearCurve(ss.eStart, ss.sStart, ss.eEnd, ss.sEnd, out b, out a); // calculate line general formula from points: y = ax + b -> variable a = elasticity modulus
                            Es = b;
                        }
                        else if (ss.Type == StressStrainSegmentType.Quadratic)
                        {
                            Tools.FitToQuadraticCurve(ss.eStart, ss.sStart, ss.eEnd, ss.sEnd, ss.e3, ss.s3, out d, out c, out n);
                            Es = c;
                        }
                        else if (ss.Type == StressStrainSegmentType.Cubic)
                        {
                            Tools.FitToCubicCurve(ss.eStart, ss.sStart, ss.eEnd, ss.sEnd, ss.e3, ss.s3, ss.e4, ss.s4, out d, out c, out b, out a);
                            Es = b;
                        }
                    }
                }
            }
            return Es;
        }

        /// <summary>
        /// Two segments match when they are of the same type and their polynomial coefficients
        /// agree within an absolute tolerance.
        /// </summary>
        private bool SegmentsHaveSameCoefficients(StressStrainSegment s1, StressStrainSegment s2)
        {
            // Recomputes and overwrites the cached a0..a3 of both segments as a side effect, so
            // the comparison always uses coefficients fitted from the current points.
            s1.Get_a_coefficients();
            double a1 = s1.a0;
            double b1 = s1.a1;
            double c1 = s1.a2;
            double d1 = s1.a3;

            s2.Get_a_coefficients();
            double a2 = s2.a0;
            double b2 = s2.a1;
            double c2 = s2.a2;
            double d2 = s2.a3;

            // The tolerance is absolute, so it is tight for coefficients of large magnitude and
            // loose for very small ones.
            double epsilon = 0.00000001;

            if (s1.Type != s2.Type)
                return false;

            if (Math.Abs(a1 - a2) <= epsilon && Math.Abs(b1 - b2) <= epsilon && Math.Abs(c1 - c2) <= epsilon && Math.Abs(d1 - d2) <= epsilon)
                return true;
            else
                return false;
        }

        /// <summary>
        /// Replaces runs of neighbouring segments that share the same polynomial with one segment
        /// spanning the whole run, and renumbers indices from zero.
        /// </summary>
        public void ShrinkStressStrainCurve()
        {
            int[] Ns = new int[StressStrainCurve.Count];

            if (Ns.Length > 0) Ns[0] = 0;
            for (int i = 1; i < StressStrainCurve.Count; i++)
            {

                StressStrainSegment ss1 = StressStrainCurve[i - 1];
                StressStrainSegment ss2 = StressStrainCurve[i];
                if (SegmentsHaveSameCoefficients(ss1, ss2))
                    Ns[i] = Ns[i - 1];
                else
                    Ns[i] = Ns[i - 1] + 1;
            }
            List<StressStrainSegment> newStressStrainCurve = new List<StressStrainSegment>();
            // ii is a one-based position in the original list and always points at the first
            // segment of the run being merged.
            int ii = 1;
            int newIndex = 0;

            double new_eStart = 0, new_sStart = 0, new_eEnd = 0, new_sEnd = 0;
            while (ii <= StressStrainCurve.Count)
            {
                StressStrainSegment ss1 = StressStrainCurve[ii - 1];
                new_eStart = ss1.eStart;
                new_sStart = ss1.sStart;
                new_eEnd = ss1.eEnd;
                new_sEnd = ss1.sEnd;

                // The run grows while each following segment has the same coefficients as the
                // run's first segment; for two linear segments of slope 2 from 0 to 1 and 1 to 2
                // followed by a quadratic, the result is one linear segment from 0 to 2 and the
                // quadratic, with indices 0 and 1.
                for (int k = ii + 1; k <= StressStrainCurve.Count; k++)
                {
                    StressStrainSegment ss2 = StressStrainCurve[k - 1];
                    if (!SegmentsHaveSameCoefficients(ss2, StressStrainCurve[ii - 1]))
                        break;
                    else
                    {
                        ii++;
                        new_eEnd = ss2.eEnd;
                        new_sEnd = ss2.sEnd;
                    }
                }
                // Steps past the last segment absorbed into the run, so the next pass starts on
                // the first segment that differs.
                ii = ii + 1;

                // The merged segment keeps the first segment's type and its extra points e3/s3 and
                // e4/s4; these still lie on the shared polynomial, so refitting reproduces the
                // same curve over the wider range.
                StressStrainSegment new_ss = new StressStrainSegment(newIndex, ss1.BelongsToMaterial, new_eStart, new_sStart, new_eEnd, new_sEnd, ss1.e3, ss1.s3, ss1.e4, ss1.s4, ss1.Type);
                // Dummy flags also come from the run's first segment; the new segment's a0..a3
                // start at zero until Get_a_coefficients is called again.
                new_ss.dummyZeroStress = ss1.dummyZeroStress;
                new_ss.dummyHardStiffness = ss1.dummyHardStiffness;
                newIndex++;// index counter


                newStressStrainCurve.Add(new_ss);


            }

            // clear list
            StressStrainCurve.Clear();
            // populate it with new segments
            foreach (StressStrainSegment ssegm in newStressStrainCurve)
                StressStrainCurve.Add(ssegm.Clone());
        }

        /// <summary>
        /// Returns the end stress of the first segment that starts at or below zero strain and ends
        /// above it, or zero when no segment crosses zero.
        /// </summary>
        internal double FindYieldStress()
        {
            foreach (StressStrainSegment ss in StressStrainCurve)
            {
                if (ss.eStart <= 0 && ss.eEnd > 0)
                {
                    return ss.sEnd;
                }
            }
            return 0;
        } // end of FindYieldStress()

        /// <summary>
        /// Copies every field and rebuilds the curve from segment clones, so changing the copy's
        /// segments or list does not affect this material.
        /// </summary>
        public Material Clone()
        {
            Material mat = new Material();
            mat.name = this.name;
            mat.Type = this.Type;
            mat.MaxStress = this.MaxStress; ;
            mat.MinStress = this.MinStress; ;
            mat.MaxStress_Strain = this.MaxStress_Strain;
            mat.MinStress_Strain = this.MinStress_Strain;
            mat.AllowStrainsOutsideCurve = this.AllowStrainsOutsideCurve;
            mat.ey_Reinforcement = this.ey_Reinforcement;
            mat.confined = this.confined;
            mat.fc = this.fc;
            mat.fy = this.fy;

            foreach (StressStrainSegment ss in this.StressStrainCurve)
            {
                mat.StressStrainCurve.Add(ss.Clone());
            }
            return mat;
        }
    }

    [Serializable]

    public class StressStrainSegment
    {
        /// <summary>
        /// A segment covers strains from eStart to eEnd with stresses sStart and sEnd at those
        /// ends; e3/s3 is also used by quadratic and cubic fits, and e4/s4 only by cubic fits.
        /// </summary>
        public double eStart;
        public double sStart;
        public double eEnd;
        public double sEnd;
        public double e3;
        public double s3;
        public double e4;
        public double s4;
        public StressStrainSegmentType Type;
        public string BelongsToMaterial;
        /// <summary>
        /// Together with BelongsToMaterial this is the segment's identity for Equals;
        /// ShrinkStressStrainCurve renumbers it.
        /// </summary>
        public int index;
        /// <summary>
        /// Read by FindStressAtStrain, BelongsToZeroStressDummySegment and the copy paths; the
        /// constructor leaves both flags false.
        /// </summary>
        public bool dummyZeroStress;
        public bool dummyHardStiffness;

        /// <summary>
        /// coefficients of the e1-parameterized equation
        /// </summary>
        internal double a0, a1, a2, a3;

        /// <summary>
        /// Stores the points and type only; the a0..a3 coefficients stay zero until
        /// Get_a_coefficients is called.
        /// </summary>
        public StressStrainSegment(int _index, string _BelongsToMaterial, double _eStart, double _sStart, double _eEnd, double _sEnd, double _e3, double _s3, double _e4, double _s4, StressStrainSegmentType _Type)
        {
            index = _index;
            BelongsToMaterial = _BelongsToMaterial;
            eStart = _eStart;
            eEnd = _eEnd;
            sStart = _sStart;
            sEnd = _sEnd;
            e3 = _e3;
            s3 = _s3;
            e4 = _e4;
            s4 = _s4;
            Type = _Type;
        }

        /// <summary>
        /// Fills a0..a3 so that stress = a0 + a1·e + a2·e² + a3·e³ for this segment's type, with
        /// unused higher terms left at zero.
        /// </summary>
        public void Get_a_coefficients()
        {
            // Reset first so that a lower-order segment does not keep higher coefficients from an
            // earlier fit.
            a0 = 0; a1 = 0; a2 = 0; a3 = 0;
            if (Type == StressStrainSegmentType.Cubic)
            {
                Tools.FitToCubicCurve(eStart, sStart, eEnd, sEnd, e3, s3, e4, s4, out a3, out a2, out a1, out a0); // get s = a3*e*e*e + a2*e*e + a1*e + a0
            }
            else if (Type == StressStrainSegmentType.Quadratic)
            {
                Tools.FitToQuadraticCurve(eStart, sStart, eEnd, sEnd, e3, s3, out a2, out a1, out a0);
            }
            else if (Type == StressStrainSegmentType.Linear)
            {
                Tools.FitToLinearCurve(eStart, sStart, eEnd, sEnd, out a1, out a0);
            }
            else if (Type == StressStrainSegmentType.Constant)
            {
                // A constant segment is represented by sStart alone, and sEnd is ignored.
                a0 = sStart;
            }
        }

        /// <summary>
        /// Rewrites the cached polynomial in terms of t where strain = e0 + phi·t, by expanding and
        /// collecting powers of t; Get_a_coefficients must have run first. For a1 = 2 and other
        /// coefficients zero, e0 = 0.001 and phi = 0.5, this gives b0 = 0.002, b1 = 1, b2 = b3 = 0.
        /// </summary>
        public void Get_b_coefficients(double e0, double phi, out double b0, out double b1, out double b2, out double b3)
        {

            b0 = a0 + a1 * e0 + a2 * e0 * e0 + a3 * e0 * e0 * e0;
            b1 = 3 * a3 * e0 * e0 * phi + 2 * a2 * e0 * phi + a1 * phi;
            b2 = 3 * a3 * e0 * phi * phi + a2 * phi * phi;
            b3 = a3 * phi * phi * phi;
        }

        /// <summary>
        /// Equality depends only on material name and index, not on the strain or stress values,
        /// and requires the exact StressStrainSegment type.
        /// </summary>
        public override bool Equals(object obj)
        {
            if (obj.GetType() == typeof(StressStrainSegment))
            {
                StressStrainSegment isSame = (StressStrainSegment)obj;
                if (isSame.BelongsToMaterial == this.BelongsToMaterial && isSame.index == index)
                    return true;
            }
            return false;
        }

        /// <summary>
        /// Copies the cached coefficients and dummy flags as well, so a clone needs no new call to
        /// Get_a_coefficients while the points stay unchanged.
        /// </summary>
        public StressStrainSegment Clone()
        {
            StressStrainSegment s = new StressStrainSegment(index, BelongsToMaterial, eStart, sStart, eEnd, sEnd, e3, s3,
                e4, s4, Type);
            s.a0 = a0;
            s.a1 = a1;
            s.a2 = a2;
            s.a3 = a3;
            s.dummyZeroStress = this.dummyZeroStress;
            s.dummyHardStiffness = this.dummyHardStiffness;
            return s;
        }
    }

}
