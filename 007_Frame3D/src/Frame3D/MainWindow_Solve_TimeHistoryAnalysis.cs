/*
 * Builds the load vectors for a modal time-history analysis, one per mode and time step. For each
 * mode, CreateLoads projects the ground acceleration onto the mode and solves that mode as a
 * single-degree system with unit mass, stiffness phi·K·phi and damping 2·zeta·omega. It uses
 * Newmark's average-acceleration method, starting at rest. Each step's modal displacement is then
 * turned back into a nodal load vector. The public fields must be filled before CreateLoads is
 * called. TimeHistoryCase and TimeHistoryFunction hold a named case's settings and its
 * time/acceleration record.
 */
using MathLib;
using System;

namespace Frame3D
{
    [Serializable]
    class TimeHistoryAnalysis
    {
        public SparseMatrix K;
        public SparseMatrix M;
        public Matrix1d Periods;
        public Matrix2d Modes;
        public double zeta_n;
        public Matrix1d TH_A;
        public Matrix1d TH_t;
        public GroundMotionDirection direction;
        public Matrix1d InfluenceVector;
        public int free_dofs;
        public int steps;
        public double dt;
        private int NrModes;

        public double[,] Ln;

        //! 
        //! Costructor
        //! 

        //! @param _direction     The direction of the ground motion

        public TimeHistoryAnalysis(GroundMotionDirection _direction)
        {
            direction = _direction;
        }

        //!
        //! Create load vectors for timehistory analysis
        //! 
        //! @return   Returns the NrModes x steps load vectors
        public Matrix1d[,] CreateLoads()
        {
            NrModes = Modes.columns;

            // Indexed as [mode, step], both zero-based.
            Matrix1d[,] FinalActions = new Matrix1d[NrModes, steps];

            for (int i = 1; i <= NrModes; i++)
            {
                Matrix1d modei = (Matrix1d)Modes.GetColumn(i - 1);

                // Modal stiffness phi·K·phi, used as the single-degree stiffness and to scale the
                // nodal load.
                double kti = modei * K * modei;

                double irequency = 2 * Math.PI / Periods.matrix[i - 1];

                // Damping coefficient for a unit modal mass, 2·zeta·omega, where omega is 2π
                // divided by the period.
                double ci = zeta_n * 2 * 1 * irequency;

                double Li = 0;
                if (direction == GroundMotionDirection.UX) Li = Ln[0, i - 1];
                else if (direction == GroundMotionDirection.UY) Li = Ln[1, i - 1];
                else Li = Ln[2, i - 1];

                Matrix1d Lphi = Li * M * modei;

                Matrix1d nodala = new Matrix1d(new double[K.TotalRows]);

                Matrix1d AccelerationLoad = new Matrix1d(new double[steps]);

                for (int j = 1; j <= steps; j++)
                {
                    // Modal load at step j is phi·(-M·influence vector·ground acceleration),
                    // sampled at time (j-1)·dt; with dt 0.01, step 3 reads the record at t = 0.02.
                    AccelerationLoad.matrix[j - 1] = modei * (-1 * M * InfluenceVector * ReadTimeHistoryAccelerogram((j - 1) * dt));
                }

                double[] acc;
                double[] v;
                double[] d;

                // Unit mass, zero initial velocity and zero initial displacement; only the
                // displacement history d is used afterwards.
                SolveSDFSystemNewmarkMethod(kti, ci, 1, 0, 0, AccelerationLoad.matrix, dt, out acc, out v, out d);

                for (int j = 1; j <= steps; j++)
                {
                    // The modal displacement q, spread over the model as M * phi * q; times the
                    // modal stiffness omega^2 it is the static load that gives phi * q.
                    double U1 = d[j - 1];
                    Matrix1d NodalDisplTimesMasses = M * modei * U1;

                    for (int k = 1; k <= free_dofs; k++)
                    {
                        // Only the first free_dofs rows are written; the remaining rows of nodala
                        // stay zero.
                        nodala.matrix[k - 1] = NodalDisplTimesMasses.matrix[k - 1] * kti;
                    }

                    // nodala is reused for every step, so each stored entry is a clone; without
                    // it, every step would share one vector holding the last step's values.
                    FinalActions[i - 1, j - 1] = (Matrix1d)nodala.Clone();
                }
            }

            return FinalActions;
        }

        /// <summary>
        /// Linear interpolation of the accelerogram at time t, through Tools.LinearInterpolation.
        /// </summary>
        private double ReadTimeHistoryAccelerogram(double t)
        {
            return Tools.LinearInterpolation(TH_t.matrix, TH_A.matrix, t);
        }

        //! <summary>
        //! Newmark method for solving the time-history response of a Single Degree of Freedom System
        //! </summary>
        //! <param name="k">stiffness</param>
        //! <param name="c">damping</param>
        //! <param name="m">mass</param>
        //! <param name="InitialVelocity">Initial Velocity</param>
        //! <param name="InitialDisplacement">Initial Displacement</param>
        //! <param name="p">load values</param>
        //! <param name="dt">time step increment</param>
        private void SolveSDFSystemNewmarkMethod(double k, double c, double m, double InitialVelocity, double InitialDisplacement,
            double[] p, double dt ,out double[] Acceleration, out double[] Velocity, out double[] Displacement)
        {
            // gamma 1/2 and beta 1/4 give the constant average acceleration scheme.
            double gamma = 0.5;
            double beta = 0.25;

            // One result per load sample; the loop below takes totalsteps - 1 increments from the
            // initial state.
            int totalsteps = p.GetLength(0);
            Displacement = new double[totalsteps];
            Velocity = new double[totalsteps];
            Acceleration = new double[totalsteps];

            Displacement[0] = InitialDisplacement;
            Velocity[0] = InitialVelocity;
            // Initial acceleration from equilibrium at t = 0.
            Acceleration[0] = (p[0] - c * InitialVelocity - k * InitialDisplacement) / m;

            // Effective stiffness of the incremental form. Example: with m = 1 and dt = 0.01, the
            // mass term alone is 1/(0.25·0.0001) = 40000.
            double keff_p1 = (k + gamma * c / (beta * dt) + m / (beta * dt * dt));
            // Coefficients a and b weight the previous step's velocity and acceleration in the
            // effective load increment.
            double a = (m / (beta * dt) + gamma * c / beta);
            double b = m / (beta * 2) + dt * c * (gamma / (2 * beta) - 1);

            for (int i = 1; i <= totalsteps - 1; i++)
            {
                // These two locals hold the previous step's velocity and acceleration
                // respectively, which is what the increments below use.
                double prev_displacement = Velocity[i - 1];
                double prev_velocity = Acceleration[i - 1];

                // Displacement increment from the effective load increment divided by the
                // effective stiffness; the velocity and acceleration increments follow from it.
                double du = (p[i] - p[i - 1] + a * prev_displacement + b * prev_velocity) / keff_p1;
                double dv = gamma * du / (beta * dt) - gamma * prev_displacement / beta +
                                dt * prev_velocity * (1 - gamma / (2 * beta));
                double d6 = du / (beta * dt * dt) - prev_displacement / (beta * dt) -
                                prev_velocity / (2 * beta);


                // Each state is the previous state plus its increment.
                Acceleration[i] = Acceleration[i - 1] + d6;
                Velocity[i] = Velocity[i - 1] + dv;
                Displacement[i] = Displacement[i - 1] + du;
            }
        }
    }

    [Serializable]
    public class TimeHistoryCase
    {
        public string name;
        public GroundMotionDirection direction;
        public TimeHistoryFunction THFunction;
        public ModeComboType Type;

        public int steps;
        public double dt;

        internal double[] T;
        internal double zeta;
        internal int NrModes;

        public TimeHistoryCase(string _name, GroundMotionDirection _direction, ModeComboType _Type)
        {
            name = _name;
            direction = _direction;
            Type = _Type;
        }
    }

    [Serializable]
    public class TimeHistoryFunction
    {
        public string name;
        public double[] TH_t;
        public double[] TH_A;

        public TimeHistoryFunction(string _name)
        {
            name = _name;
        }
    }
}
