/*
 * Builds the element matrices for the 3D frame analysis. These are direction-cosine
 * transformations, the local elastic, geometric and mass matrices of a 12-DOF beam, and the
 * tangent stiffness of a catenary cable found by Newton iteration. The beam matrices fill a packed
 * upper triangle in a SparseMatrix whose maxA list holds each column's diagonal position, so entry
 * (row, col) sits at maxA[col] + col - row. The cable methods share Calculate_l_ccc, the chord for
 * a trial end force, and CalculateFlexibilityMatrix_ccc, its 3x3 derivative, which is the Jacobian
 * of both Newton loops. GetSubMatrices splits an assembled matrix into free and constrained
 * blocks.
 */
using System;
using System.Collections.Generic;

namespace MathLib
{
	// A utility class created for sorting the matrix properties and methods into appropriate locations;
	internal class MatrixCreation
	{
		#region Matrix operations
		/// <summary>
		/// Returns a 3x3 matrix whose rows are the unit local x, y and z axes in global components,
		/// so multiplying a global vector by it gives local components. Local z is normal to the
		/// plane through the x axis and PointInPlaneXY, and y completes the right-handed set.
		/// Example: axis (0,0,0) to (2,0,0) with plane point (0,1,0) gives rows (1,0,0), (0,1,0),
		/// (0,0,1).
		/// </summary>
		internal static Matrix2d CreateLs(LocalCoordinateSystem cs)
		{ // conversion from global to local coordinate system
			// Transformation matrix
			double[,] matrix = new double[3, 3];

			// The axis vector from start to end must have nonzero length, otherwise every cosine
			// below is 0/0 and NaN.
			double lx = (cs.EndingPointOfLocalXAxis.x - cs.StartingPointOfLocalXAxis.x);
			double ly = (cs.EndingPointOfLocalXAxis.y - cs.StartingPointOfLocalXAxis.y);
			double lz = (cs.EndingPointOfLocalXAxis.z - cs.StartingPointOfLocalXAxis.z);
			double length = Math.Sqrt(lx * lx + ly * ly + lz * lz);

			// Direction cosines of local x axis
			double cosx = lx / length;
			double cosy = ly / length;
			double cosz = lz / length;

			// Cross product of L=[cosx cosy cosz] and Vector:: StartingPointOfLocalXAxis--PointInPlaneXY
			Geometry.XYZ vec1 = cs.PointInPlaneXY;
			Geometry.XYZ vec0 = cs.StartingPointOfLocalXAxis;
			Geometry.XYZ vec2 = cs.EndingPointOfLocalXAxis;
			// Vector from the axis start to the in-plane point; only its part normal to the axis
			// survives the cross product.
			Geometry.XYZ vecDiff1 = new Geometry.XYZ();
			vecDiff1.x = vec1.x - vec0.x;
			vecDiff1.y = vec1.y - vec0.y;
			vecDiff1.z = vec1.z - vec0.z;

			// Written out as L x vecDiff1 in cofactor form. If the plane point lies on the axis
			// line this vector is zero, its magnitude is zero and the normalized axis below is
			// NaN.
			Geometry.XYZ crossProduct1 = new Geometry.XYZ();
			crossProduct1.x = cosy * vecDiff1.z - cosz * vecDiff1.y;
			crossProduct1.y = -(cosx * vecDiff1.z - cosz * vecDiff1.x);
			crossProduct1.z = cosx * vecDiff1.y - cosy * vecDiff1.x;

			// Normalize the obtained direction vector
			double crossProduct1_dist = crossProduct1.Magnitude();
			// Unit local z axis.
			Geometry.XYZ a = new Geometry.XYZ();
			a.x = crossProduct1.x / crossProduct1_dist;
			a.y = crossProduct1.y / crossProduct1_dist;
			a.z = crossProduct1.z / crossProduct1_dist;

			// a x L gives the local y axis, already unit length because a and L are perpendicular
			// unit vectors, so it is not normalized.
			Geometry.XYZ crossProduct2 = new Geometry.XYZ();
			crossProduct2.x = a.y * cosz - a.z * cosy;
			crossProduct2.y = -(a.x * cosz - a.z * cosx);
			crossProduct2.z = a.x * cosy - a.y * cosx;

			// Row order x, y, z makes this the global-to-local rotation; being orthonormal, its
			// transpose maps back.
			matrix[0, 0] = cosx;
			matrix[0, 1] = cosy;
			matrix[0, 2] = cosz;

			matrix[1, 0] = crossProduct2.x;
			matrix[1, 1] = crossProduct2.y;
			matrix[1, 2] = crossProduct2.z;

			matrix[2, 0] = a.x;
			matrix[2, 1] = a.y;
			matrix[2, 2] = a.z;

			return new Matrix2d(matrix);
		}
		/// <summary>
		/// Expands a 3x3 rotation into a 6x6 block-diagonal one, the same block acting on a node's
		/// three translations and three rotations. The off-diagonal blocks keep the zeros a new
		/// array starts with, and Ls must be at least 3x3.
		/// </summary>
		internal static Matrix2d CreateLsf(Matrix2d Ls)
		{ // conversion from global to local coordinate system,,, force
			double[,] matrix = new double[6, 6];

			// Diagonal block matrices
			for (int i = 0; i < 3; i++)
			{
				for (int j = 0; j < 3; j++)
				{
					matrix[i, j] = Ls.matrix[i, j];
				}
			}

			// The lower-right block repeats Ls with indices shifted by 3, e.g. matrix[4,5] =
			// Ls[1,2].
			for (int i = 3; i < 6; i++)
			{
				for (int j = 3; j < 6; j++)
				{
					matrix[i, j] = Ls.matrix[i - 3, j - 3];
				}
			}

			return new Matrix2d(matrix);
		}
		/// <summary>
		/// Joins two 6x6 node transformations into the 12x12 element transformation: Lsf1 acts on
		/// DOFs 0-5 and Lsf2 on DOFs 6-11, and the coupling blocks stay zero.
		/// </summary>
		internal static Matrix2d CreateLssf(Matrix2d Lsf1, Matrix2d Lsf2)
		{ // conversion from global to local coordinate system,,, static
			double[,] matrix = new double[12, 12]; ;

			for (int i = 0; i < 6; i++)
			{
				for (int j = 0; j < 6; j++)
				{
					matrix[i, j] = Lsf1.matrix[i, j];
				}
			}

			// Lsf2 is copied with indices shifted by 6; both inputs must be at least 6x6.
			for (int i = 6; i < 12; i++)
			{
				for (int j = 6; j < 12; j++)
				{
					matrix[i, j] = Lsf2.matrix[i - 6, j - 6];
				}
			}

			return new Matrix2d(matrix);
		}
		/// <summary>
		/// Builds the 12x12 local elastic stiffness of a beam including shear deformation. As the
		/// terms show, index 0 is axial, 1 and 2 transverse, 3 twist, 4 and 5 bending rotations,
		/// and 6-11 repeat these for the far end. Only entries with column &gt;= row are written.
		/// The existing "i = k" comments mark row k - 1.
		/// </summary>
		internal static SparseMatrix CreateKlocal(Frame3D.FrameSubElement Member, double ky, double kz)
		{
			double E = Member.Material.E;
			double G = Member.Material.G;
			// E and G are used as given, while Iy, Iz, It and A are multiplied by their stiffness
			// modifiers.
			double Iy = Member.Section.Iy * Member.Section.StiffnessModifiers.IyMod;
			double Iz = Member.Section.Iz * Member.Section.StiffnessModifiers.IzMod;
			double J = Member.Section.It * Member.Section.StiffnessModifiers.ItMod;
			double A = Member.Section.A * Member.Section.StiffnessModifiers.AMod;
			double L = Member.Length;

			double l2 = L * L;
			double l3 = L * L * L;

			// Both shear factors stay 0 unless a positive shear coefficient is passed, which turns
			// every (1 + Phi) below into 1 and leaves the plain Euler-Bernoulli terms.
			double Phi_y = 0;
			double Phi_z = 0;

			// Ay = A / ky is the effective shear area, and Phi_y = 12 E Iz / (L^2 G Ay) scaled by
			// VyMod. Example: E=200, G=80, Iz=1, A=10, ky=1.2, L=10 gives Ay of about 8.33 and
			// Phi_y = 2400 / 66667, about 0.036.
			if (ky > 0)
			{
				double Ay = A / ky;
				// Shear deformation factor for the local y-direction
				Phi_y = ((((12 * E * Iz) / (l2 * G * Ay)))) * Member.Section.StiffnessModifiers.VyMod;
			}
			if (kz > 0)
			{
				double Az = A / kz;
				// Shear deformation factor for the local z-direction
				Phi_z = ((((12 * E * Iy) / (l2 * G * Az)))) * Member.Section.StiffnessModifiers.VzMod;
			}

			SparseMatrix mat = new SparseMatrix(12);

			// Populate diagonal indices
			mat.maxA = new List<int>();
			// maxA[k] = 0+1+...+k is where column k's diagonal sits: 0, 1, 3, 6, 10, 15, 21, 28,
			// 36, 45, 55, 66. Column k holds k + 1 entries, rows k up to 0, at maxA[k] to maxA[k]
			// + k, so 12*13/2 = 78 slots are needed, all zero until set.
			int number = 0;

			for (int i = 1; i <= 12; i++)
			{
				mat.maxA.Add(number);
				number += i;
			}

			// Re-dimension the array:
			mat.A = new List<double>(new double[78]);

			// i = 1:
			mat.A[mat.maxA[0]] = (E * A) / L;
			// Row 0, column 6 lands at maxA[6] + 6 = 27, the top of column 6: the axial coupling
			// between the two ends.
			mat.A[mat.maxA[6] + 6] = -(E * A) / L;

			// i = 2:
			mat.A[mat.maxA[1] + 1 - 1] = ((12 * E * Iz) / ((1 + Phi_y) * l3));
			// Row 1, column 5 lands at maxA[5] + 4 = 19. With Phi_y = 0 this row reduces to
			// 12EIz/L^3, 6EIz/L^2, -12EIz/L^3 and 6EIz/L^2.
			mat.A[mat.maxA[5] + 5 - 1] = ((6 * E * Iz) / ((1 + Phi_y) * l2));
			mat.A[mat.maxA[7] + 7 - 1] = -((12 * E * Iz) / ((1 + Phi_y) * l3));
			mat.A[mat.maxA[11] + 11 - 1] = ((6 * E * Iz) / ((1 + Phi_y) * l2));

			// i = 3:
			mat.A[mat.maxA[2] + 2 - 2] = ((12 * E * Iy) / ((1 + Phi_z) * l3));
			// Bending about the other axis uses Iy and Phi_z, and its rotation couplings carry the
			// opposite sign to row 1's, e.g. (2,4) = -6EIy/L^2.
			mat.A[mat.maxA[4] + 4 - 2] = -((6 * E * Iy) / ((1 + Phi_z) * l2));
			mat.A[mat.maxA[8] + 8 - 2] = -((12 * E * Iy) / ((1 + Phi_z) * l3));
			mat.A[mat.maxA[10] + 10 - 2] = -((6 * E * Iy) / ((1 + Phi_z) * l2));

			// i = 4:
			mat.A[mat.maxA[3] + 3 - 3] = (G * J) / (L);
			// Row 3 is twist: GJ/L on the diagonal and -GJ/L against the far end's twist at column
			// 9.
			mat.A[mat.maxA[9] + 9 - 3] = -(G * J) / (L);

			// i = 5:
			mat.A[mat.maxA[4] + 4 - 4] = ((4 + Phi_z) * E * Iy) / ((1 + Phi_z) * L);
			mat.A[mat.maxA[8] + 8 - 4] = (6 * E * Iy) / ((1 + Phi_z) * l2);
			// Carry-over between the two end rotations, scaled by (2 - Phi) while the diagonal
			// uses (4 + Phi). Example: Phi_z = 0.2 gives 4.2/1.2 = 3.5 and 1.8/1.2 = 1.5 times
			// EIy/L, instead of 4 and 2.
			mat.A[mat.maxA[10] + 10 - 4] = ((2 - Phi_z) * E * Iy) / ((1 + Phi_z) * L);

			// i = 6:
			mat.A[mat.maxA[5] + 5 - 5] = ((4 + Phi_y) * E * Iz) / ((1 + Phi_y) * L);
			mat.A[mat.maxA[7] + 7 - 5] = -((6 * E * Iz) / ((1 + Phi_y) * l2));
			// The same shear-modified carry-over for row 5, using Phi_y and Iz.
			mat.A[mat.maxA[11] + 11 - 5] = ((2 - Phi_y) * E * Iz) / ((1 + Phi_y) * L);

			// i = 7:
			mat.A[mat.maxA[6] + 6 - 6] = (E * A) / L;

			// i = 8:
			mat.A[mat.maxA[7] + 7 - 7] = (12 * E * Iz) / ((1 + Phi_y) * l3);
			// The far-end block repeats the near-end terms, and (7,11) takes the sign opposite to
			// (1,5).
			mat.A[mat.maxA[11] + 11 - 7] = -((6 * E * Iz) / ((1 + Phi_y) * l2));

			// i = 9:
			mat.A[mat.maxA[8] + 8 - 8] = (12 * E * Iy) / ((1 + Phi_z) * l3);
			mat.A[mat.maxA[10] + 10 - 8] = (6 * E * Iy) / ((1 + Phi_z) * l2);

			// i = 10:
			mat.A[mat.maxA[9] + 9 - 9] = (G * J) / (L);

			// i = 11:
			mat.A[mat.maxA[10] + 10 - 10] = ((4 + Phi_z) * E * Iy) / ((1 + Phi_z) * L);

			// i = 12:
			mat.A[mat.maxA[11] + 11 - 11] = ((4 + Phi_y) * E * Iz) / ((1 + Phi_y) * L);

			// Nothing below the diagonal is written; A holds the upper triangle only.
			return mat;
		}
		/// <summary>
		/// Builds the local geometric stiffness for axial force T, with the same packing and shear
		/// factors as CreateKlocal. The coefficients are stored first and the whole matrix is
		/// multiplied by T / L on return. With Phi = 0 the bending terms reduce to 6/5, L/10,
		/// 2L^2/15 and -L^2/30. Example: L = 3, T = 10 gives (1,1) = 1.2*10/3 = 4 and (5,5) =
		/// (2*9/15)*10/3 = 4.
		/// </summary>
		internal static SparseMatrix CreateKglocal(Frame3D.FrameSubElement Member, double ky, double kz, double T)
		{
			// Refer to Przemieniecki JS - Theory of Matrix Structural Analysis Chapter 13
			double E = Member.Material.E;
			double G = Member.Material.G;
			double Iy = Member.Section.Iy * Member.Section.StiffnessModifiers.IyMod;
			double Iz = Member.Section.Iz * Member.Section.StiffnessModifiers.IzMod;
			double J = Member.Section.It * Member.Section.StiffnessModifiers.ItMod;
			double A = Member.Section.A * Member.Section.StiffnessModifiers.AMod;
			double L = Member.Length;

			// Only L^2 is needed here; the shear factors are computed exactly as in CreateKlocal,
			// so both matrices use the same Phi.
			double l2 = L * L;

			double Phi_y = 0;
			double Phi_z = 0;

			if (ky > 0)
			{
				double Ay = A / ky;
				// Shear deformation factor for the local y-direction
				Phi_y = ((((12 * E * Iz) / (l2 * G * Ay)))) * Member.Section.StiffnessModifiers.VyMod;
			}
			if (kz > 0)
			{
				double Az = A / kz;
				// Shear deformation factor for the local z-direction
				Phi_z = ((((12 * E * Iy) / (l2 * G * Az)))) * Member.Section.StiffnessModifiers.VzMod;
			}

			SparseMatrix mat = new SparseMatrix(12);

			// Populate diagonal indices
			mat.maxA = new List<int>();
			int number = 0;

			// Same diagonal positions as in CreateKlocal.
			for (int i = 1; i <= 12; i++)
			{
				mat.maxA.Add(number);
				number += i;
			}

			// Re-dimension the array:
			mat.A = new List<double>(new double[78]);

			// Direction-1d  --->axial

			// i = 1:
			mat.A[mat.maxA[0]] = 1;
			// The axial rows hold +1 and -1, which become +T/L and -T/L after the final scaling.
			mat.A[mat.maxA[6] + 6] = -1;

			// Direction-1d --->bending (transverse) around z-->y axis 

			// i = 2:
			mat.A[mat.maxA[1] + 1 - 1] = (1.2 + 2 * Phi_y + Phi_y * Phi_y) / Math.Pow((1 + Phi_y), 2);
			// Every bending coefficient is divided by (1 + Phi)^2. Example: Phi_y = 0.5 gives
			// (1,1) = (1.2 + 1 + 0.25)/2.25, about 1.089, and this coupling (L/10)/2.25.
			mat.A[mat.maxA[5] + 5 - 1] = (L / 10) / Math.Pow((1 + Phi_y), 2);
			mat.A[mat.maxA[7] + 7 - 1] = (-1.2 - 2 * Phi_y - Phi_y * Phi_y) / Math.Pow((1 + Phi_y), 2);
			mat.A[mat.maxA[11] + 11 - 1] = (L / 10) / Math.Pow((1 + Phi_y), 2);

			// i = 3:
			mat.A[mat.maxA[2] + 2 - 2] = (1.2 + 2 * Phi_z + Phi_z * Phi_z) / Math.Pow((1 + Phi_z), 2);
			mat.A[mat.maxA[4] + 4 - 2] = -(L / 10) / Math.Pow((1 + Phi_z), 2);
			mat.A[mat.maxA[8] + 8 - 2] = (-1.2 - 2 * Phi_z - Phi_z * Phi_z) / Math.Pow((1 + Phi_z), 2);
			mat.A[mat.maxA[10] + 10 - 2] = -(L / 10) / Math.Pow((1 + Phi_z), 2);

			// Direction-1d  --->torsional

			// i = 4:
			mat.A[mat.maxA[3] + 3 - 3] = (J) / (A);
			// The twist terms use J / A, so after scaling the diagonal is T*J/(A*L).
			mat.A[mat.maxA[9] + 9 - 3] = -(J) / (A);

			// i = 5:
			mat.A[mat.maxA[4] + 4 - 4] = ((2 * L * L / 15) + (L * L * Phi_z / 6) + (L * L * Phi_z * Phi_z / 12)) / Math.Pow((1 + Phi_z), 2);
			mat.A[mat.maxA[8] + 8 - 4] = (L / 10) / Math.Pow((1 + Phi_z), 2);
			// Carry-over between the two end rotations; with Phi_z = 0 it is -L^2/30.
			mat.A[mat.maxA[10] + 10 - 4] = (-L * L / 30 - L * L * Phi_z / 6 - L * L * Phi_z * Phi_z / 12) / Math.Pow((1 + Phi_z), 2);

			// i = 6:
			mat.A[mat.maxA[5] + 5 - 5] = ((2 * L * L / 15) + (L * L * Phi_y / 6) + (L * L * Phi_y * Phi_y / 12)) / Math.Pow((1 + Phi_y), 2);
			mat.A[mat.maxA[7] + 7 - 5] = -(L / 10) / Math.Pow((1 + Phi_y), 2);
			mat.A[mat.maxA[11] + 11 - 5] = (-L * L / 30 - L * L * Phi_y / 6 - L * L * Phi_y * Phi_y / 12) / Math.Pow((1 + Phi_y), 2);

			// Direction-1d  --->axial

			// i = 7:
			mat.A[mat.maxA[6] + 6 - 6] = 1;

			// Direction-1d --->bending (transverse) around z-->y axis 

			// i = 8:
			mat.A[mat.maxA[7] + 7 - 7] = (1.2 + 2 * Phi_y + Phi_y * Phi_y) / Math.Pow((1 + Phi_y), 2);
			mat.A[mat.maxA[11] + 11 - 7] = -(L / 10) / Math.Pow((1 + Phi_y), 2);

			// i = 9:
			mat.A[mat.maxA[8] + 8 - 8] = (1.2 + 2 * Phi_z + Phi_z * Phi_z) / Math.Pow((1 + Phi_z), 2);
			// (8,10) takes the sign opposite to (2,4), matching the elastic matrix's pattern.
			mat.A[mat.maxA[10] + 10 - 8] = (L / 10) / Math.Pow((1 + Phi_z), 2);

			// Direction-1d  --->torsional

			// i = 10:
			mat.A[mat.maxA[9] + 9 - 9] = (J) / (A);

			// i = 11:
			mat.A[mat.maxA[10] + 10 - 10] = ((2 * L * L / 15) + (L * L * Phi_z / 6) + (L * L * Phi_z * Phi_z / 12)) / Math.Pow((1 + Phi_z), 2);

			// i = 12:
			mat.A[mat.maxA[11] + 10 - 10] = ((2 * L * L / 15) + (L * L * Phi_y / 6) + (L * L * Phi_y * Phi_y / 12)) / Math.Pow((1 + Phi_y), 2);

			// Multiply the submatrix by (T/L), where T is the axial force
			return mat * (T / L);
		}
		#region Cable
		/// <summary>
		/// Finds by Newton iteration the force f at the starting node for which the chord from
		/// Calculate_l_ccc equals the current node-to-node vector. It returns the 12x12 tangent
		/// stiffness in sparse form and, through _f, both end forces. Loads come from
		/// Cable.Load[step - 1], so step counts from 1. eps bounds the chord residual norm, and
		/// converged is false for zero load or after every restart fails.
		/// </summary>
		internal static SparseMatrix CreateK_ccc(Frame3D.CableSubElement Cable, int step, out Matrix1d _f, double eps, out bool converged)
		{
			// Newton iteration for the end forces of the catenary cable element
			converged = true;

			// step : which step we are in
			// unstressed length of the cable
			double l0 = Cable.CalculatedUnstressedLength;

			// nodal coordinates of the cable
			Matrix1d nodalCoordinates = new Matrix1d(new double[3] {
				Cable.EndingNode.x - Cable.StartingNode.x,
				Cable.EndingNode.y - Cable.StartingNode.y,
				Cable.EndingNode.z - Cable.StartingNode.z
			});

			// Initial guess for the sag angle of the cable
			double alpha, beta;

			// We make, hx = 0 or hy = 0 or hz = 0 in order to = inf ----- With that distinction we handle the inf by 
			// replacing it by 1000000, so we avoid to have inf format
			#region hx

			if (Math.Pow(nodalCoordinates.matrix[0], 2) + Math.Pow(nodalCoordinates.matrix[1], 2) == 0)
				alpha = 1000000;
			else
				if (l0 <= Math.Sqrt(Math.Pow(nodalCoordinates.matrix[0], 2) + Math.Pow(nodalCoordinates.matrix[1], 2) + Math.Pow(nodalCoordinates.matrix[2], 2)))
				alpha = 0.2; // initial alpha equal to 0.2 rad
			else
				alpha = Math.Sqrt(3 * ((l0 * l0 - Math.Pow(nodalCoordinates.matrix[2], 2)) / (Math.Pow(nodalCoordinates.matrix[0], 2) + Math.Pow(nodalCoordinates.matrix[1], 2)) - 1));

			#endregion
			#region hy

			// Each initial parameter comes from the chord's projection onto a plane: xy for alpha,
			// xz for beta. It is 1000000 when that projection is zero, 0.2 when l0 does not exceed
			// the chord length, and otherwise sqrt(3((l0^2 - d^2)/p^2 - 1)), where d is the
			// remaining component and p^2 the projected length squared. Example: chord (4,0,3), l0
			// = 6 gives alpha = sqrt(3(27/16 - 1)), about 1.436.
			if (Math.Pow(nodalCoordinates.matrix[0], 2) + Math.Pow(nodalCoordinates.matrix[2], 2) == 0)
				beta = 1000000;
			else
				if (l0 <= Math.Sqrt(Math.Pow(nodalCoordinates.matrix[0], 2) + Math.Pow(nodalCoordinates.matrix[1], 2) + Math.Pow(nodalCoordinates.matrix[2], 2)))
				beta = 0.2; // initial beta equal to 0.2 rad
			else
				beta = Math.Sqrt(3 * ((l0 * l0 - Math.Pow(nodalCoordinates.matrix[1], 2)) / (Math.Pow(nodalCoordinates.matrix[0], 2) + Math.Pow(nodalCoordinates.matrix[2], 2)) - 1));

			#endregion

			// Load per unit unstressed length, so w times l0 is the total load on the cable.
			double w1 = Cable.Load[step - 1].w1;
			double w2 = Cable.Load[step - 1].w2;
			double w3 = Cable.Load[step - 1].w3;
			double wnet = Math.Sqrt(w1 * w1 + w2 * w2 + w3 * w3);
			// if the loading zero, return failure
			if (w1 == 0 && w2 == 0 && w3 == 0)
			{
				// The catenary formulas divide by the load magnitude, so with no load zero end
				// forces and a 1x1 matrix are returned instead.
				_f = new Matrix1d(new double[6] { 0, 0, 0, 0, 0, 0 });
				converged = false;
				return new SparseMatrix(1);
			}

			// Each nonzero load component adds its own estimate of the start force, and the
			// estimates are summed.
			Matrix1d f = new Matrix1d(new double[]{ 0, 0, 0 });
			// z direction
			if (w3 != 0)
			{
				// For a z load the horizontal parts are w3*dx/(2 alpha) and w3*dy/(2 alpha), and
				// the vertical part comes from dz*coth(alpha) and l0; the -Abs forces the x part
				// to be negative.
				f.matrix[0] = -Math.Abs(-(w3 * nodalCoordinates.matrix[0] / (2 * alpha)));
				f.matrix[1] = -(w3 * nodalCoordinates.matrix[1] / (2 * alpha));
				f.matrix[2] = -(w3 / 2 * (-nodalCoordinates.matrix[2] * Math.Cosh(alpha) / Math.Sinh(alpha) + l0));
			}

			// y direction
			if (w2 != 0)
			{
				// A y load uses beta, with the roles of the y and z components swapped.
				f.matrix[0] += -Math.Abs(-(w2 * nodalCoordinates.matrix[0] / (2 * beta)));
				f.matrix[1] += -(w2 / 2 * (-nodalCoordinates.matrix[1] * Math.Cosh(beta) / Math.Sinh(beta) + l0));
				f.matrix[2] += -(w2 * nodalCoordinates.matrix[2] / (2 * beta));
			}

			// x direction
			if (w1 != 0)
			{
				// An x load only adds half its total, -w1*l0/2.
				f.matrix[0] += -(w1 * l0 / 2);
			}

			double fnet = f.GetNorm2();
			// Rescales f to magnitude wnet / 100 and keeps its direction. Example: fnet = 50, wnet
			// = 2 divides each component by 25 and then by 100.
			f.matrix[0] = f.matrix[0] / (fnet / wnet) / 100;
			f.matrix[1] = f.matrix[1] / (fnet / wnet) / 100;
			f.matrix[2] = f.matrix[2] / (fnet / wnet) / 100;

			// Flips any component that points the same way as the chord component, so each starts
			// opposite to the node-to-node vector; a zero chord component leaves it as is.
			if (nodalCoordinates.matrix[0] * f.matrix[0] > 0)
				f.matrix[0] *= -1;
			if (nodalCoordinates.matrix[1] * f.matrix[1] > 0)
				f.matrix[1] *= -1;
			if (nodalCoordinates.matrix[2] * f.matrix[2] > 0)
				f.matrix[2] *= -1;

			// Scale down by a factor of 1000
			f.matrix[0] /= 1000;
			f.matrix[1] /= 1000;
			f.matrix[2] /= 1000;

			// norm of the initial force
			fnet = f.GetNorm2();

			// assigning the initial approximation used before the iterative loop in tangent moduli based methods

			double s11 = f.matrix[0];
			// s11, s21 and s31 keep the starting force so that the sign-flip restarts can begin
			// again from it.
			double s21 = f.matrix[1];
			double s31 = f.matrix[2];

			// while loop control variables
			double eps1 = 100 * eps;
			Matrix2d C = null;

			// counter counts iterations since the latest start, and counter2 counts random
			// restarts.
			int counter = 0;
			int counter2 = 0;
			//  the iterative loop start
			Matrix1d lstate = null;
			// Restart stage flags, set in this order: y sign flipped, then z sign flipped, then
			// random starts.
			bool isf1IsPositive = false, isf2IsPositiveAlone = false, isf2BothArePositive = false;
			double minSum = double.MaxValue;

			while (eps1 > eps)
			{
				// lstate is the chord for the current f, and C is its 3x3 derivative with respect
				// to f.
				lstate = Calculate_l_ccc(l0, Cable, f, w1, w2, w3, Cable.Load[step - 1].DT);
				C = CalculateFlexibilityMatrix_ccc(l0, Cable, f, w1, w2, w3, Cable.Load[step - 1].DT);

				// The residual is the actual node-to-node vector minus the predicted chord, and
				// its norm is the convergence measure.
				Matrix1d dRes0 = nodalCoordinates - lstate;

				eps1 = dRes0.GetNorm2();
				minSum = Math.Min(minSum, eps1);

				// Solves C*df = residual with the 3x3 inverse. f is updated even on the pass whose
				// residual already meets eps, so the returned f has one more step applied.
				Matrix1d df = C.Inverse3x3() * dRes0;

				// update the end forces
				f = f + df;

				++counter;
				// If analysis does not converge for 100 iterations, restart from another initial force
				if (counter > 100)
				{
					// After 100 unsuccessful iterations the search restarts. It first uses the
					// start force with s21 negated, then with s31 negated and s21 restored, then
					// random forces.
					if (isf2BothArePositive)
					{
						// counter2 is reset to 0 when random starts begin, so 401 random starts
						// are tried, each for up to 100 iterations, before giving up.
						if (counter2 > 400)
						{
							converged = false;
							break;
						}
						else
						{
							// Resets the iteration count for the new start.
							counter = 0; counter2++;

							// Random initial force with a random sign and a magnitude below 1/10000
							double randomNumber;
							double convertedNumber;
							Random random = new Random();
							#region f1
							randomNumber = random.NextDouble();
							// (r - 0.5)/|r - 0.5| is +1 or -1, a random sign; a second draw gives
							// the magnitude.
							convertedNumber = (randomNumber - 0.5) / Math.Abs(randomNumber - 0.5);
							f.matrix[0] = convertedNumber * random.NextDouble() / 10000;
							#endregion
							#region f2
							randomNumber = random.NextDouble();
							convertedNumber = (randomNumber - 0.5) / Math.Abs(randomNumber - 0.5);
							f.matrix[1] = convertedNumber * random.NextDouble() / 10000;
							#endregion
							#region f3
							randomNumber = random.NextDouble();
							convertedNumber = (randomNumber - 0.5) / Math.Abs(randomNumber - 0.5);
							f.matrix[2] = convertedNumber * random.NextDouble() / 10000;
							#endregion
							// Stored as the new start values; the sign-flip stages are already
							// used up by this point.
							s11 = f.matrix[0];
							s21 = f.matrix[1];
							s31 = f.matrix[2];
						}
					}
					else if (isf2IsPositiveAlone)
					{
						// No new force is set here and counter stays above 100, so the very next
						// iteration makes the first random start.
						isf2BothArePositive = true;
						counter2 = 0;
					}
					else
					{
						if (isf1IsPositive)
						{
							// Second stage: the original start with its z component negated.
							isf2IsPositiveAlone = true;
							f.matrix[0] = s11;
							f.matrix[1] = s21;
							f.matrix[2] = -s31;
							counter = 0;
						}
						else
						{
							// First stage: the original start with its y component negated.
							isf1IsPositive = true;
							f.matrix[0] = s11;
							f.matrix[1] = -s21;
							f.matrix[2] = s31;
							counter = 0;
						}
					}
				}
			}
			// CTFT
			_f = new Matrix1d(new double[]{ 0, 0, 0, 0, 0, 0 });
			// Components 0-2 hold the force at the starting node, the solved f.
			_f.matrix[0] = f.matrix[0];
			_f.matrix[1] = f.matrix[1];
			_f.matrix[2] = f.matrix[2];
			// CTFI
			_f.matrix[3] = -((w1 * l0) + f.matrix[0]);
			_f.matrix[4] = -((w2 * l0) + f.matrix[1]);
			_f.matrix[5] = -((w3 * l0) + f.matrix[2]);

			// C comes from the last Newton pass, evaluated before that pass's update of f; its
			// inverse K is the 3x3 cable stiffness.
			Matrix2d inverse = C.Inverse3x3();
			// Only the translational DOFs 0-2 and 6-8 are filled, in the pattern [-K, K; K, -K];
			// rotational rows and columns stay zero.
			double[,] fullStiffnessMatrix = new double[12, 12];

			// CTFF
			for (int i = 1; i <= 3; i++)
			{
				// The loops run i and j from 1, so i - 1 maps them to 0-2.
				for (int j = 1; j <= 3; j++)
				{
					fullStiffnessMatrix[i - 1, j - 1] = -(inverse.matrix[i - 1, j - 1]);
				}
			}

			// CTRR
			for (int i = 4; i <= 6; i++)
			{
				// 3 + i - 1 maps i = 4..6 to 6..8, the far node's translations, while i - 1 - 3
				// maps back to 0..2 in K.
				for (int j = 4; j <= 6; j++)
				{
					fullStiffnessMatrix[3 + i - 1, 3 + j - 1] = -(inverse.matrix[i - 1 - 3, j - 1 - 3]);
				}
			}

			// CTFR
			for (int i = 1; i <= 3; i++)
			{
				// Coupling block, rows 0-2 and columns 6-8, gets +K.
				for (int j = 4; j <= 6; j++)
				{
					fullStiffnessMatrix[i - 1, 3 + j - 1] = inverse.matrix[i - 1, j - 1 - 3];
				}
			}

			// CTRF
			for (int i = 4; i <= 6; i++)
			{
				// Mirror coupling block, rows 6-8 and columns 0-2, gets +K.
				for (int j = 1; j <= 3; j++)
				{
					fullStiffnessMatrix[3 + i - 1, j - 1] = inverse.matrix[i - 1 - 3, j - 1];
				}
			}
			// Converted to the same sparse form the beam matrices use.
			return new Matrix2d(fullStiffnessMatrix).GetSparseMatrix();
		}
		/// <summary>
		/// Finds the unstressed length l0 at which the cable, spanning its current nodes under load
		/// w, carries an end force of magnitude PreTensionForce. It uses Newton iteration on four
		/// unknowns, f1, f2, f3 and l0, against four equations: the chord equals the node-to-node
		/// vector and |f| equals the pretension. It starts with l0 as the chord length and f at
		/// full pretension opposite the chord. Example: chord (3,0,4), P = 10 gives l0 = 5 and f =
		/// (-6, 0, -8).
		/// </summary>
		internal static double CalculateInitialCableLength_whenPrestressed_ccc(Frame3D.CableSubElement Cable, double w1, double w2, double w3, double DT)
		{
			// l0 = A'B'
			double[] nodalCoordinates = new double[3];
			nodalCoordinates[0] = Cable.EndingNode.x - Cable.StartingNode.x;
			nodalCoordinates[1] = Cable.EndingNode.y - Cable.StartingNode.y;
			nodalCoordinates[2] = Cable.EndingNode.z - Cable.StartingNode.z;

			// Reaction is the target chord, the node-to-node vector.
			Matrix1d Reaction = new Matrix1d(nodalCoordinates);

			double l0 = Math.Sqrt(Math.Pow(nodalCoordinates[0], 2) + Math.Pow(nodalCoordinates[1], 2) + Math.Pow(nodalCoordinates[2], 2));

			// forces at the supports (F0,-F0)-----(F0 or -F0)
			Matrix1d f = new Matrix1d(new double[] {
				-nodalCoordinates[0] / l0 * Cable.PreTensionForce,
				-nodalCoordinates[1] / l0 * Cable.PreTensionForce,
				-nodalCoordinates[2] / l0 * Cable.PreTensionForce
			});

			// Initial guess for the unstressed length of the catenary element that are used for the given pre-stress force at its ends
			Matrix1d lstate = Calculate_l_ccc(l0, Cable, f, w1, w2, w3, DT);

			// Initial stress residual
			Matrix1d precision1 = Reaction - lstate;

			// Initial force difference
			double fNet = Math.Sqrt(Math.Pow(f.matrix[0], 2) + Math.Pow(f.matrix[1], 2) + Math.Pow(f.matrix[2], 2));
			// This starts at zero up to rounding, since f was built with magnitude
			// PreTensionForce.
			double precision2 = Cable.PreTensionForce - fNet;

			// small number to check for convergence in iterative solution
			double epsilon = 0.00000001; //10e-8

			// No iteration count limits this loop; it ends only once both residuals are at or
			// below 1e-8.
			while (precision1.GetNorm2() > epsilon || Math.Abs(precision2) > epsilon)
			{
				// Axial stiffness
				double EA = Cable.Material.E * Cable.Section.A;
				// Temperature strain
				double Ea = 0;
				// Magnitude of the distributed load
				double wnet = Math.Sqrt(Math.Pow(w1, 2) + Math.Pow(w2, 2) + Math.Pow(w3, 2));
				// Inner product: f.w
				double fnetw = f.matrix[0] * w1 + f.matrix[1] * w2 + f.matrix[2] * w3;

				// Current force components @A

				double f_1 = f.matrix[0];
				double f_2 = f.matrix[1];
				double f_3 = f.matrix[2];

				// Current force components @B
				double f_12 = w1 * l0 + f.matrix[0];
				// The force at B is f plus the total load w*l0, the same sum CreateK_ccc negates
				// for its far-end force.
				double f_22 = w2 * l0 + f.matrix[1];
				double f_32 = w3 * l0 + f.matrix[2];


				double fnet2 = Math.Sqrt(Math.Pow(f_12, 2) + Math.Pow(f_22, 2) + Math.Pow(f_32, 2));

				// The upper-left 3x3 of the Jacobian is the chord's derivative with respect to f.
				Matrix2d C = CalculateFlexibilityMatrix_ccc(l0, Cable, f, w1, w2, w3, DT);

				// [KTMB][3x4]=[CT][3x3] ---> F ---> f (Current force)

				// [KTMB]*[F3x1]=[lph]
				// F3x1 ---> [KTMB][3x3] f + [f] = [lph] ---- [KTMB][3x4]
				Matrix2d KT = new Matrix2d(new double[4, 4]);
				for (int i = 1; i <= 3; i++)
				{
					for (int j = 1; j <= 3; j++)
					{
						KT.matrix[i - 1, j - 1] = C.matrix[i - 1, j - 1];
					}
				}

				// Line 1
				KT.matrix[0, 3] = -(f_1 / EA) - (l0 * w1 / EA) - ((1 + Ea) * ((f_1 * Power(wnet, 2) - fnetw * w1) / (Power(wnet, 2) * (fnet2 + fnetw / wnet + l0 * wnet))));// ok
				// Column 3 is the chord's derivative with respect to l0, one row per component.
				KT.matrix[1, 3] = -(f_2 / EA) - (l0 * w2 / EA) - ((1 + Ea) * ((f_2 * Power(wnet, 2) - fnetw * w2) / (Power(wnet, 2) * (fnet2 + fnetw / wnet + l0 * wnet))));// ok
				KT.matrix[2, 3] = -(f_3 / EA) - (l0 * w3 / EA) - ((1 + Ea) * ((f_3 * Power(wnet, 2) - fnetw * w3) / (Power(wnet, 2) * (fnet2 + fnetw / wnet + l0 * wnet))));// ok

				// Line 4
				KT.matrix[3, 3] = 0;//ok

				// Line 4
				KT.matrix[3, 0] = f.matrix[0] / fNet;//ok
				// Row 3 is the gradient of |f|, f/|f|, using fNet from the previous pass; l0 does
				// not enter |f|, so [3,3] is 0.
				KT.matrix[3, 1] = f.matrix[1] / fNet;//ok
				KT.matrix[3, 2] = f.matrix[2] / fNet;//ok

				// Right-hand side: the three chord residuals, then the force-magnitude residual.
				Matrix1d BT = new Matrix1d(new double[]{
					precision1.matrix[0], precision1.matrix[1], precision1.matrix[2], precision2
				});

				// General 4x4 inverse; df[3] is the change in unstressed length.
				Matrix1d df = KT.Inverse() * BT;

				// forces correction after every iteration

				// f = [f]m+1
				f.matrix[0] += df.matrix[0];
				f.matrix[1] += df.matrix[1];
				f.matrix[2] += df.matrix[2];
				// [lph]m+1
				l0 += df.matrix[3];

				// Re-evaluates the chord with the new f and l0 for the next convergence test.
				lstate = Calculate_l_ccc(l0, Cable, f, w1, w2, w3, DT);

				// residual + cost functionl
				precision1 = Reaction - lstate;
				// precision2 should be close to zero
				fNet = Math.Sqrt(Math.Pow(f.matrix[0], 2) + Math.Pow(f.matrix[1], 2) + Math.Pow(f.matrix[2], 2));
				precision2 = Cable.PreTensionForce - fNet;
			}
			// Only l0 is returned; the final f is not kept.
			return l0;
		}
		/// <summary>
		/// Returns the 3x3 derivative of Calculate_l_ccc's chord with respect to f, used as the
		/// Jacobian in both Newton loops. a, b and c are the force components. Every entry divides
		/// by the load magnitude to the power 1.5 and by |f|, so neither may be zero.
		/// </summary>
		private static Matrix2d CalculateFlexibilityMatrix_ccc(double l0, Frame3D.CableSubElement Cable, Matrix1d _f, double w1, double w2, double w3, double DT)
		{
			double fx = _f.matrix[0];
			double fy = _f.matrix[1];
			double fz = _f.matrix[2];

			// axial stiffness = [EA]
			double EA = Cable.Material.E * Cable.Section.A; // N
			// Thermal strain from the expansion coefficient and DT; it scales the catenary part of
			// every entry through (1 + Ea).
			double Ea = Cable.Material.a * DT; // thermal strain

			// allocating memory for the matrix C
			double[,] C = new double[3, 3];
			double x11, x12, x13, x22, x23, x33;
			double a = fx;
			double b = fy;
			double c = fz;

			#region compute diagonal elements in sequence
			// Derivative of the chord's c-direction component with respect to c: the -l0/EA
			// elastic part plus a catenary part. That part holds end differences of the force
			// direction and a log term weighted by w1^2 + w2^2.
			x11 = -(l0 / EA) + (1 + Ea) * (w3 * Math.Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) * (c / Sqrt(Power(a, 2) + Power(b, 2) + Power(c, 2)) - (c + l0 * w3) / Sqrt(Power(a + l0 * w1, 2) + Power(b + l0 * w2, 2) + Power(c + l0 * w3, 2))) + (-(w3 * (a * w1 + b * w2 + c * w3)) + c * (Power(w1, 2) + Power(w2, 2) + Power(w3, 2))) * ((c / Sqrt(Power(a, 2) + Power(b, 2) + Power(c, 2)) + w3 / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2))) / (Sqrt(Power(a, 2) + Power(b, 2) + Power(c, 2)) + (a * w1 + b * w2 + c * w3) / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2))) - (w3 / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) + (c + l0 * w3) / Sqrt(Power(a + l0 * w1, 2) + Power(b + l0 * w2, 2) + Power(c + l0 * w3, 2))) / ((a * w1 + b * w2 + c * w3) / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) + l0 * Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) + Sqrt(Power(a + l0 * w1, 2) + Power(b + l0 * w2, 2) + Power(c + l0 * w3, 2)))) + (Power(w1, 2) + Power(w2, 2)) * (Log(Sqrt(Power(a, 2) + Power(b, 2) + Power(c, 2)) + (a * w1 + b * w2 + c * w3) / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2))) - Log((a * w1 + b * w2 + c * w3) / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) + l0 * Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) + Sqrt(Power(a + l0 * w1, 2) + Power(b + l0 * w2, 2) + Power(c + l0 * w3, 2))))) / Power(Power(w1, 2) + Power(w2, 2) + Power(w3, 2), 1.5);

			// The b-direction counterpart, with its log term weighted by w1^2 + w3^2.
			x22 = -(l0 / EA) + (1 + Ea) * (w2 * Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) * (b / Sqrt(Power(a, 2) + Power(b, 2) + Power(c, 2)) - (b + l0 * w2) / Sqrt(Power(a + l0 * w1, 2) + Power(b + l0 * w2, 2) + Power(c + l0 * w3, 2))) + (-(w2 * (a * w1 + b * w2 + c * w3)) + b * (Power(w1, 2) + Power(w2, 2) + Power(w3, 2))) * ((b / Sqrt(Power(a, 2) + Power(b, 2) + Power(c, 2)) + w2 / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2))) / (Sqrt(Power(a, 2) + Power(b, 2) + Power(c, 2)) + (a * w1 + b * w2 + c * w3) / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2))) - (w2 / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) + (b + l0 * w2) / Sqrt(Power(a + l0 * w1, 2) + Power(b + l0 * w2, 2) + Power(c + l0 * w3, 2))) / ((a * w1 + b * w2 + c * w3) / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) + l0 * Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) + Sqrt(Power(a + l0 * w1, 2) + Power(b + l0 * w2, 2) + Power(c + l0 * w3, 2)))) + (Power(w1, 2) + Power(w3, 2)) * (Log(Sqrt(Power(a, 2) + Power(b, 2) + Power(c, 2)) + (a * w1 + b * w2 + c * w3) / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2))) - Log((a * w1 + b * w2 + c * w3) / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) + l0 * Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) + Sqrt(Power(a + l0 * w1, 2) + Power(b + l0 * w2, 2) + Power(c + l0 * w3, 2))))) / Power(Power(w1, 2) + Power(w2, 2) + Power(w3, 2), 1.5);

			// The a-direction counterpart, with its log term weighted by w2^2 + w3^2.
			x33 = -(l0 / EA) + (1 + Ea) * (w1 * Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) * (a / Sqrt(Power(a, 2) + Power(b, 2) + Power(c, 2)) - (a + l0 * w1) / Sqrt(Power(a + l0 * w1, 2) + Power(b + l0 * w2, 2) + Power(c + l0 * w3, 2))) + (-(w1 * (a * w1 + b * w2 + c * w3)) + a * (Power(w1, 2) + Power(w2, 2) + Power(w3, 2))) * ((a / Sqrt(Power(a, 2) + Power(b, 2) + Power(c, 2)) + w1 / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2))) / (Sqrt(Power(a, 2) + Power(b, 2) + Power(c, 2)) + (a * w1 + b * w2 + c * w3) / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2))) - (w1 / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) + (a + l0 * w1) / Sqrt(Power(a + l0 * w1, 2) + Power(b + l0 * w2, 2) + Power(c + l0 * w3, 2))) / ((a * w1 + b * w2 + c * w3) / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) + l0 * Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) + Sqrt(Power(a + l0 * w1, 2) + Power(b + l0 * w2, 2) + Power(c + l0 * w3, 2)))) + (Power(w2, 2) + Power(w3, 2)) * (Log(Sqrt(Power(a, 2) + Power(b, 2) + Power(c, 2)) + (a * w1 + b * w2 + c * w3) / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2))) - Log((a * w1 + b * w2 + c * w3) / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) + l0 * Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) + Sqrt(Power(a + l0 * w1, 2) + Power(b + l0 * w2, 2) + Power(c + l0 * w3, 2))))) / Power(Power(w1, 2) + Power(w2, 2) + Power(w3, 2), 1.5);
			#endregion

			#region compute off-diagonal elements in sequence
			// Off-diagonal entries have no elastic part, and their log term carries -w1*w2 instead
			// of a sum of squares.
			x12 = (1 + Ea) * (w1 * Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) * (b / Sqrt(Power(a, 2) + Power(b, 2) + Power(c, 2)) - (b + l0 * w2) / Sqrt(Power(a + l0 * w1, 2) + Power(b + l0 * w2, 2) + Power(c + l0 * w3, 2))) + (-(w1 * (a * w1 + b * w2 + c * w3)) + a * (Power(w1, 2) + Power(w2, 2) + Power(w3, 2))) * ((b / Sqrt(Power(a, 2) + Power(b, 2) + Power(c, 2)) + w2 / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2))) / (Sqrt(Power(a, 2) + Power(b, 2) + Power(c, 2)) + (a * w1 + b * w2 + c * w3) / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2))) - (w2 / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) + (b + l0 * w2) / Sqrt(Power(a + l0 * w1, 2) + Power(b + l0 * w2, 2) + Power(c + l0 * w3, 2))) / ((a * w1 + b * w2 + c * w3) / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) + l0 * Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) + Sqrt(Power(a + l0 * w1, 2) + Power(b + l0 * w2, 2) + Power(c + l0 * w3, 2)))) - (w1 * w2) * (Log(Sqrt(Power(a, 2) + Power(b, 2) + Power(c, 2)) + (a * w1 + b * w2 + c * w3) / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2))) - Log((a * w1 + b * w2 + c * w3) / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) + l0 * Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) + Sqrt(Power(a + l0 * w1, 2) + Power(b + l0 * w2, 2) + Power(c + l0 * w3, 2))))) / Power(Power(w1, 2) + Power(w2, 2) + Power(w3, 2), 1.5);

			// a-c coupling, with -w1*w3 on the log term.
			x13 = (1 + Ea) * (w1 * Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) * (c / Sqrt(Power(a, 2) + Power(b, 2) + Power(c, 2)) - (c + l0 * w3) / Sqrt(Power(a + l0 * w1, 2) + Power(b + l0 * w2, 2) + Power(c + l0 * w3, 2))) + (-(w1 * (a * w1 + b * w2 + c * w3)) + a * (Power(w1, 2) + Power(w2, 2) + Power(w3, 2))) * ((c / Sqrt(Power(a, 2) + Power(b, 2) + Power(c, 2)) + w3 / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2))) / (Sqrt(Power(a, 2) + Power(b, 2) + Power(c, 2)) + (a * w1 + b * w2 + c * w3) / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2))) - (w3 / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) + (c + l0 * w3) / Sqrt(Power(a + l0 * w1, 2) + Power(b + l0 * w2, 2) + Power(c + l0 * w3, 2))) / ((a * w1 + b * w2 + c * w3) / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) + l0 * Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) + Sqrt(Power(a + l0 * w1, 2) + Power(b + l0 * w2, 2) + Power(c + l0 * w3, 2)))) - (w1 * w3) * (Log(Sqrt(Power(a, 2) + Power(b, 2) + Power(c, 2)) + (a * w1 + b * w2 + c * w3) / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2))) - Log((a * w1 + b * w2 + c * w3) / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) + l0 * Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) + Sqrt(Power(a + l0 * w1, 2) + Power(b + l0 * w2, 2) + Power(c + l0 * w3, 2))))) / Power(Power(w1, 2) + Power(w2, 2) + Power(w3, 2), 1.5);

			// b-c coupling, with -w2*w3 on the log term.
			x23 = (1 + Ea) * (w2 * Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) * (c / Sqrt(Power(a, 2) + Power(b, 2) + Power(c, 2)) - (c + l0 * w3) / Sqrt(Power(a + l0 * w1, 2) + Power(b + l0 * w2, 2) + Power(c + l0 * w3, 2))) + (-(w2 * (a * w1 + b * w2 + c * w3)) + b * (Power(w1, 2) + Power(w2, 2) + Power(w3, 2))) * ((c / Sqrt(Power(a, 2) + Power(b, 2) + Power(c, 2)) + w3 / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2))) / (Sqrt(Power(a, 2) + Power(b, 2) + Power(c, 2)) + (a * w1 + b * w2 + c * w3) / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2))) - (w3 / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) + (c + l0 * w3) / Sqrt(Power(a + l0 * w1, 2) + Power(b + l0 * w2, 2) + Power(c + l0 * w3, 2))) / ((a * w1 + b * w2 + c * w3) / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) + l0 * Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) + Sqrt(Power(a + l0 * w1, 2) + Power(b + l0 * w2, 2) + Power(c + l0 * w3, 2)))) - (w2 * w3) * (Log(Sqrt(Power(a, 2) + Power(b, 2) + Power(c, 2)) + (a * w1 + b * w2 + c * w3) / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2))) - Log((a * w1 + b * w2 + c * w3) / Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) + l0 * Sqrt(Power(w1, 2) + Power(w2, 2) + Power(w3, 2)) + Sqrt(Power(a + l0 * w1, 2) + Power(b + l0 * w2, 2) + Power(c + l0 * w3, 2))))) / Power(Power(w1, 2) + Power(w2, 2) + Power(w3, 2), 1.5);
			#endregion
			// Placement swaps the names: x33, built from a and w1, is the x-x entry, and x11,
			// built from c and w3, is the z-z entry. Each off-diagonal value is written to both
			// mirrored slots, so C is symmetric.
			C[0, 0] = x33;
			C[0, 1] = x12;
			C[0, 2] = x13;
			C[1, 0] = x12;
			C[1, 1] = x22;
			C[1, 2] = x23;
			C[2, 0] = x13;
			C[2, 1] = x23;
			C[2, 2] = x11;
			return new Matrix2d(C); // 3*3 matrix
		}
		/// <summary>
		/// Natural logarithm; Math.Log gives -infinity for 0 and NaN for a negative argument.
		/// </summary>
		private static double Log(double x)
		{
			return Math.Log(x, Math.E);
		}
		/// <summary>
		/// Thin wrappers over Math that keep the flexibility formulas compact.
		/// </summary>
		private static double Sqrt(double x)
		{
			return Math.Sqrt(x);
		}
		private static double Power(double x, double y)
		{
			return Math.Pow(x, y);
		}
		/// <summary>
		/// Returns the chord from start to end of a cable of unstressed length l0 carrying load w
		/// per unit unstressed length, given start force f, with DT adding thermal strain. Each
		/// component is an elastic part, -(l0 f_i)/EA - l0^2 w_i/(2EA), plus a catenary part scaled
		/// by (1 + Ea)/wnet^3. Example of the elastic part alone: EA = 1000, l0 = 10, f1 = -50, w1
		/// = 0 gives 0.5.
		/// </summary>
		public static Matrix1d Calculate_l_ccc(double l0, Frame3D.CableSubElement Cable, Matrix1d f, double w1, double w2, double w3, double DT)
		{
			double[] l = new double[3];
			double wnet = Math.Sqrt(Math.Pow(w1, 2) + Math.Pow(w2, 2) + Math.Pow(w3, 2));
			// fnetw is f.w, and fnetw / wnet is f's projection on the load direction.
			double fnetw = f.matrix[0] * w1 + f.matrix[1] * w2 + f.matrix[2] * w3;
			double EA = Cable.Material.E * Cable.Section.A;
			double Ea = Cable.Material.a * DT;
			double fnet = Math.Sqrt(Math.Pow(f.matrix[0], 2) + Math.Pow(f.matrix[1], 2) + Math.Pow(f.matrix[2], 2));
			// fnet0 is the force magnitude at the far end, |f + w*l0|.
			double fnet0 = Math.Sqrt(Math.Pow(w1 * l0 + f.matrix[0], 2) + Math.Pow(w2 * l0 + f.matrix[1], 2) + Math.Pow(w3 * l0 + f.matrix[2], 2));

			// The argument fnet + f.w/wnet is never negative. It is zero only when f points
			// exactly against the load or is zero, and there the log is -infinity.
			double y11 = Math.Log(((fnetw) / (wnet) + fnet));
			double y12 = Math.Log((l0 * wnet) + ((fnetw) / (wnet)) + fnet0);

			// The log difference y11 - y12 and the end-force magnitude difference fnet - fnet0
			// together make the catenary part of each component.
			l[0] = (-(l0 * f.matrix[0]) / EA) - (l0 * l0 * w1 / (2 * EA)) + (1 + Ea) / (wnet * wnet * wnet) * (wnet * w1 * (fnet - fnet0) + (wnet * wnet * f.matrix[0] - fnetw * w1) * (y11 - y12));
			l[1] = (-(l0 * f.matrix[1]) / EA) - (l0 * l0 * w2 / (2 * EA)) + (1 + Ea) / (wnet * wnet * wnet) * (wnet * w2 * (fnet - fnet0) + (wnet * wnet * f.matrix[1] - fnetw * w2) * (y11 - y12));
			l[2] = (-(l0 * f.matrix[2]) / EA) - (l0 * l0 * w3 / (2 * EA)) + (1 + Ea) / (wnet * wnet * wnet) * (wnet * w3 * (fnet - fnet0) + (wnet * wnet * f.matrix[2] - fnetw * w3) * (y11 - y12));

			return new Matrix1d(l);
		}
		#endregion
		/// <summary>
		/// Builds the 12x12 local mass matrix in the same packed form from the total element mass.
		/// The consistent form uses coefficients over 420, with the twist rows scaled by r^2. The
		/// lumped form puts mass/2 on each end translation and leaves rotations at zero. Example:
		/// mass = 420 gives consistent (1,1) = 156 and (0,6) = 70, and lumped diagonals of 210.
		/// </summary>
		internal static SparseMatrix CreateMlocal(Frame3D.FrameSubElement Member, bool LumpedMassMatrix, double mass)
		{
			// r^2 = (Iy + Iz)/A uses the unmodified section properties, and A must be nonzero.
			double r = Math.Sqrt((Member.Section.Iy + Member.Section.Iz) / Member.Section.A);
			double l = Member.Length;
			double l2 = Member.Length * Member.Length;

			SparseMatrix mat = new SparseMatrix(12);

			// Populate diagonal indices
			mat.maxA = new List<int>();
			int number = 0;

			for (int i = 1; i <= 12; i++)
			{
				mat.maxA.Add(number);
				number += i;
			}

			// Re-dimension the array:
			mat.A = new List<double>(new double[78]);

			if (!LumpedMassMatrix)
			{
				// i = 1:
				mat.A[mat.maxA[0]] = 140 * mass / 420;
				mat.A[mat.maxA[6] + 6] = 70 * mass / 420;

				// i = 2:
				mat.A[mat.maxA[1] + 1 - 1] = 156 * mass / 420;
				// Row 1 uses 156, 22l, 54 and -13l; row 2 repeats them with the rotation-coupling
				// signs reversed, matching the stiffness sign pattern.
				mat.A[mat.maxA[5] + 5 - 1] = 22 * l * mass / 420;
				mat.A[mat.maxA[7] + 7 - 1] = 54 * mass / 420;
				mat.A[mat.maxA[11] + 11 - 1] = -13 * l * mass / 420;

				// i = 3:
				mat.A[mat.maxA[2] + 2 - 2] = 156 * mass / 420;
				mat.A[mat.maxA[4] + 4 - 2] = -22 * l * mass / 420;
				mat.A[mat.maxA[8] + 8 - 2] = 54 * mass / 420;
				mat.A[mat.maxA[10] + 10 - 2] = 13 * l * mass / 420;

				// i = 4:
				mat.A[mat.maxA[3] + 3 - 3] = 140 * r * r * mass / 420;
				mat.A[mat.maxA[9] + 9 - 3] = 70 * r * r * mass / 420;

				// i = 5:
				mat.A[mat.maxA[4] + 4 - 4] = 4 * l2 * mass / 420;
				mat.A[mat.maxA[8] + 8 - 4] = -13 * l * mass / 420;
				mat.A[mat.maxA[10] + 10 - 4] = -3 * l2 * mass / 420;

				// i = 6:
				mat.A[mat.maxA[5] + 5 - 5] = 4 * l2 * mass / 420;
				mat.A[mat.maxA[7] + 7 - 5] = 13 * l * mass / 420;
				mat.A[mat.maxA[11] + 11 - 5] = -3 * l2 * mass / 420;

				// i = 7:
				mat.A[mat.maxA[6] + 6 - 6] = 140 * mass / 420;

				// i = 8:
				mat.A[mat.maxA[7] + 7 - 7] = 156 * mass / 420;
				mat.A[mat.maxA[11] + 11 - 7] = -22 * l * mass / 420;

				// i = 9:
				mat.A[mat.maxA[8] + 8 - 8] = 156 * mass / 420;
				mat.A[mat.maxA[10] + 10 - 8] = 22 * l * mass / 420;

				// i = 10:
				mat.A[mat.maxA[9] + 9 - 9] = 140 * r * r * mass / 420;

				// i = 11:
				mat.A[mat.maxA[10] + 10 - 10] = 4 * l2 * mass / 420;

				// i = 12:
				mat.A[mat.maxA[11] + 11 - 11] = 4 * l2 * mass / 420;
			}
			else
			{
				// Lumped mass approach
				mat.A[mat.maxA[0]] = mass / 2;
				mat.A[mat.maxA[1] + 1 - 1] = mass / 2;
				mat.A[mat.maxA[2] + 2 - 2] = mass / 2;

				// Translations of the far end, DOFs 6-8.
				mat.A[mat.maxA[6] + 6 - 6] = mass / 2;
				mat.A[mat.maxA[7] + 7 - 7] = mass / 2;
				mat.A[mat.maxA[8] + 8 - 8] = mass / 2;
			}

			// Every entry left unwritten, including all rotations in the lumped form, is 0.
			return mat;
		}
		/// <summary>
		/// Splits a square matrix into four blocks, with the free DOFs numbered first.
		/// constraint_dofs must equal A.rows - free_dofs: a larger value leaves zero rows and
		/// columns, and a smaller one indexes past the blocks. Example: 12 rows and free_dofs = 9
		/// give Aff 9x9, Afs 9x3, Asf 3x9 and Ass 3x3, with Ass[0,0] = A[9,9].
		/// </summary>
		internal static void GetSubMatrices(Matrix2d A, int free_dofs, int constraint_dofs, out Matrix2d Aff, out Matrix2d Afs, out Matrix2d Asf, out Matrix2d Ass)
		{
			int n = A.rows;

			// Create Aff submatrix
			Aff = new Matrix2d(new double[free_dofs, free_dofs]);

			for (int i = 0; i < free_dofs; i++)
			{
				for (int j = 0; j < free_dofs; j++)
				{
					Aff.matrix[i, j] = A.matrix[i, j];
				}
			}

			// Create Afs submatrix
			Afs = new Matrix2d(new double[free_dofs, constraint_dofs]);
			// Columns free_dofs to n-1 are shifted left by free_dofs.
			for (int i = 0; i < free_dofs; i++)
			{
				for (int j = free_dofs; j < n; j++)
				{
					Afs.matrix[i, j - free_dofs] = A.matrix[i, j];
				}
			}

			// Create Asf submatrix
			Asf = new Matrix2d(new double[constraint_dofs, free_dofs]);
			// Rows free_dofs to n-1 are shifted up by free_dofs.
			for (int i = free_dofs; i < n; i++)
			{
				for (int j = 0; j < free_dofs; j++)
				{
					Asf.matrix[i - free_dofs, j] = A.matrix[i, j];
				}
			}

			// Create Ass submatrix
			Ass = new Matrix2d(new double[constraint_dofs, constraint_dofs]);
			for (int i = free_dofs; i < n; i++)
			{
				for (int j = free_dofs; j < n; j++)
				{
					Ass.matrix[i - free_dofs, j - free_dofs] = A.matrix[i, j];
				}
			}
		}
		#endregion
	}
}
