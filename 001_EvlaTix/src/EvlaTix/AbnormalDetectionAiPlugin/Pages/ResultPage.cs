/*
 * Shows step 4 of the plugin flow: the trained result with its abnormal threshold, confusion
 * matrix, histogram and per-item grid. The constructor localizes the texts and registers
 * EditorFlow bindings between the controls and Result. Editor events then drive those bindings in
 * both directions and validate the result. Reset and upload run through ExecAsync, which holds
 * IsBusy so the parent form's controls stay disabled until the work ends. The page also serves as
 * the data source for the matrix and histogram views, forwarding their queries to Result.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.AbnormalDetectionAiPlugin.Results;
using EvlaTix.AbnormalDetectionAiPlugin.Results.Forms;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.ViewerPluginBase;
using GalleVio.Ai;

namespace EvlaTix.AbnormalDetectionAiPlugin.Pages {
internal partial class ResultPage : ResultPageBase, IConfusionMatrixResult, IConfusionHistogramResult {
	public override bool CanUseStep {
		get { return true; }
	}

	public override int StepNo {
		get { return 4; }
	}

	public override bool CanUseSubStep {
		get { return false; }
	}

	public override bool CanUsePrevButton {
		get { return false; }
	}

	public override bool CanUseNextButton {
		get { return false; }
	}

	/// <summary>
	/// Text numbers are looked up under ResultForm's table, not this page's.
	/// </summary>
	private static string ResStr(int no) {
		return ViewerPlugin.ResStr.Get(nameof(ResultForm), no);
	}

	public ResultPage() {
		InitializeComponent();
		Gui.Init(this);
		lbAbnormalThreshold.Text =  ResStr(30);
		chkInferenceEnabled.Text = ResStr(50);
		btnAbnormalThresholdReset.Text = ResStr(51);
		btnAbnormalThresholdSave.Text = ResStr(52);
		btnThresholdCalc.Text = ResStr(61);

		//評価値表示
		btnEvaluationValueShow.Text = ResStr(64);
		
		Hist.XTitle = ResStr(65);
		
		//波形合わせ編集
		btnWaveMatching.Text = ResStr(66);
		
		
		// The designer leaves this null, so the grid is linked back to the page here.
		itemGrid.ResultPage = this;

		Flow = new EditorFlow<ResultPage>(this);
		Flow.Add(numAbnormalThreshold, x => x.Result.AbnormalThreshold, x => x.Result.AbnormalThresholdRange);
		Flow.Add(chkInferenceEnabled, x => x.Result.InferenceEnabled);
		// The inference row is visible only when the source data type is a cut result.
		Flow.Add(() => { pnlInferenceEnabled.Visible = Config.SrcDataType.IsCutResult(); } );
		// Runs on every push from config to controls, so the matrix, histogram and grid are
		// redrawn whenever the threshold changes.
		Flow.AddConfigToCtl(() => {
			matrixView.GetResult = () => this;
			matrixView.Draw();

			Hist.GetResult = () => this;
			Hist.Draw();
			itemGrid.Draw();
		});
		
	}

	private EditorFlow<ResultPage> Flow { get; }
	private bool IsBusy { get; set; }
	/// <summary>
	/// While IsBusy is true the parent form's child controls are disabled. The error banner shows
	/// only when the message is non-empty, which happens only on a model conversion error.
	/// </summary>
	protected override void DrawInner() {
		(ParentForm as ResultForm)?.SetChildControlsEnabled(IsBusy.Not());

		var errorMsg = "";
		if (Seq.ModelInfo.IsModelConvertError) {
			errorMsg = ResStr(54);
		}

		pnlErrorMsg.Visible = errorMsg.Any();
		lblErrorMsg.Text = errorMsg;

		pnlInferenceEnabled.PerformLayout();
		// Blank when there is no Mc; otherwise shows the installed or not-installed text, with the
		// judge color blended halfway toward white.
		lblInstall.Text = Seq.Mc == null ? "" :
			Seq.Mc.AiDriverInstalled ? ResStr(46) :
				ResStr(47);
		lblInstall.ForeColor =
			Gui.GetJudgeColor(Seq.Mc?.AiDriverInstalled ?? false).Blend(Color.White, 0.5);
		itemGrid.Init(Result, Result.Items);
		
		btnWaveMatching.Visible = Config.WaveMatching.Enabled;
		
		editor.Update(false);
	}

	private void editor_ConfigToCtl(object sender, EventArgs e) {
		Flow.ConfigToCtl();
	}

	private void editor_CtlToConfig(object sender, EventArgs e) {
		Flow.CtlToConfig();
	}

	/// <summary>
	/// Validates first, then refreshes, so the refresh works on checked values.
	/// </summary>
	private void editor_Validate(object sender, EventArgs e) {
		Result.Validate();
		Result.Refresh();
	}

	private void ctl_CtlChange(object sender, EventArgs e) {
		editor.Update();
	}

	private void pnlJudgeResultView_Resize(object sender, EventArgs e) {
		matrixView.Width = pnlJudgeResultView.Width.ToUnder(300);
		matrixView.Height = pnlJudgeResultView.Height.ToUnder(300);
	}

	/// <summary>
	/// Controls are updated before the action starts so that pending input is applied to Result
	/// first.
	/// </summary>
	private void btnAbnormalThresholdReset_Click(object sender, EventArgs e) {
		editor.Update();
		ExecAsync(Seq.ResetResult);
	}

	private void btnAbnormalThresholdSave_Click(object sender, EventArgs e) {
		editor.Update();
		ExecAsync(Seq.UploadResult);
	}

	/// <summary>
	/// A second call while one is running throws Busy instead of queuing. Calling Draw before the
	/// async work disables the controls. The finally block clears IsBusy and redraws even if the
	/// action throws.
	/// </summary>
	public void ExecAsync(System.Action act) {
		if (IsBusy) Program.ThrowException(Exceptions.Busy());
		IsBusy = true;
		Draw();
		Skin.Async(() =>
			Skin.ExceptionMsg(() => {
				try {
					Skin.Progress(ResStr(53), () => act());
				} finally {
					IsBusy = false;
					Draw();
				}
			}));
	}

	public override bool IsLargeArea => true;

	private void itemGrid_ItemDoubleClicked(object sender, EventArgs e) {
		var item = itemGrid.SelectedItem;
		// A double-click with no selected item does nothing.
		if (item == null) return;

		var items = new List<KmSelectFormItem<System.Action>>();
		items.Add(ResStr(55), () => { NavigateDetail(item); }, Properties.Resources.ResultDetail);
		// The process-data entry is offered only for cut-result source data.
		if (Result.Config.SrcDataType.IsCutResult())
			items.Add(ResStr(56), () => { ShowProcessDate(item); }, Properties.Resources.ProcessData);
		new KmContextMenu(items).ShowDropDown();
	}

	private void NavigateDetail(LearningItem item) {
		NavigationFrame.Navigate(new DetailResultPage(item));
	}

	private void ShowProcessDate(LearningItem item) {
		Program.Viewer.ShowCutResultForm(Seq.Mc, item.ProcessEnd.StartDate);
	}

	private void btnThresholdCalc_Click(object sender, EventArgs e) {
		editor.Update();
		var items = new List<KmSelectFormItem<System.Action>>() {
			new KmSelectFormItem<System.Action>(ResStr(57), AbnormalThresholdCalc_3sigma),
			new KmSelectFormItem<System.Action>(ResStr(58), AbnormalThresholdCalc_OkMax),
			new KmSelectFormItem<System.Action>(ResStr(59), AbnormalThresholdCalc_NgMin),
		};

		// There are three fixed methods, and a fourth appears only when simulated NG data is
		// enabled.
		if (Config.SimulatedNgData.Enabled) {
			items.Add(new KmSelectFormItem<System.Action>(ResStr(67), () => {
				CalcThreshold(CalcAbnormalThresholdByOkAndSimulated);
			}));
		}
		
		var menu = new KmContextMenu(items);
		menu.SetMenuWidth(600);
		menu.ShowDropDownLower(btnThresholdCalc);

		void AbnormalThresholdCalc_3sigma() {
			CalcThreshold(Seq.Result.CalcAbnormalThresholdBy3Sigma);
		}

		void AbnormalThresholdCalc_OkMax() {
			CalcThreshold(Seq.Result.CalcAbnormalThresholdByOkMax);
		}

		void AbnormalThresholdCalc_NgMin() {
			CalcThreshold(Seq.Result.CalcAbnormalThresholdByNgMin);
		}
	}

	/// <summary>
	/// If calc throws, the controls are not refreshed and the toast is not shown.
	/// </summary>
	private void CalcThreshold(System.Action calc) {
		calc(); // 計算
		editor.Update(false); // 計算後にコントロールに表示
		Toast.Show(ParentForm, ResStr(60));
	}

	private void CalcAbnormalThresholdByOkAndSimulated() {
		var frm = new OkAndSimulatedThresholdCalcConfigForm();
		// The dialog edits a copy, so the stored settings change only after the dialog returns.
		frm.Config.CopyFrom(Result.OkAndSimulatedThresholdCalcConfig);
		frm.ShowDialogAndDispose(this).IfNotOkThenCancel();
		Result.OkAndSimulatedThresholdCalcConfig.CopyFrom(frm.Config);
		
		Seq.Result.CalcAbnormalThresholdByOkAndSimulated();
	}

	private void btnEvaluationValueShow_Click(object sender, EventArgs e) {
		new EvaluationValueForm(){Result = Result}.ShowDialogAndDispose(this);
	}

	int IConfusionMatrixResult.GetItemCount(bool answerOk, bool resultOk) => Result.GetItemCount(answerOk, resultOk);

	double IConfusionMatrixResult.GetItemPer(bool answerOk, bool resultOk) => Result.GetItemPer(answerOk, resultOk);

	double IConfusionHistogramResult.Threshold {
		get => Result.AbnormalThreshold;
		// Writes straight to Result, then refreshes the controls so the threshold box and the
		// views follow the new value.
		set {
			Result.AbnormalThreshold = value;
			editor.Update(false);
		}
	}

	/// <summary>
	/// Counts all items, including those whose key is neither OK nor NG, which appear in neither
	/// value list.
	/// </summary>
	int IConfusionHistogramResult.Count => Result.Items.Count;

	/// <summary>
	/// Takes the MaxY of each item with an OK key; NgValues does the same for NG keys.
	/// </summary>
	List<double> IConfusionHistogramResult.OkValues =>
		Result.Items.Where(x => Result.Config.IsOkKey(x.Key)).ToList(x => x.MaxY);

	List<double> IConfusionHistogramResult.NgValues =>
		Result.Items.Where(x => Result.Config.IsNgKey(x.Key)).ToList(x => x.MaxY);

	private void btnWaveMatching_Click(object sender, EventArgs e) {
		//波形合わせ設定
		Seq.EditWaveMatching();
		// Refreshes the controls after editing, since the wave matching edit can change what they
		// show.
		editor.Update(false);
	}
}
}
