/*
 * Runs a production plan editing window for one machine and date range. The constructor fills the
 * search config from the plugin's saved search settings, snapped to Sunday and Saturday bounds
 * around the current month, and the form calls back into the public methods. StartEditing opens a
 * server session and loads the plans, and it keeps SrcPlans as the last loaded or saved copy so
 * that unsaved changes can be detected. It also starts a background fetch of process records,
 * which export and process selection wait on. EndEditing closes the session and clears the plans,
 * a timer keeps the session alive while the window is open, and closing the window writes the
 * config back to the plugin settings.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;

using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
using EvlaTix.KMLib.Forms;

using GalleVio;
using GalleVio.ProductionPlans;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.AzureDb;

namespace EvlaTix.ProductionPlanPlugin
{
	using ProductionPlanNoIndex = Int32;

	class ProductionPlanSeq
	{
		#region 変数

		private ProductionPlanForm Form { get; }

		public ProductionPlanSearchConfig Config { get; } = new ProductionPlanSearchConfig();
		public ProductionPlanList Plans { get; } = new ProductionPlanList();
		private ProductionPlanList SrcPlans { get; } = new ProductionPlanList();
		/// <summary>
		/// Mcs is used to check a machine id read from Excel and to resolve the config's machine,
		/// while MyCompanyMcs only decides whether the loaded plans are read-only.
		/// </summary>
		public List<MachineInfo> Mcs { get; }
		private List<MachineInfo> MyCompanyMcs { get; }
		private List<PipeProcessInfo> ProcessInfos { get; set; } = new List<PipeProcessInfo>();
		public bool DetailVisible { get; set; }
		public ProductionPlanNoIndex SelectedPlanIndex { get; set; }
		/// <summary>
		/// A default value means no editing session is open, and DoWork, AddPlan and EndEditing
		/// then do nothing.
		/// </summary>
		private RemoteSessionId SessionId { get; set; }
		private TimerWork Work { get; set; }
		public bool PlanIsReadOnly { get; private set; }
		private Task ProcessInfosGetTask { get; set; }

		#endregion

		#region 初期化

		public ProductionPlanSeq()
		{
			Mcs = Program.Viewer.MachineInfos.ToList();
			MyCompanyMcs = Program.Viewer.GetMachineInfos(true).ToList();

			Config.CopyFrom(ViewerPlugin.Config.Search);
			Config.DateMin = DateTime.Now.Date.ToFirstDayOfMonth().ToSunday();
			Config.DateMax = DateTime.Now.Date.ToLastDayOfMonth().ToSaturday();

			Form = new ProductionPlanForm(this);
		}

		#endregion

		#region イベント処理

		public void Show() {
			Program.Viewer.AddChildForm(Form);
			Form.FormClosing += Form_FormClosing;
			Form.FormClosed += Form_FormClosed;
			// The timer is cancelled in Form_FormClosed, and DoWork skips the call while no
			// session is open.
			Work = new TimerWork(5.Minute(), false, DoWork); /// 5分ごとにセッションの生存時間を延長する。
		}

		private void DoWork() {
			if (!SessionId.IsDefault) {
				Program.Viewer.Service.RecoverSessionLife(SessionId);
			}
		}

		private void Form_FormClosing(object sender, FormClosingEventArgs e) {
			// If the user declines to discard unsaved changes, EndEditing throws through
			// Program.ThrowCancel, so Draw is not reached.
			EndEditing();
			Form.Draw(); /// 編集中の計画の明細行をクリアする。
		}

		private void Form_FormClosed(object sender, FormClosedEventArgs e) {
			// Waits at most 3 seconds for a running session refresh before the config is copied
			// back.
			Work.CancelAndWait(3.Sec());
			// Saves the current search so that the next window starts from it, because the
			// constructor copies from the same settings.
			ViewerPlugin.Config.Search.CopyFrom(Config);
			Form.FormClosing -= Form_FormClosing;
			Form.FormClosed -= Form_FormClosed;
		}

		public void Show(string mcId) {
			Config.McId = mcId;
			// Normalises the preset machine id and the selected index before the form is shown.
			Validate();
			Show();
		}

		#endregion

		#region 編集開始

		public void StartEditing() {
			StartEditing(Config);
		}

		/// <summary>
		/// 編集開始時、正常に終了出来なかった場合は編集は開始されない。windows formの状態は変化する
		/// </summary>
		/// <param name="config"></param>
		private void StartEditing(ProductionPlanSearchConfig config) {
			// Runs before EndEditing, so a rejected or cancelled config leaves the current session
			// open; it may move the dates after the user confirms.
			config.ValidateAll();
			EndEditing();
			Skin.Progress(ResStr(5), () => {
				var result = Program.Viewer.Service.BeginProductionPlanEditing(config);
				// On a lock error the exception is thrown inside the progress call, before Plans
				// or SessionId are replaced.
				if (result.IsErrorByLocked) {
					Program.ThrowException(ResStr(1));
				}
				Plans.CopyFrom(result.Plans);
				SessionId = result.SessionId;
				Plans.Validate();
				RefreshReadOnly();
			});
			// This snapshot is the baseline that ConfirmCancel compares against when editing ends.
			SrcPlans.CopyFrom(Plans);
			// Readers see this empty list until the background fetch assigns its finished result.
			ProcessInfos = new List<PipeProcessInfo>();
			ProcessInfosGetTask = Skin.Async(delegate {
				/// 過去１年分のプロセス情報をDWHから検索
				var condition = new ProcessEndSearchCondition();
				condition.McIdFilterEnabled = true;
				condition.SelectedMcIdList = new List<string>() { config.McId };
				// Searches records from one year ago up to now, for the edited machine only.
				condition.FromDate = TimeSpanMixIn.Ago(IntMixIn.Year(1));
				condition.ToDate = DateTime.Now;
				var source = Program.Viewer.Service.SearchDwhProcessList(condition);
				// プロセスキー順にソート
				source.Sort((x, y) => string.Compare(x.ProcessKey, y.ProcessKey, StringComparison.Ordinal));
				// 全ての項目名が空のものを除去
				source.RemoveAll(x => StringMixIn.IsNullOrEmpty(x.PartsName) && StringMixIn.IsNullOrEmpty(x.PartsNum) && StringMixIn.IsNullOrEmpty(x.ProcessName));
				ProcessInfos = source;
			});
		}

		/// <summary>
		/// 編集終了、windows formの状態は変更しない
		/// </summary>
		private void EndEditing() {
			// With no open session there is nothing to close and nothing to confirm.
			if (SessionId.IsDefault) {
				return;
			}
			// Read-only plans skip the prompt because they cannot be changed; declining aborts the
			// calling operation through ThrowCancel.
			if (!PlanIsReadOnly && !Plans.ConfirmCancel(SrcPlans)) {
				Program.ThrowCancel();
			}
			Skin.Progress(ResStr(6), () => {
				Program.Viewer.Service.EndSession(SessionId);
				// The id is reset only after EndSession returns, so a failed call leaves the
				// session marked as open.
				SessionId = default(RemoteSessionId);
			});
			Plans.Clear();
			RefreshReadOnly();
			// Keeps SrcPlans equal to the now empty Plans, so a later comparison finds no
			// differences.
			SrcPlans.CopyFrom(Plans);
		}

		#endregion

		#region Table編集

		public void AddPlan() {
			if (SessionId.IsDefault) {
				return;
			}
			Skin.Progress(ResStr(7), () => {
				var item = new ProductionPlan();
				// The server issues the id within the current session, based on today's date.
				item.Id = Program.Viewer.Service.CreateProductionPlanId(SessionId, DateTime.Now.Date);
				Plans.Items.Add(item);
				Plans.Validate();
			});
		}

		public void DeletePlan() {
			if (!SelectedPlanIndexValid) {
				MsgBox.Show(ResStr(2));
				return;
			}
			var src = Plans[SelectedPlanIndex];
			if (MsgBox.Show(string.Format(ResStr(3), src.Id), Program.Name, MsgBoxButtons.OKCancel).IsCancel()) {
				return;
			}
			// Removes the plan only locally; it reaches the server when UpdatePlans runs.
			Plans.Items.RemoveAt(SelectedPlanIndex);
			Plans.Validate();
		}

		#endregion

		#region 保存・取消

		public void UpdatePlans() {
			Skin.Progress(ResStr(8), () => {
				Program.Viewer.Service.UpdateProductionPlans(SessionId, Plans);
				SrcPlans.CopyFrom(Plans);
				// Adopting the saved plans' config makes the restart reload the same machine and
				// range.
				Config.CopyFrom(Plans.Config);
				// SrcPlans was just set equal to Plans, so the EndEditing inside StartEditing
				// compares identical lists.
				StartEditing();/// 保存後は編集モードを継続する。
				Toast.Show(ResStr(4));
			});
		}

		public void CancelPlans() {
			// Reloads with a clone of the plans' config, so ValidateAll adjusts the copy;
			// EndEditing first asks before discarding edits.
			StartEditing(Plans.Config.CloneAndCast());
		}

		#endregion

		#region 動作補助

		public void Validate() {
			Config.Validate();
			Plans.Validate();
			// Recomputed against the current plan indexes, so a removed plan does not leave the
			// selection outside the list.
			SelectedPlanIndex = Plans.Items.Indexes().ToList().ValidateValue(SelectedPlanIndex);
		}

		public bool SelectedPlanIndexValid {
			get {
				return Plans.Items.ContainsIndex(SelectedPlanIndex);
			}
		}

		#endregion

		#region Excelのインポート・エクスポート

		public void ImportExcel(IWin32Window owner) {
			EndEditing(); /// 編集中の計画を一旦キャンセルして。
			try {

				/// Excelからの読み込み
				var excelPlans = new ProductionPlanExcel().Read(owner);
				if (excelPlans == null) {
					/// ユーザが中断した場合はnull
					return;
				}
				// A file for a machine this viewer does not list is rejected before any session is
				// opened.
				if (!Mcs.Any(x => x.McId.EqualsIgnoreCase(excelPlans.McId))) {
					Program.ThrowException(string.Format(ResStr(9), excelPlans.McId));
				}

				/// 入力読み取り
				Config.CopyFrom(excelPlans.Config);
				Config.Validate();
				StartEditing(); /// 編集再開

				/// マージ
				var newPlans = new ProductionPlanList();
				// The merge works on a copy, so Plans stays as loaded until the user has
				// confirmed.
				newPlans.CopyFrom(Plans);
				newPlans.Config.CopyFrom(excelPlans.Config);
				var excelUpdId = new List<string>();
				foreach (var xPlan in excelPlans.Items) {
					// Rows marked "[NEW]" get a fresh server id and are appended to the list.
					if (xPlan.Id.NearlyEquals("[NEW]")) {
						xPlan.Id = Program.Viewer.Service.CreateProductionPlanId(SessionId, DateTime.Now.Date);
						newPlans.Items.Add(xPlan);
						continue;
					}
					// Any other id must match a loaded plan, and an unknown id aborts the whole
					// import.
					var now = newPlans[xPlan.Id];
					if (now == null) {
						Program.ThrowException(string.Format(ResStr(10), xPlan.Id, "[NEW]"));
					}
					excelUpdId.Add(xPlan.Id);
					now.CopyFrom(xPlan);
				}

				/// 未来計画においてExcel側で変更された行が、サーバ側でも変更されているかを確認して警告する。
				///※ サーバ側においてタイムアウトにより情報が壊れる事を防ぐ為
				if (excelUpdId.Any() && MsgBox.Show(ResStr(11) + excelUpdId.JoinStr("\n"), Program.Name, MsgBoxButtons.OKCancel).IsNotOk()) {
					Program.ThrowCancel();
				}

				/// 画面へ反映
				Plans.CopyFrom(newPlans);
				Plans.Validate();
				RefreshReadOnly();
			} catch {
				EndEditing();
				throw;
			}
		}

		private void RefreshReadOnly() {
			// Example: loaded plans for machine M1, with M1 missing from MyCompanyMcs, give a
			// read-only result; invalid plans are never read-only.
			PlanIsReadOnly = Plans.Valid && !MyCompanyMcs.Any(x =>x.McId.EqualsIgnoreCase( Plans.McId));
		}

		public void ExportExcel(Control owner) {
			WaitProcessInfosGetTask(); // プロセス情報が読込まれ終わるまで待機する
			// GetMc returns a blank MachineInfo when the machine id is not found.
			new ProductionPlanExcel().Write(owner, Plans, Plans.Config.GetMc(this), ProcessInfos);
		}

		#endregion

		#region Mergeフォーム

		public void SelectProcessInfo(ProductionPlan plan) {
			WaitProcessInfosGetTask(); // プロセス情報が読込まれ終わるまで待機する
			var selectForm = new KmSelectForm<PipeProcessInfo>();
			selectForm.SetItems(ProcessInfos, x => x.ProcessKey);
			// Cancelling leaves the plan unchanged.
			if (selectForm.ShowDialogAndDispose(Form).IsCancel()) {
				return;
			}
			plan.ClearAutoProcessAndStopInPrgMinute();
			plan.PartsName = selectForm.SelectedValue.PartsName;
			plan.PartsNo = selectForm.SelectedValue.PartsNum;
			plan.ProcessName = selectForm.SelectedValue.ProcessName;
		}

		private void WaitProcessInfosGetTask() {
			if (ProcessInfosGetTask != null) {
				Skin.Progress(ResStr(12), () => {
					// Waits at most 20 seconds; if the fetch is still running, callers go on with
					// the empty list, and a faulted task makes Wait throw.
					return ProcessInfosGetTask.Wait(20.Sec());
				});
			}
		}

		#endregion

		#region Utility

		private static string ResStr(int no) {
			return ViewerPlugin.ResStr.Get(
				"ProductionPlanSeq",
				no
			);
		}

		#endregion
	}

	static class ProductionPlanSearchConfigMixIn
	{
		#region 検証

		/// <summary>
		/// Requires a machine id, and moves DateMin to a Sunday after the user confirms. DateMax
		/// must then be the Saturday that ends week 1 to 8 of the range. Example: a DateMax 10 days
		/// after DateMin is not allowed, so it becomes DateMin plus 13 days; anything beyond 55
		/// days becomes the last choice.
		/// </summary>
		public static void ValidateAll(this ProductionPlanSearchConfig config) {
			config.Validate();

			if (config.McId.IsNullOrWhiteSpace()) {
				Program.ThrowException(ResStr(1));
			}

			/// 検索日時を調整する
			/// 調整後の最大日が仕様を満たしていない時は、次週の土曜日を使用する。
			if (config.DateMin.DayOfWeek != DayOfWeek.Sunday) {
				var temp = config.DateMin.ToSunday();
				if (MsgBox.ShowTopMost(string.Format(ResStr(2), temp.ToYYYYMMDD()), Program.Name, MsgBoxButtons.OKCancel).IsCancel()) {
					Program.ThrowCancel();
				}
				config.DateMin = temp;
			}
			var valid = new List<DateTime>();
			foreach (int i in Enumerable.Range(1, 8)) {
				// For i from 1 to 8 the offsets are 6, 13 and so on up to 55 days.
				valid.Add(config.DateMin + (i * 7 - 1).Day());
			}
			if (!valid.Contains(config.DateMax)) {
				var temp = valid.FirstOrDefault(x => x >= config.DateMax, valid.Last());
				if (MsgBox.ShowTopMost(string.Format(ResStr(3), temp.ToYYYYMMDD()), Program.Name, MsgBoxButtons.OKCancel).IsCancel()) {
					Program.ThrowCancel();
				}
				config.DateMax = temp;
			}
		}

		#endregion

		#region

		public static MachineInfo GetMc(this ProductionPlanSearchConfig config, ProductionPlanSeq seq) {
			// Falls back to a new blank MachineInfo, so callers never receive null.
			return seq.Mcs.FirstOrDefault(x => x.McId.EqualsIgnoreCase(config.McId), new MachineInfo());
		}

		public static void SetMc(this ProductionPlanSearchConfig config, MachineInfo mc) {
			// A null machine sets an empty id, which ValidateAll rejects.
			config.McId = mc?.McId ?? "";
		}

		#endregion

		#region Utility

		private static string ResStr(int no) {
			return ViewerPlugin.ResStr.Get(
				"ProductionPlanSearchConfig",
				no
			);
		}

		#endregion
	}
}
