/*
 * Collects one 3D file, a data tag, a set of part numbers, one machine and one process name, and
 * exposes them as one Parts3DData record per part number through Upload3DDatas once the dialog
 * closes with OK. The selection buttons write to the public properties (UploadFile,
 * SelectedPartsNums, SelectedMcIds, SelectedProcessName) and then refresh through the editor.
 * editor_ConfigToCtl copies those properties into the controls and calls Draw, and
 * editor_CtlToConfig reads the chosen tag back into FileTag. Part numbers must be chosen before a
 * machine, and both before a process. btnUpload_Click runs CheckData and server lookups before it
 * returns OK.
 */
using devDept.Eyeshot;
using devDept.Geometry;
using devDept.Graphics;
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Km3D;
using EvlaTix.ViewerPluginBase;
using Ionic.Zip;
using GalleVio;
using GalleVio.AzureDb.SearchConditions;
using GalleVio.Enums;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.Parts3DDatabase.Forms
{
	public partial class UploadForm : KmDialogBase
	{
		/// <summary>
		/// Set to true only when a new file is picked. It turns on the zip content checks and the
		/// duplicate file name refusal, so an unchanged file in edit mode skips both.
		/// </summary>
		public bool FileChanged { get; set; } = false;


		/// <summary>
		/// Source for the part number picker, and for looking up which machines use each selected
		/// part number and their update dates.
		/// </summary>
		public List<GalleVio.SqlServerModel.PartsNums> AllNumList { get; set; } = new List<PartsNums>();
		/// <summary>
		/// Keeps the picker's filter state between openings. It is copied back after each dialog
		/// closes, whether or not the user pressed OK.
		/// </summary>
		private CheckedTreeViewFilterConfig PartsNumFilterConfig { get; } = new CheckedTreeViewFilterConfig()
		{
			Use = true,
		};
		/// <summary>
		/// Candidate machines. The machine picker offers only those that also use every selected
		/// part number.
		/// </summary>
		public List<MachineInfo> CurrentMcList { get; set; } = new List<MachineInfo>();

		public Parts3DDataTagType FileTag { get; set; }
		public bool IsEditMode { get; set; }
		/// <summary>
		/// Builds a new list on every read. For example, three selected part numbers give three
		/// records that share the file name (directory removed), tag, process and machine ids.
		/// DataAttId is the first attribute that is not a none attribute, or the default when every
		/// attribute is one.
		/// </summary>
		public List<GalleVio.SqlServerModel.Parts3DData> Upload3DDatas
		{
			get
			{
				List<GalleVio.SqlServerModel.Parts3DData> result = new List<Parts3DData>();
				foreach (var partsNum in SelectedPartsNums)
				{
					GalleVio.SqlServerModel.Parts3DData data = new Parts3DData()
					{
						FilePath = Path.GetFileName(UploadFile),
						NumTag = FileTag,
						PartsNum = partsNum.PartsNum,
						ProcessTag = SelectedProcessName,
						DataAttId = partsNum.DataAttributeList.FirstOrDefault(x=>DataAttributeInfo.IsNoneAttData(x).Not()),
					};
					data.AddMachineTags(SelectedMcIds);
					result.Add(data);
				}
				return result;
			}
		}

		/// <summary>
		/// The machine picker always replaces this list with a single id.
		/// </summary>
		public List<string> SelectedMcIds { get; set; } = new List<string>();

		public List<PartsNums> SelectedPartsNums { get; set; } = new List<PartsNums>();

		public string SelectedProcessName { get; set; } = "";

		public string UploadFile { get; set; } = "";

		public UploadForm()
		{
			InitializeComponent();

			ControlMixIn.ChangeFont(this);
			Gui.Init(this);
			btnUpload.Text = ResStr(12);
			btnClose.Text = ResStr(13);
			label1.Text = ResStr(14);
			btnNoSelect.Text = ResStr(15);
			caption1.Text = ResStr(16);
			btnMcSelect.Text = ResStr(17);
			caption2.Text = ResStr(18);
			label2.Text = ResStr(19);
			btnProcessSelect.Text = ResStr(17);
			Text = ResStr(20);
			caption3.Text = ResStr(28);
		}

		private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(UploadForm), no);

		/// <summary>
		/// Asks for confirmation only when a file, machine or part number has been entered.
		/// Declining the message keeps the form open.
		/// </summary>
		void btnClose_Click(object sender, EventArgs e)
		{
			if (UploadFile.IsNullOrEmpty().Not() || SelectedMcIds.Count > 0 || SelectedPartsNums.Count > 0)
			{
				if (MsgBox.Show(ResStr(1), ResStr(2), MsgBoxButtons.OkCancel).IsNotOk())
				{
					return;
				}
			}
			DialogResult = DialogResult.Cancel;
		}

		private void btnMcSelect_Click(object sender, EventArgs e)
		{
			if (SelectedPartsNums.Count <= 0)
			{
				MsgBox.Show(ResStr(24));
				return;
			}

			//パーツ番号を使用している設備
			var mcIdLists = AllNumList
			    .Where(x => SelectedPartsNums.Any(y => x.PartsNum.Equals(y.PartsNum)))
			    .ToList()
			    .Select(x => x.McInfoList.Select(y => y.McId).ToList())
			    .ToList();

			//選択したパーツ番号を全て使用している設備
			var mcIds = new List<string>();
			// Reduces the lists to machines shared by all of them. The first list is the seed and
			// each later list narrows it. For example, {M1,M2,M3} followed by {M2,M3,M4} leaves
			// {M2,M3}.
			foreach (var mcIdList in mcIdLists)
			{
				if (mcIdList == mcIdLists[0])
				{
					mcIds.AddRange(mcIdList);
				}
				else
				{
					mcIds = mcIds.Intersect(mcIdList).ToList();
				}
			}
			if (mcIds.Count <= 0)
			{
				MsgBox.Show(ResStr(25));
				return;
			}
			// The current machine is preselected. If the picker returns null, SelectedMcIds is
			// left unchanged.
			Skin.ExceptionMsg(() => 
			{
				var currentMc = CurrentMcList.FirstOrDefault(x=>x.McId.Equals(SelectedMcIds.FirstOrDefault()));
				var selectedMc = MachineInfoMixIn.SelectItem(CurrentMcList.Where(x => mcIds.Any(y => y.Equals(x.McId))).ToList(), this, currentMc);
				if (selectedMc == null)
				{
					return;
				}
				SelectedMcIds = new List<string>() { selectedMc.McId };
			});

			// Refreshes even when the selection was cancelled or the picker failed.
			editor.Update(false);
		}

		private void btnNoSelect_Click(object sender, EventArgs e)
		{
            var form = new KmListSelectForm<PartsNums>();
            form.MultiSelect = true;
			form.CanEmptySelection = true;
			form.SetFilter(PartsNumFilterConfig);
			form.Values = AllNumList;
			if (SelectedPartsNums.Count > 0)
			{
				form.SetSelectedValues(SelectedPartsNums);
			}
			form.ValueNameSelector = (PartsNums x) => x.PartsNum;
			// Two entries match only when both the part number and the attribute string are equal,
			// ignoring case. The same part number with different attributes stays a separate
			// choice.
			form.ValueEquals = (PartsNums x, PartsNums y) => x.PartsNum.EqualsIgnoreCase(y.PartsNum) && x.DataAttributeStr.EqualsIgnoreCase(y.DataAttributeStr);
            form.Size = new Size(400, 600);
			form.SortOrder = SortOrder.Ascending;
			if (form.ShowDialogAndDispose(this).IsOk())
			{
				SelectedPartsNums = form.GetSelectedValues();
			}
			PartsNumFilterConfig.CopyFrom(form.GetFilter());

			editor.Update(false);
		}

		private void btnProcessSelect_Click(object sender, EventArgs e)
		{
			// The process search depends on both a part number and a machine.
			if (SelectedPartsNums.Count <= 0 || SelectedMcIds.Count <= 0)
			{
				MsgBox.Show(ResStr(26));
				return;
			}

			//工程名を検索
			var processNames = SearchProcessName();
			if (processNames.IsNullOrEmpty())
			{
				MsgBox.Show(ResStr(27));
				return;
			}

			var form = new KmListSelectForm<string>();
			form.MultiSelect = false;
			form.CanEmptySelection = false;
			form.Values = processNames;
			if (SelectedProcessName.IsNullOrEmpty().Not())
			{
				form.SetSelectedValues(new List<string>() { SelectedProcessName });
			}
			form.Size = new Size(400, 600);
			form.SortOrder = SortOrder.Ascending;
			// Single, non-empty selection. After OK the form redraws through Draw directly instead
			// of through the editor.
			if (form.ShowDialogAndDispose(this).IsCancel())
			{
				return;
			}
			SelectedProcessName = form.SelectedValue;

			Draw();

		}

		void btnSelect_Click(object sender, EventArgs e)
		{
			// Cancelling the file dialog leaves the earlier file, flags and tag state untouched.
			var initFile = UploadFile.IsNullOrEmpty() ? "" : UploadFile;
			var selectedFile = Utils.SelectReadFile(this, Parts3D.ValidExts, initFile);
			if (selectedFile.IsNullOrEmpty())
			{
				return;
			}
			UploadFile = selectedFile;
			FileChanged = true;

			// The tag combo becomes usable once a file exists.
			cboPartsTag.Enabled = true;

			editor.Update(false);
		}

		void btnUpload_Click(object sender, EventArgs e)
		{
			var msg = CheckData();
			if (msg.IsNullOrEmpty().Not())
			{
				MsgBox.Show(msg, ResStr(3));
				return;
			}

			//3Dファイルが既に登録されている品番を取得
			var alreadyUploadPartsNumList = new List<string>();
			var alreadyUseFilePartsNumList = new List<string>();
			foreach (var partsNum in SelectedPartsNums)
			{
				// Looks only at stored records for this part number and attributes that carry the
				// same tag as the new upload.
				var data = Program.Viewer.Service.Get3DPartsDataListWithAttribute(partsNum.PartsNum, partsNum.DataAttributeList).Where(x => x.NumTag.Equals(FileTag)).ToList();
				// A part number is full when it already holds PartsNumLimit or more records for
				// this tag. Full part numbers block the upload only outside edit mode.
				if (data.Count >= Parts3D.PartsNumLimit)
				{
					alreadyUploadPartsNumList.Add(partsNum.PartsNum);
				}

				//同じファイル名のデータは更新できるようにする
				if (data.Any(x => x.FilePath.EqualsIgnoreCase(Path.GetFileName(UploadFile))))
				{
					alreadyUseFilePartsNumList.Add(partsNum.PartsNum);
				}
			}

			if (alreadyUploadPartsNumList.Any() && IsEditMode.Not())
			{
				MsgBox.Show(string.Format(ResStr(4), alreadyUploadPartsNumList.JoinStr(","), FileTag.Name()));
				return;
			}
			// A matching file name (ignoring case) blocks only a newly picked file, so re-saving
			// the same file in edit mode passes.
			if (alreadyUseFilePartsNumList.Any() && FileChanged)
			{
				MsgBox.Show(string.Format(ResStr(5), Path.GetFileName(UploadFile), alreadyUseFilePartsNumList.JoinStr(",")));
				return;
			}

			DialogResult = DialogResult.OK;
		}

		void cboPartsTag_SelectedIndexChanged(object sender, EventArgs e)
		{
			// Called without the false argument used elsewhere, unlike the other refresh calls.
			editor.Update();
		}

		/// <summary>
		/// Returns the first failing check's message, or "" when every check passes. The checks run
		/// in order: file present, extension valid, part numbers chosen, machine chosen (work files
		/// only), then zip contents.
		/// </summary>
		string CheckData()
		{
			if (UploadFile.IsNullOrEmpty())
			{
				return ResStr(6);
			}
			if (Parts3D.IsValidFile(UploadFile).Not())
			{
				return string.Format(ResStr(7), Parts3D.ValidExts.JoinStr(","));
			}
			if (SelectedPartsNums.Count <= 0)
			{
				return ResStr(8);
			}
			if (Parts3DInfo.IsWorkFile(UploadFile) && SelectedMcIds.Count <= 0)
			{
				return ResStr(9);
			}

			if (Parts3DInfo.IsZipFile(UploadFile) && FileChanged)
			{
				try
				{
					// The archive must open with an empty password and hold at least one .obj
					// entry. Any exception while reading it maps to a single message.
					if (ZipFile.CheckZipPassword(UploadFile, "").Not())
					{
						return ResStr(21);
					}
					using (var zip = ZipFile.Read(UploadFile))
					{
						if (zip.Any(x => Path.GetExtension(x.FileName).Equals(".OBJ", StringComparison.OrdinalIgnoreCase)).Not())
						{
							return ResStr(22);
						}
					}
				}
				catch (Exception)
				{
					return ResStr(23);
				}
			}

			return "";
		}

		void Draw()
		{
			Draw3DData();
			DrawSelectMcList();
			DrawSelectPartsList();

			lblProcessName.Text = SelectedProcessName ?? "";

			// Edit mode locks the part number list and swaps the button and window captions. This
			// repeats on every Draw.
			if (IsEditMode)
			{
				btnUpload.Text = ResStr(10);
				btnNoSelect.Visible = false;
				dgvPartsNum.Enabled = false;
				Text = ResStr(11);
			}
		}

		void Draw3DData()
		{
			// The viewer is disabled when there is no file, the file is missing, the extension is
			// not valid, or the file is USDZ.
			if (UploadFile.IsNullOrEmpty() || File.Exists(UploadFile).Not() || Parts3D.IsValidFile(UploadFile).Not() || Path.GetExtension(UploadFile).EqualsIgnoreCase(".USDZ"))
			{
				vpl3D.Enabled = false;
				return;
			}

			vpl3D.Enabled = true;
			vpl3D.BackColor = Color.White;
			var source = Parts3DInfo.FileToEntitySource(UploadFile);
			// Zip sources draw an OBJ with its material and textures. Other types are drawn from
			// the single stream by file type.
			if (source.FileType.Equals(FileType.Zip))
			{
				vpl3D.Draw3DObjFileWithTexture(source.ObjStream, source.MaterialStream, source.TextureStreams);
				return;
			}
			vpl3D.Draw3DFile(source.ObjStream, source.FileType);
		}

		void DrawSelectMcList()
		{
			// Only the first selected id is shown. The label is blank when that id is not in
			// CurrentMcList.
			var currentMc = CurrentMcList.FirstOrDefault(x => x.McId.Equals(SelectedMcIds.FirstOrDefault()));
			lblMcName.Text = currentMc?.ToDisplayString() ?? "";
		}

		void DrawSelectPartsList()
		{
			// Setting RowCount first resizes the grid to the selection, so an empty selection
			// clears every row.
			dgvPartsNum.RowCount = SelectedPartsNums.Count;
			for (var i = 0; i < SelectedPartsNums.Count; i++)
			{
				dgvPartsNum[clmPartsNo, i].Value = SelectedPartsNums[i].PartsNum;
			}
		}

		void editor_ConfigToCtl(object Sender, EventArgs e)
		{
			var tagTypesDep = Parts3DDataTagTypeMixin.GetAll();
			// Zip files get a narrower list of tags than other files.
			if (Parts3DInfo.IsZipFile(UploadFile))
			{
				tagTypesDep = Parts3DDataTagTypeMixin.GetAllForObjFile();
			}
			cboPartsTag.Items.Set(tagTypesDep, (Parts3DDataTagType x) => x.Name());
			cboPartsTag.SelectItem(FileTag);
			txtParts3DFile.Text = UploadFile;

			Draw();
		}

		void editor_CtlToConfig(object Sender, EventArgs e)
		{
			FileTag = cboPartsTag.SelectedItem<Parts3DDataTagType>();
		}

		List<string> SearchProcessName()
		{
			// Uses only the first selected part number and the first machine, and reads that
			// machine's update date for this part number.
			var mcInfo = AllNumList.FirstOrDefault(x => x.PartsNum.Equals(SelectedPartsNums.First().PartsNum))
			    .McInfoList.FirstOrDefault(x => x.McId == SelectedMcIds.FirstOrDefault());

			// Returns null when no machine entry matches. The caller treats null the same as an
			// empty list.
			if (mcInfo.Equals(default(PartsNumMcInfo)))
			{
				return null;
			}

			// The search window spans one month on each side of the machine's update date.
			var from = mcInfo.UpdateDate.AddMonths(-1);
			var to = mcInfo.UpdateDate.AddMonths(1);

			var cond = new ProcessEndSearchCondition();
			cond.McIdFilterEnabled = true;
			cond.SelectedMcIdList = SelectedMcIds.ToList();
			cond.FromDate = from;
			cond.ToDate = to;
			cond.WorkPartsNoFilterEnabled = true;
			cond.SelectedWorkPartsNoList = new List<string>() { SelectedPartsNums.First().PartsNum };
			cond.SortColumn = "StartDate";
			cond.Acending = false;

			// Takes up to 10000 process-end rows, newest start first. It drops blank names and
			// keeps each distinct process name once.
			return Program.Viewer.Service
			    .SearchDwhProcessEnd(cond, 10000, 0)
			    .ResultList
			    .Where(x => x.ProcessName.IsNullOrEmpty().Not())
			    .Select(x => x.ProcessName).Distinct().ToList();
		}

		void UploadForm_Load(object sender, EventArgs e)
		{
			var originSymbol = vpl3D.OriginSymbol;
			// Hides the grid and origin symbol before the first refresh, which fills the controls
			// from the preset properties.
			vpl3D.Grid.Visible = false;
			originSymbol.Visible = false;

			txtParts3DFile.ForeColor = Color.White;
			editor.Update(false);
		}

		void Editor_Validate(object sender, EventArgs e)
		{
			if (Parts3DInfo.IsZipFile(UploadFile))
			{
				// Zip uploads have their tag forced to PartsList.
				FileTag = Parts3DDataTagType.PartsList;
			}
		}
    }
}
