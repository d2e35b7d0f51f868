// Members of the StartPerformanceCheck data contracts, written from their use in the performance check plug-in (part
// 062): one operation answers the client's details (empty arguments), a timed turnaround check through the server's
// stores, a bare network round trip, or stores the check's report in the server log.
using System;
using System.Collections.Generic;

namespace GalleVio.ServiceArgses
{
    public partial class StartPerformanceCheckArgs
    {
        public bool TurnaroundCheck { get; set; }
        public bool NetworkCheck { get; set; }
        /// <summary>Set for a developer's check (ServerInfo.DeveloperDebug)</summary>
        public bool DeveloperDebug { get; set; }
        /// <summary>Lines for the server log; empty when nothing is to be written</summary>
        public List<string> Logs { get; set; } = new List<string>();

        public static StartPerformanceCheckArgs CreateForTurnaroundCheck(bool developerDebug) => new StartPerformanceCheckArgs { TurnaroundCheck = true, DeveloperDebug = developerDebug };
        public static StartPerformanceCheckArgs CreateForNetworkCheck(bool developerDebug) => new StartPerformanceCheckArgs { NetworkCheck = true, DeveloperDebug = developerDebug };
        public static StartPerformanceCheckArgs CreateForWriteServerLog(List<string> logs) => new StartPerformanceCheckArgs { Logs = logs };
    }

    public partial class StartPerformanceCheckResult
    {
        public List<string> Errs { get; set; } = new List<string>();
        public List<TimeSpan> DwhTimes { get; set; } = new List<TimeSpan>();
        public List<TimeSpan> DbTimes { get; set; } = new List<TimeSpan>();
        public List<TimeSpan> BlobTimes { get; set; } = new List<TimeSpan>();
        public bool HasTimeout { get; set; }
        public string ClientIpAddress { get; set; } = "";
        public string Country { get; set; } = "";
        public string PersonalName { get; set; } = "";
        public string ServerVersion { get; set; } = "";
    }
}
