using System.Collections.Generic;
using devDept.Eyeshot.Entities;

namespace devDept.Eyeshot
{
    /// <summary>
    /// Represents a line on screen.
    /// </summary>
    public class ScreenLine
    {
        bool isPoint;
        /// <summary>
        /// Laid out as X1, Y1, Z1, X2, Y2, Z2, so the accessors below need at least six elements.
        /// </summary>
        public double[] vertices;
        ViewportLayout.GfxAttributesWire attributes;
        int lineId;
        Entity parentEntity;
        Stack<BlockReference> parents;

        /// <summary>
        /// Leaves vertices null, and the coordinate accessors throw until the field is assigned.
        /// </summary>
        internal ScreenLine() { }

        internal ScreenLine(double[] vertices, ViewportLayout.GfxAttributesWire att, int lineId, Entity ent, Stack<BlockReference> parents , bool isPoint = false)
        {
            // The array is stored by reference, so changes made by the caller show through the
            // accessors.
            this.vertices = vertices;
            this.attributes = att;
            this.LineId = lineId;
            this.ParentEntity = ent;
            // The stack is stored by reference, not snapshotted, so later pushes or pops on it are
            // visible here.
            this.Parents = parents;
            this.IsPoint = isPoint;
        }

        /// <summary>
        /// True if line has been artificially created to be able to display points.
        /// </summary>
        public bool IsPoint
        {
            get { return isPoint; }
            set { isPoint = value; }
        }

        /// <summary>
        /// Gets the line identifier.
        /// </summary>
        public int LineId
        {
            get { return lineId; }
            private set { lineId = value; }
        }
        
        /// <summary>
        /// Gets the parent Entity that generated the line.
        /// </summary>
        public Entity ParentEntity
        {
            get { return parentEntity; }
            private set { parentEntity = value; }
        }

        /// <summary>
        /// Gets the stack containing the parents in case of nested block references.
        /// </summary>
        public Stack<BlockReference> Parents
        {
            get { return parents; }
            private set { parents = value; }
        }
        
        public ViewportLayout.GfxAttributesWire Attributes { get { return attributes; } }
        public double X1 { get { return vertices[0]; } }
        public double Y1 { get { return vertices[1]; } }
        public double Z1 { get { return vertices[2]; } }
        public double X2 { get { return vertices[3]; } }
        public double Y2 { get { return vertices[4]; } }
        public double Z2 { get { return vertices[5]; } }

        public override string ToString()
        {
            // Shows only the 2D projection and omits Z1 and Z2, e.g. "1 2 3 4".
            return string.Format("{0} {1} {2} {3}", X1, Y1, X2, Y2);
        }

    }
}
