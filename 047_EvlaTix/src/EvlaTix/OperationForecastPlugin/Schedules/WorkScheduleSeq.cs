/*
 * Turns per-machine schedule results into one list of work rows sorted by date, limited to the
 * forecast's calculation range.
 */
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMVL.CalcSchedules;
using System;
using System.Collections.Generic;
using System.Linq;

namespace EvlaTix.OperationForecastPlugin.Schedules
{
	internal static class WorkScheduleSeq
	{
		public static List<WorkScheduleInfo> CalcWorkSchedules(OperationForecast.OperationForecastSeq seq, Dictionary<McIdInfo, List<ScheduleInfo>> scheduleMcPair)
		{
			var allMcList = seq.SelectedMcs;

			List<WorkScheduleInfo> list = new List<WorkScheduleInfo>();
			foreach (var (mcKey, schedules) in scheduleMcPair)
			{
				// A machine missing from SelectedMcs gets an empty name.
				var mcName = allMcList.FirstOrDefault(x => x.McId == mcKey.McId)?.Name ?? "";
				foreach (var info in schedules)
				{
					// The range check uses ProcessEnd for every item, and both bounds are
					// inclusive.
					if (info.ProcessEnd < seq.CalcDateMin)
					{
						continue;
					}
					if (info.ProcessEnd > seq.CalcDateMax)
					{
						continue;
					}

					// Only items that end a process or are full recovery operations are kept.
					if (info.IsProcessEnd.Not()
						&& info.ScheduleOperation != OperationType.FullRecovery)
					{
						continue;
					}

					var wInfo = new WorkScheduleInfo();
					// A full recovery item that does not end a process becomes an MtRequest row
					// dated at its ProcessStart.
					wInfo.ScheduleDate = info.IsProcessEnd
						? info.ProcessEnd
						: info.ProcessStart;
					wInfo.WorkType = info.IsProcessEnd
						? WorkType.ProcessEnd
						: WorkType.MtRequest;
					wInfo.PartsNum = info.PartsNo;
					wInfo.ProcessName = info.ProcessName;
					wInfo.McName = mcName;
					wInfo.WorkContent = info.PauseComment;
					list.Add(wInfo);
				}
			}
			// Sorts rows in ascending order of the date each one shows.
			list.Sort((x, y) => x.ScheduleDate.CompareTo(y.ScheduleDate));
			return list;
		}
	}
}
