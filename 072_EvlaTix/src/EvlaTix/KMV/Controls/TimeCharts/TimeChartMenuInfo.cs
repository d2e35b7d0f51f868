/*
 * Works out, for a clicked time-chart bar, the matching machine and whether the worker-link and
 * EnOcean sensor views should be offered. It looks up the bar's operations by machine ID, path
 * index and date. It then starts both plugin checks with Skin.Async and blocks until both results
 * are in, so the checks can overlap but construction waits for both.
 */
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.TimeChartFuncs;
using GalleVio;
using DateTime = System.DateTime;
using String = System.String;
using Int32 = System.Int32;

namespace EvlaTix.KMV.Controls.TimeCharts
{
	internal class TimeChartMenuInfo
	{
		public MachineInfo McInfo { get; }

		public bool VisibleWorkerData { get; }

		public bool VisibleEnOceanSensorData { get; }

		public TimeChartMenuInfo(
			GraphIndexInfo indexInfo,
			List<MachineInfo> mcInfos,
			Dictionary<string, Operations> operationsDic)
		{
			// Null when no machine in mcInfos matches the bar's machine ID.
			McInfo = mcInfos.FirstOrDefault(x => x.McId == indexInfo.McInfo.McId);
			// The indexer throws KeyNotFoundException when the bar's machine has no operations
			// entry.
			var ops = operationsDic[indexInfo.McInfo.McId];
			// The operations of the bar's path on the bar's date, via ValueOrDefault when that
			// date has no entry.
			var opList = ops[indexInfo.PathIndex].ValueOrDefault(indexInfo.Date);

			// 処理が重いので、非同期で処理する。
			var tw = Skin.Async(() =>
				Program.PluginMng.GetWorkerLinkDataEnable(ops, indexInfo.Date));
			var te = Skin.Async(() =>
				Program.PluginMng.GetEnOceanSensorDataEnable(opList));
			// Result blocks the calling thread until each task completes.
			VisibleWorkerData = tw.Result;
			VisibleEnOceanSensorData = te.Result;
		}
	}
}
