using System;
using System.Collections;
using System.Collections.Generic;
using System.Windows.Forms;
using MathLib;


namespace Frame3D
{
	/// <summary>
	/// Base of all element types. Subclasses set ElementName, NumOfNodes and DOFSperNode and build
	/// their own matrices.
	/// </summary>
	[Serializable()]
	public abstract class FiniteElement
	{
		internal string Tag;
		internal string ElementName; //This a class property... set it every time you overide this class...
		/// <summary>
		/// Set by the owning structure; must match the element's position in its array.
		/// </summary>
		public int index; //The index of the Element in the array of the structure. This is controled internaly. Set it public because in the postprocess must be used and accessed

		//Add any object in here.
		public object CustomObject;

		//(position one) Number of Elem Nodes
		internal int NumOfNodes;

		//(position two) Number of DOFSperNode
		internal int DOFSperNode;

		//The SuperNodes of the present elements that are in the right order
		public ArrayList Nodes;

		//The Material of the specific Element
		public Material Material;

		//If true the mass matrix is made lumped
		public bool LumpedMassMatrix = false;

		//The Element's Local Stiffness Matrix.
		internal SparseMatrix LocalStiffnessMatrix;

		//The Element's Stiffness Matrix in the Global coordinates
		internal SparseMatrix GlobalStiffnessMatrix;

		//The Element's Local Mass Matrix.
		internal SparseMatrix LocalMassMatrix;

		//The Element's Mass Matrix in the Global coordinates
		internal SparseMatrix GlobalMassMatrix;
		
		/// <summary>
		/// Nodal equivalents of the span loads, held one vector per load case.
		/// </summary>
		internal Matrix1d[] EquivalentNodalActions;

		/// <summary>
		/// Matched against element load records by name through their Equals overrides.
		/// </summary>
		internal List<LoadCaseForModel> LoadCases;

		//Calculates local and global stiffness matrices
		internal abstract void CalculateElementMatrices();

		internal abstract void CalculateLssfMatrix();

		//Creates the Stiffness matrix of this type of element at any local state
		//Stored at SparsedMatrixStorage format!!!!
		internal abstract SparseMatrix CreateLocalStiffnessMatrix();

		/// <summary>
		/// T is the axial force used to build the geometric stiffness.
		/// </summary>
		internal abstract SparseMatrix CreateLocalGeometricStiffnessMatrix(double T);

		//Creates the Mass matrix of this type of element in local state
		//Stored at SpasedMatrixStorage format!!!!
		internal abstract SparseMatrix CreateLocalMassMatrix();

		//Creates the Global Matrix of the Finite Element. The Global Matrix 
		//of the element is calculated by T'Local*T this pretty long operation
		//is wrapped into one method and overides the T'*Local*T called for the
		//Real Matrix (K or M) so the performance is incressed in order for FEA
		//to run faster. The Global Matrix is returned to the user in Matrix2d form.
		internal abstract Matrix2d CalculateGlobalMatrix(SparseMatrix LocalMatrix);

		internal abstract void CalculateEquivalentNodalActions();
	}
}
