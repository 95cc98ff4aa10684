/*
 * Shared tolerances: ZeroDist for coordinates, ZeroAngle in degrees for arc angles.
 */
namespace Geometry
{
    public class GeometricParameters
    {
        public static double ZeroDist = 0.000001;
  public static double ZeroAngle = 0.001;
    }
}
