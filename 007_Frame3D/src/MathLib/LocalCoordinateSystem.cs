using System;

namespace MathLib
{
    /// <summary>
    /// A local axis system given by three points: the start and end of the local x axis and a
    /// point in the local xy plane. MatrixCreation.CreateLs builds its rotation matrix.
    /// </summary>
    [Serializable]
    public class LocalCoordinateSystem
    {
        public Geometry.XYZ StartingPointOfLocalXAxis;
        public Geometry.XYZ EndingPointOfLocalXAxis;
        public Geometry.XYZ PointInPlaneXY;

        public LocalCoordinateSystem(Geometry.XYZ _StartingPointOfLocalXAxis, Geometry.XYZ _EndingPointOfLocalXAxis, Geometry.XYZ _PointInPlaneXY)
        {
            StartingPointOfLocalXAxis = _StartingPointOfLocalXAxis;
            EndingPointOfLocalXAxis = _EndingPointOfLocalXAxis;
            PointInPlaneXY = _PointInPlaneXY;
        }
    }
}
