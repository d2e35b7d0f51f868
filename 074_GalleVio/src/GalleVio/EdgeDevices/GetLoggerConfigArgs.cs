/*
 * Request and result shapes for fetching and searching logger configuration, with conversions
 * between the get and search argument forms. Both argument types build a lock key from the same
 * two ids.
 */
using System;

namespace GalleVio.EdgeDevices
{
    public class GetLoggerConfigArgs
    {
        public String EdgeDeviceId { get; set; } = "";
        public String McId { get; set; } = "";
        public bool IsNewConfig { get; set; }
        public bool IgnoreSearch { get; set; }
        public DateTimeOffset SearchStartDate { get; set; }
        /// <summary>
        /// The key is McId followed directly by EdgeDeviceId. SearchConfigInfoArgs.CreateLockStr
        /// builds it the same way, so both forms of one request give one key.
        /// </summary>
        public string CreateLockStr => this.McId + this.EdgeDeviceId;

        public SearchConfigInfoArgs ToSearchConfigInfo() =>
            new SearchConfigInfoArgs {
                EdgeDeviceId = this.EdgeDeviceId,
                McId = this.McId,
                SearchStartDate = this.SearchStartDate
            };
    }

    public class GetLoggerConfigResult
    {
        public byte[] ConfigBytes { get; set; } = new byte[0];
        public byte[] ToolBytes { get; set; } = new byte[0];
    }

    
    public class SearchConfigInfoArgs
    {
        public string EdgeDeviceId { get; set; } = "";
        public string McId { get; set; } = "";
        public DateTimeOffset SearchStartDate { get; set; }
        public string CreateLockStr => this.McId + this.EdgeDeviceId;

        /// <summary>
        /// Copies only the two ids: SearchStartDate is dropped and both flags stay false.
        /// </summary>
        public GetLoggerConfigArgs ToGetConfigArgs() =>
            new GetLoggerConfigArgs {EdgeDeviceId = this.EdgeDeviceId, McId = this.McId };
    }
}
