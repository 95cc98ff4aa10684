/*
 * Finds the lowest natural modes of the K, M pair by subspace iteration, then derives periods,
 * participation factors and effective masses. K, M and the six influence vectors must be set
 * before FindModes is called. FindModes then fills Modes, Eigenvalues, Periods, the effective-mass
 * arrays and Ln. Each pass back-substitutes with a factored clone of K and passes the projected
 * matrices to Jacobi, which solves the small generalized problem and returns mass-normalized
 * vectors. Progress lines are sent through the AnalysisInfo event.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using MathLib;

namespace Frame3D
{
    [Serializable()]
    class ModalAnalysis
    {
        public SparseMatrix K;
        public SparseMatrix M;
        /// <summary>
        /// Clamped copy of the requested count; it is also the number of columns in the trial
        /// subspace.
        /// </summary>
        private int NrOfModesToFind;

        /// <summary>
        /// One influence vector per global direction; each must be dof long, since it is multiplied
        /// by M to form M·r.
        /// </summary>
        public Matrix1d InflVectorUX;
        public Matrix1d InflVectorUY;
        public Matrix1d InflVectorUZ;
        public Matrix1d InflVectorRX;
        public Matrix1d InflVectorRY;
        public Matrix1d InflVectorRZ;

        /// <summary>
        /// Squared circular frequencies, in ascending order once FindModes finishes.
        /// </summary>
        public Matrix1d Eigenvalues;

        /// <summary>
        /// One dof-long column per mode, in the same order as Eigenvalues.
        /// </summary>
        public Matrix2d Modes;

        public double[] Periods;

        int dof;

        public double[] EffectiveMassTX;
        public double[] EffectiveMassTY;
        public double[] EffectiveMassTZ;
        public double[] EffectiveMassRX;
        public double[] EffectiveMassRY;
        public double[] EffectiveMassRZ;

        /// <summary>
        /// Participation factors for the three translations only: row 0 is X, row 1 is Y and row 2
        /// is Z, with one column per mode.
        /// </summary>
        public double[,] Ln;

        public delegate void ChangedEventHandler(string info);

        /// <summary>
        /// Handlers are excluded from serialization, so a deserialized object starts with none
        /// attached.
        /// </summary>
        [field: NonSerialized()]
        public event ChangedEventHandler AnalysisInfo;

        private void OnAnalysisInfo(string info)
        {
            // Raises AnalysisInfo only when a handler is attached.
            if (AnalysisInfo != null)
            {
                AnalysisInfo(info);
            }
        }

        public void FindModes(int _NrOfModesToFind)
        {
            OnAnalysisInfo("Calculating modes");

			NrOfModesToFind = _NrOfModesToFind;

            dof = K.TotalRows;
            // The subspace width is clamped to 1..dof-1; requesting 10 modes with 6 DOFs gives 5.
            // With a width of 1, the alternating column built below overwrites the mass diagonal
            // in column 0.
            NrOfModesToFind = Math.Max(1, Math.Min(NrOfModesToFind, dof - 1));

            //Calculate Matrix M*
            double[,] MstarArray = new double[dof, NrOfModesToFind];

            //Find Frequency quotients
            List<double> lamdaM = new List<double>();
            for (int i = 1; i <= dof; i++)
            {
                double value;
                // Diagonal stiffness-to-mass ratio for each DOF. A DOF with neither term, or with
                // mass at most 1e-10, gets 1.0 so that no division by zero or near-zero mass
                // occurs.
                if (K.getElementAt(i - 1, i - 1) == 0 && M.getElementAt(i - 1, i - 1) == 0)
                {
                    value = 1.0;
                }
                else if (M.getElementAt(i - 1, i - 1) <= 1e-10)
                {
                    value = 1.0;
                }
                else
                {
                    value = K.getElementAt(i - 1, i - 1) / M.getElementAt(i - 1, i - 1);
                }
                lamdaM.Add(value);
            }
            //Sort ascending, Store indices
            List<int> sortIndices = new List<int>();
            for (int i = 1; i <= dof; i++)
            {
                sortIndices.Add(i);
            }
            // Insertion sort of the ratios in ascending order, moving the 1-based DOF numbers in
            // sortIndices along with them.
            for (int j = 1; j <= lamdaM.Count - 1; j++)
            {
                double value = lamdaM[j];
                int SortIndxValue = sortIndices[j];
                int i = j - 1;
                while (i >= 0 && lamdaM[i] > value)
                {
                    lamdaM[i + 1] = lamdaM[i];
                    sortIndices[i + 1] = sortIndices[i];
                    i--;
                }
                lamdaM[i + 1] = value;
                sortIndices[i + 1] = SortIndxValue;
            }

            for (int i = 1; i <= dof; i++)
                MstarArray[i - 1, 0] = M.getElementAt(i - 1, i - 1); //The first Column of Mstar must be the diagonal of the M matrix

            // Columns 2 to width-1 get a unit entry at the DOFs with the smallest ratios. With
            // width 4, column index 1 gets the lowest-ratio DOF and column index 2 the next one.
            for (int i = 2; i <= NrOfModesToFind - 1; i++)
            {
                int index = sortIndices[i - 2];
                MstarArray[index - 1, i - 1] = 1.0;
            }

            for (int i = 1; i <= dof; i++)
            {
                // The last column alternates in sign and grows linearly; with 4 DOFs it is -0.25,
                // 0.5, -0.75, 1.
                MstarArray[i - 1, NrOfModesToFind - 1] = Math.Pow(-1.0, i) * i / dof;
            }

            Matrix2d Mstar = new Matrix2d(MstarArray);

            //Iterate to find eigenvalues and eigenvectors
            bool OutLimits = false;
            double tol = 1e-12;
            int iter = 1;
            Matrix2d X = new Matrix2d(new double[dof, NrOfModesToFind]);
            Matrix1d W_new = null;
            Matrix2d Y_new = null;

            SparseMatrix LUK = (SparseMatrix)K.Clone();
			// K is factored once through its clone, and that factor is reused by every pass of the
			// loop.
			LUK.LDLDecomposition(0);
            while (OutLimits == false)
            {
                for (int i = 1; i <= NrOfModesToFind; i++)
                {
                    // Solves K·X = Mstar one column at a time.
                    Matrix1d XColumn = EquationSolver.BackSubstitution(LUK, Mstar.GetColumn(i - 1));

                    for (int j = 1; j <= dof; j++)
                        X.matrix[j - 1, i - 1] = XColumn.matrix[j - 1];
                }

                // Because K·X equals the old Mstar, Xᵀ·Mstar here is the projected stiffness XᵀKX.
                // Mstar may be replaced by M·X only after this line; the next product then gives
                // XᵀMX.
                Matrix2d K1 = X.Transpose() * Mstar;
                Mstar = M * X;
                Matrix2d M1 = X.Transpose() * Mstar;
                Jacobi(K1, M1, out Y_new, out W_new);
                // Mstar becomes M·X·Y, which is the right-hand side for the next pass.
                Mstar *= Y_new;

                // The pass counts as converged only when every mode's wi²/(Yi·Yi) lies within 1 ±
                // 1e-12; the while loop repeats until that holds.
                OutLimits = true;
                for (int i = 1; i <= NrOfModesToFind; i++)
                {
                    double wi = W_new.matrix[i - 1];
                    Matrix1d YiCol = Y_new.GetColumn(i - 1);
                    double wio = wi * wi / (YiCol * YiCol);
                    if (wio < 1.0 - tol || wio > 1.0 + tol)
                    {
                        OutLimits = false;
                        break;
                    }
                }
                iter++;
            }

            // Maps the subspace vectors back into the full dof-long space.
            Y_new = X * Y_new;

            bool StopSorting = true;
			do
			{
				StopSorting = false;
				// Bubble sort of the eigenvalues in ascending order, swapping the matching mode
				// columns with them.
				for (int i = 0; i <= W_new.rows - 2; i++)
				{
					if (W_new.matrix[i] > W_new.matrix[i + 1])
					{
                        //ascending order of the lowest eigenvalues
						double temp = W_new.matrix[i];
						W_new.matrix[i] = W_new.matrix[i + 1];
						W_new.matrix[i + 1] = temp;

                        for (int k = 1; k <= Y_new.rows; k++)
                        {
                            double temp2 = Y_new.matrix[k - 1, i];
                            Y_new.matrix[k - 1, i] = Y_new.matrix[k - 1, i + 1];
                            Y_new.matrix[k - 1, i + 1] = temp2;
                        }

						StopSorting = true;
					}
				}
			} while (StopSorting);

            Modes = Y_new;
            Eigenvalues = W_new;

            //Calculation of Periods
            Periods = new double[Modes.columns]; //Zero List instance

            for (int i = 1; i <= Modes.columns; i++)
            {
                // An eigenvalue of 100 gives wn = 10, T = 0.628 s and f = 1.592 Hz. A zero
                // eigenvalue would give an infinite period.
                double wn = Math.Sqrt(Eigenvalues.matrix[i - 1]);
                double T = 2 * Math.PI / wn;
                Periods[i - 1] = T;

                OnAnalysisInfo("Mode: " + i.ToString() + ", Period= " + Math.Round(T, 3).ToString()
                    + " sec, f= " + Math.Round(1 / T, 3).ToString() + " Hz");
            }

            //Effective Masses
            EffectiveMassTX = new double[Modes.columns];
            EffectiveMassTY = new double[Modes.columns];
            EffectiveMassTZ = new double[Modes.columns];
            EffectiveMassRX = new double[Modes.columns];
            EffectiveMassRY = new double[Modes.columns];
            EffectiveMassRZ = new double[Modes.columns];

            //Compute M * InflVector once per direction instead of once per mode
            Matrix1d MTX = M * InflVectorUX;
            Matrix1d MTY = M * InflVectorUY;
            Matrix1d MTZ = M * InflVectorUZ;
            Matrix1d MRX = M * InflVectorRX;
            Matrix1d MRY = M * InflVectorRY;
            Matrix1d MRZ = M * InflVectorRZ;

            Ln = new double[3, Modes.columns];

            for (int i = 1; i <= Modes.columns; i++)
            {
                Matrix1d Mode = Modes.GetColumn(i - 1);

                // Ln = φᵀ·M·r. Each column has unit φᵀMφ once Jacobi has diagonalized M1, so its
                // square is the effective mass without dividing by a modal mass.
                double LnTX = Mode * MTX;
                EffectiveMassTX[i - 1] = LnTX * LnTX;

                double LnTY = Mode * MTY;
                EffectiveMassTY[i - 1] = LnTY * LnTY;

                double LnTZ = Mode * MTZ;
                EffectiveMassTZ[i - 1] = LnTZ * LnTZ;

                double LnRX = Mode * MRX;
                EffectiveMassRX[i - 1] = LnRX * LnRX;

                double LnRY = Mode * MRY;
                EffectiveMassRY[i - 1] = LnRY * LnRY;

                double LnRZ = Mode * MRZ;
                EffectiveMassRZ[i - 1] = LnRZ * LnRZ;

                Ln[0, i - 1] = LnTX;
                Ln[1, i - 1] = LnTY;
                Ln[2, i - 1] = LnTZ;
            }
        }

        //Calculates eigenvalues(wi)^2 and eigenvectors (Yi) for A*Y=W*Y
        //Theory is taken from Structural Mechanics, Computer Based Analysis of Framed Structures by Dr N.D. Martha page 280

        //Jacobi iterations are used to find eigenvalues for such
        //a system. Each Diagonalization uses a tridiagonal matrix
        //B in the form:
        //B(i,:) = [Bi-2 Ai Ci]
        //for this special tridiagonal matrix (Backhouse, 1988) calls
        //this method LR.

        private void Jacobi(Matrix2d _K, Matrix2d _M, out Matrix2d Modes, out Matrix1d Eigenvalues)
        {
            int n = _K.rows;
            // Works on clones of the arrays, so _K and _M keep their values.
            double[,] K = (double[,])_K.matrix.Clone();
            double[,] M = (double[,])_M.matrix.Clone();
            double[,] modes = new double[n, n];
            double[] eigenvalues = new double[n];
            // The out parameters are assigned before any early return below, so the caller always
            // receives them.
            Modes = new Matrix2d(modes);
            Eigenvalues = new Matrix1d(eigenvalues);

            double[] oldEigenvalues = new double[n];
            double tol = 1e-12; //Convergence number (Jacobi does not iterate to infinity)
            // At most 15 sweeps are made.
            int Max = 15;

            //Find initial eigenvalues... with no rotations
            //Initial eigenvalues
            for (int i = 1; i <= n; i++)
            {
                // A non-positive diagonal term stops the method at once, before any rotation.
                if (K[i - 1, i - 1] <= 0.0 || M[i - 1, i - 1] <= 0.0)
                {
                    return;
                }

                oldEigenvalues[i - 1] = K[i - 1, i - 1] / M[i - 1, i - 1];
                eigenvalues[i - 1] = oldEigenvalues[i - 1];
            }

            //start with an identity matrix (eigenvectors)
            for (int i = 1; i <= n; i++)
            {
                for (int j = 1; j <= n; j++)
                {
                    modes[i - 1, j - 1] = 0.0;
                }

                modes[i - 1, i - 1] = 1.0;
            }

            int iter = 0;
            int limit = n - 1;
            double eps1 = 0.0;

            while (iter < Max)
            {
                // The sweep threshold is eps1 = 0.01^(2·iter): 1e-4 in sweep 1 and 1e-8 in sweep
                // 2, so later sweeps also rotate weaker couplings.
                iter += 1;

                //Accuracy for eigenvalues
                eps1 = Math.Pow(0.01, (double)(2 * iter));

                //Start Eigenvalue Analysis.
                for (int i = 1; i <= limit; i++)
                {
                    for (int j = i + 1; j <= n; j++)
                    {
                        // Coupling measure Kij²/(Kii·Kjj), with the same measure for M. The pair
                        // is rotated when either measure reaches eps1.
                        double tim = K[i - 1, j - 1] / K[i - 1, i - 1] * (K[i - 1, j - 1] / K[j - 1, j - 1]);
                        double tem = M[i - 1, j - 1] / M[i - 1, i - 1] * (M[i - 1, j - 1] / M[j - 1, j - 1]);

                        if (!(tim < eps1) || !(tem < eps1))
                        {
                            // a1, b1 and c1 are the coefficients of the quadratic whose roots give
                            // the rotation factors. A negative discriminant d1 ends the method
                            // with the current values.
                            double b1 = K[j - 1, j - 1] * M[i - 1, j - 1] - M[j - 1, j - 1] * K[i - 1, j - 1];
                            double c1 = K[i - 1, i - 1] * M[i - 1, j - 1] - M[i - 1, i - 1] * K[i - 1, j - 1];
                            double a1 = K[i - 1, i - 1] * M[j - 1, j - 1] - K[j - 1, j - 1] * M[i - 1, i - 1];
                            double temp = K[j - 1, j - 1] * M[j - 1, j - 1];
                            double b = a1 / temp;
                            double c = b1 / temp;
                            double d = c1 / temp;
                            double d1 = (b * b + 4 * c * d) / 4;

                            if (d1 < 0.0)
                            {
                                return;
                            }

                            double r1 = temp * Math.Sqrt(d1);
                            double s1 = a1 / 2 + r1;
                            double s2 = a1 / 2 - r1;

                            double temp2 = s1;
                            // The root with the larger magnitude becomes the divisor, which keeps
                            // f and g away from division by a small number.
                            if (Math.Abs(s2) > Math.Abs(s1))
                            {
                                temp2 = s2;
                            }

                            double f, g;

                            // When both roots are zero, f is set to 0 and g comes from the
                            // stiffness ratio alone.
                            if (temp2 == 0.0)
                            {
                                f = 0.0;//Protection against false values.
                                g = -K[i - 1, j - 1] / K[j - 1, j - 1];
                            }
                            else
                            {
                                f = b1 / temp2;
                                g = -c1 / temp2;
                            }
                            
                            double ki, mi;
                            // With n = 2 there are no entries outside the i, j block, so the
                            // updates below are skipped.
                            if (n - 2 != 0)
                            {
                                int k = i + 1;
                                int l = i - 1;
                                int m = j + 1;
                                int p = j - 1;

                                // The three loops apply the transform to the upper-triangle
                                // entries in columns i and j above row i, in rows i and j to the
                                // right of column j, and in the band between i and j. This keeps
                                // only the upper triangle current.
                                if (l - 1 >= 0)
                                {
                                    for (int q = 1; q <= l; q++)
                                    {
                                        ki = K[q - 1, i - 1];
                                        mi = M[q - 1, i - 1];
                                        double kj = K[q - 1, j - 1];
                                        double mj = M[q - 1, j - 1];

                                        K[q - 1, i - 1] = ki + g * kj;          //Elements k=1,i-1
                                        M[q - 1, i - 1] = mi + g * mj;          //Elements k=1,i-1
                                        K[q - 1, j - 1] = kj + f * ki;          //Elements k=1,i-1
                                        M[q - 1, j - 1] = mj + f * mi;          //Elements k=1,i-1
                                    }
                                }

                                if (m - n <= 0.0)
                                {
                                    for (int p1 = m; p1 <= n; p1++)
                                    {
                                        ki = K[i - 1, p1 - 1];
                                        mi = M[i - 1, p1 - 1];
                                        double kj = K[j - 1, p1 - 1];
                                        double mj = M[j - 1, p1 - 1];

                                        K[i - 1, p1 - 1] = ki + g * kj;             //Elements k=j+1,n
                                        M[i - 1, p1 - 1] = mi + g * mj;             //Elements k=j+1,n
                                        K[j - 1, p1 - 1] = kj + f * ki;             //Elements k=j+1,n
                                        M[j - 1, p1 - 1] = mj + f * mi;             //Elements k=j+1,n
                                    }
                                }

                                if (k - p <= 0.0)
                                {
                                    for (int row = k; row <= p; row++)
                                    {
                                        ki = K[i - 1, row - 1];
                                        mi = M[i - 1, row - 1];
                                        double kj = K[row - 1, j - 1];
                                        double mj = M[row - 1, j - 1];

                                        K[i - 1, row - 1] = ki + g * kj;            //Elements k=i+1,j-1 
                                        M[i - 1, row - 1] = mi + g * mj;            //Elements k=i+1,j-1 
                                        K[row - 1, j - 1] = kj + f * ki;            //Elements k=i+1,j-1 
                                        M[row - 1, j - 1] = mj + f * mi;            //Elements k=i+1,j-1 
                                    }
                                }
                            }

                            //Calculate i,i and j,j
                            double kjj, mjj;
                            double kii, mii;
                            // The old diagonal terms are captured first, and K[i,j] and M[i,j] are
                            // read before being zeroed, because all four new diagonal values need
                            // the entries from before the rotation.
                            kjj = K[j - 1, j - 1];    //Element j,j
                            mjj = M[j - 1, j - 1];    //Element j,j
                            kii = K[i - 1, i - 1];    //Element i,i
                            mii = M[i - 1, i - 1];    //Element i,i

                            K[j - 1, j - 1] = kjj + 2 * f * K[i - 1, j - 1] + f * f * kii; //New element j,j
                            M[j - 1, j - 1] = mjj + 2 * f * M[i - 1, j - 1] + f * f * mii; //New element j,j
                            K[i - 1, i - 1] = kii + 2 * g * K[i - 1, j - 1] + g * g * kjj; //New element i,i
                            M[i - 1, i - 1] = mii + 2 * g * M[i - 1, j - 1] + g * g * mjj; //New element i,i
                            K[i - 1, j - 1] = 0.0f;                 //New element i,j
                            M[i - 1, j - 1] = 0.0f;                 //New element i,j

                            //Modify eigenvectors according to above Transformations
                            for (int s = 1; s <= n; s++)
                            {
                                // The same f, g transform is applied to the eigenvector columns,
                                // so they accumulate every rotation.
                                double temp3 = modes[s - 1, i - 1];
                                double temp4 = modes[s - 1, j - 1];

                                modes[s - 1, i - 1] = temp3 + g * temp4;      //vector(s,i) new vector X(s,i)
                                modes[s - 1, j - 1] = temp4 + f * temp3;      //vector(s,j) new vector X(s,j)
                            }
                        }
                    }
                }

                //Calculate new Eigenvalues
                for (int i = 1; i <= n; i++)
                {
                    // A non-positive diagonal after a sweep also stops the method.
                    if (K[i - 1, i - 1] <= 0.0 || M[i - 1, i - 1] <= 0.0)
                    {
                        return;
                    }

                    eigenvalues[i - 1] = K[i - 1, i - 1] / M[i - 1, i - 1];
                }

                bool cont1 = false; //Continue unless Condition is met
                for (int i = 1; i <= n; i++)
                {
                    // Relative test: each eigenvalue may change by at most 1e-12 times its
                    // previous value.
                    double tol1 = tol * oldEigenvalues[i - 1];

                    if (Math.Abs(eigenvalues[i - 1] - oldEigenvalues[i - 1]) > tol1)
                    {
                        cont1 = true;
                        break;
                    }
                }

                if (!cont1)
                {
                    // Once the eigenvalues settle, every off-diagonal coupling must also be below
                    // tol² = 1e-24 for the method to finish; otherwise the sweeps continue.
                    eps1 = tol * tol;

                    for (int i = 1; i <= limit; i++)
                    {
                        for (int j = i + 1; j <= n; j++)
                        {
                            double tam = K[i - 1, j - 1] / K[i - 1, i - 1] * (K[i - 1, j - 1] / K[j - 1, j - 1]);
                            double tum = M[i - 1, j - 1] / M[i - 1, i - 1] * (M[i - 1, j - 1] / M[j - 1, j - 1]);

                            if (tam >= eps1 || tum >= eps1)
                            {
                                cont1 = true;
                            }

                            if (cont1)
                            {
                                break;
                            }
                        }

                        if (cont1)
                        {
                            break;
                        }
                    }

                    if (!cont1)
                    {
                        break;
                    }
                }

                for (int i = 1; i <= n; i++)
                {
                    // Saved after each sweep as the baseline for the next change test.
                    oldEigenvalues[i - 1] = eigenvalues[i - 1];
                }
            }

            //Store in upper triangular parts KM and MM
            for (int i = 1; i <= n; i++)
            {
                for (int j = 1; j <= n; j++)
                {
                    // Copies the upper triangle into the lower one; after this, only the diagonal
                    // of M is read.
                    K[j - 1, i - 1] = K[i - 1, j - 1];
                    M[j - 1, i - 1] = M[i - 1, j - 1];
                }
            }

            for (int j = 1; j <= n; j++)
            {
                // Dividing column j by √Mjj gives each vector unit generalized mass; for example,
                // Mjj = 4 halves the column.
                double sj = Math.Sqrt(M[j - 1, j - 1]);
                for (int i = 1; i <= n; i++)
                {
                    modes[i - 1, j - 1] /= sj;    //Scale the Eigenvectors
                }
            }
        }
    }
}
