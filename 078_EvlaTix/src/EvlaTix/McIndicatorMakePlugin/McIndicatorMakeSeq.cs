/*
 * Drives the machine-indicator maintenance screen: it owns the form, loads the machine list and
 * access rights, searches indicators through the viewer's service and tracks a View/Edit mode. A
 * search fills SrcInfos, a cloned EditedInfos and a cache of detail configs keyed by indicator id
 * that is filled on demand; Copy, Delete, Add and Update keep these in step with the database.
 * Editing works on the SrcConfig/EditedConfig pair: StartEdit fills both, the form edits
 * EditedConfig, and CancelEdit or CompleteEdit reset both and return to View. Update and Delete
 * resolve update conflicts by offering one forced retry. The rest loads cut-result trends or
 * sensor data types for the edit step controls.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Enums;
using EvlaTix.KMLib.McIndicators;
using EvlaTix.KMLib.Operation;
using EvlaTix.KMLib.Plugin;
using EvlaTix.KMLib.ShareConfigs;
using EvlaTix.KMLib.Work;
using EvlaTix.KMVL;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMVL.ChipFragmentationPrgs;
using StepCtrlBase = EvlaTix.McIndicatorMakePlugin.Ctrls.StepCtrlBase;
using EvlaTix.McIndicatorMakePlugin.Ctrls;
using EvlaTix.McIndicatorMakePlugin.Forms;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.McIndicators;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using static Ralvero.Common.Data.BoolMixIn;

namespace EvlaTix.McIndicatorMakePlugin
{
	/// <summary>
	/// 稼働状況指標専用の要求処理を管理するクラスです。
	/// </summary>
	public class McIndicatorMakeSeq
	{
		#region Properties

		/// <summary>
		/// 稼働状況指標画面です。
		/// </summary>
		McIndicatorMakeForm Form { get; }

		/// <summary>
		/// 画面のモードを取得します。
		/// </summary>
		public Mode Mode { get; private set; }

		/// <summary>
		/// アクセス可能機械リストを取得します。
		/// </summary>
		public List<MachineInfo> AccesableMcs =>
			Mcs
				.Where(x => FullAccessMcIds.Contains(x.McId))
				.ToList();

		/// <summary>
		/// 選択した機械リストを取得します。
		/// </summary>
		public List<MachineInfo> SelectedMcs =>
			Mcs
				.Where(x => Config.SearchCondition.SelectedMcIdList.Contains(x.McId))
				.ToList();

		/// <summary>
		/// 検索条件を取得します。
		/// </summary>
		public Config Config { get; } = new Config();

		/// <summary>
		/// 検索時の条件を取得します。
		/// </summary>
		public McIndicatorInfoSearchCondition CurrentCondition { get; } = new McIndicatorInfoSearchCondition();

		/// <summary>
		/// 機械リストを取得します。
		/// </summary>
		public List<MachineInfo> Mcs { get; private set; } = new List<MachineInfo>();

		/// <summary>
		/// 機械辞書を取得します。
		/// </summary>
		Dictionary<string, MachineInfo> McDic { get; set; } = new Dictionary<string, MachineInfo>();

		/// <summary>
		/// フルアクセス権を有する機械リストを取得します。
		/// </summary>
		public List<string> FullAccessMcIds { get; private set; } = new List<string>();

		/// <summary>
		/// 元の稼働状況指標リストを取得します。
		/// </summary>
		public List<McIndicatorInfo> SrcInfos { get; private set; } = new List<McIndicatorInfo>();

		/// <summary>
		/// 設定した稼働状況指標リストを取得します。
		/// </summary>
		public List<McIndicatorInfo> EditedInfos { get; private set; } = new List<McIndicatorInfo>();

		/// <summary>
		/// 元の稼働状況指標詳細設定リストを取得します。
		/// </summary>
		public Dictionary<string, McIndicatorManageConfig> SrcManageConfigs { get; private set; } = new Dictionary<string, McIndicatorManageConfig>();

		/// <summary>
		/// 元の稼働状況指標詳細設定を取得します。
		/// </summary>
		public McIndicatorManageConfig SrcConfig { get; } = new McIndicatorManageConfig();

		/// <summary>
		/// 設定した稼働状況指標詳細設定を取得します。
		/// </summary>
		public McIndicatorManageConfig EditedConfig { get; } = new McIndicatorManageConfig();

		/// <summary>
		/// プロット色設定リストを取得します。
		/// </summary>
		public List<CutResultGraphDisplayItem> GraphItems { get; } = new List<CutResultGraphDisplayItem>();

		/// <summary>
		/// プロット「サンプラーデータ」名称一覧を取得します。
		/// </summary>
		public Dictionary<CutResultTrendType, string> CurrentSensorDataTypes { get; private set; } = new Dictionary<CutResultTrendType, string>();

		/// <summary>
		/// 切削データを取得します。
		/// </summary>
		public CutResult CurrentResult { get; private set; }

		/// <summary>
		/// 機械情報を取得します。
		/// </summary>
		public MachineInfo CurrentMcInfo { get; private set; }

		/// <summary>
		/// 機械情報の存在チェックを行います。
		/// </summary>
		/// <param name="mcId">機械ID</param>
		/// <returns>機械情報</returns>
		public MachineInfo? GetMcInfo(string mcId) =>
			McDic.ValueOrDefault(mcId);

		/// <summary>
		/// 設定した機械情報を取得します。
		/// </summary>
		public MachineInfo EditedConfigMcInfo =>
			GetMcInfo(EditedConfig.McId)?.CloneAndCast<MachineInfo>() ?? new MachineInfo();

		/// <summary>
		/// 稼働状況指標画面の表示用リストを取得します。
		/// </summary>
		public SortableBindingList<McIndicatorInfoColumns> InfoTableRows => new SortableBindingList<McIndicatorInfoColumns>(
			SrcInfos.ToList(McIndicatorInfoColumns.Convert)
		);

		/// <summary>
		/// 新規登録を判断します。
		/// </summary>
		public bool IsNewConfig => Not(SrcManageConfigs.ContainsKey(SrcConfig.IndicatorId));

		#endregion

		#region Methods

		/// <summary>
		/// インスタンスを初期化します。
		/// </summary>
		public McIndicatorMakeSeq()
		{
			// The form is built once and given this instance, so it reads this object's state;
			// ShowForm must run first to load machines and the search condition.
			Form = new McIndicatorMakeForm(this);
		}

		/// <summary>
		/// 稼働状況指標画面を表示します。
		/// </summary>
		public void ShowForm()
		{
			// 画面表示
			Skin.Progress(ResStr(1), () =>
			{
				(Mcs, FullAccessMcIds) = EvlaTix.ViewerPluginBase.Program.Viewer.DbManager.GetAllMcInfosAndFullAccessMcIds(true, false);
				// McDic indexes Mcs by McId for GetMcInfo; ToDictionary throws ArgumentException
				// if two machines share an McId.
				McDic = Mcs.ToDictionary(x => x.McId, x => x);
			});
			// The plugin-wide config is validated before it is copied into the local Config, which
			// the form edits. Form_FormClosed copies it back.
			ViewerPlugin.Config.Validate();
			Config.CopyFrom(ViewerPlugin.Config);
			// CurrentCondition starts equal to the stored search condition. After that it is
			// refreshed only by a successful search.
			CurrentCondition.CopyFrom(Config.SearchCondition);
			Form.FormClosing += Form_FormClosing;
			Form.FormClosed += Form_FormClosed;
			EvlaTix.ViewerPluginBase.Program.Viewer.AddChildForm(Form);
		}
		/// <summary>
		/// Only user-initiated closes are questioned. The close goes ahead outside Edit mode, when
		/// EditedConfig still equals SrcConfig, or when the user confirms with OK.
		/// </summary>
		void Form_FormClosing(object sender, FormClosingEventArgs e)
		{
			if (e.CloseReason != CloseReason.UserClosing)
				return;

			// 稼働状況指標の詳細設定変更をチェックを行います。
			if (Mode != Mode.Edit)
				return;

			// 設定変更無しの場合
			if (SrcConfig.Equals(EditedConfig))
				return;

			// 設定変更中の場合、確認メッセージを表示する。
			if (MsgBox.Show(ResStr(2), ResStr(3), MsgBoxButtons.OKCancel).IsOk())
				return;

			// Cancelling the close keeps the unsaved edit on screen.
			e.Cancel = true;
		}
		void Form_FormClosed(object sender, FormClosedEventArgs e)
		{
			// Detaches itself and writes the local Config back to the plugin config, so the next
			// ShowForm starts from the last search condition.
			Form.FormClosed -= Form_FormClosed;
			ViewerPlugin.Config.CopyFrom(Config);
		}

		/// <summary>
		/// 検索条件による稼働状況指標の検索および表示用データを作成します。
		/// </summary>
		/// <param name="cancelable">キャンセル可能フラグ</param>
		/// <returns>成否フラグ</returns>
		public bool SearchInfosAndPrepareDisplayData(bool cancelable)
		{
			// 編集中
			if (Mode == Mode.Edit)
				return false;

			// 機械選択リストの確認
			if (Config.SearchCondition.SelectedMcIdList.IsNullOrEmpty())
				return false;

			// 引数の初期化
			var infos = new List<McIndicatorInfo>();
			// 稼働状況指標を検索する。
			EvlaTix.ViewerPluginBase.Program.Viewer.Service.CancelableProgress(ResStr(4), () =>
			{
				// Refused (false) while editing or when no machine is selected; in those cases the
				// previous results stay untouched.
				infos = EvlaTix.ViewerPluginBase.Program.Viewer.Service.SearchMcIndicatorInfos(Config.SearchCondition);
				infos.Sort((x, y) =>
				{
					// Orders by McId ascending, then newest UpdateDate first within a machine,
					// because y is compared to x. Example: A@10:00, A@12:00, B@09:00 becomes
					// A@12:00, A@10:00, B@09:00.
					int temp = x.McId.CompareTo(y.McId);
					if (temp != 0) return temp;
					return y.UpdateDate.CompareTo(x.UpdateDate);
				});
			});

			// Only the first indicator in sorted order has its detail config loaded here.
			// GetManageConfig loads the others on demand and caches them. No results leave the
			// dictionary empty.
			var configs = new Dictionary<string, McIndicatorManageConfig>();
			Skin.Progress(ResStr(5), () =>
			{
				if (infos.IsNullOrEmpty())
					return;

				var info = infos.First();

				configs.Add(info.Id, info.GetConfig());
			});

			// 処理終了時の条件を設定する。
			CurrentCondition.CopyFrom(Config.SearchCondition);
			// 処理結果から、表示用のデータを作成する。
			SrcInfos = infos;
			// EditedInfos is built from each entry's Clone(), so its entries are different objects
			// from those in SrcInfos.
			EditedInfos = infos.ToList(x => x.Clone());
			SrcManageConfigs = configs;
			// A completed search always leaves the screen in View mode and returns true.
			Mode = Mode.View;
			return true;
		}

		/// <summary>
		/// 詳細設定を取得します。
		/// </summary>
		/// <param name="indicatorId">稼働状況指標ID</param>
		/// <returns>詳細設定</returns>
		public McIndicatorManageConfig? GetManageConfig(string indicatorId)
		{
			// A cached entry is returned directly; an entry holding null is treated as not cached.
			if (SrcManageConfigs.TryGetValue(indicatorId, out var config) && config != null)
				return config;

			// Returns null when the id is not among the searched indicators.
			var info = SrcInfos.FirstOrDefault(x => x.Id == indicatorId);
			if (info == null)
				return null;

			// Any failure while reading the config is reported through ThrowException with a
			// resource message instead of the original exception.
			var res = Skin.Progress(ResStr(6), () =>
			{
				try
				{
					return info.GetConfig();
				}
				catch (Exception)
				{
					EvlaTix.ViewerPluginBase.Program.ThrowException(ResStr(7));
					return null; // return文はいらないけれど、コンパイラエラーになるので入れいている
				}
			});
			// The loaded config is cached so later calls for the same id skip the database.
			SrcManageConfigs.Add(indicatorId, res);
			return res;
		}

		/// <summary>
		/// 指標をコピーして別IDの指標を生成します。
		/// </summary>
		/// <param name="indicatorId">指標ID</param>
		/// <returns>結果&新規ID</returns>
		public (bool, string) Copy(string indicatorId)
		{
			// Returns (false, "") when the id is unknown. Otherwise the clone gets a new id and a
			// name built from a resource template around the original name.
			var target = SrcInfos.FirstOrDefault(x => x.Id == indicatorId);
			if (target == null)
				return (false, "");
			var coppy = target.CloneWithNewId();
			coppy.SetName(ResStr(8).FormatStr(coppy.IndicatorName));
			Skin.Progress(ResStr(9), () =>
			{
				// The copy is stored in the database before the local lists change.
				EvlaTix.ViewerPluginBase.Program.Viewer.Service.AddMcIndicatorInfo(coppy);
			});
			// The copy is appended at the end, so the McId/UpdateDate order from the search is not
			// kept.
			SrcInfos.Add(coppy);
			EditedInfos.Add(coppy.Clone());

			return (true, coppy.Id);
		}
		/// <summary>
		/// 指標をデータベースから削除します。
		/// </summary>
		/// <param name="indicatorId">指標ID</param>
		/// <returns>成否</returns>
		public bool Delete(string indicatorId)
		{
			// An unknown id or a Cancel on the confirmation returns false without contacting the
			// database.
			var target = SrcInfos.FirstOrDefault(x => x.Id == indicatorId);
			if (target == null)
				return false;
			if (Not(MsgBox.Show(ResStr(10).FormatStr(target.IndicatorName), ResStr(11), MsgBoxButtons.OKCancel).IsOk()))
				return false;

			// 削除
			DeleteMcIndicatorInfoResult Delete(bool isForced = false)
			{
				// Sends the UpdateDate this client last saw together with the force flag, so the
				// service can tell whether the indicator changed since it was loaded.
				return Skin.Progress(ResStr(12), () => EvlaTix.ViewerPluginBase.Program.Viewer.Service.DeleteMcIndicatorInfo(new DeleteMcIndicatorInfoArgs()
				{
					TargetIndicatorId = indicatorId,
					IsForced = isForced,
					TargetUpdateTime = target.UpdateDate,
				}));
			}
			(bool, bool) CheckResult(DeleteMcIndicatorInfoResult res, bool retry = false)
			{
				// The tuple is (result, retryForced): Item1 becomes the return value and Item2
				// requests one forced delete. Success drops the indicator from SrcInfos, rebuilds
				// EditedInfos from clones and removes the cached config.
				Func<(bool, bool)> check = res.Err switch
				{
					DeleteMcIndicatorInfoErr.Success => () =>
					{
						SrcInfos = SrcInfos.Where(x => x.Id != indicatorId).ToList();
						EditedInfos = SrcInfos.ToList(x => x.Clone());
						SrcManageConfigs.Remove(indicatorId);
						return (true, false);
					},
					DeleteMcIndicatorInfoErr.Used => () =>
					{
						MsgBox.Show(ResStr(13), ResStr(14));
						return (false, false);
					},
					DeleteMcIndicatorInfoErr.NotFound => () =>
					{
						MsgBox.Show(ResStr(15), ResStr(16));
						return (false, false);
					},
					DeleteMcIndicatorInfoErr.Update => () =>
					{
						// A second conflict during the forced retry is raised as an exception. OK
						// asks for the forced delete. Cancel copies the database's latest values
						// into the local entry, and the result is true with nothing deleted.
						if (retry)
							EvlaTix.ViewerPluginBase.Program.ThrowException(new ArgumentOutOfRangeException());
						if (MsgBox.Show(ResStr(17), ResStr(18), MsgBoxButtons.OKCancel).IsOk())
							return (false, true);
						target.CopyFrom(res.DbLatestInfo);
						return (true, false);
					}
					,
					_ => () => throw new ArgumentOutOfRangeException()
				};
				return check();
			}
			// A result with Item2 false is returned as is. Otherwise exactly one forced call
			// follows. Example: conflict, user OK gives (false, true), then Delete(isForced: true)
			// succeeds and returns true.
			return CheckResult(Delete()) switch
			{
				(_, false) temp => temp.Item1,
				_ => CheckResult(Delete(isForced: true), retry: true).Item1,
			};
		}

		/// <summary>
		/// 稼働状況指標履歴を表示します。
		/// </summary>
		/// <param name="indicatorId">指標ID</param>
		public void ShowHistory(string indicatorId)
		{
			// Builds a history query limited to this indicator's machine and name, covering the
			// month up to today. AddMonths(-1) clamps the day to the previous month's length.
			var config = GetManageConfig(indicatorId);
			var condition = new McIndicatorDataSearchCondition();
			condition.Clear();
			condition.McIdFilterEnabled = true;
			condition.SelectedMcIdList = new List<string>() { config.McId };
			condition.IndicatorNameFilterEnabled = true;
			condition.IndicatorNameList = new List<string> { config.IndicatorName };
			condition.FromDate = DateTime.Today.AddMonths(-1);
			condition.ToDate = DateTime.Today;

			Skin.Progress(ResStr(19), () =>
			{
				EvlaTix.ViewerPluginBase.Program.Viewer.ShowMcIndicatorDataHistoryForm(condition);
			});
		}

		/// <summary>
		/// 稼働状況指標の編集状態を開始します。
		/// </summary>
		/// <param name="config">指標情報を</param>
		public void StartEdit(McIndicatorManageConfig config = null)
		{
			// A null config starts a new indicator from defaults. ConvertNewConfig runs only on
			// EditedConfig, so SrcConfig keeps the config exactly as passed in for the later
			// change comparison.
			Mode = Mode.Edit;
			SrcConfig.CopyFrom(config ?? new McIndicatorManageConfig());
			EditedConfig.CopyFrom(SrcConfig);
			EditedConfig.ConvertNewConfig();
		}

		/// <summary>
		/// 稼働状況指標の詳細設定の変更を中止します。
		/// </summary>
		/// <returns>結果</returns>
		public bool CancelEdit()
		{
			// 稼働状況指標の編集以外場合（二重防止）
			if (Mode != Mode.Edit)
				return false;

			// 設定変更中の場合、確認メッセージを表示する。
			if (Not(SrcConfig.Equals(EditedConfig)))
			{
				// IsNewConfig is true when SrcConfig.IndicatorId is not a key in SrcManageConfigs.
				// It picks the wording for a new versus an existing indicator.
				var isNew = IsNewConfig ? ResStr(20) : ResStr(21);

				if (Not(MsgBox.Show(ResStr(22).FormatStr(isNew), ResStr(23), MsgBoxButtons.OKCancel).IsOk()))
					return false;
			}

			// 編集モードから抜ける
			Mode = Mode.View;

			// Both configs are reset to defaults so they compare equal again, and closing the form
			// will not prompt.
			SrcConfig.CopyFrom(new McIndicatorManageConfig());
			EditedConfig.CopyFrom(SrcConfig);

			return true;
		}

		/// <summary>
		/// 稼働状況指標の編集状態を終了します。
		/// </summary>
		public void CompleteEdit()
		{
			// 稼働状況指標の編集以外場合（二重防止）
			if (Mode != Mode.Edit)
				return;

			// Does nothing outside Edit mode, so a repeated call is harmless.
			Mode = Mode.View;

			// The id is captured before the reset so Form.Draw can show the indicator that was
			// just edited.
			var indicatorId = SrcConfig.IndicatorId;
			SrcConfig.CopyFrom(new McIndicatorManageConfig());
			EditedConfig.CopyFrom(SrcConfig);

			// 画面表示
			Form.Draw(indicatorId);
		}

		#region 入力チェック

		/// <summary>
		/// データ稼働状況指標の対象設定をチェックします。
		/// </summary>
		/// <param name="editedConfig">設定値</param>
		public void CheckEditedDataConfig(McIndicatorManageConfig editedConfig)
		{
			// A blank trend name is reported with a label chosen by IsProcessData. Process-data
			// indicators also need at least one target span.
			if (editedConfig.TrendName.IsNullOrWhiteSpace())
			{
				var tempName = editedConfig.TargetType.IsProcessData() ? ResStr(24) : ResStr(25);
				EvlaTix.ViewerPluginBase.Program.ThrowException(ResStr(26).FormatStr(tempName));
			}
			if (editedConfig.TargetType == IndicatorTargetType.ProcessData)
			{
				if (editedConfig.TargetSpans.IsNullOrEmpty())
				{
					EvlaTix.ViewerPluginBase.Program.ThrowException(ResStr(27));
				}
			}
		}

		/// <summary>
		/// 共通の稼働状況指標の対象設定をチェックします。
		/// </summary>
		/// <param name="editedConfig">設定値</param>
		public void CheckEditedCommonConfig(McIndicatorManageConfig editedConfig)
		{
			// Order of checks: name, then at least one aggregate type, then a valid notification
			// config for each selected aggregate type.
			if (editedConfig.IndicatorName.IsNullOrWhiteSpace())
				EvlaTix.ViewerPluginBase.Program.ThrowException(ResStr(28));

			if (editedConfig.AggregateTypes.Count <= 0)
				EvlaTix.ViewerPluginBase.Program.ThrowException(ResStr(50));

			// 異常検知通知の設定をチェックする。
			foreach (var type in editedConfig.AggregateTypes)
			{
				if (Not(editedConfig.NotifyConfig[type].NotifyConfigIsValid()))
					EvlaTix.ViewerPluginBase.Program.ThrowException(ResStr(51));
			}

			// 除外設定のチェック
			if (editedConfig.ExcludeConfig.IsEnabled)
			{
				// 除外設定値を抽出する。
				var excludeConfig = editedConfig.ExcludeConfig;
				// ExcludeType can enable the upper limit, the lower limit or both.
				var isUpper = excludeConfig.ExcludeType.IsUpper();
				var isLower = excludeConfig.ExcludeType.IsLower();

				// 両方設定された場合をロジックチェック
				if (isUpper && isLower)
				{
					// Equal limits pass; only an upper limit below the lower one is rejected.
					// Example: upper 5 and lower 8 is reported.
					if (excludeConfig.UpperLimit < excludeConfig.LowerLimit)
						EvlaTix.ViewerPluginBase.Program.ThrowException(ResStr(52));
				}

				// 通知設定のチェック
				foreach (var aggregate in editedConfig.AggregateTypes)
				{
					// Disabled notifications and notify values that NotifyValueIsValid rejects are
					// skipped.
					var notify = editedConfig.NotifyConfig[aggregate];
					if (Not(notify.NotifyEnabled))
						continue;

					// 除外上限値と通知最大値のロジックチェック
					if (isUpper && McIndicatorNotifyConfig.NotifyValueIsValid(notify.NotifyMaxValue) && excludeConfig.UpperLimit < notify.NotifyMaxValue)
						EvlaTix.ViewerPluginBase.Program.ThrowException(ResStr(53));

					// 除外下限値と通知最小値のロジックチェック
					if (isLower && McIndicatorNotifyConfig.NotifyValueIsValid(notify.NotifyMinValue) && excludeConfig.LowerLimit > notify.NotifyMinValue)
						EvlaTix.ViewerPluginBase.Program.ThrowException(ResStr(54));
				}
			}
		}

		#endregion
		/// <summary>
		/// 稼働状況指標情報を追加または更新する。
		/// </summary>
		/// <param name="config">稼働状況指標の詳細設定</param>
		public bool AddOrUpdate(McIndicatorManageConfig config)
		{
			// The choice depends on SrcConfig's id, set by StartEdit, not on the id inside the
			// argument.
			if (!IsNewConfig)
				return Update(config);
			return Add(config);
		}

		/// <summary>
		/// 稼働状況指標情報を追加します。
		/// </summary>
		/// <returns>結果</returns>
		public bool Add(McIndicatorManageConfig config)
		{
			// 稼働状況指標詳細設定からモデルインスタンスを作成する。
			var info = config.ToIndicatorInfo(GetMcInfo);

			// データベースに機械指標情報を追加し、メモリ上のリストにも機械指標情報を追加する。
			if (Not(Skin.ExceptionMsg(ResStr(29), () =>
			{
				// When ExceptionMsg reports failure, nothing is added locally and false is
				// returned.
				Skin.Progress(ResStr(30), () =>
				{
					EvlaTix.ViewerPluginBase.Program.Viewer.Service.AddMcIndicatorInfo(info);
				});
			})))
				return false;

			// The same object goes into both lists. Init then rebuilds EditedInfos from clones and
			// resets the config cache to the first indicator only.
			SrcInfos.Add(info);
			EditedInfos.Add(info);
			Init(SrcInfos);
			// The saved config is cached as a clone, so later edits to the argument do not reach
			// the cache.
			SrcManageConfigs.GetOrAdd(config.IndicatorId, config.CloneAndCast<McIndicatorManageConfig>());
			return true;
		}

		/// <summary>
		/// 稼働型状況指標画面を初期化します
		/// </summary>
		/// <param name="infos">指標情報一覧</param>
		public void Init(List<McIndicatorInfo> infos)
		{
			// Same rebuild as the end of a search, but without sorting, updating CurrentCondition
			// or changing Mode.
			var configs = new Dictionary<string, McIndicatorManageConfig>();
			Skin.Progress(ResStr(31), () =>
			{
				if (infos.IsNullOrEmpty())
					return;

				var info = infos.First();

				// Only the first indicator's config is loaded eagerly; empty input leaves the
				// cache empty.
				configs.Add(info.Id, info.GetConfig());
			});

			// 処理結果から、表示用のデータを作成する。
			SrcInfos = infos;
			EditedInfos = infos.ToList(x => x.Clone());
			SrcManageConfigs = configs;
		}

		/// <summary>
		/// 稼働状況指標情報を更新します。
		/// </summary>
		/// <returns>結果</returns>
		public bool Update(McIndicatorManageConfig config)
		{
			// Returns false when the indicator is not in SrcInfos. The update model carries that
			// entry's UpdateDate so the service can detect a newer database version.
			var info = SrcInfos.FirstOrDefault(x => x.Id == config.IndicatorId);

			if (info == null)
				return false;

			// コンフィグから新しく登録する予定の稼働状況指標情報のインスタンスを作成する。
			var target = config.ToIndicatorInfo(GetMcInfo, info.UpdateDate);

			// 確認メッセージの表示
			if (Not(MsgBox.Show(ResStr(32).FormatStr(target.IndicatorName), ResStr(33), MsgBoxButtons.OKCancel).IsOk()))
				return false;

			UpdateMcIndicatorInfoResult Update(bool isForced = false)
			{
				// Sends the full target model with the force flag.
				return Skin.Progress(ResStr(34), () => EvlaTix.ViewerPluginBase.Program.Viewer.Service.UpdateMcIndicatorInfo(new UpdateMcIndicatorInfoArgs()
				{
					TargetIndicatorInfo = target,
					IsForced = isForced,
				}));
			}
			// 結果を確認
			(bool, bool) CheckResult(UpdateMcIndicatorInfoResult res, bool retry = false)
			{
				Func<(bool, bool)> check = res.Err switch
				{
					UpdateMcIndicatorInfoErr.Success => () =>
					{
						// The local entry takes the database's stored version. The cached config
						// is updated in place, so anyone holding that cached object sees the new
						// values.
						info.CopyFrom(res.DbLatestInfo);
						SrcManageConfigs.GetOrAdd(info.Id, new McIndicatorManageConfig()).CopyFrom(info.GetConfig());
						return (true, false);
					}
					,
					UpdateMcIndicatorInfoErr.Misc => () =>
					{
						MsgBox.Show(ResStr(35), ResStr(36));
						return (false, false);
					}
					,
					UpdateMcIndicatorInfoErr.NotFound => () =>
					{
						MsgBox.Show(ResStr(37), ResStr(38));
						return (false, false);
					}
					,
					UpdateMcIndicatorInfoErr.Update => () =>
					{
						// A second conflict during the forced retry is raised. OK overwrites by
						// force. Cancel loads the database version into the local entry, the
						// caller's config and the cache, shows a notice and returns true.
						if (retry)
							EvlaTix.ViewerPluginBase.Program.ThrowException(new ArgumentOutOfRangeException());
						if (MsgBox.Show(ResStr(39), ResStr(40), MsgBoxButtons.OKCancel).IsOk())
							return (false, true);
						info.CopyFrom(res.DbLatestInfo);
						config.CopyFrom(info.GetConfig());
						SrcManageConfigs.GetOrAdd(config.IndicatorId, config).CopyFrom(config);
						MsgBox.Show(ResStr(41), ResStr(42));
						return (true, false);
					}
					,
					_ => () => throw new ArgumentOutOfRangeException()
				};
				return check();
			}
			// The same single-retry pattern as Delete: a result with Item2 false is final,
			// otherwise one forced update follows.
			return CheckResult(Update()) switch
			{
				(_, false) temp => temp.Item1,
				_ => CheckResult(Update(isForced: true), retry: true).Item1,
			};
		}

		#endregion

		#region Pro04-01

		/// <summary>
		/// プロットを検索します。
		/// </summary>
		/// <param name="config">検索対象</param>
		/// <returns>検索結果</returns>
		public List<ProcessStart> SearchProcessStart(ProcessSearchConfig config)
		{
			// 検索対象機械確認
			// 機械未選択の場合
			if (config.McInfo == null)
			{
				// エラーメッセージを表示
				MsgBox.Show(ResStr(43));
				// 処理を抜ける
				return new List<ProcessStart>();
			}
			// 検索条件を作る
			var cond = new ProcessStartSearchCondition()
			{
				Acending = false,
				SortColumn = nameof(ProcessStart.StartDate),
				FromDate = config.StartDate,
				ToDate = config.EndDate,
				McIdFilterEnabled = true,
				SelectedMcIdList = new List<string>() { config.McInfo.McId },
			};
			// プロット始め画面にて設定された条件のプロットを検索します。
			return Skin.Progress(ResStr(44), () => EvlaTix.ViewerPluginBase.Program.Viewer.Service.SearchDwhProcessStart(cond, int.MaxValue, 0)).ResultList;
		}

		/// <summary>
		/// Reads every cut-result file for the process start. A failed read raises the resource
		/// message before any state changes. The reader is disposed at the end of the method
		/// through using var.
		/// </summary>
		public void SetCutResult(DateTime processBeginDate, MachineInfo mcInfo)
		{
			using var reader = new CutResultFileReader(processBeginDate);
			var res = new CutResult(mcInfo);
			reader.ReadAll(res, mcInfo.McId).IfFalseThenException(ResStr(45));
			CurrentMcInfo = mcInfo;
			CurrentResult = res;
			// The graph items are rebuilt from the new result right away, so they always match
			// CurrentResult.
			CreateGraphItems();
		}
		/// <summary>
		/// The old items are cleared and all new ones start hidden. When the result yields no
		/// trends, GraphItems stays empty and an error is raised before any colors are applied.
		/// </summary>
		private void CreateGraphItems()
		{
			// GraphList初期化
			GraphItems.Clear();
			var trendInfos = ResultToGraphItem(CurrentResult);
			GraphItems.AddRange(trendInfos);
			GraphItems.ForEach(x => x.Visible = false);

			// グラフの項目が0の場合
			trendInfos.Any().IfFalseThenException(ResStr(46));

			// グラフに配置したアイテムの初期色を適用
			ApplyDefaultColor(GraphItems);
		}

		#region グラフ色設定

		/// <summary>
		/// Trends flagged as abnormal values are skipped. Each item starts blue, auto-scaled and
		/// ordered last (int.MaxValue). The first saved display config whose TrendInfo is equal
		/// overrides these through CopyConfigProp.
		/// </summary>
		internal List<CutResultGraphDisplayItem> ResultToGraphItem(CutResult res)
		{
			// トレンド情報
			var trendInfos = res.TargetPathResult.TrendInfos(res).Where(x => Not(x.IsAbnormalValue)).ToList();
			// プロット種類色情報リスト
			var trendConfigs = EvlaTix.ViewerPluginBase.Program.Viewer.ConfigGraphItem();
			// 表示用のリストを作成する。
			var list = new List<CutResultGraphDisplayItem>();
			// トレンド情報分ループする。
			foreach (var trendInfo in trendInfos)
			{
				// 表示用項目を作成する。
				var dispItem = new CutResultGraphDisplayItem()
				{
					TrendInfo = trendInfo,
					IsAutoScale = true,// 初期値：自動テレンド
					Color = Color.Blue,// 初期値：ブルー
					OrderNumber = int.MaxValue,
				};
				// トレンド種類色情報を検索する。
				var foundConfig = trendConfigs.FirstOrDefault(x => x.TrendInfo.Equals(dispItem.TrendInfo));
				if (foundConfig != null)
				{
					// 検索できた場合、自動テレンド以外の値をトレンド種類色情報をマージする
					dispItem.CopyConfigProp(foundConfig);
				}
				list.Add(dispItem);
			}
			return list;
		}

		/// <summary>
		/// Delegates to the shared static implementation so colors are assigned the same way as in
		/// other graph screens.
		/// </summary>
		private void ApplyDefaultColor(List<CutResultGraphDisplayItem> graphItems)
		{
			CutResultGraphDisplayItem.ApplyDefaultColor(graphItems);
		}

		#endregion
		/// <summary>
		/// プロット傾向
		/// </summary>
		public void GetCutResult()
		{
			// Uses the process start date and machine from the config being edited.
			// EditedConfigMcInfo yields an empty MachineInfo when the machine id is unknown.
			Skin.Progress(ResStr(47), () =>
			{
				SetCutResult(EditedConfig.ProcessStartDate, EditedConfigMcInfo);
				// Checked after the read, inside the same progress dialog.
				CurrentResult.CheckPrgNonShare();
			});
		}

		/// <summary>
		/// データ傾向
		/// </summary>
		public void GetSensorDataTypes()
		{
			Skin.Progress(ResStr(48), () =>
			{
				// Reads operation data from seven days ago up to now for the edited machine, then
				// flattens every entry of FirstPath.
				var ops = new Operations();
				ops.Read(EditedConfigMcInfo, TimeSpanMixIn.Ago(IntMixIn.Day(7)), DateTime.Now);
				// 集計対象の中で、データファイルが存在する種別を取得
				var enableOps = ops.FirstPath.SelectMany(x => x.Value).ToList();
				var temp = enableOps.GetEnabledSensorDatas();
				// Maps each sensor data type that has data to its display name. An empty map is
				// reported as an error.
				CurrentSensorDataTypes = temp.ToDictionary(x => x, x => enableOps.GetValuesAndName(x).Name);
				if (CurrentSensorDataTypes.IsNullOrEmpty())
					EvlaTix.ViewerPluginBase.Program.ThrowException(ResStr(49));
			});
		}

		/// <summary>
		/// 現在の指標ターゲット種別によって分岐して返します。
		/// </summary>
		public StepCtrlBase GetEditConfigStepCtrl()
		{
			// プロット指標
			if (EditedConfig.TargetType == IndicatorTargetType.ProcessData)
			{
				// Data is loaded before the step control is created, so the control can read
				// CurrentResult or CurrentSensorDataTypes. AllCut needs no preload.
				GetCutResult();
				return new EditProcessDataConfigStepCtrl();
			}
			// データ指標
			else if (EditedConfig.TargetType == IndicatorTargetType.SensorData)
			{
				GetSensorDataTypes();
				return new EditSensorDataConfigStepCtrl();
			}
			else if (EditedConfig.TargetType == IndicatorTargetType.AllCut)
			{
				return new SelectProcessDataForAll();
			}
			else
				EvlaTix.ViewerPluginBase.Program.ThrowException(new NotSupportedException()); // ここにはこないはず

			// Reached only after ThrowException for an unhandled target type.
			return null;
		}

		#endregion

		/// <summary>
		/// リソース文字列を取得します。
		/// </summary>
		/// <param name="no">番号</param>
		/// <returns>文字列</returns>
		static string ResStr(int no) => ViewerPlugin.ResStr.Get("McIndicatorMakeSeq", no);
	}
}
