using System;
using System.Windows.Forms;

namespace EvlaTix.KMV.Forms
{
    // Mono's form auto-sizing (AutoSize, GrowAndShrink) sets the size of the docked panels (no width) without the
    // MinimumSize that Windows applies: the bounds keep the minimum here.
    public partial class WelderInfoEditForm
    {
        protected override void SetBoundsCore(int x, int y, int width, int height, BoundsSpecified specified)
        {
            base.SetBoundsCore(x, y, Math.Max(width, MinimumSize.Width), Math.Max(height, MinimumSize.Height), specified);
        }
    }
}
