/*
 * Shows the result for one selected condition: a before/after speed graph for one axis, the
 * changed program with its changed blocks highlighted, and a point-program listing with its size
 * for point-program output. Result data comes from Seq.PrgResults, and every derived property
 * reads it through SelectedConditionNo, TargetAxis and PrgName. Init picks defaults and calls
 * editor.Update(false). The combo boxes call editor.Update(), and the editor's two events link
 * these fields to the controls. editor_CtlToConfig reads the combos back into the fields, and
 * editor_ConfigToCtl refills the combos and redraws the page.
 */
using Ralvero.Common.UI;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.ChatterSuppressionPrgPlugin.Ctrls;
using EvlaTix.KMLib.Mc;
using Ralvero.Common.Data;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMVL.ChipFragmentationPrgs.CreateChipFrags;

namespace EvlaTix.ChatterSuppressionPrgPlugin.Results
{
	public partial class ResultCtrl : KmNavigationPage, IStepPage
	{
		private int SelectedConditionNo { get; set; } = 0;
		private Dictionary<int, PrgResult> Result => Seq.PrgResults;
		/// <summary>
		/// The dictionary indexer throws if no result exists for SelectedConditionNo, so every
		/// caller assumes the key is present.
		/// </summary>
		private PrgResult CurrentResult => Result[SelectedConditionNo];
		public MainSeq Seq { get; private set; } = null;
		PrgAxisType TargetAxis { get; set; }
		/// <summary>
		/// Null when the current result has no entry for TargetAxis. The next two properties then
		/// fall back to empty values, so drawing shows nothing instead of failing.
		/// </summary>
		private DisplayResult DisplayResult => CurrentResult.DisplayResults.ContainsKey(TargetAxis) ? CurrentResult.DisplayResults[TargetAxis] : null;
		GraphValues CurrentDispGraph => DisplayResult?.GraphValues ?? new GraphValues();
		PtPrgInfo CurrentDispPtPrg => DisplayResult?.FragPrg ?? new PtPrgInfo();
		private List<PrgAxisType> AxisTypes => CurrentResult?.DisplayResults?.Keys.ToList() ?? new List<PrgAxisType>();
		bool HasFixedCycleResult => CurrentResult.FixedCycleMacroNo.IsNullOrEmpty().Not();
		List<string> PrgNames => CurrentResult.ChangeBlockNos.Select(x => x.PrgName).Distinct().OrderBy().ToList();
		private string PrgName { get; set; } = "";

		public ResultCtrl(MainSeq seq)
		{
			InitializeComponent();
			// In design mode only the layout is built; Seq stays null and no resource text is
			// loaded.
			if (ViewerPluginBase.Program.IsDesignMode)
				return;

			Gui.Init(this);
			this.ChangeFont();
			this.RefreshTabIndex();

			label3.Text = ResStr(5);
			caption1.Text = ResStr(6);
			caption2.Text = ResStr(7);
			btnOutNc.Text = ResStr(8);
			lblFixedCycleGraphWarn.Text = ResStr(9);
			caption3.Text = ResStr(10);
			lblFragPrgWarning.Text = ResStr(11);
			lblMacroWarning.Text = ResStr(12);
			label2.Text = ResStr(13);
			label1.Text = ResStr(14);

			Visible = false;
			this.Seq = seq;
		}

		public override bool CanUseNextButton => false;

		public override bool IsLargeArea => true;
		public bool GraphEnabled { get; private set; } = false;
		public bool UpdatePrgDgv { get; set; } = false;

		public void OnNavigating()
		{
			Init();
		}
		public void Init()
		{
			// Defaults to the first axis and the first program name in sorted order, or the enum
			// default and "" when there are none.
			TargetAxis = AxisTypes.FirstOrDefault();
			PrgName = PrgNames.FirstOrDefault() ?? "";
			UpdatePrgDgv = true;
			GraphInit();
			editor.Update(false);
		}

		private void GraphInit()
		{
			graphRpm.AddDummySeries();
			graphRpm.Panel.MarginLeft = 40;
			graphRpm.Panel.MarginRight = 40;

			graphRpm.XAxis.Automatic = true;
			graphRpm.YAxis.Automatic = true;

			graphRpm.Zoom.SetParam();
			graphRpm.XAxis.MaximumOffset = 10;
			graphRpm.XAxis.MinimumOffset = 10;
			graphRpm.YAxis.MaximumOffset = 10;
			graphRpm.YAxis.MinimumOffset = 10;

			graphRpm.XAxis.Title.Text = ResStr(1);
			graphRpm.YAxis.Title.Text = ResStr(2);
		}

		private void btnOutNc_Click(object sender, EventArgs e)
		{
			KMVL.ChipFragmentationPrgs.Forms.ResultOutPutForm.Show(this, "", Seq.CreateNoteMsg(), Seq.OutputDirectory, Seq.OutputResult, false);
		}

		private void editor_ConfigToCtl(object sender, EventArgs e)
		{
			cboAxis.Items.Set(AxisTypes, x => x.Name());
			cboAxis.SelectItem(TargetAxis);
			var items = Result.Keys.ToList();
			// Condition keys are zero-based but shown one-based, so key 0 is listed with the
			// number 1.
			cboCondition.Items.Set(items, x => ResStr(3).FormatStr(x + 1));
			cboCondition.SelectItem(SelectedConditionNo);
			cboPrgName.Items.Set(PrgNames);
			cboPrgName.SelectItem(PrgName);
			// A single program name leaves nothing to choose, so the box is only enabled for two
			// or more.
			cboPrgName.Enabled = cboPrgName.Items.Count > 1;

			lblMacroWarning.Visible = CurrentResult.OutFormatType.Equals(OutFormatType.CustomMacro);
			lblFragPrgWarning.Visible = CurrentResult.OutFormatType.Equals(OutFormatType.PointPrg);

			DrawInner();
			DrawPrg();
			DrawRpmGraph();
		}
        protected override void DrawInner()
		{
			SetPgDgvFont();
			GraphEnabled = CurrentResult?.DisplayResults?.Any() ?? false;
			cboAxis.Enabled = AxisTypes.Count > 1;
			cboCondition.Enabled = Result.Count > 1;
			// The warning only appears when there is something to graph. DrawRpmGraph draws no
			// series whenever a fixed cycle is present.
			pnlFixedCycleWarn.Visible = HasFixedCycleResult && GraphEnabled;
			lpAddPrg.Visible = CurrentResult?.OutFormatType.Equals(OutFormatType.PointPrg) ?? false;
		}

		public void SetPgDgvFont() 
		{
			// For example, a rate of 1.25 gives 15 pt. The font is only replaced when the name or
			// size differs, so repeated redraws keep the existing Font.
			float size = 12f * ControlMixIn.ForcedFontSizeRate;
			if (dgvBasePrg.Font.OriginalFontName != Ralvero.Common.ResString.FixFontName || dgvBasePrg.Font.Size != size)
				dgvBasePrg.Font = new Font(Ralvero.Common.ResString.FixFontName, size);
			if (dgvSubPg.Font.OriginalFontName != Ralvero.Common.ResString.FixFontName || dgvSubPg.Font.Size != size)
				dgvSubPg.Font = new Font(Ralvero.Common.ResString.FixFontName, size);

		}

		private void DrawRpmGraph()
		{
			TChartEx g = graphRpm;
			// Undoing the zoom and clearing the series first means each redraw starts from the
			// default view, with no curves left from the previous condition or axis.
			g.Zoom.Undo();
			g.Series.Clear();

			if (HasFixedCycleResult)
				return;

			XyList<double> beforeG = CurrentDispGraph.GraphBefo;
			Steema.TeeChart.Styles.Line graphBefore = g.AddLineAndPointsSeries(beforeG.Xs, beforeG.Ys, Color.Orange);
			graphBefore.SetNullIfNaN();
			graphBefore.Pointer.Visible = false;
			graphBefore.LinePen.Width = 2;

			XyList<double> afterG = CurrentDispGraph.GraphAfter;
			Steema.TeeChart.Styles.Line graphAfter = g.AddLineAndPointsSeries(afterG.Xs, afterG.Ys, Color.Aqua);
			// NaN points become null, which leaves gaps in the line instead of plotting invalid
			// values.
			graphAfter.SetNullIfNaN();
			graphAfter.Pointer.Visible = false;
			graphAfter.LinePen.Width = 2;
			// The unit is rpm when SpeedIsRpm is true or there is no display result, and m/min
			// otherwise.
			string axisTitle = DisplayResult?.SpeedIsRpm ?? true ? "[rpm]" : "[m/min]";
			graphRpm.YAxis.Title.Text = ResStr(4).FormatStr(axisTitle);
		}
		private void DrawPrg()
		{
			try
			{
				// The grids are hidden while rows are filled. The finally block shows them again
				// even on the early return or an exception.
				dgvBasePrg.Visible = false;
				dgvSubPg.Visible = false;

				if (CurrentResult.AfterCodes.Count <= 0)
					return;
				McPrgCode prg = CurrentResult.AfterCodes[PrgName];
				dgvBasePrg.RowCount = prg.Count;
				for (int i = 0; i < dgvBasePrg.RowCount; i++)
				{
					dgvBasePrg[clmBasePrg, i].Value = prg[i];
					Color backC = Gui.DarkMode ? Color.Green : Color.LightGreen;
					// A row stays highlighted only if the pair (PrgName, row index) is one of the
					// changed blocks.
					if (CurrentResult.ChangeBlockNos.Contains(new PrgBlockSet(PrgName, i)).Not())
						backC = Color.Empty;

					dgvBasePrg[clmBasePrg, i].Style.SetBackColors(backC);
				}

				new Ralvero.Common.Action(() =>
				{
					// The wait runs off the UI thread. BeginInvoke then brings the scroll back to
					// the UI thread, where it moves to the first changed block of the shown
					// program.
					System.Threading.Thread.Sleep(100);
					BeginInvoke(new Action(() =>
					{
						int y = CurrentResult.ChangeBlockNos.FirstOrDefault(x => x.PrgName.Equals(PrgName)).PrgBlock;
						dgvBasePrg.ScrollAt(clmBasePrg.Index, y);
					}));
				}).Async();

				if (CurrentResult.OutFormatType.Equals(OutFormatType.PointPrg))
				{
					McPrgCode subPrg = CurrentDispPtPrg.PrgCode;
					dgvSubPg.RowCount = subPrg.Count;
					for (int i = 0; i < dgvSubPg.RowCount; i++)
					{
						dgvSubPg[clmSubPg, i].Value = subPrg[i];
					}
					lblPgSize.Text = $"{subPrg.GetPrgSize()} KB";
				}
			}
			finally
			{
				dgvBasePrg.Visible = true;
				dgvSubPg.Visible = true;
			}
		}

		private void editor_CtlToConfig(object sender, EventArgs e)
		{
			TargetAxis = cboAxis.SelectedItem<PrgAxisType>();
			var num = SelectedConditionNo;
			SelectedConditionNo = cboCondition.SelectedItem<int>();
			var prev = PrgName;
			PrgName = cboPrgName.SelectedItem<string>();
			// The axis is reset to the first one when the condition or program changed. A changed
			// condition also resets PrgName, because the old name may not exist in the new result.
			UpdatePrgDgv = num != SelectedConditionNo || prev != PrgName;
			if (UpdatePrgDgv && AxisTypes.Any())
				TargetAxis = AxisTypes.First();
			if (num != SelectedConditionNo)
				PrgName = PrgNames.FirstOrDefault() ?? "";
		}

		private void ctrl_Change(object sender, EventArgs e)
		{
			editor.Update();
		}
		private static string ResStr(int no)
		{
			return ViewerPlugin.ResStr.Get("ResultCtrl", no);
		}
	}
}
