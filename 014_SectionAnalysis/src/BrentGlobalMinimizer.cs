using System;

namespace SectionAnalysis
{   /// <summary>
    /// http://nlpnet.sourceforge.net/doc/opti/optimization.fminBrent-org.gnu.fosd.opti.Iterate-double-A-java.lang.reflect.Method-double-double-double-boolean-.html
    ///
    /// http://www.library.cornell.edu/nr/cbookcpdf/c10-3.pdf
    ///
    /// Isolates the minimum of a function f on the interval [leftEnd, rightEnd] to a precision
    /// of about epsilon using Brent's method. The abscissa of the minimum is returned as minLoc
    /// and the minimum function value is the returned value.
    /// Keeping track of six function points, a parabolic interpolation is attempted,
    /// each time subject to a golden section safeguard.
    /// </summary>
    ///
    public class BrentGlobalMinimizer
    {
        public delegate double functionDelegate(double x);
        /// <summary>
        /// Minimize needs leftEnd &lt; rightEnd. It returns the smallest function value found and
        /// puts its abscissa in minLoc. There is no iteration cap, so the loop ends only when the
        /// convergence test passes.
        /// </summary>
        public double Minimize(double leftEnd, double rightEnd, double epsilon, functionDelegate f, out double minLoc)
        {
            double a, b, d, e, u, v, w, x;

            // CGOLD = (3 - sqrt 5) / 2, about 0.381966. On [0, 10] the first probe is at 3.81966.
            double CGOLD = 0.5 * (3 - Math.Sqrt(5));
            double EPS = Math.Sqrt(Math.Pow(2, -52));
            double a_init = leftEnd;
            double b_init = rightEnd;

            // x, w and v all start at the same point and e = 0, so the first step is always a
            // golden-section step.
            v = w = minLoc = a_init + CGOLD * (b_init - a_init);
            e = d = 0;


            double fx = f(minLoc);
            double fv = fx;
            double fw = fx;
            double fu = fx;
            int iter = 0;
            while (true)
            {
                iter++;
                x = 0.5 * (a_init + b_init); // mid point fo the function domain

                // The tolerance is partly relative to minLoc and partly the absolute epsilon. For
                // example, with epsilon = 1e-4 and a tiny EPS, tol is about 1e-4 and t2 about
                // 2e-4.
                double tol = EPS * Math.Abs(minLoc) + epsilon;
                double t2 = 2.0 * tol; // tol2
                // This passes only when the bracket [a_init, b_init] has shrunk to about 4*tol and
                // minLoc sits near its middle.
                if (Math.Abs(minLoc - x) <= t2 - 0.5 * (b_init - a_init))
                { //Test for done here. Convergence test.
                    break;
                }
                double p = 0, q = 0, r = 0;
                // Construct parabolic fit
                if (Math.Abs(e) > tol)
                {

                    r = (minLoc - w) * (fx - fv);
                    q = (minLoc - v) * (fx - fw);
                    p = (minLoc - v) * q - (minLoc - w) * r;
                    q = 2 * (q - r);
                    // This makes q non-negative and moves the sign into p, so the bound tests
                    // below compare p against q times the distance to each end.
                    if (q > 0) p = -p;
                    else q = -q;
                    // r keeps the step taken two iterations ago. A parabolic step is rejected
                    // unless it is smaller than half of that step.
                    r = e;
                    e = d;
                }
                //The above conditions determine the acceptability of the parabolic fit. Here we
                //take the golden section step into the larger of the two segments.
                if (Math.Abs(p) >= Math.Abs(0.5 * q * r) ||
                       p <= q * (a_init - minLoc) ||
                       p >= q * (b_init - minLoc))
                {
                    // The golden step goes into the larger of the two parts of the bracket,
                    // measured from minLoc.
                    e = (minLoc < x ? b_init : a_init) - minLoc;
                    d = CGOLD * e;
                }
                //Take the parabolic step.Function f must not be evaluated too close to u.
                else
                {
                    d = p / q;
                    u = minLoc + d;
                    // A parabolic point within 2*tol of a bracket end is replaced by a step of tol
                    // toward the midpoint.
                    if (u - a_init < t2 || b_init - u < t2) d = (minLoc < x ? tol : -tol);
                }
                //f must not be evaluated
                //too close to x .
                if (Math.Abs(d) >= tol)
                    u = minLoc + d;
                else if (d > 0) u =
                         minLoc + tol;
                else u = minLoc - tol;
                fu = f(u);
                // now in 'fu'.
                //This is the one function evaluation permitted per iteration.
                // Housekeeping follows:
                if (fu <= fx)
                {
                    // u is the new best point. The bracket is cut on the far side of the old best,
                    // and the previous points shift down to w and v.
                    if (u < minLoc) b_init = minLoc;
                    else a_init = minLoc;
                    v = w;
                    fv = fw;
                    w = minLoc;
                    fw = fx;
                    minLoc = u;
                    fx = fu;
                }
                else
                //Housekeeping continued.
                {
                    // u is worse than the best point, but it still narrows the bracket on its own
                    // side.
                    if (u < minLoc) a_init = u;
                    else b_init = u;
                    // w is kept as the second-best point and v as the third. Equal abscissas are
                    // replaced so the parabola has distinct points.
                    if (fu <= fw || w == minLoc)
                    {
                        v = w;
                        fv = fw;
                        w = u;
                        fw = fu;
                    }
                    else
                        if (fu <= fv || v == minLoc || v == w)
                        {
                            v = u;
                            fv = fu;
                        }
                        //End housekeeping.
                        else continue;
                }
            }
            return fx;
        }

        /// <summary>
        /// This is the same search as Minimize, but it returns as soon as a value at or below
        /// valAssumeZero is found. minLoc is then that point.
        /// </summary>
        public double MinimizeToZero(double leftEnd, double rightEnd, double epsilon, functionDelegate f, double valAssumeZero, out double minLoc)
        {
            double a, b, d, e, u, v, w, x;

            double CGOLD = 0.5 * (3 - Math.Sqrt(5));
            double EPS = Math.Sqrt(Math.Pow(2, -52));
            double a_init = leftEnd;
            double b_init = rightEnd;

            v = w = minLoc = a_init + CGOLD * (b_init - a_init);
            e = d = 0;


            double fx = f(minLoc);
            double fv = fx;
            double fw = fx;
            double fu = fx;

            // If the first golden point already meets the threshold, it is returned with no
            // iterations.
            if (fu <= valAssumeZero)
                return fu;

            int iter = 0;
            while (true)
            {
                iter++;
                x = 0.5 * (a_init + b_init); // mid point fo the function domain

                double tol = EPS * Math.Abs(minLoc) + epsilon;
                double t2 = 2.0 * tol; // tol2
                if (Math.Abs(minLoc - x) <= t2 - 0.5 * (b_init - a_init))
                { //Test for done here. Convergence test.
                    break;
                }
                double p = 0, q = 0, r = 0;
                // Construct parabolic fit
                if (Math.Abs(e) > tol)
                {

                    r = (minLoc - w) * (fx - fv);
                    q = (minLoc - v) * (fx - fw);
                    p = (minLoc - v) * q - (minLoc - w) * r;
                    q = 2 * (q - r);
                    if (q > 0) p = -p;
                    else q = -q;
                    r = e;
                    e = d;
                }
                //The above conditions determine the acceptability of the parabolic fit. Here we
                //take the golden section step into the larger of the two segments.
                if (Math.Abs(p) >= Math.Abs(0.5 * q * r) ||
                       p <= q * (a_init - minLoc) ||
                       p >= q * (b_init - minLoc))
                {
                    e = (minLoc < x ? b_init : a_init) - minLoc;
                    d = CGOLD * e;
                }
                //Take the parabolic step.Function f must not be evaluated too close to u.
                else
                {
                    d = p / q;
                    u = minLoc + d;
                    if (u - a_init < t2 || b_init - u < t2) d = (minLoc < x ? tol : -tol);
                }
                //f must not be evaluated
                //too close to x .
                if (Math.Abs(d) >= tol)
                    u = minLoc + d;
                else if (d > 0) u =
                         minLoc + tol;
                else u = minLoc - tol;
                fu = f(u);
                // now in 'fu'.
                //This is the one function evaluation permitted per iteration.
                // Housekeeping follows:

                if (fu <= valAssumeZero)
                {
                    // An early exit skips the bracket update, because the caller only needs a
                    // point that meets the threshold.
                    minLoc = u;
                    return fu;
                }

                if (fu <= fx)
                {
                    if (u < minLoc) b_init = minLoc;
                    else a_init = minLoc;
                    v =w;
                    fv = fw;
                    w = minLoc;
                    fw = fx;
                    minLoc = u;
                    fx = fu;
                }
                else
                //Housekeeping continued.
                {
                    if (u < minLoc) a_init = u;
                    else b_init = u;
                    if (fu <= fw || w == minLoc)
                    {
                        v = w;
                        fv = fw;
                        w = u;
                        fw = fu;
                    }
                    else
                        if (fu <= fv || v == minLoc || v == w)
                        {
                            v = u;
                            fv = fu;
                        }
                        //End housekeeping.
                        else continue;
                }
            }
            return fx;
        }

    }

}
