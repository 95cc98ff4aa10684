/*
 * Holds a symmetric matrix in skyline form: each column keeps its diagonal and the entries above
 * it up to its highest stored row, all packed into one list, with maxA locating each diagonal.
 * Reads, factoring and arithmetic all derive a column's height from consecutive maxA values, so A
 * and maxA must change together. LDLDecomposition overwrites the storage with its factors, so
 * Inverse factors a clone.
 */
using System;
using System.Collections.Generic;
using System.Linq;
namespace MathLib
{
    [Serializable]
    internal class SparseMatrix
    {
        public List<double> A;
        /// <summary>
        /// A column's entries run upward from its diagonal, so A[maxA[c] + k] holds row c - k.
        /// </summary>
        public List<Int32> maxA;//Indexed 0-based
        public Int32 TotalRows;
        /// <summary>
        /// Starts as a zero matrix that stores only the diagonal, so maxA is 0, 1, 2, and so on.
        /// </summary>
        public SparseMatrix(Int32 InitialDim)
        {
            A = new List<double>();
            maxA = new List<int>();
            TotalRows = InitialDim;
            for (int i = 1; i <= TotalRows; i++)
            {
                A.Add(0);
                maxA.Add(i - 1);
            }
        }

        /// <summary>
        /// The height is the gap to the next diagonal, or the rest of A for the last column; maxA =
        /// [0, 1, 3] with 6 entries gives heights 1, 2 and 3. An index past the last column reports
        /// 1.
        /// </summary>
        public Int32 ColumnHeight(Int32 ColIndex)
        {
            Int32 ColHeight;
            if (ColIndex < TotalRows - 1)
            {
                ColHeight = maxA[ColIndex + 1] - maxA[ColIndex];
            }
            else if (ColIndex == TotalRows - 1)
            {
                ColHeight = A.Count - maxA[ColIndex];
            }
            else
            {
                ColHeight = 1;
            }
            return ColHeight;
        }

        public double getElementAt(Int32 row, Int32 col)
        {
            Int32 C;
            Int32 R;

            // Only the upper triangle is stored, so (row, col) and (col, row) read the same entry.
            if (row > col)
            {
                Int32 swap = col;
                col = row;
                row = swap;
            }

            C = col;
            R = col - row;

            // R is the distance above the diagonal, and rows above a column's skyline read as 0;
            // in the example profile, (0, 2) reads A[3 + 2].
            if ((R + 1) > ColumnHeight(C))
            {
                return 0;
            }
            else if (maxA[C] + R < A.Count)
            {
                return A[maxA[C] + R];
            }
            else
            {
                return 0;
            }

        }

        public Matrix2d GetMatrix()
        {
            double[,] Mat = new double[TotalRows, TotalRows];
            for (int i = 1; i <= TotalRows; i++)
            {
                for (int j = 1; j <= TotalRows; j++)
                {
                    Mat[i - 1, j - 1] = getElementAt(i - 1, j - 1);
                }
            }
            return new Matrix2d(Mat);
        }

        /// <summary>
        /// Sums column heights until indexA falls inside a column; in the example profile, index 5
        /// lands in column 2 at offset 2, giving row 0. An index past the end leaves both outputs
        /// at 1.
        /// </summary>
        public void GetRowColOfElementAtAMatrix(Int32 indexA, out Int32 row, out Int32 col)
        {
            row = 1;
            col = 1;
            Int32 tmp;
            if (row > col)
            {
                Int32 swap = col;
                col = row;
                row = swap;
            }
            tmp = 0;
            for (int i = 1; i <= TotalRows; i++)
            {
                tmp += ColumnHeight(i - 1);
                if (indexA + 1 <= tmp)
                {
                    col = i - 1;
                    if (indexA == tmp - ColumnHeight(i - 1))
                    {
                        row = col;
                    }
                    else
                    {
                        row = col - (indexA - tmp + ColumnHeight(i - 1));
                    }
                    return;
                }
            }
        }

        /// <summary>
        /// Factors in place as L times D times L-transposed, column by column, leaving D in the
        /// diagonal slots and L above them. When ISH is 0 it returns false at the first
        /// non-positive pivot, leaving the storage partly factored. Otherwise a zero pivot becomes
        /// a tiny negative value so later divisions by it stay finite, and negative pivots are
        /// kept.
        /// </summary>
        public Boolean LDLDecomposition(Int32 ISH = 0)
        {
            Int32 I;
            Int32 J;
            Int32 K;
            Int32 JJ;
            double al;
            double sum;

            for (J = 1 ; J <= TotalRows ; J++)
            {
                Int32 J0 = maxA[J - 1];
                Int32 js = J0 + 1;
                // JE is column J's topmost entry and js the entry just above its diagonal, so JD
                // is the height minus 2.
                Int32 JE = maxA[J - 1] + ColumnHeight(J - 1) - 1;
                Int32 JD = JE - js;
                if (JD > 0)
                {
                    I = J - JD;
                    Int32 IC = 0;
                    Int32 K0 = JE;
                    for (K = 1 ; K <= JD ; K++)
                    {
                        IC++;
                        K0--;
                        Int32 I0 = maxA[I - 1];
                        Int32 ND = maxA[I + 1 - 1] - I0 - 1;
                        if (ND > 0)
                        {
                            Int32 KH = Math.Min(IC, ND);
                            double CV = 0;
                            for (Int32 L = 1; L <= KH ; L++)
                            {

                                CV += A[I0 + L] * A[K0 + L];
                            }
                            A[K0] -= CV;
                        }
                        I++;
                    }

                }
                // Divides each reduced value u by its row's diagonal d to get the L entry, and
                // subtracts the sum of u squared over d from this column's diagonal.
                if (JD >= 0)
                {
                    I = J;
                    sum = 0;
                    for (JJ = js ; JJ <= JE ; JJ++)
                    {
                        I--;
                        Int32 IJ = maxA[I - 1];
                        al = A[JJ] / A[IJ];
                        sum += al * A[JJ];
                        A[JJ] = al;
                    }
                    A[J0] -= sum;
                }
                if (A[J0] <= 0)
                {
                    if (ISH == 0)
                    {
                        return false;
                    }
                    if (A[J0] == 0)
                    {
                        A[J0] = -10e-17;
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// Works on a clone, so this matrix keeps its values; column i of the result solves against
        /// the i-th unit vector. A non-positive pivot stops factoring and throws.
        /// </summary>
        public Matrix2d Inverse()
        {
            Matrix2d A1 = new Matrix2d(new double[TotalRows, 0]);
            SparseMatrix K1 = (SparseMatrix)Clone();
            if (!K1.LDLDecomposition(0))
            {
                throw new Exception("Matrix is not positive definite");
            }
            for (int i = 1; i <= TotalRows; i++)
            {
                Matrix1d X1 = new Matrix1d(new double[TotalRows]);
                X1.matrix[i - 1] = 1;

                A1.InsertColumnAt(i - 1, EquationSolver.BackSubstitution(K1, X1));

            }
            return A1;
        }

        /// <summary>
        /// Both lists are copied, so factoring the clone leaves this matrix untouched.
        /// </summary>
        public object Clone()
        {
            SparseMatrix M1 = new SparseMatrix(TotalRows)
            {
                A = new List<double>(A),
                maxA = new List<int>(maxA),
                TotalRows = TotalRows
            };
            return M1;
        }

        /// <summary>
        /// A zero factor returns a fresh matrix with every column at height 1; any other factor
        /// scales every stored entry of a clone and keeps the profile.
        /// </summary>
        public static SparseMatrix operator *(SparseMatrix M1, double d)
        {

            if (d == 0)
            {
                return new SparseMatrix(M1.TotalRows);
            }
            SparseMatrix result = (SparseMatrix)M1.Clone();

            for (int i = 1; i <= result.A.Count; i++)
            {
                result.A[i - 1] = result.A[i - 1] * d;
            }
            return result;

        }

        public static SparseMatrix operator *(double d, SparseMatrix M1)
        {

            if (d == 0)
            {
                return new SparseMatrix(M1.TotalRows);
            }
            SparseMatrix result = (SparseMatrix)M1.Clone();

            for (int i = 1; i <= result.A.Count; i++)
            {
                result.A[i - 1] = result.A[i - 1] * d;
            }
            return result;

        }

        /// <summary>
        /// A null operand returns the other operand itself, not a copy.
        /// </summary>
        public static SparseMatrix operator +(SparseMatrix M1, SparseMatrix M2)
        {
            if (M1 == null)
            {
                return M2;
            }
            else if (M2 == null)
            {
                return M1;
            }

            bool IsSameSize = false;
            // R takes M1's entry count and, in the loop below, M1's diagonal positions.
            SparseMatrix R = new SparseMatrix(M1.TotalRows)
            {
                A = new List<double>(new double[M1.A.Count])
            };

            if (M1.maxA.Count != M2.maxA.Count || M1.TotalRows != M2.TotalRows)
            {
                throw new Exception("Not same size");
            }
            // Stops at the first differing diagonal position, and the flag then throws once the
            // sum loop has run.
            for (int i = 1; i <= M1.maxA.Count; i++)
            {
                IsSameSize = !(M1.maxA[i - 1] == M2.maxA[i - 1]);
                if (IsSameSize)
                {
                    break;
                }
                else
                {
                    R.maxA[i - 1] = M1.maxA[i - 1];
                }
            }
            for (int i = 1; i <= M1.A.Count; i++)
            {
                R.A[i - 1] = M1.A[i - 1] + M2.A[i - 1];
            }
            if (IsSameSize)
            {
                throw new Exception("Not same size");
            }
            
            return R;
        }
    }
}
