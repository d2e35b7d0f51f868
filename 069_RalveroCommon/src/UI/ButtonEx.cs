using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    /// <summary>
    /// A button with the library's looks: Gradation fills FillColor to FillColor2 top to bottom,
    /// Reflection adds a light upper half; the other styles draw as a plain button. EnabledImage and
    /// DisabledImage replace Image as the button is enabled or not.
    /// </summary>
    public class ButtonEx : Button
    {
        private Image _enabledImage;
        private Image _disabledImage;

        public ButtonStyle Style { get; set; } = ButtonStyle.Normal;
        public Color FillColor { get; set; } = SystemColors.Control;
        public Color FillColor2 { get; set; } = SystemColors.ControlLight;

        /// <summary>Size of the background image (Normal: as the layout says)</summary>
        [DefaultValue(EnlargeSize.Normal)]
        public EnlargeSize BackgroundSize { get; set; }

        public Image EnabledImage
        {
            get => _enabledImage;
            set { _enabledImage = value; ApplyImage(); }
        }

        public Image DisabledImage
        {
            get => _disabledImage;
            set { _disabledImage = value; ApplyImage(); }
        }

        /// <summary>Whether the button takes the focus when clicked</summary>
        public void SetSelectable(bool selectable) => SetStyle(ControlStyles.Selectable, selectable);

        protected override void OnEnabledChanged(System.EventArgs e)
        {
            base.OnEnabledChanged(e);
            ApplyImage();
        }

        private void ApplyImage()
        {
            var image = Enabled ? _enabledImage : (_disabledImage ?? _enabledImage);
            if (image != null) Image = image;
        }

        protected override void OnPaint(PaintEventArgs pevent)
        {
            if (Style != ButtonStyle.Gradation && Style != ButtonStyle.Reflection)
            {
                base.OnPaint(pevent);
                // Mono's button draws no text whose line is higher than the button less 11 pixels: such a text is drawn here.
                if (System.Type.GetType("Mono.Runtime") != null && Image == null && Height < Font.Height + 11)
                    TextRenderer.DrawText(pevent.Graphics, Text, Font, ClientRectangle, Enabled ? ForeColor : SystemColors.GrayText, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
                return;
            }
            var g = pevent.Graphics;
            var rect = ClientRectangle;
            using (var brush = new LinearGradientBrush(rect, FillColor2, FillColor, LinearGradientMode.Vertical))
                g.FillRectangle(brush, rect);
            if (Style == ButtonStyle.Reflection)
            {
                using (var light = new SolidBrush(Color.FromArgb(80, Color.White)))
                    g.FillRectangle(light, new Rectangle(rect.X, rect.Y, rect.Width, rect.Height / 2));
            }
            if (Image != null)
                g.DrawImage(Image, (Width - Image.Width) / 2, (Height - Image.Height) / 2, Image.Width, Image.Height);
            TextRenderer.DrawText(g, Text, Font, rect, Enabled ? ForeColor : SystemColors.GrayText,
                TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter | TextFormatFlags.WordBreak);
            using (var pen = new Pen(Focused ? SystemColors.Highlight : SystemColors.ControlDark))
                g.DrawRectangle(pen, 0, 0, Width - 1, Height - 1);
        }
    }

    /// <summary>How a button's background image is sized</summary>
    public enum EnlargeSize
    {
        Normal = 0,
        AutoSize = 1,
    }

    /// <summary>The sizes under the name the designers of some forms give them</summary>
    public static class BackgroundSize
    {
        public const EnlargeSize Normal = EnlargeSize.Normal;
        public const EnlargeSize AutoSize = EnlargeSize.AutoSize;
        public const EnlargeSize Full = EnlargeSize.AutoSize;
    }

    /// <summary>The sizes under another name some designers give them (Fit: the image fitted to the button)</summary>
    public static class ButtonExBackgroundSize
    {
        public const EnlargeSize Fit = EnlargeSize.AutoSize;
    }
}
