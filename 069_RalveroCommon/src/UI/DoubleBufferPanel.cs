using System;
using System.Windows.Forms;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// A double-buffered panel that rebuilds its contents in one go: Execute runs the action with the
    /// layout suspended (and, if CanChangeChildControlVisible, the children hidden meanwhile), then
    /// lays out and paints once. Fixed keeps the panel's size while the contents change.
    /// </summary>
    public class DoubleBufferPanel : Panel
    {
        public DoubleBufferPanel()
        {
            DoubleBuffered = true;
            SetStyle(ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint, true);
        }

        /// <summary>Whether Execute hides the children while the action runs</summary>
        public bool CanChangeChildControlVisible { get; set; } = true;

        /// <summary>Whether Execute keeps the panel's size</summary>
        public bool Fixed { get; set; } = true;

        public void Execute(Action action)
        {
            var size = Size;
            var autoSize = AutoSize;
            if (Fixed) AutoSize = false;
            var wasVisible = Visible;
            if (CanChangeChildControlVisible) Visible = false;
            SuspendLayout();
            try
            {
                action();
            }
            finally
            {
                ResumeLayout(true);
                if (Fixed)
                {
                    Size = size;
                    AutoSize = autoSize;
                }
                if (CanChangeChildControlVisible) Visible = wasVisible;
                Invalidate(true);
            }
        }
    }
}
