/*
 * A WinForms MDI child window lets the user pick one machine and, optionally, one process start,
 * then asks the sequence object for matching auto-tune histories and draws them in a table. The
 * selection lives in SelectedMc, SelectedProcessStart and ProcessSearchConfig. The editor's
 * ConfigToCtl and CtlToConfig handlers copy that selection between these properties and the
 * controls, and editor.Update(false) redraws the controls whenever code changes the state.
 * Clicking a history row closes the window and hands that row's machine and progress back to the
 * sequence.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.UI;

using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using EvlaTix.KMLib.CutResults;
using EvlaTix.KMLib.Forms;
using EvlaTix.KMV.Controls;
using EvlaTix.KMVL.ChipFragmentationPrgs.Ctrls;

using GalleVio;
using GalleVio.AzureDb;
using GalleVio.SqlServerModel;

namespace EvlaTix.KMVL.ChipFragmentationPrgs.Forms
{
    public class AutoTuneHistoryForm : MdiChildFormBase
    {
        /// <summary>
        /// Only the two-argument constructor sets this; the search, column and row-click paths all
        /// call into it.
        /// </summary>
        private ChipFragmentSeqBase Seq { get; }

        /// <summary>
        /// The constructor replaces this list, and the machine selector reads it through a lambda,
        /// so the selector always sees the filtered list.
        /// </summary>
        private List<MachineInfo> Mcs { get; } = new List<MachineInfo>();

        private MachineInfo SelectedMc { get; set; }

        private ProcessStart SelectedProcessStart { get; set; }

        /// <summary>
        /// Holds the date range and machine passed into the process search dialog and copied back
        /// from it, so the range carries over between dialog openings.
        /// </summary>
        private CutResultSearchConfig ProcessSearchConfig { get; set; } = new CutResultSearchConfig();

        public AutoTuneHistoryForm()
        {
            InitializeComponent();

            // In the designer, skip runtime setup such as fonts and resource strings.
            if (Program.IsDesignMode) return;

            Gui.Init(this);

            ChangeFont(this);
            RefreshTabIndex(this);

            btnUpdate.Text = ResStr(7);
            ctrlMcSelect.Text = ResStr(8);
            caption2.Text = ResStr(9);
            label1.Text = ResStr(10);
            label2.Text = ResStr(11);
            btnSelectProcess.Text = ResStr(12);
            label4.Text = ResStr(13);
            btnClmVisibleSettings.Text = ResStr(14);
            Text = ResStr(15);

            // The table stays hidden until the first search; SearchAndDraw shows it.
            ctrlAutoTuneHistoryTable.Visible = false;
        }

        public AutoTuneHistoryForm(ChipFragmentSeqBase seq, bool setCurrentInfos)
            : this()
        {
            Seq = seq;
            // Only machines that pass CheckValidMcForAutoTune are offered.
            Mcs = Seq.GetMcInfos().Where(Seq.CheckValidMcForAutoTune).ToList();
            ctrlMcSelect.GetMcInfosFunc = () => Mcs;

            // Preselect the sequence's current machine and, when it has a current result, turn
            // that result into a ProcessStart. The Shown handler then searches at once.
            if (setCurrentInfos)
            {
                SelectedMc = Seq.CurrentMcInfo;
                ProcessSearchConfig.SelectedMachine = SelectedMc;

                if (Seq.CurrentResult != null)
                {
                    SelectedProcessStart = new ProcessStart()
                    {
                        StartDate = Seq.CurrentResult.BeginDate,
                        ProcessName = Seq.CurrentResult.MainPgInfo.ProcessName,
                        WorkPartsName = Seq.CurrentResult.MainPgInfo.PartCode,
                        MainPrgNo = Seq.CurrentResult.MainPrgName
                    };
                }
            }

            // With no process start, default is passed in and filtered out, so the range becomes
            // one month back through today.
            InitProcessSearchDates(SelectedProcessStart?.StartDate ?? default);
        }

        /// <summary>
        /// The range covers one month back through today and widens to include the selected date. A
        /// date two months back becomes BeginDate; a future date becomes EndDate.
        /// </summary>
        private void InitProcessSearchDates(DateTime selectedDate = default)
        {
            var x = new List<DateTime>() { selectedDate.Date, DateTime.Today.AddMonths(-1), DateTime.Today }
                .Where(z => z != default)
                .ToList();

            ProcessSearchConfig.BeginDate = x.Min();
            ProcessSearchConfig.EndDate = x.Max();
        }

        private void AutoTuneHistoryForm_Load(object sender, EventArgs e)
        {
            // Fill the controls from the preset state before wiring the table.
            editor.Update(false);
            ctrlAutoTuneHistoryTable.OnClickRow = (mc, progress) =>
            {
                // Close before jumping, so the form is gone when the sequence switches.
                this.Close();
                Seq.JumpToChipFragPrg(mc, progress);
            };
            ctrlAutoTuneHistoryTable.ResetColumns(Seq);
        }

        private void AutoTuneHistoryForm_Shown(object sender, EventArgs e)
        {
            // Search automatically only when a machine was preselected.
            if (SelectedMc == null) return;
            SearchAndDraw();
        }

        private void ctrl_Change(object sender, ConfigCtlChangeEventArgs e)
        {
            editor.Update(e.DoCtlToConfig);
        }

        private void editor_ConfigToCtl(object sender, EventArgs e)
        {
            ctrlMcSelect.McInfo = SelectedMc;

            var processStartSelected = SelectedProcessStart != null;
            pnlNoSelectedProcess.Visible = processStartSelected.Not();
            pnlSelectedProcess.Visible = processStartSelected;
            btnClearSelectedProcess.Visible = processStartSelected;

            if (processStartSelected.Not()) return;
            lblStartDate.Text = SelectedProcessStart.StartDate.ToYYYYMMDD_HHMMSS(false);
            lblProcessName.Text = SelectedProcessStart.GetProcessStr();
        }

        private void editor_CtlToConfig(object sender, EventArgs e)
        {
            SelectedMc = ctrlMcSelect.McInfo;

            // If the machine is unchanged, or both are null, keep the chosen process and dates.
            // Otherwise the old process belongs to another machine, so clear it and reset the
            // range.
            if (ProcessSearchConfig.SelectedMachine?.McId == SelectedMc?.McId) return;

            ProcessSearchConfig.SelectedMachine = SelectedMc;
            SelectedProcessStart = null;
            InitProcessSearchDates();
        }

        private void btnSelectProcess_Click(object sender, EventArgs e)
        {
            if (SelectedMc == null)
            {
                MsgBox.Show(ResStr(1), ResStr(2), MsgBoxButtons.OK, MessageBoxIcon.Exclamation);
                return;
            }

            var processSearchForm = new CutResultSearchForm();
            // The machine is fixed by this form. The dialog's config is copied back only when it
            // closes with OK.
            processSearchForm.McSelectable = false;
            processSearchForm.Config.CopyFrom(ProcessSearchConfig);
            if (processSearchForm.ShowDialogAndDispose().IsNotOk()) return;

            ProcessSearchConfig.CopyFrom(processSearchForm.Config);
            SelectedProcessStart = processSearchForm.SelectedProcess;
            editor.Update(false);
        }

        private void btnUpdate_Click(object sender, EventArgs e)
        {
            // Pull the control values into the state first, so the null check sees the user's
            // current choice.
            editor.Update();

            if (SelectedMc == null)
            {
                MsgBox.Show(ResStr(3), ResStr(4), MsgBoxButtons.OK, MessageBoxIcon.Exclamation);
                return;
            }

            SearchAndDraw();
        }

        private void SearchAndDraw()
        {
            // The search runs under a progress display and returns its result. The table is made
            // visible before it is drawn.
            var histories = Skin.Progress(ResStr(5), () => Seq.SearchAutoTuneHistories(SelectedMc, SelectedProcessStart));
            ctrlAutoTuneHistoryTable.Visible = true;

            Skin.Progress(ResStr(6), () => ctrlAutoTuneHistoryTable.Draw(SelectedMc, histories));
        }

        private void btnClmVisibleSettings_Click(object sender, EventArgs e)
        {
            ctrlAutoTuneHistoryTable.SelectVisibleClms(Seq);
        }

        private void btnClearSelectedProcess_Click(object sender, EventArgs e)
        {
            SelectedProcessStart = null;
            editor.Update(false);
        }

        /// <summary>
        /// Resource strings are looked up by this form's name and a number.
        /// </summary>
        private static string ResStr(int no) => Program.ResStr.Get(nameof(AutoTuneHistoryForm), no);

        private IContainer components;
        private LinerPanel linerPanel1;
        private PrimaryButton btnUpdate;
        private Editor editor;
        private CheckableMcSelectCtrl ctrlMcSelect;
        private Panel panel4;
        private Panel pnlProcessInfo;
        private Panel pnlSelectedProcess;
        private Panel pnlProcessStr;
        private LinerPanel linerPanel3;
        private Label lblProcessName;
        private Panel panel3;
        private Label label2;
        private Panel panel6;
        private LinerPanel linerPanel2;
        private Label lblStartDate;
        private Panel panel5;
        private Label label1;
        private Caption caption2;
        private Panel panel7;
        private KmButton btnSelectProcess;
        private KmButton btnClmVisibleSettings;
        private LinerPanel pnlNoSelectedProcess;
        private Label label4;
        private Panel panel9;
        private KmButton btnClearSelectedProcess;
        private Panel panel1;
        private AutoTuneHistoryTableCtrl ctrlAutoTuneHistoryTable;

        /// <summary>
        /// Dispose the components container created in InitializeComponent before the base cleanup.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new Container();
            ComponentResourceManager resources = new ComponentResourceManager(typeof(AutoTuneHistoryForm));
            this.linerPanel1 = new LinerPanel();
            this.btnUpdate = new PrimaryButton();
            this.editor = new Editor(this.components);
            this.ctrlMcSelect = new CheckableMcSelectCtrl();
            this.panel4 = new Panel();
            this.caption2 = new Caption();
            this.label1 = new Label();
            this.linerPanel2 = new LinerPanel();
            this.lblStartDate = new Label();
            this.panel5 = new Panel();
            this.panel6 = new Panel();
            this.pnlProcessStr = new Panel();
            this.linerPanel3 = new LinerPanel();
            this.lblProcessName = new Label();
            this.panel3 = new Panel();
            this.label2 = new Label();
            this.pnlProcessInfo = new Panel();
            this.panel7 = new Panel();
            this.btnClearSelectedProcess = new KmButton();
            this.panel1 = new Panel();
            this.btnSelectProcess = new KmButton();
            this.pnlSelectedProcess = new Panel();
            this.pnlNoSelectedProcess = new LinerPanel();
            this.label4 = new Label();
            this.panel9 = new Panel();
            this.btnClmVisibleSettings = new KmButton();
            this.ctrlAutoTuneHistoryTable = new AutoTuneHistoryTableCtrl();
            this.pnlConfig.SuspendLayout();
            this.pnlTool.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.pnlConfigTool.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.pnlProcessStr.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.pnlProcessInfo.SuspendLayout();
            this.panel7.SuspendLayout();
            this.pnlSelectedProcess.SuspendLayout();
            this.pnlNoSelectedProcess.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.BackColor = Color.Transparent;
            this.pnlConfig.Controls.Add(this.pnlProcessInfo);
            this.pnlConfig.Controls.Add(this.panel4);
            this.pnlConfig.Controls.Add(this.ctrlMcSelect);
            this.pnlConfig.Location = new Point(0, 0);
            this.pnlConfig.Padding = new Padding(3);
            this.pnlConfig.Size = new Size(280, 583);
            // 
            // pnlTool
            // 
            this.pnlTool.Controls.Add(this.btnClmVisibleSettings);
            this.pnlTool.Size = new Size(1264, 34);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.ctrlAutoTuneHistoryTable);
            this.pnlMain.Location = new Point(290, 38);
            this.pnlMain.Size = new Size(974, 643);
            // 
            // pnlConfigTool
            // 
            this.pnlConfigTool.Controls.Add(this.linerPanel1);
            this.pnlConfigTool.Size = new Size(280, 60);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new Point(0, 681);
            this.pnlBottom.Size = new Size(1264, 0);
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.btnUpdate);
            this.linerPanel1.Dock = DockStyle.Fill;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Padding = new Padding(3);
            this.linerPanel1.Size = new Size(280, 60);
            this.linerPanel1.TabIndex = 0;
            this.linerPanel1.UnderlineColor = SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // btnUpdate
            // 
            this.btnUpdate.BackColor = Color.Transparent;
            this.btnUpdate.Font = new Font("Meiryo UI", 12F, FontStyle.Regular, GraphicsUnit.Point, 128);
            this.linerPanel1.SetHorizontalDock(this.btnUpdate, LinerPanelHorizontalDock.Center);
            this.btnUpdate.Image = null;
            this.btnUpdate.Location = new Point(60, 5);
            this.btnUpdate.Name = "btnUpdate";
            this.btnUpdate.Size = new Size(160, 50);
            this.btnUpdate.TabIndex = 0;
            this.btnUpdate.Text = "||更新||";
            this.linerPanel1.SetVerticalDock(this.btnUpdate, LinerPanelVerticalDock.Center);
            this.btnUpdate.Click += new EventHandler(this.btnUpdate_Click);
            // 
            // editor
            // 
            this.editor.ConfigToCtl += new EventHandler(this.editor_ConfigToCtl);
            this.editor.CtlToConfig += new EventHandler(this.editor_CtlToConfig);
            // 
            // ctrlMcSelect
            // 
            this.ctrlMcSelect.AutoSize = true;
            this.ctrlMcSelect.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            this.ctrlMcSelect.CanMultiSelect = false;
            this.ctrlMcSelect.Dock = DockStyle.Top;
            this.ctrlMcSelect.Font = new Font("MS UI Gothic", 11.25F, FontStyle.Regular, GraphicsUnit.Point, 128);
            this.ctrlMcSelect.Location = new Point(3, 3);
            this.ctrlMcSelect.Margin = new Padding(0);
            this.ctrlMcSelect.Name = "ctrlMcSelect";
            this.ctrlMcSelect.Padding = new Padding(10, 32, 0, 0);
            this.ctrlMcSelect.SelectedUpperLimit = 1;
            this.ctrlMcSelect.Size = new Size(274, 75);
            this.ctrlMcSelect.TabIndex = 83;
            this.ctrlMcSelect.Text = "||設備||";
            this.ctrlMcSelect.TitleCheckBoxVisible = false;
            this.ctrlMcSelect.TitleChecked = true;
            this.ctrlMcSelect.CtlChange += new EventHandler<ConfigCtlChangeEventArgs>(this.ctrl_Change);
            // 
            // panel4
            // 
            this.panel4.Dock = DockStyle.Top;
            this.panel4.Location = new Point(3, 78);
            this.panel4.Name = "panel4";
            this.panel4.Size = new Size(274, 5);
            this.panel4.TabIndex = 3;
            // 
            // caption2
            // 
            this.caption2.CaptionBackColor = Color.Empty;
            this.caption2.Dock = DockStyle.Top;
            this.caption2.Location = new Point(0, 0);
            this.caption2.Name = "caption2";
            this.caption2.Size = new Size(274, 20);
            this.caption2.Style = CaptionStyle.Normal;
            this.caption2.TabIndex = 2;
            this.caption2.TabStop = false;
            this.caption2.Text = "||工程||";
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Dock = DockStyle.Top;
            this.label1.Location = new Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Size = new Size(67, 15);
            this.label1.TabIndex = 0;
            this.label1.Text = "||開始日時||";
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.lblStartDate);
            this.linerPanel2.Controls.Add(this.panel5);
            this.linerPanel2.Dock = DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new Point(0, 15);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new Size(274, 21);
            this.linerPanel2.TabIndex = 3;
            this.linerPanel2.UnderlineColor = SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // lblStartDate
            // 
            this.lblStartDate.AutoSize = true;
            this.linerPanel2.SetHorizontalDock(this.lblStartDate, LinerPanelHorizontalDock.Left);
            this.lblStartDate.Location = new Point(10, 3);
            this.lblStartDate.Name = "lblStartDate";
            this.lblStartDate.Size = new Size(23, 15);
            this.lblStartDate.TabIndex = 2;
            this.lblStartDate.Text = "**";
            this.linerPanel2.SetVerticalDock(this.lblStartDate, LinerPanelVerticalDock.Center);
            // 
            // panel5
            // 
            this.linerPanel2.SetHorizontalDock(this.panel5, LinerPanelHorizontalDock.Left);
            this.panel5.Location = new Point(0, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new Size(10, 21);
            this.panel5.TabIndex = 4;
            this.linerPanel2.SetVerticalDock(this.panel5, LinerPanelVerticalDock.Fill);
            // 
            // panel6
            // 
            this.panel6.Dock = DockStyle.Top;
            this.panel6.Location = new Point(0, 36);
            this.panel6.Name = "panel6";
            this.panel6.Size = new Size(274, 10);
            this.panel6.TabIndex = 7;
            // 
            // pnlProcessStr
            // 
            this.pnlProcessStr.AutoSize = true;
            this.pnlProcessStr.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            this.pnlProcessStr.Controls.Add(this.linerPanel3);
            this.pnlProcessStr.Controls.Add(this.label2);
            this.pnlProcessStr.Dock = DockStyle.Top;
            this.pnlProcessStr.Location = new Point(0, 46);
            this.pnlProcessStr.Name = "pnlProcessStr";
            this.pnlProcessStr.Size = new Size(274, 36);
            this.pnlProcessStr.TabIndex = 4;
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.lblProcessName);
            this.linerPanel3.Controls.Add(this.panel3);
            this.linerPanel3.Dock = DockStyle.Top;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new Point(0, 15);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new Size(274, 21);
            this.linerPanel3.TabIndex = 4;
            this.linerPanel3.UnderlineColor = SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // lblProcessName
            // 
            this.lblProcessName.AutoSize = true;
            this.linerPanel3.SetHorizontalDock(this.lblProcessName, LinerPanelHorizontalDock.Left);
            this.lblProcessName.Location = new Point(10, 3);
            this.lblProcessName.Name = "lblProcessName";
            this.lblProcessName.Size = new Size(23, 15);
            this.lblProcessName.TabIndex = 2;
            this.lblProcessName.Text = "**";
            this.linerPanel3.SetVerticalDock(this.lblProcessName, LinerPanelVerticalDock.Center);
            // 
            // panel3
            // 
            this.linerPanel3.SetHorizontalDock(this.panel3, LinerPanelHorizontalDock.Left);
            this.panel3.Location = new Point(0, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new Size(10, 21);
            this.panel3.TabIndex = 4;
            this.linerPanel3.SetVerticalDock(this.panel3, LinerPanelVerticalDock.Fill);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Dock = DockStyle.Top;
            this.label2.Location = new Point(0, 0);
            this.label2.Name = "label2";
            this.label2.Size = new Size(67, 15);
            this.label2.TabIndex = 1;
            this.label2.Text = "||工程情報||";
            // 
            // pnlProcessInfo
            // 
            this.pnlProcessInfo.AutoSize = true;
            this.pnlProcessInfo.AutoSizeMode = AutoSizeMode.GrowAndShrink;
            this.pnlProcessInfo.Controls.Add(this.panel7);
            this.pnlProcessInfo.Controls.Add(this.pnlSelectedProcess);
            this.pnlProcessInfo.Controls.Add(this.pnlNoSelectedProcess);
            this.pnlProcessInfo.Controls.Add(this.caption2);
            this.pnlProcessInfo.Dock = DockStyle.Top;
            this.pnlProcessInfo.Location = new Point(3, 83);
            this.pnlProcessInfo.Name = "pnlProcessInfo";
            this.pnlProcessInfo.Size = new Size(274, 153);
            this.pnlProcessInfo.TabIndex = 84;
            // 
            // panel7
            // 
            this.panel7.Controls.Add(this.btnClearSelectedProcess);
            this.panel7.Controls.Add(this.panel1);
            this.panel7.Controls.Add(this.btnSelectProcess);
            this.panel7.Dock = DockStyle.Top;
            this.panel7.Location = new Point(0, 123);
            this.panel7.Name = "panel7";
            this.panel7.Size = new Size(274, 30);
            this.panel7.TabIndex = 50;
            // 
            // btnClearSelectedProcess
            // 
            this.btnClearSelectedProcess.AutoSize = true;
            this.btnClearSelectedProcess.BackgroundImage = (Image)resources.GetObject("btnClearSelectedProcess.BackgroundImage");
            this.btnClearSelectedProcess.BackgroundImageLayout = ImageLayout.Stretch;
            this.btnClearSelectedProcess.BackgroundSize = 0;
            this.btnClearSelectedProcess.DisabledImage = null;
            this.btnClearSelectedProcess.Dock = DockStyle.Right;
            this.btnClearSelectedProcess.EnabledImage = null;
            this.btnClearSelectedProcess.FillColor = Color.Transparent;
            this.btnClearSelectedProcess.FillColor2 = Color.Transparent;
            this.btnClearSelectedProcess.Image = Properties.Resources.Cancel20;
            this.btnClearSelectedProcess.Location = new Point(145, 0);
            this.btnClearSelectedProcess.Name = "btnClearSelectedProcess";
            this.btnClearSelectedProcess.Size = new Size(26, 30);
            this.btnClearSelectedProcess.Style = ButtonStyle.Normal;
            this.btnClearSelectedProcess.TabIndex = 8;
            this.btnClearSelectedProcess.UseVisualStyleBackColor = true;
            this.btnClearSelectedProcess.Click += new EventHandler(this.btnClearSelectedProcess_Click);
            // 
            // panel1
            // 
            this.panel1.Dock = DockStyle.Right;
            this.panel1.Location = new Point(171, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new Size(3, 30);
            this.panel1.TabIndex = 51;
            // 
            // btnSelectProcess
            // 
            this.btnSelectProcess.AutoSize = true;
            this.btnSelectProcess.BackgroundImage = (Image)resources.GetObject("btnSelectProcess.BackgroundImage");
            this.btnSelectProcess.BackgroundImageLayout = ImageLayout.Stretch;
            this.btnSelectProcess.BackgroundSize = 0;
            this.btnSelectProcess.DisabledImage = null;
            this.btnSelectProcess.Dock = DockStyle.Right;
            this.btnSelectProcess.EnabledImage = null;
            this.btnSelectProcess.FillColor = Color.Transparent;
            this.btnSelectProcess.FillColor2 = Color.Transparent;
            this.btnSelectProcess.Location = new Point(174, 0);
            this.btnSelectProcess.Name = "btnSelectProcess";
            this.btnSelectProcess.Size = new Size(100, 30);
            this.btnSelectProcess.Style = ButtonStyle.Normal;
            this.btnSelectProcess.TabIndex = 8;
            this.btnSelectProcess.Text = "||選択||";
            this.btnSelectProcess.UseVisualStyleBackColor = true;
            this.btnSelectProcess.Click += new EventHandler(this.btnSelectProcess_Click);
            // 
            // pnlSelectedProcess
            // 
            this.pnlSelectedProcess.AutoSize = true;
            this.pnlSelectedProcess.Controls.Add(this.pnlProcessStr);
            this.pnlSelectedProcess.Controls.Add(this.panel6);
            this.pnlSelectedProcess.Controls.Add(this.linerPanel2);
            this.pnlSelectedProcess.Controls.Add(this.label1);
            this.pnlSelectedProcess.Dock = DockStyle.Top;
            this.pnlSelectedProcess.Location = new Point(0, 41);
            this.pnlSelectedProcess.Name = "pnlSelectedProcess";
            this.pnlSelectedProcess.Size = new Size(274, 82);
            this.pnlSelectedProcess.TabIndex = 5;
            // 
            // pnlNoSelectedProcess
            // 
            this.pnlNoSelectedProcess.Controls.Add(this.label4);
            this.pnlNoSelectedProcess.Controls.Add(this.panel9);
            this.pnlNoSelectedProcess.Dock = DockStyle.Top;
            this.pnlNoSelectedProcess.Header.FontSize = 0F;
            this.pnlNoSelectedProcess.Header.ForeColor = SystemColors.ControlText;
            this.pnlNoSelectedProcess.Header.Padding = new Padding(0, 0, 4, 0);
            this.pnlNoSelectedProcess.Header.Text = "";
            this.pnlNoSelectedProcess.Header.TextAlign = ContentAlignment.MiddleLeft;
            this.pnlNoSelectedProcess.Header.Visible = false;
            this.pnlNoSelectedProcess.Header.Width = 150;
            this.pnlNoSelectedProcess.Location = new Point(0, 20);
            this.pnlNoSelectedProcess.Name = "pnlNoSelectedProcess";
            this.pnlNoSelectedProcess.Size = new Size(274, 21);
            this.pnlNoSelectedProcess.TabIndex = 9;
            this.pnlNoSelectedProcess.UnderlineColor = SystemColors.ControlDark;
            this.pnlNoSelectedProcess.UnderlineVisible = false;
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.pnlNoSelectedProcess.SetHorizontalDock(this.label4, LinerPanelHorizontalDock.Left);
            this.label4.Location = new Point(10, 3);
            this.label4.Name = "label4";
            this.label4.Size = new Size(31, 15);
            this.label4.TabIndex = 2;
            this.label4.Text = "||なし||";
            this.pnlNoSelectedProcess.SetVerticalDock(this.label4, LinerPanelVerticalDock.Center);
            // 
            // panel9
            // 
            this.pnlNoSelectedProcess.SetHorizontalDock(this.panel9, LinerPanelHorizontalDock.Left);
            this.panel9.Location = new Point(0, 0);
            this.panel9.Name = "panel9";
            this.panel9.Size = new Size(10, 21);
            this.panel9.TabIndex = 4;
            this.pnlNoSelectedProcess.SetVerticalDock(this.panel9, LinerPanelVerticalDock.Fill);
            // 
            // btnClmVisibleSettings
            // 
            this.btnClmVisibleSettings.AutoSize = true;
            this.btnClmVisibleSettings.BackgroundImage = (Image)resources.GetObject("btnClmVisibleSettings.BackgroundImage");
            this.btnClmVisibleSettings.BackgroundImageLayout = ImageLayout.Stretch;
            this.btnClmVisibleSettings.BackgroundSize = 0;
            this.btnClmVisibleSettings.DisabledImage = null;
            this.btnClmVisibleSettings.Dock = DockStyle.Left;
            this.btnClmVisibleSettings.EnabledImage = null;
            this.btnClmVisibleSettings.FillColor = Color.Transparent;
            this.btnClmVisibleSettings.FillColor2 = Color.Transparent;
            this.btnClmVisibleSettings.Location = new Point(2, 2);
            this.btnClmVisibleSettings.Name = "btnClmVisibleSettings";
            this.btnClmVisibleSettings.Size = new Size(99, 30);
            this.btnClmVisibleSettings.Style = ButtonStyle.Normal;
            this.btnClmVisibleSettings.TabIndex = 9;
            this.btnClmVisibleSettings.Text = "||列表示設定||";
            this.btnClmVisibleSettings.UseVisualStyleBackColor = true;
            this.btnClmVisibleSettings.Click += new EventHandler(this.btnClmVisibleSettings_Click);
            // 
            // ctrlAutoTuneHistoryTable
            // 
            this.ctrlAutoTuneHistoryTable.Dock = DockStyle.Fill;
            this.ctrlAutoTuneHistoryTable.Location = new Point(0, 0);
            this.ctrlAutoTuneHistoryTable.Margin = new Padding(21, 12, 21, 12);
            this.ctrlAutoTuneHistoryTable.Name = "ctrlAutoTuneHistoryTable";
            this.ctrlAutoTuneHistoryTable.Size = new Size(974, 643);
            this.ctrlAutoTuneHistoryTable.TabIndex = 0;
            // 
            // AutoTuneHistoryForm
            // 
            this.AutoScaleMode = AutoScaleMode.None;
            this.ClientSize = new Size(1264, 681);
            this.ConfigPanelWidth = 280;
            this.ConfigTitleVisible = false;
            this.Icon = (Icon)resources.GetObject("$this.Icon");
            this.Name = "AutoTuneHistoryForm";
            this.ShowIcon = false;
            this.Text = "||振幅自動調整履歴||";
            this.Load += new EventHandler(this.AutoTuneHistoryForm_Load);
            this.Shown += new EventHandler(this.AutoTuneHistoryForm_Shown);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.pnlTool.ResumeLayout(false);
            this.pnlTool.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.pnlConfigTool.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.pnlProcessStr.ResumeLayout(false);
            this.pnlProcessStr.PerformLayout();
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel3.PerformLayout();
            this.pnlProcessInfo.ResumeLayout(false);
            this.pnlProcessInfo.PerformLayout();
            this.panel7.ResumeLayout(false);
            this.panel7.PerformLayout();
            this.pnlSelectedProcess.ResumeLayout(false);
            this.pnlSelectedProcess.PerformLayout();
            this.pnlNoSelectedProcess.ResumeLayout(false);
            this.pnlNoSelectedProcess.PerformLayout();
            this.ResumeLayout(false);
        }
    }
}
