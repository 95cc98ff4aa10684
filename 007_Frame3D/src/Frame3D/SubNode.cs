using MathLib;
using static MathLib.Geometry;
using System;

namespace Frame3D
{
    /// <summary>
    /// Node with six freedoms; ordering uses index, while Equals compares coordinates within
    /// DistEpsilon.
    /// </summary>
    [Serializable]
    class SubNode : IComparable<SubNode>
    {
        #region Global Mesh Info

        internal int index;     //!< Node index
        internal double x;      //!< Node x-t
        internal double y;      //!< Node y-t
        internal double z;      //!< Node z-t

        internal bool dof1constraint;    //!< Constraint in x translation
        internal bool dof2constraint;    //!< Constraint in y translation
        internal bool dof3constraint;    //!< Constraint in z translation
        internal bool dof4constraint;    //!< Constraint in x rotation
        internal bool dof5constraint;    //!< Constraint in y rotation
        internal bool dof6constraint;    //!< Constraint in z rotation
        internal double init_tx;
        internal double init_ty;
        internal double init_tz;
        internal double init_rx;
        internal double init_ry;
        internal double init_rz;
        internal double Kdof1;   //!< Stiffness in x translation
        internal double Kdof2;   //!< Stiffness in y translation
        internal double Kdof3;   //!< Stiffness in z translation
        internal double Kdof4;   //!< Stiffness in x rotation
        internal double Kdof5;   //!< Stiffness in y rotation
        internal double Kdof6;   //!< Stiffness in z rotation

        public double AdditionalMassTX;
        public double AdditionalMassTY;
        public double AdditionalMassTZ;
        public double AdditionalMassRX;
        public double AdditionalMassRY;
        public double AdditionalMassRZ;

        internal double AdditionalMassFromLoadsTX;
        internal double AdditionalMassFromLoadsTY;
        internal double AdditionalMassFromLoadsTZ;

        //!
        //! Contains all the load vectors for the node
        //! 

        internal double[] Px; //!< Nodal action for X direction
        internal double[] Py; //!< Nodal action for Y direction
        internal double[] Pz; //!< Nodal action for Z direction
        internal double[] Mx; //!< Nodal action for X direction
        internal double[] My; //!< Nodal action for Y direction
        internal double[] Mz; //!< Nodal action for Z direction

        private int TotalSolutionSteps;

        #endregion

        public LocalCoordinateSystem LocalSystem;

        //!
        //! Reference to the floor diaphragm.
        //! Optional field only filled in when floor diaphragm is
        //! created or loaded from file.
        internal FloorDiaphragm Diaphragm;
        internal double xi;
        internal double yi;

        #region Local v1.x

        /// <summary>
        /// Equation numbers of this node's freedoms, read from the equation manager.
        /// </summary>
        internal int[] GlobalDOFIndex;   //!< Global dof indices in the equation manager - local purpose
        internal Matrix2d Ls;

        internal NodeResults Results;

        internal Matrix1d[] FinalNodalActions;

        #endregion

        #region Public Methods

        //!
        //! Default constructor for 3D global coordinate system
        //! 
        //! @param _index   The index of the node
        //! @param _x       x-coordinate in global system
        //! @param _y       y-coordinate in global system
        //! @param _z       z-coordinate in global system
        //! @param _TotalSolutionSteps The total number of solution steps
        internal SubNode(int _index, double _x, double _y, double _z, int _TotalSolutionSteps)
        {
            index = _index;

            x = _x;
            y = _y;
            z = _z;

            TotalSolutionSteps = _TotalSolutionSteps;

            // Load and action arrays hold one entry per solution step, all sized by the step count
            // given to the constructor.
            FinalNodalActions = new Matrix1d[TotalSolutionSteps];

            Px = new double[TotalSolutionSteps];
            Py = new double[TotalSolutionSteps];
            Pz = new double[TotalSolutionSteps];
            Mx = new double[TotalSolutionSteps];
            My = new double[TotalSolutionSteps];
            Mz = new double[TotalSolutionSteps];

            // Default local system at the origin with global X and Y axes.
            LocalSystem = new LocalCoordinateSystem(new XYZ(0, 0, 0),
                                                    new XYZ(1, 0, 0),
                                                    new XYZ(0, 1, 0));

        }

        //!
        //! Alternative constructor providing a Local system
        //! 
        //! @param _index   The index of the node
        //! @param _x       x-coordinate in global system
        //! @param _y       y-coordinate in global system
        //! @param _z       z-coordinate in global system
        //! @param _TotalSolutionSteps The total number of solution steps
        internal SubNode(int _index, double _x, double _y, double _z, int _TotalSolutionSteps, LocalCoordinateSystem _LocalSystem)
        {
            index = _index;
            x = _x;
            y = _y;
            z = _z;

            TotalSolutionSteps = _TotalSolutionSteps;

            FinalNodalActions = new Matrix1d[TotalSolutionSteps];

            Px = new double[TotalSolutionSteps];
            Py = new double[TotalSolutionSteps];
            Pz = new double[TotalSolutionSteps];
            Mx = new double[TotalSolutionSteps];
            My = new double[TotalSolutionSteps];
            Mz = new double[TotalSolutionSteps];

            LocalSystem = _LocalSystem;

        }

        //!
        //! Check coordinates of nodes are the same under a tolerance
        //!
        //! @param obj
        //! @return If the coordinates are the same, return true. Otherwise returns false
        public override bool Equals(object obj)
        {
            double epsilon = GeneralData.DistEpsilon;

            // The cast throws for an object of another type, and null leads to a
            // NullReferenceException; GetHashCode is not overridden to match this tolerance.
            SubNode gNode = (SubNode)obj;

            if ((Math.Abs(gNode.x - this.x) <= epsilon) && (Math.Abs(gNode.y - this.y) <= epsilon) && (Math.Abs(gNode.z - this.z) <= epsilon))
            {
                return true;
            }
            else
            {
                return false;
            }
        }

        //!
        //! Returns a boolean reporting that DOF passed in function is constrained
        //!
        //! @param dof  specifies degree of freedom to examine
        //! @return boolean for constrained degree of freedom
        internal bool ConstraintDOF(int dof)
        {
            // dof is one-based, 1 to 6 as in the fields above; any other value reports
            // unconstrained.
            if (dof == 1)
                return dof1constraint;
            if (dof == 2)
                return dof2constraint;
            if (dof == 3)
                return dof3constraint;
            if (dof == 4)
                return dof4constraint;
            if (dof == 5)
                return dof5constraint;
            else
                if (dof == 6)
                return dof6constraint;
            else return false;
        }

        internal XYZ Get3DVector()
        {
            return new XYZ(x, y, z);
        }

        int IComparable<SubNode>.CompareTo(SubNode other)
        {
            // Orders by index only, so two nodes at the same index compare equal even when their
            // coordinates differ.
            if (other.index == index)
                return 0;
            else if (other.index < index)
                return 1;
            else
                return -1;
        }

        #endregion
    }
}
