using System;
using System.Windows.Forms;

namespace Ralvero.Common.UI
{
    /// <summary>A radio button whose drawing a caller may take over (SetPaintAction)</summary>
    public class RadioButtonEx : RadioButton
    {
        private Action<PaintEventArgs> PaintAction { get; set; }

        /// <summary>Draws the button with the action instead of the usual look; null restores it</summary>
        public void SetPaintAction(Action<PaintEventArgs> action)
        {
            PaintAction = action;
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            if (PaintAction == null) base.OnPaint(e);
            else PaintAction(e);
        }
    }
}
