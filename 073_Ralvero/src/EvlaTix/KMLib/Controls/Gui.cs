using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

namespace EvlaTix.KMLib.Controls
{
    /// <summary>
    /// The viewer's colours (light, or dark when DarkMode is on) and Init, which gives a screen
    /// and all its child controls those colours.
    /// </summary>
    public static class Gui
    {
        /// <summary>Whether the viewer runs with the dark theme</summary>
        public static bool DarkMode { get; set; }

        public static Color TextColor => DarkMode ? Color.White : SystemColors.ControlText;
        public static Color GrayTextColor => DarkMode ? Color.FromArgb(128, 128, 128) : SystemColors.GrayText;
        public static Color BackColor => DarkMode ? Color.FromArgb(41, 46, 52) : SystemColors.Control;
        public static Color DarkBackColor => DarkMode ? Color.FromArgb(29, 32, 37) : SystemColors.Control.Blend(Color.Black, 0.05);
        public static Color VeryDarkBackColor => BackColor.Blend(Color.Black, DarkMode ? 0.5 : 0.1);
        public static Color LittleLightBackColor => BackColor.Blend(Color.White, DarkMode ? 0.05 : 0.3);
        public static Color LightBackColor => BackColor.Blend(Color.White, DarkMode ? 0.1 : 0.6);
        public static Color VeryLightBackColor => DarkMode ? BackColor.Blend(Color.White, 0.2) : SystemColors.Window;
        public static Color AccentColor => DarkMode ? Color.FromArgb(0, 151, 251) : Color.FromArgb(0, 120, 215);

        public static Color OkJudgeColor => DarkMode ? Color.FromArgb(60, 179, 113) : Color.FromArgb(0, 160, 60);
        public static Color NgJudgeColor => DarkMode ? Color.FromArgb(240, 80, 80) : Color.FromArgb(220, 20, 20);
        public static Color GetJudgeColor(bool isOk) => isOk ? OkJudgeColor : NgJudgeColor;

        public static Color GraphTextColor => TextColor;
        public static Color GraphLineColor => DarkMode ? Color.FromArgb(160, 160, 160) : Color.FromArgb(96, 96, 96);
        public static Color GraphGridColor => DarkMode ? Color.FromArgb(70, 75, 82) : Color.FromArgb(220, 220, 220);

        private static readonly Color[] GraphColors =
        {
            Color.FromArgb(0, 120, 215), Color.FromArgb(232, 17, 35), Color.FromArgb(16, 137, 62), Color.FromArgb(255, 140, 0),
            Color.FromArgb(136, 23, 152), Color.FromArgb(0, 153, 188), Color.FromArgb(194, 57, 179), Color.FromArgb(125, 125, 0),
            Color.FromArgb(90, 90, 90), Color.FromArgb(0, 99, 177),
        };

        /// <summary>The index-th line colour of a graph (the colours repeat)</summary>
        public static Color GetGraphColor(int index)
        {
            var color = GraphColors[((index % GraphColors.Length) + GraphColors.Length) % GraphColors.Length];
            return DarkMode ? color.Blend(Color.White, 0.25) : color;
        }

        /// <summary>The index-th bar colour of a graph: the line colour, a little lighter</summary>
        public static Color GetBarGraphColor(int index) => GetGraphColor(index).Blend(Color.White, 0.2);

        /// <summary>Gives the control and all its children the theme's colours</summary>
        public static void Init(this Control ctl)
        {
            if (ctl == null) return;
            Apply(ctl);
            foreach (var child in All(ctl)) Apply(child);
        }

        private static IEnumerable<Control> All(Control parent)
        {
            foreach (Control child in parent.Controls)
            {
                yield return child;
                foreach (var x in All(child)) yield return x;
            }
        }

        private static void Apply(Control ctl)
        {
            switch (ctl)
            {
                case KmDataGridView dgv:
                    dgv.ApplyVisualStyle();
                    return;
                case KmButton btn:
                    btn.Init();
                    return;
            }
            // The light theme keeps the layout's own colours; the dark one paints them over.
            if (DarkMode.Not()) return;
            switch (ctl)
            {
                case TextBoxBase _:
                case ListControl _:
                case TreeView _:
                    ctl.BackColor = LittleLightBackColor;
                    ctl.ForeColor = TextColor;
                    break;
                case ButtonBase _:
                    ctl.ForeColor = TextColor;
                    break;
                default:
                    ctl.BackColor = ctl is Form ? DarkBackColor : BackColor;
                    ctl.ForeColor = TextColor;
                    break;
            }
        }
    }
}
