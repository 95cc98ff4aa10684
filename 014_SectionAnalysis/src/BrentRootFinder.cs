using System;

namespace SectionAnalysis
{
    /// <summary>
    /// Root finding by Brent's method.
    /// </summary>
    public class BrentRootFinder
    {

        private const int ITMAX = 100;  // Maximum allowed number of iterations.
        private const double EPS = 3.0e-8; // Machine floating-point precision.


        /// <summary>
        /// Zero of a function. Using Brent’s method, return the root of the function known to lie between x1 and x2. The root will
        /// be refined until its accuracy is tolx or the function value is within toly.
        /// </summary>
        /// <param name="function">delegate of the function whose zero the calculation is done</param>
        /// <returns>false if the root is not bracketed by x1 and x2 or was not found within the allowed iterations</returns>
        public bool zbrent(functionDelegate function, double x1, double x2, out double x_root)
        {
            x_root = 0;
            int iter;
            double	a = x1, b = x2, c = 0, d = 0, e = 0,min1,min2;
            double fa = 0, fb = 0, fc = 0, p, q, r, s, xm, tol1;

            fa = function(a);
            fb = function(b);

            // Brent's method needs a sign change; both ends strictly on the same side means no
            // bracket. A zero at either end passes this test.
            if ((fa > 0 && fb > 0) || (fa < 0 && fb < 0))
                return false;

            c = b;
            fc = fb;
            for (iter = 1; iter <= ITMAX; iter++) {
                // Keep the root between b and c: when fb and fc share a sign, c is reset to the
                // previous point a and the step history is restarted.
                if ((fb > 0 && fc > 0) || (fb < 0 && fc < 0)) {
                    c = a;
                    fc = fa;
                    e = d=b-a;
                }
                // Swap so that b is always the best estimate, with |f(b)| no larger than |f(c)|.
                if (Math.Abs(fc) < Math.Abs(fb)) {
                    a = b;
                    b = c;
                    c = a;
                    fa = fb;
                    fb = fc;
                    fc = fa;
                }
                // Tolerance mixes a relative term, scaled by |b|, with half of tolx. The loop also
                // stops early once |f(b)| <= toly, so toly (0.001) usually decides convergence for
                // this use.
                tol1 = 2 * EPS * Math.Abs(b) + 0.5 * tolx;
                xm =0.5*(c-b);
                if (Math.Abs(xm) <= tol1 || Math.Abs(fb) <= toly)
                {
                    x_root = b;
                    return true;
                }
                // Try interpolation only if the step before last was large enough and |f| is
                // falling; otherwise bisect.
                if (Math.Abs(e) >= tol1 && Math.Abs(fa) > Math.Abs(fb)) {
                    s = fb/fa;
                    // Two distinct points give secant interpolation; three give inverse quadratic
                    // interpolation.
                    if (a == c) {
                        p = 2.0*xm*s;
                        q = 1.0-s;
                    } else {
                        q = fa/fc;
                        r = fb/fc;
                        p = s*(2.0*xm*q*(q-r)-(b-a)*(r-1.0));
                        q = (q-1.0)*(r-1.0)*(s-1.0);
                    }
                    if (p > 0)
                        q = -q;    
                    p = Math.Abs(p);
                    min1 = 3.0*xm*q-Math.Abs(tol1*q);
                    min2 = Math.Abs(e*q);
                    // Accept the interpolated step only if it stays inside the bracket and is
                    // under half of the step before last; otherwise fall back to bisection.
                    if (2.0*p < (min1 < min2 ? min1 : min2)) {
                        e=d;
                        d=p/q;
                    } else {
                        d=xm;
                        e=d;
                    }
                } else {
                    d=xm;
                    e=d;
                }
                a=b;
                fa=fb;
                // Never step less than tol1, so b always moves toward c even when the interpolated
                // step is tiny.
                if (Math.Abs(d) > tol1)
                    b += d;
                else
                    b += Math.Sign(xm) * tol1;
                fb= function(b);

            }

            return false;
        }

        public double tolx = 1e-12; 
        public double toly = 0.001;
        public delegate double functionDelegate(double x);
    }

}
