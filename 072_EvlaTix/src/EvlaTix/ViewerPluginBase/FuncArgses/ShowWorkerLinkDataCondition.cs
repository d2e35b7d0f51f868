using System;
using System.Collections.Generic;
using System.Linq;
using EvlaTix.KMLib;

namespace EvlaTix.ViewerPluginBase.FuncArgses
{
    /// <summary>The machines and period of the worker-linkage chart the time chart asks a plug-in to show</summary>
    public class ShowWorkerLinkDataCondition
    {
        public DateTime StartDate { get; set; }
        public DateTime EndDate { get; set; }
        public List<MachineInfo> SearchMcs { get; set; } = new List<MachineInfo>();

        /// <summary>
        /// Fits the condition to the time chart's load settings: the period covers the settings'
        /// whole days (the end day included), and with no machine given, the settings' target and
        /// added machines are searched.
        /// </summary>
        public void ValidateFromLoadConfig(LoadResultConfig config)
        {
            StartDate = config.BeginDate.Date;
            EndDate = config.EndDate.Date.AddDays(1);
            if (SearchMcs == null || SearchMcs.Count == 0)
            {
                SearchMcs = new[] { config.TargetMc }.Concat(config.AddMcList).Where(x => x != null).ToList();
            }
        }
    }
}
