/*
 * A named release record with one flag and one paired numeric value for each of three
 * translational and three rotational components.
 */
using System;

namespace Frame3D;

[Serializable]
public class MemberReleases
{
    public string Name;

    public bool tx;

    public bool ty;

    public bool tz;

    public bool rx;

    public bool ry;

    public bool rz;

    public double ktx;

    public double kty;

    public double ktz;

    public double krx;

    public double kry;

    public double krz;
}
