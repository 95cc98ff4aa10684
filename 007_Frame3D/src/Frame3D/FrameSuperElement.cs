/*
 * Models one straight 3D frame member between two nodes, whose analysis is carried by a chain of
 * sub-elements split at station positions along its length. TransformLoadsToSuitableSystem
 * rewrites the member's load cases into a separate list with absolute positions: uniform loads are
 * resolved into local axes, and point loads and moments into global axes. Every result query
 * clamps a position to the member length, finds the sub-element whose station interval holds it,
 * and asks that sub-element for values at each analysis step of a load case. Static and geometric
 * nonlinear cases give their min/max directly, other cases use modal superposition, and
 * combinations recurse through factored cases and nested combinations one component at a time. The
 * assembly overrides throw, so StationsPoints and SubElements must be filled before any query.
 */
using MathLib;
using static MathLib.Geometry;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Frame3D
{
    #region FrameElement
    /// <summary>
    /// Reads the LoadCases list by 1-based analysis step number, so step n is always LoadCases[n -
    /// 1] in every result method below.
    /// </summary>
    [Serializable]
    public class FrameSuperElement : FiniteElement
    {
        /// <summary>
        /// Load cases as defined on the member, mixing local and global directions and relative or
        /// absolute positions. TransformLoadsToSuitableSystem only reads this list and writes its
        /// converted copies elsewhere.
        /// </summary>
        public List<LinearLoadCaseForSuperFrameElement> LinearLoadCasesList = new List<LinearLoadCaseForSuperFrameElement>();
        /// <summary>
        /// Null until TransformLoadsToSuitableSystem runs. Each run replaces it with one converted
        /// case per entry of LinearLoadCasesList, in the same order.
        /// </summary>
        internal List<LinearLoadCaseForSuperFrameElement> LinearLoadCasesList_LocalSystem = null;
        /// <summary>
        /// Distances from the starting node, read by FindSubElementIndex as an ascending list in
        /// which entries i and i + 1 bound sub-element i. There must be at least two entries, and
        /// the last must reach the rounded Length(), or the search indexes past the end of the
        /// list.
        /// </summary>
        public List<double> StationsPoints = new List<double>();
        /// <summary>
        /// Pieces of the member in station order. FindSubElementIndex returns an index into this
        /// list, so it needs one entry for each interval between consecutive stations.
        /// </summary>
        internal List<FrameSubElement> SubElements = new List<FrameSubElement>();
        public SuperNode StartingNode;
        public SuperNode EndingNode;
        public FrameElementSection Section;
        /// <summary>
        /// Axes built from the two node positions and a reference point.
        /// TransformLoadsToSuitableSystem turns them into the rotation matrix Ls used to move load
        /// components between global and local axes.
        /// </summary>
        internal LocalCoordinateSystem LocalSystem;
        public MemberReleases StartingNode_Releases;
        public MemberReleases EndingNode_Releases;
        public MemberType Type;
        public bool ConsiderShearEffect;
        public double AdditionalMass;
        public double RigidOffsetStartDx;
        public double RigidOffsetEndDx;
        public bool considerConnectionWithNodesAlongElementLength;

        /// <summary>
        /// Builds the local axes from the start node position, the end node position and
        /// _PointInPlaneXY before anything is stored, so the node coordinates at construction time
        /// fix the member's orientation.
        /// </summary>
        public FrameSuperElement(int _index, SuperNode _StartingNode, SuperNode _EndingNode, XYZ _PointInPlaneXY, Material _Material, FrameElementSection _Section,
                                 MemberReleases _StartingNode_Releases, MemberReleases _EndingNode_Releases, bool _LumpedMassMatrix, bool _ConsiderShearEffect)
        {
           
            New(_index, _StartingNode, _EndingNode, new LocalCoordinateSystem(_StartingNode.Get3DVector(), _EndingNode.Get3DVector(), _PointInPlaneXY), _Material, _Section, _StartingNode_Releases, _EndingNode_Releases,
                _LumpedMassMatrix, _ConsiderShearEffect);
        }

        /// <summary>
        /// Stores the arguments and fills the inherited element description: six DOFs per node and
        /// a Nodes list holding the start node and then the end node, consistent with NumOfNodes =
        /// 2. Type, AdditionalMass, the rigid offsets and
        /// considerConnectionWithNodesAlongElementLength keep their defaults here. StationsPoints
        /// and SubElements stay empty.
        /// </summary>
        private void New(int _index, SuperNode _StartingNode, SuperNode _EndingNode, LocalCoordinateSystem _LocalSystem, Material _Material, FrameElementSection _Section, MemberReleases _StartingNode_Releases,
                         MemberReleases _EndingNode_Releases, bool _LumpedMassMatrix, bool _ConsiderShearEffect)
        {
            index = _index;
            StartingNode = _StartingNode;
            EndingNode = _EndingNode;
            LocalSystem = _LocalSystem;
            Material = _Material;
            Section = _Section;
            StartingNode_Releases = _StartingNode_Releases;
            EndingNode_Releases = _EndingNode_Releases;
            ElementName = "Super beam element";
            Tag = "Frame Super Element";
            DOFSperNode = 6;
            Nodes = new System.Collections.ArrayList();
            Nodes.Add(StartingNode);
            Nodes.Add(EndingNode);
            NumOfNodes = 2;
            LumpedMassMatrix = _LumpedMassMatrix;
            ConsiderShearEffect = _ConsiderShearEffect;
        }

        /// <summary>
        /// Recomputed on every call from the current node coordinates, so a caller that moves a
        /// node gets the new length on the next call.
        /// </summary>
        public double Length()
        {
            // Rounds to -(int)Log10(DistEpsilon) - 1 decimals. For example, if Log10 of the
            // epsilon comes out as -4, that is 4 - 1 = 3 decimals, and a distance of 12.34567
            // returns 12.346. Math.Round accepts only 0 to 15 digits, which holds while the
            // epsilon lies above 1e-17 and at most 0.1. The same rounding is applied to every load
            // position below.
            return Math.Round(Math.Sqrt(Math.Pow(EndingNode.x - StartingNode.x, 2) + Math.Pow(EndingNode.y - StartingNode.y, 2) + Math.Pow(EndingNode.z - StartingNode.z, 2)),
                                        -(int)Math.Log10(GeneralData.DistEpsilon) - 1);
        }

        /// <summary>
        /// Must run before LinearLoadCasesList_LocalSystem is read. It uses the current Length()
        /// and LocalSystem, so it has to be repeated after either changes.
        /// </summary>
        internal void TransformLoadsToSuitableSystem()
        {
            // A fresh list on every call, so repeated calls replace the converted loads instead of
            // adding to them.
            LinearLoadCasesList_LocalSystem = new List<LinearLoadCaseForSuperFrameElement>();

            XYZ FirstNode;
            FirstNode.x = StartingNode.x;
            FirstNode.y = StartingNode.y;
            FirstNode.z = StartingNode.z;
            XYZ SecondNode;
            SecondNode.x = EndingNode.x;
            SecondNode.y = EndingNode.y;
            SecondNode.z = EndingNode.z;
            // Ls is applied to global uniform-load vectors to give local components. Its transpose
            // is applied to local point-load vectors to give global ones. This pairing is
            // consistent only when Ls is an orthonormal rotation.
            Matrix2d Ls = MatrixCreation.CreateLs(LocalSystem);

            foreach (LinearLoadCaseForSuperFrameElement LLC in LinearLoadCasesList)
            {
                // Only the three DT values are copied as they are. Every uniform and point load
                // below is re-created with absolute positions rather than shared with the source
                // case.
                LinearLoadCaseForSuperFrameElement LLC_new = new LinearLoadCaseForSuperFrameElement(LLC.name, LLC.Type);
                LLC_new.name = LLC.name;
                LLC_new.Type = LLC.Type;
                LLC_new.UniformLoad.DT_yy = LLC.UniformLoad.DT_yy;
                LLC_new.UniformLoad.DT_zz = LLC.UniformLoad.DT_zz;
                LLC_new.UniformLoad.DTc = LLC.UniformLoad.DTc;

                // uniform loads
                foreach (FrameSuperUniformLoad un in LLC.UniformLoad.UniformLoadsX)
                {
                    // Both ends become absolute distances from the starting node, computed from
                    // the current length and rounded like Length(). Load spans therefore compare
                    // consistently with the rounded member length.
                    double xA = Math.Round(un.GetAbolute_xA(Length()), -(int)Math.Log10(GeneralData.DistEpsilon) - 1);
                    double xB = Math.Round(un.GetAbolute_xB(Length()), -(int)Math.Log10(GeneralData.DistEpsilon) - 1);
                    double pA = un.pA;
                    double pB = un.pB;

                    // A load already in local axes stays in its own direction list. Only its
                    // positions change, to the absolute form.
                    if (un.GetLoadCordinateSystem == LoadCordinateSystem.Local)
                    {
                        LLC_new.UniformLoad.UniformLoadsX.Add(new FrameSuperUniformLoad(xA, xB, pA, pB, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Local));
                    }
                    else
                    {
                        Matrix1d pp;
                        // val stays 1 for a plain global load, so its intensity is resolved into
                        // local axes at full value.
                        double val = 1;
                        // A projected load is scaled by the ratio of the loaded segment's
                        // projection on the plane normal to the load direction (yz for a global X
                        // load) to its true length. This spreads an intensity given per projected
                        // length over the actual length. xA must differ from xB, since equal ends
                        // make both lengths zero.
                        if (un.GetLoadCordinateSystem == LoadCordinateSystem.GlobalProjectionForUniformLoadsOnly)
                        {
                            XYZ absPointA = new XYZ();
                            // Global coordinates of the two load ends, found from their absolute
                            // distances along this member.
                            GeneralLibrary.ConvertFromLocalSystemToGlobal(this, xA, ref absPointA.x, ref absPointA.y, ref absPointA.z);
                            XYZ absPointB = new XYZ();
                            GeneralLibrary.ConvertFromLocalSystemToGlobal(this, xB, ref absPointB.x, ref absPointB.y, ref absPointB.z);

                            double ElLenNotProjected = Geometry.Distance(absPointA, absPointB);
                            double ElLen = Geometry.ProjectedDistance(absPointA, absPointB, "yz");

                            // For example, a segment from (0,0,0) to (3,4,0) has a true length of
                            // 5 and a yz projection of 4, so val is 0.8 and a pA of 10 enters as
                            // 8.
                            val = ElLen / ElLenNotProjected;
                        }

                        // The global load is a vector along global X only. Multiplying it by Ls
                        // gives its three local components, first for the start intensity here and
                        // then for the end intensity below.
                        pp = new Matrix1d(new double[] { (val * pA), 0, 0 });
                        Matrix1d Res_1 = Ls * pp;
                        double pA_x = Res_1.matrix[0];
                        double pA_y = Res_1.matrix[1];
                        double pA_z = Res_1.matrix[2];

                        pp = new Matrix1d(new double[] { (val * pB), 0, 0 });
                        Matrix1d Res_2 = Ls * pp;
                        double pB_x = Res_2.matrix[0];
                        double pB_y = Res_2.matrix[1];
                        double pB_z = Res_2.matrix[2];

                        // Each global source load adds exactly three local trapezoidal loads over
                        // the same span, one per local axis, even where a component is zero. A
                        // local source load adds one.
                        LLC_new.UniformLoad.UniformLoadsX.Add(new FrameSuperUniformLoad(xA, xB, pA_x, pB_x, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Local));
                        LLC_new.UniformLoad.UniformLoadsY.Add(new FrameSuperUniformLoad(xA, xB, pA_y, pB_y, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Local));
                        LLC_new.UniformLoad.UniformLoadsZ.Add(new FrameSuperUniformLoad(xA, xB, pA_z, pB_z, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Local));
                    }
                }

                // The same conversion for loads along global Y: the projection uses the xz plane
                // and the vector is (0, p, 0). Results still spread over all three local lists.
                foreach (FrameSuperUniformLoad un in LLC.UniformLoad.UniformLoadsY)
                {
                    double xA = Math.Round(un.GetAbolute_xA(Length()), -(int)Math.Log10(GeneralData.DistEpsilon) - 1);
                    double xB = Math.Round(un.GetAbolute_xB(Length()), -(int)Math.Log10(GeneralData.DistEpsilon) - 1);
                    double pA = un.pA;
                    double pB = un.pB;

                    if (un.GetLoadCordinateSystem == LoadCordinateSystem.Local)
                    {
                        LLC_new.UniformLoad.UniformLoadsY.Add(new FrameSuperUniformLoad(xA, xB, pA, pB, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Local));
                    }
                    else
                    {
                        Matrix1d pp;
                        double val = 1;
                        if (un.GetLoadCordinateSystem == LoadCordinateSystem.GlobalProjectionForUniformLoadsOnly)
                        {
                            XYZ absPointA = new XYZ();
                            GeneralLibrary.ConvertFromLocalSystemToGlobal(this, xA, ref absPointA.x, ref absPointA.y, ref absPointA.z);
                            XYZ absPointB = new XYZ();
                            GeneralLibrary.ConvertFromLocalSystemToGlobal(this, xB, ref absPointB.x, ref absPointB.y, ref absPointB.z);

                            double ElLenNotProjected = Geometry.Distance(absPointA, absPointB);
                            // The xz plane is the plane normal to the global Y direction of these
                            // loads.
                            double ElLen = Geometry.ProjectedDistance(absPointA, absPointB, "xz");

                            val = ElLen / ElLenNotProjected;
                        }

                        pp = new Matrix1d(new double[] { 0, (val * pA), 0 });
                        Matrix1d Res_1 = Ls * pp;
                        double pA_x = Res_1.matrix[0];
                        double pA_y = Res_1.matrix[1];
                        double pA_z = Res_1.matrix[2];

                        pp = new Matrix1d(new double[] { 0, (val * pB), 0 });
                        Matrix1d Res_2 = Ls * pp;
                        double pB_x = Res_2.matrix[0];
                        double pB_y = Res_2.matrix[1];
                        double pB_z = Res_2.matrix[2];

                        LLC_new.UniformLoad.UniformLoadsX.Add(new FrameSuperUniformLoad(xA, xB, pA_x, pB_x, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Local));
                        LLC_new.UniformLoad.UniformLoadsY.Add(new FrameSuperUniformLoad(xA, xB, pA_y, pB_y, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Local));
                        LLC_new.UniformLoad.UniformLoadsZ.Add(new FrameSuperUniformLoad(xA, xB, pA_z, pB_z, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Local));
                    }
                }

                // The same conversion for global Z loads, projected on the xy plane and entered as
                // the vector (0, 0, p).
                foreach (FrameSuperUniformLoad un in LLC.UniformLoad.UniformLoadsZ)
                {
                    double xA = Math.Round(un.GetAbolute_xA(Length()), -(int)Math.Log10(GeneralData.DistEpsilon) - 1);
                    double xB = Math.Round(un.GetAbolute_xB(Length()), -(int)Math.Log10(GeneralData.DistEpsilon) - 1);
                    double pA = un.pA;
                    double pB = un.pB;

                    if (un.GetLoadCordinateSystem == LoadCordinateSystem.Local)
                    {
                        LLC_new.UniformLoad.UniformLoadsZ.Add(new FrameSuperUniformLoad(xA, xB, pA, pB, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Local));
                    }
                    else
                    {
                        Matrix1d pp;
                        double val = 1;
                        if (un.GetLoadCordinateSystem == LoadCordinateSystem.GlobalProjectionForUniformLoadsOnly)
                        {
                            XYZ absPointA = new XYZ();
                            GeneralLibrary.ConvertFromLocalSystemToGlobal(this, xA, ref absPointA.x, ref absPointA.y, ref absPointA.z);
                            XYZ absPointB = new XYZ();
                            GeneralLibrary.ConvertFromLocalSystemToGlobal(this, xB, ref absPointB.x, ref absPointB.y, ref absPointB.z);

                            double ElLenNotProjected = Geometry.Distance(absPointA, absPointB);
                            double ElLen = Geometry.ProjectedDistance(absPointA, absPointB, "xy");

                            // For example, a segment from (0,0,0) to (1,0,1) has a true length of
                            // about 1.414 and an xy projection of 1, so a projected Z intensity is
                            // kept at about 0.707 of its value.
                            val = ElLen / ElLenNotProjected;
                        }

                        pp = new Matrix1d(new double[] { 0, 0, (val * pA) });
                        Matrix1d Res_1 = Ls * pp;
                        double pA_x = Res_1.matrix[0];
                        double pA_y = Res_1.matrix[1];
                        double pA_z = Res_1.matrix[2];
                        pp = new Matrix1d(new double[] { 0, 0, (val * pB) });
                        Matrix1d Res_2 = Ls * pp;
                        double pB_x = Res_2.matrix[0];
                        double pB_y = Res_2.matrix[1];
                        double pB_z = Res_2.matrix[2];
                        LLC_new.UniformLoad.UniformLoadsX.Add(new FrameSuperUniformLoad(xA, xB, pA_x, pB_x, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Local));
                        LLC_new.UniformLoad.UniformLoadsY.Add(new FrameSuperUniformLoad(xA, xB, pA_y, pB_y, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Local));
                        LLC_new.UniformLoad.UniformLoadsZ.Add(new FrameSuperUniformLoad(xA, xB, pA_z, pB_z, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Local));
                    }
                }

                // point loads
                foreach (SuperPointLoad un in LLC.PointLoad.PointLoadsX)
                {
                    // Point positions become absolute and rounded like the uniform ones, but the
                    // direction rule runs the other way. Local point loads are rotated into global
                    // components and global ones are kept. After this method, uniform loads are
                    // all local and point loads all global.
                    double xA = Math.Round(un.GetAbolute_x(Length()), -(int)Math.Log10(GeneralData.DistEpsilon) - 1);
                    double P = un.P;

                    if (un.GetLoadCordinateSystem == LoadCordinateSystem.Local)
                    {
                        Matrix1d pp = new Matrix1d(new double[] { P, 0, 0 });
                        // The transpose of Ls turns the local vector (P, 0, 0) into global
                        // components. A local point load therefore becomes three global entries at
                        // the same position.
                        Matrix1d Res = Ls.Transpose() * pp;
                        double pA_x = Res.matrix[0];
                        double pA_y = Res.matrix[1];
                        double pA_z = Res.matrix[2];

                        LLC_new.PointLoad.PointLoadsX.Add(new SuperPointLoad(xA, pA_x, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Global));
                        LLC_new.PointLoad.PointLoadsY.Add(new SuperPointLoad(xA, pA_y, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Global));
                        LLC_new.PointLoad.PointLoadsZ.Add(new SuperPointLoad(xA, pA_z, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Global));
                    }
                    else
                    {
                        // A global X point load keeps its value and only gains the absolute
                        // position.
                        LLC_new.PointLoad.PointLoadsX.Add(new SuperPointLoad(xA, P, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Global));
                    }
                }

                // Local Y point loads enter the rotation as (0, P, 0). Global ones go back into
                // the Y list unchanged.
                foreach (SuperPointLoad un in LLC.PointLoad.PointLoadsY)
                {
                    double xA = Math.Round(un.GetAbolute_x(Length()), -(int)Math.Log10(GeneralData.DistEpsilon) - 1);
                    double P = un.P;

                    if (un.GetLoadCordinateSystem == LoadCordinateSystem.Local)
                    {
                        Matrix1d pp = new Matrix1d(new double[] { 0, P, 0 });
                        Matrix1d Res = Ls.Transpose() * pp;
                        double pA_x = Res.matrix[0];
                        double pA_y = Res.matrix[1];
                        double pA_z = Res.matrix[2];

                        LLC_new.PointLoad.PointLoadsX.Add(new SuperPointLoad(xA, pA_x, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Global));
                        LLC_new.PointLoad.PointLoadsY.Add(new SuperPointLoad(xA, pA_y, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Global));
                        LLC_new.PointLoad.PointLoadsZ.Add(new SuperPointLoad(xA, pA_z, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Global));
                    }
                    else
                    {
                        LLC_new.PointLoad.PointLoadsY.Add(new SuperPointLoad(xA, P, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Global));
                    }
                }

                // Local Z point loads enter the rotation as (0, 0, P). Global ones go back into
                // the Z list unchanged.
                foreach (SuperPointLoad un in LLC.PointLoad.PointLoadsZ)
                {
                    double xA = Math.Round(un.GetAbolute_x(Length()), -(int)Math.Log10(GeneralData.DistEpsilon) - 1);
                    double P = un.P;

                    if (un.GetLoadCordinateSystem == LoadCordinateSystem.Local)
                    {
                        Matrix1d pp = new Matrix1d(new double[] { 0, 0, P });

                        Matrix1d Res = Ls.Transpose() * pp;
                        double pA_x = Res.matrix[0];
                        double pA_y = Res.matrix[1];
                        double pA_z = Res.matrix[2];

                        LLC_new.PointLoad.PointLoadsX.Add(new SuperPointLoad(xA, pA_x, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Global));
                        LLC_new.PointLoad.PointLoadsY.Add(new SuperPointLoad(xA, pA_y, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Global));
                        LLC_new.PointLoad.PointLoadsZ.Add(new SuperPointLoad(xA, pA_z, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Global));
                    }
                    else
                    {
                        LLC_new.PointLoad.PointLoadsZ.Add(new SuperPointLoad(xA, P, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Global));
                    }
                }

                // Concentrated moments follow the same rule as forces. A local moment about x is
                // rotated by the transpose of Ls into global components spread over the three
                // moment lists, because a moment vector rotates like a force vector.
                foreach (SuperPointLoad un in LLC.PointLoad.PointMomentsAboutX)
                {
                    double xA = Math.Round(un.GetAbolute_x(Length()), -(int)Math.Log10(GeneralData.DistEpsilon) - 1);
                    double P = un.P;

                    if (un.GetLoadCordinateSystem == LoadCordinateSystem.Local)
                    {
                        Matrix1d pp = new Matrix1d(new double[] { P, 0, 0 });
                        Matrix1d Res = Ls.Transpose() * pp;
                        double pA_x = Res.matrix[0];
                        double pA_y = Res.matrix[1];
                        double pA_z = Res.matrix[2];

                        LLC_new.PointLoad.PointMomentsAboutX.Add(new SuperPointLoad(xA, pA_x, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Global));
                        LLC_new.PointLoad.PointMomentsAboutY.Add(new SuperPointLoad(xA, pA_y, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Global));
                        LLC_new.PointLoad.PointMomentsAboutZ.Add(new SuperPointLoad(xA, pA_z, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Global));
                    }
                    else
                    {
                        // A global moment about X stays in its own list with its absolute
                        // position.
                        LLC_new.PointLoad.PointMomentsAboutX.Add(new SuperPointLoad(xA, P, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Global));
                    }
                }

                // Moments about local y enter the rotation as (0, P, 0).
                foreach (SuperPointLoad un in LLC.PointLoad.PointMomentsAboutY)
                {
                    double xA = Math.Round(un.GetAbolute_x(Length()), -(int)Math.Log10(GeneralData.DistEpsilon) - 1);
                    double P = un.P;

                    if (un.GetLoadCordinateSystem == LoadCordinateSystem.Local)
                    {
                        Matrix1d pp = new Matrix1d(new double[] { 0, P, 0 });
                        Matrix1d Res = Ls.Transpose() * pp;
                        double pA_x = Res.matrix[0];
                        double pA_y = Res.matrix[1];
                        double pA_z = Res.matrix[2];

                        LLC_new.PointLoad.PointMomentsAboutX.Add(new SuperPointLoad(xA, pA_x, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Global));
                        LLC_new.PointLoad.PointMomentsAboutY.Add(new SuperPointLoad(xA, pA_y, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Global));
                        LLC_new.PointLoad.PointMomentsAboutZ.Add(new SuperPointLoad(xA, pA_z, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Global));
                    }
                    else
                    {
                        LLC_new.PointLoad.PointMomentsAboutY.Add(new SuperPointLoad(xA, P, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Global));
                    }
                }

                // Moments about local z enter the rotation as (0, 0, P).
                foreach (SuperPointLoad un in LLC.PointLoad.PointMomentsAboutZ)
                {
                    double xA = Math.Round(un.GetAbolute_x(Length()), -(int)Math.Log10(GeneralData.DistEpsilon) - 1);
                    double P = un.P;

                    if (un.GetLoadCordinateSystem == LoadCordinateSystem.Local)
                    {
                        Matrix1d pp = new Matrix1d(new double[] { 0, 0, P });
                        Matrix1d Res = Ls.Transpose() * pp;
                        double pA_x = Res.matrix[0];
                        double pA_y = Res.matrix[1];
                        double pA_z = Res.matrix[2];
                        LLC_new.PointLoad.PointMomentsAboutX.Add(new SuperPointLoad(xA, pA_x, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Global));
                        LLC_new.PointLoad.PointMomentsAboutY.Add(new SuperPointLoad(xA, pA_y, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Global));
                        LLC_new.PointLoad.PointMomentsAboutZ.Add(new SuperPointLoad(xA, pA_z, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Global));
                    }
                    else
                    {
                        LLC_new.PointLoad.PointMomentsAboutZ.Add(new SuperPointLoad(xA, P, LoadDefinitionFromStartingNode.Absolutely, LoadCordinateSystem.Global));
                    }
                }

                // The converted case is appended at the same index its source holds in
                // LinearLoadCasesList.
                LinearLoadCasesList_LocalSystem.Add(LLC_new);
            }
        }

        /// <summary>
        /// Maps a position along the member to a sub-element index and writes into SubElementLoc
        /// the distance from that sub-element's starting station. Positions below 0 or beyond
        /// Length() are first clamped to the nearer end.
        /// </summary>
        private int FindSubElementIndex(double Loc, ref double SubElementLoc)
        {
            if (Loc < 0)
            {
                Loc = 0;            
            }
            if (Loc > Length())
            {
                Loc = Length();
            }

            // The scan starts at pos -1 with a sentinel value below every station, so the first
            // test reads StationsPoints[1], the end of sub-element 0.
            int pos = -1;
            double StationPoint = -1;

            // Stops at the first station i + 1 that is not below Loc, so a Loc exactly on a
            // station goes to the earlier sub-element, at its end. With stations 0, 2, 5, 8: a Loc
            // of 3 reads 2 then 5 and leaves pos 1 with an offset of 1; a Loc of 2 stops at once
            // with pos 0 and an offset of 2; a Loc of 8 gives pos 2 and an offset of 3.
            while (StationPoint < Loc)
            {
                StationPoint = StationsPoints[pos + 2];
                pos++;
            }
            // The variable is reused for the found sub-element's starting station, so the offset
            // is measured from that station and not from the member start.
            StationPoint = StationsPoints[pos]; 
            SubElementLoc = Loc - StationPoint;

            return pos;
        }

        #region displacement
        /// <summary>
        /// Gives the envelope of the six displacement components at Loc for one load case, three
        /// translations then three rotations. When no analysis step matches, the method returns
        /// with both arrays still all zero.
        /// </summary>
        public void GetDisplacementsForLoadCase(Double Loc, string LoadCaseName, out double[] MinValues, out double[] MaxValues, int stepNr)
        {
            MinValues = new double[6];
            MaxValues = new double[6];

            LoadType type;
            // Displacement queries pass false to the step lookup, while the force queries pass
            // true. The type that comes back is handed on unchanged to the sub-element.
            List<int> AnalysisStepNrs = Model.GetAnalysisStepForALoadCase(this.LoadCases, LoadCaseName, stepNr, false, out type);

            if (AnalysisStepNrs.Count == 0)
            {
                return;
            }

            // The first step's load case supplies the analysis type, the modal combination rule
            // and zeta for the whole set of steps.
            LoadCaseForModel LC = this.LoadCases[AnalysisStepNrs[0] - 1];
            List<double> DispX_a = new List<double>();
            List<double> DispY_a = new List<double>();
            List<double> DispZ_a = new List<double>();
            List<double> RotX_a = new List<double>();
            List<double> RotY_a = new List<double>();
            List<double> RotZ_a = new List<double>();

            double elemLoc = 0;
            // The sub-element and offset are found once before the loop, since Loc is the same for
            // every step.
            int subElementIndex = this.FindSubElementIndex(Loc, ref elemLoc);
            
            foreach (int i in AnalysisStepNrs)
            {
                double displ_x = 0, displ_y = 0, displ_z = 0, rotat_x = 0, rotat_y = 0, rotat_z = 0;

                // One call per analysis step returns all six components at the offset inside the
                // chosen sub-element. The six lists stay aligned with AnalysisStepNrs.
                this.SubElements[subElementIndex].GetInternalDisplacementsAtLocation(elemLoc, i, type, ref displ_x, ref displ_y, ref displ_z, ref rotat_x, ref rotat_y, ref rotat_z);

                DispX_a.Add(displ_x);
                DispY_a.Add(displ_y);
                DispZ_a.Add(displ_z);
                RotX_a.Add(rotat_x);
                RotY_a.Add(rotat_y);
                RotZ_a.Add(rotat_z);
            }

            // Static and geometric nonlinear cases use only the first step's values, each as both
            // min and max.
            if (LC.Type == LoadType.Static || LC.Type == LoadType.GeometricNonLinear)
            {
                MaxValues[0] = DispX_a[0];
                MinValues[0] = DispX_a[0];
                MaxValues[1] = DispY_a[0];
                MinValues[1] = DispY_a[0];
                MaxValues[2] = DispZ_a[0];
                MinValues[2] = DispZ_a[0];
                MaxValues[3] = RotX_a[0];
                MinValues[3] = RotX_a[0];
                MaxValues[4] = RotY_a[0];
                MinValues[4] = RotY_a[0];

                MaxValues[5] = RotZ_a[0];
                MinValues[5] = RotZ_a[0];
            }
            else
            {
                // Every other type is combined across steps by GeneralLibrary.ModalSuperposition.
                // The out order there is max first, then min.
                double[] periods = new double[AnalysisStepNrs.Count];
                int ia = 0;
                foreach (int i in AnalysisStepNrs)
                {
                    // Each step's period T is read from that step's own load case, so periods line
                    // up with the per-step value lists.
                    periods[ia] = LoadCases[i - 1].T;
                    ia++;
                }
                GeneralLibrary.ModalSuperposition(LC.ModalCombinationType, DispX_a, periods, LC.zeta, out MaxValues[0], out MinValues[0]);
                GeneralLibrary.ModalSuperposition(LC.ModalCombinationType, DispY_a, periods, LC.zeta, out MaxValues[1], out MinValues[1]);
                GeneralLibrary.ModalSuperposition(LC.ModalCombinationType, DispZ_a, periods, LC.zeta, out MaxValues[2], out MinValues[2]);
                GeneralLibrary.ModalSuperposition(LC.ModalCombinationType, RotX_a, periods, LC.zeta, out MaxValues[3], out MinValues[3]);
                GeneralLibrary.ModalSuperposition(LC.ModalCombinationType, RotY_a, periods, LC.zeta, out MaxValues[4], out MinValues[4]);
                GeneralLibrary.ModalSuperposition(LC.ModalCombinationType, RotZ_a, periods, LC.zeta, out MaxValues[5], out MinValues[5]);
            }
        }
        /// <summary>
        /// Gives the values for one mode at Loc. A single step, found by mode number, is read with
        /// type ResponseSpectrum and returned as equal min and max.
        /// </summary>
        public void GetModalDisplacements(Double Loc, out double[] MinValues, out double[] MaxValues, int modeNr)
        {
            LoadType type = LoadType.ResponseSpectrum;
            // Unlike the load-case lookup, this returns one step number rather than a list.
            int AnalysisStepNrs = Model.GetAnalysisStepForAMode(LoadCases, modeNr);

            MinValues = new double[6];
            MaxValues = new double[6];

            List<double> DispX = new List<double>();
            List<double> DispY = new List<double>();
            List<double> DispZ = new List<double>();
            List<double> RotX = new List<double>();
            List<double> RotY = new List<double>();
            List<double> RotZ = new List<double>();

            double elemLoc = 0;
            int subElementIndex = this.FindSubElementIndex(Loc, ref elemLoc);

            double displ_x = 0, displ_y = 0, displ_z = 0, rotat_x = 0, rotat_y = 0, rotat_z = 0;
            this.SubElements[subElementIndex].GetInternalDisplacementsAtLocation(elemLoc, AnalysisStepNrs, type, ref displ_x, ref displ_y, ref displ_z, ref rotat_x, ref rotat_y, ref rotat_z);
            DispX.Add(displ_x);
            DispY.Add(displ_y);
            DispZ.Add(displ_z);
            RotX.Add(rotat_x);
            RotY.Add(rotat_y);
            RotZ.Add(rotat_z);

            MaxValues[0] = DispX[0];
            MinValues[0] = DispX[0];
            MaxValues[1] = DispY[0];
            MinValues[1] = DispY[0];
            MaxValues[2] = DispZ[0];
            MinValues[2] = DispZ[0];
            MaxValues[3] = RotX[0];
            MinValues[3] = RotX[0];
            MaxValues[4] = RotY[0];
            MinValues[4] = RotY[0];
            MaxValues[5] = RotZ[0];
            MinValues[5] = RotZ[0];
        }
        /// <summary>
        /// Combines one DOF (1 to 6) over the items of a combination, recursing into nested
        /// combinations. Each factored item minimum goes into MinVal, and each factored item maximum
        /// into MaxVal. The two calls after the loop then take the minimum of the first list and the
        /// maximum of the second.
        /// </summary>
        private void GetDisplacementsForLoadCombination(Double Loc, LoadCombination comb, out double MinValue, out double MaxValue, int dof)
        {
            List<double> MinVal = new List<double>();
            List<double> MaxVal = new List<double>();

            // Each item either names a load case, read at its maxStep, or wraps a nested
            // combination that recurses. A combination must not contain itself, directly or
            // through nesting, or the recursion never ends.
            foreach (LoadCombinationItem var in comb.Items)
            {
                if (var.type == LoadCombinationItem_Type.LoadCase)
                {
                    LoadCaseWithFactor LCF = (LoadCaseWithFactor)var;
                    double[] LCMinDisplacements, LCMaxDisplacements;
                    // Only entry dof - 1 of the six returned values is used. Because the public
                    // overload calls this method once per DOF, each load case is evaluated six
                    // times per combination query.
                    this.GetDisplacementsForLoadCase(Loc, LCF.LoadCaseName, out LCMinDisplacements, out LCMaxDisplacements, LCF.maxStep);

                    // A negative factor swaps the item's min and max.
                    GeneralLibrary.AddFactored(LCF.Factor, LCMinDisplacements[dof - 1], LCMaxDisplacements[dof - 1], MinVal, MaxVal);
                }
                else if (var.type == LoadCombinationItem_Type.LoadCombo)
                {
                    double res1 = 0, res2 = 0;
                    // res1 receives the nested minimum and res2 the maximum, matching the order in
                    // which AddFactored takes them.
                    this.GetDisplacementsForLoadCombination(Loc, ((LoadCombinationWithFactor)var).LoadCombination, out res1, out res2, dof);
                    GeneralLibrary.AddFactored(((LoadCombinationWithFactor)var).Factor, res1, res2, MinVal, MaxVal);
                }
            }
            // Each Superposition call produces both extremes. This variable takes the one that
            // does not belong to the list being reduced.
            double unused;
            GeneralLibrary.Superposition(comb.Type, MinVal, out unused, out MinValue);
            GeneralLibrary.Superposition(comb.Type, MaxVal, out MaxValue, out unused);
        }
        /// <summary>
        /// Fills the six components by calling the per-DOF overload with dof 1 to 6, so dof i lands
        /// at index i - 1.
        /// </summary>
        public void GetDisplacementsForLoadCombination(Double Loc, LoadCombination comb, out double[] MinValues, out double[] MaxValues)
        {
            MinValues = new double[6];
            MaxValues = new double[6];
            for (int i = 1; i <= 6; i++)
            {
                this.GetDisplacementsForLoadCombination(Loc, comb, out MinValues[i - 1], out MaxValues[i - 1], i);
            }
        }
        #endregion

        #region internal Forces
        /// <summary>
        /// Gives the envelope of six internal-force components at Loc for one load case, in the
        /// order Nx, Vx, Vy, Txx, Myy, Mzz. The flow matches GetDisplacementsForLoadCase except
        /// that the step lookup is called with true.
        /// </summary>
        public void GetInternalForcesForLoadCase(Double Loc, string LoadCaseName, out double[] MinValues, out double[] MaxValues, int stepNr)
        {
            MinValues = new double[6];
            MaxValues = new double[6];

            LoadType type;
            List<int> AnalysisStepNrs = Model.GetAnalysisStepForALoadCase(this.LoadCases, LoadCaseName, stepNr, true, out type);
            
            if (AnalysisStepNrs.Count == 0)
            {
                return;
            }

            // As for displacements, the first step's case decides the reduction type and supplies
            // the combination rule and zeta.
            LoadCaseForModel LC = this.LoadCases[AnalysisStepNrs[0] - 1];
            List<double> Nx_a = new List<double>();
            List<double> Vx_a = new List<double>();
            List<double> Vy_a = new List<double>();
            List<double> Txx_a = new List<double>();
            List<double> Myy_a = new List<double>();
            List<double> Mzz_a = new List<double>();
            
            double elemLoc = 0;
            int subElementIndex = this.FindSubElementIndex(Loc, ref elemLoc);

            foreach (int i in AnalysisStepNrs)
            {
                double Nx = 0, Vx = 0, Vy = 0, Txx = 0, Myy = 0, Mzz = 0;

                // Forces are taken at the offset inside the sub-element found once before the
                // loop, one call per step.
                this.SubElements[subElementIndex].GetInternalForcesAtLocation(elemLoc, i, type, ref Nx, ref Vx, ref Vy, ref Txx, ref Myy, ref Mzz);

                Nx_a.Add(Nx);
                Vx_a.Add(Vx);
                Vy_a.Add(Vy);
                Txx_a.Add(Txx);
                Myy_a.Add(Myy);
                Mzz_a.Add(Mzz);
            }

            // Static and geometric nonlinear cases use the first step only, as both min and max.
            if (LC.Type == LoadType.Static || LC.Type == LoadType.GeometricNonLinear)
            {
                MaxValues[0] = Nx_a[0];
                MinValues[0] = Nx_a[0];
                MaxValues[1] = Vx_a[0];
                MinValues[1] = Vx_a[0];
                MaxValues[2] = Vy_a[0];
                MinValues[2] = Vy_a[0];
                MaxValues[3] = Txx_a[0];
                MinValues[3] = Txx_a[0];
                MaxValues[4] = Myy_a[0];
                MinValues[4] = Myy_a[0];

                MaxValues[5] = Mzz_a[0];
                MinValues[5] = Mzz_a[0];
            }
            else
            {
                // Periods come from each step's own load case, in step order, to match the value
                // lists passed to ModalSuperposition.
                double[] periods = new double[AnalysisStepNrs.Count];
                int ia = 0;
                foreach (int i in AnalysisStepNrs)
                {
                    periods[ia] = LoadCases[i - 1].T;
                    ia++;
                }
                GeneralLibrary.ModalSuperposition(LC.ModalCombinationType, Nx_a, periods, LC.zeta, out MaxValues[0], out MinValues[0]);
                GeneralLibrary.ModalSuperposition(LC.ModalCombinationType, Vx_a, periods, LC.zeta, out MaxValues[1], out MinValues[1]);
                GeneralLibrary.ModalSuperposition(LC.ModalCombinationType, Vy_a, periods, LC.zeta, out MaxValues[2], out MinValues[2]);
                GeneralLibrary.ModalSuperposition(LC.ModalCombinationType, Txx_a, periods, LC.zeta, out MaxValues[3], out MinValues[3]);
                GeneralLibrary.ModalSuperposition(LC.ModalCombinationType, Myy_a, periods, LC.zeta, out MaxValues[4], out MinValues[4]);
                GeneralLibrary.ModalSuperposition(LC.ModalCombinationType, Mzz_a, periods, LC.zeta, out MaxValues[5], out MinValues[5]);
            }
        }
        /// <summary>
        /// Same min/max pairing as in the displacement combination: factored item minima go into
        /// MinVal, factored maxima into MaxVal.
        /// </summary>
        private void GetInternalForcesForLoadCombination(Double Loc, LoadCombination comb, out double MinValue, out double MaxValue, int dof)
        {
            List<double> MinVal = new List<double>();
            List<double> MaxVal = new List<double>();

            foreach (LoadCombinationItem var in comb.Items)
            {
                if (var.type == LoadCombinationItem_Type.LoadCase)
                {
                    LoadCaseWithFactor LCF = (LoadCaseWithFactor)var;
                    double[] LCMinDisplacements, LCMaxDisplacements;
                    // These arrays hold forces from GetInternalForcesForLoadCase despite their
                    // names. Entry dof - 1 picks one of the six force components.
                    this.GetInternalForcesForLoadCase(Loc, LCF.LoadCaseName, out LCMinDisplacements, out LCMaxDisplacements, LCF.maxStep);

                    GeneralLibrary.AddFactored(LCF.Factor, LCMinDisplacements[dof - 1], LCMaxDisplacements[dof - 1], MinVal, MaxVal);
                }
                else if (var.type == LoadCombinationItem_Type.LoadCombo)
                {
                    double res1 = 0, res2 = 0;
                    // Nested combinations recurse with the same dof, and their min and max are
                    // factored like a load case's.
                    this.GetInternalForcesForLoadCombination(Loc, ((LoadCombinationWithFactor)var).LoadCombination, out res1, out res2, dof);
                    GeneralLibrary.AddFactored(((LoadCombinationWithFactor)var).Factor, res1, res2, MinVal, MaxVal);
                }
            }
            double unused;
            // The min list yields the combination minimum and the max list the maximum. The other
            // extreme of each call is discarded.
            GeneralLibrary.Superposition(comb.Type, MinVal, out unused, out MinValue);
            GeneralLibrary.Superposition(comb.Type, MaxVal, out MaxValue, out unused);
        }
        /// <summary>
        /// dof 1 to 6 fill Nx, Vx, Vy, Txx, Myy and Mzz in that order.
        /// </summary>
        public void GetInternalForcesForLoadCombination(Double Loc, LoadCombination comb, out double[] MinValues, out double[] MaxValues)
        {
            MinValues = new double[6];
            MaxValues = new double[6];
            for (int i = 1; i <= 6; i++)
            {
                this.GetInternalForcesForLoadCombination(Loc, comb, out MinValues[i - 1], out MaxValues[i - 1], i);
            }
        }
        #endregion

        #region displacement 2dfa
        /// <summary>
        /// Gives the same envelope as GetDisplacementsForLoadCase, read through the sub-element's
        /// 2DFA displacement method. It adds two rules: the step-lookup flag depends on a related
        /// case's type, and response spectrum cases return a symmetric pair.
        /// </summary>
        public void GetDisplacementsForLoadCase_2DFA(Double Loc, string LoadCaseName, out double[] MinValues, out double[] MaxValues, int stepNr)
        {
            MinValues = new double[6];
            MaxValues = new double[6];

            // Looks for a stored case whose name is the load case name followed by ", Mode:". For
            // "EQ", a case named "EQ, Mode:1" matches. The lookup uses true only when such a case
            // exists and is a time history; otherwise it uses false, as the 3D displacement query
            // does.
            int NumInd = LoadCases.FindIndex(x => x.name.StartsWith(LoadCaseName + ", Mode:"));

            LoadType type;
            List<int> AnalysisStepNrs;
            if (NumInd != -1 && this.LoadCases[NumInd].Type == LoadType.TimeHistory)
            {
                AnalysisStepNrs = Model.GetAnalysisStepForALoadCase(this.LoadCases, LoadCaseName, stepNr, true, out type);
            }
            else
            {
                AnalysisStepNrs = Model.GetAnalysisStepForALoadCase(this.LoadCases, LoadCaseName, stepNr, false, out type);
            }

            // With no matching step, both arrays return all zero.
            if (AnalysisStepNrs.Count == 0)
            {
                return;
            }

            LoadCaseForModel LC = this.LoadCases[AnalysisStepNrs[0] - 1];
            List<double> DispX_a = new List<double>();
            List<double> DispY_a = new List<double>();
            List<double> DispZ_a = new List<double>();
            List<double> RotX_a = new List<double>();
            List<double> RotY_a = new List<double>();
            List<double> RotZ_a = new List<double>();

            double elemLoc = 0;
            int subElementIndex = this.FindSubElementIndex(Loc, ref elemLoc);

            foreach (int i in AnalysisStepNrs)
            {
                double displ_x = 0, displ_y = 0, displ_z = 0, rotat_x = 0, rotat_y = 0, rotat_z = 0;

                // The 2DFA method of the same sub-element is read at the same offset for each
                // step.
                this.SubElements[subElementIndex].GetInternalDisplacementsAtLocation_2DFA(elemLoc, i, type, ref displ_x, ref displ_y, ref displ_z, ref rotat_x, ref rotat_y, ref rotat_z);

                DispX_a.Add(displ_x);
                DispY_a.Add(displ_y);
                DispZ_a.Add(displ_z);
                RotX_a.Add(rotat_x);
                RotY_a.Add(rotat_y);
                RotZ_a.Add(rotat_z);
            }

            // Static and geometric nonlinear cases use the first step's values as both min and
            // max.
            if (LC.Type == LoadType.Static || LC.Type == LoadType.GeometricNonLinear)
            {
                MaxValues[0] = DispX_a[0];
                MinValues[0] = DispX_a[0];
                MaxValues[1] = DispY_a[0];
                MinValues[1] = DispY_a[0];
                MaxValues[2] = DispZ_a[0];
                MinValues[2] = DispZ_a[0];
                MaxValues[3] = RotX_a[0];
                MinValues[3] = RotX_a[0];
                MaxValues[4] = RotY_a[0];
                MinValues[4] = RotY_a[0];
                MaxValues[5] = RotZ_a[0];
                MinValues[5] = RotZ_a[0];
            }
            else if (LC.Type == LoadType.ResponseSpectrum)
            {
                // A response spectrum result is taken as a magnitude. The first step's value
                // becomes the max and its negative the min, so 0.02 gives the pair 0.02 and -0.02.
                MaxValues[0] = DispX_a[0];
                MinValues[0] = -DispX_a[0];
                MaxValues[1] = DispY_a[0];
                MinValues[1] = -DispY_a[0];
                MaxValues[2] = DispZ_a[0];
                MinValues[2] = -DispZ_a[0];
                MaxValues[3] = RotX_a[0];
                MinValues[3] = -RotX_a[0];
                MaxValues[4] = RotY_a[0];
                MinValues[4] = -RotY_a[0];

                MaxValues[5] = RotZ_a[0];
                MinValues[5] = -RotZ_a[0];
            }
            else
            {
                // Other types use modal superposition with per-step periods, as in the 3D query.
                double[] periods = new double[AnalysisStepNrs.Count];
                int ia = 0;
                foreach (int i in AnalysisStepNrs)
                {
                    periods[ia] = LoadCases[i - 1].T;
                    ia++;
                }
                GeneralLibrary.ModalSuperposition(LC.ModalCombinationType, DispX_a, periods, LC.zeta, out MaxValues[0], out MinValues[0]);
                GeneralLibrary.ModalSuperposition(LC.ModalCombinationType, DispY_a, periods, LC.zeta, out MaxValues[1], out MinValues[1]);
                GeneralLibrary.ModalSuperposition(LC.ModalCombinationType, DispZ_a, periods, LC.zeta, out MaxValues[2], out MinValues[2]);
                GeneralLibrary.ModalSuperposition(LC.ModalCombinationType, RotX_a, periods, LC.zeta, out MaxValues[3], out MinValues[3]);
                GeneralLibrary.ModalSuperposition(LC.ModalCombinationType, RotY_a, periods, LC.zeta, out MaxValues[4], out MinValues[4]);
                GeneralLibrary.ModalSuperposition(LC.ModalCombinationType, RotZ_a, periods, LC.zeta, out MaxValues[5], out MinValues[5]);

                // Only the third component, index 2, is negated after superposition, in both
                // entries. The other five keep the signs ModalSuperposition returned.
                MaxValues[2] *= -1;
                MinValues[2] *= -1;
            }
        }
        /// <summary>
        /// 2D combination for one DOF, superposed by the combination's type.
        /// </summary>
        private void GetDisplacementsForLoadCombination_2DFA(Double Loc, LoadCombination comb, out double MinValue, out double MaxValue, int dof)
        {
            List<double> MinVal = new List<double>();
            List<double> MaxVal = new List<double>();

            foreach (LoadCombinationItem var in comb.Items)
            {
                if (var.type == LoadCombinationItem_Type.LoadCase)
                {
                    LoadCaseWithFactor LCF = (LoadCaseWithFactor)var;
                    double[] LCMinDisplacements, LCMaxDisplacements;
                    // Each load case goes through the 2DFA load-case query, so its response
                    // spectrum and sign rules apply before factoring.
                    this.GetDisplacementsForLoadCase_2DFA(Loc, LCF.LoadCaseName, out LCMinDisplacements, out LCMaxDisplacements, LCF.maxStep);

                    GeneralLibrary.AddFactored(LCF.Factor, LCMinDisplacements[dof - 1], LCMaxDisplacements[dof - 1], MinVal, MaxVal);
                }
                else if (var.type == LoadCombinationItem_Type.LoadCombo)
                {
                    double res1 = 0, res2 = 0;
                    // Nested combinations stay on the 2DFA path for the same dof.
                    this.GetDisplacementsForLoadCombination_2DFA(Loc, ((LoadCombinationWithFactor)var).LoadCombination, out res1, out res2, dof);
                    GeneralLibrary.AddFactored(((LoadCombinationWithFactor)var).Factor, res1, res2, MinVal, MaxVal);
                }
            }
            double unused;
            // The minimum comes from the collected minima and the maximum from the collected
            // maxima. The other extreme of each call is dropped.
            GeneralLibrary.Superposition(comb.Type, MinVal, out unused, out MinValue);
            GeneralLibrary.Superposition(comb.Type, MaxVal, out MaxValue, out unused);
        }
        /// <summary>
        /// Runs the per-DOF 2DFA combination for dof 1 to 6 into indices 0 to 5.
        /// </summary>
        public void GetDisplacementsForLoadCombination_2DFA(Double Loc, LoadCombination comb, out double[] MinValues, out double[] MaxValues)
        {
            MinValues = new double[6];
            MaxValues = new double[6];
            for (int i = 1; i <= 6; i++)
            {
                this.GetDisplacementsForLoadCombination_2DFA(Loc, comb, out MinValues[i - 1], out MaxValues[i - 1], i);
            }
        }
        #endregion

        #region internal Forces 2DFA
        /// <summary>
        /// Gives the force envelope through the sub-element's 2DFA force method. Unlike the 2DFA
        /// displacement query, the lookup flag is always true and there is no separate response
        /// spectrum branch, so response spectrum cases go through modal superposition.
        /// </summary>
        public void GetInternalForcesForLoadCase_2DFA(Double Loc, string LoadCaseName, out double[] MinValues, out double[] MaxValues, int stepNr)
        {
            MinValues = new double[6];
            MaxValues = new double[6];

            LoadType type;
            List<int> AnalysisStepNrs = Model.GetAnalysisStepForALoadCase(this.LoadCases, LoadCaseName, stepNr, true, out type);

            if (AnalysisStepNrs.Count == 0)
            {
                return;
            }

            LoadCaseForModel LC = this.LoadCases[AnalysisStepNrs[0] - 1];
            List<double> Nx_a = new List<double>();
            List<double> Vx_a = new List<double>();
            List<double> Vy_a = new List<double>();
            List<double> Txx_a = new List<double>();
            List<double> Myy_a = new List<double>();
            List<double> Mzz_a = new List<double>();

            double elemLoc = 0;
            int subElementIndex = this.FindSubElementIndex(Loc, ref elemLoc);

            foreach (int i in AnalysisStepNrs)
            {
                double Nx = 0, Vx = 0, Vy = 0, Txx = 0, Myy = 0, Mzz = 0;

                // Forces per step at the offset inside the sub-element found once before the loop.
                this.SubElements[subElementIndex].GetInternalForcesAtLocation_2DFA(elemLoc, i, type, ref Nx, ref Vx, ref Vy, ref Txx, ref Myy, ref Mzz);

                Nx_a.Add(Nx);
                Vx_a.Add(Vx);
                Vy_a.Add(Vy);
                Txx_a.Add(Txx);
                Myy_a.Add(Myy);
                Mzz_a.Add(Mzz);
            }

            // Static and geometric nonlinear cases use the first step only, as both min and max.
            if (LC.Type == LoadType.Static || LC.Type == LoadType.GeometricNonLinear)
            {
                MaxValues[0] = Nx_a[0];
                MinValues[0] = Nx_a[0];
                MaxValues[1] = Vx_a[0];
                MinValues[1] = Vx_a[0];
                MaxValues[2] = Vy_a[0];
                MinValues[2] = Vy_a[0];
                MaxValues[3] = Txx_a[0];
                MinValues[3] = Txx_a[0];
                MaxValues[4] = Myy_a[0];
                MinValues[4] = Myy_a[0];

                MaxValues[5] = Mzz_a[0];
                MinValues[5] = Mzz_a[0];
            }
            else
            {
                // Periods are gathered per step for ModalSuperposition in the same order as the
                // force lists.
                double[] periods = new double[AnalysisStepNrs.Count];
                int ia = 0;
                foreach (int i in AnalysisStepNrs)
                {
                    periods[ia] = LoadCases[i - 1].T;
                    ia++;
                }
                GeneralLibrary.ModalSuperposition(LC.ModalCombinationType, Nx_a, periods, LC.zeta, out MaxValues[0], out MinValues[0]);
                GeneralLibrary.ModalSuperposition(LC.ModalCombinationType, Vx_a, periods, LC.zeta, out MaxValues[1], out MinValues[1]);
                GeneralLibrary.ModalSuperposition(LC.ModalCombinationType, Vy_a, periods, LC.zeta, out MaxValues[2], out MinValues[2]);
                GeneralLibrary.ModalSuperposition(LC.ModalCombinationType, Txx_a, periods, LC.zeta, out MaxValues[3], out MinValues[3]);
                GeneralLibrary.ModalSuperposition(LC.ModalCombinationType, Myy_a, periods, LC.zeta, out MaxValues[4], out MinValues[4]);
                GeneralLibrary.ModalSuperposition(LC.ModalCombinationType, Mzz_a, periods, LC.zeta, out MaxValues[5], out MinValues[5]);
            }
        }
        /// <summary>
        /// Builds the per-component 2DFA force combination. Factored load-case results and
        /// recursive nested combinations are collected into min and max lists and superposed by the
        /// combination's type, as in the other three combination helpers.
        /// </summary>
        private void GetInternalForcesForLoadCombination_2DFA(Double Loc, LoadCombination comb, out double MinValue, out double MaxValue, int dof)
        {
            List<double> MinVal = new List<double>();
            List<double> MaxVal = new List<double>();

            foreach (LoadCombinationItem var in comb.Items)
            {
                if (var.type == LoadCombinationItem_Type.LoadCase)
                {
                    LoadCaseWithFactor LCF = (LoadCaseWithFactor)var;
                    double[] LCMinDisplacements, LCMaxDisplacements;
                    this.GetInternalForcesForLoadCase_2DFA(Loc, LCF.LoadCaseName, out LCMinDisplacements, out LCMaxDisplacements, LCF.maxStep);

                    // Only entry dof - 1 of the six 2DFA force values enters the lists.
                    GeneralLibrary.AddFactored(LCF.Factor, LCMinDisplacements[dof - 1], LCMaxDisplacements[dof - 1], MinVal, MaxVal);
                }
                else if (var.type == LoadCombinationItem_Type.LoadCombo)
                {
                    double res1 = 0, res2 = 0;
                    this.GetInternalForcesForLoadCombination_2DFA(Loc, ((LoadCombinationWithFactor)var).LoadCombination, out res1, out res2, dof);
                    GeneralLibrary.AddFactored(((LoadCombinationWithFactor)var).Factor, res1, res2, MinVal, MaxVal);
                }
            }
            double unused;
            // The min list gives the combination minimum and the max list the maximum.
            GeneralLibrary.Superposition(comb.Type, MinVal, out unused, out MinValue);
            GeneralLibrary.Superposition(comb.Type, MaxVal, out MaxValue, out unused);
        }
        /// <summary>
        /// Runs the per-DOF 2DFA force combination for dof 1 to 6 into indices 0 to 5.
        /// </summary>
        public void GetInternalForcesForLoadCombination_2DFA(Double Loc, LoadCombination comb, out double[] MinValues, out double[] MaxValues)
        {
            MinValues = new double[6];
            MaxValues = new double[6];
            for (int i = 1; i <= 6; i++)
            {
                this.GetInternalForcesForLoadCombination_2DFA(Loc, comb, out MinValues[i - 1], out MaxValues[i - 1], i);
            }
        }
        #endregion

        /// <summary>
        /// The super element is never assembled directly; its sub-elements carry the analysis, so
        /// each assembly hook throws if it is called.
        /// </summary>
        internal override void CalculateElementMatrices()
        {
            throw new NotSupportedException();
        }

        internal override void CalculateLssfMatrix()
        {
            throw new NotSupportedException();
        }

        internal override SparseMatrix CreateLocalMassMatrix()
        {
            throw new NotSupportedException();
        }

        internal override Matrix2d CalculateGlobalMatrix(SparseMatrix LocalMatrix)
        {
            throw new NotSupportedException();
        }

        internal override void CalculateEquivalentNodalActions()
        {
            throw new NotSupportedException();
        }

        internal override SparseMatrix CreateLocalStiffnessMatrix()
        {
            throw new NotSupportedException();
        }

        /// <summary>
        /// T is not read here. Like the other hooks, this one throws for any value of T.
        /// </summary>
        internal override SparseMatrix CreateLocalGeometricStiffnessMatrix(double T)
        {
            throw new NotSupportedException();
        }
    }
    #endregion
}
