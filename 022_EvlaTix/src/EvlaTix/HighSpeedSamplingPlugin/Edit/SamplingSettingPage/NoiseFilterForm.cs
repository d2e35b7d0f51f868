/*
 * Shows a dialog that previews noise filtering: the user picks a sampled process, its cut result
 * is read, and the chosen item's values are drawn before filtering on graphBfo and after filtering
 * on graphAft. FilterSeq holds all shared state, including the filter type, data length, selected
 * config, result and current display item. The editor's ConfigToCtl, CtlToConfig and Validate
 * handlers move settings between FilterSeq and the controls. DrawGraph does nothing until
 * btnDataSelect_Click has set CurrentResultSeq. Zooming or panning either chart copies its scale
 * onto the other and marks the scale as manual, so later redraws keep the user's view.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.HighSamplings;
using EvlaTix.KMLib.ShareConfigs;
using GalleVio.SqlServerModel;

namespace EvlaTix.HighSpeedSamplingPlugin.Edit.SamplingSettingPage
{
    internal partial class NoiseFilterForm : KmDialogBase
    {
        /// <summary>
        /// Kept so later steps can read cut results and pass machine info and the edited item to
        /// the selection dialog.
        /// </summary>
        private readonly EditSeq _editSeq;
        private NoiseFilterTestSeq FilterSeq { get; set; }

        /// <summary>
        /// Set once in the constructor; Load takes the starting filter type and data length from
        /// it.
        /// </summary>
        public HighSpeedSamplingDetail CurrentItem => FilterSeq.CurrentItem;

        /// <summary>
        /// Defaults of 1 for the maxima and 0 for the minima mean ResetYAxis before any draw
        /// restores a 0..1 range.
        /// </summary>
        private double AftY_Max { get; set; } = 1;
        private double BfoY_Max { get; set; } = 1;

        public NoiseFilterForm(EditSeq editSeq, HighSpeedSamplingDetail currentItem)
        {
            InitializeComponent();
            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();

            btnClose.Text                       = ResStr(03); //閉じる
            btnRefreshNoiseConfig.Text          = ResStr(04); //除去設定反映
            label1.Text                         = ResStr(05); //使用するデータ数
            label6.Text                         = ResStr(06); //ノイズ除去方法
            btnDataSelect.Text                  = ResStr(07); //対象工程選択
            label2.Text                         = ResStr(08); //表示データ
            caption2.Text                       = ResStr(09); //ノイズ除去後
            caption1.Text                       = ResStr(10); //ノイズ除去前
            label3.Text                         = ResStr(11); //ノイズ除去確認の対象とする工程を選択することでノイズ除去前後の波形を確認できます
            Text                                = ResStr(12); //ノイズ処理確認

            _editSeq = editSeq;
            // FilterSeq must exist before Load, because the Load and editor handlers read it.
            this.FilterSeq = new NoiseFilterTestSeq(_editSeq) { CurrentItem = currentItem };

            // Height is 80% and width is 60% of the working area, for example 864 x 1152 on a 1080
            // x 1920 area.
            this.Height = (int)(Screen.GetWorkingArea(this).Height * 0.8);
            this.Width = (int)(Screen.GetWorkingArea(this).Width * 0.6);
        }

        private void btnClose_Click(object sender, EventArgs e) => Close();

        private void btnDataSelect_Click(object sender, EventArgs e)
        {
            var frm = new SelectSamplingMeasInfoForm();
            frm.Init(this.FilterSeq.SelectSamplingConfig, this._editSeq.EditItemMcInfo, this._editSeq.EditItem);

            // Cancelling keeps the previous selection and graphs.
            if (frm.ShowDialogAndDispose().IsNotOk())
                return;

            Skin.Progress(ResStr(1), () =>
            {
                // The config is stored first because the read that follows uses its
                // SelectedMeasInfo.
                this.FilterSeq.SelectSamplingConfig = frm.CurrentConfig;
                this.FilterSeq.CurrentResultSeq = this._editSeq.ReadCutResult(this.FilterSeq.SelectSamplingConfig.SelectedMeasInfo);
                this.InitForGraphData();
            });
        }

        private void InitForGraphData()
        {
            this.FilterSeq.RefreshTrendList(true);

            this.cboDisplayData.Items.Set(this.FilterSeq.GraphItems, x => x.TrendInfo.NameWithUnit);
            // The combo is refilled from the new GraphItems, and manual scale is cleared so the
            // new data gets fitted axes.
            this.cboDisplayData.SelectItem(this.FilterSeq.CurrentGraphValue);

            this.IsManualScale = false;
            this.DrawGraph();
        }

        private void DrawGraph()
        {
            // With no result, the charts keep the dummy series added by InitGraphCtrl.
            if (this.FilterSeq.CurrentResultSeq == null) return;

            // Both charts are cleared so each draw shows exactly one series.
            this.Graphs.ForEach(x => x.Series.Clear());

            // Both charts share one X list, so their points line up in time.
            var dateTimes = this.FilterSeq.GetValueSpans().Select(x => x.ToDateTimeForTChart()).ToList();

            var currentGraphValue = this.FilterSeq.CurrentGraphValue;
            var befoValues        = this.FilterSeq.BefoValues[currentGraphValue];
            var aftValues         = this.FilterSeq.AftValues[currentGraphValue];

            this.graphBfo.AddLineSeries(dateTimes, befoValues, currentGraphValue.Color);
            this.graphAft.AddLineSeries(dateTimes, aftValues, currentGraphValue.Color);

            // Axes are fitted only when the user has not zoomed or panned. X runs from 0 s to the
            // last timestamp, and Y spans the values: {2,5,3} gives 2..5, and an empty list gives
            // 0..1. The bounds are saved for ResetYAxis.
            if (this.IsManualScale.Not())
            {
                this.graphAft.XAxis.Minimum = this.graphBfo.XAxis.Minimum = 0.Sec().ToDblForTChart();
                this.graphAft.XAxis.Maximum = this.graphBfo.XAxis.Maximum = dateTimes.LastOrDefault().ToDblForTChart();

                this.AftY_Min = this.graphAft.YAxis.Minimum = aftValues.MinOrDefault(0);
                this.AftY_Max = this.graphAft.YAxis.Maximum = aftValues.MaxOrDefault(1);

                this.BfoY_Min = this.graphBfo.YAxis.Minimum = befoValues.MinOrDefault(0);
                this.BfoY_Max = this.graphBfo.YAxis.Maximum = befoValues.MaxOrDefault(1);
            }
        }

        private double AftY_Min { get; set; }
        private double BfoY_Min { get; set; }

        /// <summary>
        /// Restores only Y, to the bounds of the last fit, and leaves X as it is.
        /// </summary>
        private void ResetYAxis()
        {
            this.graphAft.YAxis.Minimum = this.AftY_Min;
            this.graphAft.YAxis.Maximum = this.AftY_Max;

            this.graphBfo.YAxis.Minimum = this.BfoY_Min;
            this.graphBfo.YAxis.Maximum = this.BfoY_Max;

            this.IsManualScale = false;
        }

        private void btnRefreshNoiseConfig_Click(object sender, EventArgs e)
        {
            Skin.Progress(ResStr(2), () =>
            {
                // The editor update runs even before a process is chosen, so settings are
                // captured; only the redraw waits for a result.
                this.editor.Update();

                if (this.FilterSeq.CurrentResultSeq == null) return;

                this.FilterSeq.RefreshTrendList(false);
                this.DrawGraph();
            });
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            // The method list holds every filter type by name. The data length is shown with the
            // selected type's window size range.
            this.cboNoiseFilterMethod.Items.Set(NoiseFilterTypeMixin.GetAll(), x => x.Name());
            this.cboNoiseFilterMethod.SelectItem(this.FilterSeq.NoiseFilterType);

            this.numNoiseFilterSize.SetValue(this.FilterSeq.NoiseFilterDataLength, this.FilterSeq.NoiseFilterType.GetWindowSizeRange());

            // The display combo is synced only once results exist, because its items come from
            // InitForGraphData.
            if (this.FilterSeq.CurrentResultSeq != null)
                this.cboDisplayData.SelectItem(this.FilterSeq.CurrentGraphValue);
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            this.FilterSeq.NoiseFilterType = this.cboNoiseFilterMethod.SelectedItem<NoiseFilterType>();
            this.FilterSeq.NoiseFilterDataLength = this.numNoiseFilterSize.Value.ToInt();

            // Left unchanged without a result, since the display combo is still empty.
            if (this.FilterSeq.CurrentResultSeq != null)
                this.FilterSeq.CurrentGraphValue = this.cboDisplayData.SelectedItem<CutResultGraphDisplayItem>();
        }

        private void editor_Validate(object sender, EventArgs e)
        {
            // Passes the data length through the current type's window size range and keeps the
            // returned value.
            this.FilterSeq.NoiseFilterDataLength = this.FilterSeq.NoiseFilterType.GetWindowSizeRange().ValidateValue(this.FilterSeq.NoiseFilterDataLength);
        }

        private void NoiseFilterForm_Load(object sender, EventArgs e)
        {
            // The item's saved settings seed FilterSeq before the editor update and chart setup.
            this.FilterSeq.NoiseFilterType = this.CurrentItem.NoiseFilterType;
            this.FilterSeq.NoiseFilterDataLength = this.CurrentItem.NoiseFilterDataLength;
            this.editor.Update(false);

            this.InitGraphCtrl();
        }

        /// <summary>
        /// A new list is built on each access, ordered before then after.
        /// </summary>
        private List<TChartEx> Graphs => new List<TChartEx>() { this.graphBfo, this.graphAft };

        private void InitGraphCtrl()
        {
            foreach (var ctrl in this.Graphs)
            {
                if (ctrl.Series.Count == 0)
                {
                    ctrl.AddDummySeries();
                }

                ctrl.XAxis.Title.Visible = false;

                ctrl.XAxis.Minimum = 0;
                ctrl.XAxis.Maximum = 100;
                ctrl.XAxis.Labels.DateTimeFormat = "HH:mm:ss";
                ctrl.XAxis.Increment = TimeSpan.FromSeconds(1).ToDblForTChart();
                ctrl.XAxis.Title.Font.SizeFloat = 10f * ControlMixIn.ForcedFontSizeRate;
                ctrl.XAxis.Labels.Font.SizeFloat = 10f * ControlMixIn.ForcedFontSizeRate;
                ctrl.XAxis.Automatic = false;

                ctrl.YAxis.Title.Font.SizeFloat = 10f * ControlMixIn.ForcedFontSizeRate;
                ctrl.YAxis.Labels.Font.SizeFloat = 10f * ControlMixIn.ForcedFontSizeRate;
                ctrl.YAxis.Minimum = 0;
                ctrl.YAxis.Maximum = 100;
                ctrl.YAxis.Automatic = false;

                ctrl.Zoom.SetParam();
                // The later MarginBottom assignment wins, so the bottom margin ends at 30.
                ctrl.Panel.MarginBottom = 0;
                ctrl.Panel.MarginRight = 30;
                ctrl.Panel.MarginTop = 20;
                ctrl.Panel.MarginBottom = 30;

                ctrl.Legend.Alignment = Steema.TeeChart.LegendAlignments.Bottom;
                ctrl.Legend.Visible = true;
                ctrl.Legend.Font.SizeFloat = 9f * ControlMixIn.ForcedFontSizeRate;
                ctrl.Legend.Color = ctrl.BackColor;
                ctrl.Legend.Shadow.Width = 0;
                ctrl.Legend.Shadow.Height = 0;
                ctrl.Legend.ColumnWidthAuto = true;
                ctrl.Legend.Pen.Visible = false;

                // Right-button panning raises Scroll, which goes to graph_Scroll.
                ctrl.Panning.Allow = Steema.TeeChart.ScrollModes.Both;
                ctrl.Panning.MouseButton = MouseButtons.Right;

                ctrl.Refresh();
            }
        }

        /// <summary>
        /// Shared by the numeric box's Validated and the method combo's SelectionChangeCommitted
        /// events. The redraw keeps any manual scale.
        /// </summary>
        private void ctrl_change(object sender, EventArgs e)
        {
            this.editor.Update();
            this.DrawGraph();
        }

        private bool IsManualScale { get; set; }

        private void graph_Scroll(object sender, EventArgs e)
        {
            // Scroll's sender is the inner chart, whose Parent is the TChartEx; the zoom events
            // pass the TChartEx itself.
            this.GraphScaleChange((TChartEx)((Steema.TeeChart.Chart)sender).Parent);
        }

        private void GraphScaleChange(TChartEx graph)
        {
            graph.Refresh();
            this.IsManualScale = true;

            // Copies the changed chart's X and Y scale onto the other chart so both stay aligned.
            TChartExMixin.CopyScaleXy(graph == this.graphBfo ? this.graphAft : this.graphBfo, graph);
        }

        private void graph_UndoneZoom(object sender, EventArgs e)
        {
            this.GraphScaleChange((TChartEx)sender);

            // Y is reset only after both charts have undone every zoom step.
            if (this.graphAft.Zoom.HistorySteps.Count <= 0 && this.graphBfo.Zoom.HistorySteps.Count <= 0)
                this.ResetYAxis();
        }

        private void graph_Zoomed(object sender, EventArgs e)
        {
            this.GraphScaleChange((TChartEx)sender);
        }

        private void cboDisplayData_SelectedIndexChanged(object sender, EventArgs e)
        {
            this.editor.Update();
            // Changing the displayed item redraws at once, without refiltering.
            this.DrawGraph();
        }

        /// <summary>
        /// Looks up numbered strings under the "NoiseFilterForm" key.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get("NoiseFilterForm", no);
    }
}
