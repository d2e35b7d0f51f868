/*
 * Drives a model-edit screen for one machine and process: Config holds the user's choice, and
 * Refresh copies it into _selectedMc and _selectedProcess. Those copies, not Config, are what the
 * model download, the manual lookup and the pause search query with, so a new selection only takes
 * effect after Refresh. Each loaded result is pushed into ViewModel by UpdateVM, and SeqChanged is
 * raised after every change. Init must run first to load the stored config, and Term writes it
 * back and empties the download folder. Edits, fixed-time resets and manual changes go to the
 * service first, and the view model is then rebuilt from data reloaded from it.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Mc;
using EvlaTix.KMLib.OperationForecasts;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb.Plugin;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.AzureDb.SearchConditions.Plugin;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;

namespace EvlaTix.OperationForecastPlugin.McProcessModelEdit
{
	public class ModelEditSeq
	{
		private enum EditTargetType
		{
			None,
			Original,
			Edited
		}

		/// <summary>
		/// Holds the machines whose major type can create a process model, built on the first
		/// GetMcInfosFunc call and cached after that.
		/// </summary>
		private readonly Lazy<List<KMLib.MachineInfo>> _allMcs;

		/// <summary>
		/// Folder under the viewer's document path, created on every access so OpenManual can write
		/// into it.
		/// </summary>
		private static DirectoryInfo DownloadDir {
			get {
				var dir = ViewerPlugin.Viewer.DocPath.ToDir().GetDirectory(@"OperationManuals");
				dir.Create();
				return dir;
			}
		}

		/// <summary>
		/// These are readonly instances whose contents Refresh overwrites through CopyFrom, so
		/// ViewModel.MachineInfo keeps pointing at the same object.
		/// </summary>
		private readonly KMLib.MachineInfo _selectedMc = new KMLib.MachineInfo();
		private readonly PipeProcessInfo _selectedProcess = new PipeProcessInfo();

		/// <summary>
		/// Holds pause records from the past month for the selected machine, and stays empty until
		/// the second progress step of Refresh.
		/// </summary>
		private List<IProcessPause> _processPauseList = new List<IProcessPause>();

		private List<OperationManualInfo> _manualInfos = new List<OperationManualInfo>();
		/// <summary>
		/// Stays null when the download finds no model, and readers use an empty McProcessModel in
		/// its place.
		/// </summary>
		private McProcessModel _targetModel;

		/// <summary>
		/// The empty delegate lets OnSeqChanged raise the event with no subscribers.
		/// </summary>
		public event EventHandler SeqChanged = delegate { };

		internal ModelEditConfig Config { get; } = new ModelEditConfig();

		internal ModelEditFormVM ViewModel { get; } = new ModelEditFormVM();

		public ModelEditSeq()
		{
			_allMcs = Lazy.New(() => ViewerPlugin.Viewer.MachineInfos.Where(x => x.MajorType.CanCreateProcessModel()).ToList());
		}

		public void Init()
		{
			this.Config.CopyFrom(ViewerPlugin.Config.ModelEdit);
			OnSeqChanged();
		}

		public void Term()
		{
			ViewerPlugin.Config.ModelEdit.CopyFrom(this.Config);

			// Errors while clearing are ignored, for example when a downloaded manual is still
			// open.
			Skin.ExceptionIgnore(() => DownloadDir.Clear());
		}

		public void SelectModel()
		{
			var modelList = Skin.Progress(ResStr(1), () =>
				 {
					 // Only rows with ExecOrder 1 are requested, and the list is then reduced to
					 // one entry per process.
					 var modelInfos = ServiceFunc.GetMcProcessModelInfos(new GalleVio.ServiceArgses.SearchMcProcessModelInfoArgs
					 {
						 McIds = new List<string> { this.Config.Mc.McId },
						 ExecOrder = 1
					 });

					 // Rows whose process infos compare equal for model purposes collapse to one,
					 // are sorted by process key and are numbered by their position.
					 var list = modelInfos
						 .Select(x => (x, x.ToProcessInfo()))
						 .Distinct((x, y) => x.Item2.EqualsProcessInfoForModel(y.Item2))
						 .OrderBy(x => x.Item2.ToProcessKeyForModel())
						 .ToList((x, i) => (i, x.x, x.Item2));

					 return list;

				 });

			if (modelList.Any())
			{
				var frm = new KmSelectForm<(int, McProcessModelInfo, PipeProcessInfo)> { Width = 600 };
				frm.SetItems(modelList, x => x.Item3.ToProcessKeyForModel());
				// Preselects the entry matching the current Config.Process, or the default tuple
				// when none matches.
				frm.SelectedValue = modelList.FirstOrDefault(x => x.Item3.EqualsProcessInfoForModel(this.Config.Process));

				if (frm.ShowDialogAndDispose()
					.Equals(System.Windows.Forms.DialogResult.OK))
				{
					var p = frm.SelectedValue.Item3;
					// Copied so that Config does not share an instance with the list entry.
					this.Config.Process = new PipeProcessInfo(p);
				}
			}
			else
			{
				MsgBox.Show(ResStr(2));
				// With no models for the machine, the process selection is cleared.
				this.Config.Process = new PipeProcessInfo();
			}

			OnSeqChanged();
		}

		public void Refresh()
		{
			Skin.Progress(ResStr(3), _ =>
			{
				// Refresh must start with these snapshots, because every later query reads them.
				_selectedMc.CopyFrom(this.Config.Mc);
				_selectedProcess.CopyFrom(this.Config.Process);
				DownloadMcProcessModelInfos();
			});

			// Manuals are loaded after the model because they are filtered against it.
			GetOperationManualInfos();

			// -1 leaves no row selected after a reload.
			ViewModel.SelectedExecOrder = -1;
			UpdateVM();

			Skin.Progress(ResStr(4), () =>
			{
				// The view model is updated once before the pause search and again after it.
				UpdateProcessPause();

				UpdateVM();
			});
		}

		private void DownloadMcProcessModelInfos()
		{
			// The parts and process filter is applied only when both are non-blank and the process
			// is not a default one. Otherwise both are sent as "", and the search is then by
			// machine and main program only.
			var useCondition = true
				&& _selectedProcess.PartsNum.IsNullOrWhiteSpace().Not()
				&& _selectedProcess.ProcessName.IsNullOrWhiteSpace().Not()
				&& McPrgInfo.IsDefaultProcess(_selectedProcess.ProcessName).Not();

			var arg = new GalleVio.ServiceArgses.SearchMcProcessModelInfoArgs
			{
				McIds = new List<string> { _selectedMc.McId },
				PartsNum = useCondition ? _selectedProcess.PartsNum : "",
				ProcessName = useCondition ? _selectedProcess.ProcessName : "",
				MainPrgNo = _selectedProcess.PrgName
			};

			var modelInfos = ServiceFunc.GetMcProcessModelInfos(arg);

			var c = new McProcessModelCollection(modelInfos);

			// Uses the same values that were searched, so a blanked condition also yields a model
			// keyed on blanks, and the result may be null.
			_targetModel = c.GetModel(arg.McIds.FirstOrDefault(), arg.PartsNum, arg.ProcessName, arg.MainPrgNo);
		}

		private void GetOperationManualInfos()
		{
			var manualInfos = ViewerPlugin.Viewer.Service.GetOperationManualInfosByMcId(new List<string> { _selectedMc.McId });
			var model = this._targetModel ?? new McProcessModel();

			// With no model, manuals are compared against the empty model's fields.
			_manualInfos = manualInfos.Where(x => model.EqualsProcessInfo(x)).ToList();
		}

		private void UpdateProcessPause()
		{
			var cond = new ProcessPauseSearchCondition
			{
				FromDate = DateTime.Now.AddMonths(-1),
				ToDate = DateTime.Now,
				Acending = true,
				SortColumn = "StartDate",
				McIdFilterEnabled = true,
				SelectedMcIdList = new List<string> { _selectedMc.McId },
				PauseFactorFilterEnabled = false
			};

			var list = ViewerPlugin.Viewer.Service.SearchDwhProcessPause(cond, int.MaxValue, 0).ResultList;
			_processPauseList = list;
		}

		private void UpdateVM()
		{
			// Each pause-data row, keyed by ExecOrder, gets the pauses on the same machine,
			// program and block. Those that also match parts, process and main program are
			// preferred, and if none do, the pauses with the same main program are used. A later
			// row with the same ExecOrder overwrites an earlier one.
			Dictionary<int, List<IProcessPause>> CreateProcessPauseDic()
			{
				var dic = new Dictionary<int, List<IProcessPause>>();

				foreach (var info in ViewModel.ProcessModel.Where(x => x.IsPauseData))
				{
					var id = info.ExecOrder;
					var pauseList = this._processPauseList
						.Where(x => x.McId == info.McId)
						.Where(x => x.NowPrgNo == info.PrgNo)
						.Where(x => x.PrgRow == info.BlockNo)
						.ToList();

					var isMatchingPauseList = pauseList
						.Where(x => x.WorkPartsNo == info.PartsNum && x.ProcessName == info.ProcessName && x.MainPrgNo == info.MainPrgNo)
						.ToList();

					if (isMatchingPauseList.Any().Not())
					{
						isMatchingPauseList = pauseList.Where(x => x.MainPrgNo == info.MainPrgNo)
							.ToList();
					}

					dic[id] = isMatchingPauseList;
				}

				return dic;
			}

			ViewModel.MachineInfo = _selectedMc;
			// Must be set before CreateProcessPauseDic, which reads ViewModel.ProcessModel.
			ViewModel.ProcessModel = _targetModel ?? new McProcessModel();

			ViewModel.ProcessPauseDic = CreateProcessPauseDic();
			// A new empty info stands in when there is no manual, so the view never gets null.
			ViewModel.OperationManualInfo = _manualInfos.FirstOrDefault(new OperationManualInfo());

			OnSeqChanged();
		}

		public void ChangeSelectedModelInfo(McProcessModelInfo selectedItem)
		{
			ViewModel.SelectedExecOrder = selectedItem.ExecOrder;
			OnSeqChanged();
		}

		public void UpdateMcProcessModel(McProcessModelInfo editedModel)
		{
			Skin.Progress(ResStr(9), () =>
			{
				// The row is marked edited and timestamped before it is sent, then the model is
				// re-downloaded so the view shows the stored state.
				editedModel.Edited = true;
				editedModel.EditedDate = DateTimeOffset.Now;

				ServiceFunc.UpdateMcProcessModel(new List<McProcessModelInfo> { editedModel });
				DownloadMcProcessModelInfos();

				UpdateVM();
			});
		}

		public void ResetFixedTime(McProcessModelInfo editedModel)
		{
			// The reset only runs for an existing row that has been edited and has a non-negative
			// FixedDuration.
			if (editedModel == null) return;
			if (editedModel.FixedDuration < 0d) return;
			if (editedModel.Edited.Not()) return;

			Skin.Progress(ResStr(16), () =>
				 {
					 ServiceFunc.ResetFixedTime(editedModel);
					 DownloadMcProcessModelInfos();
					 UpdateVM();
				 });
		}

		public List<KMLib.MachineInfo> GetMcInfosFunc() => _allMcs.Value;

		public void AddManual(string filePath)
		{
			if (_manualInfos.Any())
			{
				// Answering anything but Yes cancels. Yes removes every current manual first,
				// which leaves at most one manual per process.
				if (MsgBox.Show(ResStr(10), ResStr(11), MsgBoxButtons.YesNo) != MsgBoxButtons.Yes)
				{
					return;
				};

				DeleteManual(true);   //同じのがあったら内部でremoveしてaddは残す
			}

			// The whole file is read into memory, and Length records its byte count.
			var bytes = filePath.ToFile().ReadAllBytes();
			var manual = new OperationManual
			{
				OperationManualInfo = new OperationManualInfo
				{
					McId = _selectedMc.McId,
					PartsNum = _selectedProcess.PartsNum,
					ProcessName = _selectedProcess.ProcessName,
					MainPrgNo = _selectedProcess.PrgName,
					FileName = Path.GetFileName(filePath),
					Length = bytes.Length
				},
				Bytes = bytes
			};

			ViewerPlugin.Viewer.Service.AddOperationManual(manual);

			GetOperationManualInfos();
			UpdateVM();
			Toast.Show(ResStr(12));
		}

		public void DeleteManual(bool isSilent = false)
		{
			// In silent mode there is no confirmation and no reload, and the caller refreshes
			// afterwards.
			if (isSilent.Not() && MsgBox.Show(ResStr(13), ResStr(14)) != MsgBoxButtons.Yes)
			{
				return;
			}

			ViewerPlugin.Viewer.Service.DeleteOperationManuals(_manualInfos.ToList(x => x.Id));

			if (isSilent.Not())
			{
				GetOperationManualInfos();
				UpdateVM();
				Toast.Show(ResStr(15));
			}
		}

		public void OpenManual()
		{
			if (_manualInfos.Any().Not()) return;

			// Only the first manual is opened, and ToUniqueName keeps a copy from an earlier
			// download from being overwritten.
			var path = DownloadDir.GetFile(_manualInfos.First().FileName).ToUniqueName();
			var manual = ViewerPlugin.Viewer.Service.GetOperationManual(_manualInfos.First().Id);

			path.WriteAllBytes(manual.Bytes);

			Process.Start(path.FullName);
		}

		private void OnSeqChanged() => SeqChanged(this, EventArgs.Empty);

		/// <summary>
		/// Looks up text resources by class name and number.
		/// </summary>
		private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ModelEditSeq), no);
	}
}
