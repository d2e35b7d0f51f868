using System;
using GalleVio;
using EvlaTix.KMV.DataSources;

namespace EvlaTix.KMV.Columns
{
    /// <summary>One edge device of the server's list (GetEdgeDeviceMngInfoList), as the history export writes it</summary>
    public class EdgeDeviceMngColumn : ColumnsBase
    {
        /// <summary>The columns that no Excel output writes</summary>
        public static string[] NonOutputExcelClmNames { get; } = { nameof(Id) };

        public EdgeDeviceMngColumn() { }

        public EdgeDeviceMngColumn(EdgeDeviceMngInfo info)
        {
            Id = info.Id;
            RunningPcName = info.RunningPcName;
            McId = info.McId;
            DeviceDisused = info.DeviceDisused;
            FirstAccessDate = info.FirstAccessDate;
            PcRemovalDate = info.PcRemovalDate;
        }

        [GridDisplay(Resource = 1, IsDisplay = false)]
        public string Id { get; set; } = "";

        [GridDisplay(Resource = 2)]
        public string RunningPcName { get; set; } = "";

        [GridDisplay(Resource = 3)]
        public string McId { get; set; } = "";

        [GridDisplay(Resource = 4)]
        public bool DeviceDisused { get; set; }

        [GridDisplay(Resource = 5)]
        public DateTime FirstAccessDate { get; set; }

        [GridDisplay(Resource = 6)]
        public DateTimeOffset PcRemovalDate { get; set; }
    }
}
