/*
 * Serializes a solid vertex as a 3D point plus its Parents index array. On load it builds a
 * Solid3D.Vertex from X, Y and Z and then restores the parents and the base point data.
 */
using devDept.Eyeshot.Entities;
using devDept.Geometry;

namespace devDept.Serialization
{
    public class Solid3DVertexSurrogate : Point3DSurrogate
    {
        public Solid3DVertexSurrogate(Solid3D.Vertex vertex) : base(vertex){}
        
        public int[] Parents { get; set; }

        protected override Point2D ConvertToObject()
        {
            var vertex = new Solid3D.Vertex(X, Y, Z);
            CopyDataToObject(vertex);
            return vertex;
        }

        protected override void CopyDataToObject(Point2D p)
        {
            (p as Solid3D.Vertex).Parents = Parents;
            base.CopyDataToObject(p);
        }

        protected override void CopyDataFromObject(Point2D p)
        {
            var v = p as Solid3D.Vertex;
            Parents = v.Parents;

            base.CopyDataFromObject(p);
        }
    }
}
