using Geometry;
using System;
using System.Collections.Generic; // List<>

namespace SectionAnalysis
{
    /// <summary>
    /// Derivative-free search for a minimum of f over [leftEnd, rightEnd], using Brent's mix of
    /// parabolic interpolation and golden-section steps. f is assumed unimodal on the interval.
    /// </summary>
    public class _BrentGlobalMinimizer
    {
        public delegate double functionDelegate(double x, double Nx, double theta, List<CurviLinearPolygon> CLPolygonList);

        /// <summary>
        /// Φύρåσï Eλαχίστου μιας συνάρτησης
        /// με τον αλγόριθμο του Brent (που είναι υβριδικός πολυωνυμικός-γενετικός)
        /// Brent, R. 1973. Algorithms for Minimization without Derivatives. Prentice-Hall, Englewood Cliffs, NJ.
        /// R. P. Brent - Algorithms for minimization without derivatives, p.79 (για Χρυσή Tομή) και Kεφ.5 (για τον αλγόριθμο της εύρεσης ελαχίστου)
        /// </summary>
        /// <param name="leftEnd">Αρχή του διαστήματος έρευσης</param>
        /// <param name="rightEnd">Τέλος του διαστήματος έρευσης</param>
        /// <param name="epsilon">Ανοχή παραμέτρου</param>
        /// <param name="f">Η αναλυτική συνάρτηση σε μεταβλητή μορφή που χρησιμοποιείται</param>
        /// <param name="minLoc">Η θέση του ελαχίστου</param>
        /// <param name="Nx">Το εφελκυστικό φορτίο</param>
        /// <param name="theta">Η γωνία των παραμορφώσεων</param>
        /// <param name="CLPolygonList">Η λίστα των πολύγωνων για τους οποίους εφαρμόζεται η επίλυση.</param>
        /// <returns>H ελάχιστη τιμή της συνάρτησης</returns>
        public double Minimize(double leftEnd, double rightEnd, double epsilon, functionDelegate f, out double minLoc, double Nx, double theta, List<CurviLinearPolygon> CLPolygonList)
        {
            // c is the squared inverse of the golden ratio 
            double c = 0.5 * (3 - Math.Sqrt(5));
            double sqrtEpsilon = Math.Sqrt(Math.Pow(2, -52));

            double a = leftEnd;
            double b = rightEnd;

            double v;
            // The first probe is at the golden-section point, about 38.2% of the way from a to b;
            // for [0, 10] that is 3.82.
            double w = v = minLoc = a + c * (b - a);

            double d = 0, e = 0;
            double fx = f(minLoc, Nx, theta, CLPolygonList);
            double fv = fx;
            double fw = fx;
            double fu;
            // Counts iterations only; nothing limits the loop, which ends only through the
            // interval-width test.
            int counter = 0;
            while (true)
            {
                counter++;

                // Main stopping test
                double m = 0.5 * (a + b);
                double tol = sqrtEpsilon * Math.Abs(minLoc) + epsilon; // tolerance
                double tol2 = 2.0 * tol;
                // Stops once the interval around minLoc has shrunk to about 4*tol, so the result
                // is within roughly 2*tol of the bracketed minimum.
                if (!(Math.Abs(minLoc - m) > tol2 - 0.5 * (b - a))) break;

                double r = 0.0;
                double q = r;
                double p = q;

                // A parabola is tried only when the step before the last was larger than tol,
                // otherwise convergence could stall.
                if (Math.Abs(e) > tol)
                { // fit parabola
                    r = (minLoc - w) * (fx - fv);
                    q = (minLoc - v) * (fx - fw);
                    p = (minLoc - v) * q - (minLoc - w) * r;
                    q = 2 * (q - r);
                    if (q > 0)
                        p = -p;
                    else
                        q = -q;
                    r = e;
                    e = d;
                }

                double u;
                // The parabolic step is taken only if it lies inside (a, b) and is shorter than
                // half the step before the last; otherwise a golden-section step is used.
                if (Math.Abs(p) < Math.Abs(0.5 * q * r) &&
                    p > q * (a - minLoc) && p < q * (b - minLoc))
                {   // parabolic interpolation step
                    d = p / q;
                    u = minLoc + d;  // f must not be evaluated too close to ax or bx
                    if (u - a < tol2 || b - u < tol2)
                        d = minLoc < m ? tol : -tol;
                }
                else // golden section step
                {
                    e = minLoc < m ? b : a;
                    e -= minLoc;
                    d = c * e;
                }
                // f must not be evaluated too close to minLoc
                if (Math.Abs(d) >= tol)
                    u = minLoc + d;
                else if (d > 0)
                    u = minLoc + tol;
                else
                    u = minLoc - tol;

                // Every new point moves at least tol from minLoc, so f is never evaluated twice at
                // nearly the same x.
                fu = f(u, Nx, theta, CLPolygonList);

                //  update  a, b, v, w, and x
                if (fu <= fx)
                {
                    if (u < minLoc)
                        b = minLoc;
                    else
                        a = minLoc;
                    v = w;
                    fv = fw;
                    w = minLoc;
                    fw = fx;
                    minLoc = u;
                    fx = fu;
                }
                else
                {
                    // A worse u still narrows the bracket from its side, and may replace w or v,
                    // the second and third best points used for the next parabola.
                    if (u < minLoc)
                        a = u;
                    else
                        b = u;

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
                }
            }
            // Returns the least value found; its location is in minLoc.
            return fx;
        }
    }
}
