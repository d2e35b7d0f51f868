/*
 * A first wizard step (StepNo 1) where the user picks a machine and a target data type (sensor, a
 * single process run, or a chosen set of process runs), and for process types searches process
 * starts within a date range. The machine and date range live in SearchConfig, while the chosen
 * type, machine id and run details are written into Seq.EditedConfig. The editor component moves
 * values between config and controls: CtlToConfig reads the radio buttons and date pickers,
 * ConfigToCtl redraws the controls and grid, and Validate checks SearchConfig. Init snapshots
 * EditedConfig into SrcConfig so that GoForward can tell whether the condition changed before it
 * navigates to the edit step.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.McIndicators;
using EvlaTix.KMVL.ChipFragmentationPrgs;
using EvlaTix.McIndicatorMakePlugin.Forms;
using EvlaTix.ViewerPluginBase;
using GalleVio;
using GalleVio.AzureDb;
using GalleVio.McIndicators;
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace EvlaTix.McIndicatorMakePlugin.Ctrls
{
    public class SelectConditionStepCtrl : StepCtrlBase
    {
        private System.ComponentModel.IContainer components;
        private LinerPanel linerPanel1;
        private Panel panel1;
        private KmDataGridView dgvProcessList;
        private LinerPanel linerPanel5;
        private Panel panel3;
        private Caption caption2;
        private LinerPanel linerPanel2;
        private KmButton btnSelectMc;
        private Label lblMcInfo;
        private Caption caption1;
        private Caption caption3;
        private LinerPanel linerPanel6;
        private KmRadioButton rdBtnSensor;
        private KmRadioButton rdBtnProcess;
        private DataGridViewTextBoxColumn clmStartDate;
        private DataGridViewTextBoxColumn clmPartsNum;
        private DataGridViewTextBoxColumn clmPartsName;
        private DataGridViewTextBoxColumn clmProcessName;
        private DataGridViewTextBoxColumn clmMainPg;
        private Editor editor;
        private Panel pnlProcess;
        private LinerPanel linerPanel7;
        private LinerPanel linerPanel8;
        private LinerPanel linerPanel9;
        private KmButton btnSearchProcessList;
        private LinerPanel linerPanel3;
        private DateTimePicker dtpEnd;
        private Label label3;
        private DateTimePicker dtpStart;
        private Label label2;
        private Panel panel2;
        private Panel panel4;
        private Panel panel5;
        private KmRadioButton rdBtnProcessAll;
        private LinerPanel linerPanel4;
        private Label label1;
        private Panel panel6;

        /// <summary>
        /// Snapshot of EditedConfig taken in Init; GoForward compares against it to decide whether
        /// later-step settings must be reset.
        /// </summary>
        McIndicatorManageConfig SrcConfig { get; } = new();
        /// <summary>
        /// Holds the chosen machine and the search range, which defaults to the last month up to
        /// today; only the machine id is copied into EditedConfig.
        /// </summary>
        ProcessSearchConfig SearchConfig { get; } = new()
        {
            StartDate = DateTime.Today.AddMonths(-1),
            EndDate = DateTime.Today,
        };
        /// <summary>
        /// True while DrawProcessList fills the grid, so SelectionChanged ignores the events raised
        /// by row count and Selected changes.
        /// </summary>
        public bool ProcessListDrawing { get; set; } = false;
        /// <summary>
        /// Runs chosen in ProcessSelectForm for the ProcessAll type; the grid shows this subset in
        /// that mode.
        /// </summary>
        List<ProcessStart> SelectedProcessList { get; set; } = new();
        /// <summary>
        /// Last search result, redrawn when the type is Process.
        /// </summary>
        public List<ProcessStart> SearchList { get; set; } = new();
        ProcessStart? SelectedProcessStart { get; set; }
        public SelectConditionStepCtrl()
        {
            InitializeComponent();
            // Designer rendering stops here, so Gui.Init and the resource lookups below run only
            // at runtime.
            if (Program.IsDesignMode) return;
            Gui.Init(this);
            this.ChangeFont();
            this.RefreshTabIndex();
            // Designer texts are replaced by numbered resource strings from ResStr.
            clmStartDate.HeaderText = ResStr(5);
            clmPartsNum.HeaderText = ResStr(6);
            clmPartsName.HeaderText = ResStr(7);
            clmProcessName.HeaderText = ResStr(8);
            clmMainPg.HeaderText = ResStr(9);
            btnSearchProcessList.Text = ResStr(10);
            label3.Text = ResStr(11);
            label2.Text = ResStr(12);
            caption2.Text = ResStr(13);
            rdBtnSensor.Text = ResStr(14);
            rdBtnProcess.Text = ResStr(15);
            caption3.Text = ResStr(16);
            btnSelectMc.Text = ResStr(17);
            caption1.Text = ResStr(18);
            CtrlDetailMsg = ResStr(19);
            label1.Text = ResStr(22);
            rdBtnProcessAll.Text = ResStr(23);
        }
        public override int StepNo => 1;
        public override bool CanUsePrevButton => false;
        public override bool CanUseNextButton => true;
        McIndicatorManageConfig EditedConfig => Seq.EditedConfig;
        /// <summary>
        /// Checks run in order and stop at the first failure with a message: a machine is required,
        /// Process needs one selected run, and ProcessAll needs a non-empty subset; Sensor needs
        /// only the machine. Exceptions are shown in an error box instead of propagating.
        /// </summary>
        public override void GoForward()
        {
            try
            {
                if (SearchConfig.McInfo == null)
                {
                    MsgBox.Show(ResStr(1));
                    return;
                }
                if (Seq.EditedConfig.TargetType == IndicatorTargetType.Process && SelectedProcessStart == null)
                {
                    MsgBox.Show(ResStr(2));
                    return;
                }
                if (Seq.EditedConfig.TargetType == IndicatorTargetType.ProcessAll && SelectedProcessList.IsNullOrEmpty())
                {
                    MsgBox.Show(ResStr(20));
                    return;
                }
                var kase = Seq.GetEditConfigStepCtrl();
                // Example: if the type went from Sensor to Process after Init, the trend name and
                // spans built for the old condition are cleared before moving on.
                if ((!SrcConfig.Equals(Seq.EditedConfig)))
                {
                    ResetConfigRelatedThisCondition();
                }
                Navigate(kase);
            }
            catch (Exception ex)
            {
                Program.ShowErrMsgBox(ex);
            }
        }

        private void ResetConfigRelatedThisCondition()
        {
            EditedConfig.TrendName = "";
            EditedConfig.TargetSpans = new();
            EditedConfig.CodePrgSpans = new();
            EditedConfig.WillAggregateOnlyOperatingSensorData = false;
        }

        public override void Init()
        {
            // The snapshot must be taken before the editor refresh, so SrcConfig holds the config
            // as it was on entering the step.
            SrcConfig.CopyFrom(Seq.EditedConfig);
            editor.Update(false);
        }
        protected override void DrawInner()
        {
            // An empty label appears when no machine is chosen yet.
            lblMcInfo.Text = SearchConfig.McInfo?.ToDisplayString() ?? "";
        }

        /// <summary>
        /// The search result replaces SearchList even when it is empty. With a machine and no
        /// results, a message is shown and the grid is left as it was. In ProcessAll mode, a dialog
        /// opens with the previous subset preselected, and only the accepted subset is drawn and
        /// copied into EditedConfig as start dates and infos. In the other modes, all results are
        /// drawn with no row selected.
        /// </summary>
        private void btnSearchProcessList_Click(object sender, EventArgs e)
        {
            var starts = Seq.SearchProcessStart(SearchConfig);
            SearchList = starts.ToList();
            if (SearchConfig.McInfo != null && starts.IsNullOrEmpty())
            {
                MsgBox.Show(ResStr(3), ResStr(4));
                return;
            }
            if (SearchConfig.McInfo != null && Seq.EditedConfig.TargetType == IndicatorTargetType.ProcessAll)
            {
                var form = new ProcessSelectForm()
                {
                    TargetStarts = starts,
                    SelectedList = SelectedProcessList.ToList(),
                };
                var dr = form.ShowDialogAndDispose();
                // Cancelling keeps the previous subset and the EditedConfig lists untouched.
                if (dr.IsNotOk()) return;
                SelectedProcessList = form.ResultList;
                starts = SelectedProcessList.ToList();
                Seq.EditedConfig.ProcessStartDateList = SelectedProcessList.Select(x => x.StartDate).ToList();
                Seq.EditedConfig.ProcessInfos = SelectedProcessList.Select(ToPipePipeProcessInfo).ToList();
            }
            DrawProcessList(starts);
        }

        private void btnSelectMc_Click(object sender, EventArgs e)
        {
            var mc = Seq.AccesableMcs.SelectItem(this, SearchConfig.McInfo);
            // A null result means the picker was cancelled, so the current machine and lists stay.
            if (mc == null) return;
            // The grid, the search result, the chosen subset and the single chosen run are cleared
            // because they belong to the previous machine.
            ClearProcessList();
            SearchConfig.McInfo = mc;
            Seq.EditedConfig.McId = mc.McId;
            editor.Update(false);
        }

        private void ClearProcessList()
        {
            // The single-run fields in EditedConfig are reset through
            // SetSelectedProcessStart(null). ProcessStartDateList and ProcessInfos are not touched
            // here.
            dgvProcessList.RowCount = 0;
            SearchList = new();
            SelectedProcessList = new();
            SelectedProcessStart = null;
            SetSelectedProcessStart(null);
        }

        /// <summary>
        /// Wired to the date pickers' Validated events and the radio buttons' CheckedChanged
        /// events, so each edit goes through the editor cycle.
        /// </summary>
        private void ctrl_Change(object sender, EventArgs e)
        {
            editor.Update();
        }

        /// <summary>
        /// Double-click is a shortcut to GoForward only for a single selected run; in ProcessAll
        /// mode the grid just lists the chosen subset.
        /// </summary>
        private void dgvProcessList_MouseDoubleClick(object? sender, MouseEventArgs e)
        {
            if (SelectedProcessStart == null) return;
            if (Seq.EditedConfig.TargetType == IndicatorTargetType.ProcessAll) return;
            GoForward();
        }

        private void dgvProcessList_SelectionChanged(object? sender, EventArgs e)
        {
            if (ProcessListDrawing) return;
            // MultiSelect is off, so the first selected row is the only one. Its Tag holds the
            // ProcessStart stored by DrawProcessList.
            if (dgvProcessList.SelectedRows.Count <= 0)
            {
                SelectedProcessStart = null;
                SetSelectedProcessStart(null);
                return;
            }
            SetSelectedProcessStart(dgvProcessList.SelectedRows[0].TagOrDefault<ProcessStart>());
        }
        /// <summary>
        /// The single source for the single-run fields: null yields default(DateTime) and the info
        /// built from a new ProcessStart.
        /// </summary>
        private void SetSelectedProcessStart(ProcessStart? ps)
        {
            SelectedProcessStart = ps;
            Seq.EditedConfig.ProcessStartDate = ps?.StartDate ?? default;
            Seq.EditedConfig.ProcessInfo = ToPipePipeProcessInfo(ps ?? new());
        }

        /// <summary>
        /// Null strings become empty strings, so PipeProcessInfo never carries nulls from
        /// ProcessStart.
        /// </summary>
        static PipeProcessInfo ToPipePipeProcessInfo(ProcessStart ps)
        {
            return new PipeProcessInfo()
            {
                PrgName = ps.MainPrgNo ?? "",
                ProcessName = ps.ProcessName ?? "",
                PartsName = ps.WorkPartsName ?? "",
                PartsNum = ps.WorkPartsNo ?? "",
                Material = ps.Material ?? "",
            };
        }

        /// <summary>
        /// Rows are filled by index from starts, and each row's Tag keeps its ProcessStart for
        /// later selection. A row is selected when its start time, formatted by
        /// ToYYYYMMDD_HHMMSSFFF, matches selectProcessStart's, so a run from an earlier search is
        /// found again in new row objects.
        /// </summary>
        private void DrawProcessList(List<ProcessStart> starts, ProcessStart? selectProcessStart = null)
        {
            ProcessListDrawing = true;
            try
            {
                dgvProcessList.RowCount = starts.Count;
                for (int rw = 0; rw < dgvProcessList.RowCount; rw++)
                {
                    var ps = starts[rw];
                    dgvProcessList[clmStartDate, rw].Value = ps.StartDate;
                    dgvProcessList[clmPartsNum, rw].Value = ps.WorkPartsNo;
                    dgvProcessList[clmPartsName, rw].Value = ps.WorkPartsName;
                    dgvProcessList[clmProcessName, rw].Value = ps.ProcessName;
                    dgvProcessList[clmMainPg, rw].Value = ps.MainPrgNo;
                    dgvProcessList.Rows[rw].Tag = ps;
                    if (selectProcessStart != null && ps.StartDate.ToYYYYMMDD_HHMMSSFFF(false) == selectProcessStart.StartDate.ToYYYYMMDD_HHMMSSFFF(false))
                    {
                        dgvProcessList.Rows[rw].Selected = true;
                        SetSelectedProcessStart(ps);
                    }
                    // Applied to every row, so rows that do not match are deselected as well.
                    dgvProcessList.Rows[rw].Selected = selectProcessStart != null && ps.StartDate.ToYYYYMMDD_HHMMSSFFF(false) == selectProcessStart.StartDate.ToYYYYMMDD_HHMMSSFFF(false);
                }
                // Rows were written in list order, so a column sort chosen earlier by the user is
                // reapplied.
                if (dgvProcessList.RowCount > 0 && dgvProcessList.SortOrder != SortOrder.None)
                {
                    dgvProcessList.Sort();
                }
                // Without a requested selection, nothing stays selected and the single-run fields
                // in EditedConfig are reset.
                if (selectProcessStart == null)
                {
                    dgvProcessList.ClearSelection();
                    SetSelectedProcessStart(null);
                }
                dgvProcessList.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells);
            }
            finally
            {
                ProcessListDrawing = false;
            }
        }

        /// <summary>
        /// Pushes the dates and type into the controls. The search panel and grid are shown only
        /// for process types, and the start-date column only for Process. The button caption
        /// switches between ResStr 21 and 10.
        /// </summary>
        private void editor_ConfigToCtl(object? sender, EventArgs e)
        {
            dtpStart.Value = SearchConfig.StartDate;
            dtpEnd.Value = SearchConfig.EndDate;

            rdBtnProcess.Checked = Seq.EditedConfig.TargetType == IndicatorTargetType.Process;
            rdBtnSensor.Checked = Seq.EditedConfig.TargetType == IndicatorTargetType.Sensor;
            rdBtnProcessAll.Checked = Seq.EditedConfig.TargetType == IndicatorTargetType.ProcessAll;
            var isProcess = Seq.EditedConfig.TargetType.IsProcessData();
            btnSearchProcessList.Text = Seq.EditedConfig.TargetType == IndicatorTargetType.ProcessAll ? ResStr(21) : ResStr(10);
            pnlProcess.Visible = isProcess;
            dgvProcessList.Visible = isProcess;
            clmStartDate.Visible = isProcess && Seq.EditedConfig.TargetType == IndicatorTargetType.Process;
            if (!isProcess)
            {
                dgvProcessList.ClearSelection();
            }
            base.Draw();
            // Process redraws the search result with the kept selection. ProcessAll and Sensor
            // draw the subset with no selection, which also resets the single-run fields.
            List<ProcessStart> temp = (Seq.EditedConfig.TargetType == IndicatorTargetType.Process) ? SearchList : SelectedProcessList;
            if (!temp.IsNullOrEmpty())
            {
                DrawProcessList(temp, (Seq.EditedConfig.TargetType == IndicatorTargetType.Process) ? SelectedProcessStart : null);
            }
        }

        private void editor_CtlToConfig(object? sender, EventArgs e)
        {
            // ProcessAll is checked before Process, and Sensor is the fallback when neither is
            // checked.
            IndicatorTargetType GetCurrentType()
            {
                if (rdBtnProcessAll.Checked) return IndicatorTargetType.ProcessAll;
                if (rdBtnProcess.Checked) return IndicatorTargetType.Process;
                return IndicatorTargetType.Sensor;
            }
            SearchConfig.StartDate = dtpStart.Value;
            SearchConfig.EndDate = dtpEnd.Value;
            Seq.EditedConfig.TargetType = GetCurrentType();
        }

        private void editor_Validate(object? sender, EventArgs e)
        {
            SearchConfig.Validate();
        }

        /// <summary>
        /// Strings are looked up by this class name and a number.
        /// </summary>
        private static string ResStr(int no) => ViewerPlugin.ResStr.Get(nameof(SelectConditionStepCtrl), no);

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Designer layout and event wiring; runtime texts are set afterwards in the constructor
        /// and DrawInner.
        /// </summary>
        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            var mouseOverCellStyle = new DataGridViewMouseOverCellStyle();
            var sortOption = new DataGridViewSortOption();
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(SelectConditionStepCtrl));
            linerPanel1 = new LinerPanel();
            panel1 = new Panel();
            dgvProcessList = new KmDataGridView();
            clmStartDate = new DataGridViewTextBoxColumn();
            clmPartsNum = new DataGridViewTextBoxColumn();
            clmPartsName = new DataGridViewTextBoxColumn();
            clmProcessName = new DataGridViewTextBoxColumn();
            clmMainPg = new DataGridViewTextBoxColumn();
            linerPanel5 = new LinerPanel();
            panel3 = new Panel();
            pnlProcess = new Panel();
            linerPanel8 = new LinerPanel();
            linerPanel9 = new LinerPanel();
            btnSearchProcessList = new KmButton();
            linerPanel3 = new LinerPanel();
            dtpEnd = new DateTimePicker();
            label3 = new Label();
            dtpStart = new DateTimePicker();
            label2 = new Label();
            panel5 = new Panel();
            caption2 = new Caption();
            linerPanel4 = new LinerPanel();
            label1 = new Label();
            panel6 = new Panel();
            linerPanel6 = new LinerPanel();
            rdBtnSensor = new KmRadioButton();
            rdBtnProcessAll = new KmRadioButton();
            rdBtnProcess = new KmRadioButton();
            panel2 = new Panel();
            caption3 = new Caption();
            linerPanel2 = new LinerPanel();
            linerPanel7 = new LinerPanel();
            btnSelectMc = new KmButton();
            lblMcInfo = new Label();
            panel4 = new Panel();
            caption1 = new Caption();
            editor = new Editor(components);
            pnlMain.SuspendLayout();
            linerPanel1.SuspendLayout();
            panel1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)dgvProcessList).BeginInit();
            linerPanel5.SuspendLayout();
            panel3.SuspendLayout();
            pnlProcess.SuspendLayout();
            linerPanel8.SuspendLayout();
            linerPanel9.SuspendLayout();
            linerPanel3.SuspendLayout();
            linerPanel4.SuspendLayout();
            linerPanel6.SuspendLayout();
            linerPanel2.SuspendLayout();
            linerPanel7.SuspendLayout();
            SuspendLayout();
            // 
            // pnlMain
            // 
            pnlMain.Controls.Add(linerPanel1);
            pnlMain.Location = new Point(0, 0);
            pnlMain.Size = new Size(988, 650);
            pnlMain.Controls.SetChildIndex(linerPanel1, 0);
            // 
            // linerPanel1
            // 
            linerPanel1.Controls.Add(panel1);
            linerPanel1.Dock = DockStyle.Fill;
            linerPanel1.Header.FontSize = 0F;
            linerPanel1.Header.ForeColor = SystemColors.ControlText;
            linerPanel1.Header.Padding = new Padding(0, 0, 4, 0);
            linerPanel1.Header.Text = "";
            linerPanel1.Header.TextAlign = ContentAlignment.MiddleLeft;
            linerPanel1.Header.Visible = false;
            linerPanel1.Header.Width = 150;
            linerPanel1.Location = new Point(0, 57);
            linerPanel1.Name = "linerPanel1";
            linerPanel1.Size = new Size(988, 593);
            linerPanel1.TabIndex = 2;
            linerPanel1.UnderlineColor = SystemColors.ControlDark;
            linerPanel1.UnderlineVisible = false;
            // 
            // panel1
            // 
            panel1.Controls.Add(dgvProcessList);
            panel1.Controls.Add(linerPanel5);
            linerPanel1.SetHorizontalDock(panel1, LinerPanelHorizontalDock.Fill);
            panel1.Location = new Point(0, 0);
            panel1.MinimumSize = new Size(850, 0);
            panel1.Name = "panel1";
            panel1.Size = new Size(988, 593);
            panel1.TabIndex = 0;
            linerPanel1.SetVerticalDock(panel1, LinerPanelVerticalDock.Fill);
            // 
            // dgvProcessList
            // 
            dgvProcessList.AllowUserToAddRows = false;
            dgvProcessList.AllowUserToDeleteRows = false;
            dgvProcessList.AllowUserToResizeColumns = false;
            dgvProcessList.AllowUserToResizeRows = false;
            dgvProcessList.BorderColor = SystemColors.ControlDarkDark;
            dgvProcessList.BorderStyle = BorderStyle.None;
            dgvProcessList.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            dgvProcessList.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            dgvProcessList.Columns.AddRange(new DataGridViewColumn[] { clmStartDate, clmPartsNum, clmPartsName, clmProcessName, clmMainPg });
            dgvProcessList.Dock = DockStyle.Fill;
            dgvProcessList.DoubleBuffered = true;
            dgvProcessList.HideSelection = false;
            dgvProcessList.Location = new Point(0, 383);
            mouseOverCellStyle.BackColor = Color.Empty;
            mouseOverCellStyle.ColumnFrozenIgnore = false;
            mouseOverCellStyle.ForeColor = Color.Empty;
            mouseOverCellStyle.RowFrozenIgnore = false;
            mouseOverCellStyle.SelectionBackColor = Color.Empty;
            mouseOverCellStyle.SelectionForeColor = Color.Empty;
            mouseOverCellStyle.Target = DataGridViewMouseOverCellStyleTarget.None;
            dgvProcessList.MouseOverCellStyle = mouseOverCellStyle;
            dgvProcessList.MultiSelect = false;
            dgvProcessList.Name = "dgvProcessList";
            dgvProcessList.ReadOnlyCellSkip = false;
            dgvProcessList.RowHeadersVisible = false;
            dgvProcessList.RowTemplate.DefaultCellStyle.Font = new Font("Meiryo UI", 9.75F, FontStyle.Regular, GraphicsUnit.Point, 128);
            dgvProcessList.RowTemplate.Height = 21;
            dgvProcessList.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            dgvProcessList.Size = new Size(988, 210);
            sortOption.ValueEmptyIsLast = false;
            dgvProcessList.SortOption = sortOption;
            dgvProcessList.TabIndex = 6;
            dgvProcessList.UseEditMenu = false;
            dgvProcessList.VisualStyle = DataGridViewVisualStyle.Standard;
            dgvProcessList.SelectionChanged += new EventHandler(dgvProcessList_SelectionChanged);
            dgvProcessList.MouseDoubleClick += new MouseEventHandler(dgvProcessList_MouseDoubleClick);
            // 
            // clmStartDate
            // 
            clmStartDate.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            clmStartDate.HeaderText = "||開始日時||";
            clmStartDate.Name = "clmStartDate";
            clmStartDate.ReadOnly = true;
            // 
            // clmPartsNum
            // 
            clmPartsNum.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            clmPartsNum.HeaderText = "||ワーク品番||";
            clmPartsNum.Name = "clmPartsNum";
            clmPartsNum.ReadOnly = true;
            // 
            // clmPartsName
            // 
            clmPartsName.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            clmPartsName.HeaderText = "||ワーク品名||";
            clmPartsName.Name = "clmPartsName";
            clmPartsName.ReadOnly = true;
            // 
            // clmProcessName
            // 
            clmProcessName.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            clmProcessName.HeaderText = "||工程名||";
            clmProcessName.Name = "clmProcessName";
            clmProcessName.ReadOnly = true;
            // 
            // clmMainPg
            // 
            clmMainPg.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            clmMainPg.HeaderText = "||メインプログラム||";
            clmMainPg.Name = "clmMainPg";
            clmMainPg.ReadOnly = true;
            // 
            // linerPanel5
            // 
            linerPanel5.AutoSize = true;
            linerPanel5.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            linerPanel5.Controls.Add(panel3);
            linerPanel5.Dock = DockStyle.Top;
            linerPanel5.Header.FontSize = 0F;
            linerPanel5.Header.ForeColor = SystemColors.ControlText;
            linerPanel5.Header.Padding = new Padding(0, 0, 4, 0);
            linerPanel5.Header.Text = "";
            linerPanel5.Header.TextAlign = ContentAlignment.MiddleLeft;
            linerPanel5.Header.Visible = false;
            linerPanel5.Header.Width = 150;
            linerPanel5.Location = new Point(0, 0);
            linerPanel5.Name = "linerPanel5";
            linerPanel5.Size = new Size(988, 383);
            linerPanel5.TabIndex = 7;
            linerPanel5.UnderlineColor = SystemColors.ControlDark;
            linerPanel5.UnderlineVisible = false;
            // 
            // panel3
            // 
            panel3.AutoSize = true;
            panel3.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            panel3.Controls.Add(pnlProcess);
            panel3.Controls.Add(linerPanel4);
            panel3.Controls.Add(linerPanel6);
            panel3.Controls.Add(caption3);
            panel3.Controls.Add(linerPanel2);
            panel3.Controls.Add(caption1);
            linerPanel5.SetHorizontalDock(panel3, LinerPanelHorizontalDock.Center);
            panel3.Location = new Point(69, 0);
            panel3.MaximumSize = new Size(850, 0);
            panel3.MinimumSize = new Size(850, 0);
            panel3.Name = "panel3";
            panel3.Size = new Size(850, 383);
            panel3.TabIndex = 1;
            linerPanel5.SetVerticalDock(panel3, LinerPanelVerticalDock.Fill);
            // 
            // pnlProcess
            // 
            pnlProcess.Controls.Add(linerPanel8);
            pnlProcess.Controls.Add(caption2);
            pnlProcess.Dock = DockStyle.Top;
            pnlProcess.Location = new Point(0, 255);
            pnlProcess.Name = "pnlProcess";
            pnlProcess.Size = new Size(850, 125);
            pnlProcess.TabIndex = 0;
            // 
            // linerPanel8
            // 
            linerPanel8.Controls.Add(linerPanel9);
            linerPanel8.Controls.Add(linerPanel3);
            linerPanel8.Dock = DockStyle.Top;
            linerPanel8.Header.FontSize = 0F;
            linerPanel8.Header.ForeColor = SystemColors.ControlText;
            linerPanel8.Header.Padding = new Padding(0, 0, 4, 0);
            linerPanel8.Header.Text = "";
            linerPanel8.Header.TextAlign = ContentAlignment.MiddleLeft;
            linerPanel8.Header.Visible = false;
            linerPanel8.Header.Width = 150;
            linerPanel8.Location = new Point(0, 35);
            linerPanel8.Name = "linerPanel8";
            linerPanel8.Padding = new Padding(0, 3, 0, 3);
            linerPanel8.Size = new Size(850, 87);
            linerPanel8.TabIndex = 4;
            linerPanel8.UnderlineColor = SystemColors.ControlDark;
            linerPanel8.UnderlineVisible = false;
            // 
            // linerPanel9
            // 
            linerPanel9.Controls.Add(btnSearchProcessList);
            linerPanel9.Header.FontSize = 0F;
            linerPanel9.Header.ForeColor = SystemColors.ControlText;
            linerPanel9.Header.Padding = new Padding(0, 0, 4, 0);
            linerPanel9.Header.Text = "";
            linerPanel9.Header.TextAlign = ContentAlignment.MiddleLeft;
            linerPanel9.Header.Visible = false;
            linerPanel9.Header.Width = 150;
            linerPanel8.SetHorizontalDock(linerPanel9, LinerPanelHorizontalDock.Left);
            linerPanel9.Location = new Point(695, 3);
            linerPanel9.Name = "linerPanel9";
            linerPanel9.Padding = new Padding(0, 3, 0, 3);
            linerPanel9.Size = new Size(155, 81);
            linerPanel9.TabIndex = 3;
            linerPanel9.UnderlineColor = SystemColors.ControlDark;
            linerPanel9.UnderlineVisible = false;
            linerPanel8.SetVerticalDock(linerPanel9, LinerPanelVerticalDock.Fill);
            // 
            // btnSearchProcessList
            // 
            btnSearchProcessList.BackgroundImage = (Image)resources.GetObject("btnSearchProcessList.BackgroundImage");
            btnSearchProcessList.BackgroundImageLayout = ImageLayout.Stretch;
            btnSearchProcessList.BackgroundSize = 0;
            btnSearchProcessList.DisabledImage = null;
            btnSearchProcessList.EnabledImage = null;
            btnSearchProcessList.FillColor = Color.Transparent;
            btnSearchProcessList.FillColor2 = Color.Transparent;
            linerPanel9.SetHorizontalDock(btnSearchProcessList, LinerPanelHorizontalDock.Left);
            btnSearchProcessList.Location = new Point(0, 18);
            btnSearchProcessList.Name = "btnSearchProcessList";
            btnSearchProcessList.Size = new Size(152, 44);
            btnSearchProcessList.Style = ButtonStyle.Default;
            btnSearchProcessList.TabIndex = 1;
            btnSearchProcessList.Text = "||工程一覧検索||";
            btnSearchProcessList.UseVisualStyleBackColor = true;
            linerPanel9.SetVerticalDock(btnSearchProcessList, LinerPanelVerticalDock.Center);
            btnSearchProcessList.Click += new EventHandler(btnSearchProcessList_Click);
            // 
            // linerPanel3
            // 
            linerPanel3.Controls.Add(dtpEnd);
            linerPanel3.Controls.Add(label3);
            linerPanel3.Controls.Add(dtpStart);
            linerPanel3.Controls.Add(label2);
            linerPanel3.Controls.Add(panel5);
            linerPanel3.Header.FontSize = 0F;
            linerPanel3.Header.ForeColor = SystemColors.ControlText;
            linerPanel3.Header.Padding = new Padding(0, 0, 4, 0);
            linerPanel3.Header.Text = "";
            linerPanel3.Header.TextAlign = ContentAlignment.MiddleLeft;
            linerPanel3.Header.Visible = false;
            linerPanel3.Header.Width = 150;
            linerPanel8.SetHorizontalDock(linerPanel3, LinerPanelHorizontalDock.Fill);
            linerPanel3.Location = new Point(0, 3);
            linerPanel3.Name = "linerPanel3";
            linerPanel3.Size = new Size(695, 81);
            linerPanel3.TabIndex = 5;
            linerPanel3.UnderlineColor = SystemColors.ControlDark;
            linerPanel3.UnderlineVisible = false;
            linerPanel8.SetVerticalDock(linerPanel3, LinerPanelVerticalDock.Fill);
            // 
            // dtpEnd
            // 
            dtpEnd.CalendarFont = new Font("MS UI Gothic", 14.25F, FontStyle.Regular, GraphicsUnit.Point, 128);
            dtpEnd.Format = DateTimePickerFormat.Short;
            linerPanel3.SetHorizontalDock(dtpEnd, LinerPanelHorizontalDock.Left);
            dtpEnd.Location = new Point(370, 29);
            dtpEnd.Name = "dtpEnd";
            dtpEnd.Size = new Size(122, 23);
            dtpEnd.TabIndex = 11;
            linerPanel3.SetVerticalDock(dtpEnd, LinerPanelVerticalDock.Center);
            dtpEnd.Validated += new EventHandler(ctrl_Change);
            // 
            // label3
            // 
            linerPanel3.SetHorizontalDock(label3, LinerPanelHorizontalDock.Left);
            label3.Location = new Point(344, 0);
            label3.Name = "label3";
            label3.Size = new Size(26, 81);
            label3.TabIndex = 10;
            label3.Text = "||～||";
            label3.TextAlign = ContentAlignment.MiddleCenter;
            linerPanel3.SetVerticalDock(label3, LinerPanelVerticalDock.Fill);
            // 
            // dtpStart
            // 
            dtpStart.CalendarFont = new Font("MS UI Gothic", 14.25F, FontStyle.Regular, GraphicsUnit.Point, 128);
            dtpStart.Format = DateTimePickerFormat.Short;
            linerPanel3.SetHorizontalDock(dtpStart, LinerPanelHorizontalDock.Left);
            dtpStart.Location = new Point(222, 29);
            dtpStart.Name = "dtpStart";
            dtpStart.Size = new Size(122, 23);
            dtpStart.TabIndex = 9;
            linerPanel3.SetVerticalDock(dtpStart, LinerPanelVerticalDock.Center);
            dtpStart.Validated += new EventHandler(ctrl_Change);
            // 
            // label2
            // 
            label2.Font = new Font("MS UI Gothic", 12F, FontStyle.Regular, GraphicsUnit.Point, 128);
            linerPanel3.SetHorizontalDock(label2, LinerPanelHorizontalDock.Left);
            label2.Location = new Point(70, 0);
            label2.Name = "label2";
            label2.Size = new Size(152, 81);
            label2.TabIndex = 0;
            label2.Text = "||検索期間||";
            label2.TextAlign = ContentAlignment.MiddleLeft;
            linerPanel3.SetVerticalDock(label2, LinerPanelVerticalDock.Fill);
            // 
            // panel5
            // 
            linerPanel3.SetHorizontalDock(panel5, LinerPanelHorizontalDock.Left);
            panel5.Location = new Point(0, 0);
            panel5.Name = "panel5";
            panel5.Size = new Size(70, 81);
            panel5.TabIndex = 12;
            linerPanel3.SetVerticalDock(panel5, LinerPanelVerticalDock.Fill);
            // 
            // caption2
            // 
            caption2.CaptionBackColor = Color.Empty;
            caption2.Dock = DockStyle.Top;
            caption2.Location = new Point(0, 0);
            caption2.Name = "caption2";
            caption2.Size = new Size(850, 35);
            caption2.Style = CaptionStyle.Default;
            caption2.TabIndex = 3;
            caption2.TabStop = false;
            caption2.Text = "||対象工程||";
            // 
            // linerPanel4
            // 
            linerPanel4.Controls.Add(label1);
            linerPanel4.Controls.Add(panel6);
            linerPanel4.Dock = DockStyle.Top;
            linerPanel4.Header.FontSize = 0F;
            linerPanel4.Header.ForeColor = SystemColors.ControlText;
            linerPanel4.Header.Padding = new Padding(0, 0, 4, 0);
            linerPanel4.Header.Text = "";
            linerPanel4.Header.TextAlign = ContentAlignment.MiddleLeft;
            linerPanel4.Header.Visible = false;
            linerPanel4.Header.Width = 150;
            linerPanel4.Location = new Point(0, 230);
            linerPanel4.Name = "linerPanel4";
            linerPanel4.Padding = new Padding(3);
            linerPanel4.Size = new Size(850, 25);
            linerPanel4.TabIndex = 13;
            linerPanel4.UnderlineColor = SystemColors.ControlDark;
            linerPanel4.UnderlineVisible = false;
            // 
            // label1
            // 
            label1.Font = new Font("MS UI Gothic", 9.75F, FontStyle.Regular, GraphicsUnit.Point, 128);
            linerPanel4.SetHorizontalDock(label1, LinerPanelHorizontalDock.Fill);
            label1.Location = new Point(70, 3);
            label1.Name = "label1";
            label1.Size = new Size(777, 19);
            label1.TabIndex = 5;
            label1.Text = "||*工程データ(指定)は特定プログラムのブロックを指定し計算を行います、全体は工程全体からデータを計算します||";
            label1.TextAlign = ContentAlignment.MiddleLeft;
            linerPanel4.SetVerticalDock(label1, LinerPanelVerticalDock.Fill);
            // 
            // panel6
            // 
            linerPanel4.SetHorizontalDock(panel6, LinerPanelHorizontalDock.Left);
            panel6.Location = new Point(3, 3);
            panel6.Name = "panel6";
            panel6.Size = new Size(67, 19);
            panel6.TabIndex = 4;
            linerPanel4.SetVerticalDock(panel6, LinerPanelVerticalDock.Fill);
            // 
            // linerPanel6
            // 
            linerPanel6.Controls.Add(rdBtnSensor);
            linerPanel6.Controls.Add(rdBtnProcessAll);
            linerPanel6.Controls.Add(rdBtnProcess);
            linerPanel6.Controls.Add(panel2);
            linerPanel6.Dock = DockStyle.Top;
            linerPanel6.Header.FontSize = 0F;
            linerPanel6.Header.ForeColor = SystemColors.ControlText;
            linerPanel6.Header.Padding = new Padding(0, 0, 4, 0);
            linerPanel6.Header.Text = "";
            linerPanel6.Header.TextAlign = ContentAlignment.MiddleLeft;
            linerPanel6.Header.Visible = false;
            linerPanel6.Header.Width = 150;
            linerPanel6.Location = new Point(0, 149);
            linerPanel6.Name = "linerPanel6";
            linerPanel6.Padding = new Padding(3);
            linerPanel6.Size = new Size(850, 81);
            linerPanel6.TabIndex = 12;
            linerPanel6.UnderlineColor = SystemColors.ControlDark;
            linerPanel6.UnderlineVisible = false;
            // 
            // rdBtnSensor
            // 
            rdBtnSensor.AutoSize = true;
            rdBtnSensor.Font = new Font("MS UI Gothic", 14.25F, FontStyle.Regular, GraphicsUnit.Point, 128);
            linerPanel6.SetHorizontalDock(rdBtnSensor, LinerPanelHorizontalDock.Fill);
            rdBtnSensor.Location = new Point(588, 3);
            rdBtnSensor.Name = "rdBtnSensor";
            rdBtnSensor.Size = new Size(259, 75);
            rdBtnSensor.TabIndex = 0;
            rdBtnSensor.TabStop = true;
            rdBtnSensor.Text = "||センサーデータ||";
            rdBtnSensor.UseVisualStyleBackColor = true;
            linerPanel6.SetVerticalDock(rdBtnSensor, LinerPanelVerticalDock.Fill);
            rdBtnSensor.CheckedChanged += new EventHandler(ctrl_Change);
            // 
            // rdBtnProcessAll
            // 
            rdBtnProcessAll.AutoSize = true;
            rdBtnProcessAll.Font = new Font("MS UI Gothic", 14.25F, FontStyle.Regular, GraphicsUnit.Point, 128);
            linerPanel6.SetHorizontalDock(rdBtnProcessAll, LinerPanelHorizontalDock.Fill);
            rdBtnProcessAll.Location = new Point(329, 3);
            rdBtnProcessAll.Name = "rdBtnProcessAll";
            rdBtnProcessAll.Size = new Size(259, 75);
            rdBtnProcessAll.TabIndex = 5;
            rdBtnProcessAll.TabStop = true;
            rdBtnProcessAll.Text = "||工程データ(全体)||";
            rdBtnProcessAll.UseVisualStyleBackColor = true;
            linerPanel6.SetVerticalDock(rdBtnProcessAll, LinerPanelVerticalDock.Fill);
            rdBtnProcessAll.CheckedChanged += new EventHandler(ctrl_Change);
            // 
            // rdBtnProcess
            // 
            rdBtnProcess.AutoSize = true;
            rdBtnProcess.Font = new Font("MS UI Gothic", 14.25F, FontStyle.Regular, GraphicsUnit.Point, 128);
            linerPanel6.SetHorizontalDock(rdBtnProcess, LinerPanelHorizontalDock.Fill);
            rdBtnProcess.Location = new Point(70, 3);
            rdBtnProcess.Name = "rdBtnProcess";
            rdBtnProcess.Size = new Size(259, 75);
            rdBtnProcess.TabIndex = 1;
            rdBtnProcess.TabStop = true;
            rdBtnProcess.Text = "||工程データ||";
            rdBtnProcess.UseVisualStyleBackColor = true;
            linerPanel6.SetVerticalDock(rdBtnProcess, LinerPanelVerticalDock.Fill);
            rdBtnProcess.CheckedChanged += new EventHandler(ctrl_Change);
            // 
            // panel2
            // 
            linerPanel6.SetHorizontalDock(panel2, LinerPanelHorizontalDock.Left);
            panel2.Location = new Point(3, 3);
            panel2.Name = "panel2";
            panel2.Size = new Size(67, 75);
            panel2.TabIndex = 4;
            linerPanel6.SetVerticalDock(panel2, LinerPanelVerticalDock.Fill);
            // 
            // caption3
            // 
            caption3.CaptionBackColor = Color.Empty;
            caption3.Dock = DockStyle.Top;
            caption3.Location = new Point(0, 114);
            caption3.Name = "caption3";
            caption3.Size = new Size(850, 35);
            caption3.Style = CaptionStyle.Default;
            caption3.TabIndex = 6;
            caption3.TabStop = false;
            caption3.Text = "||管理対象データ||";
            // 
            // linerPanel2
            // 
            linerPanel2.Controls.Add(linerPanel7);
            linerPanel2.Controls.Add(lblMcInfo);
            linerPanel2.Controls.Add(panel4);
            linerPanel2.Dock = DockStyle.Top;
            linerPanel2.Header.FontSize = 0F;
            linerPanel2.Header.ForeColor = SystemColors.ControlText;
            linerPanel2.Header.Padding = new Padding(0, 0, 4, 0);
            linerPanel2.Header.Text = "";
            linerPanel2.Header.TextAlign = ContentAlignment.MiddleLeft;
            linerPanel2.Header.Visible = false;
            linerPanel2.Header.Width = 150;
            linerPanel2.Location = new Point(0, 33);
            linerPanel2.Name = "linerPanel2";
            linerPanel2.Padding = new Padding(0, 3, 0, 3);
            linerPanel2.Size = new Size(850, 81);
            linerPanel2.TabIndex = 2;
            linerPanel2.UnderlineColor = SystemColors.ControlDark;
            linerPanel2.UnderlineVisible = false;
            // 
            // linerPanel7
            // 
            linerPanel7.Controls.Add(btnSelectMc);
            linerPanel7.Header.FontSize = 0F;
            linerPanel7.Header.ForeColor = SystemColors.ControlText;
            linerPanel7.Header.Padding = new Padding(0, 0, 4, 0);
            linerPanel7.Header.Text = "";
            linerPanel7.Header.TextAlign = ContentAlignment.MiddleLeft;
            linerPanel7.Header.Visible = false;
            linerPanel7.Header.Width = 150;
            linerPanel2.SetHorizontalDock(linerPanel7, LinerPanelHorizontalDock.Left);
            linerPanel7.Location = new Point(721, 3);
            linerPanel7.Name = "linerPanel7";
            linerPanel7.Padding = new Padding(0, 3, 0, 3);
            linerPanel7.Size = new Size(129, 75);
            linerPanel7.TabIndex = 3;
            linerPanel7.UnderlineColor = SystemColors.ControlDark;
            linerPanel7.UnderlineVisible = false;
            linerPanel2.SetVerticalDock(linerPanel7, LinerPanelVerticalDock.Fill);
            // 
            // btnSelectMc
            // 
            btnSelectMc.BackgroundImage = (Image)resources.GetObject("btnSelectMc.BackgroundImage");
            btnSelectMc.BackgroundImageLayout = ImageLayout.Stretch;
            btnSelectMc.BackgroundSize = 0;
            btnSelectMc.DisabledImage = null;
            btnSelectMc.EnabledImage = null;
            btnSelectMc.FillColor = Color.Transparent;
            btnSelectMc.FillColor2 = Color.Transparent;
            linerPanel7.SetHorizontalDock(btnSelectMc, LinerPanelHorizontalDock.Fill);
            btnSelectMc.Location = new Point(0, 15);
            btnSelectMc.Name = "btnSelectMc";
            btnSelectMc.Size = new Size(129, 44);
            btnSelectMc.Style = ButtonStyle.Default;
            btnSelectMc.TabIndex = 1;
            btnSelectMc.Text = "||設備選択||";
            btnSelectMc.UseVisualStyleBackColor = true;
            linerPanel7.SetVerticalDock(btnSelectMc, LinerPanelVerticalDock.Center);
            btnSelectMc.Click += new EventHandler(btnSelectMc_Click);
            // 
            // lblMcInfo
            // 
            lblMcInfo.Font = new Font("MS UI Gothic", 14.25F, FontStyle.Regular, GraphicsUnit.Point, 128);
            linerPanel2.SetHorizontalDock(lblMcInfo, LinerPanelHorizontalDock.Fill);
            lblMcInfo.Location = new Point(70, 3);
            lblMcInfo.Name = "lblMcInfo";
            lblMcInfo.Size = new Size(651, 75);
            lblMcInfo.TabIndex = 0;
            lblMcInfo.Text = "***";
            lblMcInfo.TextAlign = ContentAlignment.MiddleLeft;
            linerPanel2.SetVerticalDock(lblMcInfo, LinerPanelVerticalDock.Fill);
            // 
            // panel4
            // 
            linerPanel2.SetHorizontalDock(panel4, LinerPanelHorizontalDock.Left);
            panel4.Location = new Point(0, 3);
            panel4.Name = "panel4";
            panel4.Size = new Size(70, 75);
            panel4.TabIndex = 4;
            linerPanel2.SetVerticalDock(panel4, LinerPanelVerticalDock.Fill);
            // 
            // caption1
            // 
            caption1.CaptionBackColor = Color.Empty;
            caption1.Dock = DockStyle.Top;
            caption1.Location = new Point(0, 0);
            caption1.Name = "caption1";
            caption1.Size = new Size(850, 33);
            caption1.Style = CaptionStyle.Default;
            caption1.TabIndex = 1;
            caption1.TabStop = false;
            caption1.Text = "||対象設備||";
            // 
            // editor
            // 
            editor.ConfigToCtl += new EventHandler(editor_ConfigToCtl);
            editor.CtlToConfig += new EventHandler(editor_CtlToConfig);
            editor.Validate += new EventHandler(editor_Validate);
            // 
            // SelectConditionStepCtrl
            // 
            AutoScaleMode = AutoScaleMode.None;
            CtrlDetailMsg = "||対象とする設備、データを選択してください。||";
            Name = "SelectConditionStepCtrl";
            Size = new Size(1038, 650);
            pnlMain.ResumeLayout(false);
            linerPanel1.ResumeLayout(false);
            panel1.ResumeLayout(false);
            panel1.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)dgvProcessList).EndInit();
            linerPanel5.ResumeLayout(false);
            linerPanel5.PerformLayout();
            panel3.ResumeLayout(false);
            pnlProcess.ResumeLayout(false);
            linerPanel8.ResumeLayout(false);
            linerPanel9.ResumeLayout(false);
            linerPanel3.ResumeLayout(false);
            linerPanel4.ResumeLayout(false);
            linerPanel6.ResumeLayout(false);
            linerPanel6.PerformLayout();
            linerPanel2.ResumeLayout(false);
            linerPanel7.ResumeLayout(false);
            ResumeLayout(false);
        }
    }
}
