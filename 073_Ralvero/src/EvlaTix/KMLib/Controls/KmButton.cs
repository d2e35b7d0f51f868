using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.KMLib.Controls
{
    /// <summary>The viewer's button: Ralvero.Common's ButtonEx that takes the viewer's theme (Init, called by Gui.Init)</summary>
    public class KmButton : ButtonEx
    {
        /// <summary>Raises Click even while the button is hidden or disabled (a menu that stands in for it)</summary>
        public void RaiseClick() => OnClick(System.EventArgs.Empty);

        /// <summary>Gives the button the theme's colours: in dark mode a flat button on the dark background</summary>
        public virtual void Init()
        {
            if (!Gui.DarkMode) return;
            FlatStyle = FlatStyle.Flat;
            FlatAppearance.BorderSize = 1;
            FlatAppearance.BorderColor = Gui.LightBackColor;
            BackColor = Gui.LittleLightBackColor;
            ForeColor = Gui.TextColor;
            if (Style == ButtonStyle.Gradation || Style == ButtonStyle.Reflection)
            {
                FillColor = Gui.LittleLightBackColor;
                FillColor2 = Gui.LightBackColor;
            }
        }
    }

    /// <summary>The button of a screen's main action: white text on the accent colour</summary>
    public class PrimaryButton : KmButton
    {
        public PrimaryButton()
        {
            FlatStyle = FlatStyle.Flat;
            FlatAppearance.BorderSize = 0;
            BackColor = Gui.AccentColor;
            ForeColor = Color.White;
            UseVisualStyleBackColor = false;
        }

        public override void Init()
        {
            // The accent colour stays in both themes.
            ForeColor = Color.White;
        }

        protected override void OnEnabledChanged(System.EventArgs e)
        {
            base.OnEnabledChanged(e);
            // A disabled primary button greys out its accent.
            BackColor = Enabled ? Gui.AccentColor : Gui.AccentColor.Blend(Gui.BackColor, 0.6);
        }
    }
}
