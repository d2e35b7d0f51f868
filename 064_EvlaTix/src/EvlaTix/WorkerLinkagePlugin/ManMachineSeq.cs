/*
 * Turns the worker-link data of the searched machines into a man-machine analysis and prepares the
 * data for its graphs. GraphSeq runs the steps in order: it builds the worker's joined intervals
 * from the linkage info, cuts each machine's operations into work units that match the configured
 * parts code and main program sequence, keeps the begin times at which every machine has a unit
 * under way, and reduces each result key to an outlier-trimmed median. GetPartsCodeList and
 * GetMainPrgNameList supply choices for Config, which must be valid before GraphSeq starts.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.WorkerDataLinkages;
using EvlaTix.ViewerPluginBase;

namespace EvlaTix.WorkerLinkagePlugin {
	/// <summary>人機データ処理</summary>
	public class ManMachineSeq {
		/// <summary>リンクデータシーケンス</summary>
		public WorkerLinkDataSeq WorkerLinkDataSeq { get; }

		/// <summary>人機データ特有の設定</summary>
		public ManMachineConfig Config { get; }

		/// <summary>人機解析結果</summary>
		public ManMachineAllResult AllResult { get; private set; }

		/// <summary>詳細グラフ表示データ</summary>
		public List<ManMachineGraphData> DetailGraphData { get; private set; }

		/// <summary>簡易グラフ表示データ</summary>
		public List<ManMachineGraphData> SimpleGraphData { get; private set; }

		/// <summary>machine info list</summary>
		public List<MachineInfo> Mcs => WorkerLinkDataSeq.DataCondition.SearchMcs;

		/// <summary>Constructor</summary>
		public ManMachineSeq(WorkerLinkDataSeq workerLinkDataSeq) {
			WorkerLinkDataSeq = workerLinkDataSeq;
			Config = new ManMachineConfig() {
				StartDate = workerLinkDataSeq.DataCondition.StartDate,
				EndDate = workerLinkDataSeq.DataCondition.EndDate
			};
			// Gives each searched machine one work config keyed by McId; ToDictionary throws if
			// two machines share an McId, and the later lookups by McId in GetMainPrgNameList and
			// CreateWorkUnit expect this entry.
			Config.WorkConfigs.Initialize(Mcs.Select(x => x).ToDictionary(x => x.McId, x => new WorkConfig() { McId = x.McId, McName = x.Name }));
		}

		internal void ShowForm() {
			var form = new ManMachineForm(this);
			Program.Viewer.AddChildForm(form);
		}

		/// <summary>
		/// Lists the distinct non-blank parts codes on the machine's first path, sorted, as the
		/// choices for a work config.
		/// </summary>
		internal List<string> GetPartsCodeList(string mcId) =>
			WorkerLinkDataSeq.OperationList[mcId].FirstPath.SelectMany(x => x.Value).
				Select(x => x.PartsCode).
				Where(x => x.IsNullOrWhiteSpace() is false).
				Distinct().
				OrderBy().ToList();

		internal List<(string, string)> GetMainPrgNameList(string mcId, string partsCode) {
			var config = Config.WorkConfigs[mcId].MainPrgNameList;
			// Keeps one pair per main program name and records the name's position in the
			// configured list, or -1 if it is not there.
			var list = WorkerLinkDataSeq.OperationList[mcId].FirstPath.SelectMany(x => x.Value).
				Where(x => x.PartsCode == partsCode).
				Where(x => x.PartsCode.IsNullOrWhiteSpace() is false).
				Where(x => x.MainPrgName != "-").
				Where(x => x.MainPrgName.IsNullOrWhiteSpace() is false).
				Select(x => new { Tpl = (x.MainPrgName, x.ProcessName), Index = config.IndexOf(x.MainPrgName) }).
				Distinct(x => x.Tpl.Item1).ToList();
			// Names already in the config come first in config order; the others follow
			// alphabetically, so a saved order survives re-listing.
			var configured = list.Where(x => x.Index >= 0).OrderBy(x => x.Index).Select(x => x.Tpl);
			var others = list.Where(x => x.Index < 0).OrderBy(x => x.Tpl.Item1).Select(x => x.Tpl);
			return configured.Concat(others).ToList();
		}

		internal void GraphSeq(Action<string> progress) {
			var allResult = new ManMachineAllResult();
			allResult.Config = Config;
			// Stops before any work is done when the config is not valid; AllResult then keeps its
			// previous value.
			if (Config.IsValid is false) {
				throw new Exception(ResStr(1));
			}
			allResult.Mcs = Mcs.ToDictionary(x => x.McId);
			progress(ResStr(2));
			allResult.ManInfos = CreateManInfoList();
			if (Config.IsDeveloperDebug) {
				allResult.ManInfos.ToList(x => new { x.McId, x.BeginDate, x.EndDate, x.LinkAreaInfo.AreaId, x.LinkAreaInfo.Name, x.LinkAreaInfo.WorkType });
			}
			progress(ResStr(3));
			var workDic = CreateWorkUnit();
			if (Config.IsDeveloperDebug) {
				workDic.SelectMany(kvp => kvp.Value.Select(WorkUnit => new { Key = kvp.Key, WorkUnit })).
					ToList(x => new { x.Key, x.WorkUnit.BeginDate, x.WorkUnit.EndDate, x.WorkUnit.Duration, x.WorkUnit.First().PartsCode, x.WorkUnit.First().MainPrgName, x.WorkUnit.First().Type });
			}
			progress(ResStr(4));
			allResult.MultiWorks = CreateMultiWork(workDic, allResult.ManInfos);
			if (Config.IsDeveloperDebug) {
				var mcIds = allResult.MultiWorks.First().WorkUnitDic.Keys.ToList();
				allResult.MultiWorks.ToList(x => {
					var work0 = x.WorkUnitDic.ValueOrDefault(mcIds[0]);
					var work1 = x.WorkUnitDic.ValueOrDefault(mcIds[1]);
					var work2 = x.WorkUnitDic.ValueOrDefault(mcIds[2]);
					return new { Id0 = mcIds[0], Work0Begin = work0.BeginDate, Work0End = work0.EndDate, Id1 = mcIds[1], Work1Begin = work1.BeginDate, Work1End = work1.EndDate, Id2 = mcIds[2], Work2Begin = work2.BeginDate, Work2End = work2.EndDate };
				});
			}
			progress(ResStr(5));
			allResult.MedianResult = CreateMedianResult(allResult.MultiWorks);
			// AllResult is replaced only after every analysis step above has succeeded.
			AllResult = allResult;
			progress(ResStr(6));
			// Builds the same result twice: once as detailed graph data and once as simplified
			// graph data.
			DetailGraphData = ManMachineGraphSeq.CreateGraphData(AllResult, false);
			SimpleGraphData = ManMachineGraphSeq.CreateGraphData(AllResult, true);
		}

		private List<ManInfo> CreateManInfoList() {
			var joinedManInfoList = new List<ManInfo>();
			// Collects every Joined linkage entry of every machine; the area info is looked up in
			// the area list stored under the same begin date, matching AreaId against the entry's
			// AreaType.
			foreach (var (mcId, ope) in WorkerLinkDataSeq.OperationList) {
				foreach (var (beginDate, linkageInfoList) in ope.WorkerLinkageInfoList) {
					foreach (var linkageInfo in linkageInfoList) {
						if (linkageInfo.StateType == WorkerStateType.Joined) {
							joinedManInfoList.Add(new ManInfo() {
								McId = mcId,
								McName = Mcs.FirstOrDefault(x => x.McId == mcId)?.Name ?? "",
								BeginDate = linkageInfo.StartDate,
								EndDate = linkageInfo.EndDate,
								StateType = WorkerStateType.Joined,
								LinkAreaInfo = ope.WorkerLinkAreaInfo[beginDate].FirstOrDefault(x => x.AreaId.Equals(linkageInfo.AreaType))
							});
						}
					}
				}
			}
			var removedList = new List<ManInfo>();
			// Sorted by begin, intervals are made non-overlapping across all machines: one ending
			// no later than the last kept interval is dropped, and one starting inside it is
			// trimmed. Example: 10:00–10:30 then 10:20–10:40 becomes 10:30–10:40, and a later
			// 10:25–10:35 is dropped.
			foreach (var x in joinedManInfoList.OrderBy(x => x.BeginDate)) {
				var last = removedList.LastOrDefault();
				if (last != null) {
					if (x.EndDate <= last.EndDate) {
						continue;
					}
					if (x.BeginDate <= last.EndDate) {
						x.BeginDate = last.EndDate;
					}
				}
				removedList.Add(x);
			}
			// Neighbours on the same machine and area whose gap is at most ClosingTimeSpan are
			// merged: the later one takes the earlier begin and the earlier is marked None, so a
			// chain of short gaps collapses into one interval.
			for (int i = 1; i < removedList.Count; i++) {
				var cur = removedList[i];
				var prev = removedList[i - 1];
				if (cur.McId == prev.McId && cur.LinkAreaInfo.AreaId == prev.LinkAreaInfo.AreaId && cur.BeginDate - prev.EndDate <= Config.ClosingTimeSpan) {
					cur.BeginDate = prev.BeginDate;
					prev.StateType = WorkerStateType.None;
				}
			}
			removedList.RemoveAll(x => x.StateType != WorkerStateType.Joined);
			return removedList;
		}

		private Dictionary<string, List<WorkUnit>> CreateWorkUnit() {
			Dictionary<string, List<WorkUnit>> workDic = new Dictionary<string, List<WorkUnit>>();
			foreach (var (mcId, ope) in WorkerLinkDataSeq.OperationList) {
				// Operations of the first path are converted to man-machine types before merging,
				// so the merge compares the coarse types.
				var operations = ope.FirstPath.Values.SelectMany(x => x).Select(x => ToManMachineOperation(x)).ToList();
				JoinOperation(operations);
				var workConfig = Config.WorkConfigs[mcId];
				var workList = SelectWorkUnit(operations, workConfig.PartsCode, workConfig.MainPrgNameList).ToList();
				workDic[mcId] = workList;
				// Every machine must yield at least one work unit; otherwise the analysis stops
				// with a message naming the machine.
				if (workList.Any() is false) {
					var machine = Mcs.FirstOrDefault(x => x.McId == mcId);
					throw new Exception(ResStr(7).FormatStr(machine.Name));
				}
			}
			return workDic;

			// Merges runs of operations with the same type, program and parts code that are at
			// most one second apart; the default type serves as the mark for removing merged
			// predecessors.
			void JoinOperation(List<Operation> source) {
				for (int i = 1; i < source.Count; i++) {
					var cur = source[i];
					var prev = source[i - 1];
					if (cur.Type == prev.Type && cur.MainPrgName == prev.MainPrgName && cur.PartsCode == prev.PartsCode && cur.BeginDate - prev.EndDate <= TimeSpan.FromSeconds(1)) {
						cur.BeginDate = prev.BeginDate;
						prev.Type = default(OperationType);
					}
				}
				source.RemoveAll(x => x.Type == default(OperationType));
			}
		}

		IEnumerable<WorkUnit> SelectWorkUnit(List<Operation> operations, string partsCode, List<string> prgList) {
			// Operations are grouped by cut begin time to the second, and only groups whose first
			// operation is a process or pause take part in matching.
			var list = operations.
				GroupBy(x => x.CutBeginDate.WithoutMsec()).
				Where(g => g.First().Type == ManMachineOperationType.Process ||
					g.First().Type == ManMachineOperationType.Pause).ToList();
			// Slides a window of as many groups as configured programs; each group's first
			// operation must carry the parts code and the program at the same position. Example:
			// programs [P1, P2] over groups P1, P2, P1, P2 match at windows 0 and 2.
			for (int i = 0; i < list.Count; i++) {
				var workBlock = list.Skip(i).Take(prgList.Count).ToList();
				if (workBlock.Count != prgList.Count) {
					continue;
				}
				if (workBlock.AndIndex().Any(g => SameWork(g.Item.ToList(), prgList[g.Index]) is false)) {
					continue;
				}
				var index1 = operations.IndexOf(workBlock.First().First());
				// Extends the unit backwards over stop operations right before it, so waiting time
				// ahead of the first program is counted.
				for (int k = index1 - 1; operations.ContainsIndex(k) && operations[k].Type == ManMachineOperationType.Stop; k--) {
					index1 = k;
				}
				// The unit ends at the last process or pause operation of the last group, leaving
				// trailing stops out.
				var index2 = operations.IndexOf(workBlock.Last().Last(x => x.Type == ManMachineOperationType.Process || x.Type == ManMachineOperationType.Pause));
				var ope = operations.GetRangeByIndex(index1, index2).ToList();
				// A unit spanning a machine or PC off period is skipped.
				if (ope.Any(x => x.Type == ManMachineOperationType.McOrPcOff)) {
					continue;
				}
				var workUnit = new WorkUnit(ope);
				// A unit is kept when its begin or its end lies inside the configured date range.
				if (Config.IsInsideDate(workUnit.BeginDate) is false && Config.IsInsideDate(workUnit.EndDate) is false) {
					continue;
				}
				yield return workUnit;
			}
			bool SameWork(IEnumerable<Operation> opes, string mainPrgName) {
				var x = opes.First();
				return x.PartsCode == partsCode && x.MainPrgName == mainPrgName;
			}
		}

		static Operation ToManMachineOperation(Operation operation) {
			// Sets the mapped type on the result of Clone, not on the operation passed in.
			Operation Ope = operation.Clone();
			Ope.Type = ToManMachineOperationType(Ope.Type);
			return Ope;
		}

		static OperationType ToManMachineOperationType(OperationType type) {
			// The checks run in this order, so stop wins over pause and pause over program
			// execution; every other type counts as machine or PC off.
			if (type.IsStop()) {
				return ManMachineOperationType.Stop;
			} else if (type.IsPause()) {
				return ManMachineOperationType.Pause;
			} else if (type.IsPrgExec()) {
				return ManMachineOperationType.Process;
			}
			return ManMachineOperationType.McOrPcOff;
		}

		private static List<MultiWork> CreateMultiWork(Dictionary<string, List<WorkUnit>> workDic, List<ManInfo> manInfoList) {
			var list = new List<MultiWork>();
			// For each distinct unit begin time in ascending order, takes on each machine the
			// first unit that contains that time; a combination is kept only when every machine
			// has one.
			foreach (var beginDate in workDic.Values.SelectMany(x => x).Select(x => x.BeginDate).Distinct().OrderBy()) {
				var dic = workDic.ToDictionary(x => x.Key, x => x.Value.FirstOrDefault(work => work.IsInside(beginDate)));
				if (dic.Values.All(x => x != null)) {
					list.Add(new MultiWork(dic, manInfoList));
				}
			}
			// No moment with all machines working at once ends the analysis with an error.
			if (list.Any() is false) {
				throw new Exception(ResStr(8));
			}
			return list;
		}

		private static Dictionary<string, ManMachineResult> CreateMedianResult(IList<MultiWork> multiWorks) {
			// Groups the results of all combinations by key and reduces each key to one median
			// result.
			return multiWorks.SelectMany(x => x.Result).GroupBy(x => x.Key, x => x.Value).ToDictionary(x => x.Key, x => CalcResult(x.ToList()));
		}

		static ManMachineResult CalcResult(IList<ManMachineResult> sourceItems) {
			var details = new List<ManMachineElement>();
			foreach (var (key, values) in sourceItems.SelectMany(x => x.Detail).GroupBy(x => x.Key)) {
				var list = values.Select(x => x.Duration).ToList();
				// Results lacking a detail key count as a zero duration for it; with five results
				// and the key in three, two zero durations are added before the median.
				var addCount = sourceItems.Count - list.Count;
				list.AddRange(addCount.Times().Select(_ => new TimeSpan()));
				var addition = GetMedian(list);
				var first = values.First();
				details.Add(new ManMachineElement(first.Key, addition));
			}
			var duration = GetMedian(sourceItems.Select(x => x.Duration));
			var result = new ManMachineResult(details, duration);
			return result;
		}

		static TimeSpan GetMedian(IEnumerable<TimeSpan> values) => TimeSpan.FromSeconds(GetMedian(values.Select(x => x.TotalSeconds)));

		/// <summary>
		/// Quartiles are the medians of the lower and upper halves (the middle value is left out
		/// for odd counts), and values beyond 1.5 times the spread outside them are dropped.
		/// Example: 1,2,3,4,5,100 gives quartiles 2 and 5, fences -2.5 and 9.5, so 100 goes; 1 to 5
		/// then drop nothing and give 3.
		/// </summary>
		static double GetMedian(IEnumerable<double> values) {
			var list = values.OrderBy(x => x).ToList();
			var median = list.Median();
			// Fewer than four values are too few for quartiles, so the plain median is returned.
			if (list.Count < 4) {
				return median;
			}
			var q2 = list.Take(list.Count / 2).ToList().Median();
			var q3 = list.TakeLast(list.Count / 2).ToList().Median();
			var iqr = q3 - q2;
			var lower = q2 - 1.5 * iqr;
			var upper = q3 + 1.5 * iqr;
			// Keeps the values between the fences, relying on the list being sorted; a value equal to
			// a fence stays (equal values, whose fences meet, are all kept).
			var removed = list.SkipWhile(x => x < lower).TakeWhile(x => x <= upper).ToList();
			// Each repeat removes at least one value and keeps at least one, so the recursion
			// ends.
			if (removed.Count == list.Count) {
				return median;
			}
			return GetMedian(removed);
		}

		/// <summary>
		/// Looks up a message by this class's name and a number.
		/// </summary>
		static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ManMachineSeq), no);
	}
}
