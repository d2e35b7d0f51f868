/*
 * Builds canned results shaped like the viewer service's machine state and process model queries,
 * plus a table of random pause samples. Both query methods block the calling thread for one second
 * before answering. What they return depends only on the input ids and their positions, not on any
 * stored state. The process model query gives every machine two process groups of ten rows each,
 * and narrows them by ExecOrder when the search args ask for one.
 */
using System;
using System.Collections.Generic;
using GalleVio.AzureDb;
using GalleVio.AzureDb.Plugin;
using GalleVio.Mobile;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using McProcessModelInfo = GalleVio.McProcessModelInfo;
using Ralvero.Common.Data;
using System.Threading;
using System.Linq;

namespace EvlaTix.OperationForecastPlugin
{
    static class _MockFunc
    {
        
        /// <summary>
        /// Returns one McStateDetail per id in input order, so duplicate ids give duplicate entries
        /// and an empty list gives an empty result after the delay.
        /// </summary>
        internal static List<McStateDetail> GetMcStateDetailList(List<string> mcIdList)
        {
            // Blocks for 1000 ms on the calling thread, so a caller on the UI thread freezes for
            // that second.
            Thread.Sleep(1000);
            var res = new List<McStateDetail>();
            // Each id comes paired with its position, and that position is the only source of
            // variety in the fields below.
            foreach (var (mcId, index) in mcIdList.AndIndex())
            {

                // Text fields append the position to a fixed prefix. CurrentOperation cycles with
                // index % 30, so position 31 gives 1. Both counts alternate between 0 and 1 by
                // index % 2, so position 3 gives 1. The tool change is one minute old, and the M0
                // stop date is one minute before the call.
                res.Add(new McStateDetail
                {
                    McId = mcId,
                    PartsNum = $"PartsNum{index}",
                    ProcessName = $"ProcessName{index}",
                    CurrentOperation = index % 30,
                    ProgramNo= $"MainPrgNo{index}",
                    ToolNo = $"ToolNo{index}",
                    ToolName=$"ToolName{index}",
                    M0StopCount =  index % 2 + 0,
                    ToolChangeCount = index % 2 + 0,
                    ElapsedMinutesFromToolChange = 1,
                    M0StopDate=DateTime.Now.AddMinutes(-1)
                });
            }
            return res;
        }


        /// <summary>
        /// Ignores every search field except McIds and ExecOrder. For each machine it adds group A,
        /// then group B, ten rows each, so three ids give 60 rows before any ExecOrder filter.
        /// </summary>
        internal static List<McProcessModelInfo>
            GetMcProcessModelInfos(SearchMcProcessModelInfoArgs args)
        {
            // Same one-second block as the state query.
            Thread.Sleep(1000);
            var items = new List<McProcessModelInfo>();


            // Position ixMc names the process GUID, parts, process and program of the rows, so
            // machines differ only by that number.
            foreach (var (mcId, ixMc) in args.McIds.AndIndex())
            {
                // Group A holds ExecOrder 1 to 5 unedited, then the same orders edited in the
                // sequence 5, 3, 1, 2, 4, with orders 2 and 4 as pause rows. The unedited
                // durations 5, 1, 10, 2, 15 sum to 33, and the edited ones 15, 10, 5, 3, 4 sum to
                // 37. The working rows stay at 30; only the pauses grow, to 3 and 4 instead of 1
                // and 2.
                items.AddRange(new[]
                {
                    new McProcessModelInfo
                    {
                        // Each ExecOrder appears twice per group for the same McId and
                        // ProcessGuid, once with Edited false and once with Edited true.
                        ExecOrder = 1,
                        McId = mcId,
                        ProcessGuid = $"ProcessGuidA{ixMc}",
                        IsPauseData = false,
                        Duration = 5,
                        PartsNum = $"PartsNum{ixMc}",
                        ProcessName = $"ProcessName{ixMc}",
                        MainPrgNo = $"MainPrgNo{ixMc}",
                        Edited = false
                    },
                    new McProcessModelInfo
                    {
                        ExecOrder = 2,
                        McId = mcId,
                        ProcessGuid = $"ProcessGuidA{ixMc}",
                        IsPauseData = true,
                        Duration = 1,
                        PartsNum = $"PartsNum{ixMc}",
                        ProcessName = $"ProcessName{ixMc}",
                        MainPrgNo = $"MainPrgNo{ixMc}",
                        Edited = false
                    },
                    new McProcessModelInfo
                    {
                        ExecOrder = 3,
                        McId = mcId,
                        ProcessGuid = $"ProcessGuidA{ixMc}",
                        IsPauseData = false,
                        Duration = 10,
                        PartsNum = $"PartsNum{ixMc}",
                        ProcessName = $"ProcessName{ixMc}",
                        MainPrgNo = $"MainPrgNo{ixMc}",
                        Edited = false
                    },
                    new McProcessModelInfo
                    {
                        ExecOrder = 4,
                        McId = mcId,
                        ProcessGuid = $"ProcessGuidA{ixMc}",
                        IsPauseData = true,
                        Duration = 2,
                        PartsNum = $"PartsNum{ixMc}",
                        ProcessName = $"ProcessName{ixMc}",
                        MainPrgNo = $"MainPrgNo{ixMc}",
                        Edited = false
                    },
                    new McProcessModelInfo
                    {
                        ExecOrder = 5,
                        McId = mcId,
                        ProcessGuid = $"ProcessGuidA{ixMc}",
                        IsPauseData = false,
                        Duration = 15,
                        PartsNum = $"PartsNum{ixMc}",
                        ProcessName = $"ProcessName{ixMc}",
                        MainPrgNo = $"MainPrgNo{ixMc}",
                        Edited = false
                    },
                    new McProcessModelInfo
                    {
                        ExecOrder = 5,
                        McId = mcId,
                        ProcessGuid = $"ProcessGuidA{ixMc}",
                        IsPauseData = false,
                        Duration = 15,
                        PartsNum = $"PartsNum{ixMc}",
                        ProcessName = $"ProcessName{ixMc}",
                        MainPrgNo = $"MainPrgNo{ixMc}",
                        Edited = true
                    },
                    new McProcessModelInfo
                    {
                        ExecOrder = 3,
                        McId = mcId,
                        ProcessGuid = $"ProcessGuidA{ixMc}",
                        IsPauseData = false,
                        Duration = 10,
                        PartsNum = $"PartsNum{ixMc}",
                        ProcessName = $"ProcessName{ixMc}",
                        MainPrgNo = $"MainPrgNo{ixMc}",
                        Edited = true
                    },
                    new McProcessModelInfo
                    {
                        ExecOrder = 1,
                        McId = mcId,
                        ProcessGuid = $"ProcessGuidA{ixMc}",
                        IsPauseData = false,
                        Duration = 5,
                        PartsNum = $"PartsNum{ixMc}",
                        ProcessName = $"ProcessName{ixMc}",
                        MainPrgNo = $"MainPrgNo{ixMc}",
                        Edited = true
                    },
                    new McProcessModelInfo
                    {
                        ExecOrder = 2,
                        McId = mcId,
                        ProcessGuid = $"ProcessGuidA{ixMc}",
                        IsPauseData = true,
                        Duration = 3,
                        PartsNum = $"PartsNum{ixMc}",
                        ProcessName = $"ProcessName{ixMc}",
                        MainPrgNo = $"MainPrgNo{ixMc}",
                        Edited = true
                    },
                    new McProcessModelInfo
                    {
                        ExecOrder = 4,
                        McId = mcId,
                        ProcessGuid = $"ProcessGuidA{ixMc}",
                        IsPauseData = true,
                        Duration = 4,
                        PartsNum = $"PartsNum{ixMc}",
                        ProcessName = $"ProcessName{ixMc}",
                        MainPrgNo = $"MainPrgNo{ixMc}",
                        Edited = true
                    }
                });

                // Group B repeats group A's orders, pause flags, durations and edited flags. It
                // uses ProcessGuidB and MainPrgNoB names and leaves PartsNum and ProcessName
                // empty.
                items.AddRange(new[]
                {
                    new McProcessModelInfo
                    {
                        // Unlike group A, only the GUID and the program number carry ixMc here.
                        ExecOrder = 1,
                        McId = mcId,
                        ProcessGuid = $"ProcessGuidB{ixMc}",
                        IsPauseData = false,
                        Duration = 5,
                        PartsNum = $"",
                        ProcessName = $"",
                        MainPrgNo = $"MainPrgNoB{ixMc}",
                        Edited = false
                    },
                    new McProcessModelInfo
                    {
                        ExecOrder = 2,
                        McId = mcId,
                        ProcessGuid = $"ProcessGuidB{ixMc}",
                        IsPauseData = true,
                        Duration = 1,
                        PartsNum = $"",
                        ProcessName = $"",
                        MainPrgNo = $"MainPrgNoB{ixMc}",
                        Edited = false
                    },
                    new McProcessModelInfo
                    {
                        ExecOrder = 3,
                        McId = mcId,
                        ProcessGuid = $"ProcessGuidB{ixMc}",
                        IsPauseData = false,
                        Duration = 10,
                        PartsNum = $"",
                        ProcessName = $"",
                        MainPrgNo = $"MainPrgNoB{ixMc}",
                        Edited = false
                    },
                    new McProcessModelInfo
                    {
                        ExecOrder = 4,
                        McId = mcId,
                        ProcessGuid = $"ProcessGuidB{ixMc}",
                        IsPauseData = true,
                        Duration = 2,
                        PartsNum = $"",
                        ProcessName = $"",
                        MainPrgNo = $"MainPrgNoB{ixMc}",
                        Edited = false
                    },
                    new McProcessModelInfo
                    {
                        ExecOrder = 5,
                        McId = mcId,
                        ProcessGuid = $"ProcessGuidB{ixMc}",
                        IsPauseData = false,
                        Duration = 15,
                        PartsNum = $"",
                        ProcessName = $"",
                        MainPrgNo = $"MainPrgNoB{ixMc}",
                        Edited = false
                    },
                    new McProcessModelInfo
                    {
                        ExecOrder = 5,
                        McId = mcId,
                        ProcessGuid = $"ProcessGuidB{ixMc}",
                        IsPauseData = false,
                        Duration = 15,
                        PartsNum = $"",
                        ProcessName = $"",
                        MainPrgNo = $"MainPrgNoB{ixMc}",
                        Edited = true
                    },
                    new McProcessModelInfo
                    {
                        ExecOrder = 3,
                        McId = mcId,
                        ProcessGuid = $"ProcessGuidB{ixMc}",
                        IsPauseData = false,
                        Duration = 10,
                        PartsNum = $"",
                        ProcessName = $"",
                        MainPrgNo = $"MainPrgNoB{ixMc}",
                        Edited = true
                    },
                    new McProcessModelInfo
                    {
                        ExecOrder = 1,
                        McId = mcId,
                        ProcessGuid = $"ProcessGuidB{ixMc}",
                        IsPauseData = false,
                        Duration = 5,
                        PartsNum = $"",
                        ProcessName = $"",
                        MainPrgNo = $"MainPrgNoB{ixMc}",
                        Edited = true
                    },
                    new McProcessModelInfo
                    {
                        ExecOrder = 2,
                        McId = mcId,
                        ProcessGuid = $"ProcessGuidB{ixMc}",
                        IsPauseData = true,
                        Duration = 3,
                        PartsNum = $"",
                        ProcessName = $"",
                        MainPrgNo = $"MainPrgNoB{ixMc}",
                        Edited = true
                    },
                    new McProcessModelInfo
                    {
                        ExecOrder = 4,
                        McId = mcId,
                        ProcessGuid = $"ProcessGuidB{ixMc}",
                        IsPauseData = true,
                        Duration = 4,
                        PartsNum = $"",
                        ProcessName = $"",
                        MainPrgNo = $"MainPrgNoB{ixMc}",
                        Edited = true
                    }
                });
            }

            // A non-default ExecOrder keeps only matching rows. For example, ExecOrder 2 leaves
            // four rows per machine: the unedited and the edited order-2 row of each group.
            if (args.ExecOrder != default)
                return items.Where(x => x.ExecOrder == args.ExecOrder).ToList();
            // With the default ExecOrder, all 20 rows per machine come back unsorted, in the order
            // they were added.
            return items;
        }

        /// <summary>
        /// Builds a dictionary whose keys come from 20.Times. Each list holds the 100 samples made
        /// by 100.Times, and every sample is a ProcessPause.
        /// </summary>
        internal static Dictionary<int, List<IProcessPause>> CreateProcessPauseDicForTest()
        {
            // One Random serves the whole call, so every sample draws from a single sequence.
            var rnd = new Random();

            // This is the Box–Muller transform: with uniform U1 and U2, sqrt(-2 ln U1) · cos(2π
            // U2) is standard normal, so scaling by 10 and adding 40 gives mean 40 and standard
            // deviation 10.
            Func<int, double> NormalRandom = (c) =>
            {
                // Example: if -2 ln U1 is 1 (U1 about 0.607) and U2 is 0, the cosine is 1 and the
                // sample is 10 · 1 · 1 + 40 = 50; with U2 at 0.5 the cosine is -1 and the sample
                // is 30.
                return 10 * Math.Sqrt(-2.0 * Math.Log(rnd.NextDouble()))
                       * Math.Cos(2.0 * Math.PI * rnd.NextDouble()) + 40;
            };

            var dic = new Dictionary<int, List<IProcessPause>>();
            // Each call of the lambda builds a fresh list, so no two keys share one.
            20.Times(index =>
            {
                // Every pause in a list gets the StartDate read when it is created, so all start
                // dates fall within the time of this call and only PauseTime varies.
                var list =
                    100
                        .Times(c => NormalRandom(c))
                        .ToList(x => (IProcessPause)new ProcessPause { PauseTime = x, StartDate = DateTime.Now });

                // This is an indexer assignment, so a repeated key would replace the earlier list
                // instead of throwing.
                dic[index] = list;
            });
            return dic;
        }
    }
}
