/*
 * Stores a sparse matrix as a sorted list of its nonzero entries, keyed by column-major position,
 * and multiplies it by a dense vector either directly or as its transpose. GetIndex and GetRowCol
 * are inverses, so both products recover each entry's row and column from its key. Every key
 * depends on rows, so rows must not change once entries exist.
 */
using System;
using System.Collections.Generic;

namespace MathLib
{
    [Serializable]
    internal class Optimized2DMatrix
    {
        public Int32 rows;
        public Int32 cols;
        private SortedList<long, double> A = new SortedList<long, double>();

        public Optimized2DMatrix(Int32 _rows, Int32 _columns)
        {
            rows = _rows;
            cols = _columns;
        }

        /// <summary>
        /// Column-major key: with rows = 3, entry (2, 1) is stored under 1*3+2 = 5.
        /// </summary>
        private long GetIndex(Int32 row, Int32 col)
        {
            long r = rows;
            long col1 = row;

            long index = (col * r) + col1;
            return index;
        }

        /// <summary>
        /// Integer division by rows gives the column and the remainder gives the row, so key 5 with
        /// rows = 3 yields col 1, row 2.
        /// </summary>
        public void GetRowCol(long key, out Int32 row, out Int32 col)
        {
            col = Convert.ToInt32(key / rows);

            long x = col;
            long y = rows;
            long z = x * y;
            double r = key - z;
            row = Convert.ToInt32(r);
        }

        /// <summary>
        /// Zero values are not stored; setting an existing entry to 0 without adding removes it.
        /// </summary>
        public void SetValue(Int32 row, Int32 col, double val, bool AddtoCurrent)
        {
            // A zero passed with AddtoCurrent set changes nothing.
            if (val != 0)
            {
                long index = GetIndex(row, col);
                if (A.ContainsKey(index))
                {
                    if (AddtoCurrent)
                    {
                        A[index] += val;
                    }
                    else
                    {
                        A[index] = val;
                    }
                }
                else
                {
                    A.Add(index, val);
                }
            }
            else if (!AddtoCurrent)
            {
                A.Remove(GetIndex(row, col));
            }
        }

        public double GetValue(Int32 row, Int32 col)
        {
            double val = 0;
            long index = GetIndex(row, col);
            if (A.ContainsKey(index))
            {
                val = A[index];
            }
            return val;
        }

        /// <summary>
        /// Each stored entry (row, col) adds its value times M2[col] into result[row], giving M1
        /// times the vector with length rows; M2 needs at least cols values.
        /// </summary>
        public static Matrix1d operator *(Optimized2DMatrix M1, Matrix1d M2)
        {
            double[] Mat = new double[M1.rows];
            Int32 i = 0;
            foreach (double d in M1.A.Values)
            {
                // The counter i pairs each value with its key, because a SortedList's Values and
                // Keys share one sorted order.
                long l = M1.A.Keys[i];
                Int32 row;
                Int32 col;
                M1.GetRowCol(l, out row, out col);
                i++;
                Mat[row] += d * M2.matrix[col];
            }
            return new Matrix1d(Mat);
        }

        /// <summary>
        /// Row and column swap roles here, so this is the transpose of M1 times the vector, with
        /// length cols; entry (2, 1) adds its value times M2[2] into result[1].
        /// </summary>
        public static Matrix1d operator ^(Optimized2DMatrix M1, Matrix1d M2)
        {
            Int32 count = M1.cols;
            double[] Mat = new double[count];
            Int32 i = 0;
            foreach (double d in M1.A.Values)
            {
                long l = M1.A.Keys[i];
                Int32 row;
                Int32 col;
                M1.GetRowCol(l, out row, out col);
                i++;
                Mat[col] += d * M2.matrix[row];
            }
            return new Matrix1d(Mat);
        }
    }
}
