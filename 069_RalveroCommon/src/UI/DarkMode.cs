/*
 * Holds a fixed dark-theme palette and a button setup. The darker and lighter back colors are
 * blends of BackColor with black or white at the given fractions.
 */
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Data;


namespace Ralvero.Common.UI
{
  internal static class DarkMode
  {
    public static Color TextColor { get; } = Color.White;
    public static Color GrayTextColor { get; } = Color.FromArgb(128, 128, 128);

    public static Color BackColor { get; } = Color.FromArgb(41, 46, 52);

    public static Color DarkBackColor { get; } = Color.FromArgb(29, 32, 37);

    /// <summary>
    /// Static initializers run in the order they are written, so BackColor is already set when
    /// these derived colors are computed.
    /// </summary>
    public static Color VeryDarkBackColor { get; } = BackColor
      .Blend(Color.Black, 0.5);

    public static Color LittleLightBackColor { get; } = BackColor
      .Blend(Color.White, 0.05);

    public static Color LightBackColor { get; } = BackColor
      .Blend(Color.White, 0.1);

    public static Color VeryLightBackColor { get; } = BackColor
      .Blend(Color.White, 0.2);


    public static void InitButton(ButtonEx btn)
    {
      btn.FillColor = Color.DarkGray;
      btn.FillColor2 = Color.WhiteSmoke;
      btn.Style = ButtonStyle.Gradation;
      btn.FlatStyle = FlatStyle.Flat;
      btn.FlatAppearance.BorderSize = 1;
    }
  }
}
