/*
 * Fills a read-only grid with one row per tool span of the current path, taking tool attributes
 * from the result's tool list, lookup names from ToolInfos, and cut time and load figures from the
 * span itself. Init stores the sequence and subscribes to its machine-selection event; each
 * rebuild replaces ToolSpans, adjusts the header units and refills every row. Select maps a time
 * to the row whose cut spans contain it, and each selection change passes that row's cut spans to
 * SetHighLights. Grid row i always shows ToolSpans[i], so the list and the rows are rebuilt
 * together.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.KMV
{
    using KMLib;
    using KMLib.CutResults;
    using KMLib.ToolRelated;
    using KMLib.Work;

    using Ralvero.Common.Data;
    using Ralvero.Common.UI;

    using GalleVio;
    using GalleVio.Enums;
    using GalleVio.SqlServerModel;

    public partial class CutToolView : CutViewBase
    {
        /// <summary>
        /// Indexed in step with the grid rows, which SelectedSpan and Select rely on.
        /// </summary>
        private List<ToolSpan> ToolSpans { get; set; }
        /// <summary>
        /// Must be assigned before Init, because the rebuild calls its Find methods without a null
        /// check.
        /// </summary>
        public ToolInfos ToolInfos { get; set; }

        private Tools CurrentTools { get; set; }

        /// <summary>コンストラクタ</summary>
        public CutToolView()
            : base()
        {
            InitializeComponent();
            if (Program.IsDesignMode) return;
            KMLib.Controls.Gui.Init(this);

            // Starts empty so SelectedSpan and Select have a list to read before the first
            // rebuild.
            ToolSpans = new List<ToolSpan>();

            // Replaces the designer's header texts with resource strings numbered 1 to 25 under
            // this class's name.
            clmToolNum.HeaderText = ResStr(1);          //工具番号
            clmToolName.HeaderText = ResStr(2);         //工具名称
            clmCategory.HeaderText = ResStr(3);         //工具カテ大分類
            clmSubcategory.HeaderText = ResStr(4);      //工具カテ小分類
            clmEdgeCount.HeaderText = ResStr(5);        //刃数
            clmToolDia.HeaderText = ResStr(6);          //工具直径
            clmToolLength.HeaderText = ResStr(7);       //工具長
            clmChipMaker.HeaderText = ResStr(8);        //工具メーカー名
            clmChipModel.HeaderText = ResStr(9);        //工具型番
            clmSubstrate.HeaderText = ResStr(10);       //工具材質
            clmProcessType.HeaderText = ResStr(11);     //仕上/中仕上/荒
            clmEdgeR.HeaderText = ResStr(12);           //刃先R
            clmTipType.HeaderText = ResStr(13);         //ソリッド/チップ交換式/先端交換式
            clmAngle.HeaderText = ResStr(14);           //アングルヘッド有無
            clmLD.HeaderText = ResStr(15);              //L/D
            clmLifeTimeMin.HeaderText = ResStr(16);     //設定寿命[分]
            clmLifeTimeCount.HeaderText = ResStr(17);   //設定寿命[ワーク数]
            clmCutterHeadMaker.HeaderText = ResStr(18); //カッターヘッドメーカー
            clmCutterHeadModel.HeaderText = ResStr(19); //カッターヘッド型番
            clmHolder.HeaderText = ResStr(20);          //ホルダー型番
            clmArbor.HeaderText = ResStr(21);           //アーバ型番
            clmArborDia.HeaderText = ResStr(22);        //接続径アーバ径
            clmToolSpan.HeaderText = ResStr(23);        //切削時間
            clmMax.HeaderText = ResStr(24);             //切削力最大
            clmAve.HeaderText = ResStr(25);             //切削力平均
        }

        /// <summary>現在選択している段</summary>
        private Int32 SelectedIndex
        {
            get
            {
                // Stays -1 when no row is selected; with full-row selection and MultiSelect off,
                // the first selected row is the only one.
                Int32 result = -1;
                if (dgvSpan.SelectedRows.Count >= 1) result = dgvSpan.SelectedRows[0].Index;
                return result;
            }
        }

        /// <summary>現在選択している段</summary>
        public ToolSpan SelectedSpan
        {
            get
            {
                Int32 i = SelectedIndex;
                // An out-of-range index, including -1, yields a new empty ToolSpan instead of
                // null.
                if (BoolMixIn.Not(ToolSpans.ContainsIndex(i))) return new ToolSpan();
                else return ToolSpans[i];
            }
        }

        /// <summary>ラインの最大値を取得</summary>
        /// <param name="info">情報</param>
        public override Double GetMaxValue(CutResultTrendInfo info)
        {
            // Reports 0 until a result is loaded.
            if (Result == null) return 0;
            return SelectedSpan?.GetStatics(info)?.Max ?? 0;
        }

        /// <summary>初期化</summary>
        /// <param name="seq">切削結果シーケンス</param>
        public override void Init(CutResultSeq seq)
        {
            Seq = seq;
            // The handler rebuilds the grid on every later machine change, and the direct call
            // fills it for the machine selected now.
            Seq.SelectedMcChanged += (_, __) => OnSelectedMcChanged();
            OnSelectedMcChanged();
        }

        private void OnSelectedMcChanged()
        {
            // The list is replaced before RowCount is set from it, keeping rows and spans aligned.
            ToolSpans = CurrentPath.ToolSpans.Join().SortByNo();

            CurrentTools = Result.Tools;
            var unit = Program.Service.AccountLengthUnit;
            for (var i = 0; i < dgvSpan.Columns.Count; i++)
            {
                // For example, "工具直径[mm]" takes the account unit's name in place of "mm".
                dgvSpan.Columns[i].HeaderText = dgvSpan.Columns[i].HeaderText.Replace("mm", unit.Name());
                dgvSpan.Columns[i].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter;
                // Minimum width is the header text's preferred width in this font plus 20 pixels
                // of padding.
                dgvSpan.Columns[i].MinimumWidth = this.Font.PreferredWidth(dgvSpan.Columns[i].HeaderText) + 20;
            }

            // Setting RowCount creates the rows so the cells below can be written by index.
            dgvSpan.RowCount = ToolSpans.Count;
            for (int i = 0; i < ToolSpans.Count; i++)
            {
                ToolSpan span = ToolSpans[i];
                // The tool is looked up by the span's tool number in the tool list of the current
                // path.
                Tool tool = CurrentTools.GetPathTools(PathIndex).Find(span.ToolNo);
                dgvSpan[clmToolNum, i].Value = tool.No;               //工具番号
                dgvSpan[clmToolName, i].Value = tool.Name;            //工具名
                dgvSpan[clmCategory, i].Value = ToolInfos.FindCategory(tool.ToolCategory).GetName();       //工具カテ大分類
                dgvSpan[clmSubcategory, i].Value = ToolInfos.FindSubcategory(tool.ToolSubcategory).GetName(); //工具カテ小分類
                dgvSpan[clmEdgeCount, i].Value = tool.CutterCount;    //刃数
                // G6 keeps six significant digits, so 12.5 prints as "12.5" and 3.14159265 prints
                // as "3.14159".
                dgvSpan[clmToolDia, i].Value = unit.MmToInch(tool.Dia).ToString("G6");      //工具直径
                dgvSpan[clmToolLength, i].Value = unit.MmToInch(tool.Length).ToString("G6");    //工具長
                dgvSpan[clmChipMaker, i].Value = ToolInfos.FindManufacture(tool.Tool_ChipMaker).GetName();    //工具メーカー名
                dgvSpan[clmChipModel, i].Value = tool.ModelNo1;   //工具型番
                dgvSpan[clmSubstrate, i].Value = ToolInfos.FindSubstrate(tool.Substrate).GetName();    //工具材質
                dgvSpan[clmProcessType, i].Value = tool.ProcessType.Name();    //仕上/中仕上/荒
                dgvSpan[clmEdgeR, i].Value = unit.MmToInch(tool.EdgeR).ToString("G6");      //刃先R
                dgvSpan[clmTipType, i].Value = tool.ToolHeadType.Name();       //ソリッド/チップ交換式/先端交換式
                // Resource 26 is shown when an angle head is enabled, and 27 when it is not.
                dgvSpan[clmAngle, i].Value = (tool.AngleHeadEnabled ? ResStr(26) : ResStr(27)); //アングルヘッド有無
                dgvSpan[clmLD, i].Value = tool.LengthDia.ToString("0.0##");     //L/D
                dgvSpan[clmLifeTimeMin, i].Value = tool.LifeTime;                //設定寿命[分]
                dgvSpan[clmLifeTimeCount, i].Value = tool.LifeCount;                      //設定寿命[ワーク数]
                dgvSpan[clmCutterHeadMaker, i].Value = ToolInfos.FindManufacture(tool.CutterHeadMaker).GetName(); //カッターヘッドメーカー
                dgvSpan[clmCutterHeadModel, i].Value = tool.CutterHeadNum; //カッターヘッド型番
                dgvSpan[clmHolder, i].Value = tool.HolderNum;                      //ホルダー型番
                dgvSpan[clmArbor, i].Value = tool.ArborNum;                    //アーバ型番
                dgvSpan[clmArborDia, i].Value = unit.MmToInch(tool.ConnectionArborDia);                //接続径アーバ径
                // The "0.0#" format keeps one to two decimals: 90 seconds gives 1.5 minutes and
                // "1.5", and 1.234 minutes gives "1.23".
                dgvSpan[clmToolSpan, i].Value = span.CutSpan.TotalMinutes.ToString("0.0#");            //切削時間
                dgvSpan[clmMax, i].Value = span.Load.Max.ToString("0.0##");                  //切削力最大
                dgvSpan[clmAve, i].Value = span.Load.Ave.ToString("0.0##");                  //切削力平均
            }
            // Resizing runs after every cell is filled so the widths fit the content.
            dgvSpan.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells);
            dgvSpan.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells);
        }

        /// <summary>時間を選択</summary>
        /// <param name="date">時間</param>
        public override void Select(DateTime date)
        {
            Int32 selectIndex = -1;
            for (int i = 0; i < ToolSpans.Count; i++)
            {
                // Every span is scanned, so when several spans contain the time, the last matching
                // row wins.
                foreach (CutSpan item in ToolSpans[i].CutSpans)
                {
                    if (item.ContainsDate(date)) selectIndex = i;
                }
            }
            // Leaves the selection as it is when no span matches, or when the matching row is
            // already selected, which avoids an extra SelectionChanged.
            if (selectIndex < 0) return;
            if (SelectedIndex == selectIndex) return;
            dgvSpan.ClearSelection();
            // Selecting the first cell selects the whole row, because selection is full-row.
            dgvSpan[0, selectIndex].Selected = true;
        }

        private void dgvSpan_SelectionChanged(Object sender, EventArgs e)
        {
            // Copies the selected span's cut spans into ranges to highlight; with no selection,
            // the empty span from SelectedSpan is used.
            List<IDateTimeRange> range = new List<IDateTimeRange>(SelectedSpan.CutSpans);
            SetHighLights(range);
        }

        /// <summary>
        /// Resource strings are keyed by this class's name and a number.
        /// </summary>
        private static String ResStr(Int32 no) => Program.ResStr.Get(nameof(CutToolView), no);
    }
}
