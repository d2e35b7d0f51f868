/*
 * McStateCtl draws one machine's operating state as a row: a state-colored strip with its order
 * number, the machine image, its name, three time panels, a work-detail panel, a process-info line
 * and a schedule chart. The same class also serves as the column header row when IsHeaderCtrl is
 * true. The constructor sets localized texts and caches the designer fonts and sizes before its
 * first Draw. Init stores the sequence and switches between header and value mode, so IsHeaderCtrl
 * must be set before Init is called. Each assignment to DataContext redraws. ApplyZoom scales the
 * cached defaults by the configured zoom percent, and ApplyItemVisible then shrinks hidden columns
 * to zero width.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.OperationForecasts;
using GalleVio;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using EvlaTix.OperationForecastPlugin.Schedules;

namespace EvlaTix.OperationForecastPlugin.OperationForecast
{
    /// <summary>
    /// マシンの稼働状況を出力するコントロール
    /// </summary>
    public partial class McStateCtl : UserControl, IMcStateCtrl
    {
        /// <summary>
        /// Machine state currently shown. While it is null, Draw uses a gray strip, an empty name
        /// and a null minute value for every time panel.
        /// </summary>
        McState _mcState;
        /// <summary>
        /// Assigned only by Init. Until then ScaleRate falls back to 40 percent and
        /// ApplyItemVisible returns without changing anything.
        /// </summary>
        OperationForecastSeq _seq;

        #region ----- コントロールプロパティ -----

        /// <summary>
        /// ヘッダとして描画するかどうかを示す値
        /// </summary>
        public bool IsHeaderCtrl { get; set; }

        /// <summary>
        /// 順番
        /// </summary>
        public int OrderNo { get; set; }
        /// <summary>
        /// Copy of lblMcHeader's designer font. Every header label is scaled from it, not from its
        /// current, already zoomed font.
        /// </summary>
        private Font DefaultHeaderFont { get; set; }

        /// <summary>
        /// Unscaled header row height of 32 pixels. Init applies it directly, and ApplyZoom scales
        /// it.
        /// </summary>
        private int DefaultHeaderHeight { get { return 32; } }

        /// <summary>
        /// One default font per position in a time-panel label group: big number, suffix, text,
        /// then the other text label. All three groups share these fonts by position.
        /// </summary>
        private List<Font> DefaultStateCommonFonts { get; } = new List<Font>();

        /// <summary>
        /// Labels whose sizes differ from the shared group fonts keep their own designer font here,
        /// keyed by the control.
        /// </summary>
        private Dictionary<Control, Font> DefaultUniqueFonts { get; } = new Dictionary<Control, Font>();

        /// <summary>
        /// Unscaled pnlRow height captured from the designer (100), before any zoom changes it.
        /// </summary>
        private int DefaultRowHeight { get; set; }

        /// <summary>
        /// default processinfo2の高さが抜いたときの高さ
        /// </summary>
        private int DefaultRowHeightWithoutProcessInfo2 { get => DefaultRowHeight - 20; }

        /// <summary>
        /// Keyed by column index 0 to 4, the name column and the four 180-pixel columns. The
        /// percent column and the 70-pixel button column are not cached, so their styles are never
        /// rescaled.
        /// </summary>
        private Dictionary<int, int> DefaultClmWidths { get; } = new Dictionary<int, int>();

        /// <summary>
        /// Designer heights of the colored value panels and the process-info strip, scaled by
        /// ApplyZoom.
        /// </summary>
        private Dictionary<Control, int> DefaultCtrlHeights { get; } = new Dictionary<Control, int>();

        /// <summary>
        /// Designer widths of the state strip, the image and the left margin of the process-info
        /// line.
        /// </summary>
        private Dictionary<Control, int> DefaultCtrlWidths { get; } = new Dictionary<Control, int>();

        #endregion

        #region ----- コンストラクタ・初期化 -----

        /// <summary>
        /// デフォルトコンストラクタ
        /// </summary>
        public McStateCtl()
        {
            // Must run first, because everything after it reads designer-created controls and
            // sizes.
            InitializeComponent();

            // In the designer, stop here so no resource lookup or runtime styling runs.
            if (ViewerPluginBase.Program.IsDesignMode) { return; }

            // Gui.Init is an external helper; the next call turns on double buffering for this
            // control.
            Gui.Init(this);
            this.SetDoubleBuffered(true, true);
            // Designer placeholder texts are replaced by numbered strings from the "McStateCtl"
            // resource section.
            lblNextProcessingTime_suf.Text = ResStr(1);
            lblTimeToNextStop_suf.Text = ResStr(3);
            lblProcessTimeHeader.Text = ResStr(10);
            lbWorkingTime_suf.Text = ResStr(11);
            lblWorkingTimeHeader.Text = ResStr(12);
            lblPauseReasonHeader.Text = ResStr(13);
            lblPauseTimeHeader.Text = ResStr(14);
            lblMcHeader.Text = ResStr(15);
            lblProcessInfoHeader2.Text = ResStr(16);
            // Defaults are cached before Draw, so the first ApplyZoom scales from designer sizes.
            CacheDefaultValues();
            Draw();
        }

        /// <summary>
        /// UserControlを自身として参照するためのインタフェース
        /// </summary>
        public UserControl Self => this;

        /// <summary>
        /// 設備の状態を示す色を設定するパネル
        /// </summary>
        PanelEx IMcStateCtrl.McStateColorPanel => pnlMcStateColor;

        /// <summary>
        /// メインパネル
        /// </summary>
        PanelEx IMcStateCtrl.MainPanel => pnlMain;

        /// <summary>
        /// フォント類
        /// </summary>
        /// <remarks>
        /// 設備番号,時刻,(文字列)
        /// </remarks>
        private List<Label[]> StatePanelLabelsWithoutPauseReason
        {
            get
            {
                // A new list is built on every read. Each array's order must match the positions
                // in DefaultStateCommonFonts.
                var result = new List<Label[]>(3);
                result.Add(new Label[] { lblTimeToNextStop, lblTimeToNextStop_suf, lblTimeToNextStop_text, lblTimeToNextStop_nov });
                result.Add(new Label[] { lbWorkingTime, lbWorkingTime_suf, lbWorkingTime_text, lbWorkingTime_nov });
                result.Add(new Label[] { lblNextProcessingTime, lblNextProcessingTime_suf, lblNextProcessingTime_text, lblNextProcessingTime_nov });

                return result;
            }
        }

        private void CacheDefaultValues()
        {
            // Default fonts are taken only from the stop-time group (index 0) and reused for the
            // other two groups.
            DefaultStateCommonFonts.Initialize(StatePanelLabelsWithoutPauseReason[0].Select(x => CreateDefaultFont(x)));
            DefaultUniqueFonts.Initialize
                (
                    new[]
                    {
                        lblOrderNo,
                        lblMcName,
                        lblPauseReason,
                        lblProcessInfo2,
                        lblProcessInfoHeader2
                    },
                    CreateDefaultFont
                );

            // Header fonts share this one default, taken from the machine-name header.
            DefaultHeaderFont = CreateDefaultFont(lblMcHeader);

            // Read before Init can set the header height, so it always holds the value-row height.
            DefaultRowHeight = pnlRow.Height;
            // Caches the absolute column widths 250, 180, 180, 180 and 180.
            DefaultClmWidths.Initialize(new[] { 0, 1, 2, 3, 4 }, x => tblMcStateInfos.ColumnStyles[x].Width.ToInt());

            // Heights and widths are cached now so later zooms do not compound on already scaled
            // sizes.
            DefaultCtrlHeights.Initialize(new Control[]{ pnlRed,pnlBlue, pnlGreen, pnlPauseReason, pnlProcessInfo2 },x=>x.Height);
            DefaultCtrlWidths.Initialize(new Control[]{ pnlMcStateColor,picImg, pnlProcessInfo2Margin},x=>x.Width);


            //フォントを生成する
            Font CreateDefaultFont(Control ctrl) => ctrl.Font.CreateSizeChangedFont(ctrl.Font.Size);
        }

        /// <summary>
        /// チャートの表示をセットする
        /// </summary>
        /// <param name="visible">表示フラグ</param>
        public void SetChartVisible(bool visible)
        {
            // Only the chart's visibility changes; the rest of the row keeps its current layout.
            ctrlChart.Visible = visible;
        }

        #endregion

        #region ----- プロパティ -----

        /// <summary>
        /// 設備の状態
        /// </summary>
        public McState DataContext
        {
            get { return _mcState; }
            // Every assignment redraws the whole row, even when the same state is assigned again.
            set { SetProperty(out _mcState, value); }
        }

        #endregion

        #region ----- メソッド -----

        /// <summary>
        /// Header label set, rebuilt on each read. Init shows it only on the header control.
        /// </summary>
        List<Control> HeaderCtrls
        {
            get
            {
                return new List<Control>()
                {
                    lblMcHeader
                    ,lblPauseTimeHeader
                    ,lblPauseReasonHeader
                    ,lblWorkingTimeHeader
                    ,lblProcessTimeHeader
                };
            }
        }

        /// <summary>
        /// Value controls, shown only on a non-header control. The set includes the chart.
        /// </summary>
        List<Control> ValueCtrls
        {
            get
            {
                return new List<Control>()
                {
                    lblMcName
                    ,pnlRed
                    ,pnlPauseReason
                    ,pnlBlue
                    ,pnlGreen
                    ,ctrlChart
                };
            }
        }

        /// <summary>
        /// 初期化
        /// </summary>
        /// <param name="seq">シーケンス</param>
        public void Init(OperationForecastSeq seq)
        {
            // Later zoom, visibility and chart drawing read their configuration through this
            // sequence.
            _seq = seq;

            // Header and value controls get opposite visibility, so one instance shows only one
            // set.
            HeaderCtrls.ForEach(x => x.Visible = IsHeaderCtrl);
            ValueCtrls.ForEach(x => x.Visible = IsHeaderCtrl.Not());

            // A header row is made transparent and loses the order number, the manual button and
            // the process line. Its height drops to the 32-pixel header height.
            if (IsHeaderCtrl)
            {
                picImg.BackColor = Color.Transparent;
                pnlMcStateColor.BackColor = Color.Transparent;
                pnlMcStateColor.FillColor = pnlMcStateColor.FillColor2 = Color.Transparent;
                BackColor = Color.Transparent;
                pnlMain.FillColor = pnlMain.FillColor2 = Color.Transparent;
                lblOrderNo.Visible = false;
                lm1.Visible = false;
                btnManual.Visible = false;
                pnlProcessInfo2.Visible = false;

                pnlRow.Height = DefaultHeaderHeight;
            }
            // Border setup and chart initialization run in both modes, after the visibility split.
            this.SetPanelExBorder(IsHeaderCtrl);
            ctrlChart.Init();
        }

        /// <summary>
        /// コントロールの表示フラグを設定する
        /// </summary>
        /// <param name="visible">表示フラグ</param>
        public void SetVisible(bool visible)
        {
            Visible = visible;
        }

        /// <summary>
        /// Configured zoom percent divided by 100. For example, 150 gives 1.5; with no sequence it
        /// is 40/100 = 0.4.
        /// </summary>
        float ScaleRate => (_seq?.Config.McStateCtrlZoomScale ?? 40) / 100f;

        /// <summary>
        /// コントロールの要素や内容をズームする
        /// </summary>
        void ApplyZoom()
        {
            //同じ倍率は、フォント変更をスキップする。倍率が変更されるごとに内部的にフォントを作成するため、同じ倍率を指定し続けて放置するとコストが掛かる
            if (PreviousScaleRate.NearlyEquals(ScaleRate))
            {
                return;
            }

            // Header mode rescales only header fonts. Value mode rescales the three time-label
            // groups from the shared defaults, plus each uniquely cached label.
            if (IsHeaderCtrl)
            {
                HeaderCtrls.ZoomFont(DefaultHeaderFont, ScaleRate);
            }
            else
            {
                StatePanelLabelsWithoutPauseReason.ForEach(ls => ls.ZoomFont(DefaultStateCommonFonts, ScaleRate));
                DefaultUniqueFonts.ZoomFont(ScaleRate);
            }

            if (IsHeaderCtrl)
            {
                pnlRow.ZoomHeight(DefaultHeaderHeight, ScaleRate);
            }
            else
            {
                // Row and panel heights are recomputed from cached defaults, not from current
                // sizes.
                pnlRow.ZoomHeight(DefaultRowHeight, ScaleRate);
                DefaultCtrlHeights.ZoomHeight(ScaleRate);
            }

            // Column widths are rebuilt from cached widths here. ApplyItemVisible must run
            // afterwards to set hidden columns back to 0.
            DefaultClmWidths.ForEach((i,w)=> tblMcStateInfos.ColumnStyles[i].Width = ZoomFunc.GetScaledSize(w, ScaleRate));

            DefaultCtrlWidths.ZoomWidth(ScaleRate);
            // Recorded only after all scaling is done; the early-return check compares against
            // this value.
            PreviousScaleRate = ScaleRate;
        }

        /// <summary>
        /// Starts at 0, so the first ApplyZoom always runs for any nonzero rate.
        /// </summary>
        float PreviousScaleRate { get; set; }

        /// <summary>
        /// コントロールを描画する(ヘッダ用)
        /// </summary>
        public void DrawForHeader()
        {
            // Zoom first, then column visibility, then the header-specific image width.
            ApplyZoom();
            ApplyItemVisible();
            ApplyProcessInfoVisibleForHeader();
        }

        /// <summary>
        /// コントロールを描画する
        /// </summary>
        void Draw()
        {
            ApplyZoom();

            // With no state the strip is gray. The border takes the same color, so no outline
            // shows.
            pnlMcStateColor.FillColor = pnlMcStateColor.FillColor2 =_mcState?.McStateColor ?? Color.Gray;
            pnlMcStateColor.BorderColor = pnlMcStateColor.FillColor;
            picImg.Image = _mcState?.McImage;
            lblMcName.Text = _mcState?.MachineInfo.Name ?? "";
            // The manual-button column is shown only when both machine-state checks pass.
            lm1.Visible= this.IsMcRunning() && this.ManualEnabled();

            // The stop-time panel passes the pause flag and never the process-end flag.
            UpdateValueLbl(
                lr1, lr2
                , lblTimeToNextStop, lblTimeToNextStop_suf, lblTimeToNextStop_nov, lblTimeToNextStop_text
                , _mcState?.TimeToNextStop.TotalMinutes
                , this.ValueVisible()
                , this.IsPause()
                , false
                );

            // The next-processing panel passes the process-end flag when there is no next process.
            UpdateValueLbl(
                lg1, lg2
                , lblNextProcessingTime, lblNextProcessingTime_suf, lblNextProcessingTime_nov, lblNextProcessingTime_text
                , _mcState?.NextProcessingTime.TotalMinutes
                , this.ValueVisible()
                , false
                , this.HasNoNextProcess()
                );

            // The working-time panel shows CurrentOrNextStoppingTime and passes the process-end
            // flag when the next stop is the end.
            UpdateValueLbl(
                lb1, lb2
                , lbWorkingTime, lbWorkingTime_suf, lbWorkingTime_nov, lbWorkingTime_text
                , _mcState?.CurrentOrNextStoppingTime.TotalMinutes
                , this.ValueVisible()
                , false
                , this.NextStopIsEnd()
                );

            // OrderNo is zero-based in data, so 0 is shown as "1". The text color is derived from
            // the strip's fill so it contrasts with it.
            lblOrderNo.Text = (OrderNo + 1).ToString();
            lblOrderNo.ForeColor = pnlMcStateColor.FillColor.BackToFore();
            // The pause-reason text is built from the same value-visible and next-stop-is-end
            // checks used for the panels above.
            var txt = this.CreatePauseReasonStr(this.ValueVisible(), this.NextStopIsEnd(), false);
            lblPauseReason.Text = txt;
            // The process-info label is hidden whenever the machine is not running, even if its
            // column is configured visible.
            lblProcessInfo2.Visible = this.IsMcRunning();
            lblProcessInfo2.Text = _mcState?.ProcessInfo ?? "";

            // Without machine info the chart gets a default McIdInfo. Otherwise SystemNo is always
            // 0.
            var mc = new McIdInfo();
            if (_mcState?.MachineInfo != null)
            {
                mc.McId = _mcState.MachineInfo.McId;
                mc.SystemNo = 0;
                mc.Name = _mcState.MachineInfo.Name;
            }

            // The chart draws with the current sequence, which is null if Init has not run yet.
            ctrlChart.Draw(_seq, mc);

            //表示パーツの設定を適用する
            ApplyItemVisible();
        }

        /// <summary>
        /// 表示項目を設定する。
        /// </summary>
        void ApplyItemVisible()
        {
            // Before Init there is no configuration, so designer visibilities and widths stay as
            // they are.
            if(_seq == null)
            {
                return;
            }

            Dictionary<McStateItemType, bool> dic = _seq.Config.McStateItemVisibles;
            // An item missing from the configuration counts as visible.
            bool imgVisible = dic.ValueOrDefault(McStateItemType.McImage, true);
            // Keeps the image square by matching its width to its current height.
            picImg.Width = picImg.Height;
            picImg.Visible = imgVisible;

            var colVisibles = new Dictionary<McStateItemType, Control>();
            colVisibles[McStateItemType.McName] = pnlMcName;
            colVisibles[McStateItemType.TimeToStop] = pnlTimeToNextStop;
            colVisibles[McStateItemType.WorkDetail] = pnlWorkDetail;
            colVisibles[McStateItemType.EstimatedWorkingTime] = pnlWorkingTime;
            colVisibles[McStateItemType.NextProcessingTime] = pnlNextProcessingTime;

            // The item type's numeric value minus one is the column index into both
            // DefaultClmWidths and ColumnStyles, so those values must line up with columns 0 to 4.
            // A hidden item's column gets width 0; a visible one gets its cached width scaled, for
            // example 180 at rate 0.4.
            foreach (var (i, ctrl) in colVisibles)
            {
                bool isVisible = dic.ValueOrDefault(i, true); ;
                int col=(int)i-1;
                int w = isVisible.Not() ? 0 : ZoomFunc.GetScaledSize(DefaultClmWidths[col], ScaleRate);

                tblMcStateInfos.ColumnStyles[col].Width = w;
                ctrl.Visible = isVisible;
            }

            // Header rows stop here; they never show the process line and keep their 32-pixel
            // height.
            if (IsHeaderCtrl)
            {
                return;
            }

            // Row height is 100 scaled when the process line shows, and 80 scaled when it is
            // hidden.
            bool isProcessInfoVisible= dic.ValueOrDefault(McStateItemType.ProcessInfo, true);
            pnlProcessInfo2.Visible = isProcessInfoVisible;
            if (isProcessInfoVisible)
            {
                //工程情報が表示されているときはデフォルトの高さでいい
                pnlRow.ZoomHeight(DefaultRowHeight, ScaleRate);
            }
            else
            {
                //工程情報が非表示の時は、工程情報二つ分の高さが余るので抜いでおく。
                pnlRow.ZoomHeight(DefaultRowHeightWithoutProcessInfo2, ScaleRate);
            }
            // The row height may have just changed, so the image is made square again.
            picImg.Width = picImg.Height;
        }

        /// <summary>
        /// ヘッダ用に工程情報の表示を適用する
        /// </summary>
        void ApplyProcessInfoVisibleForHeader()
        {
            // The header's image width follows the same 100 or 80 rule that sets value-row
            // heights, so the header's columns line up with the value rows.
            pnlProcessInfo2.Visible = false;
            //ヘッダのときは、画像の振る舞いだけを気にしておく
            if (_seq.Config.McStateItemVisibles.ValueOrDefault(McStateItemType.ProcessInfo, true))
            {
                //工程情報が表示されているときはデフォルトの高さでいい
                picImg.ZoomWidth(DefaultRowHeight, ScaleRate);
            }
            else
            {
                //工程情報が非表示の時は、工程情報二つ分の高さが余るので抜いでおく。
                picImg.ZoomWidth(DefaultRowHeightWithoutProcessInfo2, ScaleRate);
            }

        }

        /// <summary>
        /// パネルのサイズを変更する必要があるか
        /// </summary>
        /// <param name="parentWidth">親の幅</param>
        public bool CheckShouldChangeMode(int parentWidth)
        {
            // Below 100 percent zoom this never reports that the width exceeds the parent.
            if(ScaleRate < 1) { return false; }

            // Adds up the widths of the visible fixed cells. Hidden columns do not count.
            var w = new Control[]
            {
                pnlMcStateColor
                , picImg
                , pnlMcName
                , pnlTimeToNextStop
                , pnlWorkDetail
                , pnlWorkingTime
                , pnlNextProcessingTime
                , lm1
                , }
            .Where(x => x.Visible)
            .Sum(x => x.Width);

            // Adds p1's left and right padding (10 + 10 = 20) and the table's horizontal padding.
            w += this.p1.Padding.Horizontal + this.tblMcStateInfos.Padding.Horizontal;

            // True only when the row is strictly wider than the parent.
            return w > parentWidth;
        }

        /// <summary>
        /// 値表示ラベルを更新する
        /// </summary>
        /// <param name="panelTime">時間系パネル</param>
        /// <param name="panelNonTime">非時間系パネル</param>
        /// <param name="timeLbl">時間ラベル</param>
        /// <param name="minStrLbl">分用の文字列ラベル</param>
        /// <param name="nonValueLabel">値以外を表示するラベル</param>
        /// <param name="textLabel">文字列を表示するラベル</param>
        /// <param name="minValue">分単位の値</param>
        /// <param name="valueVisible">値の描画する可否</param>
        /// <param name="isPause">停止中かどうか</param>
        /// <param name="processEnd">工程が終了しているかどうか</param>
        public void UpdateValueLbl(Panel panelTime, Panel panelNonTime, Label timeLbl, Label minStrLbl, Label nonValueLabel, Label textLabel, double? minValue, bool valueVisible, bool isPause, bool processEnd)
        {
            // Both panels are shown first. Each callback below then hides the one it does not
            // need, depending on the case chosen by the shared UpdateValueLbl helper.
            panelTime.Visible = true;
            panelNonTime.Visible = true;

            // The first callback writes to nonValueLabel. The next two write to textLabel. The
            // last sets the minute number and suffix and hides the non-time panel.
            this.UpdateValueLbl(minValue, valueVisible, isPause, processEnd, str =>
            {
                nonValueLabel.Text = str;

                nonValueLabel.Visible = true;
                textLabel.Visible = false;
                panelTime.Visible = false;
            }, str =>
            {
                textLabel.Text = str;

                textLabel.Visible = true;
                nonValueLabel.Visible = false;
                panelTime.Visible = false;
            }, str =>
            {
                textLabel.Text = str;

                textLabel.Visible = true;
                nonValueLabel.Visible = false;
                panelTime.Visible = false;
            }, (timeStr, minStr) =>
            {
                timeLbl.Text = timeStr;
                minStrLbl.Text = minStr;

                panelNonTime.Visible = false;
            });
        }

        /// <summary>
        /// プロパティを設定する
        /// </summary>
        void SetProperty<T>(out T field, T value)
        {
            // Any property routed through here triggers a full Draw immediately after the
            // assignment.
            field = value;

            Draw();
        }
        #endregion

        #region ----- イベントハンドラ -----

        void imgManual_Click(object sender, EventArgs e)
        {
            // Opens the current state's manual through the sequence. The returned task is not
            // awaited.
            _seq.OpenManualAsync(_mcState.ManualInfo);
        }

        /// <summary>
        /// リソース文字列を取得する
        /// </summary>
        /// <param name="no">項番</param>
        /// <returns>リソース文字列</returns>
        static string ResStr(int no)
        {
            // Looks up a numbered string in this control's resource section.
            return ViewerPlugin.ResStr.Get("McStateCtl", no);
        }
        #endregion
    }
}
