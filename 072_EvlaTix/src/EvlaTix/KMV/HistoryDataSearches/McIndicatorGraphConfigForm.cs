/*
 * A dialog for editing a graph configuration. The caller hands in a config with SetConfig, which
 * is copied into ConfigSrc. On Load that copy goes into EditedConfig, the grid gets one row per
 * value type, and the editor's ConfigToCtl handler fills the controls from EditedConfig. Control
 * changes call editor.Update, whose CtlToConfig handler writes the controls back into
 * EditedConfig. OK closes the dialog only when at least one value type is checked, and GetConfig
 * then hands out a copy of EditedConfig.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using Ralvero.Common.UI;

namespace EvlaTix.KMV.HistoryDataSearches
{
	public partial class McIndicatorGraphConfigForm : KmDialogBase
	{
		/// <summary>
		/// Holds the caller's settings, copied in with CopyFrom rather than kept by reference.
		/// </summary>
		private McIndicatorGraphConfig ConfigSrc { get; set; } = new McIndicatorGraphConfig();
		/// <summary>
		/// The working copy that every editor handler reads from and writes to.
		/// </summary>
		private McIndicatorGraphConfig EditedConfig { get; set; } = new McIndicatorGraphConfig();

		#region 初期化等
		/// <summary>
		/// コンストラクタ
		/// </summary>
		public McIndicatorGraphConfigForm()
		{
			InitializeComponent();
			
			//デザイン用共通関数呼び出し
			this.ChangeFont();
			Gui.Init(this);
			this.RefreshTabIndex();

			btnCancel.Text = ResStr(2);
			caption1.Text = ResStr(3);
			clmVisible.HeaderText= ResStr(4);
			clmName.HeaderText = ResStr(5);
			label2.Text = ResStr(6);
			bolYIsAuto.FalseText = ResStr(7);
			bolYIsAuto.TrueText = ResStr(8);
			label1.Text = ResStr(9);
			caption2.Text = ResStr(10);
			label3.Text = ResStr(11);
			this.Text = ResStr(12);

		}

		private void btnOk_Click(object sender, EventArgs e)
		{
			editor.Update();

			// If no value type is checked, an error message is shown and DialogResult is left
			// unset, so the dialog stays open.
			if (EditedConfig.GraphValueTypes.Any().Not())
			{
				Program.ShowErrMsgBox(ResStr(1));
				return;
			}

			DialogResult = System.Windows.Forms.DialogResult.OK;
		}

		private void btnCancel_Click(object sender, EventArgs e)
		{
			DialogResult = System.Windows.Forms.DialogResult.Cancel;
		}

		/// <summary>
		/// 設定値をセット
		/// </summary>
		/// <param name="config"></param>
		public void SetConfig(McIndicatorGraphConfig config)
		{
			// SetConfig must be called before the form loads, because Load is where ConfigSrc is
			// copied into EditedConfig.
			ConfigSrc.CopyFrom(config);
		}

		/// <summary>
		/// 本フォームで編集したConfigを返す
		/// </summary>
		/// <returns></returns>
		public McIndicatorGraphConfig GetConfig()
		{
			// A new object is returned so that later edits by the caller do not reach
			// EditedConfig.
			McIndicatorGraphConfig rsl = new McIndicatorGraphConfig();

			rsl.CopyFrom(EditedConfig);

			return rsl;
		}

		private void McIndicatorGraphConfigForm_Load(object sender, EventArgs e)
		{
			EditedConfig.CopyFrom(ConfigSrc);

			DgvInit();

			editor.Update(false);
		}

		/// <summary>
		/// Dgvの初期化
		/// </summary>
		private void DgvInit()
		{
			List<McIndicatorGraphValueType> l = McIndicatorGraphValueTypeMinxIn.GetAll();

			dgvDispValue.RowCount = l.Count;

			for (int i = 0; i < l.Count; i++)
			{
				McIndicatorGraphValueType v = l[i];

				dgvDispValue.Rows[i].Cells[1].Value = McIndicatorGraphValueTypeMinxIn.Name(v);
				// The row's Tag keeps its value type, so the editor handlers can map each row back
				// to the enum value.
				dgvDispValue.Rows[i].Tag = v;
			}

			dgvDispValue.ResizeAutoHeight();
		}

		private void editor_ConfigToCtl(object sender, EventArgs e)
		{
			for (int i = 0; i < dgvDispValue.RowCount; i++)
			{
				McIndicatorGraphValueType v = dgvDispValue.Rows[i].TagOrDefault<McIndicatorGraphValueType>();

				dgvDispValue.Rows[i].Cells[0].Value = EditedConfig.GraphValueTypes.Contains(v);
			}

			bolYIsAuto.Value = EditedConfig.YAxisIsAuto;
			numYMin.SetValue(EditedConfig.YAxisMin, EditedConfig.YAxisValueRange);
			numYMax.SetValue(EditedConfig.YAxisMax, EditedConfig.YAxisValueRange);

			Draw();
		}

		/// <summary>
		/// コントロールの描画を設定値に合わせて切り替える
		/// </summary>
		private void Draw()
		{
			// The min and max boxes can be edited only when automatic Y scaling is off.
			numYMax.Enabled = EditedConfig.YAxisIsAuto.Not();
			numYMin.Enabled = EditedConfig.YAxisIsAuto.Not();
		}

		private void editor_CtlToConfig(object sender, EventArgs e)
		{
			// The list is rebuilt from the checked rows, so its order follows the grid order and
			// it cannot hold duplicates.
			EditedConfig.GraphValueTypes.Clear();

			for (int i = 0; i < dgvDispValue.RowCount; i++)
			{
				McIndicatorGraphValueType v = dgvDispValue.Rows[i].TagOrDefault<McIndicatorGraphValueType>();

				if ((bool)dgvDispValue.Rows[i].Cells[0].Value)
				{
					EditedConfig.GraphValueTypes.Add(v);
				}
			}

			EditedConfig.YAxisIsAuto = bolYIsAuto.Value;
			EditedConfig.YAxisMin = numYMin.Value.ToDbl();
			EditedConfig.YAxisMax = numYMax.Value.ToDbl();
		}

		/// <summary>
		/// Shared by the BoolBox's ValueChanged event and the numeric boxes' Validated events.
		/// </summary>
		private void ctrl_change(object sender, EventArgs e)
		{
			editor.Update();
		}

		private void editor_Validate(object sender, EventArgs e)
		{
			EditedConfig.Validate();
		}

		private static string ResStr(int no)
		{
			return Program.ResStr.Get("McIndicatorGraphConfigForm", no);
		}
		#endregion
	}
}
