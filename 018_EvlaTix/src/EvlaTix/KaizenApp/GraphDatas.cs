/*
 * Builds the numbers behind the kaizen analysis graphs by querying Program.Viewer.Service and
 * reshaping the results per machine, process, pause reason, tool or sub-process. CreateStep2AData
 * produces one total per machine for each calculated graph type, using daily aggregates,
 * visual-alarm durations and potential aggregates. It also stores the potential consideration
 * history and the potential aggregate rows on the KaizenStepSeq. GetStep2CData and
 * Search2BPotentialData read those stored values back, so the potential paths expect the 2A step
 * to have run on the same sequence. GetStep2BData picks a per-process time source from the
 * selected graph type and the machine category, and FilterStep2CData and GetStep2CData narrow such
 * data to the selection in KaizenStepConfig, keyed by GraphDataInfo. Potential already recorded as
 * considered in the history is skipped in the sums or set to zero.
 */
namespace EvlaTix.KaizenApp
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using Ralvero.Common;
    using Ralvero.Common.Data;
    using EvlaTix.KaizenApp.CalcSeqs;
    using EvlaTix.KaizenApp.WorkerLink;
    using EvlaTix.KMLib;
    using EvlaTix.KMLib.ToolRelated;
    using EvlaTix.KMVL.KaizenApps;
    using EvlaTix.ViewerPluginBase;

    using GalleVio;
    using GalleVio.AzureDb;
    using GalleVio.AzureDb.Plugin;
    using GalleVio.AzureDb.SearchConditions;
    using GalleVio.AzureDb.SearchConditions.Plugin;
    using GalleVio.KaizenApps;
    using GalleVio.KaizenApps.Graph2Bs;
    using GalleVio.ServiceArgses;

    /// <summary>
    /// Apart from the returned collections, the only state these static members touch is what they
    /// write into the KaizenStepSeq and into objects they receive: ImpPotential on aggregate rows,
    /// ProcessTimes entries on tool times, and ToolNoStr on tool keys.
    /// </summary>
    internal static class GraphDatas
    {
        /// <summary>
        /// Returns machine id → graph type → value for every type from
        /// GraphDataTypeMixin.GetAllCalcData(). The time-like types come from the summed daily
        /// aggregates, VisualAlarm from a separate alarm-duration query, and Potential from either
        /// the potential aggregates or the daily aggregates, depending on the machine category.
        /// </summary>
        public static Dictionary<string, Dictionary<GraphDataType, double>> CreateStep2AData(
            KaizenStepConfig config, List<MachineInfo> mcList, KaizenStepSeq kaizenStepSeq)
        {
            var r = new Dictionary<string, Dictionary<GraphDataType, double>>();
            // Initialize is given config.McIds and a factory for empty inner dictionaries. The
            // loop below walks only r.Keys, so the ids placed in r by this call decide which
            // machines appear in the result.
            r.Initialize(config.McIds, x => new Dictionary<GraphDataType, double>());
            var mcs = mcList.ToList();
            // SearchAggregate keys its result by config.CurrentMcIds, and the switch below reads
            // aggDict[mcid] with the indexer. Every id in r must therefore also be present in
            // aggDict, otherwise the indexer throws KeyNotFoundException.
            var aggDict = SearchAggregate(config, mcs);

            // ビジュアルアラームだけはAzureDBに特別な形で存在する
            var alarmDict = GetAlarmDurationFor2A(config);

            // ポテンシャル履歴
            kaizenStepSeq.PotentialHistData = SearchConsiderHistory(config);

            // 対象加工プログラムを集計時間で
            var (potentialSums, potentialAggDatas) = SearchPotentialAggData(config, kaizenStepSeq.PotentialHistData, mcs);
            // These rows have already had negative ImpPotential set to 0 by
            // SearchPotentialAggData, and Search2BPotentialData sums them later from this
            // property.
            kaizenStepSeq.PotentialAggData = potentialAggDatas;
            foreach (var mcid in r.Keys.ToList())
            {
                // mc is null when no MachineInfo carries this id. Only the Potential case
                // tolerates that; it falls back to the aggregate value.
                var mc = mcs.FirstOrDefault(x => x.McId.Equals(mcid));
                // Any calc type without a case below reaches the default and throws
                // ArgumentOutOfRangeException. Adding a type to GetAllCalcData therefore needs a
                // case here and in SearchAggregate.
                foreach (var graphType in GraphDataTypeMixin.GetAllCalcData())
                {
                    double value;
                    switch (graphType)
                    {
                        // カーブは集計時間をそのまま表示
                        case GraphDataType.WorkTime:
                        case GraphDataType.OperationLoss:
                        case GraphDataType.StopTime:
                        case GraphDataType.PauseWorkerOperationLoss:
                        case GraphDataType.StopWorkerOperationLoss:
                        case GraphDataType.PauseWorkerWorkingTime:
                        case GraphDataType.StopWorkerWorkingTime:
                        case GraphDataType.WorkerWorkTime:
                            // These totals were already multiplied by the type's magnification in
                            // SearchAggregate.
                            value = aggDict[mcid][graphType];
                            break;
                        // ビジュアルアラームは集計データから別で取得
                        case GraphDataType.VisualAlarm:
                            // alarmDict is indexed directly, so the alarm service must return an
                            // entry for every id in r.
                            value = alarmDict[mcid];
                            break;
                        case GraphDataType.Potential:
                            // For a machine tool the unconsidered potential sum is used. For
                            // example, with potentialSums {M1: 7.5}, M1 gets 7.5, and a machine
                            // tool with no unconsidered rows gets ValueOrDefault's result for a
                            // missing key. Other categories use the daily aggregate Potential
                            // total.
                            value = mc != null && mc.MajorType.IsMc() ? potentialSums.ValueOrDefault(mcid) : aggDict[mcid][graphType];
                            break;
                        default:
                            throw new ArgumentOutOfRangeException();
                    }

                    r[mcid][graphType] = value;
                }
            }

            return r;
        }

        /// <summary>
        /// Fetches consideration results for the configured machines whose consideration date falls
        /// between two years before config.FromDate and the current time. CreateNewestDict turns
        /// them into a dictionary keyed by KaizenPotentialInfoKey.
        /// </summary>
        internal static Dictionary<KaizenPotentialInfoKey, KaizenConsiderResult> SearchConsiderHistory(
            KaizenStepConfig config)
        {
            var condition = new KaizenConsiderResultSearchCondition
            {
                SelectedMcIdList = config.McIds,
                ConsideredFromDate = config.FromDate.AddYears(-2),
                ConsideredToDate = DateTime.Now
            };
            var results = Program.Viewer.Service.SearchDwhKaizenConsiderResults(condition);
            return results.CreateNewestDict();
        }

        /// <summary>
        /// Returns the per-machine sum of unconsidered ImpPotential, plus the full list of fetched
        /// aggregate rows, including considered ones. The list is returned so that callers can
        /// regroup it by process.
        /// </summary>
        private static (Dictionary<string, double>, List<PotentialAggregate>)
            SearchPotentialAggData(KaizenStepConfig config, Dictionary<KaizenPotentialInfoKey, KaizenConsiderResult> poteHist, List<MachineInfo> machineInfos)
        {
            // Only machines whose MajorType.IsMc() is true have potential aggregates queried here.
            // Other categories get their Potential value from the daily aggregates instead.
            var mcList = machineInfos.Where(x => x.MajorType.IsMc()).Select(x => x.McId)
                .ToList();
            if (!mcList.Any())
            {
                // With no machine tools in the list, the service is not called and both results
                // are empty.
                return (new Dictionary<string, double>(), new List<PotentialAggregate>());
            }

            var args = new PotentialAggregateSearchArgs
            {
                McIdList = mcList,
                SearchStart = config.FromDate,
                SearchEnd = config.ToDate,
            };
            var potentialAggDatas = Program.Viewer.Service.SearchPotentialAggregates(args);

            var dict = new Dictionary<string, double>();
            foreach (var aggData in potentialAggDatas)
            {
                // Negative potential is set to 0 on the row object itself. That same list is
                // returned and later stored on the sequence, so every later reader sees the zeroed
                // value.
                if (aggData.ImpPotential <= 0)
                {
                    aggData.ImpPotential = 0;
                }

                var potentialInfoKey = aggData.ToKaizenPotentialInfoKey();
                // Rows whose key has a usable consideration result are kept in the returned list
                // but left out of the per-machine sum.
                if (PotentialIsConsider(poteHist, potentialInfoKey))
                {
                    continue;
                }

                if (dict.ContainsKey(aggData.McId).Not())
                {
                    dict.Add(aggData.McId, 0.0);
                }

                // Example: rows for M1 with 3.0, −2.0 (set to 0) and 4.5, where the 4.5 row is
                // already considered, give dict[M1] = 3.0 + 0 = 3.0.
                dict[aggData.McId] += aggData.ImpPotential;
            }
            return (dict, potentialAggDatas);
        }

        /// <summary>
        /// True when the history holds an entry equal to key whose result type is anything other
        /// than CanNotConsider. A missing key yields a null Value and so false. CanNotConsider also
        /// yields false, so that potential still counts. The search is a linear scan over the
        /// entries using Equals.
        /// </summary>
        internal static bool PotentialIsConsider(
            Dictionary<KaizenPotentialInfoKey, KaizenConsiderResult> poteHist, KaizenPotentialInfoKey key)
        {
            var r = poteHist.FirstOrDefault(x => x.Key.Equals(key)).Value;
            return r != null && r.ConsiderResultType != ConsiderResultType.CanNotConsider;
        }

        /// <summary>
        /// Works in one of three modes, chosen by which selections are set in config. With both a
        /// pause reason and a process, it returns that single time. With only a pause reason, it
        /// returns one entry per process. With only a process, it returns one entry per pause
        /// reason that has that process. A default PipeProcessInfoKey means no process is selected.
        /// </summary>
        private static Dictionary<GraphDataInfo, double> FilterPauseReasonDataForLinkage(
            KaizenStepConfig config, List<PauseReasonTimes> baseData)
        {
            var result = new Dictionary<GraphDataInfo, double>();
            if (config.PauseReasonInfo.IsInvalid.Not() && config.ProcessInfo.Equals(default(PipeProcessInfoKey)).Not())
            {
                var data = baseData.FirstOrDefault(x => x.Key.KeyEquals(config.PauseReasonInfo));
                // When the selected pause reason is not in baseData, the result is null rather
                // than an empty dictionary, and callers must handle that.
                if (data == default)
                {
                    return null;
                }

                // The ProcessTimes indexer throws KeyNotFoundException if the pause reason has no
                // time for the selected process.
                var time = data.ProcessTimes[config.ProcessInfo];
                result.Add(new GraphDataInfo()
                {
                    PauseReasonInfo = config.PauseReasonInfo,
                }, time);
            }
            else if (config.PauseReasonInfo.IsInvalid.Not())
            {
                var data = baseData.FirstOrDefault(x => x.Key.KeyEquals(config.PauseReasonInfo));
                if (data == default)
                {
                    return null;
                }

                // In this mode each GraphDataInfo carries the fixed pause reason plus one process,
                // so each key is distinct.
                foreach (var (process, time) in data.ProcessTimes)
                {
                    result.Add(new GraphDataInfo()
                    {
                        PauseReasonInfo = config.PauseReasonInfo,
                        ProcessInfo = process,
                    }, time);
                }
            }
            else
            {
                // Only pause reasons that contain the selected process are visited. Each
                // contributes one entry keyed by the pause reason alone.
                foreach (var process in baseData.Where(x => x.ProcessTimes.ContainsKey(config.ProcessInfo)))
                {
                    var v = process.ProcessTimes.FirstOrDefault(x => x.Key.Equals(config.ProcessInfo));
                    if (!v.Equals(null))
                    {
                        result.Add(new GraphDataInfo()
                        {
                            PauseReasonInfo = process.Key,
                        }, v.Value);
                    }
                }
            }

            return result;
        }

        /// <summary>
        /// Uses the same three modes as FilterPauseReasonDataForLinkage, but each entry is split
        /// further by program (PrgInfoValues) and carries the matching additional program info.
        /// Times for keys that compare equal are summed into a single entry.
        /// </summary>
        private static Dictionary<GraphDataInfo, double> FilterPauseReasonData(
            KaizenStepConfig config, List<PauseReasonTimes> baseData)
        {
            var result = new Dictionary<GraphDataInfo, double>();
            if (config.PauseReasonInfo.IsInvalid.Not()
                && config.ProcessInfo.Equals(default(PipeProcessInfoKey)).Not())
            {
                var data = baseData.FirstOrDefault(x => x.Key.KeyEquals(config.PauseReasonInfo));
                if (data == default)
                {
                    return null;
                }

                // The indexer throws if the selected process has no program times under this pause
                // reason. The additional-info lookup uses ValueOrDefault, and a null result is
                // checked below.
                var reasonTime = data.PrgInfoValues[config.ProcessInfo];
                var reasonAdditionalInfo =
                    data.PrgAdditionalInfos.ValueOrDefault(config.ProcessInfo);
                foreach (var (reasonInfo, time) in reasonTime)
                {
                    var dataInfo = new GraphDataInfo()
                    {
                        PrgInfo = reasonInfo,
                        PrgAdditionalInfo = reasonAdditionalInfo != null ?
                            reasonAdditionalInfo.ValueOrDefault(reasonInfo) : null,
                        ProcessInfo = config.ProcessInfo,
                        PauseReasonInfo = config.PauseReasonInfo,
                    };
                    // When an equal key already exists, the stored key object is reused. The entry
                    // therefore keeps the first key's field values, and only the time is added.
                    if (result.ContainsKey(dataInfo))
                    {
                        dataInfo = result.Keys.FirstOrDefault(x => x.Equals(dataInfo));
                    }
                    // Example: programs P1 at 30 and then P1 again at 15 under the same reason and
                    // process map to equal keys, leaving one P1 entry whose total includes both
                    // times, 45.
                    result[dataInfo] = result.ValueOrDefault(dataInfo) + time;
                }
            }
            else if (config.PauseReasonInfo.IsInvalid.Not())
            {
                var data = baseData.FirstOrDefault(x => x.Key.KeyEquals(config.PauseReasonInfo));
                if (data == default)
                {
                    return null;
                }

                // Both loops work on ToList snapshots of the PrgInfoValues keys and entries.
                foreach (var process in data.PrgInfoValues.Keys.ToList())
                {
                    foreach (var (reasonInfo, time) in data.PrgInfoValues[process].ToList())
                    {
                        var dataInfo = new GraphDataInfo()
                        {
                            PrgInfo = reasonInfo,
                            PrgAdditionalInfo = data.PrgAdditionalInfos
                                .ValueOrDefault(process)?.ValueOrDefault(reasonInfo),
                            ProcessInfo = process,
                            PauseReasonInfo = config.PauseReasonInfo,
                        };
                        if (result.ContainsKey(dataInfo))
                        {
                            dataInfo = result.Keys.FirstOrDefault(x => x.Equals(dataInfo));
                        }
                        result[dataInfo] = result.ValueOrDefault(dataInfo) + time;
                    }
                }
            }
            else
            {
                // Only pause reasons that contain the selected process are visited. Their program
                // times are labelled with that reason and the selected process.
                foreach (var reason in baseData.Where(x => x.PrgInfoValues.ContainsKey(config.ProcessInfo)))
                {
                    var v = reason.PrgInfoValues.FirstOrDefault(
                        x => x.Key.Equals(config.ProcessInfo));
                    if (v.Equals(null))
                    {
                        continue;
                    }

                    foreach (var (reasonInfo, time) in v.Value.ToList())
                    {
                        var dataInfo = new GraphDataInfo()
                        {
                            PrgInfo = reasonInfo,
                            PrgAdditionalInfo = reason.PrgAdditionalInfos
                                .ValueOrDefault(v.Key)?.ValueOrDefault(reasonInfo),
                            PauseReasonInfo = reason.Key,
                            ProcessInfo = config.ProcessInfo,
                        };
                        if (result.ContainsKey(dataInfo))
                        {
                            dataInfo = result.Keys.FirstOrDefault(x => x.Equals(dataInfo));
                        }
                        result[dataInfo] = result.ValueOrDefault(dataInfo) + time;
                    }
                }
            }

            return result;
        }

        /// <summary>
        /// Follows the same three-mode pattern as FilterPauseReasonData, but is selected by
        /// config.ToolInfo and reads PauseToolTimes. Keys carry the program info, and in the last
        /// mode also the tool. Equal keys are merged by summing their times.
        /// </summary>
        private static Dictionary<GraphDataInfo, double> FilterPauseToolTimes(
            KaizenStepConfig config, List<PauseToolTimes> baseData)
        {
            var result = new Dictionary<GraphDataInfo, double>();
            if (config.ToolInfo.IsInvalid.Not() && config.ProcessInfo.Equals(default(PipeProcessInfoKey)).Not())
            {
                var data = baseData.FirstOrDefault(x => x.Key.KeyEquals(config.ToolInfo));
                if (data == default)
                {
                    // A tool selection with no match in baseData returns null, just as for pause
                    // reasons.
                    return null;
                }

                var reasonTime = data.PrgInfoValues[config.ProcessInfo];
                var reasonAdditionalInfo =
                    data.PrgAdditionalInfos.ValueOrDefault(config.ProcessInfo);
                foreach (var (reasonInfo, time) in reasonTime)
                {
                    var dataInfo = new GraphDataInfo()
                    {
                        PrgInfo = reasonInfo,
                        PrgAdditionalInfo = reasonAdditionalInfo != null ?
                            reasonAdditionalInfo.ValueOrDefault(reasonInfo) : null,
                    };
                    if (result.ContainsKey(dataInfo))
                    {
                        dataInfo = result.Keys.FirstOrDefault(x => x.Equals(dataInfo));
                    }
                    result[dataInfo] = result.ValueOrDefault(dataInfo) + time;
                }
            }
            else if (config.ToolInfo.IsInvalid.Not())
            {
                var data = baseData.FirstOrDefault(x => x.Key.KeyEquals(config.ToolInfo));
                if (data == default)
                {
                    return null;
                }

                foreach (var process in data.PrgInfoValues.Keys.ToList())
                {
                    foreach (var (reasonInfo, time) in data.PrgInfoValues[process].ToList())
                    {
                        var dataInfo = new GraphDataInfo()
                        {
                            PrgInfo = reasonInfo,
                            PrgAdditionalInfo = data.PrgAdditionalInfos
                                .ValueOrDefault(process)?.ValueOrDefault(reasonInfo),
                            ProcessInfo = config.ProcessInfo,
                        };
                        if (result.ContainsKey(dataInfo))
                        {
                            dataInfo = result.Keys.FirstOrDefault(x => x.Equals(dataInfo));
                        }
                        result[dataInfo] = result.ValueOrDefault(dataInfo) + time;
                    }
                }
            }
            else
            {
                // Only tools that have the selected process are visited. Each program time is
                // keyed with that tool as ToolInfo.
                foreach (var reason in baseData.Where(x => x.PrgInfoValues.ContainsKey(config.ProcessInfo)))
                {
                    var v = reason.PrgInfoValues.FirstOrDefault(
                        x => x.Key.Equals(config.ProcessInfo));
                    if (v.Equals(null))
                    {
                        continue;
                    }

                    foreach (var (reasonInfo, time) in v.Value.ToList())
                    {
                        var dataInfo = new GraphDataInfo()
                        {
                            PrgInfo = reasonInfo,
                            PrgAdditionalInfo = reason.PrgAdditionalInfos
                                .ValueOrDefault(v.Key)?.ValueOrDefault(reasonInfo),
                            ToolInfo = reason.Key,
                        };
                        if (result.ContainsKey(dataInfo))
                        {
                            dataInfo = result.Keys.FirstOrDefault(x => x.Equals(dataInfo));
                        }
                        result[dataInfo] = result.ValueOrDefault(dataInfo) + time;
                    }
                }
            }

            return result;
        }

        /// <summary>
        /// Chooses which filter applies to the Step 2C data. Each branch casts baseData to the
        /// concrete element type it expects. Cast&lt;T&gt; throws InvalidCastException if an
        /// element is of a different type, so the caller's data must match the branch that config
        /// selects.
        /// </summary>
        public static Dictionary<GraphDataInfo, double> FilterStep2CData(KaizenStepConfig config,
            List<IProcessTimes> baseData, bool isCsvType)
        {
            // This check comes first. Pause-link graph types, and WorkerWorkTime when the
            // operation type is Pause, use the linkage filter even when the data is of the CSV
            // kind.
            if (config.SelectedGraphType.IsPauseLinkData() ||
                (config.SelectedGraphType == GraphDataType.WorkerWorkTime &&
                 config.AllWorkTimeOpeType == OperationType.Pause))
            {
                var times = baseData.Cast<PauseReasonTimes>().ToList();
                return FilterPauseReasonDataForLinkage(config, times);
            }

            if (isCsvType)
            {
                var times = baseData.Cast<SubProcessTimes>().ToList();
                // FilterSubProcessData produces one-element lists. FirstOrDefault turns each list
                // back into a plain double, for example [12.0] becomes 12.0.
                return FilterSubProcessData(times, config).ToDictionary(x => x.Key, x => x.Value.FirstOrDefault());
            }

            if (config.PauseAggregateType.Equals(PauseAggregateType.PauseReason))
            {
                var times = baseData.Cast<PauseReasonTimes>().ToList();
                return FilterPauseReasonData(config, times);
            }

            {
                // Reached when the aggregation type is anything other than PauseReason, so the
                // data is treated as per-tool pause times.
                var times = baseData.Cast<PauseToolTimes>().ToList();
                return FilterPauseToolTimes(config, times);
            }
        }

        /// <summary>
        /// With a process selected, it returns each sub-process's time for that process, keyed by a
        /// copy of the sub-process key. With only a sub-process selected, it returns that
        /// sub-process's time per process. With neither, the result is empty. Values are wrapped in
        /// one-element lists.
        /// </summary>
        private static Dictionary<GraphDataInfo, List<double>> FilterSubProcessData(
            List<SubProcessTimes> subProcessList, KaizenStepConfig config)
        {
            var result = new Dictionary<GraphDataInfo, List<double>>();

            if (config.ProcessInfo.Equals(default(PipeProcessInfoKey)).Not())
            {
                foreach (var data in subProcessList)
                {
                    // A fresh SubProcessKey is filled with CopyFrom, so the GraphDataInfo does not
                    // share the key object held in data.
                    var key = new SubProcessKey();
                    key.CopyFrom(data.Key);
                    var dataInfo = new GraphDataInfo()
                    {
                        SubProcess = key,
                    };
                    var v = data.ProcessTimes.FirstOrDefault(x => x.Key.Equals(config.ProcessInfo)).Value;
                    // A sub-process without the selected process gets the default KeyValuePair,
                    // whose Value is 0. Nearly0 drops that case along with genuinely near-zero
                    // times, so such sub-processes are left out.
                    if(v.Nearly0().Not())
                    {
                        result[dataInfo] = new List<double> {v};
                    }

                }
            }
            else if (config.SubProcessKey.IsInvalid.Not())
            {
                // The match found by FirstOrDefault is dereferenced directly, so a selected
                // sub-process key must be present in the list.
                result = subProcessList.FirstOrDefault(x => x.Key.KeyEquals(config.SubProcessKey))
                    .ProcessTimes.ToDictionary(
                        x => new GraphDataInfo { ProcessInfo = x.Key },
                        x => new List<double> { x.Value }
                        );
            }

            return result;
        }

        /// <summary>
        /// Same shape as FilterSubProcessData, but for tools. It returns each tool's time for the
        /// selected process, or the selected tool's time per process. Zero times are kept here.
        /// </summary>
        private static Dictionary<GraphDataInfo, double> FilterToolingProcessData(
            List<ToolingProcessTimes> toolingProcessesList, KaizenStepConfig config)
        {
            var result = new Dictionary<GraphDataInfo, double>();

            if (config.ProcessInfo.Equals(default(PipeProcessInfoKey)).Not())
            {
                foreach (var data in toolingProcessesList)
                {
                    var key = new ToolingProcessKey();
                    key.CopyFrom(data.Key);
                    var dataInfo = new GraphDataInfo()
                    {
                        ToolInfo = key,
                    };
                    // A tool lacking the selected process gets the default KeyValuePair's Value,
                    // 0.0, so it still gets an entry, with 0.
                    result[dataInfo] = data.ProcessTimes.FirstOrDefault(
                        x => x.Key.Equals(config.ProcessInfo)).Value;
                }
            }
            else if (config.ToolInfo.IsInvalid.Not())
            {
                // The tool is matched on ToolNo alone, and the first tool with that number
                // supplies the per-process times.
                result = toolingProcessesList.FirstOrDefault(
                    x => x.Key.ToolNo.Equals(config.ToolInfo.ToolNo)).ProcessTimes.ToDictionary(
                        x => new GraphDataInfo { ProcessInfo = x.Key },
                        x => x.Value
                    );
            }

            return result;
        }

        /// <summary>
        /// Returns one alarm duration per machine id for the configured period, which
        /// CreateStep2AData uses as the VisualAlarm value.
        /// </summary>
        private static Dictionary<string, double> GetAlarmDurationFor2A(KaizenStepConfig config)
        {
            return Program.Viewer.Service.GetAlarmDurationFor2A(
                config.CurrentMcIds, config.FromDate, config.ToDate);
        }

        /// <summary>
        /// Returns machine id → alarm item → duration for the configured period. GetStep2CData uses
        /// only the first machine's inner dictionary.
        /// </summary>
        private static Dictionary<string, Dictionary<string, double>> GetAlarmDuration(KaizenStepConfig config)
        {
            var durDict = Program.Viewer.Service.GetAlarmDuration(
                config.CurrentMcIds, config.FromDate, config.ToDate);
            foreach (var mcid in durDict.Keys.ToList())
            {
                foreach (var alarmitem in durDict[mcid].Keys.ToList())
                {
                    durDict[mcid][alarmitem] = durDict[mcid][alarmitem];
                }
            }

            return durDict;
        }

        /// <summary>
        /// Picks the per-process time source for the selected graph type and machine category. It
        /// returns null for types that no branch handles. The branches are tried in order and the
        /// first match wins.
        /// </summary>
        public static List<IProcessTimes> GetStep2BData(KaizenStepSeq seq, MachineInfo info)
        {
            var config = seq.Config;
            if (config.SelectedGraphType.Equals(GraphDataType.WorkTime))
            {
                // Non-CSV machines read tool process times, with tool names filled in only for
                // machine tools. CSV-group machines read sub-process net work times instead.
                var times = info.MajorType.IsCsvGroup().Not()
                    ? (IEnumerable<IProcessTimes>)SearchToolProcessTimes(
                        config, config.SelectedFilterType, info.MajorType.IsMc())
                    : SearchSubProcessNetTimes(config, config.SelectedFilterType);
                return new List<IProcessTimes>(times);
            }

            if (config.SelectedGraphType.EqualsAny(GraphDataType.Potential, GraphDataType.ChatterPotential))
            {
                // Potential and ChatterPotential use the stored consideration history, and
                // considered tool/process combinations come back with their time set to 0.
                var times = SearchToolPotentialTimes(
                    config, config.SelectedFilterType, info.MajorType.IsMc(), seq.PotentialHistData);
                return new List<IProcessTimes>(times);
            }

            if (config.SelectedGraphType == GraphDataType.OperationLoss)
            {
                if (info.MajorType.IsCsvGroup().Not())
                {
                    // For non-CSV machines, the aggregation type decides whether loss is split by
                    // pause reason or by tool.
                    if (config.PauseAggregateType.Equals(PauseAggregateType.PauseReason))
                    {
                        var times = SearchPauseReasonTimes(config, config.SelectedFilterType);
                        return new List<IProcessTimes>(times);
                    }
                    else
                    {
                        var times = SearchPauseToolTimes(config, config.SelectedFilterType,
                            info.MajorType.IsMc());
                        return new List<IProcessTimes>(times);
                    }
                }
                else
                {
                    // CSV-group machines report operation loss as sub-process stagnation time.
                    var times = SearchSubProcessStagnationTimes(config, config.SelectedFilterType);
                    return new List<IProcessTimes>(times);
                }
            }

            if (config.SelectedGraphType == GraphDataType.WorkerWorkTime)
            {
                return AllWorkTimeFunc.GetStep2BData(config);
            }

            if (config.SelectedGraphType.IsPauseLinkData())
            {
                return CalcProcessPauseSeq.CalcWorkerLinkData(config);
            }

            if (config.SelectedGraphType.Equals(GraphDataType.StopTime) ||
                config.SelectedGraphType.IsStopLinkData())
            {
                return CalcProcessStop.Calc(config);
            }

            return null;
        }

        /// <summary>
        /// Returns graph-ready values keyed by GraphDataInfo, each as a list. Most cases produce
        /// one-element lists, while welder potential produces four values per process. Unhandled
        /// graph types throw ArgumentOutOfRangeException.
        /// </summary>
        public static Dictionary<GraphDataInfo, List<double>> GetStep2CData(
            KaizenStepSeq seq, MachineInfo info)
        {
            var config = seq.Config;
            switch (config.SelectedGraphType)
            {
                case GraphDataType.OperationLoss:
                case GraphDataType.WorkTime:
                {
                    if (info.MajorType.IsCsvGroup())
                    {
                        // For CSV-group machines, OperationLoss reads stagnation times and
                        // WorkTime reads net work times, and both go through FilterSubProcessData.
                        var times = config.SelectedGraphType.Equals(GraphDataType.OperationLoss)
                            ? SearchSubProcessStagnationTimes(config, config.SelectedFilterType)
                            : SearchSubProcessNetTimes(config, config.SelectedFilterType);
                        return FilterSubProcessData(times, config);
                    }

                    if (config.SelectedGraphType.Equals(GraphDataType.OperationLoss))
                    {
                        // For non-CSV machines, OperationLoss is only supported on welder-group
                        // machines, and any other category throws here.
                        if (info.MajorType.IsWelderGroup().Not())
                        {
                            throw new ArgumentOutOfRangeException();
                        }

                        var times = SearchPauseToolTimes(config, ToolTimeFilterType.Process, info.MajorType.IsMc());
                        // times.First() throws on an empty list. Only the first entry's
                        // ProcessTimes are used. The second ToDictionary wraps each value in a
                        // one-element list.
                        return times.First().ProcessTimes
                            .ToDictionary(x => new GraphDataInfo { ProcessInfo = x.Key }, x => x.Value)
                            .ToDictionary(x => x.Key, x => new List<double> { x.Value });
                    }

                    // Non-machine-tool machines get per-process work time from the Process filter,
                    // using the first entry's times.
                    if (info.MajorType.IsMc().Not())
                    {
                        var times = SearchToolProcessTimes(config, ToolTimeFilterType.Process, info.MajorType.IsMc());
                        return times.First().ProcessTimes
                            .ToDictionary(x => new GraphDataInfo { ProcessInfo = x.Key }, x => x.Value)
                            .ToDictionary(x => x.Key, x => new List<double> { x.Value });
                    }

                    {
                        // Machine tools use the configured filter type and
                        // FilterToolingProcessData, which applies the process and tool selection.
                        var times = SearchToolProcessTimes(config, config.SelectedFilterType, info.MajorType.IsMc());
                        return FilterToolingProcessData(times, config).ToDictionary(
                            x => x.Key, x => new List<double> { x.Value });
                    }
                }
                case GraphDataType.Potential:
                    if (info.MajorType.IsMc().Not())
                    {
                        // Non-machine-tool machines take the four-value welder potential breakdown
                        // from process-end records.
                        return SearchWelderPotentialData(config, ToolTimeFilterType.Process);
                    }
                    else
                    {
                        var times = config.SelectedGraphType.Equals(GraphDataType.WorkTime)
                            ? SearchToolProcessTimes(config, config.SelectedFilterType, info.MajorType.IsMc())
                            : SearchToolPotentialTimes(
                                config, config.SelectedFilterType, info.MajorType.IsMc(), seq.PotentialHistData);
                        // The potential times have already had considered tool/process
                        // combinations set to 0 by ValidateToolPotential.
                        return FilterToolingProcessData(times, config).ToDictionary(
                            x => x.Key, x => new List<double> { x.Value });
                    }
                case GraphDataType.VisualAlarm:
                    {
                        // First() takes the first machine's alarms and throws if the service
                        // returned no machines. Each alarm item becomes one single-value entry.
                        var durDict = GetAlarmDuration(config).First().Value;
                        return durDict.Keys.ToList().ToDictionary(x => new GraphDataInfo {AlarmInfo = x}, x => durDict[x])
                            .ToDictionary(x => x.Key, x => new List<double> {x.Value});
                    }
                case GraphDataType.StopTime:
                case GraphDataType.StopWorkerOperationLoss:
                case GraphDataType.StopWorkerWorkingTime:
                    // Stop-related types are delegated to CalcProcessStop, and each value is
                    // wrapped in a one-element list.
                    return EvlaTix.KaizenApp.CalcSeqs.CalcProcessStop.GetStep2CData(config).ToDictionary(
                        x => x.Key, x => new List<double> {x.Value});
                case GraphDataType.ChatterPotential:
                {
                    var times = config.SelectedGraphType.Equals(GraphDataType.WorkTime)
                        ? SearchToolProcessTimes(config, config.SelectedFilterType, info.MajorType.IsMc())
                        : SearchToolPotentialTimes(
                            config, config.SelectedFilterType, info.MajorType.IsMc(), seq.PotentialHistData);
                    return FilterToolingProcessData(times, config).ToDictionary(
                        x => x.Key, x => new List<double> { x.Value });
                }
                default:
                    throw new ArgumentOutOfRangeException();
            }
        }

        /// <summary>
        /// Sums potential from process-end records of the first current machine over the configured
        /// period. The sums are grouped by the process key built from each record. Only records
        /// with positive ImpPotential are included.
        /// </summary>
        private static Dictionary<GraphDataInfo, List<double>> SearchWelderPotentialData(
            KaizenStepConfig config, ToolTimeFilterType processName)
        {
            var cond = new ProcessEndSearchCondition();
            cond.Acending = true;
            cond.SortColumn = "StartDate";
            cond.FromDate = config.FromDate;
            cond.ToDate = config.ToDate;
            cond.McIdFilterEnabled = true;
            cond.SelectedMcIdList = new List<string> { config.CurrentMcIds.First() };
            var results = Program.Viewer.Service.SearchDwhProcessEnd(cond, int.MaxValue, 0);
            // No records yields an empty dictionary rather than null.
            if (results.ResultList.Count <= 0)
            {
                return new Dictionary<GraphDataInfo, List<double>>();
            }

            var dict = new Dictionary<PipeProcessInfoKey, double[]>();

            foreach (var data in results.ResultList.Where(x => x.ImpPotential > 0))
            {
                var key = CreateInfoKeyFromProcessEnd(data);
                if (dict.ContainsKey(key).Not())
                {
                    // Each key gets a four-slot array: air cut, Search40, positioner parallel and
                    // total ImpPotential. Example: two records for the same key with ImpPotential
                    // 2 and 3 leave slot 3 at 5.
                    dict.Add(key, new double[4]);
                }

                // [エア切] [手掘] [避移] [Pot合計]
                dict[key][0] += data.PotentialAirCut;
                dict[key][1] += data.PotentialSearch40;
                dict[key][2] += data.PotentialPositionerParallel;
                dict[key][3] += data.ImpPotential;
            }

            // Each array becomes a four-element list in that same slot order.
            var result = dict.ToDictionary(
                x => new GraphDataInfo { ProcessInfo = x.Key },
                x => x.Value.ToList()
            );
            return result;
        }

        /// <summary>
        /// Records with the same process name, parts name, parts number and main program number
        /// share a key, so their potential is summed together.
        /// </summary>
        private static PipeProcessInfoKey CreateInfoKeyFromProcessEnd(IProcessEnd end)
        {
            var r = new PipeProcessInfoKey
            {
                ProcessName = end.ProcessName,
                PartsName = end.WorkPartsName,
                PartsNum = end.WorkPartsNo,
                PrgName = end.MainPrgNo,
            };
            return r;
        }

        /// <summary>
        /// Returns machine id → graph type → total over the daily-report aggregates in the
        /// configured date range, multiplied by each type's magnification. VisualAlarm is skipped
        /// because its values come from the alarm query.
        /// </summary>
        private static Dictionary<string, Dictionary<GraphDataType, double>> SearchAggregate(KaizenStepConfig config, List<MachineInfo> mcList)
        {
            var r = new Dictionary<string, Dictionary<GraphDataType, double>>();
            r.Initialize(config.CurrentMcIds, x => new Dictionary<GraphDataType, double>());
            var cond = new AggregateSearchCondition()
            {
                SortColumn = "AggregateFrom",
                FromDate = config.FromDate.Date,
                ToDate = config.ToDate.Date,
                McIdFilterEnabled = true,
                SelectedMcIdList = config.McIds,
                // カイゼンでは日報
                SelectedAggregateType = AggregateType.DailyReport
            };
            var aggresults = Program.Viewer.Service.SearchDwhAggregate(cond, int.MaxValue).ResultList;
            foreach (var mcId in r.Keys.ToList())
            {
                // First() throws if a current machine id has no MachineInfo in mcList.
                var mcInfo = mcList.First(x => x.McId == mcId);
                var types = GraphDataTypeMixin.GetAllCalcData();
                foreach (var type in types)
                {
                    if (type.Equals(GraphDataType.VisualAlarm))
                    {
                        continue;
                    }

                    // Rows with the same AggregateFrom and AggregateTo for this machine are
                    // counted once. Example: StopTime rows of 120, 60 and a repeat of the 120
                    // period sum to 180 before the magnification is applied.
                    double sum = aggresults.Where(x => x.McId == mcId)
                        .Distinct((x, y) => x.AggregateFrom.Equals(y.AggregateFrom) && x.AggregateTo.Equals(y.AggregateTo))
                        .Sum(x =>
                        {
                            switch (type)
                            {
                                case GraphDataType.WorkTime:
                                    return GetNetWorkTime(mcInfo, x);
                                case GraphDataType.OperationLoss:
                                    return GetStopInProgramTime(x);
                                case GraphDataType.StopTime:
                                    // Machines outside the CSV and EnOcean categories report
                                    // StopTime. CSV and EnOcean machines use StagnationTime
                                    // instead.
                                    return mcInfo.MajorType.IsCsvGroup().Not() && mcInfo.MajorType.IsEnOcean().Not()
                                    ? x.StopTime : x.StagnationTime;
                                case GraphDataType.Potential:
                                    // A machine's aggregate potential adds improvement, equalize
                                    // and tap fast-rewind potential.
                                    return x.ImpPotential + x.EqualizePotential + x.TapFastRewindPotential;
                                case GraphDataType.PauseWorkerOperationLoss:
                                    return x.PauseWorkerOperationLoss;
                                case GraphDataType.PauseWorkerWorkingTime:
                                    return x.PauseWorkerWorkingTime;
                                case GraphDataType.StopWorkerOperationLoss:
                                    return x.StopWorkerOperationLoss;
                                case GraphDataType.StopWorkerWorkingTime:
                                    return x.StopWorkerWorkingTime;
                                case GraphDataType.WorkerWorkTime:
                                    return x.WorkerWorkTime;
                                default:
                                    throw new ArgumentOutOfRangeException();
                            }
                        }) * type.GetMagnification();

                    r[mcId][type] = sum;
                }
            }

            return r;
        }

        /// <summary>
        /// Loss inside a program is pause + planned stop + error stop + teaching + stagnation in
        /// work time. For example, 10 + 5 + 3 + 0 + 2 = 20.
        /// </summary>
        private static double GetStopInProgramTime(IAggregate agg)
        {
            var r = agg.PauseTime + agg.PlanStopTime + agg.ErrorStopTime + agg.TeachingTime + agg.StagnationInWorkTime;
            return r;
        }

        /// <summary> ネット作業時間を取得 </summary>
        /// <returns>主に切削時間を返す</returns>
        private static double GetNetWorkTime(MachineInfo mcInfo, IAggregate aggData)
        {
            // The welder check comes first, so welders always use WeldTime. CSV and EnOcean
            // machines use NetWorkTime, and every other category uses CutTime.
            if (mcInfo.MajorType.IsWelderGroup())
            {
                return aggData.WeldTime;
            }
            return mcInfo.MajorType.IsCsvGroup() || mcInfo.MajorType.IsEnOcean() ?
                aggData.NetWorkTime : aggData.CutTime;
        }

        /// <summary>
        /// All Search* helpers here query only the first id in config.CurrentMcIds, and First()
        /// throws if that list is empty. They take the first entry of the service's dictionary
        /// result.
        /// </summary>
        private static List<PauseReasonTimes> SearchPauseReasonTimes(
            KaizenStepConfig config, ToolTimeFilterType filterType)
        {
            var arg = new GetReasonTimeArgs
            {
                McId = config.CurrentMcIds.First(),
                FilterType = filterType,
                Start = config.FromDate,
                End = config.ToDate
            };
            var dict = Program.Viewer.Service.GetPauseReasonTimes(arg);
            return dict.First().Value;
        }

        private static List<PauseToolTimes> SearchPauseToolTimes(
            KaizenStepConfig config, ToolTimeFilterType filterType, bool toolNameComplement)
        {
            var arg = new GetReasonTimeArgs
            {
                McId = config.CurrentMcIds.First(),
                FilterType = filterType,
                Start = config.FromDate,
                End = config.ToDate
            };
            var times = Program.Viewer.Service.GetPauseToolTimes(arg).First().Value;
            // When toolNameComplement is true, tool names are filled in on the returned keys
            // before they are returned.
            if(toolNameComplement.Not())
            {
                return times;
            }
            var toolKeys = times.Select(x => x.Key).ToList();
            ToolNameComplement(config, toolKeys);
            return times;
        }

        /// <summary>
        /// With toolNameComplement set, it fills in tool names and then sets considered
        /// tool/process potential to 0. The chatter flag follows the selected graph type.
        /// </summary>
        private static List<ToolingProcessTimes> SearchToolPotentialTimes(KaizenStepConfig config,
            ToolTimeFilterType filterType, bool toolNameComplement, Dictionary
                <KaizenPotentialInfoKey, KaizenConsiderResult> seqPotentialHistData)
        {
            var arg = new GetToolPotentialTimeArgs
            {
                McId = config.CurrentMcIds.First(),
                FilterType = filterType,
                Start = config.FromDate,
                End = config.ToDate,
                IsChatterPotential = config.SelectedGraphType == GraphDataType.ChatterPotential,
            };
            var times = Program.Viewer.Service.GetToolPotentialTimes(arg).First().Value;
            if (toolNameComplement.Not())
            {
                return times;
            }
            // Both steps act on the objects in times, so the returned list carries the names and
            // the zeroed values.
            var toolKeys = times.Select(x => x.Key).ToList();
            ToolNameComplement(config, toolKeys);
            ValidateToolPotential(config, times, seqPotentialHistData);
            return times;
        }

        /// <summary>
        /// Builds a consideration key from the item type (Tool for Potential, Chatter otherwise),
        /// the first machine id, the process and the tool number string. Every process whose key is
        /// considered has its time set to 0.0 in place, and the entry is not removed.
        /// </summary>
        private static void ValidateToolPotential(
            KaizenStepConfig config, List<ToolingProcessTimes> times, Dictionary<
                KaizenPotentialInfoKey, KaizenConsiderResult> seqPotentialHistData)
        {
            var mcid = config.CurrentMcIds.FirstOrDefault();
            var type = config.SelectedGraphType == GraphDataType.Potential
               ? PotentialItemType.Tool : PotentialItemType.Chatter;
            foreach (var tool in times)
            {
                var toolInf = tool.Key;
                // The keys are copied with ToList before the loop because ProcessTimes is written
                // to inside it.
                foreach (var process in tool.ProcessTimes.Keys.ToList())
                {
                    var key = new KaizenPotentialInfoKey(type, mcid,
                        new ProcessAndToolInfoKey(process,
                            EvlaTix.KMLib.ToolRelated.ToolBase.NoToStr(toolInf.ToolNo, toolInf.ToolIsH)));
                    if (PotentialIsConsider(seqPotentialHistData, key))
                    {
                        tool.ProcessTimes[process] = 0.0;
                    }
                }
            }
        }

        private static List<ToolingProcessTimes> SearchToolProcessTimes(
            KaizenStepConfig config, ToolTimeFilterType filterType, bool toolNameComplement)
        {
            var arg = new GetToolProcessTimesArgs
            {
                McId = config.CurrentMcIds.First(),
                FilterType = filterType,
                Start = config.FromDate,
                End = config.ToDate
            };
            var times = Program.Viewer.Service.GetToolProcessTimes(arg).First().Value;
            if (toolNameComplement.Not())
            {
                return times;
            }

            var toolKeys = times.Select(x => x.Key).ToList();
            ToolNameComplement(config, toolKeys);
            return times;
        }

        /// <summary>
        /// Regroups the stored potential aggregate rows of the first current machine by process
        /// key. Considered rows are skipped. ImpPotential is summed into the PotentialData field
        /// that matches each row's item type.
        /// </summary>
        internal static PotentialDataSet Search2BPotentialData(KaizenStepConfig config, KaizenStepSeq seq)
        {
            var result = new PotentialDataSet();

            var mcid = config.CurrentMcIds.FirstOrDefault();
            foreach (var data in seq.PotentialAggData)
            {
                if (mcid != data.McId)
                {
                    continue;
                }

                var potenKey = data.ToKaizenPotentialInfoKey();
                if (PotentialIsConsider(seq.PotentialHistData, potenKey))
                {
                    continue;
                }
                var key = potenKey.ProcessAndToolInfoKey.ProcessInfoKey;
                // ValidateFromFilterType is called on the key with the selected filter type before
                // the key is used for grouping.
                key.ValidateFromFilterType(config.SelectedFilterType);
                var v = result.ValueOrDefault(key);
                if (v == null)
                {
                    // The first row for a process creates its PotentialData, and later rows add to
                    // it. An item type not listed below throws ArgumentOutOfRangeException.
                    result.Add(key, v = new PotentialData());
                }
                switch (data.PotentialItemType)
                {
                    case PotentialItemType.Tool:
                        v.ToolPotential += data.ImpPotential;
                        break;
                    case PotentialItemType.Tap:
                        v.TapPotential += data.ImpPotential;
                        break;
                    case PotentialItemType.Equalize:
                        v.EqualizePotential += data.ImpPotential;
                        break;
                    case PotentialItemType.Chatter:
                        v.ChatterControlPotential += data.ImpPotential;
                        break;
                    case PotentialItemType.ChipFragment:
                        v.ChipFragmentPotential += data.ImpPotential;
                        break;
                    default:
                        throw new ArgumentOutOfRangeException();
                }
            }


            return result;
        }

        private static List<SubProcessTimes> SearchSubProcessNetTimes(
            KaizenStepConfig config, ToolTimeFilterType filterType)
        {
            return SearchSubProcessTargetTimes(config, filterType, OperationType.NetWork);
        }

        private static List<SubProcessTimes> SearchSubProcessStagnationTimes(
            KaizenStepConfig config, ToolTimeFilterType filterType)
        {
            return SearchSubProcessTargetTimes(config, filterType, OperationType.Stagnation);
        }

        /// <summary>
        /// Net and stagnation sub-process times differ only in TargetOperationType, NetWork or
        /// Stagnation.
        /// </summary>
        private static List<SubProcessTimes> SearchSubProcessTargetTimes(
            KaizenStepConfig config, ToolTimeFilterType filterType, OperationType targetOperationType)
        {
            var arg = new GetSubProcessTimesArgs
            {
                McId = config.CurrentMcIds.First(),
                FilterType = filterType,
                Start = config.FromDate,
                End = config.ToDate,
                TargetOperationType = targetOperationType
            };
            var times = Program.Viewer.Service.GetSubProcessTimes(arg).First().Value;
            return times;
        }

        /// <summary>
        /// 各工具の工具名をDBから取ってくる
        /// </summary>
        private static void ToolNameComplement(KaizenStepConfig config, List<ToolingProcessKey> toolProcessTimes)
        {
            // If reading the tool data fails, the keys keep their existing ToolNoStr. The keys are
            // reference objects shared with the times lists, so renaming them here changes the
            // caller's data.
            var (r, tools) = Program.Viewer.ReadToolData(config.CurrentMcIds.First());
            if (r.Not())
            {
                return;
            }
            foreach (var tool in toolProcessTimes)
            {
                var toolNo = tool.ToolNo;
                // Tools are looked up by number in the first path of the tool data. A non-empty
                // result, with the number and diameter joined by "_", replaces ToolNoStr.
                var toolName = tools.Paths.First().Value.Find(toolNo).ToolNoStrWithToolDia("_");
                if (toolName.IsNullOrEmpty().Not())
                {
                    tool.ToolNoStr = toolName;
                }
            }
        }
    }
}
