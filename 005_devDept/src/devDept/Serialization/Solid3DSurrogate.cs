/*
 * Serializes a solid as vertices, edges, faces, groups of inner faces and a rebuild tolerance. On
 * load it either rebuilds the Solid3D from that data or, when only tessellation is requested,
 * builds a solid from its faces alone and returns that solid's mesh instead.
 */
using System.Collections.Generic;
using devDept.Eyeshot.Entities;
using static devDept.Eyeshot.Entities.Solid3D;
using devDept.Geometry;

namespace devDept.Serialization
{
    public class Solid3DSurrogate : EntitySurrogate
    {
       public Solid3DSurrogate(Solid3D solid3D) : base(solid3D) {}

       public Point3D[] Vertices { get; set; }
       
       public Edge[] Edges { get; set; }
       
       public Face[] Faces { get; set; }
       
       public List<ProtoJaggedArray<Face>> Inners { get; set; }

       public double RebuildTolerance { get; set; }

       protected override Entity ConvertToObject()
        {
            // Stays null when no inner groups were stored; otherwise the stored list is converted
            // back to Face[][].
            Face[][] inners = null;

            if (Inners != null)
                inners = inners = Inners.ToJaggedArray();

            if (DeserializationContent == contentType.Tessellation)
            {
                var solid = new Solid3D(Faces, inners);
                CopyDataToObject(solid);
                // The mesh nature is Smooth when no material name is set and RichSmooth otherwise.
                // Both the temporary solid and the returned mesh receive the base entity data.
                var mesh = solid.ConvertToMesh(0, 0, string.IsNullOrEmpty(MaterialName) ? Mesh.natureType.Smooth : Mesh.natureType.RichSmooth, false);
                CopyDataToObject(mesh);
                return mesh;
            }

            var solid3d = new Solid3D(Vertices, Edges, Faces, inners, false, RebuildTolerance);
            CopyDataToObject(solid3d);
            return solid3d;
        }

        protected override void CopyDataToObject(Entity entity)
        {
            // For a Mesh the as-cast yields null, so the rebuild tolerance is applied only to
            // solids, while the base data is copied in both cases.
            var solid = entity as Solid3D;
            if (solid != null)
                solid.RebuildTolerance = RebuildTolerance;

            base.CopyDataToObject(entity);
        }

        protected override void CopyDataFromObject(Entity entity)
        {
            Vertices = entity.Vertices;

            var solid = entity as Solid3D;
            if (solid != null)
            {
                Edges = solid.Edges;
                Faces = solid.Faces;
                Inners = solid.Inners.ToProtoJaggedArrayList();
                RebuildTolerance = solid.RebuildTolerance;
            }

            base.CopyDataFromObject(entity);
        }
    }
}
