/// <summary>
/// Fixed three-slot point buffer with a count of used slots, which starts at zero.
/// </summary>
internal sealed class TriangleVertices
{
    public global::devDept.Geometry.Point3D[] vertices;
    public int activeCount;

    public TriangleVertices()
    {
        this.vertices = new global::devDept.Geometry.Point3D[3];
        this.activeCount = 0;
    }
}
