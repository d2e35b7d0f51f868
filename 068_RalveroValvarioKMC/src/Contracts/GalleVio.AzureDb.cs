// Data contracts the server operations of MainServiceReference carry, written from their use in WebService.
using System;
using System.Collections.Generic;

namespace GalleVio.AzureDb
{
    public partial class AggProcessData
    {
    }
    public partial class Aggregate
    {
    }
    public partial class ConsumableChange
    {
    }
    public partial class LatestWeldingCondition
    {
    }
    public partial class MeasStartEnd
    {
    }
    public partial class ProcessPause
    {
    }
    /// <summary>
    /// One recorded value of a process run at a machine (what SearchDwhProcessRecord returns).
    /// </summary>
    public partial class ProcessRecord : IMessageData
    {
        /// <summary>The kind of record (a history export turns it into its columns by this)</summary>
        public MessageType MessageType => MessageType.ProcessRecord;
        public string McId { get; set; } = "";
        public DateTime StartDate { get; set; }
        public DateTime EndDate { get; set; }
        public string ProcessName { get; set; } = "";
        public string DataName { get; set; } = "";
        public double DataValue { get; set; }
        public string WorkId { get; set; } = "";
        public string WorkPartsNo { get; set; } = "";
        public string WorkPartsName { get; set; } = "";
        public string MainPrgNo { get; set; } = "";
    }
    public partial class WeldingCondition
    {
    }
}
