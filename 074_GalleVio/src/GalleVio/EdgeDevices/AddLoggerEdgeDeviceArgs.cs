/*
 * Carries the inputs for registering a logger edge device as a settable property bag. String and
 * list members start non-null, so readers need no null checks.
 */
using System;
using System.Collections.Generic;

namespace GalleVio.EdgeDevices
{
    public class AddLoggerEdgeDeviceArgs
    {
        public String EdgeDeviceId { get; set; } = "";
        public string LoggerPcKey { get; set; } = "";
        public DateTimeOffset DeviceAddDate { get; set; }
        public bool IsIxberiaDomain { get; set; }
        public MachineMajorType MajorType { get; set; }
        public bool MajorTypeSelectable { get; set; }
        public List<MachineMajorType> SelectableMajorTypes { get; set; } = new List<MachineMajorType>();
        public bool LoggerManagerUse { get; set; }
        public string ExeDir { get; set; } = "";
        /// <summary>
        /// Defaults to one LAN port when the caller sets nothing.
        /// </summary>
        public int LanPortCount { get; set; } = 1;
        public string PcName { get; set; } = "";
    }
}
