namespace EvlaTix.ToolLifeMonitor.Forms
{
    partial class ToolLifeValueCopyCtrl
    {
        private System.ComponentModel.IContainer components = null;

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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ToolLifeValueCopyCtrl));
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            Ralvero.Common.UI.DataGridViewMouseOverCellStyle dataGridViewMouseOverCellStyle1 = new Ralvero.Common.UI.DataGridViewMouseOverCellStyle();
            Ralvero.Common.UI.DataGridViewSortOption dataGridViewSortOption1 = new Ralvero.Common.UI.DataGridViewSortOption();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            this.pnlTitle = new System.Windows.Forms.Panel();
            this.label1 = new System.Windows.Forms.Label();
            this.pnlBottom = new Ralvero.Common.UI.LinerPanel();
            this.panel2 = new System.Windows.Forms.Panel();
            this.panel1 = new System.Windows.Forms.Panel();
            this.linerPanel7 = new Ralvero.Common.UI.LinerPanel();
            this.linerPanel1 = new Ralvero.Common.UI.LinerPanel();
            this.btnSwitch = new EvlaTix.KMLib.Controls.KmButton();
            this.panel4 = new System.Windows.Forms.Panel();
            this.panel6 = new System.Windows.Forms.Panel();
            this.toolItemViewFrom = new ToolItemView();
            this.lblFrom = new System.Windows.Forms.Label();
            this.panel3 = new System.Windows.Forms.Panel();
            this.panel5 = new System.Windows.Forms.Panel();
            this.toolItemViewTo = new ToolItemView();
            this.lblTo = new System.Windows.Forms.Label();
            this.panelEx2 = new Ralvero.Common.UI.PanelEx();
            this.pnlButton = new System.Windows.Forms.Panel();
            this.btnSelectMc = new EvlaTix.KMLib.Controls.KmButton();
            this.pnlMiddle = new System.Windows.Forms.Panel();
            this.dgv = new EvlaTix.KMLib.Controls.KmDataGridView();
            this.clmMachinery = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clmPathNo = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.panelEx1 = new Ralvero.Common.UI.PanelEx();
            this.pnlTitle.SuspendLayout();
            this.pnlBottom.SuspendLayout();
            this.panel2.SuspendLayout();
            this.panel1.SuspendLayout();
            this.linerPanel7.SuspendLayout();
            this.panel4.SuspendLayout();
            this.panel6.SuspendLayout();
            this.panel3.SuspendLayout();
            this.panel5.SuspendLayout();
            this.pnlButton.SuspendLayout();
            this.pnlMiddle.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).BeginInit();
            this.SuspendLayout();
            // 
            // pnlTitle
            // 
            this.pnlTitle.Controls.Add(this.label1);
            this.pnlTitle.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlTitle.Location = new System.Drawing.Point(0, 0);
            this.pnlTitle.Name = "pnlTitle";
            this.pnlTitle.Size = new System.Drawing.Size(800, 40);
            this.pnlTitle.TabIndex = 0;
            // 
            // label1
            // 
            this.label1.Dock = System.Windows.Forms.DockStyle.Top;
            this.label1.Location = new System.Drawing.Point(0, 0);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(800, 40);
            this.label1.TabIndex = 1;
            this.label1.Text = "||選択した工具寿命の使用済みの値をコピーします。||";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // pnlBottom
            // 
            this.pnlBottom.Controls.Add(this.panel2);
            this.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.pnlBottom.Header.FontSize = 0F;
            this.pnlBottom.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.pnlBottom.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.pnlBottom.Header.Text = "";
            this.pnlBottom.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.pnlBottom.Header.Visible = false;
            this.pnlBottom.Header.Width = 150;
            this.pnlBottom.Location = new System.Drawing.Point(0, 460);
            this.pnlBottom.Name = "pnlBottom";
            this.pnlBottom.Size = new System.Drawing.Size(800, 140);
            this.pnlBottom.TabIndex = 7;
            this.pnlBottom.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.pnlBottom.UnderlineVisible = false;
            // 
            // panel2
            // 
            this.panel2.Controls.Add(this.panel1);
            this.panel2.Controls.Add(this.panel4);
            this.panel2.Controls.Add(this.panel3);
            this.pnlBottom.SetHorizontalDock(this.panel2, Ralvero.Common.UI.LinerPanelHorizontalDock.Center);
            this.panel2.Location = new System.Drawing.Point(80, 10);
            this.panel2.Name = "panel2";
            this.panel2.Size = new System.Drawing.Size(640, 120);
            this.panel2.TabIndex = 9;
            this.pnlBottom.SetVerticalDock(this.panel2, Ralvero.Common.UI.LinerPanelVerticalDock.Center);
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.linerPanel7);
            this.panel1.Controls.Add(this.btnSwitch);
            this.panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel1.Location = new System.Drawing.Point(250, 0);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(140, 120);
            this.panel1.TabIndex = 31;
            // 
            // linerPanel7
            // 
            this.linerPanel7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.linerPanel7.Controls.Add(this.linerPanel1);
            this.linerPanel7.Dock = System.Windows.Forms.DockStyle.Fill;
            this.linerPanel7.Header.FontSize = 0F;
            this.linerPanel7.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel7.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel7.Header.Text = "";
            this.linerPanel7.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel7.Header.Visible = false;
            this.linerPanel7.Header.Width = 150;
            this.linerPanel7.Location = new System.Drawing.Point(0, 0);
            this.linerPanel7.Name = "linerPanel7";
            this.linerPanel7.Size = new System.Drawing.Size(140, 90);
            this.linerPanel7.TabIndex = 28;
            this.linerPanel7.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel7.UnderlineVisible = false;
            // 
            // linerPanel1
            // 
            this.linerPanel1.BackgroundImage = global::EvlaTix.ToolLifeMonitor.Properties.Resources.ArrowLeft48;
            this.linerPanel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.linerPanel1.Header.FontSize = 0F;
            this.linerPanel1.Header.ForeColor = System.Drawing.SystemColors.ControlText;
            this.linerPanel1.Header.Padding = new System.Windows.Forms.Padding(0, 0, 4, 0);
            this.linerPanel1.Header.Text = "";
            this.linerPanel1.Header.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.linerPanel1.Header.Visible = false;
            this.linerPanel1.Header.Width = 150;
            this.linerPanel7.SetHorizontalDock(this.linerPanel1, Ralvero.Common.UI.LinerPanelHorizontalDock.Fill);
            this.linerPanel1.Location = new System.Drawing.Point(0, 0);
            this.linerPanel1.Name = "linerPanel1";
            this.linerPanel1.Size = new System.Drawing.Size(140, 90);
            this.linerPanel1.TabIndex = 29;
            this.linerPanel1.UnderlineColor = System.Drawing.SystemColors.ControlDark;
            this.linerPanel1.UnderlineVisible = false;
            this.linerPanel7.SetVerticalDock(this.linerPanel1, Ralvero.Common.UI.LinerPanelVerticalDock.Fill);
            // 
            // btnSwitch
            // 
            this.btnSwitch.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSwitch.BackgroundImage")));
            this.btnSwitch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnSwitch.BackgroundSize = 0;
            this.btnSwitch.DisabledImage = null;
            this.btnSwitch.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.btnSwitch.EnabledImage = null;
            this.btnSwitch.FillColor = System.Drawing.Color.Transparent;
            this.btnSwitch.FillColor2 = System.Drawing.Color.Transparent;
            this.btnSwitch.Location = new System.Drawing.Point(0, 90);
            this.btnSwitch.Name = "btnSwitch";
            this.btnSwitch.Size = new System.Drawing.Size(140, 30);
            this.btnSwitch.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnSwitch.TabIndex = 30;
            this.btnSwitch.Text = "||左右入れ替え||";
            this.btnSwitch.UseVisualStyleBackColor = true;
            this.btnSwitch.Click += new System.EventHandler(this.btnSwitch_Click);
            // 
            // panel4
            // 
            this.panel4.Controls.Add(this.panel6);
            this.panel4.Controls.Add(this.lblFrom);
            this.panel4.Dock = System.Windows.Forms.DockStyle.Right;
            this.panel4.Location = new System.Drawing.Point(390, 0);
            this.panel4.Name = "panel4";
            this.panel4.Size = new System.Drawing.Size(250, 120);
            this.panel4.TabIndex = 2;
            // 
            // panel6
            // 
            this.panel6.Controls.Add(this.toolItemViewFrom);
            this.panel6.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel6.Location = new System.Drawing.Point(0, 0);
            this.panel6.Name = "panel6";
            this.panel6.Size = new System.Drawing.Size(250, 90);
            this.panel6.TabIndex = 4;
            // 
            // toolItemViewFrom
            // 
            this.toolItemViewFrom.Dock = System.Windows.Forms.DockStyle.Fill;
            this.toolItemViewFrom.Location = new System.Drawing.Point(0, 0);
            this.toolItemViewFrom.Name = "toolItemViewFrom";
            this.toolItemViewFrom.Size = new System.Drawing.Size(250, 90);
            this.toolItemViewFrom.TabIndex = 1;
            this.toolItemViewFrom.ToolClicked += new System.EventHandler(this.toolItemViewFrom_ToolClicked);
            // 
            // lblFrom
            // 
            this.lblFrom.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.lblFrom.Location = new System.Drawing.Point(0, 90);
            this.lblFrom.Name = "lblFrom";
            this.lblFrom.Size = new System.Drawing.Size(250, 30);
            this.lblFrom.TabIndex = 3;
            this.lblFrom.Text = "||コピー元||";
            this.lblFrom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // panel3
            // 
            this.panel3.Controls.Add(this.panel5);
            this.panel3.Controls.Add(this.lblTo);
            this.panel3.Dock = System.Windows.Forms.DockStyle.Left;
            this.panel3.Location = new System.Drawing.Point(0, 0);
            this.panel3.Name = "panel3";
            this.panel3.Size = new System.Drawing.Size(250, 120);
            this.panel3.TabIndex = 1;
            // 
            // panel5
            // 
            this.panel5.Controls.Add(this.toolItemViewTo);
            this.panel5.Dock = System.Windows.Forms.DockStyle.Fill;
            this.panel5.Location = new System.Drawing.Point(0, 0);
            this.panel5.Name = "panel5";
            this.panel5.Size = new System.Drawing.Size(250, 90);
            this.panel5.TabIndex = 3;
            // 
            // toolItemViewTo
            // 
            this.toolItemViewTo.Dock = System.Windows.Forms.DockStyle.Fill;
            this.toolItemViewTo.Location = new System.Drawing.Point(0, 0);
            this.toolItemViewTo.Name = "toolItemViewTo";
            this.toolItemViewTo.Size = new System.Drawing.Size(250, 90);
            this.toolItemViewTo.TabIndex = 0;
            this.toolItemViewTo.ToolClicked += new System.EventHandler(this.toolItemViewTo_ToolClicked);
            // 
            // lblTo
            // 
            this.lblTo.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.lblTo.Location = new System.Drawing.Point(0, 90);
            this.lblTo.Name = "lblTo";
            this.lblTo.Size = new System.Drawing.Size(250, 30);
            this.lblTo.TabIndex = 2;
            this.lblTo.Text = "||コピー先||";
            this.lblTo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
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
            this.panelEx2.Location = new System.Drawing.Point(0, 70);
            this.panelEx2.Margin = new System.Windows.Forms.Padding(4);
            this.panelEx2.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx2.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx2.MouseWheelEnabled = true;
            this.panelEx2.Name = "panelEx2";
            this.panelEx2.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx2.SeparatorWidth = 1;
            this.panelEx2.ShowHSeparator = false;
            this.panelEx2.ShowVSeparator = false;
            this.panelEx2.Size = new System.Drawing.Size(800, 5);
            this.panelEx2.TabIndex = 10;
            this.panelEx2.UseCurvatureLeftBottom = true;
            this.panelEx2.UseCurvatureLeftTop = true;
            this.panelEx2.UseCurvatureRightBottom = true;
            this.panelEx2.UseCurvatureRightTop = true;
            this.panelEx2.UseCuttingLeftBottom = true;
            this.panelEx2.UseCuttingLeftTop = true;
            this.panelEx2.UseCuttingRightBottom = true;
            this.panelEx2.UseCuttingRightTop = true;
            // 
            // pnlButton
            // 
            this.pnlButton.Controls.Add(this.btnSelectMc);
            this.pnlButton.Dock = System.Windows.Forms.DockStyle.Top;
            this.pnlButton.Location = new System.Drawing.Point(0, 40);
            this.pnlButton.Name = "pnlButton";
            this.pnlButton.Size = new System.Drawing.Size(800, 30);
            this.pnlButton.TabIndex = 11;
            // 
            // btnSelectMc
            // 
            this.btnSelectMc.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnSelectMc.BackgroundImage")));
            this.btnSelectMc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.btnSelectMc.BackgroundSize = 0;
            this.btnSelectMc.DisabledImage = null;
            this.btnSelectMc.Dock = System.Windows.Forms.DockStyle.Left;
            this.btnSelectMc.EnabledImage = null;
            this.btnSelectMc.FillColor = System.Drawing.Color.Transparent;
            this.btnSelectMc.FillColor2 = System.Drawing.Color.Transparent;
            this.btnSelectMc.Location = new System.Drawing.Point(0, 0);
            this.btnSelectMc.Name = "btnSelectMc";
            this.btnSelectMc.Size = new System.Drawing.Size(151, 30);
            this.btnSelectMc.Style = Ralvero.Common.UI.ButtonStyle.Normal;
            this.btnSelectMc.TabIndex = 1;
            this.btnSelectMc.Text = "||設備選択||";
            this.btnSelectMc.UseVisualStyleBackColor = true;
            this.btnSelectMc.Click += new System.EventHandler(this.btnSelectMc_Click);
            // 
            // pnlMiddle
            // 
            this.pnlMiddle.Controls.Add(this.dgv);
            this.pnlMiddle.Dock = System.Windows.Forms.DockStyle.Fill;
            this.pnlMiddle.Location = new System.Drawing.Point(0, 75);
            this.pnlMiddle.Name = "pnlMiddle";
            this.pnlMiddle.Size = new System.Drawing.Size(800, 380);
            this.pnlMiddle.TabIndex = 12;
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
            this.dgv.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clmMachinery,
            this.clmPathNo});
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("MS UI Gothic", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.dgv.DefaultCellStyle = dataGridViewCellStyle1;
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
            dataGridViewMouseOverCellStyle1.Target = Ralvero.Common.UI.DataGridViewMouseOverCellStyleTarget.Row;
            this.dgv.MouseOverCellStyle = dataGridViewMouseOverCellStyle1;
            this.dgv.Name = "dgv";
            this.dgv.ReadOnly = true;
            this.dgv.ReadOnlyCellSkip = false;
            this.dgv.RowHeadersVisible = false;
            this.dgv.RowTemplate.Height = 21;
            this.dgv.Size = new System.Drawing.Size(800, 380);
            dataGridViewSortOption1.ValueEmptyIsLast = false;
            this.dgv.SortOption = dataGridViewSortOption1;
            this.dgv.TabIndex = 1;
            this.dgv.UseEditMenu = false;
            this.dgv.VisualStyle = EvlaTix.KMLib.Controls.DataGridViewVisualStyle.Standard;
            this.dgv.CellDoubleClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgv_CellDoubleClick);
            this.dgv.CellPainting += new System.Windows.Forms.DataGridViewCellPaintingEventHandler(this.dgv_CellPainting);
            // 
            // clmMachinery
            // 
            dataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.clmMachinery.DefaultCellStyle = dataGridViewCellStyle2;
            this.clmMachinery.Frozen = true;
            this.clmMachinery.HeaderText = "||設備名||";
            this.clmMachinery.Name = "clmMachinery";
            this.clmMachinery.ReadOnly = true;
            this.clmMachinery.Width = 120;
            // 
            // clmPathNo
            // 
            this.clmPathNo.Frozen = true;
            this.clmPathNo.HeaderText = "||系統||";
            this.clmPathNo.Name = "clmPathNo";
            this.clmPathNo.ReadOnly = true;
            this.clmPathNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable;
            this.clmPathNo.Width = 50;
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
            this.panelEx1.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.panelEx1.FillColor = System.Drawing.Color.Transparent;
            this.panelEx1.FillColor2 = System.Drawing.Color.Transparent;
            this.panelEx1.FillColor2Position = 0.5F;
            this.panelEx1.FillColor3 = System.Drawing.Color.Empty;
            this.panelEx1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal;
            this.panelEx1.Location = new System.Drawing.Point(0, 455);
            this.panelEx1.Margin = new System.Windows.Forms.Padding(4);
            this.panelEx1.MouseDownBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseOverBackColor = System.Drawing.Color.Empty;
            this.panelEx1.MouseWheelEnabled = true;
            this.panelEx1.Name = "panelEx1";
            this.panelEx1.SeparatorColor = System.Drawing.SystemColors.ControlDark;
            this.panelEx1.SeparatorWidth = 1;
            this.panelEx1.ShowHSeparator = false;
            this.panelEx1.ShowVSeparator = false;
            this.panelEx1.Size = new System.Drawing.Size(800, 5);
            this.panelEx1.TabIndex = 13;
            this.panelEx1.UseCurvatureLeftBottom = true;
            this.panelEx1.UseCurvatureLeftTop = true;
            this.panelEx1.UseCurvatureRightBottom = true;
            this.panelEx1.UseCurvatureRightTop = true;
            this.panelEx1.UseCuttingLeftBottom = true;
            this.panelEx1.UseCuttingLeftTop = true;
            this.panelEx1.UseCuttingRightBottom = true;
            this.panelEx1.UseCuttingRightTop = true;
            // 
            // ToolLifeValueCopyCtrl
            // 
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None;
            this.Controls.Add(this.pnlMiddle);
            this.Controls.Add(this.panelEx1);
            this.Controls.Add(this.pnlBottom);
            this.Controls.Add(this.panelEx2);
            this.Controls.Add(this.pnlButton);
            this.Controls.Add(this.pnlTitle);
            this.Name = "ToolLifeValueCopyCtrl";
            this.Size = new System.Drawing.Size(800, 600);
            this.pnlTitle.ResumeLayout(false);
            this.pnlBottom.ResumeLayout(false);
            this.panel2.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.linerPanel7.ResumeLayout(false);
            this.panel4.ResumeLayout(false);
            this.panel6.ResumeLayout(false);
            this.panel3.ResumeLayout(false);
            this.panel5.ResumeLayout(false);
            this.pnlButton.ResumeLayout(false);
            this.pnlMiddle.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dgv)).EndInit();
            this.ResumeLayout(false);
        }

        private System.Windows.Forms.Panel pnlTitle;
        private System.Windows.Forms.Label label1;
        private Ralvero.Common.UI.LinerPanel pnlBottom;
        private System.Windows.Forms.Panel panel2;
        private Ralvero.Common.UI.LinerPanel linerPanel7;
        private ToolItemView toolItemViewTo;
        private ToolItemView toolItemViewFrom;
        private Ralvero.Common.UI.PanelEx panelEx2;
        private System.Windows.Forms.Panel pnlButton;
        private System.Windows.Forms.Panel pnlMiddle;
        private EvlaTix.KMLib.Controls.KmButton btnSelectMc;
        private Ralvero.Common.UI.PanelEx panelEx1;
        private EvlaTix.KMLib.Controls.KmDataGridView dgv;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmMachinery;
        private System.Windows.Forms.DataGridViewTextBoxColumn clmPathNo;
        private Ralvero.Common.UI.LinerPanel linerPanel1;
        private EvlaTix.KMLib.Controls.KmButton btnSwitch;
        private System.Windows.Forms.Panel panel1;
        private System.Windows.Forms.Panel panel4;
        private System.Windows.Forms.Label lblFrom;
        private System.Windows.Forms.Panel panel3;
        private System.Windows.Forms.Label lblTo;
        private System.Windows.Forms.Panel panel5;
        private System.Windows.Forms.Panel panel6;
    }
}
