/*
 * Shows data attributes in a grid whose first row is always a built-in "all data" entry, and lets
 * the user add, edit and delete attributes and export the grid to an Excel file. RefreshInfos
 * reloads the attribute lists and the parts-number formats from Program.Service, and Draw rebuilds
 * the grid rows from AttributeList. Add and edit both open DataAttributeEditForm, then pass its
 * result to InfoUpdate, which saves the attribute and hands the formats to UpdatePartsNoFormat.
 * Selecting a row stores its attribute in SelectedAttributeInfo, which Draw uses to enable or
 * disable the edit and delete buttons.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using GalleVio;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
namespace EvlaTix.KMV.DataAttributes
{
	public partial class DataAttributeForm : KmDialogBase
	{
		/// <summary>
		/// Taken from the selected row's Tag; null means no row is chosen, and Draw then disables
		/// edit and delete.
		/// </summary>
		private DataAttributeInfo SelectedAttributeInfo { get; set; }

		/// <summary>
		/// Rows shown in the grid; RefreshInfos inserts AllDataInfo at index 0, so row 0 is always
		/// the all-data entry.
		/// </summary>
		private List<DataAttributeInfo> AttributeList { get; set; } = new List<DataAttributeInfo>();

		/// <summary>
		/// Passed to the edit form; it also gets AllDataInfo at index 0.
		/// </summary>
		private List<DataAttributeInfo> AllAttributeList { get; set; } = new List<DataAttributeInfo>();

		/// <summary>
		/// Not reloaded when RefreshInfos is called with attOnly set to true.
		/// </summary>
		private List<PartsNoFormat> AllFormatList { get; set; } = new List<PartsNoFormat>();

		/// <summary>
		/// Each access builds a new object. IsMyAttribute is true, so GetPartsNoFormat does not
		/// return an empty list for this entry.
		/// </summary>
		private DataAttributeInfo AllDataInfo => new DataAttributeInfo
		{
			Name = ResStr(23),
			CreateCompany = "",
			CreateAddress = "",
			CreateUser = "",
			ID = int.MinValue,
			IsMyAttribute = true
		};

		public DataAttributeForm()
		{
			InitializeComponent();
			this.ChangeFont();
			Gui.Init(this);
			base.ExInfo.UsageHistorySupport = true;
			btnClose.Text = ResStr(9);
			btnShareConfig.Text = ResStr(10);
			btnDelete.Text = ResStr(11);
			btnEdit.Text = ResStr(12);
			btnAdd.Text = ResStr(13);
			clmAttributeName.HeaderText = ResStr(14);
			clmCreateUser.HeaderText = ResStr(15);
			clmComment.HeaderText = ResStr(16);
			Text = ResStr(17);
			btnListOut.Text = ResStr(20);
			clmPartsFormat.HeaderText = ResStr(24);
		}

		private void btnAdd_Click(object sender, EventArgs e)
		{
			// The tuple holds a success flag, the edited attribute and its format list.
			var (val, aTTR_PARTS_NO_FORMAT_LIST_INFO, aTTR_PARTS_NO_FORMAT_LIST) = DataAttributeEditForm.Show(AllAttributeList, AllFormatList, isEdit: false, null);
			if (val.Not())
			{
				return;
			}
			InfoUpdate(aTTR_PARTS_NO_FORMAT_LIST_INFO, aTTR_PARTS_NO_FORMAT_LIST);
		}

		private void btnClose_Click(object sender, EventArgs e)
		{
			Close();
		}

		private void btnDelete_Click(object sender, EventArgs e)
		{
			if (SelectedAttributeInfo == null)
			{
				return;
			}
			if (SelectedAttributeInfo.IsAllData())
			{
				MsgBox.Show(ResStr(21), ResStr(2));
				return;
			}
			if (SelectedAttributeInfo.IsMyAttribute.Not())
			{
				MsgBox.Show(ResStr(1), ResStr(2));
				return;
			}
			if (MsgBox.Show(string.Format(ResStr(3), SelectedAttributeInfo.Name), ResStr(4), MsgBoxButtons.OkCancel).IsNotOk())
			{
				return;
			}
			// The deletion, reload, selection reset and redraw all run inside a single progress
			// call.
			Skin.Progress(ResStr(5), () =>
			{
				Program.Service.DeleteDataAttribute(SelectedAttributeInfo);
				RefreshInfos();
				SelectedAttributeInfo = null;
				Draw();
			});
		}

		private void btnEdit_Click(object sender, EventArgs e)
		{
			// Relies on Draw disabling btnEdit whenever SelectedAttributeInfo is null.
			if (SelectedAttributeInfo.IsMyAttribute.Not())
			{
				MsgBox.Show(ResStr(6), ResStr(7));
				return;
			}
			if (SelectedAttributeInfo.IsAdminComment)
			{
				MsgBox.Show(ResStr(22), ResStr(7));
				return;
			}
			var (val, aTTR_PARTS_NO_FORMAT_LIST_INFO, aTTR_PARTS_NO_FORMAT_LIST) = DataAttributeEditForm.Show(AllAttributeList, AllFormatList, isEdit: true, SelectedAttributeInfo);
			if (val.Not())
			{
				return;
			}
			InfoUpdate(aTTR_PARTS_NO_FORMAT_LIST_INFO, aTTR_PARTS_NO_FORMAT_LIST);
		}

		private void btnListOut_Click(object sender, EventArgs e)
		{
			var valueStrings = dgv.GetValueStrings(withColumnHeader: true, withRowHeader: true, visibleOnly: true);
			// The default file name combines Program.DocPath with a timestamp; an empty result
			// means the dialog was cancelled.
			string text = KmSaveFileDialog.ShowAndOpen(this, "xlsx", Program.DocPath + "\\AttributeList" + DateTime.Now.ToYYMMDD_HHMM() + ".xlsx");
			if (text.IsNullOrEmpty())
			{
				return;
			}
			if (ExcelSeq.WriteExcel(text, valueStrings).Not())
			{
				Program.ShowErrMsgBox();
				return;
			}
			Toast.Show(ResStr(18));
		}

		private void btnShareConfig_Click(object sender, EventArgs e)
		{
			// Next issue: the attributes' share dialog (DataAttributeShareForm) is declared nowhere yet:
			// DataAttributeShareForm.Show(AllAttributeList, Program.Config.UserMailAddress);
		}

		private void DataAttributeForm_Load(object sender, EventArgs e)
		{
			RefreshInfos();
			Draw();
		}

		private void dgv_SelectionChanged(object sender, EventArgs e)
		{
			if (dgv.SelectedRows.Count <= 0)
			{
				return;
			}
			// Rows without a Tag are skipped so they cannot replace the current selection.
			if (dgv.SelectedRows[0].Tag == null)
			{
				return;
			}
			SelectedAttributeInfo = dgv.SelectedRows[0].TagOrDefault<DataAttributeInfo>();
			Draw();
		}

		/// <summary>
		/// Attributes owned by others get no formats. The all-data entry gets formats that have no
		/// attribute IDs. Any other attribute gets the formats whose ID list contains its ID, so ID
		/// 5 matches a format with the list {3, 5}.
		/// </summary>
		private List<PartsNoFormat> GetPartsNoFormat(DataAttributeInfo info)
		{
			if (info.IsMyAttribute.Not())
			{
				return new List<PartsNoFormat>();
			}
			if (info.IsAllData())
			{
				return (from x in AllFormatList
					where x.AttributeIdList.IsNullOrEmpty()
					select x).ToList();
			}
			return (from x in AllFormatList
				where x.AttributeIdList.Contains(info.ID)
				select x).ToList();
		}

		private void Draw()
		{
			// Captured before RowCount changes, so the first fill clears the grid's default
			// selection.
			bool flag = dgv.RowCount == 0;
			dgv.RowCount = AttributeList.Count;
			for (int i = 0; i < dgv.RowCount; i++)
			{
				DataAttributeInfo dataAttributeInfo = AttributeList[i];
				dgv[clmAttributeName, i].Value = dataAttributeInfo.Name;
				dgv[clmCreateUser, i].Value = dataAttributeInfo.CreateCompany ?? "";
				dgv[clmComment, i].Value = (from x in dataAttributeInfo.CommentInfos
					select x.ToDisplayStr()).JoinStr(" , ");
				dgv[clmPartsFormat, i].Value = (from x in GetPartsNoFormat(dataAttributeInfo)
					select x.NoFormat).JoinStr(" , ");
				dgv.Rows[i].Tag = dataAttributeInfo;
			}
			// Rows are resized because the create-user column wraps its text.
			dgv.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells);
			if (flag || SelectedAttributeInfo == null)
			{
				dgv.ClearSelection();
			}
			btnEdit.Enabled = SelectedAttributeInfo != null;
			btnDelete.Enabled = SelectedAttributeInfo != null;
			dgv.AutoResizeColumn(clmCreateUser.Index);
			dgv.AutoResizeColumn(clmComment.Index);
			dgv.AutoResizeColumn(clmPartsFormat.Index);
		}

		private void InfoUpdate(DataAttributeInfo info, List<PartsNoFormat> format)
		{
			Skin.Progress(ResStr(8), () =>
			{
				DataAttributeInfo dataAttributeInfo = info;
				// For a real attribute, it is saved first, then only the attribute lists are
				// reloaded. The new copy is found by InfoEquals so its assigned ID can be read,
				// and every returned format is re-pointed to that single ID.
				if (info.IsAllData().Not())
				{
					Program.Service.AddDataAttribute(info);
					RefreshInfos(attOnly: true);
					dataAttributeInfo = AllAttributeList.LastOrDefault((DataAttributeInfo x) => info.InfoEquals(x) && x.IsMyAttribute);
					foreach (PartsNoFormat item in format)
					{
						item.AttributeIdList = new List<int> { dataAttributeInfo.ID };
					}
				}
				UpdatePartsNoFormat(dataAttributeInfo, format);
				SelectedAttributeInfo = null;
				Draw();
			});
		}

		/// <summary>
		/// Keeps the attribute's non-admin formats in step with the edit result. For example, if it
		/// currently has A and B and the result holds B and C, then B and C are updated and A is
		/// deleted. The match is made by Id.
		/// </summary>
		private void UpdatePartsNoFormat(DataAttributeInfo info, List<PartsNoFormat> format)
		{
			List<PartsNoFormat> list = (from x in format
				where x.IsAdminFormat.Not()
				select x).ToList();
			// Read from AllFormatList before any update, so it reflects the formats as they stood
			// before saving.
			List<PartsNoFormat> format2 = (from x in GetPartsNoFormat(info)
				where x.IsAdminFormat.Not()
				select x).ToList();
			if (list.IsNullOrEmpty().Not())
			{
				Program.Service.UpdatePartsNoFormat(list);
			}
			List<PartsNoFormat> format3 = (from x in format2
				where list.Any((PartsNoFormat y) => y.Id.Equals(x.Id)).Not()
				select x).ToList();
			if (format3.IsNullOrEmpty().Not())
			{
				Program.Service.DeletePartsNoFormat(format3);
			}
			// The final full reload picks up the changed formats.
			RefreshInfos();
		}

		private void RefreshInfos(bool attOnly = false)
		{
			AttributeList = Program.Service.GetDataAttributeInfos();
			AttributeList.Insert(0, AllDataInfo);
			AllAttributeList = Program.Service.GetAllDataAttributeInfos();
			AllAttributeList.Insert(0, AllDataInfo);
			if (attOnly.Not())
			{
				AllFormatList = Program.Service.GetMyPartsNoFormat();
			}
		}

		/// <summary>
		/// Looks up a numbered resource string under this form's section.
		/// </summary>
		private static string ResStr(int no)
		{
			return Program.ResStr.Get("DataAttributeForm", no);
		}
	}
}
