/*
 * Render parameters for a viewport that also carry a view size, read and set through the two
 * ViewSize overloads; the size is empty until set.
 */
using System.Drawing;
using devDept.Eyeshot;

internal sealed class ViewportRenderParams : RenderParams
{
    private Size viewSize;

    public ViewportRenderParams(ViewportLayout layout, Viewport viewport) : base(layout, viewport) { }

    public Size ViewSize()
    {
        return viewSize;
    }

    public void ViewSize(Size size)
    {
        viewSize = size;
    }
}
