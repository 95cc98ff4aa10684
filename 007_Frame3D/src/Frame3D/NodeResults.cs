/*
 * Stores the per-step result histories for one node: three translations, three rotations, six
 * support reactions and six spring reactions. Each is a double array of the same length, one slot
 * per solution step.
 */
using MathLib;
using System;

namespace Frame3D
{
    [Serializable]
    class NodeResults
    {
        internal double[] disp_x;
        internal double[] disp_y;
        internal double[] disp_z;
        internal double[] rot_x;
        internal double[] rot_y;
        internal double[] rot_z;
        internal double[] ReactionTX;
        internal double[] ReactionTY;
        internal double[] ReactionTZ;
        internal double[] ReactionRX;
        internal double[] ReactionRY;
        internal double[] ReactionRZ;
        internal double[] SpringReactionTX;
        internal double[] SpringReactionTY;
        internal double[] SpringReactionTZ;
        internal double[] SpringReactionRX;
        internal double[] SpringReactionRY;
        internal double[] SpringReactionRZ;

        /// <summary>
        /// All eighteen arrays are allocated with SolutionSteps zero-initialised entries, so each
        /// must be at least the number of steps written.
        /// </summary>
        internal NodeResults(int SolutionSteps)
        {
            disp_x = new double[SolutionSteps];
            disp_y = new double[SolutionSteps];
            disp_z = new double[SolutionSteps];
            rot_x = new double[SolutionSteps];
            rot_y = new double[SolutionSteps];
            rot_z = new double[SolutionSteps];
            ReactionTX = new double[SolutionSteps];
            ReactionTY = new double[SolutionSteps];
            ReactionTZ = new double[SolutionSteps];
            ReactionRX = new double[SolutionSteps];
            ReactionRY = new double[SolutionSteps];
            ReactionRZ = new double[SolutionSteps];

            // Spring reactions are kept apart from the support reactions above and are sized the
            // same way.
            SpringReactionTX = new double[SolutionSteps];
            SpringReactionTY = new double[SolutionSteps];
            SpringReactionTZ = new double[SolutionSteps];
            SpringReactionRX = new double[SolutionSteps];
            SpringReactionRY = new double[SolutionSteps];
            SpringReactionRZ = new double[SolutionSteps];
        }
    }
}
