/*
 * Ties the 12 DOFs of a two-node sub-element to the global ones. Symmetric 12x12 element matrices
 * are addressed by a packed upper-triangle index k from 0 to 77, which Dof_i_j_matrix_to_S and
 * Dof_S_matrix_to_i_j convert both ways; dof_data, S_Matrix and SM_Matrix all read by that index.
 * GetGlobalMatrix runs the subclass's CalculateGlobalMatrix, then the plan-offset transform, then
 * converts the result to sparse form.
 */
using System;
using MathLib;

namespace Frame3D
{
	/// <summary>
	/// What the two-node sub-elements (frame and cable) share: their nodes, the DOF bookkeeping
	/// that ties their 12x12 matrices to the global ones, and the step from element matrices in
	/// node axes to the global matrix.
	/// </summary>
	[Serializable]
	internal abstract class SubElement : FiniteElement
	{
		public SubNode StartingNode;
		public SubNode EndingNode;

		/// <summary>
		/// The packed index is symmetric, so (i, j) and (j, i) share one slot.
		/// </summary>
		internal void Set_dofData(int i, int j, DofData data)
		{
			this.dof_data[Dof_i_j_matrix_to_S(i, j)] = data;
		}
		internal DofData Get_dofData(int i, int j)
		{
			return this.dof_data[Dof_i_j_matrix_to_S(i, j)];		 
		}
		/// <summary>
		/// i runs 1 to 12, with 1-6 on the starting node and 7-12 on the ending node; matrix 0
		/// numbers free DOFs and matrix 1 constrained ones, a DOF of the other kind gives 0, and
		/// the 0-based GlobalDOFIndex becomes 1-based.
		/// </summary>
		internal int LM(int matrix, int i)
		{
			int lm = 0;
			if (matrix == 0)
			{

				if (i <= 6)
				{
					if (StartingNode.ConstraintDOF(i))
						return 0;
					else
						lm = StartingNode.GlobalDOFIndex[i - 1];
				}
				else
				{
					if (EndingNode.ConstraintDOF(i - 6))
						return 0;
					else
						lm = EndingNode.GlobalDOFIndex[i - 6 - 1];
				}
				
			}
			else if (matrix == 1)
			{
				if (i <= 6)
				{
					if (!StartingNode.ConstraintDOF(i))
						return 0;
					else
						lm = StartingNode.GlobalDOFIndex[i - 1];
				}
				else
				{
					if (!EndingNode.ConstraintDOF(i - 6))
						return 0;
					else
						lm = EndingNode.GlobalDOFIndex[i - 6 - 1];
				}
			}

			return lm + 1;

		}
		/// <summary>
		/// Walks each row from its diagonal to column 12 while counting; k = 12 ends row 1 and
		/// gives (1, 1) zero-based, and k above 77 throws.
		/// </summary>
		internal void Dof_S_matrix_to_i_j(int k, out int i, out int j)
		{
			i = 1;
			j = 1;
			int skip = 0;
			for (int it = 0; it <= 77; it++)
			{
				j = 1 + skip;
				while (j <= 12)
				{
					if (it == k)
					{
						i = i - 1;
						j = j - 1;
						return;
					}
					else
						it = it + 1;


					j = j + 1;
				}
				it = it - 1;


				i = i + 1;
				skip = skip + 1;
			}

			throw new Exception("Error in matrix index");

		}
		/// <summary>
		/// Row s holds 12 - s entries, so (1, 3) gives 12 + 2 = 14.
		/// </summary>
		internal int Dof_i_j_matrix_to_S(int i, int j)
		{
			//indices from 0
			if (i > 11 || j > 11) throw new Exception("Error in matrix index");
			if (i > j)
			{
				int tmp = j;
				j = i;
				i = tmp;
			}

			int index = 0;
			for (int s = 0; s < i; s++)
			{
				index += 12 - s;
			}
			index += j - i;
			return index;

		}

		//Internal variables regarding to DOF data
		private DofData[] dof_data = new DofData[78];

		//*********************************************************
		internal double S_Matrix(int k)
		{
			int i;
			int j;
			Dof_S_matrix_to_i_j(k, out i, out j);

			return this.GlobalStiffnessMatrix.getElementAt(i, j);

		}        
		//*********************************************************
		internal double SM_Matrix(int k)
		{
			int i;
			int j;
			Dof_S_matrix_to_i_j(k, out i, out j);

			return this.GlobalMassMatrix.getElementAt(i, j);

		}        

		internal SparseMatrix GetGlobalMatrix(SparseMatrix Local_m)
		{
			
			return ModifyGlobalMatrixBecauseOfDiaphragms( CalculateGlobalMatrix(Local_m) ).GetSparseMatrix() ;

		}        

		internal Matrix2d ModifyGlobalMatrixBecauseOfDiaphragms(Matrix2d m)
		{
			double[,] tt2 = new double[12, 12];
			for (int i = 1; i <= 12; i++)
			{
				tt2[i - 1, i - 1] = 1;
			}
			// Translations become x = x' - yi θz and y = y' + xi θz, the in-plan rigid motion of a
			// point offset by (xi, yi); Md^T m Md applies this to both ends.
			tt2[0, 5] = -StartingNode.yi;
			tt2[1, 5] = StartingNode.xi;
			tt2[6, 11] = -EndingNode.yi;
			tt2[7, 11] = EndingNode.xi;

			Matrix2d Md = new Matrix2d(tt2);

			

			return Md.Transpose() * m * Md;

		}        
	}
}
