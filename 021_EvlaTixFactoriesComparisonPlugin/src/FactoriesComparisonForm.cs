/*
 * Compares operation data of chosen machines as 100 % stacked bars per operation type plus a
 * running-rate line, with a grid of group labels under the chart whose columns are sized to sit
 * under the bars. CurrentCond mirrors the panel controls through the editor events. A search
 * through FactoryComparisonSeq copies it into SearchedCondition and builds CurrentGraphData, from
 * which DrawGraph draws the chart. Clicking a bar drills into a child group type and pushes the
 * old condition on a stack that the back button pops. The label grid is rebuilt on the next idle
 * after an axis reset, and scrolling it scrolls the chart.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.AppDashBoards;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.FactoryComparisonFuncs;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMLib.Plugin;
using GalleVio.AzureDb;
using GalleVio.Enums;
using GalleVio.FactoryComparison;
using Steema.TeeChart.Styles;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using System.Drawing;
using ResString = Ralvero.Common.ResString;

namespace EvlaTix.FactoriesComparisonPlugin.Forms
{
    public partial class FactoriesComparisonForm : EvlaTix.KMLib.Forms.MdiChildFormBase, KMVL.AppDashboards.IDashboardApp
    {
        #region 変数
        /// <summary>
        /// Half the width of one bar slot on the X axis: bar i is centred on x = i, so its slot
        /// runs from i - 0.5 to i + 0.5, and the label column edges are placed at these half
        /// positions.
        /// </summary>
        private const double _lblHalfLength = 0.5;
        /// <summary>
        /// Chart size after the last redraw; graph_Resize compares widths against it to decide
        /// whether the X axis must be reset.
        /// </summary>
        private Size BefoGraphSize { get; set; }
        /// <summary>
        /// Number of bar slots visible at once: the X window runs from Minimum to Minimum + 18, so
        /// with Minimum = -1 the bars 0 to 17 are shown.
        /// </summary>
        private const int GraphDisplayCount = 18;
        /// <summary>
        /// Data of the chart currently drawn; the label grid, the scroll handler, image and Excel
        /// output and the drill-down all read it, so it must match SearchedCondition.
        /// </summary>
        private GraphDatas CurrentGraphData { get; set; }
        /// <summary>
        /// Machine list loaded in the Load handler; DrawGraph does nothing while it is null.
        /// </summary>
        private IMachineInfos DbMcs { get; set; }
        /// <summary>
        /// True while CreateLabelDgv rebuilds the grid, so the Scroll events raised while columns
        /// are added do not move the chart's X axis.
        /// </summary>
        private bool DgvDrawing { get; set; }
        /// <summary>
        /// False when SearchedCondition is null or fails its own validation; it tells DrawGraph and
        /// ConfigToCtl whether a chart has been built yet.
        /// </summary>
        private bool IsValidSearchedCondition
        {
            get { return SearchedCondition?.IsValidated() ?? false; }
        }

        private FactoryComparisonSeq Seq { get; }
        /// <summary>
        /// History of earlier SearchedCondition values: graph_ClickSeries pushes one per
        /// drill-down, btnBefConfig pops one, and a new search or a shared config empties it.
        /// </summary>
        public Stack<GalleVio.FactoryComparison.SearchCondition> SearchedConditions { get; set; }
        /// <summary>
        /// Condition that mirrors the left-panel controls through the editor events; every search
        /// starts from it.
        /// </summary>
        private SearchCondition CurrentCond { get; } = new SearchCondition();
        /// <summary>
        /// Condition the displayed chart was built from. It is copied from CurrentCond only after a
        /// successful search, so a failed search leaves the chart and this condition as they were.
        /// </summary>
        private SearchCondition SearchedCondition { get; set; } = new SearchCondition();
        /// <summary>
        /// Set during image output so that the temporary panel resizing does not trigger a redraw
        /// in graph_Resize.
        /// </summary>
        private bool DoImgOutput { get; set; }
        public bool IsAutoLoadDrawForm => false;
        public KMLib.AppDashBoards.AppDashboardSeq DashboardSeq => Seq.DashboardSeq;
        private bool IsDashboardApp => Seq.IsDashboardApp;

        #endregion 変数

        #region コンストラクタ
        /// <summary>
        /// Builds the controls, replaces their texts with resource strings, creates Seq around the
        /// given dashboard sequence and loads the condition stored in the dashboard configuration
        /// into CurrentCond. Data is loaded later, in the Load handler.
        /// </summary>
        public FactoriesComparisonForm(KMLib.AppDashBoards.AppDashboardSeq appDashboardSeq = null)
        {
            InitializeComponent();
            // フォントを反映する
            this.ChangeFont();
            // プログラム外にあるコントロールのプロパティ変更
            Gui.Init(this);
            // 多言語対応
            this.btnSelectTarget.Text = ResStr(1);
            this.caption4.Text = ResStr(2);
            this.caption2.Text = ResStr(3);
            this.caption3.Text = ResStr(4);
            this.caption1.Text = ResStr(5);
            this.btnRefresh.Text = ResStr(6);
            this.btnSelectMenu.Text = ResStr(7);
            // The chart fonts set in the designer are overridden with the resource font name, so
            // every chart text uses the same face.
            this.graph.Axes.Bottom.Labels.Font.Name = ResString.FontName;
            this.graph.Axes.Bottom.Title.Font.Name = ResString.FontName;
            this.graph.Axes.Depth.Labels.Font.Name = ResString.FontName;
            this.graph.Axes.Depth.Title.Font.Name = ResString.FontName;
            this.graph.Axes.DepthTop.Labels.Font.Name = ResString.FontName;
            this.graph.Axes.DepthTop.Title.Font.Name = ResString.FontName;
            this.graph.Axes.Left.Labels.Font.Name = ResString.FontName;
            this.graph.Axes.Left.Title.Font.Name = ResString.FontName;
            this.graph.Axes.Right.Labels.Font.Name = ResString.FontName;
            this.graph.Axes.Right.Title.Font.Name = ResString.FontName;
            this.graph.Axes.Top.Labels.Font.Name = ResString.FontName;
            this.graph.Axes.Top.Title.Font.Name = ResString.FontName;
            this.graph.Footer.Font.Name = ResString.FontName;
            this.graph.Header.Font.Name = ResString.FontName;
            this.graph.Legend.Font.Name = ResString.FontName;
            this.graph.Legend.Title.Font.Name = ResString.FontName;
            this.graph.SubFooter.Font.Name = ResString.FontName;
            this.graph.SubHeader.Font.Name = ResString.FontName;
            this.bolSortIsName.FalseText = ResStr(8);
            this.bolSortIsName.TrueText = ResStr(9);
            this.label2.Text = ResStr(10);
            this.bolIsPowerOnOnly.FalseText = ResStr(11);
            this.bolIsPowerOnOnly.TrueText = ResStr(12);
            this.label1.Text = ResStr(13);
            this.tsmExcelOut.Text = ResStr(14);
            this.tsmImageOut.Text = ResStr(15);
            ConfigTitle = ResStr(16);
            this.Text = ResStr(17);
            this.btnBefConfig.Text = ResStr(31);
            label3.Text = ResStr(33);
            // Seq must exist before CurrentCond is filled, because DashboardSeq reads it.
            Seq = new FactoryComparisonSeq(appDashboardSeq);
            this.editDashboardCtrl1.DashboardSeq = appDashboardSeq;
            CurrentCond.CopyFrom(DashboardSeq.GetAppConfig());
            SearchedConditions = new Stack<SearchCondition>();
            // Lets the base form reach the same AppValues store in which this form keeps
            // PowerOnOnly and SortType.
            AppValuesFunc = () => { return Seq.AppValues; };
        }
        public override string MenuId => ViewerPlugin.MenuId;
        /// <summary>
        /// Factory handed to the host so it can create this form for a given dashboard sequence.
        /// </summary>
        public static Func<AppDashboardSeq, Form> GetFormFunc()
        {
            return (seq) => { return new FactoriesComparisonForm(seq); };
        }
        #endregion コンストラクタ

        #region 共有

        /// <summary>
        /// 指定した共有コンフィグの内容に現在の条件を上書きする
        /// </summary>
        /// <param name="shareConfig"></param>
        public void SetConfigFromShare(EvlaTix.KMLib.ShareConfigs.FactoriesComparisonShareConfig shareConfig)
        {
            //権限のない車両の削除
            KMLib.ShareConfigs.ShareFileMngLib.McAccessCheck(shareConfig.TargetIds, ViewerPluginBase.Program.Viewer.MachineInfos.Select(x => x.McId).ToList(), true);
            //設定内容の設定
            CurrentCond.CopyFromShareConfig(shareConfig);
            // The history belonged to the replaced condition, so it is dropped.
            SearchedConditions.Clear();
        }

        #endregion 共有

        #region 共通処理

        /// <summary>
        /// Draws the chart with its full X range into bmp at the origin. The axis is widened to -1
        /// .. max(Count, 17), so 30 groups give -1 .. 30. The chart is then redrawn and its print
        /// bitmap is copied over the top of bmp. The finally block puts the scrolled window back
        /// even if drawing throws.
        /// </summary>
        private void AddGraphImg(Bitmap bmp)
        {
            //元のX軸の設定を退避
            double minimum = this.graph.XAxis.Minimum;
            double maximum = this.graph.XAxis.Maximum;
            try
            {
                //全X軸表示+描画後の状態にして、内容をbmpに描画
                graph.RefreshForPrint(() =>
                {
                    this.graph.XAxis.Minimum = -1;
                    this.graph.XAxis.Maximum = Math.Max(this.CurrentGraphData.Count, GraphDisplayCount - 1);
                    graph.Refresh();
                    using (Graphics g = Graphics.FromImage(bmp))
                    {
                        using (Bitmap bmp2 = graph.CreateBitmapForPrint())
                        {
                            g.DrawImage(bmp2, new Point(0, 0));
                        }
                    }
                });
            }
            finally
            {
                //X軸の設定を元の状態に戻す
                this.graph.XAxis.Minimum = minimum;
                this.graph.XAxis.Maximum = maximum;
            }
        }

        /// <summary>
        /// Shared by both combo boxes and the start date picker; it pushes the control values into
        /// CurrentCond through the editor.
        /// </summary>
        private void ctrl_change(object sender, EventArgs e)
        {
            this.editor.Update();
        }

        #region グラフ
        // グラフ表示
        /// <param name="resetAxis">X軸のリセットをするか</param>
        private void DrawGraph(bool resetAxis = false, bool reSearchData = false)
        {
            // Rebuilds the chart from SearchedCondition. Nothing is drawn before a valid search or
            // before the machine list is loaded.
            if (!IsValidSearchedCondition || DbMcs == null)
            {
                return;
            }

            if (resetAxis)
            {
                // The label grid depends on the pixel positions of the reset axis, so it is
                // rebuilt once on the next idle, after the chart has been laid out with the new
                // range.
                Application.Idle += new EventHandler(OnIdle);
            }

            graph.Series.Clear();
            // reSearchData is passed on to Seq.CreateGraphData. The toggles and the back button
            // draw with false; a search and a drill-down draw with true.
            CurrentGraphData = Seq.CreateGraphData(SearchedCondition, reSearchData);
            // One stacked bar series is added for each operation type that applies under the
            // PowerOnOnly setting.
            var opTypes = CurrentGraphData.GetOperationTypes(SearchedCondition.PowerOnOnly);
            List<string> strs = CurrentGraphData.Indexes().Select(x => x.ToString()).ToList();
            // xs runs from 0 to count - 1, so group i sits at x = i, labelled with its index.
            var xs = List.FromRange(0.0, strs.Count - 1);
            foreach (var type in opTypes)
            {
                var ys = CurrentGraphData.Select(x => x.Value.GetValue(type, x.Key.MajorType)).ToList();
                // Missing values become 0, so every group keeps a bar at its x position.
                ys = ys.Select(x => x.IsValue() ? x : 0.0).ToList();
                var bar = graph.AddBarSeries(xs, ys, strs, type.GraphColor());
                // Uses the type's graph colour with alpha 192, so the bars are slightly
                // see-through.
                bar.Color = Color.FromArgb(192, type.GraphColor());
                bar.Title = type.Name();

                // Integer division of the chart width; for example 1174 / 60 = 19 pixels.
                bar.CustomBarWidth = graph.Width / 60;
                bar.ShowInLegend = true;
                bar.Tag = type;
                // Each bar is stacked to 100 %, so it shows each type's share of its group rather
                // than absolute amounts.
                bar.MultiBar = MultiBars.Stacked100;
            }
            // Running rate per group, scaled from a fraction to percent (0.75 becomes 75). It is
            // drawn on the right axis, which GraphInit fixes to 0 .. 100.
            var line = graph.AddOperationRateLine(CurrentGraphData.Select(x => x.Value.GetRunningRate(SearchedCondition.PowerOnOnly)).Select(x => x * 100).Select(x => x.IsValue() ? x : 0.0));
            line.CustomVertAxis = graph.Y2Axis;
            line.Title = ResStr(20);

            if (resetAxis)
            {
                // Shows the first 18 slots, -1 .. 17, and lets the axis scroll from -1 up to the
                // number of groups. With 30 groups the limit is -1 .. 30; with 5 groups it stays
                // -1 .. 17.
                graph.XAxis.Minimum = -1;
                graph.XAxis.Maximum = graph.XAxis.Minimum + GraphDisplayCount;
                graph.XAxis.SetLimitMin(graph.XAxis.Minimum);
                graph.XAxis.SetLimitMax(Math.Max(strs.Count, graph.XAxis.Maximum));
                graph.XAxis.AdjustLimit();

                // An empty chart gets the same dummy series that GraphInit adds.
                if (graph.Series.Count <= 0)
                {
                    graph.AddDummySeries();
                }
            }
            // The target-name bar is shown only for operating-ratio group types, and lists the
            // current group names joined with commas.
            var visible = SearchedCondition.DisplayGroupType.IsOperatingRatioType();
            this.lpTargetName.Visible = visible;
            if (visible)
            {
                lblTargetName.Text = string.Format(ResStr(32),  SearchedCondition.DisplayGroupType.Name()) + Seq.GetCurrentGrpName(SearchedCondition).JoinStr(",");
            }
            this.graph.Refresh();
            // Drawing finished, so the chart and the two toggles are enabled; Load disables them
            // when no valid condition exists.
            SetCtrlEnabled(true);
        }

        #endregion グラフ

        /// <summary>
        /// Handles both toggles, PowerOnOnly and name/rate sorting. CtlToConfig also copies them
        /// into SearchedCondition, so the chart is redrawn from the existing search with the axis
        /// reset.
        /// </summary>
        private void bolIsPowerOnOnly_ValueChanged(object sender, EventArgs e)
        {
            this.editor.Update();
            DrawGraph(true);
        }

        /// <summary>
        /// Runs a new search from the panel. It validates CurrentCond, searches and clears the
        /// drill-down history; on success it tells the dashboard which machines are selected.
        /// </summary>
        private void btnRefresh_Click(object sender, EventArgs e)
        {
            this.editor.Update(true);
            //グループタイプを集計単位で固定化
            CurrentCond.GraphGroupType = GroupType.AggregateType;

            //フォーム入力チェック
            if (!CurrentCond.IsValidated())
            {
                // For an invalid condition a message box is shown and nothing is searched.
                MsgBox.Show(ResStr(19), ResStr(18));
                return;
            }

            // The history is cleared and the back button disabled whether or not the search
            // succeeded; only a success notifies the dashboard.
            bool isSucsece = SearchAndDraw();
            //履歴をクリア
            SearchedConditions.Clear();
            btnBefConfig.Enabled = false;
            if (!isSucsece)
            {
                return;
            }
            DashboardSeq.UpdateAction(new KMLib.AppDashBoards.UpdateActionArgs(KMLib.AppDashBoards.UpdateActionType.SelectMc, CurrentCond.TargetIds.ToList(), DashboardSeq));
        }

        private void btnSelectMenu_Click(object sender, EventArgs e)
        {
            new KmContextMenu(ctmMenu).ShowLower(btnSelectMenu);
        }

        /// <summary>
        /// Opens the machine selector with the current targets preselected. An empty result leaves
        /// the targets unchanged; otherwise they are replaced and the editor is updated.
        /// </summary>
        private void btnSelectTarget_Click(object sender, EventArgs e)
        {
            var selItems = DbMcs.SelectItems(ViewerPluginBase.Program.Viewer.MainForm, DbMcs.GetItemsFromId(CurrentCond.TargetIds));
            if (selItems.Count <= 0)
            {
                return;
            }

            CurrentCond.TargetIds.Clear();
            CurrentCond.TargetIds.AddRange(selItems.Select(x => x.McId));
            this.editor.Update();
        }

        #region dgvLabel
        /// <summary>
        /// Width of label column addClmNo, chosen so its right edge falls on the slot edge
        /// graphTarget + 0.5. It is that pixel position minus the widths of all columns before it.
        /// With Minimum = -1, targets -1 and 0 take the else branch and get one slot width. Target
        /// 1 gets pos(1.5) minus the earlier columns, which is again one slot once the first column
        /// ends at pos(-0.5). Near Int16.MaxValue, destWidth (the previous column's width) is
        /// reused.
        /// </summary>
        private int CalcDgvWidth(int graphTarget, int addClmNo, int destWidth)
        {
            // デフォルト数以上の棒グラフの時
            int dgvWidth;
            if (graph.XAxis.Minimum + 1 < graphTarget)
            {
                int graphTargetPos = graph.XAxis.CalcXPosValue((graphTarget + _lblHalfLength));
                if (graphTargetPos + destWidth >= Int16.MaxValue)
                {
                    dgvWidth = destWidth;
                }
                else
                {
                    int lastClmPos = CalcLastClmPos(addClmNo);

                    dgvWidth = graphTargetPos - lastClmPos;
                }
            }
            // デフォルト数以下の棒グラフの時
            else
            {
                //  棒グラフのピクセル数と一致するように幅を調整する
                dgvWidth = graph.XAxis.CalcXPosValue(graph.XAxis.Minimum + 1) - graph.XAxis.CalcXPosValue(graph.XAxis.Minimum);
            }
            ViewerPluginBase.Program.AddLog(this.Method(nameof(CalcDgvWidth)), $"dgvWidth={dgvWidth}");
            return dgvWidth;
        }
        /// <summary>
        /// Sum of the widths of columns 0 .. curerntIndex - 1, which is the left pixel edge of
        /// column curerntIndex.
        /// </summary>
        private int CalcLastClmPos(int curerntIndex)
        {
            int totalWidth = 0;
            for (int n = curerntIndex - 1; n >= 0; n--)
            {
                totalWidth += this.dgvLabel.Columns[n].Width;
            }
            return totalWidth;
        }

        /// <summary>
        /// Rebuilds the label grid with one frozen header column plus one column per group, sized
        /// by CalcDgvWidth to sit under the bars. It adds one row per section of the display group
        /// type, wraps each cell to its column width, then merges equal neighbours. Null or empty
        /// data leaves the grid as it was.
        /// </summary>
        private void CreateLabelDgv(KeyValueList<GrpValueKey, GraphData> graphDatas)
        {
            DgvDrawing = true;
            try
            {
                //表示グループ
                var grpType = SearchedCondition.DisplayGroupType;
                // データがない場合
                if (graphDatas == null || graphDatas.Count <= 0)
                {
                    return;
                }

                int oneClmCount = 1;                                                        // 一回でDataGridViewに追加する列の数
                // For example, 20 groups give 21 columns, the first holding the headers.
                var clmCount = graphDatas.Count + oneClmCount;                              // 足りない列に挿入する時に使う列数
                int sectionCount = grpType.SectionCount(); //名称、機種、Aggregateの3つ要素を持っているので3			// グラフデータ、列ヘッダ除外したDataGridViewの行数
                // Pixel position of the first slot's left edge. The header column takes this width
                // so that column 1 starts under bar 0.
                int graphSpeace = graph.XAxis.CalcXPosValue(graph.XAxis.Minimum + _lblHalfLength); // 描画してない場所の長さ
                // Right margin of the chart beyond the axis end. The offset panel takes this width
                // so the grid ends where the plot ends.
                int graphSpeaceR = graph.Width - graph.XAxis.CalcXPosValue(graph.XAxis.Maximum); // 右側の余白
                pnllblOffset.Width = graphSpeaceR;

                this.dgvLabel.Columns.Clear();
                this.dgvLabel.Rows.Clear();

                // Previous column's width, passed to CalcDgvWidth as its fallback width.
                int befWidth = -1;

                // 列追加
                for (int i = 0; i < clmCount; i++)
                {
                    int clm = this.dgvLabel.Columns.Add(string.Format("clm{0}", i), string.Format("clm{0}", i));
                    this.dgvLabel.Columns[clm].DefaultCellStyle.WrapMode = DataGridViewTriState.True;
                    this.dgvLabel.Columns[clm].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
                    this.dgvLabel.Columns[clm].FillWeight = 1;
                    this.dgvLabel.Columns[clm].ReadOnly = true;

                    // 列幅再調整
                    int target = i - 1; // ClmDatasの列ヘッダを含めてないので一つずらす
                    int width = CalcDgvWidth(target, clm, befWidth);
                    befWidth = width;
                    // Column 0 holds the row headers and is frozen, so it stays in place while the
                    // grid scrolls horizontally.
                    bool isNegative = i == 0;   // (列追加時に挿入した時の(i==0)と却下された時の(i-1 == 0))
                    this.dgvLabel.Columns[clm].Width = isNegative ? graphSpeace : width;

                    if (isNegative)
                    {
                        this.dgvLabel.Columns[clm].Frozen = true;
                    }
                }

                // 行操作初期化
                for (int i = 0; i < sectionCount; i++)
                {
                    this.dgvLabel.Rows.Add();
                }

                // Index c of this list is column c: the header strings are inserted at 0, then
                // come one display list per group.
                List<List<string>> clmsData = new List<List<string>>();             // 列ヘッダを含めた表示する値の入れ物
                clmsData.AddRange(graphDatas.Select(x => x.Key.CreateDispList(grpType, true)));        //Name→OrdNo→Type
                clmsData.Insert(0, grpType.HeaderStrs());

                // 行操作
                for (int c = 0; c < this.dgvLabel.ColumnCount; c++)
                {
                    List<string> clmDatas = clmsData[c];
                    for (int r = 0; r < sectionCount; r++)
                    {
                        // A section that is missing or empty for a group leaves its cell empty,
                        // and SetSpanToDgv never merges empty cells.
                        if (clmDatas.ContainsIndex(r) && !clmDatas[r].IsNullOrEmpty())
                        {
                            DataGridViewCell stockCell = this.dgvLabel[c, r];
                            string result = ToDgvString(clmDatas[r], stockCell.OwningColumn.Width, this.dgvLabel.Font);
                            stockCell.Value = result;
                        }
                    }
                }

                // 行の高さ再調整
                this.dgvLabel.AutoResizeRows();

                // セルの結合
                SetSpanToDgv();
            }
            finally
            {
                DgvDrawing = false;
            }
        }

        /// <summary>
        /// Moves the chart's X window to match the grid's horizontal scroll. Minimum = count ×
        /// (scrollbar value / maximum) - 1, so 36 groups at half scroll give a window of 17 .. 35.
        /// The event is ignored while the grid is being rebuilt.
        /// </summary>
        private void dgvLabel_Scroll(object sender, ScrollEventArgs e)
        {
            if (DgvDrawing)
            {
                return;
            }
            var dataNum = this.CurrentGraphData.Count;
            // The HScrollBar is looked up among the grid's child controls.
            HScrollBar hscb = dgvLabel.CreateControlList<HScrollBar>(true).FirstOrDefault();
            double dgvPer = hscb.Value.ToDbl() / hscb.Maximum.ToDbl();
            double minimum = dataNum * dgvPer - (_lblHalfLength + _lblHalfLength);
            graph.XAxis.Minimum = minimum;
            graph.XAxis.Maximum = minimum + GraphDisplayCount;
            this.dgvLabel.Refresh();
            this.graph.Refresh();
        }

        #endregion dgvLabel

        /// <summary>
        /// Fills the panel controls from CurrentCond. The back button is enabled only when there is
        /// history to return to.
        /// </summary>
        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            // ウまく行かないのでべた書き
            this.cboAggType.SelectItem(CurrentCond.AggregateType);
            this.cboGrpType.SelectItem(CurrentCond.GroupType);
            this.dtpStart.Value = CurrentCond.SpanStart;
            this.dtpEnd.Value = CurrentCond.SpanEnd;
            this.lblMachineCount.Text = string.Format(ResStr(21), CurrentCond.TargetIds.Count);
            this.btnBefConfig.Enabled = SearchedConditions.Count > 0;
            //以下。グラフが生成済みならそれを、なければ現在を
            var seachCond = IsValidSearchedCondition ? SearchedCondition : CurrentCond;
            this.bolIsPowerOnOnly.Value = seachCond.PowerOnOnly;
            this.bolSortIsName.Value = seachCond.SortType == SortType.Name;
        }

        /// <summary>
        /// Reads the controls into CurrentCond, cutting both dates to their day part. PowerOnOnly
        /// and SortType also go into SearchedCondition, so a toggle changes the chart without a new
        /// search.
        /// </summary>
        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            // ウまく行かないのでべた書き
            CurrentCond.AggregateType = this.cboAggType.SelectedItem<AggregateType>();
            CurrentCond.GroupType = this.cboGrpType.SelectedItem<GroupType>();
            CurrentCond.SpanStart = this.dtpStart.Value.Date;
            CurrentCond.SpanEnd = this.dtpEnd.Value.Date;
            CurrentCond.PowerOnOnly = this.bolIsPowerOnOnly.Value;
            SearchedCondition.PowerOnOnly = this.bolIsPowerOnOnly.Value; //保存済みのものを使うパターンもあるので
            CurrentCond.SortType = this.bolSortIsName.Value ? SortType.Name : SortType.OperatingRatio;
            SearchedCondition.SortType = CurrentCond.SortType; //保存済みのものを使うパターンもあるので
        }

        /// <summary>
        /// Lets CurrentCond run its own validation when the editor validates.
        /// </summary>
        private void editor_Validate(object sender, EventArgs e)
        {
            CurrentCond.Validate();
        }

        /// <summary>
        /// Fills the controls first, then queues the loading on the UI thread through BeginInvoke
        /// after an async start. Without a valid stored condition, defaults are built: no machines
        /// for a dashboard app, otherwise the company's non-test machines, with PowerOnOnly and
        /// SortType from saved values. A valid condition is searched and drawn at once; otherwise
        /// the chart controls stay disabled until a search.
        /// </summary>
        private void FactoriesComparisonForm_Load(object sender, EventArgs e)
        {
            //初期化処理はLoad以降
            InitCtrls();
            AsyncWork.StartNow(() =>
            {
                BeginInvoke(new Action(() =>
                {
                    //条件設定画面生成が終わるまでRefreshとかがエラーになるので手前で呼ぶ。Handleが存在しないとRefreshでエラー発生する
                    Refresh();
                    //データ取得
                    DbMcs = ViewerPluginBase.Program.Viewer.EmptyMachineInfos;
                    // The empty set is assigned first, so DbMcs is not null if reading
                    // MachineInfos does not complete.
                    Skin.ExceptionMsg(() => { DbMcs = ViewerPluginBase.Program.Viewer.MachineInfos; });
                    // Seq reads machines from the same object.
                    Seq.DbMcs = DbMcs; //Seqでデータ取得してほしい
                    if (!CurrentCond.IsValidated())
                    {
                        var defaultMcds = IsDashboardApp ? new List<string>() : GetDefaultMcIds();
                        //初回は会社のいずれか、2回目以降は選択する
                        CurrentCond.SetDefault(defaultMcds);
                        CurrentCond.PowerOnOnly = Seq.AppValues.Get<bool>(this, "PowerOnOnly", CurrentCond.PowerOnOnly);
                        CurrentCond.SortType = Seq.AppValues.Get<SortType>(this, "SortType", CurrentCond.SortType);
                    }
                    //条件の反映
                    editor.Update(false);
                    if (CurrentCond.IsValidated())
                    {
                        SearchAndDraw();
                        // Starting width for graph_Resize, so the first resize after loading
                        // resets the axis only if the width really changed.
                        BefoGraphSize = this.graph.Size;
                    }
                    else
                    {
                        SetCtrlEnabled(false);
                    }
                }));
            });
        }

        /// <summary>
        /// A disabled chart also stops graph_Resize from redrawing.
        /// </summary>
        private void SetCtrlEnabled(bool enabled)
        {
            graph.Enabled = enabled;
            bolIsPowerOnOnly.Enabled = enabled;
            bolSortIsName.Enabled = enabled;
        }

        #region グラフ
        /// <summary>
        /// Drill-down on a bar. After a left click on a bar series, the user picks one of the
        /// current group type's child types. The clicked group's machines become the targets, and
        /// the old SearchedCondition is pushed for the back button. An operating-ratio child sets
        /// GraphGroupType; any other child becomes the group type, with GraphGroupType set to
        /// aggregate. The chart is then rebuilt with a new search. No children, a line click or a
        /// cancelled dialog does nothing.
        /// </summary>
        private void graph_ClickSeries(object sender, Series s, int valueIndex, MouseEventArgs e)
        {
            //左クリックのみ
            if (e.Button != MouseButtons.Left)
            {
                return;
            }

            //稼働率系はグラフ単位で切替
            if (SearchedCondition.GraphGroupType.IsOperatingRatioType())
            {
                return;
            }

            //ラインのクリックの場合
            if (s is Steema.TeeChart.Styles.Line)
            {
                return;
            }

            //GroupTypeが機種ではない場合、下位を表示する
            var childTypes = SearchedCondition.GroupType.ChildTypes();
            if (childTypes.Count <= 0)
            {
                return;
            }

            //子を集計に切り替える、
            //親は表示を切り替える
            //履歴を追加する
            //子単位で表示がリセットされる
            //子を集計に公開した場合、その子供を表示単位に設定し、親にはグラフ単位を表示する。
            var selectForm = new KmSelectForm<GroupType>();
            selectForm.SetItems(childTypes, (x) => x.Name() + ResStr(23));
            if (selectForm.ShowDialogAndDispose().IsNotOk())
            {
                return;
            }

            //集計
            GroupType newGroupType = selectForm.SelectedValue;
            //集計対象ー
            List<string> mcIds = CurrentGraphData[valueIndex].Value.CalcMcIds;

            // A copy is pushed, because SearchedCondition itself is changed below.
            SearchedConditions.Push(new SearchCondition(SearchedCondition));
            if (newGroupType.IsOperatingRatioType())
            {
                SearchedCondition.GroupType = SearchedCondition.GroupType;
                SearchedCondition.GraphGroupType = newGroupType;
                SearchedCondition.TargetIds = mcIds;
            }
            else
            {
                SearchedCondition.GroupType = newGroupType;
                SearchedCondition.GraphGroupType = GroupType.AggregateType;
                SearchedCondition.TargetIds = mcIds;
            }
            // Keeps the panel in step with the drilled-down condition.
            CurrentCond.CopyFrom(SearchedCondition);
            editor.Update(false);
            // 再計算する
            DrawGraph(true, true);
        }

        /// <summary>
        /// Redraws the chart when its size changes, except during image output and before loading
        /// enables it. Only a width change resets the X axis, and with it the label grid; a height
        /// change keeps the scrolled window.
        /// </summary>
        private void graph_Resize(object sender, EventArgs e)
        {
            if (DoImgOutput)
            {
                return;
            }

            //ロード前はサイズ変更時でも処理しない。
            if (!graph.Enabled)
            {
                return;
            }
            //グラフ幅の変更を伴う時のみX軸をリセットする。
            bool resetAxis = graph.Size.Width != BefoGraphSize.Width;
            DrawGraph(resetAxis);
            BefoGraphSize = this.graph.Size;
        }

        /// <summary>
        /// Sets up the chart once. X labels are hidden, because the grid below shows them. The left
        /// axis starts at 0 and the right axis is fixed to 0 .. 100 for the running-rate
        /// percentage. The legend is transparent and sits at the top.
        /// </summary>
        private void GraphInit()
        {
            // 色々弄る
            this.graph.SetAllFontName(ControlMixIn.ForcedFontName);
            this.graph.XAxis.Labels.CustomSize = 14;                                  // ラベルの幅指定
            this.graph.XAxis.Labels.Style = Steema.TeeChart.AxisLabelStyle.Text;           // labelsを表示する内容
            this.graph.XAxis.Labels.Separation = 1;                                       // ラベルの表示倍数
            this.graph.XAxis.MinorTicks.Visible = false;        // 軸線の切り取り表示
            this.graph.XAxis.Ticks.Visible = true;
            this.graph.XAxis.Grid.Visible = false;      // 内線表示

            this.graph.XAxis.Title.Font.Size = this.graph.XAxis.Labels.Font.Size = 12;
            this.graph.XAxis.Title.Visible = this.graph.XAxis.Labels.Visible = false; // 軸表記の表示指定
            this.graph.XAxis.Title.Text = "";
            this.graph.YAxis.Title.Font.Size = this.graph.YAxis.Labels.Font.Size = 12;

            this.graph.YAxis.Minimum = 0;
            this.graph.YAxis.AutomaticMaximum = false;
            this.graph.YAxis.MaximumOffset = 0;
            this.graph.YAxis.Title.Text = ResStr(24);  // Y軸
            this.graph.Y2Axis.Title.Text = ResStr(25);                                // Y2軸
            this.graph.Y2Axis.Title.Font.Size = this.graph.Y2Axis.Labels.Font.Size = 12;
            this.graph.Y2Axis.Minimum = 0;
            this.graph.Y2Axis.AutomaticMaximum = false;
            this.graph.Y2Axis.Maximum = 100;
            this.graph.Y2Axis.Visible = true;
            this.graph.Y2Axis.Grid.Visible = false;

            //ダミーの軸ラベルを挿入
            this.graph.AddDummySeries();

            this.graph.Legend.Visible = true;
            this.graph.Legend.Pen.Visible = false;
            this.graph.Legend.Bevel.ColorOne = Color.Transparent;
            this.graph.Legend.Bevel.ColorTwo = Color.Transparent;
            this.graph.Legend.Color = Color.Transparent;
            this.graph.Legend.Transparent = true;
            this.graph.Legend.Alignment = Steema.TeeChart.LegendAlignments.Top;
            this.graph.Legend.Transparency = 20;
            this.graph.Legend.Shadow.Width = 0;
            this.graph.Legend.Shadow.Height = 0;
            this.graph.Legend.Font.Size = 9;
            this.graph.Refresh();
        }

        #endregion グラフ

        /// <summary>
        /// Fits the label panel to the grid's full preferred height.
        /// </summary>
        private void hSplitter_DoubleClick(object sender, EventArgs e)
        {
            pnlLbl.Height = this.dgvLabel.PreferredSize.Height;
        }

        /// <summary>
        /// ダイアログ生成時のみ実行する処理
        /// </summary>
        private void InitCtrls()
        {
            // Runs once from Load: fills both combo boxes, showing each item's Name(), then sets
            // up the chart.
            this.cboAggType.Items.Set(GalleVio.AzureDb.AggregateTypeMixin.GetAllWithoutNoneAnd15Min(), x => x.Name());
            this.cboGrpType.Items.Set(GalleVio.FactoryComparison.GroupTypeMixin.GetAll(true, false), x => x.Name());
            GraphInit();
        }

        /// <summary>
        /// Formのアイドル処理
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="args"></param>
        private void OnIdle(object sender, EventArgs args)
        {
            //グラフのX軸の値が描画範囲内に収まっている必要がある
            Skin.ExceptionIgnore(() => { CreateLabelDgv(CurrentGraphData); });
            //タイマーを停める
            Application.Idle -= new EventHandler(OnIdle);
        }

        /// <summary>
        /// Joins with commas the values of the rows below rowIndex in column clmIndex; for the
        /// bottom row it returns "". SetSpanToDgv uses it so that a cell merges only when
        /// everything beneath it matches too.
        /// </summary>
        private string PrevLabelStr(int rowIndex, int clmIndex)
        {
            List<string> strs = new List<string>();
            for (int n = rowIndex + 1; n < this.dgvLabel.RowCount; n++)
            {
                strs.Add(dgvLabel[clmIndex, n].GetValue(""));
            }
            return strs.JoinStr(",");
        }

        /// <summary>
        /// Searches with CurrentCond under a progress display and, on success, copies CurrentCond
        /// into SearchedCondition before drawing with the axis reset. On failure an error box shows
        /// the last error and false is returned, leaving SearchedCondition unchanged.
        /// </summary>
        private bool SearchAndDraw()
        {
            return Skin.Progress(ResStr(26), () =>
            {
                //データ取得処理
                if (!Seq.SearchData(CurrentCond))
                {
                    ViewerPluginBase.Program.ShowErrMsgBox(string.Format(ResStr(27), ViewerPluginBase.Program.LastErrMsg));
                    return false;
                }

                //表示用データ作成処理
                Skin.Log("Create GraphData", () => { Seq.CreateGraphData(CurrentCond, true); });

                SearchedCondition.CopyFrom(CurrentCond);
                //描画処理
                DrawGraph(true, true);
                return true;
            });
        }

        /// <summary>
        /// Ids of the company's machines without the test ones, used as default targets outside
        /// dashboards.
        /// </summary>
        private List<string> GetDefaultMcIds()
        {
            return DbMcs.MyCompanyMcs().Where(x => !x.IsTest()).ToList().Select(x => x.McId).ToList();
        }

        /// <summary>
        /// DgvのSerとHinの結合
        /// </summary>
        private void SetSpanToDgv()
        {
            // Merges runs of equal cells in each row, working from the bottom row up. A cell joins
            // the run on its left only if its text is non-empty and equal to the run's text, and
            // the rows below hold the same values as below the run's first cell. An upper level
            // therefore never spans across a change below it. For example, with columns 1 to 3
            // holding "A" and column 4 "B", the span at column 4 is 4 - 1 = 3, and cell (1, row)
            // spans three columns.
            for (int row = dgvLabel.RowCount - 1; row >= 0; row--)
            {
                string befStr = "";
                // Holds the column index where the current run starts, -1 before the first column.
                int stockRow = -1;
                string befLblStr = "";

                for (int clm = 0; clm < dgvLabel.ColumnCount; clm++)
                {
                    string cellStr = dgvLabel[clm, row].GetValue("").ReplaceCRLF("");
                    string curLblStr = PrevLabelStr(row, clm).ReplaceCRLF("");

                    bool isTheSame = !befStr.IsNullOrEmpty() && befStr == cellStr && befLblStr == curLblStr;

                    // A run also ends at the last column, where that column is added to the span
                    // if it matched.
                    if (!isTheSame || clm == dgvLabel.ColumnCount - 1)
                    {
                        int spanCnt = clm - stockRow + (isTheSame ? 1 : 0); // 文字列が同じ場合は今見ている列もSpanに含む
                        if (stockRow >= 0 && spanCnt > 1)
                        {
                            var cell = dgvLabel[stockRow, row];
                            string result = cell.GetValue("").ReplaceCRLF("");
                            dgvLabel[stockRow, row].SetSpan(spanCnt, 1);
                            // The merged cell is wrapped again to the run's combined width, its
                            // first column's width times spanCnt.
                            cell.Value = ToDgvString(result, spanCnt * cell.OwningColumn.Width, this.dgvLabel.Font);
                        }
                        befStr = cellStr;
                        stockRow = clm;
                        befLblStr = curLblStr;
                    }
                }
            }
        }

        /// <summary>
        /// セル幅に収まるように\nで折り返した文字列
        /// </summary>
        /// <param name="baseStr"></param>
        /// <param name="cellWidth"></param>
        /// <param name="font"></param>
        /// <returns></returns>
        private string ToDgvString(string baseStr, int cellWidth, Font font)
        {
            // Breaks baseStr into lines character by character: a character that would make the
            // current line wider than cellWidth - 15 pixels starts a new line. With a 100-pixel
            // cell, lines stop at 85 pixels. An empty string gives "".
            List<string> result = new List<string> { "" };
            string stockStr = baseStr;
            for (int i = 0; i < stockStr.Length; i++)
            {
                char c = stockStr[i];
                int StrNum = result.LastIndex();
                string stock = result[StrNum];

                // 両脇に余白を適当に取る
                stock += c;
                if (font.PreferredWidth(stock) > cellWidth - 15)
                {
                    result.Add("");
                    StrNum = result.LastIndex();
                }

                result[StrNum] += c;
            }
            return result.JoinStr("\n");
        }

        /// <summary>
        /// Writes CurrentGraphData and SearchedCondition to Excel, passing GraphData.xlsx under the
        /// viewer's document path.
        /// </summary>
        private void tsmExcelOut_Click(object sender, EventArgs e)
        {
            //GraphDatasはx=0始まり
            FactoryComparisonExcel outPutExcel = new FactoryComparisonExcel();
            outPutExcel.OutPutExcel(this, CurrentGraphData, SearchedCondition, ViewerPluginBase.Program.Viewer.DocPath + @"/GraphData.xlsx");
        }

        /// <summary>
        /// Saves the chart and the whole label grid as one PNG. The panel is undocked, given a
        /// white background and sized for the grid's full width (plus the right offset) and height.
        /// The splitter is hidden, the panel is drawn to a bitmap, and AddGraphImg draws the
        /// full-range chart over the top. DoImgOutput keeps graph_Resize from redrawing meanwhile,
        /// and the finally block restores the layout. A toast reports the result; a cancelled
        /// dialog does nothing.
        /// </summary>
        private void tsmImageOut_Click(object sender, EventArgs e)
        {
            string selectName = KmSaveFileDialog.ShowAndOpen(this, "png", ViewerPluginBase.Program.Viewer.DocPath + @"/graphImage.png");
            if (selectName.IsNullOrEmpty())
            {
                return;
            }
            DoImgOutput = true;
            bool isSucsece = false;
            this.pnlGraph.Execute(() =>
            {
                //一時的にサイズの調整、背景色をつける
                DockStyle stockStyle = pnlGraph.Dock;
                Color stockColor = pnlGraph.BackColor;
                int befoWidth = pnlGraph.Width;
                int lblHeight = this.pnlLbl.Height;
                try
                {
                    this.dgvLabel.RefreshForPrint(() =>
                    {
                        pnlGraph.Dock = DockStyle.None;
                        pnlGraph.BackColor = Color.White;
                        // The picture is at least as wide as the panel was, so a short grid never
                        // shrinks it.
                        pnlGraph.Width = Math.Max(dgvLabel.PreferredSize.Width + pnllblOffset.Width, befoWidth);
                        pnlGraph.Height = this.graph.Height + this.dgvLabel.PreferredSize.Height;
                        this.pnlLbl.Height = this.dgvLabel.PreferredSize.Height;
                        this.hSplitter.Visible = false;
                        using (var bmp = new Bitmap(pnlGraph.Width, pnlGraph.Height))
                        {
                            pnlGraph.DrawToBitmap(bmp, new Rectangle(0, 0, pnlGraph.Width, pnlGraph.Height));
                            // Mono's DrawToBitmap draws no child controls: the label grid is drawn into its place.
                            if (Type.GetType("Mono.Runtime") != null)
                                dgvLabel.DrawToBitmap(bmp, new Rectangle(pnlGraph.PointToClient(dgvLabel.PointToScreen(Point.Empty)), dgvLabel.Size));
                            AddGraphImg(bmp);
                            bmp.Save(selectName);
                        }
                    });
                    isSucsece = true;
                }
                catch (Exception ex)
                {
                    ViewerPluginBase.Program.SetErr(ex);
                    isSucsece = false;
                }
                finally
                {
                    pnlGraph.Dock = stockStyle;
                    pnlGraph.BackColor = stockColor;
                    this.hSplitter.Visible = true;
                    this.DoImgOutput = false;
                    this.pnlLbl.Height = lblHeight;
                }
            });
            Toast.Show(isSucsece ? ResStr(29) : ResStr(30));
        }

        /// <summary>
        /// Steps back one drill-down level and redraws from the restored condition without a new
        /// search.
        /// </summary>
        private void btnBefConfig_Click(object sender, EventArgs e)
        {
            bool canRestorePrevCond = RestoreToBeforeConfig();
            if (canRestorePrevCond)
            {
                DrawGraph(true);
            }
        }

        /// <summary>
        /// Pops the previous condition into SearchedCondition and CurrentCond, or returns false
        /// with nothing changed when the history is empty. lastCond is copied before the pop
        /// replaces SearchedCondition.
        /// </summary>
        private bool RestoreToBeforeConfig()
        {
            if (SearchedConditions.Count < 1)
            {
                return false;
            }

            //常時反映のもの(電源ON時のみ、並び順)は現在の設定を引き継ぐ
            SearchCondition lastCond = new SearchCondition(SearchedCondition);
            SearchedCondition = SearchedConditions.Pop();
            SearchedCondition.PowerOnOnly = lastCond.PowerOnOnly;
            SearchedCondition.SortType = lastCond.SortType;
            CurrentCond.CopyFrom(SearchedCondition);

            //現在条件を反映させる
            editor.Update(false);
            return true;
        }
        #endregion 共通処理

        #region 表示
        /// <summary>
        /// Looks up string number no in the FactoriesComparisonForm resource section.
        /// </summary>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("FactoriesComparisonForm", no);
        }

        /// <summary>
        /// Exports CurrentCond, the panel's condition rather than the displayed one, as a share
        /// configuration; a failure shows the error box.
        /// </summary>
        private void outputShortcutFileCtrl_OutputShortcut(object sender, EventArgs e)
        {
            var shareConfig = SearchConditionMixin.ToShareConfig(this.CurrentCond);
            if (!KMLib.ShareConfigs.ShareFileMngLib.OutputShareConfig(shareConfig))
            {
                ViewerPluginBase.Program.ShowErrMsgBox();
            }
        }
        /// <summary>
        /// Saves both toggles for the next form. A dashboard app also stores SearchedCondition,
        /// with the saved values, in the dashboard configuration that the constructor reads back.
        /// </summary>
        private void FactoriesComparisonForm_FormClosed(object sender, FormClosedEventArgs e)
        {
            Seq.AppValues.Set(this, "PowerOnOnly", CurrentCond.PowerOnOnly);
            Seq.AppValues.Set(this, "SortType", CurrentCond.SortType);
            if (IsDashboardApp)
            {
                SearchedCondition.AppValues.CopyFrom(Seq.AppValues);
                DashboardSeq.GetAppConfig().CopyFrom(SearchedCondition);
            }
        }

        /// <summary>
        /// Both dashboard notifications replace the target machines and search again.
        /// </summary>
        public void UpdateAction(KMLib.AppDashBoards.UpdateActionArgs args)
        {
            UpdateMcsForDashboard(args);
        }

        public void SelectMcAction(KMLib.AppDashBoards.UpdateActionArgs args)
        {
            UpdateMcsForDashboard(args);
        }

        /// <summary>
        /// Starts from the displayed condition when it is valid, replaces the targets with the
        /// dashboard's list, then searches and redraws. Each history entry then gets its own copy
        /// of the new targets. The stack is read bottom-first through Reverse and pushed again in
        /// that order, so the history order is unchanged. The back button follows whether any
        /// history is left.
        /// </summary>
        private void UpdateMcsForDashboard(KMLib.AppDashBoards.UpdateActionArgs args)
        {
            if (SearchedCondition.IsValidated())
            {
                CurrentCond.CopyFrom(SearchedCondition);
            }
            //targetIdsの更新
            CurrentCond.TargetIds = args.McIdList.ToList();
            this.editor.Update(false);
            //グラフを自動更新する
            SearchAndDraw();
            //履歴のtargetIdsの更新
            List<GalleVio.FactoryComparison.SearchCondition> tmps = SearchedConditions.Reverse().ToList();
            this.SearchedConditions.Clear();
            tmps.ForEach(x =>
            {
                x.TargetIds = CurrentCond.TargetIds.ToList();
                SearchedConditions.Push(x);
            });
            btnBefConfig.Enabled = SearchedConditions.Any();
        }

        /// <summary>
        /// Always returns false; this form opens no time chart.
        /// </summary>
        public bool OpenTimeChartAction(KMLib.AppDashBoards.OpenTimeChartActionArgs args)
        {
            return false;
        }

        public void DrawCtrls()
        {
            //何もしない
        }

        /// <summary>
        /// The label grid is rebuilt on the next idle whenever the form becomes visible, because
        /// its column widths depend on the chart's current layout.
        /// </summary>
        public void OnVisibleChanged(bool visible)
        {
            if (visible)
            {
                Application.Idle += new EventHandler(OnIdle);
            }
        }
        #endregion 表示

        private void editDashboardCtrl1_EditDashboard(object sender, EventArgs e)
        {
            // Asks the viewer to add this app type to a dashboard.
            ViewerPluginBase.Program.Viewer.AddDashboardApp(DashboardAppType.FactoriesComparison);
        }
    }
}
