/*
 * Shows a grid of stop times between pairs of part names, titled with the current machine's name.
 * Each row name gets two bar-chart rows, a total and a median, and each column is a second part
 * name. Draw with refresh loads GraphData and the base stop list through CalcProcessStop behind a
 * progress display, then CalcGraphMax derives a bar range per sort type. RefreshHeader then
 * rebuilds columns and rows from keys ordered by the chosen sort type, and DrawDgv fills the bar
 * cells. Selecting a cell copies its CellTag into SelectedPNumKey and SelectedGraph, and
 * MoveNextVerification hands these and the stop list to Seq for the next step.
 */
using Ralvero.Common.UI;
using GalleVio;
using GalleVio.AzureDb;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Drawing = System.Drawing;
using Ralvero.Common;
using Ralvero.Common.Data;
using System.ComponentModel;
using WorkerLink = EvlaTix.KaizenApp.WorkerLink;
using EvlaTix.KMLib;
using EvlaTix.ViewerPluginBase;
using EvlaTix.KaizenApp.CalcSeqs;
using EvlaTix.KMLib.Controls;

namespace EvlaTix.KaizenApp.Controls
{
    internal class StopWorkTimeCtrl : StepCtrlBase
    {
        /// <summary>
        /// Name given to grid column 0, the column that holds the row labels.
        /// </summary>
        const string DgvClmHeaderName = "clmHeader";

        /// <summary>
        /// Two-decimal display format applied to the value of every bar cell.
        /// </summary>
        readonly string DgvFormat = "0.00";

        /// <summary>出力時のプリントモードかどうか</summary>
        bool IsPrintMode { get; set; }

        /// <summary>ここから進んだ先で選択中のソードタイプ</summary>
        public StopSortType SelectedGraph { get; set; }

        /// <summary>ここから進んだ先でグラフからの選択の場合の選択品番</summary>
        public WorkerLink.StopPartsNameKey SelectedPNumKey { get; set; }

        /// <summary>グラフのデータ</summary>
        Dictionary<WorkerLink.StopPartsNameKey, WorkerLink.StopLinkData> GraphData { get; set; } = new Dictionary<WorkerLink.StopPartsNameKey, WorkerLink.StopLinkData>();

        /// <summary>グラフのレンジ</summary>
        Dictionary<StopSortType, double> GraphTypeMax { get; } = new Dictionary<StopSortType, double>();

        /// <summary>現在のソートタイプ</summary>
        StopSortType CurrentSortType { get; set; } = StopSortType.WorkChange;

        /// <summary>集計前の稼働データリスト</summary>
        public List<ProcessStop> StopList { get; set; } = new List<ProcessStop>();

        /// <summary>選択中の設備</summary>
        KMLib.MachineInfo CurrentMc => Seq.CurrentMcs.FirstOrDefault();

        public override bool CanOutputImage => true;

        public override bool CanOutputExcel => true;

        public override DataGridViewEx OutputExcelDgv => dgv;

        /// <summary>
        /// The early return in design mode skips the resource-string lookups that set the three
        /// label texts.
        /// </summary>
        public StopWorkTimeCtrl()
        {
            InitializeComponent();

            if (ViewerPluginBase.Program.IsDesignMode)
            {
                return;
            }

            lblSortItem.Text = ResStr(9);
            lblHHeader.Text = ResStr(10);
            lblHeader2.Text = ResStr(11);
        }

        #region 外部からの公開メソッド


        /// <summary>
        /// Shows CurrentSortType in the combo; CtlToConfig reads it back, so the two keep the combo
        /// and the field in step.
        /// </summary>
        public override void ConfigToCtl()
        {
            cboSortItem.SelectItem(CurrentSortType);
        }

        public override void CtlToConfig()
        {
            CurrentSortType = cboSortItem.SelectedItem<StopSortType>();
        }

        /// <summary>
        /// 出力用のヘッダを削除
        /// </summary>
        public void DeleteOutputHeader()
        {
            dgv[0, 0].Value = "";
        }

        /// <summary>
        /// グラフを再描画（必要ならデータ再取得）
        /// </summary>
        /// <remarks>各コントロールに値を反映する際に呼ばれる</remarks>
        public override void Draw(bool refreshGraphData = false)
        {
            // The grid stays hidden while its rows and columns are rebuilt, and finally shows it
            // again even if a step throws.
            try
            {
                dgv.Visible = false;

                // 設備名
                lblHeader1.Text = string.Format(ResStr(1), CurrentMc?.Name ?? "");

                // The vertical title depends on whether the configured graph mode is Max.
                lblVHeader.Text = (Config.WorkTimeStopGraph == WorkTimeStopGraph.Max) ? ResStr(2) : ResStr(3);

                // Without a refresh, GraphData and GraphTypeMax from the last load are reused, and
                // only the layout and cells are rebuilt. CalcGraphMax must follow GetGraphData
                // because DrawDgv reads GraphTypeMax by indexer.
                if (refreshGraphData)
                {
                    GetGraphData();
                    CalcGraphMax();
                }

                RefreshHeader();
                DrawDgv();
            }
            finally
            {
                dgv.Visible = true;
            }
        }

        /// <summary>
        /// 出力用のヘッダを描画
        /// </summary>
        public void DrawOutputHeader()
        {
            // Writes the vertical and horizontal axis titles into the top-left cell. Those titles
            // otherwise live in labels outside the grid, so an exported grid would lack them.
            dgv[0, 0].Value = string.Format(ResStr(4), lblVHeader.Text, lblHHeader.Text);
        }

        public override void Init()
        {
            // Fills the combo with every sort type, shown by its display name.
            cboSortItem.Items.Set(StopSortTypeMixIn.GetAll(), x => x.Name());

            void SetLegendItem(StopSortType type)
            {
                // The legend colours come from the same GraphColor used for the bars in DrawDgv,
                // so each legend entry matches its bars.
                legendView.AddItem(type.Name(), type.GraphColor());
            }

            StopSortTypeMixIn.GetAll().ForEach(x => SetLegendItem(x));

        }

        /// <summary>
        /// Copies the current cell selection into the shared config and always reports success with
        /// an empty message.
        /// </summary>
        public override (bool, string) MoveNextVerification()
        {
            Seq.Config.StopDetGraphType = SelectedGraph;
            Seq.Config.StopDetPNumKey = SelectedPNumKey;

            // 稼働リストの保持
            Seq.StopWorkTimeBaseData = StopList;

            return (true, "");
        }

        public override void OutputExcel()
        {
            // The corner titles are written only for the export, and the finally block clears them
            // even when the export throws.
            DrawOutputHeader();
            try
            {
                Seq.OutputExcel(this.dgv);
            }
            finally
            {
                DeleteOutputHeader();
            }
        }
        public override void OutputImage()
        {
            try
            {
                // Print mode switches the bar colours to a lighter blend and the backgrounds to
                // white. The finally block turns it off and redraws, so the screen returns to its
                // normal palette.
                IsPrintMode = true;
                Draw();
                // Draw rebuilds the rows, so the corner titles are written after it.
                DrawOutputHeader();
                // The grid is hidden during the image output and is shown again in finally.
                dgv.Visible = false;
                Seq.OutputImage(this.dgv, 0);
            }
            finally
            {
                IsPrintMode = false;
                dgv.Visible = true;
                Draw();
                DeleteOutputHeader();
            }
        }

        /// <summary>
        /// ヘッダを再描画
        /// </summary>
        public void RefreshHeader()
        {
            // Column headers are distinct second part names and row headers are distinct first
            // part names, both taken in the order of the sorted keys.
            var (clmHeaders, rowHeader) = GetGridKeys();

            // グリッドの初期設定
            dgv.Rows.Clear();
            // With no data in the period, the grid is left with no rows or columns, and DrawDgv's
            // loops then do nothing.
            dgv.Columns.Clear();

            // 対象期間にデータがない場合
            if (rowHeader.Count <= 0)
            {
                return;
            }


            // 左の項目名
            int clmHeaderIndex = dgv.Columns.Add(new DataGridViewTextBoxColumn());
            DataGridViewColumn clmHeader = dgv.Columns[clmHeaderIndex];
            clmHeader.Name = DgvClmHeaderName;
            // Column 0 carries the row labels; every later column is one column header and keeps
            // that header in its Tag for DrawDgv.
            SetDgvClmProp(dgv.Columns[clmHeaderIndex]);

            // 各列
            foreach (var item in clmHeaders)
            {
                int newIndex = dgv.Columns.Add(new DataGridViewTextBoxColumn());
                var clm = dgv.Columns[newIndex];
                clm.Name = $"clm{newIndex}";
                clm.Tag = item;
                clm.Width = 150;
                clm.DefaultCellStyle.WrapMode = DataGridViewTriState.True;
                SetDgvClmProp(clm);
            }

            // Row 0 holds the column titles, and each row name takes two rows, its total and then
            // its median. For example, 3 row names give 7 rows: 1–2, 3–4 and 5–6.
            dgv.RowCount = rowHeader.Count * 2 + 1;

            SetDgvHeader(clmHeaders, rowHeader);

            // 保守コードの幅が大きくなってしまったのでなるべく小さくしておく
            dgv.AutoResizeColumn(0);

            // Column 0's back colour is set here, after its rows exist.
            clmHeader.DefaultCellStyle.BackColor = IsPrintMode ? Drawing.Color.White : KMLib.Controls.Gui.DarkBackColor;
        }

        /// <summary>
        /// チャートのレンジ計算
        /// </summary>
        void CalcGraphMax()
        {
            // The result is one maximum per sort type, later used as the bar axis limit. The total
            // type uses the largest sum over all keys; each other type uses the largest median
            // among only the keys of that work-time type.
            foreach (var graphType in StopSortTypeMixIn.GetAll())
            {
                double maxVal;
                switch (graphType)
                {
                    case StopSortType.SumMonth:
                        maxVal = GraphData.MaxOrDefault(x => x.Value.Sum());
                        break;
                    case StopSortType.Changeover:
                    case StopSortType.WorkChange:
                        maxVal = GraphData.Where(x => x.Key.GetWorkTimeType() == graphType).MaxOrDefault(x => x.Value.Median());
                        break;
                    default:
                        // Any sort type that GetAll returns beyond the three handled here makes
                        // the range calculation throw.
                        throw new ArgumentOutOfRangeException();
                }
                GraphTypeMax[graphType] = maxVal;
            }
        }

        private void cboSortItem_SelectionChangeCommitted(object sender, EventArgs e)
        {
            // Redraws without reloading data, so only the ordering and cells are rebuilt from the
            // existing GraphData.
            OnCtlChange(true);
            Draw();
        }

        /// <summary>
        /// A double-click advances only when a data cell has been selected. Header cells and empty
        /// cells leave the key at its default value.
        /// </summary>
        private void dgv_CellMouseDoubleClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            // セルの選択がなければ動作しない
            if (SelectedPNumKey.Equals(default(WorkerLink.StopPartsNameKey)))
            {
                return;
            }

            // 内部的な検証
            OnToNextView();
        }

        private void dgv_SelectionChanged(object sender, EventArgs e)
        {
            // Losing the selection resets the key to default and the graph type to the total.
            if (dgv.SelectedCells.Count < 1)
            {
                SetDefaultSelection();
                return;
            }

            // A negative index returns early and keeps the previous selection unchanged.
            if (dgv.SelectedCells[0].RowIndex < 0 || dgv.SelectedCells[0].ColumnIndex < 0)
            {
                return;
            }

            // 選択したセルからタグ情報を抜く
            int columnIndex = dgv.SelectedCells[0].ColumnIndex;
            int rowIndex = dgv.SelectedCells[0].RowIndex;

            // Only cells that have data carry a CellTag. Header cells and empty pairs fall back to
            // the default selection.
            var tag = dgv[columnIndex, rowIndex].TagOrDefault<CellTag>();

            if (tag == null)
            {
                SetDefaultSelection();
                return;
            }

            SelectedPNumKey = tag.Key;
            SelectedGraph = tag.SortType;
        }

        /// <summary>
        /// 選択状態を初期状態へ
        /// </summary>
        void SetDefaultSelection()
        {
            // The default key is the value that the double-click handler treats as no selection.
            SelectedPNumKey = default(WorkerLink.StopPartsNameKey);
            SelectedGraph = StopSortType.SumMonth;
        }


        #endregion



        #region メソッド

        /// <summary>
        /// DGVを再描画
        /// </summary>
        void DrawDgv()
        {
            // Starts at column 1, skipping the label column, and at row 1, stepping by 2. Each
            // pass fills one pair: the total on the odd row and the median on the row below.
            for (int clmNo = 1; clmNo < dgv.ColumnCount; clmNo++)
            {
                for (int rowNo = 1; rowNo < dgv.RowCount; rowNo += 2)
                {
                    //	Key取得
                    string befoPartsName = dgv.Columns[clmNo].TagOrDefault<string>();
                    string aftPartsName = dgv.Rows[rowNo].TagOrDefault<string>();

                    // The key is built from the row's tag and the column's tag. A pair with no
                    // GraphData entry gets null data, so both cells show no value, a zero-length
                    // bar and no tag.
                    var key = new WorkerLink.StopPartsNameKey(aftPartsName, befoPartsName);

                    // グラフデータの取得
                    var data = GraphData.ValueOrDefault(key);

                    // The total row always uses the total type's colour and range.
                    var baseColor = StopSortType.SumMonth.GraphColor();
                    // The axis limit is 1.1 times the type's maximum. For example, a maximum of 20
                    // gives an axis of 22, so the longest bar fills about 91% of the cell.
                    dgv[clmNo, rowNo] = new DataGridViewHBarChartCell()
                    {
                        Value = data?.Sum(),
                        Style = { Format = DgvFormat},
                        ChartValue = data?.Sum() ?? 0,
                        ChartColor = IsPrintMode ? baseColor.Blend(Drawing.Color.White, 0.25) : baseColor,
                        XAxisMax = GraphTypeMax[StopSortType.SumMonth] * 1.1,
                        Tag = data != null ? new CellTag() { Key = key, SortType = key.GetWorkTimeType() } : null
                    };
                    // The median row instead uses the colour and range of the key's own work-time
                    // type.
                    baseColor = key.GetWorkTimeType().GraphColor();
                    dgv[clmNo, rowNo + 1] = new DataGridViewHBarChartCell()
                    {
                        Value = data?.Median(),
                        Style = { Format = DgvFormat},
                        ChartValue = data?.Median() ?? 0,
                        ChartColor = IsPrintMode ? baseColor.Blend(Drawing.Color.White, 0.25) : baseColor,
                        XAxisMax = GraphTypeMax[key.GetWorkTimeType()] * 1.1,
                        Tag = data != null ? new CellTag() { Key = key, SortType = key.GetWorkTimeType() }: null
                    };
                }
            }
        }

        /// <summary>
        /// グラフで表示する元データを取得
        /// </summary>
        void GetGraphData()
        {
            // Replaces both GraphData and StopList with the calculation result for the current
            // Seq.Config.
            Skin.Progress(ResStr(5), () =>
            {
                var (dict, baseList) = CalcProcessStop.CalcWorkTimeData(Seq.Config);

                GraphData = dict;
                StopList = baseList;

                return;
            });
        }



        /// <summary>
        /// グリッドのキーを取得
        /// </summary>
        /// <returns>(列ヘッダリスト, 行ヘッダリスト)</returns>
        (List<string> clmHeaders, List<string> rowHeader) GetGridKeys()
        {
            var clmHeaderList = new List<string>();
            var rowHeaderList = new List<string>();

            List<WorkerLink.StopPartsNameKey> keys = new List<WorkerLink.StopPartsNameKey>();
            // For the two work-time sort types, keys of the chosen type come first, then keys by
            // descending median. For example, A(WorkChange, 5), B(Changeover, 9) and C(WorkChange,
            // 7) sorted by WorkChange give C, A, B.
            if (CurrentSortType == StopSortType.WorkChange || CurrentSortType == StopSortType.Changeover)
            {
                // 指定以外の並び替えは中央値
                keys = GraphData.Keys
                    .OrderByDescending(x => x.GetWorkTimeType() == CurrentSortType ? 1 : 0)
                    .ThenByDescending(x => GraphData[x].Median())
                    .Select(x => x)
                    .ToList();
            }
            else
            {
                // 指定以外の並び替えは生産期間中の合計
                keys = GraphData.Keys
                    .OrderByDescending(x => GraphData[x].Sum())
                    .Select(x => x)
                    .ToList();
            }

            // Each name is added only on its first appearance, so the header order follows the
            // highest-ranked key containing that name.
            foreach (var kye in keys)
            {
                var aftPartsName = kye.AftPartsName;
                var befoPartsName = kye.BefoPartsName;

                if (!clmHeaderList.Contains(aftPartsName))
                {
                    clmHeaderList.Add(aftPartsName);
                }

                if (!rowHeaderList.Contains(befoPartsName))
                {
                    rowHeaderList.Add(befoPartsName);
                }
            }

            return (clmHeaderList, rowHeaderList);
        }


        /// <summary>
        /// DGVのカラムを設定
        /// </summary>
        void SetDgvClmProp(DataGridViewColumn clm)
        {
            // Columns can be neither resized nor sorted by the user, so the paired row layout
            // stays intact.
            clm.Resizable = DataGridViewTriState.False;
            clm.SortMode = DataGridViewColumnSortMode.NotSortable;
        }

        /// <summary>
        /// DGVの見出しを設定
        /// </summary>
        void SetDgvHeader(List<string> clmHeaders, List<string> rowHeader)
        {
            //	罫線色
            dgv.GridColor = KMLib.Controls.Gui.LightBackColor;

            //	列ヘッダ（上部、直前稼働時間区分）
            for (int i = 0; i < clmHeaders.Count; i++)
            {
                int clmNo = i + 1;
                // Column titles start at column 1 because column 0 holds the row labels.
                dgv[clmNo, 0].Value = clmHeaders[i];
                dgv.Columns[clmNo].DividerWidth = 5;
            }

            //	列ヘッダの表示設定
            var headerRow = dgv.Rows[0];
            headerRow.Height = 60;
            headerRow.DefaultCellStyle.BackColor = IsPrintMode ? Drawing.Color.White : KMLib.Controls.Gui.DarkBackColor;
            headerRow.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
            headerRow.DividerHeight = 3;

            //	列ヘッダ（左部、対象稼働時間区分）
            for (int i = 0; i < rowHeader.Count; i++)
            {
                int rowNo = i * 2;
                var cell = dgv[0, rowNo + 1];
                // Merges the label cell over the two rows of its pair. Both rows are tagged with
                // the same name, so DrawDgv can read it from the odd row.
                cell.SetSpan(1, 2);
                cell.Value = rowHeader[i];

                dgv.Rows[rowNo + 1].Tag = rowHeader[i];
                dgv.Rows[rowNo + 2].Tag = rowHeader[i];

                //	奇数列の色設定
                var seBackColor = i % 2 == 0 ? KMLib.Controls.Gui.BackColor : KMLib.Controls.Gui.LightBackColor.Blend(Drawing.Color.Black, 0.15);
                dgv.Rows[rowNo + 1].DefaultCellStyle.BackColor = IsPrintMode ? Drawing.Color.White : seBackColor;
                dgv.Rows[rowNo + 2].DefaultCellStyle.BackColor = IsPrintMode ? Drawing.Color.White : seBackColor;

                // Removes the divider between a total row and its median row, so the pair reads as
                // one block.
                dgv.Rows[rowNo + 1].DividerHeight = 0;
            }
        }

        #endregion

        #region 画面リソースアクセサー
        /// <summary>
        /// Looks up numbered display strings under this control's name.
        /// </summary>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get("StopWorkTimeCtrl", no);
        }
        #endregion

        /// <summary>セル内に保持する情報</summary>
        class CellTag
        {
            /// <summary>フルソートタイプ</summary>
            public StopSortType SortType { get; set; }

            /// <summary>グラフの並列キー</summary>
            public WorkerLink.StopPartsNameKey Key { get; set; }
        }

        #region デザイナー

        private System.ComponentModel.IContainer components = null;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.ComboBox cboSortItem;
        private System.Windows.Forms.Label lblSortItem;
        private System.Windows.Forms.Panel panel1;
        private EvlaTix.KMLib.Controls.KmDataGridView dgv;
        private System.Windows.Forms.Panel panel3;
        private Ralvero.Common.UI.RotatableLabel lblVHeader;
        private System.Windows.Forms.Panel panel2;
        private System.Windows.Forms.Label lblHHeader;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.Label lblHeader2;
        private System.Windows.Forms.Label lblHeader1;
        private Ralvero.Common.UI.LegendView legendView;
        private Ralvero.Common.UI.LinerPanelSeparator linerPanelSeparator1;

        /// <summary>
        /// Disposes the designer component container along with the control.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Builds the layout: two title labels at the top, then the sort combo and legend strip,
        /// then a panel holding the rotated vertical title, the horizontal title and the grid. It
        /// also wires the combo and grid events that drive redraw and selection.
        /// </summary>
        private void InitializeComponent()
        {
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.legendView = new Ralvero.Common.UI.LegendView();
            this.linerPanelSeparator1 = new Ralvero.Common.UI.LinerPanelSeparator();
            this.cboSortItem = new System.Windows.Forms.ComboBox();
            this.lblSortItem = new System.Windows.Forms.Label();
            this.panel1 = new System.Windows.Forms.Panel();
            this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.panel3 = new System.Windows.Forms.Panel();
            this.lblVHeader = new Ralvero.Common.UI.RotatableLabel();
            this.panel2 = new System.Windows.Forms.Panel();
            this.lblHHeader = new System.Windows.Forms.Label();
            this.panel4 = new System.Windows.Forms.Panel();
            this.lblHeader2 = new System.Windows.Forms.Label();
            this.lblHeader1 = new System.Windows.Forms.Label();
            this.linerPanel1.SuspendLayout();
            this.panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.panel3.SuspendLayout();
            this.panel2.SuspendLayout();
            this.SuspendLayout();
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.legendView);
            this.linerPanel1.Controls.Add(this.linerPanelSeparator1);
            this.linerPanel1.Controls.Add(this.cboSortItem);
            this.linerPanel1.Controls.Add(this.lblSortItem);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 75);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(773, 35);
            this.linerPanel1.TabIndex = 4;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // legendView
            // 
            this.legendView.ColorTextEnabled = false;
            this.linerPanel1.SetHorizontalDock(this.legendView, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.legendView.ItemAlignment = Ralvero.Common.UI.LegendItemAlignment.Right;
            this.legendView.ItemHeight = 30;
            this.legendView.ItemSeparatorSize = 4;
            this.legendView.ItemWidth = 100;
            this.legendView.Location = new System.Drawing.Point(261, 0);
            this.legendView.Margin = new System.Windows.Forms.Padding(0);
            this.legendView.MarkWidth = 20;
            this.legendView.MinimumSize = new System.Drawing.Size(1, 1);
            this.legendView.Name = "legendView";
            this.legendView.Size = new System.Drawing.Size(512, 35);
            this.legendView.TabIndex = 14;
            this.linerPanel1.SetVerticalDock(this.legendView, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.legendView.WordWrap = false;
            // 
            // linerPanelSeparator1
            // 
            this.linerPanel1.SetHorizontalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.linerPanelSeparator1.Location = new System.Drawing.Point(251, 0);
            this.linerPanelSeparator1.Name = "linerPanelSeparator1";
            this.linerPanelSeparator1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanelSeparator1.SeparatorWidth = 1;
            this.linerPanelSeparator1.Size = new System.Drawing.Size(10, 35);
            this.linerPanelSeparator1.TabIndex = 13;
            this.linerPanel1.SetVerticalDock(this.linerPanelSeparator1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // cboSortItem
            // 
            this.cboSortItem.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboSortItem.FormattingEnabled = true;
            this.linerPanel1.SetHorizontalDock(this.cboSortItem, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.cboSortItem.Location = new System.Drawing.Point(97, 7);
            this.cboSortItem.Name = "cboSortItem";
            this.cboSortItem.Size = new System.Drawing.Size(154, 20);
            this.cboSortItem.TabIndex = 12;
            this.linerPanel1.SetVerticalDock(this.cboSortItem, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.cboSortItem.SelectionChangeCommitted += new System.EventHandler(this.cboSortItem_SelectionChangeCommitted);
            // 
            // lblSortItem
            // 
            this.lblSortItem.AutoSize = true;
            this.linerPanel1.SetHorizontalDock(this.lblSortItem, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblSortItem.Location = new System.Drawing.Point(0, 11);
            this.lblSortItem.Name = "lblSortItem";
            this.lblSortItem.Size = new System.Drawing.Size(97, 12);
            this.lblSortItem.TabIndex = 8;
            this.lblSortItem.Text = "||グラフ並び替え時間||";
            this.lblSortItem.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.linerPanel1.SetVerticalDock(this.lblSortItem, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.dgv);
            this.panel1.Controls.Add(this.panel3);
            this.panel1.Controls.Add(this.panel2);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(0, 110);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(773, 510);
            this.panel1.TabIndex = 5;
            // 
            // dgv
            // 
            this.dgv.AllowUserToAddRows = false;
            this.dgv.AllowUserToDeleteRows = false;
            this.dgv.AllowUserToResizeColumns = false;
            this.dgv.AllowUserToResizeRows = false;
            this.dgv.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgv.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgv.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgv.ColumnHeadersVisible = false;
            this.dgv.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgv.DoubleBuffered = true;
            this.dgv.HideSelection = true;
            this.dgv.Location = new System.Drawing.Point(35, 35);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Row;
            this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgv.MultiSelect = false;
            this.dgv.Name = "dgv";
            this.dgv.ReadOnly = true;
            this.dgv.ReadOnlyCellSkip = false;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowTemplate.Height = 35;
            this.dgv.Size = new System.Drawing.Size(738, 475);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgv.SortOption = dataGridViewSortOption1;
            this.dgv.TabIndex = 3;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Dark;
            this.dgv.CellMouseDoubleClick += new System.Windows.Forms.DataGridViewCellMouseEventHandler(this.dgv_CellMouseDoubleClick);
            this.dgv.SelectionChanged += new System.EventHandler(this.dgv_SelectionChanged);
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.lblVHeader);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel3.Location = new System.Drawing.Point(0, 35);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(35, 475);
            this.panel3.TabIndex = 2;
            // 
            // lblVHeader
            // 
            this.lblVHeader.Angle = 270F;
            this.lblVHeader.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblVHeader.Font = new System.Drawing.Font("MS UI Gothic", 20.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblVHeader.Location = new System.Drawing.Point(0, 0);
            this.lblVHeader.Margin = new System.Windows.Forms.Padding(7, 7, 7, 7);
            this.lblVHeader.Name = "lblVHeader";
            this.lblVHeader.Size = new System.Drawing.Size(35, 475);
            this.lblVHeader.TabIndex = 0;
            this.lblVHeader.Text = "***";
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.lblHHeader);
            this.panel2.Controls.Add(this.panel4);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel2.Location = new System.Drawing.Point(0, 0);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(773, 35);
            this.panel2.TabIndex = 0;
            // 
            // lblHHeader
            // 
            this.lblHHeader.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblHHeader.Font = new System.Drawing.Font("MS UI Gothic", 20.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblHHeader.Location = new System.Drawing.Point(100, 0);
            this.lblHHeader.Name = "lblHHeader";
            this.lblHHeader.Size = new System.Drawing.Size(673, 35);
            this.lblHHeader.TabIndex = 1;
            this.lblHHeader.Text = "||停止直後の加工品番||";
            this.lblHHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // panel4
            // 
            this.panel4.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel4.Location = new System.Drawing.Point(0, 0);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(100, 35);
            this.panel4.TabIndex = 0;
            // 
            // lblHeader2
            // 
            this.lblHeader2.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblHeader2.Location = new System.Drawing.Point(0, 40);
            this.lblHeader2.Name = "lblHeader2";
            this.lblHeader2.Size = new System.Drawing.Size(773, 35);
            this.lblHeader2.TabIndex = 3;
            this.lblHeader2.Text = "||詳細データを確認したい項目を選択して左下の「次へ」ボタンをクリックするか、グラフをダブルクリックすると次へ進みます。||";
            this.lblHeader2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // lblHeader1
            // 
            this.lblHeader1.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblHeader1.Location = new System.Drawing.Point(0, 0);
            this.lblHeader1.Name = "lblHeader1";
            this.lblHeader1.Size = new System.Drawing.Size(773, 40);
            this.lblHeader1.TabIndex = 4;
            this.lblHeader1.Text = "***";
            this.lblHeader1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // StopWorkTimeCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.panel1);
            this.Controls.Add(this.linerPanel1);
            this.Controls.Add(this.lblHeader2);
            this.Controls.Add(this.lblHeader1);
            this.Name = "StopWorkTimeCtrl";
            this.Size = new System.Drawing.Size(773, 620);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.panel1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.panel3.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        #endregion
    }
}
