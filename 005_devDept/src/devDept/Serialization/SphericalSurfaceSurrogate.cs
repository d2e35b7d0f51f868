/*
 * Serializes a spherical surface entity as a revolved surface plus its radius, and rebuilds a
 * SphericalSurface from the inherited stored fields, the generatrix, the radius and the seam
 * plane.
 */
using devDept.Eyeshot.Entities;
using devDept.Geometry;

namespace devDept.Serialization
{
    public class SphericalSurfaceSurrogate : RevolvedSurfaceSurrogate
    {
        public SphericalSurfaceSurrogate(SphericalSurface spericalSurf) : base(spericalSurf){}
        
        public double Radius { get; set; }

        protected override Entity ConvertToObject()
        {
            if (DeserializationContent == contentType.Tessellation)
                return base.ConvertToObject();

            var pw = Pw.ToArray() as Point4D[,];
            var result = new SphericalSurface(p, U, q, V, pw, Generatrix as ICurve, Radius, SeamPlane);
            CopyDataToObject(result);
            return result;
        }

        protected override void CopyDataFromObject(Entity entity)
        {
            var sp = entity as SphericalSurface;
            Radius = sp.Radius;

            base.CopyDataFromObject(entity);
        }
    }
}
