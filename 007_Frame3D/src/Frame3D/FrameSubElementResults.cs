/*
 * Stores the results of one sub-element for each solution step. The constructor sizes all four
 * arrays to the step count, and every slot stays null until it is filled.
 */
using System;
using MathLib;

namespace Frame3D;

[Serializable]
internal class FrameSubElementResults
{
    public Matrix1d[] Dglobal;

    public Matrix1d[] Dlocal;

    public Matrix1d[] Actions;

    public Matrix1d[] Actions_cs;

    public FrameSubElementResults(int SolutionSteps)
    {
        Dglobal = new Matrix1d[SolutionSteps];
        Dlocal = new Matrix1d[SolutionSteps];
        Actions = new Matrix1d[SolutionSteps];
        Actions_cs = new Matrix1d[SolutionSteps];
    }
}
