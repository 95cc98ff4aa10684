/*
 * Finds a root in r of a caller-supplied function by Brent's method, combining bisection with
 * secant and inverse quadratic interpolation. All values after r are passed unchanged to every
 * evaluation, so the same problem is solved in each step. A call succeeds only when the starting
 * interval brackets a sign change, and it stops when the bracket is narrow enough or the function
 * value is within toly of zero. It reports failure if the root is not bracketed or the iteration
 * limit is reached.
 */
using System;
using System.Linq;
using Geometry;
using System.Collections.Generic;

namespace SectionAnalysis
{
    // Information from:
    // http://www.library.cornell.edu/nr/bookcpdf/c9-3.pdf
    public class __BrentRootFinder
    {
        /// <summary>
        /// Returns true with r_root set once a root is accepted; on false, r_root stays zero.
        /// </summary>
        public bool zbrent(functionDelegate function, double x1, double x2, out double r_root,
            double N_toFind_r, List<CurviLinearPolygon> __CLPols, double __h, double __d,
            double __yMaxConc, double __yMinConc, double __yMaxReinf, double __yMinReinf,
            double __YieldStrainLowerReinforcement, double __theta,
            double __MaxTensileStrainReinf, double __MaxCompressiveStrainConcBending,
            double __MaxCompressiveStrainConcAxial)
        {
            r_root = 0;

            int iter; // counter

            // problem specific variables
            double a, b, c; // x range
            double d = 0, e = 0; // iteration -- d= width at the iteration; the previous step
            
            
            double p = 0, q = 0, r = 0, s = 0; // parameters for ineration
            double fa, fb, fc;

            a = x1;
            b = x2;

            // Both ends are evaluated before the loop; an exact zero at either end passes the
            // bracket check below.
            fa = function(a, N_toFind_r, __CLPols, __h, __d, __yMaxConc, __yMinConc, __yMaxReinf, __yMinReinf,
            __YieldStrainLowerReinforcement, __theta, __MaxTensileStrainReinf, __MaxCompressiveStrainConcBending,
             __MaxCompressiveStrainConcAxial);
            fb = function(b, N_toFind_r, __CLPols, __h, __d, __yMaxConc, __yMinConc, __yMaxReinf, __yMinReinf,
            __YieldStrainLowerReinforcement, __theta, __MaxTensileStrainReinf, __MaxCompressiveStrainConcBending,
             __MaxCompressiveStrainConcAxial);
            // Root must be bracketed.
            if ((fa > 0.0 && fb > 0.0) || (fa < 0.0 && fb < 0.0)) return false;

            // c is the point opposite b, whose function value has the other sign, so the interval
            // between b and c always holds the root.
            c = b;
            fc = fb;

            //Loop until root is found
            for (iter = 1; iter <= ITMAX; iter++)
            {
                //Rename a, b, c 
                if ((fb > 0.0 && fc > 0.0) || (fb < 0.0 && fc < 0.0))
                {
                    // If b and c end up on the same side of zero, c is reset to the previous point
                    // a to restore the bracket, and both step memories are set to the full width.
                    c = a;
                    fc = fa;
                    d = b - a;
                    e = d;
                } // end of width iteration

                // Swaps so that b always holds the point with the smaller absolute function value,
                // which is the current best estimate.
                if (Math.Abs(fc) < Math.Abs(fb))
                {// final condition
                    a = b;
                    b = c;
                    c = a;

                    fa = fb;
                    fb = fc;
                    fc = fa;
                } // end of final condition

                // Convergence width mixes a relative and an absolute part; for b = 2 it is
                // 2·3e-8·2 + 0.5e-12, about 1.2e-7.
                double tol1 = 2.0 * EPS * Math.Abs(b) + 0.5 * tolx;
                double xm = 0.5 * (c - b);

                // toly is an absolute bound on the function value, so a point with |f| up to 0.001
                // is accepted even when the bracket is still wide.
                if (Math.Abs(xm) <= tol1 || Math.Abs(fb) <= toly)
                {
                    r_root = b;
                    return true;
                } // stop criterion

                // Interpolation is tried only if the step before last was not already tiny and the
                // last step reduced |f|; otherwise bisection is used.
                if (Math.Abs(e) >= tol1 && Math.Abs(fa) > Math.Abs(fb))
                {
                    s = fb / fa;
                    // With only two distinct points the secant step is used; with three, inverse
                    // quadratic interpolation.
                    if (a == c)
                    { // attempt inverse quadratic interplation
                        p = 2.0 * xm * s;
                        q = 1.0 - s;
                    }
                    else
                    {
                        q = fa / fc;
                        r = fb / fc;
                        p = s * (2.0 * xm * q * (q - r) - (b - a) * (r - 1.0));
                        q = (q - 1.0) * (r - 1.0) * (s - 1.0);
                    } // end of quadratic interplation approach
                    // Normalises signs so that p is non-negative and the proposed step is p / q.
                    if (p > 0.0) q = -q; // check whether in bounds
                    p = Math.Abs(p);
                    // The interpolated step must stay within about three quarters of the way
                    // toward c and be shorter than half of the step before last; otherwise the
                    // method falls back to bisection to guarantee progress.
                    if (2.0 * p < Math.Min(3.0 * xm * q - Math.Abs(tol1 * q), Math.Abs(e * q)))
                    { // Accept interpolation
                        e = d;
                        d = p / q;
                    } // end of conditions for acceptance of interpolation
                    else
                    { // Or else use bisection
                        d = xm;
                        e = d;
                    }
                }
                else
                {
                    d = xm;
                    e = d;
                } // end of conditions for the interpolation
                // Rename of variables b,a,fb,fc
                a = b;
                fa = fb;
                // A step smaller than tol1 is replaced by tol1 toward c, so each new evaluation
                // differs measurably from the last.
                if (Math.Abs(d) > tol1)
                    b += d;
                else
                    b += Math.Sign(xm) * tol1;

                fb = function(b, N_toFind_r, __CLPols, __h, __d, __yMaxConc, __yMinConc, __yMaxReinf, __yMinReinf,
            __YieldStrainLowerReinforcement, __theta, __MaxTensileStrainReinf, __MaxCompressiveStrainConcBending,
             __MaxCompressiveStrainConcAxial);
            } // end of iteration loop

            // Reached after ITMAX iterations without meeting either stop test.
            return false; // maximum number of iterations exceeded
        }
        const int ITMAX = 100;
        const double EPS = 3.0e-8;
        /// <summary>
        /// Public tolerances are read on each iteration, so changing them affects the next call.
        /// </summary>
        public double tolx = 1e-12;
        public double toly = 0.001;

        /// <summary>
        /// The first parameter is the unknown being solved for; every other argument is forwarded
        /// unchanged from zbrent.
        /// </summary>
        public delegate double functionDelegate(double r, double N_toFind_r, List<CurviLinearPolygon> __CLPols, double __h, double __d,
            double __yMaxConc, double __yMinConc, double __yMaxReinf, double __yMinReinf,
            double __YieldStrainLowerReinforcement, double __theta,
            double __MaxTensileStrainReinf, double __MaxCompressiveStrainConcBending,
            double __MaxCompressiveStrainConcAxial);

    }

}
