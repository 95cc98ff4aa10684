using System;
using System.Collections.Generic;
using System.Linq;

namespace MathLib
{
    /// <summary>
    /// Column vector of doubles. The array is shared with the caller when built from double[], so
    /// changes made through either reference show up in both. Indexing in several methods is
    /// 1-based with "i - 1" access.
    /// </summary>
    [Serializable]
    class Matrix1d : ICloneable
	{
		#region Fields

		public double[] matrix;

		public int rows
		{
			get
			{
				// Throws if matrix is null. An empty array gives zero rows.
				return this.matrix.GetLength(0);
			}
		}

		public int columns
		{
			get
			{
				return 1;
			}
		}

		#endregion
		#region Constructors

		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="m">1d-Array from a Column-Matrix</param>
		public Matrix1d(double[] m)
		{
			this.matrix = m;
		}

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="ar">Values of the Column-Matrix</param>
        public Matrix1d(List<double> ar)
        {
            // Copies the list, so later changes to the list do not reach this vector.
            this.matrix = new double [ar.Count];

            for (int i = 0; i < ar.Count; i++)
            {
                this.matrix[i] = ar[i];
            }
        }

		#endregion

		#region Methods

        /// <summary>
        /// Returns true for an empty vector. Each element is compared by absolute value, so a
        /// tolerance of 0 accepts only exact zeros.
        /// </summary>
        public bool IsZero(double Tolerance)
        {
            for (int i = 1; i <= this.rows; i++)
            {
                if (Math.Abs(this.matrix[i - 1]) > Tolerance)
                {
                    return false;
                }
            }
            return true;
        }

		/// <summary>
		/// Command which will insert the specified value at the specified index,
		/// moving up all the elements starting at the specified index by one
		/// space and growing this.matrix by one element
		/// </summary>
		/// <param name="index">The index at which to insert the value.</param>
		/// <param name="value">The value to insert</param>
		public void InsertElementAt(int index, double value)
		{
			double[] newMatrix = new double[this.rows + 1];
            // Becomes 1 once the insertion slot has been passed, so later slots read from one
            // position earlier in the old array. Example: inserting 9 at index 1 into [a,b] gives
            // [a,9,b].
            int bufffer = 0;

            for (int i = 0; i < this.rows + 1; i++)
            {
                if (i != index)
                {
                    // Index must lie in 0..rows. A larger index reads past the old array and
                    // throws IndexOutOfRangeException.
                    newMatrix[i] = this.matrix[i - bufffer];
                }
                else 
                {
                    bufffer = 1;
                }
            }

			newMatrix[index] = value;

			this.matrix = newMatrix;
		}

        /// <summary>
        /// Sum of absolute values. Example: [3,-4] gives 7.
        /// </summary>
        public double GetNorm1()
        {
            double NonDiagonalNorm = 0;
            foreach (double d in this.matrix)
            {
                NonDiagonalNorm += System.Math.Abs(d);
            }
            return NonDiagonalNorm;
        }

        /// <summary>
        /// Euclidean length. Example: [3,-4] gives 5.
        /// </summary>
        public double GetNorm2()
        {
            double NonDiagonalNorm = 0;
            foreach (double d in this.matrix)
            {
                NonDiagonalNorm += (d * d);
            }
            return System.Math.Sqrt(NonDiagonalNorm);
        }

        #endregion

        #region Static Methods

        /// <summary>
        /// Operator Overload for the addition from two Matrix1d
        /// </summary>
        /// <param name="M1">First Matrix</param>
        /// <param name="M2">Second Matrix</param>
        /// <returns>Matrix1d</returns>
        public static Matrix1d operator +(Matrix1d M1, Matrix1d M2)
        {
            // Length comes from M1 alone. M2 must have at least as many rows, and extra rows in M2
            // are ignored.
            int rows = M1.rows;
            double[] matrix = new double[rows];

            for (int i = 0; i < rows; i++)
            {
                // The zero branches give the same value as plain addition. They only skip an
                // arithmetic step.
                if (M1.matrix[i] == 0)
                {
                    matrix[i] = M2.matrix[i];
                }
                else if (M2.matrix[i] == 0)
                {
                    matrix[i] = M1.matrix[i];
                }
                else
                {
                    matrix[i] = (M1.matrix[i] + M2.matrix[i]);
                }
            }

            return new Matrix1d(matrix);
        }

        /// <summary>
        /// Operator Overload for the subtraction from two Matrix1d
        /// </summary>
        /// <param name="M1">First Matrix</param>
        /// <param name="M2">Second Matrix</param>
        /// <returns>Matrix1d</returns>
        public static Matrix1d operator -(Matrix1d M1, Matrix1d M2)
        {
            // Result is M1 minus M2, with the length taken from M1.
            int rows = M1.rows;
            double[] matrix = new double[rows];

            for (int i = 0; i < rows; i++)
            {
                if (M1.matrix[i] == 0)
                {
                    matrix[i] = -M2.matrix[i];
                }
                else if (M2.matrix[i] == 0)
                {
                    matrix[i] = M1.matrix[i];
                }
                else
                {
                    matrix[i] = (M1.matrix[i] - M2.matrix[i]);
                }
            }

            return new Matrix1d(matrix);
        }

        /// <summary>
        /// Operator overload for the scalar multiplication from two 1-dim. Matrices
        /// </summary>
        /// <param name="M1">First Matrix</param>
        /// <param name="M2">Second Matrix</param>
        /// <returns>double</returns>
        public static double operator *(Matrix1d M1, Matrix1d M2)
        {
            int rows = M1.rows;
            double resMatrix = 0;

            for (int i = 0; i < rows; i++)
            {
                if (M1.matrix[i] != 0 && M2.matrix[i] != 0)
                {
                    resMatrix += (M1.matrix[i] * M2.matrix[i]);
                }
            }

            return resMatrix;
        }

		/// <summary>
		/// Multiplikation of two 1-dim. Matrices
		/// </summary>
		/// <returns>1-dim. Matrix (result)</returns>
		public static Matrix1d operator %(Matrix1d M1, Matrix1d M2)
		{
			int rows = M1.rows;
			Matrix1d res = new Matrix1d(new double[M1.rows]);

			for (int i = 1; i <= M1.rows; i++)
			{
				res.matrix[i - 1] = M1.matrix[i - 1] * M2.matrix[i - 1];
			}

			return res;
		}

		/// <summary>
		/// Operator Overload for the scalar multiplikation from a scalar and a 1-dim. Matrix
		/// </summary>
		/// <param name="d">Double multiplicator</param>
		/// <param name="M2">Matrix being multiplicated by the double</param>
		/// <returns>Matrix1d (result)</returns>
		public static Matrix1d operator *(double d, Matrix1d M2)
		{
			int rows = M2.rows;
			double[] matrix = new double[rows];

			for (int i = 0; i < rows; i++)
			{
				// Zero entries stay exactly 0 even when d is infinite or NaN, because they are
				// never multiplied.
				if (M2.matrix[i] != 0)
				{
					matrix[i] = d * M2.matrix[i];
				}
			}

			return new Matrix1d(matrix);
		}

		/// <summary>
		/// Operator Overload for the scalar multiplikation from a scalar and a 1-dim. Matrix
		/// </summary>
		/// <param name="M2">Matrix being multiplicated by the double</param>
		/// /// <param name="d">Double multiplicator</param>
		/// <returns>Matrix1d (result)</returns>
		public static Matrix1d operator *(Matrix1d M2, double d)
		{
			int rows = M2.rows;
			double[] matrix = new double[rows];

			for (int i = 0; i < rows; i++)
			{
				if (M2.matrix[i] != 0)
				{
					matrix[i] = d * M2.matrix[i];
				}
			}

			return new Matrix1d(matrix);
		}

        /// <summary>
        /// Operator overload for the dyadic Product from two 1-dim. Matrices
        /// </summary>
        /// <param name="M1">First Matrix</param>
        /// <param name="M2">Second Matrix</param>
        /// <returns>2-dim. Matrix (result)</returns>
        public static Matrix2d operator ^(Matrix1d M1, Matrix1d M2)
        {
            int n = M1.rows;
            int m = M2.rows;

            double[,] matrix = new double[n, m];

            for (int i = 0; i < n; i++)
            {
                for (int j = 0; j < m; j++)
                {
                    if (M1.matrix[i] != 0 && M2.matrix[j] != 0)
                    {
                        matrix[i, j] = M1.matrix[i] * M2.matrix[j];
                    }
                }
            }

            return new Matrix2d(matrix);
        }

        /// <summary>
        /// Operator overload to multiply a SparseMatrix with a one dimensional Matrix from the right.
        /// </summary>
        /// <param name="M1"> The Sparse Matrix </param>
        /// <param name="M2"> The Matrix to be multiplied with the Sparse Matrix </param>
        /// <returns> Result of the Multiplikation </returns>
        public static Matrix1d operator *(SparseMatrix M1, Matrix1d M2)
        {
            // An empty index list returns null rather than an empty vector.
            if (M1.maxA.Count == 0) { return null; }

            int rows = M1.TotalRows;
            double[] A = M2.matrix;
            double[] C = new double[rows];

            // Jump to the simpler method, when the Sparse Matrix holds only its diagonal
            if (M1.maxA[M1.maxA.Count - 1] == rows - 1)
            {
                for (int i = 1; i <= rows; i++)
                {
                    C[i - 1] = M1.A[i - 1] * A[i - 1];
                }
            }
            else
            {
                /* STEP 1
                 * DIAGONAL AND UPPER PART OF THE SPARSE STIFFNESS MATRIX
                 */
                for (int j = 1; j <= rows; j++)
                {
                    int Start = M1.maxA[j - 1];
                    int End;
                    // The column end comes from the next column's diagonal index. The last column
                    // has no successor, so ColumnHeight gives its length.
                    if (((j + 1) - 1) < rows)
                    {
                        End = M1.maxA[(j + 1) - 1] - 1;
                    }
                    else
                    {
                        End = Start + (M1.ColumnHeight(rows - 1)) - 1;
                    }
                    // K starts one past j and moves up one row for each stored entry. The first
                    // entry (the diagonal) therefore lands in row j.
                    int K = j + 1;
                    double BufferA = A[j - 1];

                    for (int i = Start; i <= End; i++)
                    {
                        // Adds the contribution of column j times x[j] to rows j, j-1 and so on,
                        // covering the diagonal and upper part.
                        K = K - 1;
                        C[K - 1] = C[K - 1] + M1.A[i] * BufferA;
                    }
                }

                /* STEP 2, LOOK AT THE LOWER TRIANGULARIZED PART
                 */
                if (rows > 1)
                {
                    for (int j = 2; j <= rows; j++)
                    {
                        // Skips the diagonal so it is not counted twice. The same stored entries
                        // now act as row j of the lower triangle, dotted with x.
                        int Start = M1.maxA[j - 1] + 1;
                        int End;
                        if (((j + 1) - 1) < rows)
                        {
                            End = M1.maxA[(j + 1) - 1] - 1;
                        }
                        else
                        {
                            // One less than in step 1, because Start was already moved past the
                            // diagonal.
                            End = Start - 1 + (M1.ColumnHeight(rows - 1)) - 1;
                        }


                        // A column that holds only its diagonal has no off-diagonal entries to
                        // add.
                        if ((End - Start) >= 0)
                        {
                            int K = j;
                            double Buffer = 0;

                            for (int i = Start; i <= End; i++)
                            {
                                K = K - 1;
                                Buffer = Buffer + M1.A[i] * A[K - 1];
                            }

                            C[j - 1] = C[j - 1] + Buffer;
                        }
                    }
                }
            }
            return new Matrix1d(C);
        }

        /// <summary>
        /// Operator overload to multiply a one dimensional Matrix with a SparseMAtrix from the left.
        /// </summary>
        /// <param name="M1"> The Matrix to be multiplied with the Sparse Matrix </param>
        /// <param name="M2"> The Sparse Matrix </param>
        /// <returns> Result Matrix </returns>
        public static Matrix1d operator *(Matrix1d M1, SparseMatrix M2) { return M2 * M1; }

        #endregion

        #region ICloneable Members

        public Object Clone()
        {
            Matrix1d newMatrix =
                new MathLib.Matrix1d((double[])this.matrix.Clone());

            return newMatrix;
        }

        #endregion
    }
}
