using System;
using System.Collections.Generic;
using devDept.Eyeshot.Entities;
using devDept.Geometry;
using devDept.Graphics;

namespace devDept.Eyeshot
{
    public class RegenParams : TraversalParams
    {
        /// <summary>
        /// Deviation has no default here. Every constructor sets it.
        /// </summary>
        double deviation;

        /// <summary>
        /// Initializes a new instance of the RegenParams class.
        /// </summary>
        /// <param name="entities">List of entities that will be regenerated</param>
        internal RegenParams(EntityList entities) : this(entities.regenDeviation, entities.viewportLayout)
        { }

        Stack<BlockReference> parents = new Stack<BlockReference>();

        /// <summary>
        /// Default angle tolerance in radians: PI / 6 is 30 degrees.
        /// </summary>
        double angle = Math.PI / 6;
        
        /// <summary>
        /// Initializes a new instance of the RegenParams class with the deviation specified.
        /// </summary>
        /// <param name="deviation">Deviation parameter (see help for details).</param>
        public RegenParams(double deviation, ViewportLayout viewportLayout = null)
            : base(new Identity(), viewportLayout)
        {
            this.Deviation = deviation;
        }

        /// <summary>
        /// Initializes a new instance of the RegenParams class with the deviation and angle tollerance specified.
        /// </summary>
        /// <param name="deviation">Deviation parameter (see help for details).</param>
        /// <param name="angle">Angle tollerance parameter (see help for details).</param>
        public RegenParams(double deviation, double angle, ViewportLayout viewportLayout = null)
            : base(new Identity(), viewportLayout)
        {
            this.Deviation = deviation;
            this.Angle = angle;
        }

        /// <summary>
        /// Gets or sets the deviation parameter. See help for details.
        /// </summary>
        public double Deviation { get { return deviation; } set { deviation = value; } }

        /// <summary>
        /// Gets or sets the angle tollerance parameter. See help for details.
        /// </summary>
        public double Angle { get { return angle; } set { angle = value; } }
        
        /// <summary>
        /// This and the next two properties return null when no viewport layout was supplied, so
        /// callers must handle a layout-less RegenParams.
        /// </summary>
        public RenderContextBase renderContext
        {
            get 
            {
                if (ViewportLayout == null) return null;

                return ViewportLayout.renderContext ; 
            }
        }
        
        /// <summary>
        /// Gets the font definitions of the viewport layout.
        /// </summary>
        public FontDataDictionary FontDefs
        {
            get
            {
                if (ViewportLayout == null) return null;

                return this.ViewportLayout.fontDefs;
            }
        }

        public TextStyleKeyedCollection TextStyles
        {
            get
            {
                if (ViewportLayout == null) return null;

                return ViewportLayout.TextStyles;
            }
        }

        /// <summary>
        /// Holds a layer name that is read and written only through the internal GetName and
        /// SetName.
        /// </summary>
        string _layerName;
        internal string GetName() { return _layerName; }
        internal void SetName(string newValue) { _layerName = newValue; }

        /// <summary>
        /// Gets the stack containing the parents in case of nested block references.
        /// </summary>
        public Stack<BlockReference> Parents { get { return parents; } }
    }
}
