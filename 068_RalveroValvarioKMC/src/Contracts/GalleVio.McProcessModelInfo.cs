using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;

namespace GalleVio
{
    /// <summary>One step of a machine's process model (the operation forecast's rows), as the forecast and its editor read it</summary>
    public partial class McProcessModelInfo
    {
        public string McId { get; set; } = "";
        public string ProcessGuid { get; set; } = "";
        public string PartsNum { get; set; } = "";
        public string ProcessName { get; set; } = "";
        public string MainPrgNo { get; set; } = "";
        public DateTime ProcessStartDate { get; set; }
        public int ExecOrder { get; set; }
        public bool IsPauseData { get; set; }
        public string PauseFactor { get; set; } = "";
        public double Duration { get; set; }
        public bool UseWorkingTime { get; set; }
        public double WorkingTime { get; set; }
        /// <summary>Minutes a user fixed; negative when none</summary>
        public double FixedDuration { get; set; } = -1;
        public bool Edited { get; set; }
        public DateTimeOffset EditedDate { get; set; }
        public string PrgNo { get; set; } = "";
        public int BlockNo { get; set; }
        public int BlockNoMax { get; set; }
        public int MainRowNo { get; set; }
        public int MainRowNoMax { get; set; }
        public string ToolNo { get; set; } = "";
        public string GCodeListStr { get; set; } = "";

        /// <summary>The G codes of GCodeListStr (comma separated); what does not read as a number is left out</summary>
        public List<double> GCodeList => (GCodeListStr ?? "").Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries)
            .Select(x => double.TryParse(x, NumberStyles.Float, CultureInfo.InvariantCulture, out var v) ? v : double.NaN)
            .Where(x => !double.IsNaN(x)).ToList();
    }
}
