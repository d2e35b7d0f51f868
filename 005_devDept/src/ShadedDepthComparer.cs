/*
 * Orders entities for transparent drawing by resolving each one's display color through the layer
 * collection, then passing both colors to the base alpha-then-depth comparison.
 */
using devDept.Eyeshot;
using devDept.Geometry;

internal sealed class ShadedDepthComparer : TransparencyDepthComparer
{
    public ShadedDepthComparer(Point3D a, LayerKeyedCollection b, MaterialKeyedCollection c) : base(a, b, c)
    {
    }

    public override int Compare(devDept.Eyeshot.Entities.Entity a, devDept.Eyeshot.Entities.Entity b)
    {
        // Both colors are looked up on every comparison rather than cached.
        System.Drawing.Color c = devDept.Eyeshot.ViewportLayout.GetEntityColor(a, null, layers);
        System.Drawing.Color d = devDept.Eyeshot.ViewportLayout.GetEntityColor(b, null, layers);
        return CompareAlphaThenDepth(a, b, c, d);
    }
}
