using System;
using System.Windows.Forms;

namespace EvlaTix.ToolLifeMonitor.Forms
{
    // Mono's form auto-sizing (AutoSize, GrowAndShrink) sizes the form from its docked panels (pnlMain, pnlMenu: Dock Top and
    // Bottom, so no width) without the MinimumSize that Windows applies: the bounds keep the minimum here.
    public partial class ToolLifeValueConfigForm
    {
        protected override void SetBoundsCore(int x, int y, int width, int height, BoundsSpecified specified)
        {
            base.SetBoundsCore(x, y, Math.Max(width, MinimumSize.Width), Math.Max(height, MinimumSize.Height), specified);
        }
    }
}
