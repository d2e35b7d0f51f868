using System.Drawing.Design;
using devDept.Graphics;

namespace devDept.Eyeshot
{
    /// <summary>
    /// Class holding the parameters used during the Render() or Draw() methods. Please see the help for details.
    /// </summary>
    public class RenderParams : DrawParams
    {
        /// <summary>
        /// Initializes a new instance of the RenderParams class
        /// </summary>
        public RenderParams()
        { }

        /// <summary>
        /// Initializes a new instance of the RenderParams class
        /// </summary>
        /// <param name="viewportLayout"></param>
        /// <param name="viewport"></param>
        public RenderParams(ViewportLayout viewportLayout, Viewport viewport) : base(viewportLayout, viewport)
        {
            // The layout's material collection is referenced, not copied, so edits to it are seen
            // here.
            this.materials = viewportLayout.materialCollection;
            // Replaces the default HqrData from the field initializer with one built from the
            // layout's context, settings and environment mapping.
            hqrData = new HqrData(viewportLayout.renderContext, viewportLayout.hqrSettings, viewportLayout.Rendered.EnvironmentMapping);
        }

        MaterialKeyedCollection _materials;

        /// <summary>
        /// Gets or sets the actual materials to be used. Please see the help for details.
        /// </summary>
        public MaterialKeyedCollection materials { get { return _materials; } set { _materials = value; } }

        /// <summary>
        /// Holds parameters used during the HqRendering
        /// </summary>
        public HqrData hqrData = new HqrData();
    }
}
