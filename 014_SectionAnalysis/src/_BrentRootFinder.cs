using System;
using System.Linq;
using Geometry;
using System.Collections.Generic;

namespace SectionAnalysis
{
    // Information from:
    // http://www.library.cornell.edu/nr/bookcpdf/c9-3.pdf
    public class _BrentRootFinder
    {
        /// <summary>
        /// This needs f(x1) and f(x2) to have opposite signs, or one of them to be zero. It returns
        /// false if the root is not bracketed or after ITMAX (100) iterations. aaa, bbb and CLPols
        /// are passed unchanged to every call.
        /// </summary>
        public bool zbrent(functionDelegate function, double x1, double x2, out double x_root,double aaa, double bbb, List<CurviLinearPolygon> CLPols)
        {
            x_root = 0;

            int iter; // counter

            // problem specific variables
            double a, b, c; // x range
            double d = 0, e = 0; // iteration -- d= width at the iteration; the previous step
            
            
            double p = 0, q = 0, r = 0, s = 0; // parameters for ineration
            double fa, fb, fc;

            a = x1;
            b = x2;

            fa = function(a,aaa,bbb,CLPols);
            fb = function(b,aaa,bbb,CLPols);
            // Root must be bracketed.
            if ((fa > 0.0 && fb > 0.0) || (fa < 0.0 && fb < 0.0)) return false;

            // c starts at b, so the first pass through the loop sets c to the other end of the
            // bracket.
            c = b;
            fc = fb;

            //Loop until root is found
            for (iter = 1; iter <= ITMAX; iter++)
            {
                //Rename a, b, c 
                if ((fb > 0.0 && fc > 0.0) || (fb < 0.0 && fc < 0.0))
                {
                    // When b and c have the same sign, c is reset to a so that b and c straddle
                    // the root again.
                    c = a;
                    fc = fa;
                    d = b - a;
                    e = d;
                } // end of width iteration

                // This swap makes b the point with the smallest |f|, which is the current best
                // estimate.
                if (Math.Abs(fc) < Math.Abs(fb))
                {// final condition
                    a = b;
                    b = c;
                    c = a;

                    fa = fb;
                    fb = fc;
                    fc = fa;
                } // end of final condition

                double tol1 = 2.0 * EPS * Math.Abs(b) + 0.5 * tolx;
                double xm = 0.5 * (c - b);

                // This stops on a bracket narrower than tol1, or on an absolute residual |f(b)| <=
                // toly (0.001), whichever comes first.
                if (Math.Abs(xm) <= tol1 || Math.Abs(fb) <= toly)
                {
                    x_root = b;
                    return true;
                } // stop criterion

                if (Math.Abs(e) >= tol1 && Math.Abs(fa) > Math.Abs(fb))
                {
                    s = fb / fa;
                    // With only two distinct points, this is a secant step; otherwise it is
                    // inverse quadratic interpolation.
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
                    if (p > 0.0) q = -q; // check whether in bounds
                    p = Math.Abs(p);
                    // Interpolation is accepted only if it stays inside the bracket and is less
                    // than half the step before last. Otherwise the method bisects.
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
                // The step is at least tol1 toward c, so b always moves.
                if (Math.Abs(d) > tol1)
                    b += d;
                else
                    b += Math.Sign(xm) * tol1;
                fb = function(b, aaa, bbb, CLPols);
            } // end of iteration loop

            return false; // maximum number of iterations exceeded
        }
        const int ITMAX = 100;
        const double EPS = 3.0e-8;
        public double tolx = 1e-12;
        public double toly = 0.001;

        public delegate double functionDelegate(double x, double a, double b, List<CurviLinearPolygon> CLPols);

    }
}
