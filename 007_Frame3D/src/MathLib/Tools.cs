namespace MathLib
{
    internal static class Tools
    {
        /// <summary>
        /// Value at x of the polyline through (xs[i], ys[i]); xs must be ascending. Outside the
        /// range the end values hold, e.g. a period past the last point of a spectrum reads the
        /// last acceleration.
        /// </summary>
        internal static double LinearInterpolation(double[] xs, double[] ys, double x)
        {
            if (x <= xs[0])
                return ys[0];

            for (int i = 1; i < xs.Length; i++)
            {
                if (x <= xs[i])
                    return ys[i - 1] + (ys[i] - ys[i - 1]) * (x - xs[i - 1]) / (xs[i] - xs[i - 1]);
            }

            return ys[xs.Length - 1];
        }
    }
}
