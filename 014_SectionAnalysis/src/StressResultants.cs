/*
 * Computes the axial force and two moments carried by one polygon of a cross-section under the
 * linear strain field e0 + phi·y. For ordinary polygons, Get_b_values loads the polynomial
 * coefficients b0–b3 of the material's stress–strain segment, and Integrations stores area
 * integrals of powers of y. Each resultant is then a sum of coefficients times integrals. Because
 * b0–b3 are shared fields, Get_b_values must run for a polygon just before its resultants are
 * taken. Bars handled as concentrated loads skip both steps and use the stress at the bar centre
 * times the circle area.
 */
using System;
using System.Collections.Generic;
using GeneralTools;
using Geometry;
using Results;

namespace SectionAnalysis
{
    public class StressResultants
    {

        public double phi;
        public double e0;
        public double b0; public double b1; public double b2; public double b3;

        public List<Material> Materials = new List<Material>();

        /// <summary>
        /// When MaterialSegmentIndex is −1 the b fields keep the values left by the previous
        /// polygon.
        /// </summary>
        public void Get_b_values(CurviLinearPolygon CLPol)
        {
            if (CLPol.IsReinforcementAndHandleAsConcLoad)
                return;
            Material mat = Materials[CLPol.MaterialIndex];
            if (CLPol.MaterialSegmentIndex > -1)
            {
                StressStrainSegment seg = mat.StressStrainCurve[CLPol.MaterialSegmentIndex];
                seg.Get_b_coefficients(e0, phi, out b0, out b1, out b2, out b3);
            }
        }

        public void Integrations(CurviLinearPolygon CLPol, bool OnlyAxialForce)
        {
            if (CLPol.IsReinforcementAndHandleAsConcLoad)
                return;
            // Results are cached on the polygon, and a full set also serves an axial-only request.
            if (CLPol.IntegrCalculatedForAll) 
                return;
            if (OnlyAxialForce && CLPol.IntegrCalculatedForAxial)             
                return;
            
            double[,] ints = Integrator.I(CLPol, OnlyAxialForce);

            // Row 0 needs powers up to y⁴ because My multiplies by one more y; row 1 stops at y³.
            CLPol.Integrations = new double[2, 5];
            CLPol.Integrations[0, 0] = ints[0, 0]; //i_0j
            CLPol.Integrations[0, 1] = ints[0, 1]; //i_0jy
            CLPol.Integrations[0, 2] = ints[0, 2]; //i_0jy²
            CLPol.Integrations[0, 3] = ints[0, 3]; //i_0jy³
            CLPol.Integrations[0, 4] = ints[0, 4]; //i_0jy4

            CLPol.Integrations[1, 0] = ints[1, 0]; //i_1j
            CLPol.Integrations[1, 1] = ints[1, 1]; //i_1jy
            CLPol.Integrations[1, 2] = ints[1, 2]; //i_1jy²
            CLPol.Integrations[1, 3] = ints[1, 3]; //i_1jy³
        }

        public double Nx_j(CurviLinearPolygon CLPol)
        {
            if (CLPol.IsReinforcementAndHandleAsConcLoad)
            {
                // Strain at the bar centre: e0 = −0.001 and phi = 0.00002 at y = 50 give 0, so the
                // bar carries no force.
                double e = e0 + phi * CLPol.RightArcCenter.y;
                double sigma = Materials[CLPol.MaterialIndex].FindStressAtStrain(e);
                double Nsd = sigma * Math.PI * CLPol.RightSegment.Radius * CLPol.RightSegment.Radius;
                return Nsd;
            }
            // N = Σ b_k ∫y^k dA, integrating the stress polynomial term by term.
            return b0 * CLPol.Integrations[0, 0] + b1 * CLPol.Integrations[0, 1] + b2 * CLPol.Integrations[0, 2] + b3* CLPol.Integrations[0, 3];
        }

        public double My_j(CurviLinearPolygon CLPol)
        {
            if (CLPol.IsReinforcementAndHandleAsConcLoad)
            {
                double e = e0 + phi * CLPol.RightArcCenter.y;
                double sigma = Materials[CLPol.MaterialIndex].FindStressAtStrain(e);
                double Nsd = sigma * Math.PI * CLPol.RightSegment.Radius * CLPol.RightSegment.Radius;
                return Nsd * CLPol.RightArcCenter.y;
            }
            // Shifted one column from Nx_j, so each term gains a factor y.
            return b0 * CLPol.Integrations[0, 1] + b1 * CLPol.Integrations[0, 2] + b2 * CLPol.Integrations[0, 3] + b3 * CLPol.Integrations[0, 4];
        }

        public double Mz_j(CurviLinearPolygon CLPol)
        {
            if (CLPol.IsReinforcementAndHandleAsConcLoad)
            {
                double e = e0 + phi * CLPol.RightArcCenter.y;
                double sigma = Materials[CLPol.MaterialIndex].FindStressAtStrain(e);
                double Nsd = sigma * Math.PI * CLPol.RightSegment.Radius * CLPol.RightSegment.Radius;
                // Mz = ∫σ x dA, as the row-1 integrals below: positive for compression on the
                // negative-x side.
                return Nsd * CLPol.RightArcCenter.x;
            }
            return b0 * CLPol.Integrations[1, 0] + b1 * CLPol.Integrations[1, 1] + b2 * CLPol.Integrations[1, 2] + b3 * CLPol.Integrations[1, 3]; ;
        }

    }
}
