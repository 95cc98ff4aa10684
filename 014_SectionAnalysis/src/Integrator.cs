using Geometry;
using System;

namespace SectionAnalysis
{
    public class Integrator
    {
        /// <summary>
        /// Incremented on every call to I, including calls that return early or reuse cached
        /// values; nothing in this class reads or resets it.
        /// </summary>
        public static int counter;

        /// <summary>
        /// Main Integration Method. It calculates the necessary integration constants for a CurviLinearPolygon.
        /// Integration results are cached by the CurviLinearPolygon, so the object-recalculation is performed only once.
        /// </summary>
        public static double[,] I(CurviLinearPolygon CLPol, bool OnlyAxialForce)
        {
            counter++;
            // Entries that a branch skips stay zero. With OnlyAxialForce that is [0,4] and all of
            // row 1, and no branch ever writes [1,4], which only the cache copy can fill.
            double[,] Integrations = new double[2, 5];

            // Setting up some necessary constants
            double b;
            // Only Point1.y and Point3.y are read: Point1 and Point2 are treated as lying on y =
            // y1 and Point4 and Point3 on y = y3, so the left chord runs from Point1 to Point4 and
            // the right chord from Point2 to Point3.
            double x1 = CLPol.Point1.x;
            double x2 = CLPol.Point2.x;
            double x3 = CLPol.Point3.x;
            double x4 = CLPol.Point4.x;
            double y1 = CLPol.Point1.y;
            double y3 = CLPol.Point3.y;
            // R1 and R2 multiply every square-root term of the left and right arc corrections and
            // appear squared in the row-1 terms; their values are taken from CLPol as they are.
            double R1 = CLPol.D5;
            double R2 = CLPol.D6;

            // A zero-height region has no area, so all moments are zero; this early return also
            // leaves both cache flags unchanged.
            if (y3 == y1)
                return Integrations;

            double y1_2 = y1 * y1;
            double y3_2 = y3 * y3;
            // k1 and k2 are dx/dy of the left and right chords, so the chord width at height y is
            // (k2 − k1)·y + z1. For example, a rectangle with x1 = x4 = 0, x2 = x3 = 2, y1 = 0 and
            // y3 = 3 gives k1 = k2 = 0 and z1 = 2.
            double k1 = (x4 - x1) / (y3 - y1);
            double k2 = (x3 - x2) / (y3 - y1);
            double k1_2 = k1 * k1;
            double k2_2 = k2 * k2;
            double y1_2_ = y1_2;
            double y3_2_ = y3_2;
            double z1 = x2 - k2 * y1 - x1 + k1 * y1;
            double y1_3 = y1_2_ * y1;
            double y3_3 = y3_2_ * y3;
            double y1_4 = 0;
            double y3_4 = 0;
            double y1_5 = 0;
            double y3_5 = 0;
            double y1_6 = 0;
            double y3_6 = 0;
            // Powers up to six are needed because [0,4] integrates y^4 times a width that is
            // linear in y, which gives y^6 terms.
            y1_4 = y1_3 * y1;
            y3_4 = y3_3 * y3;
            y1_5 = y1_4 * y1;
            y3_5 = y3_4 * y3;
            y1_6 = y1_5 * y1;
            y3_6 = y3_5 * y3;


            // Integrating ((k2 − k1)·y + z1)·y^b from y1 to y3 gives the two terms on each line.
            // For the rectangle, [0,0] = 2·3 = 6, its area, and [0,1] = 2·9/2 = 9, which is the
            // area 6 times the centroid height 1.5. The block is skipped when the polygon already
            // holds these values.
            if (!CLPol.IntegrCalculatedForAxial)
            {
                // b is a double, so 1 / (b + 2) is a floating division; with an integer b these
                // coefficients would truncate to zero.
                b = 0; Integrations[0, 0] += 1 / (b + 2) * (k2 - k1) * (y3_2_ - y1_2_) + 1 / (b + 1) * z1 * (y3 - y1);
                b = 1; Integrations[0, 1] += 1 / (b + 2) * (k2 - k1) * (y3_3 - y1_3) + 1 / (b + 1) * z1 * (y3_2_ - y1_2_);
                b = 2; Integrations[0, 2] += 1 / (b + 2) * (k2 - k1) * (y3_4 - y1_4) + 1 / (b + 1) * z1 * (y3_3 - y1_3);
                b = 3; Integrations[0, 3] += 1 / (b + 2) * (k2 - k1) * (y3_5 - y1_5) + 1 / (b + 1) * z1 * (y3_4 - y1_4);
            }

            // The bending terms are skipped when only the axial result is requested or when they
            // are already cached. Row 1 integrates (xR² − xL²)/2·y^b with xR = k2·y + z3 and xL =
            // k1·y + z4, and expanding that gives z2·y² + z5·y + z6.
            if (!OnlyAxialForce && !CLPol.IntegrCalculatedForAll)
            {
                b = 4; Integrations[0, 4] += 1 / (b + 2) * (k2 - k1) * (y3_6 - y1_6) + 1 / (b + 1) * z1 * (y3_5 - y1_5);
                double z2 = 1.0 / 2 * (k2_2 - k1_2);
                double z3 = x2 - k2 * y1;
                double z4 = x1 - k1 * y1;
                double z5 = z3 * k2 - z4 * k1;
                double z6 = 1.0 / 2 * (pow(z3, 2) - pow(z4, 2));

                // For the rectangle, z2 = z5 = 0 and z6 = (4 − 0)/2 = 2, so [1,0] = 2·3 = 6, which
                // is the area 6 times the centroid x of 1.
                b = 0; Integrations[1, 0] += 1 / (b + 3) * z2 * (y3_3 - y1_3) + 1 / (b + 2) * z5 * (y3_2_ - y1_2_) + 1 / (b + 1) * z6 * (y3 - y1);
                b = 1; Integrations[1, 1] += 1 / (b + 3) * z2 * (y3_4 - y1_4) + 1 / (b + 2) * z5 * (y3_3 - y1_3) + 1 / (b + 1) * z6 * (y3_2_ - y1_2_);
                b = 2; Integrations[1, 2] += 1 / (b + 3) * z2 * (y3_5 - y1_5) + 1 / (b + 2) * z5 * (y3_4 - y1_4) + 1 / (b + 1) * z6 * (y3_3 - y1_3);
                b = 3; Integrations[1, 3] += 1 / (b + 3) * z2 * (y3_6 - y1_6) + 1 / (b + 2) * z5 * (y3_5 - y1_5) + 1 / (b + 1) * z6 * (y3_4 - y1_4);
            }

            // A curved left side adds the antiderivative of (chord − arc) taken from y1 to y3,
            // where the arc is x = m3 − R1·√(m5² − (y − m4)²) with center (m3, m4). This replaces
            // the chord-bounded region with the arc-bounded one.
            if (CLPol.LeftSideCurved)
            {
                double m3 = CLPol.LeftArcCenter.x;
                double m4 = CLPol.LeftArcCenter.y;
                double m4_2 = m4 * m4;
                double m4_3 = m4_2 * m4;
                // The radius is measured to Point1 only, and Point4's distance to the center is
                // not checked.
                double m5 = Tools.DistanceBetweenPoints(CLPol.LeftArcCenter, CLPol.Point1);
                double m5_2 = m5 * m5;
                double m5_4 = pow(m5, 4);
                // m7 and m12 are the arc's half-width √(m5² − (y − m4)²) at y1 and y3. The sqrt
                // helper turns a slightly negative radicand, as at the top or bottom of the
                // circle, into zero.
                double m7 = sqrt(m5_2 - y1_2 + 2 * m4 * y1 - m4 * m4);
                double m9 = m5_2 - y3_2 + 2 * y3 * m4 - m4 * m4;
                // m8 and m14 equal −asin((y − m4)/m5) at y1 and y3, written as an arctangent. When
                // the radicand is zero, the −0.5 power gives 1/0 = infinity and the arctangent
                // yields ±π/2, which is the arcsine's value at the circle's extremes.
                double m8 = Math.Atan((-y1 + m4) * pow(m5_2 - y1_2 + 2 * m4 * y1 - m4 * m4, -0.5));
                // m10 and m11 are the half-widths cubed, used by the higher-moment terms.
                double m10 = pow(m5_2 - y1_2 + 2 * m4 * y1 - m4 * m4, 3.0 / 2);
                double m11 = pow(m9, 3.0 / 2);
                double m13 = pow(m9, -0.5);
                double m12 = sqrt(m9);
                double m14 = Math.Atan((-y3 + m4) * m13);

                // The same cache flags gate this correction, so for cached entries neither the
                // chord part nor the arc part is recomputed.
                if (!CLPol.IntegrCalculatedForAxial)
                {
                    // As a check on [0,0]: the x1, k1 and m3 terms integrate the chord minus m3
                    // over y1..y3, and the R1 terms are R1 times ((y − m4)/2·√… + m5²/2·asin((y −
                    // m4)/m5)), the standard antiderivative of the circle's half-width.
                    Integrations[0, 0] += -x1 * y1 + k1 * y1_2 / 2 + m3 * y1 - y1 * R1 * m7 / 2 + R1 * m7 * m4 / 2 + R1 * m5_2 * m8 / 2 + x1 * y3 + k1 * y3_2 / 2 - k1 * y1 * y3 - m3 * y3 + y3 * R1 * m12 / 2 - R1 * m12 * m4 / 2 - R1 * m5_2 * m14 / 2;
                    Integrations[0, 1] += R1 * m10 / 3 + y1_2 * m3 / 2 - R1 * m4 * m7 * y1 / 2 + R1 * m7 * m4 * m4 / 2 + R1 * m4 * m5_2 * m8 / 2 + k1 * y1_3 / 6 - y1_2 * x1 / 2 - R1 * m11 / 3 - y3_2 * m3 / 2 + R1 * m4 * m12 * y3 / 2 - R1 * m12 * m4 * m4 / 2 - R1 * m4 * m5_2 * m14 / 2 + k1 * y3_3 / 3 + y3_2 * x1 / 2 - y3_2 * k1 * y1 / 2;
                    Integrations[0, 2] += -5.0 / 12 * R1 * m4 * m11 - R1 * m12 * m4_3 / 2 + R1 * m5_4 * m8 / 8 + R1 * m7 * m4_3 / 2 + R1 * y1 * m10 / 4 + 5.0 / 12 * R1 * m4 * m10 - R1 * m5_4 * m14 / 8 - y3_3 * k1 * y1 / 3 - R1 * y3 * m11 / 4 + R1 * m5_2 * m12 * y3 / 8 - R1 * m5_2 * m12 * m4 / 8 - R1 * m4 * m4 * m5_2 * m14 / 2 - R1 * m5_2 * m7 * y1 / 8 + R1 * m5_2 * m7 * m4 / 8 - R1 * m4 * m4 * m7 * y1 / 2 + R1 * m4 * m4 * m5_2 * m8 / 2 + R1 * m4 * m4 * m12 * y3 / 2 + k1 * y3_4 / 4 + y3_3 * x1 / 3 - y3_3 * m3 / 3 + k1 * y1_4 / 12 - y1_3 * x1 / 3 + y1_3 * m3 / 3;
                    Integrations[0, 3] += -2.0 / 15 * R1 * m5_2 * m11 - y3_4 * k1 * y1 / 4 - 9.0 / 20 * R1 * m4 * m4 * m11 - R1 * m12 * pow(m4, 4) / 2 - R1 * y3_2 * m11 / 5 + R1 * m7 * pow(m4, 4) / 2 + R1 * y1_2 * m10 / 5 + 9.0 / 20 * R1 * m4 * m4 * m10 + 3.0 / 8 * R1 * m4 * m5_2 * m12 * y3 - 3.0 / 8 * R1 * m4 * m5_2 * m7 * y1 + 2.0 / 15 * R1 * m5_2 * m10 + R1 * m4_3 * m5_2 * m8 / 2 - 7.0 / 20 * R1 * m4 * y3 * m11 - R1 * m4_3 * m7 * y1 / 2 + 7.0 / 20 * R1 * m4 * y1 * m10 + 3.0 / 8 * R1 * m5_2 * m7 * m4 * m4 - 3.0 / 8 * R1 * m5_2 * m12 * m4 * m4 + R1 * m4_3 * m12 * y3 / 2 - 3.0 / 8 * R1 * m4 * m5_4 * m14 - R1 * m4_3 * m5_2 * m14 / 2 + 3.0 / 8 * R1 * m4 * m5_4 * m8 + k1 * y1_5 / 20 - y1_4 * x1 / 4 + y1_4 * m3 / 4 + k1 * y3_5 / 5 + y3_4 * x1 / 4 - y3_4 * m3 / 4;
                }

                if (!OnlyAxialForce && !CLPol.IntegrCalculatedForAll)
                {
                    Integrations[0, 4] += k1 * y3_6 / 6 + y3_5 * x1 / 5 - y3_5 * m3 / 5 + k1 * y1_6 / 30 - y1_5 * x1 / 5 + y1_5 * m3 / 5 + R1 * m7 * pow(m4, 5) / 2 - y3_5 * k1 * y1 / 5 - R1 * m12 * pow(m4, 5) / 2 - R1 * y3_3 * m11 / 6 - 7.0 / 15 * R1 * m4_3 * m11 + R1 * y1_3 * m10 / 6 + 7.0 / 15 * R1 * m4_3 * m10 - R1 * pow(m5, 6) * m14 / 16 + R1 * pow(m5, 6) * m8 / 16 + R1 * m5_4 * m7 * m4 / 16 - 3.0 / 10 * R1 * m4 * y3_2 * m11 - 2.0 / 5 * R1 * m4 * m4 * y3 * m11 - 3.0 / 4 * R1 * m5_2 * m12 * m4_3 - 49.0 / 120 * R1 * m4 * m5_2 * m11 - R1 * m5_2 * y3 * m11 / 8 + 3.0 / 4 * R1 * m5_2 * m7 * m4_3 + 49.0 / 120 * R1 * m4 * m5_2 * m10 + R1 * m5_2 * y1 * m10 / 8 - R1 * m5_4 * m7 * y1 / 16 + R1 * pow(m4, 4) * m12 * y3 / 2 + 3.0 / 10 * R1 * m4 * y1_2 * m10 + 2.0 / 5 * R1 * m4 * m4 * y1 * m10 - R1 * pow(m4, 4) * m7 * y1 / 2 + 3.0 / 4 * R1 * m4 * m4 * m5_4 * m8 + R1 * pow(m4, 4) * m5_2 * m8 / 2 - 3.0 / 4 * R1 * m4 * m4 * m5_4 * m14 - R1 * pow(m4, 4) * m5_2 * m14 / 2 + R1 * m5_4 * m12 * y3 / 16 - R1 * m5_4 * m12 * m4 / 16 - 3.0 / 4 * R1 * m4 * m4 * m5_2 * m7 * y1 + 3.0 / 4 * R1 * m4 * m4 * m5_2 * m12 * y3;
                    // The row-1 corrections integrate (chord² − arc²)/2·y^b, which is why R1·R1
                    // and m3·m3 terms appear next to the terms that are linear in R1.
                    Integrations[1, 0] += m3 * R1 * m7 * m4 / 2 + m3 * R1 * m5_2 * m8 / 2 - m3 * R1 * m7 * y1 / 2 + m3 * R1 * m12 * y3 / 2 - m3 * R1 * m12 * m4 / 2 - k1 * x1 * y1 * y3 - m3 * R1 * m5_2 * m14 / 2 + m3 * m3 * y1 / 2 - R1 * R1 * y1_3 / 6 - x1 * x1 * y1 / 2 - k1 * k1 * y1_3 / 6 + k1 * k1 * y3_3 / 6 + R1 * R1 * y3_3 / 6 - m3 * m3 * y3 / 2 + x1 * x1 * y3 / 2 + R1 * R1 * m4 * y1_2 / 2 - R1 * R1 * m4 * m4 * y1 / 2 + R1 * R1 * m5_2 * y1 / 2 + k1 * x1 * y1_2 / 2 + R1 * R1 * m4 * m4 * y3 / 2 - R1 * R1 * m4 * y3_2 / 2 - R1 * R1 * m5_2 * y3 / 2 + k1 * x1 * y3_2 / 2 - k1 * k1 * y1 * y3_2 / 2 + k1 * k1 * y1_2 * y3 / 2;
                    Integrations[1, 1] += R1 * R1 * y3_4 / 8 - R1 * R1 * y1_4 / 8 - k1 * k1 * y1_4 / 24 - y1_2 * x1 * x1 / 4 + y1_2 * m3 * m3 / 4 + k1 * k1 * y3_4 / 8 + y3_2 * x1 * x1 / 4 - y3_2 * m3 * m3 / 4 + R1 * R1 * y1_2 * m5_2 / 4 - m3 * R1 * m4 * m5_2 * m14 / 2 + m3 * R1 * m4 * y3 * m12 / 2 + m3 * R1 * m4 * m5_2 * m8 / 2 - m3 * R1 * m4 * y1 * m7 / 2 - y3_2 * x1 * k1 * y1 / 2 - m3 * R1 * m12 * m4 * m4 / 2 + m3 * R1 * m7 * m4 * m4 / 2 + k1 * y1_3 * x1 / 6 + R1 * R1 * m4 * y1_3 / 3 - R1 * R1 * y3_2 * m5_2 / 4 - R1 * R1 * y1_2 * m4 * m4 / 4 + y3_2 * k1 * k1 * y1_2 / 4 + m3 * R1 * m10 / 3 - k1 * k1 * y3_3 * y1 / 3 - m3 * R1 * m11 / 3 + k1 * y3_3 * x1 / 3 - R1 * R1 * m4 * y3_3 / 3 + R1 * R1 * y3_2 * m4 * m4 / 4;
                    Integrations[1, 2] += -k1 * k1 * y3_4 * y1 / 4 + k1 * y3_4 * x1 / 4 - R1 * R1 * y1_3 * m4 * m4 / 6 + R1 * R1 * y1_3 * m5_2 / 6 + R1 * R1 * m4 * y1_4 / 4 + y3_3 * k1 * k1 * y1_2 / 6 - R1 * R1 * m4 * y3_4 / 4 + R1 * R1 * y3_3 * m4 * m4 / 6 + k1 * y1_4 * x1 / 12 - R1 * R1 * y3_3 * m5_2 / 6 + m3 * R1 * m4 * m4 * m5_2 * m8 / 2 + m3 * R1 * m4 * m4 * m12 * y3 / 2 - m3 * R1 * m5_2 * m7 * y1 / 8 + m3 * R1 * m5_2 * m7 * m4 / 8 - m3 * R1 * m4 * m4 * m7 * y1 / 2 - m3 * R1 * m5_2 * m12 * m4 / 8 + m3 * R1 * m5_2 * m12 * y3 / 8 - m3 * R1 * m4 * m4 * m5_2 * m14 / 2 + m3 * R1 * m5_4 * m8 / 8 - y3_3 * x1 * k1 * y1 / 3 - m3 * R1 * m12 * m4_3 / 2 - 5.0 / 12 * m3 * R1 * m4 * m11 + m3 * R1 * m7 * m4_3 / 2 + 5.0 / 12 * m3 * R1 * m4 * m10 + m3 * R1 * y1 * m10 / 4 - m3 * R1 * y3 * m11 / 4 - m3 * R1 * m5_4 * m14 / 8 + y3_3 * x1 * x1 / 6 - y3_3 * m3 * m3 / 6 + R1 * R1 * y3_5 / 10 + k1 * k1 * y3_5 / 10 - R1 * R1 * y1_5 / 10 - y1_3 * x1 * x1 / 6 + y1_3 * m3 * m3 / 6 - k1 * k1 * y1_5 / 60;
                    Integrations[1, 3] += m3 * R1 * m7 * pow(m4, 4) / 2 - m3 * R1 * y3_2 * m11 / 5 - 9.0 / 20 * m3 * R1 * m4 * m4 * m11 - m3 * R1 * m12 * pow(m4, 4) / 2 - 2.0 / 15 * m3 * R1 * m5_2 * m11 - y3_4 * x1 * k1 * y1 / 4 + 2.0 / 15 * m3 * R1 * m5_2 * m10 + m3 * R1 * y1_2 * m10 / 5 + 9.0 / 20 * m3 * R1 * m4 * m4 * m10 - m3 * R1 * m4_3 * m5_2 * m14 / 2 - 3.0 / 8 * R1 * m4 * m3 * m5_4 * m14 - m3 * R1 * m4_3 * m7 * y1 / 2 + 7.0 / 20 * R1 * m4 * m3 * y1 * m10 + 3.0 / 8 * m3 * R1 * m5_2 * m7 * m4 * m4 + m3 * R1 * m4_3 * m5_2 * m8 / 2 + m3 * R1 * m4_3 * m12 * y3 / 2 - 7.0 / 20 * R1 * m4 * m3 * y3 * m11 + 3.0 / 8 * R1 * m4 * m3 * m5_4 * m8 - 3.0 / 8 * m3 * R1 * m5_2 * m12 * m4 * m4 - R1 * R1 * m4 * y3_5 / 5 + R1 * R1 * y3_4 * m4 * m4 / 8 + R1 * R1 * m4 * y1_5 / 5 + R1 * R1 * y1_4 * m5_2 / 8 - R1 * R1 * y1_4 * m4 * m4 / 8 + k1 * y3_5 * x1 / 5 - k1 * k1 * y3_5 * y1 / 5 + y3_4 * k1 * k1 * y1_2 / 8 - R1 * R1 * y3_4 * m5_2 / 8 + k1 * y1_5 * x1 / 20 - 3.0 / 8 * R1 * m4 * m3 * m5_2 * m7 * y1 + 3.0 / 8 * R1 * m4 * m3 * m5_2 * m12 * y3 + k1 * k1 * y3_6 / 12 + y3_4 * x1 * x1 / 8 - y3_4 * m3 * m3 / 8 + R1 * R1 * y3_6 / 12 - k1 * k1 * y1_6 / 120 - y1_4 * x1 * x1 / 8 + y1_4 * m3 * m3 / 8 - R1 * R1 * y1_6 / 12;
                }
            }

            // The right side mirrors the left, with the arc x = m24 + R2·√(m26² − (y − m25)²) and
            // the radius measured to Point2. Its correction integrates (arc − chord) rather than
            // (chord − arc).
            if (CLPol.RightSideCurved)
            {
                double m24 = CLPol.RightArcCenter.x;
                double m25 = CLPol.RightArcCenter.y;
                double m25_2 = m25 * m25;
                double m25_3 = m25_2 * m25;
                double m26 = Tools.DistanceBetweenPoints(CLPol.RightArcCenter, CLPol.Point2);
                double m26_2 = m26 * m26;
                double m26_4 = pow(m26, 4);
                double m28 = sqrt(m26_2 - y1_2 + 2 * y1 * m25 - m25 * m25);
                double m30 = m26_2 - y3_2 + 2 * y3 * m25 - m25 * m25;
                // The roles of these names differ from the left side: m29, m34 and m33 belong to
                // y3, while m35, m28, m31 and m32 belong to y1.
                double m29 = Math.Atan((-y3 + m25) * pow(m30, -0.5));
                double m31 = pow(m26_2 - y1_2 + 2 * y1 * m25 - m25 * m25, 3.0 / 2);
                double m32 = pow(m26_2 - y1_2 + 2 * y1 * m25 - m25 * m25, -0.5);
                double m33 = pow(m30, 3.0 / 2);
                double m34 = sqrt(m30);
                double m35 = Math.Atan((-y1 + m25) * m32);

                if (!CLPol.IntegrCalculatedForAxial)
                {
                    Integrations[0, 0] += -m24 * y1 - R2 * m28 * y1 / 2 + R2 * m28 * m25 / 2 + R2 * m26_2 * m35 / 2 + x2 * y1 - k2 * y1_2 / 2 + m24 * y3 + R2 * m34 * y3 / 2 - R2 * m34 * m25 / 2 - R2 * m26_2 * m29 / 2 - x2 * y3 - k2 * y3_2 / 2 + k2 * y1 * y3;
                    Integrations[0, 1] += R2 * m31 / 3 - k2 * y1_3 / 6 - R2 * m25 * m28 * y1 / 2 + R2 * m28 * m25 * m25 / 2 + R2 * m25 * m26_2 * m35 / 2 - y1_2 * m24 / 2 + y1_2 * x2 / 2 - R2 * m33 / 3 + y3_2 * k2 * y1 / 2 + R2 * m25 * m34 * y3 / 2 - R2 * m34 * m25 * m25 / 2 - R2 * m25 * m26_2 * m29 / 2 - k2 * y3_3 / 3 + y3_2 * m24 / 2 - y3_2 * x2 / 2;
                    Integrations[0, 2] += -R2 * m26_4 * m29 / 8 + R2 * m28 * m25_3 / 2 + R2 * y1 * m31 / 4 + 5.0 / 12 * R2 * m25 * m31 + R2 * m26_4 * m35 / 8 + y3_3 * k2 * y1 / 3 - R2 * y3 * m33 / 4 - 5.0 / 12 * R2 * m25 * m33 - R2 * m34 * m25_3 / 2 - k2 * y1_4 / 12 - k2 * y3_4 / 4 + y3_3 * m24 / 3 - y3_3 * x2 / 3 - y1_3 * m24 / 3 + y1_3 * x2 / 3 + R2 * m25 * m25 * m26_2 * m35 / 2 - R2 * m25 * m25 * m28 * y1 / 2 - R2 * m26_2 * m28 * y1 / 8 + R2 * m26_2 * m28 * m25 / 8 + R2 * m26_2 * m34 * y3 / 8 - R2 * m26_2 * m34 * m25 / 8 - R2 * m25 * m25 * m26_2 * m29 / 2 + R2 * m25 * m25 * m34 * y3 / 2;
                    Integrations[0, 3] += -k2 * y3_5 / 5 + y3_4 * m24 / 4 - y3_4 * x2 / 4 - k2 * y1_5 / 20 - y1_4 * m24 / 4 + y1_4 * x2 / 4 + 3.0 / 8 * R2 * m25 * m26_2 * m34 * y3 - 3.0 / 8 * R2 * m25 * m26_2 * m28 * y1 + R2 * m25_3 * m34 * y3 / 2 - 7.0 / 20 * R2 * m25 * y3 * m33 - 3.0 / 8 * R2 * m25 * m26_4 * m29 - R2 * m25_3 * m26_2 * m29 / 2 + 3.0 / 8 * R2 * m26_2 * m28 * m25 * m25 - R2 * m25_3 * m28 * y1 / 2 + 7.0 / 20 * R2 * m25 * y1 * m31 + 3.0 / 8 * R2 * m25 * m26_4 * m35 + R2 * m25_3 * m26_2 * m35 / 2 - 3.0 / 8 * R2 * m26_2 * m34 * m25 * m25 - 9.0 / 20 * R2 * m25 * m25 * m33 - R2 * m34 * pow(m25, 4) / 2 - R2 * y3_2 * m33 / 5 - 2.0 / 15 * R2 * m26_2 * m33 + y3_4 * k2 * y1 / 4 + 2.0 / 15 * R2 * m26_2 * m31 + R2 * y1_2 * m31 / 5 + 9.0 / 20 * R2 * m25 * m25 * m31 + R2 * m28 * pow(m25, 4) / 2;
                }

                if (!OnlyAxialForce && !CLPol.IntegrCalculatedForAll)
                {
                    Integrations[0, 4] += 3.0 / 4 * R2 * m25 * m25 * m26_2 * m34 * y3 - 3.0 / 4 * R2 * m25 * m25 * m26_2 * m28 * y1 + R2 * pow(m26, 6) * m35 / 16 - R2 * pow(m26, 6) * m29 / 16 + y3_5 * k2 * y1 / 5 - 7.0 / 15 * R2 * m25_3 * m33 - R2 * y3_3 * m33 / 6 - R2 * m34 * pow(m25, 5) / 2 + R2 * y1_3 * m31 / 6 + R2 * m28 * pow(m25, 5) / 2 + 7.0 / 15 * R2 * m25_3 * m31 - R2 * m26_4 * m28 * y1 / 16 + 3.0 / 4 * R2 * m26_2 * m28 * m25_3 + R2 * m26_4 * m28 * m25 / 16 + R2 * m26_2 * y1 * m31 / 8 + 49.0 / 120 * R2 * m25 * m26_2 * m31 - 3.0 / 4 * R2 * m26_2 * m34 * m25_3 - R2 * m26_4 * m34 * m25 / 16 + R2 * m26_4 * m34 * y3 / 16 - R2 * m26_2 * y3 * m33 / 8 - 49.0 / 120 * R2 * m25 * m26_2 * m33 + 3.0 / 10 * R2 * m25 * y1_2 * m31 - R2 * pow(m25, 4) * m28 * y1 / 2 + 2.0 / 5 * R2 * m25 * m25 * y1 * m31 - 3.0 / 10 * R2 * m25 * y3_2 * m33 + R2 * pow(m25, 4) * m26_2 * m35 / 2 + 3.0 / 4 * R2 * m25 * m25 * m26_4 * m35 + R2 * pow(m25, 4) * m34 * y3 / 2 - 2.0 / 5 * R2 * m25 * m25 * y3 * m33 - 3.0 / 4 * R2 * m25 * m25 * m26_4 * m29 - R2 * pow(m25, 4) * m26_2 * m29 / 2 - k2 * y1_6 / 30 - y1_5 * m24 / 5 + y1_5 * x2 / 5 - k2 * y3_6 / 6 + y3_5 * m24 / 5 - y3_5 * x2 / 5;
                    // As on the left, the row-1 terms integrate (arc² − chord²)/2·y^b.
                    Integrations[1, 0] += -k2 * x2 * y3_2 / 2 - k2 * x2 * y1_2 / 2 + R2 * R2 * m25 * m25 * y1 / 2 - R2 * R2 * m26_2 * y1 / 2 - R2 * R2 * m25 * y1_2 / 2 - R2 * R2 * m25 * m25 * y3 / 2 + R2 * R2 * m25 * y3_2 / 2 + R2 * R2 * m26_2 * y3 / 2 + k2 * k2 * y1 * y3_2 / 2 - k2 * k2 * y1_2 * y3 / 2 + m24 * R2 * m26_2 * m35 / 2 - m24 * R2 * m28 * y1 / 2 + m24 * R2 * m28 * m25 / 2 + m24 * R2 * m34 * y3 / 2 - m24 * m24 * y1 / 2 + R2 * R2 * y1_3 / 6 + x2 * x2 * y1 / 2 + k2 * k2 * y1_3 / 6 - x2 * x2 * y3 / 2 + m24 * m24 * y3 / 2 - R2 * R2 * y3_3 / 6 - k2 * k2 * y3_3 / 6 - m24 * R2 * m26_2 * m29 / 2 + k2 * x2 * y1 * y3 - m24 * R2 * m34 * m25 / 2;
                    Integrations[1, 1] += -R2 * m24 * m25 * m28 * y1 / 2 + R2 * m24 * m25 * m26_2 * m35 / 2 - R2 * m24 * m25 * m26_2 * m29 / 2 + R2 * m24 * m25 * m34 * y3 / 2 + R2 * R2 * y3_2 * m26_2 / 4 - k2 * y3_3 * x2 / 3 - k2 * y1_3 * x2 / 6 + m24 * R2 * m31 / 3 + R2 * R2 * y1_2 * m25 * m25 / 4 - R2 * R2 * y1_2 * m26_2 / 4 - R2 * R2 * y1_3 * m25 / 3 + R2 * R2 * y3_3 * m25 / 3 - m24 * R2 * m33 / 3 - R2 * R2 * y3_2 * m25 * m25 / 4 + k2 * k2 * y3_3 * y1 / 3 - y3_2 * k2 * k2 * y1_2 / 4 + R2 * R2 * y1_4 / 8 + y3_2 * m24 * m24 / 4 - y3_2 * x2 * x2 / 4 - k2 * k2 * y3_4 / 8 + k2 * k2 * y1_4 / 24 - y1_2 * m24 * m24 / 4 + y1_2 * x2 * x2 / 4 - R2 * R2 * y3_4 / 8 + y3_2 * x2 * k2 * y1 / 2 + m24 * R2 * m28 * m25 * m25 / 2 - m24 * R2 * m34 * m25 * m25 / 2;
                    Integrations[1, 2] += -y3_3 * k2 * k2 * y1_2 / 6 - R2 * R2 * y1_3 * m26_2 / 6 - R2 * R2 * y1_4 * m25 / 4 + R2 * R2 * y1_3 * m25 * m25 / 6 - k2 * y1_4 * x2 / 12 + R2 * R2 * y3_4 * m25 / 4 - R2 * R2 * y3_3 * m25 * m25 / 6 + R2 * R2 * y3_3 * m26_2 / 6 + k2 * k2 * y3_4 * y1 / 4 - R2 * m24 * m25 * m25 * m26_2 * m29 / 2 - R2 * m24 * m25 * m25 * m28 * y1 / 2 + R2 * m24 * m26_2 * m34 * y3 / 8 - R2 * m24 * m26_2 * m34 * m25 / 8 + R2 * m24 * m25 * m25 * m34 * y3 / 2 + R2 * m24 * m25 * m25 * m26_2 * m35 / 2 - R2 * m24 * m26_2 * m28 * y1 / 8 + R2 * m24 * m26_2 * m28 * m25 / 8 + R2 * m24 * m28 * m25_3 / 2 - R2 * m24 * y3 * m33 / 4 - 5.0 / 12 * R2 * m24 * m25 * m33 + y3_3 * x2 * k2 * y1 / 3 - R2 * m24 * m34 * m25_3 / 2 + R2 * m24 * m26_4 * m35 / 8 - R2 * m24 * m26_4 * m29 / 8 + R2 * m24 * y1 * m31 / 4 + 5.0 / 12 * R2 * m24 * m25 * m31 - k2 * y3_4 * x2 / 4 + R2 * R2 * y1_5 / 10 + y3_3 * m24 * m24 / 6 - y3_3 * x2 * x2 / 6 - k2 * k2 * y3_5 / 10 + k2 * k2 * y1_5 / 60 - y1_3 * m24 * m24 / 6 + y1_3 * x2 * x2 / 6 - R2 * R2 * y3_5 / 10;
                    Integrations[1, 3] += -3.0 / 8 * R2 * m24 * m26_2 * m34 * m25 * m25 - 3.0 / 8 * R2 * m24 * m25 * m26_4 * m29 - R2 * m24 * m25_3 * m26_2 * m29 / 2 + 7.0 / 20 * R2 * m24 * m25 * y1 * m31 - R2 * m24 * m25_3 * m28 * y1 / 2 + 3.0 / 8 * R2 * m24 * m26_2 * m28 * m25 * m25 + R2 * m24 * m25_3 * m26_2 * m35 / 2 + 3.0 / 8 * R2 * m24 * m25 * m26_4 * m35 - 7.0 / 20 * R2 * m24 * m25 * y3 * m33 + R2 * m24 * m25_3 * m34 * y3 / 2 + 3.0 / 8 * R2 * m24 * m25 * m26_2 * m34 * y3 - 3.0 / 8 * R2 * m24 * m25 * m26_2 * m28 * y1 + 9.0 / 20 * R2 * m24 * m25 * m25 * m31 - 2.0 / 15 * R2 * m24 * m26_2 * m33 + y3_4 * x2 * k2 * y1 / 4 + R2 * m24 * y1_2 * m31 / 5 - R2 * m24 * y3_2 * m33 / 5 - 9.0 / 20 * R2 * m24 * m25 * m25 * m33 - R2 * m24 * m34 * pow(m25, 4) / 2 + R2 * m24 * m28 * pow(m25, 4) / 2 + 2.0 / 15 * R2 * m24 * m26_2 * m31 + R2 * R2 * y3_5 * m25 / 5 - R2 * R2 * y1_4 * m26_2 / 8 - R2 * R2 * y1_5 * m25 / 5 + R2 * R2 * y1_4 * m25 * m25 / 8 - k2 * y1_5 * x2 / 20 + R2 * R2 * y3_4 * m26_2 / 8 - y3_4 * k2 * k2 * y1_2 / 8 + k2 * k2 * y3_5 * y1 / 5 - k2 * y3_5 * x2 / 5 - R2 * R2 * y3_4 * m25 * m25 / 8 - R2 * R2 * y3_6 / 12 + R2 * R2 * y1_6 / 12 - k2 * k2 * y3_6 / 12 + y3_4 * m24 * m24 / 8 - y3_4 * x2 * x2 / 8 + k2 * k2 * y1_6 / 120 - y1_4 * m24 * m24 / 8 + y1_4 * x2 * x2 / 8;
                }
            }

            // Every entry computed above is negated, so a background polygon contributes its
            // moments with a negative sign.
            if (CLPol.IsBackground)
            {
                for (int i = 1; i <= 2; i++)
                    for (int j = 1; j <= 5; j++)
                        Integrations[i - 1, j - 1] = -Integrations[i - 1, j - 1];
            }

            // Cached entries are copied after the negation, so they are used exactly as stored
            // with no second sign flip. These entries were skipped above and left at zero, so no
            // freshly computed value is overwritten.
            if (CLPol.IntegrCalculatedForAxial)
            {
                Integrations[0, 0] = CLPol.Integrations[0, 0];
                Integrations[0, 1] = CLPol.Integrations[0, 1];
                Integrations[0, 2] = CLPol.Integrations[0, 2];
                Integrations[0, 3] = CLPol.Integrations[0, 3];
            }

            // Cached bending values likewise overwrite their skipped (zero) entries.
            if (!OnlyAxialForce && CLPol.IntegrCalculatedForAll)
            {
                Integrations[0, 4] = CLPol.Integrations[0, 4];
                for (int j = 0; j < 5; j++)
                    Integrations[1, j] = CLPol.Integrations[1, j];
            }

            // Only the flags change here; this method reads CLPol.Integrations but never writes
            // it.
            CLPol.IntegrCalculatedForAxial = true;
            // An axial-only call sets IntegrCalculatedForAll back to false even after a full call,
            // so the next full call recomputes [0,4] and row 1 instead of copying them.
            CLPol.IntegrCalculatedForAll = !OnlyAxialForce;

            return Integrations;
        }

        /// <summary>
        /// Returns 0 for a negative argument instead of NaN. Heights that rounding pushes just
        /// outside the circle's vertical extent therefore get a zero half-width.
        /// </summary>
        private static double sqrt(double x)
        {
            if (x < 0)
                return 0;
            else
                return Math.Sqrt(x);
        }

        /// <summary>
        /// Integer exponents 2 to 7 are expanded into multiplications. ±0.5 and ±1.5 go through the
        /// clamping sqrt, so a negative base gives 0 for the positive powers and 1/0 = infinity for
        /// the negative ones; for example, pow(−1e−12, 1.5) = sqrt(−1e−36) = 0.
        /// </summary>
        private static double pow(double a, double b)
        {
            // the following is there for speed issues
            if (b == 2)
                return a * a;
            else
                if (b == 3)
                    return a * a * a;
                else
                    if (b == 4)
                        return a * a * a * a;
                    else
                        if (b == 5)
                            return a * a * a * a * a;
                        else
                            if (b == 6)
                                return a * a * a * a * a * a;
                            else
                                if (b == 7)
                                    return a * a * a * a * a * a * a;
                                else
                                    if (b == 0.5)
                                        return sqrt(a);
                                    else
                                        if (b == 1.5)
                                            return sqrt(a * a * a);
                                        else
                                            if (b == -0.5)
                                                return 1 / sqrt(a);
                                            else
                                                if (b == -1.5)
                                                    return 1 / sqrt(a * a * a);
                                                else
                                                    return Math.Pow(a, b);
        }
    }
}
