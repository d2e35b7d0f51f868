/*
 * A WinForms control that shows one tool consulting proposal in four grids: a one-row header with
 * the reduction time or a cost summary, the proposal summary and its files, the tool attributes,
 * and the process conditions. The proposal is either the item's live proposal or, when a history
 * entry is passed, that entry's proposal. Init fixes each grid's shape, spans and labels once and
 * then calls Draw, which fills values and marks cells that differ from the item's current info.
 * Double-clicks edit a clone in a dialog, copy it back on OK, send it to the server and redraw
 * through Seq. WriteExcel copies the four grids onto a worksheet.
 */
using System;
using GalleVio;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.ToolConsultings;
using EvlaTix.KMLib.ToolRelated;
using EvlaTix.ToolConsultingPlugin.Guis;
using EvlaTix.ViewerPluginBase;
using GalleVio.SqlServerModel;
using OfficeOpenXml;

namespace EvlaTix.ToolConsultingPlugin.Pages
{
    class ProposalInfoView : UserControl
    {
        private System.ComponentModel.IContainer components = null;
        private Panel panel1;
        private Label label1;
        private KmButton btnHistories;
        private Panel panel2;
        private InfoGrid headerGrid;
        private Panel panel3;
        private Panel panel4;
        private Panel panel5;
        private Label label2;
        private InfoGrid ProposalGrid;
        private Panel panel7;
        private InfoGrid toolGrid;
        private Panel panel8;
        private Label label3;
        private Panel panel6;
        private Panel panel9;
        private Panel panel12;
        private InfoGrid processGrid;
        private Panel panel13;
        private Label label5;
        private KmButton btnComplete;
        private Label lblUpdateInfo;

        /// <summary>
        /// Seq, Item and History are set only by Init, and Draw, the derived properties and every
        /// handler dereference them, so Init must run before any of them.
        /// </summary>
        ConsultingSeq Seq { get; set; }
        ToolConsultingItemInfo Item { get; set; }
        ToolConsultingProposalHistory History { get; set; }

        public ProposalInfoView()
        {
            InitializeComponent();

            // In design mode this returns before the grid setup and resource lookups, so the
            // designer only builds the controls.
            if (Program.IsDesignMode) return;

            headerGrid.Init(Gui.VeryDarkBackColor);
            ProposalGrid.Init(Gui.VeryDarkBackColor);
            toolGrid.Init(Gui.VeryDarkBackColor);
            processGrid.Init(Gui.VeryDarkBackColor);
            label1.Text = ResStr(23);
            label5.Text = ResStr(24);
            label3.Text = ResStr(25);
            label2.Text = ResStr(26);
        }

        public static string CompleteButtonText => ResStr(1);

        public void Init(ConsultingSeq seq, ToolConsultingItemInfo item, ToolConsultingProposalHistory history = null)
        {
            Seq = seq;
            Item = item;
            History = history;
            btnComplete.Text = CompleteButtonText;

            // header grid

            headerGrid.ColumnCount = 8;
            // One row of eight columns: column 0 is the label, and cell [1,0] spans columns 1 to
            // 7, so Draw writes its value into that single anchor cell.
            headerGrid.RowCount = 1;
            headerGrid.InitHeaderColumn(headerGrid.Columns[0]);
            headerGrid.Columns[0].Width = 100;
            headerGrid.Columns[1].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;

            // The label follows the same Current.Cost.Enable test that Draw uses to pick between
            // reduction time and cost summary.
            headerGrid[0, 0].Value = Current.Cost.Enable ? ResStr(27) : ResStr(2);
            headerGrid[1, 0].SetSpan(7, 1, ContentAlignment.MiddleLeft);
            headerGrid.ResizeAutoHeight();

            // proposal grid

            ProposalGrid.ColumnCount = 2;
            // Rows 0 to 4 of column 1 merge into one summary cell and rows 5 to 6 into one
            // file-list cell; ProposalGrid_CellDoubleClick tests these same row ranges.
            ProposalGrid.RowCount = 7;
            ProposalGrid.InitHeaderColumn(ProposalGrid.Columns[0]);
            ProposalGrid.Columns[0].Width = 70;
            ProposalGrid.Columns[1].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;

            ProposalGrid[0, 0].Value = ResStr(3);
            ProposalGrid[0, 0].SetSpan(1, 5);
            ProposalGrid[1, 0].Style.WrapMode = DataGridViewTriState.True;
            ProposalGrid[1, 0].SetSpan(1, 5, ContentAlignment.MiddleLeft);
            ProposalGrid[0, 5].Value = ResStr(4);
            ProposalGrid[0, 5].SetSpan(1, 2);
            ProposalGrid[1, 5].Style.WrapMode = DataGridViewTriState.True;
            ProposalGrid[1, 5].SetSpan(1, 2, ContentAlignment.MiddleLeft);

            // tool grid

            toolGrid.ColumnCount = 4;
            toolGrid.RowCount = 7;
            // Even columns become header columns of width 140 and odd columns their values of
            // width 120, giving two label/value pairs side by side.
            foreach (var col in 2.Times())
            {
                toolGrid.InitHeaderColumn(toolGrid.Columns[col * 2]);
                toolGrid.Columns[col * 2].Width = 140;
                toolGrid.Columns[col * 2 + 1].Width = 120;
            }
            // Runs after the loop, so it overrides the 140 width given to header column 2.
            toolGrid.Columns[2].Width = 120;
            toolGrid.Columns.ToList().Last().AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;

            toolGrid[0, 0].Value = ResStr(5);
            toolGrid[0, 1].Value = ResStr(6);
            toolGrid[0, 2].Value = ResStr(7);
            toolGrid[0, 3].Value = ResStr(8);
            toolGrid[0, 4].Value = ResStr(9);
            toolGrid[0, 5].Value = ResStr(10);
            toolGrid[0, 6].Value = ResStr(11);

            toolGrid[2, 0].Value = ResStr(12);
            toolGrid[2, 1].Value = ResStr(13);
            toolGrid[2, 2].Value = ResStr(14);
            // The head-type label and value span rows 3 and 4, which is why Draw writes row 3 on
            // the right and skips row 4.
            toolGrid[2, 3].SetSpan(1, 2);
            toolGrid[3, 3].SetSpan(1, 2, ContentAlignment.MiddleLeft);
            toolGrid[2, 3].Value = ResStr(15);
            toolGrid[2, 5].Value = ResStr(16);

            // process grid

            processGrid.ColumnCount = 2;
            processGrid.RowCount = 7;
            processGrid.InitHeaderColumn(processGrid.Columns[0]);
            processGrid.Columns[0].Width = 130;
            processGrid.Columns.ToList().Last().AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;

            // Only rows 0 to 4 get labels; Draw fills the same five rows and leaves rows 5 and 6
            // blank.
            processGrid[0, 0].Value = "F[mm/min]";
            processGrid[0, 1].Value = "S[prm]";
            processGrid[0, 2].Value = "V[m/min]";
            processGrid[0, 3].Value = ResStr(17);
            processGrid[0, 4].Value = ResStr(18);

            Draw();
        }

        public void Draw()
        {
            // Completing is offered only on the live proposal, only while it is not completed, and
            // only when Seq.IsMaker.
            btnComplete.Visible = !IsHistory && !Proposal.Completed && Seq.IsMaker;
            btnHistories.Visible = !IsHistory && Item.Histories.Any();
            // The history count is formatted into resource string 19 even while the button is
            // hidden.
            btnHistories.Text = string.Format(ResStr(19), Item.Histories.Count);
            lblUpdateInfo.Text = Proposal.UpdateInfoText;

            // The reduction time is written first and is overwritten by the cost text and colour
            // when cost is enabled.
            headerGrid[1, 0].Value = Proposal.ReductionTime;

            if (Current.Cost.Enable)
            {
                var (text, color) = Seq.GetProposalCostSummary(Proposal, Current);
                headerGrid[1, 0].Value = text;
                headerGrid[1, 0].Style.SetColors(color);
            }

            // The value goes into every cell of the span through GetSpanCells rather than only the
            // anchor; file names are joined one per line.
            ProposalGrid[1, 0].GetSpanCells().ForEach(x => x.Value = Proposal.Summary);
            ProposalGrid[1, 5].GetSpanCells().ForEach(x => x.Value = Proposal.Files.JoinStr("\n", e => e.Name));

            // Category, subcategory, chip maker and substrate codes are turned into names through
            // Seq.ToolInfos; the numeric fields are shown as stored.
            toolGrid[1, 0].Value = Seq.ToolInfos.FindCategory(Tool.Category).GetName();
            toolGrid[1, 1].Value = Seq.ToolInfos.FindSubcategory(Tool.Subcategory).GetName();
            toolGrid[1, 2].Value = Tool.CutterCount;
            toolGrid[1, 3].Value = Tool.Dia;
            toolGrid[1, 4].Value = Tool.Length;
            toolGrid[1, 5].Value = Seq.ToolInfos.FindManufacture(Tool.ChipMaker).GetName();
            toolGrid[1, 6].Value = Tool.ModelNo1;
            toolGrid[3, 0].Value = Seq.ToolInfos.FindSubstrate(Tool.Substrate).GetName();
            toolGrid[3, 1].Value = Tool.ProcessType.Name();
            toolGrid[3, 2].Value = Tool.EdgeR;
            toolGrid[3, 3].Value = Tool.HeadType.Name();
            toolGrid[3, 5].Value = Tool.AngleHeadEnabled ? ResStr(20) : ResStr(21);
            // Each SetColor either applies DiffColor or resets to Color.Empty, so a redraw also
            // clears a highlight that no longer applies.
            SetColor(toolGrid[1, 0], Tool.IsDiffCategory(Current));
            SetColor(toolGrid[1, 1], Tool.IsDiffSubcategory(Current));
            SetColor(toolGrid[1, 2], Tool.IsDiffCutterCount(Current));
            SetColor(toolGrid[1, 3], Tool.IsDiffDia(Current));
            SetColor(toolGrid[1, 4], Tool.IsDiffLength(Current));
            SetColor(toolGrid[1, 5], Tool.IsDiffChipMaker(Current));
            SetColor(toolGrid[1, 6], Tool.IsDiffModelNo1(Current));
            SetColor(toolGrid[3, 0], Tool.IsDiffSubstrate(Current));
            SetColor(toolGrid[3, 1], Tool.IsDiffProcessType(Current));
            SetColor(toolGrid[3, 2], Tool.IsDiffEdgeR(Current));
            SetColor(toolGrid[3, 3], Tool.IsDiffHeadType(Current));
            SetColor(toolGrid[3, 5], Tool.IsDiffAngleHeadEnabled(Current));

            processGrid[1, 0].Value = ProcessConfig.ModalF;
            processGrid[1, 1].Value = ProcessConfig.ModalS;
            processGrid[1, 2].Value = ProcessConfig.ModalSMPerMin;
            processGrid[1, 3].Value = ProcessConfig.CutterFeedRate;
            processGrid[1, 4].Value = ProcessConfig.Time;
            SetColor(processGrid[1, 0], ProcessConfig.IsDiffModalF(Current));
            SetColor(processGrid[1, 1], ProcessConfig.IsDiffModalS(Current));
            SetColor(processGrid[1, 2], ProcessConfig.IsDiffModalSMPerMin(Current));
            SetColor(processGrid[1, 3], ProcessConfig.IsDiffCutterFeedRate(Current));
            SetColor(processGrid[1, 4], ProcessConfig.IsDiffTime(Current));

            Refresh();
        }

        /// <summary>
        /// These properties are read on every access, so after CopyFrom or a new Init, Draw and the
        /// handlers see the updated proposal.
        /// </summary>
        bool IsHistory => History != null;
        ToolConsultingCurrentInfo Current => Item.Current;
        ToolConsultingProposalInfo Proposal => IsHistory ? History.Proposal : Item.Proposal;
        ToolConsultingToolInfo Tool => Proposal.Tool;
        ToolConsultingProcessConfigInfo ProcessConfig => Proposal.ProcessConfig;

        void SetColor(DataGridViewCell cell, bool isDiff)
        {
            cell.Style.SetColors(isDiff ? ViewerPlugin.DiffColor : Color.Empty);
        }

        /// <summary>
        /// Validation of reduction time, summary and tool fields runs before the confirmation
        /// prompt; the server update and form redraw come only after it.
        /// </summary>
        private void btnComplete_Click(object sender, EventArgs e)
        {
            Proposal.ValidateReductionTime(Current);
            Proposal.ValidateSummary();
            Tool.ValidateAll(Seq.ToolInfos.FindCategory(Tool.Category));
            MsgBox.Show(ResStr(22), Program.Name, MsgBoxButtons.OkCancel).IfNotOkThenCancel();
            Seq.UpdateInfoToServerForProposalCompleted(Item);
            Seq.DrawForm();
        }

        private void btnHistories_Click(object sender, EventArgs e)
        {
            new HistoryForm(Seq, Item).ShowDialogAndDispose(this);
        }

        /// <summary>
        /// When editing is allowed this opens the proposal page; otherwise, for example on a
        /// history entry or a completed consultation, it falls through to the cost detail dialog if
        /// cost is enabled.
        /// </summary>
        private void headerGrid_DoubleClick(object sender, EventArgs e)
        {
            if (ShowSinglePageForm(x => new ProposalPage(x, Current))) return;
            if (Current.Cost.Enable) CostDetailForm.ShowProposal(Seq, Proposal, Current, true).ShowDialogAndDispose();
        }

        private void ProposalGrid_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            if (ShowSinglePageForm(x => new ProposalPage(x, Current))) return;
            // Only reached when ShowSinglePageForm declined: the summary rows show their text in a
            // message box, and the file rows open the proposal's files.
            if (e.ColumnIndex == 1 && e.RowIndex.IsBetween(0, 4)) MsgBox.Show(ProposalGrid[e].Value?.ToString());
            if (e.ColumnIndex == 1 && e.RowIndex.IsBetween(5, 6)) Seq.OpenFile(Proposal.Files);
        }

        private void toolGrid_DoubleClick(object sender, EventArgs e)
        {
            ShowSinglePageForm(x => new ToolPage(Current, x));
        }

        private void processGrid_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            ShowSinglePageForm(x => new ProcessConfigPage(x, Current));
        }

        /// <summary>
        /// Returns false without showing anything for history entries, client sessions, completed
        /// consultations or shared machines. Otherwise the page edits a clone, so a cancelled
        /// dialog leaves Proposal untouched. On OK the clone is copied back, the item is sent with
        /// UpdateInfoToServerForProposal and the whole form is redrawn, and the method returns true
        /// so callers skip their fallback.
        /// </summary>
        bool ShowSinglePageForm(Func<ToolConsultingProposalInfo, PageBase> pageCreater)
        {
            if (IsHistory || Seq.IsClient || Seq.Info.Completed || Seq.IsShareMc) return false;
            var cloned = Proposal.CloneAndCast<ToolConsultingProposalInfo>();
            new SinglePageForm(Seq, pageCreater(cloned)).ShowDialogAndDispose(this).IfNotOkThenCancel();
            Proposal.CopyFrom(cloned);
            Seq.UpdateInfoToServerForProposal(Item);
            Seq.DrawForm();
            return true;
        }

        /// <summary>
        /// The header goes at the given offsets and the three grids start one row below it at
        /// column offsets 0, 2 and 6, matching the two- and four-column grid widths. For offsetRow
        /// 10 and offsetCol 1, the header lands on row 10, the grids on row 11 at columns 1, 3 and
        /// 7, and offsetRow comes back as 18. offsetCol is left as passed.
        /// </summary>
        public void WriteExcel(ExcelWorksheet sheet, ref int offsetRow, ref int offsetCol)
        {
            var excel = new DataGridViewToExcel
            {
                CellBackColorSupport = true,
                CellForeColorSupport = true,
                CellLineSupport = true,
                ColumnAutoFitSupport = true,
                OffsetRow = offsetRow,
                OffsetCol = offsetCol,
            };

            excel.Write(headerGrid, sheet);
            excel.OffsetRow = offsetRow + 1;
            excel.OffsetCol = offsetCol;
            excel.Write(ProposalGrid, sheet);
            excel.OffsetRow = offsetRow + 1;
            excel.OffsetCol = offsetCol + 2;
            excel.Write(toolGrid, sheet);
            excel.OffsetRow = offsetRow + 1;
            excel.OffsetCol = offsetCol + 6;
            excel.Write(processGrid, sheet);
            offsetRow += 8;
        }

        /// <summary>
        /// Looks strings up by this class's name and a number in the plugin's resource table; the
        /// same number always yields the same string.
        /// </summary>
        static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(ProposalInfoView), no);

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
        /// Designer layout. Panels 4, 6, 7 and 9 dock left and panel 12 fills the rest, with panels
        /// 6 and 9 as 8-pixel gaps between the grids. The header and tool grids react to
        /// DoubleClick anywhere on the grid, while the proposal and process grids use
        /// CellDoubleClick.
        /// </summary>
        private void InitializeComponent()
        {
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle processMouseOverStyle = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption processSortOption = new Ralvero.Common.UI.DataGridViewSortOption();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle toolMouseOverStyle = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption toolSortOption = new Ralvero.Common.UI.DataGridViewSortOption();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle proposalMouseOverStyle = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption proposalSortOption = new Ralvero.Common.UI.DataGridViewSortOption();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle headerMouseOverStyle = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption headerSortOption = new Ralvero.Common.UI.DataGridViewSortOption();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ProposalInfoView));
            this.panel1 = new System.Windows.Forms.Panel();
            this.label1 = new System.Windows.Forms.Label();
            this.panel2 = new System.Windows.Forms.Panel();
            this.panel12 = new System.Windows.Forms.Panel();
            this.panel13 = new System.Windows.Forms.Panel();
            this.label5 = new System.Windows.Forms.Label();
            this.panel9 = new System.Windows.Forms.Panel();
            this.panel7 = new System.Windows.Forms.Panel();
            this.panel8 = new System.Windows.Forms.Panel();
            this.label3 = new System.Windows.Forms.Label();
            this.panel6 = new System.Windows.Forms.Panel();
            this.panel4 = new System.Windows.Forms.Panel();
            this.panel5 = new System.Windows.Forms.Panel();
            this.label2 = new System.Windows.Forms.Label();
            this.panel3 = new System.Windows.Forms.Panel();
            this.lblUpdateInfo = new System.Windows.Forms.Label();
            this.processGrid = new InfoGrid();
            this.toolGrid = new InfoGrid();
            this.ProposalGrid = new InfoGrid();
            this.headerGrid = new InfoGrid();
            this.btnComplete = new EvlaTix.KMLib.Controls.KmButton();
            this.btnHistories = new EvlaTix.KMLib.Controls.KmButton();
            this.panel1.SuspendLayout();
            this.panel2.SuspendLayout();
            this.panel12.SuspendLayout();
            this.panel13.SuspendLayout();
            this.panel7.SuspendLayout();
            this.panel8.SuspendLayout();
            this.panel4.SuspendLayout();
            this.panel5.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.processGrid)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.toolGrid)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.ProposalGrid)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.headerGrid)).BeginInit();
            this.SuspendLayout();
            // 
            // panel1
            // 
            this.panel1.BackColor = System.Drawing.Color.Teal;
            this.panel1.Controls.Add(this.lblUpdateInfo);
            this.panel1.Controls.Add(this.btnComplete);
            this.panel1.Controls.Add(this.label1);
            this.panel1.Controls.Add(this.btnHistories);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(0, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(1002, 30);
            this.panel1.TabIndex = 0;
            // 
            // label1
            // 
            this.label1.Dock = System.Windows.Forms.DockStyle.Left;
            this.label1.ForeColor = System.Drawing.Color.White;
            this.label1.Location = new System.Drawing.Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(150, 30);
            this.label1.TabIndex = 0;
            this.label1.Text = "||提案||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.panel12);
            this.panel2.Controls.Add(this.panel9);
            this.panel2.Controls.Add(this.panel7);
            this.panel2.Controls.Add(this.panel6);
            this.panel2.Controls.Add(this.panel4);
            this.panel2.Controls.Add(this.panel3);
            this.panel2.Controls.Add(this.headerGrid);
            this.panel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel2.Location = new System.Drawing.Point(0, 30);
            this.panel2.Name = "panel2";
            this.panel2.Padding = new System.Windows.Forms.Padding(8);
            this.panel2.Size = new System.Drawing.Size(1002, 250);
            this.panel2.TabIndex = 1;
            // 
            // panel12
            // 
            this.panel12.Controls.Add(this.processGrid);
            this.panel12.Controls.Add(this.panel13);
            this.panel12.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel12.Location = new System.Drawing.Point(744, 42);
            this.panel12.Name = "panel12";
            this.panel12.Size = new System.Drawing.Size(250, 200);
            this.panel12.TabIndex = 11;
            // 
            // panel13
            // 
            this.panel13.BackColor = System.Drawing.Color.Teal;
            this.panel13.Controls.Add(this.label5);
            this.panel13.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel13.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.panel13.Location = new System.Drawing.Point(0, 0);
            this.panel13.Name = "panel13";
            this.panel13.Size = new System.Drawing.Size(250, 20);
            this.panel13.TabIndex = 1;
            // 
            // label5
            // 
            this.label5.Dock = System.Windows.Forms.DockStyle.Fill;
            this.label5.ForeColor = System.Drawing.Color.White;
            this.label5.Location = new System.Drawing.Point(0, 0);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(250, 20);
            this.label5.TabIndex = 0;
            this.label5.Text = "||提案加工条件||";
            this.label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // panel9
            // 
            this.panel9.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel9.Location = new System.Drawing.Point(736, 42);
            this.panel9.Name = "panel9";
            this.panel9.Size = new System.Drawing.Size(8, 200);
            this.panel9.TabIndex = 9;
            // 
            // panel7
            // 
            this.panel7.Controls.Add(this.toolGrid);
            this.panel7.Controls.Add(this.panel8);
            this.panel7.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel7.Location = new System.Drawing.Point(266, 42);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(470, 200);
            this.panel7.TabIndex = 5;
            // 
            // panel8
            // 
            this.panel8.BackColor = System.Drawing.Color.Teal;
            this.panel8.Controls.Add(this.label3);
            this.panel8.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel8.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.panel8.Location = new System.Drawing.Point(0, 0);
            this.panel8.Name = "panel8";
            this.panel8.Size = new System.Drawing.Size(470, 20);
            this.panel8.TabIndex = 1;
            // 
            // label3
            // 
            this.label3.Dock = System.Windows.Forms.DockStyle.Fill;
            this.label3.ForeColor = System.Drawing.Color.White;
            this.label3.Location = new System.Drawing.Point(0, 0);
            this.label3.Name = "label3";
            this.label3.Size = new System.Drawing.Size(470, 20);
            this.label3.TabIndex = 0;
            this.label3.Text = "||工具基本情報||";
            this.label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // panel6
            // 
            this.panel6.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel6.Location = new System.Drawing.Point(258, 42);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(8, 200);
            this.panel6.TabIndex = 4;
            // 
            // panel4
            // 
            this.panel4.Controls.Add(this.ProposalGrid);
            this.panel4.Controls.Add(this.panel5);
            this.panel4.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel4.Location = new System.Drawing.Point(8, 42);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(250, 200);
            this.panel4.TabIndex = 3;
            // 
            // panel5
            // 
            this.panel5.BackColor = System.Drawing.Color.Teal;
            this.panel5.Controls.Add(this.label2);
            this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel5.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.panel5.Location = new System.Drawing.Point(0, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(250, 20);
            this.panel5.TabIndex = 1;
            // 
            // label2
            // 
            this.label2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.label2.ForeColor = System.Drawing.Color.White;
            this.label2.Location = new System.Drawing.Point(0, 0);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(250, 20);
            this.label2.TabIndex = 0;
            this.label2.Text = "||提案内容||";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // panel3
            // 
            this.panel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel3.Location = new System.Drawing.Point(8, 34);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(986, 8);
            this.panel3.TabIndex = 2;
            // 
            // lblUpdateInfo
            // 
            this.lblUpdateInfo.Dock = System.Windows.Forms.DockStyle.Fill;
            this.lblUpdateInfo.Font = new System.Drawing.Font("MS UI Gothic", 9.75F);
            this.lblUpdateInfo.ForeColor = System.Drawing.Color.White;
            this.lblUpdateInfo.Location = new System.Drawing.Point(150, 0);
            this.lblUpdateInfo.Name = "lblUpdateInfo";
            this.lblUpdateInfo.Size = new System.Drawing.Size(696, 30);
            this.lblUpdateInfo.TabIndex = 4;
            this.lblUpdateInfo.Text = "**** user@mail.example";
            this.lblUpdateInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // processGrid
            // 
            this.processGrid.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.processGrid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.processGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.processGrid.Dock = System.Windows.Forms.DockStyle.Fill;
            this.processGrid.DoubleBuffered = true;
            this.processGrid.HideSelection = false;
            this.processGrid.Location = new System.Drawing.Point(0, 20);
            processMouseOverStyle.BackColor = System.Drawing.Color.Empty;
            processMouseOverStyle.ColumnFrozenIgnore = false;
            processMouseOverStyle.ForeColor = System.Drawing.Color.Empty;
            processMouseOverStyle.RowFrozenIgnore = false;
            processMouseOverStyle.SelectionBackColor = System.Drawing.Color.Empty;
            processMouseOverStyle.SelectionForeColor = System.Drawing.Color.Empty;
            processMouseOverStyle.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.None;
            this.processGrid.MouseOverCellStyle = processMouseOverStyle;
            this.processGrid.Name = "processGrid";
            this.processGrid.ReadOnlyCellSkip = false;
            this.processGrid.RowTemplate.Height = 21;
            this.processGrid.Size = new System.Drawing.Size(250, 180);
            processSortOption.ValueEmptyIsLast = false;
            this.processGrid.SortOption = processSortOption;
            this.processGrid.TabIndex = 2;
            this.processGrid.UseEditMenu = false;
            this.processGrid.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Dark;
            this.processGrid.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.processGrid_CellDoubleClick);
            // 
            // toolGrid
            // 
            this.toolGrid.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.toolGrid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.toolGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.toolGrid.Dock = System.Windows.Forms.DockStyle.Fill;
            this.toolGrid.DoubleBuffered = true;
            this.toolGrid.HideSelection = false;
            this.toolGrid.Location = new System.Drawing.Point(0, 20);
            toolMouseOverStyle.BackColor = System.Drawing.Color.Empty;
            toolMouseOverStyle.ColumnFrozenIgnore = false;
            toolMouseOverStyle.ForeColor = System.Drawing.Color.Empty;
            toolMouseOverStyle.RowFrozenIgnore = false;
            toolMouseOverStyle.SelectionBackColor = System.Drawing.Color.Empty;
            toolMouseOverStyle.SelectionForeColor = System.Drawing.Color.Empty;
            toolMouseOverStyle.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.None;
            this.toolGrid.MouseOverCellStyle = toolMouseOverStyle;
            this.toolGrid.Name = "toolGrid";
            this.toolGrid.ReadOnlyCellSkip = false;
            this.toolGrid.RowTemplate.Height = 21;
            this.toolGrid.Size = new System.Drawing.Size(470, 180);
            toolSortOption.ValueEmptyIsLast = false;
            this.toolGrid.SortOption = toolSortOption;
            this.toolGrid.TabIndex = 2;
            this.toolGrid.UseEditMenu = false;
            this.toolGrid.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Dark;
            this.toolGrid.DoubleClick += new System.EventHandler(this.toolGrid_DoubleClick);
            // 
            // ProposalGrid
            // 
            this.ProposalGrid.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.ProposalGrid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.ProposalGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.ProposalGrid.Dock = System.Windows.Forms.DockStyle.Fill;
            this.ProposalGrid.DoubleBuffered = true;
            this.ProposalGrid.HideSelection = false;
            this.ProposalGrid.Location = new System.Drawing.Point(0, 20);
            proposalMouseOverStyle.BackColor = System.Drawing.Color.Empty;
            proposalMouseOverStyle.ColumnFrozenIgnore = false;
            proposalMouseOverStyle.ForeColor = System.Drawing.Color.Empty;
            proposalMouseOverStyle.RowFrozenIgnore = false;
            proposalMouseOverStyle.SelectionBackColor = System.Drawing.Color.Empty;
            proposalMouseOverStyle.SelectionForeColor = System.Drawing.Color.Empty;
            proposalMouseOverStyle.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.None;
            this.ProposalGrid.MouseOverCellStyle = proposalMouseOverStyle;
            this.ProposalGrid.Name = "ProposalGrid";
            this.ProposalGrid.ReadOnlyCellSkip = false;
            this.ProposalGrid.RowTemplate.Height = 21;
            this.ProposalGrid.Size = new System.Drawing.Size(250, 180);
            proposalSortOption.ValueEmptyIsLast = false;
            this.ProposalGrid.SortOption = proposalSortOption;
            this.ProposalGrid.TabIndex = 2;
            this.ProposalGrid.UseEditMenu = false;
            this.ProposalGrid.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Dark;
            this.ProposalGrid.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.ProposalGrid_CellDoubleClick);
            // 
            // headerGrid
            // 
            this.headerGrid.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.headerGrid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.headerGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.headerGrid.Dock = System.Windows.Forms.DockStyle.Top;
            this.headerGrid.DoubleBuffered = true;
            this.headerGrid.HideSelection = false;
            this.headerGrid.Location = new System.Drawing.Point(8, 8);
            headerMouseOverStyle.BackColor = System.Drawing.Color.Empty;
            headerMouseOverStyle.ColumnFrozenIgnore = false;
            headerMouseOverStyle.ForeColor = System.Drawing.Color.Empty;
            headerMouseOverStyle.RowFrozenIgnore = false;
            headerMouseOverStyle.SelectionBackColor = System.Drawing.Color.Empty;
            headerMouseOverStyle.SelectionForeColor = System.Drawing.Color.Empty;
            headerMouseOverStyle.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.None;
            this.headerGrid.MouseOverCellStyle = headerMouseOverStyle;
            this.headerGrid.Name = "headerGrid";
            this.headerGrid.ReadOnlyCellSkip = false;
            this.headerGrid.RowTemplate.Height = 21;
            this.headerGrid.Size = new System.Drawing.Size(986, 26);
            headerSortOption.ValueEmptyIsLast = false;
            this.headerGrid.SortOption = headerSortOption;
            this.headerGrid.TabIndex = 1;
            this.headerGrid.UseEditMenu = false;
            this.headerGrid.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Dark;
            this.headerGrid.DoubleClick += new System.EventHandler(this.headerGrid_DoubleClick);
            // 
            // btnComplete
            // 
            this.btnComplete.AutoSize = true;
            this.btnComplete.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnComplete.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnComplete.BackgroundImage")));
            this.btnComplete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnComplete.BackgroundSize = 0;
            this.btnComplete.DisabledImage = null;
            this.btnComplete.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnComplete.EnabledImage = null;
            this.btnComplete.FillColor = System.Drawing.Color.Transparent;
            this.btnComplete.FillColor2 = System.Drawing.Color.Transparent;
            this.btnComplete.FlatAppearance.BorderSize = 0;
            this.btnComplete.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnComplete.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.btnComplete.ForeColor = System.Drawing.Color.White;
            this.btnComplete.Image = Properties.Resources.Ok20;
            this.btnComplete.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnComplete.Location = new System.Drawing.Point(846, 0);
            this.btnComplete.Name = "btnComplete";
            this.btnComplete.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnComplete.Size = new System.Drawing.Size(78, 30);
            this.btnComplete.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnComplete.TabIndex = 2;
            this.btnComplete.Text = "***";
            this.btnComplete.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnComplete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnComplete.UseVisualStyleBackColor = true;
            this.btnComplete.Click += new System.EventHandler(this.btnComplete_Click);
            // 
            // btnHistories
            // 
            this.btnHistories.AutoSize = true;
            this.btnHistories.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnHistories.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnHistories.BackgroundImage")));
            this.btnHistories.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnHistories.BackgroundSize = 0;
            this.btnHistories.DisabledImage = null;
            this.btnHistories.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnHistories.EnabledImage = null;
            this.btnHistories.FillColor = System.Drawing.Color.Transparent;
            this.btnHistories.FillColor2 = System.Drawing.Color.Transparent;
            this.btnHistories.FlatAppearance.BorderSize = 0;
            this.btnHistories.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.btnHistories.Font = new System.Drawing.Font("MS UI Gothic", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.btnHistories.ForeColor = System.Drawing.Color.White;
            this.btnHistories.Image = Properties.Resources.Select20;
            this.btnHistories.ImageAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.btnHistories.Location = new System.Drawing.Point(924, 0);
            this.btnHistories.Name = "btnHistories";
            this.btnHistories.Padding = new System.Windows.Forms.Padding(10, 0, 10, 0);
            this.btnHistories.Size = new System.Drawing.Size(78, 30);
            this.btnHistories.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnHistories.TabIndex = 1;
            this.btnHistories.Text = "***";
            this.btnHistories.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.btnHistories.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText;
            this.btnHistories.UseVisualStyleBackColor = true;
            this.btnHistories.Click += new System.EventHandler(this.btnHistories_Click);
            // 
            // ProposalInfoView
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.BackColor = System.Drawing.SystemColors.ControlLightLight;
            this.Controls.Add(this.panel2);
            this.Controls.Add(this.panel1);
            this.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.MaximumSize = new System.Drawing.Size(1002, 10000);
            this.MinimumSize = new System.Drawing.Size(1002, 0);
            this.Name = "ProposalInfoView";
            this.Size = new System.Drawing.Size(1002, 280);
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.panel2.ResumeLayout(false);
            this.panel12.ResumeLayout(false);
            this.panel13.ResumeLayout(false);
            this.panel7.ResumeLayout(false);
            this.panel8.ResumeLayout(false);
            this.panel4.ResumeLayout(false);
            this.panel5.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.processGrid)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.toolGrid)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.ProposalGrid)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.headerGrid)).EndInit();
            this.ResumeLayout(false);
        }
    }
}
