namespace EvlaTix.ObjectAiLearnPlugin {
    using System.ComponentModel;
    using System.Drawing;
    using System.Windows.Forms;
    using EvlaTix.KMLib.Controls;
    using EvlaTix.KMV.Controls;
    using Ralvero.Common.UI;

    partial class ResultForm {
        /// <summary>
        /// 必要なデザイナ変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        private NavigationFrame navigationFrame;
        private Timer tmrRefresh;
        private CheckablePanel checkablePanel1;
        private Label lblInfo;
        private LinerPanel linerPanel1;
        private Panel panel1;
        private LinerPanel linerPanel5;
        private LinerPanel linerPanel4;
        private Panel panel6;
        private LinerPanel linerPanel3;
        private Panel panel8;
        private LinerPanel linerPanel2;
        private Panel panel13;
        private LinerPanel linerPanel11;
        private LinerPanel linerPanel10;
        private LinerPanel linerPanel6;
        private Label lblPageTitle;
        private Label lblCompleteDate;
        private Label lblModel;
        private Label lblProjectName;
        private LinerPanel linerPanel8;
        private Label lblEpochProgress;
        private LinerPanel linerPanel7;
        private ProgressBar prgBar;
        private LinerPanel pnlLearningMsg;
        private Label lblMsg;
        private LinerPanel linerPanel13;
        private Label lblBeginDate;
        private TextBox txtErrMsg;
        private KmButton btnCancel;
        private KmButton btnDlPth;
        private KmButton btnDlOnnx;
        private Panel pnlModel;
        private Panel pnlLearning;
        private Panel panel4;
        private LinerPanel linerPanel9;
        private KmDataGridView dgvDetail;
        private Panel panel2;
        private DataGridViewTextBoxColumn colName;
        private DataGridViewTextBoxColumn colAp;
        private DataGridViewTextBoxColumn colAr;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースが破棄される場合 true、破棄されない場合は false です。</param>
        protected override void Dispose(bool disposing) {
            if (disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows フォーム デザイナで生成されたコード

        /// <summary>
        /// デザイナ サポートに必要なメソッドです。このメソッドの内容を 
        /// コード エディタで変更しないでください。
        /// </summary>
        private void InitializeComponent() {
            this.components = new System.ComponentModel.Container();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewCellStyle3 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption2 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ResultForm));
            this.navigationFrame = new Ralvero.Common.UI.NavigationFrame();
            this.tmrRefresh = new System.Windows.Forms.Timer(this.components);
            this.checkablePanel1 = new EvlaTix.KMV.Controls.CheckablePanel();
            this.lblInfo = new System.Windows.Forms.Label();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.txtErrMsg = new System.Windows.Forms.TextBox();
            this.panel4 = new System.Windows.Forms.Panel();
            this.pnlModel = new System.Windows.Forms.Panel();
            this.linerPanel4 = new Ralvero.Common.UI.LinerPanel();
            this.panel6 = new System.Windows.Forms.Panel();
            this.linerPanel9 = new Ralvero.Common.UI.LinerPanel();
            this.dgvDetail = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.panel2 = new System.Windows.Forms.Panel();
            this.linerPanel3 = new Ralvero.Common.UI.LinerPanel();
            this.btnDlOnnx = new EvlaTix.KMLib.Controls.KmButton();
            this.panel8 = new System.Windows.Forms.Panel();
            this.linerPanel2 = new Ralvero.Common.UI.LinerPanel();
            this.btnDlPth = new EvlaTix.KMLib.Controls.KmButton();
            this.panel13 = new System.Windows.Forms.Panel();
            this.linerPanel11 = new Ralvero.Common.UI.LinerPanel();
            this.lblCompleteDate = new System.Windows.Forms.Label();
            this.linerPanel13 = new Ralvero.Common.UI.LinerPanel();
            this.lblBeginDate = new System.Windows.Forms.Label();
            this.linerPanel10 = new Ralvero.Common.UI.LinerPanel();
            this.lblModel = new System.Windows.Forms.Label();
            this.linerPanel6 = new Ralvero.Common.UI.LinerPanel();
            this.lblProjectName = new System.Windows.Forms.Label();
            this.pnlLearning = new System.Windows.Forms.Panel();
            this.pnlLearningMsg = new Ralvero.Common.UI.LinerPanel();
            this.lblMsg = new System.Windows.Forms.Label();
            this.linerPanel5 = new Ralvero.Common.UI.LinerPanel();
            this.btnCancel = new EvlaTix.KMLib.Controls.KmButton();
            this.linerPanel8 = new Ralvero.Common.UI.LinerPanel();
            this.lblEpochProgress = new System.Windows.Forms.Label();
            this.linerPanel7 = new Ralvero.Common.UI.LinerPanel();
            this.prgBar = new System.Windows.Forms.ProgressBar();
            this.lblPageTitle = new System.Windows.Forms.Label();
            this.colName = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colAp = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colAr = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.pnlConfig.SuspendLayout();
            this.pnlMain.SuspendLayout();
            this.checkablePanel1.SuspendLayout();
            this.linerPanel1.SuspendLayout();
            this.panel1.SuspendLayout();
            this.pnlModel.SuspendLayout();
            this.linerPanel4.SuspendLayout();
            this.panel6.SuspendLayout();
            this.linerPanel9.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvDetail)).BeginInit();
            this.linerPanel3.SuspendLayout();
            this.linerPanel2.SuspendLayout();
            this.linerPanel11.SuspendLayout();
            this.linerPanel13.SuspendLayout();
            this.linerPanel10.SuspendLayout();
            this.linerPanel6.SuspendLayout();
            this.pnlLearning.SuspendLayout();
            this.pnlLearningMsg.SuspendLayout();
            this.linerPanel5.SuspendLayout();
            this.linerPanel8.SuspendLayout();
            this.linerPanel7.SuspendLayout();
            this.SuspendLayout();
            // 
            // pnlConfig
            // 
            this.pnlConfig.BackColor = System.Drawing.Color.Transparent;
            this.pnlConfig.Controls.Add(this.checkablePanel1);
            this.pnlConfig.Location = new System.Drawing.Point(0, 0);
            this.pnlConfig.Size = new System.Drawing.Size(250, 754);
            // 
            // pnlMain
            // 
            this.pnlMain.Controls.Add(this.linerPanel1);
            this.pnlMain.Controls.Add(this.navigationFrame);
            this.pnlMain.Location = new System.Drawing.Point(260, 0);
            this.pnlMain.Size = new System.Drawing.Size(953, 754);
            // 
            // pnlBottom
            // 
            this.pnlBottom.Location = new System.Drawing.Point(0, 754);
            this.pnlBottom.Size = new System.Drawing.Size(1213, 0);
            // 
            // navigationFrame
            // 
            this.navigationFrame.Location = new System.Drawing.Point(0, 0);
            this.navigationFrame.Name = "navigationFrame";
            this.navigationFrame.Size = new System.Drawing.Size(150, 150);
            this.navigationFrame.TabIndex = 0;
            // 
            // tmrRefresh
            // 
            this.tmrRefresh.Interval = 1000;
            this.tmrRefresh.Tick += new System.EventHandler(this.tmrRefresh_Tick);
            // 
            // checkablePanel1
            // 
            this.checkablePanel1.AutoSize = true;
            this.checkablePanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.checkablePanel1.Controls.Add(this.lblInfo);
            this.checkablePanel1.Dock = System.Windows.Forms.DockStyle.Top;
            this.checkablePanel1.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.checkablePanel1.Location = new System.Drawing.Point(6, 6);
            this.checkablePanel1.Margin = new System.Windows.Forms.Padding(0);
            this.checkablePanel1.Name = "checkablePanel1";
            this.checkablePanel1.Padding = new System.Windows.Forms.Padding(10, 32, 0, 0);
            this.checkablePanel1.Size = new System.Drawing.Size(238, 47);
            this.checkablePanel1.TabIndex = 60;
            this.checkablePanel1.Text = "||情報||";
            this.checkablePanel1.TitleCheckBoxVisible = false;
            this.checkablePanel1.TitleChecked = true;
            // 
            // lblInfo
            // 
            this.lblInfo.AutoSize = true;
            this.lblInfo.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblInfo.Location = new System.Drawing.Point(10, 32);
            this.lblInfo.Name = "lblInfo";
            this.lblInfo.Size = new System.Drawing.Size(31, 15);
            this.lblInfo.TabIndex = 15;
            this.lblInfo.Text = "***";
            this.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // linerPanel1
            // 
            this.linerPanel1.Controls.Add(this.panel1);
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
            this.linerPanel1.Size = new System.Drawing.Size(953, 754);
            this.linerPanel1.TabIndex = 3;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.txtErrMsg);
            this.panel1.Controls.Add(this.panel4);
            this.panel1.Controls.Add(this.pnlModel);
            this.panel1.Controls.Add(this.pnlLearning);
            this.panel1.Controls.Add(this.lblPageTitle);
            this.linerPanel1.SetHorizontalDock(this.panel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.panel1.Location = new System.Drawing.Point(176, 0);
            this.panel1.MaximumSize = new System.Drawing.Size(600, 0);
            this.panel1.MinimumSize = new System.Drawing.Size(600, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(600, 754);
            this.panel1.TabIndex = 0;
            this.linerPanel1.SetVerticalDock(this.panel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // txtErrMsg
            // 
            this.txtErrMsg.BackColor = System.Drawing.SystemColors.Info;
            this.txtErrMsg.Dock = System.Windows.Forms.DockStyle.Fill;
            this.txtErrMsg.Location = new System.Drawing.Point(0, 696);
            this.txtErrMsg.Multiline = true;
            this.txtErrMsg.Name = "txtErrMsg";
            this.txtErrMsg.ReadOnly = true;
            this.txtErrMsg.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtErrMsg.Size = new System.Drawing.Size(600, 8);
            this.txtErrMsg.TabIndex = 51;
            // 
            // panel4
            // 
            this.panel4.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panel4.Location = new System.Drawing.Point(0, 704);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(600, 50);
            this.panel4.TabIndex = 53;
            // 
            // pnlModel
            // 
            this.pnlModel.AutoSize = true;
            this.pnlModel.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlModel.Controls.Add(this.linerPanel4);
            this.pnlModel.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlModel.Location = new System.Drawing.Point(0, 300);
            this.pnlModel.Name = "pnlModel";
            this.pnlModel.Size = new System.Drawing.Size(600, 396);
            this.pnlModel.TabIndex = 52;
            // 
            // linerPanel4
            // 
            this.linerPanel4.AutoSize = true;
            this.linerPanel4.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.linerPanel4.Controls.Add(this.panel6);
            this.linerPanel4.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel4.Header.FontSize = 0F;
            this.linerPanel4.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel4.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel4.Header.Text = "";
            this.linerPanel4.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel4.Header.Visible = false;
            this.linerPanel4.Header.Width = 150;
            this.linerPanel4.Location = new System.Drawing.Point(0, 0);
            this.linerPanel4.Name = "linerPanel4";
            this.linerPanel4.Size = new System.Drawing.Size(600, 396);
            this.linerPanel4.TabIndex = 42;
            this.linerPanel4.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel4.UnderlineVisible = false;
            // 
            // panel6
            // 
            this.panel6.AutoSize = true;
            this.panel6.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.panel6.Controls.Add(this.linerPanel9);
            this.panel6.Controls.Add(this.panel2);
            this.panel6.Controls.Add(this.linerPanel3);
            this.panel6.Controls.Add(this.panel8);
            this.panel6.Controls.Add(this.linerPanel2);
            this.panel6.Controls.Add(this.panel13);
            this.panel6.Controls.Add(this.linerPanel11);
            this.panel6.Controls.Add(this.linerPanel13);
            this.panel6.Controls.Add(this.linerPanel10);
            this.panel6.Controls.Add(this.linerPanel6);
            this.linerPanel4.SetHorizontalDock(this.panel6, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.panel6.Location = new System.Drawing.Point(50, 0);
            this.panel6.MinimumSize = new System.Drawing.Size(500, 0);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(500, 396);
            this.panel6.TabIndex = 36;
            this.linerPanel4.SetVerticalDock(this.panel6, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // linerPanel9
            // 
            this.linerPanel9.AutoSize = true;
            this.linerPanel9.Controls.Add(this.dgvDetail);
            this.linerPanel9.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel9.Header.FontSize = 0F;
            this.linerPanel9.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel9.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel9.Header.Text = "||学習結果||";
            this.linerPanel9.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel9.Header.Visible = true;
            this.linerPanel9.Header.Width = 150;
            this.linerPanel9.Location = new System.Drawing.Point(0, 290);
            this.linerPanel9.Name = "linerPanel9";
            this.linerPanel9.Size = new System.Drawing.Size(500, 103);
            this.linerPanel9.TabIndex = 45;
            this.linerPanel9.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel9.UnderlineVisible = false;
            // 
            // dgvDetail
            // 
            this.dgvDetail.AllowUserToAddRows = false;
            this.dgvDetail.AllowUserToDeleteRows = false;
            this.dgvDetail.AllowUserToResizeColumns = false;
            this.dgvDetail.AllowUserToResizeRows = false;
            this.dgvDetail.BorderColor = System.Drawing.SystemColors.ControlDarkDark;
            this.dgvDetail.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.dgvDetail.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText;
            this.dgvDetail.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvDetail.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colName,
            this.colAp,
            this.colAr});
            this.dgvDetail.DoubleBuffered = true;
            this.dgvDetail.HideSelection = false;
            this.linerPanel9.SetHorizontalDock(this.dgvDetail, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.dgvDetail.Location = new System.Drawing.Point(150, 0);
            this.dgvDetail.MaximumSize = new System.Drawing.Size(0, 240);
            dataGridViewCellStyle3.BackColor = System.Drawing.Color.Empty;
            dataGridViewCellStyle3.ColumnFrozenIgnore = false;
            dataGridViewCellStyle3.ForeColor = System.Drawing.Color.Empty;
            dataGridViewCellStyle3.RowFrozenIgnore = false;
            dataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.Empty;
            dataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Empty;
            dataGridViewCellStyle3.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.All;
            this.dgvDetail.MouseOverCellStyle = dataGridViewCellStyle3;
            this.dgvDetail.MultiSelect = false;
            this.dgvDetail.Name = "dgvDetail";
            this.dgvDetail.ReadOnlyCellSkip = false;
            this.dgvDetail.RowHeadersVisible = false;
            this.dgvDetail.RowTemplate.Height = 28;
            this.dgvDetail.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.dgvDetail.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvDetail.ShowCellErrors = false;
            this.dgvDetail.ShowEditingIcon = false;
            this.dgvDetail.Size = new System.Drawing.Size(350, 100);
            dataGridViewSortOption2.ValueEmptyIsLast = false;
            this.dgvDetail.SortOption = dataGridViewSortOption2;
            this.dgvDetail.TabIndex = 32;
            this.dgvDetail.UseEditMenu = false;
            this.linerPanel9.SetVerticalDock(this.dgvDetail, Ralvero.Common.UI.LinerPanelVerticalDock.Top);
            this.dgvDetail.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Kmc;
            // 
            // panel2
            // 
            this.panel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel2.Location = new System.Drawing.Point(0, 270);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(500, 20);
            this.panel2.TabIndex = 46;
            // 
            // linerPanel3
            // 
            this.linerPanel3.Controls.Add(this.btnDlOnnx);
            this.linerPanel3.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel3.Header.FontSize = 0F;
            this.linerPanel3.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel3.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel3.Header.Text = "||ONNX形式||";
            this.linerPanel3.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel3.Header.Visible = true;
            this.linerPanel3.Header.Width = 150;
            this.linerPanel3.Location = new System.Drawing.Point(0, 225);
            this.linerPanel3.Name = "linerPanel3";
            this.linerPanel3.Size = new System.Drawing.Size(500, 45);
            this.linerPanel3.TabIndex = 43;
            this.linerPanel3.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel3.UnderlineVisible = false;
            // 
            // btnDlOnnx
            // 
            this.btnDlOnnx.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnDlOnnx.BackgroundImage")));
            this.btnDlOnnx.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnDlOnnx.BackgroundSize = 0;
            this.btnDlOnnx.DisabledImage = null;
            this.btnDlOnnx.EnabledImage = null;
            this.btnDlOnnx.FillColor = System.Drawing.Color.Transparent;
            this.btnDlOnnx.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel3.SetHorizontalDock(this.btnDlOnnx, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnDlOnnx.Location = new System.Drawing.Point(150, 2);
            this.btnDlOnnx.Name = "btnDlOnnx";
            this.btnDlOnnx.Size = new System.Drawing.Size(180, 40);
            this.btnDlOnnx.Style = Ralvero.Common.UI.ButtonStyle.Blue;
            this.btnDlOnnx.TabIndex = 30;
            this.btnDlOnnx.Text = "||ダウンロード||";
            this.linerPanel3.SetVerticalDock(this.btnDlOnnx, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.btnDlOnnx.Click += new System.EventHandler(this.btnDlOnnx_Click);
            // 
            // panel8
            // 
            this.panel8.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel8.Location = new System.Drawing.Point(0, 215);
            this.panel8.Name = "panel8";
            this.panel8.Size = new System.Drawing.Size(500, 10);
            this.panel8.TabIndex = 42;
            // 
            // linerPanel2
            // 
            this.linerPanel2.Controls.Add(this.btnDlPth);
            this.linerPanel2.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel2.Header.FontSize = 0F;
            this.linerPanel2.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel2.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel2.Header.Text = "||YOLOX形式||";
            this.linerPanel2.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel2.Header.Visible = true;
            this.linerPanel2.Header.Width = 150;
            this.linerPanel2.Location = new System.Drawing.Point(0, 170);
            this.linerPanel2.Name = "linerPanel2";
            this.linerPanel2.Size = new System.Drawing.Size(500, 45);
            this.linerPanel2.TabIndex = 41;
            this.linerPanel2.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel2.UnderlineVisible = false;
            // 
            // btnDlPth
            // 
            this.btnDlPth.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnDlPth.BackgroundImage")));
            this.btnDlPth.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnDlPth.BackgroundSize = 0;
            this.btnDlPth.DisabledImage = null;
            this.btnDlPth.EnabledImage = null;
            this.btnDlPth.FillColor = System.Drawing.Color.Transparent;
            this.btnDlPth.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel2.SetHorizontalDock(this.btnDlPth, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.btnDlPth.Location = new System.Drawing.Point(150, 2);
            this.btnDlPth.Name = "btnDlPth";
            this.btnDlPth.Size = new System.Drawing.Size(180, 40);
            this.btnDlPth.Style = Ralvero.Common.UI.ButtonStyle.Blue;
            this.btnDlPth.TabIndex = 29;
            this.btnDlPth.Text = "||ダウンロード||";
            this.linerPanel2.SetVerticalDock(this.btnDlPth, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            this.btnDlPth.Click += new System.EventHandler(this.btnDlPth_Click);
            // 
            // panel13
            // 
            this.panel13.Dock = System.Windows.Forms.DockStyle.Top;
            this.panel13.Location = new System.Drawing.Point(0, 160);
            this.panel13.Name = "panel13";
            this.panel13.Size = new System.Drawing.Size(500, 10);
            this.panel13.TabIndex = 40;
            // 
            // linerPanel11
            // 
            this.linerPanel11.Controls.Add(this.lblCompleteDate);
            this.linerPanel11.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel11.Header.FontSize = 0F;
            this.linerPanel11.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel11.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel11.Header.Text = "||学習完了日時||";
            this.linerPanel11.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel11.Header.Visible = true;
            this.linerPanel11.Header.Width = 150;
            this.linerPanel11.Location = new System.Drawing.Point(0, 120);
            this.linerPanel11.Name = "linerPanel11";
            this.linerPanel11.Size = new System.Drawing.Size(500, 40);
            this.linerPanel11.TabIndex = 39;
            this.linerPanel11.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel11.UnderlineVisible = false;
            // 
            // lblCompleteDate
            // 
            this.lblCompleteDate.AutoSize = true;
            this.linerPanel11.SetHorizontalDock(this.lblCompleteDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblCompleteDate.Location = new System.Drawing.Point(150, 12);
            this.lblCompleteDate.Name = "lblCompleteDate";
            this.lblCompleteDate.Size = new System.Drawing.Size(31, 16);
            this.lblCompleteDate.TabIndex = 29;
            this.lblCompleteDate.Text = "***";
            this.linerPanel11.SetVerticalDock(this.lblCompleteDate, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // linerPanel13
            // 
            this.linerPanel13.Controls.Add(this.lblBeginDate);
            this.linerPanel13.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel13.Header.FontSize = 0F;
            this.linerPanel13.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel13.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel13.Header.Text = "||学習開始日時||";
            this.linerPanel13.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel13.Header.Visible = true;
            this.linerPanel13.Header.Width = 150;
            this.linerPanel13.Location = new System.Drawing.Point(0, 80);
            this.linerPanel13.Name = "linerPanel13";
            this.linerPanel13.Size = new System.Drawing.Size(500, 40);
            this.linerPanel13.TabIndex = 44;
            this.linerPanel13.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel13.UnderlineVisible = false;
            // 
            // lblBeginDate
            // 
            this.lblBeginDate.AutoSize = true;
            this.linerPanel13.SetHorizontalDock(this.lblBeginDate, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblBeginDate.Location = new System.Drawing.Point(150, 12);
            this.lblBeginDate.Name = "lblBeginDate";
            this.lblBeginDate.Size = new System.Drawing.Size(31, 16);
            this.lblBeginDate.TabIndex = 29;
            this.lblBeginDate.Text = "***";
            this.linerPanel13.SetVerticalDock(this.lblBeginDate, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // linerPanel10
            // 
            this.linerPanel10.Controls.Add(this.lblModel);
            this.linerPanel10.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel10.Header.FontSize = 0F;
            this.linerPanel10.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel10.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel10.Header.Text = "||モデル||";
            this.linerPanel10.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel10.Header.Visible = true;
            this.linerPanel10.Header.Width = 150;
            this.linerPanel10.Location = new System.Drawing.Point(0, 40);
            this.linerPanel10.Name = "linerPanel10";
            this.linerPanel10.Size = new System.Drawing.Size(500, 40);
            this.linerPanel10.TabIndex = 34;
            this.linerPanel10.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel10.UnderlineVisible = false;
            // 
            // lblModel
            // 
            this.lblModel.AutoSize = true;
            this.linerPanel10.SetHorizontalDock(this.lblModel, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblModel.Location = new System.Drawing.Point(150, 12);
            this.lblModel.Name = "lblModel";
            this.lblModel.Size = new System.Drawing.Size(31, 16);
            this.lblModel.TabIndex = 30;
            this.lblModel.Text = "***";
            this.linerPanel10.SetVerticalDock(this.lblModel, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // linerPanel6
            // 
            this.linerPanel6.Controls.Add(this.lblProjectName);
            this.linerPanel6.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel6.Header.FontSize = 0F;
            this.linerPanel6.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel6.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel6.Header.Text = "||プロジェクト名||";
            this.linerPanel6.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel6.Header.Visible = true;
            this.linerPanel6.Header.Width = 150;
            this.linerPanel6.Location = new System.Drawing.Point(0, 0);
            this.linerPanel6.Name = "linerPanel6";
            this.linerPanel6.Size = new System.Drawing.Size(500, 40);
            this.linerPanel6.TabIndex = 31;
            this.linerPanel6.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel6.UnderlineVisible = false;
            // 
            // lblProjectName
            // 
            this.lblProjectName.AutoSize = true;
            this.linerPanel6.SetHorizontalDock(this.lblProjectName, Ralvero.Common.UI.LinerPanelHorizontalDock.Left);
            this.lblProjectName.Location = new System.Drawing.Point(150, 12);
            this.lblProjectName.Name = "lblProjectName";
            this.lblProjectName.Size = new System.Drawing.Size(31, 16);
            this.lblProjectName.TabIndex = 30;
            this.lblProjectName.Text = "***";
            this.linerPanel6.SetVerticalDock(this.lblProjectName, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // pnlLearning
            // 
            this.pnlLearning.AutoSize = true;
            this.pnlLearning.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink;
            this.pnlLearning.Controls.Add(this.pnlLearningMsg);
            this.pnlLearning.Controls.Add(this.linerPanel5);
            this.pnlLearning.Controls.Add(this.linerPanel8);
            this.pnlLearning.Controls.Add(this.linerPanel7);
            this.pnlLearning.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlLearning.Location = new System.Drawing.Point(0, 90);
            this.pnlLearning.Name = "pnlLearning";
            this.pnlLearning.Size = new System.Drawing.Size(600, 210);
            this.pnlLearning.TabIndex = 1;
            // 
            // pnlLearningMsg
            // 
            this.pnlLearningMsg.Controls.Add(this.lblMsg);
            this.pnlLearningMsg.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlLearningMsg.Header.FontSize = 0F;
            this.pnlLearningMsg.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlLearningMsg.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlLearningMsg.Header.Text = "";
            this.pnlLearningMsg.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlLearningMsg.Header.Visible = false;
            this.pnlLearningMsg.Header.Width = 150;
            this.pnlLearningMsg.Location = new System.Drawing.Point(0, 150);
            this.pnlLearningMsg.Name = "pnlLearningMsg";
            this.pnlLearningMsg.Size = new System.Drawing.Size(600, 60);
            this.pnlLearningMsg.TabIndex = 49;
            this.pnlLearningMsg.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlLearningMsg.UnderlineVisible = false;
            // 
            // lblMsg
            // 
            this.lblMsg.AutoSize = true;
            this.pnlLearningMsg.SetHorizontalDock(this.lblMsg, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.lblMsg.Location = new System.Drawing.Point(169, 14);
            this.lblMsg.Name = "lblMsg";
            this.lblMsg.Size = new System.Drawing.Size(263, 32);
            this.lblMsg.TabIndex = 31;
            this.lblMsg.Text = "||完了まで数時間かかる場合があります。\r\n画面を閉じても学習は継続されます。||";
            this.pnlLearningMsg.SetVerticalDock(this.lblMsg, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // linerPanel5
            // 
            this.linerPanel5.Controls.Add(this.btnCancel);
            this.linerPanel5.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel5.Header.FontSize = 0F;
            this.linerPanel5.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel5.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel5.Header.Text = "";
            this.linerPanel5.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel5.Header.Visible = false;
            this.linerPanel5.Header.Width = 150;
            this.linerPanel5.Location = new System.Drawing.Point(0, 100);
            this.linerPanel5.Name = "linerPanel5";
            this.linerPanel5.Size = new System.Drawing.Size(600, 50);
            this.linerPanel5.TabIndex = 41;
            this.linerPanel5.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel5.UnderlineVisible = false;
            // 
            // btnCancel
            // 
            this.btnCancel.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnCancel.BackgroundImage")));
            this.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnCancel.BackgroundSize = 0;
            this.btnCancel.DisabledImage = null;
            this.btnCancel.EnabledImage = null;
            this.btnCancel.FillColor = System.Drawing.Color.Transparent;
            this.btnCancel.FillColor2 = System.Drawing.Color.Transparent;
            this.linerPanel5.SetHorizontalDock(this.btnCancel, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.btnCancel.Location = new System.Drawing.Point(175, 0);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(250, 50);
            this.btnCancel.Style = Ralvero.Common.UI.ButtonStyle.Blue;
            this.btnCancel.TabIndex = 21;
            this.btnCancel.Text = "||学習をキャンセル||";
            this.linerPanel5.SetVerticalDock(this.btnCancel, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // linerPanel8
            // 
            this.linerPanel8.Controls.Add(this.lblEpochProgress);
            this.linerPanel8.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel8.Header.FontSize = 0F;
            this.linerPanel8.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel8.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel8.Header.Text = "";
            this.linerPanel8.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel8.Header.Visible = false;
            this.linerPanel8.Header.Width = 150;
            this.linerPanel8.Location = new System.Drawing.Point(0, 50);
            this.linerPanel8.Name = "linerPanel8";
            this.linerPanel8.Padding = new System.Windows.Forms.Padding(0, 0, 0, 1);
            this.linerPanel8.Size = new System.Drawing.Size(600, 50);
            this.linerPanel8.TabIndex = 48;
            this.linerPanel8.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel8.UnderlineVisible = false;
            // 
            // lblEpochProgress
            // 
            this.lblEpochProgress.AutoSize = true;
            this.linerPanel8.SetHorizontalDock(this.lblEpochProgress, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.lblEpochProgress.Location = new System.Drawing.Point(264, 16);
            this.lblEpochProgress.Name = "lblEpochProgress";
            this.lblEpochProgress.Size = new System.Drawing.Size(73, 16);
            this.lblEpochProgress.TabIndex = 31;
            this.lblEpochProgress.Text = "*** / ***";
            this.linerPanel8.SetVerticalDock(this.lblEpochProgress, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // linerPanel7
            // 
            this.linerPanel7.Controls.Add(this.prgBar);
            this.linerPanel7.Dock = System.Windows.Forms.DockStyle.Top;
            this.linerPanel7.Header.FontSize = 0F;
            this.linerPanel7.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel7.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel7.Header.Text = "";
            this.linerPanel7.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel7.Header.Visible = false;
            this.linerPanel7.Header.Width = 150;
            this.linerPanel7.Location = new System.Drawing.Point(0, 0);
            this.linerPanel7.Name = "linerPanel7";
            this.linerPanel7.Size = new System.Drawing.Size(600, 50);
            this.linerPanel7.TabIndex = 47;
            this.linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel7.UnderlineVisible = false;
            // 
            // prgBar
            // 
            this.linerPanel7.SetHorizontalDock(this.prgBar, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.prgBar.Location = new System.Drawing.Point(0, 8);
            this.prgBar.Name = "prgBar";
            this.prgBar.Size = new System.Drawing.Size(600, 35);
            this.prgBar.TabIndex = 3;
            this.linerPanel7.SetVerticalDock(this.prgBar, Ralvero.Common.UI.LinerPanelVerticalDock.Bottom);
            // 
            // lblPageTitle
            // 
            this.lblPageTitle.Dock = System.Windows.Forms.DockStyle.Top;
            this.lblPageTitle.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lblPageTitle.Location = new System.Drawing.Point(0, 0);
            this.lblPageTitle.Name = "lblPageTitle";
            this.lblPageTitle.Size = new System.Drawing.Size(600, 90);
            this.lblPageTitle.TabIndex = 3;
            this.lblPageTitle.Text = "***";
            this.lblPageTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // colName
            // 
            this.colName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill;
            this.colName.HeaderText = "||ラベル名称||";
            this.colName.Name = "colName";
            this.colName.ReadOnly = true;
            this.colName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            // 
            // colAp
            // 
            this.colAp.HeaderText = "AP";
            this.colAp.Name = "colAp";
            this.colAp.ReadOnly = true;
            this.colAp.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colAp.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.colAp.Width = 90;
            // 
            // colAr
            // 
            this.colAr.HeaderText = "AR";
            this.colAr.Name = "colAr";
            this.colAr.ReadOnly = true;
            this.colAr.Resizable = System.Windows.Forms.DataGridViewTriState.False;
            this.colAr.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.colAr.Width = 90;
            // 
            // ResultForm
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.ClientSize = new System.Drawing.Size(1213, 754);
            this.ConfigTitleVisible = false;
            this.ConfigToolPanelVisible = false;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "ResultForm";
            this.Text = "||物体検出AI学習結果||";
            this.ToolPanelVisible = false;
            this.Load += new System.EventHandler(this.ResultForm_Load);
            this.pnlConfig.ResumeLayout(false);
            this.pnlConfig.PerformLayout();
            this.pnlMain.ResumeLayout(false);
            this.checkablePanel1.ResumeLayout(false);
            this.checkablePanel1.PerformLayout();
            this.linerPanel1.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.pnlModel.ResumeLayout(false);
            this.pnlModel.PerformLayout();
            this.linerPanel4.ResumeLayout(false);
            this.linerPanel4.PerformLayout();
            this.panel6.ResumeLayout(false);
            this.panel6.PerformLayout();
            this.linerPanel9.ResumeLayout(false);
            this.linerPanel9.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgvDetail)).EndInit();
            this.linerPanel3.ResumeLayout(false);
            this.linerPanel3.PerformLayout();
            this.linerPanel2.ResumeLayout(false);
            this.linerPanel2.PerformLayout();
            this.linerPanel11.ResumeLayout(false);
            this.linerPanel11.PerformLayout();
            this.linerPanel13.ResumeLayout(false);
            this.linerPanel13.PerformLayout();
            this.linerPanel10.ResumeLayout(false);
            this.linerPanel10.PerformLayout();
            this.linerPanel6.ResumeLayout(false);
            this.linerPanel6.PerformLayout();
            this.pnlLearning.ResumeLayout(false);
            this.pnlLearningMsg.ResumeLayout(false);
            this.pnlLearningMsg.PerformLayout();
            this.linerPanel5.ResumeLayout(false);
            this.linerPanel8.ResumeLayout(false);
            this.linerPanel8.PerformLayout();
            this.linerPanel7.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion
    }
}
