/// <summary>
/// Base class for entity comparers used when ordering transparent drawing; Compare is left to
/// subclasses. CompareAlphaThenDepth orders opaque entities (alpha 255) before translucent ones. It
/// treats two opaque entities as equal and orders two translucent ones from the farthest box center
/// to the nearest, measured from origin.
/// </summary>
internal abstract class TransparencyDepthComparer : global::System.Collections.Generic.IComparer<global::devDept.Eyeshot.Entities.Entity>
{
    protected global::devDept.Geometry.Point3D origin;
    protected global::devDept.Eyeshot.displayType displayType;
    protected global::devDept.Eyeshot.LayerKeyedCollection layers;
    protected global::devDept.Eyeshot.MaterialKeyedCollection materials;

    public abstract int Compare(global::devDept.Eyeshot.Entities.Entity first, global::devDept.Eyeshot.Entities.Entity second);

    public TransparencyDepthComparer(global::devDept.Geometry.Point3D origin, global::devDept.Eyeshot.LayerKeyedCollection layers, global::devDept.Eyeshot.MaterialKeyedCollection materials)
    {
        this.origin = origin;
        this.layers = layers;
        this.materials = materials;
    }

    protected int CompareAlphaThenDepth(global::devDept.Eyeshot.Entities.Entity first, global::devDept.Eyeshot.Entities.Entity second, global::System.Drawing.Color firstColor, global::System.Drawing.Color secondColor)
    {
        if (firstColor.A < byte.MaxValue && secondColor.A == byte.MaxValue)
        {
            return 1;
        }
        if (secondColor.A < byte.MaxValue && firstColor.A == byte.MaxValue)
        {
            return -1;
        }
        if (firstColor.A == byte.MaxValue && secondColor.A == byte.MaxValue)
        {
            return 0;
        }

        // Only pairs where both entities are translucent reach this point. Squared distances are
        // compared, so no square root is needed. The sign of second minus first puts the farther
        // entity first: squared distances 9 and 4 give −1.
        global::devDept.Geometry.Point3D firstCenter = first.BoxCenter;
        global::devDept.Geometry.Point3D secondCenter = second.BoxCenter;
        global::devDept.Geometry.Point3D eye = this.origin;
        double firstDistance = (firstCenter.X - eye.X) * (firstCenter.X - eye.X) + (firstCenter.Y - eye.Y) * (firstCenter.Y - eye.Y) + (firstCenter.Z - eye.Z) * (firstCenter.Z - eye.Z);
        return global::System.Math.Sign((secondCenter.X - eye.X) * (secondCenter.X - eye.X) + (secondCenter.Y - eye.Y) * (secondCenter.Y - eye.Y) + (secondCenter.Z - eye.Z) * (secondCenter.Z - eye.Z) - firstDistance);
    }
}
