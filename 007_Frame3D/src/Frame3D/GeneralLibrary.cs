/*
 * Static helpers for frame post-processing and load combination. They map a position along a
 * member between its length coordinate and global x, y, z, evaluate closed-form deflection and
 * rotation at a point, combine per-load or per-mode values into max/min pairs, and run small
 * 12-DOF solves. The methods hold no state and do not call one another. Each works only on its
 * arguments and returns its result directly or through ref or out parameters.
 */
using System;
using System.Collections.Generic;
using MathLib;
using System.Windows.Forms;

namespace Frame3D
{
	class GeneralLibrary
	{
		/// <summary>
		/// Number of end DOFs that MemberOnSpringsReactions loops over; Loads, SpringConstants and
		/// the member's local matrix must all cover at least 12 entries.
		/// </summary>
		private const int _DOF = 12;

		internal static void ConvertFromLocalSystemToGlobal(FrameSuperElement fsel, double xIN, ref double x, ref double y, ref double z)
		{
			// Linear interpolation between the end nodes. With Length() 5 and xIN 2.5 the ratio is
			// 0.5 and the result is the midpoint; a zero Length() makes the ratio non-finite.
			double ratio = xIN / fsel.Length();

			x = fsel.StartingNode.x + ratio * (fsel.EndingNode.x - fsel.StartingNode.x);
			y = fsel.StartingNode.y + ratio * (fsel.EndingNode.y - fsel.StartingNode.y);
			z = fsel.StartingNode.z + ratio * (fsel.EndingNode.z - fsel.StartingNode.z);
		}

        /// <summary>
        /// Same interpolation as the frame overload, applied to the cable's end nodes.
        /// </summary>
        internal static void ConvertFromLocalSystemToGlobal(CableSuperElement csel, double xIN, ref double x, ref double y, ref double z)
        {
            double ratio = xIN / csel.Length();

            x = csel.StartingNode.x + ratio * (csel.EndingNode.x - csel.StartingNode.x);
            y = csel.StartingNode.y + ratio * (csel.EndingNode.y - csel.StartingNode.y);
            z = csel.StartingNode.z + ratio * (csel.EndingNode.z - csel.StartingNode.z);
        }

        /// <summary>
        /// Inverts the interpolation along the first global axis on which the end nodes differ,
        /// then scales by Length(); whether the point lies on the member line is not checked.
        /// Example: start (0,0,0), end (4,0,3), Length 5 and point (2,0,1.5) give ratio 0.5 through
        /// x and return 2.5. Coincident nodes return 0.
        /// </summary>
        internal static double ConvertFromGlobalSystemToLocal(FrameSuperElement fsel, double x, double y, double z)
		{
			double ratio = 0;
            if (fsel.EndingNode.x != fsel.StartingNode.x)
				ratio = (x - fsel.StartingNode.x) / (fsel.EndingNode.x - fsel.StartingNode.x);
            else if(fsel.EndingNode.y != fsel.StartingNode.y)
                ratio = (y - fsel.StartingNode.y) / (fsel.EndingNode.y - fsel.StartingNode.y);
            else if(fsel.EndingNode.z != fsel.StartingNode.z)
                ratio = (z - fsel.StartingNode.z) / (fsel.EndingNode.z - fsel.StartingNode.z);

            return ratio * fsel.Length();
		}



		/// <summary>
		/// Closed-form transverse displacement at distance x from the start, built from the start
		/// moment M1 and shear V1, the end displacements w1 and w2, and the two end load
		/// intensities pa and pb; the shear branch adds a term divided by Av*G.
		/// </summary>
		internal static double CalculateDeflectionWxAtPoint(bool ConsiderShear, double x, double pa, double pb, double EI, double L, 
			double M1, double V1, double Av, double G, double phi1, double w1, double w2, double phi2)
		{
			//T.J.R. Hughes. The finite element method linear static and dynamic finite element analysis. 
			//Prentice-Hall, New Jersey, 1987. pp. 250.

            double w_x;
            if (ConsiderShear)
            {
                // At x = 0 this expression reduces to w1, as does the one below, which gives a
                // quick check after editing either formula.
                w_x = 
                    (-20 * EI * (L - x) * x * (L * (2 * pa + pb) + (-pa + pb) * x) + Av * G * (120 * EI * (L * w1 + (-w1 + w2) * x) 
                    - x * (-60 * Math.Pow(L, 2) * M1 + Math.Pow(L, 4) * (4 * pa + pb) 
                    - 20 * Math.Pow(L, 3) * V1 + (pa - pb) * Math.Pow(x, 4) + 5 * L * x * (12 * M1 + 4 * V1 * x - pa * Math.Pow(x, 2))))) 
                    / (120 * Av * EI * G * L);
            }
            else
            {
                w_x = (120 * EI * (L * w1 + (-w1 + w2) * x) - x * (-60 * Math.Pow(L, 2) * M1
                + Math.Pow(L, 4) * (4 * pa + pb) - 20 * Math.Pow(L, 3) * V1 + (pa - pb) * Math.Pow(x, 4)
                + 5 * L * x * (12 * M1 + 4 * V1 * x - pa * Math.Pow(x, 2)))) / (120 * EI * L);
            }

            return w_x;
		}

		internal static double CalculateAngleW_xAtPoint(bool ConsiderShear, double x, double pa, double pb, double EI, double L, 
			double M1, double V1, double Av, double G, double phi1, double w1, double w2, double phi2)
		{
            double phi_x;
            if (ConsiderShear)
            {
                // At x = 0 the expression reduces to phi1.
                phi_x = (24 * EI * L * phi1 + x
                   * ((-pa + pb) * Math.Pow(x, 3) - 4 * L 
                   * (6 * M1 + 3 * V1 * x - pa * Math.Pow(x, 2))))
                   / (24 * EI * L);
                }
            else
            {
                phi_x = (24 * EI * L * phi1 + x
                    * ((-pa + pb) * Math.Pow(x, 3) - 4 * L
                    * (6 * M1 + 3 * V1 * x - pa * Math.Pow(x, 2))))
                    / (24 * EI * L);
            }

            return phi_x;
		}

		/// <summary>
		/// Combines one value per load. An empty list gives 0,0 for ABS, ADD and SRSS but
		/// MinValue/MaxValue for ENVE. Example: {3,-4} gives ABS ±7, ADD 3/-1 as Max=Min=-1, SRSS
		/// ±5, ENVE max 3 and min -4.
		/// </summary>
		/// <summary>
		/// Adds an item's min and max, times its factor, to the lists of minima and maxima. A
		/// negative factor swaps them, so the list of minima keeps the lower value.
		/// </summary>
		internal static void AddFactored(double Factor, double Min, double Max, List<double> Mins, List<double> Maxs)
		{
			// Example: Factor -2 with Min 1 and Max 3 appends -6 to Mins and -2 to Maxs.
			Mins.Add(Math.Min(Factor * Min, Factor * Max));
			Maxs.Add(Math.Max(Factor * Min, Factor * Max));
		}

		internal static void Superposition(ComboType Type, List<double> L, out double Max, out double Min)
		{
			// Both outputs start at 0, so a ComboType not handled below returns 0 and 0.
			Max = 0;
			Min = 0;
			switch (Type)
			{
				case ComboType.ABS:
                    foreach (double val in L)
					{
						// ABS ignores the sign of each value and returns the symmetric band
						// ±Σ|val|.
						Max += Math.Abs(val);
					}
					Min = -Max;
					break;

				case ComboType.ADD:
                    foreach (double val in L)
					{
						Max += val;
					}
					// ADD produces a single summed value, so Max and Min are set equal.
					Min = Max;
					break;

				case ComboType.ENVE:
					//Envelope
					Min = double.MaxValue;
					// Starting from the opposite extremes lets the first value replace both
					// bounds.
					Max = double.MinValue;
                    foreach (double val in L)
					{
						Max = Math.Max(Max, val);
						Min = Math.Min(Min, val);
					}
					break;

				case ComboType.SRSS:
					double temp = 0;
                    foreach(double val in L)
					{
						temp += (val * val);
					}
					// Root of the sum of squares, returned as a symmetric ± band.
					Max = Math.Sqrt(temp);
					Min = -Max;
					break;
			}
		}

		/// <summary>
		/// L holds one response per mode and T the matching periods, so T needs at least L.Count
		/// entries. A ModeComboType other than SRSS or CQC leaves Max and Min at 0.
		/// </summary>
		internal static void ModalSuperposition(ModeComboType Type, List<double> L, double[] T, double zeta, out double Max, out double Min)
		{
			Max = 0;
			Min = 0;

			double temp = 0;
			switch (Type)
			{
				case ModeComboType.SRSS:
                    foreach (double val in L)
					{
						temp += val * val;
					}
					Max = Math.Sqrt(temp);
					Min = -Max;
					break;

				case ModeComboType.CQC:
                    for (int m = 1; m <= L.Count; m++)
                    {
                        for (int s = 1; s <= L.Count; s++)
                        {
                            double TsToTrRatio = T[s - 1] / T[m - 1];

                            // CQC sums over every ordered pair of modes, so each cross term enters
                            // twice. For m equal to s the ratio is 1 and pms = 8ζ²·2·1 / (0 +
                            // 4ζ²·1·4) = 1, so each diagonal term adds L[m]². A zeta of 0 makes
                            // that diagonal term 0/0.
                            double pms = 8 * zeta * zeta * (1.0 + TsToTrRatio)* Math.Pow(TsToTrRatio, 1.5)
                                / (10000.0 * Math.Pow(1.0 - TsToTrRatio * TsToTrRatio, 2) + 4.00 * zeta * zeta * TsToTrRatio * Math.Pow(1.0 + TsToTrRatio, 2));

                            temp += (pms * L[m-1] * L[s-1]);
                        }
                    }
					Max = Math.Sqrt(temp);
					Min = -Max;
					break;
			}
		}

		/// <summary>
		/// Adds spring stiffness to the member's local stiffness without releases, solves for the
		/// 12 end displacements under Loads, and returns each displacement times its spring
		/// constant as the spring reaction.
		/// </summary>
		internal static Matrix1d MemberOnSpringsReactions(FrameSubElement mem, double[] Loads, double[] SpringConstants)
		{
			//Constract Local Matrix
			SparseMatrix Klocal = (SparseMatrix)mem.Klocal_withoutReleases.Clone();

            for (int k = 1; k <= _DOF; k++)
            {
                double val;
                // A spring whose magnitude is at most MinAbsStiffness is replaced by ZeroStiffness
                // in the matrix only; the reaction below still multiplies by the original
                // constant.
                if (Math.Abs(SpringConstants[k - 1]) > GeneralData.MinAbsStiffness)
                    val = SpringConstants[k - 1];
                else
                    val = GeneralData.ZeroStiffness;
                
                Klocal.A[Klocal.maxA[k - 1]] += val;
            }

            //Decompose Local Stiffness Matrix
            double[] _Loads = new double[_DOF];
            for (int k = 1; k <= _DOF; k++)
                _Loads[k - 1] = Loads[k - 1];

			// LDLDecomposition returns nothing and works on Klocal itself; BackSubstitution relies
			// on that factored form, so this call has to come first.
			Klocal.LDLDecomposition(0);

            //Calculate Displacements
            Matrix1d T = EquationSolver.BackSubstitution(Klocal, new Matrix1d(Loads));

            //Calculate reactions
            Matrix1d T_Freedom = new Matrix1d(new double[_DOF]);
            for (int k = 1; k <= _DOF; k++)
                T_Freedom.matrix[k - 1] = T.matrix[k - 1];

            double[] Reactions = new double[_DOF];
            for (int k = 1; k <= _DOF; k++)
                Reactions[k - 1] = T_Freedom.matrix[k - 1] * SpringConstants[k - 1];


            return new Matrix1d(Reactions);
        }

		/// <summary>
		/// Condenses out the released DOFs and returns Kcc − Kce·Kee⁻¹·Kec, also handing back the
		/// four blocks through out parameters. Kee must be invertible.
		/// </summary>
		internal static Matrix2d StaticCondensation(Matrix2d A, List<int> ReleasedDOFs, out Matrix2d _Kee, out Matrix2d _Kec,
            out Matrix2d _Kce, out Matrix2d _Kcc)
		{
			_Kee = A.GetKee(ReleasedDOFs);
			_Kec = A.GetKec(ReleasedDOFs);
			_Kce = A.GetKce(ReleasedDOFs);
			_Kcc = A.GetKcc(ReleasedDOFs);

			return _Kcc - _Kce * (_Kee.Inverse() * _Kec);
		}
	}
}
