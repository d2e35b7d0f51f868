/*
 * Shows a form where the user picks one machine, a date range and a tool, runs a search through
 * Seq, and shows the result both as a line graph with a legend and as a grid of changes. On load
 * the form sets a six-month default range, loads the machine's path tools in the background and
 * builds the grid columns. The update button validates Seq.Condition, searches, and then DrawData
 * rebuilds GraphData, the graph and the grid. Selecting a grid row or double-clicking a series
 * highlights the matching change in both views, matched on tool number and date. Seq has to be
 * assigned before the form loads, because Load reads Condition through it.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMV.Controls;
using EvlaTix.KMV.DataSources;
using EvlaTix.KMVL;
using EvlaTix.KMVL.DataColumns;
using EvlaTix.ViewerPluginBase;
using Program = EvlaTix.ViewerPluginBase.Program;
namespace EvlaTix.CuttingForceToolLifeStudy
{
    /// <summary>
    /// Layout panels such as pnlConfig, pnlMain and pnlConfigTool come from MdiChildFormBase and
    /// are filled in InitializeComponent.
    /// </summary>
    public class CuttingForceToolLifeForm : MdiChildFormBase
    {
        private IContainer components;
        private Ralvero.Common.UI.Editor editor;
        private CheckableMcSelectCtrl ctrlMcSelect;
        private Panel panel1;
        private LinerPanel linerPanel17;
        private Label lblTool;
        private KmButton btnToolNo;
        private Caption caption7;
        private LinerPanel linerPanel1;
        private PrimaryButton btnUpdate;
        private CheckableDateRangeCtrl dateRangeCtrl;
        private KmSplitter kmSplitter1;
        private Panel pnlGraph;
        private Panel panel3;
        private KmDataGridView dgv;
        private LegendView legendView;
        private TChartEx graph;

        /// <summary>
        /// Normal width for every series; HighlightingSeries sets matched series to 6 and puts all
        /// others back to this value.
        /// </summary>
        private readonly int DefaultLinePen = 2;
        /// <summary>
        /// Used for series flagged IsCurrentToolData; every other series takes the graph's standard
        /// color for its index.
        /// </summary>
        private System.Drawing.Color CurrentToolColor = System.Drawing.Color.Red;


        /// <summary>
        /// Replaced by DrawData after each successful search and read only by DrawGraph.
        /// </summary>
        private List<GraphData> GraphData { get; set; } = new List<GraphData>();


        public CuttingForceToolLifeForm()
        {
            InitializeComponent();
            this.ChangeFont();

            Gui.Init(this);


            // Resource numbers are looked up under this class name and replace the placeholder
            // texts set in InitializeComponent.
            ctrlMcSelect.Text = ResStr(11);
            caption7.Text = ResStr(12);
            btnUpdate.Text = ResStr(13);
            dateRangeCtrl.Text = ResStr(14);
            
            ConfigTitle = ResStr(15);
            Text = ResStr(16);
        }



        public override string MenuId => ViewerPlugin.MenuId;
        /// <summary>
        /// Property names whose grid columns DgvInit hides. A new set is built on every read.
        /// </summary>
        public HashSet<string> DisableClms
        {
            get
            {
                return new HashSet<string>(new List<string>() {
                    "Date",
                    "McId",
                    "Country",
                    "Company",
                    "Building",
                    "LineName",
                    "EquipmentName",
                    "Factory"
                });
            }
        }

        internal Seq Seq { get; set; }

        /// <summary>
        /// Set by LoadTools or by the tool button; read for the tool label and passed to
        /// Seq.SearchData.
        /// </summary>
        KMLib.ToolRelated.PathTools CurrentTools { get; set; }

        /// <summary>
        /// Shortcut into Seq, so every use needs Seq to be non-null.
        /// </summary>
        DataSearchCondition Condition => Seq.Condition;
        GalleVio.AzureDb.CuttingChipsChange SelectedChange { get; set; }
        Color SelectionColor => Color.DarkOrange;

        /// <summary>
        /// Copies a change into the grid row type by matching property names; dgv_SelectionChanged
        /// runs the reverse copy.
        /// </summary>
        public static CuttingChipsChangeColumns ToColumns(GalleVio.AzureDb.CuttingChipsChange source)
        {
            return Ralvero.Common.Data.NameBasedConverter.Clone<CuttingChipsChangeColumns>(source);
        }








        /// <summary>
        /// Needs a selected machine. It loads that machine's tools under a progress display, fills
        /// a selection dialog, and stores the chosen tool number and ToolIsH flag in Condition.
        /// </summary>
        private void btnToolNo_Click(object sender, EventArgs e)
        {
            if (Condition.TargetMc == null || Condition.TargetMc.McId.IsNullOrEmpty())
            {
                MsgBox.Show(ResStr(1));
                return;
            }

            var lr = new KMLib.Work.LoadResult();
            lr.Config.TargetMc = Condition.TargetMc;

            var frm = new KmSelectForm<int>();
            // Captured by the progress lambda and read only after the dialog closes.
            var toolIsH = default(bool);

            Skin.Progress(ResStr(2), () =>
            {
                var toolsRoot = lr.GetTools();
                var tools = toolsRoot.GetPathTools(0);
                CurrentTools = tools;
                toolIsH = toolsRoot.ToolIsH;
                var items = tools.SortedNos;
                // The tool numbers are cleaned with RemoveOverlap and then sorted ascending before
                // they become dialog items.
                items = Ralvero.Common.Data.IListMixIn.RemoveOverlap(items);
                items.Sort();
                frm.SetItems(items, (x) =>
                {
                    // Entry -1 is labelled with ToName; any other number is labelled with its
                    // number and diameter. -1 is also the value that leaves lblTool blank.
                    if (x == -1)
                    {
                        return tools.Find(x).ToName(false, toolsRoot.ToolIsH);
                    }
                    else
                    {
                        return tools.Find(x).ToolNoStrWithToolDia();
                    }
                    
                });
                frm.Message = ResStr(3);
            });

            // Cancelling returns early and leaves Condition unchanged.
            if (frm.ShowDialogAndDispose(this).IsNotOk())
            {
                return;
            }
            var result = frm.SelectedValue;



            Condition.TargetTool = result;
            Condition.ToolIsH = toolIsH;
            // Called after the tool fields change so the editor can bring the controls back in
            // line with the condition.
            editor.Update();
        }

        /// <summary>
        /// Validation and CheckCondition run outside the try, and a failed check shows its message
        /// through ResStr(4). SetDefaultCondition runs only after the data has been found and
        /// drawn. Exceptions from the search or the drawing go to the error box.
        /// </summary>
        private void btnUpdate_Click(object sender, EventArgs e)
        {
            Condition.Validate();
            var (check, msg) = Seq.CheckCondition();
            if (!check)
            {
                MsgBox.Show(string.Format(ResStr(4), msg), ResStr(5));
                return;
            }

            try
            {
                // A false result shows a message and keeps whatever the graph and grid already
                // display.
                if (!Seq.SearchData(CurrentTools))
                {
                    MsgBox.Show(ResStr(6), ResStr(7));
                    return;
                }
                DrawData();
                Seq.SetDefaultCondition();
            }
            catch (Exception ex)
            {
                Program.ShowErrMsgBox(ex);
            }
        }

        /// <summary>
        /// Returns 40% of the graph width, with a floor of 100. For example, 723 gives 289, 200
        /// gives 80 and so 100, and a width of 0 or less gives 100.
        /// </summary>
        private int CalcLegendWidth()
        {
            var width = 100;
            if (graph.Width <= 0)
            {

                return width;
            }

            return Math.Max((graph.Width * 0.4).ToInt(), width);

        }

        /// <summary>
        /// Handles CtlChange from both the machine selector and the date range control.
        /// </summary>
        private void ctrl_Change(object sender, ConfigCtlChangeEventArgs e)
        {
            editor.Update(e.DoCtlToConfig);
        }

        /// <summary>
        /// Order matters. ToolInfos is set before any grid rows exist. Child controls stay disabled
        /// while LoadTools runs. DgvInit runs after the tools load, and editor.Update then shows
        /// the default condition.
        /// </summary>
        private async void CuttingForceToolLifeForm_Load(object sender, EventArgs e)
        {
            CuttingChipsChangeColumns.ToolInfos = Program.Viewer.DbManager.ToolInfos;
            GraphInit();


            // The machine list is read from Seq each time the selector asks for it.
            ctrlMcSelect.GetMcInfosFunc = () => Seq.Mcs;

            Condition.EndDate = DateTime.Now;
            Condition.StartDate = DateTime.Now.AddMonths(-6);

            // Turned back on by LoadTools in its finally block, so the controls return even when
            // tool loading throws.
            SetChildControlsEnabled(false);
            await Skin.Async(LoadTools);
            DgvInit();
            editor.Update();

        }

        /// <summary>
        /// Skips while HighlightDgvRow has DisableSelection set, and when no row or no bound item
        /// is selected.
        /// </summary>
        private void dgv_SelectionChanged(object sender, EventArgs e)
        {
            if (DisableSelection)
            {
                return;
            }

            if (dgv.SelectedRows.Count <= 0)
            {
                return;
            }

            var row = dgv.SelectedRows[0];

            if (row.DataBoundItem == null)
            {
                return;
            }
            // Turns the row back into the change type so HighlightChange can match it against
            // series tags by ToolNo and Date.
            var change = Ralvero.Common.Data.NameBasedConverter.Clone<GalleVio.AzureDb.CuttingChipsChange>((CuttingChipsChangeColumns)row.DataBoundItem);
            HighlightChange(change);
        }

        /// <summary>
        /// An unbound column whose text DrawDgv fills row by row.
        /// </summary>
        private DataGridViewColumn CreateDateStrColumn()
        {
            return new DataGridViewTextBoxColumn()
            {
                SortMode = DataGridViewColumnSortMode.NotSortable,
                ReadOnly = true,
                MinimumWidth = 180,
                HeaderText = ResStr(17)
            };
        }

        /// <summary>
        /// Columns are added by hand: first the date text column, then one column per display info.
        /// A column is hidden when it is obsolete or its property is listed in DisableClms, and no
        /// column can be sorted.
        /// </summary>
        private void DgvInit()
        {
            dgv.AutoGenerateColumns = false;
            dgv.Columns.Clear();
            DateClm = CreateDateStrColumn();
            dgv.Columns.Add(DateClm);

            foreach (var gdi in GridDisplayInfo.GetDisplayColumns(typeof(CuttingChipsChangeColumns), Program.Viewer.Service?.AccountLengthUnit))
            {
                var clm = gdi.ToColumn(dgv);
                clm.SortMode = DataGridViewColumnSortMode.NotSortable;
                clm.Visible = !gdi.IsObsolate && !DisableClms.Contains(gdi.DisplayProperty);
                dgv.Columns.Add(clm);
            }


            dgv.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
        }

        public DataGridViewColumn DateClm { get; set; }

        private void DrawData()
        {
            GraphData = Seq.DataResult.CreateGraphDataList();

            DrawGraph();
            DrawDgv();
        }

        private void DrawDgv()
        {
            // One grid row per ChipsChanges entry, in the same order. Because the columns cannot
            // be sorted, row i stays colList[i], which the date loop below relies on.
            var colList = Seq.DataResult.ChipsChanges.Select(ToColumns).ToList();

            dgv.DataSource = colList;
            dgv.Refresh();

            dgv.AutoResizeColumnsAsync();


            // Rows whose Date is default(DateTime) show ResStr(18) in place of a formatted date.
            var defaultDateRows = colList.Indexes().Where(x => { return colList[x].Date == default; }).ToList();


            for (var i = 0; i < dgv.RowCount; i++)
            {
                var value = "";
                if (defaultDateRows.Contains(i))
                {
                    value = ResStr(18);
                }
                else
                {
                    value = colList[i].Date.ToYYMMDD_HHMMSS();
                }
                dgv[DateClm, i].Value = value;
            }



            // Leaves no row selected; any SelectionChanged this raises stops at the row-count
            // check.
            dgv.ClearSelection();
        }

        /// <summary>
        /// Rebuilds every series from GraphData. Each line's Tag holds its change data, which
        /// HighlightingSeries compares against, and each line gets the double-click handler.
        /// </summary>
        private void DrawGraph()
        {

            graph.Series.Clear();
            foreach (var (serie, index) in GraphData.AndIndex())
            {
                var dbSerie = serie.GraphValues;
                var color = serie.IsCurrentToolData ? CurrentToolColor : graph.GetStandardBarColor(index);
                var line = graph.AddLineAndPointsSeries(dbSerie.Xs, dbSerie.Ys, color);
                line.Tag = serie.ChangeData;
                line.Title = serie.Name;
                line.ShowInLegend = true;
                line.LinePen.Width = DefaultLinePen;
                line.DblClick += Line_DblClick;
                line.Pointer.Visible = false;
                line.SetNullIfNaN();

            }

            // The legend is resized on each draw, so it follows the current graph width.
            this.legendView.Width = CalcLegendWidth();
            legendView.SetItems(graph);
        }

        /// <summary>
        /// Does nothing when there are no changes. A sender that is not a Series gives a null
        /// change, which clears every highlight.
        /// </summary>
        private void Line_DblClick(object sender, MouseEventArgs e)
        {
            if (Seq.DataResult.ChipsChanges.IsNullOrEmpty())
            {
                return;
            }
            var change = (sender as Steema.TeeChart.Styles.Series)?.Tag as GalleVio.AzureDb.CuttingChipsChange;
            HighlightChange(change);

        }

        /// <summary>
        /// lblTool stays blank when no tool is chosen (-1) or the tools are not loaded yet.
        /// </summary>
        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            ctrlMcSelect.McInfo = Condition.TargetMc;

            dateRangeCtrl.SetValue(Condition.StartDate, Condition.EndDate);
            lblTool.Text = Condition.TargetTool == -1 || CurrentTools==null
                ? "" : CurrentTools.Find(Condition.TargetTool).ToName(false, Condition.ToolIsH);
        }

        /// <summary>
        /// Only the machine and dates are copied here; the tool is set only by the tool button.
        /// </summary>
        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            Condition.TargetMc = ctrlMcSelect.McInfo;

            Condition.StartDate = dateRangeCtrl.Min;
            Condition.EndDate = dateRangeCtrl.Max;


        }

        private void editor_Validate(object sender, EventArgs e)
        {
            Seq.Condition.Validate();
        }


        /// <summary>
        /// Both axes get a fixed minimum of 0 and an automatic maximum with offset 10. Panning and
        /// the position label are switched on here, overriding the designer settings.
        /// </summary>
        private void GraphInit()
        {
            graph.AddDummySeries();

            graph.SetAllFontName(Ralvero.Common.ResString.FontName);

            graph.XAxis.Title.Text = ResStr(8);
            graph.XAxis.AutomaticMinimum = false;
            graph.XAxis.AutomaticMaximum = true;
            graph.XAxis.MaximumOffset = 10;
            graph.XAxis.SetLimitMin(0);

            graph.YAxis.Title.Text = ResStr(9);
            graph.YAxis.AutomaticMinimum = false;
            graph.YAxis.AutomaticMaximum = true;
            graph.YAxis.MaximumOffset = 10;
            graph.YAxis.SetLimitMin(0);

            graph.Zoom.SetParam();
            graph.Panning.Allow = Steema.TeeChart.ScrollModes.Both;

            graph.ShowPosLabel = true;

            this.legendView.ForeColor = Gui.TextColor;
            this.legendView.Font = this.legendView.Font.CreateSizeChangedFont(10);
        }



        private void HighlightChange(GalleVio.AzureDb.CuttingChipsChange change)
        {

            HighlightDgvRow(change);
            HighlightingSeries(change);
        }
        /// <summary>
        /// Two changes count as equal when ToolNo and Date match; all other fields are ignored. The
        /// overload below uses the same rule.
        /// </summary>
        private bool EqualChangeData(GalleVio.AzureDb.CuttingChipsChange change, CuttingChipsChangeColumns changeClm)
        {
            if (change.ToolNo != changeClm.ToolNo)
            {
                return false;
            }
            if (change.Date != changeClm.Date)
            {
                return false;
            }

            return true;
        }

        private bool EqualChangeData(GalleVio.AzureDb.CuttingChipsChange change, GalleVio.AzureDb.CuttingChipsChange change2)
        {
            if (change.ToolNo != change2.ToolNo)
            {
                return false;
            }
            if (change.Date != change2.Date)
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// Matching rows get SelectionColor as the background; all other rows are reset to Empty so
        /// they fall back to the grid style. A null change clears every row. The flag is reset in
        /// finally.
        /// </summary>
        private void HighlightDgvRow(GalleVio.AzureDb.CuttingChipsChange change)
        {
            DisableSelection = true;
            try
            {
                foreach (DataGridViewRow row in dgv.Rows)
                {
                    var changeClm = (CuttingChipsChangeColumns)row.DataBoundItem;
                    if (change != null && EqualChangeData(change, changeClm))
                    {
                        row.DefaultCellStyle.SetColors(SelectionColor.BackToFore(), SelectionColor);
                    }
                    else
                    {
                        row.DefaultCellStyle.BackColor = System.Drawing.Color.Empty;
                        row.DefaultCellStyle.ForeColor = System.Drawing.Color.Empty;
                    }
                }
            }
            finally
            {
                DisableSelection = false;
            }
        }

        private bool DisableSelection { get; set; }

        /// <summary>
        /// Every series whose tag matches gets width 6. The legend ends up listing the last matched
        /// series, or an empty list when nothing matched.
        /// </summary>
        private void HighlightingSeries(GalleVio.AzureDb.CuttingChipsChange change)
        {
            Steema.TeeChart.Styles.Series targetSeries = null;
            foreach (Steema.TeeChart.Styles.Series s in graph.Series)
            {
                var change2 = Steema.TeeChart.SeriesMixIn.TagOrDefault<GalleVio.AzureDb.CuttingChipsChange>(s);

                var lineWidth = DefaultLinePen;
                if (change != null && EqualChangeData(change, change2))
                {
                    lineWidth = 6;
                    targetSeries = s;
                }
                ((Steema.TeeChart.Styles.Line)s).LinePen.Width = lineWidth;

                legendView.SetItems(graph, List.New<Steema.TeeChart.Styles.Series>(targetSeries).RemoveNull());
            }
        }


        /// <summary>
        /// Skips loading when the machine has no McId, so CurrentTools keeps its previous value.
        /// The finally block always re-enables the controls.
        /// </summary>
        private void LoadTools()
        {
            try
            {
                if (!Condition.TargetMc.McId.IsNullOrEmpty())
                {
                    Skin.Progress(
                       ResStr(10)
                       , () =>
                     {
                         var lr = new KMLib.Work.LoadResult();
                         lr.Config.TargetMc = Condition.TargetMc;
                         var tools = lr.GetTools();
                         var pt = tools.GetPathTools(0);
                         CurrentTools = pt;
                     });
                }
            }
            finally
            {
                // BeginInvoke posts the re-enable to the form's UI thread.
                this.BeginInvoke(new Action(() => { SetChildControlsEnabled(true); }));
            }
        }



        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(CuttingForceToolLifeForm), no);

        protected override void Dispose(bool disposing)
        {
            if (disposing && (this.components != null))
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Designer layout. Texts shown here are placeholders replaced in the constructor, and
        /// several graph settings are overridden by GraphInit.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(CuttingForceToolLifeForm));
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            this.editor = new Ralvero.Common.UI.Editor(this.components);
            this.ctrlMcSelect = new EvlaTix.KMV.Controls.CheckableMcSelectCtrl();
            this.panel1 = new System.Windows.Forms.Panel();
            this.linerPanel17 = new Ralvero.Common.UI.LinerPanel();
            this.lblTool = new System.Windows.Forms.Label();
            this.btnToolNo = new EvlaTix.KMLib.Controls.KmButton();
            this.caption7 = new Ralvero.Common.UI.Caption();
            this.btnUpdate = new EvlaTix.KMLib.Controls.PrimaryButton();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.dateRangeCtrl = new EvlaTix.KMV.Controls.CheckableDateRangeCtrl();
            this.pnlGraph = new System.Windows.Forms.Panel();
            this.graph = new Ralvero.Common.UI.TChartEx();
            this.legendView = new Ralvero.Common.UI.LegendView();
            this.panel3 = new System.Windows.Forms.Panel();
            this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.kmSplitter1 = new EvlaTix.KMLib.Controls.KmSplitter();
            this.pnlConfig.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlConfigTool.SuspendLayout();
            this.panel1.SuspendLayout();
            this.linerPanel17.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.pnlGraph.SuspendLayout();
            this.panel3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlConfig.Controls.Add(this.panel1);
            this.pnlConfig.Controls.Add(this.dateRangeCtrl);
            this.pnlConfig.Controls.Add(this.ctrlMcSelect);
            this.pnlConfig.Size = new System.Drawing.Size(250, 636);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.pnlGraph);
            this.pnlMain.Controls.Add(this.kmSplitter1);
            this.pnlMain.Controls.Add(this.panel3);
            this.pnlMain.Location = new System.Drawing.Point(260, 0);
            this.pnlMain.Size = new System.Drawing.Size(845, 726);
            // 
            // pnlConfigTool
            // 
            this.pnlConfigTool.Controls.Add(this.linerPanel1);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 726);
            this.pnlBottom.Size = new System.Drawing.Size(1105, 0);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new System.EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new System.EventHandler(this.editor_CtlToConfig);
            this.editor.Validate += new System.EventHandler(this.editor_Validate);
            // 
            // ctrlMcSelect
            // 
            this.ctrlMcSelect.AutoSize = true;
            this.ctrlMcSelect.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.ctrlMcSelect.CanMultiSelect = false;
            this.ctrlMcSelect.Dock = System.Windows.Forms.DockStyle.Top;
            this.ctrlMcSelect.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.ctrlMcSelect.Location = new System.Drawing.Point(6, 6);
            this.ctrlMcSelect.Margin = new System.Windows.Forms.Padding(0);
            this.ctrlMcSelect.Name = "ctrlMcSelect";
            this.ctrlMcSelect.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.ctrlMcSelect.SelectedUpperLimit = 2147483647;
            this.ctrlMcSelect.Size = new System.Drawing.Size(238, 75);
            this.ctrlMcSelect.TabIndex = 0;
            this.ctrlMcSelect.Text = "||設備||";
            this.ctrlMcSelect.TitleCheckBoxVisible = false;
            this.ctrlMcSelect.TitleChecked = true;
            this.ctrlMcSelect.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctrl_Change);
            // 
            // panel1
            // 
            this.panel1.AutoSize = true;
            this.panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel1.Controls.Add(this.linerPanel17);
            this.panel1.Controls.Add(this.caption7);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel1.Location = new System.Drawing.Point(6, 187);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(238, 58);
            this.panel1.TabIndex = 14;
            // 
            // linerPanel17
            // 
            this.linerPanel17.Controls.Add(this.lblTool);
            this.linerPanel17.Controls.Add(this.btnToolNo);
            this.linerPanel17.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel17.Header.FontSize = 0F;
            this.linerPanel17.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel17.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel17.Header.Text = "";
            this.linerPanel17.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel17.Header.Visible = false;
            this.linerPanel17.Header.Width = 150;
            this.linerPanel17.Location = new System.Drawing.Point(0, 26);
            this.linerPanel17.Name = "linerPanel17";
            this.linerPanel17.Padding = new System.Windows.Forms.Padding(10, 0, 0, 0);
            this.linerPanel17.Size = new System.Drawing.Size(238, 32);
            this.linerPanel17.TabIndex = 50;
            this.linerPanel17.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel17.UnderlineVisible = false;
            // 
            // lblTool
            // 
            this.linerPanel17.SetHorizontalDock(this.lblTool, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.lblTool.Location = new System.Drawing.Point(10, 0);
            this.lblTool.Name = "lblTool";
            this.lblTool.Size = new System.Drawing.Size(196, 32);
            this.lblTool.TabIndex = 19;
            this.lblTool.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel17.SetVerticalDock(this.lblTool, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnToolNo
            // 
            this.btnToolNo.BackColor = System.Drawing.Color.Transparent;
            this.btnToolNo.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnToolNo.BackgroundImage")));
            this.btnToolNo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnToolNo.BackgroundSize = 0;
            this.btnToolNo.DisabledImage = null;
            this.btnToolNo.EnabledImage = null;
            this.btnToolNo.FillColor = System.Drawing.Color.Transparent;
            this.btnToolNo.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel17.SetHorizontalDock(this.btnToolNo, Ralvero.Common.UI.LinerPanelHorizontalDock.Right);
            this.btnToolNo.Image = ((System.Drawing.Image)(resources.GetObject("btnToolNo.Image")));
            this.btnToolNo.Location = new System.Drawing.Point(206, 0);
            this.btnToolNo.Name = "btnToolNo";
            this.btnToolNo.Size = new System.Drawing.Size(32, 32);
            this.btnToolNo.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnToolNo.TabIndex = 18;
            this.btnToolNo.UseVisualStyleBackColor = true;
            this.linerPanel17.SetVerticalDock(this.btnToolNo, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnToolNo.Click += new System.EventHandler(this.btnToolNo_Click);
            // 
            // caption7
            // 
            this.caption7.CaptionBackColor = System.Drawing.Color.Empty;
            this.caption7.Dock = System.Windows.Forms.DockStyle.Top;
            this.caption7.Location = new System.Drawing.Point(0, 0);
            this.caption7.Name = "caption7";
            this.caption7.Size = new System.Drawing.Size(238, 26);
            this.caption7.Style = Ralvero.Common.UI.CaptionStyle.Space;
            this.caption7.TabIndex = 48;
            this.caption7.TabStop = false;
            this.caption7.Text = "||工具||";
            // 
            // btnUpdate
            // 
            this.btnUpdate.BackColor = System.Drawing.Color.Transparent;
            this.btnUpdate.Font = new System.Drawing.Font("Meiryo UI", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel1.SetHorizontalDock(this.btnUpdate, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnUpdate.Image = null;
            this.btnUpdate.Location = new System.Drawing.Point(40, 7);
            this.btnUpdate.Name = "btnUpdate";
            this.btnUpdate.Size = new System.Drawing.Size(171, 47);
            this.btnUpdate.TabIndex = 0;
            this.btnUpdate.Text = "||更新||";
            this.linerPanel1.SetVerticalDock(this.btnUpdate, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            this.btnUpdate.Click += new System.EventHandler(this.btnUpdate_Click);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.btnUpdate);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(250, 60);
            this.linerPanel1.TabIndex = 1;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // dateRangeCtrl
            // 
            this.dateRangeCtrl.AutoSize = true;
            this.dateRangeCtrl.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.dateRangeCtrl.CustomFormat = "";
            this.dateRangeCtrl.Dock = System.Windows.Forms.DockStyle.Top;
            this.dateRangeCtrl.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.dateRangeCtrl.Location = new System.Drawing.Point(6, 81);
            this.dateRangeCtrl.Margin = new System.Windows.Forms.Padding(0);
            this.dateRangeCtrl.Max = new System.DateTime(2023, 11, 10, 0, 0, 0, 0);
            this.dateRangeCtrl.Min = new System.DateTime(2019, 6, 11, 0, 0, 0, 0);
            this.dateRangeCtrl.Name = "dateRangeCtrl";
            this.dateRangeCtrl.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.dateRangeCtrl.Size = new System.Drawing.Size(238, 106);
            this.dateRangeCtrl.TabIndex = 15;
            this.dateRangeCtrl.Text = "||期間||";
            this.dateRangeCtrl.TitleCheckBoxVisible = false;
            this.dateRangeCtrl.TitleChecked = true;
            this.dateRangeCtrl.CtlChange += new System.EventHandler<Ralvero.Common.UI.ConfigCtlChangeEventArgs>(this.ctrl_Change);
            // 
            // pnlGraph
            // 
            this.pnlGraph.Controls.Add(this.graph);
            this.pnlGraph.Controls.Add(this.legendView);
            this.pnlGraph.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlGraph.Location = new System.Drawing.Point(0, 0);
            this.pnlGraph.Name = "pnlGraph";
            this.pnlGraph.Size = new System.Drawing.Size(845, 416);
            this.pnlGraph.TabIndex = 0;
            // 
            // graph
            // 
            this.graph.Aspect.View3D = false;
            this.graph.Axes.Bottom.Automatic = false;
            this.graph.Axes.Bottom.AutomaticMaximum = false;
            this.graph.Axes.Bottom.AutomaticMinimum = false;
            this.graph.Axes.Bottom.AxisPen.Width = 1;
            this.graph.Axes.Bottom.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Bottom.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Bottom.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Bottom.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Bottom.Labels.Font.Size = 9;
            this.graph.Axes.Bottom.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Bottom.Labels.Separation = 1;
            this.graph.Axes.Bottom.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Bottom.Maximum = 100;
            this.graph.Axes.Bottom.MaximumOffset = 1;
            this.graph.Axes.Bottom.Minimum = 0;
            this.graph.Axes.Bottom.MinimumOffset = 1;
            this.graph.Axes.Bottom.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Bottom.MinorTicks.Length = 1;
            this.graph.Axes.Bottom.PositionUnits = Steema.TeeChart.PositionUnits.Percent;
            this.graph.Axes.Bottom.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Bottom.Ticks.Length = 3;
            this.graph.Axes.Bottom.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Bottom.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Bottom.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Bottom.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Bottom.Title.Font.Size = 9;
            this.graph.Axes.Bottom.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Depth.Automatic = false;
            this.graph.Axes.Depth.AutomaticMaximum = false;
            this.graph.Axes.Depth.AutomaticMinimum = false;
            this.graph.Axes.Depth.AxisPen.Width = 1;
            this.graph.Axes.Depth.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Depth.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Depth.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Depth.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Depth.Labels.Font.Size = 9;
            this.graph.Axes.Depth.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Depth.Labels.Separation = 1;
            this.graph.Axes.Depth.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Depth.LabelsAsSeriesTitles = true;
            this.graph.Axes.Depth.Maximum = 100;
            this.graph.Axes.Depth.MaximumOffset = 1;
            this.graph.Axes.Depth.Minimum = 0;
            this.graph.Axes.Depth.MinimumOffset = 1;
            this.graph.Axes.Depth.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Depth.MinorTicks.Length = 1;
            this.graph.Axes.Depth.PositionUnits = Steema.TeeChart.PositionUnits.Percent;
            this.graph.Axes.Depth.RelativePosition = 1D;
            this.graph.Axes.Depth.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Depth.Ticks.Length = 3;
            this.graph.Axes.Depth.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Depth.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Depth.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Depth.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Depth.Title.Font.Size = 9;
            this.graph.Axes.Depth.Title.Font.SizeFloat = 9F;
            this.graph.Axes.DepthTop.Automatic = false;
            this.graph.Axes.DepthTop.AutomaticMaximum = false;
            this.graph.Axes.DepthTop.AutomaticMinimum = false;
            this.graph.Axes.DepthTop.AxisPen.Width = 1;
            this.graph.Axes.DepthTop.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.DepthTop.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.DepthTop.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.DepthTop.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.DepthTop.Labels.Font.Size = 9;
            this.graph.Axes.DepthTop.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.DepthTop.Labels.Separation = 1;
            this.graph.Axes.DepthTop.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.DepthTop.LabelsAsSeriesTitles = true;
            this.graph.Axes.DepthTop.Maximum = 100;
            this.graph.Axes.DepthTop.MaximumOffset = 1;
            this.graph.Axes.DepthTop.Minimum = 0;
            this.graph.Axes.DepthTop.MinimumOffset = 1;
            this.graph.Axes.DepthTop.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.DepthTop.MinorTicks.Length = 1;
            this.graph.Axes.DepthTop.PositionUnits = Steema.TeeChart.PositionUnits.Percent;
            this.graph.Axes.DepthTop.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.DepthTop.Ticks.Length = 3;
            this.graph.Axes.DepthTop.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.DepthTop.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.DepthTop.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.DepthTop.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.DepthTop.Title.Font.Size = 9;
            this.graph.Axes.DepthTop.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Left.Automatic = false;
            this.graph.Axes.Left.AutomaticMaximum = false;
            this.graph.Axes.Left.AutomaticMinimum = false;
            this.graph.Axes.Left.AxisPen.Width = 1;
            this.graph.Axes.Left.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Left.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Left.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Left.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Left.Labels.Font.Size = 9;
            this.graph.Axes.Left.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Left.Labels.Separation = 1;
            this.graph.Axes.Left.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Left.Maximum = 100;
            this.graph.Axes.Left.MaximumOffset = 1;
            this.graph.Axes.Left.Minimum = 0;
            this.graph.Axes.Left.MinimumOffset = 1;
            this.graph.Axes.Left.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Left.MinorTicks.Length = 1;
            this.graph.Axes.Left.PositionUnits = Steema.TeeChart.PositionUnits.Percent;
            this.graph.Axes.Left.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Left.Ticks.Length = 3;
            this.graph.Axes.Left.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Left.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Left.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Left.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Left.Title.Font.Size = 9;
            this.graph.Axes.Left.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Right.Automatic = false;
            this.graph.Axes.Right.AutomaticMaximum = false;
            this.graph.Axes.Right.AutomaticMinimum = false;
            this.graph.Axes.Right.AxisPen.Width = 1;
            this.graph.Axes.Right.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Right.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Right.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Right.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Right.Labels.Font.Size = 9;
            this.graph.Axes.Right.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Right.Labels.Separation = 1;
            this.graph.Axes.Right.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Right.Maximum = 100;
            this.graph.Axes.Right.MaximumOffset = 1;
            this.graph.Axes.Right.Minimum = 0;
            this.graph.Axes.Right.MinimumOffset = 1;
            this.graph.Axes.Right.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Right.MinorTicks.Length = 1;
            this.graph.Axes.Right.PositionUnits = Steema.TeeChart.PositionUnits.Percent;
            this.graph.Axes.Right.RelativePosition = 1D;
            this.graph.Axes.Right.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Right.Ticks.Length = 3;
            this.graph.Axes.Right.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Right.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Right.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Right.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Right.Title.Font.Size = 9;
            this.graph.Axes.Right.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Right.Visible = false;
            this.graph.Axes.Top.Automatic = false;
            this.graph.Axes.Top.AutomaticMaximum = false;
            this.graph.Axes.Top.AutomaticMinimum = false;
            this.graph.Axes.Top.AxisPen.Width = 1;
            this.graph.Axes.Top.Labels.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Top.Labels.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Top.Labels.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Top.Labels.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Top.Labels.Font.Size = 9;
            this.graph.Axes.Top.Labels.Font.SizeFloat = 9F;
            this.graph.Axes.Top.Labels.Separation = 1;
            this.graph.Axes.Top.Labels.ValueFormat = "0.#####;;0";
            this.graph.Axes.Top.Maximum = 100;
            this.graph.Axes.Top.MaximumOffset = 1;
            this.graph.Axes.Top.Minimum = 0;
            this.graph.Axes.Top.MinimumOffset = 1;
            this.graph.Axes.Top.MinorTicks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Top.MinorTicks.Length = 1;
            this.graph.Axes.Top.PositionUnits = Steema.TeeChart.PositionUnits.Percent;
            this.graph.Axes.Top.RelativePosition = 1D;
            this.graph.Axes.Top.Ticks.Color = System.Drawing.Color.Black;
            this.graph.Axes.Top.Ticks.Length = 3;
            this.graph.Axes.Top.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Axes.Top.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Axes.Top.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Axes.Top.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Axes.Top.Title.Font.Size = 9;
            this.graph.Axes.Top.Title.Font.SizeFloat = 9F;
            this.graph.Axes.Top.Visible = false;
            this.graph.BackColor = System.Drawing.Color.Transparent;
            this.graph.BufferStyle = Steema.TeeChart.Drawing.BufferStyle.DoubleBuffer;
            this.graph.CanMovePosLabelToHorizon = false;
            this.graph.Dock = System.Windows.Forms.DockStyle.Fill;
            this.graph.Footer.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Footer.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Footer.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Footer.Bevel.StringColorTwo = "FF808080";
            this.graph.Header.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Header.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Header.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Header.Bevel.StringColorTwo = "FF808080";
            this.graph.Header.Font.Brush.Color = System.Drawing.Color.Black;
            this.graph.Header.Lines = new string[0];
            this.graph.Header.Visible = false;
            this.graph.Legend.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Legend.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Legend.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Legend.Bevel.StringColorTwo = "FF808080";
            this.graph.Legend.LegendStyle = Steema.TeeChart.LegendStyles.Series;
            this.graph.Legend.Title.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Legend.Title.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Legend.Title.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Legend.Title.Bevel.StringColorTwo = "FF808080";
            this.graph.Legend.Visible = false;
            this.graph.Location = new System.Drawing.Point(0, 0);
            this.graph.Name = "graph";
            this.graph.Panel.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Panel.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Panel.Bevel.Outer = Steema.TeeChart.Drawing.BevelStyles.None;
            this.graph.Panel.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Panel.Bevel.StringColorTwo = "FF808080";
            this.graph.Panel.Brush.Color = System.Drawing.Color.FromArgb(((int)(((byte)(216)))), ((int)(((byte)(216)))), ((int)(((byte)(216)))));
            this.graph.Panel.Brush.Gradient.Visible = false;
            this.graph.Panel.MarginBottom = 6D;
            this.graph.Panel.MarginLeft = 6D;
            this.graph.Panel.MarginRight = 6D;
            this.graph.Panel.MarginTop = 12D;
            this.graph.Panel.MarginUnits = Steema.TeeChart.PanelMarginUnits.Pixels;
            this.graph.Panel.Transparent = true;
            this.graph.Panning.Allow = Steema.TeeChart.ScrollModes.None;
            this.graph.PosLabelBackColor = System.Drawing.SystemColors.ControlLight;
            this.graph.PosLabelForeColor = System.Drawing.SystemColors.ControlText;
            this.graph.PosLabelTextAlign = Ralvero.Common.Data.Way2H.Right;
            this.graph.ShowPosLabel = false;
            this.graph.Size = new System.Drawing.Size(723, 416);
            this.graph.SubFooter.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.SubFooter.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.SubFooter.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.SubFooter.Bevel.StringColorTwo = "FF808080";
            this.graph.SubHeader.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.SubHeader.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.SubHeader.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.SubHeader.Bevel.StringColorTwo = "FF808080";
            this.graph.TabIndex = 2;
            this.graph.Walls.Back.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Walls.Back.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Walls.Back.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Back.Bevel.StringColorTwo = "FF808080";
            this.graph.Walls.Back.Brush.Color = System.Drawing.Color.White;
            this.graph.Walls.Back.Brush.Gradient.Visible = false;
            this.graph.Walls.Bottom.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Walls.Bottom.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Walls.Bottom.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Bottom.Bevel.StringColorTwo = "FF808080";
            this.graph.Walls.Left.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Walls.Left.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Walls.Left.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Left.Bevel.StringColorTwo = "FF808080";
            this.graph.Walls.Right.Bevel.ColorOne = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(255)))));
            this.graph.Walls.Right.Bevel.ColorTwo = System.Drawing.Color.FromArgb(((int)(((byte)(128)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.graph.Walls.Right.Bevel.StringColorOne = "FFFFFFFF";
            this.graph.Walls.Right.Bevel.StringColorTwo = "FF808080";
            this.graph.WheelZoomAllow = null;
            this.graph.Zoom.Allow = false;
            this.graph.Zoom.AnimatedSteps = 16;
            this.graph.Zoom.Brush.Color = System.Drawing.Color.Blue;
            this.graph.Zoom.Brush.Visible = false;
            this.graph.Zoom.History = true;
            this.graph.Zoom.MinPixels = 4;
            this.graph.Zoom.Pen.Color = System.Drawing.Color.Blue;
            // 
            // legendView
            // 
            this.legendView.CanContainInvisibleSeries = false;
            this.legendView.CheckVisible = false;
            this.legendView.ColorTextEnabled = false;
            this.legendView.Dock = System.Windows.Forms.DockStyle.Right;
            this.legendView.ItemAlignment = Ralvero.Common.UI.LegendItemAlignment.Right;
            this.legendView.ItemHeight = 30;
            this.legendView.ItemSeparatorSize = 4;
            this.legendView.ItemWidth = 100;
            this.legendView.Location = new System.Drawing.Point(723, 0);
            this.legendView.Margin = new System.Windows.Forms.Padding(0);
            this.legendView.MarkWidth = 20;
            this.legendView.MinimumSize = new System.Drawing.Size(1, 1);
            this.legendView.Name = "legendView";
            this.legendView.Size = new System.Drawing.Size(122, 416);
            this.legendView.TabIndex = 1;
            this.legendView.WordWrap = false;
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.dgv);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel3.Location = new System.Drawing.Point(0, 426);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(845, 300);
            this.panel3.TabIndex = 1;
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
            this.dgv.Dock = System.Windows.Forms.DockStyle.Fill;
            this.dgv.DoubleBuffered = true;
            this.dgv.HideSelection = true;
            this.dgv.Location = new System.Drawing.Point(0, 0);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Cell;
            this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgv.MultiSelect = false;
            this.dgv.Name = "dgv";
            this.dgv.ReadOnlyCellSkip = false;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowTemplate.Height = 25;
            this.dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgv.Size = new System.Drawing.Size(845, 300);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgv.SortOption = dataGridViewSortOption1;
            this.dgv.TabIndex = 0;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Gray;
            this.dgv.SelectionChanged += new System.EventHandler(this.dgv_SelectionChanged);
            // 
            // kmSplitter1
            // 
            this.kmSplitter1.BackColor = System.Drawing.Color.Transparent;
            this.kmSplitter1.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("kmSplitter1.BackgroundImage")));
            this.kmSplitter1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom;
            this.kmSplitter1.CanExpand = true;
            this.kmSplitter1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.kmSplitter1.Location = new System.Drawing.Point(0, 416);
            this.kmSplitter1.MinSize = 0;
            this.kmSplitter1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.kmSplitter1.Name = "kmSplitter1";
            this.kmSplitter1.Size = new System.Drawing.Size(845, 10);
            this.kmSplitter1.TabIndex = 2;
            this.kmSplitter1.TabStop = false;
            // 
            // CuttingForceToolLifeForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1105, 726);
            this.ConfigTitle = "||条件||";
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "CuttingForceToolLifeForm";
            this.Text = "||切削力工具寿命検討||";
            this.ToolPanelVisible = false;
            this.Load += new System.EventHandler(this.CuttingForceToolLifeForm_Load);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.pnlConfigTool.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.linerPanel17.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.pnlGraph.ResumeLayout(false);
            this.panel3.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.ResumeLayout(false);

        }
    }
}
