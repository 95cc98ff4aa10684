/*
 * Represents a two-node cable as one element that is never assembled itself and answers result
 * queries by reading its SubElement. New stores the nodes, material and section, and fixes three
 * DOFs per node. A load case query turns a case name and step into 1-based analysis steps and
 * reads the sub-element value at position Loc for each step. It then either keeps the first step's
 * value or combines all steps by modal superposition, using each step's T and the case damping
 * zeta. Combination queries recurse through nested combinations, apply each item's factor and pass
 * the collected bounds to Superposition.
 */
using System;
using System.Collections.Generic;

namespace Frame3D
{
    /// <summary>
    /// This code implements the technique defined in "Behavior of Slack Cable Elements Considering Nonlinear Effects for use with Strain Energy Damping Devices" (September 2006).
    /// A two- or three-cable element with two-nodes will be divided to find the sag behavior (using by default 12 sub-segments)
    /// Bar elements are ignored (for the self weight, yes, removed from area for axial stiffness)
    /// March 3, 2011: Considered the contribution of self weight displacement in unstressed element creation (of the sub-elements)
    /// and the time history analysis required 6 more matrices as each node has 6 possible deformation in 3D even for a cable element.
    /// </summary>
    [Serializable]
    public class CableSuperElement : FiniteElement
    {
        /// <summary>
        /// New also adds both end nodes, starting node first, to the base Nodes list, so the two
        /// stay in step.
        /// </summary>
        public SuperNode StartingNode;
        public SuperNode EndingNode;
        public List<LoadCaseForSuperCableElement> LoadCasesList = new List<LoadCaseForSuperCableElement>();
        public CableElementSection Section;
        public double PreTensionForce;

        /// <summary>
        /// Artificial self weight load (only vertical load on Global Z) that is used for finding the unstressed length (and the unstressed shape of the elment). This load is considered positive if it is directed to -global Z.
        /// Alos, used for find initial horizontal tension force.
        /// Created: March 2, 2013
        /// Default value = 0.1 load unit per unit length. if negative (it should not be negative), the direction will be reversed.
        /// </summary>
        public double SelfWeightLoadForUnstressedLengthCalculation = 0.1;

        /// <summary>
        /// A list of items that indicates where to inject new cable sub elements. The numbers stored in this list must be all between [0.0 - 1.0].
        /// </summary>
        public List<double> StationsPoints = new List<double>();

        /// <summary>
        /// Every deformation and axial-force query reads from this sub-element, so it must be
        /// assigned before any query is made or the call fails on a null reference.
        /// </summary>
        internal CableSubElement SubElement;

        /// <summary>
        /// All initialisation is delegated to New, so the element is complete when the constructor
        /// returns.
        /// </summary>
        public CableSuperElement(int _index, SuperNode _StartingNode, SuperNode _EndingNode, Material _Material, CableElementSection _Section)
        {
            New(_index,_StartingNode, _EndingNode, _Material, _Section);
        }

        void New(int _index, SuperNode _StartingNode, SuperNode _EndingNode, Material _Material, CableElementSection _Section)
        {
            this.index = _index;
            this.StartingNode =_StartingNode;
            this.EndingNode = _EndingNode;
            this.Material = _Material;
            this.Section = _Section;
            this.ElementName = "Super cable element";
            this.Tag = "Cable Super Element";
            // Three DOFs per node on two nodes, matching the NumOfNodes value set below.
            this.DOFSperNode = 3;
            this.Nodes = new System.Collections.ArrayList();
            this.Nodes.Add(StartingNode);
            this.Nodes.Add(EndingNode);
            this.NumOfNodes = 2;
        }

        /// <summary>
        /// Find the length of element, using both components and the distance between the ending nodes.
        /// </summary>
        /// <returns>Length value if success.</returns>
        public double Length()
        {
            // Straight chord length between the end nodes, rounded to a decimal count derived from
            // DistEpsilon. With DistEpsilon = 0.0001, -log10 gives 4, minus 1 gives 3 decimals, so
            // 12.34567 becomes 12.346. The int cast drops any fraction of the logarithm.
            return Math.Round(Math.Sqrt(Math.Pow((EndingNode.x - StartingNode.x), 2) +
                Math.Pow((EndingNode.y - StartingNode.y), 2) +
                Math.Pow((EndingNode.z - StartingNode.z), 2)), (int)-Math.Log10(GeneralData.DistEpsilon) - 1);
        }

        /// <summary>
        /// Returns three components in the order of sub-element entries 0, 1 and 2 (dy, dz, dx).
        /// The factor goes straight to the sub-element, so the results are already scaled.
        /// </summary>
        public void GetElementDeformationForLoadCase(double Loc, string LoadCaseName, double factor, out double[] MinValues, out double[] MaxValues, int stepNr, out double[] disps_min, out double[] disps_max)
        {
            MinValues = new double[3];
            MaxValues = new double[3];
            disps_min = new double[3];
            disps_max = new double[3];
            LoadType load_case_type;
            // The returned numbers are 1-based indices into LoadCases; the flag passed here is
            // false, while the axial-force query passes true.
            List<int> StepsToCheck = Model.GetAnalysisStepForALoadCase(LoadCases, LoadCaseName, stepNr, false, out load_case_type);
            // When no step matches, every output array stays all zeros.
            if (StepsToCheck.Count == 0.0) { return; };
            // The first step's case type decides below how the steps are combined.
            LoadCaseForModel LoadCase = LoadCases[StepsToCheck[0] - 1];
            List<double> dy = new List<double>();
            List<double> dz = new List<double>();
            List<double> dx = new List<double>();
            List<double> dyMax = new List<double>();
            List<double> dzMax = new List<double>();
            List<double> dxMax = new List<double>();

            foreach (int st in StepsToCheck)
            {
                // disps_min and disps_max are reassigned on every pass, so after the loop they
                // hold the values of the last step in StepsToCheck.
                MathLib.Matrix1d x = SubElement.getElementDeformation(Loc, st, factor, out disps_min);
                disps_max = (double[])disps_min.Clone();
                // The Max lists receive a copy of the same values, so each Max list matches its
                // Min list entry for entry.
                MathLib.Matrix1d z = (MathLib.Matrix1d)x.Clone();
                dy.Add(x.matrix[0]);
                dz.Add(x.matrix[1]);
                dx.Add(x.matrix[2]);
                dyMax.Add(z.matrix[0]);
                dzMax.Add(z.matrix[1]);
                dxMax.Add(z.matrix[2]);
            }
            // For these four types only the first step is used, and its value is written as both
            // minimum and maximum. Any other type combines all steps.
            if (LoadCase.Type==LoadType.Linear||LoadCase.Type==LoadType.GeometricNonLinear||LoadCase.Type == LoadType.ResponseSpectrum || LoadCase.Type== LoadType.TimeHistory)
            {
                MaxValues[0] = dyMax[0];
                MinValues[0] = dy[0];
                MaxValues[1] = dzMax[0];
                MinValues[1] = dz[0];
                MaxValues[2] = dxMax[0];
                MinValues[2] = dx[0];
            }
            else
            {
                // T values are gathered in the same step order as dy, dz and dx, so that each
                // value is paired with its own T in the modal combination.
                double[] Time = new double[StepsToCheck.Count];
                int ind = 0;
                foreach (int step in StepsToCheck)
                {
                    Time[ind] = LoadCases[step - 1].T;
                    ind++;
                }
                // ModalSuperposition returns the maximum first and the minimum second.
                GeneralLibrary.ModalSuperposition(LoadCase.ModalCombinationType, dy, Time, LoadCase.zeta, out MaxValues[0], out MinValues[0]);
                GeneralLibrary.ModalSuperposition(LoadCase.ModalCombinationType, dz, Time, LoadCase.zeta, out MaxValues[1], out MinValues[1]);
                GeneralLibrary.ModalSuperposition(LoadCase.ModalCombinationType, dx, Time, LoadCase.zeta, out MaxValues[2], out MinValues[2]);
            }
        }

        /// <summary>
        /// Reads the single analysis step of mode modeNr with a factor of 1. The minimum and
        /// maximum of each component are therefore the same value.
        /// </summary>
        public void GetModalDisplacements(double Loc, out double[] MinValues, out double[] MaxValues, int modeNr, out double[] disps)
        {
            int iAnalysisStep = Model.GetAnalysisStepForAMode(LoadCases, modeNr);
            MinValues = new double[3];
            MaxValues = new double[3];
            List<double> dy = new List<double>();
            List<double> dz = new List<double>();
            List<double> dx = new List<double>();
            List<double> dyMax = new List<double>();
            List<double> dzMax = new List<double>();
            List<double> dxMax = new List<double>();
            MathLib.Matrix1d x = SubElement.getElementDeformation(Loc, iAnalysisStep,1,out disps);
            MaxValues[0] = x.matrix[0];
            MinValues[0] = x.matrix[0];
            MaxValues[1] = x.matrix[1];
            MinValues[1] = x.matrix[1];
            MaxValues[2] = x.matrix[2];
            MinValues[2] = x.matrix[2];
        }

        /// <summary>
        /// dof is 1-based (1 to 3) and picks one component from the per-case arrays. Nested
        /// combinations recurse with the same dof, so one call collects a single component through
        /// the whole combination tree.
        /// </summary>
        void GetElementDeformationForLoadCombination(double Loc, LoadCombination comb, out double MinValue, out double MaxValue, out double Mindisps, out double Maxdisps, int dof)
        {
            double tmpmin;
            List<double> _MinValues = new List<double>();
            List<double> _MaxValues = new List<double>();
            List<double> _Mindisps = new List<double>();
            List<double> _Maxdisps = new List<double>();
            foreach (LoadCombinationItem item in comb.Items)
            {
                if (item.type == LoadCombinationItem_Type.LoadCase)
                {
                    LoadCaseWithFactor load = (LoadCaseWithFactor)item;
                    double[] tmpminDisps, tmpmaxDisps;
                    double[] tmpMinValues, tmpMaxValues;
                    // load.maxStep selects the step of the case. The factor is passed into the
                    // query itself, so no separate AddFactored call is made for load cases here.
                    GetElementDeformationForLoadCase(Loc, load.LoadCaseName, load.Factor, out tmpMinValues, out tmpMaxValues, load.maxStep, out tmpminDisps, out tmpmaxDisps);
                    _Maxdisps.Add(tmpmaxDisps[dof - 1]);
                    _Mindisps.Add(tmpminDisps[dof - 1]);
                    _MinValues.Add(tmpMinValues[dof-1]);
                    _MaxValues.Add(tmpMaxValues[dof-1]);
                }
                else if (item.type == LoadCombinationItem_Type.LoadCombo)
                {
                    double _tmpMin, _tmpMax, _tmpminDisps, _tmpmaxDisps;
                    this.GetElementDeformationForLoadCombination(Loc, ((LoadCombinationWithFactor)item).LoadCombination, out _tmpMin, out _tmpMax, out _tmpminDisps, out _tmpmaxDisps, dof);
                    // A nested combination is scaled by the factor on that item.
                    GeneralLibrary.AddFactored(((LoadCombinationWithFactor)item).Factor, _tmpminDisps, _tmpmaxDisps, _Mindisps, _Maxdisps);
                    GeneralLibrary.AddFactored(((LoadCombinationWithFactor)item).Factor, _tmpMin, _tmpMax, _MinValues, _MaxValues);

                }
            }

            // Each bound is combined separately. The minimum comes from the list of minima (second
            // output), and the maximum from the list of maxima (first output).
            GeneralLibrary.Superposition(comb.Type, _MinValues, out tmpmin, out MinValue);
            GeneralLibrary.Superposition(comb.Type, _MaxValues, out MaxValue, out tmpmin);
            GeneralLibrary.Superposition(comb.Type, _Mindisps, out tmpmin, out Mindisps);
            GeneralLibrary.Superposition(comb.Type, _Maxdisps, out Maxdisps, out tmpmin);
        }

        /// <summary>
        /// Returns the members displacements for a load combination.
        /// </summary>
        /// <param name="MinValues">Minimum values</param>
        /// <param name="MaxValues">Maximum values</param>
        public void GetElementDeformationForLoadCombination(double Loc, LoadCombination comb, out double[] MinValues, out double[] MaxValues, out double[] disps_min, out double[] disps_max)
        {
            disps_min = new double[3];
            disps_max = new double[3];
            MinValues = new double[3];
            MaxValues = new double[3];
            // i runs from 1 to 3 because the private overload expects a 1-based dof and writes to
            // index i - 1.
            for (int i = 1; i <= 3; i++)
            {
                GetElementDeformationForLoadCombination(Loc, comb, out MinValues[i - 1], out MaxValues[i - 1], out disps_min[i - 1], out disps_max[i - 1], i);
            }
        }

        public void GetAxialForceForLoadCase(double Loc, string LoadCaseName, out double MinValue, out double MaxValue, int stepNr)
        {
            MinValue = 0d;
            MaxValue = 0d;
            LoadType load_case_type;
            List<int> StepsToCheck = Model.GetAnalysisStepForALoadCase(LoadCases, LoadCaseName, stepNr, true, out load_case_type);
            // When no step matches, both outputs stay zero.
            if (StepsToCheck.Count == 0.0) { return; };
            LoadCaseForModel LoadCase = LoadCases[StepsToCheck[0] - 1];
            List<double> da = new List<double>();
            foreach (int st in StepsToCheck)
            {
                double x = SubElement.getElementAxialForce(Loc, st);
                da.Add(x);
            }
            // Unlike the deformation query, response spectrum and time history cases are not
            // listed here, so they go to the modal combination branch.
            if (LoadCase.Type == LoadType.Linear || LoadCase.Type == LoadType.GeometricNonLinear)
            {
                MaxValue = da[0];
                MinValue = da[0];
            }
            else
            {
                double[] Time = new double[StepsToCheck.Count];
                int ind = 0;
                foreach (int step in StepsToCheck)
                {
                    Time[ind] = LoadCases[step - 1].T;
                    ind++;
                }                
                GeneralLibrary.ModalSuperposition(LoadCase.ModalCombinationType, da, Time, LoadCase.zeta, out MaxValue, out MinValue);                
            }
        }

        /// <summary>
        /// Collects factored minimum and maximum axial forces for each item, recursing into nested
        /// combinations. Both lists are then reduced by Superposition with the combination's type.
        /// </summary>
        public void GetAxialForceForLoadCombination(double Loc, LoadCombination comb, out double MinValue, out double MaxValue)
        {
            double tmpmin;
            List<double> _MinValues = new List<double>();
            List<double> _MaxValues = new List<double>();

            foreach (LoadCombinationItem item in comb.Items)
            {
                if (item.type == LoadCombinationItem_Type.LoadCase)
                { 
                    LoadCaseWithFactor load = (LoadCaseWithFactor)item;
                    double tmpMin, tmpMax;
                    GetAxialForceForLoadCase(Loc, load.LoadCaseName, out tmpMin, out tmpMax, load.maxStep);
                    // The factor is applied after the query because GetAxialForceForLoadCase takes
                    // no factor; a negative factor swaps the min and max.
                    GeneralLibrary.AddFactored(load.Factor, tmpMin, tmpMax, _MinValues, _MaxValues);
                }
                else if (item.type == LoadCombinationItem_Type.LoadCombo)
                {
                    double _tmpMin, _tmpMax;
                    this.GetAxialForceForLoadCombination(Loc, ((LoadCombinationWithFactor)item).LoadCombination, out _tmpMin, out _tmpMax);
                    GeneralLibrary.AddFactored(((LoadCombinationWithFactor)item).Factor, _tmpMin, _tmpMax, _MinValues, _MaxValues);
                }
            }

            GeneralLibrary.Superposition(comb.Type, _MinValues, out tmpmin, out MinValue);
            GeneralLibrary.Superposition(comb.Type, _MaxValues, out MaxValue, out tmpmin);
        }

        

        /// <summary>
        /// The super element takes no part in matrix assembly. This override and every matrix or
        /// nodal-action override below throw NotSupportedException, so any such call on this
        /// element fails at once.
        /// </summary>
        internal override void CalculateElementMatrices()
        {
            throw new NotSupportedException();
        }

        internal override void CalculateLssfMatrix()
        {
            throw new NotSupportedException();
        }

        internal override MathLib.SparseMatrix CreateLocalMassMatrix()
        {
            throw new NotSupportedException();
        }

        internal override MathLib.Matrix2d CalculateGlobalMatrix(MathLib.SparseMatrix LocalMatrix)
        {
            throw new NotSupportedException();
        }

        internal override void CalculateEquivalentNodalActions()
        {
            throw new NotSupportedException();
        }

        internal override MathLib.SparseMatrix CreateLocalStiffnessMatrix()
        {
            throw new NotSupportedException();
        }

        internal override MathLib.SparseMatrix CreateLocalGeometricStiffnessMatrix(double T)
        {
            throw new NotSupportedException();
        }
    }
}
