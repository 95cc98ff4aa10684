using System;

namespace MathLib
{
    class EquationSolver
    {
        /// <summary>
        /// Solves a linear equation system.
        /// </summary>
        /// <param name="_A">Coefficient Matrix.</param>
        /// <param name="_B">Result Array.</param>
        /// <returns>A Matrix1d containing the solutions.</returns>
        public static Matrix1d LinearSolve(Matrix2d _A, Matrix1d _B)
        {
            // Works on copies, so the caller's matrix and right-hand side are left unchanged. A is
            // assumed square, with B the same length.
            double[,] A = ((Matrix2d)_A.Clone()).matrix; // Coefficient Matrix
            double[] B = ((Matrix1d)_B.Clone()).matrix; // Result Array

            int n = A.GetLength(0); // row count of coefficient matrix

            double[] temp = new double[n]; // temporary Array
            double temp2;
            double[] Sol = new double[n]; // solution Array

            // operation: Get triangle Matrix
            for (int i = 0; i <= n - 2; i++)
            {
                int j = i;

                // get max A[,i] value in column i =>A[j,i]
                for (int k = i; k <= n - 1; k++)
                {
                    // Partial pivoting: chooses the row with the largest absolute value in column
                    // i, which keeps the multipliers r at magnitude 1 or less.
                    if (Math.Abs(A[k, i]) > Math.Abs(A[j, i]))
                    {
                        j = k;
                    }
                }
                // check solveability
                if (A[j, i] == 0)
                {
                    throw new Exception("Error while trying to inverse Stiffness Matrix, please check that the model is not a mechanism.");
                }

                // save if bigger Element found, swap row i with row k
                if (A[j, i] != 0 && j != i)
                {
                    // Matrix A
                    for (int k = 0; k < n; k++)
                    {
                        // save row i in temp
                        temp[k] = A[i, k];
                        // write row k in row i
                        A[i, k] = A[j, k];
                        // write temp in row k
                        A[j, k] = temp[k];
                    }
                    // Array B
                    temp2 = B[i];
                    B[i] = B[j];
                    B[j] = temp2;
                }

                // calc. of triangle based on the gaussian algorithm
                for (int k = i + 1; k <= n - 1; k++)
                {
                    // Column i below the pivot is never written back to zero. Back substitution
                    // reads only the upper part, so those stale values are never used.
                    double r = A[k, i] / A[i, i];
                    for (int l = i + 1; l <= n - 1; l++)
                    {
                        A[k, l] = A[k, l] - r * A[i, l];
                    }
                    B[k] = B[k] - r * B[i];
                }
            }//end for i++

            // The loop above never checks the last pivot. For n = 1 the loop does not run, and
            // this is the only check.
            if (A[n - 1, n - 1] == 0)
            {
                throw new Exception("Error while trying to inverse Stiffness Matrix, please check that the model is not a mechanism.");
            }

            // last solution
            Sol[(n - 1)] = B[(n - 1)] / A[n - 1, n - 1];

            // Calculation of Solutions Array, based on the indusctive algorithm
            for (int i = n - 2; i >= 0; i--)
            {
                double sum = 0;
                for (int k = (i + 1); k <= n - 1; k++)
                {
                    sum += A[i, k] * Sol[k];
                }
                Sol[i] = (B[i] - sum) / A[i, i];
            } //end for i--  ;  Solutions Array Calculated

            //return results
            return new Matrix1d(Sol);

        }//end LinearSolve

        /// <summary>
        /// Compute CHOLESKY-decomposition of a matrix (_A = LL^T)
        /// </summary>
        /// <param name="_A">Constant 2-dim. Matrix (in Row-Packed Format)</param>
        /// <returns>Cholesky-decomposed matrix (CHOLESKY-factors in the lower triangle)</returns>
        public static Matrix2d CholeskyDecomposition(Matrix2d _A)
        {

            // Expects a symmetric positive definite matrix and reads only its lower triangle. The
            // upper triangle of the result keeps the input values.
            Matrix2d A = (Matrix2d)_A.Clone();

            int n = A.columns;
            int i, k;

            for (k = 1; k <= n; k++)
            {
                int k1 = k - 1;
                int k2 = k + 1;
                double lkk = 0.0;
                if (k != 1)
                {
                    for (i = 1; i <= k1; i++)
                    {
                        lkk += A.matrix[k - 1, i - 1] * A.matrix[k - 1, i - 1];
                    }
                }
                // A non-positive value under the root gives NaN with no exception, and the NaN
                // spreads into later factors.
                A.matrix[k - 1, k - 1] = Math.Sqrt(A.matrix[k - 1, k - 1] - lkk);

                if (k != n)
                {
                    for (i = k2; i <= n; i++)
                    {
                        lkk = 0.0;
                        if (k != 1)
                        {
                            for (int m = 1; m <= k1; m++)
                            {
                                lkk = lkk + A.matrix[k - 1, m - 1] * A.matrix[i - 1, m - 1];
                            }
                        }
                        // Column k of L below the diagonal: subtracts the dot product of rows i
                        // and k over the earlier columns, then divides by L[k,k].
                        A.matrix[i - 1, k - 1] = (A.matrix[i - 1, k - 1] - lkk) / A.matrix[k - 1, k - 1];
                    }
                }
            }//end for k

            return A;
        }

        /// <summary>
        /// Solves a equation system
        /// </summary>
        /// <param name="_A">Constant 2-dim. Coefficient Matrix (in Row-Packed Format)</param>
        /// <param name="_B">Constant 1-dim. Result Matrix</param>
        /// <returns>1-dim. Matrix with the solutions</returns>
        public static Matrix1d CholeskySolve(Matrix2d _A, Matrix1d _B)
        {
            Matrix1d B = (Matrix1d)_B.Clone();
            Matrix2d A_CD = EquationSolver.CholeskyDecomposition(_A);

            int i;
            int n = A_CD.columns;

            //Vorwärtseinsetzung
            B.matrix[0] = B.matrix[0] / A_CD.matrix[0, 0];
            for (i = 2; i <= n; i++)
            {
                int i1 = i - 1; ;
                double sum = 0;
                for (int j = 1; j <= i1; j++)
                {
                    sum = sum + A_CD.matrix[i - 1, j - 1] * B.matrix[j - 1];
                }
                B.matrix[i - 1] = (B.matrix[i - 1] - sum) / A_CD.matrix[i - 1, i - 1];

            }

            //Rückwärtseinsetzung
            int n1 = n - 1;

            B.matrix[n - 1] = B.matrix[n - 1] / A_CD.matrix[n - 1, n - 1];

            for (int j = 1; j <= n1; j++)
            {
                int i1 = n - j;
                int i2 = i1 + 1;
                double sum = 0.0;
                for (int k = i2; k <= n; k++)
                {
                    sum = sum + A_CD.matrix[k - 1, i1 - 1] * B.matrix[k - 1];
                }
                B.matrix[i1 - 1] = (B.matrix[i1 - 1] - sum) / A_CD.matrix[i1 - 1, i1 - 1];
            }

            return B;
        }

        /// <summary>
        /// Using backward pass vector through the Sparse LDL^T Matrix return R Matrix
        /// </summary>
        /// <param name="LDLSpMatrix">LDL^T Decomposed Matrix</param>
        /// <param name="R">Result vector</param>
        /// <returns>U: results of solved linear algebraic system</returns>
        public static Matrix1d BackSubstitution(SparseMatrix LDLSpMatrix, Matrix1d R)
        {
            SparseMatrix LDL = LDLSpMatrix;
            int Rows = LDLSpMatrix.TotalRows;

			// FIRST STEP
			for (int i = 1; i <= Rows; i++)
			{
				// Skips the diagonal entry. The off-diagonal part of L is taken as having unit
				// diagonal.
				int maxAIndex = LDL.maxA[i - 1] + 1;
				int maxHIndex = LDL.maxA[i - 1] + LDL.ColumnHeight(i - 1) - 1;

				// implements the A Matrix from the sparse vector with the index maxA. 
				// From maxA to maxH while skipping the zeros
				if (maxHIndex - maxAIndex >= 0)
				{
					int k = i;
					double Buffer = 0;

					// k moves from row i-1 upward, matching the skyline order in storage.
					for (int j = maxAIndex; j <= maxHIndex; j++)
					{
						k = k - 1;
						Buffer = Buffer + LDL.A[j] * R.matrix[k - 1];
					}
					R.matrix[i - 1] = R.matrix[i - 1] - Buffer;
				}
				
			}

			// SECOND STEP
			for (int i = 1; i <= Rows; i++)
			{
				int maxAIndex = LDL.maxA[i - 1];
				// Divides by D, which is stored at the diagonal slot. A zero pivot gives infinity
				// or NaN with no exception.
				R.matrix[i - 1] = R.matrix[i - 1] / LDL.A[maxAIndex];
			}

			// THIRD STEP
			if (Rows > 1)
			{
				int i = Rows;

				// Runs from the last row to row 2. Each solved value is pushed into the rows above
				// it in the same column, so every row is final before it is used.
				for (int k = 2; k <= Rows; k++)
				{
					int maxAIndex = LDL.maxA[i - 1] + 1;
					int maxHIndex = LDL.maxA[i - 1] + LDL.ColumnHeight(i - 1) - 1;

					if (maxHIndex - maxAIndex >= 0)
					{
						int j = i;

						for (int l = maxAIndex; l <= maxHIndex; l++)
						{
							j = j - 1;
							R.matrix[j - 1] = R.matrix[j - 1] - LDL.A[l] * R.matrix[i - 1];
						}
					}

					i = i - 1;
				}
			}

            //return results
            return R;
        }
    }
}
