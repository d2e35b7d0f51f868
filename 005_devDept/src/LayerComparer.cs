/*
 * Compares Eyeshot Layer objects by handing both hashing and equality to the Layer type's own
 * defaults.
 */
using devDept.Eyeshot;
using System.Collections.Generic;

internal sealed class LayerComparer : EqualityComparer<Layer>
{
    public override int GetHashCode(Layer obj)
    {
        return obj.GetHashCode();
    }

    public override bool Equals(Layer l1, Layer l2)
    {
        return EqualityComparer<Layer>.Default.Equals(l1, l2);
    }
}
