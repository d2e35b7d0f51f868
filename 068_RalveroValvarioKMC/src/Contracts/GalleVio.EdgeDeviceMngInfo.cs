// Members of the EdgeDeviceMngInfo data contract (GetEdgeDeviceMngInfoList), written from their use in the edge
// device status plug-in (part 006): the device, its PC and machine, when it first and last reported, and whether it
// is disused or its PC removed.
using System;

namespace GalleVio
{
    public partial class EdgeDeviceMngInfo
    {
        /// <summary>The date the database stores for "not set" (2000-01-01, offset zero)</summary>
        public static DateTimeOffset DbDefaultDate => PipeApp.DbDefaultDateTimeOffset;

        public string Id { get; set; } = "";
        public string McId { get; set; } = "";
        public string RunningPcName { get; set; } = "";
        public bool DeviceDisused { get; set; }
        public DateTime FirstAccessDate { get; set; }
        /// <summary>UTC time of the device's last operation data, as text</summary>
        public string OperationWriteUtcTime { get; set; } = "";
        /// <summary>Later than DbDefaultDate when the device's PC was removed</summary>
        public DateTimeOffset PcRemovalDate { get; set; } = PipeApp.DbDefaultDateTimeOffset;

        /// <summary>Shows as its PC's name (in pickers)</summary>
        public override string ToString() => RunningPcName;
    }
}
