/*
 * Edits the normalization settings kept in Seq.CommonConfig on one learning-wizard page: the
 * manual/automatic mode, an optional zero-correction type, one data pattern per column and one
 * min/max pair per column. The Flow property builds an EditorFlow that binds these controls to the
 * config. One step fills both grids from the config, and another writes the grid cells back. Every
 * control event handler calls OnCtlChange. The CSV button instead writes straight into the config
 * and then calls OnCtlChange(false). Before the page navigates away, a LearningSeq has its split
 * items refreshed.
 */
using Ralvero.Common.Data;
using Ralvero.Common.UI;
using EvlaTix.KMLib;
using EvlaTix.KMLib.Controls;
using GalleVio.Ai;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;


namespace EvlaTix.AbnormalDetectionAiPlugin.Pages
{
    internal class NormalizationParamPage : CommonLearningPageBase
    {
        private System.ComponentModel.IContainer components = null;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Panel panel5;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private System.Windows.Forms.PrintPreviewDialog printPreviewDialog1;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label label3;
        private Ralvero.Common.UI.LinerPanel linerPanel4;
        private System.Windows.Forms.Panel panel7;
        private EvlaTix.KMLib.Controls.KmDataGridView dataPatternGrid;
        private System.Windows.Forms.DataGridViewTextBoxColumn colName;
        private System.Windows.Forms.DataGridViewComboBoxColumn colPattern;
        private System.Windows.Forms.Label label4;
        private Ralvero.Common.UI.LinerPanel linerPanel2;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.Panel pnlDataPattern;
        private Ralvero.Common.UI.PanelEx panelEx1;
        private Ralvero.Common.UI.BoolBox blnNormalizationManualMode;
        private System.Windows.Forms.Panel pnlParam;
        private EvlaTix.KMLib.Controls.KmDataGridView dgvParam;
        private Ralvero.Common.UI.PanelEx panelEx3;
        private EvlaTix.KMLib.Controls.KmButton btnFileRead;
        private System.Windows.Forms.Label label6;
        private Ralvero.Common.UI.PanelEx panelEx4;
        private System.Windows.Forms.DataGridViewTextBoxColumn colParamName;
        private System.Windows.Forms.DataGridViewTextBoxColumn colParamMin;
        private System.Windows.Forms.DataGridViewTextBoxColumn colParamMax;
        private Ralvero.Common.UI.LinerPanel linerPanel3;
        private System.Windows.Forms.Label label7;
        private System.Windows.Forms.Label label8;
        private Ralvero.Common.UI.BoolBox blnDataPatternAuto;
        private System.Windows.Forms.Panel pnlDataPatternAuto;
        private Ralvero.Common.UI.PanelEx panelEx2;
        private System.Windows.Forms.Panel pnlZeroCorrectionType;
        private Ralvero.Common.UI.PanelEx panelEx5;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.Label label11;
        private Ralvero.Common.UI.LinerPanel linerPanel5;
        private EvlaTix.KMLib.Controls.KmRadioButton rdoZeroCorrectionTypeMax;
        private EvlaTix.KMLib.Controls.KmRadioButton rdoZeroCorrectionTypeMin;
        private EvlaTix.KMLib.Controls.KmRadioButton rdoZeroCorrectionTypeNone;

        /// <summary>
        /// Gui.Init runs after InitializeComponent, once every control exists. The text set by the
        /// designer is then replaced with resource strings looked up by number.
        /// </summary>
        public NormalizationParamPage() : base()
        {
            InitializeComponent();

            KMLib.Controls.Gui.Init(this);

            this.label2.Text = ResStr(1);
            this.label3.Text = ResStr(4);
            this.blnNormalizationManualMode.TrueText = ResStr(5);
            this.blnNormalizationManualMode.FalseText = ResStr(7);
            this.label1.Text = ResStr(6);
            this.colName.HeaderText = ResStr(8);
            this.colPattern.HeaderText = ResStr(9);
            this.colParamName.HeaderText = ResStr(10);
            this.colParamMin.HeaderText = ResStr(11);
            this.colParamMax.HeaderText = ResStr(12);
            this.btnFileRead.Text = ResStr(13);
            this.label6.Text = ResStr(14);
            this.label7.Text = ResStr(15);
            this.label8.Text = ResStr(16);
            this.blnDataPatternAuto.FalseText = ResStr(17);
            this.blnDataPatternAuto.TrueText = ResStr(18);
            this.label5.Text = ResStr(19);
            this.label4.Text = ResStr(20);
            this.label11.Text = ResStr(21);
        }
        public override bool CanUsePrevButton => true;
        public override bool CanUseNextButton => true;
        /// <summary>
        /// OnCtlChange runs before NavigateNext, so an edit that no validation event has committed
        /// yet still reaches the config first.
        /// </summary>
        public override void GoForward()
        {
            this.OnCtlChange();
            this.NavigateNext();
        }

        /// <summary>
        /// Only a LearningSeq has its split items refreshed; any other ICommonLearningSeq is
        /// skipped. The call is not awaited, so navigation does not wait for it.
        /// </summary>
        protected override void OnNavigatingInner()
        {
            if (this.Seq is LearningSeq lSeq)
            {
                lSeq.Result.RefreshSplitItemsAsync(lSeq);
            }
        }

        /// <summary>
        /// A new EditorFlow is built on every get, and its steps are added in order. The
        /// zero-correction steps exist only when Seq is a LearningSeq.
        /// </summary>
        protected override Ralvero.Common.UI.EditorFlow<ICommonLearningSeq> Flow
        {
            get
            {
                var flow = new EditorFlow<ICommonLearningSeq>(this.Seq);

                flow.Add(blnNormalizationManualMode, x => x.CommonConfig.NormalizationManualMode);

                LearningSeq lSeq = this.Seq as LearningSeq;

                // The panel stays hidden when Seq is not a LearningSeq or when its config does not
                // support zero correction.
                flow.Add(() => this.pnlZeroCorrectionType.Visible = lSeq?.Config.ZeroCorrectionTypeSupport ?? false);

                if (lSeq != null)
                {
                    flow.Add(
                        () => this.rdoZeroCorrectionTypeNone.Text =
                            ZeroCorrectionType.None.Name());
                    flow.Add(
                        () => this.rdoZeroCorrectionTypeMin.Text =
                            ZeroCorrectionType.Min.Name());
                    flow.Add(
                        () => this.rdoZeroCorrectionTypeMax.Text =
                            ZeroCorrectionType.Max.Name());

                    // All three radios bind to the same config property. The third argument is the
                    // value that radio stands for, so exactly one radio matches the stored type.
                    flow.Add(
                        this.rdoZeroCorrectionTypeNone,
                        _ => lSeq.Config.ZeroCorrectionType,
                        ZeroCorrectionType.None);
                    flow.Add(
                        this.rdoZeroCorrectionTypeMin,
                        _ => lSeq.Config.ZeroCorrectionType,
                        ZeroCorrectionType.Min);
                    flow.Add(
                        this.rdoZeroCorrectionTypeMax,
                        _ => lSeq.Config.ZeroCorrectionType,
                        ZeroCorrectionType.Max);
                }


                // The data-pattern section is shown only in automatic normalization mode, the
                // opposite of pnlParam below.
                flow.Add(() =>
                {
                    pnlDataPattern.Visible = !Seq.CommonConfig.NormalizationManualMode;
                });
                flow.Add(blnDataPatternAuto, x => x.CommonConfig.DataPatternAuto);

                // Each grid gets one row per configured column, and a row's Index is the index
                // into the config lists. The combo items are rebuilt on every pass. A row with no
                // stored pattern gets ValueOrDefault's default.
                flow.AddConfigToCtl(() =>
                {
                    dataPatternGrid.Visible = !Seq.CommonConfig.DataPatternAuto;
                    dataPatternGrid.RowCount = Seq.CommonConfig.ColCount;

                    foreach (DataGridViewRow row in dataPatternGrid.Rows.ToList())
                    {
                        row.Cell(this.colName).Value = Seq.GetColName(row.Index);

                        row.Cell(this.colPattern).AsCombo().Items.Set(
                            LearningDataPatternMixIn.GetAll(),
                            x => x.Name());

                        row.Cell(this.colPattern).AsCombo()
                            .SelectItem(this.Seq.CommonConfig.DataPatterns.ValueOrDefault(row.Index));
                    }
                    dataPatternGrid.ResizeAutoHeight(300);


                    pnlParam.Visible = Seq.CommonConfig.NormalizationManualMode;
                    dgvParam.RowCount = Seq.CommonConfig.ColCount;

                    foreach (DataGridViewRow row in dgvParam.Rows.ToList())
                    {
                        row.Cell(this.colParamName).Value = Seq.GetColName(row.Index);

                        // A column with no stored param shows the values of a new
                        // NormalizationParam.
                        var param = this.Seq.CommonConfig.NormalizationParams.ValueOrDefault(row.Index) ??
                                    new NormalizationParam();

                        row.Cell(this.colParamMin).Value = param.Min;
                        row.Cell(this.colParamMax).Value = param.Max;
                    }

                    this.dgvParam.ResizeAutoHeight(300);

                });

                // Any stored NormalizationParamFile is cleared whenever the controls are written
                // back, so the grid values replace it.
                flow.AddCtlToConfig(() =>
                {
                    Seq.CommonConfig.NormalizationParamFile = null;

                    foreach (DataGridViewRow row in dataPatternGrid.Rows.ToList())
                    {
                        Seq.CommonConfig.DataPatterns.TrySet(
                            row.Index,
                            row.Cell(this.colPattern).AsCombo().SelectedItem<LearningDataPattern>());
                    }

                    foreach (DataGridViewRow row in dgvParam.Rows.ToList())
                    {
                        // An empty or unreadable cell is read as 0.0. Validate runs on each param
                        // before it is stored.
                        NormalizationParam param = new NormalizationParam(
                       row.Cell(this.colParamMin).GetValue(0.0),
                       row.Cell(this.colParamMax).GetValue(0.0));
                        param.Validate();
                        // If TrySet fails for an index, the param is appended instead. Rows run in
                        // index order, so appends land at the row's index. For example, with 2
                        // stored params and 4 rows, rows 0 and 1 overwrite their entries, and rows
                        // 2 and 3 are appended as entries 2 and 3.
                        if (!this.Seq.CommonConfig.NormalizationParams.TrySet(
                            row.Index,
                           param)) { this.Seq.CommonConfig.NormalizationParams.Add(param); }
                    }
                });

                return flow;
            }
        }
        /// <summary>
        /// Handles ValueChanged on both BoolBoxes and CheckedChanged on the three radios.
        /// dataPatternGrid reports through Validated, which fires for the whole control, while
        /// dgvParam reports per cell through CellValidated.
        /// </summary>
        private void ctl_ValueChanged(object sender, EventArgs e)
        {
            this.OnCtlChange();
        }

        private void dataPatternGrid_Validated(object sender, EventArgs e)
        {
            this.OnCtlChange();
        }

        /// <summary>
        /// Strings are keyed by this class's name, so renaming the class changes every lookup.
        /// </summary>
        private static string ResStr(int no)
        {
            return ViewerPlugin.ResStr.Get(nameof(NormalizationParamPage), no);
        }

        /// <summary>
        /// The dialog starts at NormalizationParam.csv in the viewer's document folder. Its result
        /// goes through IfNullThenCancel before it is read.
        /// </summary>
        private void btnFileRead_Click(object sender, EventArgs e)
        {
            FileInfo file =
                ViewerPluginBase.Program.Viewer.DocPath
                    .ToDir().GetFile("NormalizationParam.csv");

            file = file.SelectReadFile(this, "csv").IfNullThenCancel();

            Csv csv = new Csv();
            csv.Read(file);
            // Record 0 of the CSV supplies Max and record 1 supplies Min, both by column index.
            // For example, records "10,20" and "0,-5" give column 0 Min 0 and Max 10, and column 1
            // Min -5 and Max 20. A missing record leaves that bound unchanged.
            var yList = csv.ValueOrDefault(0);
            if (yList != null)
            {
                foreach (var i in yList.Indexes())
                {
                    var param = this.Seq.CommonConfig.NormalizationParams.ValueOrDefault(i) ?? new NormalizationParam();
                    param.Max = yList[i].ToDbl();
                    if (!this.Seq.CommonConfig.NormalizationParams.TrySet(i, param)) { this.Seq.CommonConfig.NormalizationParams.Add(param); }
                }
            }

            var zList = csv.ValueOrDefault(1);
            if (zList != null)
            {
                foreach (var i in zList.Indexes())
                {
                    var param = this.Seq.CommonConfig.NormalizationParams.ValueOrDefault(i) ?? new NormalizationParam();
                    param.Min = zList[i].ToDbl();
                    if (!this.Seq.CommonConfig.NormalizationParams.TrySet(i, param)) { this.Seq.CommonConfig.NormalizationParams.Add(param); }
                }
            }
            // The file writes to the config, not to the grid cells. OnCtlChange is then called
            // with false.
            this.OnCtlChange(false);
        }

        private void dgvParam_CellValidated(object sender, DataGridViewCellEventArgs e)
        {
            this.OnCtlChange();
        }

        /// <summary>
        /// Disposes components when it has been set, then lets the base class dispose the rest.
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
        /// Children docked to Top are stacked with the last one added at the top. In panel7 that
        /// order gives label4, the mode box, linerPanel2 and so on, down to pnlParam. Changing the
        /// order of the Controls.Add calls changes the layout. The "***" radio texts are replaced
        /// by the Flow.
        /// </summary>
        private void InitializeComponent()
        {
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(NormalizationParamPage));
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle2 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption2 = new Ralvero.Common.UI.DataGridViewSortOption();
            this.panel1 = new System.Windows.Forms.Panel();
            this.panel3 = new System.Windows.Forms.Panel();
            this.label2 = new System.Windows.Forms.Label();
            this.panel5 = new System.Windows.Forms.Panel();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.label3 = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.printPreviewDialog1 = new System.Windows.Forms.PrintPreviewDialog();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.panel7 = new System.Windows.Forms.Panel();
            this.pnlParam = new System.Windows.Forms.Panel();
            this.dgvParam = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.colParamName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colParamMin = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colParamMax = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.panelEx3 = new Ralvero.Common.UI.PanelEx();
            this.btnFileRead = new EvlaTix.KMLib.Controls.KmButton();
            this.label6 = new System.Windows.Forms.Label();
            this.panelEx4 = new Ralvero.Common.UI.PanelEx();
            this.pnlDataPattern = new System.Windows.Forms.Panel();
            this.dataPatternGrid = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.colName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colPattern = new System.Windows.Forms.DataGridViewComboBoxColumn();
            this.pnlDataPatternAuto = new System.Windows.Forms.Panel();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.label7 = new System.Windows.Forms.Label();
            this.label8 = new System.Windows.Forms.Label();
            this.blnDataPatternAuto = new Ralvero.Common.UI.BoolBox();
            this.label5 = new System.Windows.Forms.Label();
            this.panelEx1 = new Ralvero.Common.UI.PanelEx();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.blnNormalizationManualMode = new Ralvero.Common.UI.BoolBox();
            this.label4 = new System.Windows.Forms.Label();
            this.panelEx2 = new Ralvero.Common.UI.PanelEx();
            this.pnlZeroCorrectionType = new System.Windows.Forms.Panel();
            this.panelEx5 = new Ralvero.Common.UI.PanelEx();
            this.panel4 = new System.Windows.Forms.Panel();
            this.label11 = new System.Windows.Forms.Label();
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.rdoZeroCorrectionTypeNone = new EvlaTix.KMLib.Controls.KmRadioButton();
            this.rdoZeroCorrectionTypeMin = new EvlaTix.KMLib.Controls.KmRadioButton();
            this.rdoZeroCorrectionTypeMax = new EvlaTix.KMLib.Controls.KmRadioButton();
            this.pnlMain.SuspendLayout();
            this.panel1.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.panel7.SuspendLayout();
            this.pnlParam.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvParam)).BeginInit();
            this.panelEx3.SuspendLayout();
            this.pnlDataPattern.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dataPatternGrid)).BeginInit();
            this.pnlDataPatternAuto.SuspendLayout();
            this.linerPanel3.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.pnlZeroCorrectionType.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.linerPanel4);
            this.pnlMain.Controls.Add(this.linerPanel1);
            this.pnlMain.Size = new System.Drawing.Size(1200, 1000);
            this.pnlMain.TabIndex = 1;
            // 
            // panel1
            // 
            this.panel1.AutoSize = true;
            this.panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel1.Controls.Add(this.panel3);
            this.panel1.Controls.Add(this.label2);
            this.panel1.Controls.Add(this.panel5);
            this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.panel1.Location = new System.Drawing.Point(300, 0);
            this.panel1.MaximumSize = new System.Drawing.Size(600, 0);
            this.panel1.MinimumSize = new System.Drawing.Size(600, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(600, 73);
            this.panel1.TabIndex = 0;
            this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // panel3
            // 
            this.panel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel3.Location = new System.Drawing.Point(0, 50);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(600, 20);
            this.panel3.TabIndex = 4;
            // 
            // label2
            // 
            this.label2.Dock = System.Windows.Forms.DockStyle.Top;
            this.label2.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label2.Location = new System.Drawing.Point(0, 20);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(600, 30);
            this.label2.TabIndex = 3;
            this.label2.Text = "||正規化パラメータを選択してください。||";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // panel5
            // 
            this.panel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel5.Location = new System.Drawing.Point(0, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(600, 20);
            this.panel5.TabIndex = 9;
            // 
            // linerPanel1
            // 
            this.linerPanel1.AutoSize = true;
            this.linerPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.linerPanel1.Controls.Add(this.panel1);
            this.linerPanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel1.Location = new System.Drawing.Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(1200, 73);
            this.linerPanel1.TabIndex = 2;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // label3
            // 
            this.label3.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.label3, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.label3.Location = new System.Drawing.Point(400, 0);
            this.label3.Name = "label3";
            this.label3.Padding = new System.Windows.Forms.Padding(20, 0, 20, 0);
            this.label3.Size = new System.Drawing.Size(400, 50);
            this.label3.TabIndex = 3;
            this.label3.Text = "||CSVファイル内に手動で最大値を定義します。||";
            this.linerPanel2.SetVerticalDock(this.label3, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label1
            // 
            this.label1.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel2.SetHorizontalDock(this.label1, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.label1.Location = new System.Drawing.Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Padding = new System.Windows.Forms.Padding(20, 0, 20, 0);
            this.label1.Size = new System.Drawing.Size(400, 50);
            this.label1.TabIndex = 2;
            this.label1.Text = "||データの最大値を使い、自動的に正規化します。||";
            this.linerPanel2.SetVerticalDock(this.label1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // printPreviewDialog1
            // 
            this.printPreviewDialog1.AutoScrollMargin = new System.Drawing.Size(0, 0);
            this.printPreviewDialog1.AutoScrollMinSize = new System.Drawing.Size(0, 0);
            this.printPreviewDialog1.ClientSize = new System.Drawing.Size(400, 300);
            this.printPreviewDialog1.Enabled = true;
            this.printPreviewDialog1.Icon = ((System.Drawing.Icon)(resources.GetObject("printPreviewDialog1.Icon")));
            this.printPreviewDialog1.Name = "printPreviewDialog1";
            this.printPreviewDialog1.Visible = false;
            // 
            // linerPanel4
            // 
            this.linerPanel4.Controls.Add(this.panel7);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(0, 73);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(1200, 927);
            this.linerPanel4.TabIndex = 4;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // panel7
            // 
            this.panel7.AutoScroll = true;
            this.panel7.Controls.Add(this.pnlParam);
            this.panel7.Controls.Add(this.pnlDataPattern);
            this.panel7.Controls.Add(this.pnlZeroCorrectionType);
            this.panel7.Controls.Add(this.panelEx1);
            this.panel7.Controls.Add(this.linerPanel2);
            this.panel7.Controls.Add(this.blnNormalizationManualMode);
            this.panel7.Controls.Add(this.label4);
            this.linerPanel4.SetHorizontalDock(this.panel7, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.panel7.Location = new System.Drawing.Point(200, 0);
            this.panel7.Name = "panel7";
            this.panel7.Size = new System.Drawing.Size(800, 927);
            this.panel7.TabIndex = 1;
            this.linerPanel4.SetVerticalDock(this.panel7, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // pnlParam
            // 
            this.pnlParam.AutoSize = true;
            this.pnlParam.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlParam.Controls.Add(this.panelEx2);
            this.pnlParam.Controls.Add(this.dgvParam);
            this.pnlParam.Controls.Add(this.panelEx3);
            this.pnlParam.Controls.Add(this.label6);
            this.pnlParam.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlParam.Location = new System.Drawing.Point(0, 548);
            this.pnlParam.Name = "pnlParam";
            this.pnlParam.Size = new System.Drawing.Size(800, 236);
            this.pnlParam.TabIndex = 17;
            // 
            // dgvParam
            // 
            this.dgvParam.AllowUserToAddRows = false;
            this.dgvParam.AllowUserToDeleteRows = false;
            this.dgvParam.AllowUserToResizeColumns = false;
            this.dgvParam.AllowUserToResizeRows = false;
            this.dgvParam.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvParam.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvParam.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvParam.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colParamName,
            this.colParamMin,
            this.colParamMax});
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dgvParam.DefaultCellStyle = dataGridViewCellStyle1;
            this.dgvParam.Dock = System.Windows.Forms.DockStyle.Top;
            this.dgvParam.DoubleBuffered = true;
            this.dgvParam.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter;
            this.dgvParam.HideSelection = false;
            this.dgvParam.Location = new System.Drawing.Point(0, 46);
            dataGridViewMouseOverCellStyle1.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle1.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.None;
            this.dgvParam.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgvParam.Name = "dgvParam";
            this.dgvParam.ReadOnlyCellSkip = false;
            this.dgvParam.RowHeadersVisible = false;
            this.dgvParam.RowTemplate.Height = 30;
            this.dgvParam.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.dgvParam.ShowCellErrors = false;
            this.dgvParam.ShowCellToolTips = false;
            this.dgvParam.ShowEditingIcon = false;
            this.dgvParam.ShowRowErrors = false;
            this.dgvParam.Size = new System.Drawing.Size(800, 150);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgvParam.SortOption = dataGridViewSortOption1;
            this.dgvParam.TabIndex = 7;
            this.dgvParam.UseEditMenu = false;
            this.dgvParam.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Simple;
            this.dgvParam.CellValidated += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvParam_CellValidated);
            // 
            // colParamName
            // 
            this.colParamName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colParamName.HeaderText = "||データ項目||";
            this.colParamName.Name = "colParamName";
            this.colParamName.ReadOnly = true;
            this.colParamName.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colParamName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // colParamMin
            // 
            this.colParamMin.HeaderText = "||最小値||";
            this.colParamMin.Name = "colParamMin";
            this.colParamMin.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colParamMin.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.colParamMin.Width = 200;
            // 
            // colParamMax
            // 
            this.colParamMax.HeaderText = "||最大値||";
            this.colParamMax.Name = "colParamMax";
            this.colParamMax.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colParamMax.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.colParamMax.Width = 200;
            // 
            // panelEx3
            // 
            this.panelEx3.AutoScrollControlIntoView = true;
            this.panelEx3.BackColor = System.Drawing.Color.Transparent;
            this.panelEx3.BorderColor = System.Drawing.Color.Black;
            this.panelEx3.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx3.BorderWidth = 0;
            this.panelEx3.Controls.Add(this.btnFileRead);
            this.panelEx3.Curvature = 0;
            this.panelEx3.Cutting = 0;
            this.panelEx3.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx3.FillColor = System.Drawing.Color.Transparent;
            this.panelEx3.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx3.FillColor2Position = 0.5F;
            this.panelEx3.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx3.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx3.Location = new System.Drawing.Point(0, 16);
            this.panelEx3.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx3.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx3.MouseWheelEnabled = true;
            this.panelEx3.Name = "panelEx3";
            this.panelEx3.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx3.SeparatorWidth = 1;
            this.panelEx3.ShowHSeparator = false;
            this.panelEx3.ShowVSeparator = false;
            this.panelEx3.Size = new System.Drawing.Size(800, 30);
            this.panelEx3.TabIndex = 16;
            this.panelEx3.UseCurvatureLeftBottom = true;
            this.panelEx3.UseCurvatureLeftTop = true;
            this.panelEx3.UseCurvatureRightBottom = true;
            this.panelEx3.UseCurvatureRightTop = true;
            this.panelEx3.UseCuttingLeftBottom = true;
            this.panelEx3.UseCuttingLeftTop = true;
            this.panelEx3.UseCuttingRightBottom = true;
            this.panelEx3.UseCuttingRightTop = true;
            // 
            // btnFileRead
            // 
            this.btnFileRead.AutoSize = true;
            this.btnFileRead.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.btnFileRead.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnFileRead.BackgroundImage")));
            this.btnFileRead.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnFileRead.BackgroundSize = 0;
            this.btnFileRead.DisabledImage = null;
            this.btnFileRead.Dock = System.Windows.Forms.DockStyle.Right;
            this.btnFileRead.EnabledImage = null;
            this.btnFileRead.FillColor = System.Drawing.Color.Transparent;
            this.btnFileRead.FillColor2 = System.Drawing.Color.Transparent;
            this.btnFileRead.Location = new System.Drawing.Point(597, 0);
            this.btnFileRead.Name = "btnFileRead";
            this.btnFileRead.Size = new System.Drawing.Size(203, 30);
            this.btnFileRead.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnFileRead.TabIndex = 0;
            this.btnFileRead.Text = "||正規化パラメータCSV読込||";
            this.btnFileRead.UseVisualStyleBackColor = true;
            this.btnFileRead.Click += new System.EventHandler(this.btnFileRead_Click);
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Dock = System.Windows.Forms.DockStyle.Top;
            this.label6.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label6.Location = new System.Drawing.Point(0, 0);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(130, 16);
            this.label6.TabIndex = 10;
            this.label6.Text = "||正規化パラメータ||";
            // 
            // panelEx4
            // 
            this.panelEx4.AutoScrollControlIntoView = true;
            this.panelEx4.BackColor = System.Drawing.Color.Transparent;
            this.panelEx4.BorderColor = System.Drawing.Color.Black;
            this.panelEx4.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx4.BorderWidth = 0;
            this.panelEx4.Curvature = 0;
            this.panelEx4.Cutting = 0;
            this.panelEx4.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx4.FillColor = System.Drawing.Color.Transparent;
            this.panelEx4.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx4.FillColor2Position = 0.5F;
            this.panelEx4.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx4.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx4.Location = new System.Drawing.Point(0, 256);
            this.panelEx4.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx4.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx4.MouseWheelEnabled = true;
            this.panelEx4.Name = "panelEx4";
            this.panelEx4.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx4.SeparatorWidth = 1;
            this.panelEx4.ShowHSeparator = true;
            this.panelEx4.ShowVSeparator = false;
            this.panelEx4.Size = new System.Drawing.Size(800, 40);
            this.panelEx4.TabIndex = 15;
            this.panelEx4.UseCurvatureLeftBottom = true;
            this.panelEx4.UseCurvatureLeftTop = true;
            this.panelEx4.UseCurvatureRightBottom = true;
            this.panelEx4.UseCurvatureRightTop = true;
            this.panelEx4.UseCuttingLeftBottom = true;
            this.panelEx4.UseCuttingLeftTop = true;
            this.panelEx4.UseCuttingRightBottom = true;
            this.panelEx4.UseCuttingRightTop = true;
            // 
            // pnlDataPattern
            // 
            this.pnlDataPattern.AutoSize = true;
            this.pnlDataPattern.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlDataPattern.Controls.Add(this.panelEx4);
            this.pnlDataPattern.Controls.Add(this.dataPatternGrid);
            this.pnlDataPattern.Controls.Add(this.pnlDataPatternAuto);
            this.pnlDataPattern.Controls.Add(this.label5);
            this.pnlDataPattern.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlDataPattern.Location = new System.Drawing.Point(0, 252);
            this.pnlDataPattern.Name = "pnlDataPattern";
            this.pnlDataPattern.Size = new System.Drawing.Size(800, 296);
            this.pnlDataPattern.TabIndex = 11;
            // 
            // dataPatternGrid
            // 
            this.dataPatternGrid.AllowUserToAddRows = false;
            this.dataPatternGrid.AllowUserToDeleteRows = false;
            this.dataPatternGrid.AllowUserToResizeColumns = false;
            this.dataPatternGrid.AllowUserToResizeRows = false;
            this.dataPatternGrid.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dataPatternGrid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dataPatternGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dataPatternGrid.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colName,
            this.colPattern});
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle2.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            dataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dataPatternGrid.DefaultCellStyle = dataGridViewCellStyle2;
            this.dataPatternGrid.Dock = System.Windows.Forms.DockStyle.Top;
            this.dataPatternGrid.DoubleBuffered = true;
            this.dataPatternGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter;
            this.dataPatternGrid.HideSelection = false;
            this.dataPatternGrid.Location = new System.Drawing.Point(0, 106);
            dataGridViewMouseOverCellStyle2.BackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.ColumnFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.ForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.RowFrozenIgnore = false;
            dataGridViewMouseOverCellStyle2.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewMouseOverCellStyle2.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.None;
            this.dataPatternGrid.MouseOverCellStyle = dataGridViewMouseOverCellStyle2;
            this.dataPatternGrid.Name = "dataPatternGrid";
            this.dataPatternGrid.ReadOnlyCellSkip = false;
            this.dataPatternGrid.RowHeadersVisible = false;
            this.dataPatternGrid.RowTemplate.Height = 30;
            this.dataPatternGrid.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.dataPatternGrid.ShowCellErrors = false;
            this.dataPatternGrid.ShowCellToolTips = false;
            this.dataPatternGrid.ShowEditingIcon = false;
            this.dataPatternGrid.ShowRowErrors = false;
            this.dataPatternGrid.Size = new System.Drawing.Size(800, 150);
            dataGridViewSortOption2.ValueEmptyIsLast = false;
            this.dataPatternGrid.SortOption = dataGridViewSortOption2;
            this.dataPatternGrid.TabIndex = 7;
            this.dataPatternGrid.UseEditMenu = false;
            this.dataPatternGrid.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Simple;
            this.dataPatternGrid.Validated += new System.EventHandler(this.dataPatternGrid_Validated);
            // 
            // colName
            // 
            this.colName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colName.HeaderText = "||データ項目||";
            this.colName.Name = "colName";
            this.colName.ReadOnly = true;
            this.colName.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // colPattern
            // 
            this.colPattern.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colPattern.HeaderText = "||データの傾向||";
            this.colPattern.Name = "colPattern";
            this.colPattern.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            // 
            // pnlDataPatternAuto
            // 
            this.pnlDataPatternAuto.AutoSize = true;
            this.pnlDataPatternAuto.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlDataPatternAuto.Controls.Add(this.linerPanel3);
            this.pnlDataPatternAuto.Controls.Add(this.blnDataPatternAuto);
            this.pnlDataPatternAuto.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlDataPatternAuto.Location = new System.Drawing.Point(0, 16);
            this.pnlDataPatternAuto.Name = "pnlDataPatternAuto";
            this.pnlDataPatternAuto.Size = new System.Drawing.Size(800, 90);
            this.pnlDataPatternAuto.TabIndex = 20;
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.label7);
            this.linerPanel3.Controls.Add(this.label8);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = false;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(0, 40);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(800, 50);
            this.linerPanel3.TabIndex = 19;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // label7
            // 
            this.label7.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.label7, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.label7.Location = new System.Drawing.Point(400, 0);
            this.label7.Name = "label7";
            this.label7.Padding = new System.Windows.Forms.Padding(20, 0, 20, 0);
            this.label7.Size = new System.Drawing.Size(400, 50);
            this.label7.TabIndex = 3;
            this.label7.Text = "||データの傾向を任意に設定します。||";
            this.linerPanel3.SetVerticalDock(this.label7, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // label8
            // 
            this.label8.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel3.SetHorizontalDock(this.label8, Ralvero.Common.UI.LinerPanelHorizontalDock.None);
            this.label8.Location = new System.Drawing.Point(0, 0);
            this.label8.Name = "label8";
            this.label8.Padding = new System.Windows.Forms.Padding(20, 0, 20, 0);
            this.label8.Size = new System.Drawing.Size(400, 50);
            this.label8.TabIndex = 2;
            this.label8.Text = "||学習を複数行い、最良のモデルを使用します。||";
            this.linerPanel3.SetVerticalDock(this.label8, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // blnDataPatternAuto
            // 
            this.blnDataPatternAuto.Dock = System.Windows.Forms.DockStyle.Top;
            this.blnDataPatternAuto.FalseText = "||手動||";
            this.blnDataPatternAuto.Font = new System.Drawing.Font("MS UI Gothic", 18F);
            this.blnDataPatternAuto.IsVertical = false;
            this.blnDataPatternAuto.Location = new System.Drawing.Point(0, 0);
            this.blnDataPatternAuto.Name = "blnDataPatternAuto";
            this.blnDataPatternAuto.ReversArrange = false;
            this.blnDataPatternAuto.Size = new System.Drawing.Size(800, 40);
            this.blnDataPatternAuto.Style = Ralvero.Common.UI.BoolBoxStyle.Normal;
            this.blnDataPatternAuto.TabIndex = 18;
            this.blnDataPatternAuto.TrueText = "||自動||";
            this.blnDataPatternAuto.Value = true;
            this.blnDataPatternAuto.ValueChanged += new System.EventHandler(this.ctl_ValueChanged);
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Dock = System.Windows.Forms.DockStyle.Top;
            this.label5.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label5.Location = new System.Drawing.Point(0, 0);
            this.label5.Name = "label5";
            this.label5.Size = new System.Drawing.Size(105, 16);
            this.label5.TabIndex = 10;
            this.label5.Text = "||データの傾向||";
            // 
            // panelEx1
            // 
            this.panelEx1.AutoScrollControlIntoView = true;
            this.panelEx1.BackColor = System.Drawing.Color.Transparent;
            this.panelEx1.BorderColor = System.Drawing.Color.Black;
            this.panelEx1.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx1.BorderWidth = 0;
            this.panelEx1.Curvature = 0;
            this.panelEx1.Cutting = 0;
            this.panelEx1.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx1.FillColor = System.Drawing.Color.Transparent;
            this.panelEx1.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx1.FillColor2Position = 0.5F;
            this.panelEx1.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx1.Location = new System.Drawing.Point(0, 106);
            this.panelEx1.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseWheelEnabled = true;
            this.panelEx1.Name = "panelEx1";
            this.panelEx1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx1.SeparatorWidth = 1;
            this.panelEx1.ShowHSeparator = true;
            this.panelEx1.ShowVSeparator = false;
            this.panelEx1.Size = new System.Drawing.Size(800, 40);
            this.panelEx1.TabIndex = 15;
            this.panelEx1.UseCurvatureLeftBottom = true;
            this.panelEx1.UseCurvatureLeftTop = true;
            this.panelEx1.UseCurvatureRightBottom = true;
            this.panelEx1.UseCurvatureRightTop = true;
            this.panelEx1.UseCuttingLeftBottom = true;
            this.panelEx1.UseCuttingLeftTop = true;
            this.panelEx1.UseCuttingRightBottom = true;
            this.panelEx1.UseCuttingRightTop = true;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.label3);
            this.linerPanel2.Controls.Add(this.label1);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = false;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 56);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(800, 50);
            this.linerPanel2.TabIndex = 9;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // blnNormalizationManualMode
            // 
            this.blnNormalizationManualMode.Dock = System.Windows.Forms.DockStyle.Top;
            this.blnNormalizationManualMode.FalseText = "||自動(推薦)||";
            this.blnNormalizationManualMode.Font = new System.Drawing.Font("MS UI Gothic", 18F);
            this.blnNormalizationManualMode.IsVertical = false;
            this.blnNormalizationManualMode.Location = new System.Drawing.Point(0, 16);
            this.blnNormalizationManualMode.Name = "blnNormalizationManualMode";
            this.blnNormalizationManualMode.ReversArrange = true;
            this.blnNormalizationManualMode.Size = new System.Drawing.Size(800, 40);
            this.blnNormalizationManualMode.Style = Ralvero.Common.UI.BoolBoxStyle.Normal;
            this.blnNormalizationManualMode.TabIndex = 16;
            this.blnNormalizationManualMode.TrueText = "||手動||";
            this.blnNormalizationManualMode.Value = true;
            this.blnNormalizationManualMode.ValueChanged += new System.EventHandler(this.ctl_ValueChanged);
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Dock = System.Windows.Forms.DockStyle.Top;
            this.label4.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label4.Location = new System.Drawing.Point(0, 0);
            this.label4.Name = "label4";
            this.label4.Size = new System.Drawing.Size(60, 16);
            this.label4.TabIndex = 8;
            this.label4.Text = "||モード||";
            // 
            // panelEx2
            // 
            this.panelEx2.AutoScrollControlIntoView = true;
            this.panelEx2.BackColor = System.Drawing.Color.Transparent;
            this.panelEx2.BorderColor = System.Drawing.Color.Black;
            this.panelEx2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx2.BorderWidth = 0;
            this.panelEx2.Curvature = 0;
            this.panelEx2.Cutting = 0;
            this.panelEx2.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx2.FillColor = System.Drawing.Color.Transparent;
            this.panelEx2.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx2.FillColor2Position = 0.5F;
            this.panelEx2.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx2.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx2.Location = new System.Drawing.Point(0, 196);
            this.panelEx2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx2.MouseWheelEnabled = true;
            this.panelEx2.Name = "panelEx2";
            this.panelEx2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx2.SeparatorWidth = 1;
            this.panelEx2.ShowHSeparator = true;
            this.panelEx2.ShowVSeparator = false;
            this.panelEx2.Size = new System.Drawing.Size(800, 40);
            this.panelEx2.TabIndex = 17;
            this.panelEx2.UseCurvatureLeftBottom = true;
            this.panelEx2.UseCurvatureLeftTop = true;
            this.panelEx2.UseCurvatureRightBottom = true;
            this.panelEx2.UseCurvatureRightTop = true;
            this.panelEx2.UseCuttingLeftBottom = true;
            this.panelEx2.UseCuttingLeftTop = true;
            this.panelEx2.UseCuttingRightBottom = true;
            this.panelEx2.UseCuttingRightTop = true;
            // 
            // pnlZeroCorrectionType
            // 
            this.pnlZeroCorrectionType.AutoSize = true;
            this.pnlZeroCorrectionType.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlZeroCorrectionType.Controls.Add(this.panelEx5);
            this.pnlZeroCorrectionType.Controls.Add(this.linerPanel5);
            this.pnlZeroCorrectionType.Controls.Add(this.panel4);
            this.pnlZeroCorrectionType.Controls.Add(this.label11);
            this.pnlZeroCorrectionType.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlZeroCorrectionType.Location = new System.Drawing.Point(0, 146);
            this.pnlZeroCorrectionType.Name = "pnlZeroCorrectionType";
            this.pnlZeroCorrectionType.Size = new System.Drawing.Size(800, 106);
            this.pnlZeroCorrectionType.TabIndex = 18;
            // 
            // panelEx5
            // 
            this.panelEx5.AutoScrollControlIntoView = true;
            this.panelEx5.BackColor = System.Drawing.Color.Transparent;
            this.panelEx5.BorderColor = System.Drawing.Color.Black;
            this.panelEx5.BorderStyle = System.Drawing.Drawing2D.DashStyle.Solid;
            this.panelEx5.BorderWidth = 0;
            this.panelEx5.Curvature = 0;
            this.panelEx5.Cutting = 0;
            this.panelEx5.Dock = System.Windows.Forms.DockStyle.Top;
            this.panelEx5.FillColor = System.Drawing.Color.Transparent;
            this.panelEx5.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx5.FillColor2Position = 0.5F;
            this.panelEx5.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx5.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx5.Location = new System.Drawing.Point(0, 66);
            this.panelEx5.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx5.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx5.MouseWheelEnabled = true;
            this.panelEx5.Name = "panelEx5";
            this.panelEx5.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx5.SeparatorWidth = 1;
            this.panelEx5.ShowHSeparator = true;
            this.panelEx5.ShowVSeparator = false;
            this.panelEx5.Size = new System.Drawing.Size(800, 40);
            this.panelEx5.TabIndex = 15;
            this.panelEx5.UseCurvatureLeftBottom = true;
            this.panelEx5.UseCurvatureLeftTop = true;
            this.panelEx5.UseCurvatureRightBottom = true;
            this.panelEx5.UseCurvatureRightTop = true;
            this.panelEx5.UseCuttingLeftBottom = true;
            this.panelEx5.UseCuttingLeftTop = true;
            this.panelEx5.UseCuttingRightBottom = true;
            this.panelEx5.UseCuttingRightTop = true;
            // 
            // panel4
            // 
            this.panel4.AutoSize = true;
            this.panel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel4.Location = new System.Drawing.Point(0, 16);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(800, 0);
            this.panel4.TabIndex = 20;
            // 
            // label11
            // 
            this.label11.AutoSize = true;
            this.label11.Dock = System.Windows.Forms.DockStyle.Top;
            this.label11.Font = new System.Drawing.Font("MS UI Gothic", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.label11.Location = new System.Drawing.Point(0, 0);
            this.label11.Name = "label11";
            this.label11.Size = new System.Drawing.Size(80, 16);
            this.label11.TabIndex = 10;
            this.label11.Text = "||ゼロ点補正||";
            // 
            // linerPanel5
            // 
            this.linerPanel5.Controls.Add(this.rdoZeroCorrectionTypeMax);
            this.linerPanel5.Controls.Add(this.rdoZeroCorrectionTypeMin);
            this.linerPanel5.Controls.Add(this.rdoZeroCorrectionTypeNone);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel5.Font = new System.Drawing.Font("MS UI Gothic", 18F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.linerPanel5.Header.FontSize = 0F;
            this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel5.Header.Text = "";
            this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.Header.Visible = false;
            this.linerPanel5.Header.Width = 150;
            this.linerPanel5.Location = new System.Drawing.Point(0, 16);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Size = new System.Drawing.Size(800, 50);
            this.linerPanel5.TabIndex = 21;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
            // 
            // rdoZeroCorrectionTypeNone
            // 
            this.rdoZeroCorrectionTypeNone.AutoSize = true;
            this.linerPanel5.SetHorizontalDock(this.rdoZeroCorrectionTypeNone, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.rdoZeroCorrectionTypeNone.Location = new System.Drawing.Point(0, 0);
            this.rdoZeroCorrectionTypeNone.Name = "rdoZeroCorrectionTypeNone";
            this.rdoZeroCorrectionTypeNone.Size = new System.Drawing.Size(266, 50);
            this.rdoZeroCorrectionTypeNone.TabIndex = 0;
            this.rdoZeroCorrectionTypeNone.TabStop = true;
            this.rdoZeroCorrectionTypeNone.Text = "***";
            this.rdoZeroCorrectionTypeNone.UseVisualStyleBackColor = true;
            this.linerPanel5.SetVerticalDock(this.rdoZeroCorrectionTypeNone, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.rdoZeroCorrectionTypeNone.CheckedChanged += new System.EventHandler(this.ctl_ValueChanged);
            // 
            // rdoZeroCorrectionTypeMin
            // 
            this.rdoZeroCorrectionTypeMin.AutoSize = true;
            this.linerPanel5.SetHorizontalDock(this.rdoZeroCorrectionTypeMin, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.rdoZeroCorrectionTypeMin.Location = new System.Drawing.Point(266, 0);
            this.rdoZeroCorrectionTypeMin.Name = "rdoZeroCorrectionTypeMin";
            this.rdoZeroCorrectionTypeMin.Size = new System.Drawing.Size(267, 50);
            this.rdoZeroCorrectionTypeMin.TabIndex = 1;
            this.rdoZeroCorrectionTypeMin.TabStop = true;
            this.rdoZeroCorrectionTypeMin.Text = "***";
            this.rdoZeroCorrectionTypeMin.UseVisualStyleBackColor = true;
            this.linerPanel5.SetVerticalDock(this.rdoZeroCorrectionTypeMin, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.rdoZeroCorrectionTypeMin.CheckedChanged += new System.EventHandler(this.ctl_ValueChanged);
            // 
            // rdoZeroCorrectionTypeMax
            // 
            this.rdoZeroCorrectionTypeMax.AutoSize = true;
            this.linerPanel5.SetHorizontalDock(this.rdoZeroCorrectionTypeMax, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.rdoZeroCorrectionTypeMax.Location = new System.Drawing.Point(533, 0);
            this.rdoZeroCorrectionTypeMax.Name = "rdoZeroCorrectionTypeMax";
            this.rdoZeroCorrectionTypeMax.Size = new System.Drawing.Size(267, 50);
            this.rdoZeroCorrectionTypeMax.TabIndex = 2;
            this.rdoZeroCorrectionTypeMax.TabStop = true;
            this.rdoZeroCorrectionTypeMax.Text = "***";
            this.rdoZeroCorrectionTypeMax.UseVisualStyleBackColor = true;
            this.linerPanel5.SetVerticalDock(this.rdoZeroCorrectionTypeMax, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.rdoZeroCorrectionTypeMax.CheckedChanged += new System.EventHandler(this.ctl_ValueChanged);
            // 
            // NormalizationParamPage
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Name = "NormalizationParamPage";
            this.Size = new System.Drawing.Size(1300, 1000);
            this.pnlMain.ResumeLayout(false);
            this.pnlMain.PerformLayout();
            this.panel1.ResumeLayout(false);
            this.linerPanel1.ResumeLayout(false);
            this.linerPanel1.PerformLayout();
            this.linerPanel4.ResumeLayout(false);
            this.panel7.ResumeLayout(false);
            this.panel7.PerformLayout();
            this.pnlParam.ResumeLayout(false);
            this.pnlParam.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvParam)).EndInit();
            this.panelEx3.ResumeLayout(false);
            this.panelEx3.PerformLayout();
            this.pnlDataPattern.ResumeLayout(false);
            this.pnlDataPattern.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dataPatternGrid)).EndInit();
            this.pnlDataPatternAuto.ResumeLayout(false);
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel2.ResumeLayout(false);
            this.pnlZeroCorrectionType.ResumeLayout(false);
            this.pnlZeroCorrectionType.PerformLayout();
            this.linerPanel5.ResumeLayout(false);
            this.linerPanel5.PerformLayout();
            this.ResumeLayout(false);
        }
    }
}
