/*
 * Moves solved results between the global system and nodes, diaphragms and members, and builds the
 * load vectors for the solve. Before solving, nodal and diaphragm loads are split per step into a
 * free vector Ff and a constrained vector Fs. After solving, reactions are found from the
 * stiffness blocks and stored with the displacements in each node's and diaphragm's result arrays.
 * Member end displacements are then gathered from the nodes into each member's Results.Dglobal and
 * converted into local end actions, so the member displacements must be filled first. The static
 * counters are shared by all methods and must be set beforehand: they give the step count and
 * where the modal, response spectrum and time history steps start.
 */
using System.Collections.Generic;
using MathLib;

namespace Frame3D
{
    /// <summary>
    /// Define a sub-program using shared class functions to assist on dynamic and static analyses (in the future, P-Delta and so on) for the Model analysis solution.
    /// </summary>
    internal class CommonAnalysisMethods
    {
        /// <summary>
        /// Upper bound of the 1-based step loops for members and loads; every result array indexed
        /// by step must hold at least this many entries.
        /// </summary>
        internal static int TotalSolutionSteps;
        internal static int ModesFound;
        internal static int ResponseSpectrumCasesCount;
        internal static int TotalLoadCasesFormTimeHistoryCases;
        internal static int TotalStepsTimeHistoryCases;
        /// <summary>
        /// Together with ModesFound, ResponseSpectrumCasesCount, TotalLoadCasesFormTimeHistoryCases
        /// and TotalStepsTimeHistoryCases, this fixes the step layout used in
        /// FindActionsOnLocalSystemOfFrameMembers, where only the leading steps have equivalent
        /// nodal actions.
        /// </summary>
        internal static int TimeHistoryCasesCount;

        /// <summary>
        /// Computes per-step support forces from the free displacements Df and the constrained
        /// displacements Ds. The step count is taken from Df. Fs is read from index 0, while Ps is
        /// written from StartFillingAtIndex onward, so one Ps array can hold several analysis
        /// batches.
        /// </summary>
        internal static void FindReactions(int StartFillingAtIndex, int free_dofs, Optimized2DMatrix Kfs, SparseMatrix Kss, Matrix1d[] Df, Matrix1d Ds, Matrix1d[] Fs, Matrix1d[] Ps)
        {
            for (int step = 1; step <= Df.GetLength(0); step++) // Find reactions Ps Vector
            {
                // calculates the vector of nodal forces in the structural model in each analysis step
                Matrix1d a;
                // With no free DOFs the Kfs coupling term is left out, and only the prescribed
                // displacements contribute.
                if (free_dofs > 0)
                {
                    // Kfs is applied to the free displacements through Optimized2DMatrix's ^
                    // operator, and Kss is applied to the prescribed displacements.
                    a = (Kfs ^ Df[step - 1]) + Kss * Ds;
                }
                else
                {
                    a = Kss * Ds;
                }
                // checks for equilibrium and finds reactions vectors
                Ps[StartFillingAtIndex + step - 1] = a - Fs[step - 1];
            }
        }
        /// <summary>
        /// Stores each step's results at StartFillingAtIndex + step - 1, using the same offset as
        /// FindReactions, so the Ps entry read for a node belongs to the same step as its
        /// displacements.
        /// </summary>
        internal static void FillNodesAndDiaphragmResults(int StartFillingAtIndex, List<SubNode> Nodes, List<FloorDiaphragm> FloorDiaphragms, Matrix1d[] Df, Matrix1d[] Ps)
        {
            for (int step = 1; step <= Df.GetLength(0); step++) // the structure Dglobal vector is distributed again to nodes
            {
                foreach (FloorDiaphragm diaphragm in FloorDiaphragms)
                {
                    //find local displacements for slave nodes
                    FillResultsForDiaphragm(diaphragm, Df[step - 1],
                        out diaphragm.Results.disp_x[StartFillingAtIndex + step - 1],
                        out diaphragm.Results.disp_y[StartFillingAtIndex + step - 1],
                        out diaphragm.Results.rot_z[StartFillingAtIndex + step - 1]);
                }

                foreach (SubNode node in Nodes)
                {
                    FillResultsForNode(node, Df[step - 1], Ps[StartFillingAtIndex + step - 1],
                        out node.Results.disp_x[StartFillingAtIndex + step - 1],
                        out node.Results.disp_y[StartFillingAtIndex + step - 1],
                        out node.Results.disp_z[StartFillingAtIndex + step - 1],
                        out node.Results.rot_x[StartFillingAtIndex + step - 1],
                        out node.Results.rot_y[StartFillingAtIndex + step - 1],
                        out node.Results.rot_z[StartFillingAtIndex + step - 1],
                        out node.Results.ReactionTX[StartFillingAtIndex + step - 1],
                        out node.Results.ReactionTY[StartFillingAtIndex + step - 1],
                        out node.Results.ReactionTZ[StartFillingAtIndex + step - 1],
                        out node.Results.ReactionRX[StartFillingAtIndex + step - 1],
                        out node.Results.ReactionRY[StartFillingAtIndex + step - 1],
                        out node.Results.ReactionRZ[StartFillingAtIndex + step - 1],
                        out node.Results.SpringReactionTX[StartFillingAtIndex + step - 1],
                        out node.Results.SpringReactionTY[StartFillingAtIndex + step - 1],
                        out node.Results.SpringReactionTZ[StartFillingAtIndex + step - 1],
                        out node.Results.SpringReactionRX[StartFillingAtIndex + step - 1],
                        out node.Results.SpringReactionRY[StartFillingAtIndex + step - 1],
                        out node.Results.SpringReactionRZ[StartFillingAtIndex + step - 1]);
                }
            }
        }

        private static void FillResultsForDiaphragm(FloorDiaphragm fd, Matrix1d _Df, out double disp_x, out double disp_y, out double rot_z)
        {
            // newLabels holds the diaphragm's three positions in Df, for x, y and rotation about
            // z, in that order.
            disp_x = _Df.matrix[fd.newLabels[0]]; // the node stores now its local nodal displacements (it was global)
            disp_y = _Df.matrix[fd.newLabels[1]];
            rot_z = _Df.matrix[fd.newLabels[2]];
        }

        /// <summary>
        /// Reads one node's six displacements and reactions for a single step. Every reaction
        /// starts at zero, so only constrained DOFs and DOFs with positive spring stiffness get
        /// non-zero values.
        /// </summary>
        private static void FillResultsForNode(SubNode node, Matrix1d _Df, Matrix1d _Ps, out double disp_x, out double disp_y, out double disp_z, out double rot_x, out double rot_y, out double rot_z, out double ReactionTX, out double ReactionTY, out double ReactionTZ, out double ReactionRX, out double ReactionRY, out double ReactionRZ, out double SpringReactionTX, out double SpringReactionTY, out double SpringReactionTZ, out double SpringReactionRX, out double SpringReactionRY, out double SpringReactionRZ)
        {
            ReactionTX = 0.0; // the properties will be filled each step
            ReactionTY = 0.0;
            ReactionTZ = 0.0;
            ReactionRX = 0.0;
            ReactionRY = 0.0;
            ReactionRZ = 0.0;
            SpringReactionTX = 0.0;
            SpringReactionTY = 0.0;
            SpringReactionTZ = 0.0;
            SpringReactionRX = 0.0;
            SpringReactionRY = 0.0;
            SpringReactionRZ = 0.0;
            // A constrained DOF reports its prescribed initial value and takes its reaction from
            // Ps. A free DOF reads its displacement from Df, at the same GlobalDOFIndex position.
            if (node.dof1constraint == true)
            {
                disp_x = node.init_tx;
                ReactionTX = _Ps.matrix[node.GlobalDOFIndex[0]]; // the node stores now its reaction)
            }
            else
            {
                disp_x = _Df.matrix[node.GlobalDOFIndex[0]]; // the node stores now its local nodal displacements (it was global)
            }
            if (node.dof2constraint == true)
            {
                disp_y = node.init_ty;
                ReactionTY = _Ps.matrix[node.GlobalDOFIndex[1]];
            }
            else
            {
                disp_y = _Df.matrix[node.GlobalDOFIndex[1]]; // the node stores now its local nodal displacements (it was global)
            }
            if (node.dof3constraint == true)
            {
                disp_z = node.init_tz;
                ReactionTZ = _Ps.matrix[node.GlobalDOFIndex[2]];
            }
            else
            {
                disp_z = _Df.matrix[node.GlobalDOFIndex[2]]; // the node stores now its local nodal displacements (it was global)
            }
            if (node.dof4constraint == true)
            {
                rot_x = node.init_rx;
                ReactionRX = _Ps.matrix[node.GlobalDOFIndex[3]];
            }
            else
            {
                rot_x = _Df.matrix[node.GlobalDOFIndex[3]];
            }
            if (node.dof5constraint == true)
            {
                rot_y = node.init_ry;
                ReactionRY = _Ps.matrix[node.GlobalDOFIndex[4]];
            }
            else
            {
                rot_y = _Df.matrix[node.GlobalDOFIndex[4]]; // the node stores now its local nodal displacements (it was global)
            }
            if (node.dof6constraint == true)
            {
                rot_z = node.init_rz;
                ReactionRZ = _Ps.matrix[node.GlobalDOFIndex[5]];
            }
            else
            {
                rot_z = _Df.matrix[node.GlobalDOFIndex[5]]; // the node stores now its local nodal displacements (it was global)
            }

            // For a node on a diaphragm, x, y and rotation z are put into a 6-vector and
            // transformed by the node's Ls.
            if (node.Diaphragm != null)
            {   // the diaphragm control is added to support direct results for diaphragm forces and displacement
                Matrix1d dl = new Matrix1d(new double[6]);
                dl.matrix[0] = disp_x; // now the node stores the displacement of the diaphragm
                dl.matrix[1] = disp_y; // now the node stores the displacement of the diaphragm
                dl.matrix[2] = 0;
                dl.matrix[3] = 0;
                dl.matrix[4] = 0;
                dl.matrix[5] = rot_z;

                Matrix1d dl_transformed = MatrixCreation.CreateLsf(node.Ls) * dl;

                // The transformed x, y and rotation z replace the raw values, while z, rotation x
                // and rotation y add the transformed parts to the values already read.
                disp_x = dl_transformed.matrix[0];
                disp_y = dl_transformed.matrix[1];
                disp_z = disp_z + dl_transformed.matrix[2];
                rot_x = rot_x + dl_transformed.matrix[3];
                rot_y = rot_y + dl_transformed.matrix[4];
                rot_z = dl_transformed.matrix[5];
            }

            //spring reactions
            if (node.Kdof1 > 0)
            {
                SpringReactionTX = -1 * node.Kdof1 * disp_x;
            }
            if (node.Kdof2 > 0)
            {
                SpringReactionTY = -1 * node.Kdof2 * disp_y;
            }
            if (node.Kdof3 > 0)
            {
                SpringReactionTZ = -1 * node.Kdof3 * disp_z;
            }
            if (node.Kdof4 > 0)
            {
                SpringReactionRX = -1 * node.Kdof4 * rot_x;
            }
            if (node.Kdof5 > 0)
            {
                SpringReactionRY = -1 * node.Kdof5 * rot_y;
            }
            if (node.Kdof6 > 0)
            {
                SpringReactionRZ = -1 * node.Kdof6 * rot_z;
            }
        }

        /// <summary>
        /// Builds each member's 12-value global end displacement vector (six per end) from its
        /// nodes' stored results. OnlyForStep &gt; 0 fills only that 1-based step; otherwise every
        /// step up to TotalSolutionSteps is filled.
        /// </summary>
        internal static void FillMemberNodesDisplacements(int OnlyForStep, List<FiniteElement> FiniteElements)
        {
            foreach (FiniteElement element in FiniteElements)
            {
                // The exact type is compared, so only FrameSubElement and CableSubElement objects
                // are handled, and any other element, subclasses included, is skipped.
                if (element.GetType() == typeof(FrameSubElement))
                {
                    FrameSubElement fse = (FrameSubElement)element;
                    for (int step = 1; step <= TotalSolutionSteps; step++)
                    {
                        // The loop counter jumps to the requested step, and the break below ends
                        // the loop after that one pass.
                        if (OnlyForStep > 0) { step = OnlyForStep; }
                        double[] da = new double[12];
                        // The in-plane translations add the effect of the rotation about z acting
                        // on the node offsets xi and yi. Example: disp_x = 0.05, yi = 2, rot_z =
                        // 0.01 gives 0.05 - 0.02 = 0.03.
                        da[0] = fse.StartingNode.Results.disp_x[step - 1] - fse.StartingNode.yi * fse.StartingNode.Results.rot_z[step - 1];
                        da[1] = fse.StartingNode.Results.disp_y[step - 1] + fse.StartingNode.xi * fse.StartingNode.Results.rot_z[step - 1];
                        da[2] = fse.StartingNode.Results.disp_z[step - 1];
                        da[3] = fse.StartingNode.Results.rot_x[step - 1];
                        da[4] = fse.StartingNode.Results.rot_y[step - 1];
                        da[5] = fse.StartingNode.Results.rot_z[step - 1];
                        da[6] = fse.EndingNode.Results.disp_x[step - 1] - fse.EndingNode.yi * fse.EndingNode.Results.rot_z[step - 1];
                        da[7] = fse.EndingNode.Results.disp_y[step - 1] + fse.EndingNode.xi * fse.EndingNode.Results.rot_z[step - 1];
                        da[8] = fse.EndingNode.Results.disp_z[step - 1];
                        da[9] = fse.EndingNode.Results.rot_x[step - 1];
                        da[10] = fse.EndingNode.Results.rot_y[step - 1];
                        da[11] = fse.EndingNode.Results.rot_z[step - 1];
                        fse.Results.Dglobal[step - 1] = new Matrix1d(da);
                        if (OnlyForStep > 0)
                        {
                            break;
                        }
                    }
                }
                else if (element.GetType() == typeof(CableSubElement))
                {
                    CableSubElement cse = (CableSubElement)element;
                    for (int step = 1; step <= TotalSolutionSteps; step++)
                    {
                        if (OnlyForStep > 0) { step = OnlyForStep; }
                        double[] da = new double[12];
                        da[0] = cse.StartingNode.Results.disp_x[step - 1] - cse.StartingNode.yi * cse.StartingNode.Results.rot_z[step - 1];
                        da[1] = cse.StartingNode.Results.disp_y[step - 1] + cse.StartingNode.xi * cse.StartingNode.Results.rot_z[step - 1];
                        da[2] = cse.StartingNode.Results.disp_z[step - 1];
                        da[3] = cse.StartingNode.Results.rot_x[step - 1];
                        da[4] = cse.StartingNode.Results.rot_y[step - 1];
                        da[5] = cse.StartingNode.Results.rot_z[step - 1];
                        da[6] = cse.EndingNode.Results.disp_x[step - 1] - cse.EndingNode.yi * cse.EndingNode.Results.rot_z[step - 1];
                        da[7] = cse.EndingNode.Results.disp_y[step - 1] + cse.EndingNode.xi * cse.EndingNode.Results.rot_z[step - 1];
                        da[8] = cse.EndingNode.Results.disp_z[step - 1];
                        da[9] = cse.EndingNode.Results.rot_x[step - 1];
                        da[10] = cse.EndingNode.Results.rot_y[step - 1];
                        da[11] = cse.EndingNode.Results.rot_z[step - 1];
                        cse.Results.Dglobal[step - 1] = new Matrix1d(da);
                        if (OnlyForStep > 0)
                        {
                            break;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Turns each FrameSubElement's Results.Dglobal into local end actions, so
        /// FillMemberNodesDisplacements must have run for the same steps first. UseOnlyKg selects
        /// Kglocal instead of the elastic LocalStiffnessMatrix. OnlyForStep works as in
        /// FillMemberNodesDisplacements.
        /// </summary>
        internal static void FindActionsOnLocalSystemOfFrameMembers(int OnlyForStep, List<FiniteElement> FiniteElements, bool UseOnlyKg)
        {
            // calculates member's end actions in switched signals
            for (int step = 1; step <= TotalSolutionSteps; step++)
            {
                if (OnlyForStep > 0) { step = OnlyForStep; }
                foreach (FiniteElement element in FiniteElements)
                {
                    if (element.GetType() == typeof(FrameSubElement))
                    {
                        FrameSubElement fse = (FrameSubElement)element;
                        // A zero vector is used when the step lies beyond the static steps, so no
                        // equivalent nodal actions are subtracted there.
                        Matrix1d _Dl = new Matrix1d(new double[12]); // clears previous values
                        // Static steps come first in the step list. Example: 20 total steps, 3
                        // modes, 1 response spectrum case and no time history give 20 - 1×4 - 0 -
                        // 0 - 3 = 13, so only steps 1 to 13 subtract equivalent nodal actions.
                        if (step <= TotalSolutionSteps - (CommonAnalysisMethods.ResponseSpectrumCasesCount * (CommonAnalysisMethods.ModesFound + 1)) - CommonAnalysisMethods.TotalLoadCasesFormTimeHistoryCases - CommonAnalysisMethods.TotalStepsTimeHistoryCases - CommonAnalysisMethods.ModesFound) // only when no modal analysis was performed, restore the loads
                        {
                            _Dl = fse.EquivalentNodalActions[step - 1];
                        }
                        // Lssf moves the global end displacements into the member's local axes
                        // before the stiffness is applied.
                        fse.Results.Dlocal[step - 1] = fse.Lssf * fse.Results.Dglobal[step - 1];
                        if (UseOnlyKg == false)
                        {
                            fse.Results.Actions[step - 1] = (fse.LocalStiffnessMatrix * fse.Results.Dlocal[step - 1]) - _Dl;
                        }
                        else
                        {
                            fse.Results.Actions[step - 1] = (fse.Kglocal * fse.Results.Dlocal[step - 1]) - _Dl;
                        }
                        // Actions_cs is a copy of Actions in which entries 0, 5, 7, 8, 9 and 10
                        // change sign and the others keep theirs. Actions itself stays unchanged.
                        fse.Results.Actions_cs[step - 1] = (Matrix1d)fse.Results.Actions[step - 1].Clone(); // member end actions according to Switched signals System
                        fse.Results.Actions_cs[step - 1].matrix[0] = -1 * fse.Results.Actions_cs[step - 1].matrix[0];
                        fse.Results.Actions_cs[step - 1].matrix[1] = 1 * fse.Results.Actions_cs[step - 1].matrix[1];
                        fse.Results.Actions_cs[step - 1].matrix[2] = 1 * fse.Results.Actions_cs[step - 1].matrix[2];
                        fse.Results.Actions_cs[step - 1].matrix[3] = 1 * fse.Results.Actions_cs[step - 1].matrix[3];
                        fse.Results.Actions_cs[step - 1].matrix[4] = 1 * fse.Results.Actions_cs[step - 1].matrix[4];
                        fse.Results.Actions_cs[step - 1].matrix[5] = -1 * fse.Results.Actions_cs[step - 1].matrix[5];
                        fse.Results.Actions_cs[step - 1].matrix[6] = 1 * fse.Results.Actions_cs[step - 1].matrix[6];
                        fse.Results.Actions_cs[step - 1].matrix[7] = -1 * fse.Results.Actions_cs[step - 1].matrix[7];
                        fse.Results.Actions_cs[step - 1].matrix[8] = -1 * fse.Results.Actions_cs[step - 1].matrix[8];
                        fse.Results.Actions_cs[step - 1].matrix[9] = -1 * fse.Results.Actions_cs[step - 1].matrix[9];
                        fse.Results.Actions_cs[step - 1].matrix[10] = -1 * fse.Results.Actions_cs[step - 1].matrix[10];
                        fse.Results.Actions_cs[step - 1].matrix[11] = 1 * fse.Results.Actions_cs[step - 1].matrix[11];
                    }
                }
                if (OnlyForStep > 0)
                {
                    break;
                }
            }
        }


        /// <summary>
        /// Splits each node's FinalNodalActions and each diaphragm's loads into a free vector Ff
        /// and a constrained vector Fs, sized free_dofs and constraint_dofs. GlobalDOFIndex
        /// therefore indexes Fs for constrained DOFs and Ff for free ones.
        /// </summary>
        internal static void CalculateGlobalNodalActionsListFromFinalNodalActions(List<SubNode> Nodes, List<FloorDiaphragm> FloorDiaphragms,  int free_dofs, int constraint_dofs, int OnlyForIndex, out Matrix1d[] Ff, out Matrix1d[] Fs)
        {
            int iSteps = TotalSolutionSteps;
            // OnlyForIndex is 0-based, unlike the 1-based OnlyForStep above. Any value of 0 or
            // more builds a single step and stores it at index 0.
            if (OnlyForIndex >= 0) { iSteps = 1; }
            Ff = new Matrix1d[iSteps];
            Fs = new Matrix1d[iSteps];
            for (int step = 1; step <= iSteps; step++) // nodal actions list is restructured to be introducted to the matrix problem to find Df and Ds
            {
                if (OnlyForIndex >= 0) { step = OnlyForIndex + 1; }
                double[] _Ff = new double[free_dofs];
                double[] _Fs = new double[constraint_dofs];
                foreach (SubNode node in Nodes)
                {
                    if (node.Diaphragm == null)
                    {
                        for (int i = 1; i <= 6; i++)
                        {
                            if (node.ConstraintDOF(i) == true)
                            {
                                // Values are added rather than assigned, so several nodes that
                                // share an index sum their loads.
                                _Fs[node.GlobalDOFIndex[(i - 1)]] = _Fs[node.GlobalDOFIndex[(i - 1)]] + node.FinalNodalActions[step - 1].matrix[i - 1];
                            }
                            else
                            {
                                _Ff[node.GlobalDOFIndex[(i - 1)]] = _Ff[node.GlobalDOFIndex[(i - 1)]] + node.FinalNodalActions[step - 1].matrix[i - 1];
                            }
                        }
                    }
                    else // if any node has a shared point, other relationships will be used
                    {
                        // A diaphragm node's actions are first transformed by the transpose of its
                        // Lsf matrix.
                        Matrix1d _tmp = MatrixCreation.CreateLsf(node.Ls).Transpose() * node.FinalNodalActions[step - 1];

                        _Ff[node.GlobalDOFIndex[0]] = _Ff[node.GlobalDOFIndex[0]] + _tmp.matrix[0];
                        _Ff[node.GlobalDOFIndex[1]] = _Ff[node.GlobalDOFIndex[1]] + _tmp.matrix[1];
                        // x and y always go to the free vector, and the moment about z collects
                        // the in-plane forces times the node offsets. Example: Fx = 10, Fy = 5, xi
                        // = 3, yi = 2 and no moment give -2×10 + 3×5 = -5.
                        _Ff[node.GlobalDOFIndex[5]] = _Ff[node.GlobalDOFIndex[5]] + _tmp.matrix[5] - node.yi * _tmp.matrix[0] + node.xi * _tmp.matrix[1];

                        // Only DOFs 3 to 5 are handled by the loop; x, y and rz were already routed
                        // to the master DOFs above.
                        for (int i = 3; i <= 5; i++)
                        {
                            if (node.ConstraintDOF(i) == true)
                            {
                                // These three DOFs use the untransformed FinalNodalActions, not
                                // the transformed values in _tmp.
                                _Fs[node.GlobalDOFIndex[(i - 1)]] = _Fs[node.GlobalDOFIndex[(i - 1)]] + node.FinalNodalActions[step - 1].matrix[i - 1];
                            }
                            else
                            {
                                _Ff[node.GlobalDOFIndex[(i - 1)]] = _Ff[node.GlobalDOFIndex[(i - 1)]] + node.FinalNodalActions[step - 1].matrix[i - 1];
                            }
                        }
                    }
                }

                // Diaphragm loads Px, Py and Mz for the step are added at the diaphragm's own free
                // DOFs.
                foreach (FloorDiaphragm fd in FloorDiaphragms)
                {
                    _Ff[fd.newLabels[0]] = _Ff[fd.newLabels[0]] + fd.Px[step - 1];
                    _Ff[fd.newLabels[1]] = _Ff[fd.newLabels[1]] + fd.Py[step - 1];
                    _Ff[fd.newLabels[2]] = _Ff[fd.newLabels[2]] + fd.Mz[step - 1];
                }



                // In single-step mode the result goes to index 0 and the loop stops after one
                // pass.
                if (OnlyForIndex >= 0)
                {
                    Ff[0] = new Matrix1d(_Ff);
                    Fs[0] = new Matrix1d(_Fs);
                    break;
                }
                else
                {
                    Ff[step - 1] = new Matrix1d(_Ff);
                    Fs[step - 1] = new Matrix1d(_Fs);
                }
            }
        }
    }
}
