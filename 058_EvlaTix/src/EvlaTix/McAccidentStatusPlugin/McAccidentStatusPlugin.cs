/*
 * Turns machine accident records into grid rows and holds the state behind the accident list form.
 * McAccident2TableColumns wraps one accident together with its machine and the mail group lookup,
 * and exposes display strings whose GridDisplay attributes set column order, frozen columns and
 * which columns are detail columns. McAccident2Seq loads the machine and mail group dictionaries,
 * runs the accident search from the stored search condition, and narrows the results to a target
 * machine. ShowForm copies the shared config in before loading, and closing the form copies it
 * back. Adding and editing run inside SkipAutoRefresh, which keeps IsSkipAutoRefresh true while
 * the dialog is open.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.McAccidentStatusPlugin.Forms;
using EvlaTix.McAccidentStatusPlugin.Properties;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMV.DataSources;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.McAccidentStatus2;
using GalleVio.ServiceArgses;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.McAccidentStatusPlugin
{
	public class McAccident2TableColumns : ColumnsBase
	{
		#region [static] メソッド

		static string ResStr(int no)
		{
			return ViewerPlugin.ResStr.Get(nameof(McAccident2TableColumns), no);
		}

		/// <summary>
		/// Columns come from this type's GridDisplay attributes; the service's length unit is
		/// passed when a service exists, and null otherwise.
		/// </summary>
		public static List<GridDisplayInfo> GetInfos()
			=> GridDisplayInfo.GetDisplayColumns(typeof(McAccident2TableColumns), Program.Viewer.Service?.AccountLengthUnit);

		/// <summary>
		/// Built again on every read: a column starts visible exactly when it is not marked
		/// IsDetail.
		/// </summary>
		public static Dictionary<string, bool> DefaultVisibles
			=> GetInfos()
			.ToDictionary(
				x => x.DisplayProperty,
				x => !x.IsDetail);

		#endregion

		/// <summary>
		/// The mail group dictionary is kept by reference, so a row keeps using the instance it was
		/// built with even after RefreshBaseInfos assigns a new one to the sequence.
		/// </summary>
		public McAccident2TableColumns(McAccident2Info info, MachineInfo mcInfo, Dictionary<string, MailGroupInfo> mailGroup)
		{
			Info = info;
			McInfo = mcInfo;
			MailGroups = mailGroup;
		}

		public McAccident2Info Info { get; }
		public MachineInfo McInfo { get; }

		public Dictionary<string, MailGroupInfo> MailGroups { get; }

		/// <summary>
		/// Each column is computed from Info or McInfo on every read, so a row shows the current
		/// state of the wrapped objects; the first four columns are frozen.
		/// </summary>
		[GridDisplay(IsDetail = false, IsFrozen = true, IsDisplay = true, Resource = 1, ColumnOrder = 1)]
		public string OccuredDate
			=> Info.OccuredDate.ToDateStr();

		[GridDisplay(IsDetail = false, IsFrozen = true, IsDisplay = true, Resource = 2, ColumnOrder = 2)]
		public string State
			=> Info.State.Name();

		[GridDisplay(IsDetail = false, IsFrozen = true, IsDisplay = true, Resource = 3, ColumnOrder = 3)]
		public string OpeType
			=> Info.Request.OpeType.Name();
		[GridDisplay(IsDetail = false, IsFrozen = true, IsDisplay = true, Resource = 4, ColumnOrder = 4)]
		public string Subject
			=> Info.Request.Subject;

		[GridDisplay(IsDetail = true, IsDisplay = true, Resource = 5, ColumnOrder = 5)]
		public string RequestedDate
			=> Info.RequestedDate.ToDateStr();

		[GridDisplay(IsDetail = false, IsDisplay = true, Resource = 6, ColumnOrder = 6)]
		public string RepairStartDate
			=> Info.RepairStartDate.ToDateStr();

		[GridDisplay(IsDetail = true, IsDisplay = true, Resource = 7, ColumnOrder = 7)]
		public string RecoveryCompletionDate
			=> Info.RecoveryCompletionDate.ToDateStr();

		[GridDisplay(IsDetail = true, IsDisplay = true, Resource = 8, ColumnOrder = 8)]
		public string ProductionStartDate
			=> Info.ProductionStartDate.ToDateStr();

		[GridDisplay(IsDetail = true, IsDisplay = true, Resource = 9, ColumnOrder = 9)]
		public string FailureDowntime
			=> Info.FailureDowntime.ToHoursStr();

		[GridDisplay(IsDetail = true, IsDisplay = true, Resource = 10, ColumnOrder = 10)]
		public string RepairingTime
			=> Info.Status.RepairingTime.ToHoursStr();

		[GridDisplay(IsDetail = true, IsDisplay = true, Resource = 11, ColumnOrder = 11)]
		public string ProductionStopTime
			=> Info.Status.ProductionStopTime.ToHoursStr();

		[GridDisplay(IsDetail = true, IsDisplay = true, Resource = 12, ColumnOrder = 12)]
		public string TotalHours
			=> Info.Status.TotalHours.ToHoursStr();

		/// <summary>
		/// Group IDs become group names through MailGroups, and unknown IDs yield null; those and
		/// blank addresses are dropped before joining. Example: groups g1 (named Ops) and gX
		/// (unknown), addresses addr1 and "" give "Ops, addr1".
		/// </summary>
		[GridDisplay(IsDetail = true, IsDisplay = true, Resource = 13, ColumnOrder = 13)]
		public string Mails
			=> Info.Request.Mails.GroupIdList.ToList(
				x => MailGroups.ValueOrDefault(x)?.GroupName)
					.Concat(Info.Request.Mails.AddressList)
					.RemoveNullOrWhiteSpace()
					.JoinStr(", ");

		[GridDisplay(IsDetail = true, IsDisplay = true, Resource = 14, ColumnOrder = 14)]
		public string Notices
			=> Info.Request.Notices;

		[GridDisplay(IsDetail = true, IsDisplay = true, Resource = 15, ColumnOrder = 15)]
		public string ClientCenter
			=> Info.Request.ClientCenter;

		[GridDisplay(IsDetail = true, IsDisplay = true, Resource = 16, ColumnOrder = 16)]
		public string ClientGroup
			=> Info.Request.ClientGroup;

		[GridDisplay(IsDetail = true, IsDisplay = true, Resource = 17, ColumnOrder = 17)]
		public string ClientName
			=> Info.Request.ClientName;

		[GridDisplay(IsDetail = true, IsDisplay = true, Resource = 18, ColumnOrder = 18)]
		public string Country
			=> McInfo.Country;

		[GridDisplay(IsDetail = true, IsDisplay = true, Resource = 19, ColumnOrder = 19)]
		public string Company
			=> McInfo.Company;

		[GridDisplay(IsDetail = false, IsDisplay = true, Resource = 20, ColumnOrder = 20)]
		public string Factory
			=> McInfo.Factory;

		[GridDisplay(IsDetail = false, IsDisplay = true, Resource = 21, ColumnOrder = 21)]
		public string Building
			=> McInfo.Building;

		[GridDisplay(IsDetail = false, IsDisplay = true, Resource = 22, ColumnOrder = 22)]
		public string LineName
			=> McInfo.LineName;

		[GridDisplay(IsDetail = false, IsDisplay = true, Resource = 23, ColumnOrder = 23)]
		public string McName
			=> McInfo.Name;

		/// <summary>
		/// Shows whether any attachment exists as a circle or cross mark, centred in the cell.
		/// </summary>
		[GridDisplay(IsDetail = true, IsDisplay = true, Resource = 24, ColumnOrder = 24, IsCenter = true)]
		public string MailAttachFiles
			=> Info.Docs.MailAttachFiles.Any().ToCircleOrCross();

		/// <summary>
		/// Staff names are de-duplicated, keeping the order in which each name first appears.
		/// </summary>
		[GridDisplay(IsDetail = true, IsDisplay = true, Resource = 25, ColumnOrder = 25)]
		public string StaffNames
			=> Info.Status.StaffWorks.Select(x => x.StaffName).Distinct().JoinStr(", ");

		[GridDisplay(IsDetail = true, IsDisplay = true, Resource = 26, ColumnOrder = 26)]
		public string FailureDetails
			=> Info.Status.FailureDetails;

		[GridDisplay(IsDetail = true, IsDisplay = true, Resource = 27, ColumnOrder = 27)]
		public string DefectiveParts
			=> Info.Status.DefectiveParts;

		[GridDisplay(IsDetail = true, IsDisplay = true, Resource = 28, ColumnOrder = 28)]
		public string FailureCause
			=> Info.Status.FailureCause;

		[GridDisplay(IsDetail = true, IsDisplay = true, Resource = 29, ColumnOrder = 29)]
		public string SpecialtyType
			=> Info.Status.SpecialtyType.Name();

		[GridDisplay(IsDetail = true, IsDisplay = true, Resource = 30, ColumnOrder = 30)]
		public string RepairDetails
			=> Info.Status.RepairDetails;

		[GridDisplay(IsDetail = true, IsDisplay = true, Resource = 31, ColumnOrder = 31)]
		public string RecurrencePreventions
			=> Info.Status.RecurrencePreventions;

		[GridDisplay(IsDetail = true, IsDisplay = true, Resource = 32, ColumnOrder = 32)]
		public string Remarks
			=> Info.Status.Remarks;

		[GridDisplay(IsDetail = true, IsDisplay = true, Resource = 33, ColumnOrder = 33)]
		public string PauseReason
			=> Info.Status.PauseReason.Name();

		/// <summary>
		/// Accident rows supply no graph value.
		/// </summary>
		public override object BeforeGetGraphValue(GraphItemInfo graphItemInfo) => null;
	}

	/// <summary>
	/// GridDisplay Resource numbers are resolved against the plugin's resource strings.
	/// </summary>
	public sealed class GridDisplayAttribute : GridDisplayAttributeBase
	{
		protected override ResString ResString => ViewerPlugin.ResStr;
	}

	public class McAccident2Seq
	{
		#region [static] メソッド

		static string ResStr(int no)
		{
			return ViewerPlugin.ResStr.Get(nameof(McAccident2Seq), no);
		}

		#endregion

		/// <summary>
		/// The search condition lives inside Config, so it moves with the config copies made in
		/// ShowForm and on form close.
		/// </summary>
		public McAccident2SearchCondition SearchCond
			=> Config.SearchCond;

		McAccident2MainForm Form { get; }

		public Dictionary<string, MachineInfo> AllMcs { get; private set; }
			= new Dictionary<string, MachineInfo>();

		public Dictionary<string, MailGroupInfo> MailGroups { get; private set; }
			= new Dictionary<string, MailGroupInfo>();

		/// <summary>
		/// With the machine filter off, every loaded machine is returned. Otherwise each selected
		/// ID maps to its machine, and IDs missing from AllMcs become an empty MachineInfo, so the
		/// list length always equals the selection count.
		/// </summary>
		public List<MachineInfo> SearchSelectedMcs
		{
			get
			{
				if (!SearchCond.McFilterEnabled)
				{
					return AllMcs.Values.ToList();
				}

				return SearchCond.SelectedMcIds
					.ToList(x => AllMcs.ValueOrDefault(x) ?? new MachineInfo())
					.ToList();
			}
		}

		/// <summary>
		/// Starts as the all-machines marker; IsAllSelect tells it apart from a single machine.
		/// </summary>
		public MachineInfo TargetMc { get; set; } = InternalMixIn.AllSelectedMc;

		/// <summary>
		/// A single target machine gives a one-element list (an empty MachineInfo if it is not
		/// loaded). The all-machines marker falls back to the search selection.
		/// </summary>
		public List<MachineInfo> TargetMcs
		{
			get
			{
				if (!TargetMc.IsAllSelect())
				{
					return new List<MachineInfo>()
					{
						AllMcs.ValueOrDefault(TargetMc.McId)?? new MachineInfo()
					};
				}

				return SearchSelectedMcs;
			}
		}

		public List<McAccident2Info> Accidents { get; private set; }
			= new List<McAccident2Info>();

		/// <summary>
		/// For all machines the Accidents list itself is returned, not a copy; otherwise accidents
		/// are filtered by McId through a hash set.
		/// </summary>
		public List<McAccident2Info> TargetAccidents
		{
			get
			{
				if (TargetMc.IsAllSelect())
				{
					return Accidents;
				}

				var targetMcIds = new HashSet<string>(TargetMcs.Select(x => x.McId));
				return Accidents.Where(x => targetMcIds.Contains(x.McId)).ToList();
			}
		}

		/// <summary>
		/// Builds a new binding list on every read, pairing each accident with its machine, or with
		/// an empty MachineInfo when the machine is unknown.
		/// </summary>
		public SortableBindingList<McAccident2TableColumns> TargetAccidentRows
			=> new SortableBindingList<McAccident2TableColumns>(TargetAccidents.ToList(info =>
			{
				var mc = AllMcs.ValueOrDefault(info.McId) ?? new MachineInfo();

				return new McAccident2TableColumns(info, mc, MailGroups);
			}));

		public string SelectedAccidentId { get; set; }
			= "";

		public Config Config { get; }
			= new Config();

		/// <summary>
		/// The form is created once and gets this sequence as its data source.
		/// </summary>
		public McAccident2Seq()
		{
			Form = new McAccident2MainForm(this);
		}

		/// <summary>
		/// Config must be copied first, because RefreshBaseInfos reads SearchCond through Config
		/// when it reconciles TargetMc.
		/// </summary>
		public void ShowForm()
		{
			Config.CopyFrom(ViewerPlugin.Config);

			RefreshBaseInfos();

			Form.FormClosed += Form_FormClosed;

			Program.Viewer.AddChildForm(Form);
		}

		/// <summary>
		/// Writes the edited settings back to the plugin's shared config and removes the handler,
		/// so each ShowForm leaves one subscription.
		/// </summary>
		void Form_FormClosed(object sender, FormClosedEventArgs e)
		{
			ViewerPlugin.Config.CopyFrom(Config);
			Form.FormClosed -= Form_FormClosed;
		}

		/// <summary>
		/// The dialog is preselected with the stored IDs; IDs not in AllMcs map to null.
		/// </summary>
		public void SelectSearchMcs(IWin32Window owner)
		{
			var allMcs = AllMcs.Values.ToList();

			var mcs = Config.SearchCond.SelectedMcIds.ToList(x => AllMcs.ValueOrDefault(x)).ToList();

			mcs = allMcs.SelectItems(owner, mcs, false, int.MaxValue, true, x => x.MajorType.IsVirtual().Not());
			// An empty result leaves the stored selection unchanged.
			if (mcs.Count <= 0)
			{
				return;
			}

			Config.SearchCond.SelectedMcIds.Initialize(mcs.ToList(x => x.McId));
		}

		/// <summary>
		/// Replaces both dictionaries under a cancelable progress display; a duplicate McId or
		/// group Id makes ToDictionary throw.
		/// </summary>
		public void RefreshBaseInfos()
		{
			Skin.ForcedCancelableProgress(ResStr(1), _ =>
			{
				var mcs = Program.Viewer.DbManager.GetMcList(false, true , false, false);

				AllMcs = mcs.ToDictionary(
					x => x.McId,
					x => x);

				var mailGroup = Program.Viewer.Service.GetMailGroupInfos();

				MailGroups = mailGroup.ToDictionary(
					x => x.Id,
					x => x);

				// Keeps TargetMc only if it is still in the search selection. Example: target M1
				// removed from the selection makes Find return null, so the target resets to all
				// machines.
				TargetMc = SearchSelectedMcs.Find(x => x.McId == TargetMc.McId) ?? InternalMixIn.AllSelectedMc;
			});
		}

		public void RefreshAccidents()
		{
			// If the state filter is on but no state is chosen, nothing can match, so the result
			// is cleared without querying.
			if (SearchCond.StateFilterEnabled && SearchCond.SelectedStates.Any().Not())
			{
				Accidents = new List<McAccident2Info>();
				return;
			}

			Skin.ForcedCancelableProgress(ResStr(2), _ =>
			{
				var args = new SearchMcAccident2InfoArgs
				{
					McIds = SearchSelectedMcs.ToList(x => x.McId),
					States = SearchCond.StateFilterEnabled
						? SearchCond.SelectedStates
						: new List<McAccident2StateType>(),
					EndDate = DateTime.Now - IntMixIn.Day(SearchCond.MonthsAgo * 30),
				};

				// Results are stored newest first by occurrence date.
				Accidents = Program.Viewer.Service.SearchMcAccident2Infos(args).OrderByDescending(x => x.OccuredDate).ToList();
			});
		}

		public bool SelectVisibleColumns(IWin32Window owner, List<string> visibleClms)
		{
			// The given columns are set visible in Config before the dialog opens, and they stay
			// set even if the dialog is cancelled.
			visibleClms.ForEach(x => Config.ClmVisibles[x] = true);

			return CommonColumnVisibleSelectForm.SelectAndReflectSettingsWithOk(
				owner,
				McAccident2TableColumns.GetInfos(),
				Config.ClmVisibles);
		}

		/// <summary>
		/// After the dialog, the new accident's Id becomes the selection, so RefreshAll and
		/// ScrollToSelection land on it.
		/// </summary>
		public void AddAccident()
		{
			SkipAutoRefresh(() =>
			{
				var form = new McAccident2RequestForm();

				form.Init(this);

				form.ShowDialogAndDispose(Form).IfNotOkThenCancel();

				SelectedAccidentId = form.Info.Id;

				Form.RefreshAll();
				Form.ScrollToSelection();
			});
		}

		public void EditAccident(string accidentId)
		{
			// A null or empty ID does nothing.
			if (accidentId.IsNullOrEmpty())
			{
				return;
			}

			SkipAutoRefresh(() =>
			{
				// The accident is fetched again from the service, so the editor works on current
				// data. A missing record returns without refreshing.
				var info = GetAccident(accidentId);

				if (info == null)
				{
					return;
				}

				var editor = new McAccident2EditSeq(this, info);
				editor.ShowEditOrCancel(Form);

				Form.RefreshAll();
				Form.ScrollToSelection();
			});
		}

		/// <summary>
		/// Fetches synchronously under a progress display; the result can be null, and EditAccident
		/// handles that case.
		/// </summary>
		public McAccident2Info GetAccident(string accidentId)
		{
			return Skin.Progress(ResStr(3), ()
				=> Program.Viewer.Service.GetMcAccident2Info(accidentId));
		}

		#region 保存データ更新の自動リトライを一時的に無効にする

		/// <summary>
		/// True only while a SkipAutoRefresh delegate is running.
		/// </summary>
		public bool IsSkipAutoRefresh { get; private set; }

		public T SkipAutoRefresh<T>(Func<T> func)
		{
			try
			{
				IsSkipAutoRefresh = true;
				return func();
			}
			finally
			{
				// The finally block clears the flag even when the delegate throws.
				IsSkipAutoRefresh = false;
			}
		}

		/// <summary>
		/// Wraps the action in a function that returns a dummy value, so it can reuse the generic
		/// overload.
		/// </summary>
		public void SkipAutoRefresh(System.Action act)
		{
			SkipAutoRefresh(() =>
			{
				act();
				return true;
			});
		}

		#endregion
	}
}
