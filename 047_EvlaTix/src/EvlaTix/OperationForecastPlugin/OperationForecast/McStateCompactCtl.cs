/*
 * A compact card showing one machine's state. It has a header with a state-colour badge, an order
 * number, the machine name and a manual button. Below that are up to three timing boxes (time to
 * stop, working time, next processing time) plus a pause-reason box, then a process-info line and
 * a schedule chart. Assigning DataContext stores the McState and calls Draw, which rescales fonts
 * and sizes when the zoom rate changed, fills each box through UpdateValueLbl, retunes column
 * ratios and finally hides items per configuration. Init supplies the sequence whose configuration
 * drives zoom and item visibility.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using System.Collections.Generic;
using Ralvero.Common.Data;
using static Ralvero.Common.Data.IListMixIn;
using static Ralvero.Common.Data.IDictionaryMixIn;
using static Ralvero.Common.Data.FontMixIn;
using static Ralvero.Common.Data.FloatMixIn;
using static Ralvero.Common.Data.BoolMixIn;
using static Ralvero.Common.Data.KeyValuePairMixIn;
using static Ralvero.Common.UI.ControlMixIn;
using Ralvero.Common.UI;
using GalleVio;
using EvlaTix.ViewerPluginBase;
using EvlaTix.KMLib.OperationForecasts;
using EvlaTix.KMLib.Controls;
using EvlaTix.OperationForecastPlugin.Schedules;
using EvlaTix.OperationForecastPlugin.Properties;

namespace EvlaTix.OperationForecastPlugin.OperationForecast
{
    public partial class McStateCompactCtl : UserControl, IMcStateCtrl
    {
        private McState _mcState = default;
        private OperationForecastSeq _seq = default;

        public int OrderNo { get; set; }

        public McStateCompactCtl()
        {
            InitializeComponent();
            // In the designer the constructor stops here, so no resource texts, caching or drawing
            // happen and the designer placeholders stay visible.
            if (Program.IsDesignMode) return;
            Gui.Init(this);
            this.SetDoubleBuffered(true, true);

            lblNextProcessingTime_suf.Text = ResStr(1);
            lblNextProcessingTime_hd.Text = ResStr(2);
            lbWorkingTime_suf.Text = ResStr(3);
            lbWorkingTime_hd.Text = ResStr(4);
            lblPauseReason.Text = ResStr(5);
            lblTimeToNextStop_suf.Text = ResStr(6);
            lblTimeToNextStop_hd.Text = ResStr(7);
            lblMcName.Text = ResStr(8);
            // Must follow InitializeComponent and precede Draw: the first Draw always zooms
            // because PreviousScaleRate starts at 0, and ApplyZoom scales from the values cached
            // here.
            CacheDefaultValues();
            Draw();
        }

        private int DefaultRowHeight { get; set; }
        private List<Font> DefaultStateCommonFonts { get; } = new List<Font>();
        private Dictionary<Control, Font> DefaultUniqueFonts { get; } = new Dictionary<Control, Font>();
        private Dictionary<Control, int> DefaultCtrlHeights { get; } = new Dictionary<Control, int>();
        private Dictionary<Control, int> DefaultCtrlWidths { get; } = new Dictionary<Control, int>();
        private float PreviousScaleRate { get; set; }

        public UserControl Self => this;
        PanelEx IMcStateCtrl.McStateColorPanel => pnlMcStateColor;
        PanelEx IMcStateCtrl.MainPanel => pnlMain;

        /// <summary>
        /// Built anew on every access. Each array is ordered header, value, suffix, text, no-value,
        /// so position k lines up with DefaultStateCommonFonts[k]. Only the first group's fonts are
        /// cached, so all three groups are zoomed from the time-to-stop fonts.
        /// </summary>
        private List<Label[]> StatePanelLabelsWithoutPauseReason
        {
            get
            {
                var ls = new List<Label[]>(3);
                ls.Add(new Label[] { lblTimeToNextStop_hd, lblTimeToNextStop, lblTimeToNextStop_suf, lblTimeToNextStop_text, lblTimeToNextStop_nov });
                ls.Add(new Label[] { lbWorkingTime_hd, lbWorkingTime, lbWorkingTime_suf, lbWorkingTime_text, lbWorkingTime_nov });
                ls.Add(new Label[] { lblNextProcessingTime_hd, lblNextProcessingTime, lblNextProcessingTime_suf, lblNextProcessingTime_text, lblNextProcessingTime_nov });
                return ls;
            }
        }

        private void CacheDefaultValues()
        {
            DefaultStateCommonFonts.Initialize(
                StatePanelLabelsWithoutPauseReason[0].Select(CreateDefaultFont));
            DefaultUniqueFonts.Initialize(
                [lblPauseReason, lblOrderNo, lblMcName, lblProcessInfo],
                CreateDefaultFont);
            // Height of one 50% row at designer size, e.g. 130 × 50 / 100 = 65; ApplyItemVisible
            // scales this to size pnlTimeInfos.
            DefaultRowHeight = (tblTimeInfos.Height * tblTimeInfos.RowStyles[0].Height / 100f).RoundOff(0).ToInt();
            // Heights and widths are captured once so every zoom starts from designer dimensions.
            DefaultCtrlHeights.Initialize([pnlHeader, pnlTimeInfos, pnlProcessInfo], x => x.Height);
            DefaultCtrlWidths.Initialize([pnlMcStateColor, pnlManual, pnlTimeToNextStops, pnlWorkingTimes, pnlNextProcessingTimes], x => x.Width);

            Font CreateDefaultFont(Control ctrl)
            {
                return ctrl.Font.CreateSizeChangedFont(ctrl.Font.Size);
            }
        }

        public void SetChartVisible(bool visible)
        {
            ctrlChart.Visible = visible;
        }

        public McState DataContext
        {
            get => _mcState;
            // Every assignment, even of the same object, triggers a full Draw.
            set => SetProperty(out _mcState, value);
        }
        /// <summary>
        /// Until this runs, _seq is null: ScaleRate falls back to 300 percent and ApplyItemVisible
        /// does nothing.
        /// </summary>
        public void Init(OperationForecastSeq seq)
        {
            _seq = seq;
            this.SetPanelExBorder(false);
            ctrlChart.Init();
        }

        public void SetVisible(bool visible)
        {
            this.Visible = visible;
        }

        /// <summary>
        /// Config stores a percentage, e.g. 150 gives 1.5; with no sequence the rate is 3.0.
        /// </summary>
        private float ScaleRate => (_seq?.Config.McStateCtrlZoomScale ?? 300)/ 100f;

        private void ApplyZoom()
        {
            foreach (var ls in StatePanelLabelsWithoutPauseReason)
                ZoomFunc.ZoomFont(ls, DefaultStateCommonFonts, ScaleRate);

            ZoomFunc.ZoomFont(DefaultUniqueFonts, ScaleRate);
            ZoomFunc.ZoomHeight(DefaultCtrlHeights, ScaleRate);
            ZoomFunc.ZoomWidth(DefaultCtrlWidths, ScaleRate);
        }

        private void Draw()
        {
            // Fonts and sizes are rebuilt only when the rate changes; otherwise a redraw reuses
            // the current zoom.
            if (!PreviousScaleRate.NearlyEquals(ScaleRate))
            {
                ApplyZoom();
            }
            PreviousScaleRate = ScaleRate;

            // With no state the badge is gray; the border takes the same colour so no outline
            // shows.
            pnlMcStateColor.FillColor2 = pnlMcStateColor.FillColor = _mcState?.McStateColor ?? Color.Gray;
            pnlMcStateColor.BorderColor = pnlMcStateColor.FillColor;
            lblMcName.Text = _mcState?.MachineInfo.Name ?? "";
            pnlManual.Visible = this.IsMcRunning() && this.ManualEnabled();

            // Only the stop box receives the pause flag; the other two receive end-of-process
            // flags instead.
            UpdateValueLbl(lr1, lr2,
                lblTimeToNextStop, lblTimeToNextStop_suf, lblTimeToNextStop_nov, lblTimeToNextStop_text,
                _mcState?.TimeToNextStop.TotalMinutes, this.ValueVisible(),
                this.IsPause(),
                false);
            UpdateValueLbl(lb1, lb2,
                lbWorkingTime, lbWorkingTime_suf, lbWorkingTime_nov, lbWorkingTime_text,
                _mcState?.CurrentOrNextStoppingTime.TotalMinutes, this.ValueVisible(),
                false,
                this.NextStopIsEnd());
            UpdateValueLbl(lg1, lg2,
                lblNextProcessingTime, lblNextProcessingTime_suf, lblNextProcessingTime_nov, lblNextProcessingTime_text,
                _mcState?.NextProcessingTime.TotalMinutes, this.ValueVisible(),
                false, this.HasNoNextProcess());

            AdjustStatePanelWidthRatio(
                _mcState?.TimeToNextStop.TotalMinutes,
                _mcState?.CurrentOrNextStoppingTime.TotalMinutes,
                _mcState?.NextProcessingTime.TotalMinutes);

            // OrderNo is zero-based; 0 is shown as "1". Its text colour is derived from the badge
            // fill so it stays readable on any state colour.
            lblOrderNo.Text = (OrderNo + 1).ToString();
            lblOrderNo.ForeColor = pnlMcStateColor.FillColor.BackToFore();

            var str = this.CreatePauseReasonStr(this.ValueVisible(), this.NextStopIsEnd(), true);
            lblPauseReason.Text = str;

            lblProcessInfo.Visible = this.IsMcRunning();
            lblProcessInfo.Text = _mcState?.ProcessInfo ?? "";

            // Without machine info an empty McIdInfo is passed to the chart; otherwise SystemNo is
            // fixed at 0.
            var id = new McIdInfo();
            if(_mcState?.MachineInfo != null)
            {
                id.McId = _mcState.MachineInfo.McId;
                id.SystemNo = 0;
                id.Name = _mcState.MachineInfo.Name;
            }
            ctrlChart.Draw(_seq, id);
            // Runs last, after every box has set its own inner visibility, and also resizes
            // pnlTimeInfos for the current rate.
            ApplyItemVisible();
        }

        /// <summary>
        /// Under one minute the header column narrows and the suffix column widens; null counts as
        /// not under one minute. E.g. 0.5 gives 53.5/46.5 for the stop box, while null or 5 gives
        /// 59/41. The next-processing box uses 58.5/41.5 and 64.5/35.5. These replace the
        /// designer's 60/40 on every Draw.
        /// </summary>
        private void AdjustStatePanelWidthRatio(double? timeToNextStopMin, double? workingTimeMin, double? nextProcessingTimeMin)
        {
            if (timeToNextStopMin != null && timeToNextStopMin < 1d)
            {
                tblTimeToNextStops.ColumnStyles[0].Width = 53.5f;
                tblTimeToNextStops.ColumnStyles[2].Width = 46.5f;
            }
            else
            {
                tblTimeToNextStops.ColumnStyles[0].Width = 59f;
                tblTimeToNextStops.ColumnStyles[2].Width = 41f;
            }

            if (workingTimeMin != null && workingTimeMin < 1d)
            {
                tblWorkingTimes.ColumnStyles[0].Width = 53.5f;
                tblWorkingTimes.ColumnStyles[2].Width = 46.5f;
            }
            else
            {
                tblWorkingTimes.ColumnStyles[0].Width = 59f;
                tblWorkingTimes.ColumnStyles[2].Width = 41f;
            }

            if (nextProcessingTimeMin != null && nextProcessingTimeMin < 1d)
            {
                tblNextProcessingTimes.ColumnStyles[0].Width = 58.5f;
                tblNextProcessingTimes.ColumnStyles[2].Width = 41.5f;
            }
            else
            {
                tblNextProcessingTimes.ColumnStyles[0].Width = 64.5f;
                tblNextProcessingTimes.ColumnStyles[2].Width = 35.5f;
            }
        }
        private void ApplyItemVisible()
        {
            // Visibility comes from the sequence configuration, so nothing changes before Init.
            if (_seq == null) return;
            var visibles = new Dictionary<McStateItemType, Control>();
            visibles[McStateItemType.McName] = lblMcName;
            visibles[McStateItemType.TimeToStop] = pnlRed;
            visibles[McStateItemType.WorkDetail] = pnlPauseReason;
            visibles[McStateItemType.EstimatedWorkingTime] = pnlBlue;
            visibles[McStateItemType.NextProcessingTime] = pnlGreen;
            visibles[McStateItemType.ProcessInfo] = pnlProcessInfo;
            foreach (var kv in visibles)
            {
                var (type, ctrl) = kv;
                var visible = Visible(type);
                ctrl.Visible = visible;
            }
            // Row 0 holds the stop and pause-reason boxes, row 1 the working and next-processing
            // boxes. A row stays only if either of its boxes is visible; a hidden row gets 0%
            // height.
            var rowVisibles = new bool[2];
            rowVisibles[0] = Visible(McStateItemType.TimeToStop) || Visible(McStateItemType.WorkDetail);
            rowVisibles[1] = Visible(McStateItemType.EstimatedWorkingTime) || Visible(McStateItemType.NextProcessingTime);
            var scaledRowHeight = ZoomFunc.GetScaledSize(DefaultRowHeight, ScaleRate);
            rowVisibles.ForEach((i, visible) =>
            {
                tblTimeInfos.RowStyles[i].Height = visible ? 50 : 0;
            });
            // Two visible rows give twice the scaled row height, one row gives once, and none
            // collapses the panel to 0.
            pnlTimeInfos.Height = rowVisibles.Count(true) * scaledRowHeight;

            bool Visible(McStateItemType type)
            {
                // Item types missing from the configuration count as visible.
                return _seq.Config.McStateItemVisibles.ValueOrDefault(type, true);
            }
        }

        /// <summary>
        /// Result depends only on the zoom rate: true when below 100 percent, e.g. 80 gives 0.8.
        /// </summary>
        public bool CheckShouldChangeMode(int parentWidth)
        {
            return ScaleRate < 1f;
        }

        /// <summary>
        /// Both panels are shown first, then exactly one callback from this control's
        /// UpdateValueLbl extension hides the other. The non-value and text paths hide the time
        /// panel and show one label in the non-time panel, while the numeric path hides the
        /// non-time panel.
        /// </summary>
        public void UpdateValueLbl(Panel panelTime, Panel panelNonTime,
                                  Label timeLbl, Label minStrLbl,
                                  Label nonValueLabel, Label textLabel,
                                  double? minValue, bool valueVisible, bool isPause, bool processEnd)
        {
            panelTime.Visible = true;
            panelNonTime.Visible = true;
            this.UpdateValueLbl(
                minValue, valueVisible,
                isPause, processEnd,
                nonValueLabelTextAction: str =>
                {
                    nonValueLabel.Text = str;
                    nonValueLabel.Visible = true;
                    textLabel.Visible = false;
                    panelTime.Visible = false;
                },
                textLabelTextAction: str =>
                {
                    textLabel.Text = str;
                    textLabel.Visible = true;
                    nonValueLabel.Visible = false;
                    panelTime.Visible = false;
                },
                timeLabelTextAction: str =>
                {
                    // Time strings are written to textLabel in the non-time panel, not to timeLbl.
                    textLabel.Text = str;
                    textLabel.Visible = true;
                    nonValueLabel.Visible = false;
                    panelTime.Visible = false;
                },
                lblsTextAction: (timeStr, minStr) =>
                {
                    // The value is trimmed, presumably to drop padding; the suffix is set as
                    // given.
                    timeLbl.Text = timeStr.Trim();
                    minStrLbl.Text = minStr;
                    panelNonTime.Visible = false;
                });
        }

        /// <summary>
        /// The field is written before Draw, so Draw already sees the new value.
        /// </summary>
        private void SetProperty<T>(out T field, T value)
        {
            field = value;
            Draw();
        }

        private void imgManual_Click(object sender, EventArgs e)
        {
            // The button's panel is only visible while the machine runs with the manual enabled,
            // and Init must have set _seq.
            _seq.OpenManualAsync(_mcState.ManualInfo);
        }
        /// <summary>
        /// Localised strings are looked up by this class name and a number.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(McStateCompactCtl), no);
    }
}
