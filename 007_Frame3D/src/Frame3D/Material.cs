/*
 * Holds material constants. Clone copies all five fields into a new instance, so later changes to
 * the copy leave the source unchanged.
 */
using System;

namespace Frame3D;

[Serializable]
public class Material
{
    public string Name;

    public double E;

    public double G;

    public double a;

    public double Density;

    public Material Clone()
    {
        Material material = new Material();
        material.Name = Name;
        material.E = E;
        material.G = G;
        material.a = a;
        material.Density = Density;
        return material;
    }
}
