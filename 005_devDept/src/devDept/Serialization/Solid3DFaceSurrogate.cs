/*
 * Converts a solid face to and from a serializable form that holds its analytic surface, boundary
 * loops, sense flag, optional color and tessellation meshes. The implicit operators let either
 * type be used where the other is expected, and a null on either side converts to null.
 */
using System.Drawing;
using devDept.Eyeshot.Entities;
using static devDept.Eyeshot.Entities.Solid3D;
using devDept.Geometry;

namespace devDept.Serialization
{
    public class Solid3DFaceSurrogate : Surrogate<Face>
    {
        public Solid3DFaceSurrogate(Face face) : base(face) {}
        
        public AnalyticSurf Surface { get; set; }
        
        public Loop[] Loops { get; set; }
        
        public bool Sense { get; set; }
        
        public Color? Color { get; set; }
        
        public Mesh[] Tessellation { get; set; }

        protected override Face ConvertToObject()
        {
            var face = new Face(Surface, Loops, Sense, Color);
            // Sense and Color are already constructor arguments. This call is still needed to
            // restore Tessellation, which the constructor does not take.
            CopyDataToObject(face);
            return face;
        }

        protected override void CopyDataToObject(Face face)
        {
            face.Sense = Sense;
            face.Color = Color;
            face.Tessellation = Tessellation;
        }

        protected override void CopyDataFromObject(Face face)
        {
            Surface = face.Surface;
            Loops = face.Loops;
            Sense = face.Sense;
            Color = face.Color;
            Tessellation = face.Tessellation;
        }

        public static implicit operator Face(Solid3DFaceSurrogate surrogate)
        {
            return surrogate?.ConvertToObject();
        }

        public static implicit operator Solid3DFaceSurrogate(Face source)
        {
            return source?.ConvertToSurrogate();
        }
    }
}
