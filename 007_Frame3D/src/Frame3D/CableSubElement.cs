using System;
using MathLib;

namespace Frame3D
{
	/// <summary>
	/// The sub-element of a cable. In the linear run it is a straight bar along its chord (EA/L);
	/// in a geometric non-linear case its stiffness and end forces come from the elastic catenary
	/// (MatrixCreation.CreateK_ccc). Its own axes are the global axes, so Lssf only turns node
	/// axes into global ones.
	/// </summary>
	[Serializable]
	internal class CableSubElement : SubElement
	{
		public CableElementSection Section;
		internal CableSubElementLoad[] Load;
		private int TotalSolutionSteps;
		public double PreTensionForce;
		public double SelfWeightLoadForUnstressedLengthCalculation;
		public double CalculatedUnstressedLength;
		public double Length;

		internal Matrix2d Lssf;
		internal SparseMatrix Kglocal;
		internal CableSubElementResults Results;
		internal Matrix1d[] EquivalentNodalActions_NonLinear;

		public CableSubElement(int _index, SubNode _StartingNode, SubNode _EndingNode, Material _Material, CableElementSection _Section, bool _LumpedMassMatrix, CableSubElementLoad[] _Load, int _TotalSolutionSteps)
		{
			index = _index;
			StartingNode = _StartingNode;
			EndingNode = _EndingNode;
			this.Material = _Material;
			Section = _Section;
			Load = _Load;
			TotalSolutionSteps = _TotalSolutionSteps;
			EquivalentNodalActions = new Matrix1d[this.TotalSolutionSteps];

			this.ElementName = "2 node cable element with 12 dofs";
			this.Tag = "Cable Sub Element";

			this.DOFSperNode = 6;
			this.Nodes = new System.Collections.ArrayList();
			this.Nodes.Add(this.StartingNode);
			this.Nodes.Add(this.EndingNode);
			this.NumOfNodes = 2;

			this.LumpedMassMatrix = _LumpedMassMatrix;
			// Set here, not in CalculateElementMatrices, because Model also builds temporary cables
			// that are never assembled.
			Length = Geometry.Distance(StartingNode.Get3DVector(), EndingNode.Get3DVector());
		}
		//*********************************************************
		internal override void CalculateElementMatrices()
		{
			CalculateLssfMatrix();

			this.LocalStiffnessMatrix = CreateLocalStiffnessMatrix();
			this.GlobalStiffnessMatrix = GetGlobalMatrix(LocalStiffnessMatrix);

			this.LocalMassMatrix = CreateLocalMassMatrix();
			this.GlobalMassMatrix = GetGlobalMatrix(LocalMassMatrix);

			CalculateEquivalentNodalActions();
		}
		//*********************************************************
		internal override void CalculateLssfMatrix()
		{
			Lssf = MatrixCreation.CreateLssf(MatrixCreation.CreateLsf(StartingNode.Ls), MatrixCreation.CreateLsf(EndingNode.Ls)).Transpose();
		}
		//*********************************************************
		/// <summary>
		/// Unit vector of the chord, from the starting to the ending node.
		/// </summary>
		private double[] Chord()
		{
			return new double[] { (EndingNode.x - StartingNode.x) / Length, (EndingNode.y - StartingNode.y) / Length, (EndingNode.z - StartingNode.z) / Length };
		}
		//*********************************************************
		/// <summary>
		/// Bar stiffness EA/L * e*e^T on the translations, in global axes; rotations get none.
		/// </summary>
		internal override SparseMatrix CreateLocalStiffnessMatrix()
		{
			double[] e = Chord();
			double EA_L = Material.E * Section.A / Length;
			double[,] k = new double[12, 12];
			for (int i = 0; i < 3; i++)
			{
				for (int j = 0; j < 3; j++)
				{
					double kij = EA_L * e[i] * e[j];
					k[i, j] = kij;
					k[i + 6, j + 6] = kij;
					k[i, j + 6] = -kij;
					k[i + 6, j] = -kij;
				}
			}
			return new Matrix2d(k).GetSparseMatrix();
		}
		//*********************************************************
		internal override SparseMatrix CreateLocalGeometricStiffnessMatrix(double T)
		{
			// The non-linear cable stiffness is the catenary one of MatrixCreation.CreateK_ccc.
			throw new NotSupportedException();
		}
		//*********************************************************
		/// <summary>
		/// Mass A * Length * Density when self weight is in the mass source, on the translations
		/// only: half at each end when lumped, the bar's consistent matrix otherwise.
		/// </summary>
		internal override SparseMatrix CreateLocalMassMatrix()
		{
			double mass = 0;
			if (GeneralData.IncludeSelfWeightInMassSource)
			{
				mass = Section.A * Length * Material.Density;
			}

			double[,] m = new double[12, 12];
			for (int i = 0; i < 3; i++)
			{
				if (LumpedMassMatrix)
				{
					m[i, i] = mass / 2;
					m[i + 6, i + 6] = mass / 2;
				}
				else
				{
					m[i, i] = mass / 3;
					m[i + 6, i + 6] = mass / 3;
					m[i, i + 6] = mass / 6;
					m[i + 6, i] = mass / 6;
				}
			}
			return new Matrix2d(m).GetSparseMatrix();
		}
		//*********************************************************
		internal override Matrix2d CalculateGlobalMatrix(SparseMatrix LocalMatrix)
		{
			return Lssf.Transpose() * (LocalMatrix * Lssf);
		}
		//*********************************************************
		/// <summary>
		/// Half of the span load w * Length on each end, turned into node axes.
		/// </summary>
		internal override void CalculateEquivalentNodalActions()
		{
			for (int phase = 1; phase <= TotalSolutionSteps; phase++)
			{
				double[] w = new double[] { Load[phase - 1].w1, Load[phase - 1].w2, Load[phase - 1].w3 };
				double[] r = new double[12];
				for (int i = 0; i < 3; i++)
				{
					r[i] = w[i] * Length / 2;
					r[i + 6] = w[i] * Length / 2;
				}
				this.EquivalentNodalActions[phase - 1] = Lssf.Transpose() * new Matrix1d(r);
			}
		}
		//*********************************************************
		/// <summary>
		/// Global displacement of the point at Loc along the chord. A converged non-linear step
		/// follows the catenary of its deformed-configuration forces; any other step interpolates
		/// the end displacements.
		/// </summary>
		private Matrix1d GetDisplacementAtLocation(double Loc, int step)
		{
			Loc = Math.Max(0, Math.Min(Loc, Length));
			Matrix1d d = Lssf * Results.Dglobal[step - 1];
			Matrix1d f = Results.f_deformedConfig[step - 1];
			double[] res = new double[3];
			if (f != null)
			{
				// The part of the cable from its start to Loc is itself a catenary with the same
				// start force; Calculate_l_ccc gives its span, from the displaced start. Model found
				// these forces with Length as the unstressed length, so Loc is used as one here.
				CableSubElementLoad w = Load[step - 1];
				Matrix1d span = MatrixCreation.Calculate_l_ccc(Loc, this, f, w.w1, w.w2, w.w3, w.DT);
				double[] chordStart = new double[] { StartingNode.x, StartingNode.y, StartingNode.z };
				double[] chordEnd = new double[] { EndingNode.x, EndingNode.y, EndingNode.z };
				for (int i = 0; i < 3; i++)
				{
					res[i] = chordStart[i] + d.matrix[i] + span.matrix[i] - (chordStart[i] + Loc / Length * (chordEnd[i] - chordStart[i]));
				}
			}
			else
			{
				for (int i = 0; i < 3; i++)
				{
					res[i] = d.matrix[i] + Loc / Length * (d.matrix[i + 6] - d.matrix[i]);
				}
			}
			return new Matrix1d(res);
		}
		//*********************************************************
		/// <summary>
		/// Displacement at Loc times factor: returned as (dy, dz, dx) and, through disps, as
		/// (dx, dy, dz), all in global axes.
		/// </summary>
		internal Matrix1d getElementDeformation(double Loc, int step, double factor, out double[] disps)
		{
			Matrix1d d = factor * GetDisplacementAtLocation(Loc, step);
			disps = d.matrix;
			return new Matrix1d(new double[] { d.matrix[1], d.matrix[2], d.matrix[0] });
		}
		//*********************************************************
		/// <summary>
		/// Axial force at Loc, tension positive. A converged non-linear step gives the catenary
		/// tension |f + w*s| at the distance s from the start; any other step gives the bar force
		/// of the chord elongation plus, for a step with loads, the share of the load along the
		/// chord.
		/// </summary>
		internal double getElementAxialForce(double Loc, int step)
		{
			Loc = Math.Max(0, Math.Min(Loc, Length));
			Matrix1d f = Results.f_deformedConfig[step - 1];
			if (f != null)
			{
				CableSubElementLoad w = Load[step - 1];
				return new Matrix1d(new double[] { f.matrix[0] + w.w1 * Loc, f.matrix[1] + w.w2 * Loc, f.matrix[2] + w.w3 * Loc }).GetNorm2();
			}

			double[] e = Chord();
			Matrix1d d = Lssf * Results.Dglobal[step - 1];
			double elongation = 0;
			double axialLoad = 0;
			for (int i = 0; i < 3; i++)
			{
				elongation += e[i] * (d.matrix[i + 6] - d.matrix[i]);
			}
			// Dynamic and mode steps come after the load steps and carry no span load.
			if (step <= Load.Length)
			{
				axialLoad = e[0] * Load[step - 1].w1 + e[1] * Load[step - 1].w2 + e[2] * Load[step - 1].w3;
			}
			return Material.E * Section.A / Length * elongation + axialLoad * (Length / 2 - Loc);
		}
	}
}
