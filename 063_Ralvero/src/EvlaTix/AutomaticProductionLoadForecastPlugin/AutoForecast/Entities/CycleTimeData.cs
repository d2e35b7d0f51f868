using System.Collections.Generic;
using System.Linq;
using GalleVio.AutomaticProductionLoads;
using GalleVio.SqlServerModel;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.AutoForecast.Entities
{
    /// <summary>A machine's schedule row (part, process, main program)</summary>
    internal class CycleTimeKey
    {
        public CycleTimeKey(string mcId, IProcessInfo info)
        {
            McId = mcId;
            Info = info;
        }

        public string McId { get; }
        public IProcessInfo Info { get; }
    }

    /// <summary>The cycle times the server analysed, per machine and schedule row</summary>
    internal class CycleTimeData
    {
        private readonly List<CycleTimeAnalysisInfo> _infos;

        public CycleTimeData(List<CycleTimeAnalysisInfo> infos)
        {
            _infos = infos ?? new List<CycleTimeAnalysisInfo>();
        }

        /// <summary>The median processing time of one piece in hours (the analysis gives minutes); 0 when not analysed</summary>
        public double GetCycleTime(CycleTimeKey key)
            => (_infos.FirstOrDefault(x => x.McId == key.McId && x.EqualsInfo(key.Info))?.ProcessTimeMid ?? 0) / 60;
    }
}
