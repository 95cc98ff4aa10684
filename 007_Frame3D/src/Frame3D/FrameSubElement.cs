/*
 * Builds and post-processes a two-node space frame member with twelve DOFs.
 * CalculateElementMatrices runs the setup in a fixed order: InitialCalculations sets Length, the
 * release lists and the diaphragm offsets; CalculateLssfMatrix builds the transformation; then
 * come the local stiffness (end releases are modelled as springs and condensed out), the mass
 * matrix and, for each solution step, the equivalent nodal actions from thermal and trapezoidal
 * loads. The unreleased local stiffness and the condensation blocks made along the way are kept in
 * fields, because the nodal-action step and the displacement recovery read them later. The four
 * GetInternal methods rebuild forces and displacements at any point along the member from the
 * stored per-step Results. The _2DFA pair differs from the other pair only by sign flips at the
 * end.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using MathLib;

namespace Frame3D
{
	/// <summary>
	/// Every 1-based DOF number used below follows the order start tx, ty, tz, rx, ry, rz, then end
	/// tx, ty, tz, rx, ry, rz. This covers the release lists, ReleaseIndexes and the k values in
	/// the recovery loops. The 0-based entries 0 to 11 of Actions, Actions_cs and Dlocal use the
	/// same order.
	/// </summary>
	[Serializable]
	internal class FrameSubElement : SubElement
	{        
		//Member Shape Properties
		public FrameElementSection Section;

		//Other Properties
		public MathLib.LocalCoordinateSystem LocalSystem;
		/// <summary>
		/// One entry per solution step, read at index step-1. A null entry means that step has no
		/// member load: the fixed-end vector stays zero and the force recovery falls back to linear
		/// interpolation.
		/// </summary>
		internal FrameSubElementLoad[] Load;
		/// <summary>
		/// A true flag releases that DOF. Its k value is used as the spring stiffness in
		/// ApplyReleasesToLocalStiffnessMatrix. In CalculateEquivalentNodalActions only a positive
		/// k counts as a spring, and anything else becomes a full release with stiffness 0.
		/// </summary>
		private MemberReleases StartingNode_Releases;
		private MemberReleases EndingNode_Releases;
		/// <summary>
		/// Sizes EquivalentNodalActions and bounds the per-step loop, so Load must hold at least
		/// this many entries.
		/// </summary>
		private int TotalSolutionSteps;
		/// <summary>
		/// When true, Section.ky and Section.kz reach the matrix builders, and A/kz and A/ky reach
		/// the deflection routines. When false, the matrix builders get 0 and 0.
		/// </summary>
		public bool ConsiderShearEffect;        
		/// <summary>
		/// Added to the lumped mass only when GeneralData.IncludeAdditionalMassesInMassSource is
		/// set.
		/// </summary>
		public double AdditionalMass;
		/// <summary>
		/// Set by InitialCalculations. Every along-member interpolation divides by it.
		/// </summary>
		public double Length;
	
		//Internal Variables in Calculations
		internal Matrix2d Lsf1;
		/// <summary>
		/// Lsf1 and Lsf2 are the per-end transforms. Lssf is the full transform applied in
		/// CalculateGlobalMatrix.
		/// </summary>
		internal Matrix2d Lsf2;
		internal Matrix2d Lssf;
		/// <summary>
		/// Kept unreleased because CalculateEquivalentNodalActions takes its largest diagonal entry
		/// to size the near-rigid springs.
		/// </summary>
		internal SparseMatrix Klocal_withoutReleases;
		internal SparseMatrix Kglocal;
		/// <summary>
		/// Holds per-step Actions, Actions_cs and Dlocal. It must be filled before any GetInternal
		/// method runs, and Step is 1-based against it.
		/// </summary>
		internal FrameSubElementResults Results;

		//Internal Variables in Static Condensation Calculations
		private Matrix2d _Kee;
		/// <summary>
		/// These are the blocks from the latest StaticCondensation call. Every stiffness or
		/// geometric-stiffness build with at least one release overwrites them. The displacement
		/// recovery reads _Kee and _Kec, so it sees whichever build ran last.
		/// </summary>
		private Matrix2d _Kec;
		private Matrix2d _Kce;
		private Matrix2d _Kcc;

		/// <summary>
		/// Both lists hold 1-based DOF numbers in the order given for the class and are filled by
		/// InitialCalculations.
		/// </summary>
		private System.Collections.Generic.List<int> ReleasedDOFs=new List<int>();
		private System.Collections.Generic.List<int> FreeDOFs = new List<int>();    
		
		//*********************************************************
		public FrameSubElement(int _index, SubNode _StartingNode, SubNode _EndingNode, MathLib.LocalCoordinateSystem _LocalSystem, Material _Material, FrameElementSection _Section, MemberReleases _StartingNode_Releases, MemberReleases _EndingNode_Releases, bool _LumpedMassMatrix, FrameSubElementLoad[] _Load, int _TotalSolutionSteps,bool _ConsiderShearEffect)
		{
			// Only stores references and sizes. No matrix exists until CalculateElementMatrices
			// runs.
			index = _index;
			StartingNode = _StartingNode;
			EndingNode = _EndingNode;
			LocalSystem = _LocalSystem;
			this.Material = _Material;
			Section = _Section;
			TotalSolutionSteps = _TotalSolutionSteps;
			Load = _Load;
			StartingNode_Releases = _StartingNode_Releases;
			EndingNode_Releases = _EndingNode_Releases;
			TotalSolutionSteps = _TotalSolutionSteps;
			// One slot per solution step, filled by CalculateEquivalentNodalActions.
			EquivalentNodalActions = new Matrix1d[this.TotalSolutionSteps];

			
			this.ElementName = "2 node beam element with 12 dofs";
			this.Tag = "Frame Sub Element";

			// Six DOFs at each of two nodes gives the twelve rows and columns that every matrix
			// here assumes.
			this.DOFSperNode = 6;
			this.Nodes = new System.Collections.ArrayList();
			this.Nodes.Add(this.StartingNode);
			this.Nodes.Add(this.EndingNode);
            this.NumOfNodes = 2;

			// Forwarded unchanged to MatrixCreation.CreateMlocal together with the mass computed
			// in CreateLocalMassMatrix.
			this.LumpedMassMatrix = _LumpedMassMatrix;
			ConsiderShearEffect = _ConsiderShearEffect;
			
		}        
		//*********************************************************
        internal override void CalculateElementMatrices()
        {
			// Runs first because the mass and nodal-action steps below read Length.
			InitialCalculations();
			CalculateLssfMatrix();
						
			// Must precede CalculateEquivalentNodalActions, which reads the Klocal_withoutReleases
			// field set inside this call.
			this.LocalStiffnessMatrix = CreateLocalStiffnessMatrix();			
			this.GlobalStiffnessMatrix = GetGlobalMatrix(LocalStiffnessMatrix);
              
			this.LocalMassMatrix = CreateLocalMassMatrix();
			this.GlobalMassMatrix = GetGlobalMatrix(LocalMassMatrix);
					

			
			CalculateEquivalentNodalActions();

			
		}        
		//*********************************************************
        internal override SparseMatrix CreateLocalStiffnessMatrix()
        {
			// Passing 0 and 0 instead of the section shear factors builds the stiffness without
			// shear deformation.
			if (ConsiderShearEffect)
			{
				Klocal_withoutReleases = MatrixCreation.CreateKlocal(this, Section.ky, Section.kz);
			}
			else
			{
				Klocal_withoutReleases = MatrixCreation.CreateKlocal(this, 0, 0);
			}
			
			// Releases are applied to a copy, so the field keeps the unreleased matrix.
			return ApplyReleasesToLocalStiffnessMatrix(Klocal_withoutReleases);
			
		}        
		//*********************************************************
		internal void InitialCalculations()
		{			   
			// Straight-line distance between the two node positions.
			this.Length = Math.Sqrt(Math.Pow(EndingNode.x - StartingNode.x, 2) + Math.Pow(EndingNode.y - StartingNode.y, 2) + Math.Pow(EndingNode.z - StartingNode.z, 2));			   
			// Rounds to one decimal fewer than DistEpsilon resolves, as the super element's
			// Length() does. For example, DistEpsilon = 0.001 gives Log10 = -3, so the length is
			// rounded to 2 decimals and tiny coordinate noise does not leak into the matrices.
			this.Length=Math.Round(Length,-(int)Math.Log10(GeneralData.DistEpsilon) - 1);       
			
			//Calculate Released and Free DOFs
			ReleasedDOFs.Clear();
			// A release goes to ReleasedDOFs and a connected DOF goes to FreeDOFs, numbered 1 to 6
			// at the start node and 7 to 12 at the end node.
			if (StartingNode_Releases.tx) ReleasedDOFs.Add(1); else FreeDOFs.Add(1);
			if (StartingNode_Releases.ty) ReleasedDOFs.Add(2); else FreeDOFs.Add(2);
			if (StartingNode_Releases.tz) ReleasedDOFs.Add(3); else FreeDOFs.Add(3);
			if (StartingNode_Releases.rx) ReleasedDOFs.Add(4); else FreeDOFs.Add(4);
			if (StartingNode_Releases.ry) ReleasedDOFs.Add(5); else FreeDOFs.Add(5);
			if (StartingNode_Releases.rz) ReleasedDOFs.Add(6); else FreeDOFs.Add(6);
			if (EndingNode_Releases.tx) ReleasedDOFs.Add(7); else FreeDOFs.Add(7);
			if (EndingNode_Releases.ty) ReleasedDOFs.Add(8); else FreeDOFs.Add(8);
			if (EndingNode_Releases.tz) ReleasedDOFs.Add(9); else FreeDOFs.Add(9);
			if (EndingNode_Releases.rx) ReleasedDOFs.Add(10); else FreeDOFs.Add(10);
			if (EndingNode_Releases.ry) ReleasedDOFs.Add(11); else FreeDOFs.Add(11);
			if (EndingNode_Releases.rz) ReleasedDOFs.Add(12); else FreeDOFs.Add(12);


			// A node tied to a diaphragm gets its plan offset from the master node in x and y
			// only; z is not offset.
			if (StartingNode.Diaphragm != null)
			{
				StartingNode.xi = StartingNode.x - StartingNode.Diaphragm.MasterNode.x;
				StartingNode.yi = StartingNode.y - StartingNode.Diaphragm.MasterNode.y;

			}
			if (EndingNode.Diaphragm != null)
			{
				EndingNode.xi = EndingNode.x - EndingNode.Diaphragm.MasterNode.x;
				EndingNode.yi = EndingNode.y - EndingNode.Diaphragm.MasterNode.y;
			}
			
		}        
		//*********************************************************
		internal override void CalculateLssfMatrix()
		{
			MathLib.Geometry.XYZ startingNodePosition;
			startingNodePosition.x = StartingNode.x;
			startingNodePosition.y = StartingNode.y;
			startingNodePosition.z = StartingNode.z;

			MathLib.Geometry.XYZ endingNodePosition;
			endingNodePosition.x = EndingNode.x;
			endingNodePosition.y = EndingNode.y;
			endingNodePosition.z = EndingNode.z;

			// Transform built from the member's own local coordinate system.
			Matrix2d tempLsmf = MatrixCreation.CreateLsf(MatrixCreation.CreateLs(LocalSystem));


			// Each end combines the member transform with the transpose of that node's own Ls
			// transform, so nodes with their own axes are handled per end.
			Lsf1 = tempLsmf * MatrixCreation.CreateLsf(StartingNode.Ls).Transpose();
			Lsf2 = tempLsmf * MatrixCreation.CreateLsf(EndingNode.Ls).Transpose();

			// Assembled from the two end transforms and from products of the member transform. The
			// result is the matrix T that CalculateGlobalMatrix applies as T^T·K·T.
			Lssf = ((MatrixCreation.CreateLssf(Lsf1, Lsf2).Transpose()) * (MatrixCreation.CreateLssf(tempLsmf, tempLsmf)) * (MatrixCreation.CreateLssf(tempLsmf, tempLsmf).Transpose())).Transpose();
						

		}        
		//*********************************************************
		internal override SparseMatrix CreateLocalGeometricStiffnessMatrix(double T)
		{
			// T is passed straight to CreateKglocal. The result goes through the same
			// spring-and-condense step as the elastic stiffness, so it also replaces _Kee, _Kec,
			// _Kce and _Kcc.
			if (ConsiderShearEffect)
			{
				return ApplyReleasesToLocalStiffnessMatrix(MatrixCreation.CreateKglocal(this, Section.ky, Section.kz, T));
			}
			else
			{
				return ApplyReleasesToLocalStiffnessMatrix(MatrixCreation.CreateKglocal(this, 0, 0, T));
				
			}
			
			
		}        
		//*********************************************************
		internal override SparseMatrix CreateLocalMassMatrix()
		{
			// Each GeneralData flag adds its share independently. For example, A = 0.01, Length =
			// 4 and Density = 7.85 give 0.314 from self-weight, and the total is 0 if both flags
			// are off.
			double LumpedMass = 0;

			if (GeneralData.IncludeSelfWeightInMassSource)
			{
				LumpedMass = LumpedMass + Section.A * Length * Material.Density;
			}
			if (GeneralData.IncludeAdditionalMassesInMassSource)
			{
				LumpedMass = LumpedMass + AdditionalMass;
			}

			return MatrixCreation.CreateMlocal(this, LumpedMassMatrix, LumpedMass);

		}        
		//*********************************************************       
		internal override Matrix2d CalculateGlobalMatrix(SparseMatrix LocalMatrix)
        {
			// T^T·K·T keeps a symmetric K symmetric.
			return Lssf.Transpose() * (LocalMatrix * Lssf);
		}        
		//*********************************************************
		internal override void CalculateEquivalentNodalActions()
		{
			// Phases are 1-based, and each one writes EquivalentNodalActions[phase-1].
			for (int phase = 1; phase <= TotalSolutionSteps; phase++)
			{
				double[] rlocalMem = new double[12];
				// With no load the vector stays zero but still goes through the spring step, so
				// every slot is filled.
				if (Load[phase - 1] != null)
				{
					// Uniform temperature change gives equal and opposite axial terms at the two
					// ends. For example, E = 2e8, A = 0.01, a = 1.2e-5 and DTc = 10 give +240 at
					// entry 0 and -240 at entry 6.
					rlocalMem[0] += Material.E * Section.A * Material.a * Load[phase - 1].DTc;

					// Gradient terms are E·I·a·ΔT over the depth: Iy with h for entries 4 and 10,
					// and Iz with b for entries 5 and 11. Each pair is equal and opposite at the
					// two ends.
					rlocalMem[4] += -1 * (Material.E * Section.Iy * Material.a * Load[phase - 1].DT_yy / Section.h);

					rlocalMem[5] += -1 * (Material.E * Section.Iz * Material.a * Load[phase - 1].DT_zz / Section.b);

					rlocalMem[6] += -Material.E * Section.A * Material.a * Load[phase - 1].DTc;


					rlocalMem[10] += Material.E * Section.Iy * Material.a * Load[phase - 1].DT_yy / Section.h;


					rlocalMem[11] += Material.E * Section.Iz * Material.a * Load[phase - 1].DT_zz / Section.b;


					// Axial load varies linearly from t1 at the start to t2 at the end.
					double t1 = Load[phase - 1].AxialUniformLoad_st;

					double t2 = Load[phase - 1].AxialUniformLoad_en;


					double aa;
					// A zero total would divide by zero in the centroid formula, so the midpoint
					// is used instead.
					if (t1 + t2 == 0)
						aa = Length / 2;
					else
						aa = Length / 2 * (t2 + (t1 - t2) / 3) / ((t1 + t2) / 2);
					// Lever rule: the total 9 from the example above splits into right = 2/3·9 = 6
					// and left = 3.
					double TotalLoad = (t1 + t2) * Length / 2;
					double right_reaction = aa / Length * TotalLoad;
					double left_reaction = TotalLoad - right_reaction;

					rlocalMem[0] += -1 * left_reaction;

					rlocalMem[6] += -1 * right_reaction;




					// Transverse load along local y is linear from j1 to j2, with the sign flipped
					// on reading.
					double j1 = -Load[phase - 1].VerticalUniformLoadY_st;
					double j2 = -Load[phase - 1].VerticalUniformLoadY_en;


					// Trapezoidal fixed-end moments. For a uniform j this gives 5jL²/60 = jL²/12
					// at each end.
					double left_reaction2 = Length * Length / 60 * (3 * j1 + 2 * j2);
					double right_reaction2 = Length * Length / 60 * (2 * j1 + 3 * j2);

					// End shear equals the simply-supported reaction L(j1+2j2)/6 plus the
					// moment-difference correction, and the other shear takes the rest of the
					// total. For a uniform j both come to jL/2.
					double left_reaction22 = (right_reaction2 - left_reaction2) / Length + Length / 6 * (j1 + 2 * j2);
					double right_reaction22 = (j1 + j2) * Length / 2 - left_reaction22;


					// Despite the variable names, right_reaction22 goes to the start shear (entry
					// 1) and left_reaction22 goes to the end shear (entry 7). The moments go to
					// entries 5 and 11 with opposite signs.
					rlocalMem[1] += right_reaction22;

					rlocalMem[5] += left_reaction2;

					rlocalMem[7] += left_reaction22;

					rlocalMem[11] += -1 * right_reaction2;



					// The same formulas are reused for local z, with shears at entries 2 and 8 and
					// moments at 4 and 10. The moment signs are mirrored relative to the y case.
					j1 = -Load[phase - 1].VerticalUniformLoadZ_st;
					j2 = -Load[phase - 1].VerticalUniformLoadZ_en;


					left_reaction2 = Length * Length / 60 * (3 * j1 + 2 * j2);
					right_reaction2 = Length * Length / 60 * (2 * j1 + 3 * j2);

					left_reaction22 = (right_reaction2 - left_reaction2) / Length + Length / 6 * (j1 + 2 * j2);
					right_reaction22 = (j1 + j2) * Length / 2 - left_reaction22;


					rlocalMem[2] += right_reaction22;


					rlocalMem[4] += -1 * left_reaction2;


					rlocalMem[8] += left_reaction22;



					rlocalMem[10] += right_reaction2;

				}



				// The whole accumulated vector changes sign before the spring step. For a uniform
				// y load, entry 1 ends as -jL/2.
				for (int i1 = 0; i1 < 12; i1++)
					rlocalMem[i1] *= -1;


				double[] kspr = new double[12];

				// Largest diagonal of the unreleased stiffness. It must exist, so
				// CreateLocalStiffnessMatrix has to run before this method.
				double Kmax = 0;
				for (int i1 = 1; i1 <= 12; i1++)
				{
					Kmax = Math.Max(this.Klocal_withoutReleases.getElementAt(i1 - 1, i1 - 1), Kmax);
				}

				for (int i1 = 1; i1 <= 12; i1++)
				{
					// Every DOF starts with a spring 1e20 times stiffer than the stiffest
					// diagonal, for example 2e25 when Kmax = 2e5. The release checks below then
					// replace the released entries.
					kspr[i1 - 1] = 1.0e20 * Kmax;
				}


				// A released DOF takes its spring stiffness only if it is positive, otherwise 0.
				// An unreleased DOF keeps the near-rigid value whatever its k is.
				if (StartingNode_Releases.tx)
				{
					if (StartingNode_Releases.ktx > 0)
					{
						kspr[0] = StartingNode_Releases.ktx;
					}
					else
					{
						kspr[0] = 0;
					}
				}
				if (StartingNode_Releases.ty)
				{
					if (StartingNode_Releases.kty > 0)
					{
						kspr[1] = StartingNode_Releases.kty;
					}
					else
					{
						kspr[1] = 0;
					}
				}
				if (StartingNode_Releases.tz)
				{
					if (StartingNode_Releases.ktz > 0)
					{
						kspr[2] = StartingNode_Releases.ktz;
					}
					else
					{
						kspr[2] = 0;
					}
				}
				if (StartingNode_Releases.rx)
				{
					if (StartingNode_Releases.krx > 0)
					{
						kspr[3] = StartingNode_Releases.krx;
					}
					else
					{
						kspr[3] = 0;
					}
				}
				if (StartingNode_Releases.ry)
				{
					if (StartingNode_Releases.kry > 0)
					{
						kspr[4] = StartingNode_Releases.kry;
					}
					else
					{
						kspr[4] = 0;
					}
				}
				if (StartingNode_Releases.rz)
				{
					if (StartingNode_Releases.krz > 0)
					{
						kspr[5] = StartingNode_Releases.krz;
					}
					else
					{
						kspr[5] = 0;
					}
				}
				if (EndingNode_Releases.tx)
				{
					if (EndingNode_Releases.ktx > 0)
					{
						kspr[6] = EndingNode_Releases.ktx;
					}
					else
					{
						kspr[6] = 0;
					}
				}
				if (EndingNode_Releases.ty)
				{
					if (EndingNode_Releases.kty > 0)
					{
						kspr[7] = EndingNode_Releases.kty;
					}
					else
					{
						kspr[7] = 0;
					}
				}
				if (EndingNode_Releases.tz)
				{
					if (EndingNode_Releases.ktz > 0)
					{
						kspr[8] = EndingNode_Releases.ktz;
					}
					else
					{
						kspr[8] = 0;
					}
				}
				if (EndingNode_Releases.rx)
				{
					if (EndingNode_Releases.krx > 0)
					{
						kspr[9] = EndingNode_Releases.krx;
					}
					else
					{
						kspr[9] = 0;
					}
				}
				if (EndingNode_Releases.ry)
				{
					if (EndingNode_Releases.kry > 0)
					{
						kspr[10] = EndingNode_Releases.kry;
					}
					else
					{
						kspr[10] = 0;
					}
				}
				if (EndingNode_Releases.rz)
				{
					if (EndingNode_Releases.krz > 0)
					{
						kspr[11] = EndingNode_Releases.krz;
					}
					else
					{
						kspr[11] = 0;
					}
				}



				// Passes a copy of the vector together with the twelve spring stiffnesses and
				// stores the result for this phase.
				this.EquivalentNodalActions[phase - 1] = GeneralLibrary.MemberOnSpringsReactions(this, (double[])rlocalMem.Clone(), kspr);  
              
            }
		}        
		//*********************************************************
		private SparseMatrix ApplyReleasesToLocalStiffnessMatrix(SparseMatrix Klocal)
    	{
			// Works on a copy of the dense matrix, so the SparseMatrix passed in is not changed.
			Matrix2d K = (Matrix2d)Klocal.GetMatrix().Clone();

			System.Collections.Generic.List<int> ReleaseIndexes = new List<int>();

			int NumberOfConnectedDOFs = 0;
			// Each released DOF adds one extra row and column. NumberOfConnectedDOFs counts the
			// releases seen so far, including the current one, and unreleased DOFs skip the
			// insertion through continue.
			for (int i = 1; i <= 12; i++)
			{
				double KspringV = 0;

				switch (i)
				{
					case 1:
						KspringV = StartingNode_Releases.ktx;
						if (!StartingNode_Releases.tx)
							continue;
						NumberOfConnectedDOFs++;
                        
						break;
					case 2:
						KspringV = StartingNode_Releases.kty;
						if (!StartingNode_Releases.ty)
							continue;
						NumberOfConnectedDOFs++;
						break;
					case 3:
						KspringV = StartingNode_Releases.ktz;
						if (!StartingNode_Releases.tz)
							continue;
						NumberOfConnectedDOFs++;
						break;
					case 4:
						KspringV = StartingNode_Releases.krx;
						if (!StartingNode_Releases.rx)
							continue;
						NumberOfConnectedDOFs++;
						break;
					case 5:
						KspringV = StartingNode_Releases.kry;
						if (!StartingNode_Releases.ry)
							continue;
						NumberOfConnectedDOFs++;
						break;
					case 6:
						KspringV = StartingNode_Releases.krz;
						if (!StartingNode_Releases.rz)
							continue;
						NumberOfConnectedDOFs++;
						break;
					case 7:
						KspringV = EndingNode_Releases.ktx;
						if (!EndingNode_Releases.tx)
							continue;
						NumberOfConnectedDOFs++;

						break;
					case 8:
						KspringV = EndingNode_Releases.kty;
						if (!EndingNode_Releases.ty)
							continue;
						NumberOfConnectedDOFs++;
						break;
					case 9:
						KspringV = EndingNode_Releases.ktz;
						if (!EndingNode_Releases.tz)
							continue;
						NumberOfConnectedDOFs++;
						break;
					case 10:
						KspringV = EndingNode_Releases.krx;
						if (!EndingNode_Releases.rx)
							continue;
						NumberOfConnectedDOFs++;
						break;
					case 11:
						KspringV = EndingNode_Releases.kry;
						if (!EndingNode_Releases.ry)
							continue;
						NumberOfConnectedDOFs++;
						break;
					case 12:
						KspringV = EndingNode_Releases.krz;
						if (!EndingNode_Releases.rz)
							continue;
						NumberOfConnectedDOFs++;
						break;
				}

				// The new DOF goes in just before the original one, which shifts up by one. For
				// example, a single release at i = 6 with n = 1 inserts at 0-based index 5, the
				// original rz moves to 6, and K becomes 13×13. A second release at i = 12 with n =
				// 2 inserts at 12 and pushes the original to 13.
				double[] tempArray = new double[12 + NumberOfConnectedDOFs];
				tempArray[i + NumberOfConnectedDOFs - 2] =- KspringV;

				K.InsertColumnAt(i + NumberOfConnectedDOFs - 2, new MathLib.Matrix1d(tempArray));
				K.InsertRowAt(i + NumberOfConnectedDOFs - 2, new MathLib.Matrix1d(tempArray));
				// The column insert left -k below the diagonal only; its mirror keeps K symmetric.
				K.matrix[i + NumberOfConnectedDOFs - 2, i + NumberOfConnectedDOFs - 1] = -KspringV;

				// Together these give the 2×2 spring block [k, -k; -k, k] between the new DOF and
				// the shifted original. With k = 0 the original DOF is left with only its element
				// stiffness.
				K.matrix[i + NumberOfConnectedDOFs - 1, i + NumberOfConnectedDOFs - 1] += KspringV;
				K.matrix[i + NumberOfConnectedDOFs - 2, i + NumberOfConnectedDOFs - 2] = KspringV;

				// Records the 1-based position of the shifted original DOF, for example 7 and then
				// 14 in the two-release case. These positions are what StaticCondensation
				// receives.
				ReleaseIndexes.Add(i + NumberOfConnectedDOFs);
			}



			//=====Now apply static condensation procedure
			Matrix2d m;
			// With no releases the 12×12 copy is used directly and the condensation blocks are
			// left untouched.
			if (ReleaseIndexes.Count > 0)
				m = GeneralLibrary.StaticCondensation(K, ReleaseIndexes, out _Kee, out _Kec, out _Kce, out _Kcc);
			else
				m = K;

			// Packs the upper triangle of the first 12×12 entries of m by columns. maxA[j-1] =
			// j(j-1)/2 gives 0, 1, 3, …, 66, and the 78 slots equal 12·13/2.
			SparseMatrix Sn = new SparseMatrix(12);
			Sn.maxA = new List<int>();
			int maxA1 = 0;
			for (int i = 1; i <= 12; i++)
			{
				Sn.maxA.Add(maxA1);
				maxA1 += i;
			}
			Sn.A = new List<double>(new double[78]);
			for (int i = 1; i <= 12; i++)
			{
				for (int j = i; j <= 12; j++)
				{
					// Column j starts at its diagonal, and rows above it follow at increasing
					// offsets. For example, (12,12) lands at 66 and (1,12) at 66 + 11 = 77.
					Sn.A[Sn.maxA[j - 1] + j - 1 - (i - 1)] = m.matrix[i - 1, j - 1];

				}

			}
			//=====

			return Sn;          

		}        
		//*********************************************************
		//*********************************************************
		public void GetInternalForcesAtLocation(double Loc, int Step, LoadType loadType, ref double N, ref double Vy, ref double Vz, ref double Mx, ref double My, ref double Mz)
		{
			//Loc must be in [m]

			if (Loc <= 0)
				Loc = 0;

			// Loc is clamped to [0, Length], so ends are returned for out-of-range positions.
			if (Loc > Length)
				Loc = Length;



			double b11;
			double b12;
			double b21;
			double b22;


			// Axial force and torsion are always linear between the start entries (0, 3) and the
			// end entries (6, 9) of Actions_cs.
			double v11 = Results.Actions_cs[Step - 1].matrix[0];
			double v12 = Results.Actions_cs[Step - 1].matrix[6];

			N = v11 + (v12 - v11) * Loc / Length;


			double v21 = Results.Actions_cs[Step - 1].matrix[3];
			double v22 = Results.Actions_cs[Step - 1].matrix[9];

			Mx = v21 + (v22 - v21) * Loc / Length;



			// For bending about y, the moment is read from entries 4 and 10 and the shear from
			// entries 2 and 8.
			b11 = Results.Actions_cs[Step - 1].matrix[4];
			b12 = Results.Actions_cs[Step - 1].matrix[10];


			b21 = Results.Actions_cs[Step - 1].matrix[2];
			b22 = Results.Actions_cs[Step - 1].matrix[8];

			// Dynamic load types ignore member loads and interpolate linearly between the end
			// values.
			if (loadType == LoadType.ResponseSpectrum || loadType == LoadType.TimeHistory)
			{
				My = b11 + (b12 - b11) * Loc / Length;
				Vz = b21 + (b22 - b21) * Loc / Length;
			}
			else
			{
				if (Load[Step - 1] == null)
				{
					My = b11 + (b12 - b11) * Loc / Length;
					Vz = b21 + (b22 - b21) * Loc / Length;

				}
				else
				{
					// With a static load, the values are integrated from the start values only
					// under w(x) = w1 + (w2 - w1)x/L. The end values b12 and b22 are not used on
					// this path.
					double w1 = -Load[Step - 1].VerticalUniformLoadZ_st;
					double w2 = -Load[Step - 1].VerticalUniformLoadZ_en;



					// For a uniform load w this reduces to My = b11 + b21·x - w·x²/2, and the Vz
					// line below reduces to b21 - w·x.
					My = b11 + (b21) * Loc - w1 * Math.Pow(Loc, 2) / (2) + w1 * Math.Pow(Loc, 3) / (6 * Length) - w2 * Math.Pow(Loc, 3) / (6 * Length);
					Vz = b21 - w1 * Loc + w1 * Math.Pow(Loc, 2) / (2 * Length) - w2 * Math.Pow(Loc, 2) / (2 * Length);

				}



				// Adds a second-order term: the average of the start and local axial force times
				// the relative deflection between the start and Loc.
				if (loadType == LoadType.GeometricNonLinear)
				{
					double zcoord_0 = 0;
					double wz_0 = 0;
					double uy_0 = 0;
					double rz_0 = 0;

					double zcoord = 0;
					double wz = 0;
					double uy = 0;
					double rz = 0;

					double beta_y;

					double ux = 0;
					double rx = 0;


					// By output position, uy_0 and uy receive the uz displacement at 0 and at Loc.
					// The other outputs land in scratch variables.
					GetInternalDisplacementsAtLocation(0, Step, LoadType.GeometricNonLinear, ref ux, ref zcoord_0, ref uy_0, ref rx, ref wz_0, ref rz_0);
					GetInternalDisplacementsAtLocation(Loc, Step, LoadType.GeometricNonLinear, ref ux, ref zcoord, ref uy, ref rx, ref wz, ref rz);

                    // For example, N = 100 at both points and a uz change of 0.01 shift My by 1.
                    beta_y = (v11 + N) / 2;
					My = My - beta_y * (uy_0 - uy);
				}
            }

			// For bending about z, the moment comes from entries 5 and 11 and the shear from
			// entries 1 and 7, and the same load and second-order logic follows.
			b11 = Results.Actions_cs[Step - 1].matrix[5];
			b12 = Results.Actions_cs[Step - 1].matrix[11];


			b21 = Results.Actions_cs[Step - 1].matrix[1];
			b22 = Results.Actions_cs[Step - 1].matrix[7];

			if (loadType == LoadType.ResponseSpectrum || loadType == LoadType.TimeHistory)
			{
				Mz = b11 + (b12 - b11) * Loc / Length;
				Vy = b21 + (b22 - b21) * Loc / Length;
			}
			else
			{

				if (Load[Step - 1] == null)
				{
					Mz = b11 + (b12 - b11) * Loc / Length;
					Vy = b21 + (b22 - b21) * Loc / Length;

				}
				else
				{
					double w1 = -Load[Step - 1].VerticalUniformLoadY_st;
					double w2 = -Load[Step - 1].VerticalUniformLoadY_en;



					Mz = b11 + (b21) * Loc - w1 * Math.Pow(Loc, 2) / (2) + w1 * Math.Pow(Loc, 3) / (6 * Length) - w2 * Math.Pow(Loc, 3) / (6 * Length);
					Vy = b21 - w1 * Loc + w1 * Math.Pow(Loc, 2) / (2 * Length) - w2 * Math.Pow(Loc, 2) / (2 * Length);

				}


				if (loadType == LoadType.GeometricNonLinear)
				{
					double yycoord_0 = 0;
					double wy_0 = 0;
					double uz_0 = 0;
					double rz_0 = 0;
					double yycoord = 0;
					double wy = 0;
					double uz = 0;
					double rz = 0;

					double beta_z;


					double ux = 0;
					double rx = 0;


					// By output position, yycoord_0 and yycoord receive uy. The correction is
					// added to Mz, while the y-bending correction above is subtracted from My.
					GetInternalDisplacementsAtLocation(0, Step, LoadType.GeometricNonLinear, ref ux, ref yycoord_0, ref uz_0, ref rx, ref rx, ref wy_0);
					GetInternalDisplacementsAtLocation(Loc, Step, LoadType.GeometricNonLinear, ref ux, ref yycoord, ref uz, ref rz, ref rz, ref wy);
					beta_z = (v11 + N) / 2;
					Mz = Mz + beta_z * (yycoord_0 - yycoord);
				}

			}



			return;

		}        
		//*********************************************************
		public void GetInternalDisplacementsAtLocation(double Loc, int Step, LoadType loadType, ref double ux, ref double uy, ref double uz, ref double rx, ref double ry, ref double rz)
		{

			//Loc must be in [m]

			if (Loc <= 0)
				Loc = 0;

			// Loc is clamped the same way as in the force recovery.
			if (Loc > Length)
				Loc = Length;



			// Holds the 1-based released DOFs in order. It uses the same flags as
			// ApplyReleasesToLocalStiffnessMatrix, so _Kee exists whenever this list is non-empty.
			List<int> DOF12 = new List<int>();


			if (StartingNode_Releases.tx) DOF12.Add(1);
			if (StartingNode_Releases.ty) DOF12.Add(2);
			if (StartingNode_Releases.tz) DOF12.Add(3);
			if (StartingNode_Releases.rx) DOF12.Add(4);
			if (StartingNode_Releases.ry) DOF12.Add(5);
			if (StartingNode_Releases.rz) DOF12.Add(6);
			if (EndingNode_Releases.tx) DOF12.Add(7);
			if (EndingNode_Releases.ty) DOF12.Add(8);
			if (EndingNode_Releases.tz) DOF12.Add(9);
			if (EndingNode_Releases.rx) DOF12.Add(10);
			if (EndingNode_Releases.ry) DOF12.Add(11);
			if (EndingNode_Releases.rz) DOF12.Add(12);

            Matrix1d rprime = new Matrix1d(new double[DOF12.Count]);
			Matrix1d dprime = null;
			if (DOF12.Count > 0)
            {
				int p = 0;

				// Collects end actions from Results.Actions (not Actions_cs) at the released DOFs,
				// in DOF12 order.
				if (StartingNode_Releases.tx)
					rprime.matrix[p++] = Results.Actions[Step - 1].matrix[0]; //N1
				if (StartingNode_Releases.ty)
					rprime.matrix[p++] = Results.Actions[Step - 1].matrix[1]; //Vy1
				if (StartingNode_Releases.tz)
					rprime.matrix[p++] = Results.Actions[Step - 1].matrix[2]; //Vz1
				if (StartingNode_Releases.rx)
					rprime.matrix[p++] = Results.Actions[Step - 1].matrix[3]; //Mx1
				if (StartingNode_Releases.ry)
					rprime.matrix[p++] = Results.Actions[Step - 1].matrix[4]; //My1
				if (StartingNode_Releases.rz)
					rprime.matrix[p++] = Results.Actions[Step - 1].matrix[5]; //Mz1
				if (EndingNode_Releases.tx)
					rprime.matrix[p++] = Results.Actions[Step - 1].matrix[6]; //N2
				if (EndingNode_Releases.ty)
					rprime.matrix[p++] = Results.Actions[Step - 1].matrix[7]; //Vy2
				if (EndingNode_Releases.tz)
					rprime.matrix[p++] = Results.Actions[Step - 1].matrix[8]; //Vz2
				if (EndingNode_Releases.rx)
					rprime.matrix[p++] = Results.Actions[Step - 1].matrix[9]; //Mx2
				if (EndingNode_Releases.ry)
					rprime.matrix[p++] = Results.Actions[Step - 1].matrix[10]; //My2
				if (EndingNode_Releases.rz)
					rprime.matrix[p++] = Results.Actions[Step - 1].matrix[11]; //Mz2

				// Computes the released-side displacements as d' = Kee⁻¹(r' - Kec·d), using the
				// latest condensation blocks and the step's local displacements.
				dprime = _Kee.Inverse() * (rprime - _Kec * (Results.Dlocal[Step - 1]));

			}
            


			double delta_y2 = 0;
			double theta_z2 = 0;
			double theta_y2 = 0;
			double delta_z2 = 0;
			// Picks the y-bending end values: start deflection from DOF 3 (negated), start
			// rotation from DOF 5, end deflection from DOF 9 (negated) and end rotation from DOF
			// 11 (negated).
			if (DOF12.Count > 0)
			{
				int i = 0;
				foreach (int k in DOF12)
				{
					if (k == 3)
					{
						delta_z2 = -dprime.matrix[i];
					}
					if (k == 5)
					{
						theta_y2 = dprime.matrix[i];
					}
					if (k == 9)
					{
						delta_y2 = -dprime.matrix[i];
					}
					if (k == 11)
					{
						theta_z2 = -dprime.matrix[i];
					}

					i++;
				}

			}


			double EI;
			double M1;
			double M2;
			double V1;
			double V2;


			// Flexural rigidity about y; the matching shear area A/kz is passed below.
			EI = Material.E * Section.Iy;


			// Each of the four values comes either from d' (released) or from Dlocal with the same
			// sign (connected), so none carries over from the other plane.
			if (!DOF12.Contains(3))
				delta_z2 = -Results.Dlocal[Step - 1].matrix[2];


			if (!DOF12.Contains(5))
				theta_y2 = Results.Dlocal[Step - 1].matrix[4];


			// Only the start moment and shear are passed to the deflection routines; M2 and V2 are
			// not passed.
			M1 = Results.Actions_cs[Step - 1].matrix[4];
			V1 = Results.Actions_cs[Step - 1].matrix[2];



			M2 = Results.Actions_cs[Step - 1].matrix[10];
			V2 = Results.Actions_cs[Step - 1].matrix[8];



			if (!DOF12.Contains(9))
				delta_y2 = -Results.Dlocal[Step - 1].matrix[8];

			if (!DOF12.Contains(11))
				theta_z2 = -Results.Dlocal[Step - 1].matrix[10];



			double w1 = 0;
			double w2 = 0;

			// Member loads count only for static load types. Otherwise w1 = w2 = 0.
			if (loadType != LoadType.ResponseSpectrum && loadType != LoadType.TimeHistory)
			{
				if (Load[Step - 1] != null)
				{
					w1 = -Load[Step - 1].VerticalUniformLoadZ_st;
					w2 = -Load[Step - 1].VerticalUniformLoadZ_en;

				}
            }



            
            // The library deflection is negated into uz, while the rotation goes into ry
            // unchanged.
            uz = -GeneralLibrary.CalculateDeflectionWxAtPoint(ConsiderShearEffect,Loc, w1, w2, EI, Length, M1, V1, Section.A / Section.kz, Material.G, theta_y2, delta_z2, delta_y2, theta_z2);
            ry = GeneralLibrary.CalculateAngleW_xAtPoint(ConsiderShearEffect, Loc, w1, w2, EI, Length, M1, V1, Section.A / Section.kz, Material.G, theta_y2, delta_z2, delta_y2, theta_z2);



			// Reuses the same four variables for z-bending: DOF 2 (negated), DOF 6 (negated), DOF
			// 8 (negated) and DOF 12 (as is).
			if (DOF12.Count > 0)
			{
				int i = 0;
				foreach (int k in DOF12)
				{
					if (k == 2)
					{
						delta_z2 = -dprime.matrix[i];
					}
					if (k == 6)
					{
						theta_y2 = -dprime.matrix[i];
					}
					if (k == 8)
					{
						delta_y2 = -dprime.matrix[i];
					}
					if (k == 12)
					{
						theta_z2 = dprime.matrix[i];
					}
					i++;
				}

			}



			EI = Material.E * Section.Iz;



			M1 = Results.Actions_cs[Step - 1].matrix[5];
			V1 = Results.Actions_cs[Step - 1].matrix[1];



			M2 = Results.Actions_cs[Step - 1].matrix[11];
			V2 = Results.Actions_cs[Step - 1].matrix[7];



			// Connected DOFs fall back to Dlocal entries 1, 5, 7 and 11 with the same signs as the
			// released path.
			if (!DOF12.Contains(2))
				delta_z2 = -Results.Dlocal[Step - 1].matrix[1];

			if (!DOF12.Contains(6))
				theta_y2 = -Results.Dlocal[Step - 1].matrix[5];

			if (!DOF12.Contains(8))
				delta_y2 = -Results.Dlocal[Step - 1].matrix[7];

			if (!DOF12.Contains(12))
				theta_z2 = Results.Dlocal[Step - 1].matrix[11];


			w1 = 0;
			w2 = 0;

			if (loadType != LoadType.ResponseSpectrum && loadType != LoadType.TimeHistory)
            {
				if (Load[Step - 1] != null)
				{
					w1 = -Load[Step - 1].VerticalUniformLoadY_st;
					w2 = -Load[Step - 1].VerticalUniformLoadY_en;

				}
			}
			

            // Uses Iz, A/ky and the local y load, and both results are negated into uy and rz.
            uy = -GeneralLibrary.CalculateDeflectionWxAtPoint(ConsiderShearEffect, Loc, w1, w2, EI, Length, M1, V1, Section.A / Section.ky, Material.G, theta_y2, delta_z2, delta_y2, theta_z2);

            rz = -GeneralLibrary.CalculateAngleW_xAtPoint(ConsiderShearEffect, Loc, w1, w2, EI, Length, M1, V1, Section.A / Section.ky, Material.G, theta_y2, delta_z2, delta_y2, theta_z2);


			double a1;
			double a2;

			a1 = 0;
			a2 = 0;

			// Axial end displacements come from DOFs 1 and 7, from d' if released or from Dlocal
			// if not.
			if (DOF12.Count > 0)
			{
				int i = 0;
				foreach (int k in DOF12)
				{
					if (k == 1)
					{
						a1 = dprime.matrix[i];
					}
					if (k == 7)
					{
						a2 = dprime.matrix[i];
					}
					i++;
				}
			}

			if (!DOF12.Contains(1))
				a1 = Results.Dlocal[Step - 1].matrix[0];

			if (!DOF12.Contains(7))
				a2 = Results.Dlocal[Step - 1].matrix[6];

			// Linear along the member. For example, a1 = 0, a2 = 0.002, Length = 4 and Loc = 1
			// give 0.0005.
			ux = a1 + (a2 - a1) * Loc / Length;

			double c1;
			double c2;

			c1 = 0;
			c2 = 0;

			if (DOF12.Count > 0)
			{
				int i = 0;
				foreach (int k in DOF12)
				{
					if (k == 4)
					{
						c1 = dprime.matrix[i];
					}
					if (k == 10)
					{
						c2 = dprime.matrix[i];
					}
					i++;
				}

			}

			if (!DOF12.Contains(4))
				c1 = Results.Dlocal[Step - 1].matrix[3];

			if (!DOF12.Contains(10))
				c2 = Results.Dlocal[Step - 1].matrix[9];

			// Twist is likewise linear between DOF 4 and DOF 10.
			rx = c1 + (c2 - c1) * Loc / Length;





		}        
		//*********************************************************
		public void GetInternalForcesAtLocation_2DFA(double Loc, int Step, LoadType loadType, ref double N, ref double Vy, ref double Vz, ref double Mx, ref double My, ref double Mz)
		{
			//Loc must be in [m]

			if (Loc <= 0)
				Loc = 0;

			// Identical to GetInternalForcesAtLocation until the sign flip at the end. Its
			// second-order terms also come from GetInternalDisplacementsAtLocation rather than the
			// _2DFA version.
			if (Loc > Length)
				Loc = Length;



			double b11;
			double b12;
			double b21;
			double b22;


			double v11 = Results.Actions_cs[Step - 1].matrix[0];
			double v12 = Results.Actions_cs[Step - 1].matrix[6];

			N = v11 + (v12 - v11) * Loc / Length;


			double v21 = Results.Actions_cs[Step - 1].matrix[3];
			double v22 = Results.Actions_cs[Step - 1].matrix[9];

			Mx = v21 + (v22 - v21) * Loc / Length;



			b11 = Results.Actions_cs[Step - 1].matrix[4];
			b12 = Results.Actions_cs[Step - 1].matrix[10];


			b21 = Results.Actions_cs[Step - 1].matrix[2];
			b22 = Results.Actions_cs[Step - 1].matrix[8];

			if (loadType == LoadType.ResponseSpectrum || loadType == LoadType.TimeHistory)
			{
				My = b11 + (b12 - b11) * Loc / Length;
				Vz = b21 + (b22 - b21) * Loc / Length;
			}
			else
			{
				if (Load[Step - 1] == null)
				{
					My = b11 + (b12 - b11) * Loc / Length;
					Vz = b21 + (b22 - b21) * Loc / Length;

				}
				else
				{
					double w1 = -Load[Step - 1].VerticalUniformLoadZ_st;
					double w2 = -Load[Step - 1].VerticalUniformLoadZ_en;



					My = b11 + (b21) * Loc - w1 * Math.Pow(Loc, 2) / (2) + w1 * Math.Pow(Loc, 3) / (6 * Length) - w2 * Math.Pow(Loc, 3) / (6 * Length);
					Vz = b21 - w1 * Loc + w1 * Math.Pow(Loc, 2) / (2 * Length) - w2 * Math.Pow(Loc, 2) / (2 * Length);

				}



				if (loadType == LoadType.GeometricNonLinear)
				{
					double zcoord_0 = 0;
					double wz_0 = 0;
					double uy_0 = 0;
					double rz_0 = 0;

					double zcoord = 0;
					double wz = 0;
					double uy = 0;
					double rz = 0;

					double beta_y;

					double ux = 0;
					double rx = 0;


					GetInternalDisplacementsAtLocation(0, Step, LoadType.GeometricNonLinear, ref ux, ref zcoord_0, ref uy_0, ref rx, ref wz_0, ref rz_0);
					GetInternalDisplacementsAtLocation(Loc, Step, LoadType.GeometricNonLinear, ref ux, ref zcoord, ref uy, ref rx, ref wz, ref rz);

					beta_y = (v11 + N) / 2;
					My = My - beta_y * (uy_0 - uy);
				}
			}

			b11 = Results.Actions_cs[Step - 1].matrix[5];
			b12 = Results.Actions_cs[Step - 1].matrix[11];


			b21 = Results.Actions_cs[Step - 1].matrix[1];
			b22 = Results.Actions_cs[Step - 1].matrix[7];

			if (loadType == LoadType.ResponseSpectrum || loadType == LoadType.TimeHistory)
			{
				Mz = b11 + (b12 - b11) * Loc / Length;
				Vy = b21 + (b22 - b21) * Loc / Length;
			}
			else
			{

				if (Load[Step - 1] == null)
				{
					Mz = b11 + (b12 - b11) * Loc / Length;
					Vy = b21 + (b22 - b21) * Loc / Length;

				}
				else
				{
					double w1 = -Load[Step - 1].VerticalUniformLoadY_st;
					double w2 = -Load[Step - 1].VerticalUniformLoadY_en;



					Mz = b11 + (b21) * Loc - w1 * Math.Pow(Loc, 2) / (2) + w1 * Math.Pow(Loc, 3) / (6 * Length) - w2 * Math.Pow(Loc, 3) / (6 * Length);
					Vy = b21 - w1 * Loc + w1 * Math.Pow(Loc, 2) / (2 * Length) - w2 * Math.Pow(Loc, 2) / (2 * Length);

				}


				if (loadType == LoadType.GeometricNonLinear)
				{
					double yycoord_0 = 0;
					double wy_0 = 0;
					double uz_0 = 0;
					double rz_0 = 0;
					double yycoord = 0;
					double wy = 0;
					double uz = 0;
					double rz = 0;

					double beta_z;


					double ux = 0;
					double rx = 0;


					GetInternalDisplacementsAtLocation(0, Step, LoadType.GeometricNonLinear, ref ux, ref yycoord_0, ref uz_0, ref rx, ref rx, ref wy_0);
					GetInternalDisplacementsAtLocation(Loc, Step, LoadType.GeometricNonLinear, ref ux, ref yycoord, ref uz, ref rz, ref rz, ref wy);
					beta_z = (v11 + N) / 2;
					Mz = Mz + beta_z * (yycoord_0 - yycoord);
				}

			}



			// Only Vz and My change sign; N, Vy, Mx and Mz are returned as computed.
			Vz = Vz * -1;
			My = My * -1;


			return;

		}        
		//*********************************************************
		public void GetInternalDisplacementsAtLocation_2DFA(double Loc, int Step, LoadType loadType, ref double ux, ref double uy, ref double uz, ref double rx, ref double ry, ref double rz)
		{

			//Loc must be in [m]

			if (Loc <= 0)
				Loc = 0;

			// Identical to GetInternalDisplacementsAtLocation except for the final sign flip.
			if (Loc > Length)
				Loc = Length;



			List<int> DOF12 = new List<int>();


			if (StartingNode_Releases.tx) DOF12.Add(1);
			if (StartingNode_Releases.ty) DOF12.Add(2);
			if (StartingNode_Releases.tz) DOF12.Add(3);
			if (StartingNode_Releases.rx) DOF12.Add(4);
			if (StartingNode_Releases.ry) DOF12.Add(5);
			if (StartingNode_Releases.rz) DOF12.Add(6);
			if (EndingNode_Releases.tx) DOF12.Add(7);
			if (EndingNode_Releases.ty) DOF12.Add(8);
			if (EndingNode_Releases.tz) DOF12.Add(9);
			if (EndingNode_Releases.rx) DOF12.Add(10);
			if (EndingNode_Releases.ry) DOF12.Add(11);
			if (EndingNode_Releases.rz) DOF12.Add(12);

			Matrix1d rprime = new Matrix1d(new double[DOF12.Count]);
			Matrix1d dprime = null;
			if (DOF12.Count > 0)
			{
				int p = 0;

				if (StartingNode_Releases.tx)
					rprime.matrix[p++] = Results.Actions[Step - 1].matrix[0]; //N1
				if (StartingNode_Releases.ty)
					rprime.matrix[p++] = Results.Actions[Step - 1].matrix[1]; //Vy1
				if (StartingNode_Releases.tz)
					rprime.matrix[p++] = Results.Actions[Step - 1].matrix[2]; //Vz1
				if (StartingNode_Releases.rx)
					rprime.matrix[p++] = Results.Actions[Step - 1].matrix[3]; //Mx1
				if (StartingNode_Releases.ry)
					rprime.matrix[p++] = Results.Actions[Step - 1].matrix[4]; //My1
				if (StartingNode_Releases.rz)
					rprime.matrix[p++] = Results.Actions[Step - 1].matrix[5]; //Mz1
				if (EndingNode_Releases.tx)
					rprime.matrix[p++] = Results.Actions[Step - 1].matrix[6]; //N2
				if (EndingNode_Releases.ty)
					rprime.matrix[p++] = Results.Actions[Step - 1].matrix[7]; //Vy2
				if (EndingNode_Releases.tz)
					rprime.matrix[p++] = Results.Actions[Step - 1].matrix[8]; //Vz2
				if (EndingNode_Releases.rx)
					rprime.matrix[p++] = Results.Actions[Step - 1].matrix[9]; //Mx2
				if (EndingNode_Releases.ry)
					rprime.matrix[p++] = Results.Actions[Step - 1].matrix[10]; //My2
				if (EndingNode_Releases.rz)
					rprime.matrix[p++] = Results.Actions[Step - 1].matrix[11]; //Mz2

				dprime = _Kee.Inverse() * (rprime - _Kec * (Results.Dlocal[Step - 1]));

			}



			double delta_y2 = 0;
			double theta_z2 = 0;
			double theta_y2 = 0;
			double delta_z2 = 0;
			if (DOF12.Count > 0)
			{
				int i = 0;
				foreach (int k in DOF12)
				{
					if (k == 3)
					{
						delta_z2 = -dprime.matrix[i];
					}
					if (k == 5)
					{
						theta_y2 = dprime.matrix[i];
					}
					if (k == 9)
					{
						delta_y2 = -dprime.matrix[i];
					}
					if (k == 11)
					{
						theta_z2 = -dprime.matrix[i];
					}

					i++;
				}

			}


			double EI;
			double M1;
			double M2;
			double V1;
			double V2;


			EI = Material.E * Section.Iy;


			if (!DOF12.Contains(3))
				delta_z2 = -Results.Dlocal[Step - 1].matrix[2];


			if (!DOF12.Contains(5))
				theta_y2 = Results.Dlocal[Step - 1].matrix[4];


			M1 = Results.Actions_cs[Step - 1].matrix[4];
			V1 = Results.Actions_cs[Step - 1].matrix[2];



			M2 = Results.Actions_cs[Step - 1].matrix[10];
			V2 = Results.Actions_cs[Step - 1].matrix[8];



			if (!DOF12.Contains(9))
				delta_y2 = -Results.Dlocal[Step - 1].matrix[8];

			if (!DOF12.Contains(11))
				theta_z2 = -Results.Dlocal[Step - 1].matrix[10];



			double w1 = 0;
			double w2 = 0;

			if (loadType != LoadType.ResponseSpectrum && loadType != LoadType.TimeHistory)
			{
				if (Load[Step - 1] != null)
				{
					w1 = -Load[Step - 1].VerticalUniformLoadZ_st;
					w2 = -Load[Step - 1].VerticalUniformLoadZ_en;

				}
			}




			uz = -GeneralLibrary.CalculateDeflectionWxAtPoint(ConsiderShearEffect, Loc, w1, w2, EI, Length, M1, V1, Section.A / Section.kz, Material.G, theta_y2, delta_z2, delta_y2, theta_z2);
			ry = GeneralLibrary.CalculateAngleW_xAtPoint(ConsiderShearEffect, Loc, w1, w2, EI, Length, M1, V1, Section.A / Section.kz, Material.G, theta_y2, delta_z2, delta_y2, theta_z2);



			if (DOF12.Count > 0)
			{
				int i = 0;
				foreach (int k in DOF12)
				{
					if (k == 2)
					{
						delta_z2 = -dprime.matrix[i];
					}
					if (k == 6)
					{
						theta_y2 = -dprime.matrix[i];
					}
					if (k == 8)
					{
						delta_y2 = -dprime.matrix[i];
					}
					if (k == 12)
					{
						theta_z2 = dprime.matrix[i];
					}
					i++;
				}

			}



			EI = Material.E * Section.Iz;



			M1 = Results.Actions_cs[Step - 1].matrix[5];
			V1 = Results.Actions_cs[Step - 1].matrix[1];



			M2 = Results.Actions_cs[Step - 1].matrix[11];
			V2 = Results.Actions_cs[Step - 1].matrix[7];



			if (!DOF12.Contains(2))
				delta_z2 = -Results.Dlocal[Step - 1].matrix[1];

			if (!DOF12.Contains(6))
				theta_y2 = -Results.Dlocal[Step - 1].matrix[5];

			if (!DOF12.Contains(8))
				delta_y2 = -Results.Dlocal[Step - 1].matrix[7];

			if (!DOF12.Contains(12))
				theta_z2 = Results.Dlocal[Step - 1].matrix[11];


			w1 = 0;
			w2 = 0;

			if (loadType != LoadType.ResponseSpectrum && loadType != LoadType.TimeHistory)
			{
				if (Load[Step - 1] != null)
				{
					w1 = -Load[Step - 1].VerticalUniformLoadY_st;
					w2 = -Load[Step - 1].VerticalUniformLoadY_en;

				}
			}


			uy = -GeneralLibrary.CalculateDeflectionWxAtPoint(ConsiderShearEffect, Loc, w1, w2, EI, Length, M1, V1, Section.A / Section.ky, Material.G, theta_y2, delta_z2, delta_y2, theta_z2);

			rz = -GeneralLibrary.CalculateAngleW_xAtPoint(ConsiderShearEffect, Loc, w1, w2, EI, Length, M1, V1, Section.A / Section.ky, Material.G, theta_y2, delta_z2, delta_y2, theta_z2);



			double a1;
			double a2;

			a1 = 0;
			a2 = 0;

			if (DOF12.Count > 0)
			{
				int i = 0;
				foreach (int k in DOF12)
				{
					if (k == 1)
					{
						a1 = dprime.matrix[i];
					}
					if (k == 7)
					{
						a2 = dprime.matrix[i];
					}
					i++;
				}
			}

			if (!DOF12.Contains(1))
				a1 = Results.Dlocal[Step - 1].matrix[0];

			if (!DOF12.Contains(7))
				a2 = Results.Dlocal[Step - 1].matrix[6];

			ux = a1 + (a2 - a1) * Loc / Length;

			double c1;
			double c2;

			c1 = 0;
			c2 = 0;

			if (DOF12.Count > 0)
			{
				int i = 0;
				foreach (int k in DOF12)
				{
					if (k == 4)
					{
						c1 = dprime.matrix[i];
					}
					if (k == 10)
					{
						c2 = dprime.matrix[i];
					}
					i++;
				}

			}

			if (!DOF12.Contains(4))
				c1 = Results.Dlocal[Step - 1].matrix[3];

			if (!DOF12.Contains(10))
				c2 = Results.Dlocal[Step - 1].matrix[9];

			rx = c1 + (c2 - c1) * Loc / Length;


			// Only uz changes sign; the other five outputs match the other version.
			uz = uz * -1;



		}        
		//*********************************************************


	}
}
