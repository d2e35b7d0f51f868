// Stand-in for TeeChart's helper functions (Steema.TeeChart.Utils): dates as the chart's double values.
namespace Steema.TeeChart
{
    public static class Utils
    {
        /// <summary>A date as a chart value: days since 1899-12-30 (OLE Automation date).</summary>
        public static double DateTime(System.DateTime value) { return value.ToOADate(); }
        public static System.DateTime DateTime(double value) { return System.DateTime.FromOADate(value); }
    }
}
