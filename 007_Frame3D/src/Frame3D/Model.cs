/*
 * Builds and solves a 3D finite element model of frames, cables and floor diaphragms. Solve first
 * collects named load cases into LoadCases, whose positions become the analysis-step index for
 * every per-step array (nodal loads, element loads, Ff, Fs, Df and results). It then splits each
 * input member into sub-elements at station points, numbers the free and constrained degrees of
 * freedom, assembles skyline (column-height) stiffness and mass matrices, and renumbers free DOFs
 * with a Cuthill–McKee pass before assembling again. If dynamic cases exist, a modal analysis
 * appends per-mode, combined and mode-shape steps after the static ones. All steps are then solved
 * with one LDL factorisation, results and cable lengths are filled in, and geometric non-linear
 * cases run last; status and progress go out through the Changed and IncrementProgressBar events.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using MathLib;

namespace Frame3D
{
    /// <summary>
    /// Marked Serializable, so every field is written when a model is serialized, including solver
    /// working data such as the sparse matrices and per-step vectors; only the event delegates are
    /// excluded through their field attributes.
    /// </summary>
    [Serializable]
    /// <summary>
    /// Container/controller of all members/finite elements, nodes, load-cases and others.
    /// </summary>
    public class Model
    {
        /// <summary>
        /// User-level members. Solve acts only on items whose exact type is FrameSuperElement or
        /// CableSuperElement; each is split into sub-elements that go into FiniteElements, and
        /// items of any other type are passed over by every type check in this class.
        /// </summary>
        public List<FiniteElement> InputFiniteElements = new List<FiniteElement>();
        /// <summary>
        /// User-level nodes. Each one gets exactly one SubNode copy in
        /// CreateSubElementsAndSubNodes, placed first in Nodes in this list's order and linked back
        /// through CorrespondingSubNode.
        /// </summary>
        public List<SuperNode> InputNodes = new List<SuperNode>();
        /// <summary>
        /// Each diaphragm owns three shared free DOFs (UX, UY and RZ) at 0-based indices
        /// 3*(index-1) to 3*(index-1)+2, numbered ahead of all node DOFs. Diaphragm index values
        /// are therefore used as positions 1..Count.
        /// </summary>
        public List<FloorDiaphragm> FloorDiaphragms = new List<FloorDiaphragm>();

        /// <summary>
        /// Each response spectrum case adds ModesFound per-mode steps plus one combined step to the
        /// solution, placed after all static steps.
        /// </summary>
        public List<ResponseSpectrumCase> ResponseSpectrumCases = new List<ResponseSpectrumCase>();
        /// <summary>
        /// Each time history case adds steps*ModesFound per-mode steps followed by steps combined
        /// steps, placed after all response spectrum steps.
        /// </summary>
        public List<TimeHistoryCase> TimeHistoryCases = new List<TimeHistoryCase>();
        /// <summary>
        /// Each non-linear case contributes LoadSteps entries to LoadCases. It is solved after the
        /// linear results, on a factored sum of the static load cases it lists.
        /// </summary>
        public List<GeometricNonLinearCase> GeometricNonLinearCases = new List<GeometricNonLinearCase>();


        /// <summary>
        /// Set to true only just before Solve returns CouldNotCalculateUnstressedCableLength
        /// because a cable's initial length came back NaN; Solve resets it to false at the start of
        /// every run.
        /// </summary>
        public bool CouldNotCalculateInitialCableLengths = false;

        /// <summary>
        /// Static load cases with factors whose loads are turned into extra nodal and diaphragm
        /// mass. When null, no mass is taken from loads, in both FillDiaphragmObjectOfSubNodes and
        /// CalculateNodalActionsFromElementsAndFindNodalMassFromElementLoads.
        /// </summary>
        public LoadCombination MassSourceCombination = null;

        /// <summary>
        /// Default number of modes to find for modal analysis.
        /// </summary>
        public int NrOfModesToFind = 6;

        /// <summary>
        /// Global modal damping ratio. Used for response spectrum and time history analysis.
        /// </summary>
        double ModalDampingRatio = 0.05;

        /// <summary>
        /// Direction of ground motion acceleration.
        /// The default direction is the same direction as the global system 
        /// where x-axis is point {0,0,0} to {1,0,0} and y-axis is from {1,0,0} to {1,1,0}.
        /// </summary>
        public LocalCoordinateSystem GroundMotionSystem = new LocalCoordinateSystem(
            new Geometry.XYZ(0, 0, 0),
            new Geometry.XYZ(1, 0, 0),
            new Geometry.XYZ(1, 1, 0));

        /// <summary>
        /// Sub-elements, rebuilt on every Solve. Each element's id is set to Count+1 when it is
        /// created, so an element's id equals its 1-based position in this list.
        /// </summary>
        List<FiniteElement> FiniteElements = new List<FiniteElement>();
        /// <summary>
        /// Sub-nodes, rebuilt on every Solve: first one per input node in InputNodes order, then
        /// intermediate nodes added while frames are split, each with id Count+1 at creation.
        /// </summary>
        List<SubNode> Nodes = new List<SubNode>();


        /// <summary>
        /// Free-free stiffness and mass in skyline form. For each row, A stores the diagonal
        /// followed by entries toward lower column numbers, and maxA gives the position of each
        /// row's diagonal in A; only the lower triangle is kept because the matrices are symmetric.
        /// </summary>
        private SparseMatrix spKff, spMff;
        /// <summary>
        /// Constrained-constrained stiffness and mass blocks, stored the same way as the free-free
        /// ones but over the constrained numbering.
        /// </summary>
        private SparseMatrix spKss, spMss;
        /// <summary>
        /// Free-by-constrained stiffness coupling block. Only entries with a free row DOF and a
        /// constrained column DOF are written into it.
        /// </summary>
        private Optimized2DMatrix Kfs;

        /// <summary>
        /// Free-by-constrained mass coupling block, filled alongside Kfs from the same element
        /// entries.
        /// </summary>
        private Optimized2DMatrix Mfs;

        /// <summary>
        /// Prescribed values of the constrained DOFs (init_tx .. init_rz), one per constraint flag
        /// in node order and then DOF order within each node.
        /// </summary>
        private Matrix1d Ds;
        /// <summary>
        /// One vector per analysis step: Df holds free displacements, Ff and Fs hold free and
        /// constrained nodal loads, and Ps holds reactions. Df, Ff and Fs are reallocated when
        /// dynamic steps are added.
        /// </summary>
        private Matrix1d[] Df, Ps, Ff, Fs;
        /// <summary>
        /// Kfs * Ds, computed once per assembly. It is subtracted from every step's Ff before
        /// back-substitution, so that prescribed support displacements act as loads on the free
        /// DOFs.
        /// </summary>
        private Matrix1d KfsDs;

        /// <summary>
        /// TotalDOF counts 3 per diaphragm, 6 per node outside a diaphragm and 3 per node inside
        /// one. TotalSolutionSteps starts at LoadCases.Count and grows to include the dynamic and
        /// mode-shape steps.
        /// </summary>
        int free_dofs, constraint_dofs, TotalDOF, TotalSolutionSteps, TotalLoadCasesFormTimeHistoryCases, TotalStepsTimeHistoryCases;

        /// <summary>
        /// Ordered list whose positions are the analysis steps. Solve hands this same list object
        /// to every input element, node and diaphragm, so they all index their per-step data by the
        /// same position.
        /// </summary>
        List<LoadCaseForModel> LoadCases;

        /// <summary>
        /// Filled from the modal analysis. Modes has free_dofs rows and one column per mode,
        /// Periods has one entry per mode, and ModesFound is the column count of Modes.
        /// </summary>
        public int ModesFound; public double[] Periods; public double[,] Modes;
        /// <summary>
        /// Sums of diagonal entries of spMff per direction, computed by CalculateTotalMass after
        /// the final assembly.
        /// </summary>
        public double TotalMassUX; public double TotalMassUY; public double TotalMassUZ;
        public double TotalMassRX; public double TotalMassRY; public double TotalMassRZ;
        /// <summary>
        /// Per-mode effective masses copied from the modal analysis; each array has at least
        /// ModesFound entries, because Solve reads that many.
        /// </summary>
        public double[] EffectiveMassUX; public double[] EffectiveMassUY; public double[] EffectiveMassUZ;
        public double[] EffectiveMassRX; public double[] EffectiveMassRY; public double[] EffectiveMassRZ;
        /// <summary>
        /// Sums of the per-mode effective masses over all found modes; they are reset to zero
        /// before summing on each dynamic Solve.
        /// </summary>
        public double TotalEffectiveMassUX; public double TotalEffectiveMassUY; public double TotalEffectiveMassUZ;
        public double TotalEffectiveMassRX; public double TotalEffectiveMassRY; public double TotalEffectiveMassRZ;

        /// <summary>
        /// Working data for the Cuthill–McKee renumbering, filled by FillAdjacentRows.
        /// lowestOrderDof is the free row with the fewest off-diagonal neighbours, and it is where
        /// the renumbering starts.
        /// </summary>
        private int lowestOrderDof;
        private int lowestOrder;
        /// <summary>
        /// AdjacentRows[k] lists the other free rows that have a nonzero stiffness entry in row k,
        /// and Orders[k] is how many there are.
        /// </summary>
        private List<List<int>> AdjacentRows;
        private List<int> Orders;

        /// <summary>
        /// Handler for status text. Solve sends one line per stage, and often follows it with an
        /// empty string.
        /// </summary>
        public delegate void ChangedEventHandler(string info);
        /// <summary>
        /// The field attribute puts NonSerialized on the event's backing delegate, so subscribers
        /// are not written out with the model.
        /// </summary>
        [field: NonSerialized]
        public event ChangedEventHandler Changed;
        /// <summary>
        /// Raises Changed only when at least one handler is attached, so Solve can run without any
        /// listener.
        /// </summary>
        void OnChanged(string info)
        {
            if (Changed != null)
                Changed(info);
        }

        /// <summary>
        /// Handler that receives how many progress units to add after a stage finishes.
        /// </summary>
        public delegate void IncrementProgressBarEventHandler(int steps);
        /// <summary>
        /// The backing delegate is excluded from serialization in the same way as Changed.
        /// </summary>
        [field: NonSerialized]
        public event IncrementProgressBarEventHandler IncrementProgressBar;
        /// <summary>
        /// Raises IncrementProgressBar only when a handler is attached; it is used for the
        /// non-linear load-step increments.
        /// </summary>
        void OnIncrementProgressBar(int steps)
        {
            if (IncrementProgressBar != null)
                IncrementProgressBar(steps);
        }

        /// <summary>
        /// Gets total number of progress bar steps required for the analysis;
        /// </summary>
        public int GetProgressBarSteps
        {
            // The total matches the increments Solve reports: 50 after DOF numbering,
            // InputFiniteElements.Count after assembly, 10 per element after the modal analysis
            // (dynamic cases only) and after the linear solve, and 50 per element for every
            // non-linear load step.
            get
            {
                // Worked example: 4 elements, one response spectrum case and one non-linear case
                // of 5 steps give 50 + 4 + 40 + 40 + 5*50*4 = 1134.
                int totalSteps = 50;

                totalSteps += this.InputFiniteElements.Count; // for transforming equivalent loads of members from local to global system, in the case of geometrically nonlinear analysis


                // The modal-analysis share is counted only when at least one response spectrum or
                // time history case exists, because only then does Solve run the modal analysis.
                if ((this.ResponseSpectrumCases.Count + this.TimeHistoryCases.Count) > 0)
                    totalSteps += 10 * this.InputFiniteElements.Count; // modal analysis

                totalSteps += 10 * this.InputFiniteElements.Count; // element internal actions calculations for linear analysis            
                // Each non-linear load step is worth 50 units per input element, which matches
                // Increment_ProgressBarLoadStep being called for each load step.
                foreach (GeometricNonLinearCase c in this.GeometricNonLinearCases) // for each load step
                {
                    totalSteps += c.LoadSteps * 50 * this.InputFiniteElements.Count;
                }
                return totalSteps;
            }
        }


        private static bool IsPublicTokenOkay_Check()
        {
            return true;
        }
        /// <summary>
        /// Solves the model.
        /// </summary>
        /// <returns></returns>
        public ResultsInfo Solve()
        {
            // Reset so that a repeated Solve on the same model does not carry over dynamic step
            // counts or a cable-length failure from the previous run.
            CouldNotCalculateInitialCableLengths = false;
            TotalLoadCasesFormTimeHistoryCases = 0;
            TotalStepsTimeHistoryCases = 0;
            Model.IsPublicTokenOkay_Check();

            OnChanged("Starting Analysis at" + DateTime.Now.ToString());
            OnChanged("");

            // Runs on input frames before FillLoadCasesList and the splitting read
            // LinearLoadCasesList_LocalSystem, so both see the transformed loads.
            foreach (FiniteElement fel in this.InputFiniteElements)
                if (fel.GetType() == typeof(FrameSuperElement))
                    ((FrameSuperElement)fel).TransformLoadsToSuitableSystem();

            // LoadCases fixes the step order: static cases from frames, cables, nodes and
            // diaphragms first, then the non-linear step entries; dynamic entries are added later
            // in this method.
            FillLoadCasesList();

            // steps keeps the count of entries before any dynamic ones. Later code uses it as the
            // 0-based position of the first dynamic step, even after TotalSolutionSteps has grown.
            this.TotalSolutionSteps = this.LoadCases.Count;
            int steps = this.TotalSolutionSteps;

            // The same list object is shared rather than copied, so dynamic entries added to
            // LoadCases later are seen by the elements, nodes and diaphragms as well.
            foreach (FiniteElement fel in this.InputFiniteElements)
            {
                fel.LoadCases = LoadCases;
            }
            foreach (SuperNode Node in InputNodes)
            {
                Node.LoadCases = LoadCases;
            }

            foreach (FloorDiaphragm dia in this.FloorDiaphragms)
                dia.LoadCases = LoadCases;


            OnChanged("Creating Analysis Model");
            OnChanged("");

            // Sub-nodes and sub-element load arrays are sized with TotalSolutionSteps, so that
            // value must already equal LoadCases.Count when this is called.
            CreateSubElementsAndSubNodes();


            // Each node's Ls comes from its own local system; the influence vectors below use it
            // to express ground directions in node directions.
            foreach (SubNode n in Nodes)
            {
                n.Ls = MatrixCreation.CreateLs(n.LocalSystem);
            }

            // Diaphragm membership must be known before DOF numbering, because nodes inside a
            // diaphragm take its three shared in-plane DOFs instead of their own.
            this.FillDiaphragmObjectOfSubNodes();

            // Fills per-step diaphragm loads, indexed by LoadCases position.
            this.FloorDiaphragmLoads();
            // Sets GlobalDOFIndex on every node, counts free and constrained DOFs, and builds Ds;
            // assembly, loads and influence vectors all depend on it.
            FindGlobalDOFIndexOfEachNodeAndDOFNumber();

            if (this.IncrementProgressBar != null)
                this.IncrementProgressBar(50);

            OnChanged("Calculating element matrices");
            OnChanged("");

            // The library's parallel matrix multiply is switched off while elements are computed
            // in parallel below, and switched back on right after the loop.
            GeneralData.useParallelProcessing_MatrixMultiplication = false;

            // Parallel.For excludes its upper bound, so the range 1..Count+1 visits every element
            // once as i-1. Only exact FrameSubElement and CableSubElement types are computed.
            System.Threading.Tasks.Parallel.For(1, FiniteElements.Count + 1, i =>
            {
                FiniteElement fel1 = FiniteElements[i - 1];
                if (fel1.GetType() == typeof(FrameSubElement))
                    ((FrameSubElement)fel1).CalculateElementMatrices();
                else if (fel1.GetType() == typeof(CableSubElement))
                    ((CableSubElement)fel1).CalculateElementMatrices();
            });

            GeneralData.useParallelProcessing_MatrixMultiplication = true;

            // Runs after the element loop. It adds each element's equivalent nodal actions into
            // node loads for every step, and derives nodal mass from the mass source combination.
            CalculateNodalActionsFromElementsAndFindNodalMassFromElementLoads();


            CommonAnalysisMethods.TotalSolutionSteps = TotalSolutionSteps;
            // Builds Ff and Fs with one entry per static step from the nodes' final actions, using
            // the current DOF numbering; the Cuthill–McKee step rebuilds them after renumbering.
            CommonAnalysisMethods.CalculateGlobalNodalActionsListFromFinalNodalActions(Nodes, FloorDiaphragms, free_dofs, constraint_dofs, -1,
                out this.Ff, out this.Fs);


            OnChanged("Assembling global stiffness matrix");
            OnChanged("");

            // First assembly, under the original numbering. When there are free DOFs, it is
            // repeated inside ApplyCuthillMcKeeAlgorithm under the new numbering.
            CalculateStiffnessAndMassMatrices();



            // Renumbering needs at least one free DOF. It relabels GlobalDOFIndex, rebuilds Ff and
            // Fs, and reassembles all matrices, so everything after this uses the new labels.
            if (free_dofs > 0)
                this.ApplyCuthillMcKeeAlgorithm();

            if (this.IncrementProgressBar != null)
                this.IncrementProgressBar(InputFiniteElements.Count);

            // Reads diagonal entries of the final spMff, so it must come after the last assembly.
            CalculateTotalMass();

            int dynamicSteps = 0;

            if (ResponseSpectrumCases.Count > 0 || TimeHistoryCases.Count > 0)
            {
                // With no free DOF the modal analysis has nothing to work on, so any dynamic case
                // ends the solve here with ModesNotFound.
                if (free_dofs == 0)
                {
                    OnChanged("No modes have been found!");
                    OnChanged("");

                    return ResultsInfo.ModesNotFound;
                }

                OnChanged("Modal Analysis started");
                OnChanged("");


                // Transformation of the ground motion system. Each unit ground direction is
                // multiplied by its transpose and then by a node's Ls to get components along that
                // node's DOF directions.
                MathLib.Matrix2d Ls = MatrixCreation.CreateLs(this.GroundMotionSystem);

                // Influence vectors have one entry per free DOF and give the DOF's share of a unit
                // ground motion. Constrained DOFs have no entry, and unset entries stay zero.
                Matrix1d InflVectorUX = new Matrix1d(new double[this.free_dofs]);
                Matrix1d InflVectorUY = new Matrix1d(new double[this.free_dofs]);
                Matrix1d InflVectorUZ = new Matrix1d(new double[this.free_dofs]);
                Matrix1d InflVectorRX = new Matrix1d(new double[this.free_dofs]);
                Matrix1d InflVectorRY = new Matrix1d(new double[this.free_dofs]);
                Matrix1d InflVectorRZ = new Matrix1d(new double[this.free_dofs]);

                // Unit ground directions along x, y and z of the ground motion system.
                Matrix1d iUX = new Matrix1d(new double[]{1, 0, 0});
                Matrix1d iUY = new Matrix1d(new double[]{0, 1, 0});
                Matrix1d iUZ = new Matrix1d(new double[]{0, 0, 1});

                // Example: with the default ground system and a node whose local system matches
                // the global axes, x becomes (1,0,0), so that node's UX DOF gets 1 in InflVectorUX
                // and 0 in the other two translation vectors.
                foreach (SubNode n in Nodes)
                {
                    Matrix1d x = n.Ls * (Ls.Transpose() * iUX);
                    Matrix1d y = n.Ls * (Ls.Transpose() * iUY);
                    Matrix1d z = n.Ls * (Ls.Transpose() * iUZ);

                    // Nodes in one diaphragm share DOF indices 0, 1 and 5, so they write into the
                    // same entries of the influence vectors.
                    if (n.dof1constraint == false)
                    {
                        InflVectorUX.matrix[n.GlobalDOFIndex[0]] = x.matrix[0];
                        InflVectorUY.matrix[n.GlobalDOFIndex[0]] = y.matrix[0];
                        InflVectorUZ.matrix[n.GlobalDOFIndex[0]] = z.matrix[0];
                    }
                    if (n.dof2constraint == false)
                    {
                        InflVectorUX.matrix[n.GlobalDOFIndex[1]] = x.matrix[1];
                        InflVectorUY.matrix[n.GlobalDOFIndex[1]] = y.matrix[1];
                        InflVectorUZ.matrix[n.GlobalDOFIndex[1]] = z.matrix[1];
                    }
                    if (n.dof3constraint == false)
                    {
                        InflVectorUX.matrix[n.GlobalDOFIndex[2]] = x.matrix[2];
                        InflVectorUY.matrix[n.GlobalDOFIndex[2]] = y.matrix[2];
                        InflVectorUZ.matrix[n.GlobalDOFIndex[2]] = z.matrix[2];
                    }

                    // The rotation vectors are nonzero only on rotational DOFs, and they reuse the
                    // x, y and z components of the same unit directions; for example, RX takes x's
                    // components on the RX, RY and RZ DOFs.
                    if (n.dof4constraint == false)
                    {

                        InflVectorRX.matrix[n.GlobalDOFIndex[3]] = x.matrix[0];
                        InflVectorRY.matrix[n.GlobalDOFIndex[3]] = y.matrix[0];
                        InflVectorRZ.matrix[n.GlobalDOFIndex[3]] = z.matrix[0];
                    }
                    if (n.dof5constraint == false)
                    {
                        InflVectorRX.matrix[n.GlobalDOFIndex[4]] = x.matrix[1];
                        InflVectorRY.matrix[n.GlobalDOFIndex[4]] = y.matrix[1];
                        InflVectorRZ.matrix[n.GlobalDOFIndex[4]] = z.matrix[1];
                    }
                    if (n.dof6constraint == false)
                    {
                        InflVectorRX.matrix[n.GlobalDOFIndex[5]] = x.matrix[2];
                        InflVectorRY.matrix[n.GlobalDOFIndex[5]] = y.matrix[2];
                        InflVectorRZ.matrix[n.GlobalDOFIndex[5]] = z.matrix[2];
                    }
                }

                // Analysis_Info forwards the modal analysis's status text through Changed.
                ModalAnalysis Analysis = new ModalAnalysis();
                Analysis.AnalysisInfo += new ModalAnalysis.ChangedEventHandler(Analysis_Info);

                Analysis.K = this.spKff; Analysis.M = this.spMff;
                Analysis.InflVectorUX = InflVectorUX;
                Analysis.InflVectorUY = InflVectorUY;
                Analysis.InflVectorUZ = InflVectorUZ;
                Analysis.InflVectorRX = InflVectorRX;
                Analysis.InflVectorRY = InflVectorRY;
                Analysis.InflVectorRZ = InflVectorRZ;

                // Asks for NrOfModesToFind modes. ModesFound is then read from the column count of
                // the returned mode matrix, not from the request.
                Analysis.FindModes(this.NrOfModesToFind);

                this.ModesFound = Analysis.Modes.columns;
                // Periods holds one entry per found mode; it is reused for the spectrum and time
                // history loads and for the modal superposition.
                this.Periods = Analysis.Periods;
                this.Modes = Analysis.Modes.matrix;

                int diaphragms = FloorDiaphragms.Count;

                this.EffectiveMassUX = Analysis.EffectiveMassTX;
                this.EffectiveMassUY = Analysis.EffectiveMassTY;
                this.EffectiveMassUZ = Analysis.EffectiveMassTZ;
                this.EffectiveMassRX = Analysis.EffectiveMassRX;
                this.EffectiveMassRY = Analysis.EffectiveMassRY;
                this.EffectiveMassRZ = Analysis.EffectiveMassRZ;

                this.TotalEffectiveMassUX = 0; this.TotalEffectiveMassUY = 0; this.TotalEffectiveMassUZ = 0;
                this.TotalEffectiveMassRX = 0; this.TotalEffectiveMassRY = 0; this.TotalEffectiveMassRZ = 0;

                // Per-mode effective masses are summed over the found modes only.
                for (int mode = 1; mode <= this.ModesFound; mode++)
                {
                    TotalEffectiveMassUX += EffectiveMassUX[mode - 1];
                    TotalEffectiveMassUY += EffectiveMassUY[mode - 1];
                    TotalEffectiveMassUZ += EffectiveMassUZ[mode - 1];
                    TotalEffectiveMassRX += EffectiveMassRX[mode - 1];
                    TotalEffectiveMassRY += EffectiveMassRY[mode - 1];
                    TotalEffectiveMassRZ += EffectiveMassRZ[mode - 1];
                }

                // This check comes after the totals, so the totals are reset even when no mode was
                // found.
                if (ModesFound == 0)
                {
                    OnChanged("No modes have been found!");
                    OnChanged("");
                    return ResultsInfo.ModesNotFound;
                }


                OnChanged("Modal Analysis complete");
                OnChanged("");

                if (this.IncrementProgressBar != null)
                    this.IncrementProgressBar(10 * this.InputFiniteElements.Count);

                #region dynamic load cases

                if (ModesFound > 0)
                {
                    // Each spectrum case takes ModesFound per-mode steps plus one combined step.
                    // For example, 6 modes and 2 cases give 14.
                    dynamicSteps = (ModesFound + 1) * ResponseSpectrumCases.Count;

                    // Per-mode time history steps are steps*ModesFound per case. For example, a
                    // 100-step record with 6 modes adds 600.
                    foreach (TimeHistoryCase tc in TimeHistoryCases)
                        TotalLoadCasesFormTimeHistoryCases += (tc.steps * ModesFound);

                    // One combined step per time step, summed over all time history cases.
                    foreach (TimeHistoryCase tc in TimeHistoryCases)
                        TotalStepsTimeHistoryCases += tc.steps;

                    // loads covers only the dynamic steps. Its index 0 is the first step after the
                    // static ones, and combined-step slots are left null.
                    Matrix1d[] loads = new Matrix1d[dynamicSteps + TotalLoadCasesFormTimeHistoryCases + TotalStepsTimeHistoryCases];

                    if (ResponseSpectrumCases.Count > 0)
                    {
                        OnChanged("Calculating Response Spectrum Loads");
                        OnChanged("");
                    }

                    // counter is the next free slot in loads. It also moves past every combined
                    // slot, which is never written.
                    int counter = 0;

                    foreach (ResponseSpectrumCase RS in ResponseSpectrumCases)
                    {
                        ResponseSpectrumAnalysis Analysis1 = new ResponseSpectrumAnalysis(RS.direction);
                        Analysis1.Ln = Analysis.Ln; // Analysis.Ln has already been calculated
                        Analysis1.K = this.spKff;
                        Analysis1.M = this.spMff;

                        if (RS.direction == GroundMotionDirection.UX)
                            Analysis1.InfluenceVector = InflVectorUX;
                        else if (RS.direction == GroundMotionDirection.UY)
                            Analysis1.InfluenceVector = InflVectorUY;
                        else if (RS.direction == GroundMotionDirection.UZ)
                            Analysis1.InfluenceVector = InflVectorUZ;

                        Analysis1.free_dofs = this.free_dofs;
                        Analysis1.Diaphragms = this.FloorDiaphragms;
                        // Spectrum ordinates and periods are copied into Matrix1d form for the
                        // spectrum analysis.
                        Analysis1.RS_a = new Matrix1d(RS.RSFunction.RS_A);
                        Analysis1.RS_T = new Matrix1d(RS.RSFunction.RS_T);
                        // NrModes, zeta and T are stored back on the case object so the case
                        // itself records what the spectrum analysis used.
                        RS.NrModes = this.ModesFound;
                        Analysis1.DiaphragmEccentricityRatio = RS.DiaphragmEccentricityRatio;
                        Analysis1.zeta_n = this.ModalDampingRatio;

                        Analysis1.Periods = new Matrix1d(Analysis.Periods);
                        Analysis1.Modes = Analysis.Modes;
                        RS.zeta = this.ModalDampingRatio; // for printing on printable format
                        RS.T = Analysis.Periods;

                        // results holds one equivalent load vector per mode, in mode order.
                        Matrix1d[] results = Analysis1.CreateLoads();

                        // Per-mode steps go into loads at counter..counter+ModesFound-1. Each gets
                        // a LoadCaseForModel named '<case>, Mode: k', added to LoadCases in the
                        // same order, so load and step line up.
                        for (int mode = counter; mode < counter + this.ModesFound; mode++) // for each solution/analysisstep
                        {
                            loads[mode] = results[mode - counter];

                            LoadCaseForModel lc = new LoadCaseForModel(RS.name + ", Mode: " + (mode - counter + 1).ToString(), LoadType.ResponseSpectrum);
                            lc.ModalCombinationType = RS.Type;
                            lc.zeta = RS.zeta;
                            // Each per-mode step records its own period, which the modal
                            // superposition uses.
                            lc.T = Analysis.Periods[mode - counter];
                            LoadCases.Add(lc);
                        }
                        counter += this.ModesFound;

                        // The combined entry carries no load; its slot in loads stays null. It
                        // becomes a zero load below, and its displacement is later replaced by the
                        // modal superposition.
                        if (this.ModesFound > 0)
                        {
                            LoadCaseForModel lc = new LoadCaseForModel(RS.name + ", Combined modes", LoadType.ResponseSpectrum);
                            LoadCases.Add(lc); counter++;
                        }
                    }

                    if (TimeHistoryCases.Count > 0)
                    {
                        OnChanged("Calculating Time History Loads");
                        OnChanged("");
                    }

                    foreach (TimeHistoryCase TH in TimeHistoryCases)
                    {
                        // Time history cases are laid out after all spectrum cases in loads and in
                        // LoadCases.
                        TimeHistoryAnalysis Analysis1 = new TimeHistoryAnalysis(TH.direction);
                        Analysis1.Ln = Analysis.Ln; // Analysis.Ln has already been calculated
                        Analysis1.K = this.spKff;
                        Analysis1.M = this.spMff;

                        if (TH.direction == GroundMotionDirection.UX)
                            Analysis1.InfluenceVector = InflVectorUX;
                        else if (TH.direction == GroundMotionDirection.UY)
                            Analysis1.InfluenceVector = InflVectorUY;
                        else if (TH.direction == GroundMotionDirection.UZ)
                            Analysis1.InfluenceVector = InflVectorUZ;

                        Analysis1.free_dofs = this.free_dofs;
                        Analysis1.zeta_n = TH.zeta;
                        Analysis1.TH_A = new Matrix1d(TH.THFunction.TH_A);
                        Analysis1.TH_t = new Matrix1d(TH.THFunction.TH_t);

                        TH.NrModes = this.ModesFound;
                        Analysis1.zeta_n = this.ModalDampingRatio;
                        Analysis1.Periods = new Matrix1d(Analysis.Periods);
                        Analysis1.Modes = Analysis.Modes;
                        Analysis1.steps = TH.steps;
                        Analysis1.dt = TH.dt;
                        TH.zeta = this.ModalDampingRatio; // for printing on printable format
                        TH.T = Analysis.Periods; // for printing on printable format

                        // results is indexed [mode, time step], both 0-based.
                        Matrix1d[,] results = Analysis1.CreateLoads();

                        // Entries are laid out mode-major: all time steps of mode 1, then all of
                        // mode 2. With 3 steps, mode 2 step 1 lands at counter+3.
                        int counter2 = 0;
                        for (int mode = 1; mode <= this.ModesFound; mode++) // for each solution/analysisstep
                        {
                            for (int step = 1; step <= TH.steps; step++)
                            {
                                loads[counter + counter2] = results[mode - 1, step - 1];

                                // Per-mode time history names end with ', step: k';
                                // GetAnalysisStepForALoadCase relies on that suffix.
                                LoadCaseForModel lc = new LoadCaseForModel(TH.name + ", Mode: " + mode + ", step: " + step, LoadType.TimeHistory);
                                lc.ModalCombinationType = TH.Type;
                                lc.zeta = TH.zeta;
                                lc.T = Analysis.Periods[mode - 1];
                                LoadCases.Add(lc);

                                counter2++;
                            }
                        }
                        // counter skips the per-mode block just written.
                        counter += this.ModesFound * TH.steps;

                        // One combined entry per time step follows the per-mode block, again with
                        // null loads.
                        if (this.ModesFound > 0)
                        {
                            for (int step = 1; step <= TH.steps; step++)
                            {
                                LoadCaseForModel lc = new LoadCaseForModel(TH.name + ", Combined modes, step: " + step, LoadType.TimeHistory);
                                LoadCases.Add(lc); counter++;
                            }
                        }
                    }

                    // The static load vectors are copied before Ff and Fs are reallocated at the
                    // full step count.
                    Matrix1d[] Ff1 = (Matrix1d[])this.Ff.Clone();
                    Matrix1d[] Fs1 = (Matrix1d[])this.Fs.Clone();
                    if (this.ModesFound > 0)
                    {
                        // Total size = static steps + spectrum steps + time history per-mode steps
                        // + time history combined steps + one step per mode for the mode shapes.
                        Ff = new Matrix1d[TotalSolutionSteps + dynamicSteps + TotalLoadCasesFormTimeHistoryCases + TotalStepsTimeHistoryCases + ModesFound];
                        Fs = new Matrix1d[TotalSolutionSteps + dynamicSteps + TotalLoadCasesFormTimeHistoryCases + TotalStepsTimeHistoryCases + ModesFound];
                    }

                    // c is 1-based and ends one past the last load step; the mode-shape loop below
                    // relies on that value.
                    int c = 1;
                    for (; c <= TotalSolutionSteps + dynamicSteps + TotalLoadCasesFormTimeHistoryCases + TotalStepsTimeHistoryCases; c++)
                    {
                        // The first TotalSolutionSteps positions are still the static count here,
                        // because TotalSolutionSteps is only enlarged after this loop.
                        if (c <= TotalSolutionSteps)
                        {
                            Ff[c - 1] = Ff1[c - 1];
                            Fs[c - 1] = Fs1[c - 1];
                        }
                        else if (ModesFound > 0 && c <= TotalSolutionSteps + dynamicSteps)
                        {
                            // Dynamic loads act on free DOFs only. A null slot (a combined step)
                            // becomes a zero vector, and Fs is zero for every dynamic step.
                            Ff[c - 1] = new Matrix1d(new double[free_dofs]);
                            if (loads[c - TotalSolutionSteps - 1] == null) // this can happen if one or more load cases have not been converted to nodal loads (dynamic case)
                                Ff[c - 1] = new Matrix1d(new double[free_dofs]);
                            else
                                Ff[c - 1] = loads[c - TotalSolutionSteps - 1];
                            Fs[c - 1] = new Matrix1d(new double[constraint_dofs]);
                        }
                        else if (ModesFound > 0 && c <= TotalSolutionSteps + dynamicSteps + TotalLoadCasesFormTimeHistoryCases + TotalStepsTimeHistoryCases)
                        {
                            // Same handling for the time history range; loads is indexed from the
                            // first dynamic step, so c - TotalSolutionSteps - 1 maps directly onto
                            // it.
                            Ff[c - 1] = new Matrix1d(new double[free_dofs]);
                            if (loads[c - TotalSolutionSteps - 1] == null) // this can happen if one or more load cases have not been converted to nodal loads (dynamic case)
                                Ff[c - 1] = new Matrix1d(new double[free_dofs]);
                            else
                                Ff[c - 1] = loads[c - TotalSolutionSteps - 1];
                            Fs[c - 1] = new Matrix1d(new double[constraint_dofs]); // it is zero anyway
                        }
                    }

                    // for modal combination cases
                    for (int mode = 1; mode <= ModesFound; mode++)
                    {
                        // c is one past the last load step in 1-based terms, so mode 1 lands at
                        // 0-based position c-1, right after the last load step. The mode-shape
                        // steps get zero loads.
                        Ff[c - 2 + mode] = new Matrix1d(new double[free_dofs]);
                        Fs[c - 2 + mode] = new Matrix1d(new double[constraint_dofs]);
                    }

                    // From here on, TotalSolutionSteps counts every step, including the mode-shape
                    // steps.
                    TotalSolutionSteps = TotalSolutionSteps + dynamicSteps + TotalLoadCasesFormTimeHistoryCases + TotalStepsTimeHistoryCases + ModesFound;
                }


                #endregion
            }


            // Result containers are created after all steps are known, so the dynamic and
            // mode-shape steps have room.
            foreach (SubNode n in this.Nodes)
                n.Results = new NodeResults(TotalSolutionSteps);
            foreach (FiniteElement fel1 in this.FiniteElements)
            {
                if (fel1.GetType() == typeof(FrameSubElement))
                    ((FrameSubElement)fel1).Results = new FrameSubElementResults(TotalSolutionSteps);
                else if (fel1.GetType() == typeof(CableSubElement))
                {
                    ((CableSubElement)fel1).Results = new CableSubElementResults(TotalSolutionSteps); // results are saved at local system
                    ((CableSubElement)fel1).EquivalentNodalActions_NonLinear = new Matrix1d[TotalSolutionSteps];
                }
            }

            foreach (FloorDiaphragm fd in this.FloorDiaphragms)
                fd.Results = new FloorDiaphragmResults(TotalSolutionSteps);

            // The step layout is passed to CommonAnalysisMethods through static fields, which the
            // calls below then use.
            CommonAnalysisMethods.TotalSolutionSteps = TotalSolutionSteps;
            CommonAnalysisMethods.ModesFound = ModesFound;
            CommonAnalysisMethods.ResponseSpectrumCasesCount = this.ResponseSpectrumCases.Count;
            CommonAnalysisMethods.TotalLoadCasesFormTimeHistoryCases = TotalLoadCasesFormTimeHistoryCases;
            CommonAnalysisMethods.TotalStepsTimeHistoryCases = TotalStepsTimeHistoryCases;
            CommonAnalysisMethods.TimeHistoryCasesCount = this.TimeHistoryCases.Count;




            OnChanged("Reversing the global stiffness matrix for linear-static analysis");
            // Solves every step with one factorisation, including the dynamic and mode-shape
            // steps. The combined and mode-shape displacements are overwritten below.
            bool stable = LinearStaticsSolve();
            if (!stable)
            {
                OnChanged("Error when reversing the global stiffness matrix. Model is unstable.");
                return ResultsInfo.unstable;
            }

            OnChanged("");


            if (this.IncrementProgressBar != null)
                this.IncrementProgressBar(10 * this.InputFiniteElements.Count);
            // transform eigenvectors to displacements

            if (ModesFound > 0)
            {
                // The last ModesFound steps receive the raw mode shapes in place of a solved
                // displacement. For example, with 10 total steps and 3 modes, mode 1 goes to
                // Df[7].
                for (int mode = 1; mode <= ModesFound; mode++)
                    for (int i1 = 1; i1 <= free_dofs; i1++)
                        Df[TotalSolutionSteps - ModesFound + mode - 1].matrix[i1 - 1] = Modes[i1 - 1, mode - 1];
            }



            int c1 = 1; foreach (ResponseSpectrumCase RS in ResponseSpectrumCases)
            {
                OnChanged("Solving for Response Spectrum case: " + RS.name);


                List<double[]> eigenvectors1 = new List<double[]>();
                // Each spectrum case takes ModesFound+1 steps after the steps counted in steps.
                // For example, with steps = 4 and 6 modes, the second case starts at 0-based
                // position 4 + 7 = 11.
                int start = steps + (c1 - 1) * (this.ModesFound + 1);

                for (int C = 1; C <= this.ModesFound; C++)
                {
                    // Copies the per-mode displacements of this case, which were solved from the
                    // per-mode loads.
                    double[] e = new double[this.free_dofs];
                    for (int i1 = 1; i1 <= this.free_dofs; i1++)
                        e[i1 - 1] = Df[start + C - 1].matrix[i1 - 1];

                    eigenvectors1.Add(e);
                }

                if (ModesFound > 0)
                {
                    // Combination is done one DOF at a time: that DOF's ModesFound per-mode values
                    // are combined into one value, stored in the combined step right after the
                    // modes (start + ModesFound).
                    for (int i1 = 1; i1 <= free_dofs; i1++)
                    {
                        List<double> x1 = new List<double>();
                        for (int mode = 1; mode <= ModesFound; mode++)
                            x1.Add(eigenvectors1[mode - 1][i1 - 1]);

                        double value;
                        double reduction_factor;
                        // The combination rule comes from RS.Type, and the periods and damping are
                        // passed with it; only value is stored.
                        GeneralLibrary.ModalSuperposition(RS.Type, x1, Periods, RS.zeta, out value, out reduction_factor);
                        Df[start + ModesFound + 1 - 1].matrix[i1 - 1] = value;
                    }
                }

                c1++;
            }
            // An empty status line is sent once after all spectrum cases.
            if (ResponseSpectrumCases.Count > 0)
                Analysis_Info("");


            // thStepCounter and thModalStepCounter accumulate the combined and per-mode steps of
            // earlier time history cases, so each case can find where its own block starts.
            int c2 = 1; int thStepCounter = 0, thModalStepCounter = 0;
            foreach (TimeHistoryCase TH in TimeHistoryCases)
            {
                OnChanged("Solving for Time History case: " + TH.name);


                double[,,] eigenvectors2 = new double[free_dofs, TH.steps, ModesFound];
                // start = static steps + all spectrum steps + the earlier time history blocks. For
                // example, with steps = 2, dynamicSteps = 7 and a first case of 3 steps and 2
                // modes, the first case starts at 9 and the next at 9 + 6 + 3 = 18.
                int start = steps + dynamicSteps + thModalStepCounter + thStepCounter;
                thStepCounter += TH.steps;
                thModalStepCounter += (TH.steps * ModesFound);
                // start1 runs from 1 to steps*ModesFound in the same mode-major order in which the
                // loads were laid out.
                int start1 = 1;
                for (int mode = 1; mode <= ModesFound; mode++)
                {
                    for (int step = 1; step <= TH.steps; step++)
                    {
                        for (int i1 = 1; i1 <= free_dofs; i1++)
                            eigenvectors2[i1 - 1, step - 1, mode - 1] = Df[start + start1 - 1].matrix[i1 - 1];

                        start1++;
                    }
                }

                if (ModesFound > 0)
                {
                    // The combined value for time step k goes to start + steps*ModesFound + k - 1,
                    // just after this case's per-mode block.
                    for (int step = 1; step <= TH.steps; step++)
                    {
                        for (int i1 = 1; i1 <= free_dofs; i1++)
                        {
                            List<double> x1 = new List<double>();
                            for (int mode = 1; mode <= ModesFound; mode++)
                                x1.Add(eigenvectors2[i1 - 1, step - 1, mode - 1]);

                            double value;
                            double reduction_factor;
                            GeneralLibrary.ModalSuperposition(TH.Type, x1, Periods, TH.zeta, out value, out reduction_factor);


                            Df[start + TH.steps * ModesFound + step - 1].matrix[i1 - 1] = value;

                        }
                    }
                }

                c2++;
            }
            if (TimeHistoryCases.Count > 0)
                Analysis_Info("");

            // One reaction vector per step, filled by FindReactions.
            Ps = new Matrix1d[TotalSolutionSteps];

            OnChanged("Calculating linear-static analysis results");
            OnChanged("");

            {
                // Post-processing runs in this order: reactions, then node and diaphragm results,
                // then member end displacements, then member actions in local frame axes.
                CommonAnalysisMethods.FindReactions(0, free_dofs, Kfs, spKss, Df, Ds, Fs, Ps);
                CommonAnalysisMethods.FillNodesAndDiaphragmResults(0, Nodes, FloorDiaphragms, Df, Ps);
                CommonAnalysisMethods.FillMemberNodesDisplacements(0, FiniteElements);
                CommonAnalysisMethods.FindActionsOnLocalSystemOfFrameMembers(0, FiniteElements, false);

                // Uses the same exact-type test as the rest of the model; subclasses of
                // CableSubElement would not count.
                bool thereExistAnyCable = this.FiniteElements.Exists(fel => typeof(CableSubElement) == fel.GetType());
                // calculate unstressed length, if analysis is gometrically non linear
                if (GeometricNonLinearCases.Count > 0)
                {
                    if (thereExistAnyCable)
                        OnChanged("Calculating unstressed length of cable elements");

                    foreach (FiniteElement fel in this.FiniteElements)
                    {
                        if (fel.GetType() == typeof(CableSubElement))
                        {
                            CableSubElement cel = (CableSubElement)fel;
                            double equivalentWeight = -cel.SelfWeightLoadForUnstressedLengthCalculation; // multiplied by -1, gravity load is downward
                            double initialLength;
                            // With zero self-weight, the current length is used as the unstressed
                            // length. Otherwise it comes from the prestressed calculation, and a
                            // NaN result ends the whole solve with
                            // CouldNotCalculateUnstressedCableLength.
                            if (equivalentWeight != 0)
                            {
                                initialLength = MatrixCreation.CalculateInitialCableLength_whenPrestressed_ccc(cel, 0, equivalentWeight, 0, 0);
                                if (double.IsNaN(initialLength))
                                {
                                    CouldNotCalculateInitialCableLengths = true;
                                    OnChanged("Could not calculate initial cable length for cable: " + ((CableSubElement)fel).index.ToString());
                                    return ResultsInfo.CouldNotCalculateUnstressedCableLength;
                                }

                            }
                            else
                                initialLength = cel.Length;
                            cel.CalculatedUnstressedLength = initialLength;
                        }
                    }
                    if (thereExistAnyCable)
                        OnChanged("");
                }

                //Analyzing
                if (GeometricNonLinearCases.Count > 0)
                {
                    if (CouldNotCalculateInitialCableLengths)
                    {
                        OnChanged("Geometrically non-linear analysis could not be started because initial cable lengths have not been calculated successfully.");
                        OnChanged("");
                    }
                    else
                    {
                        OnChanged("Starting geometrically non-linear analysis");
                        OnChanged("");
                        foreach (GeometricNonLinearCase gc in GeometricNonLinearCases)
                        {
                            OnChanged("Analyzing non-linear case: " + gc.name);
                            LoadType lt;
                            // The first LoadCases entry of this non-linear case is its first load
                            // step. '<name>, step: -' is matched when results are not saved per
                            // step, and '<name>, step: 1' when they are; the result is 1-based.
                            int timeStep_first_step = Model.GetAnalysisStepForALoadCase(this.LoadCases, gc.name, 1, true, out lt)[0];

                            // extract Ff and Fs
                            Matrix1d Ff = new Matrix1d(new double[this.free_dofs]);
                            Matrix1d Fs = new Matrix1d(new double[this.constraint_dofs]);
                            // The locals Ff and Fs shadow the fields, so this.Ff and this.Fs still
                            // give the per-step static vectors. For example, 1.2 Dead + 1.6 Live
                            // adds 1.2 times the Dead step vector and 1.6 times the Live one.
                            foreach (LoadCaseWithFactor lcf in gc.LoadCases)
                            {
                                // With static cases, stepNr plays no part; the first entry with
                                // that exact name is returned as a 1-based step, hence the -1.
                                List<int> stepsForThisLoadCase = Model.GetAnalysisStepForALoadCase(this.LoadCases, lcf.LoadCaseName, 0, true, out lt);
                                Ff += lcf.Factor * this.Ff[stepsForThisLoadCase[0] - 1];
                                Fs += lcf.Factor * this.Fs[stepsForThisLoadCase[0] - 1];
                            }

                            // calculate equivalent nodal actions for each member and each load step
                            foreach (FiniteElement fel in FiniteElements)
                            {
                                if (fel.GetType() == typeof(FrameSubElement))
                                {
                                    FrameSubElement frSubel = (FrameSubElement)fel;
                                    foreach (LoadCaseWithFactor lcf in gc.LoadCases)
                                    {
                                        List<int> stepsForThisLoadCase = Model.GetAnalysisStepForALoadCase(this.LoadCases, lcf.LoadCaseName, 0, true, out lt);
                                        // The factored equivalent actions of the listed cases are
                                        // added into the first non-linear step's slot, which then
                                        // holds the combination the non-linear analysis starts
                                        // from.
                                        frSubel.EquivalentNodalActions[timeStep_first_step - 1] +=
                                            lcf.Factor * frSubel.EquivalentNodalActions[stepsForThisLoadCase[0] - 1];

                                        // fill frSubel.Load as well
                                        if (frSubel.Load[timeStep_first_step - 1] != null)
                                        {
                                            // Uniform load intensities are combined the same way,
                                            // but only when a load object exists in the first
                                            // step's slot.
                                            frSubel.Load[timeStep_first_step - 1].AxialUniformLoad_en += lcf.Factor * frSubel.Load[stepsForThisLoadCase[0] - 1].AxialUniformLoad_en;
                                            frSubel.Load[timeStep_first_step - 1].AxialUniformLoad_st += lcf.Factor * frSubel.Load[stepsForThisLoadCase[0] - 1].AxialUniformLoad_st;

                                            frSubel.Load[timeStep_first_step - 1].VerticalUniformLoadY_en += lcf.Factor * frSubel.Load[stepsForThisLoadCase[0] - 1].VerticalUniformLoadY_en;
                                            frSubel.Load[timeStep_first_step - 1].VerticalUniformLoadY_st += lcf.Factor * frSubel.Load[stepsForThisLoadCase[0] - 1].VerticalUniformLoadY_st;

                                            frSubel.Load[timeStep_first_step - 1].VerticalUniformLoadZ_en += lcf.Factor * frSubel.Load[stepsForThisLoadCase[0] - 1].VerticalUniformLoadZ_en;
                                            frSubel.Load[timeStep_first_step - 1].VerticalUniformLoadZ_st += lcf.Factor * frSubel.Load[stepsForThisLoadCase[0] - 1].VerticalUniformLoadZ_st;
                                        }
                                    }
                                }
                                else if (fel.GetType() == typeof(CableSubElement))
                                {
                                    CableSubElement cabSubel = (CableSubElement)fel;
                                    foreach (LoadCaseWithFactor lcf in gc.LoadCases)
                                    {
                                        List<int> stepsForThisLoadCase = Model.GetAnalysisStepForALoadCase(this.LoadCases, lcf.LoadCaseName, 0, true, out lt);
                                        // Cable equivalent actions are combined into the first
                                        // non-linear step exactly as for frames.
                                        cabSubel.EquivalentNodalActions[timeStep_first_step - 1] +=
                                            lcf.Factor * cabSubel.EquivalentNodalActions[stepsForThisLoadCase[0] - 1];


                                        // fill cabSubel.Load as well
                                        if (cabSubel.Load[timeStep_first_step - 1] != null)
                                        {
                                            // Cable line loads w1, w2 and w3 are factored and
                                            // summed into the first step's load object, when one
                                            // exists.
                                            cabSubel.Load[timeStep_first_step - 1].w1 += lcf.Factor * cabSubel.Load[stepsForThisLoadCase[0] - 1].w1;
                                            cabSubel.Load[timeStep_first_step - 1].w2 += lcf.Factor * cabSubel.Load[stepsForThisLoadCase[0] - 1].w2;
                                            cabSubel.Load[timeStep_first_step - 1].w3 += lcf.Factor * cabSubel.Load[stepsForThisLoadCase[0] - 1].w3;
                                        }
                                    }
                                }
                            }
                            // The non-linear analysis works on the shared Nodes and FiniteElements
                            // and writes its results into them, starting at step
                            // TimeStep_first_step.
                            GeometricNonLinearAnalysis Analysis = new GeometricNonLinearAnalysis();
                            Analysis.AnalysisInfo += new GeometricNonLinearAnalysis.ChangedEventHandler(Analysis_Info);
                            Analysis.IncrementProgressBarForLoadStep += new GeometricNonLinearAnalysis.IncrementProgressBarForLoadStepEventHandler(Increment_ProgressBarLoadStep);
                            Analysis.TimeStep_first_step = timeStep_first_step;
                            Analysis.free_dofs = this.free_dofs;
                            Analysis.constraint_dofs = this.constraint_dofs;

                            Analysis.Ff = Ff;
                            Analysis.Fs = Fs;
                            // Ps is passed as the reaction array already filled by the linear
                            // post-processing.
                            Analysis.Ps = Ps;
                            Analysis.Kff = this.spKff;
                            Analysis.Kss = this.spKss;
                            Analysis.Kfs = this.Kfs;
                            Analysis.Ds = this.Ds;
                            Analysis.Nodes = this.Nodes;
                            Analysis.FiniteElements = this.FiniteElements;
                            Analysis.FloorDiaphragms = this.FloorDiaphragms;
                            Analysis.LoadSteps = gc.LoadSteps;
                            Analysis.ConvergenceTolerance = gc.ConvergenceTolerance;

                            Analysis.IterationsPerLoadStep = gc.IterationsPerLoadStep;
                            Analysis.UpdateStiffnessMethod = gc.UpdateStiffnessMethod;
                            Analysis.SaveResultsAtEachLoadStep = gc.SaveResultsAtEachLoadStep;
                            // The converged flag is stored on the case itself, so it stays
                            // readable after Solve returns.
                            gc.AnalysisConverged = Analysis.SolveNonLinear();

                            if (gc.AnalysisConverged)
                            {
                                // for cable elements, also calculate the forces in the deformed configuration
                                for (int i = 1; i <= gc.LoadSteps; i++)
                                {
                                    // j is the 1-based step of load step i. For example, a first
                                    // step of 5 with 3 load steps gives j = 5, 6 and 7.
                                    int j = timeStep_first_step + i - 1;
                                    foreach (FiniteElement fel in this.FiniteElements)
                                    {
                                        if (fel.GetType() == typeof(CableSubElement))
                                        {
                                            CableSubElement cElm = (CableSubElement)fel;
                                            // Deformed end positions are node coordinates plus the
                                            // translations in Dglobal: entries 0–2 for the start
                                            // node and 6–8 for the end node.
                                            SubNode N1 = new SubNode(1, cElm.StartingNode.x + cElm.Results.Dglobal[j - 1].matrix[0], cElm.StartingNode.y + cElm.Results.Dglobal[j - 1].matrix[1], cElm.StartingNode.z + cElm.Results.Dglobal[j - 1].matrix[2], 1);
                                            SubNode N2 = new SubNode(2, cElm.EndingNode.x + cElm.Results.Dglobal[j - 1].matrix[6], cElm.EndingNode.y + cElm.Results.Dglobal[j - 1].matrix[7], cElm.EndingNode.z + cElm.Results.Dglobal[j - 1].matrix[8], 1);
                                            // A temporary cable is built between the displaced
                                            // nodes, with this step's load and the element's
                                            // Length as its unstressed length, only to get forces
                                            // in the deformed configuration.
                                            CableSubElement tempElm = new CableSubElement(1, N1, N2, cElm.Material, cElm.Section, cElm.LumpedMassMatrix, new CableSubElementLoad[] { cElm.Load[j - 1] }, 1) { CalculatedUnstressedLength = cElm.Length };
                                            bool stable1;
                                            // The returned stiffness is not used; the call is made
                                            // for its out parameter, f_deformedConfig[j-1].
                                            SparseMatrix kt = MatrixCreation.CreateK_ccc(tempElm, 1, out cElm.Results.f_deformedConfig[j - 1], 1e-07, out stable1);
                                        }
                                    }
                                }

                            }

                            string converged;
                            if (gc.AnalysisConverged)
                                converged = "(converged)";
                            else
                            {
                                converged = "(did not converged!)";
                                // A non-converged case ends the whole solve, so any later
                                // non-linear cases are not run.
                                return ResultsInfo.NonLinearAnalysisDidNotConverge;
                            }

                            OnChanged(gc.name + " completed " + converged);
                            OnChanged("");
                        }
                    }
                }

                OnChanged("Analysis completed");

                return ResultsInfo.ok;
            }
        }
        /// <summary>
        /// Sums spMff diagonals per direction. UX, UY and RZ of diaphragm nodes are counted once
        /// per diaphragm, because those nodes share one set of DOFs, while UZ, RX and RY are
        /// counted for every node; each diaphragm's MassTX, MassTY and MassRZ are filled once in
        /// the same pass.
        /// </summary>
        private void CalculateTotalMass()
        {
            this.TotalMassUX = 0; this.TotalMassUY = 0; this.TotalMassUZ = 0;
            this.TotalMassRX = 0; this.TotalMassRY = 0; this.TotalMassRZ = 0;

            List<int> calculatedDiaphragms = null;
            foreach (FloorDiaphragm dia in this.FloorDiaphragms)
            {
                dia.MassTX = 0; dia.MassTY = 0; dia.MassRZ = 0;
            }

            calculatedDiaphragms = new List<int>();

            foreach (SubNode node in Nodes)
            {
                if (node.Diaphragm != null)
                {
                    // calculatedDiaphragms holds diaphragm indices already counted, so only the
                    // first node found in each diaphragm adds the shared masses.
                    if (calculatedDiaphragms.Contains(node.Diaphragm.index) == false)
                    {
                        // ConstraintDOF takes 1-based DOF numbers, while GlobalDOFIndex is
                        // 0-based; DOF 6 (RZ) is therefore GlobalDOFIndex[5].
                        if (node.ConstraintDOF(1) == false)
                        {
                            // A[maxA[k]] is the diagonal of free row k. For example, if maxA[3] =
                            // 7, row 3's mass is A[7].
                            this.TotalMassUX += spMff.A[spMff.maxA[node.GlobalDOFIndex[0]]];
                        }
                        if (node.ConstraintDOF(2) == false)
                        {
                            this.TotalMassUY += spMff.A[spMff.maxA[node.GlobalDOFIndex[1]]];
                        }
                        if (node.ConstraintDOF(6) == false)
                        {
                            this.TotalMassRZ += spMff.A[spMff.maxA[node.GlobalDOFIndex[5]]];
                        }
                        // Diaphragm masses read the shared diaphragm DOF diagonals directly,
                        // without the constraint checks used for the totals.
                        node.Diaphragm.MassTX += spMff.A[spMff.maxA[node.GlobalDOFIndex[0]]];
                        node.Diaphragm.MassTY += spMff.A[spMff.maxA[node.GlobalDOFIndex[1]]];
                        node.Diaphragm.MassRZ += spMff.A[spMff.maxA[node.GlobalDOFIndex[5]]];

                        calculatedDiaphragms.Add(node.Diaphragm.index);
                    }
                }
                else
                {
                    if (node.ConstraintDOF(1) == false)
                    {
                        this.TotalMassUX += spMff.A[spMff.maxA[node.GlobalDOFIndex[0]]];
                    }
                    if (node.ConstraintDOF(2) == false)
                    {
                        this.TotalMassUY += spMff.A[spMff.maxA[node.GlobalDOFIndex[1]]];
                    }
                    if (node.ConstraintDOF(6) == false)
                    {
                        this.TotalMassRZ += spMff.A[spMff.maxA[node.GlobalDOFIndex[5]]];
                    }
                }

                // Out-of-plane DOFs stay node-owned even inside a diaphragm, so they are summed
                // for every node with a free DOF there.
                if (node.ConstraintDOF(3) == false)
                {
                    this.TotalMassUZ += spMff.A[spMff.maxA[node.GlobalDOFIndex[2]]];
                }
                if (node.ConstraintDOF(4) == false)
                {
                    this.TotalMassRX += spMff.A[spMff.maxA[node.GlobalDOFIndex[3]]];
                }
                if (node.ConstraintDOF(5) == false)
                {
                    this.TotalMassRY += spMff.A[spMff.maxA[node.GlobalDOFIndex[4]]];
                }
            }
        }
        /// <summary>
        /// Method handling the Changed event of Anlysis.
        /// </summary>
        /// <param name="info">Information string of the analysis.</param>
        void Analysis_Info(string info)
        {
            // Forwards status text from the modal and non-linear analyses through the model's own
            // Changed event.
            OnChanged(info);
        }
        /// <summary>
        /// Called once per non-linear load step; the 50 units per input element match
        /// GetProgressBarSteps.
        /// </summary>
        void Increment_ProgressBarLoadStep()
        {
            this.OnIncrementProgressBar(50 * this.InputFiniteElements.Count);
        }
        /// <summary>
        /// Collects the load cases of all super elements, super nodes, floor diaphragms
        /// and geometric non-linear cases into the load cases list of the model.
        /// </summary>
        void FillLoadCasesList()
        {
            // A new list is built on each call. Entries that compare equal to one already present
            // are skipped, so a case name used on many members gives a single step.
            this.LoadCases = new List<LoadCaseForModel>();

            foreach (FiniteElement fel in this.InputFiniteElements)
            {
                if (fel.GetType() == typeof(FrameSuperElement))
                {
                    // Frames report their cases from LinearLoadCasesList_LocalSystem and cables
                    // from LoadCasesList; both become STATIC entries.
                    foreach (LinearLoadCaseForSuperFrameElement lcase in ((FrameSuperElement)fel).LinearLoadCasesList_LocalSystem)
                    {
                        LoadCaseForModel loadCase = new LoadCaseForModel(lcase.name, LoadType.STATIC);
                        if (LoadCases.Contains(loadCase) == false)
                            LoadCases.Add(loadCase);
                    }
                }
                else if (fel.GetType() == typeof(CableSuperElement))
                {
                    foreach (LoadCaseForSuperCableElement lcase in ((CableSuperElement)fel).LoadCasesList)
                    {
                        LoadCaseForModel loadCase = new LoadCaseForModel(lcase.name, LoadType.STATIC);
                        if (LoadCases.Contains(loadCase) == false)
                            LoadCases.Add(loadCase);
                    }
                }
            }

            foreach (SuperNode sn in InputNodes)
            {
                foreach (LinearLoadCaseForSuperNode lcase in sn.LinearLoadCasesList)
                {
                    LoadCaseForModel loadCase = new LoadCaseForModel(lcase.name, LoadType.STATIC);
                    if (LoadCases.Contains(loadCase) == false)
                        LoadCases.Add(loadCase);
                }
            }

            foreach (FloorDiaphragm fd in FloorDiaphragms)
                foreach (LinearLoadCaseForFloorDiaphragm lcase in fd.LinearLoadCasesList)
                {
                    LoadCaseForModel loadCase = new LoadCaseForModel(lcase.name, LoadType.STATIC);
                    if (LoadCases.Contains(loadCase) == false)
                        LoadCases.Add(loadCase);
                }

            // Non-linear entries come after every static entry. With SaveResultsAtEachLoadStep,
            // each load step gets '<name>, step: i'; otherwise the same '<name>, step: -' entry is
            // built LoadSteps times and Contains filters the repeats.
            foreach (GeometricNonLinearCase c in GeometricNonLinearCases) // for each load case
            {
                if (c.SaveResultsAtEachLoadStep)
                {
                    for (int i = 1; i <= c.LoadSteps; i++)
                    {
                        LoadCaseForModel loadCase = new LoadCaseForModel(c.name + ", step: " + i.ToString(), LoadType.GeometricNonLinear);
                        if (LoadCases.Contains(loadCase) == false)
                            LoadCases.Add(loadCase);
                    }
                }
                else
                {
                    for (int i = 1; i <= c.LoadSteps; i++)
                    {
                        LoadCaseForModel loadCase = new LoadCaseForModel(c.name + ", step: -", LoadType.GeometricNonLinear);
                        if (LoadCases.Contains(loadCase) == false)
                            LoadCases.Add(loadCase);
                    }
                }
            }
        }

        void FillStationsPoints()
        {
            // Station points are distances from a frame's start at which it will be split. They
            // include its two ends, ends and crossing points of other members on it (when
            // considerConnectionWithNodesAlongElementLength is set), rigid offset limits,
            // point-load positions, and distributed load ends and resultant points.
            foreach (FiniteElement fel in this.InputFiniteElements)
            {
                if (fel.GetType() == typeof(FrameSuperElement))
                {
                    FrameSuperElement frEl = (FrameSuperElement)fel;
                    // Cleared first, so stations from an earlier Solve are not reused.
                    frEl.StationsPoints = null;
                    List<double> pointsX = new List<double>();
                    pointsX.Add(0); pointsX.Add(frEl.Length());

                    if (frEl.considerConnectionWithNodesAlongElementLength)
                    {
                        MathLib.Geometry.XYZ p1 = frEl.StartingNode.Get3DVector();
                        MathLib.Geometry.XYZ p2 = frEl.EndingNode.Get3DVector();
                        foreach (FiniteElement fel1 in this.InputFiniteElements)
                        {
                            if (fel1.GetType() == typeof(FrameSuperElement))
                            {
                                FrameSuperElement frEl1 = (FrameSuperElement)fel1;
                                // Elements are compared by index, so a frame is not tested against
                                // itself.
                                if (frEl1.index != frEl.index) // do not check for the same element
                                {
                                    MathLib.Geometry.XYZ p3 = frEl1.StartingNode.Get3DVector();
                                    MathLib.Geometry.XYZ p4 = frEl1.EndingNode.Get3DVector();

                                    double pos;
                                    // pos is a distance along this frame from its start. A
                                    // position within 10*DistEpsilon of one already listed is not
                                    // added again.
                                    if (MathLib.Geometry.PointOn3DLine(p1, p2, p3, GeneralData.DistEpsilon, out pos)) // start node
                                        if (pointsX.FindIndex(bk => Math.Abs(bk - pos) < 10 * GeneralData.DistEpsilon) == -1) // do not add the same position
                                            pointsX.Add(pos);

                                    if (MathLib.Geometry.PointOn3DLine(p1, p2, p4, GeneralData.DistEpsilon, out pos)) // end node
                                        if (pointsX.FindIndex(bk => Math.Abs(bk - pos) < 10 * GeneralData.DistEpsilon) == -1) // do not add the same position
                                            pointsX.Add(pos);

                                    //  point of crossing is also added
                                    MathLib.Geometry.XYZ pCross;

                                    // A crossing adds a station only when the point lies on both
                                    // lines within DistEpsilon and before this frame's length.
                                    if (MathLib.Geometry.LineLineIntersect(p1, p2, p3, p4, GeneralData.DistEpsilon, out pCross))
                                    {
                                        double pos1, pos2;
                                        if (MathLib.Geometry.PointOn3DLine(p1, p2, pCross, GeneralData.DistEpsilon, out pos1) && MathLib.Geometry.PointOn3DLine(p3, p4, pCross, GeneralData.DistEpsilon, out pos2))
                                        {
                                            if (pos1 < frEl.Length() &&
                                                pointsX.FindIndex(p => Math.Abs(p - pos1) < 10 * GeneralData.DistEpsilon) == -1) // do not add the same position
                                                pointsX.Add(pos1);
                                        }
                                    }
                                }
                            }
                            else if (fel1.GetType() == typeof(CableSuperElement))
                            {
                                CableSuperElement clEl = (CableSuperElement)fel1;
                                MathLib.Geometry.XYZ p3 = clEl.StartingNode.Get3DVector();
                                MathLib.Geometry.XYZ p4 = clEl.EndingNode.Get3DVector();

                                double pos;
                                if (MathLib.Geometry.PointOn3DLine(p1, p2, p3, GeneralData.DistEpsilon, out pos)) // start node
                                    if (pointsX.FindIndex(bk => Math.Abs(bk - pos) < 10 * GeneralData.DistEpsilon) == -1) // do not add the same position
                                        pointsX.Add(pos);

                                if (MathLib.Geometry.PointOn3DLine(p1, p2, p4, GeneralData.DistEpsilon, out pos)) // end node
                                    if (pointsX.FindIndex(bk => Math.Abs(bk - pos) < 10 * GeneralData.DistEpsilon) == -1) // do not add the same position
                                        pointsX.Add(pos);

                                //  point of crossing is also added
                                MathLib.Geometry.XYZ pCross;

                                if (MathLib.Geometry.LineLineIntersect(p1, p2, p3, p4, GeneralData.DistEpsilon, out pCross))
                                {
                                    double pos1, pos2;
                                    if (MathLib.Geometry.PointOn3DLine(p1, p2, pCross, GeneralData.DistEpsilon, out pos1) && MathLib.Geometry.PointOn3DLine(p3, p4, pCross, GeneralData.DistEpsilon, out pos2))
                                    {
                                        if (pos1 < clEl.Length() &&
                                            pointsX.FindIndex(p => Math.Abs(p - pos1) < 10 * GeneralData.DistEpsilon) == -1) // do not add the same position
                                            pointsX.Add(pos1);
                                    }
                                }
                            }
                        }
                    }


                    // Rigid offset limits become stations, so the rigid and flexible parts end up
                    // in separate sub-elements. For example, length 5 with RigidOffsetEndDx 0.3
                    // adds 4.7.
                    if (frEl.RigidOffsetStartDx > 0)
                    {
                        double pos = frEl.RigidOffsetStartDx;
                        if (pointsX.FindIndex(bk => Math.Abs(bk - pos) < 10 * GeneralData.DistEpsilon) == -1) // do not add the same position
                            pointsX.Add(pos);
                    }

                    if (frEl.RigidOffsetEndDx > 0)
                    {
                        double pos = frEl.Length() - frEl.RigidOffsetEndDx;
                        if (pointsX.FindIndex(bk => Math.Abs(bk - pos) < 10 * GeneralData.DistEpsilon) == -1) // do not add the same position
                            pointsX.Add(pos);
                    }


                    foreach (LinearLoadCaseForSuperFrameElement llcase in frEl.LinearLoadCasesList_LocalSystem)
                    {
                        // Point loads and moments of every case add their positions, so each one
                        // later falls exactly on a sub-node.
                        if (llcase.PointLoad != null)
                        {
                            if (llcase.PointLoad != null)
                            {
                                foreach (SuperPointLoad load in llcase.PointLoad.PointMomentsAboutX)
                                {
                                    // GetAbolute_x turns the load's stored position into a
                                    // distance from the frame start, given the frame length.
                                    double posFromElementStart = load.GetAbolute_x(frEl.Length());
                                    if (pointsX.FindIndex(bk => Math.Abs(bk - posFromElementStart) < 10 * GeneralData.DistEpsilon) == -1) // do not add the same position
                                        pointsX.Add(posFromElementStart);
                                }

                                foreach (SuperPointLoad load in llcase.PointLoad.PointMomentsAboutY)
                                {
                                    double posFromElementStart = load.GetAbolute_x(frEl.Length());
                                    if (pointsX.FindIndex(bk => Math.Abs(bk - posFromElementStart) < 10 * GeneralData.DistEpsilon) == -1) // do not add the same position
                                        pointsX.Add(posFromElementStart);
                                }

                                foreach (SuperPointLoad load in llcase.PointLoad.PointMomentsAboutZ)
                                {
                                    double posFromElementStart = load.GetAbolute_x(frEl.Length());
                                    if (pointsX.FindIndex(bk => Math.Abs(bk - posFromElementStart) < 10 * GeneralData.DistEpsilon) == -1) // do not add the same position
                                        pointsX.Add(posFromElementStart);
                                }

                                foreach (SuperPointLoad load in llcase.PointLoad.PointLoadsX)
                                {
                                    double posFromElementStart = load.GetAbolute_x(frEl.Length());
                                    if (pointsX.FindIndex(bk => Math.Abs(bk - posFromElementStart) < 10 * GeneralData.DistEpsilon) == -1) // do not add the same position
                                        pointsX.Add(posFromElementStart);
                                }

                                foreach (SuperPointLoad load in llcase.PointLoad.PointLoadsY)
                                {
                                    double posFromElementStart = load.GetAbolute_x(frEl.Length());
                                    if (pointsX.FindIndex(bk => Math.Abs(bk - posFromElementStart) < 10 * GeneralData.DistEpsilon) == -1) // do not add the same position
                                        pointsX.Add(posFromElementStart);
                                }

                                foreach (SuperPointLoad load in llcase.PointLoad.PointLoadsZ)
                                {
                                    double posFromElementStart = load.GetAbolute_x(frEl.Length());
                                    if (pointsX.FindIndex(bk => Math.Abs(bk - posFromElementStart) < 10 * GeneralData.DistEpsilon) == -1) // do not add the same position
                                        pointsX.Add(posFromElementStart);
                                }
                            }
                        }
                        if (llcase.UniformLoad != null)
                        {
                            if (llcase.UniformLoad != null)
                            {
                                // vertLoad_y
                                foreach (FrameSuperUniformLoad d_load in llcase.UniformLoad.UniformLoadsY)
                                {
                                    double position;
                                    // Rounded to -(int)log10(DistEpsilon) - 1 decimals. For
                                    // example, DistEpsilon 1e-4 gives 4 - 1 = 3 decimals.
                                    double UL_XA = Math.Round(d_load.GetAbolute_xA(frEl.Length()), -(int)(Math.Log10(GeneralData.DistEpsilon)) - 1);
                                    double UL_XB = Math.Round(d_load.GetAbolute_xB(frEl.Length()), -(int)(Math.Log10(GeneralData.DistEpsilon)) - 1);

                                    if (pointsX.FindIndex(bk => Math.Abs(bk - UL_XA) < 10 * GeneralData.DistEpsilon) == -1) // do not add the same position
                                        pointsX.Add(UL_XA);
                                    if (pointsX.FindIndex(bk => Math.Abs(bk - UL_XB) < 10 * GeneralData.DistEpsilon) == -1) // do not add the same position
                                        pointsX.Add(UL_XB);

                                    // The resultant point of a trapezoid measured from xA is
                                    // L/3*(pA+2pB)/(pA+pB); equal ends or a zero sum use the
                                    // midpoint instead. For example, L = 3, pA = 1, pB = 2 gives
                                    // 1*(1+4)/3 = 1.667.
                                    if (d_load.pA + d_load.pB == 0)
                                        position = Math.Round(UL_XA + ((UL_XB - UL_XA)) / 2, -(int)(Math.Log10(GeneralData.DistEpsilon)) - 1);
                                    else if (Math.Abs(d_load.pA - d_load.pB) <= GeneralData.LoadEpsilon)
                                        position = Math.Round(UL_XA + ((UL_XB - UL_XA)) / 2, -(int)(Math.Log10(GeneralData.DistEpsilon)) - 1);
                                    else
                                        position = Math.Round(UL_XA + ((UL_XB - UL_XA) / (3) * (d_load.pA + 2 * d_load.pB) / (d_load.pA + d_load.pB)), -(int)(Math.Log10(GeneralData.DistEpsilon)) - 1);
                                    // The resultant point is added only when both end intensities
                                    // are larger than LoadEpsilon in size; the load's own ends are
                                    // added in every case.
                                    if (Math.Abs(d_load.pA) > GeneralData.LoadEpsilon && Math.Abs(d_load.pB) > GeneralData.LoadEpsilon)
                                        if (pointsX.FindIndex(bk => Math.Abs(bk - position) < 10 * GeneralData.DistEpsilon) == -1) // do not add the same position
                                        pointsX.Add(position);
                                }
                                // vertLoad_z
                                foreach (FrameSuperUniformLoad d_load in llcase.UniformLoad.UniformLoadsZ)
                                {
                                    double position;
                                    double UL_XA = Math.Round(d_load.GetAbolute_xA(frEl.Length()), -(int)(Math.Log10(GeneralData.DistEpsilon)) - 1);
                                    double UL_XB = Math.Round(d_load.GetAbolute_xB(frEl.Length()), -(int)(Math.Log10(GeneralData.DistEpsilon)) - 1);

                                    if (pointsX.FindIndex(bk => Math.Abs(bk - UL_XA) < 10 * GeneralData.DistEpsilon) == -1) // do not add the same position
                                        pointsX.Add(UL_XA);
                                    if (pointsX.FindIndex(bk => Math.Abs(bk - UL_XB) < 10 * GeneralData.DistEpsilon) == -1) // do not add the same position
                                        pointsX.Add(UL_XB);

                                    // Same station rules for loads along local Z as for local Y
                                    // above.
                                    if (d_load.pA + d_load.pB == 0)
                                        position = Math.Round(UL_XA + ((UL_XB - UL_XA)) / 2, -(int)(Math.Log10(GeneralData.DistEpsilon)) - 1);
                                    else if (Math.Abs(d_load.pA - d_load.pB) <= GeneralData.LoadEpsilon)
                                        position = Math.Round(UL_XA + ((UL_XB - UL_XA)) / 2, -(int)(Math.Log10(GeneralData.DistEpsilon)) - 1);
                                    else
                                        position = Math.Round(UL_XA + ((UL_XB - UL_XA) / (3) * (d_load.pA + 2 * d_load.pB) / (d_load.pA + d_load.pB)), -(int)(Math.Log10(GeneralData.DistEpsilon)) - 1);
                                    if (Math.Abs(d_load.pA) > GeneralData.LoadEpsilon && Math.Abs(d_load.pB) > GeneralData.LoadEpsilon)
                                        if (pointsX.FindIndex(bk => Math.Abs(bk - position) < 10 * GeneralData.DistEpsilon) == -1) // do not add the same position
                                        pointsX.Add(position);
                                }
                                // axialLoad_x
                                foreach (FrameSuperUniformLoad d_load in llcase.UniformLoad.UniformLoadsX)
                                {
                                    double position;
                                    double UL_XA = Math.Round(d_load.GetAbolute_xA(frEl.Length()), -(int)(Math.Log10(GeneralData.DistEpsilon)) - 1);
                                    double UL_XB = Math.Round(d_load.GetAbolute_xB(frEl.Length()), -(int)(Math.Log10(GeneralData.DistEpsilon)) - 1);

                                    if (pointsX.FindIndex(bk => Math.Abs(bk - UL_XA) < 10 * GeneralData.DistEpsilon) == -1) // do not add the same position
                                        pointsX.Add(UL_XA);
                                    if (pointsX.FindIndex(bk => Math.Abs(bk - UL_XB) < 10 * GeneralData.DistEpsilon) == -1) // do not add the same position
                                        pointsX.Add(UL_XB);

                                    if (d_load.pA + d_load.pB == 0)
                                        position = Math.Round(UL_XA + ((UL_XB - UL_XA)) / 2, -(int)(Math.Log10(GeneralData.DistEpsilon)) - 1);
                                    else if (Math.Abs(d_load.pA - d_load.pB) <= GeneralData.LoadEpsilon)
                                        position = Math.Round(UL_XA + ((UL_XB - UL_XA)) / 2, -(int)(Math.Log10(GeneralData.DistEpsilon)) - 1);
                                    else
                                    {
                                        // This form equals the formula used for Y and Z:
                                        // L/2*(h+(g-h)/3)/((g+h)/2). With L = 3, g = 1, h = 2 it
                                        // gives 1.5*(2-1/3)/1.5 = 1.667.
                                        double element_length = (UL_XB - UL_XA);
                                        double g = d_load.pA;
                                        double h = d_load.pB;
                                        double y = element_length / 2 * (h + (g - h) / 3) / ((g + h) / 2);
                                        position = Math.Round(UL_XA + y, -(int)(Math.Log10(GeneralData.DistEpsilon)) - 1);
                                    }

                                    // As for Y and Z, the axial resultant point is added only when
                                    // both ends are nonzero beyond LoadEpsilon.
                                    if (Math.Abs(d_load.pA) > GeneralData.LoadEpsilon && Math.Abs(d_load.pB) > GeneralData.LoadEpsilon)
                                        if (pointsX.FindIndex(bk => Math.Abs(bk - position) < 10 * GeneralData.DistEpsilon) == -1) // do not add the same position
                                        pointsX.Add(position);
                                }

                            }
                        }
                    }

                    // order ascending
                    pointsX.Sort();
                    // Sorted ascending so that consecutive entries bound the sub-elements created
                    // in CreateSubElementsAndSubNodes.
                    frEl.StationsPoints = pointsX;
                }
                else if (fel.GetType() == typeof(CableSuperElement))
                {
                    CableSuperElement clEl = (CableSuperElement)fel;
                    // Cables get only their two end stations, so each cable becomes exactly one
                    // sub-element.
                    clEl.StationsPoints = null;
                    List<double> pointsX = new List<double>();
                    pointsX.Add(0); pointsX.Add(clEl.Length());

                    //order ascending
                    pointsX.Sort();
                    clEl.StationsPoints = pointsX;
                }
            }
        }
        void CreateSubElementsAndSubNodes()
        {
            // Input nodes become sub-nodes first, so their ids follow InputNodes order. Then
            // stations are computed, each frame is split at them, and each cable becomes one
            // sub-element; all ids are Count+1 at creation.
            this.FiniteElements = new List<FiniteElement>();
            this.Nodes = new List<SubNode>();

            foreach (SuperNode SN in InputNodes)
            {
                // Per-step load arrays of the node are sized with TotalSolutionSteps, which equals
                // LoadCases.Count at this point.
                SubNode N = new SubNode(this.Nodes.Count + 1, SN.x, SN.y, SN.z, TotalSolutionSteps);
                Nodes.Add(N); SN.CorrespondingSubNode = N;
                N.AdditionalMassTX = SN.AdditionalMassTX; N.AdditionalMassTY = SN.AdditionalMassTY; N.AdditionalMassTZ = SN.AdditionalMassTZ;
                N.AdditionalMassRX = SN.AdditionalMassRX; N.AdditionalMassRY = SN.AdditionalMassRY; N.AdditionalMassRZ = SN.AdditionalMassRZ;
                N.dof1constraint = SN.dof1constraint; N.dof2constraint = SN.dof2constraint; N.dof3constraint = SN.dof3constraint;
                N.dof4constraint = SN.dof4constraint; N.dof5constraint = SN.dof5constraint; N.dof6constraint = SN.dof6constraint;
                N.init_tx = SN.init_tx; N.init_ty = SN.init_ty; N.init_tz = SN.init_tz;
                N.init_rx = SN.init_rx; N.init_ry = SN.init_ry; N.init_rz = SN.init_rz;
                N.Kdof1 = SN.Kdof1; N.Kdof2 = SN.Kdof2; N.Kdof3 = SN.Kdof3; N.Kdof4 = SN.Kdof4; N.Kdof5 = SN.Kdof5; N.Kdof6 = SN.Kdof6;
                N.LocalSystem = SN.LocalSystem;
                Boolean find;
                // index is the LoadCases position. A matching node case writes its loads at that
                // position, and index advances once per LoadCases entry, inside the match or after
                // it when nothing matched.
                int index = 0;

                foreach (LoadCaseForModel lc in LoadCases)
                {
                    // find the id which correspond to LoadCase and attach the same LoadCase at the same place
                    find = false;

                    foreach (LinearLoadCaseForSuperNode nloadCase in SN.LinearLoadCasesList)
                    {
                        if (nloadCase.Equals(lc))
                        {
                            find = true;
                            N.Mx[index] = nloadCase.Mx;
                            N.My[index] = nloadCase.My;
                            N.Mz[index] = nloadCase.Mz;
                            N.Px[index] = nloadCase.Px;
                            N.Py[index] = nloadCase.Py;
                            N.Pz[index] = nloadCase.Pz;
                            index++;
                        }
                    }
                    if (find == false)
                        index++;
                }
            }

            // Stations must exist before the loop below reads StationsPoints for each frame.
            FillStationsPoints();

            foreach (FiniteElement fel in this.InputFiniteElements)
            {
                if (fel.GetType() == typeof(FrameSuperElement))
                {
                    SubNode N1 = null, N2 = null;
                    FrameSuperElement frEl = (FrameSuperElement)fel;
                    // Sub-elements from an earlier Solve are removed, so repeated solves do not
                    // pile up.
                    frEl.SubElements.Clear();
                    List<double> PointsX = frEl.StationsPoints;
                    // Segment i spans PointsX[i-1] to PointsX[i]. For example, stations 0, 2 and 5
                    // give two sub-elements.
                    for (int i = 1; i < PointsX.Count; i++)
                    {
                        if (i == 1)
                        {
                            // The first segment starts at the input start node's sub-node. With
                            // connections on, the first node within 10*DistEpsilon of that spot is
                            // used instead.
                            N1 = frEl.StartingNode.CorrespondingSubNode;
                            if (frEl.considerConnectionWithNodesAlongElementLength)
                            {
                                int nodeIndex = Nodes.FindIndex(bk => MathLib.Geometry.Distance(bk.Get3DVector(), N1.Get3DVector()) < 10 * GeneralData.DistEpsilon);
                                if (nodeIndex > -1)
                                    N1 = this.Nodes[nodeIndex];
                            }
                        }
                        else
                        {
                            // Later segments start where the previous one ended. With connections
                            // on, the point is recomputed and matched to an existing node within
                            // tolerance; otherwise the last node added to Nodes is used, which is
                            // the previous segment's end node.
                            if (frEl.considerConnectionWithNodesAlongElementLength)
                            {
                                double Xs = 0, Ys = 0, Zs = 0;
                                GeneralLibrary.ConvertFromLocalSystemToGlobal(frEl, PointsX[i - 1], ref Xs, ref Ys, ref Zs);
                                N1 = new SubNode(this.Nodes.Count + 1, Xs, Ys, Zs, TotalSolutionSteps);
                                int nodeIndex = Nodes.FindIndex(bk => MathLib.Geometry.Distance(bk.Get3DVector(), N1.Get3DVector()) < 10 * GeneralData.DistEpsilon);
                                if (nodeIndex > -1) // do not add the same point
                                    N1 = this.Nodes[nodeIndex];

                            }
                            else
                                N1 = this.Nodes[Nodes.Count - 1];
                        }

                        // Inner segment ends get a new sub-node at the station's global position.
                        // With connections on, an existing node within 10*DistEpsilon is reused
                        // instead of adding a new one.
                        if (i < PointsX.Count - 1)
                        {
                            double X = 0, Y = 0, Z = 0;
                            GeneralLibrary.ConvertFromLocalSystemToGlobal(frEl, PointsX[i], ref X, ref Y, ref Z);
                            N2 = new SubNode(Nodes.Count + 1, X, Y, Z, TotalSolutionSteps);
                            if (frEl.considerConnectionWithNodesAlongElementLength)
                            {
                                int nodeIndex = Nodes.FindIndex(bk => MathLib.Geometry.Distance(bk.Get3DVector(), N2.Get3DVector()) < 10 * GeneralData.DistEpsilon);
                                if (nodeIndex > -1) // do not add the same point
                                    N2 = this.Nodes[nodeIndex];
                                else
                                    Nodes.Add(N2);
                            }
                            else
                                Nodes.Add(N2);
                        }
                        else
                        {
                            // The last segment always ends at the input end node's sub-node, or at
                            // a coincident node when connections are on.
                            N2 = frEl.EndingNode.CorrespondingSubNode;
                            if (frEl.considerConnectionWithNodesAlongElementLength)
                            {
                                int nodeIndex = Nodes.FindIndex(bk => MathLib.Geometry.Distance(bk.Get3DVector(), N2.Get3DVector()) < 10 * GeneralData.DistEpsilon);
                                if (nodeIndex > -1)
                                    N2 = this.Nodes[nodeIndex];
                            }
                        }


                        // End releases apply only to the first segment's start and the last
                        // segment's end; inner joints get a default MemberReleases.
                        MemberReleases Release1 = new MemberReleases();
                        if (i == 1)
                        {
                            Release1.tx = frEl.StartingNode_Releases.tx; Release1.ty = frEl.StartingNode_Releases.ty; Release1.tz = frEl.StartingNode_Releases.tz;
                            Release1.rx = frEl.StartingNode_Releases.rx; Release1.ry = frEl.StartingNode_Releases.ry; Release1.rz = frEl.StartingNode_Releases.rz;
                            Release1.ktx = frEl.StartingNode_Releases.ktx; Release1.kty = frEl.StartingNode_Releases.kty; Release1.ktz = frEl.StartingNode_Releases.ktz;
                            Release1.krx = frEl.StartingNode_Releases.krx; Release1.kry = frEl.StartingNode_Releases.kry; Release1.krz = frEl.StartingNode_Releases.krz;
                        }
                        MemberReleases Release2 = new MemberReleases();
                        if (i == PointsX.Count - 1)
                        {
                            Release2.tx = frEl.EndingNode_Releases.tx; Release2.ty = frEl.EndingNode_Releases.ty; Release2.tz = frEl.EndingNode_Releases.tz;
                            Release2.rx = frEl.EndingNode_Releases.rx; Release2.ry = frEl.EndingNode_Releases.ry; Release2.rz = frEl.EndingNode_Releases.rz;
                            Release2.ktx = frEl.EndingNode_Releases.ktx; Release2.kty = frEl.EndingNode_Releases.kty; Release2.ktz = frEl.EndingNode_Releases.ktz;
                            Release2.krx = frEl.EndingNode_Releases.krx; Release2.kry = frEl.EndingNode_Releases.kry; Release2.krz = frEl.EndingNode_Releases.krz;
                        }

                        // Tolerance on each global axis for deciding that a point load sits on a
                        // node.
                        double dx = GeneralData.DistEpsilon;

                        // All twelve counters advance together once per LoadCases entry, so each
                        // one is the 1-based step number of lc.
                        int lForceXPLcount = 1, lForceXMLcount = 1, lForceYMLcount = 1, lForceYMRcount = 1, lForceZMLcount = 1, lForceZMRcount = 1;
                        int lForceXPRcount = 1, lForceYPcount = 1, lForceYPRcount = 1, lForceZPcount = 1, lForceZPRcount = 1, lForceXMRcount = 1;
                        foreach (LoadCaseForModel lc in LoadCases)
                        {
                            foreach (LinearLoadCaseForSuperFrameElement loadCase in frEl.LinearLoadCasesList_LocalSystem)
                            {
                                if (loadCase.Equals(lc))
                                {
                                    if (loadCase.PointLoad != null)
                                    {

                                        foreach (SuperPointLoad load in loadCase.PointLoad.PointMomentsAboutX)
                                        {
                                            double X = 0, Y = 0, Z = 0;
                                            GeneralLibrary.ConvertFromLocalSystemToGlobal(frEl, load.GetAbolute_x(frEl.Length()), ref X, ref Y, ref Z);
                                            // Point loads are added to N1 when their global
                                            // position matches it. N2 is checked only on the last
                                            // segment, because an inner N2 is the next segment's
                                            // N1; since point positions are stations, every load
                                            // lands on one of these nodes.
                                            if (Math.Abs(X - N1.x) <= dx && Math.Abs(Y - N1.y) <= dx && Math.Abs(Z - N1.z) <= dx)
                                                N1.Mx[lForceXMLcount - 1] += load.P;
                                            if (i == PointsX.Count - 1)
                                            {
                                                if (Math.Abs(X - N2.x) <= dx && Math.Abs(Y - N2.y) <= dx && Math.Abs(Z - N2.z) <= dx)
                                                    N2.Mx[lForceXMRcount - 1] += load.P;
                                            }
                                        }

                                        foreach (SuperPointLoad load in loadCase.PointLoad.PointMomentsAboutY)
                                        {
                                            double X = 0, Y = 0, Z = 0;
                                            GeneralLibrary.ConvertFromLocalSystemToGlobal(frEl, load.GetAbolute_x(frEl.Length()), ref X, ref Y, ref Z);
                                            if (Math.Abs(X - N1.x) <= dx && Math.Abs(Y - N1.y) <= dx && Math.Abs(Z - N1.z) <= dx)
                                                N1.My[lForceYMLcount - 1] += load.P;
                                            if (i == PointsX.Count - 1)
                                            {
                                                if (Math.Abs(X - N2.x) <= dx && Math.Abs(Y - N2.y) <= dx && Math.Abs(Z - N2.z) <= dx)
                                                    N2.My[lForceYMRcount - 1] += load.P;
                                            }
                                        }

                                        foreach (SuperPointLoad load in loadCase.PointLoad.PointMomentsAboutZ)
                                        {
                                            double X = 0, Y = 0, Z = 0;
                                            GeneralLibrary.ConvertFromLocalSystemToGlobal(frEl, load.GetAbolute_x(frEl.Length()), ref X, ref Y, ref Z);
                                            if (Math.Abs(X - N1.x) <= dx && Math.Abs(Y - N1.y) <= dx && Math.Abs(Z - N1.z) <= dx)
                                                N1.Mz[lForceZMLcount - 1] += load.P;
                                            if (i == PointsX.Count - 1)
                                            {
                                                if (Math.Abs(X - N2.x) <= dx && Math.Abs(Y - N2.y) <= dx && Math.Abs(Z - N2.z) <= dx)
                                                    N2.Mz[lForceZMRcount - 1] += load.P;
                                            }
                                        }

                                        foreach (SuperPointLoad loadX in loadCase.PointLoad.PointLoadsX)
                                        {
                                            double X = 0, Y = 0, Z = 0;
                                            GeneralLibrary.ConvertFromLocalSystemToGlobal(frEl, loadX.GetAbolute_x(frEl.Length()), ref X, ref Y, ref Z);
                                            if (Math.Abs(X - N1.x) <= dx && Math.Abs(Y - N1.y) <= dx && Math.Abs(Z - N1.z) <= dx)
                                                N1.Px[lForceXPLcount - 1] += loadX.P;
                                            if (i == PointsX.Count - 1)
                                            {
                                                if (Math.Abs(X - N2.x) <= dx && Math.Abs(Y - N2.y) <= dx && Math.Abs(Z - N2.z) <= dx)
                                                    N2.Px[lForceXPRcount - 1] += loadX.P;
                                            }
                                        }

                                        foreach (SuperPointLoad loadY in loadCase.PointLoad.PointLoadsY)
                                        {
                                            double X = 0, Y = 0, Z = 0;
                                            GeneralLibrary.ConvertFromLocalSystemToGlobal(frEl, loadY.GetAbolute_x(frEl.Length()), ref X, ref Y, ref Z);
                                            if (Math.Abs(X - N1.x) <= dx && Math.Abs(Y - N1.y) <= dx && Math.Abs(Z - N1.z) <= dx)
                                                N1.Py[lForceYPcount - 1] += loadY.P;
                                            if (i == PointsX.Count - 1)
                                            {
                                                if (Math.Abs(X - N2.x) <= dx && Math.Abs(Y - N2.y) <= dx && Math.Abs(Z - N2.z) <= dx)
                                                    N2.Py[lForceYPRcount - 1] += loadY.P;
                                            }
                                        }

                                        foreach (SuperPointLoad loadZ in loadCase.PointLoad.PointLoadsZ)
                                        {
                                            double X = 0, Y = 0, Z = 0;
                                            GeneralLibrary.ConvertFromLocalSystemToGlobal(frEl, loadZ.GetAbolute_x(frEl.Length()), ref X, ref Y, ref Z);
                                            if (Math.Abs(X - N1.x) <= dx && Math.Abs(Y - N1.y) <= dx && Math.Abs(Z - N1.z) <= dx)
                                                N1.Pz[lForceZPcount - 1] += loadZ.P;
                                            if (i == PointsX.Count - 1)
                                            {
                                                if (Math.Abs(X - N2.x) <= dx && Math.Abs(Y - N2.y) <= dx && Math.Abs(Z - N2.z) <= dx)
                                                    N2.Pz[lForceZPRcount - 1] += loadZ.P;
                                            }
                                        }
                                    }
                                }
                            }

                            // All counters move to the next step whether or not this lc matched
                            // any case of the frame.
                            lForceXMLcount++; lForceYMLcount++; lForceZMLcount++;
                            lForceXPLcount++; lForceXMRcount++; lForceYMRcount++;
                            lForceZMRcount++; lForceXPRcount++; lForceYPcount++;
                            lForceYPRcount++; lForceZPcount++; lForceZPRcount++;
                        }

                        // create subelement
                        {
                            // One load object per step. Only the step whose case matches gets
                            // temperature and distributed loads; the rest stay empty.
                            FrameSubElementLoad[] load = new FrameSubElementLoad[TotalSolutionSteps];
                            {
                                int l = 0;
                                foreach (LoadCaseForModel lc in LoadCases)
                                {
                                    load[l] = new FrameSubElementLoad();
                                    foreach (LinearLoadCaseForSuperFrameElement loadCase in frEl.LinearLoadCasesList_LocalSystem)
                                    {
                                        if (loadCase.Equals(lc))
                                        {
                                            if (loadCase.UniformLoad != null)
                                            {
                                                if (loadCase.UniformLoad != null)
                                                {
                                                    load[l].DT_yy = loadCase.UniformLoad.DT_yy;
                                                    load[l].DT_zz = loadCase.UniformLoad.DT_zz;
                                                    load[l].DTc = loadCase.UniformLoad.DTc;

                                                    foreach (FrameSuperUniformLoad d_load in loadCase.UniformLoad.UniformLoadsX)
                                                    {
                                                        double UL_XA = d_load.GetAbolute_xA(frEl.Length());
                                                        double UL_XB = d_load.GetAbolute_xB(frEl.Length());

                                                        double XA = PointsX[i - 1];
                                                        double XB = PointsX[i];

                                                        // A distributed load adds to this segment only if
                                                        // the segment lies wholly inside the load's span,
                                                        // with end values interpolated linearly. For
                                                        // example, a span of 0–4 with pA 2 and pB 6 on
                                                        // segment 1–3 gives 2-(1/4)(-4) = 3 and 2-(3/4)(-4)
                                                        // = 5.
                                                        if (XA >= UL_XA && XB <= UL_XB)
                                                        {
                                                            load[l].AxialUniformLoad_st += d_load.pA - (XA - UL_XA) / (UL_XB - UL_XA) * (d_load.pA - d_load.pB);
                                                            load[l].AxialUniformLoad_en += d_load.pA - (XB - UL_XA) / (UL_XB - UL_XA) * (d_load.pA - d_load.pB);
                                                        }
                                                    }

                                                    foreach (FrameSuperUniformLoad d_load in loadCase.UniformLoad.UniformLoadsY)
                                                    {
                                                        double UL_XA = d_load.GetAbolute_xA(frEl.Length());
                                                        double UL_XB = d_load.GetAbolute_xB(frEl.Length());

                                                        double XA = PointsX[i - 1];
                                                        double XB = PointsX[i];

                                                        // Same interpolation for loads along local Y.
                                                        if (XA >= UL_XA && XB <= UL_XB)
                                                        {
                                                            load[l].VerticalUniformLoadY_st += d_load.pA - (XA - UL_XA) / (UL_XB - UL_XA) * (d_load.pA - d_load.pB);
                                                            load[l].VerticalUniformLoadY_en += d_load.pA - (XB - UL_XA) / (UL_XB - UL_XA) * (d_load.pA - d_load.pB);
                                                        }
                                                    }

                                                    foreach (FrameSuperUniformLoad d_load in loadCase.UniformLoad.UniformLoadsZ)
                                                    {
                                                        double UL_XA = d_load.GetAbolute_xA(frEl.Length());
                                                        double UL_XB = d_load.GetAbolute_xB(frEl.Length());

                                                        double XA = PointsX[i - 1];
                                                        double XB = PointsX[i];

                                                        // Same interpolation for loads along local Z.
                                                        if (XA >= UL_XA && XB <= UL_XB)
                                                        {
                                                            load[l].VerticalUniformLoadZ_st += d_load.pA - (XA - UL_XA) / (UL_XB - UL_XA) * (d_load.pA - d_load.pB);
                                                            load[l].VerticalUniformLoadZ_en += d_load.pA - (XB - UL_XA) / (UL_XB - UL_XA) * (d_load.pA - d_load.pB);
                                                        }
                                                    }
                                                }
                                            }
                                        }
                                    }
                                    l++;
                                }
                                // The orientation point is the frame's PointInPlaneXY shifted by
                                // N1's offset from the frame start, so every segment keeps the
                                // parent frame's local XY plane.
                                MathLib.Geometry.XYZ e = new MathLib.Geometry.XYZ();
                                e.x = frEl.LocalSystem.PointInPlaneXY.x - frEl.StartingNode.x; e.y = frEl.LocalSystem.PointInPlaneXY.y - frEl.StartingNode.y; e.z = frEl.LocalSystem.PointInPlaneXY.z - frEl.StartingNode.z;
                                e.x = e.x + N1.x; e.y = e.y + N1.y; e.z = e.z + N1.z;
                                LocalCoordinateSystem LS = new LocalCoordinateSystem(N1.Get3DVector(), N2.Get3DVector(), e);

                                FrameSubElement final_element;
                                // Segments wholly inside a start or end rigid offset get a copy of
                                // the material with E and G multiplied by
                                // GeneralData.RigidMultiplier, while Density and a are copied
                                // unchanged.
                                if ((frEl.RigidOffsetStartDx > 0 && PointsX[i] <= frEl.RigidOffsetStartDx) || (frEl.RigidOffsetEndDx > 0 && PointsX[i - 1] >= (frEl.Length() - frEl.RigidOffsetEndDx)))
                                {
                                    Material rigidMaterial = new Material();
                                    rigidMaterial.Name = "rigid";
                                    rigidMaterial.a = frEl.Material.a;
                                    rigidMaterial.Density = frEl.Material.Density;
                                    rigidMaterial.E = GeneralData.RigidMultiplier * frEl.Material.E;
                                    rigidMaterial.G = GeneralData.RigidMultiplier * frEl.Material.G;
                                    final_element = new FrameSubElement(FiniteElements.Count + 1, N1, N2, LS, rigidMaterial, frEl.Section, Release1, Release2, frEl.LumpedMassMatrix, load, TotalSolutionSteps, frEl.ConsiderShearEffect);
                                }
                                else
                                    final_element = new FrameSubElement(FiniteElements.Count + 1, N1, N2, LS, frEl.Material, frEl.Section, Release1, Release2, frEl.LumpedMassMatrix, load, TotalSolutionSteps, frEl.ConsiderShearEffect);

                                // Additional mass is shared by length. For example, a mass of 10
                                // on a 5-long frame gives a 2-long segment 4.
                                final_element.AdditionalMass = ((PointsX[i] - PointsX[i - 1]) * frEl.AdditionalMass) / frEl.Length(); // division of total mass onto subelements
                                FiniteElements.Add(final_element);
                                ((FrameSuperElement)fel).SubElements.Add(final_element);
                            }
                        }
                    }
                }
                else if (fel.GetType() == typeof(CableSuperElement))
                {
                    SubNode N1 = null, N2 = null;
                    CableSuperElement frEl = (CableSuperElement)fel;
                    List<double> PointsX = frEl.StationsPoints;

                    for (int i = 1; i < PointsX.Count; i++)
                    {
                        // A cable has only its two end stations, so the loop runs once, with N1
                        // and N2 as the input end nodes.
                        if (i == 1)
                            N1 = frEl.StartingNode.CorrespondingSubNode;
                        else
                            N1 = this.Nodes[Nodes.Count - 1];

                        if (i < PointsX.Count - 1)
                        {
                            double X = 0, Y = 0, Z = 0;
                            GeneralLibrary.ConvertFromLocalSystemToGlobal(frEl, PointsX[i], ref X, ref Y, ref Z);
                            N2 = new SubNode(Nodes.Count + 1, X, Y, Z, TotalSolutionSteps);

                            Nodes.Add(N2);
                        }
                        else
                            N2 = frEl.EndingNode.CorrespondingSubNode;

                        {
                            // Every step first gets an empty cable load. A matching case then
                            // replaces its slot, and its uniform loads per axis are summed into
                            // w1, w2 and w3 along with its temperature change.
                            CableSubElementLoad[] load = new CableSubElementLoad[TotalSolutionSteps];
                            {
                                int l = 0;
                                foreach (LoadCaseForModel lc in LoadCases)
                                {
                                    load[l++] = new CableSubElementLoad();
                                }

                                l = 0;
                                foreach (LoadCaseForModel lc in LoadCases)
                                {
                                    foreach (LoadCaseForSuperCableElement loadCase in frEl.LoadCasesList)
                                    {
                                        if (loadCase.Equals(lc))
                                        {
                                            load[l] = new CableSubElementLoad();
                                            if (loadCase.UniformLoad != null)
                                            {
                                                load[l].DT = loadCase.UniformLoad.DTc;
                                                foreach (CableUniformLoad d_load in loadCase.UniformLoad.UniformLoadsX)
                                                    load[l].w1 += d_load.p;
                                                foreach (CableUniformLoad d_load in loadCase.UniformLoad.UniformLoadsY)
                                                    load[l].w2 += d_load.p;
                                                foreach (CableUniformLoad d_load in loadCase.UniformLoad.UniformLoadsZ)
                                                    load[l].w3 += d_load.p;
                                            }
                                        }
                                    }
                                    l++;
                                }

                                // create subelement
                                CableSubElement final_element = new CableSubElement(FiniteElements.Count + 1, N1, N2, frEl.Material, frEl.Section, frEl.LumpedMassMatrix, load, TotalSolutionSteps);
                                // Prestress and the self-weight used for the unstressed-length
                                // calculation are passed to the single sub-element.
                                final_element.PreTensionForce = frEl.PreTensionForce;
                                final_element.SelfWeightLoadForUnstressedLengthCalculation = frEl.SelfWeightLoadForUnstressedLengthCalculation;
                                FiniteElements.Add(final_element);
                                ((CableSuperElement)fel).SubElement = final_element;
                            }
                        }
                    }
                }
            }
        }
        /// <summary>
        /// Fills loads to floor diaphragms.
        /// </summary>
        void FloorDiaphragmLoads()
        {
            // Per-step Px, Py and Mz arrays are indexed by LoadCases position; steps with no
            // matching diaphragm case stay zero.
            foreach (FloorDiaphragm fd in this.FloorDiaphragms)
            {

                fd.Px = new double[TotalSolutionSteps];
                fd.Py = new double[TotalSolutionSteps];
                fd.Mz = new double[TotalSolutionSteps];

                int index = 0;
                foreach (LoadCaseForModel lc in LoadCases)
                {
                    // find the id which correspond to LoadCase and attach the same LoadCase at the same place
                    foreach (LinearLoadCaseForFloorDiaphragm DLoadCase in fd.LinearLoadCasesList)
                    {
                        if (DLoadCase.Equals(lc))
                        {
                            fd.Px[index] = DLoadCase.Px;
                            fd.Py[index] = DLoadCase.Py;
                            fd.Mz[index] = DLoadCase.Mz;

                        }
                    }
                    index++;
                }
            }
        }
        void FillDiaphragmObjectOfSubNodes()
        {
            // MasterNode is the polygon centroid and Area its area. The mass sums factor * pz *
            // Area / WeightPerMass over the mass-source cases; for example, factor 1, pz 5, area
            // 20 and WeightPerMass 10 give 10.
            foreach (FloorDiaphragm diaphragm in this.FloorDiaphragms)
            {
                diaphragm.MasterNode = MathLib.Geometry.PolygonCentroid(diaphragm.BoundaryPoints);
                diaphragm.Area = MathLib.Geometry.PolygonArea(diaphragm.BoundaryPoints);
                double Mass = 0;
                if (this.MassSourceCombination != null)
                {
                    foreach (LoadCaseWithFactor lcwf in this.MassSourceCombination.LoadCasesWithFactor)
                    {
                        // The case is looked up as a STATIC entry. If it is not found, k is -1,
                        // and LoadCases[k] throws.
                        int k = this.LoadCases.IndexOf(new LoadCaseForModel(lcwf.LoadCaseName, LoadType.STATIC));
                        foreach (LinearLoadCaseForFloorDiaphragm llcase in diaphragm.LinearLoadCasesList)
                            if (llcase.name == LoadCases[k].name)
                            { Mass += lcwf.Factor * llcase.pz * diaphragm.Area / GeneralData.WeightPerMass; break; }
                    }
                }
                diaphragm.TotalDiaphragmMassFromLoads = Mass;
                // Iz is computed from the boundary, the centroid and the load mass, and
                // CalculateStiffnessAndMassMatrices later adds it on the diaphragm's RZ diagonal.
                diaphragm.Iz = MathLib.Geometry.PolygonMassInertiaMomentZ(diaphragm.BoundaryPoints, diaphragm.MasterNode, diaphragm.TotalDiaphragmMassFromLoads); // mass moment of inertia of the diaphragm about its master node/ mass center and rotational axis Z
                foreach (SubNode n in this.Nodes)
                {
                    MathLib.Geometry.XY p;
                    p.x = n.x;
                    p.y = n.y;
                    // A node joins a diaphragm when its z equals the diaphragm's z exactly (no
                    // tolerance) and it passes the polygon test in plan. A later diaphragm
                    // overwrites an earlier one for the same node.
                    if (n.z == diaphragm.z && MathLib.Geometry.InsidePolygon(diaphragm.BoundaryPoints, p, true))
                        n.Diaphragm = diaphragm;
                }
            }
        }
        /// <summary>
        /// Fills .GlobalDOFIndex property for each node in the model and counts the free and constrained degrees of freedom.
        /// </summary>
        void FindGlobalDOFIndexOfEachNodeAndDOFNumber()
        {
            // Diaphragm DOFs take free indices 0 to 3*Count-1, other free DOFs count up from
            // 3*Count, and constrained DOFs count up from 0 in their own range. For example, with
            // one diaphragm, a free node outside it gets indices 3..8.
            List<double> initialValues = new List<double>();
            this.constraint_dofs = 0;

            this.TotalDOF = 3 * this.FloorDiaphragms.Count;

            int index_F = 3 * this.FloorDiaphragms.Count;
            int index_S = 0;

            // first fill the indexes of constraint nodes
            foreach (SubNode node1 in Nodes)
            {
                // Every constraint flag adds its prescribed value to Ds and one to
                // constraint_dofs, in node order and then DOF order.
                if (node1.dof1constraint)
                {
                    initialValues.Add(node1.init_tx); 
                    constraint_dofs++;
                }
                if (node1.dof2constraint)
                {
                    initialValues.Add(node1.init_ty);
                    constraint_dofs++;
                }
                if (node1.dof3constraint)
                {
                    initialValues.Add(node1.init_tz);
                    constraint_dofs++;
                }
                if (node1.dof4constraint)
                {
                    initialValues.Add(node1.init_rx);
                    constraint_dofs++;
                }
                if (node1.dof5constraint)
                {
                    initialValues.Add(node1.init_ry);
                    constraint_dofs++;
                }
                if (node1.dof6constraint)
                {
                    initialValues.Add(node1.init_rz);
                    constraint_dofs++;
                }
                node1.GlobalDOFIndex = new int[6];
                // Nodes outside a diaphragm own all six DOFs, each numbered in the free or
                // constrained range by its flag.
                if (node1.Diaphragm == null)
                {
                    this.TotalDOF += 6;
                    for (int i = 1; i <= 6; i++)
                    {
                        if (node1.ConstraintDOF(i))
                        {
                            node1.GlobalDOFIndex[i - 1] = index_S;
                            index_S++;
                        }
                        else
                        {
                            node1.GlobalDOFIndex[i - 1] = index_F;
                            index_F++;
                        }
                    }
                }
                else
                {
                    this.TotalDOF += 3;

                    // Diaphragm nodes all point UX, UY and RZ at the same three diaphragm indices,
                    // and the diaphragm records them in newLabels.
                    node1.GlobalDOFIndex[0] = 3 * (node1.Diaphragm.index - 1);
                    node1.GlobalDOFIndex[1] = 3 * (node1.Diaphragm.index - 1) + 1;
                    node1.GlobalDOFIndex[5] = 3 * (node1.Diaphragm.index - 1) + 2;

                    node1.Diaphragm.newLabels[0] = 3 * (node1.Diaphragm.index - 1);
                    node1.Diaphragm.newLabels[1] = 3 * (node1.Diaphragm.index - 1) + 1;
                    node1.Diaphragm.newLabels[2] = 3 * (node1.Diaphragm.index - 1) + 2;

                    // Only DOFs 3–5 (UZ, RX, RY) are numbered per node here; i is 1-based and i-1
                    // indexes GlobalDOFIndex.
                    for (int i = 3; i <= 5; i++)
                    {
                        if (node1.ConstraintDOF(i))
                        {
                            node1.GlobalDOFIndex[i - 1] = index_S;
                            index_S++;
                        }
                        else
                        {
                            node1.GlobalDOFIndex[i - 1] = index_F;
                            index_F++;
                        }
                    }
                }
            }

            this.Ds = new Matrix1d(initialValues);
            // Free count = all DOFs minus those counted as constrained.
            this.free_dofs = this.TotalDOF - this.constraint_dofs;
        }
        /// <summary>
        /// Assembles the glonal stiffness and mass matrix of the finite element model.
        /// Stiffness matrix is assembled en sparse format in symetrical banded format and as standard clasic banded matrix.
        /// </summary>
        void CalculateStiffnessAndMassMatrices()
        {
            #region 2d matrix
            // Coupling blocks have free rows and constrained columns.
            this.Kfs = new Optimized2DMatrix(free_dofs, constraint_dofs);
            this.Mfs = new Optimized2DMatrix(free_dofs, constraint_dofs);
            #endregion
            #region sparse matrix
            this.spKff = new SparseMatrix(free_dofs);
            this.spMff = new SparseMatrix(free_dofs);
            this.spKss = new SparseMatrix(constraint_dofs);
            this.spMss = new SparseMatrix(constraint_dofs);
            // temp[k] becomes the column height of free row k+1: the largest distance from k+1
            // back to the smallest free index that any element joins it with. LM(0, i) is read as
            // a 1-based free index, with 0 meaning none.
            int[] temp = new int[free_dofs];

            foreach (FiniteElement fel in FiniteElements)
            {
                if (fel.GetType() == typeof(FrameSubElement))
                {
                    FrameSubElement elem = (FrameSubElement)fel;
                    // minX is the smallest nonzero free index of the element. For example, an
                    // element touching free DOFs 5, 6 and 9 gives minX 5 and heights 0, 1 and 4.
                    int minX = Int32.MaxValue;
                    for (int i = 1; i <= 12; i++)
                        if (elem.LM(0, i) != 0)
                            if (elem.LM(0, i) - minX < 0)
                                minX = elem.LM(0, i);

                    for (int i = 1; i <= 12; i++)
                    {
                        int index = elem.LM(0, i);
                        if (index != 0)
                        {
                            int relativeIndex = index - minX;
                            if (relativeIndex > temp[index - 1])
                                temp[index - 1] = relativeIndex;
                        }
                    }
                }
                else if (fel.GetType() == typeof(CableSubElement))
                {
                    CableSubElement elem = (CableSubElement)fel;
                    int minX = Int32.MaxValue;
                    for (int i = 1; i <= 12; i++)
                        if (elem.LM(0, i) != 0)
                            if (elem.LM(0, i) - minX < 0)
                                minX = elem.LM(0, i);

                    for (int i = 1; i <= 12; i++)
                    {
                        int index = elem.LM(0, i);
                        if (index != 0)
                        {
                            int relativeIndex = index - minX;
                            if (relativeIndex > temp[index - 1])
                                temp[index - 1] = relativeIndex;
                        }
                    }
                }
            }

            // Storage length is one diagonal per row plus the sum of all column heights.
            int brojElemenataUB = this.free_dofs;
            for (int i = 1; i <= free_dofs; i++)
                brojElemenataUB += temp[i - 1];

            double[] A = new double[brojElemenataUB];
            double[] B = new double[brojElemenataUB];
            // maxa[k] is the 0-based position in A of row k+1's diagonal, and maxa[free_dofs] is
            // one past the end. For example, heights {0,1,1} give maxa = {0,1,3,5}.
            int[] maxa = new int[free_dofs + 1];
            maxa[0] = 0; if (maxa.GetLength(0) > 1) maxa[1] = 1;
            int maximum = 0;

            if (free_dofs > 1)
                for (int i = 2; i <= free_dofs; i++)
                {
                    if (temp[i - 1] > maximum) maximum = temp[i - 1];
                    maxa[i] = maxa[i - 1] + temp[i - 1] + 1;
                }

            foreach (FiniteElement fel in FiniteElements)
            {
                if (fel.GetType() == typeof(FrameSubElement))
                {
                    FrameSubElement elem = (FrameSubElement)fel;
                    int moveSMatrix = 0;
                    for (int i = 1; i <= 12; i++)
                    {
                        int indexOfrowGlobalMatric = elem.LM(0, i);

                        if (indexOfrowGlobalMatric > 0)
                        {
                            // tempMaxa_i is the 1-based position of this row's diagonal. Adding
                            // row - column gives the entry's position; for example, row 3, column
                            // 2 with maxa[2] = 3 gives 4 + 1 = 5, so A[4].
                            int tempMaxa_i = maxa[indexOfrowGlobalMatric - 1] + 1;

                            // The element matrix is packed as its upper triangle row by row. r
                            // tracks the packed position of the mirrored entry (j1, i) while j1 <
                            // i, and for j1 >= i, s = j1 + moveSMatrix is the position of (i, j1).
                            int r = i;

                            for (int j1 = 1; j1 <= 12; j1++)
                            {
                                int indexOfColumnGlobalMatric = elem.LM(0, j1);
                                if (indexOfColumnGlobalMatric > 0)
                                {
                                    int indiceTrenutnog = indexOfrowGlobalMatric - indexOfColumnGlobalMatric;

                                    // Only positions on or left of the diagonal (row >= column)
                                    // are stored, since the matrix is symmetric.
                                    if (indiceTrenutnog >= 0)
                                    {
                                        int index = tempMaxa_i + indiceTrenutnog;
                                        int s = r;

                                        if (j1 >= i)
                                            s = j1 + moveSMatrix;

                                        int i_dof, j_dof;

                                        elem.Dof_S_matrix_to_i_j(s - 1, out i_dof, out j_dof);

                                        // DofData records, for element entry (i_dof, j_dof), which
                                        // global block it went into and at which position in A.
                                        DofData data = new DofData();
                                        data.CorrespondsToGlobalFf = true;
                                        data.CorrespondsToGlobalSs = false;
                                        data.CorrespondsToGlobalFs = false;
                                        data.indexForFfOrSS_globalMatrices = index - 1;

                                        elem.Set_dofData(i_dof, j_dof, data);

                                        // Stiffness goes into A and mass into B at the same
                                        // position, since both share the same skyline layout.
                                        A[index - 1] += elem.S_Matrix(s - 1);
                                        B[index - 1] += elem.SM_Matrix(s - 1);
                                    }
                                }
                                r += 12 - j1;
                            }
                        }
                        moveSMatrix += 12 - i;
                    }
                }
                else if (fel.GetType() == typeof(CableSubElement))
                {
                    // Cables are assembled exactly as frames above, through their own LM, packed
                    // matrices and DofData.
                    CableSubElement elem = (CableSubElement)fel;
                    int moveSMatrix = 0;
                    for (int i = 1; i <= 12; i++)
                    {
                        int indexOfrowGlobalMatric = elem.LM(0, i);

                        if (indexOfrowGlobalMatric > 0)
                        {
                            int tempMaxa_i = maxa[indexOfrowGlobalMatric - 1] + 1;

                            int r = i;

                            for (int j1 = 1; j1 <= 12; j1++)
                            {
                                int indexOfColumnGlobalMatric = elem.LM(0, j1);
                                if (indexOfColumnGlobalMatric > 0)
                                {
                                    int indiceTrenutnog = indexOfrowGlobalMatric - indexOfColumnGlobalMatric;

                                    if (indiceTrenutnog >= 0)
                                    {
                                        int index = tempMaxa_i + indiceTrenutnog;
                                        int s = r;

                                        if (j1 >= i)
                                            s = j1 + moveSMatrix;

                                        int i_dof, j_dof;

                                        elem.Dof_S_matrix_to_i_j(s - 1, out i_dof, out j_dof);

                                        DofData data = new DofData();
                                        data.CorrespondsToGlobalFf = true;
                                        data.CorrespondsToGlobalSs = false;
                                        data.CorrespondsToGlobalFs = false;
                                        data.indexForFfOrSS_globalMatrices = index - 1;

                                        elem.Set_dofData(i_dof, j_dof, data);

                                        A[index - 1] += elem.S_Matrix(s - 1);
                                        B[index - 1] += elem.SM_Matrix(s - 1);
                                    }
                                }
                                r += 12 - j1;
                            }
                        }
                        moveSMatrix += 12 - i;
                    }
                }
            }

            //Za S matricu
            int[] temp_S = new int[constraint_dofs];

            // The constrained-constrained block is built the same way, with LM(1, i) read as a
            // 1-based constrained index.
            foreach (FiniteElement fel in FiniteElements)
            {
                if (fel.GetType() == typeof(FrameSubElement))
                {
                    FrameSubElement elem = (FrameSubElement)fel;
                    int minX = Int32.MaxValue;
                    for (int i = 1; i <= 12; i++)
                        if (elem.LM(1, i) != 0)
                            if (elem.LM(1, i) - minX < 0)
                                minX = elem.LM(1, i);

                    for (int i = 1; i <= 12; i++)
                    {
                        int index = elem.LM(1, i);
                        if (index != 0)
                        {
                            int relativeIndex = index - minX;
                            if (relativeIndex > temp_S[index - 1])
                                temp_S[index - 1] = relativeIndex;
                        }
                    }
                }
                else if (fel.GetType() == typeof(CableSubElement))
                {
                    CableSubElement elem = (CableSubElement)fel;
                    int minX = Int32.MaxValue;
                    for (int i = 1; i <= 12; i++)
                        if (elem.LM(1, i) != 0)
                            if (elem.LM(1, i) - minX < 0)
                                minX = elem.LM(1, i);

                    for (int i = 1; i <= 12; i++)
                    {
                        int index = elem.LM(1, i);
                        if (index != 0)
                        {
                            int relativeIndex = index - minX;
                            if (relativeIndex > temp_S[index - 1])
                                temp_S[index - 1] = relativeIndex;
                        }
                    }
                }
            }

            // Storage size and diagonal pointers of the constrained block are computed exactly as
            // for the free block.
            int brojElemenataUB_S = constraint_dofs;
            for (int i = 1; i <= constraint_dofs; i++)
                brojElemenataUB_S += temp_S[i - 1];

            double[] A_S = new double[brojElemenataUB_S];
            double[] B_S = new double[brojElemenataUB_S];
            int[] maxa_S = new int[constraint_dofs + 1];
            maxa_S[0] = 0;
            if (maxa_S.GetLength(0) > 1) maxa_S[1] = 1;
            maximum = 0;

            if (constraint_dofs > 1)
                for (int i = 2; i <= constraint_dofs; i++)
                {
                    if (temp_S[i - 1] > maximum) maximum = temp_S[i - 1];
                    maxa_S[i] = maxa_S[i - 1] + temp_S[i - 1] + 1;
                }

            // Constrained entries go into A_S and B_S, and DofData is marked with
            // CorrespondsToGlobalSs.
            foreach (FiniteElement fel in FiniteElements)
            {
                if (fel.GetType() == typeof(FrameSubElement))
                {
                    FrameSubElement elem = (FrameSubElement)fel;
                    int moveSMatrix = 0;
                    for (int i = 1; i <= 12; i++)
                    {
                        int indexOfrowGlobalMatric = elem.LM(1, i);

                        if (indexOfrowGlobalMatric > 0)
                        {
                            int tempMaxa_i = maxa_S[indexOfrowGlobalMatric - 1] + 1;

                            int r = i;

                            for (int j1 = 1; j1 <= 12; j1++)
                            {
                                int indexOfColumnGlobalMatric = elem.LM(1, j1);
                                if (indexOfColumnGlobalMatric > 0)
                                {
                                    int indiceTrenutnog = indexOfrowGlobalMatric - indexOfColumnGlobalMatric;

                                    if (indiceTrenutnog >= 0)
                                    {
                                        int index = tempMaxa_i + indiceTrenutnog;
                                        int s = r;

                                        if (j1 >= i)
                                            s = j1 + moveSMatrix;

                                        int i_dof, j_dof;

                                        elem.Dof_S_matrix_to_i_j(s - 1, out i_dof, out j_dof);

                                        DofData data = new DofData();
                                        data.CorrespondsToGlobalFf = false;
                                        data.CorrespondsToGlobalSs = true;
                                        data.CorrespondsToGlobalFs = false;
                                        data.indexForFfOrSS_globalMatrices = index - 1;

                                        elem.Set_dofData(i_dof, j_dof, data);

                                        A_S[index - 1] += elem.S_Matrix(s - 1);
                                        B_S[index - 1] += elem.SM_Matrix(s - 1);
                                    }
                                }
                                r += 12 - j1;
                            }
                        }
                        moveSMatrix += 12 - i;
                    }
                }
                if (fel.GetType() == typeof(CableSubElement))
                {
                    CableSubElement elem = (CableSubElement)fel;
                    int moveSMatrix = 0;
                    for (int i = 1; i <= 12; i++)
                    {
                        int indexOfrowGlobalMatric = elem.LM(1, i);

                        if (indexOfrowGlobalMatric > 0)
                        {
                            int tempMaxa_i = maxa_S[indexOfrowGlobalMatric - 1] + 1;

                            int r = i;

                            for (int j1 = 1; j1 <= 12; j1++)
                            {
                                int indexOfColumnGlobalMatric = elem.LM(1, j1);
                                if (indexOfColumnGlobalMatric > 0)
                                {
                                    int indiceTrenutnog = indexOfrowGlobalMatric - indexOfColumnGlobalMatric;

                                    if (indiceTrenutnog >= 0)
                                    {
                                        int index = tempMaxa_i + indiceTrenutnog;
                                        int s = r;

                                        if (j1 >= i)
                                            s = j1 + moveSMatrix;

                                        int i_dof, j_dof;

                                        elem.Dof_S_matrix_to_i_j(s - 1, out i_dof, out j_dof);

                                        DofData data = new DofData();
                                        data.CorrespondsToGlobalFf = false;
                                        data.CorrespondsToGlobalSs = true;
                                        data.CorrespondsToGlobalFs = false;
                                        data.indexForFfOrSS_globalMatrices = index - 1;

                                        elem.Set_dofData(i_dof, j_dof, data);

                                        A_S[index - 1] += elem.S_Matrix(s - 1);
                                        B_S[index - 1] += elem.SM_Matrix(s - 1);
                                    }
                                }
                                r += 12 - j1;
                            }
                        }
                        moveSMatrix += 12 - i;
                    }
                }
            }

            // za construction za Kfs
            foreach (FiniteElement fel in FiniteElements)
            {
                // Kfs and Mfs are filled entry by entry from the full 12x12 global element
                // matrices, only where the row DOF is free and the column DOF constrained.
                // Free-free and constrained-constrained pairs were assembled above, and
                // constrained-free pairs are not stored.
                if (fel.GetType() == typeof(FrameSubElement))
                {
                    FrameSubElement elem = (FrameSubElement)fel;
                    for (int i = 1; i <= 12; i++)
                    {
                        for (int j = 1; j <= 12; j++)
                        {
                            int DOF_index_of_finite_element_nodes_matrix_row;
                            int DOF_index_of_finite_element_nodes_matrix_column;
                            SubNode n_row;
                            SubNode n_column;

                            if (i <= 6)
                            {
                                n_row = elem.StartingNode;
                                DOF_index_of_finite_element_nodes_matrix_row = i;
                            }
                            else
                            {
                                n_row = elem.EndingNode;
                                DOF_index_of_finite_element_nodes_matrix_row = i - 6;
                            }

                            if (j <= 6)
                            {
                                n_column = elem.StartingNode;
                                DOF_index_of_finite_element_nodes_matrix_column = j;
                            }
                            else
                            {
                                n_column = elem.EndingNode;
                                DOF_index_of_finite_element_nodes_matrix_column = j - 6;
                            }

                            // The +1 makes these indices 1-based; they are turned back with -1
                            // where used.
                            int dof_row = n_row.GlobalDOFIndex[DOF_index_of_finite_element_nodes_matrix_row - 1] + 1;
                            int dof_column = n_column.GlobalDOFIndex[DOF_index_of_finite_element_nodes_matrix_column - 1] + 1;

                            bool row_is_constraint = n_row.ConstraintDOF(DOF_index_of_finite_element_nodes_matrix_row);
                            bool column_is_constraint = n_column.ConstraintDOF(DOF_index_of_finite_element_nodes_matrix_column);

                            double stiffnessComponent = elem.GlobalStiffnessMatrix.getElementAt(i - 1, j - 1);
                            double MassComponent = elem.GlobalMassMatrix.getElementAt(i - 1, j - 1);
                            if ((!row_is_constraint && !column_is_constraint))
                            {
                                ;
                            }
                            else
                            {
                                if (!row_is_constraint && column_is_constraint)
                                {
                                    DofData dofData = new DofData();
                                    dofData.CorrespondsToGlobalFf = false;
                                    dofData.CorrespondsToGlobalSs = false;
                                    dofData.CorrespondsToGlobalFs = true;
                                    dofData.rowForFsOrSf_globalMatrices = dof_row - 1;
                                    dofData.columnForFsOrSf_globalMatrices = dof_column - 1;
                                    elem.Set_dofData(i - 1, j - 1, dofData);

                                    // Zero entries are not passed to Mfs or Kfs.
                                    if (MassComponent != 0)
                                        Mfs.SetValue(dof_row - 1, dof_column - 1, MassComponent, true);

                                    if (stiffnessComponent != 0)
                                        Kfs.SetValue(dof_row - 1, dof_column - 1, stiffnessComponent, true);


                                }
                                else
                                {
                                    ;
                                }
                            }
                        }
                    }
                }
                // Cables fill the coupling blocks the same way as frames.
                if (fel.GetType() == typeof(CableSubElement))
                {
                    CableSubElement elem = (CableSubElement)fel;
                    for (int i = 1; i <= 12; i++)
                    {
                        for (int j = 1; j <= 12; j++)
                        {
                            int DOF_index_of_finite_element_nodes_matrix_row;
                            int DOF_index_of_finite_element_nodes_matrix_column;
                            SubNode n_row;
                            SubNode n_column;

                            if (i <= 6)
                            {
                                n_row = elem.StartingNode;
                                DOF_index_of_finite_element_nodes_matrix_row = i;
                            }
                            else
                            {
                                n_row = elem.EndingNode;
                                DOF_index_of_finite_element_nodes_matrix_row = i - 6;
                            }

                            if (j <= 6)
                            {
                                n_column = elem.StartingNode;
                                DOF_index_of_finite_element_nodes_matrix_column = j;
                            }
                            else
                            {
                                n_column = elem.EndingNode;
                                DOF_index_of_finite_element_nodes_matrix_column = j - 6;
                            }

                            int dof_row = n_row.GlobalDOFIndex[DOF_index_of_finite_element_nodes_matrix_row - 1] + 1;
                            int dof_column = n_column.GlobalDOFIndex[DOF_index_of_finite_element_nodes_matrix_column - 1] + 1;

                            bool row_is_constraint = n_row.ConstraintDOF(DOF_index_of_finite_element_nodes_matrix_row);
                            bool column_is_constraint = n_column.ConstraintDOF(DOF_index_of_finite_element_nodes_matrix_column);

                            double stiffnessComponent = elem.GlobalStiffnessMatrix.getElementAt(i - 1, j - 1);
                            double MassComponent = elem.GlobalMassMatrix.getElementAt(i - 1, j - 1);
                            if ((!row_is_constraint && !column_is_constraint))
                            {
                                ;
                            }
                            else
                            {
                                if (!row_is_constraint && column_is_constraint)
                                {
                                    DofData dofData = new DofData();
                                    dofData.CorrespondsToGlobalFf = false;
                                    dofData.CorrespondsToGlobalSs = false;
                                    dofData.CorrespondsToGlobalFs = true;
                                    dofData.rowForFsOrSf_globalMatrices = dof_row - 1;
                                    dofData.columnForFsOrSf_globalMatrices = dof_column - 1;
                                    elem.Set_dofData(i - 1, j - 1, dofData);

                                    if (MassComponent != 0)
                                        Mfs.SetValue(dof_row - 1, dof_column - 1, MassComponent, true);

                                    if (stiffnessComponent != 0)
                                        Kfs.SetValue(dof_row - 1, dof_column - 1, stiffnessComponent, true);


                                }
                                else
                                {
                                    ;
                                }
                            }
                        }
                    }
                }
            }
            #endregion
            SparseMatrix spMessages = new SparseMatrix(this.TotalDOF);
            SparseMatrix spMessages1 = new SparseMatrix(this.TotalDOF);

            // spKff and spMff are recreated, and A and maxA are copied in from the arrays. The
            // final one-past-end pointer is dropped, so maxA keeps one diagonal position per row.
            this.spKff = new SparseMatrix(free_dofs);
            this.spMff = new SparseMatrix(free_dofs);

            this.spKff.A = new List<double>(A); this.spKss.A = new List<double>(A_S);
            this.spMff.A = new List<double>(B); this.spMss.A = new List<double>(B_S);
            this.spKff.maxA = new List<int>(maxa);
            if (this.spKff.maxA.Count >= 1) this.spKff.maxA.RemoveAt(this.spKff.maxA.Count - 1);
            this.spKss.maxA = new List<int>(maxa_S);
            if (this.spKss.maxA.Count >= 1) this.spKss.maxA.RemoveAt(this.spKss.maxA.Count - 1);

            this.spMff.maxA = new List<int>(maxa);
            if (this.spMff.maxA.Count >= 1) this.spMff.maxA.RemoveAt(this.spMff.maxA.Count - 1);
            this.spMss.maxA = new List<int>(maxa_S);
            if (this.spMss.maxA.Count >= 1) this.spMss.maxA.RemoveAt(this.spMss.maxA.Count - 1);


            // Diagonals within ZeroStiffness of zero, such as a rotation that no element stiffens,
            // are set to ZeroStiffness, so every pivot of the LDL factorisation is nonzero.
            foreach (int d in this.spKff.maxA)
                if (Math.Abs(this.spKff.A[d]) <= GeneralData.ZeroStiffness)
                    this.spKff.A[d] = GeneralData.ZeroStiffness;

            // Nodal springs Kdof1..6 and extra masses go onto the diagonal of the free or
            // constrained block, chosen by the node's flag for that DOF.
            foreach (SubNode n in this.Nodes)
            {
                for (int j = 1; j <= 6; j++)
                {
                    double K = 0; // stiffness
                    switch (j)
                    {
                        case 1:
                            K = n.Kdof1;
                            break;
                        case 2:
                            K = n.Kdof2;
                            break;
                        case 3:
                            K = n.Kdof3;
                            break;
                        case 4:
                            K = n.Kdof4;
                            break;
                        case 5:
                            K = n.Kdof5;
                            break;
                        case 6:
                            K = n.Kdof6;
                            break;
                        default:
                            break;
                    }

                    double M = 0; // mass

                    double encryptedM = 0; // total nodal mass

                    if (GeneralData.IncludeAdditionalMassesInMassSource == true)
                    {
                        switch (j)
                        {
                            case 1:
                                M = n.AdditionalMassTX;
                                break;
                            case 2:
                                M = n.AdditionalMassTY;
                                break;
                            case 3:
                                M = n.AdditionalMassTZ;
                                break;
                            case 4:
                                M = n.AdditionalMassRX;
                                break;
                            case 5:
                                M = n.AdditionalMassRY;
                                break;
                            case 6:
                                // RZ mass adds AdditionalMassTX*yi² + AdditionalMassTY*xi². For
                                // example, 2*3² + 1*2² = 22 is added to AdditionalMassRZ.
                                M = n.AdditionalMassRZ + n.AdditionalMassTX * Math.Pow(n.yi, 2) + n.AdditionalMassTY * Math.Pow(n.xi, 2);
                                break;
                            default:
                                break;
                        }

                        encryptedM = M;
                    }
                    // Mass from loads is added only when GeneralData.IncludeLoadsInMassSource is
                    // set; its RZ share uses the same squared-distance terms.
                    if (GeneralData.IncludeLoadsInMassSource == true)
                    {
                        double encMassRot = 0;
                        switch (j)
                        {
                            case 1:
                                encryptedM += n.AdditionalMassFromLoadsTX;
                                break;
                            case 2:
                                encryptedM += n.AdditionalMassFromLoadsTY;
                                break;
                            case 3:
                                encryptedM += n.AdditionalMassFromLoadsTZ;
                                break;
                            case 6:
                                encMassRot = n.AdditionalMassFromLoadsTX * Math.Pow(n.yi, 2) + n.AdditionalMassFromLoadsTY * Math.Pow(n.xi, 2);
                                encryptedM += encMassRot;
                                break;
                            default:
                                break;
                        }
                    }

                    if (n.ConstraintDOF(j))
                    {
                        if (K != 0) this.spKss.A[this.spKss.maxA[n.GlobalDOFIndex[j - 1]]] += K;
                        if (encryptedM != 0) this.spMss.A[this.spMss.maxA[n.GlobalDOFIndex[j - 1]]] += encryptedM;
                    }
                    else
                    {
                        if (K != 0) this.spKff.A[this.spKff.maxA[n.GlobalDOFIndex[j - 1]]] += K;
                        if (encryptedM != 0) this.spMff.A[this.spMff.maxA[n.GlobalDOFIndex[j - 1]]] += encryptedM;
                    }
                }
            }

            // A diaphragm's load mass is added once onto its shared UX and UY diagonals and its Iz
            // onto RZ; Iz is added whether or not IncludeLoadsInMassSource is set. break stops
            // after the first member node, since all of its nodes share these DOFs.
            foreach (FloorDiaphragm diaphragm in this.FloorDiaphragms)
            {
                double encryptedMFromLoads = 0;
                if (GeneralData.IncludeLoadsInMassSource == true)
                    encryptedMFromLoads = diaphragm.TotalDiaphragmMassFromLoads;

                foreach (SubNode n in this.Nodes)
                {
                    if (n.Diaphragm != null && n.Diaphragm.index == diaphragm.index)
                    {
                        this.spMff.A[this.spMff.maxA[n.GlobalDOFIndex[0]]] += encryptedMFromLoads;
                        this.spMff.A[this.spMff.maxA[n.GlobalDOFIndex[1]]] += encryptedMFromLoads;
                        this.spMff.A[this.spMff.maxA[n.GlobalDOFIndex[5]]] += diaphragm.Iz;
                        break;
                    }
                }
            }

            // Mass diagonals whose size is within ZeroStiffness are replaced by
            // GeneralData.ZeroMass, so no free DOF is left with a zero mass diagonal.
            foreach (int d in this.spMff.maxA)
                if (Math.Abs(this.spMff.A[d]) <= GeneralData.ZeroStiffness)
                    this.spMff.A[d] = GeneralData.ZeroMass;

            // Computed after Kfs is complete; LinearStaticsSolve subtracts it from every step's
            // load.
            this.KfsDs = this.Kfs * this.Ds;
        }

        void CalculateNodalActionsFromElementsAndFindNodalMassFromElementLoads()
        {
            // For every step, each sub-element adds its equivalent actions to its end nodes:
            // entries 0–5 to the start node and 6–11 to the end node. A node's FinalNodalActions
            // for a step is created from its own Px..Mz the first time an element reaches it.
            for (int j = 1; j <= TotalSolutionSteps; j++)
            {
                Matrix1d NodalActions = new Matrix1d(new double[6]);

                foreach (FiniteElement fel in FiniteElements)
                {
                    if (fel.GetType() == typeof(FrameSubElement))
                    {
                        FrameSubElement fel1 = (FrameSubElement)fel;

                        Matrix1d EquivalentNodalActions_starting = new Matrix1d(new double[6]);
                        Matrix1d EquivalentNodalActions_ending = new Matrix1d(new double[6]);

                        for (int i = 0; i < 6; i++)
                        {
                            EquivalentNodalActions_starting.matrix[i] = fel1.EquivalentNodalActions[j - 1].matrix[i];

                            EquivalentNodalActions_ending.matrix[i] = fel1.EquivalentNodalActions[j - 1].matrix[i + 6];
                        }

                        if (fel1.StartingNode.FinalNodalActions[j - 1] == null)
                        {
                            fel1.StartingNode.FinalNodalActions[j - 1] = new Matrix1d(new double[6]);
                            fel1.StartingNode.FinalNodalActions[j - 1].matrix[0] = fel1.StartingNode.Px[j - 1];
                            fel1.StartingNode.FinalNodalActions[j - 1].matrix[1] = fel1.StartingNode.Py[j - 1];
                            fel1.StartingNode.FinalNodalActions[j - 1].matrix[2] = fel1.StartingNode.Pz[j - 1];
                            fel1.StartingNode.FinalNodalActions[j - 1].matrix[3] = fel1.StartingNode.Mx[j - 1];
                            fel1.StartingNode.FinalNodalActions[j - 1].matrix[4] = fel1.StartingNode.My[j - 1];
                            fel1.StartingNode.FinalNodalActions[j - 1].matrix[5] = fel1.StartingNode.Mz[j - 1];
                        }
                        // Frame actions are rotated by the transpose of Lsf1 or Lsf2 before being
                        // added, while cable actions below are added as they are.
                        fel1.StartingNode.FinalNodalActions[j - 1] += (fel1.Lsf1.Transpose() * EquivalentNodalActions_starting);

                        if (fel1.EndingNode.FinalNodalActions[j - 1] == null)
                        {
                            fel1.EndingNode.FinalNodalActions[j - 1] = new Matrix1d(new double[6]);
                            fel1.EndingNode.FinalNodalActions[j - 1].matrix[0] = fel1.EndingNode.Px[j - 1];
                            fel1.EndingNode.FinalNodalActions[j - 1].matrix[1] = fel1.EndingNode.Py[j - 1];
                            fel1.EndingNode.FinalNodalActions[j - 1].matrix[2] = fel1.EndingNode.Pz[j - 1];
                            fel1.EndingNode.FinalNodalActions[j - 1].matrix[3] = fel1.EndingNode.Mx[j - 1];
                            fel1.EndingNode.FinalNodalActions[j - 1].matrix[4] = fel1.EndingNode.My[j - 1];
                            fel1.EndingNode.FinalNodalActions[j - 1].matrix[5] = fel1.EndingNode.Mz[j - 1];
                        }
                        fel1.EndingNode.FinalNodalActions[j - 1] += (fel1.Lsf2.Transpose() * EquivalentNodalActions_ending);
                    }
                    else if (fel.GetType() == typeof(CableSubElement))
                    {
                        CableSubElement fel1 = (CableSubElement)fel;

                        Matrix1d EquivalentNodalActions_starting = new Matrix1d(new double[6]);
                        Matrix1d EquivalentNodalActions_ending = new Matrix1d(new double[6]);

                        for (int i = 0; i < 6; i++)
                        {
                            EquivalentNodalActions_starting.matrix[i] =
                                fel1.EquivalentNodalActions[j - 1].matrix[i];

                            EquivalentNodalActions_ending.matrix[i] =
                                fel1.EquivalentNodalActions[j - 1].matrix[i + 6];
                        }

                        if (fel1.StartingNode.FinalNodalActions[j - 1] == null)
                        {
                            fel1.StartingNode.FinalNodalActions[j - 1] = new Matrix1d(new double[6]);
                            fel1.StartingNode.FinalNodalActions[j - 1].matrix[0] = fel1.StartingNode.Px[j - 1];
                            fel1.StartingNode.FinalNodalActions[j - 1].matrix[1] = fel1.StartingNode.Py[j - 1];
                            fel1.StartingNode.FinalNodalActions[j - 1].matrix[2] = fel1.StartingNode.Pz[j - 1];
                            fel1.StartingNode.FinalNodalActions[j - 1].matrix[3] = fel1.StartingNode.Mx[j - 1];
                            fel1.StartingNode.FinalNodalActions[j - 1].matrix[4] = fel1.StartingNode.My[j - 1];
                            fel1.StartingNode.FinalNodalActions[j - 1].matrix[5] = fel1.StartingNode.Mz[j - 1];
                        }
                        fel1.StartingNode.FinalNodalActions[j - 1] += EquivalentNodalActions_starting;

                        if (fel1.EndingNode.FinalNodalActions[j - 1] == null)
                        {
                            fel1.EndingNode.FinalNodalActions[j - 1] = new Matrix1d(new double[6]);
                            fel1.EndingNode.FinalNodalActions[j - 1].matrix[0] = fel1.EndingNode.Px[j - 1];
                            fel1.EndingNode.FinalNodalActions[j - 1].matrix[1] = fel1.EndingNode.Py[j - 1];
                            fel1.EndingNode.FinalNodalActions[j - 1].matrix[2] = fel1.EndingNode.Pz[j - 1];
                            fel1.EndingNode.FinalNodalActions[j - 1].matrix[3] = fel1.EndingNode.Mx[j - 1];
                            fel1.EndingNode.FinalNodalActions[j - 1].matrix[4] = fel1.EndingNode.My[j - 1];
                            fel1.EndingNode.FinalNodalActions[j - 1].matrix[5] = fel1.EndingNode.Mz[j - 1];
                        }
                        fel1.EndingNode.FinalNodalActions[j - 1] += EquivalentNodalActions_ending;
                    }
                }
            }

            foreach (SubNode n in Nodes)
            {
                // Mass-source cases are looked up as STATIC steps by name. The absolute factored
                // action divided by WeightPerMass is added; for example, factor 1, action -20 and
                // WeightPerMass 10 add 2.
                if (this.MassSourceCombination != null)
                {
                    foreach (LoadCaseWithFactor lc in this.MassSourceCombination.LoadCasesWithFactor)
                    {
                        int j1 = LoadCases.IndexOf(new LoadCaseForModel(lc.LoadCaseName, LoadType.STATIC));
                        n.AdditionalMassFromLoadsTX += Math.Abs(lc.Factor * n.FinalNodalActions[j1].matrix[1] / GeneralData.WeightPerMass);
                        n.AdditionalMassFromLoadsTY += Math.Abs(lc.Factor * n.FinalNodalActions[j1].matrix[1] / GeneralData.WeightPerMass);
                        n.AdditionalMassFromLoadsTZ += Math.Abs(lc.Factor * n.FinalNodalActions[j1].matrix[1] / GeneralData.WeightPerMass);
                    }
                }
            }
        }

        void FillAdjacentRows()
        {
            // For each free row, collects the other rows with a nonzero entry and counts them.
            // lowestOrderDof is the first row with the smallest count, and the renumbering starts
            // there; the probe makes free_dofs² getElementAt calls.
            lowestOrder = int.MaxValue;
            Orders = new List<int>();
            AdjacentRows = new List<List<int>>();

            int size = spKff.TotalRows;

            for (int row = 0; row < size; row++)
            {
                List<int> dofs = new List<int>();
                for (int column = 0; column < size; column++)
                {
                    if (column != row)
                        if (spKff.getElementAt(column, row) != 0)
                            dofs.Add(column);
                }

                int order = dofs.Count;
                if (order < lowestOrder) { lowestOrder = order; lowestOrderDof = row; }

                AdjacentRows.Add(dofs);
                Orders.Add(dofs.Count);
            }
        }
        /// <summary>
        /// Applies the Cuthill McKee algorithm on the stiffness and mass matrices of the model in order to reduse the matrix band width.
        /// </summary>
        void ApplyCuthillMcKeeAlgorithm()
        {
            // NewLabels[k] is the new 1-based label of free DOF k; 0 means the DOF has not been
            // labelled yet.
            FillAdjacentRows();

            int size = spKff.TotalRows;

            int[] NewLabels = new int[size];

            List<Int32> result = new List<Int32>();
            result.Add(this.lowestOrderDof);

            // The start DOF takes label 1.
            NewLabels[lowestOrderDof] = 1;

            Int32 cycle = 1;
            // Each pass gathers the neighbours of the DOFs labelled in the previous pass and sorts
            // them by ascending order with a stable insertion sort. The unlabelled ones are then
            // labelled in that order; for example, from DOF 4 with neighbours 7 (order 2) and 1
            // (order 5), 7 gets label 2 and 1 gets label 3.
            while (cycle < size)
            {
                List<Int32> dofsPerCycle_contributingDofsOfCurrentlyOrderedDofs = new List<Int32>();
                foreach (Int32 i1 in result)
                {
                    dofsPerCycle_contributingDofsOfCurrentlyOrderedDofs.AddRange(AdjacentRows[i1]);
                }

                List<Int32> ordersOfThoseElements = new List<Int32>();
                foreach (Int32 i1 in dofsPerCycle_contributingDofsOfCurrentlyOrderedDofs)
                {
                    ordersOfThoseElements.Add(Orders[i1]);
                }

                // sort lists ascending 
                for (Int32 j = 1; j <= dofsPerCycle_contributingDofsOfCurrentlyOrderedDofs.Count - 1; j++)
                {
                    Int32 key = ordersOfThoseElements[j];
                    Int32 key2 = dofsPerCycle_contributingDofsOfCurrentlyOrderedDofs[j];
                    Int32 i = j - 1;
                    // Strict > keeps DOFs of equal order in the order they were gathered.
                    while (i >= 0 && ordersOfThoseElements[i] > key)
                    {
                        dofsPerCycle_contributingDofsOfCurrentlyOrderedDofs[i + 1] = dofsPerCycle_contributingDofsOfCurrentlyOrderedDofs[i];
                        ordersOfThoseElements[i + 1] = ordersOfThoseElements[i];
                        i = i - 1;
                    }
                    dofsPerCycle_contributingDofsOfCurrentlyOrderedDofs[i + 1] = key2;
                    ordersOfThoseElements[i + 1] = key;
                }

                result.Clear();
                foreach (Int32 dofToBeLabeled in dofsPerCycle_contributingDofsOfCurrentlyOrderedDofs)
                {
                    if (NewLabels[dofToBeLabeled] == 0)
                    {
                        NewLabels[dofToBeLabeled] = cycle + 1;
                        cycle++;
                        result.Add(dofToBeLabeled);
                    }
                }
                // When nothing new was reached, the first unlabelled DOF in index order is
                // labelled, and the next pass continues from it.
                if (result.Count == 0)
                {
                    // this means that there is a portion of the structure de-teached from other portion of the structure
                    // in that case, arbitrary change the label of that corresponding dof
                    // look in dofs that does not have label yet
                    for (int i = 1; i <= size; i++)
                    {
                        if (NewLabels[i - 1] == 0)
                        {
                            NewLabels[i - 1] = cycle + 1;
                            cycle++;
                            result.Add(i - 1);
                            break;
                        }
                    }
                }
            }

            // SparseMatrix need not to be reordered, only the global dofs needs to be reordered
            foreach (SubNode node in Nodes)
            {
                if (node.Diaphragm == null)
                {
                    for (int j = 1; j <= 6; j++)
                        if (!node.ConstraintDOF(j))
                            node.GlobalDOFIndex[j - 1] = NewLabels[node.GlobalDOFIndex[j - 1]] - 1;
                }
                else
                {
                    node.GlobalDOFIndex[0] = NewLabels[node.GlobalDOFIndex[0]] - 1;
                    node.GlobalDOFIndex[1] = NewLabels[node.GlobalDOFIndex[1]] - 1;
                    node.GlobalDOFIndex[5] = NewLabels[node.GlobalDOFIndex[5]] - 1;

                    node.Diaphragm.newLabels[0] = node.GlobalDOFIndex[0];
                    node.Diaphragm.newLabels[1] = node.GlobalDOFIndex[1];
                    node.Diaphragm.newLabels[2] = node.GlobalDOFIndex[5];
                    for (int j = 3; j <= 5; j++)
                        if (!node.ConstraintDOF(j))
                            node.GlobalDOFIndex[j - 1] = NewLabels[node.GlobalDOFIndex[j - 1]] - 1;

                }
            }

            // revise all diaphragm degrees of freedom 
            CommonAnalysisMethods.CalculateGlobalNodalActionsListFromFinalNodalActions(Nodes, FloorDiaphragms, free_dofs, constraint_dofs, -1, out this.Ff, out this.Fs);

            CalculateStiffnessAndMassMatrices();
        }
        /// <summary>
        /// Solves the model for linear-static analysis using stiffness method 
        /// </summary>
        /// <returns>
        /// Returns true if the stiffness matrix is stable, otherwise returns false.
        /// </returns>
        bool LinearStaticsSolve()
        {
            // Factorises a copy of spKff once and back-substitutes Ff - Kfs*Ds for every step; it
            // returns false when LDLDecomposition reports failure. spKff itself stays unfactored
            // and is passed later to the non-linear analysis.
            Df = new Matrix1d[TotalSolutionSteps];
            SparseMatrix spMff1 = (SparseMatrix)spKff.Clone();
            DateTime t11 = DateTime.Now;
            bool stable = spMff1.LDLDecomposition();
            if (stable == false)
                return false;

            for (int j = 1; j <= TotalSolutionSteps; j++)
            {
                Matrix1d resultMatrix = null;

                if (free_dofs > 0)
                {
                    double[] tempMatrix = new double[spMff1.TotalRows];
                    if (Kfs.cols == 0 || Kfs.rows == 0)
                        tempMatrix = Ff[j - 1].matrix;
                    else
                        tempMatrix = (this.Ff[j - 1] - KfsDs).matrix;

                    resultMatrix = EquationSolver.BackSubstitution(spMff1, (this.Ff[j - 1] - KfsDs));
                }
                TimeSpan s11 = (DateTime.Now - t11);
                // With no free DOF, resultMatrix stays null but the copy loop does not run, so Df
                // holds empty vectors.
                Df[j - 1] = new Matrix1d(new double[free_dofs]);
                for (int i = 1; i <= free_dofs; i++)
                    Df[j - 1].matrix[i - 1] = resultMatrix.matrix[i - 1];
            }

            return true;
        }

        /// <summary>
        /// Gets the corresponding analysis step where loadType corresponds to respective
        /// loadCaseName in a loadCases list of the finite element model.
        /// To get it working for ResponseSpectrum and TimeHistory the option reportEachStep_RS_THAnalysis is needed
        /// Result: list of analysis step(s), which correspond(s) to loadCaseName
        /// 
        /// For indexes of analysis step for mode, use following expression:
        /// loadCases+mode, where mode goes from 1 to number of modes.
        /// </summary>
        /// <param name="LoadCases"></param>
        /// <param name="LoadCaseName"></param>
        /// <param name="stepNr"></param>
        /// <param name="reportEachStep_RS_THAnalysis"></param>
        /// <param name="loadType"></param>
        /// <returns></returns>
        static internal List<int> GetAnalysisStepForALoadCase(List<LoadCaseForModel> _LoadCases, string LoadCaseName,
           int stepNr, Boolean reportEachStep_RS_THAnalysis, out LoadType loadType)
        {
            // Returns 1-based positions in _LoadCases. For example, with [Dead, Live, RS1 Mode 1,
            // RS1 Mode 2, RS1 Combined], asking for RS1 with reportEachStep_RS_THAnalysis gives
            // [3, 4], and without it gives [5].
            loadType = LoadType.STATIC;
            List<int> steps = new List<int>();
            int stepCount = 0;
            foreach (LoadCaseForModel lcase in _LoadCases)
            {
                stepCount++;
                // Static cases match on the exact name and stop at the first hit.
                if (lcase.Type == LoadType.STATIC)
                {
                    if (lcase.name == LoadCaseName)
                    {
                        loadType = LoadType.STATIC;
                        steps.Add(stepCount);
                        break;
                    }
                }
                else if (lcase.Type == LoadType.ResponseSpectrum)
                {
                    if (reportEachStep_RS_THAnalysis)
                    {
                        // The name is cut at its last ', Mode: ', so the part before it must equal
                        // LoadCaseName; every per-mode entry of the case is collected.
                        int index = lcase.name.LastIndexOf(", Mode: ");
                        if (index > -1 && lcase.name.Substring(0, index) == LoadCaseName)
                        {
                            loadType = LoadType.ResponseSpectrum;
                            steps.Add(stepCount);
                        }
                    }
                    else
                    {
                        // Without reportEachStep_RS_THAnalysis, only an entry without ', Mode: '
                        // qualifies, and it is cut at ', Combined modes' to compare the case name.
                        int index = lcase.name.LastIndexOf(", Mode: ");
                        int index1 = lcase.name.LastIndexOf(", Combined modes");
                        if (index == -1 && lcase.name.Substring(0, index1) == LoadCaseName)
                        {
                            loadType = LoadType.ResponseSpectrum;
                            steps.Add(stepCount);
                            break;
                        }
                    }
                }
                else if (lcase.Type == LoadType.TimeHistory)
                {
                    if (reportEachStep_RS_THAnalysis)
                    {
                        int index = lcase.name.LastIndexOf(", Mode: ");
                        // Time history per-mode entries match only when they also end with ',
                        // step: ' followed by stepNr, so one entry per mode is returned for that
                        // time step.
                        if (index > -1 && lcase.name.EndsWith(", step: " + stepNr.ToString()) &&
                            lcase.name.Substring(0, index) == LoadCaseName)
                        {
                            loadType = LoadType.TimeHistory;
                            steps.Add(stepCount);
                        }
                    }
                    else
                    {
                        int index = lcase.name.LastIndexOf(", Mode: "); int index1 = lcase.name.LastIndexOf(", Combined modes");
                        if (index == -1 && lcase.name.Substring(0, index1) == LoadCaseName)
                        { loadType = LoadType.ResponseSpectrum; steps.Add(stepCount); break; }
                    }
                }
                else if (lcase.Type == LoadType.GeometricNonLinear)
                {
                    // Non-linear entries match either the single ', step: -' form or ', step:
                    // stepNr', and the search stops at the first hit.
                    int index = lcase.name.LastIndexOf(", step: ");
                    if (lcase.name.EndsWith(", step: -") && lcase.name.Substring(0, index) == LoadCaseName)
                    {
                        loadType = LoadType.GeometricNonLinear;
                        steps.Add(stepCount);
                        break;
                    }
                    else if (lcase.name.EndsWith(", step: " + stepNr.ToString()) && lcase.name.Substring(0, index) == LoadCaseName)
                    {
                        loadType = LoadType.GeometricNonLinear;
                        steps.Add(stepCount);
                        break;
                    }
                }
            }
            return steps;
        }

        static internal int GetAnalysisStepForAMode(List<LoadCaseForModel> _LoadCases, int modeNr)
        {
            // Mode shapes sit right after all load-case steps, so mode k is at Count + k
            // (1-based). For example, with 20 entries, mode 2 is at step 22, matching where Solve
            // stores the mode shapes in Df.
            return _LoadCases.Count + modeNr;
        }

        public enum ResultsInfo
        {
            /// <summary>
            /// Solve returns ModesNotFound when dynamic cases exist but there is no free DOF or no
            /// mode, and unstable when the LDL factorisation fails.
            /// </summary>
            ok, unstable, NonLinearAnalysisDidNotConverge, CouldNotCalculateUnstressedCableLength, ModesNotFound,
            Nothing = ok // the name the program checks for a solve without problems
        };
    }
}
