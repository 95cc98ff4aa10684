using System;
using System.Collections.Generic;

namespace MathLib
{
    /// <summary>
    /// Dense matrix of doubles. The array is shared with the caller when built from double[,], so
    /// changes made through either reference show up in both.
    /// </summary>
    [Serializable]
    class Matrix2d : ICloneable
    {
        #region Fields

        public double[,] matrix;

        public int rows
        {
            get
            {
                return this.matrix.GetLength(0);
            }
        }

        public int columns
        {
            get
            {
                return this.matrix.GetLength(1);
            }
        }

        #endregion
        #region Constructors

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="m">2d-Array holding the matrix, [row, column]</param>
        public Matrix2d(double[,] m)
        {
            this.matrix = m;
        }

        #endregion

        #region Methods

        public Matrix2d Transpose()
        {
            double[,] res = new double[this.columns, this.rows];

            for (int i = 0; i < this.rows; i++)
            {
                for (int j = 0; j < this.columns; j++)
                {
                    res[j, i] = this.matrix[i, j];
                }
            }

            return new Matrix2d(res);
        }

        /// <summary>
        /// Inverse of a square matrix, column by column against the unit vectors. A singular
        /// matrix makes LinearSolve throw.
        /// </summary>
        public Matrix2d Inverse()
        {
            int n = this.rows;
            double[,] res = new double[n, n];

            for (int j = 0; j < n; j++)
            {
                Matrix1d e = new Matrix1d(new double[n]);
                e.matrix[j] = 1;

                Matrix1d x = EquationSolver.LinearSolve(this, e);
                for (int i = 0; i < n; i++)
                {
                    res[i, j] = x.matrix[i];
                }
            }

            return new Matrix2d(res);
        }

        /// <summary>
        /// Closed-form inverse of a 3x3 matrix: the adjugate divided by the determinant.
        /// </summary>
        public Matrix2d Inverse3x3()
        {
            double[,] a = this.matrix;
            double[,] res = new double[3, 3];

            res[0, 0] = a[1, 1] * a[2, 2] - a[1, 2] * a[2, 1];
            res[0, 1] = a[0, 2] * a[2, 1] - a[0, 1] * a[2, 2];
            res[0, 2] = a[0, 1] * a[1, 2] - a[0, 2] * a[1, 1];
            res[1, 0] = a[1, 2] * a[2, 0] - a[1, 0] * a[2, 2];
            res[1, 1] = a[0, 0] * a[2, 2] - a[0, 2] * a[2, 0];
            res[1, 2] = a[0, 2] * a[1, 0] - a[0, 0] * a[1, 2];
            res[2, 0] = a[1, 0] * a[2, 1] - a[1, 1] * a[2, 0];
            res[2, 1] = a[0, 1] * a[2, 0] - a[0, 0] * a[2, 1];
            res[2, 2] = a[0, 0] * a[1, 1] - a[0, 1] * a[1, 0];

            double det = a[0, 0] * res[0, 0] + a[0, 1] * res[1, 0] + a[0, 2] * res[2, 0];

            for (int i = 0; i < 3; i++)
            {
                for (int j = 0; j < 3; j++)
                {
                    res[i, j] /= det;
                }
            }

            return new Matrix2d(res);
        }

        /// <summary>
        /// Skyline storage of a square symmetric matrix with full column heights: column j starts
        /// at maxA[j] = j(j+1)/2 with its diagonal, and entry (i, j), i &lt;= j, sits at maxA[j] + j
        /// - i. Only the upper triangle is read.
        /// </summary>
        public SparseMatrix GetSparseMatrix()
        {
            int n = this.rows;
            SparseMatrix res = new SparseMatrix(n);
            res.maxA = new List<int>();
            int number = 0;
            for (int j = 0; j < n; j++)
            {
                res.maxA.Add(number);
                number += j + 1;
            }
            res.A = new List<double>(new double[number]);

            for (int j = 0; j < n; j++)
            {
                for (int i = 0; i <= j; i++)
                {
                    res.A[res.maxA[j] + j - i] = this.matrix[i, j];
                }
            }

            return res;
        }

        /// <summary>
        /// A copy of column j, so the caller may overwrite it.
        /// </summary>
        public Matrix1d GetColumn(int j)
        {
            double[] res = new double[this.rows];
            for (int i = 0; i < this.rows; i++)
            {
                res[i] = this.matrix[i, j];
            }
            return new Matrix1d(res);
        }

        /// <summary>
        /// Inserts a column at index and moves the later columns one place right. Entries 0 to
        /// rows-1 of the vector are used, so it may be longer than the column.
        /// </summary>
        public void InsertColumnAt(int index, Matrix1d column)
        {
            double[,] res = new double[this.rows, this.columns + 1];
            for (int i = 0; i < this.rows; i++)
            {
                for (int j = 0; j < this.columns + 1; j++)
                {
                    if (j < index)
                        res[i, j] = this.matrix[i, j];
                    else if (j == index)
                        res[i, j] = column.matrix[i];
                    else
                        res[i, j] = this.matrix[i, j - 1];
                }
            }
            this.matrix = res;
        }

        /// <summary>
        /// Inserts a row at index and moves the later rows one place down. Entries 0 to columns-1
        /// of the vector are used.
        /// </summary>
        public void InsertRowAt(int index, Matrix1d row)
        {
            double[,] res = new double[this.rows + 1, this.columns];
            for (int i = 0; i < this.rows + 1; i++)
            {
                for (int j = 0; j < this.columns; j++)
                {
                    if (i < index)
                        res[i, j] = this.matrix[i, j];
                    else if (i == index)
                        res[i, j] = row.matrix[j];
                    else
                        res[i, j] = this.matrix[i - 1, j];
                }
            }
            this.matrix = res;
        }

        /// <summary>
        /// Block of the rows in RowDOFs and the columns in ColumnDOFs, both 0-based.
        /// </summary>
        private Matrix2d GetBlock(List<int> RowDOFs, List<int> ColumnDOFs)
        {
            double[,] res = new double[RowDOFs.Count, ColumnDOFs.Count];
            for (int i = 0; i < RowDOFs.Count; i++)
            {
                for (int j = 0; j < ColumnDOFs.Count; j++)
                {
                    res[i, j] = this.matrix[RowDOFs[i], ColumnDOFs[j]];
                }
            }
            return new Matrix2d(res);
        }

        /// <summary>
        /// 0-based indices of the DOFs to eliminate ("e"), from the 1-based ReleasedDOFs, or of
        /// the DOFs to keep ("c"), in ascending order.
        /// </summary>
        private List<int> CondensationDOFs(List<int> ReleasedDOFs, bool eliminated)
        {
            List<int> res = new List<int>();
            for (int i = 1; i <= this.rows; i++)
            {
                if (ReleasedDOFs.Contains(i) == eliminated)
                {
                    res.Add(i - 1);
                }
            }
            return res;
        }

        public Matrix2d GetKee(List<int> ReleasedDOFs)
        {
            return GetBlock(CondensationDOFs(ReleasedDOFs, true), CondensationDOFs(ReleasedDOFs, true));
        }

        public Matrix2d GetKec(List<int> ReleasedDOFs)
        {
            return GetBlock(CondensationDOFs(ReleasedDOFs, true), CondensationDOFs(ReleasedDOFs, false));
        }

        public Matrix2d GetKce(List<int> ReleasedDOFs)
        {
            return GetBlock(CondensationDOFs(ReleasedDOFs, false), CondensationDOFs(ReleasedDOFs, true));
        }

        public Matrix2d GetKcc(List<int> ReleasedDOFs)
        {
            return GetBlock(CondensationDOFs(ReleasedDOFs, false), CondensationDOFs(ReleasedDOFs, false));
        }

        #endregion

        #region Static Methods

        public static Matrix2d operator *(Matrix2d M1, Matrix2d M2)
        {
            int n = M1.rows;
            int m = M2.columns;
            int l = M1.columns;
            double[,] res = new double[n, m];

            for (int i = 0; i < n; i++)
            {
                for (int k = 0; k < l; k++)
                {
                    double a = M1.matrix[i, k];
                    // Zero entries are skipped; most transformation matrices are block sparse.
                    if (a != 0)
                    {
                        for (int j = 0; j < m; j++)
                        {
                            res[i, j] += a * M2.matrix[k, j];
                        }
                    }
                }
            }

            return new Matrix2d(res);
        }

        public static Matrix1d operator *(Matrix2d M1, Matrix1d M2)
        {
            double[] res = new double[M1.rows];

            for (int i = 0; i < M1.rows; i++)
            {
                double sum = 0;
                for (int k = 0; k < M1.columns; k++)
                {
                    sum += M1.matrix[i, k] * M2.matrix[k];
                }
                res[i] = sum;
            }

            return new Matrix1d(res);
        }

        public static Matrix2d operator -(Matrix2d M1, Matrix2d M2)
        {
            double[,] res = new double[M1.rows, M1.columns];

            for (int i = 0; i < M1.rows; i++)
            {
                for (int j = 0; j < M1.columns; j++)
                {
                    res[i, j] = M1.matrix[i, j] - M2.matrix[i, j];
                }
            }

            return new Matrix2d(res);
        }

        /// <summary>
        /// Symmetric skyline matrix times a dense matrix, one column at a time through the
        /// skyline product of SparseMatrix and Matrix1d.
        /// </summary>
        public static Matrix2d operator *(SparseMatrix M1, Matrix2d M2)
        {
            double[,] res = new double[M1.TotalRows, M2.columns];

            for (int j = 0; j < M2.columns; j++)
            {
                Matrix1d column = M1 * M2.GetColumn(j);
                for (int i = 0; i < M1.TotalRows; i++)
                {
                    res[i, j] = column.matrix[i];
                }
            }

            return new Matrix2d(res);
        }

        #endregion

        #region ICloneable Members

        public Object Clone()
        {
            return new Matrix2d((double[,])this.matrix.Clone());
        }

        #endregion
    }
}
