/*
 * Builds the seismic load vectors for a response spectrum analysis, one vector per mode.
 * CreateLoads reads the public fields (K, M, Periods, Modes, Ln, the RS_T/RS_a spectrum table,
 * Diaphragms, DiaphragmEccentricityRatio and free_dofs), so they must be set before it is called.
 * For each mode, the mass-weighted mode shape is scaled by the participation factor and by the
 * spectral acceleration at that mode's period. The diaphragm rotation entries then get an extra
 * eccentricity moment. ResponseSpectrumCase and ResponseSpectrumFunction hold a named case's
 * settings and its period/acceleration table.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using MathLib;

namespace Frame3D
{
    [Serializable]
    class ResponseSpectrumAnalysis
    {
        public SparseMatrix K;
        public SparseMatrix M;
        public Matrix1d Periods;
        public Matrix2d Modes;
        public List<FloorDiaphragm> Diaphragms;
        public double zeta_n;
        public Matrix1d RS_a;
        public Matrix1d RS_T;
        public GroundMotionDirection direction; //!< The direction of the ground motion
        public double DiaphragmEccentricityRatio; //!< The eccentricity ratio of the floor diaphragms
        public Matrix1d InfluenceVector;
        public int free_dofs;
        private int NrModes;

        /// <summary>
        /// Participation factors by direction and mode: row 0 is used for UX, row 1 for UY and row
        /// 2 for any other direction; the column is the mode.
        /// </summary>
        public double[,] Ln;

        //! 
        //! Costructor
        //! 
        //! @param _direction     The direction of the ground motion

        public ResponseSpectrumAnalysis(GroundMotionDirection _direction)
        {
            direction = _direction;            
        }

        //!
        //! Create load vectors for response spectrum analysis
        //! 
        //! @return   Returns the TotalDOFs x NrModes
        public Matrix1d[] CreateLoads()
        {
            
            // The mode count is taken from the columns of Modes, so each column must be one mode
            // shape.
            NrModes = Modes.columns;
            
            Matrix1d[] FinalActions = new Matrix1d[NrModes];

            for (int i = 1; i <= NrModes; i++)
            {                
                Matrix1d modei = (Matrix1d)Modes.GetColumn(i - 1);

                double Li = 0;
                if (direction == GroundMotionDirection.UX) Li = Ln[0, i - 1];
                else if (direction == GroundMotionDirection.UY) Li = Ln[1, i - 1];
                else Li = Ln[2, i - 1];

                // Modal inertia load pattern: participation factor times mass matrix times mode
                // shape.
                Matrix1d Lphi = Li * M * modei;
                
                Matrix1d nodala = new Matrix1d(new double[K.TotalRows]);
                // Spectral acceleration read from the table at this mode's period.
                double Ai = ReadResponseSpectrum(Periods.matrix[i - 1]);

                // Only the first free_dofs rows receive the modal load; any rows after them stay
                // zero.
                for (int k = 1; k <= free_dofs; k++)
                {
                    nodala.matrix[k - 1] += Lphi.matrix[k - 1] * Ai;
                }

                foreach (var item in Diaphragms)
                {
                    // Eccentricity moment: the diaphragm's X force times the ratio times the floor
                    // depth in Y, and the Y force times the ratio times the width in X. Example: X
                    // force 100, ratio 0.05 and DeltaY 20 give -100; Y force 50 and DeltaX 30 give
                    // 75. The larger magnitude, 100, is used.
                    double posMomentY = Lphi.matrix[item.newLabels[0]] * Ai * (-DiaphragmEccentricityRatio) * item.DeltaY();
                    double posMomentX = Lphi.matrix[item.newLabels[1]] * Ai * (DiaphragmEccentricityRatio) * item.DeltaX();

                    double posMoment = Math.Max(Math.Abs(posMomentY), Math.Abs(posMomentX));

                    // The moment is added in the direction of the existing rotational load, so it
                    // always increases that load's magnitude; a zero entry takes the negative
                    // side.
                    if (nodala.matrix[item.newLabels[2]] > 0)
                        nodala.matrix[item.newLabels[2]] += posMoment;
                    else
                        nodala.matrix[item.newLabels[2]] -= posMoment;
                }

                FinalActions[i - 1] = nodala;
            }

            return FinalActions;
        }

        /// <summary>
        /// Linear interpolation over the period/acceleration table through
        /// Tools.LinearInterpolation.
        /// </summary>
        private double ReadResponseSpectrum(double T)
        {
            return Tools.LinearInterpolation(RS_T.matrix, RS_a.matrix, T);
        }                
    }

    [Serializable]
    public class ResponseSpectrumCase
    {
        public string name;
        public GroundMotionDirection direction;
        public ResponseSpectrumFunction RSFunction;
        public ModeComboType Type;
        public double DiaphragmEccentricityRatio;

        internal double[] T;
        internal double zeta;
        internal int NrModes;

        public ResponseSpectrumCase(string _name, GroundMotionDirection _direction, ModeComboType _Type)
        {
            name = _name;
            direction = _direction;
            Type = _Type;
        }
    }

    [Serializable]
    public class ResponseSpectrumFunction
    {
        public string name;
        public double[] RS_T;
        public double[] RS_A;

        public ResponseSpectrumFunction(string _name)
        {
            name = _name;
        }
    }
}
