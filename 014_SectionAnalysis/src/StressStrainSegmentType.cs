using System;
using Geometry;
using GeneralTools;
using Parameters;

namespace SectionAnalysis
{
    /// <summary>
    /// Enumerator of the different stress-strain types
    /// </summary>
    [Serializable]
    public enum StressStrainSegmentType
    {
        /// <summary>
        /// Implicit values 0 to 3 match polynomial degree; reordering changes serialized values.
        /// </summary>
        Constant,
        Linear,
        Quadratic,
        Cubic
    }
}
