using System;
using MathLib;

namespace Frame3D;

[Serializable]
internal class CableSubElementResults
{
    /// <summary>
    /// End displacements of each step in node axes, start node first (12 entries).
    /// </summary>
    public Matrix1d[] Dglobal;

    /// <summary>
    /// Catenary end forces of each converged non-linear step, found on the deformed node
    /// positions (MatrixCreation.CreateK_ccc: start force, then end force); null for other steps.
    /// </summary>
    public Matrix1d[] f_deformedConfig;

    public CableSubElementResults(int SolutionSteps)
    {
        Dglobal = new Matrix1d[SolutionSteps];
        f_deformedConfig = new Matrix1d[SolutionSteps];
    }
}
