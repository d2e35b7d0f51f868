/*
 * Lets the user pick a starting fiscal year and a set of machines, then runs an accident search
 * through the shared sequence object and shows the result in the graph/table control. The editor
 * component drives a two-way binding: its ConfigToCtl and CtlToConfig events run the EditorFlow
 * built by Flow, and its Validate event corrects the condition's dates. Any control change calls
 * editor.Update, and the update button refreshes the condition before searching and drawing. Load
 * and every handler read Seq, so the constructor that takes a sequence is the one for runtime use.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.McMaintenanceDashboardPlugin.Ctrls;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb.SearchConditions;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.McMaintenanceDashboardPlugin.Forms
{
	public partial class McMaintenanceDashboardForm : MdiChildFormBase
	{
		#region プロパティ

		private McMaintenanceDashboardSeq Seq { get; }

		private Config Config { get { return Seq.Config; } }
		private McAccidentSearchCondition Condition { get { return Config.SearchCondition; } }
		private static DateTime FirstFiscalYear { get { return new DateTime(2010, 4, 1); } }
		/// <summary>
		/// The year count is the current fiscal year's end year minus 2010, and each entry is 1
		/// April 2010 shifted by a whole number of years. For example, a fiscal year ending in 2025
		/// gives a count of 15.
		/// </summary>
		private static List<DateTime> SelectableFiscalYears { get {return (DateTime.Today.GetFiscalYearEnd().Year - FirstFiscalYear.Year).Times(i => FirstFiscalYear.AddYears(i)).ToList(); } }
		private static string FiscalYearFormat { get { return ResStr(1); } }

		public override string MenuId { get { return ViewerPlugin.MenuId; } }

		/// <summary>
		/// A new flow is built on every access and bound to whatever Condition the sequence's
		/// config holds at that moment.
		/// </summary>
		private EditorFlow<McAccidentSearchCondition> Flow
		{
			get
			{
				var flow = new EditorFlow<McAccidentSearchCondition>(Condition);
				flow.Add
				(
					// フォーム ⇒ 画面
					() =>
					{
						cboFromYears.Items.Set(SelectableFiscalYears.ToList(x => x.ToString(FiscalYearFormat)));
						cboFromYears.SelectedItem = Condition.EndFromDate.ToString(FiscalYearFormat);
					}, 

					// フォーム ⇐ 画面
					() =>
					{
						// If no list entry matches the combo text, FirstOrDefault yields
						// default(DateTime), and editor_Validate then passes that value through
						// ToBetween.
						Condition.EndFromDate = SelectableFiscalYears.FirstOrDefault(x => x.ToString(FiscalYearFormat) == (string)cboFromYears.SelectedItem);
					}
				);

				// The end year has only a config-to-control step, because the label just shows it
				// and the user cannot edit it.
				flow.AddConfigToCtl
				(
					// フォーム ⇒ 画面
					() =>
					{
						lblToYear.Text = Condition.EndToDate.GetFiscalYearStart().ToString(FiscalYearFormat);
					}
				);

				flow.Add
				(
					// フォーム ⇒ 画面
					() =>
					{
						ctvMc.SetSelectedValues(ctvMc.Mcs.Where(x => Condition.SelectedMcIdList.Contains(x.McId)).ToList());
					}, 

					// フォーム ⇐ 画面
					() =>
					{
						Condition.SelectedMcIdList = ctvMc.GetSelectedValues().Select(x => x.McId).ToList();
					}
				);
				return flow;
			}
		}
		#endregion

		#region コンストラクタ
		public McMaintenanceDashboardForm()
		{
			InitializeComponent();

			if (Program.IsDesignMode)
			{
				return;
			}
			KMLib.Controls.Gui.Init(this);

			this.ChangeFont();
			this.RefreshTabIndex();

			btnUpdate.Text = ResStr(5);
			btnGraphVisible.Text=ResStr(6);
			caption1.Text = ResStr(7);
			caption2.Text = ResStr(8);
			ConfigTitle = ResStr(9);
			Text = ResStr(10); 
		}

		public McMaintenanceDashboardForm(McMaintenanceDashboardSeq seq) : this()
		{
			Seq = seq;
		}
		#endregion

		#region イベント処理
		private void McMaintenanceDashboardForm_Load(object sender, EventArgs e)
		{
			// 描画部をきちんとせずに直す時間なし。
			// だから配置を特に気にせず事後的に処理
			ctrlGraphTableView.Visible = false;

			// 画面初期化
			ctrlGraphTableView.Init(Seq);
			
			ctvMc.SetFilter(mc => !mc.MajorType.IsVirtual());


			ctvMc.Mcs = Seq.Mcs;

			editor.Update(false);
			ctvMc.ValidateMcInfos();
			editor.Update();
			ctvMc.ExpandSeletedOnly();
		}

		private void ctrl_Change(object sender, System.EventArgs e)
		{
			editor.Update();
		}
		
		private void editor_ConfigToCtl(object sender, EventArgs e)
		{
			Flow.ConfigToCtl();
		}

		private void editor_CtlToConfig(object sender, EventArgs e)
		{
			Flow.CtlToConfig();
		}

		private void editor_Validate(object sender, EventArgs e)
		{
			// 入力規制
			Condition.Validate();

			// 年度の範囲補正
			Condition.EndFromDate = Condition.EndFromDate.ToBetween(FirstFiscalYear, DateTime.Today.GetFiscalYearStart()).GetFiscalYearStart();
			Condition.EndToDate = DateTime.Today.GetFiscalYearEnd();
		}

		private void btnUpdate_Click(object sender, EventArgs e)
		{
			Update();
		}
		public void Update(MachineInfo firstSelectMcInfo = null
			, bool resetDisplayCondition = true)
		{
			// 設備入力チェック
			if (!Condition.SelectedMcIdList.Any())
			{
				MsgBox.Show(ResStr(2), ResStr(3), MsgBoxButtons.OK, MessageBoxIcon.Warning);
				return;
			}

			// 描画
			this.BeginInvokeIfRequired(() =>
			{
				// 描画
				editor.Update();
				// editor.Update runs first, so the search reads the condition as the editor has
				// just refreshed it.
				Seq.SearchAccidents();
				Draw();
			});
		}

		private void Draw()
		{
			// 描画
			Skin.Progress(ResStr(4), () =>
			{
				ctrlGraphTableView.Draw(Seq);
				ctrlGraphTableView.Visible = true;
			});
		}
		private void btnGraphVisible_Click(object sender, EventArgs e)
		{
			// The visible graphs are re-applied only when the selection dialog returns true.
			if (Seq.SelectVisibleGraph(this, ctrlGraphTableView.VisibleGraphTypes))
			{
				ctrlGraphTableView.ChangeVisible(Seq);
			}
		}
		#endregion

		#region テキスト取得
		/// <summary>
		/// Texts are looked up by number under the key "McMaintenanceDashBoardForm".
		/// </summary>
		private static string ResStr(int no)
		{
			return ViewerPlugin.ResStr.Get("McMaintenanceDashBoardForm", no);
		}
		#endregion

	}
}
