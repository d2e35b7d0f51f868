/*
 * Loads machine and parts-number data, runs a search over the chosen machine tool type, and keeps
 * a grouped, per-parts-number aggregate for the form to draw. ShowForm fills Config, Mcs,
 * FullAccessMcIds and PartsNums before the form is added. SearchAndAggregateData builds a baseline
 * list and an editable deep copy, which CheckDiffAndConfirmUpdate compares. AddPartsNum inserts
 * rows that have not been aggregated yet and queues their parts numbers. A worker started by
 * ResetUpdateWork takes queued items one at a time and, under LockObj, replaces those rows with
 * aggregated or error rows. Closing the form cancels the worker and writes Config back.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.Plugin;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.SqlServerModel;
using static Ralvero.Common.Data.Skin;
using static EvlaTix.KMLib.Controls.Gui;

namespace EvlaTix.MachineToolsGroupingPlugin
{
	public class MachineToolsGroupingSeq
	{
		private Forms.MachineToolsGroupingForm Form { get; }
		private object LockObj { get; } = new object();
		public Config Config { get; } = new Config();
		public List<MachineInfo> Mcs { get; private set; } = new List<MachineInfo>();
		public List<string> FullAccessMcIds { get; private set; } = new List<string>();
		public Dictionary<string, PartsNums> PartsNums { get; private set; } = new Dictionary<string, PartsNums>();

		public MachineToolType SelectedMachineToolType { get; private set; }
		/// <summary>
		/// Recomputed on every access: machines whose major type passes IsMc, that match the
		/// selected type and that the user has full access to.
		/// </summary>
		public List<MachineInfo> SelectableMcs =>
			Mcs
				.Where(x => x.MajorType.IsMc() && x.MatchType(SelectedMachineToolType) && FullAccessMcIds.Contains(x.McId))
				.ToList();

		public int MaxSelectMcCount => 20;
		/// <summary>
		/// Takes the first 20 matches in Mcs order, using the selected ids stored in Config for the
		/// current type.
		/// </summary>
		public List<MachineInfo> SelectedMcs =>
			SelectableMcs
				.Where(x => Config.SelectedMcIds.ValueOrDefault(SelectedMachineToolType).Contains(x.McId))
				.Take(MaxSelectMcCount)
				.ToList();

		/// <summary>
		/// Keys are the machine ids of the last search; the value says whether a machine is shown.
		/// The Take runs before OrderBy, so the cap of 20 follows Mcs order and only the kept
		/// machines are sorted by name.
		/// </summary>
		private Dictionary<string, bool> McVisibles { get; set; } = new Dictionary<string, bool>();
		public List<MachineInfo> DisplayableMcs => SelectableMcs.Where(x => McVisibles.ContainsKey(x.McId)).Take(MaxSelectMcCount).OrderBy(x => x.Name).ToList();
		public List<MachineInfo> VisibleMcs => SelectableMcs.Where(x => McVisibles.ValueOrDefault(x.McId)).Take(MaxSelectMcCount).OrderBy(x => x.Name).ToList();

		public ProcessEndSearchCondition SearchCondition { get; } = new ProcessEndSearchCondition();
		/// <summary>
		/// Baseline from the last full search; GroupingPartsNumDataList is the working copy that
		/// AddPartsNum and the worker change.
		/// </summary>
		public Dictionary<GroupingPartsNumDataKey, GroupingPartsNumData> SrcGroupingPartsNumDataList { get; set; } = new Dictionary<GroupingPartsNumDataKey, GroupingPartsNumData>();
		public Dictionary<GroupingPartsNumDataKey, GroupingPartsNumData> GroupingPartsNumDataList { get; set; } = new Dictionary<GroupingPartsNumDataKey, GroupingPartsNumData>();

		/// <summary>
		/// Holds parts numbers waiting for the worker; ResetUpdateWork replaces the instance.
		/// </summary>
		private ThreadSafeQueue<SearchPartsNums> PartsNumQueue { get; set; } = new ThreadSafeQueue<SearchPartsNums>();
		private AsyncWork UpdateWork { get; set; } = new AsyncWork();

		public MachineToolsGroupingSeq()
		{
			Form = new Forms.MachineToolsGroupingForm(this);
		}

		public void ShowForm()
		{
			// Config is copied first so the form sees the plugin settings; both loads run behind a
			// progress display.
			Config.CopyFrom(ViewerPlugin.Config);
			(Mcs, FullAccessMcIds) = Progress(ResStr(1), () => Program.Viewer.DbManager.GetAllMcInfosAndFullAccessMcIds(true, true));
			PartsNums = Progress(ResStr(2), () => GetPartsNums(FullAccessMcIds));
			Form.FormClosed += Form_FormClosed;
			Program.Viewer.AddChildForm(Form);
		}

		private static Dictionary<string, PartsNums> GetPartsNums(List<string> fullAccessMcIds)
		{
			var res = Program.Viewer.Service.GetPartsNumList();

			// DBの製番リストから更新日時を別のものから取得した日時でオーバーライドする
			res.ForEach(x =>
			{
				// Uses the latest update time among machines the user has full access to, but only
				// when it falls on a different calendar day; for example, a record dated the 10th
				// with a machine maximum on the 12th becomes the 12th.
				if (x.McInfoList.Where(info => fullAccessMcIds.Contains(info.McId)).Select(info => info.UpdateDate).MaxOrDefault() is var d && !d.IsDefault() && d.Date != x.UpdateDate.Date)
				{
					x.UpdateDate = d;
				}
			});

			// 重複を排除したうえでDictionaryに入れる
			var partsNumsDic = new Dictionary<string, List<PartsNums>>();
			res.ForEach(x => partsNumsDic.GetOrAdd(x.PartsNum, new List<PartsNums>()).Add(x));
			// Where several records share a parts number, the one with the latest UpdateDate is
			// kept.
			return partsNumsDic.ToDictionary(x => x.Key, x => x.Value.OrderByDescending(y => y.UpdateDate).First());
		}

		private void Form_FormClosed(object sender, FormClosedEventArgs e)
		{
			// Waits up to 300 ms for the worker to stop before the settings are written back.
			UpdateWork.CancelAndWait(300.MSec());
			Form.FormClosed -= Form_FormClosed;
			ViewerPlugin.Config.CopyFrom(Config);
		}

		/// <summary>
		/// 設備タイプを選択したときの処理
		/// </summary>
		/// <param name="type"></param>
		public void OnSelectMachineToolType(MachineToolType type)
		{
			SelectedMachineToolType = type;
			Form.LoadAfterSelectType();
		}

		/// <summary>
		/// 工番検索をかけて、集計する。
		/// </summary>
		public void SearchAndAggregateData()
		{
			SearchCondition.CopyFrom(Config.ToProcessEndSearchCondition(SelectedMachineToolType));

			// 検索条件の機番を全部表示対象にし、Azureから検索した結果を集計して格納
			McVisibles = SearchCondition.SelectedMcIdList.ToDictionary(x => x, _ => true);
			var res = Progress(ResStr(3), () => Program.Viewer.Service.SearchDwhProcessEnd(SearchCondition, int.MaxValue, 0));
			SrcGroupingPartsNumDataList = Progress(ResStr(4), () => GroupingPartsNumData.Aggregate(res.ResultList.Cast<ProcessEnd>().ToList(), DisplayableMcs.ToList(x => x.McId), true));
			// Keys and values are copied so edits to the working list leave the baseline untouched
			// for the diff check.
			GroupingPartsNumDataList = SrcGroupingPartsNumDataList.ToDictionary(x => x.Key.Copy(), x => x.Value.Copy());
		}

		// 変更データのチェック
		public bool CheckDiffAndConfirmUpdate()
		{ if (GroupingPartsNumData.HasDiff(SrcGroupingPartsNumDataList, GroupingPartsNumDataList).Not()) { return true; }
			// Reached only when there is a difference; the method returns true when the user
			// chooses OK.
			return MsgBox.Show(ResStr(5), ResStr(6), MsgBoxButtons.OkCancel).IsOk();
		}

		/// <summary>
		/// 工番検索
		/// </summary>
		public void AddPartsNum()
		{
			// 検索による製番追加
			var dlg = new PartsNumAddForm();
			dlg.Init(PartsNums.Values.ToList(), new List<string>());
			if (dlg.ShowDialogAndDispose().IsCancel()) { return; }
			var selected = dlg.GetSearchPartsNumsObjs();
			var searchs = PrepareSearchNums(selected);
			if (searchs.Any().Not()) { return; }

			// すでに表示している同じ製番
			var displayedPartsNumsWithKeys = searchs.ToDictionary(x => x.KeyNum, x => new
			{
				PartsNum = x.SearchNum,
				Keys = GroupingPartsNumDataList.Keys.Where(y => y.PlainPartsNum == x.KeyNum).ToList()
			});
			// Keeps only parts numbers that already have rows on screen.
			displayedPartsNumsWithKeys = displayedPartsNumsWithKeys.Where(x => x.Value.Keys.Any()).ToDictionary();

			if (displayedPartsNumsWithKeys.Any())
			{
				// One line per such parts number, with the count of its existing rows.
				var s = displayedPartsNumsWithKeys.JoinStr("\n", x => string.Format(ResStr(7), x.Value.PartsNum) + string.Format(ResStr(13), x.Value.Keys.Count));
				if (MsgBox.Show(string.Format(ResStr(14), s), ResStr(9), MsgBoxButtons.OkCancel).IsOk().Not()) { return; }
			}

			// 集計前の行の作成
			var newData = GroupingPartsNumData.PrepareDataBeforeAggregate(
				searchs,
				GroupingPartsNumDataList.Count,
				DisplayableMcs.ToList(x => x.McId)
			);

			// 同じ製番が入っていたら削除して(該当は置き換えるので)、新規追加してドローする
			newData.Keys.ToList().ForEach(x =>
			{
				// Existing rows for the same plain parts number are removed so the new rows
				// replace them.
				if (displayedPartsNumsWithKeys.TryGetValue(x.PlainPartsNum, out var v)) { v.Keys.ForEach(y => GroupingPartsNumDataList.Remove(y)); }
			});
			GroupingPartsNumDataList = GroupingPartsNumDataList.Concat(newData).ToDictionary();
			Form.Draw(false);

			// 未処理加算
			PartsNumQueue.EnqueueRange(searchs);
		}

		// 検索対象の製番を準備（重複と処理待ちのものを除外）
		private List<SearchPartsNums> PrepareSearchNums(List<PartsNums> selected)
		{
			// Skips blank keys, groups the rest by KeyNum and keeps the entry with the latest
			// UpdateDate for each key.
			var path = selected
				.ToList(SearchPartsNums.Create)
				.Where(x => x.KeyNum.IsNullOrWhiteSpace().Not())
				.Aggregate(
					new Dictionary<string, List<SearchPartsNums>>(),
					(dict, x) => { dict.GetOrAdd(x.KeyNum, new List<SearchPartsNums>()).Add(x); return dict; }
				)
				.Values
				.ToList(x => x.OrderByDescending(y => y.UpdateDate).First());

			// A snapshot of the queue; any number already waiting there is dropped so it is not
			// searched twice.
			var partsNumQueue = PartsNumQueue.ToList();
			return path
				.Where(x => partsNumQueue.Any(y => y.PartsNum.ToPlainPartsNum() == x.KeyNum).Not())
				.ToList();
		}

		/// <summary>
		/// 追加した工番をAzureDBから検索か、集計するワーカースレッドを再始動
		/// </summary>
		public void ResetUpdateWork()
		{
			// The old queue is cleared, and a new one is made before the new worker starts,
			// because that worker captures the queue reference when it begins.
			PartsNumQueue.Clear();
			PartsNumQueue = new ThreadSafeQueue<SearchPartsNums>();
			UpdateWork.CancelAndWait(300.MSec());
			UpdateWork = new AsyncWork();
			UpdateWork.Start(DoWorkForSearchAndUpdatePartsNum);
		}

		/// <summary>
		/// 追加した工番をAzureDBから検索するワーカースレッドの処理本体
		/// </summary>
		private void DoWorkForSearchAndUpdatePartsNum()
		{
			// Captures its own work and queue, so replacements made by ResetUpdateWork do not
			// redirect this loop; the loop ends when this work is cancelled.
			var work = UpdateWork;
			var thisQueue = PartsNumQueue;
			while (work.CancellationPending.Not())
			{
				try
				{
					// With an empty queue the loop polls, sleeping 10 ms in finally on each pass.
					if (thisQueue.Count <= 0) { continue; }
					// Only peeks; the item stays queued until it is dequeued under the lock, so a
					// cancel before that point leaves it in the queue.
					var partsNum = thisQueue.ToList().FirstOrDefault();
					if (partsNum == null) { break; }
					if (work.CancellationPending) { break; }

					// AzureDBから検索
					(bool succ, List<GroupingPartsNumData> res) = SearchAndAggregateOneData(partsNum);
					// Both return paths of SearchAndAggregateOneData give at least one row.
					if (res.Any().Not()) { continue; }

					if (work.CancellationPending) { break; }
					Lock(() =>
					{
						thisQueue.TryDequeue(out var _);
						// Rows are looked up and removed under a key made from the plain parts
						// number and an empty second part.
						var key = new GroupingPartsNumDataKey(partsNum.KeyNum, "");

						// SQLサーバのものを採用
						// ・データがAzureで参照できないとき、AzureDBでGroupingPartsNumDataを再取得できないので
						if (succ.Not())
						{
							// On failure the existing row takes the error values and stays
							// visible, and DbLastUpdateDate is stored so RetryAddOnePartsNum can
							// rebuild the search.
							if (GroupingPartsNumDataList.TryGetValue(key, out var d).Not()) { return; } // 表示中の製番データがなかったとき
							d.CopyFrom(res.First()); // 背景色をエラー色に変更するため値を変更する
							d.VisibleGraph = true;
							d.DbLastUpdateDate = partsNum.UpdateDate;
							Form.Draw(d);
							return;
						}

						// AzureDBのものを採用
						GroupingPartsNumDataList.Remove(key);

						// 色割り当て
						var assignableColorIndexes = GetAssignableColorIndexes(res.Count);
						res.ForEach(x => { x.VisibleGraph = true; x.SetGraphColor(assignableColorIndexes.Pop()); });

						// ドローする
						GroupingPartsNumDataList = GroupingPartsNumDataList.Concat(res.ToDictionary(x => x.Key, x => x)).ToDictionary();
						Form.Draw(false);
					});
				}
				finally
				{
					Thread.Sleep(10);
				}
			}
		}

		// 色割り当て
		private List<int> GetAssignableColorIndexes(int requiredCount)
		{
			// A negative index means no color is assigned.
			var assignedIndexes = GroupingPartsNumDataList.Values.Where(x => x.GraphColorIndex >= 0).ToList(x => x.GraphColorIndex);
			return
				(assignedIndexes.Count + requiredCount).Times()
				.Where(x => assignedIndexes.Contains(x).Not())
				.Take(requiredCount)
				.ToList();
		}

		// AzureDBから検索 for AsyncWork
		private (bool succ, List<GroupingPartsNumData> res) SearchAndAggregateOneData(SearchPartsNums partsNum)
		{
			// The search window runs from one month before the update date (or now, if the date is
			// unset) up to that date, in whole days.
			var dt = partsNum.UpdateDate.IsDefault() ? System.DateTime.Now : partsNum.UpdateDate;
			var condition = new ProcessEndSearchCondition()
			{
				WorkPartsNoFilterEnabled = true,
				SelectedWorkPartsNoList = new List<string>() { partsNum.SearchNum },
				FromDate = dt.AddMonths(-1).Date,
				ToDate = dt.Date,
			};
			// The machine list is read from DisplayableMcs on the worker thread each time this
			// runs.
			var mcIds = DisplayableMcs.ToList(x => x.McId);

			var res = new SearchResult<IProcessEnd>();
			// When ExceptionResult reports false, the result is a single error row carrying the
			// message.
			if (Skin.ExceptionResult(() => res = Program.Viewer.Service.SearchDwhProcessEnd(condition, int.MaxValue, 0)).Not())
			{
				return err(ResStr(10));
			}
			var datas = new Dictionary<GroupingPartsNumDataKey, GroupingPartsNumData>();
			if (Skin.ExceptionResult(() => datas = GroupingPartsNumData.Aggregate(res.ResultList.Cast<ProcessEnd>().ToList(), mcIds, false)).Not())
			{
				return err(ResStr(11));
			}

			// 製番単一の集計を抽出(assert(個数==1))
			datas = datas.Where(x => x.Key.PlainPartsNum == partsNum.KeyNum).ToDictionary();
			if (datas.Any().Not())
			{
				return err(ResStr(12));
			}

			// aggregate成功
			return (true, datas.ToList(x => x.Value));

			// err
			(bool succ, List<GroupingPartsNumData> res) err(string errDetail)
				=> (false, new List<GroupingPartsNumData>() { GroupingPartsNumData.Err(mcIds, errDetail)});
		}

		/// <summary>
		/// 失敗したときの再試行機能
		/// </summary>
		public void RetryAddOnePartsNum(GroupingPartsNumData data, Action drawData)
		{
			// Rebuilt from the row, using the DB update date stored when the search failed.
			var obj = SearchPartsNums.Create(new PartsNums() { PartsNum = data.PartsNum, PartsName = data.PartsName, UpdateDate = data.DbLastUpdateDate });
			// The row is reset to its state before aggregation and redrawn, then queued so the
			// worker searches it again.
			data.CopyFrom(GroupingPartsNumData.BeforeAggregate(DisplayableMcs.ToList(x => x.McId)));
			drawData();
			PartsNumQueue.Enqueue(obj);
		}

		/// <summary>
		/// データグリッドビュー（表示されている機番リスト）のフィルタリング
		/// </summary>
		public bool SelectVisibleMcs()
		{
			var dlg = new KmListSelectForm<MachineInfo>();
			dlg.Values = DisplayableMcs;
			dlg.ValueNameSelector = x => x.McStr(",");
			dlg.MultiSelect = true;
			dlg.SetSelectedValues(VisibleMcs);
			if (dlg.ShowDialogAndDispose(Form).IsOk().Not()) { return false; }

			var selected = dlg.GetSelectedValues().ToList(x => x.McId);
			// Each known machine becomes visible only if it was selected; ids missing from
			// McVisibles are never added.
			McVisibles.ToList(x => x.Key).ForEach(x => McVisibles[x] = selected.Any(x));
			return true;
		}

		/// <summary>
		/// キューを操作するメソッドを排他制御する for AsyncWork
		/// </summary>
		/// <param name="action"></param>
		public void Lock(Action action) { lock (LockObj) { action(); } }
		/// <summary>
		/// Uses the same LockObj as the Action overload, so both serialize with the worker's
		/// updates.
		/// </summary>
		public T Lock<T>(Func<T> func) { lock (LockObj) { return func(); } }

		/// <summary>
		/// グラフの線色/バー色
		/// </summary>
		public static Color GetMcColor() => GetGraphColor(0);
		/// <summary>
		/// Shifted by one because graph color 0 is used for machines.
		/// </summary>
		public static Color GetPartsNumColor(int index) => GetGraphColor(index + 1);

		/// <summary>
		/// Resource strings are looked up by this class name and a number.
		/// </summary>
		private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(MachineToolsGroupingSeq), no);
	}
}
