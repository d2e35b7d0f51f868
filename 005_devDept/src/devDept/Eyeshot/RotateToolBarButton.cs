/*
 * Defines the toolbar's Rotate button, which draws a black or white rotate icon chosen to contrast
 * with the viewport background. The constructors pass the localized name and action name from
 * Resources to the base button, and DrawImage picks the icon each time the button is painted.
 */
using devDept.Eyeshot.Converters;
using System.ComponentModel;
using System.Drawing;

namespace devDept.Eyeshot
{
    /// <summary>
    /// Represents a "Rotate" button of the "Navigate" menu.
    /// </summary>
    [TypeConverterAttribute(typeof(DefaultToolBarButtonConverter<RotateToolBarButton>))]
    public sealed class RotateToolBarButton : DefaultToolBarButton
    {
        /// <summary>
        /// Initializes a new instance of the RotateToolBarButton class.
        /// </summary>
        public RotateToolBarButton() : this(Resources.RotateToolBarButtonName, DefaultStyle, DefaultVisible, DefaultEnabled) { }

        /// <summary>
        /// Initializes a new instance of the RotateToolBarButton class.
        /// </summary>
        public RotateToolBarButton(string toolTipText, styleType style, bool visible, bool enabled)
            : base(null, Resources.RotateToolBarButtonActionName, toolTipText, style, visible, enabled)
        { }

        protected override void DrawImage(System.Drawing.Graphics g, ViewportLayout viewport, int x, int y, int width, int height)
        {
            // Read before the switch but used only by the default branch.
            bool isDark = viewport.Background.IsDark;

            // Fixed themes pick the contrasting icon directly: White gives the black icon and
            // Black gives the white icon, while any other theme falls back to the background's
            // IsDark test.
            switch (viewport.Background.ColorTheme)
            {
                case Graphics.colorThemeType.White:
                    DrawImage(g, ImageResources.RotateBlack(), x, y, width, height);
                    break;

                case Graphics.colorThemeType.Black:
                    DrawImage(g, ImageResources.RotateWhite(), x, y, width, height);
                    break;

                default:
                    // A dark background gets the white icon, otherwise the black one.
                    if (isDark) DrawImage(g, ImageResources.RotateWhite(), x, y, width, height); else DrawImage(g, ImageResources.RotateBlack(), x, y, width, height);
                    break;
            }
        }
    }
}
