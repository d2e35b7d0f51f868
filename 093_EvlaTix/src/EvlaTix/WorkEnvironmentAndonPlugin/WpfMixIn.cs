using System.Windows.Media;

namespace EvlaTix.WorkEnvironmentAndonPlugin
{
    /// <summary>The andon's WinForms colours for its WPF views</summary>
    internal static class WpfMixIn
    {
        public static SolidColorBrush ToSolidColorBrush(this System.Drawing.Color color)
            => new SolidColorBrush(Color.FromArgb(color.A, color.R, color.G, color.B));
    }
}
