/*
 * Serializes a spherical analytic surface by reusing the cylindrical surrogate's plane, radius and
 * index fields to construct a SphericalSurf.
 */
using System;
using devDept.Geometry;

namespace devDept.Serialization
{
    public class SphericalSurfSurrogate : CylindricalSurfSurrogate
    {
        public SphericalSurfSurrogate(SphericalSurf sphericalSurf) : base(sphericalSurf){}

        protected override AnalyticSurf ConvertToObject()
        {
            var result = new SphericalSurf(Plane, Radius, Index);
            CopyDataToObject(result);
            return result;
        }
    }
}
