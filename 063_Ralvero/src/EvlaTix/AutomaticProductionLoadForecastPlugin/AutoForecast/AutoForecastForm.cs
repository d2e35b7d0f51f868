/*
 * Shows production plan forecasts as a graph and a grid, while all data and view state live in the
 * AutoForecastSeq given to the constructor. Most handlers call one method on that sequence and
 * then editor.Update. The handlers wired to the editor's ConfigToCtl and AfterUpdate events
 * refresh the selected-factory label and call Draw, which sets each button's enabled state and
 * colour from the sequence's graph state. A search runs only when factories are selected, and the
 * grid and graph are redrawn only when it succeeds. The menu items cover CSV upload and editing,
 * Excel export and the auto-upload settings.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMV.Controls;
using EvlaTix.ViewerPluginBase;
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.AutomaticProductionLoadForecastPlugin.CsvAutoUploadFunc;

namespace EvlaTix.AutomaticProductionLoadForecastPlugin.AutoForecast
{
	internal partial class AutoForecastForm : EvlaTix.KMLib.Forms.MdiChildFormBase
	{
		/// <summary>
		/// Holds the search conditions, selected factories and graph state that every handler
		/// reads; it is closed when the form closes.
		/// </summary>
		private readonly AutoForecastSeq _Seq;

		#region コンストラクタ・初期化
		#pragma warning disable 0618
		/// <summary>
		/// Passes a null sequence; Draw returns at once in that case.
		/// </summary>
		[Obsolete("Use another constructor!!!")]
		public AutoForecastForm() : this(null)
		{
		}
		#pragma warning restore 0618

		public AutoForecastForm(AutoForecastSeq seq)
		{
			InitializeComponent();
			// In design mode the resource texts, font changes and sequence wiring are skipped, so
			// _Seq stays unset.
			if (Program.IsDesignMode) return;

			ControlMixIn.ChangeFont(this);
			KMLib.Controls.Gui.Init(this);
			#region リソース
			this.tsmExcel.Text = ResStr(8);
			this.lblGridSummary.Text = ResStr(9);
			this.btnUpdate.Text = ResStr(10);
			this.btnReset.Text = ResStr(11);
			this.pnlMcSearch.Text = ResStr(12);
			this.btnMcSelect.Text = ResStr(13);
			this.labelSelectedMc.Text = ResStr(14);
			// tsmExcel was already set from entry 8 above; entry 15 is the text that stays.
			tsmExcel.Text = ResStr(15);
			tsmCsvUpload.Text = ResStr(16);
			ConfigTitle = ResStr(17);
			this.Text = ResStr(18);
			tsmCsvInfoEdit.Text = ResStr(19);
			btnMonthly.Text = ResStr(21);
			btnSingleMonth.Text = ResStr(22);
			btnToLoad.Text = ResStr(23);
			tsmAutoUploadConfig.Text=ResStr(25);
			btnMenu.Text=ResStr(26);
			#endregion
			_Seq = seq;
			// The grid and graph get the same sequence before the first editor update, so all
			// three views share one state.
			dgv.Init(_Seq);
			graph.Init(_Seq);

			editor.Update(false);
		}
		#endregion

		#region ContextMenu
		public override string MenuId { get { return ViewerPlugin.AutoForecastMenuId; } }

		#endregion

		#region Form Event Handlers
		private void Form_FormClosed(object sender, FormClosedEventArgs e)
		{
			_Seq.Close();
		}

		private void btnUpdate_Click(object sender, EventArgs e)
		{
			// With no factory selected, a message is shown and no search runs.
			if (!_Seq.SelectedMcInfos.Any())
			{
				MsgBox.Show(ResStr(1), ResStr(2), MsgBoxButtons.OK);
				return;
			}
			try
			{
				// The grid and graph are redrawn only when Search returns true.
				if (_Seq.Search(this))
				{
					dgv.Draw();
					graph.Draw();
				}
			}
			catch (Exception ex)
			{
				// The inner exception is reported when there is one, otherwise the exception
				// itself.
				var innerEx = ex.InnerException ?? ex;
				Program.SetErr(innerEx);
				Program.ShowErrMsgBox(innerEx.Message);
			}
			finally
			{
				// Runs after success, failure or an exception, so labels and buttons always match
				// the sequence state.
				editor.Update();
			}
		}

		private void btnReset_Click(object sender, EventArgs e)
		{
			// If the user cancels the confirmation, the search conditions are kept.
			if (MsgBoxButtonsMixIn.IsCancel(MsgBox.Show(ResStr(3), ResStr(4))))
				return;

			_Seq.ClearSearchCondition();
			editor.Update();
		}
		#endregion

		#region Config/Ctl Event Handler
		private void ctl_Changed(object sender, EventArgs e)
		{
			// いずれかのコントロールの値が変更されたときに呼ばれる
			editor.Update();
		}

		private void editor_CtlToConfig(object sender, EventArgs e)
		{
			// stubとしてGenerateされた。editorのCtlToConfigに付与されていたもの
		}

		/// <summary>
		/// Shows the count of selected factories, or 0 when the display list is null.
		/// </summary>
		private void editor_ConfigToCtl(object sender, EventArgs e)
		{
			// コントロールの更新を行うときに必ず呼ぶ
			this.labelSelectedMc.Text = string.Format(ResStr(5), _Seq.GetSelectedFactoriesForDisplay()?.Count ?? 0);
		}

		private void editor_AfterUpdate(object sender, EventArgs e)
		{
			Draw();
		}
		#endregion

		#region Method
		/// <summary>
		/// For example, a Monthly graph with a valid series disables btnMonthly and colours it
		/// orange, while btnSingleMonth stays enabled with the control colour.
		/// </summary>
		public void Draw(bool graphRefresh = false)
		{
			if (this._Seq == null) return;
			var graphState = _Seq.GraphState;

			this.lblCurrentSchedule.Text = string.Format(ResStr(6), _Seq.CurrentScheduleName);
			this.lblGraphState.Text = _Seq.GraphState.DisplayStr;
			// If the series is not valid, every graph navigation button and the month label are
			// disabled.
			var isValid = _Seq?.GraphSource.Series.IsValid??false;
			this.btnMonthly.Enabled = isValid && !graphState.GraphType.IsMonthly();
			this.btnSingleMonth.Enabled = isValid && !graphState.GraphType.IsSingleMonth();
			this.btnMonthly.BackColor = graphState.GraphType.IsMonthly() ? Color.Orange : SystemColors.Control;
			this.btnSingleMonth.BackColor = graphState.GraphType.IsSingleMonth() ? Color.Orange : SystemColors.Control;
			this.btnDrDown.Enabled= graphState.FilterType.CanDrillDown() & isValid;
			this.btnDrUp.Enabled= graphState.FilterType.CanDrillUp() & isValid;
			this.lblCurMonth.Enabled = isValid;
			this.lblCurMonth.Text = graphState.YearMonth.ToString();
			this.btnBfMonth.Enabled = _Seq.CanGoBefoMonth() & isValid;
			this.btnAfMonth.Enabled = _Seq.CanGoNextMonth() & isValid;
			btnToLoad.Enabled=isValid;

			// editor_AfterUpdate calls Draw without an argument, so the graph itself is redrawn
			// only when a caller passes true.
			if (graphRefresh)
				this.graph.Draw();
		}

		private void btnMcSelect_Click(object sender, EventArgs e)
		{
			_Seq.McSelect(this);
			editor.Update();
		}

		private void labelSelectedMc_DoubleClick(object sender, EventArgs e)
		{
			MsgBox.Show(_Seq.GetSelectedFactoriesForDisplay().JoinStr("\n"), ResStr(7));
		}

		private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(AutoForecastForm), no);
		#endregion

		private void btnDrUp_Click(object sender, EventArgs e)
		{
			_Seq.DrillUp();
			editor.Update();
		}

		private void btnDrDown_Click(object sender, EventArgs e)
		{
			_Seq.DrillDown(this);
			editor.Update();
		}

		private void lblCurMonth_Click(object sender, EventArgs e)
		{
			// Cancelling the picker leaves the state unchanged; a chosen month switches to the
			// single-month view. No editor update follows.
			var ymList = _Seq.GetMonthList();
			var form = new KmSelectForm<YearMonth>();
			form.Message = ResStr(20);
			form.SetItems(ymList, x => x.ToString());
			form.SelectedValue = _Seq.GraphState.YearMonth;
			if (form.ShowDialogAndDispose(this).IsNotOk())
				return;

			var nextYm = form.SelectedValue;
			_Seq.ChangeGraphTypeWithYM(AutoForecastGraphType.SingleMonth, nextYm);
		}

		private void btnSingleMonth_Click(object sender, EventArgs e)
		{
			_Seq.ChangeGraphType(AutoForecastGraphType.SingleMonth);
			editor.Update();
		}

		private void btnMonthly_Click(object sender, EventArgs e)
		{
			_Seq.ChangeGraphType(AutoForecastGraphType.Monthly);
			editor.Update();
		}

		private void btnBfMonth_Click(object sender, EventArgs e)
		{
			// Goes one month back from the shown month; Draw disables this button when
			// CanGoBefoMonth is false.
			_Seq.ChangeGraphTypeWithYM(AutoForecastGraphType.SingleMonth, _Seq.GraphState.YearMonth.AddMonths(-1));
		}

		private void btnAfMonth_Click(object sender, EventArgs e)
		{
			_Seq.ChangeGraphTypeWithYM(AutoForecastGraphType.SingleMonth, _Seq.GraphState.YearMonth.AddMonths(1));
		}

		private void AutoForecastForm_Load(object sender, EventArgs e)
		{
			// The grid takes a third of the panel height, at least 1 pixel; 873 gives 291.
			dgv.Height = Math.Max(pnlGrid.Height / 3, 1);
		}

		private void btnToLoad_Click(object sender, EventArgs e)
		{
			_Seq.ShowLoadDistributeForm(_Seq.GraphState);
		}

		private void tsmExcel_Click(object sender, EventArgs e)
		{
			Skin.ExceptionMsg(() => 
				_Seq.WriteResultToExcels(this, dgv.GetDataGridView())
			);
		}

		private void btnMenu_Click(object sender, EventArgs e)
		{
			// The context menu is 250 pixels wide and opens below the menu button.
			var menu = new KmContextMenu(cmsMenu);
			menu.SetMenuWidth(250);
			menu.ShowLower(btnMenu);
		}

		private void tsmCsvInfoEdit_Click(object sender, EventArgs e)
		{
			_Seq.EditCsvInfo(this);
		}

		private void tsmCsvUpload_Click(object sender, EventArgs e)
		{
			Skin.ExceptionMsg(() =>
				_Seq.UploadCsv(this)
			);
		}
		
		private void tsmAutoUploadConfig_Click(object sender, EventArgs e)
		{
			// ファイル設定のフォームを開いてダイアログ操作
			var dlg = new AutoUploadConfigForm();
			// The dialog works on a copy of the current settings, so the plugin config changes
			// only when the dialog returns OK.
			dlg.SrcConfig.CopyFrom(ViewerPlugin.Config.CsvAutoUploadConfig);
			if (dlg.ShowDialogAndDispose(this).IsNotOk())
				return;
			// 返り値が有った場合は、自動更新処理の設定を行う。
			// Configへの設定はここで行うこととする
			// configファイル情報を変更
			ViewerPlugin.Config.CsvAutoUploadConfig.CopyFrom(dlg.Config);
			Toast.Show(ResStr(24));
		}
	}
}
