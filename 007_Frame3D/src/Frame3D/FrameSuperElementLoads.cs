/*
 * Plain load containers. Super-element point and uniform loads are kept in separate lists by
 * direction, and cable and sub-element loads are simple value holders. Point and uniform loads
 * keep a position mode and a coordinate system next to their values. The GetAbolute_* methods turn
 * a stored position into a distance along the member, using the length that the caller passes in.
 */
using System;
using System.Collections.Generic;

namespace Frame3D;
[Serializable]
public class FrameSuperElementPointLoad
{
    /// <summary>
    /// Each direction and moment axis has its own list, so loads in one direction never mix with
    /// those in another.
    /// </summary>
    public List<SuperPointLoad> PointLoadsX = new List<SuperPointLoad>();

    public List<SuperPointLoad> PointLoadsY = new List<SuperPointLoad>();

    public List<SuperPointLoad> PointLoadsZ = new List<SuperPointLoad>();

    public List<SuperPointLoad> PointMomentsAboutX = new List<SuperPointLoad>();

    public List<SuperPointLoad> PointMomentsAboutZ = new List<SuperPointLoad>();

    public List<SuperPointLoad> PointMomentsAboutY = new List<SuperPointLoad>();
}

[Serializable]
public class FrameSuperElementUniformLoad
{
    public double DTc;

    public double DT_yy;

    public double DT_zz;

    public List<FrameSuperUniformLoad> UniformLoadsX = new List<FrameSuperUniformLoad>();

    public List<FrameSuperUniformLoad> UniformLoadsY = new List<FrameSuperUniformLoad>();

    public List<FrameSuperUniformLoad> UniformLoadsZ = new List<FrameSuperUniformLoad>();
}

[Serializable]
public class CableElementUniformLoad
{
    public double DTc;

    public List<CableUniformLoad> UniformLoadsX = new List<CableUniformLoad>();

    public List<CableUniformLoad> UniformLoadsY = new List<CableUniformLoad>();

    public List<CableUniformLoad> UniformLoadsZ = new List<CableUniformLoad>();
}

[Serializable]
public class FrameSuperUniformLoad
{
    public double pA;

    public double pB;

    public double xA;

    public double xB;

    /// <summary>
    /// Selects how xA and xB are read: as-is when Absolute, otherwise as multiples of the member
    /// length.
    /// </summary>
    internal LoadDefinitionFromStartingNode loadDef;

    internal LoadCordinateSystem loadCordSys;

    /// <summary>
    /// Returns xA unchanged for an Absolute definition, otherwise xA times Length. For example, xA
    /// = 0.25 with Length = 8 gives 2.
    /// </summary>
    internal double GetAbolute_xA(double Length)
    {
        if (loadDef == LoadDefinitionFromStartingNode.Absolute)
        {
            return xA;
        }
        // Only an exact Absolute value takes the branch above, so every other definition is scaled
        // by Length.
        return xA * Length;
    }

    /// <summary>
    /// Works the same way as GetAbolute_xA but for the end position xB. For example, xB = 0.75 with
    /// Length = 8 gives 6.
    /// </summary>
    internal double GetAbolute_xB(double Length)
    {
        if (loadDef == LoadDefinitionFromStartingNode.Absolute)
        {
            return xB;
        }
        return xB * Length;
    }

    /// <summary>
    /// Read-only public views of the internal definition and coordinate-system fields.
    /// </summary>
    public LoadDefinitionFromStartingNode GetLoadDefinitionFormStartingNode => loadDef;

    public LoadCordinateSystem GetLoadCordinateSystem => loadCordSys;

    /// <summary>
    /// Positions come before intensities in the argument order (xA, xB, then pA, pB), so callers
    /// must not swap them.
    /// </summary>
    public FrameSuperUniformLoad(double _xA, double _xB, double _pA, double _pB, LoadDefinitionFromStartingNode _loadDef, LoadCordinateSystem _loadCordSys)
    {
        xA = _xA;
        xB = _xB;
        pA = _pA;
        pB = _pB;
        loadDef = _loadDef;
        loadCordSys = _loadCordSys;
    }
}

[Serializable]
public class CableUniformLoad
{
    public double p;

    public CableUniformLoad(double _p)
    {
        p = _p;
    }
}

[Serializable]
public class SuperPointLoad
{
    public double P;

    public double x;

    internal LoadDefinitionFromStartingNode loadDef;

    internal LoadCordinateSystem loadCordSys;

    /// <summary>
    /// Resolves the point position: x as-is for Absolute, otherwise x * Length. For example, x =
    /// 0.5 with Length = 10 gives 5.
    /// </summary>
    internal double GetAbolute_x(double Length)
    {
        if (loadDef == LoadDefinitionFromStartingNode.Absolute)
        {
            return x;
        }
        return x * Length;
    }

    public LoadDefinitionFromStartingNode GetLoadDefinitionFormStartingNode => loadDef;

    public LoadCordinateSystem GetLoadCordinateSystem => loadCordSys;

    /// <summary>
    /// The position comes before the load value here, the reverse of the field order P, x.
    /// </summary>
    public SuperPointLoad(double _x, double _P, LoadDefinitionFromStartingNode _loadDef, LoadCordinateSystem _loadCordSys)
    {
        x = _x;
        P = _P;
        loadDef = _loadDef;
        loadCordSys = _loadCordSys;
    }
}
[Serializable]
internal class FrameSubElementLoad
{
    /// <summary>
    /// The _st and _en pairs hold the start and end values of each uniform load on one sub-element.
    /// </summary>
    public double VerticalUniformLoadY_st;

    public double VerticalUniformLoadY_en;

    public double VerticalUniformLoadZ_st;

    public double VerticalUniformLoadZ_en;

    private double _AxialUniformLoad_st;

    public double AxialUniformLoad_en;

    public double DTc;

    public double DT_yy;

    public double DT_zz;

    /// <summary>
    /// A pass-through property with no checks, so any value, including NaN, is stored unchanged.
    /// </summary>
    public double AxialUniformLoad_st
    {
        get
        {
            return _AxialUniformLoad_st;
        }
        set
        {
            _AxialUniformLoad_st = value;
        }
    }
}

[Serializable]
internal class CableSubElementLoad
{
    public double w1;

    public double w2;

    public double w3;

    public double DT;
}
