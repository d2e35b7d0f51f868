/*
 * Shows a summary of anomaly-detection AI states held by an AiStatusSeq: a count label, two donut
 * charts with legends for run state and accuracy, and a grid with one row per state that includes
 * an OK-rate trend chart. The condition controls (target lines, date range, daily/weekly/monthly
 * radios) are bound to the sequence's config through an EditorFlow, and the editor component's
 * ConfigToCtl, CtlToConfig and Validate events route into that flow. The refresh button copies the
 * controls into the config before running Seq.Refresh asynchronously. Draw reads Seq.Result and
 * rebuilds the charts and the grid, then reapplies the column visibility stored in the plugin
 * config.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using System.Drawing;
using Ralvero.Common;
using Ralvero.Common.UI;
using Ralvero.Common.Data;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMV.Controls;
using Steema.TeeChart.Styles;
using Steema.TeeChart.Tools;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.ServiceArgses;

namespace EvlaTix.AiStatusPlugin {
	internal partial class AiStatusForm : MdiChildFormBase {
		/// <summary>
		/// The constructor returns before setting this in design mode, so it stays unset there.
		/// Config, Result and every handler dereference it directly.
		/// </summary>
		AiStatusSeq Seq { get; }

		/// <summary>
		/// Forwards null as the sequence, so outside design mode Seq ends up null for every later
		/// member that reads it.
		/// </summary>
		[Obsolete("Use another constructor!!!")]
		public AiStatusForm() : this(null) {
		}

		public AiStatusForm(AiStatusSeq seq) {
			this.InitializeComponent();
			// Returning right after InitializeComponent keeps the designer away from runtime
			// services such as Gui, the resource strings and Seq.
			if (EvlaTix.ViewerPluginBase.Program.IsDesignMode) {
				return;
			}
			//フォーム初期化
			Gui.Init(this);
			this.ChangeFont();
			this.RefreshTabIndex();

			this.Seq = seq;

			//フォントのプロパティを設定
			this.dgv.ColumnHeadersDefaultCellStyle.Font = this.dgv.Font.CreateSizeChangedFont(10.0f);

			// Replaces the designer placeholder texts with resource strings looked up by number,
			// and sets the font name on every text element of both charts. Resource numbers 1 to 4
			// are legend formats used in Draw, and 32 is the Excel toast message.
			this.btnRefresh.Text = ResStr(5); //更新
			this.dateRangeCtrl.Text = ResStr(6); //期間
			this.accuracyPieGraph.Axes.Bottom.Labels.Font.Name = ResString.FontName;
			this.accuracyPieGraph.Axes.Bottom.Title.Font.Name = ResString.FontName;
			this.accuracyPieGraph.Axes.Depth.Labels.Font.Name = ResString.FontName;
			this.accuracyPieGraph.Axes.Depth.Title.Font.Name = ResString.FontName;
			this.accuracyPieGraph.Axes.DepthTop.Labels.Font.Name = ResString.FontName;
			this.accuracyPieGraph.Axes.DepthTop.Title.Font.Name = ResString.FontName;
			this.accuracyPieGraph.Axes.Left.Labels.Font.Name = ResString.FontName;
			this.accuracyPieGraph.Axes.Left.Title.Font.Name = ResString.FontName;
			this.accuracyPieGraph.Axes.Right.Labels.Font.Name = ResString.FontName;
			this.accuracyPieGraph.Axes.Right.Title.Font.Name = ResString.FontName;
			this.accuracyPieGraph.Axes.Top.Labels.Font.Name = ResString.FontName;
			this.accuracyPieGraph.Axes.Top.Title.Font.Name = ResString.FontName;
			this.accuracyPieGraph.Footer.Font.Name = ResString.FontName;
			this.accuracyPieGraph.Header.Font.Name = ResString.FontName;
			this.accuracyPieGraph.Legend.Font.Name = ResString.FontName;
			this.accuracyPieGraph.Legend.Title.Font.Name = ResString.FontName;
			this.accuracyPieGraph.SubFooter.Font.Name = ResString.FontName;
			this.accuracyPieGraph.SubHeader.Font.Name = ResString.FontName;
			this.label3.Text = ResStr(7); //精度まとめ
			this.runPieGraph.Axes.Bottom.Labels.Font.Name = ResString.FontName;
			this.runPieGraph.Axes.Bottom.Title.Font.Name = ResString.FontName;
			this.runPieGraph.Axes.Depth.Labels.Font.Name = ResString.FontName;
			this.runPieGraph.Axes.Depth.Title.Font.Name = ResString.FontName;
			this.runPieGraph.Axes.DepthTop.Labels.Font.Name = ResString.FontName;
			this.runPieGraph.Axes.DepthTop.Title.Font.Name = ResString.FontName;
			this.runPieGraph.Axes.Left.Labels.Font.Name = ResString.FontName;
			this.runPieGraph.Axes.Left.Title.Font.Name = ResString.FontName;
			this.runPieGraph.Axes.Right.Labels.Font.Name = ResString.FontName;
			this.runPieGraph.Axes.Right.Title.Font.Name = ResString.FontName;
			this.runPieGraph.Axes.Top.Labels.Font.Name = ResString.FontName;
			this.runPieGraph.Axes.Top.Title.Font.Name = ResString.FontName;
			this.runPieGraph.Footer.Font.Name = ResString.FontName;
			this.runPieGraph.Header.Font.Name = ResString.FontName;
			this.runPieGraph.Legend.Font.Name = ResString.FontName;
			this.runPieGraph.Legend.Title.Font.Name = ResString.FontName;
			this.runPieGraph.SubFooter.Font.Name = ResString.FontName;
			this.runPieGraph.SubHeader.Font.Name = ResString.FontName;
			this.label4.Text = ResStr(8); //AI動作状況まとめ
			this.label1.Text = ResStr(9); //使用中のAI数
			this.colCountry.HeaderText = ResStr(10); //国名
			this.colCompany.HeaderText = ResStr(11); //社名
			this.colFactory.HeaderText = ResStr(12); //工場名
			this.colBuilding.HeaderText = ResStr(13); //建屋名
			this.colLineName.HeaderText = ResStr(14); //ライン名
			this.colMachineName.HeaderText = ResStr(15); //設備名
			this.colPrgName.HeaderText = ResStr(16); //メインプログラム
			this.colProcessName.HeaderText = ResStr(17); //工程名
			this.colToolNo.HeaderText = ResStr(18); //工具番号
			this.colToolName.HeaderText = ResStr(19); //工具名
			this.colAiName.HeaderText = ResStr(20); //AI学習結果名
			this.colHistoryCount.HeaderText = ResStr(21); //AI異常検知履歴数
			this.colOkRate.HeaderText = ResStr(22); //OK判定率[%]
			this.colOkRateTrend.HeaderText = ResStr(23); //OK判定率推移
			this.checkablePanel1.Text = ResStr(24); //OK判定率推移
			this.rdoMonthly.Text = ResStr(25); //月毎
			this.rdoWeekly.Text = ResStr(26); //週毎
			this.rdoDaily.Text = ResStr(27); //日毎
			this.ConfigTitle = ResStr(28); //条件
			this.Text = ResStr(29); //異常検知AI適用状況
			this.btnClmVisibleSelect.Text = ResStr(30); //列表示設定
			this.colLogNo.HeaderText = ResStr(31); //ログNo.
			this.btnExcelOutput.Text = ResStr(33); //EXCEL出力
			this.ctlSelectLine.Text = ResStr(35); //対象ライン
		}

		public override string MenuId => ViewerPlugin.MenuId;

		/// <summary>
		/// Config and Result are read through Seq on each access and never cached, so Draw always
		/// shows whatever Seq.Result holds at the moment it runs.
		/// </summary>
		AiStatusConfig Config => this.Seq.Config;

		GetAiStatesResult Result => this.Seq.Result;

		/// <summary>
		/// A new flow is built on every get, bound to the current Config object. Each pair
		/// registers one config-to-control action and its reverse. Lines travel as strings, and the
		/// date range is read back from the control's Min and Max.
		/// </summary>
		EditorFlow<AiStatusConfig> Flow {
			get {
				var e = new EditorFlow<AiStatusConfig>(this.Config);
				e.AddConfigToCtl(() => {
					this.ctlSelectLine.SetSelectedStrs(this.Config.McLocationStrs);
				});
				e.AddCtlToConfig(() => {
					this.Config.McLocationStrs = this.ctlSelectLine.GetSelectedStrs();
				});

				e.AddConfigToCtl(() => {
					this.dateRangeCtrl.SetValue(this.Config.BeginDate, this.Config.EndDate);
				});
				e.AddCtlToConfig(() => {
					this.Config.BeginDate = this.dateRangeCtrl.Min;
					this.Config.EndDate = this.dateRangeCtrl.Max;
				});

				// Binds each radio button to one AggregateType value of the same property, so the
				// three radios together represent a single setting.
				e.Add(this.rdoDaily, x => x.AggregateType, AggregateType.Daily);
				e.Add(this.rdoWeekly, x => x.AggregateType, AggregateType.Weekly);
				e.Add(this.rdoMonthly, x => x.AggregateType, AggregateType.Monthly);
				return e;
			}
		}

		private void editor_ConfigToCtl(object sender, EventArgs e) {
			this.Flow.ConfigToCtl();
		}

		private void editor_CtlToConfig(object sender, EventArgs e) {
			this.Flow.CtlToConfig();
		}

		private void editor_Validate(object sender, EventArgs e) {
			this.Config.Validate();
		}

		/// <summary>
		/// This overload takes a plain EventHandler and is wired to the radios' CheckedChanged
		/// events; it calls Update with no flag.
		/// </summary>
		void ctl_CtlChange(object sender, EventArgs e) {
			this.editor.Update();
		}

		/// <summary>
		/// This overload is wired to the date range and line controls and passes their
		/// DoCtlToConfig flag through to the editor.
		/// </summary>
		void ctl_CtlChange(object sender, ConfigCtlChangeEventArgs e) {
			this.editor.Update(e.DoCtlToConfig);
		}

		/// <summary>
		/// Update runs first so that the current control values reach Config before Seq.Refresh
		/// reads them.
		/// </summary>
		private async void btnRefresh_Click(object sender, EventArgs e) {
			this.editor.Update();
			await Skin.Async(this.Seq.Refresh);
		}

		private void AiStatusForm_Load(object sender, EventArgs e) {
			// Each list entry is the location string joined with "|". Config.McLocationStrs stores
			// the same format, so the selection round-trips by string match.
			this.ctlSelectLine.SetStrs(this.Seq.McLocations.Select(x => x.McLocationStr("|")).ToList());
			// Turns the selected indices into locations, dropping any index that ValueOrDefault
			// cannot resolve, and opens the selection dialog. A failed dialog result cancels the
			// change; otherwise the chosen locations are mapped back to list indices with IndexOf.
			this.ctlSelectLine.SelectFunc = () => {
				var mcLocations = this.ctlSelectLine.GetSelectedNos()
					.Select(i => this.Seq.McLocations.ValueOrDefault(i))
					.RemoveNull()
					.ToList();
				mcLocations = this.Seq.McLocations
					.SelectItemsAndSuccess(this, false, mcLocations, false)
					.IfFailThenCancel();
				return mcLocations.Select(x => this.Seq.McLocations.IndexOf(x)).ToList();
			};
			// When no lines are stored yet, the default selection is every location whose Company
			// equals the user's company name, formatted the same "|"-joined way.
			if (this.Config.McLocationStrs.IsNullOrEmpty()) {
				this.Config.McLocationStrs = this.Seq.McLocations.Where(x => x.Company == EvlaTix.ViewerPluginBase.Program.Viewer.Config.App.UserCompanyName).Select(x => x.McLocationStr("|")).ToList();
			}
			// Passes false for the same flag that ctl_CtlChange fills from DoCtlToConfig, just
			// after Config may have received its default lines.
			this.editor.Update(false);
			this.Draw();
		}

		public void Draw() {
			// InvokeIfRequired runs the redraw on the control's thread, so Draw can be called from
			// a thread other than the UI thread.
			this.InvokeIfRequired(() => {
				this.lblCount.Text = this.Result.Items.Count.ToString();
				var runNormalCount = this.Result.NormalRunCount;
				var runAbnormalCount = this.Result.AbnormalRunCount;
				this.runPieGraph.Series.Clear();
				this.runPieGraph.Tools.Clear();
				this.runPieGraph.SetAllFontName(ResString.FontName);
				this.runPieGraph.Panel.SetMargin(10, 10, 10, 10);
				this.runPieGraph.Header.SetParam(false, 9.0f);
				// The values are listed abnormal first, then normal, and the colors follow the
				// same order. The center annotation then shows the normal share.
				var anno = this.runPieGraph.AddDonutSeries(new List<double>() { runAbnormalCount, runNormalCount }, new List<Color>() { this.AbnormalRunColor, this.NormalColor })
						.AddCenterAnnotationTool();
				// Divides the normal count by one percent of the item count; for example, 45
				// normal out of 60 items gives 45 / 0.6 = 75, shown as "75%".
				anno.Text = runNormalCount.Div(this.Result.Items.Count.ToDbl() / 100.0, 0).ToString("0") + "%";
				anno.Shape.Font.Color = Gui.TextColor;
				anno.Shape.Font.Size = 11;
				anno.Shape.Font.Name = this.Font.Name;
				this.runPieGraph.Refresh();

				this.runPieLegend.ClearItem();
				// Resource formats 1 and 2 receive the count as their argument; the accuracy
				// legend below uses formats 3 and 4 in the same way.
				this.runPieLegend.AddItem(string.Format(ResStr(1), runNormalCount), this.NormalColor);
				this.runPieLegend.AddItem(string.Format(ResStr(2), runAbnormalCount), this.AbnormalRunColor);

				var accuracyNormalCount = this.Result.NormalAccuracyCount;
				var accuracyAbnormalCount = this.Result.AbnormalAccuracyCount;
				this.accuracyPieGraph.Series.Clear();
				this.accuracyPieGraph.Tools.Clear();
				this.accuracyPieGraph.SetAllFontName(ResString.FontName);
				this.accuracyPieGraph.Panel.SetMargin(10, 10, 10, 10);
				this.accuracyPieGraph.Header.SetParam(false, 9.0f);
				var anno2 = this.accuracyPieGraph.AddDonutSeries(new List<double>() { accuracyAbnormalCount, accuracyNormalCount }, new List<Color>() { this.AbnormalAccuracyColor, this.NormalColor })
						.AddCenterAnnotationTool();
				anno2.Text = accuracyNormalCount.Div(this.Result.Items.Count.ToDbl() / 100.0, 0).ToString("0") + "%";
				anno2.Shape.Font.Color = Gui.TextColor;
				anno2.Shape.Font.Size = 11;
				anno2.Shape.Font.Name = this.Font.Name;
				this.accuracyPieGraph.Refresh();

				this.accuracyPieLegend.ClearItem();
				this.accuracyPieLegend.AddItem(string.Format(ResStr(3), accuracyNormalCount), this.NormalColor);
				this.accuracyPieLegend.AddItem(string.Format(ResStr(4), accuracyAbnormalCount), this.AbnormalAccuracyColor);

				// Fills one row per AiState. dgv_CellDoubleClick later reads each row's Tag back
				// as an AiState.
				this.dgv.RefreshRows(
					this.Result.Items.Values.ToList(),
					(row, state) => {
						row.Cell(this.colCountry).Value = state.Info.Mc.Country;
						row.Cell(this.colCompany).Value = state.Info.Mc.Company;
						row.Cell(this.colFactory).Value = state.Info.Mc.Factory;
						row.Cell(this.colBuilding).Value = state.Info.Mc.Building;
						row.Cell(this.colLineName).Value = state.Info.Mc.LineName;
						row.Cell(this.colMachineName).Value = state.Info.Mc.Name;
						row.Cell(this.colPrgName).Value = state.Info.ProcessInfo.PrgName;
						row.Cell(this.colProcessName).Value = state.Info.ProcessInfo.ProcessName;
						row.Cell(this.colToolNo).Value = state.Info.ToolNoStr;
						row.Cell(this.colToolName).Value = state.Info.ToolName;
						row.Cell(this.colLogNo).Value = state.Info.LogNoStr;
						row.Cell(this.colAiName).Value = state.Info.GetDisplayName();
						row.Cell(this.colHistoryCount).Value = state.HistoryCount;

						// Only abnormal rows are colored: the background is the abnormal run color
						// and the foreground is derived from it by BackToFore. Normal rows get
						// Color.Empty and keep the grid's default style.
						var bc1 = state.IsNormalRun ? Color.Empty : this.AbnormalRunColor;
						var fc1 = state.IsNormalRun ? Color.Empty : bc1.BackToFore();
						row.Cell(this.colHistoryCount).Style.SetColors(fc1, bc1);

						// A missing rate is written as -1, and the two-section format "0.00;-"
						// shows zero or positive values with two decimals and negatives as a dash.
						// For example, 87.5 displays as "87.50" and -1 displays as "-".
						row.Cell(this.colOkRate).Value = state.OkRate.IsValue() ? state.OkRate : -1;
						row.Cell(this.colOkRate).Style.Format = "0.00;-";
						var bc2 = state.IsNormalAccuracy ? Color.Empty : this.AbnormalAccuracyColor;
						var fc2 = state.IsNormalAccuracy ? Color.Empty : bc2.BackToFore();
						row.Cell(this.colOkRate).Style.SetColors(fc2, bc2);

						var graph1 = row.Cell(this.colOkRateTrend).AsLineChart();
						// The X range spans the first to the last trend point. The fixed Y range
						// of -5 to 105 leaves a margin of 5 around 0 to 100.
						var(xs, ys, s) = this.Seq.CreateTrend(state);
						graph1.XAxisMin = xs.FirstOrDefault().ToDblForTChart();
						graph1.XAxisMax = xs.LastOrDefault().ToDblForTChart();
						graph1.YAxisMin = -5;
						graph1.YAxisMax = 105;
						var points1 = graph1.CreatePoints(xs, ys, Gui.AccentColor);
						points1.SetNullIfNaN();
						points1.Pointer.SetSize(5);
						points1.Pointer.Style = PointerStyles.Circle;
						points1.Pointer.Pen.Visible = true;
					});
				// Visibility is reapplied after every redraw from the settings stored in the
				// plugin config.
				foreach (var col in this.dgv.Columns.ToList()) {
					col.Visible = this.IsColVisible(col);
				}
			});
		}

		Color NormalColor => Color.Green;

		Color AbnormalRunColor => Color.Red;

		Color AbnormalAccuracyColor => Color.Orange;

		private void dgv_CellDoubleClick(object sender, DataGridViewCellEventArgs e) {
			// A header cell has a RowIndex of -1, so header double-clicks do nothing.
			if (e.RowIndex >= 0) {
				var state = this.dgv.Rows[e.RowIndex].TagOrDefault<AiState>();
				// The trend column opens a modal GraphForm for the row's state; any other column
				// shows the detection result instead.
				if (e.ColumnIndex == this.colOkRateTrend.Index) {
					new GraphForm(this.Seq, state).ShowDialogAndDispose(this);
				} else {
					this.Seq.ShowAbnormalDetectionAiResult(state);
				}
			}
		}

		/// <summary>
		/// Strings are keyed by this form's type name plus a number.
		/// </summary>
		static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(AiStatusForm), no);

		/// <summary>
		/// A column missing from ColVisibles counts as visible, so columns without a stored setting
		/// stay shown.
		/// </summary>
		bool IsColVisible(DataGridViewColumn col) {
			return ViewerPlugin.Config.ColVisibles.ValueOrDefault(col.Name, true);
		}

		private void btnClmVisibleSelect_Click(object sender, EventArgs e) {
			var form = new KmListSelectForm<DataGridViewColumn>();
			form.Values = this.dgv.Columns.ToList();
			form.ValueNameSelector = x => x.HeaderText;
			form.MultiSelect = true;
			// Every grid column is offered by its header text, with the currently visible ones
			// preselected. If the dialog is not OK, the stored settings stay unchanged.
			form.SetSelectedValues(form.Values.Where(this.IsColVisible).ToList());
			if (form.ShowDialogAndDispose(this).IsNotOk()) {
				return;
			}
			var selectedCols = form.GetSelectedValues();
			// Rewrites the whole dictionary, one entry per column keyed by Name rather than by the
			// localized header, then redraws so the new visibility takes effect.
			ViewerPlugin.Config.ColVisibles = form.Values.ToDictionary(x => x.Name, x => selectedCols.Contains(x));
			this.Draw();
		}

		private void btnExcelOutput_Click(object sender, EventArgs e) {
			// The suggested file name combines the viewer's document folder, the current date and
			// time, and ".xlsx". The user picks the final path, and null means the save was
			// cancelled.
			var file = (EvlaTix.ViewerPluginBase.Program.Viewer.DocPath + @"\" + DateTime.Now.ToYYMMDD(true) + "_" + DateTime.Now.ToHHMMSS(true) + ".xlsx").ToFile();
			file = file.SelectWriteFileAndOpen(this.FindForm(), file.Extension);
			if (file == null) {
				return;
			}
			try {
				// The trend chart column is hidden only while the workbook is written; finally
				// restores its saved visibility even when WriteExcel throws.
				this.colOkRateTrend.Visible = false;
				this.Seq.WriteExcel(file, this.dgv);
				Toast.Show(ResStr(32));
			} finally {
				this.colOkRateTrend.Visible = this.IsColVisible(this.colOkRateTrend);
			}
		}
	}
}
