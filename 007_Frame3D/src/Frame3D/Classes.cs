/*
 * Stores the input data of a 3D frame's nodes and sections, and reduces each node's per-analysis
 * results to minimum and maximum values for load cases and load combinations. A SuperNode carries
 * its coordinates, restraint flags, springs, initial displacements, added masses and a local axis
 * system, and reads its numbers from the Results arrays of its linked sub-node, where each array
 * slot is one analysis step. The load-case readers pick the steps for a case, then either take the
 * single static value or combine the modal values using their periods and damping. The combination
 * readers call the case readers for every item, scale each result by its factor and superpose them
 * one degree of freedom at a time. Section classes copy themselves so that a copy never shares its
 * modifier object with the source.
 */
using System;
using System.Collections.Generic;
using MathLib;
using static MathLib.Geometry;

namespace Frame3D
{
    /// <summary>
    /// Model node that carries both input data and access to its results; both the combination
    /// readers and the case readers depend on LoadCases and CorrespondingSubNode being set first.
    /// </summary>
    [Serializable]
    public class SuperNode
    {
        /// <summary>
        /// Initialised to an empty list, so a new node never holds null here.
        /// </summary>
        public List<LinearLoadCaseForSuperNode> LinearLoadCasesList = new List<LinearLoadCaseForSuperNode>();
        #region Instead of those for Nodes

        /// <summary>
        /// Set only by the constructors; Equals ignores it, so two nodes with different indices but
        /// the same position still compare equal.
        /// </summary>
        internal int index;
        public double x;
        public double y;
        public double z;
        /// <summary>
        /// All six constraint flags start false, so a new node has no restrained degree of freedom
        /// until a flag is set.
        /// </summary>
        public bool dof1constraint = false;
        public bool dof2constraint = false;
        public bool dof3constraint = false;
        public bool dof4constraint = false;
        public bool dof5constraint = false;
        public bool dof6constraint = false;
        /// <summary>
        /// The six initial values default to zero when they are not assigned.
        /// </summary>
        public double init_tx;
        public double init_ty;
        public double init_tz;
        public double init_rx;
        public double init_ry;
        public double init_rz;
        /// <summary>
        /// The six per-dof stiffnesses default to zero.
        /// </summary>
        public double Kdof1;
        public double Kdof2;
        public double Kdof3;
        public double Kdof4;
        public double Kdof5;
        public double Kdof6;

        /// <summary>
        /// The six added masses default to zero, so a node adds no mass unless one is given.
        /// </summary>
        public double AdditionalMassTX;
        public double AdditionalMassTY;
        public double AdditionalMassTZ;
        public double AdditionalMassRX;
        public double AdditionalMassRY;
        public double AdditionalMassRZ;

        /// <summary>
        /// Always set by a constructor, so it is not null after construction unless it is later
        /// assigned null.
        /// </summary>
        public LocalCoordinateSystem LocalSystem;
        /// <summary>
        /// Neither constructor sets this; every result reader dereferences its Results arrays, so
        /// it must be assigned before any of them is called.
        /// </summary>
        internal SubNode CorrespondingSubNode;
        /// <summary>
        /// Indexed by analysis number minus one in every reader, so entry k-1 must describe
        /// analysis k; neither constructor sets it.
        /// </summary>
        internal List<LoadCaseForModel> LoadCases;
        #endregion
        /// <summary>
        /// Builds a node whose local system is made from the points (0,0,0), (1,0,0) and (0,1,0).
        /// </summary>
        public SuperNode(int _index, double _x, double _y, double _z)
        {
            this.index = _index;
            this.x = _x;
            this.y = _y;
            this.z = _z;
            // A new system object is created for each node, so changing one node's system does not
            // affect another node.
            this.LocalSystem=new LocalCoordinateSystem(new XYZ(0,0,0),new XYZ(1,0,0),new XYZ(0,1,0));
        }
        /// <summary>
        /// Stores the given system reference as it is, so nodes built from the same object share
        /// it.
        /// </summary>
        public SuperNode(int _index, double _x, double _y, double _z,LocalCoordinateSystem _LocalSystem)
        {
            this.index = _index;
            this.x = _x;
            this.y = _y;
            this.z = _z;
            this.LocalSystem = _LocalSystem;
        }
        /// <summary>
        /// Returns a new XYZ on each call, so changing the result does not move the node.
        /// </summary>
        internal XYZ Get3DVector()
        {
            return new XYZ(x, y, z);
        }
        /// <summary>
        /// Two nodes are equal when each coordinate differs by no more than
        /// GeneralData.DistEpsilon; with tolerance e, (0,0,0) equals (0.6e,0,0) and (0.6e,0,0)
        /// equals (1.2e,0,0), but (0,0,0) does not equal (1.2e,0,0).
        /// </summary>
        public override bool Equals(object obj)
        {
            double epsilon = GeneralData.DistEpsilon;
            if (obj == null)
            {
                return false;
            }
            // Requires the exact same runtime type, so an instance of a class derived from
            // SuperNode never equals a plain SuperNode.
            if (this.GetType() != obj.GetType())
            {
                return false;
            }
            SuperNode node = (SuperNode)obj;

            if (Math.Abs(node.x - x) <= epsilon
                && Math.Abs(node.y - y) <= epsilon
                && Math.Abs(node.z - z) <= epsilon)
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        #region Parsing
        /// <summary>
        /// Gives the minimum and maximum of the six displacements and rotations for one load case
        /// at step stepNr; for static and geometric nonlinear cases both arrays hold the same
        /// value.
        /// </summary>
        public void GetNodalDisplacementsForLoadCase(string LoadCaseName, out double[] MinValues, out double[] MaxValues, int stepNr)
        {
            // The arrays are allocated before any lookup, so a case with no matching analysis
            // steps returns all zeros instead of leaving the out values unset.
            MinValues = new double[6];
            MaxValues = new double[6];
            //Find if there are more than one analyses for this LoadCase
            LoadType dummyLType;
            // Looks for the first load case named like "<case>, Mode:..." to tell whether the case
            // was split into per-mode analyses.
            int timeHistoryOrSpectrumIndex = LoadCases.FindIndex(x => x.name.StartsWith(LoadCaseName + ", Mode:"));
            List<int> analysesToCover;
            // The flag passed to the step lookup is true only when such a per-mode entry exists
            // and is of type TimeHistory; every other case passes false.
            if (timeHistoryOrSpectrumIndex == -1 || LoadCases[timeHistoryOrSpectrumIndex].Type != LoadType.TimeHistory)
            {
                analysesToCover = Model.GetAnalysisStepForALoadCase(LoadCases, LoadCaseName, stepNr, false, out dummyLType);
            }
            else
            {
                analysesToCover = Model.GetAnalysisStepForALoadCase(LoadCases, LoadCaseName, stepNr, true, out dummyLType);
            }
            // No analysis steps means nothing to read; the zero-filled arrays are returned.
            if (analysesToCover.Count == 0) return;
            // The first step's load case decides the branch below and supplies the modal
            // combination type and damping for every step.
            LoadCaseForModel loadCaseToCover = LoadCases[analysesToCover[0] - 1];

            //Superposition of displacements
            List<double> ux = new List<double>();
            List<double> uy = new List<double>();
            List<double> uz = new List<double>();
            List<double> rx = new List<double>();
            List<double> ry = new List<double>();
            List<double> rz = new List<double>();

            // Analysis numbers are one-based, so each one reads slot number-1 of the result
            // arrays.
            foreach (int analysisNr in analysesToCover)
            {
                ux.Add(CorrespondingSubNode.Results.disp_x[analysisNr - 1]);
                uy.Add(CorrespondingSubNode.Results.disp_y[analysisNr - 1]);
                uz.Add(CorrespondingSubNode.Results.disp_z[analysisNr - 1]);
                rx.Add(CorrespondingSubNode.Results.rot_x[analysisNr - 1]);
                ry.Add(CorrespondingSubNode.Results.rot_y[analysisNr - 1]);
                rz.Add(CorrespondingSubNode.Results.rot_z[analysisNr - 1]);
            }
            // For static and geometric nonlinear cases only the first step's value is used; any
            // later steps in the list are ignored.
            if (loadCaseToCover.Type == LoadType.STATIC || loadCaseToCover.Type == LoadType.GeometricNonLinear)
            {
                MaxValues[0] = ux[0];
                MinValues[0] = ux[0];
                MaxValues[1] = uy[0];
                MinValues[1] = uy[0];
                MaxValues[2] = uz[0];
                MinValues[2] = uz[0];
                MaxValues[3] = rx[0];
                MinValues[3] = rx[0];
                MaxValues[4] = ry[0];
                MinValues[4] = ry[0];
                MaxValues[5] = rz[0];
                MinValues[5] = rz[0];
            }
            else
            {
                // The periods are gathered in the same order as the values, so ModalSuperposition
                // can pair the k-th value with the k-th period.
                double[] T = new double[analysesToCover.Count];
                int periodIndex = 0;
                foreach (var item in analysesToCover)
                {
                    T[periodIndex++] = LoadCases[item - 1].T;
                }
                // The out order is maximum first, then minimum, for each of the six components.
                GeneralLibrary.ModalSuperposition(loadCaseToCover.ModalCombinationType, ux, T, loadCaseToCover.zeta, out MaxValues[0], out MinValues[0]);
                GeneralLibrary.ModalSuperposition(loadCaseToCover.ModalCombinationType, uy, T, loadCaseToCover.zeta, out MaxValues[1], out MinValues[1]);
                GeneralLibrary.ModalSuperposition(loadCaseToCover.ModalCombinationType, uz, T, loadCaseToCover.zeta, out MaxValues[2], out MinValues[2]);
                GeneralLibrary.ModalSuperposition(loadCaseToCover.ModalCombinationType, rx, T, loadCaseToCover.zeta, out MaxValues[3], out MinValues[3]);
                GeneralLibrary.ModalSuperposition(loadCaseToCover.ModalCombinationType, ry, T, loadCaseToCover.zeta, out MaxValues[4], out MinValues[4]);
                GeneralLibrary.ModalSuperposition(loadCaseToCover.ModalCombinationType, rz, T, loadCaseToCover.zeta, out MaxValues[5], out MinValues[5]);
            }
            // Rotations are reduced with %, which keeps the sign of the dividend: 7.0 becomes
            // about 0.717 and -7.0 becomes about -0.717, so results stay in (-2π, 2π).
            MinValues[3] = MinValues[3] % (2 * Math.PI);
            MinValues[4] = MinValues[4] % (2 * Math.PI);
            MinValues[5] = MinValues[5] % (2 * Math.PI);
            MaxValues[3] = MaxValues[3] % (2 * Math.PI);
            MaxValues[4] = MaxValues[4] % (2 * Math.PI);
            MaxValues[5] = MaxValues[5] % (2 * Math.PI);
        }
        /// <summary>
        /// Reads one mode's shape values for the node; with a single step, the minimum and maximum
        /// are the same number.
        /// </summary>
        public void GetModalDisplacements(out double[] MinValues, out double[] MaxValues, int modeNr)
        {
            // Finds the one analysis step that holds mode modeNr; the reads below index with it
            // minus one, like the load-case readers.
            int analysesStep = Model.GetAnalysisStepForAMode(LoadCases, modeNr);
            MinValues = new double[6];
            MaxValues = new double[6];
            //Superposition of displacements
            List<double> ux = new List<double>();
            List<double> uy = new List<double>();
            List<double> uz = new List<double>();
            List<double> rx = new List<double>();
            List<double> ry = new List<double>();
            List<double> rz = new List<double>();

            // Each list gets exactly one entry, so only index 0 is read afterwards.
            ux.Add(CorrespondingSubNode.Results.disp_x[analysesStep - 1]);
            uy.Add(CorrespondingSubNode.Results.disp_y[analysesStep - 1]);
            uz.Add(CorrespondingSubNode.Results.disp_z[analysesStep - 1]);
            rx.Add(CorrespondingSubNode.Results.rot_x[analysesStep - 1]);
            ry.Add(CorrespondingSubNode.Results.rot_y[analysesStep - 1]);
            rz.Add(CorrespondingSubNode.Results.rot_z[analysesStep - 1]);

            MaxValues[0] = ux[0];
            MinValues[0] = ux[0];
            MaxValues[1] = uy[0];
            MinValues[1] = uy[0];
            MaxValues[2] = uz[0];
            MinValues[2] = uz[0];
            MaxValues[3] = rx[0];
            MinValues[3] = rx[0];
            MaxValues[4] = ry[0];
            MinValues[4] = ry[0];
            MaxValues[5] = rz[0];
            MinValues[5] = rz[0];

            // The same sign-keeping modulo as the load-case reader reduces the rotation
            // components.
            MinValues[3] = MinValues[3] % (2 * Math.PI);
            MinValues[4] = MinValues[4] % (2 * Math.PI);
            MinValues[5] = MinValues[5] % (2 * Math.PI);
            MaxValues[3] = MaxValues[3] % (2 * Math.PI);
            MaxValues[4] = MaxValues[4] % (2 * Math.PI);
            MaxValues[5] = MaxValues[5] % (2 * Math.PI);
        }
        /// <summary>
        /// Combines one degree of freedom over all items of a combination; dof is one-based (1 to
        /// 6), so index dof-1 selects it from the six-element case arrays.
        /// </summary>
        private void GetNodalDisplacementsForLoadCombination(LoadCombination comb, out double MinValue, out double MaxValue, int dof)
        {
            double dummy;
            List<double> ValuesMax = new List<double>();
            List<double> ValuesMin = new List<double>();
            double[] dummyArrayMin, dummyArrayMax;
            // Items of any other type add nothing to the lists.
            foreach (var item in comb.Items)
            {
                if (item.type == LoadCombinationItem_Type.LoadCase)
                {
                    LoadCaseWithFactor itemWithType = (LoadCaseWithFactor)item;
                    // Reads all six components for the case at its maxStep, then keeps only the
                    // requested one.
                    GetNodalDisplacementsForLoadCase(itemWithType.LoadCaseName, out dummyArrayMin, out dummyArrayMax, itemWithType.maxStep);
                    // The factor is applied after the min and max are taken; a negative factor
                    // swaps them.
                    GeneralLibrary.AddFactored(itemWithType.Factor, dummyArrayMin[dof - 1], dummyArrayMax[dof - 1], ValuesMin, ValuesMax);
                }
                else if (item.type == LoadCombinationItem_Type.LoadCombo)
                {
                    double dummyMax, dummyMin;
                    // A nested combination is resolved by recursion on the same dof before its
                    // factor is applied.
                    GetNodalDisplacementsForLoadCombination(((LoadCombinationWithFactor)item).LoadCombination, out dummyMin, out dummyMax, dof);
                    GeneralLibrary.AddFactored(((LoadCombinationWithFactor)item).Factor, dummyMin, dummyMax, ValuesMin, ValuesMax);
                }
            }
            // The minimum list is superposed and its second out value is kept, and the maximum
            // list keeps the first; for an ENVE combination of cases whose minima are -3 and -5
            // and maxima are 2 and 4, MinValue would be -5 and MaxValue 4, if Superposition
            // returns the list's maximum and minimum.
            GeneralLibrary.Superposition(comb.Type, ValuesMin, out dummy, out MinValue);
            GeneralLibrary.Superposition(comb.Type, ValuesMax, out MaxValue, out dummy);
        }
        /// <summary>
        /// Fills each of the six components with a separate pass over the combination.
        /// </summary>
        public void GetNodalDisplacementsForLoadCombination(LoadCombination comb, out double[] MinValues, out double[] MaxValues)
        {
            MinValues = new double[6];
            MaxValues = new double[6];

            // The loop counter is one-based to match the dof argument of the per-component
            // overload.
            for (int dof_i = 1; dof_i <= 6; dof_i++)
            {
                GetNodalDisplacementsForLoadCombination(comb, out MinValues[dof_i - 1], out MaxValues[dof_i - 1], dof_i);
            }
        }
        /// <summary>
        /// Same steps as the displacement reader, but reads support reactions, always passes true
        /// to the step lookup, and applies no modulo to the moment components.
        /// </summary>
        public void GetReactionsForLoadCase(string LoadCaseName, out double[] MinValues, out double[] MaxValues, int stepNr)
        {
            MinValues = new double[6];
            MaxValues = new double[6];
            LoadType LType;
            //Find if there will be more than one analyses for this LoadCase
            List<int> analysesToCover = Model.GetAnalysisStepForALoadCase(LoadCases, LoadCaseName, stepNr, true, out LType);
            // With no steps, the zero-filled arrays are returned.
            if (analysesToCover.Count == 0) return;
            LoadCaseForModel loadCaseToCover = LoadCases[analysesToCover[0] - 1];

            //Superposition of reactions
            List<double> forces_x = new List<double>();
            List<double> forces_y = new List<double>();
            List<double> forces_z = new List<double>();
            List<double> moments_x = new List<double>();
            List<double> moments_y = new List<double>();
            List<double> moments_z = new List<double>();

            foreach (int analysisNr in analysesToCover)
            {
                forces_x.Add(CorrespondingSubNode.Results.ReactionTX[analysisNr - 1]);
                forces_y.Add(CorrespondingSubNode.Results.ReactionTY[analysisNr - 1]);
                forces_z.Add(CorrespondingSubNode.Results.ReactionTZ[analysisNr - 1]);
                moments_x.Add(CorrespondingSubNode.Results.ReactionRX[analysisNr - 1]);
                moments_y.Add(CorrespondingSubNode.Results.ReactionRY[analysisNr - 1]);
                moments_z.Add(CorrespondingSubNode.Results.ReactionRZ[analysisNr - 1]);
            }
            // Static and geometric nonlinear cases use only the first step's reactions.
            if (loadCaseToCover.Type == LoadType.STATIC || loadCaseToCover.Type==LoadType.GeometricNonLinear)
            {
                MaxValues[0] = forces_x[0];
                MinValues[0] = forces_x[0];
                MaxValues[1] = forces_y[0];
                MinValues[1] = forces_y[0];
                MaxValues[2] = forces_z[0];
                MinValues[2] = forces_z[0];
                MaxValues[3] = moments_x[0];
                MinValues[3] = moments_x[0];
                MaxValues[4] = moments_y[0];
                MinValues[4] = moments_y[0];
                MaxValues[5] = moments_z[0];
                MinValues[5] = moments_z[0];
            }
            else
            {
                // Periods for modal combination, in the same order as the collected reactions.
                double[] T = new double[analysesToCover.Count];
                int periodIndex = 0;
                foreach (var item in analysesToCover)
                {
                    T[periodIndex++] = LoadCases[item - 1].T;
                }
                GeneralLibrary.ModalSuperposition(loadCaseToCover.ModalCombinationType, forces_x, T, loadCaseToCover.zeta, out MaxValues[0], out MinValues[0]);
                GeneralLibrary.ModalSuperposition(loadCaseToCover.ModalCombinationType, forces_y, T, loadCaseToCover.zeta, out MaxValues[1], out MinValues[1]);
                GeneralLibrary.ModalSuperposition(loadCaseToCover.ModalCombinationType, forces_z, T, loadCaseToCover.zeta, out MaxValues[2], out MinValues[2]);
                GeneralLibrary.ModalSuperposition(loadCaseToCover.ModalCombinationType, moments_x, T, loadCaseToCover.zeta, out MaxValues[3], out MinValues[3]);
                GeneralLibrary.ModalSuperposition(loadCaseToCover.ModalCombinationType, moments_y, T, loadCaseToCover.zeta, out MaxValues[4], out MinValues[4]);
                GeneralLibrary.ModalSuperposition(loadCaseToCover.ModalCombinationType, moments_z, T, loadCaseToCover.zeta, out MaxValues[5], out MinValues[5]);
            }
        }
        /// <summary>
        /// Per-component loop over the combination, as in the displacement version.
        /// </summary>
        public void GetReactionsForLoadCombination(LoadCombination comb, out double[] MinValues, out double[] MaxValues)
        {
            MinValues = new double[6];
            MaxValues = new double[6];

            for (int dof_i = 1; dof_i <= 6; dof_i++)
            {
                GetReactionsForLoadCombination(comb, out MinValues[dof_i - 1], out MaxValues[dof_i - 1], dof_i);
            }
        }
        /// <summary>
        /// Same factoring and superposition as the displacement combination, applied to support
        /// reactions.
        /// </summary>
        private void GetReactionsForLoadCombination(LoadCombination comb, out double MinValue, out double MaxValue, int dof)
        {
            double dummy;
            List<double> ValuesMax = new List<double>();
            List<double> ValuesMin = new List<double>();
            double[] dummyArrayMin, dummyArrayMax;
            foreach (var item in comb.Items)
            {
                if (item.type == LoadCombinationItem_Type.LoadCase)
                {
                    LoadCaseWithFactor itemWithType = (LoadCaseWithFactor)item;
                    GetReactionsForLoadCase(itemWithType.LoadCaseName, out dummyArrayMin, out dummyArrayMax, itemWithType.maxStep);
                    GeneralLibrary.AddFactored(itemWithType.Factor, dummyArrayMin[dof - 1], dummyArrayMax[dof - 1], ValuesMin, ValuesMax);
                }
                else if (item.type == LoadCombinationItem_Type.LoadCombo)
                {
                    double dummyMax, dummyMin;
                    GetReactionsForLoadCombination(((LoadCombinationWithFactor)item).LoadCombination, out dummyMin, out dummyMax, dof);
                    GeneralLibrary.AddFactored(((LoadCombinationWithFactor)item).Factor, dummyMin, dummyMax, ValuesMin, ValuesMax);
                }
            }
            GeneralLibrary.Superposition(comb.Type, ValuesMin, out dummy, out MinValue);
            GeneralLibrary.Superposition(comb.Type, ValuesMax, out MaxValue, out dummy);
        }
        /// <summary>
        /// Same step selection and branching as GetReactionsForLoadCase, but reads the spring
        /// reaction arrays of the sub-node.
        /// </summary>
        public void GetSpringReactionsForLoadCase(string LoadCaseName, out double[] MinValues, out double[] MaxValues, int stepNr)
        {
            MinValues = new double[6];
            MaxValues = new double[6];
            LoadType LType;
            //Find if there will be more than one analyses for this LoadCase
            List<int> analysesToCover = Model.GetAnalysisStepForALoadCase(LoadCases, LoadCaseName, stepNr, true, out LType);
            // With no steps, the zero-filled arrays are returned.
            if (analysesToCover.Count == 0) return;
            LoadCaseForModel loadCaseToCover = LoadCases[analysesToCover[0] - 1];

            //Superposition of reactions
            List<double> forces_x = new List<double>();
            List<double> forces_y = new List<double>();
            List<double> forces_z = new List<double>();
            List<double> moments_x = new List<double>();
            List<double> moments_y = new List<double>();
            List<double> moments_z = new List<double>();

            foreach (int analysisNr in analysesToCover)
            {
                forces_x.Add(CorrespondingSubNode.Results.SpringReactionTX[analysisNr - 1]);
                forces_y.Add(CorrespondingSubNode.Results.SpringReactionTY[analysisNr - 1]);
                forces_z.Add(CorrespondingSubNode.Results.SpringReactionTZ[analysisNr - 1]);
                moments_x.Add(CorrespondingSubNode.Results.SpringReactionRX[analysisNr - 1]);
                moments_y.Add(CorrespondingSubNode.Results.SpringReactionRY[analysisNr - 1]);
                moments_z.Add(CorrespondingSubNode.Results.SpringReactionRZ[analysisNr - 1]);
            }
            // Static and geometric nonlinear cases use only the first step's spring reactions.
            if (loadCaseToCover.Type == LoadType.STATIC || loadCaseToCover.Type == LoadType.GeometricNonLinear)
            {
                MaxValues[0] = forces_x[0];
                MinValues[0] = forces_x[0];
                MaxValues[1] = forces_y[0];
                MinValues[1] = forces_y[0];
                MaxValues[2] = forces_z[0];
                MinValues[2] = forces_z[0];
                MaxValues[3] = moments_x[0];
                MinValues[3] = moments_x[0];
                MaxValues[4] = moments_y[0];
                MinValues[4] = moments_y[0];
                MaxValues[5] = moments_z[0];
                MinValues[5] = moments_z[0];
            }
            else
            {
                // Periods for modal combination, in step order.
                double[] T = new double[analysesToCover.Count];
                int periodIndex = 0;
                foreach (var item in analysesToCover)
                {
                    T[periodIndex++] = LoadCases[item - 1].T;
                }
                GeneralLibrary.ModalSuperposition(loadCaseToCover.ModalCombinationType, forces_x, T, loadCaseToCover.zeta, out MaxValues[0], out MinValues[0]);
                GeneralLibrary.ModalSuperposition(loadCaseToCover.ModalCombinationType, forces_y, T, loadCaseToCover.zeta, out MaxValues[1], out MinValues[1]);
                GeneralLibrary.ModalSuperposition(loadCaseToCover.ModalCombinationType, forces_z, T, loadCaseToCover.zeta, out MaxValues[2], out MinValues[2]);
                GeneralLibrary.ModalSuperposition(loadCaseToCover.ModalCombinationType, moments_x, T, loadCaseToCover.zeta, out MaxValues[3], out MinValues[3]);
                GeneralLibrary.ModalSuperposition(loadCaseToCover.ModalCombinationType, moments_y, T, loadCaseToCover.zeta, out MaxValues[4], out MinValues[4]);
                GeneralLibrary.ModalSuperposition(loadCaseToCover.ModalCombinationType, moments_z, T, loadCaseToCover.zeta, out MaxValues[5], out MinValues[5]);
            }
        }
        /// <summary>
        /// Per-component loop over the combination for spring reactions.
        /// </summary>
        public void GetSpringReactionsForLoadCombination(LoadCombination comb, out double[] MinValues, out double[] MaxValues)
        {
            MinValues = new double[6];
            MaxValues = new double[6];

            for (int dof_i = 1; dof_i <= 6; dof_i++)
            {
                GetSpringReactionsForLoadCombination(comb, out MinValues[dof_i - 1], out MaxValues[dof_i - 1], dof_i);
            }
        }
        /// <summary>
        /// Recursion into nested combinations and min/max superposition work as in the other two
        /// combination readers.
        /// </summary>
        private void GetSpringReactionsForLoadCombination(LoadCombination comb, out double MinValue, out double MaxValue, int dof)
        {
            double dummy;
            List<double> ValuesMax = new List<double>();
            List<double> ValuesMin = new List<double>();
            double[] dummyArrayMin, dummyArrayMax;
            foreach (var item in comb.Items)
            {
                if (item.type == LoadCombinationItem_Type.LoadCase)
                {
                    LoadCaseWithFactor itemWithType = (LoadCaseWithFactor)item;
                    GetSpringReactionsForLoadCase(itemWithType.LoadCaseName, out dummyArrayMin, out dummyArrayMax, itemWithType.maxStep);
                    GeneralLibrary.AddFactored(itemWithType.Factor, dummyArrayMin[dof - 1], dummyArrayMax[dof - 1], ValuesMin, ValuesMax);
                }
                else if (item.type == LoadCombinationItem_Type.LoadCombo)
                {
                    double dummyMax, dummyMin;
                    GetSpringReactionsForLoadCombination(((LoadCombinationWithFactor)item).LoadCombination, out dummyMin, out dummyMax, dof);
                    GeneralLibrary.AddFactored(((LoadCombinationWithFactor)item).Factor, dummyMin, dummyMax, ValuesMin, ValuesMax);
                }
            }
            GeneralLibrary.Superposition(comb.Type, ValuesMin, out dummy, out MinValue);
            GeneralLibrary.Superposition(comb.Type, ValuesMax, out MaxValue, out dummy);
        }
        #endregion
    }

    /// <summary>
    /// Section properties of a frame element together with its own stiffness modifiers.
    /// </summary>
    [Serializable]
    public class FrameElementSection
    {
        public string Name;
        public double A;
        public double h;//The height along Local y
        public double b;//The width along Local z
        public double It;//Torsional Moment of Inertia
        public double Iy;//Moment of Intertia with respect to Local y
        public double Iz;//Moment of Intertia with respect to Local z
        public double ky = 1;
        public double kz = 1;
        /// <summary>
        /// Each section gets its own modifier object, with every factor set to 1.
        /// </summary>
        public FrameElementSectionModifiers StiffnessModifiers = new FrameElementSectionModifiers();

        /// <summary>
        /// Copies every field and clones the modifiers, so later changes to the copy's modifiers
        /// leave this section unchanged.
        /// </summary>
        public FrameElementSection Clone()
        {
            return new FrameElementSection { Name = Name, A = A, b = b, h = h, It = It, Iy = Iy, Iz = Iz, ky = ky, kz = kz, StiffnessModifiers = this.StiffnessModifiers.Clone() };
        }
    }
    /// <summary>
    /// Factors applied to section rigidities; all default to 1.
    /// </summary>
    [Serializable]
    public class FrameElementSectionModifiers
    {
        public double AMod = 1;//Axial Rigidity Modifier
        public double VyMod = 1;//Shear Rigidity Modifier Shear force along local y
        public double VzMod = 1;//Shear Rigidity Modifier Shear force along local z
        public double ItMod = 1;//Torsional Rigidity Modifier
        public double IyMod = 1;//Moment Rigidity Modifier about Local y
        public double IzMod = 1;//Moment Rigidity Modifier about Local z
        /// <summary>
        /// Member-by-member copy; all six fields are value types, so the copy is fully independent.
        /// </summary>
        internal FrameElementSectionModifiers Clone()
        {
            return new FrameElementSectionModifiers { AMod = this.AMod, ItMod = this.ItMod, IyMod = this.IyMod, IzMod = this.IzMod, VyMod = this.VyMod, VzMod = this.VzMod };
        }
    }
    /// <summary>
    /// Section of a cable element: only a name and a value.
    /// </summary>
    [Serializable]
    public class CableElementSection
    {
        public string Name;
        public double A;

        /// <summary>
        /// Both fields are copied; a string is immutable, so sharing it does not link the two
        /// objects.
        /// </summary>
        public CableElementSection Clone()
        {
            return new CableElementSection { Name = Name, A = A };
        }
    }
    #region Auxilliary Structs and Classes
    /// <summary>
    /// Being a struct, a default value has all three flags false and all three indices zero.
    /// </summary>
    [Serializable]
    internal struct DofData
    {
        //Each degree of freedom corresponds to one of the Ff or Fs vertical vectors or
        //One of the rows of Sf or one of the columns of Ss.
        //It also corresponds to a certain dof in a certain node (l*6 + 1-6)

        //However, not every Ff or Fs vertical vector or every row of Sf and every column of Ss corresponds to an actual dof of the global vertical vectors/matrices.
        //There are some bollean values to determine if each dof corresponds to an actual dof:
        internal bool CorrespondsToGlobalFf;
        internal bool CorrespondsToGlobalSs;
        internal bool CorrespondsToGlobalFs;
        //The actual indices for each vertical vector/matrix is stored below:
        internal int indexForFfOrSS_globalMatrices;
        internal int rowForFsOrSf_globalMatrices;
        internal int columnForFsOrSf_globalMatrices;
    }

    #endregion
    #region Enumerations
    /// <summary>
    /// Member roles.
    /// </summary>
    public enum MemberType { Beam, Brace, Column}

    /// <summary>
    /// Load-case categories.
    /// </summary>
    public enum LoadCaseType
    {
        DEAD,
        LIVE,
        SUPERDEAD,
        SNOW,
        WIND,
        QUAKE,
        CRANE,
        OTHER,
        General
    }

    public enum LoadCombinationItem_Type { LoadCase, LoadCombo }

    /// <summary>
    /// Rule for merging the items of a load combination.
    /// </summary>
    public enum ComboType
    {
        ADD,       // DL+SDL  
        ENVE,      // Max( L1, L2)
        ABS,       // Max( |L1|, |L2| ) 
        SRSS,      // Sqrt( L1^2 + L2^2 )
        // Kinds of combination named by the user that the program asks about; no combination
        // built here has them.
        LinearAddition_UserComboName,
        EnvelopeAddition_UserComboName,
        AbsoluteAddition_UserComboName,
        /// <summary>
        /// The alias names share the values of ABS and ENVE, so they compare equal to them, and a
        /// ComboType holding one of those values has two names for it.
        /// </summary>
        Absolute = ABS,
        Envelope = ENVE

    }
    /// <summary>
    /// Rule for combining the modal values inside a response spectrum or modal case; values are
    /// fixed at 0 and 1.
    /// </summary>
    public enum ModeComboType
    {
        SRSS = 0, //Square root of sum of squares
        CQC = 1, //Complete quadratic combination
    }
    /// <summary>
    /// X and Y are aliases of UX and UY with the same numbers; UZ has no such alias.
    /// </summary>
    public enum GroundMotionDirection
    {
        UX = 0,
        UY = 1,
        UZ = 2,
        X = UX,
        Y = UY,
    }
    /// <summary>
    /// Analysis kind of a load case; the readers treat STATIC and GeometricNonLinear as
    /// single-value cases and all other kinds as modal.
    /// </summary>
    internal enum LoadType
    {
        STATIC = 0,
        ResponseSpectrum = 1,
        TimeHistory = 2,
        GeometricNonLinear = 3,
        /// <summary>
        /// Static and Linear share the value of STATIC, so the checks against LoadType.STATIC also
        /// match them.
        /// </summary>
        Static = STATIC,
        Linear = STATIC,
    }
    /// <summary>
    /// Absolute and Relative are aliases that compare equal to Absolutely and Relatively.
    /// </summary>
    [Serializable]
    public enum LoadDefinitionFromStartingNode { Absolutely, Relatively, Absolute = Absolutely, Relative = Relatively }//To be used for displacement loads. Rotations are always relatively!    
    /// <summary>
    /// GlobalProjected is an alias with the same value as GlobalProjectionForUniformLoadsOnly.
    /// </summary>
    [Serializable]
    public enum LoadCordinateSystem { Local, Global, GlobalProjectionForUniformLoadsOnly, GlobalProjected = GlobalProjectionForUniformLoadsOnly }
    #endregion

}
