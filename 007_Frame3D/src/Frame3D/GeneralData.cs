/*
 * Holds global settings as static fields: switches for what feeds the mass source, a switch for
 * parallel matrix multiplication, and the tolerances and multipliers used for distances, loads,
 * stiffness and mass.
 */
namespace Frame3D
{
    public class GeneralData
    {
        public static bool IncludeLoadsInMassSource = false;
        public static bool IncludeSelfWeightInMassSource = false;
        public static bool IncludeAdditionalMassesInMassSource = false;

        public static bool useParallelProcessing_MatrixMultiplication = false;
        /// <summary>
        /// Standard gravity, used to convert between weight and mass in the units noted.
        /// </summary>
        public static double WeightPerMass = 9.80665;// (kN/(m/sec2))
        public static double DistEpsilon = 1e-8;
        public static double LoadEpsilon = 1e-4;
        public static double MinAbsStiffness = 1e-8;
        public static double ZeroStiffness = 1e-7;
        public static double ZeroMass = 1e-10;
        public static double RigidMultiplier = 10000.0;
    }
}
