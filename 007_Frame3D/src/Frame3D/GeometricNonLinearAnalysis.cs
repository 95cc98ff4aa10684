/*
 * Runs an incremental-iterative geometric non-linear analysis of a frame and cable model, and
 * holds the settings for one such run. SolveNonLinear splits the total free and constrained load
 * vectors into LoadSteps equal fractions and rescales each element's equivalent nodal actions and
 * distributed loads to match the current fraction. Within each step it repeatedly solves Kff for a
 * displacement increment and rebuilds element stiffness from the resulting axial or cable forces.
 * It then compares the internal force vector from GetGlobalForceVectorForGlobalDisps against the
 * applied fraction, and may reassemble the global matrices through UpdateStiffnessMatrix. The two
 * private helpers read CurrentTimeStep and CurrentFs, which only SolveNonLinear sets, so they are
 * meaningful only when called from inside its load-step loop.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using MathLib;

namespace Frame3D
{
    /// <summary>
    /// Holds the assembled matrices, load vectors and model lists of one non-linear run.
    /// SolveNonLinear reads Ff, Fs, Kff, Kss, Kfs, Ds and the model lists without creating them, so
    /// they must all be set before it is called.
    /// </summary>
    [Serializable()]
    class GeometricNonLinearAnalysis
    {
        /// <summary>
        /// Total load vectors for the free and constrained degrees of freedom. Each load step
        /// applies the fraction i / LoadSteps of them; neither vector is modified.
        /// </summary>
        internal Matrix1d Ff, Fs;
        /// <summary>
        /// Passed unchanged to every FindReactions and FillNodesAndDiaphragmResults call, in both
        /// the iteration loop and the internal-force helper.
        /// </summary>
        public Matrix1d[] Ps;
        /// <summary>
        /// Number of equal load increments. With 0 or less the load-step loop never runs, so
        /// SolveNonLinear only seeds each element's Kglocal and returns true.
        /// </summary>
        public int LoadSteps;
        /// <summary>
        /// Upper bound on iterations per load step. Reaching it without convergence clears the
        /// overall converged flag, but the analysis still moves on to the next load step.
        /// </summary>
        public int IterationsPerLoadStep;
        /// <summary>
        /// Compared against the 1-norm of the free-dof residual (applied step load minus internal
        /// force); the iteration stops only when the norm is strictly below this value.
        /// </summary>
        public double ConvergenceTolerance;
        /// <summary>
        /// When true each load step writes its results into its own time-step slot; when false
        /// every step overwrites the slot of TimeStep_first_step.
        /// </summary>
        public bool SaveResultsAtEachLoadStep;
        /// <summary>
        /// Chooses whether UpdateStiffnessMatrix runs after each non-converged iteration, after
        /// each load step, or never (for any other value).
        /// </summary>
        public GeometricNonLinearCase.UpdateStiffnessMatrixMethod UpdateStiffnessMethod;

        /// <summary>
        /// One-based time-step number; every per-step array in this class is indexed with the
        /// current time step minus one.
        /// </summary>
        internal int TimeStep_first_step;
        /// <summary>
        /// Number of the free degrees of freedom
        /// </summary>
        internal int free_dofs;
        /// <summary>
        /// Number of the constraint degrees of freedom
        /// </summary>
        internal int constraint_dofs;

        /// <summary>
        /// Global free-dof stiffness. It is factorized only through a clone, and
        /// UpdateStiffnessMatrix refills its stored entries in place while keeping their count.
        /// </summary>
        public SparseMatrix Kff;
        public SparseMatrix Kss;
        /// <summary>
        /// Coupling between free and constrained dofs. When it has zero rows or columns the Kfs *
        /// Ds term is left out of the solve; UpdateStiffnessMatrix replaces it with a new object.
        /// </summary>
        public Optimized2DMatrix Kfs;
        /// <summary>
        /// Displacements of the constrained dofs; multiplied by Kfs to move their effect to the
        /// right-hand side of the free-dof equations.
        /// </summary>
        public Matrix1d Ds;

        /// <summary>
        /// Model data shared with CommonAnalysisMethods, which writes node, diaphragm and element
        /// results for the current time-step slot.
        /// </summary>
        public List<SubNode> Nodes;
        public List<FiniteElement> FiniteElements;
        public List<FloorDiaphragm> FloorDiaphragms;

        /// <summary>
        /// Current step's constrained-dof load and time step. Both are set inside SolveNonLinear
        /// and read by GetGlobalForceVectorForGlobalDisps.
        /// </summary>
        private Matrix1d CurrentFs;
        private int CurrentTimeStep;

        #region Informing user about analysis progress
        public delegate void ChangedEventHandler(string info);
        /// <summary>
        /// Marked NonSerialized so subscribed handlers are not written out when the object is
        /// serialized.
        /// </summary>
        [field: NonSerialized]
        public event ChangedEventHandler AnalysisInfo;
        /// <summary>
        /// Sends a progress text to subscribers; with none attached the call does nothing.
        /// </summary>
        void OnAnalysisInfo(string info)
        {
            if (AnalysisInfo != null)
                AnalysisInfo(info);
        }
        public delegate void IncrementProgressBarForLoadStepEventHandler();
        [field: NonSerialized]
        public event IncrementProgressBarForLoadStepEventHandler IncrementProgressBarForLoadStep;
        /// <summary>
        /// Raised once at the end of every load step, whether or not that step converged.
        /// </summary>
        void OnIncrementProgressBarForLoadStep()
        {
            if (IncrementProgressBarForLoadStep != null)
                IncrementProgressBarForLoadStep();
        }
        #endregion

        /// <summary>
        /// Solves a geometric non-linear problem using the Newton-Raphson method
        /// </summary>
        /// <returns> True is the analysis converged </returns>
        public bool SolveNonLinear()
        {
            // Stays true unless some load step exhausts its iterations; a cable stiffness failure
            // returns false directly instead.
            bool analysis_converged = true;
            CurrentFs = new Matrix1d(new double[constraint_dofs]);

            // Seeds each element's Kglocal before any load step. Elements of any other type are
            // left untouched here and in every later loop.
            foreach (FiniteElement finElm in this.FiniteElements)
            {
                if (finElm.GetType() == typeof(FrameSubElement))
                {
                    FrameSubElement finElm_frame = (FrameSubElement)finElm;

                    // Cloned so the geometric terms added later accumulate in Kglocal without
                    // changing LocalStiffnessMatrix.
                    finElm_frame.Kglocal = (SparseMatrix)finElm_frame.LocalStiffnessMatrix.Clone();
                }
                else if (finElm.GetType() == typeof(CableSubElement))
                {
                    CableSubElement finElm_cable = (CableSubElement)finElm;

                    // Cable elements start with a zero 12x12 matrix; CreateK_ccc replaces it
                    // entirely in every iteration.
                    finElm_cable.Kglocal = new SparseMatrix(12); //empty stiffness matrix for this element
                }
            }

            // prevFf starts at zero, so the first iteration solves for the whole first load
            // fraction. It is not reset between steps, so each later step solves for the new load
            // increment plus the residual left from the previous step.
            Matrix1d currentFf = new Matrix1d(new double[free_dofs]);
            Matrix1d prevFf = new Matrix1d(new double[free_dofs]);
            Matrix1d Df = new Matrix1d(new double[free_dofs]);
            // Accumulates every increment across all steps and iterations; it is the total
            // displacement passed to the internal-force check.
            Matrix1d totalDf = new Matrix1d(new double[free_dofs]);
            for (int i = 1; i <= LoadSteps; i++)
            {
                // Slot selection: with TimeStep_first_step = 3 and saving on, steps 1..4 use time
                // steps 3..6 (array indices 2..5); with saving off every step uses time step 3
                // (index 2).
                CurrentTimeStep = TimeStep_first_step;
                if (SaveResultsAtEachLoadStep)
                {
                    CurrentTimeStep = CurrentTimeStep + i - 1;
                }

                // Integer i is converted before dividing; with LoadSteps = 4, step 3 gives factor
                // 0.75 and applies 0.75 * Ff and 0.75 * Fs.
                double currentLoadStepFactor = Convert.ToDouble(i) / LoadSteps;
                currentFf = this.Ff * currentLoadStepFactor;
                this.CurrentFs = this.Fs * currentLoadStepFactor;

                foreach (FiniteElement finElm in this.FiniteElements)
                {
                    if (finElm.GetType() == typeof(FrameSubElement))
                    {
                        FrameSubElement finElm_frame = (FrameSubElement)finElm;
                        if (i == 1)
                        {
                            // Step 1 scales the element's stored equivalent actions and
                            // distributed loads down to one LoadSteps-th of their full value.
                            // Later steps build on this scaled value rather than on the original.
                            finElm_frame.EquivalentNodalActions[CurrentTimeStep - 1] = finElm_frame.EquivalentNodalActions[CurrentTimeStep - 1] * (1.0 / LoadSteps);

                            if (finElm_frame.Load[CurrentTimeStep - 1] != null)
                            {
                                finElm_frame.Load[CurrentTimeStep - 1].AxialUniformLoad_en =    finElm_frame.Load[CurrentTimeStep - 1].AxialUniformLoad_en * (1.0 / LoadSteps);
                                finElm_frame.Load[CurrentTimeStep - 1].AxialUniformLoad_st =    finElm_frame.Load[CurrentTimeStep - 1].AxialUniformLoad_st * (1.0 / LoadSteps);
                                finElm_frame.Load[CurrentTimeStep - 1].VerticalUniformLoadY_en =finElm_frame.Load[CurrentTimeStep - 1].VerticalUniformLoadY_en * (1.0 / LoadSteps);
                                finElm_frame.Load[CurrentTimeStep - 1].VerticalUniformLoadY_st =finElm_frame.Load[CurrentTimeStep - 1].VerticalUniformLoadY_st * (1.0 / LoadSteps);
                                finElm_frame.Load[CurrentTimeStep - 1].VerticalUniformLoadZ_en =finElm_frame.Load[CurrentTimeStep - 1].VerticalUniformLoadZ_en * (1.0 / LoadSteps);
                                finElm_frame.Load[CurrentTimeStep - 1].VerticalUniformLoadZ_st =finElm_frame.Load[CurrentTimeStep - 1].VerticalUniformLoadZ_st * (1.0 / LoadSteps);
                            }
                        }
                        else
                        {
                            if (SaveResultsAtEachLoadStep == true)
                            {
                                // Multiplying the previous slot by 1 + 1/(i-1) = i/(i-1) keeps
                                // each slot at i/LoadSteps of the full load. For LoadSteps = 4 and
                                // full value E: step 1 gives E/4, step 2 gives E/4 * 2 = E/2, step
                                // 3 gives E/2 * 1.5 = 3E/4, and step 4 gives 3E/4 * 4/3 = E.
                                finElm_frame.EquivalentNodalActions[CurrentTimeStep - 1] = finElm_frame.EquivalentNodalActions[CurrentTimeStep - 2] + finElm_frame.EquivalentNodalActions[CurrentTimeStep - 2] * (1.0 / (i - 1));

                                if (finElm_frame.Load[CurrentTimeStep - 1] != null)
                                {
                                    finElm_frame.Load[CurrentTimeStep - 1].AxialUniformLoad_en =    finElm_frame.Load[CurrentTimeStep - 2].AxialUniformLoad_en + finElm_frame.Load[CurrentTimeStep - 2].AxialUniformLoad_en * (1.0 / (i - 1));
                                    finElm_frame.Load[CurrentTimeStep - 1].AxialUniformLoad_st =    finElm_frame.Load[CurrentTimeStep - 2].AxialUniformLoad_st + finElm_frame.Load[CurrentTimeStep - 2].AxialUniformLoad_st * (1.0 / (i - 1));
                                    finElm_frame.Load[CurrentTimeStep - 1].VerticalUniformLoadY_en =finElm_frame.Load[CurrentTimeStep - 2].VerticalUniformLoadY_en + finElm_frame.Load[CurrentTimeStep - 2].VerticalUniformLoadY_en * (1.0 / (i - 1));
                                    finElm_frame.Load[CurrentTimeStep - 1].VerticalUniformLoadY_st =finElm_frame.Load[CurrentTimeStep - 2].VerticalUniformLoadY_st + finElm_frame.Load[CurrentTimeStep - 2].VerticalUniformLoadY_st * (1.0 / (i - 1));
                                    finElm_frame.Load[CurrentTimeStep - 1].VerticalUniformLoadZ_en =finElm_frame.Load[CurrentTimeStep - 2].VerticalUniformLoadZ_en + finElm_frame.Load[CurrentTimeStep - 2].VerticalUniformLoadZ_en * (1.0 / (i - 1));
                                    finElm_frame.Load[CurrentTimeStep - 1].VerticalUniformLoadZ_st =finElm_frame.Load[CurrentTimeStep - 2].VerticalUniformLoadZ_st + finElm_frame.Load[CurrentTimeStep - 2].VerticalUniformLoadZ_st * (1.0 / (i - 1));
                                }
                            }
                            else
                            {
                                // Same i/(i-1) growth applied in place to the single shared slot,
                                // so after step i it holds i/LoadSteps of the full load.
                                finElm_frame.EquivalentNodalActions[CurrentTimeStep - 1] = finElm_frame.EquivalentNodalActions[CurrentTimeStep - 1] + finElm_frame.EquivalentNodalActions[CurrentTimeStep - 1] * (1.0 / (i - 1));

                                if (finElm_frame.Load[CurrentTimeStep - 1] != null)
                                {
                                    finElm_frame.Load[CurrentTimeStep - 1].AxialUniformLoad_en = finElm_frame.Load[CurrentTimeStep - 1].AxialUniformLoad_en + finElm_frame.Load[CurrentTimeStep - 1].AxialUniformLoad_en * (1.0 / (i - 1));
                                    finElm_frame.Load[CurrentTimeStep - 1].AxialUniformLoad_st = finElm_frame.Load[CurrentTimeStep - 1].AxialUniformLoad_st + finElm_frame.Load[CurrentTimeStep - 1].AxialUniformLoad_st * (1.0 / (i - 1));
                                    finElm_frame.Load[CurrentTimeStep - 1].VerticalUniformLoadY_en = finElm_frame.Load[CurrentTimeStep - 1].VerticalUniformLoadY_en + finElm_frame.Load[CurrentTimeStep - 1].VerticalUniformLoadY_en * (1.0 / (i - 1));
                                    finElm_frame.Load[CurrentTimeStep - 1].VerticalUniformLoadY_st = finElm_frame.Load[CurrentTimeStep - 1].VerticalUniformLoadY_st + finElm_frame.Load[CurrentTimeStep - 1].VerticalUniformLoadY_st * (1.0 / (i - 1));
                                    finElm_frame.Load[CurrentTimeStep - 1].VerticalUniformLoadZ_en = finElm_frame.Load[CurrentTimeStep - 1].VerticalUniformLoadZ_en + finElm_frame.Load[CurrentTimeStep - 1].VerticalUniformLoadZ_en * (1.0 / (i - 1));
                                    finElm_frame.Load[CurrentTimeStep - 1].VerticalUniformLoadZ_st = finElm_frame.Load[CurrentTimeStep - 1].VerticalUniformLoadZ_st + finElm_frame.Load[CurrentTimeStep - 1].VerticalUniformLoadZ_st * (1.0 / (i - 1));
                                }
                            }
                        }
                    }
                    else if (finElm.GetType() == typeof(CableSubElement))
                    {
                        CableSubElement finElm_cable = (CableSubElement)finElm;

                        if (i == 1)
                        {
                            // Cable counterpart of the step-1 scaling; only the three distributed
                            // components w1, w2 and w3 are rescaled along with the equivalent
                            // actions.
                            finElm_cable.EquivalentNodalActions[CurrentTimeStep - 1] = finElm_cable.EquivalentNodalActions[CurrentTimeStep - 1] * (1.0 / LoadSteps);
                            if (finElm_cable.Load[CurrentTimeStep - 1] != null)
                            {
                                finElm_cable.Load[CurrentTimeStep - 1].w1 = finElm_cable.Load[CurrentTimeStep - 1].w1 * (1.0 / LoadSteps);
                                finElm_cable.Load[CurrentTimeStep - 1].w2 = finElm_cable.Load[CurrentTimeStep - 1].w2 * (1.0 / LoadSteps);
                                finElm_cable.Load[CurrentTimeStep - 1].w3 = finElm_cable.Load[CurrentTimeStep - 1].w3 * (1.0 / LoadSteps);
                            }
                        }
                        else
                        {
                            if (SaveResultsAtEachLoadStep == true)
                            {
                                // Cable version of the per-slot i/(i-1) growth, reading the
                                // previous step's slot.
                                finElm_cable.EquivalentNodalActions[CurrentTimeStep - 1] = finElm_cable.EquivalentNodalActions[CurrentTimeStep - 2] + finElm_cable.EquivalentNodalActions[CurrentTimeStep - 2] * (1.0 / (i - 1));

                                if (finElm_cable.Load[CurrentTimeStep - 1] != null)
                                {
                                    finElm_cable.Load[CurrentTimeStep - 1].w1 = finElm_cable.Load[CurrentTimeStep - 2].w1 + finElm_cable.Load[CurrentTimeStep - 2].w1 * (1.0 / (i - 1));
                                    finElm_cable.Load[CurrentTimeStep - 1].w2 = finElm_cable.Load[CurrentTimeStep - 2].w2 + finElm_cable.Load[CurrentTimeStep - 2].w2 * (1.0 / (i - 1));
                                    finElm_cable.Load[CurrentTimeStep - 1].w3 = finElm_cable.Load[CurrentTimeStep - 2].w3 + finElm_cable.Load[CurrentTimeStep - 2].w3 * (1.0 / (i - 1));
                                }
                            }
                            else
                            {
                                // Cable version of the in-place i/(i-1) growth for the shared
                                // slot.
                                finElm_cable.EquivalentNodalActions[CurrentTimeStep - 1] = finElm_cable.EquivalentNodalActions[CurrentTimeStep - 1] + finElm_cable.EquivalentNodalActions[CurrentTimeStep - 1] * (1.0 / (i - 1));

                                if (finElm_cable.Load[CurrentTimeStep - 1] != null)
                                {
                                    finElm_cable.Load[CurrentTimeStep - 1].w1 = finElm_cable.Load[CurrentTimeStep - 1].w1 + finElm_cable.Load[CurrentTimeStep - 1].w1 * (1.0 / (i - 1));
                                    finElm_cable.Load[CurrentTimeStep - 1].w2 = finElm_cable.Load[CurrentTimeStep - 1].w2 + finElm_cable.Load[CurrentTimeStep - 1].w2 * (1.0 / (i - 1));
                                    finElm_cable.Load[CurrentTimeStep - 1].w3 = finElm_cable.Load[CurrentTimeStep - 1].w3 + finElm_cable.Load[CurrentTimeStep - 1].w3 * (1.0 / (i - 1));
                                }
                            }
                        }
                    }
                }

                // Newton-Raphson iterations for the current load fraction; the loop ends early on
                // convergence.
                for (int j = 1; j <= IterationsPerLoadStep; j++)
                {
                    this.OnAnalysisInfo("Load step: " + i.ToString() + ", Iteration: " + j.ToString());

                    // The factorization works on a clone, so Kff keeps its assembled values for
                    // the next iteration. This matters above all when the stiffness is kept
                    // constant and the same Kff is factorized again.
                    SparseMatrix LDLDecomposedKff = (SparseMatrix)this.Kff.Clone();
                    LDLDecomposedKff.LDLDecomposition(0);

                    // When Kff has no rows, no solve is done in this iteration.
                    if (this.Kff.TotalRows > 0)
                    {
                        // Solve equations Kff * Df = ΔFf
                        if (this.Kfs.rows * this.Kfs.cols == 0)
                        {
                            // Solves Kff * Df = currentFf - prevFf, the out-of-balance load
                            // between the applied fraction and the last internal force.
                            Df = EquationSolver.BackSubstitution(LDLDecomposedKff, currentFf - prevFf);
                        }
                        else
                        {
                            // Same solve with the constrained-displacement effect Kfs * Ds
                            // subtracted from the right-hand side.
                            Df = EquationSolver.BackSubstitution(LDLDecomposedKff, currentFf - prevFf - Kfs * Ds);
                        }
                        
                    }

                    totalDf = totalDf + Df;
                    // Fills reactions, node results and member end actions for the current slot
                    // from the increment Df. The axial-force line below reads Results.Dlocal after
                    // these calls, and GetGlobalForceVectorForGlobalDisps later refills the same
                    // slot from totalDf.
                    CommonAnalysisMethods.FindReactions(CurrentTimeStep - 1, LDLDecomposedKff.TotalRows, this.Kfs, this.Kss, new Matrix1d[] { Df }, this.Ds, new Matrix1d[] { CurrentFs }, this.Ps);
                    CommonAnalysisMethods.FillNodesAndDiaphragmResults(CurrentTimeStep - 1, this.Nodes, this.FloorDiaphragms, new Matrix1d[] { Df }, this.Ps);
                    CommonAnalysisMethods.FillMemberNodesDisplacements(CurrentTimeStep, this.FiniteElements);
                    CommonAnalysisMethods.FindActionsOnLocalSystemOfFrameMembers(CurrentTimeStep, this.FiniteElements, true);

                    foreach (FiniteElement finElm in this.FiniteElements)
                    {
                        if (finElm.GetType() == typeof(FrameSubElement))
                        {
                            FrameSubElement finElm_frame = (FrameSubElement)finElm;
                            // Axial force from the change in length along the local x axis: EA/L
                            // times (local dof 6 minus local dof 0). For example, EA/L = 1000 with
                            // displacements 0 and 0.002 gives N = 2, with elongation positive.
                            double N = (finElm_frame.Material.E * finElm_frame.Section.A / finElm_frame.Length) * (finElm_frame.Results.Dlocal[CurrentTimeStep - 1].matrix[6] - finElm_frame.Results.Dlocal[CurrentTimeStep - 1].matrix[0]);
                            // A force-free member adds no geometric stiffness; its zero matrix has no
                            // released rotations to condense.
                            if (N == 0) continue;
                            // The new geometric term is added to Kglocal, which is never reset
                            // after the seeding loop, so terms accumulate over all iterations and
                            // load steps.
                            SparseMatrix Kglocal_new = finElm_frame.CreateLocalGeometricStiffnessMatrix(N);

                            finElm_frame.Kglocal = finElm_frame.Kglocal + Kglocal_new;
                        }
                        else if (finElm.GetType() == typeof(CableSubElement))
                        {
                            CableSubElement finElm_cable = (CableSubElement)finElm;

                            Matrix1d Fint_c;    // a column matrix with the internal forces in cable along the local sub-element x-axis
                            bool stiffnessCalculated;

                            // Cable stiffness is rebuilt from scratch at the current slot with
                            // tolerance 1e-07. Fint_c receives the cable's internal end forces.
                            finElm_cable.Kglocal = MatrixCreation.CreateK_ccc(finElm_cable, CurrentTimeStep, out Fint_c, 1e-07, out stiffnessCalculated);   // create stiffness matrix K of the cable subelement
                            // GetGlobalForceVectorForGlobalDisps reads components 0-2 (start) and
                            // 3-5 (end) of this vector for constrained cable dofs.
                            finElm_cable.EquivalentNodalActions_NonLinear[CurrentTimeStep - 1] = Fint_c;   // save internal forces, to be later restored after unloading phase

                            // A failed cable stiffness ends the analysis at once; no further
                            // iterations or load steps run and the progress event is not raised
                            // for this step.
                            if (!stiffnessCalculated)
                            {
                                this.OnAnalysisInfo("Could not calculate stiffness matrix for cable element(s)");
                                return false;
                            }
                        }
                    }

                    // Internal force vector for the total displacement, used both for the
                    // convergence test and as the subtracted term of the next solve.
                    prevFf = GetGlobalForceVectorForGlobalDisps(totalDf);
                    // Residual measured as the 1-norm (sum of absolute values) of applied minus
                    // internal free-dof forces.
                    double finalSolutionErrorNorm = (currentFf - prevFf).GetNorm1();

                    string convergenceInfo = "";
                    if (finalSolutionErrorNorm > this.ConvergenceTolerance)
                        convergenceInfo = " > tolerance= " + this.ConvergenceTolerance.ToString("E");
                    else
                        convergenceInfo = " < tolerance= " + this.ConvergenceTolerance.ToString("E") + ", converged";

                    this.OnAnalysisInfo("Convergence check: d= " + finalSolutionErrorNorm.ToString("E") + convergenceInfo);

                    // Convergence test - Stopping criteria
                    if (finalSolutionErrorNorm < this.ConvergenceTolerance)
                    {
                        // On convergence the loop exits before the per-iteration stiffness update,
                        // so that update only follows non-converged iterations.
                        this.OnAnalysisInfo("");
                        break;
                    }
                    
                    // Reassembles Kff, Kss and Kfs from the updated element Kglocal so the next
                    // iteration's factorization uses them.
                    if (UpdateStiffnessMethod == GeometricNonLinearCase.UpdateStiffnessMatrixMethod.AfterEachIterationInLoadStep)
                    {
                        UpdateStiffnessMatrix();
                    }

                    // print error message!
                    if (j == this.IterationsPerLoadStep)
                    {
                        // Only reported; the next load step still starts from the unconverged
                        // state held in prevFf and totalDf.
                        this.OnAnalysisInfo("Maximum iteration number (" + j.ToString() + ") for load step " + i.ToString() + " has been reached without convergence!");
                        analysis_converged = false;
                    }

                    this.OnAnalysisInfo("");
                }

                // With KeepConstant neither update branch runs, so the global matrices stay as
                // supplied even though element Kglocal keeps changing.
                if (UpdateStiffnessMethod == GeometricNonLinearCase.UpdateStiffnessMatrixMethod.AfterEachLoadStep)
                {
                    UpdateStiffnessMatrix();
                }

                this.OnIncrementProgressBarForLoadStep();
            }

            // False if any load step hit the iteration limit; true otherwise.
            return analysis_converged;
        }

        /// <summary>
        /// Reassembles the global Kff, Kss and Kfs from every frame and cable element's current
        /// Kglocal, transformed to global axes. Each element pair is scattered by its DofData
        /// mapping into the matrix its degrees of freedom belong to.
        /// </summary>
        private void UpdateStiffnessMatrix()
        {
            // Replacing each list with zeros of the same length keeps the stored layout and its
            // index mapping, while dropping all previous values.
            Kff.A = new List<double>(new double[Kff.A.Count]);  // set all elements equal to zero
            Kss.A = new List<double>(new double[Kss.A.Count]);  // set all elements equal to zero

            // Kfs is rebuilt as a new free-by-constrained matrix rather than zeroed.
            Kfs = new Optimized2DMatrix(free_dofs, constraint_dofs);
            foreach (FiniteElement finElm in this.FiniteElements)
            {
                if (finElm.GetType() == typeof(FrameSubElement))
                {
                    FrameSubElement finElm_frame = (FrameSubElement)finElm;

                    // Calculate element's global stiffness matrix Kelm 
                    SparseMatrix Kelm = finElm_frame.GetGlobalMatrix(finElm_frame.Kglocal);

                    // Construct global stiffness matrix Kff 
                    // and stiffness matrix Kfs
                    // and Kss
                    for (int p = 1; p <= 12; p++)
                    {
                        // Only pairs with q >= p are visited, so each symmetric pair is added
                        // once; 12 is the element's dof count.
                        for (int q = p; q <= 12; q++)
                        {
                            // The DofData checks are exclusive and tried in order Ff, Ss, Fs; a
                            // pair matching none of them is skipped.
                            DofData dd = finElm_frame.Get_dofData(p - 1, q - 1);
                            if (dd.CorrespondsToGlobalFf)
                            {
                                Kff.A[dd.indexForFfOrSS_globalMatrices] += Kelm.getElementAt(p - 1, q - 1);
                            }
                            else if (dd.CorrespondsToGlobalSs)
                            {
                                Kss.A[dd.indexForFfOrSS_globalMatrices] += Kelm.getElementAt(p - 1, q - 1);
                            }
                            else if (dd.CorrespondsToGlobalFs)
                            {
                                Kfs.SetValue(finElm_frame.Get_dofData(p - 1, q - 1).rowForFsOrSf_globalMatrices, dd.columnForFsOrSf_globalMatrices, Kelm.getElementAt(p - 1, q - 1), true);
                            }

                        }
                    }
                }
                else if (finElm.GetType() == typeof(CableSubElement))
                {
                    CableSubElement finElm_cable = (CableSubElement)finElm;

                    // Calculate element's global stiffness matrix Kelm 
                    SparseMatrix Kelm = finElm_cable.GetGlobalMatrix(finElm_cable.Kglocal);

                    // Construct global stiffness matrix Kff 
                    // and stiffness matrix Kfs
                    // and Kss
                    for (int p = 1; p <= 12; p++)
                    {
                        for (int q = p; q <= 12; q++)
                        {
                            DofData dd = finElm_cable.Get_dofData(p - 1, q - 1);
                            if (dd.CorrespondsToGlobalFf)
                            {
                                Kff.A[dd.indexForFfOrSS_globalMatrices] += Kelm.getElementAt(p - 1, q - 1);
                            }
                            else if (dd.CorrespondsToGlobalSs)
                            {
                                Kss.A[dd.indexForFfOrSS_globalMatrices] += Kelm.getElementAt(p - 1, q - 1);
                            }
                            else if (dd.CorrespondsToGlobalFs)
                            {
                                Kfs.SetValue(finElm_cable.Get_dofData(p - 1, q - 1).rowForFsOrSf_globalMatrices, dd.columnForFsOrSf_globalMatrices, Kelm.getElementAt(p - 1, q - 1), true);
                            }

                        }
                    }
                }

            }

            // Each entry of Kff listed in maxA whose magnitude is at or below
            // GeneralData.ZeroStiffness is raised to that value, so the LDL factorization does not
            // meet a zero there.
            foreach (int i in Kff.maxA)
            {
                if (Math.Abs(Kff.A[i]) <= GeneralData.ZeroStiffness)
                {
                    Kff.A[i] = GeneralData.ZeroStiffness;
                }
            }
        }

        /// <summary>
        /// Computes the free-dof internal force vector for a given total displacement. It recovers
        /// member results, rebuilds each node's final actions from element stiffness times
        /// displacement, and assembles those actions back into a global vector. It overwrites the
        /// current slot's result data as a side effect.
        /// </summary>
        private Matrix1d GetGlobalForceVectorForGlobalDisps(Matrix1d _Df)
        {
            // Placeholder only; the out argument of the final assembly call replaces it.
            Matrix1d[] Dfs = new Matrix1d[1] { new Matrix1d(new double[_Df.rows]) };

            // Refills reactions and member results for the current slot from the total
            // displacement, replacing the values written from the last increment.
            CommonAnalysisMethods.FindReactions(CurrentTimeStep - 1, Kff.TotalRows, Kfs, Kss, new Matrix1d[] { _Df }, Ds, new Matrix1d[] { CurrentFs }, Ps);
            CommonAnalysisMethods.FillNodesAndDiaphragmResults(CurrentTimeStep - 1, Nodes, FloorDiaphragms, new Matrix1d[] { _Df }, Ps);
            CommonAnalysisMethods.FillMemberNodesDisplacements(CurrentTimeStep, FiniteElements);
            CommonAnalysisMethods.FindActionsOnLocalSystemOfFrameMembers(CurrentTimeStep, FiniteElements, true);

            // Nodes are shared between elements and the next loop adds with +=, so every end
            // node's six actions are cleared in a separate pass first. Clearing inside the adding
            // loop would erase contributions already made by neighbouring elements.
            foreach (FiniteElement finElm in this.FiniteElements)
            {
                if (finElm.GetType() == typeof(FrameSubElement))
                {
                    FrameSubElement finElm_frame = (FrameSubElement)finElm;
                    for (int k = 1; k <= 6; k++)
                    {
                        finElm_frame.StartingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[k - 1] = 0;
                    }

                    for (int k = 1; k <= 6; k++)
                    {
                        finElm_frame.EndingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[k - 1] = 0;
                    }
                }
                else if (finElm.GetType() == typeof(CableSubElement))
                {
                    CableSubElement finElm_cable = (CableSubElement)finElm;
                    for (int k = 1; k <= 6; k++)
                    {
                        finElm_cable.StartingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[k - 1] = 0;
                    }

                    for (int k = 1; k <= 6; k++)
                    {
                        finElm_cable.EndingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[k - 1] = 0;
                    }
                }
            }

            foreach (FiniteElement finElm in FiniteElements)
            {
                if (finElm.GetType() == typeof(FrameSubElement))
                {
                    FrameSubElement finElm_frame = (FrameSubElement)finElm;

                    // Element end forces: global element stiffness (built from the accumulated
                    // Kglocal) times the element's global displacements, 12 components with start
                    // node first.
                    Matrix1d finalLocalNodalActionsVector = finElm_frame.GetGlobalMatrix(finElm_frame.Kglocal) * finElm_frame.Results.Dglobal[CurrentTimeStep - 1];

                    Matrix1d localFEMStartNode = new Matrix1d(new double[6]);
                    Matrix1d localFEMEndNode = new Matrix1d(new double[6]);
                    for (int i = 0; i < 6; i++)        // find local FEM for starting/ending node
                    {
                        // Splits the 12 equivalent nodal actions of the current slot into start
                        // (0-5) and end (6-11) halves.
                        localFEMStartNode.matrix[i] = finElm_frame.EquivalentNodalActions[CurrentTimeStep - 1].matrix[i];
                        localFEMEndNode.matrix[i] = finElm_frame.EquivalentNodalActions[CurrentTimeStep - 1].matrix[i + 6];
                    }

                    Matrix1d revFEMStartNode = finElm_frame.Lsf1.Transpose() * localFEMStartNode;
                    // Transposed transforms take each half to its node's system. For each dof
                    // below, a constrained dof receives this transformed equivalent action, while
                    // a free dof receives the matching component of stiffness times displacement.
                    Matrix1d revFEMEndNode = finElm_frame.Lsf2.Transpose() * localFEMEndNode;

                    #region Β' * Dь
                    // starting node
                    if (finElm_frame.StartingNode.dof1constraint == true)
                        finElm_frame.StartingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[0] += revFEMStartNode.matrix[0];  // dof1constraint
                    else
                        finElm_frame.StartingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[0] += finalLocalNodalActionsVector.matrix[0];

                    if (finElm_frame.StartingNode.dof2constraint == true)
                        finElm_frame.StartingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[1] += revFEMStartNode.matrix[1];     // dof2constraint
                    else
                        finElm_frame.StartingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[1] += finalLocalNodalActionsVector.matrix[1];

                    if (finElm_frame.StartingNode.dof3constraint == true)
                        finElm_frame.StartingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[2] += revFEMStartNode.matrix[2];     // dof3constraint
                    else
                        finElm_frame.StartingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[2] += finalLocalNodalActionsVector.matrix[2];

                    if (finElm_frame.StartingNode.dof4constraint == true)
                        finElm_frame.StartingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[3] += revFEMStartNode.matrix[3];     // dof4constraint
                    else
                        finElm_frame.StartingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[3] += finalLocalNodalActionsVector.matrix[3];

                    if (finElm_frame.StartingNode.dof5constraint == true)
                        finElm_frame.StartingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[4] += revFEMStartNode.matrix[4];     // dof5constraint
                    else
                        finElm_frame.StartingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[4] += finalLocalNodalActionsVector.matrix[4];

                    if (finElm_frame.StartingNode.dof6constraint == true)
                        finElm_frame.StartingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[5] += revFEMStartNode.matrix[5];     // dof6constraint
                    else
                        finElm_frame.StartingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[5] += finalLocalNodalActionsVector.matrix[5];
                    //________________________________________________________________________________________
                    // ending node
                    if (finElm_frame.EndingNode.dof1constraint == true)
                        finElm_frame.EndingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[0] += revFEMEndNode.matrix[0];        // dof1constraint
                    else
                        finElm_frame.EndingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[0] += finalLocalNodalActionsVector.matrix[6];

                    if (finElm_frame.EndingNode.dof2constraint == true)
                        finElm_frame.EndingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[1] += revFEMEndNode.matrix[1];        // dof2constraint
                    else
                        finElm_frame.EndingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[1] += finalLocalNodalActionsVector.matrix[7];

                    if (finElm_frame.EndingNode.dof3constraint == true)
                        finElm_frame.EndingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[2] += revFEMEndNode.matrix[2];        // dof3constraint
                    else
                        finElm_frame.EndingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[2] += finalLocalNodalActionsVector.matrix[8];

                    if (finElm_frame.EndingNode.dof4constraint == true)
                        finElm_frame.EndingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[3] += revFEMEndNode.matrix[3];        // dof4constraint
                    else
                        finElm_frame.EndingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[3] += finalLocalNodalActionsVector.matrix[9];

                    if (finElm_frame.EndingNode.dof5constraint == true)
                        finElm_frame.EndingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[4] += revFEMEndNode.matrix[4];        // dof5constraint
                    else
                        finElm_frame.EndingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[4] += finalLocalNodalActionsVector.matrix[10];

                    if (finElm_frame.EndingNode.dof6constraint == true)
                        finElm_frame.EndingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[5] += revFEMEndNode.matrix[5];        // dof6constraint
                    else
                        finElm_frame.EndingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[5] += finalLocalNodalActionsVector.matrix[11];
                    #endregion
                }
                else if (finElm.GetType() == typeof(CableSubElement))
                {
                    CableSubElement finElm_cable = (CableSubElement)finElm;
                    Matrix1d finalLocalNodalActionsVector = finElm_cable.GetGlobalMatrix(finElm_cable.Kglocal) * finElm_cable.Results.Dglobal[CurrentTimeStep - 1];

                    Matrix1d localFEMStartNode = new Matrix1d(new double[6]);   // force vector in global axes
                    Matrix1d localFEMEndNode = new Matrix1d(new double[6]);     // force vector in global axes

                    // Only translational components are taken from the cable's internal force
                    // vector saved during the iteration: 0-2 for the start node and 3-5 for the
                    // end node.
                    localFEMStartNode.matrix[0] = finElm_cable.EquivalentNodalActions_NonLinear[CurrentTimeStep - 1].matrix[0];
                    localFEMStartNode.matrix[1] = finElm_cable.EquivalentNodalActions_NonLinear[CurrentTimeStep - 1].matrix[1];
                    localFEMStartNode.matrix[2] = finElm_cable.EquivalentNodalActions_NonLinear[CurrentTimeStep - 1].matrix[2];

                    localFEMEndNode.matrix[0] = finElm_cable.EquivalentNodalActions_NonLinear[CurrentTimeStep - 1].matrix[3];
                    localFEMEndNode.matrix[1] = finElm_cable.EquivalentNodalActions_NonLinear[CurrentTimeStep - 1].matrix[4];
                    localFEMEndNode.matrix[2] = finElm_cable.EquivalentNodalActions_NonLinear[CurrentTimeStep - 1].matrix[5];

                    Matrix1d revFEMStartNode = finElm_cable.StartingNode.Ls * localFEMStartNode;   // multiply by Ls for mapping from local cableSubElement system to SubNode's local system
                    Matrix1d revFEMEndNode = finElm_cable.EndingNode.Ls * localFEMEndNode;          // multiply by Ls for mapping from local cableSubElement system to SubNode's local system


                    // starting node
                    if (finElm_cable.StartingNode.dof1constraint == true)
                        finElm_cable.StartingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[0] += revFEMStartNode.matrix[0];  // dof1constraint
                    else
                        finElm_cable.StartingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[0] += finalLocalNodalActionsVector.matrix[0];

                    if (finElm_cable.StartingNode.dof2constraint == true)
                        finElm_cable.StartingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[1] += revFEMStartNode.matrix[1];    // dof2constraint
                    else
                        finElm_cable.StartingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[1] += finalLocalNodalActionsVector.matrix[1];

                    if (finElm_cable.StartingNode.dof3constraint == true)
                        finElm_cable.StartingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[2] += revFEMStartNode.matrix[2];     // dof3constraint
                    else
                        finElm_cable.StartingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[2] += finalLocalNodalActionsVector.matrix[2];

                    // Constrained rotational dofs of a cable get nothing, since the cable force
                    // vector has only three components per end; free rotational dofs still take
                    // stiffness times displacement.
                    if (finElm_cable.StartingNode.dof4constraint == true)
                        finElm_cable.StartingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[3] += 0.0; // dof4constraint
                    else
                        finElm_cable.StartingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[3] += finalLocalNodalActionsVector.matrix[3];

                    if (finElm_cable.StartingNode.dof5constraint == true)
                        finElm_cable.StartingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[4] += 0.0;          // dof5constraint
                    else
                        finElm_cable.StartingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[4] += finalLocalNodalActionsVector.matrix[4];

                    if (finElm_cable.StartingNode.dof6constraint == true)
                        finElm_cable.StartingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[5] += 0.0;          // dof6constraint
                    else
                        finElm_cable.StartingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[5] += finalLocalNodalActionsVector.matrix[5];
                    //________________________________________________________________________________________
                    // ending node
                    if (finElm_cable.EndingNode.dof1constraint == true)
                        finElm_cable.EndingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[0] += revFEMEndNode.matrix[0];      // dof1constraint
                    else
                        finElm_cable.EndingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[0] += finalLocalNodalActionsVector.matrix[6];

                    if (finElm_cable.EndingNode.dof2constraint == true)
                        finElm_cable.EndingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[1] += revFEMEndNode.matrix[1];      // dof2constraint
                    else
                        finElm_cable.EndingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[1] += finalLocalNodalActionsVector.matrix[7];

                    if (finElm_cable.EndingNode.dof3constraint == true)
                        finElm_cable.EndingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[2] += revFEMEndNode.matrix[2];      // dof3constraint
                    else
                        finElm_cable.EndingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[2] += finalLocalNodalActionsVector.matrix[8];

                    if (finElm_cable.EndingNode.dof4constraint == true)
                        finElm_cable.EndingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[3] += 0.0;          // dof4constraint
                    else
                        finElm_cable.EndingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[3] += finalLocalNodalActionsVector.matrix[9];

                    if (finElm_cable.EndingNode.dof5constraint == true)
                        finElm_cable.EndingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[4] += 0.0;          // dof5constraint
                    else
                        finElm_cable.EndingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[4] += finalLocalNodalActionsVector.matrix[10];

                    if (finElm_cable.EndingNode.dof6constraint == true)
                        finElm_cable.EndingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[5] += 0.0;          // dof6constraint
                    else
                        finElm_cable.EndingNode.FinalNodalActions[CurrentTimeStep - 1].matrix[5] += finalLocalNodalActionsVector.matrix[11];
                    //________________________________________________________________________________________
                }
            }

            //Noda's reactions

            CommonAnalysisMethods.CalculateGlobalNodalActionsListFromFinalNodalActions(Nodes, this.FloorDiaphragms, free_dofs, constraint_dofs, CurrentTimeStep - 1, out Matrix1d[] Ffs, out Dfs);

            // This is done to check the error of applied load, i.e. error = fapplied - fint. Therefore, error sum -> 0
            Matrix1d Ffinternal = Ffs[0];
            // First entry of the assembled list, holding the free-dof actions for the current
            // slot.
            return Ffinternal;
        }
    }

    /// <summary>
    /// User-facing settings for one geometric non-linear case, giving a named load combination and
    /// solver controls with defaults.
    /// </summary>
    [Serializable()]
    public class GeometricNonLinearCase
    {
        public string name;
        public LoadCombination InputLoadCombo;
        /// <summary>
        /// Reads through InputLoadCombo, so accessing it while InputLoadCombo is null throws a
        /// NullReferenceException.
        /// </summary>
        internal List<LoadCaseWithFactor> LoadCases { get { return InputLoadCombo.LoadCasesWithFactor; } }
        /// <summary>
        /// Defaults: 50 load steps, at most 30 iterations per step, tolerance 1e-10 and results
        /// saved at each step.
        /// </summary>
        public int LoadSteps = 50;
        public int IterationsPerLoadStep = 30;
        public double ConvergenceTolerance = 1e-10;
        public bool SaveResultsAtEachLoadStep = true;
        /// <summary>
        /// Not set by the constructor, so it keeps the enum's zero value,
        /// AfterEachIterationInLoadStep.
        /// </summary>
        public UpdateStiffnessMatrixMethod UpdateStiffnessMethod;

        public bool AnalysisConverged;

        public GeometricNonLinearCase(string _name)
        {
            name = _name;
        }

        /// <summary>
        /// AfterEachIteration and NoUpdate are aliases with the same values as
        /// AfterEachIterationInLoadStep (0) and KeepConstant (2), so comparisons treat each pair as
        /// equal.
        /// </summary>
        public enum UpdateStiffnessMatrixMethod
        {
            AfterEachIterationInLoadStep,   // 0
            AfterEachLoadStep,              // 1
            KeepConstant,                   // 2
            AfterEachIteration = AfterEachIterationInLoadStep,
            NoUpdate = KeepConstant,
        }
    }
}
