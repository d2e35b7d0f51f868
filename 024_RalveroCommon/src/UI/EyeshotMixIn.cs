/*
 * Gives short access to the standard Eyeshot toolbar buttons by their type, and sets the pan and
 * rotate mouse bindings used by ViewportLayoutEx. Each button method hands the button type to
 * GetButton, which is defined in another part of this partial class. With pan on Ctrl plus right
 * drag and rotate on Ctrl plus left drag, the viewport's held-down Ctrl key makes plain drags pan
 * and rotate.
 */
using devDept.Eyeshot;
using devDept.Eyeshot.Entities;
using devDept.Geometry;
using devDept.Eyeshot.Labels;
using devDept.Graphics;
using Ralvero.Common.Data;
using System.Windows.Forms;
using ToolBar = devDept.Eyeshot.ToolBar;

namespace Ralvero.Common.UI
{
    /// <summary>EyeshotMixIn</summary>
    public static partial class EyeshotMixIn
    {
        public static ZoomToolBarButton ZoomButton(this ToolBar toolBar)
        {
            return GetButton<ZoomToolBarButton>(toolBar);
        }

        public static PanToolBarButton PanButton(this ToolBar toolBar)
        {
            return GetButton<PanToolBarButton>(toolBar);
        }

        public static RotateToolBarButton RotateButton(this ToolBar toolBar)
        {
            return GetButton<RotateToolBarButton>(toolBar);
        }

        public static HomeToolBarButton HomeButton(this ToolBar toolBar)
        {
            return GetButton<HomeToolBarButton>(toolBar);
        }

        public static MagnifyingGlassToolBarButton MagnifyingGlassButton(this ToolBar toolBar)
        {
            return GetButton<MagnifyingGlassToolBarButton>(toolBar);
        }

        public static ZoomFitToolBarButton ZoomFitButton(this ToolBar toolBar)
        {
            return GetButton<ZoomFitToolBarButton>(toolBar);
        }

        public static ZoomWindowToolBarButton ZoomWindowButton(this ToolBar toolBar)
        {
            return GetButton<ZoomWindowToolBarButton>(toolBar);
        }

        /// <summary>
        /// Pan is bound to the right button with Ctrl held.
        /// </summary>
        public static void ResetMouseButton(this PanSettings pan)
        {
            pan.MouseButton = new MouseButton(MouseButtons.Right, modifierKeys.Ctrl);
        }

        /// <summary>
        /// Rotate is bound to the left button with Ctrl held.
        /// </summary>
        public static void ResetMouseButton(this RotateSettings rotate)
        {
            rotate.MouseButton = new MouseButton(MouseButtons.Left, modifierKeys.Ctrl);
        }

    }
}
