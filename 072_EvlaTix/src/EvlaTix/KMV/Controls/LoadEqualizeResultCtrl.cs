/*
 * Shows load-equalization results. SetResults fills the condition combo with results in ascending
 * key order, and choosing a condition starts the flow: its handler refills the trend and program
 * combos, redraws the before/after trend graph and the side-by-side program grid, and raises
 * ConfigNoChange. Condition index 0 behaves differently from the others. It enables free choice of
 * trend and program, while other indices take the result's own target load and all its program
 * keys. The ResultChanged flag holds drawing back while SetResults rebuilds the combo.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Work;
using EvlaTix.KMV.LoadEqualizeFuncs;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.KMV.Controls {
    public partial class LoadEqualizeResultCtrl : UserControl {

        /// <summary>
        /// In design mode only the designer layout is built, so _results is never created here.
        /// </summary>
        public LoadEqualizeResultCtrl() {
            InitializeComponent();
            if (Program.IsDesignMode) {
                return;
            }
            Gui.Init(this);
            _results = new SortedDictionary<int, LoadEqualizeResult>();
            this.labelEx2.Text = ResStr(8);
            this.labelEx4.Text = ResStr(9);
            this.labelEx1.Text = ResStr(10);
            this.labelEx3.Text = ResStr(11);
            this.capPgNo.Text = ResStr(12);
        }
        /// <summary>
        /// Resets both cut-time labels and the caption before configuring the graph.
        /// </summary>
        public void Init() {
            lblACutTime.Text = "0";
            lblBCutTime.Text = "0";
            this.capPgNo.Text = ResStr(1);
            GraphInit();
        }

        public LoadEqualizeFuncs.LoadEqualizeConfig Config { get; set; }

        /// <summary>
        /// Fixes both axes to 0–100 with a lower limit of 0 and places a check-box legend at a
        /// custom position. A dummy series is added only when the graph has none.
        /// </summary>
        private void GraphInit() {
            if (this.graph.Series.Count == 0) {
                this.graph.AddDummySeries();
            }
            this.graph.XAxis.Title.Visible = true;
            this.graph.XAxis.Title.Text = ResStr(2);
            this.graph.XAxis.Minimum = 0;
            this.graph.XAxis.Maximum = 100;
            this.graph.XAxis.AutomaticMinimum = false;
            this.graph.XAxis.SetLimitMin(0);
            this.graph.XAxis.Title.Font.SizeFloat = 11f * ControlMixIn.ForcedFontSizeRate;
            this.graph.XAxis.Labels.Font.SizeFloat = 11f * ControlMixIn.ForcedFontSizeRate;
            this.graph.YAxis.Title.Text = ResStr(3);
            this.graph.YAxis.Title.Font.SizeFloat = 11f * ControlMixIn.ForcedFontSizeRate;
            this.graph.YAxis.Labels.Font.SizeFloat = 11f * ControlMixIn.ForcedFontSizeRate;
            this.graph.YAxis.Minimum = 0;
            this.graph.YAxis.Maximum = 100;
            this.graph.YAxis.AutomaticMinimum = false;
            this.graph.Zoom.SetParam();
            this.graph.Panel.MarginBottom = 0;
            this.graph.YAxis.SetLimitMin(0);
            this.graph.Y2Axis.SetLimitMin(0);
            this.graph.Y2Axis.AutomaticMinimum = false;
            this.graph.Panel.MarginBottom = 10;
            this.graph.Panel.MarginRight = 10;
            this.graph.Legend.Visible = true;
            this.graph.Legend.CustomPosition = true;
            this.graph.Legend.Left = 90;
            this.graph.Legend.Top = 20;
            this.graph.Legend.CheckBoxes = true;
            this.graph.Legend.FontSeriesColor = true;
            this.graph.Legend.Font.Bold = true;
            this.graph.Legend.TextAlign = StringAlignment.Center;
            this.graph.Legend.Font.SizeFloat = 9f * ControlMixIn.ForcedFontSizeRate;
            this.graph.Refresh();
        }

        #region データ

        #region ResultsとCondition

        private SortedDictionary<int, LoadEqualizeResult> _results;

        /// <summary>
        /// Returns -1 while no results are loaded; otherwise it is the condition combo index, which
        /// is also -1 when nothing is selected.
        /// </summary>
        public int CurrentNo {
            get {
                if (_results == null) {
                    return -1;
                }
                return cboCondition.SelectedIndex;
            }
        }

        public LoadEqualizeResult CurrentResult {
            get {
                if (_results == null) {
                    return null;
                }
                return cboCondition.SelectedItem<LoadEqualizeResult>();
            }
        }

        private bool ResultChanged { get; set; }

        /// <summary>
        /// ResultChanged stays true while the items are rebuilt, so the draws triggered by setting
        /// SelectedIndex return early. Null or empty input leaves the combo empty and disabled, and
        /// ResultChanged stays true until a later non-empty call. A key above 0 is named with
        /// ResStr(13) and the key; other keys use ResStr(14). The requested index is clamped: with
        /// 3 entries, selectedCondition 7 gives index 2.
        /// </summary>
        public void SetResults(Dictionary<int, LoadEqualizeResult> value, int selectedCondition = 0) {
            ResultChanged = true;
            cboCondition.Items.Clear();
            _results = (value == null || value.Count == 0) ? null : new SortedDictionary<int, LoadEqualizeResult>(value);
            cboCondition.Enabled = _results != null;
            if (_results == null) {
                return;
            }
            foreach (var pw in _results.Keys) {
                var name = pw > 0 ? ResStr(13).FormatStr(pw) : ResStr(14);
                cboCondition.Items.Add(name, _results[pw]);
            }
            cboCondition.SelectedIndex = selectedCondition.ToBetween(0, cboCondition.Items.Count - 1);
            ResultChanged = false;
        }

        /// <summary>
        /// Returns a new Dictionary built from the sorted results.
        /// </summary>
        public Dictionary<int, LoadEqualizeResult> Results {
            get { return _results.ToDictionary(); }
        }

        #endregion

        /// <summary>
        /// Any condition other than index 0 uses that result's configured target load. Index 0 uses
        /// whatever is picked in the trend combo.
        /// </summary>
        private CutResultTrendInfo CurrentLoad {
            get {
                if (cboCondition.SelectedIndex != 0) {
                    return CurrentResult.Config.TargetLoad;
                }
                return cboTrendType.SelectedItem<CutResultTrendInfo>();
            }
        }

        public EvlaTix.KMLib.Work.PathResult CurrentPathResult { get; set; }

        private Dictionary<double, double> AftTrends { get; set; }
        private Dictionary<double, double> BefTrends { get; set; }

        #endregion データ

        #region 表示

        /// <summary>
        /// Raises an error through Program.ThrowException when no result is selected. Otherwise it
        /// fills the grid first, then the graph.
        /// </summary>
        public void Draw() {
            if (CurrentResult == null) {
                Program.ThrowException(ResStr(4));
            }
            DrawPrg();
            DrawGraph();
        }

        /// <summary>
        /// Index above 0 lists every program of the result; index 0 lists only the program picked
        /// in cboPrgNo. A blank line separates programs in both lists, keeping them aligned row for
        /// row. For programs A with 2 lines and B with 1, that makes 4 rows. Rows are counted from
        /// the after list, so each program's before list must be at least as long as its after
        /// list. Differing rows are tinted green, darker in dark mode; equal rows revert to
        /// Color.Empty.
        /// </summary>
        private void DrawPrg() {
            if (CurrentNo == -1 || ResultChanged) {
                return;
            }
            List<string> useBPData;

            if (CurrentNo > 0) {
                useBPData = CurrentResult.Prg.Keys.ToList();
            } else {
                useBPData = new List<string>() { cboPrgNo.SelectedItem<string>() };
            }

            capPgNo.Text = ResStr(5).FormatStr(useBPData.Select(x => x).ToList().JoinStr(","));

            var aftPgs = new List<string>();
            var befPgs = new List<string>();
            foreach (var pg in useBPData) {
                if (aftPgs.Count != 0) {
                    aftPgs.Add("");
                }
                aftPgs.AddRange(CurrentResult.Prg[pg].Aft);
                if (befPgs.Count != 0) {
                    befPgs.Add("");
                }
                befPgs.AddRange(CurrentResult.Prg[pg].GetBeforePgForComparison());
            }

            dgvPg.RowCount = aftPgs.Count;
            for (int r = 0; r < dgvPg.RowCount; r++) {
                dgvPg[clmApg, r].Value = aftPgs[r];
                dgvPg[clmBpg, r].Value = befPgs[r];
                var color = Gui.DarkMode ? Color.Green : Color.LightGreen;
                if (aftPgs[r].Equals(befPgs[r])) {
                    color = Color.Empty;
                }
                dgvPg[clmBpg, r].Style.SetBackColors(color);
                dgvPg[clmApg, r].Style.SetBackColors(color);
            }
        }

        /// <summary>
        /// For example, 90000 ms gives 1.5 min.
        /// </summary>
        private double MsecToMin(double msec) {
            return TimeSpan.FromMilliseconds(msec).TotalMinutes;
        }

        /// <summary>
        /// Trend keys are elapsed milliseconds. The last key in enumeration order, converted to
        /// minutes and rounded to 5 decimals, becomes the cut-time label. All series are rebuilt:
        /// before in green, after in blue, both blended halfway to white in dark mode. The X axis
        /// then switches to automatic scaling.
        /// </summary>
        private void DrawGraph() {
            if (CurrentNo == -1 || ResultChanged) {
                return;
            }
            Skin.Progress(ResStr(15), () => {
                AftTrends = CurrentResult.GetAftTrends(CurrentLoad, CurrentPathResult);
                BefTrends = CurrentResult.GetRawTrends(CurrentLoad, CurrentPathResult);

                graph.Zoom.Undo();
                graph.YAxis.Title.Text = CurrentLoad.NameWithUnit;

                float aAftTime = (float)Math.Round(AftTrends.Keys.Select(MsecToMin).Last(), 5);
                float aBefTime = (float)Math.Round(BefTrends.Keys.Select(MsecToMin).Last(), 5);

                lblACutTime.Text = aAftTime.ToString();
                lblBCutTime.Text = aBefTime.ToString();
                graph.Series.Clear();

                Color lineColor = Color.Green.Blend(Color.White, Gui.DarkMode ? 0.5 : 0);
                var c1 = graph.AddLineSeries(BefTrends.Keys.Select(MsecToMin).ToList(), BefTrends.Values.ToList(), lineColor);
                c1.ShowInLegend = true;
                c1.Title = ResStr(6);

                lineColor = Color.Blue.Blend(Color.White, Gui.DarkMode ? 0.5 : 0);
                var c2 = graph.AddLineSeries(AftTrends.Select(x => MsecToMin(x.Key)).ToList(), AftTrends.Values.ToList(), lineColor);
                c2.ShowInLegend = true;
                c2.Title = ResStr(7);
                graph.XAxis.Automatic = true;
                graph.YAxis.AdjustMax(0.1, 0);
            });
        }

        #endregion 表示

        #region イベント

        /// <summary>
        /// Looks strings up by this class's name and a number.
        /// </summary>
        private static string ResStr(int no) {
            return Program.ResStr.Get(nameof(LoadEqualizeResultCtrl), no);
        }
 
        /// <summary>
        /// The program combo is editable only at index 0, where it lists all program keys. A
        /// positive index gets one entry formatted with that index, and -1 gets one empty entry.
        /// Results[0] reads dictionary key 0, not combo index 0. Setting both combos to index 0
        /// fires their own handlers, which draw too, before the explicit draws here. ConfigNo is
        /// the index minus 1, so index 1 reports config 0 and index 0 reports -1.
        /// </summary>
        private void cboCondition_SelectedIndexChanged(object sender, EventArgs e) {
            cboPrgNo.Enabled = CurrentNo == 0;
            if (CurrentNo == 0) {
                cboPrgNo.Items.Set(CurrentResult.Prg.Keys.ToList());
            } else if (CurrentNo > 0) {
                cboPrgNo.Items.Set(new List<string> { ResStr(16).FormatStr(CurrentNo) });
            } else {
                cboPrgNo.Items.Set(new List<string> { "" });
            }
            cboTrendType.Enabled = cboCondition.SelectedIndex == 0;
            cboTrendType.Items.Set(x => x.Name, cboCondition.SelectedIndex != 0 ? new List<CutResultTrendInfo> { CurrentLoad } : Results[0].CutForce.Keys.ToList());
            cboTrendType.SelectedIndex = 0;
            cboPrgNo.SelectedIndex = 0;
            DrawGraph();
            DrawPrg();
            OnConfigNoChange(new LoadEqualizeConditionNoEventArgs
            {
                ConfigNo = cboCondition.SelectedIndex - 1
            });
        }

        /// <summary>
        /// Maps configNo to combo index configNo + 1. It does nothing while the combo sits at index
        /// 0 or has no selection, or when that index is past the last item. With 4 items, configNo
        /// 2 selects index 3 and configNo 3 is ignored.
        /// </summary>
        public void SelectConfigNo(int configNo) {
            int idx = configNo + 1;
            if (cboCondition.SelectedIndex <= 0) {
                return;
            }
            if (cboCondition.Items.Count <= idx) {
                return;
            }
            cboCondition.SelectedIndex = idx;
        }
        
        private void cboPrgNo_SelectedIndexChanged(object sender, EventArgs e) {
            DrawPrg();
        }

        private void cboTrendType_SelectedIndexChanged(object sender, EventArgs e) {
            DrawGraph();
        }

        #endregion イベント

        /// <summary>
        /// Starting with an empty delegate lets OnConfigNoChange invoke the event without a null
        /// check.
        /// </summary>
        public event EventHandler<LoadEqualizeConditionNoEventArgs>
            ConfigNoChange = delegate { };

        protected virtual void OnConfigNoChange(LoadEqualizeConditionNoEventArgs e) {
            ConfigNoChange(this, e);
        }

        #region 設計

        /// <summary> 
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        protected override void Dispose(bool disposing) {
            // Designer components exist only when the designer created a container, hence the null
            // check.
            if (disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #endregion 設計
    }
}
