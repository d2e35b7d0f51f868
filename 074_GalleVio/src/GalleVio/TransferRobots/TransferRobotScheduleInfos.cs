/*
 * Holds one transfer robot's full schedule: link and robot ids, target machine ids and per-machine
 * TransferRobotScheduleInfo entries keyed by order number. Flow persists the plain fields directly
 * and writes the schedules as a count plus numbered sub-sections, which reading rebuilds in the
 * same shape. GetStopLog and GetUpdateLog summarise the entries as comma-separated text.
 */
using Ralvero.Common.Data;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Linq.Expressions;

namespace GalleVio.TransferRobots
{
    public class TransferRobotScheduleInfos : ConfigBase
    {
        /// <summary>
        /// 新規登録日
        /// </summary>
        public DateTimeOffset CreateDate { get; set; }
        /// <summary>
        /// LinkInfo.Id
        /// </summary>
        public string LinkInfoId { get; set; } = "";
        /// <summary>
        /// 搬送ロボットID
        /// </summary>
        public string TransferRobotId { get; set; } = "";
        /// <summary>
        /// LinkInfoのハッシュセットのOperationMcId
        /// </summary>
        public List<string> TargetMcIds { get; set; } = new List<string>();
        /// <summary>
        /// 工作機械情報, Key=OrderNo
        /// </summary>
        public SortedList<int, TransferRobotScheduleInfo> Schedules { get; set; } = new SortedList<int, TransferRobotScheduleInfo>();

        public bool IDIsEmpty => TransferRobotId.IsNullOrEmpty();

        IniFlow<TransferRobotScheduleInfos> Flow
        {
            get
            {
                var flow = new IniFlow<TransferRobotScheduleInfos>(this);
                flow.Add(x => x.LinkInfoId, "");
                flow.Add(x => x.TransferRobotId, "");
                flow.Add(x => x.TargetMcIds, new List<string>());
                // The default is the current local time at the moment Flow is built.
                flow.Add(x => x.CreateDate, DateTimeOffset.Now);
                flow.AddRead(() =>
                {
                    // Clearing first makes a read replace the schedules instead of adding to them.
                    Schedules.Clear();
                    // A missing count reads as 0 and leaves Schedules empty.
                    var count = flow.Ini.GetValue<int>("SchedulesCount", 0);
                    for (int i = 0; i < count; i++)
                    {
                        flow.Ini.DoActionWithSubKey($"Schedules{i}", () =>
                        {
                            // Each sub-section carries its own OrderNo, and a missing one becomes
                            // 0. Two sections with the same OrderNo make SortedList.Add throw.
                            var orderNo = flow.Ini.GetValue<int>("OrderNo", 0);
                            var schedule = new TransferRobotScheduleInfo();
                            schedule.Read(flow.Ini);

                            Schedules.Add(orderNo, schedule);
                        });
                    }
                });
                flow.AddWrite(() =>
                {
                    flow.Ini.SetValue("SchedulesCount", Schedules.Count);
                    // Sections are numbered by position in key order, not by OrderNo. For example,
                    // keys 3 and 7 go to Schedules0 and Schedules1, and each records its OrderNo.
                    for (int i = 0; i < Schedules.Count; i++)
                    {
                        var scheduleInfo = Schedules.ElementAt(i);
                        flow.Ini.DoActionWithSubKey($"Schedules{i}", () =>
                        {
                            flow.Ini.SetValue("OrderNo", scheduleInfo.Key);
                            // Always passes true, whatever all flag was given to WriteInner.
                            scheduleInfo.Value.Write(flow.Ini, true);
                        });
                    }
                });
                return flow;
            }
        }

        protected override bool ReadInner(IniBase ini)
            => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all)
            => Flow.Write(ini, all);

        /// <summary>
        /// Lists only entries with a recorded PauseDate, each prefixed by its machine id passed
        /// through Left(5).
        /// </summary>
        public string GetStopLog()
        {
            var log = new List<string>();
            foreach (var (_, schedule) in Schedules)
            {
                if (schedule.IsPauseOrStop)
                {
                    log.Add($"McId={schedule.TargetMcId.Left(5)}. Info=[{schedule.GetStopLog()}]");
                }
            }
            return log.JoinStr(",");
        }

        /// <summary>
        /// Same format as GetStopLog, but includes every entry, paused or not.
        /// </summary>
        public string GetUpdateLog()
        {
            var log = new List<string>();
            foreach (var (_, schedule) in Schedules)
            {
                log.Add($"McId={schedule.TargetMcId.Left(5)}. Info=[{schedule.GetStopLog()}]");
            }
            return log.JoinStr(",");
        }

    }
}
