using System;
using System.Linq;

namespace SectionAnalysis
{
    /// <summary>
    /// Algotithm from "Numerical Recipes in C++", page 397.
    /// For Finding the function's minimum.
    /// </summary>
    public class GoldenSectionMinimizer
    {
        /// <summary>
        /// Relative accuracy of the 'fmin' find 
        /// </summary>
        public double tol = 0.00001;
        /// <summary>
        /// Used-defined delegate to the analyzed function;
        /// </summary>
        /// <param name="x"></param>
        public delegate double functionDelegate(double x);
        /// <summary>
        /// Calcultaed minimum of the function;
        /// </summary>
        public double Calculated_fmin;

        /// <summary>
        /// Golden section search for the minimum of a function.
        /// </summary>
        /// <param name="function">
        /// User-defined delegate to the function, which minimum is to be found.
        /// </param>
        /// <param name="ax">
        /// X-Point to the left of B.
        /// </param>
        /// <param name="bx">
        /// X- Point near the minimum of the function's minimum
        /// </param>
        /// <param name="cx">
        /// X- Point to the right of B.
        /// </param>
        /// <param name="fmin">
        /// OUT - fmin -  minimum of the given function.
        /// </param>
        /// <returns>
        /// xmin, where fmin = function(xmin).
        /// </returns>
        public double GoldenSectionMethod(functionDelegate function, double ax, double bx, double cx, out double fmin)
        {
            // r is about 0.381966 and c = 1 - r is about 0.618034.
            double r = (3.0 - Math.Sqrt(5.0)) / 2.0;
            double c = 1 - r;
            double x1, x2, xmin;

            double A = ax, B, C = cx;
            // The second interior point goes into the larger of [ax, bx] and [bx, cx]. bx is
            // expected to lie between ax and cx.
            if (Math.Abs(cx - bx) > Math.Abs(bx - ax))
            {
                x1 = bx;
                x2 = bx + r * (cx - bx);
            }
            else
            {
                x2 = bx;
                x1 = bx - r * (bx - ax);
            }

            double f1 = function(x1);
            double f2 = function(x2);

            int iter = 1;
            // This stops when the bracket width falls below tol times |x1| + |x2|, so the test is
            // relative to the size of x.
            while (Math.Abs(C - A) > tol * (Math.Abs(x1) + Math.Abs(x2)))
            {
                // The bracket keeps the lower of the two interior points. Each iteration reuses
                // one value and evaluates the function only once.
                if (f2 < f1)
                {
                    A = x1;
                    x1 = x2;
                    x2 = c * x1 + r * C;
                    f1 = f2;
                    f2 = function(x2);
                }
                else
                {
                    C = x2;
                    x2 = x1;
                    x1 = c * x2 + r * A;
                    f2 = f1;
                    f1 = function(x1);
                }
                iter++;
            } // stop criterion
            // The lower of the last two interior values gives the minimum, and it is also stored
            // in Calculated_fmin.
            if (f1 < f2)
            {
                xmin = x1;
                fmin = f1;
            }
            else
            {
                xmin = x2;
                fmin = f2;
            }

            Calculated_fmin = fmin;
            return xmin;
        }

    }
}
