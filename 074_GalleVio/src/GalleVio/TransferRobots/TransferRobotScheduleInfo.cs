/*
 * Describes one machine's entry in a transfer robot schedule: target machine, style, station, task
 * and block numbers, the operation type, and where and when it paused, including an optional
 * model-level pause. Every property is persisted through ConfigBase via the private Flow, with
 * PauseModelInfo stored as a child section. EqualsScheduleInfo decides whether two entries
 * describe the same schedule state and tolerates pause times up to five minutes apart.
 * SetPauseDate derives the pause time from a machine state, and GetStopLog renders the pause
 * details as one space-separated line.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using GalleVio.Mobile;
using System;
using System.Collections.Generic;
using System.Linq.Expressions;

namespace GalleVio.TransferRobots
{
    public class TransferRobotScheduleInfo : ConfigBase, AutomaticProductionLoads.IProcessInfo
    {
        public string TargetMcId { get; set; } = string.Empty;
        public int StyleNo { get; set; } = -1;
        public int StationNo { get; set; } = -1;
        public int TaskNo { get; set; } = -1;
        public double TimeToAction { get; set; }
        public bool IsScheduleStop { get; set; }
        public int BlockNo { get; set; } = -1;
        public string PauseComment { get; set; } = "";
        public DateTimeOffset PauseDate { get; set; }
        public OperationType OperationType { get; set; }
        public bool NextStopIsEnd { get; set; }
        public string StopPrgNo { get; set; } = "";
        public PauseModelInfo PauseModelInfo { get; set; } = new PauseModelInfo();
        /// <summary>
        /// 製品軸決定, OperationPartsInfo.CutBeginDate
        /// </summary>
        public DateTime CutBeginDate { get; set; }
        /// <summary>
        /// 製品軸決定, OperationPartsInfo.PartsNum
        /// </summary>
        public string PartsNum { get; set; }
        /// <summary>
        /// 製品軸決定, OperationPartsInfo.ProcessName
        /// </summary>
        public string ProcessName { get; set; }
        /// <summary>
        /// 製品軸決定, OperationPartsInfo.MainProgramName
        /// </summary>
        public string MainProgramName { get; set; }

        /// <summary>
        /// -1 marks an unset number and matches the initial values and the Flow defaults.
        /// </summary>
        public static int InvalidNo => -1;

        public bool HasOperationTypeOnly { get; set; }

        public bool IsTypeProcessEnd { get; set; }

        /// <summary>
        /// Common fields come first. The program and block are taken from PauseModelInfo when it
        /// has an Id, otherwise from StopPrgNo and BlockNo.
        /// </summary>
        public string GetStopLog()
        {
            var log = new List<string>();
            log.Add($"PauseDate={PauseDate}");
            log.Add($"OpeType={OperationType}");
            log.Add($"CutBeginDate={CutBeginDate}");
            log.Add($"PauseComment=" + PauseComment);
            log.Add($"HasOperationTypeOnly={HasOperationTypeOnly}");
            log.Add($"IsTypeProcessEnd={IsTypeProcessEnd}");
            if (!PauseModelInfo.Id.IsNullOrEmpty())
            {//ModelPause
                log.Add($"ModelStopPrgNo=" + PauseModelInfo.PrgNo);
                log.Add($"ModelBlockNo={PauseModelInfo.BlockNo}");
            }
            else
            {//Pause
                log.Add($"StopPrgNo=" + StopPrgNo);
                log.Add($"BlockNo={BlockNo}");
            }
            return log.JoinStr(" ");
        }

        protected override bool ReadInner(IniBase ini)
            => Flow.Read(ini);

        protected override bool WriteInner(IniBase ini, bool all)
            => Flow.Write(ini, all);

        /// <summary>
        /// Each check compares only against InvalidNo, so any other value, including other
        /// negatives, counts as valid.
        /// </summary>
        public bool IsValidStationAndStyle()
            => StyleNo != InvalidNo && StationNo != InvalidNo;

        public bool IsValidStyle()
            => StyleNo != InvalidNo;

        public bool IsValidStationAndTaskNo()
            => TaskNo != InvalidNo && StationNo != InvalidNo;

        /// <summary>
        /// If both sides carry a model pause Id, only the model pause info is compared. Otherwise,
        /// including when just one side has an Id, the plain program number and block number must
        /// both match.
        /// </summary>
        public bool EqualsStopPrg(TransferRobotScheduleInfo info)
        {
            if (!PauseModelInfo.Id.IsNullOrEmpty() && !info.PauseModelInfo.Id.IsNullOrEmpty())
            {
                return PauseModelInfo.EqualsPausePrgInfo(info.PauseModelInfo);
            }
            // Exact, case-sensitive comparison that requires StopPrgNo to be non-null.
            if (StopPrgNo.Equals(info.StopPrgNo) == false)
            {
                return false;
            }
            if (BlockNo != info.BlockNo)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Entries for different machines never match. When both are stops, only the pause times
        /// are compared. Otherwise the stop program, the cut start time and, if both are paused,
        /// the pause time must all agree.
        /// </summary>
        public bool EqualsScheduleInfo(TransferRobotScheduleInfo item)
        {
            if (TargetMcId != item.TargetMcId)
            {
                return false;
            }
            if (item.OperationType.IsStop() && OperationType.IsStop())
            {//停止input
                // Example: pauses at 10:00 and 10:04 differ by 4 minutes and still match, while
                // 10:00 and 10:06 do not. A gap of exactly 5 minutes matches because the test is
                // strictly greater.
                if (Math.Abs((PauseDate - item.PauseDate).TotalMinutes) > NotEqStopMinutes)
                {
                    return false;
                }
            }
            else
            {
                if (EqualsStopPrg(item) == false)
                {
                    return false;
                }
                if (CutBeginDate != item.CutBeginDate)
                {
                    return false;
                }
                // Skipped when either side has no PauseDate recorded.
                if (IsPauseOrStop && item.IsPauseOrStop)
                {
                    if (Math.Abs((PauseDate - item.PauseDate).TotalMinutes) > NotEqStopMinutes)
                    {
                        return false;
                    }
                }
            }
            return true;
        }

        /// <summary>
        /// True only for a stop operation whose IsTypeProcessEnd flag is set.
        /// </summary>
        public bool IsNextMcState()
        {
            if (OperationType.IsStop() == false)
            {//停止時のみ
                return false;
            }
            if (IsTypeProcessEnd == false)
            {//終了後
                return false;
            }
            return true;
        }

        /// <summary>
        /// A PauseDate left at its default value means no pause or stop has been recorded.
        /// </summary>
        public bool IsPauseOrStop => PauseDate != default(DateTimeOffset);

        /// <summary>
        /// An empty TargetMcId marks the default schedule, which is not tied to a machine.
        /// </summary>
        public bool IsDefaultSchedule
        {
            get { return TargetMcId.IsNullOrEmpty(); }
        }

        /// <summary>
        /// 5分以内の停止時刻差異は等しいとみなす
        /// </summary>
        public double NotEqStopMinutes
        {
            // Fixed at 5, and used by both pause-time checks in EqualsScheduleInfo.
            get
            {
                return 5;
            }
        }

        /// <summary>
        /// Built fresh on each access and lists every persisted property with its default.
        /// PauseModelInfo is added as a child config under the name "PauseModelInfo".
        /// </summary>
        IniFlow<TransferRobotScheduleInfo> Flow
        {
            get
            {
                var flow = new IniFlow<TransferRobotScheduleInfo>(this);
                flow.Add(x => x.TargetMcId, "");
                flow.Add(x => x.StyleNo, -1);
                flow.Add(x => x.StationNo, -1);
                flow.Add(x => x.TimeToAction, 0);
                flow.Add(x => x.IsScheduleStop, false);
                flow.Add(x => x.BlockNo, -1);
                flow.Add(x => x.PauseComment, "");
                flow.Add(x => x.PauseDate, default(DateTimeOffset));
                flow.Add(x => x.OperationType, OperationType.None);
                flow.Add(x => x.NextStopIsEnd, false);
                flow.Add(x => x.StopPrgNo, "");
                flow.Add(x => x.CutBeginDate, default(DateTime), true);
                flow.AddChildConfig(PauseModelInfo, "PauseModelInfo");
                flow.Add(x => x.PartsNum, "");
                flow.Add(x => x.ProcessName, "");
                flow.Add(x => x.MainProgramName, "");
                flow.Add(x => x.TaskNo, -1);
                flow.Add(x => x.HasOperationTypeOnly, false);
                flow.Add(x => x.IsTypeProcessEnd, false);
                return flow;
            }
        }

        /// <summary>
        /// Back-dates PauseDate to when the current operation began. Example: written at 12:30 UTC
        /// with 20 minutes elapsed gives 12:10 UTC.
        /// </summary>
        public void SetPauseDate(McStateDetail item)
        {
            // A negative elapsed time counts as zero, so PauseDate never lands after the write
            // time.
            var elapsedMinutes = item.ElapsedMinutesCurrentOperation >= 0 ? item.ElapsedMinutesCurrentOperation : 0;
            // An unset write time falls back to the current UTC time.
            var opeDate = item.OperationWriteTimeUtc == default(DateTime) ?
                DateTimeOffset.UtcNow : (DateTimeOffset)item.OperationWriteTimeUtc;
            PauseDate = opeDate.AddMinutes(-elapsedMinutes);
        }
    }
}
