/*
 * Looks up process pause records for the configured machines and date range, then totals their
 * time per pause reason and per process key. CalcWorkerLinkData runs the search and then the
 * aggregation, returning the per-reason totals as IProcessTimes. For each pause, GetDisplayValue
 * picks which time to count, and ProcessKeyFromPause builds the process key. The time is split
 * evenly across that pause's distinct reasons before it is added to each reason's entry.
 */
using EvlaTix.KMLib;
using EvlaTix.KMVL.KaizenApps;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb.Plugin;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.KaizenApps;
using GalleVio.KaizenApps.Graph2Bs;
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;

namespace EvlaTix.KaizenApp.CalcSeqs
{
    public static class CalcProcessPauseSeq
    {
        internal static List<IProcessTimes> CalcWorkerLinkData(KaizenStepConfig config)
        {
            var pauseList = SearchProcessPause(config);
            return AggregateProcessStop(config, pauseList).Cast<IProcessTimes>().ToList();
        }

        private static List<IProcessPause> SearchProcessPause(KaizenStepConfig config)
        {
            var condition = new ProcessPauseSearchCondition()
            {
                McIdFilterEnabled = true,
                SelectedMcIdList = new List<string>(config.CurrentMcIds),
                SortColumn = "StartDate",
                FromDate = config.FromDate,
                ToDate = config.ToDate
            };

            var result = Program.Viewer.Service.SearchDwhProcessPause(condition, int.MaxValue, 0);
            return result.ResultList;
        }

        private static double GetDisplayValue(IProcessPause pause, KaizenStepConfig config)
        {
            // Any graph type other than WorkerLinkWorkingTime falls back to operational loss.
            if (!config.DisplaySelectedGraphType.Equals(GraphDataType.WorkerLinkWorkingTime))
                return pause.WorkerLinkOperationalLoss;
            return pause.WorkerLinkWorkingTime;
        }

        private static PipeProcessInfoKey ProcessKeyFromPause(IProcessPause data)
        {
            return new PipeProcessInfoKey()
            {
                PrgName = data.MainPrgNo,
                ProcessName = data.ProcessName,
                PartsNum = data.WorkPartsNo,
                PartsName = data.WorkPartsName,
                Material = data.Material,
            };
        }

        private struct AggregateKey
        {
            public string Name { get; set; }
            public bool IsLastKey { get; set; }
        }

        private static List<PauseReasonTimes> AggregateProcessStop(KaizenStepConfig config, List<IProcessPause> list)
        {
            var results = new List<PauseReasonTimes>();

            foreach (var data in list)
            {
                // Reasons are flattened across every factor type and deduplicated, so a reason
                // listed under two types gets only one share.
                var reasons = data.GetPauseFactorTypes().SelectMany(x => x.Value).Distinct().ToList();
                // The shown time is split evenly across the reasons, so 30 with three reasons adds
                // 10 to each. With no reasons the inner loop never runs, so the quotient is never
                // used.
                var pauseReasonTime = GetDisplayValue(data, config) / reasons.Count.ToDbl();
                var key = ProcessKeyFromPause(data);
                key.ValidateFromFilterType(config.SelectedFilterType);
                foreach (var factorType in reasons)
                {
                    // Linear search keeps one PauseReasonTimes per reason, in the order each
                    // reason first appears.
                    var pauseReasonTimes = results.FirstOrDefault(x => x.Key.Reason.Equals(factorType));
                    if (pauseReasonTimes == null)
                    {
                        pauseReasonTimes = new PauseReasonTimes()
                        {
                            Key = new PauseReasonKey() { Reason = factorType },
                        };
                        results.Add(pauseReasonTimes);
                    }

                    // Shares from different pauses accumulate under the same process key whenever
                    // the keys compare equal.
                    pauseReasonTimes.ProcessTimes[key] = pauseReasonTimes.ProcessTimes.ValueOrDefault(key) + pauseReasonTime;
                }
            }

            return results;
        }
    }
}
