using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.KMLib.Controls
{
    /// <summary>
    /// The viewer's check box. With Style Gradation or Reflection it fills FillColor to FillColor2
    /// behind the box and text (as ButtonEx does); while the mouse is down the fill shows at
    /// PressColorRate percent of its brightness. Other styles draw as a plain check box.
    /// </summary>
    public class KmCheckBox : CheckBox
    {
        private bool _pressed;

        public ButtonStyle Style { get; set; } = ButtonStyle.Normal;
        public Color FillColor { get; set; } = SystemColors.Control;
        public Color FillColor2 { get; set; } = SystemColors.ControlLight;

        /// <summary>Brightness of the fill while pressed, in percent</summary>
        [DefaultValue(100)]
        public int PressColorRate { get; set; } = 100;

        protected override void OnMouseDown(MouseEventArgs e)
        {
            _pressed = true;
            base.OnMouseDown(e);
            Invalidate();
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            _pressed = false;
            base.OnMouseUp(e);
            Invalidate();
        }

        private Color Pressed(Color color) => _pressed ? color.Blend(Color.Black, 1 - PressColorRate / 100.0) : color;

        protected override void OnPaint(PaintEventArgs pevent)
        {
            if ((Style != ButtonStyle.Gradation && Style != ButtonStyle.Reflection) || FillColor.A == 0)
            {
                base.OnPaint(pevent);
                return;
            }
            var g = pevent.Graphics;
            var rect = ClientRectangle;
            using (var brush = new LinearGradientBrush(rect, Pressed(FillColor2), Pressed(FillColor), LinearGradientMode.Vertical))
                g.FillRectangle(brush, rect);
            var box = new Rectangle(2, (Height - 13) / 2, 13, 13);
            ControlPaint.DrawCheckBox(g, box, (Checked ? ButtonState.Checked : ButtonState.Normal) | (Enabled ? 0 : ButtonState.Inactive));
            var textRect = new Rectangle(box.Right + 4, 0, Width - box.Right - 4, Height);
            TextRenderer.DrawText(g, Text, Font, textRect, Enabled ? ForeColor : SystemColors.GrayText,
                TextFormatFlags.Left | TextFormatFlags.VerticalCenter);
        }
    }

    /// <summary>The viewer's radio button (Ralvero.Common's RadioButtonEx)</summary>
    public class KmRadioButton : RadioButtonEx
    {
    }

    /// <summary>
    /// The viewer's picture box. In dark mode its image shows inverted (black line art turns
    /// light) unless DarkModeImageInvert is off.
    /// </summary>
    public class KmPictureBox : PictureBoxEx
    {
        private Image _original;
        private Image _inverted;

        [DefaultValue(true)]
        public bool DarkModeImageInvert { get; set; } = true;

        public new Image Image
        {
            get => _original;
            set
            {
                _original = value;
                _inverted?.Dispose();
                _inverted = null;
                if (value != null && Gui.DarkMode && DarkModeImageInvert) _inverted = value.Invert();
                base.Image = _inverted ?? value;
            }
        }
    }

    /// <summary>The viewer's splitter (Ralvero.Common's SplitterEx: double-click folds the side panel, MouseOverBackColor)</summary>
    public class KmSplitter : SplitterEx
    {
    }

    /// <summary>The viewer's split container (Ralvero.Common's SplitContainerEx)</summary>
    public class KmSplitContainer : SplitContainerEx
    {
    }
}
