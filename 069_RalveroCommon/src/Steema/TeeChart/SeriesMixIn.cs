using Steema.TeeChart.Styles;

namespace Steema.TeeChart
{
    /// <summary>The project's helpers on a series (what the charts' click handlers use)</summary>
    public static class SeriesMixIn
    {
        /// <summary>The series' Tag as T, or T's default when it holds something else</summary>
        public static T TagOrDefault<T>(this Series series) => series?.Tag is T tag ? tag : default(T);

        /// <summary>The axis' Tag as T, or T's default when it holds something else</summary>
        public static T TagOrDefault<T>(this Axis axis) => axis?.Tag is T tag ? tag : default(T);

        /// <summary>Whether a point of the series is under the pixel (x, y)</summary>
        public static bool IsHit(this Series series, int x, int y) => series.Clicked(x, y) >= 0;
    }
}
