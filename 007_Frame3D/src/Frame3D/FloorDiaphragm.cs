using static MathLib.Geometry;
using System;
using System.Collections.Generic;

namespace Frame3D
{
    //!
    //! Class for a rigid floor diaphragm 
    //!
    [Serializable]
    public class FloorDiaphragm
    {
        public int index;

        //! 
        //! Vertex points of the floor region
        public List<XY> BoundaryPoints;

        //!
        //! The location of the floor in Z
        //!
        public double z;

        //!
        //! Area of the floor
        internal double Area;

        //!
        //! Total mass tributary to the diaphragm
        //! this includes the self weight of the model and user loads and masses if requested
        internal double TotalDiaphragmMassFromLoads;


        //!
        //! moment of Inertia in plan view
        //!
        internal double Iz;

        //!
        //! Nodal action for X direction
        //!
        internal double[] Px; //!< Nodal action for X direction
        internal double[] Py; //!< Nodal action for Y direction
        //!
        //! Nodal action for Z direction
        //!
        internal double[] Mz; //!< Nodal action for Z direction

        internal List<LoadCaseForModel> LoadCases;

        //!
        //! Additional tributary mass to consider for seismic load to generate
        //!
        public double MassTX; //!< Additional tributary mass to consider for seismic load to generate
        public double MassTY;
        //!
        //! Additional tributary mass to consider for seismic load to generate
        //!
        public double MassRZ; //!< Rotational mass (usually 0)

        internal MathLib.Geometry.XY MasterNode;
        internal FloorDiaphragmResults Results;


        /// <summary>
        /// Equation indices for the diaphragm's X, Y and RZ freedoms, used as zero-based positions
        /// into modal load vectors.
        /// </summary>
        internal int[] newLabels = new int[3];

        public List<LinearLoadCaseForFloorDiaphragm> LinearLoadCasesList = new List<LinearLoadCaseForFloorDiaphragm>();

        //!
        //! Constructor
        public FloorDiaphragm(int _index, List<XY> _BoundaryPoints, double _z)
        {
            index = _index;
            BoundaryPoints = _BoundaryPoints;
            z = _z;
        }

        //!
        //! Represents the width of the floor in X direction
        //! 
        internal double DeltaX()
        {
            // Start from the opposite extremes so the first point sets both bounds; an empty
            // boundary yields a large negative width.
            double Xmax = double.MinValue;
            double Xmin = double.MaxValue;

            foreach (var bi in BoundaryPoints)
            {
                Xmax = Math.Max(Xmax, bi.x);
                Xmin = Math.Min(Xmin, bi.x);
            }

            return (Xmax - Xmin);
        }

        //!
        //! Represents the width of the floor in Y direction
        //! 
        internal double DeltaY()
        {
            double Ymax = double.MinValue;
            double Ymin = double.MaxValue;

            foreach (var bi in BoundaryPoints)
            {
                Ymax = Math.Max(Ymax, bi.y);
                Ymin = Math.Min(Ymin, bi.y);
            }

            return (Ymax - Ymin);
        }

        /// <summary>
        /// Fills X, Y and RZ min/max for one load case; all values stay zero when the case has no
        /// analysis steps.
        /// </summary>
        public void GetDisplacementsForLoadCase(string LoadCaseName, out double[] MinValues, out double[] MaxValues, int stepNr)
        {
            MinValues = new double[3];
            MaxValues = new double[3];

            LoadType loadType;

            List<int> AnalysisSteps = Model.GetAnalysisStepForALoadCase(LoadCases, LoadCaseName, stepNr, false, out loadType);

            if (AnalysisSteps.Count == 0) return;

            // The first step's load case decides the type and the modal combination settings used
            // for all steps.
            var load = LoadCases[AnalysisSteps[0] - 1];

            List<double> x_results = new List<double>();
            List<double> y_results = new List<double>();
            List<double> z_results = new List<double>();

            foreach (var index in AnalysisSteps)
            {
                x_results.Add(Results.disp_x[index - 1]);
                y_results.Add(Results.disp_y[index - 1]);
                z_results.Add(Results.rot_z[index - 1]);
            }

            // These types give a single result per step, so min and max are the first step's
            // value.
            if (load.Type == LoadType.Static || load.Type == LoadType.GeometricNonLinear || load.Type == LoadType.ResponseSpectrum)
            {
                MaxValues[0] = x_results[0];
                MinValues[0] = x_results[0];

                MaxValues[1] = y_results[0];
                MinValues[1] = y_results[0];

                MaxValues[2] = z_results[0];
                MinValues[2] = z_results[0];
            }
            else
            {
                // Other types have one result per mode; the periods are gathered in the same order
                // as the results for the modal combination.
                double[] T = new double[AnalysisSteps.Count];

                int ctr = 0;

                foreach (var index in AnalysisSteps)
                {
                    T[ctr] = LoadCases[index - 1].T;
                    ctr += 1;
                }                

                GeneralLibrary.ModalSuperposition(load.ModalCombinationType, x_results, T, load.zeta, out MaxValues[0], out MinValues[0]);
                GeneralLibrary.ModalSuperposition(load.ModalCombinationType, y_results, T, load.zeta, out MaxValues[1], out MinValues[1]);
                GeneralLibrary.ModalSuperposition(load.ModalCombinationType, z_results, T, load.zeta, out MaxValues[2], out MinValues[2]);
            }
        }

        /// <summary>
        /// dof is one-based: 1 for X, 2 for Y, 3 for RZ. Nested combinations recurse with the same
        /// dof.
        /// </summary>
        private void GetDisplacementsForLoadCombination(LoadCombination comb, out double MinValue, out double MaxValue, int dof)
        {
            double Min;

            List<double> disps_for_comb = new List<double>();
            List<double> disps_for_comb2 = new List<double>();

            double[] MinVals;
            double[] MaxVals;

            foreach (var item in comb.Items)
            {
                if (item.type == LoadCombinationItem_Type.LoadCase)
                {
                    var lcombitem = (LoadCaseWithFactor)item;
                    GetDisplacementsForLoadCase(lcombitem.LoadCaseName, out MinVals, out MaxVals, lcombitem.maxStep);
                    // Minima and maxima are kept in separate lists so the combination type is
                    // applied to each bound on its own.
                    GeneralLibrary.AddFactored(lcombitem.Factor, MinVals[dof - 1], MaxVals[dof - 1], disps_for_comb, disps_for_comb2);
                }
                else if (item.type == LoadCombinationItem_Type.LoadCombo)
                {
                    double v1, v2;
                    GetDisplacementsForLoadCombination(((LoadCombinationWithFactor)item).LoadCombination, out v1, out v2, dof);
                    GeneralLibrary.AddFactored(((LoadCombinationWithFactor)item).Factor, v1, v2, disps_for_comb, disps_for_comb2);
                }                    

            }

            //calculate minimum
            GeneralLibrary.Superposition(comb.Type, disps_for_comb, out Min, out MinValue);

            //calculate maximum
            GeneralLibrary.Superposition(comb.Type, disps_for_comb2, out MaxValue, out Min);
        }

        //!
        //! Returns minimum and maximum displacements (X,Y,RZ) for a given load combination
        //!
        public void GetDisplacementsForLoadCombination(LoadCombination comb, out double[] MinValues, out double[] MaxValues)
        {
            MinValues = new double[3];
            MaxValues = new double[3];

            for (int i = 1; i <= 3; i++)
            {
                GetDisplacementsForLoadCombination(comb, out MinValues[i - 1], out MaxValues[i - 1], i);
            }
        }
}

    [Serializable]
    class FloorDiaphragmResults
    {

        //! @param disp_x Store x displacement results
        public double[] disp_x;
        //! @param disp_y Store y displacement results
        public double[] disp_y;
        //! @param rot_z Store z rotation results
        public double[] rot_z;

        //!
        //! Constructor
        //!
        //! @param SolutionSteps    number of step results to store
        public FloorDiaphragmResults(int SolutionSteps)
        {
            disp_x = new double[SolutionSteps];
            disp_y = new double[SolutionSteps];
            rot_z = new double[SolutionSteps];
        }
    }
}
