using System.Drawing;
using GalleVio.AzureDb;

namespace GalleVio.OperationRates
{
    /// <summary>
    /// The threshold of one operation-rate value type, as the server keeps it (GetOperationRateThresholds): a value
    /// at or over Upper is good (green), under Lower bad (red), between them a warning (yellow); with LowerIsBetter
    /// the other way round. A negative value is no data (no colour).
    /// </summary>
    public partial class OperationRateThreshold
    {
        public double Lower { get; set; } = 0.5;
        public double Upper { get; set; } = 0.8;
        public bool LowerIsBetter { get; set; }

        /// <summary>The colour of the value (forText: the darker colour of a text)</summary>
        public Color GetColor(double value, OperationRateValueType type, bool forText)
        {
            if (value < 0) return Color.Empty;
            var good = LowerIsBetter ? value <= Lower : value >= Upper;
            var bad = LowerIsBetter ? value > Upper : value < Lower;
            var color = good ? Color.FromArgb(146, 208, 80) : bad ? Color.FromArgb(255, 120, 120) : Color.FromArgb(255, 230, 110);
            return forText ? Color.FromArgb(color.R * 2 / 3, color.G * 2 / 3, color.B * 2 / 3) : color;
        }
    }
}
